''' <summary>
''' The step of a combo set as its two entry screens take it (frmComboSet_Step and the step page of
''' frmComboSet_Wizard): a discount in baht per set, a free group, or up to four free items in the
''' text boxes txtFreeCode1..4, txtFreeQty1..4, cboFreeUnit1..4 and txtFreeGLAccount1..4 of
''' gbFreeItem.
''' </summary>
Friend Module ComboSetStep
    ''' <summary>
    ''' Fills xDetail from the entry. A discount needs an amount; a free group needs a code and a
    ''' quantity; each free item given needs a quantity and a unit, and one item at least is given.
    ''' Quantities are stored in base units. Returns False after a message when the entry is refused.
    ''' </summary>
    Friend Function Fill_ComboSetDetail(ByRef xDetail As ComboSet.Detail, ByVal xCSetNo As String, ByVal xBreakByQty As Integer, _
                                        ByVal xDiscount As Boolean, ByVal txtDisc As TextBox, ByVal xFreeGroup As Boolean, _
                                        ByVal txtGroupCode As TextBox, ByVal txtGroupQty As TextBox, ByVal txtGroupGL As TextBox, _
                                        ByVal gbFreeItem As Control) As Boolean
        Dim xMsg As String = "Invalid data."
        With xDetail
            .CSetNo = xCSetNo
            .StepNo = 1
            .BreakByQty = xBreakByQty
            .DiscBaht = 0 : .FreeGroup = 0
            .FreeCode = "" : .FreeQty = 0 : .FreeUnitCode = "" : .FreeUnitFactor = 0 : .FreeGLAccount = ""
            .FreeCode2 = "" : .FreeQty2 = 0 : .FreeUnitCode2 = "" : .FreeUnitFactor2 = 0 : .FreeGLAccount2 = ""
            .FreeCode3 = "" : .FreeQty3 = 0 : .FreeUnitCode3 = "" : .FreeUnitFactor3 = 0 : .FreeGLAccount3 = ""
            .FreeCode4 = "" : .FreeQty4 = 0 : .FreeUnitCode4 = "" : .FreeUnitFactor4 = 0 : .FreeGLAccount4 = ""
            If xDiscount Then
                If CV.Double(txtDisc.Text) <= 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Discount", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtDisc.Focus()
                    Return False
                End If
                .DiscBaht = CV.Double(txtDisc.Text)
                Return True
            End If
            If xFreeGroup Then
                If txtGroupCode.Text.Trim = "" OrElse CV.Integer(txtGroupQty.Text) <= 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Free Group", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtGroupQty.Focus()
                    Return False
                End If
                .FreeGroup = 1
                .FreeCode = txtGroupCode.Text.Trim : .FreeQty = CV.Integer(txtGroupQty.Text) : .FreeUnitFactor = 1
                .FreeGLAccount = txtGroupGL.Text.Trim
                Return True
            End If
            Dim UnitOfItemObj As New UnitOfItem
            Dim count As Integer = 0
            For i As Integer = 1 To 4
                Dim txtCode As TextBox = CType(gbFreeItem.Controls("txtFreeCode" & i), TextBox)
                Dim txtQty As TextBox = CType(gbFreeItem.Controls("txtFreeQty" & i), TextBox)
                Dim cboUnit As ComboBox = CType(gbFreeItem.Controls("cboFreeUnit" & i), ComboBox)
                Dim xGLAccount As String = CType(gbFreeItem.Controls("txtFreeGLAccount" & i), TextBox).Text.Trim
                If txtCode.Text.Trim = "" Then Continue For
                If CV.Integer(txtQty.Text) <= 0 OrElse cboUnit.SelectedValue Is Nothing Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Free " & i, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtQty.Focus()
                    Return False
                End If
                Dim xCode As String = txtCode.Text.Trim
                Dim xUnit As String = CStr(cboUnit.SelectedValue)
                Dim xFactor As Integer = UnitOfItemObj.GetUnitFactor(xCode, xUnit)
                Dim xQty As Integer = CV.Integer(txtQty.Text) * xFactor
                Select Case i
                    Case 1 : .FreeCode = xCode : .FreeQty = xQty : .FreeUnitCode = xUnit : .FreeUnitFactor = xFactor : .FreeGLAccount = xGLAccount
                    Case 2 : .FreeCode2 = xCode : .FreeQty2 = xQty : .FreeUnitCode2 = xUnit : .FreeUnitFactor2 = xFactor : .FreeGLAccount2 = xGLAccount
                    Case 3 : .FreeCode3 = xCode : .FreeQty3 = xQty : .FreeUnitCode3 = xUnit : .FreeUnitFactor3 = xFactor : .FreeGLAccount3 = xGLAccount
                    Case 4 : .FreeCode4 = xCode : .FreeQty4 = xQty : .FreeUnitCode4 = xUnit : .FreeUnitFactor4 = xFactor : .FreeGLAccount4 = xGLAccount
                End Select
                count += 1
            Next
            If count = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMsg), "Free Item", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                gbFreeItem.Controls("txtFreeCode1").Focus()
                Return False
            End If
        End With
        Return True
    End Function
End Module
