' Closes stock periods by replaying posted documents into monthly stock balances per van and item,
' all inside one database transaction. EndPeriod_Transaction_New reads the periods and document
' headers that follow the last closed period. For each period it first calls EndPeriod_BF to carry
' earlier closing balances forward, then walks each header's detail lines, deducting from the
' source van and adding to the destination van, and finally marks the document. The shared Result
' flag is written by both functions, and any False result or exception ends with the transaction
' rolled back.
Imports SmartGenerateDATA_EndPeriod.mFunction

Public Class EndPeriodBL
    ''' <summary>
    ''' Shared by both functions: EndPeriod_BF overwrites it, and the caller takes its return value
    ''' back into the same field, so the two stay in step.
    ''' </summary>
    Private Shared Result As Boolean
    ''' <summary>
    ''' Checked before each period, header and detail row; the Application.DoEvents calls in the
    ''' loops let the UI set it mid-run through User_Cancel.
    ''' </summary>
    Private Shared _User_Cancel As Boolean = False
    Private Shared _Working_End As Boolean = False

    Public Shared WriteOnly Property User_Cancel() As Boolean
        Set(ByVal Value As Boolean)
            _User_Cancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Set to True when a run starts.
    ''' </summary>
    Public Shared ReadOnly Property Working_End() As Boolean
        Get
            Working_End = _Working_End
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when every period, document and balance save succeeded and the transaction
    ''' was committed; the progress bar and label passed in are updated as it runs.
    ''' </summary>
    Public Shared Function EndPeriod_Transaction_New(ByRef progress As Windows.Forms.ProgressBar, ByRef label As Windows.Forms.Label, ByVal LastEndPeriod As String) As Boolean
        Dim EndPeriodObj As New EndPeriod
        Dim ObjMonthlyStkBal As New EndPeriod.MonthlyStkBal
        Dim Period_Dset As New DataSet
        Dim Transac_Dset As New DataSet
        Dim Detail_Dset As New DataSet

        Dim Document_Period As String

        Dim Doc_No As String
        Dim From_VanNo As String
        Dim Van_No As String
        Dim Transac_Type As String
        Dim Update_Stock As Boolean

        Dim Item_Code As String
        Dim Qty As Integer
        Dim Van_Type As String
        Dim Adj_Increase As Short

        Dim Increment_Qty As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Starts as False, so every early Exit Try reports failure unless a later step sets it.
        Result = False

        Try
            _Working_End = True

            ' The transaction is opened before any read; every path that leaves the Try before
            ' COMMIT_TRANS reaches the Finally block, which rolls back if a transaction is still
            ' open.
            EndPeriodObj.BEGIN_TRANS()

            EndPeriodObj.Select_Period_Transaction(Period_Dset, LastEndPeriod)
            ' With no period rows there is nothing to close; Exit Try skips the commit, so the
            ' Finally block rolls back and the function returns False.
            If Period_Dset.Tables("Document_Period").Rows.Count = 0 Then
                label.Text = "Prepare data not found..."
                Exit Try
            End If

            EndPeriodObj.Select_Transac_Header(Transac_Dset, LastEndPeriod)
            If Transac_Dset.Tables("TransacHeader").Rows.Count = 0 Then
                label.Text = "Prepare data not found..."
                Exit Try
            End If

            ' The bar counts periods; it steps once per period.
            progress.Maximum = Period_Dset.Tables("Document_Period").Rows.Count
            progress.Minimum = 0
            progress.Value = 0
            progress.Update()

            Result = EndPeriodObj.Update_LastEndPeriod()

            label.Text = "Prepare data..."
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Periods are handled in the order the dataset returns them; each one gets its
            ' balances carried forward before its documents are posted.
            For Each PeriodDataRow As DataRow In Period_Dset.Tables("Document_Period").Rows
                If _User_Cancel Then
                    EndPeriodObj.ROLLBACK_TRANS()
                    Result = False
                    Exit Try
                End If

                Document_Period = CV.String(PeriodDataRow("Document_Period"))
                ' The carry-forward rows for this period must exist before any posting below,
                ' because the postings read and update those rows.
                Result = EndPeriod_BF(EndPeriodObj, Document_Period)
                If Not Result Then Exit Try

                ' Filters the already-loaded headers in memory; CSQ quotes the period value so the
                ' Select expression compares it as a string.
                For Each TransacDataRow As DataRow In Transac_Dset.Tables("TransacHeader").Select("Document_Period = " + CSQ(Document_Period))
                    If _User_Cancel Then
                        EndPeriodObj.ROLLBACK_TRANS()
                        Result = False
                        Exit Try
                    End If

                    Document_Period = CV.String(TransacDataRow("Document_Period"))
                    From_VanNo = CV.String(TransacDataRow("FromVanNo"))
                    Van_No = CV.String(TransacDataRow("VanNo"))
                    Doc_No = CV.String(TransacDataRow("DocNo"))
                    Transac_Type = CV.String(TransacDataRow("TransacType"))
                    Update_Stock = CV.Boolean(TransacDataRow("UpdateStk"))

                    label.Text = Document_Period + "-" + Doc_No + "-" + Transac_Type + "-" + From_VanNo + "-" + Van_No
                    ' A new DataSet per header keeps one document's TransacDetail rows from mixing
                    ' with the previous document's rows.
                    Detail_Dset = New DataSet

                    EndPeriodObj.Select_Transac_Detail(Detail_Dset, Doc_No, Transac_Type)
                    For Each TransacDtlDataRow As DataRow In Detail_Dset.Tables("TransacDetail").Rows
                        If _User_Cancel Then
                            EndPeriodObj.ROLLBACK_TRANS()
                            Result = False
                            Exit Try
                        End If

                        Item_Code = CV.String(TransacDtlDataRow("ItemCode"))
                        Qty = CV.Integer(TransacDtlDataRow("Qty"))
                        Van_Type = CV.String(TransacDtlDataRow("RTypeCode"))
                        ' Read as a bit: 1 sends a direct or sub-stock adjustment line to
                        ' ReceivedQty, and any other value sends it to IssuedQty.
                        Adj_Increase = CV.Bit(TransacDtlDataRow("AdjIncrease"))

                        '-----------------------------------
                        'deduct From_VanNo
                        '-----------------------------------
                        If From_VanNo.Trim <> "" Then
                            ' The balance record is fetched again for every detail line rather
                            ' than kept between lines, so each line's change is applied to the
                            ' record for this period, van and item as it stands at that point.
                            ObjMonthlyStkBal = New EndPeriod.MonthlyStkBal

                            EndPeriodObj.Get_MonthlyStkBal(ObjMonthlyStkBal, Document_Period, From_VanNo, Item_Code)
                            ' The empty Then branch keeps an existing record as loaded; only a
                            ' missing record has its brought-forward fields zeroed before
                            ' Get_MonthlyStkBal_BF is called.
                            If ObjMonthlyStkBal.IsRecord Then
                            Else
                                ObjMonthlyStkBal.BFQty = 0
                                ObjMonthlyStkBal.BFVal = 0
                                ObjMonthlyStkBal.Damage.BFQty = 0
                                ObjMonthlyStkBal.Damage.BFVal = 0
                                EndPeriodObj.Get_MonthlyStkBal_BF(ObjMonthlyStkBal, Document_Period, From_VanNo, Item_Code)
                            End If

                            ' On the source van only types B, 1, 2 and 7 count as issues; any
                            ' other type leaves the movement counters as loaded, but the record is
                            ' still recalculated and saved.
                            Select Case Transac_Type
                                Case "B" 'Damage Disposal Doc
                                    If Update_Stock Then
                                        ' A line whose RTypeCode is "G" moves the main counters;
                                        ' any other code moves the Damage counters.
                                        If Van_Type = "G" Then
                                            ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Qty
                                            ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                        Else
                                            ObjMonthlyStkBal.Damage.IssuedQty = ObjMonthlyStkBal.Damage.IssuedQty + Qty
                                            ObjMonthlyStkBal.Damage.IssuedVal = ObjMonthlyStkBal.Damage.IssuedVal + 0
                                        End If
                                    End If

                                Case "1" 'Stock Adjustment doc
                                    If Update_Stock Then
                                        ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Qty
                                        ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                    End If

                                Case "2" 'Transfer stock to customer doc
                                    If Update_Stock Then
                                        If Van_Type = "G" Then
                                            ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Qty
                                            ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                        Else
                                            ObjMonthlyStkBal.Damage.IssuedQty = ObjMonthlyStkBal.Damage.IssuedQty + Qty
                                            ObjMonthlyStkBal.Damage.IssuedVal = ObjMonthlyStkBal.Damage.IssuedVal + 0
                                        End If
                                    End If

                                Case "7" 'Transfer Doc
                                    If Update_Stock Then
                                        ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Qty
                                        ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                    End If
                            End Select
                            ' Each balance is brought-forward plus received minus issued. For
                            ' example, BFQty 10, ReceivedQty 5 and IssuedQty 3 give BalanceQty 12.
                            ' The main and Damage sets are recalculated separately.
                            ObjMonthlyStkBal.BalanceQty = ObjMonthlyStkBal.BFQty + (ObjMonthlyStkBal.ReceivedQty - ObjMonthlyStkBal.IssuedQty)
                            ObjMonthlyStkBal.BalanceVal = ObjMonthlyStkBal.BFVal + (ObjMonthlyStkBal.ReceivedVal - ObjMonthlyStkBal.IssuedVal)
                            ObjMonthlyStkBal.Damage.BalanceQty = ObjMonthlyStkBal.Damage.BFQty + (ObjMonthlyStkBal.Damage.ReceivedQty - ObjMonthlyStkBal.Damage.IssuedQty)
                            ObjMonthlyStkBal.Damage.BalanceVal = ObjMonthlyStkBal.Damage.BFVal + (ObjMonthlyStkBal.Damage.ReceivedVal - ObjMonthlyStkBal.Damage.IssuedVal)
                            ' A failed save stops the run; Exit Try skips the commit, and the
                            ' Finally block rolls everything back.
                            Result = EndPeriodObj.Save_MonthlyStkBal(ObjMonthlyStkBal)
                            If Not Result Then Exit Try
                        End If

                        '-----------------------------------
                        'add Van_No
                        '-----------------------------------
                        If Van_No.Trim <> "" Then
                            ObjMonthlyStkBal = New EndPeriod.MonthlyStkBal

                            EndPeriodObj.Get_MonthlyStkBal(ObjMonthlyStkBal, Document_Period, Van_No, Item_Code)
                            If ObjMonthlyStkBal.IsRecord Then
                            Else
                                ObjMonthlyStkBal.BFQty = 0
                                ObjMonthlyStkBal.BFVal = 0
                                ObjMonthlyStkBal.Damage.BFQty = 0
                                ObjMonthlyStkBal.Damage.BFVal = 0
                                EndPeriodObj.Get_MonthlyStkBal_BF(ObjMonthlyStkBal, Document_Period, Van_No, Item_Code)
                            End If

                            ' Types A, 1, 2, 4, 5, 7, 8 and 9 can add to the destination van. Type
                            ' 3 instead counts as an issue from that same van.
                            Select Case Transac_Type
                                Case "A"  'Initial stock doc
                                    If Update_Stock Then
                                        ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Qty
                                        ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                    End If

                                Case "1" 'Stock Adjustment doc
                                    If Update_Stock Then
                                        ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Qty
                                        ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                    End If

                                Case "2" 'Transfer stock to customer doc
                                    If Update_Stock Then
                                        If Van_Type = "G" Then
                                            ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Qty
                                            ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                        Else
                                            ObjMonthlyStkBal.Damage.ReceivedQty = ObjMonthlyStkBal.Damage.ReceivedQty + Qty
                                            ObjMonthlyStkBal.Damage.ReceivedVal = ObjMonthlyStkBal.Damage.ReceivedVal + 0
                                        End If
                                    End If

                                Case "3" 'Sales invoice doc
                                    If Update_Stock Then
                                        ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Qty
                                        ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                    End If

                                Case "4" 'Refund doc
                                    If Update_Stock Then
                                        ' The multiplier depends on the line's RTypeCode. With a
                                        ' multiplier of 1 and Qty 4, ReceivedQty rises by 4. With
                                        ' −1 it falls by 4. With 0 the line changes no counter.
                                        Increment_Qty = EndPeriodObj.Get_Refund_IsIncrement(Van_Type)
                                        If Increment_Qty <> 0 Then
                                            Increment_Qty = Increment_Qty * Qty
                                            ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Increment_Qty
                                            ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                        End If
                                    End If

                                Case "5", "9" 'Direct Adjustment doc, Sub Stock Adj doc
                                    If Update_Stock Then
                                        If Adj_Increase = 1 Then
                                            ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Qty
                                            ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                        Else
                                            ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Qty
                                            ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                        End If
                                    End If

                                Case "7" 'Transfer doc
                                    If Update_Stock Then
                                        ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Qty
                                        ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                    End If

                                Case "8" 'Conversion doc
                                    If Update_Stock Then
                                        ' A negative conversion quantity counts as an issue of its
                                        ' absolute value. For example, Qty −3 adds 3 to IssuedQty,
                                        ' while Qty 3 adds 3 to ReceivedQty.
                                        If Qty < 0 Then
                                            ObjMonthlyStkBal.IssuedQty = ObjMonthlyStkBal.IssuedQty + Math.Abs(Qty)
                                            ObjMonthlyStkBal.IssuedVal = ObjMonthlyStkBal.IssuedVal + 0
                                        Else
                                            ObjMonthlyStkBal.ReceivedQty = ObjMonthlyStkBal.ReceivedQty + Qty
                                            ObjMonthlyStkBal.ReceivedVal = ObjMonthlyStkBal.ReceivedVal + 0
                                        End If
                                    End If
                            End Select
                            ObjMonthlyStkBal.BalanceQty = ObjMonthlyStkBal.BFQty + (ObjMonthlyStkBal.ReceivedQty - ObjMonthlyStkBal.IssuedQty)
                            ObjMonthlyStkBal.BalanceVal = ObjMonthlyStkBal.BFVal + (ObjMonthlyStkBal.ReceivedVal - ObjMonthlyStkBal.IssuedVal)
                            ObjMonthlyStkBal.Damage.BalanceQty = ObjMonthlyStkBal.Damage.BFQty + (ObjMonthlyStkBal.Damage.ReceivedQty - ObjMonthlyStkBal.Damage.IssuedQty)
                            ObjMonthlyStkBal.Damage.BalanceVal = ObjMonthlyStkBal.Damage.BFVal + (ObjMonthlyStkBal.Damage.ReceivedVal - ObjMonthlyStkBal.Damage.IssuedVal)
                            Result = EndPeriodObj.Save_MonthlyStkBal(ObjMonthlyStkBal)
                            If Not Result Then Exit Try
                        End If
                        ' Lets the form repaint and handle input between detail lines, which is
                        ' how a cancel request reaches _User_Cancel.
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ' Runs only after all of the document's lines were posted, so a document is
                    ' marked only when its balances were saved.
                    Result = EndPeriodObj.EndPeriod_Document(Doc_No, Transac_Type)
                    If Not Result Then Exit Try

                    System.Windows.Forms.Application.DoEvents()
                Next
                ' The bar advances once per period, after all of that period's documents, matching
                ' the Maximum set from the period count.
                progress.Value += 1
                progress.Update()
                System.Windows.Forms.Application.DoEvents()
            Next

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Reached only when every period finished without cancel, failure or exception.
            EndPeriodObj.COMMIT_TRANS()
            progress.Value = progress.Maximum

        Catch ex As Exception
            ' Any exception undoes the whole run and shows the message to the user, so no partial
            ' period is kept.
            EndPeriodObj.ROLLBACK_TRANS()
            Result = False
            MessageBox.Show(ex.Message, "EndPeriod_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Covers the early exits that skip both COMMIT_TRANS and ROLLBACK_TRANS, such as
            ' missing data or a failed save.
            If EndPeriodObj.Exist_Transaction Then
                EndPeriodObj.ROLLBACK_TRANS()
                Result = False
            End If
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Carries the closing balances of the latest period held in the monthly balance table into
    ''' Document_Period as brought-forward rows with no movements yet. Returns True when there is
    ''' nothing to carry or every save succeeded.
    ''' </summary>
    Private Shared Function EndPeriod_BF(ByRef EndPeriodObj As EndPeriod, ByVal Document_Period As String) As Boolean
        Try
            Result = True
            Dim MonthlyStkBal_Dset As New DataSet
            ' An empty current period means nothing to carry forward.
            Dim Current_Period As String = EndPeriodObj.Get_Current_Period_MonthlyStkBal()

            If Current_Period.Trim = "" Then
                Exit Try
            End If

            ' This is a string comparison, so periods order correctly only when they are written
            ' in the same fixed-width form. Periods not later than the current one are skipped
            ' because their rows are already present.
            If Document_Period > Current_Period Then
                EndPeriodObj.Select_MonthlyStkBal(MonthlyStkBal_Dset, Current_Period)
                For Each row As DataRow In MonthlyStkBal_Dset.Tables("MonthlyStkBal").Rows
                    Dim ObjMonthlyStkBal As EndPeriod.MonthlyStkBal
                    ObjMonthlyStkBal = New EndPeriod.MonthlyStkBal
                    ' Marked as having no stored record, the same state the posting code sees when
                    ' Get_MonthlyStkBal finds nothing.
                    ObjMonthlyStkBal.IsRecord = False

                    ObjMonthlyStkBal.Period = Document_Period
                    ObjMonthlyStkBal.VanNo = CV.String(row("VanNo"))
                    ObjMonthlyStkBal.ItemCode = CV.String(row("ItemCode"))

                    ' The previous period's closing quantity and value become this period's
                    ' opening figures, and the balance starts equal to them until postings change
                    ' it.
                    ObjMonthlyStkBal.BFQty = CV.Integer(row("BalanceQty"))
                    ObjMonthlyStkBal.BFVal = CV.Double(row("BalanceVal"))
                    ObjMonthlyStkBal.ReceivedQty = 0
                    ObjMonthlyStkBal.ReceivedVal = 0
                    ObjMonthlyStkBal.IssuedQty = 0
                    ObjMonthlyStkBal.IssuedVal = 0
                    ObjMonthlyStkBal.BalanceQty = ObjMonthlyStkBal.BFQty
                    ObjMonthlyStkBal.BalanceVal = ObjMonthlyStkBal.BFVal

                    ' Damage stock is carried forward from its own balance columns, separately
                    ' from the main stock.
                    ObjMonthlyStkBal.Damage.BFQty = CV.Integer(row("BalanceQtyDamage"))
                    ObjMonthlyStkBal.Damage.BFVal = CV.Double(row("BalanceValDamage"))
                    ObjMonthlyStkBal.Damage.ReceivedQty = 0
                    ObjMonthlyStkBal.Damage.ReceivedVal = 0
                    ObjMonthlyStkBal.Damage.IssuedQty = 0
                    ObjMonthlyStkBal.Damage.IssuedVal = 0
                    ObjMonthlyStkBal.Damage.BalanceQty = ObjMonthlyStkBal.Damage.BFQty
                    ObjMonthlyStkBal.Damage.BalanceVal = ObjMonthlyStkBal.Damage.BFVal

                    ' Stops at the first failed save and returns False. The caller then leaves its
                    ' loop, and its Finally block rolls the transaction back.
                    Result = EndPeriodObj.Save_MonthlyStkBal(ObjMonthlyStkBal)
                    If Not Result Then Exit Try
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If

        Catch ex As Exception
            ' The error is shown; the False result makes the caller roll back the whole run.
            Result = False
            MessageBox.Show(ex.Message, "EndPeriod_BF")
        End Try
        Return Result
    End Function


End Class
