' Query and update helpers for transaction documents, inspection reports, invoice lines and master
' lookups. Each method builds one SQL statement in the shared command text and then calls an
' inherited execution helper. Lookups fill a named table in the caller's DataSet, and scalar
' getters return one value, with an empty string, False or zero on failure. Most lookups add
' branch and then sales security filters before their ORDER BY clause. Several queries branch on
' the configured database driver or use MySQL-only syntax such as LIMIT, concat and CAST AS
' SIGNED.
#Region " Imports "
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports C1.Win.C1FlexGrid
#End Region

Partial Public Class Transac : Inherits Database
    ''' <summary>
    ''' The execution helpers here take no SQL argument, so each method must finish building this
    ''' text before it calls them; a later call overwrites it.
    ''' </summary>
    Private Property mySQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag reused by many methods, so it only reflects the most recent call.
    ''' </summary>
    Private HasRecord As Boolean

#Region "Change Status"
    ''' <summary>
    ''' Moves a document from status D to N, and only when it is still D. It returns True when at
    ''' least one row changed, and False when none matched or an error was shown.
    ''' </summary>
    Public Function ChangeStatus_D_to_N(ByVal iDocNo As String, ByVal iDocType As String) As Boolean
        Try
            mySQL = " UPDATE Transac_Header SET DocStatus = 'N'"
            mySQL &= " WHERE DocNo = " & CSQ(iDocNo)
            mySQL &= " AND TransacType = " & CSQ(iDocType)
            mySQL &= " AND DocStatus = 'D'"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                HasRecord = True
            Else
                HasRecord = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ChangeStatus_D_to_N", MessageBoxButtons.OK, MessageBoxIcon.Error)
            HasRecord = False
        End Try
        Return HasRecord
    End Function
#End Region

#Region "IR"
    ''' <summary>
    ''' Lists customer orders in status P for one salesperson and date range that appear in no
    ''' IRDetail row, so orders already taken into an inspection report are left out.
    ''' </summary>
    Friend Function Lookup_Document_OB_For_IR(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String) As DataSet
        Try
            ' The table may not exist on the first call, so any error from clearing it is ignored
            ' and the fill then creates it.
            dsData.Tables("OrderHeader").Clear()
        Catch ex As Exception
        End Try
        Try
            Select Case LANRERO.DB_DRIVER
                ' MySQL takes characters 9-10, 6-7 and 1-4 of a yyyy-mm-dd value to build
                ' dd/mm/yyyy; the other branch gets the same layout from CONVERT style 103.
                Case "MySQL ODBC" : mySQL = " SELECT concat(substring(OrderDate,9,2) ,'/' , substring(OrderDate,6,2) ,'/', substring(OrderDate,1,4)) AS DateDisplay"
                Case Else
                    mySQL = " SELECT CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) As DateDisplay"
            End Select
            mySQL &= " ,OrderNo,OrderDate,H.CustNo,C.CustName,OrderStatus"
            mySQL &= " FROM OrderHeader H INNER JOIN Customer C ON H.CustNo = C.CustNo"

            mySQL &= " WHERE OrderStatus = 'P'"
            mySQL &= " AND SalesNo = " & CSQ(iSalesNo)
            mySQL &= " AND OrderDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            mySQL &= " AND Not OrderNo IN (SELECT OrderNo From IRDetail)"

            ' The sales filter is added only when the branch filter call returns True; the third
            ' argument is the alias placed before the filtered column.
            If Filter_Security_Branch(mySQL, False, "") = True Then
                Filter_Security_Sales(mySQL, False, "")
            End If

            mySQL &= " ORDER BY OrderDate,OrderNo"
            Fill_DataSet(dsData, "OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document_OB_For_IR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Lists inspection report headers in a date range with the salesperson name. Results go into
    ''' the same "OrderHeader" table name as the method above, so whichever runs last replaces its
    ''' rows.
    ''' </summary>
    Friend Function Lookup_Document_IR(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String) As DataSet
        Try
            dsData.Tables("OrderHeader").Clear()
        Catch ex As Exception
        End Try
        Try
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC" : mySQL = " SELECT concat(substring(IRDate,9,2) ,'/' , substring(IRDate,6,2) ,'/', substring(IRDate,1,4)) AS DateDisplay"
                Case Else
                    mySQL = " SELECT CONVERT(VARCHAR(10), CAST(IRDate AS DATETIME), 103) As DateDisplay"
            End Select
            mySQL &= " , IRNo,IRDate,H.SalesNo,IRStatus,SalesName"
            mySQL &= " FROM IRHeader H INNER JOIN Sales S ON H.SalesNo = S.SalesNo"

            mySQL &= " WHERE IRDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate)

            ' The "S." alias points the branch filter at the joined Sales table, since IRHeader is
            ' aliased H.
            If Filter_Security_Branch(mySQL, False, "S.") = True Then
                Filter_Security_Sales(mySQL, False, "")
            End If

            mySQL &= " ORDER BY IRDate,IRNo"
            Fill_DataSet(dsData, "OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document_OB_For_IR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function
#End Region

#Region "Lookup Document"
    ''' <summary>
    ''' Lists transaction headers of the given types in a date range, with the customer name. The
    ''' left join keeps documents with no matching customer, which then have a null custname.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal iStrTransacType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal xDisplaySales As Boolean) As DataSet
        Try
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC" : mySQL = " SELECT concat(substring(h.DocDate,9,2) ,'/' , substring(h.DocDate,6,2) ,'/', substring(h.DocDate,1,4)) AS DateDisplay"
                Case Else
                    mySQL = " SELECT CONVERT(VARCHAR(10), CAST(h.DocDate AS DATETIME), 103) As DateDisplay"
            End Select
            mySQL &= " ,h.DocNo,h.RefNo,h.FromVanNo,h.VanNo,h.DocStatus,h.UpdateStk ,h.Approved,h.TransacType ,h.BranchCode,h.SalesNo,h.Note,h.DirectShip ,c.custname"

            mySQL &= " FROM Transac_Header h left join customer c on h.custno=c.custno WHERE h.DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            mySQL &= " AND h.TransacType IN (" & QuoteInList(iStrTransacType) & ")"
            ' This is an exact string match, so the Flag1 = 'PC' condition applies only when the
            ' list is a single quoted '3' or '4', not when either appears in a longer list.
            If iStrTransacType = "'3'" Or iStrTransacType = "'4'" Then
                mySQL &= " AND h.Flag1='PC'"
            End If

            If Filter_Security_Branch(mySQL, False, "h.") = True Then
                ' When xDisplaySales is False the sales filter is skipped, but the branch filter
                ' is still added.
                If xDisplaySales = True Then
                    Filter_Security_Sales(mySQL, False, "h.")
                End If
            End If

            mySQL &= " ORDER BY h.DocDate,h.DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Overload that filters on an explicit branch and salesperson instead of the security filters,
    ''' and returns fewer columns and no customer name.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal iStrTransacType As String, ByVal iBranchCode As String, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC" : mySQL = " SELECT concat(substring(DocDate,9,2) ,'/' , substring(DocDate,6,2) ,'/', substring(DocDate,1,4)) AS DateDisplay"
                Case Else
                    mySQL = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay"
            End Select
            mySQL &= " ,DocNo,RefNo,VanNo,DocStatus,UpdateStk ,Approved,TransacType"
            mySQL &= " FROM Transac_Header"
            mySQL &= " WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            mySQL &= " AND TransacType IN (" & QuoteInList(iStrTransacType) & ")"
            mySQL &= " AND BranchCode = " & CSQ(iBranchCode)
            mySQL &= " AND SalesNo = " & CSQ(iSalesNo)
            mySQL &= " ORDER BY DocDate,DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same listing as above, narrowed by iUpdateStock to documents whose stock was posted
    ''' (UpdateStk = 1) or not yet posted (0).
    ''' </summary>
    Friend Function Lookup_Document_UpdateStk(ByRef dsData As DataSet, ByVal iStrTransacType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iUpdateStock As Boolean) As DataSet
        Try
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC" : mySQL = " SELECT concat(substring(DocDate,9,2) ,'/' , substring(DocDate,6,2) ,'/', substring(DocDate,1,4)) AS DateDisplay"
                Case Else
                    mySQL = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay"
            End Select
            mySQL &= " ,DocNo,RefNo,VanNo,DocStatus,UpdateStk ,Approved,TransacType ,BranchCode,SalesNo"
            mySQL &= " FROM Transac_Header WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            mySQL &= " AND TransacType IN (" & QuoteInList(iStrTransacType) & ")"
            If iUpdateStock = True Then
                mySQL &= " AND UpdateStk = 1"
            Else
                mySQL &= " AND UpdateStk = 0"
            End If

            If Filter_Security_Branch(mySQL, False, "") = True Then
                Filter_Security_Sales(mySQL, False, "")
            End If

            mySQL &= " ORDER BY DocDate,DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document_UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function
#End Region

#Region "Lookup Return Item"
    ''' <summary>
    ''' Finds posted, not-cancelled type '3' document lines for one customer and item whose quantity
    ''' covers the requested return quantity. The newest come first. It returns True whenever the
    ''' query runs, even if no rows come back.
    ''' </summary>
    Friend Function Lookup_Invoice_Item_for_CN(ByRef dsData As DataSet, ByVal xCustNo As String, ByVal xItemCode As String, ByVal xQty As Integer, ByVal xIsFree As Boolean) As Boolean
        Try
            mySQL = " select h.docno,h.docdate,h.salesno "
            mySQL &= ",d.itemcode,d.qty "
            ' Net line value after the five discount columns, rounded to four decimals.
            mySQL &= ",round( (d.netamount-d.avgcustdisc-d.avgshoptypedisc-d.avgdiscper-d.avgdiscbaht) , 4) as netamount "
            ' Whole packs plus unit name: qty 25 with unitfactor 12 gives 25/12 = 2.083, cast to
            ' 2, shown as "2 " followed by the unit name.
            mySQL &= ",concat(cast((d.qty / d.unitfactor) as SIGNED), ' ', u.unitname) as qtycs "
            ' Per-unit return price: net 100 minus discounts of 10 gives 90; over qty 7 that is
            ' 12.857142..., rounded to 12.8571.
            mySQL &= ",round( ( round( (d.netamount-d.avgcustdisc-d.avgshoptypedisc-d.avgdiscper-d.avgdiscbaht) , 4) / d.qty) , 4) as returnprice "
            mySQL &= "from transac_detail d inner join transac_header h on d.docno = h.docno And d.transactype = h.transactype inner join unit u on d.unitcode = u.unitcode "
            ' These conditions sit in the ON clause of an inner join, so they filter rows just as
            ' a WHERE clause would.
            mySQL &= "and h.transactype = '3' and h.updatestk = true and h.docstatus <> 'C' "
            mySQL &= "and h.custno = " & CSQ(xCustNo) & " and d.itemcode = " & CSQ(xItemCode) & " and d.qty >= " & xQty
            ' Free and charged lines are kept apart, so a return is priced only against lines of
            ' the same kind.
            If xIsFree = True Then
                mySQL &= " and d.isfree = true"
            Else
                mySQL &= " and d.isfree = false"
            End If
            If Filter_Security_Branch(mySQL, False, "") = True Then
                Filter_Security_Sales(mySQL, False, "")
            End If
            mySQL &= " order by h.docdate desc, h.docno desc"
            Fill_DataSet(dsData, "Invoice_Item")
            HasRecord = True
        Catch ex As Exception
            HasRecord = False
            MessageBox.Show(ex.Message, "Lookup_Invoice_Item_for_CN", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return HasRecord
    End Function

    ''' <summary>
    ''' Computes the same per-unit return price as above for one named document. LIMIT 1 keeps the
    ''' scalar to a single row when several lines match.
    ''' </summary>
    Friend Function Get_ReturnPrice_for_CN(ByRef ReturnPrice As Double, ByVal xInvoiceNo As String, ByVal xCustNo As String, ByVal xItemCode As String, ByVal xQty As Integer, ByVal xIsFree As Boolean) As Boolean
        Try
            mySQL = " select round( ( round( (d.netamount-d.avgcustdisc-d.avgshoptypedisc-d.avgdiscper-d.avgdiscbaht) , 4) / d.qty) , 4) as returnprice "
            mySQL &= "from transac_detail d inner join transac_header h on d.docno = h.docno And d.transactype = h.transactype inner join unit u on d.unitcode = u.unitcode "
            mySQL &= "and h.transactype = '3' and h.updatestk = true and h.docstatus <> 'C' "
            mySQL &= "and h.docno = " & CSQ(xInvoiceNo) & " and h.custno = " & CSQ(xCustNo) & " and d.itemcode = " & CSQ(xItemCode) & " and d.qty >= " & xQty
            If xIsFree = True Then
                mySQL &= " and d.isfree = true"
            Else
                mySQL &= " and d.isfree = false"
            End If
            mySQL &= " order by d.itemcode"
            mySQL &= " limit 1"
            ' CV.Double converts the scalar result to a Double before it goes into the ByRef
            ' parameter.
            ReturnPrice = CV.Double(Execute_Scalar_Double)
            HasRecord = True
        Catch ex As Exception
            HasRecord = False
            MessageBox.Show(ex.Message, "Get_ReturnPrice_for_CN", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return HasRecord
    End Function
#End Region

#Region "Approved / Get Approved"
    ''' <summary>
    ''' Marks a document approved and stamps the approval and modified dates with GETDATE(). The
    ''' Approved = 0 condition makes this a one-time change: a second call updates no row, returns
    ''' False and writes no log.
    ''' </summary>
    Friend Function Approved_Document(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean
        Try
            mySQL = " UPDATE Transac_Header SET Approved = 1 ,ApprovedDate = GETDATE() ,Document_Modified = GETDATE()"
            mySQL &= " WHERE DocNo = " & CSQ(iDocNo)
            mySQL &= " And TransacType = " & CSQ(iTransacType)
            mySQL &= " And Approved = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                HasRecord = True
                ' The log gets the executed statement text only after a real change.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 1)
            Else
                HasRecord = False
            End If
        Catch ex As Exception
            HasRecord = False
            MessageBox.Show(ex.Message, "Approved_Document", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return HasRecord
    End Function

    ''' <summary>
    ''' Returns True when the document's Approved value, read through CV.Bit, is above zero. Errors
    ''' are swallowed and give False with no message.
    ''' </summary>
    Friend Function Get_Approved(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean
        Try
            mySQL = " SELECT Approved FROM Transac_Header WHERE DocNo = " & CSQ(iDocNo) & " And TransacType =" & CSQ(iTransacType)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                HasRecord = True
            Else
                HasRecord = False
            End If
        Catch ex As Exception
            HasRecord = False
        End Try
        Return HasRecord
    End Function

    ''' <summary>
    ''' Matches on DocNo alone, so if the number exists under several transaction types, the scalar
    ''' comes from whichever row the database returns first.
    ''' </summary>
    Friend Function Get_Approved(ByVal iDocNo As String) As Boolean
        Try
            mySQL = " SELECT Approved FROM Transac_Header WHERE DocNo = " & CSQ(iDocNo)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                HasRecord = True
            Else
                HasRecord = False
            End If
        Catch ex As Exception
            HasRecord = False
        End Try
        Return HasRecord
    End Function

    ''' <summary>
    ''' Treats IRStatus as a bit flag through CV.Bit, so True means a status above zero after
    ''' conversion.
    ''' </summary>
    Friend Function Get_Approved_IR(ByVal iDocNo As String) As Boolean
        Try
            mySQL = " SELECT IRStatus FROM IRHeader WHERE IRNo = " & CSQ(iDocNo)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                HasRecord = True
            Else
                HasRecord = False
            End If
        Catch ex As Exception
            HasRecord = False
        End Try
        Return HasRecord
    End Function
#End Region

    ''' <summary>
    ''' Each getter in this group returns an empty string when the query throws, so callers cannot
    ''' tell a failure from a missing value.
    ''' </summary>
    Friend Function Get_CompanyID(ByVal iSalesNo As String) As String
        Dim companyID As String = ""
        Try
            mySQL = " SELECT CompanyID FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            companyID = Execute_Scalar_String()
        Catch ex As Exception
            companyID = ""
        End Try
        Return companyID
    End Function

    Friend Function Get_BranchCode(ByVal iSalesNo As String) As String
        Dim branchCode As String = ""
        Try
            mySQL = " SELECT BranchCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            branchCode = Execute_Scalar_String()
        Catch ex As Exception
            branchCode = ""
        End Try
        Return branchCode
    End Function

    Friend Function Get_BranchCode_ByVan(ByVal iVanNo As String) As String
        Dim branchCode As String = ""
        Try
            mySQL = " SELECT BranchCode FROM Van WHERE VanNo = " & CSQ(iVanNo)
            branchCode = Execute_Scalar_String()
        Catch ex As Exception
            branchCode = ""
        End Try
        Return branchCode
    End Function

    ''' <summary>
    ''' No WHERE or ORDER BY, so this returns the CompanyID of whichever Company row the database
    ''' yields first.
    ''' </summary>
    Friend Function Get_CompanyID() As String
        Dim companyID As String = ""
        Try
            mySQL = " SELECT CompanyID FROM Company"
            companyID = Execute_Scalar_String()
        Catch ex As Exception
            companyID = ""
        End Try
        Return companyID
    End Function

    Friend Function Get_BranchCode() As String
        Dim branchCode As String = ""
        Try
            mySQL = " SELECT BranchCode FROM Branch"
            branchCode = Execute_Scalar_String()
        Catch ex As Exception
            branchCode = ""
        End Try
        Return branchCode
    End Function

    Friend Function Get_SupplierCode() As String
        Dim supplierCode As String = ""
        Try
            mySQL = " SELECT SuppCode FROM Supplier"
            supplierCode = Execute_Scalar_String()
        Catch ex As Exception
            supplierCode = ""
        End Try
        Return supplierCode
    End Function

    ''' <summary>
    ''' Returns a WHCode only when the van is flagged as a warehouse, so a normal van yields
    ''' whatever the scalar helper gives for no rows.
    ''' </summary>
    Friend Function Get_WHCode(ByVal xVanNo As String) As String
        Dim whCode As String = ""
        Try
            mySQL = " SELECT WHCode FROM Van WHERE IsWarehouse = 1 And VanNo = " & CSQ(xVanNo)
            whCode = Execute_Scalar_String()
        Catch ex As Exception
            whCode = ""
        End Try
        Return whCode
    End Function

    Friend Function Get_SalesNo(ByVal iVanNo As String) As String
        Dim salesNo As String = ""
        Try
            mySQL = " SELECT SalesNo FROM Sales WHERE VanNo = " & CSQ(iVanNo)
            salesNo = Execute_Scalar_String()
        Catch ex As Exception
            salesNo = ""
        End Try
        Return salesNo
    End Function

    ''' <summary>
    ''' Returns the VanNo, not a WHCode, of the warehouse van that sorts first.
    ''' </summary>
    Friend Function Get_First_WHCode() As String
        Dim vanNo As String = ""
        Try
            mySQL = " SELECT VanNo FROM Van WHERE IsWarehouse = 1 ORDER BY VanNo LIMIT 1"
            vanNo = Execute_Scalar_String()
        Catch ex As Exception
            vanNo = ""
        End Try
        Return vanNo
    End Function

    ''' <summary>
    ''' Reads the newest header, by highest DocNo, whose RefInvNo matches. Values are read only for
    ''' an ODBC connection; with any other connection type the ByRef outputs stay as passed, yet the
    ''' method still returns True.
    ''' </summary>
    Friend Function Get_Header_by_RefNo(ByRef DocNo As String, ByRef VanNo As String, ByRef VATRate As Double, ByVal xRefNo As String) As Boolean
        Try
            mySQL = " SELECT * FROM Transac_Header WHERE RefInvNo = " & CSQ(xRefNo) & " ORDER BY DocNo DESC LIMIT 1"
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        DocNo = CV.String(Odbc_Dr.Item("DocNo"))
                        VanNo = CV.String(Odbc_Dr.Item("VanNo"))
                        ' VATRate is filled from the CreditBalance column.
                        VATRate = CV.Double(Odbc_Dr.Item("CreditBalance"))
                    Else
                        DocNo = ""
                        VanNo = ""
                        VATRate = 0
                    End If
                    Odbc_Dr.Close()
            End Select
            HasRecord = True
        Catch ex As Exception
            HasRecord = False
        End Try
        Return HasRecord
    End Function

    ''' <summary>
    ''' Returns the highest DocNo of type '5' that begins with the given prefix, compared as
    ''' strings; for example, with prefix "ADJ" both "ADJ0002" and "ADJ0010" match and "ADJ0010" is
    ''' returned. It returns an empty string on error.
    ''' </summary>
    Public Function GetMaxDoc_Adjust(ByVal DocNo As String)
        Dim MaxDoc As String = ""
        Try
            mySQL = "select max(DocNo) from Transac_Header WHERE TransacType ='5' and DocNo like " & CSQ(DocNo & "%")
            MaxDoc = CV.String(Execute_Scalar_String)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetMaxDoc_Adjust")
            MaxDoc = ""
        End Try
        Return MaxDoc
    End Function


    ''' <summary>
    ''' Lists items where a van's on-hand quantity differs from its stock-card balance for one
    ''' period, with DiffQty as on-hand minus balance. A van quantity of 10 against a balance of 7
    ''' gives 3.
    ''' </summary>
    Public Function GetQtyDifferentStockOnhandAndStockCard(ByVal vanNo As String, Optional ByVal period As String = "2012/03") As DataTable
        Try
            Dim table As New DataTable


            mySQL = "select s.VanNo,sales.SalesNo,s.ItemCode,Item.ItemDesc,(s.onhandQty) as StockOnVanQty,m.balanceQty as StockCardQty"
            mySQL &= " , (s.onhandQty - m.balanceQty ) as DiffQty "
            mySQL &= " from stockOnvan s right join monthlystkBal m ON s.VanNo = m.VanNo and s.ItemCode = m.ItemCode "
            mySQL &= " inner join Item On s.ItemCode = Item.ItemCode left Join Sales ON s.VanNo = Sales.VanNo"
            ' The period is compared as text, so it must match the stored format, such as the
            ' "yyyy/mm" shape of the default.
            mySQL &= " where m.Period =" & CSQ(period)
            mySQL &= " and s.onhandQty <> m.balanceQty and  "
            ' vanNo may hold several vans as one list string, which QuoteInList turns into the IN
            ' list.
            mySQL &= " s.VanNo IN (" & QuoteInList(vanNo) & ")"
            mySQL &= " order by s.vanno,s.itemcode"
            ' On an exception the message is shown and the function falls through without a
            ' Return, so it yields Nothing.
            Fill_DataTable(table, "DifferentStock")

            Return table

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetQtyDifferentStockOnhandAndStockCard")
        End Try
    End Function


#Region "End Period"
    ''' <summary>
    ''' Lists the distinct yyyy-mm periods, taken from the first seven characters of DocDate, that
    ''' still hold documents not cancelled or in status N and not yet closed by end of period.
    ''' </summary>
    Friend Function Select_EndPeriod(ByRef dsData As DataSet) As DataSet
        Try
            mySQL = " SELECT DISTINCT LEFT(DocDate,7) AS Period FROM Transac_Header"
            mySQL &= " WHERE DocStatus Not In ('C','N') AND EndPeriod = 0"
            mySQL &= " ORDER BY Period"
            Fill_DataSet(dsData, "Period")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function

    Friend Function Select_EndPeriod(ByRef dsData As DataSet, ByVal iCurrentPeriod As String) As DataSet
        Try
            mySQL = " SELECT DISTINCT LEFT(DocDate,7) AS Period FROM Transac_Header"
            ' AND binds tighter than OR, so this returns the open periods above plus the current
            ' period regardless of its status or closing flag.
            mySQL &= " WHERE DocStatus NOT IN ('C','N') AND EndPeriod = 0 OR LEFT(DocDate,7) = " & CSQ(iCurrentPeriod)
            mySQL &= " ORDER BY LEFT(DocDate,7)"
            Fill_DataSet(dsData, "Period")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return dsData
    End Function
#End Region

    ''' <summary>
    ''' Reads full header rows for the listed transaction types. When iModifiedOnly is set, only
    ''' rows whose Export is 0 or null are kept. It returns Nothing after showing the error, unlike
    ''' the lookups above, which return the DataSet.
    ''' </summary>
    Friend Function Select_TransacHeader(ByRef dsData As DataSet, ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            mySQL = " SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            mySQL &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            mySQL &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            mySQL &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            mySQL &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            mySQL &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            mySQL &= ", TotalCoupon"
            mySQL &= " FROM Transac_Header"
            mySQL &= " WHERE TransacType IN (" & QuoteInList(iDocType) & ")"
            If iModifiedOnly Then mySQL &= " AND (Export = 0 Or Export IS NULL)"
            mySQL &= " ORDER BY DocNo"
            Fill_DataSet(dsData, "TransacHeader")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

End Class
