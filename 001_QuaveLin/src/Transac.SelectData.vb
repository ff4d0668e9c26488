Imports CrystalDecisions.CrystalReports.Engine

Imports Newtonsoft.Json
Partial Public Class Transac
    Inherits Database

#Region "Existence"

    ''' <summary>
    ''' Returns True when Transac_Header holds at least one row with this DocNo and the TransacType
    ''' that the document type code maps to. Unlike DocumentExist, it maps only codes 11 and 12.
    ''' Codes 32, 35, 37 and 33 are compared to TransacType as they stand.
    ''' </summary>
    Friend Function Exist_Document(ByVal iDocNo As String, ByVal iDocType As String) As Boolean
        Dim ds As New DataSet
        Dim matchCount As Integer
        Try
            mySQL = " SELECT Count(DocNo) FROM Transac_Header " & _
                    "WHERE DocNo = " & CSQ(iDocNo)
            ' Codes 11 and 12 are stored under the letter types A and B. Any other code is used
            ' directly as the TransacType, so a caller passing a raw TransacType such as 3 gets
            ' the same check.
            Select Case iDocType
                Case "11" ' Sales Return
                    mySQL &= " AND TransacType = " & CSQ("A")
                Case "12" ' Exchange Item
                    mySQL &= " AND TransacType = " & CSQ("B")
                Case Else
                    mySQL &= " AND TransacType = " & CSQ(iDocType)
            End Select

            ' Only the count matters, so several headers sharing DocNo and TransacType still give
            ' True.
            matchCount = Execute_Scalar_Integer(False)
            If matchCount > 0 Then
                Exist_Document = True
            Else
                Exist_Document = False
            End If

        Catch ex As Exception
            ' An error shows a message and returns False, so callers cannot tell a failed read
            ' from a missing document.
            MessageBox.Show("Could not read Transac_Header data!" & ControlChars.NewLine & ex.Message, "Exist_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exist_Document = False
        End Try
    End Function
    ''' <summary>
    ''' Checks Transac_Detail rather than the header, matching the document number against
    ''' InvNumber. iDocType goes straight into TransacType with no code mapping. Note that the
    ''' parameter order, type first, is the reverse of Exist_Document.
    ''' </summary>
    Friend Function Exist_Detail_DocNo_Import(ByVal iDocType As String, ByVal iDocNo As String) As Boolean
        Try
            ' COUNT(InvNumber) skips NULLs, so only lines whose InvNumber equals the given number
            ' are counted.
            mySQL = " SELECT COUNT(InvNumber) FROM Transac_Detail " & _
                    "WHERE TransacType = " & CSQ(iDocType) & _
                    " AND InvNumber = " & CSQ(iDocNo)

            Dim matchCount As Integer = Execute_Scalar_Integer(False)
            If matchCount > 0 Then
                Exist_Detail_DocNo_Import = True
            Else
                Exist_Detail_DocNo_Import = False
            End If

        Catch ex As Exception
            ' On error the message goes into _ERR and no dialog appears. It returns False, the
            ' same as when nothing is found, so a caller running an import loop must read _ERR to
            ' tell the two apart.
            _ERR = ex.Message
            Exist_Detail_DocNo_Import = False
        End Try
    End Function
    ''' <summary>
    ''' Same check as Exist_Document, but also limited to one SalesNo. A DocNo that exists only
    ''' under another salesman therefore counts as absent.
    ''' </summary>
    Friend Function Exist_Document_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xDocType As String) As Boolean
        Dim ds As New DataSet
        Dim matchCount As Integer
        Try
            ' SalesNo and DocNo together make the match. The type code is then appended below with
            ' the same 11 and 12 mapping.
            mySQL = " SELECT Count(DocNo) FROM Transac_Header " & _
                        "WHERE SalesNo = " & CSQ(xSalesNo) & _
                    " AND DocNo = " & CSQ(xDocNo)
            Select Case xDocType
                Case "11" ' Sales Return
                    mySQL &= " AND TransacType = " & CSQ("A")
                Case "12" ' Exchange Item
                    mySQL &= " AND TransacType = " & CSQ("B")
                Case Else
                    mySQL &= " AND TransacType = " & CSQ(xDocType)
            End Select

            matchCount = Execute_Scalar_Integer(False)
            If matchCount > 0 Then
                Exist_Document_OneTime = True
            Else
                Exist_Document_OneTime = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & ControlChars.NewLine & ex.Message, "Exist_Document_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exist_Document_OneTime = False
        End Try
    End Function
    ''' <summary>
    ''' OrderHeader counterpart of Exist_Document_OneTime, keyed by SalesNo and OrderNo with no type
    ''' filter.
    ''' </summary>
    Friend Function Exist_Order_Document_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Dim ds As New DataSet
        Dim matchCount As Integer
        Try
            ' A count above zero means the order is already stored for that salesman.
            mySQL = " SELECT Count(OrderNo) FROM OrderHeader " & _
                        "WHERE SalesNo = " & CSQ(xSalesNo) & _
                    " AND OrderNo = " & CSQ(xDocNo)

            matchCount = Execute_Scalar_Integer(False)
            If matchCount > 0 Then
                Exist_Order_Document_OneTime = True
            Else
                Exist_Order_Document_OneTime = False
            End If

        Catch ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & ControlChars.NewLine & ex.Message, "Exist_Order_Document_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exist_Order_Document_OneTime = False
        End Try
    End Function
    ''' <summary>
    ''' Sets the end-of-day flag on every posted (status P) TransacType 3 document that does not
    ''' have it yet, in one statement over the whole table.
    ''' </summary>
    Friend Function Update_EndDaily() As Boolean
        Try
            ' last_modified is set to its own value, so this statement writes no new text into it.
            ' GetTransac_Modified and HasTransac_Modified compare that column as a string, so this
            ' step alone leaves their result unchanged.
            mySQL = " UPDATE Transac_Header " & _
                    "SET EndDaily = 1 ," & _
                        "last_modified = last_modified " & _
                    "WHERE EndDaily = 0 " & _
                        "AND TransacType ='3' " & _
                        "AND DocStatus ='P'"

            Dim recordAffect As Integer
            recordAffect = Execute_NonQuery(False)

            ' The result is True only when at least one row changed. A run with nothing pending
            ' returns False, the same as an error, and is not logged.
            If recordAffect > 0 Then
                Update_EndDaily = True
                ' The statement is logged only after rows were actually updated.
                Save_Log(CurrentTask, "", mySQL, 0, 0, 1, 0, 1)
            Else
                Update_EndDaily = False
            End If

        Catch ex As Exception
            ' On failure False is set before the message appears. The caption names another
            ' method, so search by this method's name when tracing it.
            Update_EndDaily = False
            MessageBox.Show(ex.Message, "Approved_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Select Data"

    ''' <summary>
    ''' Loads one document's header into the table TransacHeader of the caller's DataSet. The
    ''' statement is built in the shared mySQL text, and Fill_DataSet is then called with only the
    ''' table name, so mySQL must not be overwritten between these steps.
    ''' </summary>
    Friend Function Select_Header_Supplier(ByRef dsData As DataSet _
                                  , ByVal iDocNo As String _
                                  , ByVal iDocType As String _
                                  ) As DataSet
        Try
            mySQL = " SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            mySQL &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            mySQL &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            mySQL &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            mySQL &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            mySQL &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            mySQL &= ", TotalCoupon"
            mySQL &= ", FromVanNo"
            mySQL &= " FROM Transac_Header"
            mySQL &= " WHERE DocNo = " & CSQ(iDocNo)
            mySQL &= " AND TransacType = " & CSQ(iDocType)
            mySQL &= " ORDER BY DocNo"

            ' Filling the same DataSet again adds to TransacHeader. Callers that reuse a DataSet
            ' must clear it themselves if they want only this document.
            Fill_DataSet(dsData, "TransacHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The DataSet is returned even after an error, so a failed read looks like an empty or
        ' unchanged table rather than Nothing.
        Return dsData
    End Function

    ''' <summary>
    ''' Loads one document's lines into TransacDetail, ordered by Seq, with the item description and
    ''' unit name attached.
    ''' </summary>
    Friend Function Select_Detail_Supplier(ByRef dsData As DataSet _
                                  , ByVal iDocNo As String _
                                  , ByVal iDocType As String _
                                  ) As DataSet
        Try
            ' Both joins are inner joins. A line whose ItemCode has no Item row, or whose UnitCode
            ' has no Unit row, is left out of the result.
            mySQL = " SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, td.PackSize, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName, td.RefQty, td.RefUnitCode, td.RefUnitFactor, td.Cost, td.Price, td.Amount, td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3, td.ItemDiscPerAmt, td.ItemDiscBaht, td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3, td.GroupDiscPerAmt, td.GroupDiscBaht, td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht, td.NetAmount, td.VatAmount, td.FreeBy, td.RTypeCode, td.InvNumber, td.InvDate, td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount, td.Selected, td.TranNote, td.WhsCode, td.KeyInQty, td.SuggestQty, td.RequisVolume, td.CurrentStock, td.CurrentStockVolume, td.TotalVolume, td.RequisWeight, td.CurrentStockWeight, td.TotalWeight FROM Transac_Detail td INNER JOIN Item i ON td.ItemCode = i.ItemCode INNER JOIN Unit u ON td.UnitCode = u.UnitCode WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) & " ORDER BY td.Seq"

            Fill_DataSet(dsData, "TransacDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Gives one row per item of a document for stock checking, summing quantities where lines
    ''' share the grouping columns.
    ''' </summary>
    Friend Function Select_Detail_Check_Stock(ByRef dsData As DataSet _
                                            , ByVal iDocNo As String _
                                            , ByVal iTransacType As String _
                                            ) As DataSet
        Try
            ' SuggestQty and RefQty are in the GROUP BY, so lines of one item are merged only when
            ' both match. For example, two lines of one item with Qty 5 and 3, both with
            ' SuggestQty 2 and RefQty 0, give one row with Qty 8. A third line with RefQty 1 stays
            ' a separate row. SuggestQty comes back under the name OB_Seq. Item and Unit add no
            ' columns, but their inner joins drop lines with unknown codes.
            mySQL = " SELECT td.DocNo," &
                    " td.TransacType," &
                    " th.FromVanNo," &
                    " th.VanNo," &
                    " td.ItemCode," &
                    " SUM(td.Qty) AS Qty," &
                    "td.SuggestQty AS OB_Seq," &
                    "td.RefQty" &
                    " FROM Transac_Detail td" &
                    " INNER JOIN Transac_Header th" &
                    " ON td.DocNo = th.DocNo" &
                    " AND td.TransacType = th.TransacType" &
                    " INNER JOIN Item" &
                    " ON td.ItemCode = Item.ItemCode" &
                    " INNER JOIN Unit" &
                    " ON td.UnitCode = Unit.UnitCode" &
                    " WHERE td.DocNo = " & CSQ(iDocNo) &
                    " AND td.TransacType = " & CSQ(iTransacType) &
                    " GROUP BY td.DocNo, td.TransacType, th.FromVanNo, th.VanNo, td.ItemCode, td.SuggestQty, td.RefQty" &
                    " ORDER BY td.DocNo, td.TransacType, th.FromVanNo, th.VanNo, td.ItemCode"

            Fill_DataSet(dsData, "TransacDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Check_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Lists open (status N) TransacType 1 documents for a lookup, ordered by date and then number.
    ''' </summary>
    Friend Function Select_Header_Lookup(ByRef dsData As DataSet) As DataSet
        Try
            ' CONVERT with style 103 is SQL Server syntax and gives the date as dd/mm/yyyy text in
            ' DateDisplay. DocDate itself is not returned. The ORDER BY below still sorts on the
            ' stored DocDate.
            mySQL = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay ,DocNo,VanNo,BranchCode,FromVanNo" & _
                    " FROM Transac_Header" & _
                    " WHERE DocStatus = 'N'" & _
                    " AND TransacType =1"
            ' The sales filter is applied only when the branch filter reports True, so the two
            ' filters are appended in this fixed order.
            If Filter_Security_Branch(mySQL, False, "") Then
                Filter_Security_Sales(mySQL, False, "")
            End If
            mySQL &= " ORDER BY DocDate, DocNo"

            Fill_DataSet(dsData, "TransacHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same lookup for any TransacType, further limited to documents whose stock has not been
    ''' updated (UpdateStk 0).
    ''' </summary>
    Friend Function Select_Header_Lookup(ByRef dsData As DataSet _
                                       , ByVal iTransacType As String _
                                       ) As DataSet
        Try
            ' The type is quoted here, while the overload above compares TransacType to an
            ' unquoted 1.
            mySQL = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay ,DocNo,VanNo,BranchCode,FromVanNo" &
                    " FROM Transac_Header" &
                    " WHERE DocStatus = 'N'" &
                    " AND TransacType = " & CSQ(iTransacType) &
                    " AND UpdateStk = 0"
            If Filter_Security_Branch(mySQL, False, "") Then
                Filter_Security_Sales(mySQL, False, "")
            End If
            mySQL &= " ORDER BY DocDate, DocNo"

            Fill_DataSet(dsData, "TransacHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns the refund type code of a document's lines. DISTINCT folds repeated codes into one.
    ''' Which value comes back when the lines carry several different codes depends on
    ''' Execute_Scalar_String.
    ''' </summary>
    Friend Function Get_Detail_ReturnType(ByVal iDocNo As String, ByVal iTransacType As String) As String
        Try
            mySQL = " SELECT DISTINCT RTypeCode FROM Transac_Detail" & _
                    " WHERE DocNo = " & CSQ(iDocNo) & _
                    " AND TransacType = " & CSQ(iTransacType)
            Return Execute_Scalar_String()
        Catch ex As Exception
            ' Errors are swallowed and return an empty string with no message, the same result as
            ' a document with no lines.
            Get_Detail_ReturnType = ""
        End Try
    End Function

    ''' <summary>
    ''' Sums Qty over every line of every document of one van whose DocDate falls within a
    ''' year-month range, across all TransacTypes.
    ''' </summary>
    Friend Function Get_Coverage(ByVal iVanNo As String, ByVal iFromYM As String, ByVal iToYM As String) As Long
        Try
            ' EXISTS tests the header without joining it, so each detail line is summed once.
            ' LEFT(DocDate,7) compares year-month text as strings, which orders correctly only
            ' while DocDate keeps a fixed year-month-day text layout.
            mySQL = " SELECT SUM(D.Qty) FROM Transac_Detail D " & _
                    "WHERE EXISTS (SELECT 1 FROM Transac_Header H " & _
                                    "WHERE H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                                    " AND H.VanNo = " & CSQ(iVanNo) & _
                                    " AND LEFT(H.DocDate,7) BETWEEN " & CSQ(iFromYM) & _
                                    " AND " & CSQ(iToYM) & ")"

            Return Execute_Scalar_Long()
        Catch ex As Exception
            ' On error 0 is set and then the message appears, so 0 may mean either no quantity or
            ' a failed read.
            Get_Coverage = 0
            MessageBox.Show(ex.Message, "Get_Coverage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same sum limited to one item. The item test sits outside EXISTS because ItemCode belongs to
    ''' the detail row.
    ''' </summary>
    Friend Function Get_Coverage(ByVal iVanNo As String, ByVal iItemCode As String, ByVal iFromYM As String, ByVal iToYM As String) As Long
        Try
            mySQL = " SELECT SUM(D.Qty) FROM Transac_Detail D " & _
                    "WHERE EXISTS (SELECT 1 FROM Transac_Header H " & _
                                    "WHERE H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                                    " AND H.VanNo = " & CSQ(iVanNo) & _
                                    " AND LEFT(H.DocDate,7) BETWEEN " & CSQ(iFromYM) & _
                                    " AND " & CSQ(iToYM) & ")" & _
                    " AND D.ItemCode = " & CSQ(iItemCode)

            Return Execute_Scalar_Long()
        Catch ex As Exception
            Get_Coverage = 0
            MessageBox.Show(ex.Message, "Get_Coverage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the numbers of credit memos (TransacType 4) in a date range as a DataTable named
    ''' RefundHeader, or Nothing after an error.
    ''' </summary>
    Public Function GetRefundNo_New(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String, Optional ByVal iCustomerPayType As String = "'CA','CQ','CR'", Optional ByVal iBusinessType As String = "'VS','OB'", Optional iDocStatus As String = "") As DataTable
        Try
            mySQL = "SELECT DocNo FROM Transac_Header H INNER JOIN Customer C ON H.CustNo = C.CustNo"

            mySQL &= " WHERE (DocDate Between " & CSQ(iFromDate) & _
                     " AND " & CSQ(iToDate) & ")"

            ' iSalesNo is inserted as it stands, so it must already be a quoted, comma-separated
            ' list like the defaults of the other filters. Unlike the Temporary variant, this
            ' filter is always added.
            mySQL &= " AND SalesNo  IN  (" & iSalesNo & ")"

            mySQL &= " AND TransacType = '4'"

            ' An empty list skips its filter entirely. Pay type and business type otherwise
            ' default to the quoted lists in the signature.
            If iCustomerPayType.Length > 0 Then
                mySQL &= " AND C.Paytype in (" & iCustomerPayType & ")"
            End If

            If iBusinessType.Length > 0 Then
                mySQL &= " AND C.BusinessType in (" & iBusinessType & ")"
            End If

            If iDocStatus.Length > 0 Then
                mySQL &= " AND DocStatus IN (" & iDocStatus & ")"
            End If

            mySQL &= " ORDER BY DocNo"

            ' The table is created with the same name passed to Fill_DataTable, so callers can
            ' find it as RefundHeader either way.
            Dim dtDoc As New DataTable("RefundHeader")
            Fill_DataTable(dtDoc, "RefundHeader")
            Return dtDoc
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header (RefundHeader) data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same lookup against the RefundHeader table instead of Transac_Header, using RefundDate and
    ''' RefundStatus.
    ''' </summary>
    Public Function GetRefundNo_New_Temporary(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String, Optional ByVal iCustomerPayType As String = "'CA','CQ','CR'", Optional ByVal iBusinessType As String = "'VS','OB'", Optional iDocStatus As String = "") As DataTable
        Try
            ' RefundNo is returned as DocNo, so callers read the same column name from either
            ' variant.
            mySQL = "SELECT RefundNo AS DocNo FROM RefundHeader H INNER JOIN Customer C ON H.CustNo = C.CustNo"

            mySQL &= " WHERE (RefundDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"

            ' Here an empty sales list means all salesmen, because the filter is skipped.
            If iSalesNo.Length > 0 Then
                mySQL &= " AND SalesNo  IN  (" & iSalesNo & ")"
            End If

            If iCustomerPayType.Length > 0 Then
                mySQL &= " AND C.Paytype in (" & iCustomerPayType & ")"
            End If

            If iBusinessType.Length > 0 Then
                mySQL &= " AND C.BusinessType in (" & iBusinessType & ")"
            End If

            If iDocStatus.Length > 0 Then
                mySQL &= " AND RefundStatus IN (" & iDocStatus & ")"
            End If

            mySQL &= " ORDER BY RefundNo"

            Dim dtDoc As New DataTable("RefundHeader")
            Fill_DataTable(dtDoc, "RefundHeader")
            Return dtDoc
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header (RefundHeader) data!" & ControlChars.NewLine & ex.Message, "GetRefundNo_New_Temporary", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads headers of the given types and statuses with customer and address details into
    ''' Transac_Header. Both lists are taken as ready SQL value lists, already quoted.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet _
                                  , ByVal iStringTransacType As String _
                                  , ByVal iStringDocStatus As String _
                                  , ByVal iModifiedOnly As Boolean _
                                  ) As DataSet
        Try
            ' HeaderDiscount adds the four header discount amounts. For example, CustDisc 10,
            ' ShopTypeDisc 5, DiscPerAmt 20 and DiscBaht 0 give 35. The inner joins drop headers
            ' whose salesman or customer is unknown. The outer joins keep customers with no
            ' district or province match, leaving those descriptions NULL.
            mySQL = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate" & _
                    " ,H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                    " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                    " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note" & _
                    " ,C.OneTime,C.CustName,C.Addr1,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode" & _
                    " ,C.Term" & _
                    " ,A.AmphurDesc,P.ProvDesc" & _
                    " ,H.OrderType, H.Flag1" & _
                    " FROM Transac_Header H" & _
                    " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                    " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                    " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode" & _
                    " AND C.ProvCode = A.ProvCode" & _
                    " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                    " WHERE H.TransacType IN (" & iStringTransacType & ")" & _
                    " AND H.DocStatus IN (" & iStringDocStatus & ")"
            ' With iModifiedOnly set, NULL Export counts as not yet exported, as in the other
            ' export queries.
            If iModifiedOnly Then
                mySQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            End If

            ' The branch filter is added with the H. prefix so its column refers to the header.
            ' Its Boolean result is not used here.
            Filter_Security_Branch(mySQL, False, "H.")

            mySQL &= " ORDER BY H.DocNo"

            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Loads one document's lines with discount totals, accounting codes and refund type into
    ''' Transac_Detail, ordered by item and then sequence.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet _
                                  , ByVal iDocNo As String _
                                  , ByVal iTransacType As String _
                                  ) As DataSet
        Try
            ' BeforeVat_IV subtracts VatAmount from NetAmount, while BeforeVat_EV takes NetAmount
            ' as it is, so a caller chooses the column that fits the document's VAT handling.
            ' DetailDiscount and myDiscBaht are the same four-part sum. myDiscPercent divides it
            ' by Amount, and the CASE returns 0 when Amount is 0 to avoid dividing by zero. For
            ' example, ItemDisc 10 plus AvgGroupDisc 5 on Amount 200 gives 15 and 7.5. The left
            ' join keeps lines that have no refund type.
            mySQL = " SELECT D.Seq,D.ItemCode,D.Qty,D.Price,D.Amount,D.UnitCode,D.UnitFactor,D.IsFree" & _
                    " ,(D.NetAmount-D.VatAmount) AS BeforeVat_IV,(D.NetAmount) AS BeforeVat_EV" & _
                    " ,(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount" & _
                    " ,D.ItemDisc,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3,D.ItemDiscPerAmt,D.ItemDiscBaht" & _
                    " ,D.NetAmount,D.VatAmount" & _
                    " ,D.InvNumber,D.InvDate" & _
                    " ,D.BudgetCode,D.AccountCode,D.SubAccountCode,D.CostCenterCode" & _
                    " ,D.RTypeCode,RT.RTypeDesc,RT.IsIncrement" & _
                    " ,(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS myDiscBaht" & _
                    " ,(CASE WHEN D.Amount = 0 THEN 0 ELSE (D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc)/D.Amount*100 END) AS myDiscPercent" & _
                    " FROM Transac_Detail D" & _
                    " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                    " LEFT OUTER JOIN RefundType RT ON D.RTypeCode=RT.RTypeCode" & _
                    " WHERE D.DocNo = " & CSQ(iDocNo) & _
                    " AND D.TransacType = " & CSQ(iTransacType) & _
                    " ORDER BY D.ItemCode,D.Seq"

            Fill_DataSet(dsData, "Transac_Detail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Counts a document's lines. Errors return 0 silently, the same result as a document with no
    ''' lines.
    ''' </summary>
    Friend Function Get_Detail_Count(ByVal xDocNo As String, ByVal xTransacType As String) As Integer
        Try
            mySQL = " SELECT COUNT(Seq) AS CNT FROM Transac_Detail" & _
                    " WHERE TransacType = " & CSQ(xTransacType) & _
                    " AND DocNo = " & CSQ(xDocNo)
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_Detail_Count = 0
        End Try
    End Function

    ''' <summary>
    ''' Loads the one-time customer record for a salesman's document into CustOneTime. The result
    ''' reports only whether the query ran, so it is True even when no row matched.
    ''' </summary>
    Friend Function Select_CustomerOneTime(ByRef dsData As DataSet _
                                         , ByVal xSalesNo As String _
                                         , ByVal xDocNo As String _
                                         ) As Boolean
        Try
            mySQL = " SELECT C.SalesNo,C.DocNo,C.CustName,C.Addr1,C.Addr2,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode" & _
                    " ,A.AmphurDesc,P.ProvDesc" & _
                    " FROM CustOneTime C" & _
                    " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode" & _
                    " AND C.ProvCode = A.ProvCode" & _
                    " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                    " WHERE C.SalesNo = " & CSQ(xSalesNo) & _
                    " AND C.DocNo = " & CSQ(xDocNo)

            Fill_DataSet(dsData, "CustOneTime")
            Select_CustomerOneTime = True
        Catch ex As Exception
            Select_CustomerOneTime = False
            MessageBox.Show(ex.Message, "Select_CustomerOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Overload that returns every header column plus wider customer details. iModifiedOnly chooses
    ''' between two filters.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet _
                                  , ByVal iStringTransacType As String _
                                  , ByVal iStringDocStatus As String _
                                  , ByVal iModifiedOnly As Boolean _
                                  , ByVal xFromDate As String _
                                  , ByVal xToDate As String _
                                  ) As DataSet
        Try
            mySQL = " SELECT H.*" & _
                    " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                    " ,C.OneTime,C.CustName,C.Addr1,C.Addr2,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode,C.AreaCode,C.GroupCode" & _
                    " ,C.Phone,C.email,C.Term,C.Limit,C.TaxID,C.TaxBranchID,C.shoptypecode" & _
                    " ,A.AmphurDesc,P.ProvDesc" & _
                    " ,H.OrderType, H.Flag1" & _
                    " FROM Transac_Header H" & _
                    " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                    " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                    " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode" & _
                    " AND C.ProvCode = A.ProvCode" & _
                    " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                    " WHERE H.TransacType IN (" & iStringTransacType & ")" & _
                    " AND H.DocStatus IN (" & iStringDocStatus & ")"
            ' The export filter and the date filter exclude each other. With iModifiedOnly set,
            ' the date range is ignored. Without it, documents are selected by DocDate whatever
            ' their Export value.
            If iModifiedOnly Then
                mySQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            Else
                mySQL &= " AND (H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            End If

            Filter_Security_Branch(mySQL, False, "H.")

            mySQL &= " ORDER BY H.DocNo"

            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Sums NetAmount over a document's charged lines that carry no VAT. Free lines are excluded by
    ''' IsFree = 0.
    ''' </summary>
    Friend Function Get_Sum_Detail_NonVat(ByVal xDocNo As String, ByVal xTransacType As String) As Double
        Try
            ' Both conditions must hold, so a free line with zero VAT is not counted. Errors
            ' return 0 silently.
            mySQL = " SELECT SUM(NetAmount) AS NetAmountNV FROM Transac_Detail" & _
                    " WHERE TransacType = " & CSQ(xTransacType) & _
                    " AND DocNo = " & CSQ(xDocNo) & _
                    " AND VatAmount = 0 AND IsFree = 0"

            Return Execute_Scalar_Double()
        Catch ex As Exception
            Get_Sum_Detail_NonVat = 0
        End Try
    End Function

#End Region

End Class
