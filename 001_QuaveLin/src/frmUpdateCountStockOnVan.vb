' Lists van stock counts still in status N or P, shows each count's lines with quantities split
' into the item's units, and either turns a selected count into a stock adjustment document or
' marks it removed. ShowCountStock_Header fills the header grid and empties the detail grid.
' Clicking a header row refills the detail grid through ShowCountStock_Detail, which formats every
' quantity with Show_StringQty. The update button hands the selected count number to
' Update_CountStockOnVan_by_DocNo, which does all its writes inside one transaction and commits
' only when the final stock posting succeeds. IsModified is set by the salesman lookup and cleared
' after a successful update, and it decides whether closing the form asks to save.
Imports C1.Win.C1FlexGrid

Public Class frmUpdateCountStockOnVan
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set by the opener before the form loads. Load passes both to Get_GroupPermission, then
    ''' replaces _TaskID with the task prefix taken from the form caption.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    ''' <summary>
    ''' The permission record is read once in Load and only decides which of the update and remove
    ''' buttons are enabled.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Protected CountStockDetailData As New DataSet
    ''' <summary>
    ''' Transaction type code stamped on every header and detail written by the update routines. It
    ''' is also the type checked when a generated document number is tested for clashes.
    ''' </summary>
    Const varTransacType As Char = "8"

    ''' <summary>
    ''' Keeps row 0, the grid's fixed header row, and removes every row after it. With only that row
    ''' present the count is 0 and nothing is removed.
    ''' </summary>
    Private Sub ClearGridCountStkDetail()
        With GridCountStkDetail
            .Rows.RemoveRange(1, .Rows.Count - 1)
        End With
    End Sub

    ''' <summary>
    ''' Loads count headers with status N or P, either for all vans or for byVanNo only, binds table
    ''' 0 to the header grid and resets the detail grid. lnCtr is never changed, so the result is
    ''' always 0, and no caller shown uses it.
    ''' </summary>
    Private Function ShowCountStock_Header(ByVal AllVan As Boolean, ByVal byVanNo As String) As Int16
        Dim lnCtr As Int32 = 0
        Dim dtsTransacMain As New DataSet

        Try
            Dim CountStockOnVanObj As New CountStockOnVan

            If AllVan = True Then
                ' The status filter is passed as a single string of already quoted codes, the same
                ' one the update routines use.
                dtsTransacMain = CountStockOnVanObj.GetCountStkHeaderByStatus("'N', 'P'")
            Else
                dtsTransacMain = CountStockOnVanObj.GetCountStkHeaderByVanByStatus(byVanNo, "'N', 'P'")
            End If

            'Bind values To controls
            GridCountStkHeader.DataSource = dtsTransacMain.Tables(0)
            ' An empty count number is used only to clear the detail grid after the header list
            ' changes, so no stale lines stay visible.
            ShowCountStock_Detail("")

        Catch ex As Exception
            ' On failure only a message is shown, and the grid keeps whatever it was bound to
            ' before.
            MessageBox.Show("Could not show count stock header!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dtsTransacMain.Dispose()

        End Try

        Return lnCtr
    End Function

    ''' <summary>
    ''' Clears the detail grid and then appends one row per detail record of count iCountNo. Each
    ''' row carries the count number, item code, description, and the counted, on-hand and
    ''' difference quantities as unit text from Show_StringQty.
    ''' </summary>
    Private Sub ShowCountStock_Detail(ByVal iCountNo As String)
        Dim lnCtr As Int16 = 0
        Dim dtsTransacSub As New DataSet
        Dim rowTransacDetail As DataRow
        Dim lnOnHandQty As Int32 = 0
        Dim lnCountQty As Int32 = 0
        Dim lnDiffQty As Int32 = 0
        Dim lcItemCode As String
        Dim lcCQ As String, lcOQ As String, lcDQ As String

        Try
            'Reset datagrid
            ClearGridCountStkDetail()

            Dim objCntStock As New CountStockOnVan
            dtsTransacSub = objCntStock.GetCountStkDetailByCountNo_With_Unit(iCountNo)

            For Each rowTransacDetail In dtsTransacSub.Tables(0).Rows
                lcItemCode = CV.String(rowTransacDetail.Item("ItemCode"))
                lnOnHandQty = CV.Integer(rowTransacDetail.Item("OnhandQty"))
                lnCountQty = CV.Integer(rowTransacDetail.Item("CountQty"))
                lnDiffQty = CV.Integer(rowTransacDetail.Item("DiffQty"))

                With GridCountStkDetail
                    ' Rows.Count is the index just past the last row, so the insert always appends
                    ' at the end.
                    lnCtr = .Rows.Count
                    .Rows.Insert(lnCtr)

                    .Item(lnCtr, "ColCountNo") = rowTransacDetail.Item("CountNo")
                    .Item(lnCtr, "ColItemCode") = rowTransacDetail.Item("ItemCode")
                    .Item(lnCtr, "ColItemDesc") = rowTransacDetail.Item("ItemDesc")

                    ' lcCQ, lcOQ and lcDQ are only scratch buffers; Show_StringQty fills the ByRef
                    ' argument and also returns the same text, and the return value goes into the
                    ' cell.
                    .Item(lnCtr, "ColCountQty") = Show_StringQty(lcCQ, lcItemCode, lnCountQty)
                    .Item(lnCtr, "ColOnhandQty") = Show_StringQty(lcOQ, lcItemCode, lnOnHandQty)
                    .Item(lnCtr, "ColDiffQty") = Show_StringQty(lcDQ, lcItemCode, lnDiffQty)

                End With

            Next


        Catch ex As Exception
            MessageBox.Show("Could not show count stock detail!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dtsTransacSub.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Turns a base-unit quantity into text such as "2 &lt;unit&gt;  3 &lt;unit&gt;  ". It walks
    ''' the item's unit rows in the order the lookup returns them, integer-divides the remainder by
    ''' each UnitFactor, appends each nonzero part and subtracts what was used. Example: 27 with
    ''' factors 12 then 1 gives 2 and 3. For -27, VB's "\" truncates toward zero, giving -2 then -3;
    ''' both are printed without a sign and the whole text is put in parentheses.
    ''' </summary>
    Private Function Show_StringQty(ByRef StringQty As String, ByVal iItemCode As String, ByVal iQty As Integer) As String
        Dim dts As New DataSet
        Dim subUnit As New UnitOfItem
        Dim rowTmp As DataRow
        Dim lnTmpQty As Integer
        Dim lnTmpResult As Integer

        Try
            StringQty = ""
            lnTmpQty = iQty

            ' The lookup is keyed by the absolute quantity so that negative differences get the
            ' same unit rows as positive ones.
            dts = subUnit.GetUnitOfItemByUnitFactor(iItemCode, Math.Abs(iQty))

            For Each rowTmp In dts.Tables("UnitOfItem").Rows
                ' Once the remainder reaches zero, the remaining unit rows are skipped. A zero
                ' quantity, or an item with no unit rows, therefore gives an empty string, not
                ' "0".
                If lnTmpQty <> 0 Then
                    ' "\" converts both operands to integers before dividing, so a fractional
                    ' UnitFactor is rounded first.
                    lnTmpResult = lnTmpQty \ CV.Double(rowTmp("UnitFactor"))
                    If Math.Abs(lnTmpResult) > 0 Then
                        StringQty = StringQty & Math.Abs(lnTmpResult).ToString & " " & CV.String(rowTmp("UnitName")) & "  "
                        lnTmpQty = lnTmpQty - (lnTmpResult * CV.Double(rowTmp("UnitFactor")))
                    End If
                End If
            Next

            If iQty < 0 Then StringQty = " ( " & StringQty & " ) "

        Catch ex As Exception
            ' Any failure, such as a missing UnitOfItem table or column, falls back to the plain
            ' number. Negatives keep their minus sign inside the parentheses, so -27 shows as " (
            ' -27 ) ".
            If iQty < 0 Then
                StringQty = " ( " & iQty.ToString("###0") & " ) "
            Else
                StringQty = iQty.ToString("###0")
            End If

        End Try

        Return StringQty
    End Function

    Dim lvwColumnSorter As New ListViewColumnSorter

    ''' <summary>
    ''' Used only by GetSalesInfo to look up the salesman entered or picked on the form.
    ''' </summary>
    Private SalesObj As New Sales
    ''' <summary>
    ''' True after a salesman is picked in the lookup. Cleared at the end of Load and after a
    ''' successful update. FormClosing reads it to decide whether to ask about saving.
    ''' </summary>
    Private IsModified As Boolean

    ''' <summary>
    ''' Asks only when the global Use_Exit_Message_Approved is on and IsModified is set. Cancel
    ''' keeps the form open, No closes it without action, and Yes runs the update first.
    ''' </summary>
    Private Sub frmUpdateCountStockOnVan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim lcMessage As String
        Dim message As DialogResult
        If Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                lcMessage = "Do you want to save the changes?"
                message = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Select Case message
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                    Case Windows.Forms.DialogResult.Yes
                        ' PerformClick runs btnUpdate_Click at once. That handler clears
                        ' IsModified only after a successful update, so a declined or failed
                        ' update keeps the form open.
                        btnUpdate.PerformClick()
                        If IsModified = True Then
                            e.Cancel = True
                        End If
                End Select
            End If
        End If
    End Sub

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' The order matters here. The labels are cleared and translated first, then permissions are
    ''' read with the _GroupID and _TaskID given by the opener, and only after that is _TaskID
    ''' overwritten from the caption.
    ''' </summary>
    Private Sub frmUpdateCountStockOnVan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strStr() As String

        With GridCountStkDetail.Styles.Highlight
            .TextAlign = TextAlignEnum.GeneralCenter
        End With

        ClearDataInForm(Me, "lb*")
        LanguageRM.Set_Language(Me)

        ClearGridCountStkDetail()

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        With rGroupPermission
            ' Update is allowed with either create or modify rights; remove needs delete rights.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnUpdate.Enabled = True
            Else
                btnUpdate.Enabled = False
            End If

            If .Deleted = RecordPermission.Allow Then
                btnRemove.Enabled = True
            Else
                btnRemove.Enabled = False
            End If
        End With

        ' The caption is split on '.': the part before the first dot becomes TaskID, and its first
        ' character becomes MainMenu. For example, "A12.Count" gives TaskID "A12" and MainMenu
        ' "A". At least one character must come before the first dot for Substring(0, 1) to
        ' succeed.
        strStr = Me.Text.Split("."c)
        With CurrentTask
            .MainMenu = strStr(0).Substring(0, 1)
            .TaskID = strStr(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With

        ' Records that the form was opened, using the CurrentTask values just set.
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' Reset after setup so that nothing done during Load counts as a change.
        IsModified = False
    End Sub

    ''' <summary>
    ''' Runs on every activation, not just the first, so returning to the form puts the cursor back
    ''' in the salesman box.
    ''' </summary>
    Private Sub frmUpdateCountStockOnVan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtSalesNo.Focus()
    End Sub

    Private Sub txtVanNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reloads the header grid using the all-vans box and the current salesman box text.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowCountStock_Header(chkAllSales.Checked, txtSalesNo.Text)
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowCountStock_Header(chkAllSales.Checked, txtSalesNo.Text)
    End Sub

    Private Sub lvwCountStock_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Checks three things in order: a salesman or van must be chosen unless all vans is ticked, a
    ''' header row must be selected, and the user must confirm. Only then is that one count posted.
    ''' After success the header list is reloaded for the van in lbVanNo and IsModified is cleared.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim lcCountNo As String
        Dim lcSalesNo As String
        Dim lcMessage As String

        If chkAllSales.Checked = False AndAlso txtSalesNo.Text = "" Then
            lcMessage = "Please select the van."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        lcCountNo = ""
        ' Only the first selected row is used, even if several are selected.
        If GridCountStkHeader.SelectedRows.Count > 0 Then
            lcCountNo = CV.String(GridCountStkHeader.SelectedRows(0).Cells("ColCountNo").Value)
            lcSalesNo = CV.String(GridCountStkHeader.SelectedRows(0).Cells("ColSalesNo_CountStk").Value)
        Else
            lcMessage = "Please select the document you want to update."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Invalid data", MessageBoxButtons.OK, _
                                       MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub

        End If

        lcMessage = "Do you want to adjust stock based on the counted quantity ?" & ControlChars.NewLine & CSQ(lcCountNo)
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = _
        Windows.Forms.DialogResult.Yes Then
            ' No message is shown here on failure; the update routine shows its own message when
            ' an exception occurs, and a rejected stock change rolls back silently.
            If Update_CountStockOnVan_by_DocNo(lcCountNo) = True Then
                lcMessage = "The stock count data have been successfully updated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ShowCountStock_Header(chkAllSales.Checked, lbVanNo.Text)
                IsModified = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each N or P count of the chosen vans, writes an adjustment header, marks the count F and
    ''' builds detail lines from the nonzero differences. Everything runs in one transaction. It
    ''' returns 0 after a commit, or -1 after a rollback with the error shown.
    ''' </summary>
    Private Function UpdateCountStockOnVan(ByVal AllVan As Boolean, ByVal iVanNo As String) As Int16
        Dim dtsTransacMain As New DataSet
        Dim dtsTransacSub As New DataSet
        Dim dtrCountStkHead As DataRow
        Dim dtrCountStkDetl As DataRow
        Dim rTransacHeader As Transac.TransacHeaderType
        Dim rTransacDetail As Transac.TransacDetailType
        Dim lcDocNo As String
        Dim lnSeq As Int16
        Dim lnErrorStatus As Int16 = 0
        Dim rTransac As New Transac
        Dim objDocNumber As New DocNumber
        Dim objStock As New StockOnVan
        Dim rStock As StockOnVan.StockOnVanType
        Dim objCountStkOnVan As New CountStockOnVan

        Dim lnUnitQty As Int32 = 0
        Dim lcItemCode As String = ""
        Dim lnQty As Int32 = 0

        If AllVan = True Then
            dtsTransacMain = objCountStkOnVan.GetCountStkHeaderByStatus("'N', 'P'")
        Else
            dtsTransacMain = objCountStkOnVan.GetCountStkHeaderByVanByStatus(iVanNo, "'N', 'P'")
        End If

        ProgressBar1.Maximum = dtsTransacMain.Tables(0).Rows.Count
        ProgressBar1.Value = 0

        rTransac.BEGIN_TRANS()

        Try

            For Each dtrCountStkHead In dtsTransacMain.Tables(0).Rows

                With GridCountStkHeader
                    rTransacHeader.DocNo = lcDocNo
                    rTransacHeader.TransacType = varTransacType
                    rTransacHeader.DocDate = CStr(dtrCountStkHead("CountDate"))
                    rTransacHeader.SalesNo = CStr(dtrCountStkHead("SalesNo"))
                    rTransacHeader.VanNo = CStr(dtrCountStkHead("VanNo"))
                    rTransacHeader.DocStatus = "N"
                End With

                rTransac.AddTransacHeader(rTransacHeader)
                objDocNumber.UpdateDocNo(rTransacHeader.BranchCode, lcDocNo, DocNumber.TransactionType.AdjustByTake)

                'Set countstock status to final
                objCountStkOnVan.UpdateCountStatus(CStr(dtrCountStkHead("CountNo")), "F")

                lnSeq = 1
                lnUnitQty = 0
                lcItemCode = ""
                lnQty = 0

                dtsTransacSub = objCountStkOnVan.GetCountStkDetailByCountNo_With_Unit(CStr(dtrCountStkHead("CountNo")))

                For Each dtrCountStkDetl In dtsTransacSub.Tables(0).Rows

                    If dtrCountStkDetl("DiffQty") <> 0 Then

                        rTransacDetail = New Transac.TransacDetailType

                        ' Detail rows count as one item only while rows with the same item code
                        ' are adjacent. Only the first row of each run resets lnQty to that row's
                        ' DiffQty and writes the van stock. Later rows of the run use up the
                        ' remainder, as described below.
                        If lcItemCode <> dtrCountStkDetl("ItemCode") Then
                            lcItemCode = dtrCountStkDetl("ItemCode")
                            lnQty = dtrCountStkDetl("DiffQty")

                            rStock.VanNo = dtrCountStkHead("VanNo")
                            rStock.ItemCode = dtrCountStkDetl("ItemCode")
                            ' The counted quantity, not the difference, is what is handed to the
                            ' van stock record.
                            rStock.OnhandQty = dtrCountStkDetl("CountQty")

                            ' Updates the van's stock row when one exists; otherwise it creates
                            ' the row.
                            If objStock.Exist_StockOnVan(dtrCountStkHead("VanNo"), dtrCountStkDetl("ItemCode")) = True Then
                                objStock.AdjustStockOnVan(rStock)
                            Else
                                objStock.AddStockOnVan(rStock)
                            End If
                        End If

                        ' A positive difference is spread over the item's successive unit rows.
                        ' With DiffQty 27 and factors 12 then 1, the rows get 2 and 3. A zero or
                        ' negative remainder gives Qty 0, which is not written.
                        If lnQty > 0 Then
                            lnUnitQty = lnQty \ dtrCountStkDetl("UnitFactor")
                            lnQty = lnQty - (lnUnitQty * dtrCountStkDetl("UnitFactor"))
                            rTransacDetail.Qty = lnUnitQty

                        Else
                            rTransacDetail.Qty = 0

                        End If

                        rTransacDetail.DocNo = lcDocNo
                        rTransacDetail.TransacType = varTransacType
                        rTransacDetail.Seq = lnSeq
                        rTransacDetail.ItemCode = dtrCountStkDetl("ItemCode")
                        rTransacDetail.Price = dtrCountStkDetl("UnitPrice")
                        rTransacDetail.UnitCode = dtrCountStkDetl("UnitCode")

                        ' Lines whose share works out to 0 are not written and do not use up a
                        ' sequence number, so Seq stays consecutive.
                        If rTransacDetail.Qty <> 0 Then
                            rTransac.AddTransacDetail(rTransacDetail)
                            lnSeq = CShort(lnSeq + 1)
                        End If

                    End If

                Next

                ProgressBar1.Value += 1
            Next

            ' The commit happens only after every header has been processed. An exception at any
            ' point rolls back all of them.
            rTransac.COMMIT_TRANS()

        Catch Ex As Exception
            rTransac.ROLLBACK_TRANS()
            lnErrorStatus = -1
            MessageBox.Show(Ex.Message, "Update Stock Count Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ProgressBar1.Value = 0

        End Try

        Return lnErrorStatus
    End Function

    ''' <summary>
    ''' Posts one count, looked up by its count number among N or P counts, as an adjustment
    ''' document. It returns True only when the final posting succeeds and the transaction is
    ''' committed. The function-name variable doubles as the running status, so every early exit
    ''' must leave it False.
    ''' </summary>
    Private Function Update_CountStockOnVan_by_DocNo(ByVal DocNo As String) As Boolean
        Dim dtsTransacMain As New DataSet
        Dim dtsTransacSub As New DataSet
        Dim dtrCountStkHead As DataRow
        Dim dtrCountStkDetl As DataRow
        Dim rTransacHeader As Transac.TransacHeaderType
        Dim rTransacDetail As Transac.TransacDetailType
        Dim lcDocNo As String
        Dim lnSeq As Int16
        Dim rTransac As New Transac
        Dim objVan As New Van
        Dim objDocNumber As New DocNumber
        Dim objStock As New StockOnVan
        Dim objUnit As New UnitOfItem
        Dim objCountStkOnVan As New CountStockOnVan
        Dim iItemCode As String
        Dim iQty As Integer
        Dim lcItemCode As String = ""
        Dim lnQty As Integer = 0
        Dim Unitprice As Double
        Dim Unitcode As String
        Dim ReorderQty As Integer
        Dim lnPackSize As Int32
        Dim lnGen As Short
        Dim lcBranchCode As String

        Update_CountStockOnVan_by_DocNo = False

        dtsTransacMain = objCountStkOnVan.GetCountStkHeaderByStatus_byDocNo("'N', 'P'", DocNo)

        ProgressBar1.Maximum = dtsTransacMain.Tables(0).Rows.Count
        ProgressBar1.Value = 0

        ' The transaction is begun before the Try, so a failure while starting it is not caught
        ' here.
        rTransac.BEGIN_TRANS()

        Try

            For Each dtrCountStkHead In dtsTransacMain.Tables(0).Rows
                lnGen = 0
                ' Reset for each header, so a branch from an earlier count is never reused.
                lcBranchCode = ""
                ' Takes the branch from the count's salesman when there is one, otherwise from the
                ' count's van.
                If CV.String(dtrCountStkHead("SalesNo")).Trim <> "" Then
                    lcBranchCode = rTransac.Get_BranchCode(CV.String(dtrCountStkHead("SalesNo")))
                Else
                    lcBranchCode = objVan.Get_BranchCode(CV.String(dtrCountStkHead("VanNo")))
                End If
                ' Asks GenDocNo for candidates with lnGen = 1, 2, 3 and so on. It stops at the
                ' first number for which no document of varTransacType exists yet.
                Do
                    lnGen = lnGen + 1
                    lcDocNo = objDocNumber.GenDocNo(lcBranchCode, DocNumber.TransactionType.AdjustByTake, True, lnGen)
                Loop Until rTransac.DocumentExist(lcDocNo, varTransacType) = False

                With GridCountStkHeader
                    rTransacHeader.DocNo = lcDocNo
                    rTransacHeader.TransacType = varTransacType
                    ' The document is dated with the posting day, CurrentDate. The count's own
                    ' number and date are kept in RefNo and RefDate.
                    rTransacHeader.DocDate = CurrentDate
                    rTransacHeader.BranchCode = lcBranchCode
                    rTransacHeader.SalesNo = CStr(dtrCountStkHead("SalesNo"))
                    rTransacHeader.VanNo = CStr(dtrCountStkHead("VanNo"))
                    rTransacHeader.DocStatus = "N"
                    rTransacHeader.RefNo = CV.String(dtrCountStkHead("CountNo"))
                    rTransacHeader.RefDate = CV.String(dtrCountStkHead("CountDate"))
                End With

                rTransac.AddTransacHeader(rTransacHeader)
                ' Records the number just used for the branch, so the next GenDocNo starts from
                ' it.
                objDocNumber.UpdateDocNo(rTransacHeader.BranchCode, lcDocNo, DocNumber.TransactionType.AdjustByTake)

                'Set countstock status to final
                objCountStkOnVan.UpdateCountStatus(CV.String(dtrCountStkHead("CountNo")), "F")

                ' Sequence and item tracking restart for each header.
                lnSeq = 1
                lcItemCode = ""
                lnQty = 0

                dtsTransacSub = objCountStkOnVan.GetCountStkDetailByCountNo_With_Unit(CV.String(dtrCountStkHead("CountNo")))

                For Each dtrCountStkDetl In dtsTransacSub.Tables(0).Rows
                    iItemCode = CV.String(dtrCountStkDetl.Item("ItemCode"))
                    iQty = CV.Integer(dtrCountStkDetl.Item("CountQty"))
                    ReorderQty = CV.Integer(dtrCountStkDetl.Item("OnhandQty"))
                    lnQty = CV.Integer(dtrCountStkDetl.Item("DiffQty"))

                    ' Applies the line's DiffQty to the van's on-hand stock before the document
                    ' line is written. Its Boolean result becomes the running status.
                    Update_CountStockOnVan_by_DocNo = objStock.Update_OnhandQty(rTransacHeader.VanNo, iItemCode, lnQty, True, True)

                    lnPackSize = CV.Integer(dtrCountStkDetl.Item("PackSize"))
                    ' A refused stock change rolls back everything done so far and returns False
                    ' without a message. The Finally block still resets the progress bar.
                    If Update_CountStockOnVan_by_DocNo = False Then
                        rTransac.ROLLBACK_TRANS()
                        Update_CountStockOnVan_by_DocNo = False
                        Exit Function
                    End If

                    ' Unitprice and Unitcode come back ByRef as the price and unit code of the
                    ' unit matching the line's pack size.
                    objUnit.GetUnitProfile_byPackSize(iItemCode, lnPackSize, Unitprice, Unitcode)

                    rTransacDetail = New Transac.TransacDetailType

                    rTransacDetail.DocNo = lcDocNo
                    rTransacDetail.TransacType = varTransacType
                    rTransacDetail.Seq = lnSeq
                    rTransacDetail.ItemCode = iItemCode
                    rTransacDetail.Price = Unitprice
                    rTransacDetail.UnitCode = Unitcode
                    ' The whole DiffQty goes on a single line, with the pack size as UnitFactor,
                    ' instead of being split across unit rows.
                    rTransacDetail.UnitFactor = lnPackSize
                    rTransacDetail.Qty = lnQty

                    ' Zero differences still pass through Update_OnhandQty above, but they add no
                    ' document line and use no sequence number.
                    If rTransacDetail.Qty <> 0 Then
                        rTransac.AddTransacDetail(rTransacDetail)
                        lnSeq = CShort(lnSeq + 1)
                    End If

                    ' Lets the form repaint and keep handling input while the loop runs inside the
                    ' open transaction.
                    System.Windows.Forms.Application.DoEvents()

                Next
                ProgressBar1.Value += 1
                System.Windows.Forms.Application.DoEvents()
            Next

            ' rTransacHeader holds the header from the last pass, which is the count's document
            ' when a single count matched. Its result decides between commit and rollback.
            Update_CountStockOnVan_by_DocNo = rTransac.UpdateStock_Document(rTransacHeader.DocNo, rTransacHeader.TransacType)

            If Update_CountStockOnVan_by_DocNo = True Then
                rTransac.COMMIT_TRANS()
                Update_CountStockOnVan_by_DocNo = True
            Else
                rTransac.ROLLBACK_TRANS()
            End If

        Catch Ex As Exception
            ' Any exception rolls back, shows the message and returns False.
            Update_CountStockOnVan_by_DocNo = False
            rTransac.ROLLBACK_TRANS()
            MessageBox.Show(Ex.Message, "Update Stock Count Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ProgressBar1.Value = 0

        End Try

    End Function

    ''' <summary>
    ''' Marks count docNo as removed when its status is N or P. It returns True only when the call
    ''' reports more than zero rows changed. Exceptions are shown and reported as False.
    ''' </summary>
    Private Function Remove_CountStock(ByVal AllVan As Boolean, ByVal iVanNo As String, docNo As String) As Boolean
        Dim lnStatus As Boolean = False
        Dim obj As New CountStockOnVan

        Try
            If obj.Update_Status_Remove_ByDocNoSalesNo("'N','P'", docNo) > 0 Then
                lnStatus = True
            Else
                lnStatus = False
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message, "Remove_CountStock")
            lnStatus = False
        End Try
        Return lnStatus
    End Function

    ''' <summary>
    ''' Uses the same checks as the update button, but the confirmation defaults to No.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lcMessage As String
        Dim lcSalesNo As String
        Dim lcCountNo As String

        If chkAllSales.Checked = False AndAlso txtSalesNo.Text = "" Then
            lcMessage = "Please select the van."
            ' This warning uses MsgBox, while the other prompts use MessageAlert.
            MsgBox(LanguageRM.Get_Language_ExactData(lcMessage), MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        lcCountNo = ""
        If GridCountStkHeader.SelectedRows.Count > 0 Then
            lcCountNo = CV.String(GridCountStkHeader.SelectedRows(0).Cells("ColCountNo").Value)
            lcSalesNo = CV.String(GridCountStkHeader.SelectedRows(0).Cells("ColSalesNo_CountStk").Value)

        Else
            lcMessage = "Please select the document you want to delete."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Invalid data", MessageBoxButtons.OK, _
                                       MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub

        End If

        lcMessage = "Do you want to remove the stock count data ?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Remove CountStock Document", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            If Remove_CountStock(chkAllSales.Checked, lbVanNo.Text, lcCountNo) = True Then
                ' The header grid is unbound rather than reloaded, so the remaining counts appear
                ' only after the next search.
                GridCountStkHeader.DataSource = Nothing
                ClearGridCountStkDetail()

                lcMessage = "The stock count data has been successfully removed."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(lcMessage), "Information", MessageBoxButtons.OK, _
                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    ' -------------------------------------------------------------
    ' Lookup Sales
    ' -------------------------------------------------------------


    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        ' Loads the first Sales row for iSalesNo into the salesman and van boxes and returns True.
        ' If no row is found it blanks all four boxes and returns False. The lbVanNo value set
        ' here is the van filter that later header reloads use.
        Dim dts As New DataSet
        Dim dtr As DataRow

        dts = SalesObj.GetSalesBySales(iSalesNo)

        If dts.Tables("Sales").Rows.Count > 0 Then
            dtr = dts.Tables("Sales").Rows(0)
            ' Replaces the typed text with the stored salesman number.
            txtSalesNo.Text = dtr("SalesNo")
            lbSalesDesc.Text = dtr("SalesName")
            lbVanNo.Text = dtr("VanNo")
            lbVanDesc.Text = dtr("VanDesc")
            Return True
        Else
            txtSalesNo.Text = ""
            lbSalesDesc.Text = ""
            lbVanNo.Text = ""
            lbVanDesc.Text = ""
            Return False
        End If
    End Function

    Private Sub btnLookupSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Dim f As New frmLookupSales

        ' On OK, a non-empty pick loads the salesman details and refreshes the headers for that
        ' salesman's van. Cancel just returns focus to the salesman box.
        If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtSalesNo.Text = f.SalesNo
            If txtSalesNo.TextLength > 0 Then
                GetSalesInfo(txtSalesNo.Text)
                ShowCountStock_Header(chkAllSales.Checked, lbVanNo.Text)
            End If

            ' Set after any OK from the lookup, even an empty pick, so closing the form will ask
            ' about saving.
            IsModified = True
        Else
            txtSalesNo.Focus()
        End If

        f.Dispose()

    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        ' F2 opens the same lookup dialog as the button.
        If e.KeyCode = Keys.F2 Then btnLookupSales_Click(Me, System.EventArgs.Empty)
    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' Enter reloads headers for lbVanNo, the van from the last lookup, not for text typed
        ' directly into the box.
        If Asc(e.KeyChar) = 13 Then
            ShowCountStock_Header(chkAllSales.Checked, lbVanNo.Text)
        End If
    End Sub

    ' -------------------------------------------------------------

    Private Sub GridCountStkHeader_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCountStkHeader.CellClick
        ' Shows the lines of the clicked count. A click on the column header row gives RowIndex
        ' -1, which makes the grid indexer throw, and the empty Catch ignores it.
        Try
            ShowCountStock_Detail(CStr(GridCountStkHeader.Item("ColCountNo", e.RowIndex).Value))
        Catch Ex As Exception
        End Try
    End Sub

    Private Sub chkAllSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllSales.Click
        ' Ticking all vans disables salesman entry and lookup, then reloads the headers either for
        ' every van or for the van in lbVanNo.
        Try
            txtSalesNo.Enabled = Not chkAllSales.Checked
            btnLookupSales.Enabled = Not chkAllSales.Checked

            ShowCountStock_Header(chkAllSales.Checked, lbVanNo.Text)
        Catch Ex As Exception
        End Try
    End Sub

    Private Sub GridCountStkHeader_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCountStkHeader.CellContentClick

    End Sub

    Private Sub chkAllSales_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllSales.CheckedChanged

    End Sub
End Class
