''' <summary>
''' The step of a combo set (frmComboSet's "Step" button): a discount in baht per set, or free
''' goods by group or by up to four items, saved as the set's ComboSetDetail row. frmComboSet
''' fills lblCSetNo, lblCSetDesc and GroupPermission; ShowDialog returns OK once saved.
''' </summary>
Public Class frmComboSet_Step

    ''' <summary>
    ''' The caller must set this through GroupPermission before ShowDialog, because Load reads it.
    ''' </summary>
    Private _rGroupPermission As GroupPermission.GroupPermissionRecord
    Private ComboSetObj As New ComboSet
    Private GroupObj As New PromGroup
    Private ProductObj As New Product
    Private UnitOfItemObj As New UnitOfItem
    ''' <summary>
    ''' Holds the stored step while the form is open. Fill_Detail refills it before each save.
    ''' </summary>
    Dim rDetail As New ComboSet.Detail

    Friend WriteOnly Property GroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal Value As GroupPermission.GroupPermissionRecord)
            _rGroupPermission = Value
        End Set
    End Property

    Private Sub frmComboSet_Step_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        Try
            Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    ' Groups other than the four listed can save only with the Created or Modified
                    ' right.
                    btnSave.Enabled = (_rGroupPermission.Created = RecordPermission.Allow OrElse _rGroupPermission.Modified = RecordPermission.Allow)
            End Select

            ' A new Detail is filled for the CSetNo already in lblCSetNo, so the caller must set
            ' that label before the form loads.
            rDetail = New ComboSet.Detail
            ComboSetObj.Get_ComboSetDetail(rDetail, lblCSetNo.Text.Trim)
            With rDetail
                ' A discount of 0 shows as a blank box rather than "0".
                txtDiscBaht.Text = IIf(.DiscBaht > 0, CStr(.DiscBaht), "")
                ' The discount option is chosen only for a stored record with DiscBaht > 0. A new
                ' set, or a stored one with no discount, opens on free product.
                If .is_record AndAlso .DiscBaht > 0 Then
                    rdoDiscount.Checked = True
                Else
                    rdoFreeProduct.Checked = True
                End If
                chbFreeGroup.Checked = (.FreeGroup = 1)
                ' When FreeGroup is 1, FreeCode, FreeQty and FreeGLAccount fill the group boxes
                ' instead of item slot 1. Slots 2 to 4 are always shown as items.
                If .FreeGroup = 1 Then
                    txtFreeGroupCode.Text = .FreeCode
                    lblFreeGroupDesc.Text = GroupObj.GetGroupDesc(.FreeCode)
                    txtFreeGroupQty.Text = IIf(.FreeQty > 0, CStr(.FreeQty), "")
                    txtFreeGroupGLAccount.Text = .FreeGLAccount
                Else
                    Show_FreeItem(1, .FreeCode, .FreeQty, .FreeUnitCode, .FreeGLAccount)
                End If
                Show_FreeItem(2, .FreeCode2, .FreeQty2, .FreeUnitCode2, .FreeGLAccount2)
                Show_FreeItem(3, .FreeCode3, .FreeQty3, .FreeUnitCode3, .FreeGLAccount3)
                Show_FreeItem(4, .FreeCode4, .FreeQty4, .FreeUnitCode4, .FreeGLAccount4)
            End With
            Set_Panel()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmComboSet_Step", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' These four helpers find a slot's control by name, "txtFreeCode" &amp; i and so on, among the
    ''' direct children of gbFreeItem. If i is outside 1 to 4, or a control is renamed or moved, the
    ''' helper returns Nothing and the caller's member access throws.
    ''' </summary>
    Private Function FreeCode(ByVal i As Integer) As TextBox
        Return CType(gbFreeItem.Controls("txtFreeCode" & i), TextBox)
    End Function
    Private Function FreeQty(ByVal i As Integer) As TextBox
        Return CType(gbFreeItem.Controls("txtFreeQty" & i), TextBox)
    End Function
    Private Function FreeUnit(ByVal i As Integer) As ComboBox
        Return CType(gbFreeItem.Controls("cboFreeUnit" & i), ComboBox)
    End Function
    Private Function FreeGL(ByVal i As Integer) As TextBox
        Return CType(gbFreeItem.Controls("txtFreeGLAccount" & i), TextBox)
    End Function
    Private Sub Show_FreeItem(ByVal i As Integer, ByVal xCode As String, ByVal xQty As Integer, ByVal xUnitCode As String, ByVal xGLAccount As String)
        FreeCode(i).Text = xCode
        FreeGL(i).Text = xGLAccount
        ' With an empty code, the slot's unit list and quantity are left as they are.
        If xCode = "" Then Exit Sub
        Show_UnitOfItem(FreeUnit(i), xCode)
        ' The unit combo must be bound first so that SelectedValue can match xUnitCode against
        ' UnitCode.
        FreeUnit(i).SelectedValue = xUnitCode
        ' The quantity is stored in base units and shown in the chosen unit.
        Dim factor As Double = UnitOfItemObj.GetUnitFactor(xCode, xUnitCode)
        ' For example, 24 stored with a factor of 12 shows as 2, and 25 would show as
        ' 2.0833333333333335. A factor of 0 or less shows the stored number unchanged.
        FreeQty(i).Text = CStr(IIf(factor > 0, xQty / factor, xQty))
    End Sub
    ''' <summary>
    ''' Binds the first table of the GetUnit result: UnitName is displayed and UnitCode is the
    ''' value.
    ''' </summary>
    Private Sub Show_UnitOfItem(ByVal cbo As ComboBox, ByVal xItemCode As String)
        Dim ds As DataSet = UnitOfItemObj.GetUnit(xItemCode)
        cbo.DataSource = ds.Tables(0)
        cbo.DisplayMember = "UnitName"
        cbo.ValueMember = "UnitCode"
    End Sub
    ''' <summary>
    ''' The discount and free panels are mutually exclusive. Inside free, the group panel and the
    ''' item panel follow chbFreeGroup.
    ''' </summary>
    Private Sub Set_Panel()
        gbDiscount.Enabled = rdoDiscount.Checked
        gbFree.Enabled = rdoFreeProduct.Checked
        gbFreeGroup.Enabled = chbFreeGroup.Checked
        gbFreeItem.Enabled = Not chbFreeGroup.Checked
    End Sub
    ''' <summary>
    ''' One handler for the two options and the check box, so any change re-runs Set_Panel.
    ''' </summary>
    Private Sub rdo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDiscount.CheckedChanged, rdoFreeProduct.CheckedChanged, chbFreeGroup.CheckedChanged
        Set_Panel()
    End Sub

    Private Sub btnFreeGroupLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreeGroupLookup.Click
        Try
            Dim frmReturn As New frmLookupGroup
            If frmReturn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtFreeGroupCode.Text = frmReturn.GroupCode
                lblFreeGroupDesc.Text = GroupObj.GetGroupDesc(frmReturn.GroupCode)
                txtFreeGroupQty.Focus()
            End If
            frmReturn.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFreeGroupLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnLookupFreeCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeCode1.Click, btnLookupFreeCode2.Click, btnLookupFreeCode3.Click, btnLookupFreeCode4.Click
        ' Each lookup button's Tag must hold its slot number, 1 to 4.
        Dim i As Integer = CInt(CType(sender, Button).Tag)
        Try
            Dim frm As New frmLookupProduct
            With frm
                .Tag = "Product"
                .LookupFor = FreeCode(i).Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    FreeCode(i).Text = .LookupSelected
                    Show_UnitOfItem(FreeUnit(i), FreeCode(i).Text)
                    ' The unit is cleared after a new product is picked, so the user must choose
                    ' one for the new code.
                    FreeUnit(i).SelectedIndex = -1
                    FreeQty(i).Focus()
                End If
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupFreeCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFreeCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreeCode1.Leave, txtFreeCode2.Leave, txtFreeCode3.Leave, txtFreeCode4.Leave
        Dim txt As TextBox = CType(sender, TextBox)
        Dim i As Integer = CInt(txt.Tag)
        ' Units are bound only when the combo has no DataSource yet. Once bound, typing a
        ' different code does not rebuild the list here, but the lookup button does.
        If txt.Text.Trim <> "" AndAlso FreeUnit(i).DataSource Is Nothing Then Show_UnitOfItem(FreeUnit(i), txt.Text.Trim)
    End Sub
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreeQty1.KeyPress, txtFreeQty2.KeyPress, txtFreeQty3.KeyPress, txtFreeQty4.KeyPress, txtFreeGroupQty.KeyPress
        ' Enter (13) is let through unfiltered; every other key goes to FilterNumeric.
        If Asc(e.KeyChar) = 13 Then Exit Sub
        FilterNumeric(sender, e, False)
    End Sub
    Private Sub txtDiscBaht_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscBaht.KeyPress
        If Asc(e.KeyChar) = 13 Then Exit Sub
        FilterNumeric(sender, e, True)
    End Sub

    ''' <summary>
    ''' Passes gbFreeItem whole, so ComboSetStep reads the four item slots itself. A False result
    ''' means the input was not accepted.
    ''' </summary>
    Friend Function Fill_Detail(ByRef xDetail As ComboSet.Detail) As Boolean
        ' The set's break is the total QtyPerSet of its groups.
        Return ComboSetStep.Fill_ComboSetDetail(xDetail, lblCSetNo.Text.Trim, ComboSetObj.Get_QtyPerSet_Sum(lblCSetNo.Text.Trim), rdoDiscount.Checked, txtDiscBaht, _
                                                chbFreeGroup.Checked, txtFreeGroupCode, txtFreeGroupQty, txtFreeGroupGLAccount, gbFreeItem)
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' When Fill_Detail returns False, nothing is saved and the dialog stays open.
        If Not Fill_Detail(rDetail) Then Exit Sub
        Try
            If ComboSetObj.Save_ComboSetDetail(rDetail) Then
                rDetail.is_record = True
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Save Step", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Setting DialogResult closes the modal form and hands OK back to the caller.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting Cancel closes the dialog without saving.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
