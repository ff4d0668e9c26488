' Reads sales transactions and orders into DataSets for export, and flags them as exported
' afterwards. Each method writes its SQL text into the shared sqlstr property and then calls an
' inherited helper (Fill_DataSet, Execute_NonQuery, Execute_Scalar_Integer, Execute_Scalar_Double
' or Execute_Reader), which runs whatever text sqlstr holds at that moment. The text must
' therefore be built immediately before the call. The read methods can limit rows to those whose
' Export is 0 or NULL, and most update methods change only rows still in that state, so rows
' flagged once are skipped by later filtered reads. Failures are shown in a message box and
' returned as Nothing, False or zero instead of being thrown.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class Transac : Inherits Database
    ''' <summary>
    ''' Gives every query in this class the same backing field, sSqlCmdText, which the inherited
    ''' execute helpers run. Each method overwrites it, so two queries built on one instance at the
    ''' same time would replace each other's text.
    ''' </summary>
    Private Property sqlstr() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the outcome of the most recent method that sets it. It is shared across calls, so it
    ''' reflects only the last call, and Get_HeaderCode sets it without returning it.
    ''' </summary>
    Private bResult As Boolean


 
    ''' <summary>
    ''' Fills a table named "TransacHeader" in the caller's DataSet and returns that same object, or
    ''' Nothing after an error. Rows come back ordered by DocNo.
    ''' </summary>
    Friend Function Select_TransacHeader(ByRef dsData As DataSet, ByVal iDocType As String, ByVal iFromDate As String, _
                                              ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean, _
                                              ByVal iUpdateStk As Boolean) As DataSet
        Try
            sqlstr = " SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            sqlstr &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            sqlstr &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            sqlstr &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            sqlstr &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            sqlstr &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            sqlstr &= ", TotalCoupon"
            sqlstr &= " FROM Transac_Header"
            ' iDocType is pasted in unquoted, so the caller passes a ready-made SQL list. For
            ' example, "'A','B'" becomes TransacType IN ('A','B').
            sqlstr &= " WHERE TransacType IN (" & iDocType & ")"
            If iUpdateStk = True Then
                ' Adds this filter only when the caller asks for documents with UpdateStk = 1.
                ' Otherwise rows with any UpdateStk value are included.
                sqlstr &= " AND UpdateStk = 1"
            End If
            If iModifiedOnly = True Then
                ' A NULL Export counts as not exported, so rows never touched by the update
                ' methods below are still picked up.
                sqlstr &= " AND (Export = 0 Or Export IS NULL)"
            End If
            sqlstr &= " ORDER BY DocNo"
            ' Runs the text just placed in sqlstr, so this call must stay after the last line that
            ' appends to it.
            Fill_DataSet(dsData, "TransacHeader")
            Return dsData
        Catch Ex As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbCrLf & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the lines of one document in Seq order into a table named "TransacDetail". The INNER
    ''' JOINs to Item and Unit drop any line whose ItemCode or UnitCode has no matching row.
    ''' </summary>
    Friend Function Select_TransacDetail(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            sqlstr = " SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree" & _
                ", td.PackSize, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName" & _
                ", td.RefQty, td.RefUnitCode, td.RefUnitFactor" & _
                ", td.Cost, td.Price, td.Amount" & _
                ", td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3" & _
                ", td.ItemDiscPerAmt, td.ItemDiscBaht" & _
                ", td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3" & _
                ", td.GroupDiscPerAmt, td.GroupDiscBaht" & _
                ", td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht" & _
                ", td.NetAmount, td.VatAmount" & _
                ", td.FreeBy, td.RTypeCode, td.InvNumber, td.InvDate" & _
                ", td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode" & _
                ", td.GLAccount, td.Selected, td.TranNote" & _
                ", td.WhsCode" & _
                ", td.KeyInQty, td.SuggestQty, td.RequisVolume" & _
                ", td.CurrentStock, td.CurrentStockVolume" & _
                ", td.TotalVolume, td.RequisWeight, td.CurrentStockWeight, td.TotalWeight" & _
                " FROM Transac_Detail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.DocNo = " & mFunction.CSQ(iDocNo) & _
                " AND td.TransacType = " & mFunction.CSQ(iDocType) & _
                " ORDER BY td.Seq"
            Fill_DataSet(dsData, "TransacDetail")
            Return dsData
        Catch Ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads the coupon lines of one document into a table named "TransacDetailCoupon", using the
    ''' same DocNo and TransacType key as Select_TransacDetail.
    ''' </summary>
    Public Function Select_TransacDetailCoupon(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            sqlstr = " SELECT DocNo,TransacType,Seq,CouponCode,CouponQty,Value,Amount,OrderType" & _
                     " FROM Transac_Detail_Coupon" & _
                     " WHERE DocNo = " & mFunction.CSQ(iDocNo) & _
                     " AND TransacType = " & mFunction.CSQ(iDocType) & _
                     " ORDER BY Seq"
            Fill_DataSet(dsData, "TransacDetailCoupon")
            Return dsData
        Catch Ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Flags every unexported header of one TransacType, whatever its document number. Rows already
    ''' carrying a nonzero Export keep their value.
    ''' </summary>
    Public Function Update_ExportFlag(ByVal iDocType As String, ByVal iExport As Short) As Boolean
        Try
            sqlstr = " UPDATE Transac_Header SET Export = " & iExport
            ' Assigns last_modified to itself, so this statement writes no new value into that
            ' column.
            sqlstr &= " ,last_modified = last_modified"
            sqlstr &= " WHERE TransacType = " & mFunction.CSQ(iDocType)
            sqlstr &= " AND (Export = 0 OR Export IS NULL)"
            ' recordAffect receives the row count, but the method returns True even when the count
            ' is 0, for example when every row was already flagged.
            recordAffect = Execute_NonQuery(False)
            bResult = True
        Catch Ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Flags a single document, identified by DocNo together with TransacType. The same rule
    ''' applies: only a row whose Export is 0 or NULL changes.
    ''' </summary>
    Friend Function Update_ExportFlag(ByVal iDocNo As String, ByVal iDocType As String, ByVal iExport As Short) As Boolean
        Try
            sqlstr = " UPDATE Transac_Header SET Export = " & iExport
            sqlstr &= " ,last_modified = last_modified"
            sqlstr &= " WHERE DocNo = " & mFunction.CSQ(iDocNo)
            sqlstr &= " AND TransacType = " & mFunction.CSQ(iDocType)
            sqlstr &= " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            bResult = True
        Catch Ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Always sets Export to 1 and stamps ExportedDate with the server clock through GETDATE().
    ''' Because of the Export filter, only the first call stamps the date. A repeat call changes
    ''' nothing and still returns True.
    ''' </summary>
    Friend Function Export_Document(ByVal iDocNo As String, ByVal iDocType As String) As Boolean
        Try
            sqlstr = " UPDATE Transac_Header SET Export = 1 ,last_modified = last_modified ,ExportedDate = GETDATE()"
            sqlstr &= " WHERE DocNo = " & mFunction.CSQ(iDocNo)
            sqlstr &= " AND TransacType = " & mFunction.CSQ(iDocType)
            sqlstr &= " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            bResult = True
        Catch Ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & Ex.Message, "Export_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Returns the Export value of one document as a Short. On any error, including a value too
    ''' large for CShort, ReturnValue keeps its default of 0, so an error reads the same as "not
    ''' exported".
    ''' </summary>
    Friend Function Get_Export(ByVal iDocNo As String, ByVal iDocType As String) As Short
        Dim ReturnValue As Short
        Try
            sqlstr = "select Export from Transac_Header "
            sqlstr &= " WHERE DocNo = " & mFunction.CSQ(iDocNo)
            sqlstr &= " AND TransacType = " & mFunction.CSQ(iDocType)
            ReturnValue = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Follows the same pattern as Get_Export, but for the EndPeriod column. An error also yields
    ''' 0.
    ''' </summary>
    Friend Function Get_EndPeriod(ByVal iDocNo As String, ByVal iDocType As String) As Short
        Dim ReturnValue As Short
        Try
            sqlstr = "select EndPeriod from Transac_Header "
            sqlstr &= " WHERE DocNo = " & mFunction.CSQ(iDocNo)
            sqlstr &= " AND TransacType = " & mFunction.CSQ(iDocType)
            ReturnValue = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Builds a HeaderCode for one salesperson from Sales, with the van's prefix added. The LEFT
    ''' OUTER JOIN keeps the sales row even when its VanNo has no Van match.
    ''' </summary>
    Friend Function Get_HeaderCode(ByVal iSalesNo As String) As HeaderCode
        Dim ReturnValue As New HeaderCode
        Try
            sqlstr = " SELECT S.CompanyID,S.BranchCode,S.PrefixCode,S.SalesNo,S.VanNo " & _
            ",V.PrefixCode AS VanPrefixCode " & _
            ",S.PaymentCode" & _
            " FROM Sales S LEFT OUTER JOIN Van V ON S.VanNo = V.VanNo" & _
            " WHERE S.SalesNo = " & mFunction.CSQ(iSalesNo)
            Execute_Reader()
            ' Only the ODBC connection type, compared case-insensitively through ToUpper, reads
            ' the result. With any other type, no branch runs and ReturnValue comes back as newly
            ' constructed.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first row returned is used.
                    If Odbc_Dr.Read = True Then
                        ReturnValue.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        ReturnValue.BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                        ReturnValue.PrefixCode = CV.String(Odbc_Dr.Item("PrefixCode"))
                        ReturnValue.SalesNo = CV.String(Odbc_Dr.Item("SalesNo"))
                        ' DocCode is not part of the query, so it is set to an empty string in
                        ' both branches.
                        ReturnValue.DocCode = ""
                        ReturnValue.VanNo = CV.String(Odbc_Dr.Item("VanNo"))
                        ReturnValue.VanPrefixCode = CV.String(Odbc_Dr.Item("VanPrefixCode"))
                        ReturnValue.PaymentCode = CV.String(Odbc_Dr.Item("PaymentCode"))
                    Else
                        ' When no Sales row matches, SalesNo echoes the argument and every other
                        ' field becomes an empty string instead of being left unset.
                        ReturnValue.SalesNo = iSalesNo
                        ReturnValue.CompanyID = ""
                        ReturnValue.BranchCode = ""
                        ReturnValue.PrefixCode = ""
                        ReturnValue.DocCode = ""
                        ReturnValue.VanNo = ""
                        ReturnValue.VanPrefixCode = ""
                        ReturnValue.PaymentCode = ""
                    End If
                    ' Closes the reader once its row has been copied into ReturnValue, before the
                    ' method returns.
                    Odbc_Dr.Close()
            End Select
            bResult = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Get_HeaderCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try
        ' Returns ReturnValue even after an error, so the caller receives whatever fields were
        ' filled before the failure.
        Return ReturnValue
    End Function
    ''' <summary>
    ''' The subquery finds every payment containing a line for this invoice. The outer query then
    ''' sums all CN lines of those payments, including lines for other invoices. For example, a
    ''' payment with lines (X, CN, 30), (Y, CN, 20) and (X, CASH, 50) gives 50 for invoice X.
    ''' </summary>
    Friend Function Get_Payment_CN(ByVal iInvNo As String) As Double
        Dim ReturnValue As Double = 0
        Try
            sqlstr = " SELECT SUM(PaymentAmt) FROM PaymentDetail" & _
                    " WHERE PaymentNo IN (SELECT DISTINCT PaymentNo FROM PaymentDetail" & _
                    " WHERE InvNo = " & mFunction.CSQ(iInvNo) & ")" & _
                    " AND PaymentType = 'CN'"
            ReturnValue = Execute_Scalar_Double()
        Catch ex As Exception
            ' Any error is shown to the user and 0 is returned.
            MessageBox.Show(ex.Message, "Get_Payment_CN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ReturnValue = 0
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' อ่าน Order Header
    ''' </summary>
    ''' <returns>Order Header ในรูป DataSet</returns>
    ''' <remarks></remarks>
    Public Function Get_OrderHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        ' Creates a new DataSet on each call instead of filling one from the caller. It keeps PONo
        ' under its own name and supplies RefDate as an empty string.
        Try
            sqlstr = " SELECT OrderNo, OrderDate, OrderTime, ShipDate, SalesNo, VanNo, CustNo, PONo,'' AS RefDate, PriceListNo, VatType, VDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht" & _
                ", TotalAfterDisc, VatTotal, NetTotal, OrderStatus, Note" & _
                ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt" & _
                ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType" & _
                " FROM OrderHeader" & _
                " WHERE (OrderDate Between " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate) & ")"
            If iModifiedOnly = True Then
                sqlstr &= " AND (Export = 0 Or Export IS NULL)"
            End If
            sqlstr &= " ORDER BY OrderNo"
            Dim iDataSet As New DataSet
            Fill_DataSet(iDataSet, "OrderHeader")
            Return iDataSet
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbCrLf & Ex.Message, "Get_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' อ่าน Order Detail
    ''' </summary>
    ''' <returns>Order Detail ในรูป DataSet</returns>
    ''' <remarks></remarks>
    Public Function Get_OrderDetail(ByVal iOrderNo As String) As DataSet
        Try
            ' Apart from OrderNo and OrderQty standing in for DocNo and Qty, and the missing
            ' TransacType, these columns match Select_TransacDetail in name and order. The
            ' constant 0 and '' columns fill the places OrderDetail cannot supply.
            sqlstr = " SELECT td.OrderNo, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree" & _
                ", td.PackSize, td.OrderQty, td.UnitCode, td.UnitFactor, u.UnitName" & _
                ",0 AS RefQty,'' AS RefUnitCode,0 AS RefUnitFactor" & _
                ", td.Cost, td.Price, td.Amount" & _
                ", td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3" & _
                ", td.ItemDiscPerAmt, td.ItemDiscBaht" & _
                ", td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3" & _
                ", td.GroupDiscPerAmt, td.GroupDiscBaht" & _
                ", td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht" & _
                ", td.NetAmount, td.VatAmount" & _
                ", td.FreeBy" & _
                ",'' AS RTypeCode" & _
                ",'' AS InvNumber" & _
                ",'' AS InvDate" & _
                ", td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode" & _
                ", td.GLAccount, td.Selected,'' AS TranNote" & _
                ", td.WhsCode" & _
                ",0 AS KeyInQty" & _
                ",0 AS SuggestQty" & _
                ",0 AS RequisVolume" & _
                ",0 AS CurrentStock" & _
                ",0 AS CurrentStockVolume" & _
                ",0 AS TotalVolume" & _
                ",0 AS RequisWeight" & _
                ",0 AS CurrentStockWeight" & _
                ",0 AS TotalWeight" & _
                " FROM OrderDetail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.OrderNo = " & mFunction.CSQ(iOrderNo) & _
                " ORDER BY td.Seq"
            ' Uses a new DataSet here too, so each call returns an independent result holding only
            ' the "OrderDetail" table.
            Dim iDataSet As DataSet
            iDataSet = New DataSet
            Fill_DataSet(iDataSet, "OrderDetail")
            Return iDataSet
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbCrLf & Ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Flags every unexported order, with no date or order-number limit. It returns True even when
    ''' no row changed.
    ''' </summary>
    Public Function Update_Export_OrderHeader(ByVal iExport As Short) As Boolean
        Try
            sqlstr = " UPDATE OrderHeader SET Export = " & iExport & ", last_modified = last_modified WHERE (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            bResult = True
        Catch Ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & Ex.Message, "Update_Export_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Flags one order, and only if its Export is still 0 or NULL.
    ''' </summary>
    Public Function Update_Export_OrderHeader(ByVal iOrderNo As String, ByVal iExport As Short) As Boolean
        Try
            sqlstr = " UPDATE OrderHeader SET Export = " & iExport & ", last_modified = last_modified WHERE OrderNo = " & mFunction.CSQ(iOrderNo) & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            bResult = True
        Catch Ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & Ex.Message, "Update_Export_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Unlike the other overloads, this one has no Export filter, so it overwrites the flag on
    ''' every order in the date range, including orders already exported. It returns the affected
    ''' row count instead of a Boolean.
    ''' </summary>
    Public Function Update_Export_OrderHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Short) As Short
        Try
            sqlstr = " UPDATE OrderHeader SET Export = " & iExport & ", last_modified = last_modified WHERE OrderDate Between " & mFunction.CSQ(iFromDate) & " And " & mFunction.CSQ(iToDate)
            recordAffect = Execute_NonQuery(False)
        Catch Ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & Ex.Message, "Update_Export_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        ' Counts above 32,767 rows are returned as 32,767, the largest Short value.
        ' After an error recordAffect is reset, so 0 is returned.
        Return CShort(Math.Min(recordAffect, Short.MaxValue))
    End Function

    ''' <summary>
    ''' dsData is passed ByVal, but a DataSet is a reference type, so Fill_DataSet still adds
    ''' "OrderHeader" to the caller's object. PONo is aliased to RefNo, and TotalCoupon is included,
    ''' matching Select_TransacHeader's column names. Without iModifiedOnly, every order is
    ''' returned, since no date range applies.
    ''' </summary>
    Public Function Select_OrderHeader(ByVal dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            sqlstr = " SELECT OrderNo, OrderDate, OrderTime, ShipDate, SalesNo, VanNo, CustNo, PONo AS RefNo,'' AS RefDate, PriceListNo, VatType, VDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht" & _
                ", TotalAfterDisc, VatTotal, NetTotal, OrderStatus, Note" & _
                ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt" & _
                ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType" & _
                ", TotalCoupon" & _
                " FROM OrderHeader"
            If iModifiedOnly = True Then
                sqlstr &= " WHERE (Export = 0 Or Export IS NULL)"
            End If
            sqlstr &= " ORDER BY OrderNo"
            Fill_DataSet(dsData, "OrderHeader")
            Return dsData
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbCrLf & Ex.Message, "Get_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same column list as Get_OrderDetail, but fills the caller's DataSet instead of a
    ''' new one.
    ''' </summary>
    Public Function Select_OrderDetail(ByRef dsData As DataSet, ByVal iOrderNo As String) As DataSet
        Try
            sqlstr = " SELECT td.OrderNo, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree" & _
                ", td.PackSize, td.OrderQty, td.UnitCode, td.UnitFactor, u.UnitName" & _
                ",0 AS RefQty,'' AS RefUnitCode,0 AS RefUnitFactor" & _
                ", td.Cost, td.Price, td.Amount" & _
                ", td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3" & _
                ", td.ItemDiscPerAmt, td.ItemDiscBaht" & _
                ", td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3" & _
                ", td.GroupDiscPerAmt, td.GroupDiscBaht" & _
                ", td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht" & _
                ", td.NetAmount, td.VatAmount" & _
                ", td.FreeBy" & _
                ",'' AS RTypeCode" & _
                ",'' AS InvNumber" & _
                ",'' AS InvDate" & _
                ", td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode" & _
                ", td.GLAccount, td.Selected,'' AS TranNote" & _
                ", td.WhsCode" & _
                ",0 AS KeyInQty" & _
                ",0 AS SuggestQty" & _
                ",0 AS RequisVolume" & _
                ",0 AS CurrentStock" & _
                ",0 AS CurrentStockVolume" & _
                ",0 AS TotalVolume" & _
                ",0 AS RequisWeight" & _
                ",0 AS CurrentStockWeight" & _
                ",0 AS TotalWeight" & _
                " FROM OrderDetail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.OrderNo = " & mFunction.CSQ(iOrderNo) & _
                " ORDER BY td.Seq"
            Fill_DataSet(dsData, "OrderDetail")
            Return dsData
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbCrLf & Ex.Message, "Select_OrderDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads the coupon lines of one order in Seq order into a table named "OrderDetailCoupon". Its
    ''' error text names TransacDetail, just as Select_TransacDetailCoupon's does.
    ''' </summary>
    Public Function Select_OrderDetailCoupon(ByRef dsData As DataSet, ByVal iDocNo As String) As DataSet
        Try
            sqlstr = " SELECT OrderNo,Seq,CouponCode,CouponQty,Value,Amount,OrderType" & _
                     " FROM OrderDetailCoupon" & _
                     " WHERE OrderNo = " & mFunction.CSQ(iDocNo) & _
                     " ORDER BY Seq"
            Fill_DataSet(dsData, "OrderDetailCoupon")
            Return dsData
        Catch Ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & Ex.Message, "Select_OrderDetailCoupon", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns all header columns plus customer and branch details, and reports success as a
    ''' Boolean instead of returning the DataSet. The INNER JOIN drops orders with no Customer
    ''' match. The LEFT JOIN keeps orders without a CustomerAddress row, leaving the branch columns
    ''' NULL. The branch Addr1 and Addr2 are renamed so they do not collide with the customer's.
    ''' </summary>
    Friend Function Select_OrderHeader_Drarolix(ByRef dsData As DataSet, ByVal iModifiedOnly As Boolean) As Boolean
        Try
            sqlstr = " SELECT h.*, c.CustName, c.Addr1, c.Addr2, c.Value2, c.Value3" & _
                    ", a.BranchName, a.Addr1 as BranchAddr1, a.Addr2 as BranchAddr2" & _
                    " FROM OrderHeader h" & _
                    " INNER JOIN Customer c ON h.CustNo=c.CustNo" & _
                    " LEFT JOIN CustomerAddress a ON h.CustNo=a.CustNo AND h.BranchNo=a.BranchNo"
            If iModifiedOnly = True Then
                sqlstr &= " WHERE (Export = 0 Or Export IS NULL)"
            End If
            sqlstr &= " ORDER BY OrderNo"
            Fill_DataSet(dsData, "OrderHeader")
            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show("Could not read OrderHeader data!" & vbCrLf & ex.Message, "Select_OrderHeader_Drarolix", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returns False directly, and bResult is also set to False for later readers of the
            ' field.
            Return False
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Fills "OrderDetail" with the same column list as Select_OrderDetail, but reports success or
    ''' failure as a Boolean instead of returning the DataSet.
    ''' </summary>
    Friend Function Select_OrderDetail_Drarolix(ByRef dsData As DataSet, ByVal xOrderNo As String) As Boolean
        Try
            sqlstr = " SELECT td.OrderNo, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree" & _
                ", td.PackSize, td.OrderQty, td.UnitCode, td.UnitFactor, u.UnitName" & _
                ",0 AS RefQty,'' AS RefUnitCode,0 AS RefUnitFactor" & _
                ", td.Cost, td.Price, td.Amount" & _
                ", td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3" & _
                ", td.ItemDiscPerAmt, td.ItemDiscBaht" & _
                ", td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3" & _
                ", td.GroupDiscPerAmt, td.GroupDiscBaht" & _
                ", td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht" & _
                ", td.NetAmount, td.VatAmount" & _
                ", td.FreeBy" & _
                ",'' AS RTypeCode" & _
                ",'' AS InvNumber" & _
                ",'' AS InvDate" & _
                ", td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode" & _
                ", td.GLAccount, td.Selected,'' AS TranNote" & _
                ", td.WhsCode" & _
                ",0 AS KeyInQty" & _
                ",0 AS SuggestQty" & _
                ",0 AS RequisVolume" & _
                ",0 AS CurrentStock" & _
                ",0 AS CurrentStockVolume" & _
                ",0 AS TotalVolume" & _
                ",0 AS RequisWeight" & _
                ",0 AS CurrentStockWeight" & _
                ",0 AS TotalWeight" & _
                " FROM OrderDetail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.OrderNo = " & mFunction.CSQ(xOrderNo) & _
                " ORDER BY td.Seq"
            Fill_DataSet(dsData, "OrderDetail")
            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show("Could not read OrderDetail data!" & vbCrLf & ex.Message, "Select_OrderDetail_Drarolix", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bResult
    End Function

End Class
