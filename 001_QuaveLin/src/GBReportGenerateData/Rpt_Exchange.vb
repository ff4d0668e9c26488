Imports System.Data.SqlClient
Imports QuaveLin.BraviVanUS_REPORTs

Namespace GBReportGenerateData
Partial Friend Class Rpt_Exchange
#Region " Data Access Methods "
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field. Each query method below builds its statement into
    ''' this text and its values into ODBC_Command before it calls Fill_DataTable.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " Private "

#End Region

#Region "Shared"

#End Region

#Region " Class Variable "

#End Region

#Region " Properties "

#End Region

#Region " Initialization "

#End Region

#Region " Class Methods "
    ''' <summary>
    ''' Returns one row per distinct pair of shop type and DirectShipPromByItem1 group. A shop type
    ''' appears only if it has at least one non-free detail line on a header matching the filters,
    ''' and its DirectShipPromByItem1 group has rows in ProductGroupItem with Type 'SH_Product'.
    ''' </summary>
    Public Function GetExchanged_ShopType(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iShopTypeCode As String) As DataTable
        Dim dt As New DataTable
        Try
            ' Clearing first matters because ODBC_Command is shared by every method here. Its "?"
            ' values are bound by position, so leftovers from an earlier call would shift them.
            ODBC_Command.Parameters.Clear()
            cmdText = "  select C.ShopTypeCode,SH.DirectShipPromByItem1 from Transac_Header EX INNER JOIN Customer C ON EX.CustNo = C.CustNo "
            ' IsFree IN (0) is in the join condition, so headers that have only free lines drop
            ' out of the result entirely.
            cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType AND TD.IsFree IN (0) "
            cmdText += " INNER JOIN ShopType SH ON C.ShopTypeCode = SH.ShopTypeCode"
            cmdText += " INNER JOIN ProductGroupItem PGI ON SH.DirectShipPromByItem1 = PGI.GroupCode AND PGI.Type ='SH_Product'"
            cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND" & In_Parameters("C.BranchCode", iBranchCode)
            cmdText += " AND" & In_Parameters("EX.SalesNo", iSalesNo)
            ' Each date value is added at the moment its "?" is appended, which keeps the value
            ' order in step with the placeholder order in the text. Both ends of the range are
            ' inclusive.
            ODBC_Command.Parameters.AddWithValue("?", iFromDate) : ODBC_Command.Parameters.AddWithValue("?", iToDate) : cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) "
            cmdText += " AND" & In_Parameters("C.ShopTypeCode", iShopTypeCode)
            ' Grouping collapses the many detail and ProductGroupItem rows that each header joins
            ' to into one row per pair.
            cmdText += " GROUP BY C.ShopTypeCode,SH.DirectShipPromByItem1"
            cmdText += " ORDER BY C.ShopTypeCode"
            Call Fill_DataTable(dt, "GetExchanged_ShopType")
        Catch ex As Exception
            ' On failure the message is shown and the method still returns dt, which may be empty
            ' or partly filled. Callers get no exception.
            MessageBox.Show(ex.Message, "GetExchanged_ShopType")
        Finally
            ' Clearing again here leaves ODBC_Command empty for the next query even when this one
            ' failed.
            ODBC_Command.Parameters.Clear()
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' Lists each distinct DocDate that has non-free matching lines for a single shop type, oldest
    ''' first. Unlike the method above, the shop type is bound as one "?" equality instead of going
    ''' through In_Parameters.
    ''' </summary>
    Public Function GetExchanged_ShopType_Groupby_Date(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iShopTypeCode As String, ByVal iProductGroup_Of_Shoptype As String) As DataTable
        Dim dt As New DataTable
        Try
            ODBC_Command.Parameters.Clear()
            cmdText = "  select EX.DocDate from Transac_Header EX INNER JOIN Customer C ON EX.CustNo = C.CustNo "
            cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType AND TD.IsFree IN (0) "
            cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND" & In_Parameters("C.BranchCode", iBranchCode)
            cmdText += " AND" & In_Parameters("EX.SalesNo", iSalesNo)
            ODBC_Command.Parameters.AddWithValue("?", iFromDate) : ODBC_Command.Parameters.AddWithValue("?", iToDate) : cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) "
            ' This value must be added after the two dates, because its placeholder comes after
            ' theirs in the text.
            ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " AND C.ShopTypeCode = ?"
            cmdText += " GROUP BY EX.DocDate "
            cmdText += " ORDER BY EX.DocDate "
            Call Fill_DataTable(dt, "GetExchanged_ShopType_Groupby_Date")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetExchanged_Groupby_Date")
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns per-item quantity and net amount totals for one date and one shop type.
    ''' IsAllItemsInShopType chooses between listing every item of the product group or only the
    ''' items that were actually exchanged.
    ''' </summary>
    Public Function GetExchanged_ShopType_Groupby_Date_Item(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iDate As String, ByVal iShopTypeCode As String, ByVal iProductGroup_Of_Shoptype As String, ByVal IsAllItemsInShopType As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            ODBC_Command.Parameters.Clear()
            ' In this branch the rows come from ProductGroupItem, so every item in the group is
            ' listed. The sums come from correlated subqueries and are NULL for items with no
            ' matching lines. For example, if the group holds items A, B and C and only A was
            ' exchanged with Qty 3, this branch returns three rows (B and C with NULL sums). The
            ' other branch returns just A with 3.
            If IsAllItemsInShopType Then
                cmdText = " select PG.ItemCode,I.ItemDesc"
                cmdText += " ,(SELECT SUM(TD.Qty) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                ' Each subquery has its own shop type and date placeholders, so both values are
                ' added twice. The final order is shop type, date, shop type, date, then group
                ' code, matching where the "?" marks fall in the text.
                ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                ' Here the branch filter is on EX.BranchCode, while the else branch filters on
                ' C.BranchCode.
                ODBC_Command.Parameters.AddWithValue("?", iDate) : cmdText += " AND EX.DocDate = ? AND" & In_Parameters("EX.BranchCode", iBranchCode) & " AND" & In_Parameters("EX.SalesNo", iSalesNo) & " "
                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumQty"
                cmdText += " ,(SELECT SUM(TD.NetAmount) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                ODBC_Command.Parameters.AddWithValue("?", iDate) : cmdText += " AND EX.DocDate = ? AND" & In_Parameters("EX.BranchCode", iBranchCode) & " AND" & In_Parameters("EX.SalesNo", iSalesNo) & " "
                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumNetAmount"
                ' The group code placeholder comes last in the text, so its value is added after
                ' all the subquery values.
                ODBC_Command.Parameters.AddWithValue("?", iProductGroup_Of_Shoptype) : cmdText += " FROM ProductGroupItem PG INNER JOIN Item I ON PG.ItemCode = I.ItemCode WHERE PG.GroupCode = ?"
                ' Grouping on the item merges duplicate ProductGroupItem entries for the same item
                ' in the group into one row.
                cmdText += " GROUP BY PG.ItemCode,I.ItemDesc"
                cmdText += " ORDER BY PG.ItemCode"

            Else
                ' Inner joins mean only items with at least one non-free exchange line on that
                ' date, for that shop type, appear here, each with its summed Qty and NetAmount.
                cmdText = "  select TD.ItemCode,I.ItemDesc,SUM(TD.Qty) AS SumQty, SUM(TD.NetAmount) AS SumNetAmount from Transac_Header EX "
                cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType"
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " INNER JOIN Item I ON TD.ItemCode = I.ItemCode"
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus = 'P' AND TD.IsFree IN (0) AND" & In_Parameters("C.BranchCode", iBranchCode)
                cmdText += " AND" & In_Parameters("EX.SalesNo", iSalesNo)
                ' The date is added before the shop type because its "?" is appended first.
                ODBC_Command.Parameters.AddWithValue("?", iDate) : cmdText += " AND EX.DocDate = ?"
                ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " AND C.ShopTypeCode = ?"
                cmdText += " GROUP BY TD.ItemCode,I.ItemDesc"
                cmdText += " ORDER BY TD.ItemCode"
            End If
            Call Fill_DataTable(dt, "GetExchanged_ShopType_Groupby_Date_Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetExchanged_ShopType_Groupby_Date_Item")
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' Works the same as GetExchanged_ShopType_Groupby_Date_Item, except the single date is
    ''' replaced by an inclusive range from iFromDate to iToDate. The result is item totals over the
    ''' whole period.
    ''' </summary>
    Public Function GetExchanged_ShopType_Groupby_Item_Summary(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iShopTypeCode As String, ByVal iProductGroup_Of_Shoptype As String, ByVal IsAllItemsInShopType As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            ODBC_Command.Parameters.Clear()
            If IsAllItemsInShopType Then
                cmdText = " select PG.ItemCode,I.ItemDesc"
                cmdText += " ,(SELECT SUM(TD.Qty) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                ' Each subquery carries its own shop type, from-date and to-date placeholders. The
                ' values go in as shop type, from, to for the first sum, the same three for the
                ' second, and the group code last.
                ODBC_Command.Parameters.AddWithValue("?", iFromDate) : ODBC_Command.Parameters.AddWithValue("?", iToDate) : cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) AND" & In_Parameters("EX.BranchCode", iBranchCode) & " AND" & In_Parameters("EX.SalesNo", iSalesNo) & " "

                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumQty"
                cmdText += " ,(SELECT SUM(TD.NetAmount) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                ODBC_Command.Parameters.AddWithValue("?", iFromDate) : ODBC_Command.Parameters.AddWithValue("?", iToDate) : cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) AND" & In_Parameters("EX.BranchCode", iBranchCode) & " AND" & In_Parameters("EX.SalesNo", iSalesNo) & " "
                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumNetAmount"
                ODBC_Command.Parameters.AddWithValue("?", iProductGroup_Of_Shoptype) : cmdText += " FROM ProductGroupItem PG INNER JOIN Item I ON PG.ItemCode = I.ItemCode WHERE PG.GroupCode = ?"
                cmdText += " GROUP BY PG.ItemCode,I.ItemDesc"
                cmdText += " ORDER BY PG.ItemCode"
            Else

                ' Only items with exchange lines in the range appear in this branch. Each is
                ' summed once across all matching dates.
                cmdText = "  select TD.ItemCode,I.ItemDesc,SUM(TD.Qty) AS SumQty, SUM(TD.NetAmount) AS SumNetAmount from Transac_Header EX "
                cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType"
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " INNER JOIN Item I ON TD.ItemCode = I.ItemCode"
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND" & In_Parameters("C.BranchCode", iBranchCode)
                cmdText += " AND" & In_Parameters("EX.SalesNo", iSalesNo)
                ' The two dates are added here and the shop type after them, following the order
                ' of their "?" marks in the text.
                ODBC_Command.Parameters.AddWithValue("?", iFromDate) : ODBC_Command.Parameters.AddWithValue("?", iToDate) : cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) "
                ODBC_Command.Parameters.AddWithValue("?", iShopTypeCode) : cmdText += " AND C.ShopTypeCode = ?"
                cmdText += " GROUP BY TD.ItemCode,I.ItemDesc"
            End If
            Call Fill_DataTable(dt, "GetExchanged_ShopType_Groupby_Item_Summary")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetExchanged_ShopType_Groupby_Date_Item")
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dt
    End Function
#End Region

#End Region
End Class
End Namespace
