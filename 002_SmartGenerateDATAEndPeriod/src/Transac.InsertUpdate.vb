Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Rewrites every editable column of one Transac_Header row, located by DocNo together with
    ''' TransacType, from the fields of iHeaderRecord. It returns True only when the statement
    ''' touched at least one row. A missing document and a database error both give False; an error
    ''' also raises a message box. The caller cannot tell a missing document from a failure by the
    ''' return value alone.
    ''' </summary>
    Friend Function Update_TransacHeader(ByVal iHeaderRecord As TransacHeaderType) As Boolean

        Try
            ' DocTime comes from CurrentTime, not from the record, so each update restamps the
            ' time. Document_Modified and ModifiedDate use the server clock through GETDATE(), and
            ' ApprovedDate is forced back to NULL whatever the record holds. Fields wrapped in CSQ
            ' are the text and date columns; numeric and flag fields are concatenated directly
            ' into the statement.
            cmdText = " UPDATE Transac_Header SET DocDate = " & CSQ(iHeaderRecord.DocDate) & _
                                             ",DocTime = " & CSQ(CurrentTime) & _
                                             ",ShipDate = " & CSQ(iHeaderRecord.ShipDate) & _
                                             ",SalesNo = " & CSQ(iHeaderRecord.SalesNo) & _
                                             ",VanNo = " & CSQ(iHeaderRecord.VanNo) & _
                                             ",CustNo = " & CSQ(iHeaderRecord.CustNo) & _
                                             ",RefNo = " & CSQ(iHeaderRecord.RefNo) & _
                                             ",RefDate = " & CSQ(iHeaderRecord.RefDate) & _
                                             ",PriceListNo = " & CSQ(iHeaderRecord.PriceListNo) & _
                                             ",VatType = " & CSQ(iHeaderRecord.VatType) & _
                                             ",VisitDate = " & CSQ(iHeaderRecord.VisitDate) & _
                                             ",TotalBeforeDisc = " & iHeaderRecord.TotalBeforeDisc & _
                                             ",CustDisc = " & iHeaderRecord.CustDisc & _
                                             ",ShopTypeDisc = " & iHeaderRecord.ShopTypeDisc & _
                                             ",DiscPer = " & iHeaderRecord.DiscPer & _
                                             ",DiscPerAmt = " & iHeaderRecord.DiscPerAmt & _
                                             ",DiscBaht = " & iHeaderRecord.DiscBaht & _
                                             ",TotalAfterDisc = " & iHeaderRecord.TotalAfterDisc & _
                                             ",VatTotal = " & iHeaderRecord.VatTotal & _
                                             ",NetTotal = " & iHeaderRecord.NetTotal & _
                                             ",DocStatus = " & CSQ(iHeaderRecord.DocStatus) & _
                                             ",Note = " & CSQ(iHeaderRecord.Note) & _
                                             ",OverCredit = " & iHeaderRecord.OverCredit & _
                                             ",CreditLimit = " & iHeaderRecord.CreditLimit & _
                                             ",CreditBalance = " & iHeaderRecord.CreditBalance & _
                                             ",SumNetTotal = " & iHeaderRecord.SumNetTotal & _
                                             ",OverCreditAmt = " & iHeaderRecord.OverCreditAmt & _
                                             ",Latitude = " & CSQ(iHeaderRecord.Latitude) & _
                                             ",Longtitude = " & CSQ(iHeaderRecord.Longtitude) & _
                                             ",SatelliteTime = " & CSQ(iHeaderRecord.SatelliteTime) & _
                                             ",ShipAddr = " & CSQ(iHeaderRecord.ShipAddr) & _
                                             ",OrderType = " & CSQ(iHeaderRecord.OrderType) & _
                                             ",TotalPoint = " & iHeaderRecord.TotalPoint & _
                                             ",UpdateStk = " & iHeaderRecord.UpdateStk & _
                                             ",Date1 = " & CSQ(iHeaderRecord.Date1) & _
                                             ",Date2 = " & CSQ(iHeaderRecord.Date2) & _
                                             ",OneDay = " & iHeaderRecord.OneDay & _
                                             ",DirectShip = " & iHeaderRecord.DirectShip & _
                                             ",BranchNo = " & CSQ(iHeaderRecord.BranchNo) & _
                                             ",TotalRequisVolume = " & iHeaderRecord.TotalRequisVolume & _
                                             ",TotalCurrentStockVolume = " & iHeaderRecord.TotalCurrentStockVolume & _
                                             ",TotalVolume = " & iHeaderRecord.TotalVolume & _
                                             ",Export = " & iHeaderRecord.Export & _
                                             ",EndPeriod = " & iHeaderRecord.EndPeriod & _
                                             ",TotalRequisWeight = " & iHeaderRecord.TotalRequisWeight & _
                                             ",TotalCurrentStockWeight = " & iHeaderRecord.TotalCurrentStockWeight & _
                                             ",GrandTotalWeight = " & iHeaderRecord.GrandTotalWeight & _
                                             ",TotalCoupon = " & iHeaderRecord.TotalCoupon & _
                                             ",CompanyID = " & CSQ(iHeaderRecord.CompanyID) & _
                                             ",BranchCode = " & CSQ(iHeaderRecord.BranchCode) & _
                                             ",Approved = " & iHeaderRecord.Approved & _
                                             ",FromVanNo = " & CSQ(iHeaderRecord.FromVanNo) & _
                                             ",Document_Modified = GETDATE()" & _
                                             ",ModifiedDate = GETDATE()" & _
                                             ",ApprovedDate = NULL" & _
                                             ",RefInvNo = " & CSQ(iHeaderRecord.RefInvNo) & _
                                             ",RefInvDate = " & CSQ(iHeaderRecord.RefInvDate) & _
                                             " WHERE DocNo = " & CSQ(iHeaderRecord.DocNo) & _
                                             " AND TransacType = " & CSQ(iHeaderRecord.TransacType)
            ' Execute_NonQuery takes no arguments, so the statement it runs is the one just placed
            ' in the shared cmdText field. cmdText must be fully built before this call, and
            ' recordAffect is overwritten by whichever method ran last.
            recordAffect = Execute_NonQuery()
            ' Zero affected rows means no header matched the DocNo and TransacType pair. That case
            ' falls to False without logging and without a message.
            If recordAffect > 0 Then
                Update_TransacHeader = True
                ' Only successful updates are logged, with the statement text itself. The single 1
                ' sits in the third flag position, which Update_EndDaily also uses.
                ' Insert_TransacDetail sets the second position and Delete_TransacDetail sets the
                ' fourth.
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Update_TransacHeader = False
            End If

        Catch ex As Exception
            ' On an exception the result is set before the message box appears, so the function
            ' still returns False after the user dismisses it.
            Update_TransacHeader = False
            MessageBox.Show(ex.Message, "Update_TransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Inserts one Transac_Detail line and returns the affected-row count as a Short. The value is
    ''' normally 1 on success and 0 after an exception. Unlike the Boolean methods here, callers
    ''' compare the number themselves. The detail row is tied to its header only by the DocNo and
    ''' TransacType values carried in the record.
    ''' </summary>
    Public Function Insert_TransacDetail(ByVal record As TransacDetailType) As Short

        Try
            ' The column list and the VALUES list both hold 45 entries in the same order, from
            ' DocNo through AdjIncrease. Adding or moving a column means editing both lists at the
            ' same position. Columns such as GroupDiscLevel1 to GroupDiscBaht, FlagFree and
            ' GLAccount are not listed, so a new row gets the table's defaults for them, even
            ' though Select_Detail reads them back.
            cmdText = " INSERT INTO Transac_Detail(DocNo, TransacType, Seq, ItemCode, IsFree," & _
                                                  " PackSize, Qty, UnitCode, UnitFactor," & _
                                                  " RefQty, RefUnitCode, RefUnitFactor," & _
                                                  " Cost, Price, Amount, ItemDisc, DiscLevel1," & _
                                                  " DiscLevel2, DiscLevel3," & _
                                                  " ItemDiscPerAmt, ItemDiscBaht," & _
                                                  " AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc," & _
                                                  " AvgDiscPer, AvgDiscBaht," & _
                                                  " NetAmount, VatAmount, FreeBy, RTypeCode," & _
                                                  " InvNumber, InvDate, Selected, TranNote," & _
                                                  " WhsCode, KeyInQty, SuggestQty, RequisVolume," & _
                                                  " CurrentStock, CurrentStockVolume, TotalVolume" & _
                                                  " , RequisWeight, CurrentStockWeight, TotalWeight" & _
                                                  ", AdjIncrease" & _
                                                  " ) VALUES(" & _
                                                   CSQ(record.DocNo) & ", " & _
                                                   CSQ(record.TransacType) & ", " & _
                                                   record.Seq & ", " & _
                                                   CSQ(record.ItemCode) & ", " & _
                                                   record.IsFree & ", " & _
                                                   record.PackSize & ", " & _
                                                   record.Qty & ", " & _
                                                   CSQ(record.UnitCode) & ", " & _
                                                   record.UnitFactor & ", " & _
                                                   record.RefQty & ", " & _
                                                   CSQ(record.RefUnitCode) & ", " & _
                                                   record.RefUnitFactor & ", " & _
                                                   record.Cost & ", " & _
                                                   record.Price & ", " & _
                                                   record.Amount & ", " & _
                                                   record.ItemDisc & ", " & _
                                                   record.DiscLevel1 & ", " & _
                                                   record.DiscLevel2 & ", " & _
                                                   record.DiscLevel3 & ", " & _
                                                   record.ItemDiscPerAmt & ", " & _
                                                   record.ItemDiscBaht & ", " & _
                                                   record.AvgGroupDisc & ", " & _
                                                   record.AvgCustDisc & ", " & _
                                                   record.AvgShopTypeDisc & ", " & _
                                                   record.AvgDiscPer & ", " & _
                                                   record.AvgDiscBaht & ", " & _
                                                   record.NetAmount & ", " & _
                                                   record.VatAmount & ", " & _
                                                   CSQ(record.FreeBy) & ", " & _
                                                   CSQ(record.RTypeCode) & ", " & _
                                                   CSQ(record.InvNumber) & ", " & _
                                                   CSQ(record.InvDate) & ", " & _
                                                   record.Selected & ", " & _
                                                   CSQ(record.TranNote) & ", " & _
                                                   CSQ(record.WhsCode) & ", " & _
                                                   record.KeyInQty & ", " & _
                                                   record.SuggestQty & ", " & _
                                                   record.RequisVolume & ", " & _
                                                   CSQ(record.CurrentStock) & ", " & _
                                                   record.CurrentStockVolume & ", " & _
                                                   record.TotalVolume & ", " & _
                                                   record.RequisWeight & ", " & _
                                                   record.CurrentStockWeight & ", " & _
                                                   record.TotalWeight & ", " & _
                                                   record.AdjIncrease & ")"
            ' The statement is passed only through cmdText, as in the other methods, so nothing
            ' may reassign cmdText between building it and this call.
            recordAffect = Execute_NonQuery()
            ' Logging happens only when at least one row was written. The second flag position
            ' marks this as an insert in Save_Log.
            If recordAffect >= 1 Then
                Call Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not add new record to Transac_Detail!" & vbCrLf & _
                            ex.Message, "Insert_TransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Resetting recordAffect to 0 ensures a failed insert returns 0 rather than a count
            ' left over from an earlier statement.
            recordAffect = 0

        End Try

        ' The return value is assigned after the Try block, so both the success path and the
        ' exception path pass through this single line.
        Insert_TransacDetail = recordAffect

    End Function

    ''' <summary>
    ''' Removes every detail line of one document, matched by DocNo and TransacType, in one
    ''' statement. It returns True when at least one line was deleted. A document that already had
    ''' no lines returns False, just as an error does, so False does not by itself mean failure.
    ''' </summary>
    Friend Function Delete_TransacDetail(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean

        Try
            cmdText = "DELETE FROM Transac_Detail WHERE DocNo = " & CSQ(iDocNo) & "" & _
                      " AND TransacType = " & CSQ(iTransacType)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 1 Then
                Delete_TransacDetail = True

                ' The fourth flag position marks this log entry as a delete. Nothing is logged
                ' when no rows were removed.
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)

            Else
                Delete_TransacDetail = False
            End If

        Catch ex As Exception
            Delete_TransacDetail = False
            MessageBox.Show(ex.Message, "Delete_TransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's DataSet, under the table name TransacDetail, with every line of one
    ''' document in Seq order, together with item description and unit name. The same DataSet object
    ''' is both updated through ByRef and returned, so callers may use either.
    ''' </summary>
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iTransacType As String) As DataSet
        Try
            ' LEFT OUTER JOINs keep a detail line even when its ItemCode has no Item row or its
            ' UnitCode has no Unit row; ItemDesc or UnitName then comes back NULL. Example: a line
            ' with an unknown item still appears at its Seq position, with an empty description.
            cmdText = " SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc," & _
                                     " td.IsFree, td.PackSize, td.Qty, td.UnitCode," & _
                                     " td.UnitFactor, u.UnitName, td.RefQty, td.RefUnitCode, td.RefUnitFactor," & _
                                     " td.Cost, td.Price, td.Amount," & _
                                     " td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3," & _
                                     " td.ItemDiscPerAmt, td.ItemDiscBaht," & _
                                     " td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3," & _
                                     " td.GroupDiscPerAmt, td.GroupDiscBaht," & _
                                     " td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc," & _
                                     " td.AvgDiscPer, td.AvgDiscBaht," & _
                                     " td.NetAmount, td.VatAmount, td.FreeBy, td.RTypeCode," & _
                                     " td.InvNumber, td.InvDate," & _
                                     " td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount," & _
                                     " td.Selected, td.TranNote, td.WhsCode," & _
                                     " td.KeyInQty, td.SuggestQty, td.RequisVolume," & _
                                     " td.CurrentStock, td.CurrentStockVolume," & _
                                     " td.TotalVolume" & _
                                     ", td.RequisWeight, td.CurrentStockWeight, td.TotalWeight" & _
                                     " , td.AdjIncrease" & _
                                     " FROM Transac_Detail td LEFT OUTER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                                     " LEFT OUTER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                                     " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iTransacType) & _
                                     " ORDER BY td.Seq"
            ' Fill_DataSet receives only the DataSet and the table name, so the query it runs is
            ' the cmdText built above.
            Call Fill_DataSet(dsData, "TransacDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' After an exception this still returns dsData, in whatever state Fill_DataSet left it, so
        ' callers get no error signal besides the message box.
        Select_Detail = dsData

    End Function

    ''' <summary>
    ''' Returns a narrower view of one document's lines, in Seq order, for stock adjustment. It
    ''' carries quantity, unit, price and CurrentStock, plus an Adjust column. The results go into
    ''' the same TransacDetail table name as Select_Detail.
    ''' </summary>
    Friend Function Select_Detail_Adjust(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iTransacType As String) As DataSet
        Try
            ' The literal '' AS Adjust gives every row an empty text column named Adjust, which no
            ' table in the query supplies. Any value placed in it exists only in the DataSet.
            cmdText = " SELECT D.Seq,D.ItemCode,Item.ItemDesc,D.Qty,D.UnitCode,D.UnitFactor,Unit.UnitName,D.Price " & _
                                      ",D.CurrentStock ,'' AS Adjust " & _
                                      "FROM Transac_Detail D " & _
                                      "LEFT OUTER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                                      "LEFT OUTER JOIN Unit ON D.UnitCode = Unit.UnitCode " & _
                                      "WHERE D.DocNo = " & CSQ(iDocNo) & " AND D.TransacType = " & CSQ(iTransacType) & _
                                      " ORDER BY D.Seq"
            Call Fill_DataSet(dsData, "TransacDetail")

        Catch ex As Exception
            ' The error caption reads Select_Detail, so messages from this method and from
            ' Select_Detail look the same to the user.
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Counts Transac_Header rows with this DocNo and the TransacType derived from iDocType, and
    ''' reports whether any exist. Only the header table is consulted, so a document with lines but
    ''' no header counts as absent.
    ''' </summary>
    Friend Function Exist_Document(ByVal iDocNo As String, ByVal iDocType As String) As Boolean

        Dim dsHeader As New DataSet

        Try
            cmdText = " SELECT Count(DocNo) FROM Transac_Header" & _
                      " WHERE DocNo = " & CSQ(iDocNo)
            ' Two document-type codes are translated before filtering and any other value is used
            ' unchanged. Example: iDocType "11" becomes TransacType 'A', "12" becomes 'B', and "3"
            ' stays '3'. Exist_Document_OneTime repeats the same mapping, so a new code must be
            ' added in both places.
            Select Case iDocType
                Case "11"
                    cmdText = cmdText & " AND TransacType = " & CSQ("A")
                Case "12"
                    cmdText = cmdText & " AND TransacType = " & CSQ("B")
                Case Else
                    cmdText = cmdText & " AND TransacType = " & CSQ(iDocType)
            End Select

            ' Execute_Scalar_Integer returns the single COUNT value, which reuses recordAffect
            ' even though it is a row count from a SELECT rather than an affected-row count.
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Exist_Document = True
            Else
                Exist_Document = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & _
                            ex.Message, "Exist_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A read error is reported as False, meaning not found. A caller that inserts when
            ' this is False could therefore act on a failed lookup.
            Exist_Document = False

        End Try

    End Function

    ''' <summary>
    ''' Checks whether any detail line of the given TransacType already carries iDocNo in its
    ''' InvNumber column. The parameter order is type first, then number, the reverse of
    ''' Exist_Document.
    ''' </summary>
    Friend Function Exist_Detail_DocNo_Import(ByVal iDocType As String, ByVal iDocNo As String) As Boolean
        Try
            cmdText = " SELECT COUNT(InvNumber) FROM Transac_Detail" & _
                      " WHERE TransacType = " & CSQ(iDocType) & _
                      " AND InvNumber = " & CSQ(iDocNo)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Exist_Detail_DocNo_Import = True
            Else
                Exist_Detail_DocNo_Import = False
            End If

        Catch ex As Exception
            ' Unlike its neighbours, this method shows no message box. It records the error text
            ' in _ERR and returns False, so the caller must inspect _ERR to tell an error from a
            ' number that simply has not been seen.
            _ERR = ex.Message
            Exist_Detail_DocNo_Import = False

        End Try

    End Function

    ''' <summary>
    ''' Works like Exist_Document but also requires the header's SalesNo to match xSalesNo. The same
    ''' DocNo under another salesperson therefore counts as not existing.
    ''' </summary>
    Friend Function Exist_Document_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xDocType As String) As Boolean

        Dim dsHeader As New DataSet

        Try
            cmdText = " SELECT Count(DocNo) FROM Transac_Header" & _
                      " WHERE SalesNo = " & CSQ(xSalesNo) & " AND DocNo = " & CSQ(xDocNo)
            ' The same "11" to 'A' and "12" to 'B' mapping as Exist_Document, applied to xDocType.
            Select Case xDocType
                Case "11"
                    cmdText = cmdText & " AND TransacType = " & CSQ("A")
                Case "12"
                    cmdText = cmdText & " AND TransacType = " & CSQ("B")
                Case Else
                    cmdText = cmdText & " AND TransacType = " & CSQ(xDocType)
            End Select

            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Exist_Document_OneTime = True
            Else
                Exist_Document_OneTime = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & _
                            ex.Message, "Exist_Document_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors, after the message box, are reported as False, the same as a missing
            ' document.
            Exist_Document_OneTime = False

        End Try

    End Function

    ''' <summary>
    ''' Looks up OrderHeader rather than Transac_Header, matching OrderNo to xDocNo and SalesNo to
    ''' xSalesNo. Because there is no type filter, any order with that number for that salesperson
    ''' counts as existing.
    ''' </summary>
    Friend Function Exist_Order_Document_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean

        Dim dsHeader As New DataSet

        Try
            cmdText = " SELECT Count(OrderNo) FROM OrderHeader" & _
                      " WHERE SalesNo = " & CSQ(xSalesNo) & " AND OrderNo = " & CSQ(xDocNo)

            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Exist_Order_Document_OneTime = True
            Else
                Exist_Order_Document_OneTime = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbCrLf & _
                            ex.Message, "Exist_Order_Document_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exist_Order_Document_OneTime = False

        End Try

    End Function

    ''' <summary>
    ''' Flags all posted type-'3' headers as end-of-day processed in one statement, with no document
    ''' or date filter. It returns True when at least one header changed. False is returned both
    ''' when nothing was pending and on error.
    ''' </summary>
    Friend Function Update_EndDaily() As Boolean

        Try
            ' Setting last_modified to itself leaves that column's value as it was while the row
            ' is updated. The WHERE on EndDaily = 0 means a second run touches nothing and returns
            ' False.
            cmdText = " UPDATE Transac_Header SET EndDaily = 1 ,last_modified = last_modified" & _
                      " WHERE EndDaily = 0 AND TransacType ='3' AND DocStatus ='P'"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Update_EndDaily = True
                ' Logged with the third flag set, as for header updates, and additionally the
                ' fifth flag, which only this method sets.
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 1)
            Else
                Update_EndDaily = False
            End If

        Catch ex As Exception
            Update_EndDaily = False
            ' The error caption reads Approved_Document rather than this method's name, which
            ' matters when matching a reported message to the code.
            MessageBox.Show(ex.Message, "Approved_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's DataSet, under the table name TransacHeader, with a subset of header
    ''' columns for one DocNo and TransacType. Columns such as UpdateStk, EndPeriod, Approved and
    ''' the weight and volume totals are not selected.
    ''' </summary>
    Friend Function Select_Header_Supplier(ByRef dsData As DataSet, _
                                           ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            ' The statement is built by appending to cmdText step by step, so every step must run
            ' in order before Fill_DataSet. A missing leading comma or space in any piece would
            ' break the SQL.
            cmdText = " SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            cmdText = cmdText & ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            cmdText = cmdText & ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            cmdText = cmdText & ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            cmdText = cmdText & ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            cmdText = cmdText & ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            cmdText = cmdText & ", TotalCoupon"
            cmdText = cmdText & ", FromVanNo"
            cmdText = cmdText & " FROM Transac_Header"
            cmdText = cmdText & " WHERE DocNo = " & CSQ(iDocNo)
            cmdText = cmdText & " AND TransacType = " & CSQ(iDocType)
            cmdText = cmdText & " ORDER BY DocNo"
            Call Fill_DataSet(dsData, "TransacHeader")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' As with the other select methods, the DataSet is returned even after an exception,
        ' possibly without a TransacHeader table.
        Return dsData

    End Function

    ''' <summary>
    ''' Loads one document's lines in Seq order, like Select_Detail. The differences are inner joins
    ''' and no AdjIncrease column.
    ''' </summary>
    Friend Function Select_Detail_Supplier(ByRef dsData As DataSet, _
                                           ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            ' INNER JOINs drop any line whose ItemCode has no Item row or whose UnitCode has no
            ' Unit row. Example: a document with three lines, one of which uses a deleted unit,
            ' yields two rows here but three from Select_Detail.
            cmdText = " SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc," & _
                                     " td.IsFree, td.PackSize, td.Qty, td.UnitCode," & _
                                     " td.UnitFactor, u.UnitName, td.RefQty, td.RefUnitCode, td.RefUnitFactor," & _
                                     " td.Cost, td.Price, td.Amount," & _
                                     " td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3," & _
                                     " td.ItemDiscPerAmt, td.ItemDiscBaht," & _
                                     " td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3," & _
                                     " td.GroupDiscPerAmt, td.GroupDiscBaht," & _
                                     " td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc," & _
                                     " td.AvgDiscPer, td.AvgDiscBaht," & _
                                     " td.NetAmount, td.VatAmount, td.FreeBy, td.RTypeCode," & _
                                     " td.InvNumber, td.InvDate," & _
                                     " td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount," & _
                                     " td.Selected, td.TranNote, td.WhsCode," & _
                                     " td.KeyInQty, td.SuggestQty, td.RequisVolume," & _
                                     " td.CurrentStock, td.CurrentStockVolume," & _
                                     " td.TotalVolume" & _
                                     ", td.RequisWeight, td.CurrentStockWeight, td.TotalWeight" & _
                                     " FROM Transac_Detail td INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                                     " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                                     " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) & _
                                     " ORDER BY td.Seq"
            ' This reuses the TransacDetail table name, so its rows land in the same DataSet table
            ' that Select_Detail fills.
            Call Fill_DataSet(dsData, "TransacDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return dsData

    End Function

End Class
