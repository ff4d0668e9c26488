' Creates a new promotion of a given type, either as an empty header or by copying the header,
' item and step rows of an existing promotion picked from a grid. The caller sets PromotionType
' before the form loads, because the Load handler lists existing promotions of that type through
' PromObj. The OK button branches on the radio choice: the blank path calls New_Promotion, and the
' copy path first rejects a number already in use, then calls CopyPromotion. Each path writes
' inside its own PromObj transaction. On success the new number goes into PromNo and DialogResult
' becomes OK.
Imports System.Windows.Forms


Public Class frmNewPromotion

    ''' <summary>
    ''' Filters the grid listing, the duplicate-number check and the type of every row written, so
    ''' it must be set before the form loads.
    ''' </summary>
    Private _promtype As String
    ''' <summary>
    ''' Assigned only after a successful create, so it keeps its previous value when the dialog is
    ''' cancelled or creation fails.
    ''' </summary>
    Private _promno As String
    ''' <summary>
    ''' Set in btnOk_Click before the create attempt, so it reports the chosen mode even when
    ''' creation then fails.
    ''' </summary>
    Private _blank As Boolean

    Public PromObj As New Promotion

    Property PromotionType() As String
        Get
            Return _promtype
        End Get
        Set(ByVal Value As String)
            _promtype = Value
        End Set
    End Property

    ReadOnly Property PromNo() As String
        Get
            Return _promno
        End Get
    End Property

    Public Property Blank() As Boolean
        Get
            Return _blank
        End Get
        Set(ByVal Value As Boolean)
            _blank = Value
        End Set
    End Property

    Private Sub ClearPromGrid()
        ' Removes every row between the first and the last, keeping both. With Count = 5, indices
        ' 1 to 3 go and rows 0 and 4 remain. The kept last row is the one new rows are inserted
        ' before.
        PromGrid.Rows.RemoveRange(1, PromGrid.Rows.Count - 2)
    End Sub

    Private Sub ShowPromotionList()
        Dim i As Short
        Dim ds As New DataSet

        ClearPromGrid()

        ds = PromObj.GetPromHeaderByType(_promtype)

        With PromGrid
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Inserting just before the last row keeps records in query order with the
                ' trailing row at the end: with Count = 2 the first record goes to index 1, and
                ' with Count = 3 the next goes to index 2.
                i = .Rows.Count - 1
                .Rows.Insert(i)
                .Item(i, "colPromNo") = CV.String(dr("PromNo"))
                .Item(i, "colPromDesc") = CV.String(dr("PromDesc"))

                ' An empty date is shown blank instead of being passed to the Thai date formatter.
                If CV.String(dr("StartDate")) <> "" Then
                    .Item(i, "colStartDate") = CV.StringDateTH(dr("StartDate"))
                Else
                    .Item(i, "colStartDate") = ""
                End If
                If CV.String(dr("EndDate")) <> "" Then
                    .Item(i, "colEndDate") = CV.StringDateTH(dr("EndDate"))
                Else
                    .Item(i, "colEndDate") = ""
                End If

                .Item(i, "colAlway") = dr("Alway")
            Next
            ' Selects the first data row. With no records, row 1 is the trailing row, which
            ' btnOk_Click treats as no template chosen.
            .Row = 1
        End With
    End Sub

    ''' <summary>
    ''' Reads the source promotion's header, items and steps and re-adds each under iDestPromNo in
    ''' one transaction, changing only the promotion number. Any exception rolls everything back,
    ''' shows the message and returns False. If the source header is not found, nothing is written,
    ''' the empty transaction commits and the result is still True.
    ''' </summary>
    Private Function CopyPromotion(ByVal iPromType As String, ByVal iSourcePromNo As String, ByVal iDestPromNo As String) As Boolean
        Dim ds1, ds2, ds3 As New DataSet
        Dim dr As DataRow

        Dim H As Promotion.PromHeaderType
        Dim I As Promotion.PromItemType
        Dim S As Promotion.PromStepType

        Dim result As Boolean = True

        PromObj.BEGIN_TRANS()

        Try
            ds1 = PromObj.GetPromHeaderByTypeByPromNo(iPromType, iSourcePromNo)
            If ds1.Tables(0).Rows.Count > 0 Then
                dr = ds1.Tables(0).Rows(0)
                H.PromType = CType(dr!PromType, String)
                H.PromNo = iDestPromNo
                H.PromDesc = CType(dr!PromDesc, String)
                H.StartDate = CV.String(dr!StartDate)
                H.EndDate = CV.String(dr!EndDate)
                ' The Alway flag is stored as 1 or 0 rather than as a Boolean.
                H.Alway = CType(IIf(dr!Alway = True, 1, 0), Short)
                ' A copied header always gets Ordering 99, whereas New_Promotion asks
                ' Get_Max_Ordering for the value.
                H.Ordering = 99
                PromObj.AddPromHeader(H)

                ds2 = PromObj.GetPromItemByTypeByPromNo(iPromType, iSourcePromNo)


                ' Items and steps are read by type and source number, independently of the header
                ' row, and each row becomes one AddPromItem or AddPromStep call.
                For Each dr In ds2.Tables(0).Rows
                    I.PromType = CType(dr!PromType, String)
                    I.PromNo = iDestPromNo
                    I.PromCode = CType(dr!PromCode, String)
                    I.BreakBy = CType(dr!BreakBy, Char)
                    I.DiscFor = CType(dr!DiscFor, Char)
                    I.PerPC = CType(IIf(dr!PerPC = True, 1, 0), Short)
                    PromObj.AddPromItem(I)
                Next

                ds3 = PromObj.GetPromStepByTypeByPromNo(iPromType, iSourcePromNo)

                For Each dr In ds3.Tables(0).Rows
                    S.PromType = CType(dr!PromType, String)
                    S.PromNo = iDestPromNo
                    S.PromCode = CType(dr!PromCode, String)
                    S.StepDisc = CType(dr!Step, Short)
                    S.BreakQty = CType(dr!BreakQty, Integer)
                    S.BreakUnitCode = CType(dr!BreakUnitCode, String)
                    S.BreakUnitFactor = CType(dr!BreakUnitFactor, Integer)
                    S.BreakAmt = CType(dr!BreakAmt, Double)
                    S.DiscPerLevel1 = CType(dr!DiscPerLevel1, Single)
                    S.DiscPerLevel2 = CType(dr!DiscPerLevel2, Single)
                    S.DiscPerLevel3 = CType(dr!DiscPerLevel3, Single)
                    S.DiscBaht = CType(dr!DiscBaht, Double)
                    S.FreeItemCode1 = CType(dr!FreeItemCode1, String)
                    S.FreeQty1 = CType(dr!FreeQty1, Integer)
                    S.FreeUnitCode1 = CType(dr!FreeUnitCode1, String)
                    S.FreeUnitFactor1 = CType(dr!FreeUnitFactor1, Integer)
                    S.FreeItemCode2 = CType(dr!FreeItemCode2, String)
                    S.FreeQty2 = CType(dr!FreeQty2, Integer)
                    S.FreeUnitCode2 = CType(dr!FreeUnitCode2, String)
                    S.FreeUnitFactor2 = CType(dr!FreeUnitFactor2, Integer)
                    S.FreeItemCode3 = CType(dr!FreeItemCode3, String)
                    S.FreeQty3 = CType(dr!FreeQty3, Integer)
                    S.FreeUnitCode3 = CType(dr!FreeUnitCode3, String)
                    S.FreeUnitFactor3 = CType(dr!FreeUnitFactor3, Integer)
                    S.FreeItemCode4 = CType(dr!FreeItemCode4, String)
                    S.FreeQty4 = CType(dr!FreeQty4, Integer)
                    S.FreeUnitCode4 = CType(dr!FreeUnitCode4, String)
                    S.FreeUnitFactor4 = CType(dr!FreeUnitFactor4, Integer)
                    S.Point = CType(dr!Point, Single)
                    S.GLAccount1 = CType(dr!GLAccount1, String)
                    S.GLAccount2 = CType(dr!GLAccount2, String)
                    S.GLAccount3 = CType(dr!GLAccount3, String)
                    S.GLAccount4 = CType(dr!GLAccount4, String)
                    PromObj.AddPromStep(S)
                Next
            End If
            ' Commit happens only after every add has succeeded, so a failure on any step leaves
            ' no partial copy.
            PromObj.COMMIT_TRANS()
        Catch ex As Exception
            result = False
            PromObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "CopyPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return result
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the dialog as cancelled with PromNo left unchanged.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim mSource As String
        Dim ds As New DataSet

        ' Blank mode needs only a non-empty number. Copy mode also needs a selected template row
        ' and a number not yet used for this type.
        If RadioBlankProm.Checked = True Then

            '-- ตรวจสอบ promno

            If txtPromNo.Text.Trim = "" Then
                mSource = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mSource), "Promotion No.", vbOKOnly, vbExclamation + vbOKOnly, vbDefaultButton1)
                txtPromNo.Focus()
                Exit Sub
            End If

            _blank = True

            ' If New_Promotion returns False, the dialog stays open so the user can change the
            ' number.
            If New_Promotion() = True Then
                _promno = txtPromNo.Text
                Me.DialogResult = DialogResult.OK
            End If
        Else

            _blank = False

            '-- ตรวจสอบการเลือกเปิดแถบ template code
            If PromGrid.Row <> PromGrid.Rows.Count - 1 Then
                Dim iPromNo As String = PromGrid.Item(PromGrid.Row, "colPromNo")

                If txtPromNo.Text.Trim = "" Then
                    mSource = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mSource), "Warning", vbOKOnly, vbExclamation + vbOKOnly, vbDefaultButton1)
                    txtPromNo.Focus()
                    Exit Sub
                End If

                '-- ตรวจสอบ promno
                ds = PromObj.GetPromHeaderByTypeByPromNo(_promtype, txtPromNo.Text)
                If ds.Tables(0).Rows.Count > 0 Then
                    mSource = "The promotion no. is aleady exist."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mSource) & vbCrLf & CSQ(txtPromNo.Text), "Warning", vbOKOnly, vbExclamation + vbOKOnly, vbDefaultButton1)
                    txtPromNo.Focus()
                    txtPromNo.SelectAll()
                    Exit Sub
                End If

                '-- สร้างโปรโมชั่น
                If CopyPromotion(_promtype, iPromNo, txtPromNo.Text) = True Then
                    mSource = "The new promotion has been created."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mSource), "Information", vbOKOnly, vbInformation + vbOKOnly, vbDefaultButton1)
                    _promno = txtPromNo.Text
                    Me.DialogResult = DialogResult.OK
                End If

            End If

        End If


    End Sub

    Private Sub frmNewPromotion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        LanguageRM.Set_Language(Me)

        ' The dialog opens in blank mode with an empty number field.
        RadioBlankProm.Checked = True

        txtPromNo.Text = ""

        ShowPromotionList()

    End Sub

    Private Sub frmNewPromotion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter has code 13 in both Asc and Keys.Enter. It is marked handled and routed to the OK
        ' handler, so it passes the same validation as the button.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            btnOk_Click(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Adds a header with an empty description, the current date and the ordering from
    ''' Get_Max_Ordering. Returns True only when AddPromHeader reports more than zero rows.
    ''' </summary>
    Private Function New_Promotion() As Boolean
        Dim result As Boolean
        Dim ph As New Promotion.PromHeaderType

        result = False

        ' Any transaction still open on PromObj is rolled back first, so the new header is not
        ' added inside leftover work.
        If PromObj.Exist_Transaction = True Then PromObj.ROLLBACK_TRANS()

        PromObj.BEGIN_TRANS()

        Try
            ph.PromType = _promtype
            ph.PromNo = txtPromNo.Text
            ph.PromDesc = ""
            ph.CreatedDate = LANRERO.CurrentDate
            ph.Ordering = PromObj.Get_Max_Ordering(_promtype)

            result = PromObj.AddPromHeader(ph) > 0

            PromObj.COMMIT_TRANS()

        Catch ex As Exception
            result = False
            PromObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "New_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        Finally
            ' On exit this rolls back any transaction the commit or catch did not close, so
            ' PromObj never leaves this method with one open.
            If PromObj.Exist_Transaction = True Then PromObj.ROLLBACK_TRANS()
        End Try

        Return result

    End Function

End Class
