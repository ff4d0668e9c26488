' Closes stock periods by rebuilding monthly stock balances per van and item from posted
' transaction documents, all inside one database transaction held by an EndPeriod object. For each
' document period, EndPeriod_BF first carries the newest stored balances forward as opening
' figures. Then each header of that period is read with its detail lines. Each line updates the
' issuing van (FromVanNo) and receiving van (VanNo) balance rows, and EndPeriod_Document is called
' once the header's lines are done. The shared Result field and cancel flag are used by both entry
' points and the helper, and the cancel flag is polled between rows while Application.DoEvents
' keeps the form responsive. An error, a cancel or a failed save ends in a rollback, and only a
' run that reaches the end commits.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

''' <summary>
''' All working members are Shared, so every caller sees the same Result, cancel flag and working
''' flag. An instance carries no state of its own.
''' </summary>
Public Class EndPeriodBL

    ''' <summary>
    ''' Holds the outcome of the current run and is overwritten by both entry points and by
    ''' EndPeriod_BF. The entry points return it only when they reach their final Return. An Exit
    ''' Function path returns the function's own unassigned value instead, which is False.
    ''' </summary>
    Private Shared Result As Boolean
    ''' <summary>
    ''' Polled before each period, header and detail line; once True, the run rolls back and returns
    ''' False. This class only reads it, so it stays True for later runs until User_Cancel is
    ''' assigned False.
    ''' </summary>
    Private Shared _User_Cancel As Boolean = False
    ''' <summary>
    ''' Raised at the start of each run and exposed through Working_End.
    ''' </summary>
    Private Shared _Working_End As Boolean = False

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Write-only, so the form can ask for a cancel while a run is pumping messages through
    ''' Application.DoEvents. The loops pick it up at their next row.
    ''' </summary>
    Public Shared WriteOnly Property User_Cancel() As Boolean
        Set(ByVal Value As Boolean)
            _User_Cancel = Value
        End Set
    End Property

    Public Shared ReadOnly Property Working_End() As Boolean
        Get
            Return _Working_End
        End Get
    End Property

    ''' <summary>
    ''' Closes every period returned by Select_Period_Transaction for LastEndPeriod. The flow
    ''' matches EndPeriod_Transaction_New with ManualEndPeriod False. progress and label are written
    ''' directly from the loops, so the call belongs on the form's UI thread. Returns True only
    ''' after the commit is reached; empty data, a cancel, a failed save or an exception gives
    ''' False.
    ''' </summary>
    Public Shared Function EndPeriod_Transaction_New_2018(ByRef progress As ProgressBar, _
                                                          ByRef label As Label, _
                                                          ByVal LastEndPeriod As String) As Boolean
        ' Every read and save of the run goes through this one object, including those made by
        ' EndPeriod_BF, so all of them fall between its BEGIN_TRANS and COMMIT_TRANS.
        Dim Obj As New EndPeriod
        Dim stkBal As New EndPeriod.MonthlyStkBal
        Dim dsPeriodTransac As New DataSet
        Dim dsTransacHeader As New DataSet
        Dim dsTransacDetail As New DataSet

        Dim Document_Period As String = ""
        Dim VanNo As String = ""
        Dim FromVanNo As String = ""
        Dim ItemCode As String = ""
        Dim DocNo As String = ""
        Dim TransacType As String = ""
        Dim Qty As Integer = 0
        Dim UpdateStk As Boolean = False
        Dim RTypeCode As String = ""
        Dim AdjIncrease As Boolean = False

        Cursor.Current = Cursors.WaitCursor
        ' Starts False, and becomes True only through EndPeriod_BF and the save and document calls
        ' below.
        Result = False

        Try
            _Working_End = True
            ' From here up to COMMIT_TRANS every change is part of one transaction, so an aborted
            ' run leaves neither balance rows nor document changes behind once rolled back.
            Obj.BEGIN_TRANS()

            ' Only the first seven characters of LastEndPeriod reach the queries. A shorter value
            ' is used whole.
            LastEndPeriod = Microsoft.VisualBasic.Left(LastEndPeriod, 7)

            ' These rows drive the outer loop in the order returned. Headers for each period are
            ' picked from the header set below by matching Document_Period.
            Obj.Select_Period_Transaction(dsPeriodTransac, LastEndPeriod)
            ' Exit Function here returns False and leaves the transaction open. The Finally block
            ' rolls it back when Exist_Transaction reports it open.
            If dsPeriodTransac.Tables("Document_Period").Rows.Count = 0 Then
                label.Text = "Prepare data not found..."
                Exit Function
            End If

            ' Headers for all periods are loaded once here and then filtered per period in memory.
            Obj.Select_Transac_Header(dsTransacHeader, LastEndPeriod)
            If dsTransacHeader.Tables("TransacHeader").Rows.Count = 0 Then
                label.Text = "Prepare data not found..."
                Exit Function
            End If

            ' The bar steps once per period, so the period count is its maximum.
            progress.Maximum = dsPeriodTransac.Tables("Document_Period").Rows.Count
            progress.Minimum = 0
            progress.Value = 0
            progress.Update()

            ' The end-period marker is written inside the transaction before any balance work, so
            ' a rollback undoes it along with the balances.
            If Obj.Exist_LastEndPeriod = True Then
                Result = Obj.Update_LastEndPeriod()
            Else
                Obj.Add_LastEndPeriod()
            End If

            label.Text = "Prepare data..."
            Cursor.Current = Cursors.WaitCursor
            ' Each period's rows are carried forward by EndPeriod_BF only if that period sorts
            ' after the newest stored one. With rows in ascending order, each closing balance
            ' becomes the next period's opening figure. A period that arrives after a later one
            ' gets no carry-forward rows.
            For Each rDocPeriod As DataRow In dsPeriodTransac.Tables("Document_Period").Rows
                ' Cancel is checked at three depths, so it takes effect within one detail line,
                ' and it discards the whole run, not just the current period.
                If _User_Cancel = True Then
                    Obj.ROLLBACK_TRANS()
                    Result = False
                    Exit Function
                End If

                Document_Period = CV.String(rDocPeriod("Document_Period"))

                ' Opening rows for this period are created before any of its documents are posted.
                ' A False result exits, and Finally does the rollback.
                Result = EndPeriod_BF(Obj, Document_Period)
                If Result = False Then Exit Function

                ' Restricts the header set to this period; the period value passes through
                ' mFunction.CSQ before it goes into the DataTable.Select filter.
                Dim drHeader() As DataRow = dsTransacHeader.Tables("TransacHeader").Select("Document_Period = " & mFunction.CSQ(Document_Period))
                For Each rHeader As DataRow In drHeader
                    If _User_Cancel = True Then
                        Obj.ROLLBACK_TRANS()
                        Result = False
                        Exit Function
                    End If
                    ' Reread from the header; it matched the filter above, so the balance rows
                    ' below are keyed to the same period.
                    Document_Period = CV.String(rHeader("Document_Period"))
                    FromVanNo = CV.String(rHeader("FromVanNo"))
                    VanNo = CV.String(rHeader("VanNo"))
                    DocNo = CV.String(rHeader("DocNo"))
                    TransacType = CV.String(rHeader("TransacType"))
                    UpdateStk = CV.Boolean(rHeader("UpdateStk"))
                    label.Text = Document_Period & "-" & DocNo & "-" & TransacType & "-" & FromVanNo & "-" & VanNo

                    ' A fresh DataSet per header means TransacDetail holds only this document's
                    ' lines when the loop starts.
                    dsTransacDetail = New DataSet
                    Obj.Select_Transac_Detail(dsTransacDetail, DocNo, TransacType)
                    For Each rDetail As DataRow In dsTransacDetail.Tables("TransacDetail").Rows
                        If _User_Cancel = True Then
                            Obj.ROLLBACK_TRANS()
                            Result = False
                            Exit Function
                        End If

                        ItemCode = CV.String(rDetail("ItemCode"))
                        ' Qty is signed. The adjustment and penalty cases below use its sign to
                        ' choose between received and issued.
                        Qty = CV.Integer(rDetail("Qty"))
                        RTypeCode = CV.String(rDetail("RTypeCode"))
                        AdjIncrease = CV.Bit(rDetail("AdjIncrease"))

                        ' Issuing side: a blank FromVanNo skips this block entirely, so only
                        ' documents that name an issuing van touch its stock.
                        If FromVanNo.Trim <> "" Then
                            ' A new structure per line. All counters come from Get_MonthlyStkBal,
                            ' so totals build up across lines only if that call returns what
                            ' earlier Save_MonthlyStkBal calls wrote in this run.
                            stkBal = New EndPeriod.MonthlyStkBal
                            Obj.Get_MonthlyStkBal(stkBal, Document_Period, FromVanNo, ItemCode)
                            ' There is no row yet for this van, item and period, so the opening
                            ' figures are zeroed first and then Get_MonthlyStkBal_BF may fill
                            ' them. An item never stored before therefore starts from 0.
                            If stkBal.IsRecord = False Then
                                stkBal.BFQty = 0
                                stkBal.BFVal = 0
                                stkBal.Damage.BFQty = 0
                                stkBal.Damage.BFVal = 0
                                Obj.Get_MonthlyStkBal_BF(stkBal, Document_Period, FromVanNo, ItemCode)
                            End If

                            ' Only types B, 1, 2 and 7 issue from FromVanNo. For B and 2,
                            ' RTypeCode G counts as good stock and every other code as damage. Any
                            ' other type, or UpdateStk False, changes no counter, yet the row is
                            ' still recomputed and saved below.
                            Select Case TransacType
                                Case "B"
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            stkBal.IssuedQty += Qty
                                            ' Value counters only ever get 0 added, so values stay
                                            ' whatever the loaded row held and only quantities
                                            ' move.
                                            stkBal.IssuedVal += 0
                                        Else
                                            stkBal.Damage.IssuedQty += Qty
                                            stkBal.Damage.IssuedVal += 0
                                        End If
                                    End If
                                Case "1" ' Van Sales
                                    If UpdateStk = True Then
                                        stkBal.IssuedQty += Qty
                                        stkBal.IssuedVal += 0
                                    End If
                                Case "2" ' Van Invoice
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            stkBal.IssuedQty += Qty
                                            stkBal.IssuedVal += 0
                                        Else
                                            stkBal.Damage.IssuedQty += Qty
                                            stkBal.Damage.IssuedVal += 0
                                        End If
                                    End If
                                Case "7" ' Internal Issue by ITEM_PROD
                                    If UpdateStk = True Then
                                        stkBal.IssuedQty += Qty
                                        stkBal.IssuedVal += 0
                                    End If
                            End Select
                            '----------------------------------------------------------------------------
                            stkBal.BalanceQty = stkBal.BFQty + (stkBal.ReceivedQty - stkBal.IssuedQty)
                            stkBal.BalanceVal = stkBal.BFVal + (stkBal.ReceivedVal - stkBal.IssuedVal)
                            stkBal.Damage.BalanceQty = stkBal.Damage.BFQty + (stkBal.Damage.ReceivedQty - stkBal.Damage.IssuedQty)
                            stkBal.Damage.BalanceVal = stkBal.Damage.BFVal + (stkBal.Damage.ReceivedVal - stkBal.Damage.IssuedVal)
                            ' Saved with the balances just recomputed as BF + received − issued,
                            ' separately for good and damage stock. For example, BFQty 100,
                            ' ReceivedQty 20 and IssuedQty 30, plus a Van Sales line of 5, give
                            ' IssuedQty 35 and BalanceQty 85. A failed save exits with False.
                            Result = Obj.Save_MonthlyStkBal(stkBal)
                            If Result = False Then
                                Exit Function
                            End If
                        End If

                        '=========================================================================================================
                        If VanNo.Trim <> "" Then
                            ' Receiving side, loaded the same way as the issuing side. Types 1, 2
                            ' and 7 appear on both sides, so a document naming both vans moves the
                            ' same Qty out of FromVanNo and into VanNo.
                            stkBal = New EndPeriod.MonthlyStkBal
                            Obj.Get_MonthlyStkBal(stkBal, Document_Period, VanNo, ItemCode)
                            If stkBal.IsRecord = False Then
                                stkBal.BFQty = 0
                                stkBal.BFVal = 0
                                stkBal.Damage.BFQty = 0
                                stkBal.Damage.BFVal = 0
                                Obj.Get_MonthlyStkBal_BF(stkBal, Document_Period, VanNo, ItemCode)
                            End If
                            ' Type 3 is the only case here that issues from VanNo. Type A only
                            ' ever receives.
                            Select Case TransacType
                                Case "A" 'Loader To Van
                                    If UpdateStk = True Then
                                        stkBal.ReceivedQty += Qty
                                        stkBal.ReceivedVal += 0
                                    End If
                                Case "1" ' Van Sales
                                    If UpdateStk = True Then
                                        stkBal.ReceivedQty += Qty
                                        stkBal.ReceivedVal += 0
                                    End If
                                Case "2" ' Van Invoice
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            stkBal.ReceivedQty += Qty
                                            stkBal.ReceivedVal += 0
                                        Else
                                            stkBal.Damage.ReceivedQty += Qty
                                            stkBal.Damage.ReceivedVal += 0
                                        End If
                                    End If
                                Case "3" ' Van Return
                                    If UpdateStk = True Then
                                        stkBal.IssuedQty += Qty
                                        stkBal.IssuedVal += 0
                                    End If
                                Case "4" ' Van Refund
                                    If UpdateStk = True Then
                                        ' For refunds, a Get_Refund_IsIncrement result above 0
                                        ' sends the quantity to good stock; 0 or less sends it to
                                        ' damage.
                                        If Obj.Get_Refund_IsIncrement(RTypeCode) > 0 Then
                                            stkBal.ReceivedQty += Qty
                                            stkBal.ReceivedVal += 0
                                        Else
                                            stkBal.Damage.ReceivedQty += Qty
                                            stkBal.Damage.ReceivedVal += 0
                                        End If
                                    End If
                                ' Adjustments use the sign of Qty. With RTypeCode G, Qty 6 adds 6
                                ' to received and Qty −4 adds 4 to issued. B does the same on the
                                ' damage counters, and any other code changes nothing. Qty 0 falls
                                ' into the issued branch and adds 0.
                                Case "5", "9" ' Adjustment
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            If Qty > 0 Then
                                                stkBal.ReceivedQty += Qty
                                                stkBal.ReceivedVal += 0
                                            Else
                                                stkBal.IssuedQty += Math.Abs(Qty)
                                                stkBal.IssuedVal += 0
                                            End If
                                        ElseIf RTypeCode = "B" Then
                                            If Qty > 0 Then
                                                stkBal.Damage.ReceivedQty += Qty
                                                stkBal.Damage.ReceivedVal += 0
                                            Else
                                                stkBal.Damage.IssuedQty += Math.Abs(Qty)
                                                stkBal.Damage.IssuedVal += 0
                                            End If
                                        End If
                                    End If
                                Case "7" ' Internal Issue by ITEM_PROD
                                    If UpdateStk = True Then
                                        stkBal.ReceivedQty += Qty
                                        stkBal.ReceivedVal += 0
                                    End If
                                Case "8" ' Penalties Doc
                                    If UpdateStk = True Then
                                        ' Unlike adjustments, penalties ignore RTypeCode and
                                        ' always hit good stock. Qty 0 takes the received branch
                                        ' and adds nothing.
                                        If Qty >= 0 Then
                                            stkBal.ReceivedQty += Qty
                                            stkBal.ReceivedVal += 0
                                        Else
                                            stkBal.IssuedQty += Math.Abs(Qty)
                                            stkBal.IssuedVal += 0
                                        End If
                                    End If
                            End Select
                            '----------------------------------------------------------------------------
                            stkBal.BalanceQty = stkBal.BFQty + (stkBal.ReceivedQty - stkBal.IssuedQty)
                            stkBal.BalanceVal = stkBal.BFVal + (stkBal.ReceivedVal - stkBal.IssuedVal)
                            stkBal.Damage.BalanceQty = stkBal.Damage.BFQty + (stkBal.Damage.ReceivedQty - stkBal.Damage.IssuedQty)
                            stkBal.Damage.BalanceVal = stkBal.Damage.BFVal + (stkBal.Damage.ReceivedVal - stkBal.Damage.IssuedVal)
                            ' A False result ends the run; the open transaction is rolled back in
                            ' Finally.
                            Result = Obj.Save_MonthlyStkBal(stkBal)
                            If Result = False Then Exit Function
                        End If

                        ' Pumps UI messages after each line, which is how a cancel click reaches
                        ' User_Cancel mid-run.
                        Application.DoEvents()

                    Next

                    ' Called once per header after all its lines are posted. A False result aborts
                    ' the run just as a failed save does.
                    Result = Obj.EndPeriod_Document(DocNo, TransacType)
                    If Result = False Then Exit Function

                    Application.DoEvents()

                Next
                ' Advances once per completed period, reaching Maximum after the last one.
                progress.Value += 1
                progress.Update()
                Application.DoEvents()

            Next

            Cursor.Current = Cursors.WaitCursor
            ' The only commit. Reaching it means every period, header and line was posted without
            ' a False result or a cancel.
            Obj.COMMIT_TRANS()
            progress.Value = 0
            progress.Update()

        Catch ex As Exception
            ' An exception from any step rolls back the whole run and shows its message. The
            ' method then returns False.
            Obj.ROLLBACK_TRANS()
            Result = False
            MessageBox.Show(ex.Message, "EndPeriod_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Runs on every exit path. After an Exit Function the transaction is still open, so
            ' this is where those paths are rolled back.
            If Obj.Exist_Transaction Then
                Obj.ROLLBACK_TRANS()
                Result = False
            End If

        End Try
        ' Reached only when the Try block finishes without Exit Function. It is True when the last
        ' call succeeded and Finally found no open transaction.
        Return Result
    End Function
    ''' <summary>
    ''' Same close-out as EndPeriod_Transaction_New_2018. ManualEndPeriod True switches to the
    ''' _Manual queries and deletes stored balances through Delete_MonthlyStkBal_Over before
    ''' reposting. With it False, the two methods behave the same.
    ''' </summary>
    Public Shared Function EndPeriod_Transaction_New(ByRef progress As ProgressBar, _
                                                     ByRef label As Label, _
                                                     ByVal LastEndPeriod As String, _
                                                     ByVal ManualEndPeriod As Boolean) As Boolean
        ' As in the other entry point, this one object carries the transaction used by every read,
        ' delete and save below.
        Dim Obj As New EndPeriod
        Dim stkBal As New EndPeriod.MonthlyStkBal
        Dim dsPeriodTransac As New DataSet
        Dim dsTransacHeader As New DataSet
        Dim dsTransacDetail As New DataSet

        Dim Document_Period As String = ""
        Dim VanNo As String = ""
        Dim FromVanNo As String = ""
        Dim ItemCode As String = ""
        Dim DocNo As String = ""
        Dim TransacType As String = ""
        Dim Qty As Integer = 0
        Dim UpdateStk As Boolean = False
        Dim RTypeCode As String = ""
        Dim AdjIncrease As Boolean = False

        Cursor.Current = Cursors.WaitCursor
        Result = False

        Try
            _Working_End = True
            ' The marker write, the manual delete and all balance saves share this transaction up
            ' to COMMIT_TRANS.
            Obj.BEGIN_TRANS()

            ' The manual queries and the delete below all receive this seven-character value.
            LastEndPeriod = Microsoft.VisualBasic.Left(LastEndPeriod, 7)

            ' Both branches stop with False when either the period rows or the header rows come
            ' back empty.
            If ManualEndPeriod = True Then

                Obj.Select_Period_Transaction_Manual(dsPeriodTransac, LastEndPeriod)
                ' Exit Function returns False here. Finally rolls back the still-open transaction.
                If dsPeriodTransac.Tables("Document_Period").Rows.Count = 0 Then
                    label.Text = "Prepare data not found..."
                    Exit Function
                End If

                Obj.Select_Transac_Header_Manual(dsTransacHeader, LastEndPeriod)
                If dsTransacHeader.Tables("TransacHeader").Rows.Count = 0 Then
                    label.Text = "Prepare data not found..."
                    Exit Function
                End If

            Else

                Obj.Select_Period_Transaction(dsPeriodTransac, LastEndPeriod)
                If dsPeriodTransac.Tables("Document_Period").Rows.Count = 0 Then
                    label.Text = "Prepare data not found..."
                    Exit Function
                End If

                Obj.Select_Transac_Header(dsTransacHeader, LastEndPeriod)
                If dsTransacHeader.Tables("TransacHeader").Rows.Count = 0 Then
                    label.Text = "Prepare data not found..."
                    Exit Function
                End If

            End If

            ' One step per period returned by whichever query ran.
            progress.Maximum = dsPeriodTransac.Tables("Document_Period").Rows.Count
            progress.Minimum = 0
            progress.Value = 0
            progress.Update()

            ' Written before the delete and the rebuild, so a rollback undoes it with them.
            If Obj.Exist_LastEndPeriod = True Then
                Result = Obj.Update_LastEndPeriod()
            Else
                Obj.Add_LastEndPeriod()
            End If

            ' Runs after the marker is written and before any period is rebuilt, between
            ' BEGIN_TRANS and COMMIT_TRANS like every other write. EndPeriod_BF and the posting
            ' loop then work against the rows that remain.
            If ManualEndPeriod = True Then
                Obj.Delete_MonthlyStkBal_Over(LastEndPeriod)
            End If

            label.Text = "Prepare data..."
            Cursor.Current = Cursors.WaitCursor
            ' From here the flow matches EndPeriod_Transaction_New_2018: for each period, carry
            ' balances forward, then post each header's lines to both vans.
            For Each rDocPeriod As DataRow In dsPeriodTransac.Tables("Document_Period").Rows
                If _User_Cancel = True Then
                    Obj.ROLLBACK_TRANS()
                    Result = False
                    Exit Function
                End If

                Document_Period = CV.String(rDocPeriod("Document_Period"))

                ' In manual mode, this sees the balances left after the delete, so the newest
                ' remaining period is the one carried forward.
                Result = EndPeriod_BF(Obj, Document_Period)
                If Result = False Then Exit Function

                ' Headers are filtered in memory from the set loaded above, manual or not.
                Dim drHeader() As DataRow = dsTransacHeader.Tables("TransacHeader").Select("Document_Period = " & mFunction.CSQ(Document_Period))
                For Each rHeader As DataRow In drHeader
                    If _User_Cancel = True Then
                        Obj.ROLLBACK_TRANS()
                        Result = False
                        Exit Function
                    End If
                    Document_Period = CV.String(rHeader("Document_Period"))
                    FromVanNo = CV.String(rHeader("FromVanNo"))
                    VanNo = CV.String(rHeader("VanNo"))
                    DocNo = CV.String(rHeader("DocNo"))
                    TransacType = CV.String(rHeader("TransacType"))
                    UpdateStk = CV.Boolean(rHeader("UpdateStk"))
                    label.Text = Document_Period & "-" & DocNo & "-" & TransacType & "-" & FromVanNo & "-" & VanNo

                    dsTransacDetail = New DataSet
                    Obj.Select_Transac_Detail(dsTransacDetail, DocNo, TransacType)
                    ' Cancel checks and DoEvents sit at the same three depths as in the other
                    ' entry point.
                    For Each rDetail As DataRow In dsTransacDetail.Tables("TransacDetail").Rows
                        If _User_Cancel = True Then
                            Obj.ROLLBACK_TRANS()
                            Result = False
                            Exit Function
                        End If

                        ItemCode = CV.String(rDetail("ItemCode"))
                        Qty = CV.Integer(rDetail("Qty"))
                        RTypeCode = CV.String(rDetail("RTypeCode"))
                        AdjIncrease = CV.Bit(rDetail("AdjIncrease"))

                        ' Issuing side. Types B, 1, 2 and 7 raise FromVanNo's issued counters;
                        ' other types still save the row, with only the balances recomputed.
                        If FromVanNo.Trim <> "" Then
                            stkBal = New EndPeriod.MonthlyStkBal
                            Obj.Get_MonthlyStkBal(stkBal, Document_Period, FromVanNo, ItemCode)
                            ' Missing row: opening figures start at 0, and Get_MonthlyStkBal_BF
                            ' may replace them.
                            If stkBal.IsRecord = False Then
                                stkBal.BFQty = 0
                                stkBal.BFVal = 0
                                stkBal.Damage.BFQty = 0
                                stkBal.Damage.BFVal = 0
                                Obj.Get_MonthlyStkBal_BF(stkBal, Document_Period, FromVanNo, ItemCode)
                            End If

                            Select Case TransacType
                                Case "B"
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            stkBal.IssuedQty += Qty
                                            stkBal.IssuedVal += 0
                                        Else
                                            stkBal.Damage.IssuedQty += Qty
                                            stkBal.Damage.IssuedVal += 0
                                        End If
                                    End If
                                Case "1" ' Van Sales
                                    If UpdateStk = True Then
                                        stkBal.IssuedQty += Qty
                                        stkBal.IssuedVal += 0
                                    End If
                                Case "2" ' Van Invoice
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            stkBal.IssuedQty += Qty
                                            stkBal.IssuedVal += 0
                                        Else
                                            stkBal.Damage.IssuedQty += Qty
                                            stkBal.Damage.IssuedVal += 0
                                        End If
                                    End If
                                Case "7" ' Internal Issue by ITEM_PROD
                                    If UpdateStk = True Then
                                        stkBal.IssuedQty += Qty
                                        stkBal.IssuedVal += 0
                                    End If
                            End Select
                            '----------------------------------------------------------------------------
                            stkBal.BalanceQty = stkBal.BFQty + (stkBal.ReceivedQty - stkBal.IssuedQty)
                            stkBal.BalanceVal = stkBal.BFVal + (stkBal.ReceivedVal - stkBal.IssuedVal)
                            stkBal.Damage.BalanceQty = stkBal.Damage.BFQty + (stkBal.Damage.ReceivedQty - stkBal.Damage.IssuedQty)
                            stkBal.Damage.BalanceVal = stkBal.Damage.BFVal + (stkBal.Damage.ReceivedVal - stkBal.Damage.IssuedVal)
                            ' A failed save ends the run with False; Finally rolls back.
                            Result = Obj.Save_MonthlyStkBal(stkBal)
                            If Result = False Then
                                Exit Function
                            End If
                        End If

                        '=========================================================================================================
                        If VanNo.Trim <> "" Then
                            ' Receiving side. For example, a type A line of Qty 12 raises VanNo's
                            ' ReceivedQty by 12 and so its BalanceQty by 12 on save.
                            stkBal = New EndPeriod.MonthlyStkBal
                            Obj.Get_MonthlyStkBal(stkBal, Document_Period, VanNo, ItemCode)
                            If stkBal.IsRecord = False Then
                                stkBal.BFQty = 0
                                stkBal.BFVal = 0
                                stkBal.Damage.BFQty = 0
                                stkBal.Damage.BFVal = 0
                                Obj.Get_MonthlyStkBal_BF(stkBal, Document_Period, VanNo, ItemCode)
                            End If
                            Select Case TransacType
                                Case "A" 'Loader To Van
                                    If UpdateStk = True Then
                                        stkBal.ReceivedQty += Qty
                                        stkBal.ReceivedVal += 0
                                    End If
                                Case "1" ' Van Sales
                                    If UpdateStk = True Then
                                        stkBal.ReceivedQty += Qty
                                        stkBal.ReceivedVal += 0
                                    End If
                                Case "2" ' Van Invoice
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            stkBal.ReceivedQty += Qty
                                            stkBal.ReceivedVal += 0
                                        Else
                                            stkBal.Damage.ReceivedQty += Qty
                                            stkBal.Damage.ReceivedVal += 0
                                        End If
                                    End If
                                Case "3" ' Van Return
                                    If UpdateStk = True Then
                                        stkBal.IssuedQty += Qty
                                        stkBal.IssuedVal += 0
                                    End If
                                Case "4" ' Van Refund
                                    If UpdateStk = True Then
                                        ' Refund codes with an increment result above 0 go to good
                                        ' stock; the others go to damage.
                                        If Obj.Get_Refund_IsIncrement(RTypeCode) > 0 Then
                                            stkBal.ReceivedQty += Qty
                                            stkBal.ReceivedVal += 0
                                        Else
                                            stkBal.Damage.ReceivedQty += Qty
                                            stkBal.Damage.ReceivedVal += 0
                                        End If
                                    End If
                                ' Same sign rule as the other entry point: with RTypeCode B, Qty
                                ' −2 adds 2 to Damage.IssuedQty.
                                Case "5", "9" ' Adjustment
                                    If UpdateStk = True Then
                                        If RTypeCode = "G" Then
                                            If Qty > 0 Then
                                                stkBal.ReceivedQty += Qty
                                                stkBal.ReceivedVal += 0
                                            Else
                                                stkBal.IssuedQty += Math.Abs(Qty)
                                                stkBal.IssuedVal += 0
                                            End If
                                        ElseIf RTypeCode = "B" Then
                                            If Qty > 0 Then
                                                stkBal.Damage.ReceivedQty += Qty
                                                stkBal.Damage.ReceivedVal += 0
                                            Else
                                                stkBal.Damage.IssuedQty += Math.Abs(Qty)
                                                stkBal.Damage.IssuedVal += 0
                                            End If
                                        End If
                                    End If
                                Case "7" ' Internal Issue by ITEM_PROD
                                    If UpdateStk = True Then
                                        stkBal.ReceivedQty += Qty
                                        stkBal.ReceivedVal += 0
                                    End If
                                Case "8" ' Penalties Doc
                                    If UpdateStk = True Then
                                        ' Penalties always hit good stock, and Qty 0 goes to
                                        ' received.
                                        If Qty >= 0 Then
                                            stkBal.ReceivedQty += Qty
                                            stkBal.ReceivedVal += 0
                                        Else
                                            stkBal.IssuedQty += Math.Abs(Qty)
                                            stkBal.IssuedVal += 0
                                        End If
                                    End If
                            End Select
                            '----------------------------------------------------------------------------
                            stkBal.BalanceQty = stkBal.BFQty + (stkBal.ReceivedQty - stkBal.IssuedQty)
                            stkBal.BalanceVal = stkBal.BFVal + (stkBal.ReceivedVal - stkBal.IssuedVal)
                            stkBal.Damage.BalanceQty = stkBal.Damage.BFQty + (stkBal.Damage.ReceivedQty - stkBal.Damage.IssuedQty)
                            stkBal.Damage.BalanceVal = stkBal.Damage.BFVal + (stkBal.Damage.ReceivedVal - stkBal.Damage.IssuedVal)
                            ' A False result ends the run with a rollback in Finally.
                            Result = Obj.Save_MonthlyStkBal(stkBal)
                            If Result = False Then Exit Function
                        End If

                        ' Lets pending clicks, including a cancel, be processed between lines.
                        Application.DoEvents()

                    Next

                    ' Runs once per header after all its lines are saved; False aborts the run.
                    Result = Obj.EndPeriod_Document(DocNo, TransacType)
                    If Result = False Then Exit Function

                    Application.DoEvents()

                Next
                ' Period count drives the bar, so each finished period moves it one step.
                progress.Value += 1
                progress.Update()
                Application.DoEvents()

            Next

            Cursor.Current = Cursors.WaitCursor
            ' The only commit in this method.
            Obj.COMMIT_TRANS()
            progress.Value = 0
            progress.Update()

        Catch ex As Exception
            ' Any exception discards the manual delete and all postings together and shows the
            ' message.
            Obj.ROLLBACK_TRANS()
            Result = False
            MessageBox.Show(ex.Message, "EndPeriod_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Rolls back the transaction left open by any Exit Function path.
            If Obj.Exist_Transaction Then
                Obj.ROLLBACK_TRANS()
                Result = False
            End If

        End Try
        ' True only when the Try block ran to the end and no transaction was left open.
        Return Result
    End Function

    ''' <summary>
    ''' Creates this period's opening rows from the newest stored period. When Document_Period sorts
    ''' after the period from Get_Current_Period_MonthlyStkBal, each MonthlyStkBal row of that
    ''' period is copied with its closing balances as the new BF values and zero movements. A blank
    ''' stored period, or one not before Document_Period, saves nothing and returns True.
    ''' </summary>
    Private Shared Function EndPeriod_BF(ByRef EndPeriodObj As EndPeriod, ByVal Document_Period As String) As Boolean
        Try
            ' Starts True so the no-work paths report success. It is the shared Result field, so
            ' this also replaces the caller's value.
            Result = True
            Dim dsStkBal As New DataSet
            Dim stkBal As EndPeriod.MonthlyStkBal
            Dim BFPeriod As String = EndPeriodObj.Get_Current_Period_MonthlyStkBal
            ' With no stored period to copy from, control jumps to the return with Result still
            ' True, and the period starts with no opening rows.
            If BFPeriod.Trim = "" Then
                GoTo Err
            End If
            ' Periods are compared as strings, so they must sort as text in time order. An equal
            ' or earlier Document_Period copies nothing.
            If Document_Period > BFPeriod Then
                EndPeriodObj.Select_MonthlyStkBal(dsStkBal, BFPeriod)
                For Each rStkBal As DataRow In dsStkBal.Tables("MonthlyStkBal").Rows
                    ' Each copy is a new structure with IsRecord False, the same flag the posting
                    ' loop checks after Get_MonthlyStkBal.
                    stkBal = New EndPeriod.MonthlyStkBal
                    stkBal.IsRecord = False
                    stkBal.Period = Document_Period
                    stkBal.VanNo = CV.String(rStkBal("VanNo"))
                    stkBal.ItemCode = CV.String(rStkBal("ItemCode"))
                    ' The previous closing becomes this period's opening. A row that closed at
                    ' BalanceQty 50 opens with BFQty 50, and with zero movements its BalanceQty
                    ' stays 50 until documents are posted.
                    stkBal.BFQty = CV.Integer(rStkBal("BalanceQty"))
                    stkBal.BFVal = CV.Double(rStkBal("BalanceVal"))
                    stkBal.ReceivedQty = 0
                    stkBal.ReceivedVal = 0
                    stkBal.IssuedQty = 0
                    stkBal.IssuedVal = 0
                    stkBal.BalanceQty = stkBal.BFQty
                    stkBal.BalanceVal = stkBal.BFVal
                    '-------
                    stkBal.Damage.BFQty = CV.Integer(rStkBal("BalanceQtyDamage"))
                    stkBal.Damage.BFVal = CV.Double(rStkBal("BalanceValDamage"))
                    stkBal.Damage.ReceivedQty = 0
                    stkBal.Damage.ReceivedVal = 0
                    stkBal.Damage.IssuedQty = 0
                    stkBal.Damage.IssuedVal = 0
                    stkBal.Damage.BalanceQty = stkBal.Damage.BFQty
                    stkBal.Damage.BalanceVal = stkBal.Damage.BFVal
                    '--------------------------------------------
                    Result = EndPeriodObj.Save_MonthlyStkBal(stkBal)
                    If Result = False Then Exit For
                    ' Keeps the form responsive during a long copy. User_Cancel is not checked
                    ' here, only in the caller's loops.
                    Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            ' Errors are shown here. The False result makes the caller roll back the whole run.
            Result = False
            MessageBox.Show(ex.Message, "EndPeriod_BF")
        End Try
' Jump target for a blank stored period; the normal path also falls through to here after the Try.
Err:
        Return Result
    End Function
End Class
