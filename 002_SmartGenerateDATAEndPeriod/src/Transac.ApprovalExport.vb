' Reads and updates sales-transaction and order records for approval, export and period closing,
' and looks up the company, branch, supplier, warehouse and sales codes those records refer to.
' Every method builds its SQL into the instance field cmdText and then calls an inherited helper
' (Fill_DataSet, Execute_NonQuery, Execute_Scalar_*, Execute_Reader) that runs whatever cmdText
' holds at that moment. The row count lands in recordAffect and the outcome in result, so calls on
' one instance must not interleave. A typical export reads headers, then the details and coupons
' of each document, then sets the Export flag so those documents drop out of the next
' modified-only read. Most failures are caught, shown in a message box or swallowed, and turned
' into a fallback value instead of being thrown to the caller.
Partial Public Class Transac
    Inherits Database

#Region "Function:  Lookup_Document_UpdateStk"
    ''' <summary>
    ''' Returns headers whose DocDate lies between the two bounds and whose TransacType is in the
    ''' comma-separated list, split by stock-update state. The dates are compared as given, so they
    ''' must be in the same form as the stored DocDate. DateDisplay uses SQL Server style 103
    ''' (dd/mm/yyyy). On error the message is shown and dsData is returned with whatever it already
    ''' held.
    ''' </summary>
    Friend Function Lookup_Document_UpdateStk(ByRef dsData As DataSet, ByVal iStrTransacType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iUpdateStock As Boolean) As DataSet
        Try
            cmdText = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay " _
                                & ",DocNo,RefNo,VanNo,DocStatus,UpdateStk " _
                                & ",Approved,TransacType " _
                                & ",BranchCode,SalesNo FROM Transac_Header" _
                                & " WHERE DocDate BETWEEN " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate) _
                                & " AND TransacType IN (" & Build_InList(iStrTransacType) & ")"

            ' True keeps only UpdateStk = 1 and False keeps only UpdateStk = 0, so no call returns
            ' both kinds. The seven-argument Select_TransacHeader differs: there False adds no
            ' filter.
            If iUpdateStock = True Then
                cmdText += " AND UpdateStk = 1"
            Else
                cmdText += " AND UpdateStk = 0"
            End If

            cmdText += " ORDER BY DocDate,DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document_UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into the body of an SQL IN clause. For the input "IV, 'CN'" the
    ''' pieces become "IV" and "CN", each is passed through mFunction.CSQ, and the results are
    ''' joined with commas. An input with no comma still yields one element, so the IN clause is
    ''' never empty.
    ''' </summary>
    Private Function Build_InList(ByVal iList As String) As String
        Dim items() As String = iList.Split(","c)
        For i As Integer = 0 To items.Length - 1
            ' Spaces and single quotes are stripped before CSQ, so callers may pass codes either
            ' bare or already quoted without producing doubled quotes.
            items(i) = mFunction.CSQ(items(i).Trim().Trim("'"c))
        Next
        Return String.Join(",", items)
    End Function

#End Region
#Region "Function:  Approved_Document"
    ''' <summary>
    ''' Marks one document approved and stamps ApprovedDate and Document_Modified. Returns True only
    ''' when a row actually changed.
    ''' </summary>
    Friend Function Approved_Document(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET Approved = 1" _
                               & " ,ApprovedDate = GETDATE()" _
                               & " ,Document_Modified = GETDATE()" _
                               & " WHERE DocNo = " & mFunction.CSQ(iDocNo) _
                               & " AND TransacType = " & mFunction.CSQ(iTransacType) _
                               & " AND Approved = 0"
            recordAffect = Execute_NonQuery()

            If recordAffect > 0 Then
                result = True

                ' The log entry is written only after a real change, so an already-approved
                ' document leaves no log record.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 1)
            Else
                result = False
            End If

        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Approved_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Reads the Approved value of one document, identified by number and type. The scalar goes
    ''' through CV.Bit, and any value above zero counts as approved. Errors are swallowed without a
    ''' message and read as not approved.
    ''' </summary>
    Friend Function Get_Approved(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean
        Try
            cmdText = " SELECT Approved FROM Transac_Header WHERE" _
                                & " DocNo = " & mFunction.CSQ(iDocNo) _
                                & " AND TransacType =" & mFunction.CSQ(iTransacType)

            recordAffect = CV.Bit(Execute_Scalar_Integer())

            If recordAffect > 0 Then
                result = True
            Else
                result = False
            End If

        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Same as the two-argument overload but matches on DocNo alone. If several transaction types
    ''' share a document number, the answer comes from whichever row the scalar read returns.
    ''' </summary>
    Friend Function Get_Approved(ByVal iDocNo As String) As Boolean
        Try
            cmdText = " SELECT Approved FROM Transac_Header WHERE" _
                                & " DocNo = " & mFunction.CSQ(iDocNo)

            recordAffect = CV.Bit(Execute_Scalar_Integer())
            If recordAffect > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function
#End Region
#Region "Function:  Get_CompanyID"
    ''' <summary>
    ''' Returns the CompanyID of a salesman record. Any exception yields an empty string. What comes
    ''' back when no row matches depends on Execute_Scalar_String.
    ''' </summary>
    Friend Function Get_CompanyID(ByVal iSalesNo As String) As String
        Get_CompanyID = ""

        Try
            cmdText = " SELECT CompanyID FROM Sales WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            Get_CompanyID = Execute_Scalar_String()
        Catch ex As Exception
            Get_CompanyID = ""
        End Try

    End Function
#End Region

#Region "Function:  Get_BranchCode"
    Friend Function Get_BranchCode(ByVal iSalesNo As String) As String
        Get_BranchCode = ""

        Try
            cmdText = " SELECT BranchCode FROM Sales WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            Get_BranchCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_BranchCode = ""
        End Try

    End Function
    ''' <summary>
    ''' Looks up the branch through the Van table instead of the Sales table, for callers that only
    ''' know the van number.
    ''' </summary>
    Friend Function Get_BranchCode_ByVan(ByVal iVanNo As String) As String
        Get_BranchCode_ByVan = ""

        Try
            cmdText = " SELECT BranchCode FROM Van WHERE VanNo = " & mFunction.CSQ(iVanNo)
            Get_BranchCode_ByVan = Execute_Scalar_String()
        Catch ex As Exception
            Get_BranchCode_ByVan = ""
        End Try
    End Function

#End Region
#Region "Function:  Get_CompanyID"
    Friend Function Get_CompanyID() As String
        Get_CompanyID = ""

        Try
            ' TOP 1 without ORDER BY lets the server choose which Company row is read. Only one
            ' value is ever returned, even when the table holds several companies.
            cmdText = " SELECT TOP 1 CompanyID FROM Company"
            Get_CompanyID = Execute_Scalar_String()
        Catch ex As Exception
            Get_CompanyID = ""
        End Try

    End Function
#End Region
#Region "Function:  Get_BranchCode"
    Friend Function Get_BranchCode() As String
        Get_BranchCode = ""

        Try
            ' As in the no-argument Get_CompanyID, the server chooses the single Branch row when
            ' the table holds more than one.
            cmdText = " SELECT TOP 1 BranchCode FROM Branch"
            Get_BranchCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_BranchCode = ""
        End Try

    End Function
#End Region

#Region "Function Get_SupplierCode"
    Friend Function Get_SupplierCode() As String
        Get_SupplierCode = ""

        Try
            ' Returns one supplier code, chosen the same way as the single company and branch
            ' codes above.
            cmdText = " SELECT TOP 1 SuppCode FROM Supplier"
            Get_SupplierCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_SupplierCode = ""
        End Try
    End Function
#End Region

#Region "Function Get_WHCode"
    Friend Function Get_WHCode(ByVal xVanNo As String) As String
        Get_WHCode = ""
        Try
            ' Only vans flagged IsWarehouse = 1 match, so a van without the flag yields no
            ' warehouse code.
            cmdText = " SELECT WHCode FROM Van WHERE IsWarehouse = 1 AND VanNo = " & mFunction.CSQ(xVanNo)
            Get_WHCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_WHCode = ""
        End Try
    End Function
#End Region

    Friend Function Get_SalesNo(ByVal iVanNo As String) As String
        Get_SalesNo = ""

        Try
            ' If several salesmen share a van, only one SalesNo is returned.
            cmdText = " SELECT SalesNo FROM Sales WHERE VanNo = " & mFunction.CSQ(iVanNo)
            Get_SalesNo = Execute_Scalar_String()
        Catch ex As Exception
            Get_SalesNo = ""
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct periods, taken as the first seven characters of DocDate, that still have
    ''' open (EndPeriod = 0) documents whose status is neither C nor N. Results go into the "Period"
    ''' table of dsData in ascending order.
    ''' </summary>
    Friend Function Select_EndPeriod(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT DISTINCT LEFT(DocDate,7) AS Period" _
                        & " FROM Transac_Header WHERE DocStatus Not In ('C','N')" _
                        & " AND EndPeriod = 0 ORDER BY Period"
            Fill_DataSet(dsData, "Period")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Like the one-argument overload but always includes iCurrentPeriod. SQL evaluates AND before
    ''' OR, so documents in that period match regardless of their status or EndPeriod value. A
    ''' period that is already closed therefore still appears.
    ''' </summary>
    Friend Function Select_EndPeriod(ByRef dsData As DataSet, ByVal iCurrentPeriod As String) As DataSet
        Try
            cmdText = " SELECT DISTINCT LEFT(DocDate,7) AS Period" _
                    & " FROM Transac_Header WHERE DocStatus NOT IN ('C','N')" _
                    & " AND EndPeriod = 0 OR LEFT(DocDate,7) = " & mFunction.CSQ(iCurrentPeriod) _
                    & " ORDER BY LEFT(DocDate,7)"
            Fill_DataSet(dsData, "Period")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Fills "TransacHeader" with the export columns of every header whose type is in the
    ''' comma-separated iDocType list, ordered by DocNo. On error it shows a message and returns
    ''' Nothing, while dsData may already hold rows from a partial fill.
    ''' </summary>
    Friend Function Select_TransacHeader(ByRef dsData As DataSet, ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = " SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            cmdText &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            cmdText &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            cmdText &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            cmdText &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            cmdText &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            cmdText &= ", TotalCoupon"
            cmdText &= " FROM Transac_Header"
            cmdText &= " WHERE TransacType IN (" & Build_InList(iDocType) & ")"

            ' Modified-only mode treats NULL the same as 0, so documents that were never flagged
            ' count as not yet exported.
            If iModifiedOnly = True Then
                cmdText &= " AND (Export = 0 Or Export IS NULL)"
            End If

            cmdText &= " ORDER BY DocNo"
            Fill_DataSet(dsData, "TransacHeader")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same read as the six-argument overload, plus an optional restriction to stock-updating
    ''' documents.
    ''' </summary>
    Friend Function Select_TransacHeader(ByRef dsData As DataSet, ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean, ByVal iUpdateStk As Boolean) As DataSet
        Try
            cmdText = " SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            cmdText &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            cmdText &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            cmdText &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            cmdText &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            cmdText &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            cmdText &= ", TotalCoupon"
            cmdText &= " FROM Transac_Header"
            cmdText &= " WHERE TransacType IN (" & Build_InList(iDocType) & ")"

            ' False adds no UpdateStk filter, so both stock-updating and non-updating documents
            ' are returned.
            If iUpdateStk = True Then
                cmdText &= " AND UpdateStk = 1"
            End If

            If iModifiedOnly = True Then
                cmdText &= " AND (Export = 0 Or Export IS NULL)"
            End If

            cmdText &= " ORDER BY DocNo"
            Fill_DataSet(dsData, "TransacHeader")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the lines of one document in Seq order, with item description and unit name attached.
    ''' The inner joins drop any line whose ItemCode has no match in Item or whose UnitCode has no
    ''' match in Unit.
    ''' </summary>
    Friend Function Select_TransacDetail(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            cmdText = " SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, td.PackSize, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName, td.RefQty, td.RefUnitCode, td.RefUnitFactor, td.Cost, td.Price, td.Amount, td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3, td.ItemDiscPerAmt, td.ItemDiscBaht, td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3, td.GroupDiscPerAmt, td.GroupDiscBaht, td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht, td.NetAmount, td.VatAmount, td.FreeBy, td.RTypeCode, td.InvNumber, td.InvDate, td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount, td.Selected, td.TranNote, td.WhsCode, td.KeyInQty, td.SuggestQty, td.RequisVolume, td.CurrentStock, td.CurrentStockVolume, td.TotalVolume, td.RequisWeight, td.CurrentStockWeight, td.TotalWeight" _
                & " FROM Transac_Detail td INNER JOIN Item i ON td.ItemCode = i.ItemCode INNER JOIN Unit u ON td.UnitCode = u.UnitCode" _
                & " WHERE td.DocNo = " & mFunction.CSQ(iDocNo) _
                & " AND td.TransacType = " & mFunction.CSQ(iDocType) _
                & " ORDER BY td.Seq"
            Fill_DataSet(dsData, "TransacDetail")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Reads the coupon lines of one document, keyed by the same DocNo and TransacType pair as the
    ''' detail lines.
    ''' </summary>
    Public Function Select_TransacDetailCoupon(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            cmdText = " SELECT DocNo,TransacType,Seq,CouponCode,CouponQty,Value,Amount,OrderType" _
                       & " FROM Transac_Detail_Coupon" _
                       & " WHERE DocNo = " & mFunction.CSQ(iDocNo) _
                       & " AND TransacType = " & mFunction.CSQ(iDocType) _
                       & " ORDER BY Seq"
            Fill_DataSet(dsData, "TransacDetailCoupon")

            Return dsData

        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets the Export flag on every not-yet-exported document of one type at once. It returns True
    ''' whenever the statement runs, even if no row changed.
    ''' </summary>
    Public Function Update_ExportFlag(ByVal iDocType As String, ByVal iExport As Int16) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET Export = " & iExport
            ' The column is assigned its own current value, so this statement writes nothing new
            ' into last_modified.
            cmdText &= " ,last_modified = last_modified"

            cmdText &= " WHERE TransacType = " & mFunction.CSQ(iDocType)
            cmdText &= " AND (Export = 0 OR Export IS NULL)"

            recordAffect = Execute_NonQuery()

            result = True

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Single-document form of the type-wide update. The (Export = 0 OR Export IS NULL) condition
    ''' leaves documents that are already flagged untouched.
    ''' </summary>
    Friend Function Update_ExportFlag(ByVal iDocNo As String, ByVal iDocType As String, ByVal iExport As Int16) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET Export = " & iExport
            cmdText &= " ,last_modified = last_modified"

            cmdText &= " WHERE DocNo = " & mFunction.CSQ(iDocNo)
            cmdText &= " AND TransacType = " & mFunction.CSQ(iDocType)
            cmdText &= " AND (Export = 0 OR Export IS NULL)"

            recordAffect = Execute_NonQuery()

            result = True

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Marks one document exported and stamps ExportedDate. Because only unexported rows match, a
    ''' document that is already exported keeps its first ExportedDate. Unlike Update_ExportFlag,
    ''' this statement does not mention last_modified.
    ''' </summary>
    Friend Function Export_Document(ByVal iDocNo As String, ByVal iDocType As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET Export = 1 ,ExportedDate = GETDATE()"

            cmdText &= " WHERE DocNo = " & mFunction.CSQ(iDocNo)
            cmdText &= " AND TransacType = " & mFunction.CSQ(iDocType)
            cmdText &= " AND (Export = 0 OR Export IS NULL)"

            recordAffect = Execute_NonQuery()

            result = True

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Export_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function
#Region "Function: Get_HeaderCode"
    ''' <summary>
    ''' Collects a salesman's company, branch, prefix, van, van prefix and payment codes into one
    ''' HeaderCode value. DocCode is always left empty for the caller to fill.
    ''' </summary>
    Friend Function Get_HeaderCode(ByVal iSalesNo As String) As HeaderCode
        Get_HeaderCode = Nothing
        Try

            cmdText = " SELECT S.CompanyID,S.BranchCode,S.PrefixCode,S.SalesNo,S.VanNo" _
                            & " ,V.PrefixCode AS VanPrefixCode ,S.PaymentCode" _
                            & " FROM Sales S LEFT OUTER JOIN Van V ON S.VanNo = V.VanNo" _
                            & " WHERE S.SalesNo = " & mFunction.CSQ(iSalesNo)

            Call Execute_Reader()
            If Odbc_Dr.Read = True Then
                Get_HeaderCode.CompanyID = CV.String(Odbc_Dr("CompanyID"))
                Get_HeaderCode.BranchCode = CV.String(Odbc_Dr("BranchCode"))
                Get_HeaderCode.PrefixCode = CV.String(Odbc_Dr("PrefixCode"))
                Get_HeaderCode.SalesNo = CV.String(Odbc_Dr("SalesNo"))
                Get_HeaderCode.DocCode = ""
                Get_HeaderCode.VanNo = CV.String(Odbc_Dr("VanNo"))
                Get_HeaderCode.VanPrefixCode = CV.String(Odbc_Dr("VanPrefixCode"))
                Get_HeaderCode.PaymentCode = CV.String(Odbc_Dr("PaymentCode"))
            Else
                ' When no salesman matches, the requested SalesNo is still returned and every
                ' other field is set to an empty string, so callers can tell the two cases apart
                ' by CompanyID.
                Get_HeaderCode.SalesNo = iSalesNo
                Get_HeaderCode.CompanyID = ""
                Get_HeaderCode.BranchCode = ""
                Get_HeaderCode.PrefixCode = ""
                Get_HeaderCode.DocCode = ""
                Get_HeaderCode.VanNo = ""
                Get_HeaderCode.VanPrefixCode = ""
                Get_HeaderCode.PaymentCode = ""
            End If
            Odbc_Dr.Close()

            ' result is set here, but the method returns the HeaderCode value, not this flag.
            result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_HeaderCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try
    End Function

#End Region

#Region "Function: Get_Payment_CN"

    ''' <summary>
    ''' Finds every payment that contains a line for the given invoice, then sums all CN-type lines
    ''' of those payments. For example, if payment P1 pays invoices X and Y and carries a CN line of
    ''' 50, asking for X returns 50, even though the credit note is not tied to X alone.
    ''' </summary>
    Friend Function Get_Payment_CN(ByVal iInvNo As String) As Double
        Get_Payment_CN = 0
        Try
            cmdText = " SELECT SUM(PaymentAmt) FROM PaymentDetail WHERE PaymentNo IN (SELECT DISTINCT PaymentNo FROM PaymentDetail WHERE InvNo = " & mFunction.CSQ(iInvNo) & ") AND PaymentType = 'CN'"
            Get_Payment_CN = Execute_Scalar_Double()
        Catch ex As Exception
            ' Any error is shown to the user and 0 is returned.
            MessageBox.Show(ex.Message, "Get_Payment_CN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Get_Payment_CN = 0
        End Try
    End Function

#End Region

#Region "Function: Get_OrderHeader"
    ''' <summary>
    ''' Reads order headers in an OrderDate range into a new DataSet (not one supplied by the
    ''' caller). RefDate is returned as an empty string because OrderHeader has no such column.
    ''' </summary>
    Public Function Get_OrderHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = " SELECT OrderNo, OrderDate, OrderTime, ShipDate, SalesNo, VanNo, CustNo, PONo,'' AS RefDate, PriceListNo, VatType, VDate, TotalBeforeDisc" _
                            & ", CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, OrderStatus, Note" _
                            & ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime" _
                            & ", ShipAddr, OrderType" _
                            & " FROM OrderHeader" _
                            & " WHERE (OrderDate Between " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate) & ")"
            If iModifiedOnly = True Then
                cmdText &= " AND (Export = 0 Or Export IS NULL)"
            End If
            cmdText &= " ORDER BY OrderNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "OrderHeader")
            Return ds

        Catch ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbCrLf & ex.Message, "Get_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads the lines of one order. Columns that OrderDetail lacks (RefQty, RTypeCode, InvNumber,
    ''' KeyInQty, the stock, volume and weight figures, and so on) are filled with constant zeros or
    ''' empty strings, so the rows carry the same extra column names as Select_TransacDetail.
    ''' </summary>
    Public Function Get_OrderDetail(ByVal iOrderNo As String) As DataSet
        Try

            cmdText = " SELECT td.OrderNo, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, td.PackSize, td.OrderQty, td.UnitCode, td.UnitFactor, u.UnitName,0 AS RefQty,'' AS RefUnitCode,0 AS RefUnitFactor, td.Cost, td.Price, td.Amount, td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3, td.ItemDiscPerAmt, td.ItemDiscBaht, td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3, td.GroupDiscPerAmt, td.GroupDiscBaht, td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht, td.NetAmount, td.VatAmount, td.FreeBy,'' AS RTypeCode,'' AS InvNumber,'' AS InvDate, td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount, td.Selected,'' AS TranNote, td.WhsCode,0 AS KeyInQty,0 AS SuggestQty,0 AS RequisVolume,0 AS CurrentStock,0 AS CurrentStockVolume,0 AS TotalVolume,0 AS RequisWeight,0 AS CurrentStockWeight,0 AS TotalWeight" _
                            & " FROM OrderDetail td INNER JOIN Item i ON td.ItemCode = i.ItemCode INNER JOIN Unit u ON td.UnitCode = u.UnitCode" _
                            & " WHERE td.OrderNo = " & mFunction.CSQ(iOrderNo) _
                            & " ORDER BY td.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "OrderDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbCrLf & ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Function: Update_OrderHeaderExport"
    ''' <summary>
    ''' Flags every unexported order at once and returns True whenever the statement runs,
    ''' regardless of how many rows changed.
    ''' </summary>
    Public Function Update_Export_OrderHeader(ByVal iExport As Short) As Boolean
        Try
            cmdText = " UPDATE OrderHeader SET Export = " & iExport & ", last_modified = last_modified WHERE (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery()

            result = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Single-order form. Orders whose Export value is already non-zero keep it.
    ''' </summary>
    Public Function Update_Export_OrderHeader(ByVal iOrderNo As String, ByVal iExport As Short) As Boolean
        Try
            cmdText = " UPDATE OrderHeader SET Export = " & iExport & ", last_modified = last_modified WHERE OrderNo = " & mFunction.CSQ(iOrderNo) _
                            & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery()

            result = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Sets Export on every order in the date range with no Export condition, so orders that were
    ''' already exported are overwritten with iExport too. It returns the number of rows changed, or
    ''' 0 after an error.
    ''' </summary>
    Public Function Update_Export_OrderHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Short) As Int16
        Try
            cmdText = " UPDATE OrderHeader SET Export = " & iExport _
                        & ", last_modified = last_modified" _
                        & " WHERE OrderDate Between " & mFunction.CSQ(iFromDate) & " And " & mFunction.CSQ(iToDate)

            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try

        ' Counts above 32,767 rows are returned as 32,767, the largest Short value.
        Return CShort(Math.Min(recordAffect, Short.MaxValue))
    End Function
#End Region

End Class
