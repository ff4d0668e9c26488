Imports System.Data.SqlClient
Imports QuaveLin.BraviVanUS_REPORTs

Namespace GBReportGenerateData
Partial Friend Class Rpt_Exchange
#Region " Data Access Methods "
    Inherits Database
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
    Public Function GetExchanged_ShopType(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iShopTypeCode As String) As DataTable
        Dim dt As New DataTable
        Try
            cmdText = "  select C.ShopTypeCode,SH.DirectShipPromByItem1 from Transac_Header EX INNER JOIN Customer C ON EX.CustNo = C.CustNo "
            cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType AND TD.IsFree IN (0) "
            cmdText += " INNER JOIN ShopType SH ON C.ShopTypeCode = SH.ShopTypeCode"
            cmdText += " INNER JOIN ProductGroupItem PGI ON SH.DirectShipPromByItem1 = PGI.GroupCode AND PGI.Type ='SH_Product'"
            cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND C.BranchCode IN (" & iBranchCode & ")"
            cmdText += " AND EX.SalesNo IN (" & iSalesNo & ")"
            cmdText += " AND (EX.DocDate>= '" & iFromDate & "' AND EX.DocDate<= '" & iToDate & "' ) "
            cmdText += " AND C.ShopTypeCode IN (" & iShopTypeCode & ")"
            cmdText += " GROUP BY C.ShopTypeCode,SH.DirectShipPromByItem1"
            cmdText += " ORDER BY C.ShopTypeCode"
            Call Fill_DataTable(dt, "GetExchanged_ShopType")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetExchanged_ShopType")
        End Try
        Return dt
    End Function


    Public Function GetExchanged_ShopType_Groupby_Date(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iShopTypeCode As String, ByVal iProductGroup_Of_Shoptype As String) As DataTable
        Dim dt As New DataTable
        Try
            cmdText = "  select EX.DocDate from Transac_Header EX INNER JOIN Customer C ON EX.CustNo = C.CustNo "
            cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType AND TD.IsFree IN (0) "
            cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND C.BranchCode IN (" & iBranchCode & ")"
            cmdText += " AND EX.SalesNo IN (" & iSalesNo & ")"
            cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) "
            cmdText += " AND C.ShopTypeCode = ?"
            cmdText += " GROUP BY EX.DocDate "
            cmdText += " ORDER BY EX.DocDate "
            Set_Parameters(iFromDate, iToDate, iShopTypeCode)
            Call Fill_DataTable(dt, "GetExchanged_ShopType_Groupby_Date")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetExchanged_Groupby_Date")
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dt
    End Function

    Public Function GetExchanged_ShopType_Groupby_Date_Item(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iDate As String, ByVal iShopTypeCode As String, ByVal iProductGroup_Of_Shoptype As String, ByVal IsAllItemsInShopType As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            If IsAllItemsInShopType Then
                cmdText = " select PG.ItemCode,I.ItemDesc"
                cmdText += " ,(SELECT SUM(TD.Qty) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                cmdText += " AND EX.DocDate = ? AND EX.BranchCode IN (" & iBranchCode & ") AND EX.SalesNo IN (" & iSalesNo & ") "
                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumQty"
                cmdText += " ,(SELECT SUM(TD.NetAmount) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                cmdText += " AND EX.DocDate = ? AND EX.BranchCode IN (" & iBranchCode & ") AND EX.SalesNo IN (" & iSalesNo & ") "
                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumNetAmount"
                cmdText += " FROM ProductGroupItem PG INNER JOIN Item I ON PG.ItemCode = I.ItemCode WHERE PG.GroupCode = ?"
                cmdText += " GROUP BY PG.ItemCode,I.ItemDesc"
                cmdText += " ORDER BY PG.ItemCode"
                Set_Parameters(iShopTypeCode, iDate, iShopTypeCode, iDate, iProductGroup_Of_Shoptype)

            Else
                cmdText = "  select TD.ItemCode,I.ItemDesc,SUM(TD.Qty) AS SumQty, SUM(TD.NetAmount) AS SumNetAmount from Transac_Header EX "
                cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType"
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " INNER JOIN Item I ON TD.ItemCode = I.ItemCode"
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus = 'P' AND TD.IsFree IN (0) AND C.BranchCode IN (" & iBranchCode & ")"
                cmdText += " AND EX.SalesNo IN (" & iSalesNo & ")"
                cmdText += " AND EX.DocDate = ?"
                cmdText += " AND C.ShopTypeCode = ?"
                cmdText += " GROUP BY TD.ItemCode,I.ItemDesc"
                cmdText += " ORDER BY TD.ItemCode"
                Set_Parameters(iDate, iShopTypeCode)
            End If
            Call Fill_DataTable(dt, "GetExchanged_ShopType_Groupby_Date_Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetExchanged_ShopType_Groupby_Date_Item")
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dt
    End Function


    Public Function GetExchanged_ShopType_Groupby_Item_Summary(ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iShopTypeCode As String, ByVal iProductGroup_Of_Shoptype As String, ByVal IsAllItemsInShopType As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            If IsAllItemsInShopType Then
                cmdText = " select PG.ItemCode,I.ItemDesc"
                cmdText += " ,(SELECT SUM(TD.Qty) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) AND EX.BranchCode IN (" & iBranchCode & ") AND EX.SalesNo IN (" & iSalesNo & ") "

                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumQty"
                cmdText += " ,(SELECT SUM(TD.NetAmount) FROM Transac_Header EX INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType "
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.ShopTypeCode = ?"
                cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) AND EX.BranchCode IN (" & iBranchCode & ") AND EX.SalesNo IN (" & iSalesNo & ") "
                cmdText += " AND TD.ItemCode = PG.ItemCode) AS SumNetAmount"
                cmdText += " FROM ProductGroupItem PG INNER JOIN Item I ON PG.ItemCode = I.ItemCode WHERE PG.GroupCode = ?"
                cmdText += " GROUP BY PG.ItemCode,I.ItemDesc"
                cmdText += " ORDER BY PG.ItemCode"
                Set_Parameters(iShopTypeCode, iFromDate, iToDate, iShopTypeCode, iFromDate, iToDate, iProductGroup_Of_Shoptype)
            Else

                cmdText = "  select TD.ItemCode,I.ItemDesc,SUM(TD.Qty) AS SumQty, SUM(TD.NetAmount) AS SumNetAmount from Transac_Header EX "
                cmdText += " INNER JOIN Transac_Detail TD ON EX.DocNo = TD.DocNo AND EX.TransacType = TD.TransacType"
                cmdText += " INNER JOIN Customer C ON EX.CustNo = C.CustNo "
                cmdText += " INNER JOIN Item I ON TD.ItemCode = I.ItemCode"
                cmdText += " WHERE EX.TransacType = '6' AND EX.DocStatus='P' AND TD.IsFree IN (0) AND C.BranchCode IN (" & iBranchCode & ")"
                cmdText += " AND EX.SalesNo IN (" & iSalesNo & ")"
                cmdText += " AND (EX.DocDate>= ? AND EX.DocDate<= ? ) "
                cmdText += " AND C.ShopTypeCode = ?"
                cmdText += " GROUP BY TD.ItemCode,I.ItemDesc"
                Set_Parameters(iFromDate, iToDate, iShopTypeCode)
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
