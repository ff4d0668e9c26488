''' <summary>
''' The reads and export flags that ExportEpicor asks of Transac: salesmen with documents to send,
''' their invoice and order booking headers with the customer columns, the lines summed per item in
''' its largest unit, the promotions, and the ship-to check.
''' </summary>
Partial Public Class Transac

    ''' <summary>
    ''' Header_SalesNo: each salesman with documents of the given types and statuses in iTable
    ''' (Transac_Header, or OrderHeader where the status is the OrderStatus), only those not yet
    ''' exported when iModifiedOnly.
    ''' </summary>
    Friend Function Select_Transac_Sales_Epicor(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean, ByVal iTable As String) As DataSet
        ' The command object is shared by these reads, so its parameters are cleared before
        ' building and again in Finally; a leftover value would shift every positional "?" of the
        ' next statement.
        Try
            ODBC_Command.Parameters.Clear()
            ' Any iTable other than "OrderHeader" reads Transac_Header. For OrderHeader,
            ' iStringTransacType is ignored and only the order status filters.
            If iTable = "OrderHeader" Then
                mySQL = " SELECT DISTINCT SalesNo FROM OrderHeader WHERE" & In_Parameters("OrderStatus", iStringDocStatus)
            Else
                mySQL = " SELECT DISTINCT SalesNo FROM Transac_Header WHERE" & In_Parameters("TransacType", iStringTransacType)
                mySQL &= " AND" & In_Parameters("DocStatus", iStringDocStatus)
            End If
            ' Unprefixed Export is enough here because each branch reads a single table.
            If iModifiedOnly Then mySQL &= " AND (Export = 0 Or Export IS NULL)"
            mySQL &= " ORDER BY SalesNo"
            ' Header_SalesNo is not emptied before filling, unlike the Transac_Header and
            ' OrderHeader tables the two readers below clear.
            Fill_DataSet(dsData, "Header_SalesNo")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Sales_Epicor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Transac_Header (emptied first): one salesman's documents with the customer's columns and the
    ''' salesman's van as SVanNo.
    ''' </summary>
    Friend Function Select_Transac_Header_Epicor(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean, ByVal iSalesNo As String) As DataSet
        Try
            ' DataTable.Clear drops the previous salesman's rows but keeps the columns, so the
            ' same table can be refilled for the next salesman.
            If dsData.Tables.Contains("Transac_Header") Then dsData.Tables("Transac_Header").Clear()
            ODBC_Command.Parameters.Clear()
            ' The inner joins drop a document whose SalesNo has no Sales row or whose CustNo has
            ' no Customer row. The outer joins keep customers with no district or province match,
            ' with AmphurDesc or ProvDesc coming back NULL. The district is matched on both
            ' AmphurCode and ProvCode.
            mySQL = " SELECT H.*" & _
                    " ,C.OneTime,C.CustName,C.Addr1,C.Addr2,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode,C.GroupCode" & _
                    " ,C.Phone,C.email,C.Term,C.Limit,C.TaxID,C.TaxBranchID,C.shoptypecode,C.PayType" & _
                    " ,A.AmphurDesc,P.ProvDesc,S.VanNo AS SVanNo" & _
                    " FROM Transac_Header H" & _
                    " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                    " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                    " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                    " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                    " WHERE" & In_Parameters("H.TransacType", iStringTransacType) & _
                    " AND" & In_Parameters("H.DocStatus", iStringDocStatus)
            ' ODBC binds "?" by position. The salesman value is added after the WHERE text with
            ' its IN lists is built, so any values In_Parameters binds come first, matching their
            ' order in the text.
            mySQL &= " AND H.SalesNo = ?"
            ODBC_Command.Parameters.AddWithValue("?", iSalesNo)
            If iModifiedOnly Then mySQL &= " AND (H.Export = 0 Or H.Export IS NULL)"
            mySQL &= " ORDER BY H.DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header_Epicor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' OrderHeader (emptied first): one salesman's order bookings of the given OrderStatus with the
    ''' customer's columns.
    ''' </summary>
    Friend Function Select_OrdderHeader_OB_Epicor(ByRef dsData As DataSet, ByVal iStringOrderStatus As String, ByVal iModifiedOnly As Boolean, ByVal iSalesNo As String) As DataSet
        Try
            ' OrderHeader is emptied for the same reason as Transac_Header above. Only the order
            ' status filters here, with no transac type.
            If dsData.Tables.Contains("OrderHeader") Then dsData.Tables("OrderHeader").Clear()
            ODBC_Command.Parameters.Clear()
            mySQL = " SELECT O.*" & _
                    " ,C.OneTime,C.CustName,C.Addr1,C.Addr2,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode,C.GroupCode" & _
                    " ,C.Phone,C.email,C.Term,C.Limit,C.TaxID,C.TaxBranchID,C.shoptypecode,C.PayType" & _
                    " ,A.AmphurDesc,P.ProvDesc" & _
                    " FROM OrderHeader O" & _
                    " INNER JOIN Customer C ON O.CustNo = C.CustNo" & _
                    " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                    " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                    " WHERE" & In_Parameters("O.OrderStatus", iStringOrderStatus)
            mySQL &= " AND O.SalesNo = ?"
            ODBC_Command.Parameters.AddWithValue("?", iSalesNo)
            If iModifiedOnly Then mySQL &= " AND (O.Export = 0 Or O.Export IS NULL)"
            mySQL &= " ORDER BY O.OrderNo"
            Fill_DataSet(dsData, "OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_OrdderHeader_OB_Epicor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' One row per item, promotion and discount levels of a document (emptied first): SumQty in base
    ''' units; MAXUnit* the item's largest unit with its price in iPriceListNo; MaxUnitFactor_T the
    ''' largest unit sold on the document, MAXPrice_T its price (per base unit when it is not the
    ''' item's largest).
    ''' </summary>
    Friend Function Select_Transac_Detail_Epicor(ByRef dtData As DataTable, ByVal iDocNo As String, ByVal iTransacType As String, ByVal iPriceListNo As String) As DataTable
        Return Select_Detail_Epicor(dtData, "Transac_Detail", "Qty", "DocNo", iDocNo, " AND D.TransacType = ?", iTransacType, iPriceListNo)
    End Function

    ''' <summary>
    ''' OrderDetail has no transac type, so an empty filter and value are passed and no third
    ''' parameter is bound.
    ''' </summary>
    Friend Function Select_OrderDetail_OB_Epicor(ByRef dtData As DataTable, ByVal iOrderNo As String, ByVal iPriceListNo As String) As DataTable
        Return Select_Detail_Epicor(dtData, "OrderDetail", "OrderQty", "OrderNo", iOrderNo, "", "", iPriceListNo)
    End Function

    Private Function Select_Detail_Epicor(ByRef dtData As DataTable, ByVal iTable As String, ByVal iQtyColumn As String, ByVal iKeyColumn As String, ByVal iKey As String _
                                          , ByVal iTypeFilter As String, ByVal iTransacType As String, ByVal iPriceListNo As String) As DataTable
        Try
            dtData.Clear()
            ODBC_Command.Parameters.Clear()
            ' SumQty converts each line to base units. For example, 2 at factor 12 plus 5 at
            ' factor 1 gives 29. MAXUnitPrice takes the price list's price and falls back to the
            ' UnitOfItem price (IFNULL is MySQL syntax). In MAXPrice_T, if the item's largest
            ' factor is 12 but the document sold only factor 6 at 60, the ELSE branch gives 60/6 =
            ' 10. An item with no UnitOfItem row has a NULL U.UnitFactor, so the comparison is not
            ' true and the ELSE branch is taken. Because promotion and discount levels are
            ' grouped, one item can appear in several rows.
            mySQL = " SELECT D.ItemCode,I.ItemDesc,SUM(D." & iQtyColumn & " * D.UnitFactor) AS SumQty,COUNT(DISTINCT D.UnitCode) AS CountUnit" & _
                    " ,U.UnitCode AS MAXUnitCode,U.UnitFactor AS MAXUnitFactor,IFNULL(G.UnitPrice,U.UnitPrice) AS MAXUnitPrice" & _
                    " ,MAX(D.UnitFactor) AS MaxUnitFactor_T" & _
                    " ,CASE WHEN MAX(D.UnitFactor) = U.UnitFactor THEN MAX(D.Price) ELSE MAX(D.Price / D.UnitFactor) END AS MAXPrice_T" & _
                    " ,D.FreeByPromNo,D.FlagFree,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3" & _
                    " ,SUM(D.ItemDiscPerAmt) AS SumItemDiscPerAmt,SUM(D.ItemDiscBaht) AS SumItemDiscBaht" & _
                    " FROM " & iTable & " D" & _
                    " INNER JOIN Item I ON D.ItemCode = I.ItemCode" & _
                    " LEFT OUTER JOIN UnitOfItem U ON U.ItemCode = D.ItemCode" & _
                    " AND U.UnitFactor = (SELECT MAX(X.UnitFactor) FROM UnitOfItem X WHERE X.ItemCode = D.ItemCode)" & _
                    " LEFT OUTER JOIN GroupPriceList G ON G.PriceListNo = ? AND G.ItemCode = U.ItemCode AND G.UnitCode = U.UnitCode" & _
                    " WHERE D." & iKeyColumn & " = ?" & iTypeFilter & _
                    " GROUP BY D.ItemCode,I.ItemDesc,U.UnitCode,U.UnitFactor,G.UnitPrice,U.UnitPrice,D.FreeByPromNo,D.FlagFree,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3" & _
                    " ORDER BY D.ItemCode"
            ' The order must follow the placeholders in the text. The price list comes first
            ' because the GroupPriceList join precedes the WHERE, then the document key, then the
            ' transac type.
            ODBC_Command.Parameters.AddWithValue("?", iPriceListNo)
            ODBC_Command.Parameters.AddWithValue("?", iKey)
            ' The type is bound only when a filter was given, so Select_OrderDetail_OB_Epicor
            ' sends exactly two values.
            If iTypeFilter <> "" Then ODBC_Command.Parameters.AddWithValue("?", iTransacType)
            ' The DataTable is filled under the detail table's name, so Transac_Detail and
            ' OrderDetail results carry different table names.
            Fill_DataTable(dtData, iTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Epicor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dtData
    End Function

    ''' <summary>
    ''' Promotion: every promotion's number and description.
    ''' </summary>
    Friend Function Select_Promotion_Epicor(ByRef dsData As DataSet) As DataSet
        Try
            mySQL = " SELECT PromNo,PromDesc FROM PromHeader ORDER BY PromNo"
            ' The statement has no placeholders. Promotion is filled into the caller's DataSet
            ' without being emptied first.
            Fill_DataSet(dsData, "Promotion")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Promotion_Epicor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' True when the customer has a ship-to address of that branch number.
    ''' </summary>
    Friend Function Found_CustomerAddress(ByVal iCustNo As String, ByVal iBranchNo As String) As Boolean
        Try
            ODBC_Command.Parameters.Clear()
            mySQL = " SELECT COUNT(*) FROM CustomerAddress WHERE CustNo = ? AND BranchNo = ?"
            ODBC_Command.Parameters.AddWithValue("?", iCustNo)
            ODBC_Command.Parameters.AddWithValue("?", iBranchNo)
            ' Any count above zero is true, so duplicate address rows still give True. A failed
            ' read shows a message and returns False, the same as not found.
            Return Execute_Scalar_Integer(False) > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Found_CustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Marks one order booking as exported. The export file's text is not kept.
    ''' </summary>
    Friend Function Export_Document_OB(ByVal iOrderNo As String, ByVal iText As String) As Boolean
        Try
            ODBC_Command.Parameters.Clear()
            ' The Export condition leaves an order that is already flagged untouched, so the
            ' update affects zero rows in that case.
            mySQL = " UPDATE OrderHeader SET Export = 1 WHERE OrderNo = ? AND (Export = 0 OR Export IS NULL)"
            ODBC_Command.Parameters.AddWithValue("?", iOrderNo)
            recordAffect = Execute_NonQuery(False)
            ' True is returned whenever the statement runs, even when no row changed. Only an
            ' exception gives False.
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Export_Document_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
    End Function

End Class
