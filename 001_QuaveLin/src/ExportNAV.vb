' Turns sales, return, transfer and receipt rows into comma-separated interface files. Each Friend
' export fills a DataSet through a Transac query for the given dates and xINSalesNo value. It then
' moves the caller's progress bar one step per row, builds the whole CSV text in memory, and
' writes it in one go to a timestamped file under the shared InterfacePath. Private lookups map
' supplier numbers, item codes and flags to the fixed location, bin, account and cost-centre codes
' that the columns need. InterfacePath must be set before any export runs, and each export reports
' failure with a message box and a False return.
Imports QuaveLin.Transac

Public Class ExportNAV

    ''' <summary>
    ''' Folder the exports write into. While it stays empty, Path.Combine yields just the file name,
    ''' so files land in the process's current directory.
    ''' </summary>
    Private Shared _InterfacePath As String = ""
    ''' <summary>
    ''' Shared outcome of the most recent export. Each export overwrites it on completion or
    ''' failure, but the early return for an empty result set leaves it untouched.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Write-only, so callers set the target folder once before running any export. Nothing checks
    ''' that the folder exists; a missing folder surfaces as an exception in the export's Catch.
    ''' </summary>
    Friend Shared WriteOnly Property InterfacePath() As String
        Set(ByVal Value As String)
            _InterfacePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Exports sales lines. It returns True with no file when the query yields no rows, True after
    ''' writing the file, and False after showing the error on any exception, including a missing
    ''' SalesTransaction table.
    ''' </summary>
    Friend Shared Function Sales_Transaction(ByRef _progress As ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xINSalesNo As String) As Boolean

        Dim F As New Transac
        Dim Dst As DataSet
        Dim Sql As System.Text.StringBuilder = New System.Text.StringBuilder("")
        Dim c As Char = ","

        Try

            Dst = New DataSet
            ' The query call must create a table named SalesTransaction in Dst, because every
            ' later step reads it by that name.
            F.NAV_Select_SalesTransaction(Dst, xFromDate, xToDate, xINSalesNo)

            ' Maximum equals the row count, so the one-step-per-row increments below end exactly
            ' at full.
            _progress.Maximum = Dst.Tables("SalesTransaction").Rows.Count
            _progress.Value = 0

            If (Dst.Tables("SalesTransaction").Rows.Count = 0) Then
                Return True
            End If

            ' The header has thirteen columns, and each data row below must append its values in
            ' the same order. PromotionType carries the raw FreeBy value and GenBusPostingGroup
            ' its mapped group.
            With Sql
                'Header
                .Append("PostingDate")
                .Append(c & "DocumentNo")
                .Append(c & "SelltoCustomerNo")
                .Append(c & "ItemNo")
                .Append(c & "Quantity")
                .Append(c & "SalespersonCode")
                .Append(c & "Location")
                .Append(c & "Bin Code")
                .Append(c & "ResponsibilityCenter")
                .Append(c & "VanSalesFreeItem")
                .Append(c & "PromotionType")
                .Append(c & "GenBusPostingGroup")
                .Append(c & "CostcenterCode")
                .AppendLine()

                Dim NAVCode As String = ""

                'Data
                For Each DR As DataRow In Dst.Tables("SalesTransaction").Rows
                    NAVCode = CV.String(DR.Item("NAVCode"))

                    ' DocDate's text form depends on the column type and the current culture;
                    ' slashes are swapped for dashes, so a slash-separated date becomes
                    ' dash-separated.
                    .Append(DR.Item("DocDate").ToString.Replace("/", "-") & "")
                    .Append(c & DR.Item("DocNo").ToString)
                    .Append(c & DR.Item("CustNo").ToString)
                    .Append(c & NAVCode)
                    .Append(c & DR.Item("Qty").ToString)
                    .Append(c & DR.Item("SalesNo").ToString)
                    ' Location depends on supplier and item. For supplier 001, an item such as
                    ' PL-BL-001 yields the salesperson number, while any item not starting with F
                    ' or PL yields VTE.
                    .Append(c & get_Location("SALES", DR.Item("ItemCode").ToString, DR.Item("SupNo").ToString, DR.Item("SalesNo").ToString))
                    .Append(c & get_BinCode(DR.Item("ItemCode").ToString))
                    .Append(c & get_ResponsibilityCenter(DR.Item("SupNo").ToString))
                    .Append(c & get_VanSalesFreeItem(DR.Item("IsFree").ToString))
                    .Append(c & DR.Item("FreeBy").ToString)
                    .Append(c & get_Gen_Prod_PostingGroup(DR.Item("FreeBy").ToString))
                    .Append(c & get_CostcenterCode(DR.Item("SupNo").ToString))
                    .AppendLine()

                    ' DoEvents lets the window process pending messages, so the bar repaints while
                    ' this loop runs on the UI thread.
                    _progress.Value += 1
                    Application.DoEvents()

                Next
            End With

            'Export to CSV file
            Dim xCSVFile As String
            ' The file name has one-second resolution. Because the writer opens in append mode,
            ' two sales exports within the same second add to one file, the second with its own
            ' header.
            xCSVFile = "SALES_" & Now.ToString("ddMMyyyy_HHmmss") & ".csv"

            ' Encoding.Unicode writes UTF-16 text. The CSV is written only after every row was
            ' built, so an exception during the loop leaves no file behind.
            Using F1 As New System.IO.StreamWriter(IO.Path.Combine(_InterfacePath, xCSVFile), True, System.Text.Encoding.Unicode)
                F1.Write(Sql.ToString)
            End Using

            Result = True

        Catch ex As Exception
            Result = False
            MessageBox.Show("Error : " & ex.Message, "Sales_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function

    ''' <summary>
    ''' Returns the location code. For SALES with supplier 001 or 002, items starting with F or PL,
    ''' or TANK-CO2-001, give xSalesNo, and other items give VTE or CPS respectively; any other
    ''' supplier gives an empty string. RETURN always gives xSalesNo, and other types give an empty
    ''' string. Example: SALES, item X-10, supplier 002 gives CPS.
    ''' </summary>
    Private Shared Function get_Location(ByVal xType As String, ByVal xItemCode As String, ByVal xSupNo As String, ByVal xSalesNo As String) As String

        Dim ResultStr As String = ""

        Try

            If xType.Equals("SALES") Then
                '------------------ Sales -----------------
                If xSupNo.Trim().Equals("001") Then
                    ' Or evaluates all three tests. A Nothing item code throws, the empty Catch
                    ' swallows it, and the caller gets an empty string.
                    If xItemCode.Trim.StartsWith("F") Or xItemCode.Trim.StartsWith("PL") Or xItemCode.Trim.Equals("TANK-CO2-001") Then
                        ResultStr = xSalesNo
                    Else
                        ResultStr = "VTE"
                    End If
                ElseIf xSupNo.Trim().Equals("002") Then
                    If xItemCode.Trim.StartsWith("F") Or xItemCode.Trim.StartsWith("PL") Or xItemCode.Trim.Equals("TANK-CO2-001") Then
                        ResultStr = xSalesNo
                    Else
                        ResultStr = "CPS"
                    End If
                End If
            ElseIf xType.Equals("RETURN") Then
                '------------------ Return  -----------------
                ResultStr = xSalesNo
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Gives a blank bin for items starting with F and for the two exact codes. Everything else
    ''' gets BOT&amp;CRA, including other PL items that get_Location sends to the salesperson.
    ''' </summary>
    Private Shared Function get_BinCode(ByVal xItemCode As String) As String

        Dim ResultStr As String = ""

        Try

            If xItemCode.Trim().StartsWith("F") Or xItemCode.Trim().Equals("TANK-CO2-001") Or xItemCode.Trim().Equals("PL-BL-001") Then
                ResultStr = ""
            Else
                ResultStr = "BOT&CRA"
            End If

        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Only a trimmed 001 maps to VTE; any other supplier number, blank included, falls to CPS.
    ''' </summary>
    Private Shared Function get_ResponsibilityCenter(ByVal xSupNo As String) As String

        Dim ResultStr As String = ""

        Try

            ' xSupNo : "001" = Vientiane Van Sales , "002" = CPS Van Sales 
            If xSupNo.Trim().Equals("001") Then
                ResultStr = "VTE"
            Else
                ResultStr = "CPS"
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Matching is exact and untrimmed: 1, True, true or TRUE give Yes. A Boolean column's True
    ''' qualifies, but " 1" or "yes" leaves the column blank.
    ''' </summary>
    Private Shared Function get_VanSalesFreeItem(ByVal xIsFree As String) As String

        Dim ResultStr As String = ""

        Try

            If xIsFree.Equals("1") Or xIsFree.Equals("True") Or xIsFree.Equals("true") Or xIsFree.Equals("TRUE") Then
                ResultStr = "Yes"
            Else
                ResultStr = ""
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Maps the trimmed FreeBy value: blank gives NATIONAL, exactly TRADE gives TRADEOFFER, and
    ''' anything else, lower-case trade included, gives PROMOTION.
    ''' </summary>
    Private Shared Function get_Gen_Prod_PostingGroup(ByVal xFreeBy As String) As String

        Dim ResultStr As String = ""

        Try

            If xFreeBy.Trim Is Nothing Or xFreeBy.Trim.Equals("") Then
                ResultStr = "NATIONAL"
            ElseIf xFreeBy.Trim.Equals("TRADE") Then
                ResultStr = "TRADEOFFER"
            Else
                ResultStr = "PROMOTION"
            End If

        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Uses the same split as get_ResponsibilityCenter: a trimmed 001 gives LABR4330510, and
    ''' everything else gives LABR4330520. Both sales and receipt rows use it.
    ''' </summary>
    Private Shared Function get_CostcenterCode(ByVal xSupNo As String) As String

        Dim ResultStr As String = ""

        Try

            ' xSupNo : "001" = Vientiane Van Sales , "002" = CPS Van Sales 
            If xSupNo.Trim().Equals("001") Then
                ResultStr = "LABR4330510"
            Else
                ResultStr = "LABR4330520"
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Exports return lines from the ReturnTransaction table, with the same empty-result, success
    ''' and failure outcomes as Sales_Transaction.
    ''' </summary>
    Friend Shared Function Return_Transaction(ByRef _progress As ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xINSalesNo As String) As Boolean

        Dim F As New Transac
        Dim Dst As DataSet
        Dim Sql As System.Text.StringBuilder = New System.Text.StringBuilder("")
        Dim c As Char = ","

        Try

            Dst = New DataSet
            F.NAV_Select_ReturnTransaction(Dst, xFromDate, xToDate, xINSalesNo)

            _progress.Maximum = Dst.Tables("ReturnTransaction").Rows.Count
            _progress.Value = 0

            If (Dst.Tables("ReturnTransaction").Rows.Count = 0) Then
                Return True
            End If

            ' Column order differs from the sales file: Location comes before SalespersonCode, and
            ' there is no bin, free-item or cost-centre column.
            With Sql
                'Header
                .Append("PostingDate")
                .Append(c & "DocumentNo")
                .Append(c & "SelltoCustomerNo")
                .Append(c & "ItemNo")
                .Append(c & "Quantity")
                .Append(c & "Location")
                .Append(c & "SalespersonCode")
                .Append(c & "ResponsibilityCenter")
                .Append(c & "ShipAgent")
                .Append(c & "ShipAgentService")
                .Append(c & "DMS Truck No.")
                .Append(c & "DMS Remark")
                .AppendLine()

                Dim NAVCode As String = ""


                'Data
                For Each DR As DataRow In Dst.Tables("ReturnTransaction").Rows
                    NAVCode = CV.String(DR.Item("NAVCode"))

                    .Append(DR.Item("DocDate").ToString.Replace("/", "-") & "")
                    .Append(c & DR.Item("DocNo").ToString)
                    .Append(c & DR.Item("CustNo").ToString)
                    .Append(c & NAVCode)
                    ' Quantity is negated with late-bound arithmetic, so a stored 5 is exported as
                    ' -5.
                    .Append(c & DR.Item("Qty") * (-1))
                    ' With type RETURN, get_Location returns the salesperson number, so Location,
                    ' SalespersonCode and DMS Truck No. carry the same value.
                    .Append(c & get_Location("RETURN", DR.Item("ItemCode").ToString, DR.Item("SupNo").ToString, DR.Item("SalesNo").ToString))
                    .Append(c & DR.Item("SalesNo").ToString)
                    .Append(c & get_ResponsibilityCenter(DR.Item("SupNo").ToString))
                    ' ShipAgent, ShipAgentService and DMS Remark are constants on every return
                    ' row.
                    .Append(c & "SA01")
                    .Append(c & "SAS01")
                    .Append(c & DR.Item("SalesNo").ToString)
                    .Append(c & "VanSales")
                    .AppendLine()

                    _progress.Value += 1
                    Application.DoEvents()
                Next
            End With

            'Export to CSV file
            Dim xCSVFile As String
            xCSVFile = "RETURN_" & Now.ToString("ddMMyyyy_HHmmss") & ".csv"

            Using F1 As New System.IO.StreamWriter(IO.Path.Combine(_InterfacePath, xCSVFile), True, System.Text.Encoding.Unicode)
                F1.Write(Sql.ToString)
            End Using

            Result = True

        Catch ex As Exception
            Result = False
            MessageBox.Show("Error : " & ex.Message, "Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function

    ''' <summary>
    ''' Exports transfer lines from the TransferTransaction table. Its outcomes on an empty result,
    ''' on success and on failure match the other exports.
    ''' </summary>
    Friend Shared Function Transfer_Transaction(ByRef _progress As ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xINSalesNo As String) As Boolean

        Dim F As New Transac
        Dim Dst As DataSet
        Dim Sql As System.Text.StringBuilder = New System.Text.StringBuilder("")
        Dim c As Char = ","

        Try

            Dst = New DataSet
            F.NAV_Select_TransferTransaction(Dst, xFromDate, xToDate, xINSalesNo)

            _progress.Maximum = Dst.Tables("TransferTransaction").Rows.Count
            _progress.Value = 0

            If (Dst.Tables("TransferTransaction").Rows.Count = 0) Then
                Return True
            End If

            With Sql
                'Header
                .Append("No.")                              'DocNo
                .Append(c & "Posting Date")                 'ShipDate
                .Append(c & "Transfer-from Code")
                .Append(c & "Transfer-to Code")
                .Append(c & "Item No.")                     'NAVCode
                .Append(c & "Quantity")
                .Append(c & "ResponsibilityCenter")
                .AppendLine()

                Dim NAVCode As String = ""

                'Data
                For Each DR As DataRow In Dst.Tables("TransferTransaction").Rows
                    NAVCode = CV.String(DR.Item("NAVCode"))

                    .Append(DR.Item("DocNo").ToString & "")
                    Try
                        ' ShipDate is used when present. If it is empty, or the Catch fires
                        ' because it cannot be turned into a string, the posting date falls back
                        ' to DocDate.
                        If String.IsNullOrEmpty(DR.Item("ShipDate")) Then
                            .Append(c & DR.Item("DocDate").ToString.Replace("/", "-"))
                        Else
                            .Append(c & DR.Item("ShipDate").ToString.Replace("/", "-"))
                        End If
                    Catch ex As Exception
                        .Append(c & DR.Item("DocDate").ToString.Replace("/", "-"))
                    End Try
                    ' From and To are mirror images keyed on TransacType. Type 1 goes from the
                    ' supplier location to the salesperson, and type 2 goes from the salesperson
                    ' to the supplier location.
                    .Append(c & get_TransferFromCode(DR.Item("TransacType").ToString, DR.Item("SupNo").ToString, DR.Item("SalesNo").ToString))
                    .Append(c & get_TransferToCode(DR.Item("TransacType").ToString, DR.Item("SupNo").ToString, DR.Item("SalesNo").ToString))
                    .Append(c & NAVCode)
                    .Append(c & DR.Item("Qty").ToString)
                    .Append(c & get_ResponsibilityCenter(DR.Item("SupNo").ToString))
                    .AppendLine()

                    _progress.Value += 1
                    Application.DoEvents()
                Next
            End With

            'Export to CSV file
            Dim xCSVFile As String
            xCSVFile = "TRF_" & Now.ToString("ddMMyyyy_HHmmss") & ".csv"

            Using F1 As New System.IO.StreamWriter(IO.Path.Combine(_InterfacePath, xCSVFile), True, System.Text.Encoding.Unicode)
                F1.Write(Sql.ToString)
            End Using

            Result = True

        Catch ex As Exception
            Result = False
            MessageBox.Show("Error : " & ex.Message, "Transfer_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function

    ''' <summary>
    ''' A trimmed type 1 gives VTE for supplier 001 and CPS otherwise; every other type gives
    ''' xSalesNo. Example: type 1, supplier 002 gives CPS.
    ''' </summary>
    Private Shared Function get_TransferFromCode(ByVal xTransacType As String, ByVal xSupNo As String, ByVal xSalesNo As String) As String

        Dim ResultStr As String = ""

        Try

            If xTransacType.Trim.Equals("1") Then
                '------------------ Load In  -----------------
                ' xSupNo : "001" = Vientiane Van Sales , "002" = CPS Van Sales 
                If xSupNo.Trim().Equals("001") Then
                    ResultStr = "VTE"
                Else
                    ResultStr = "CPS"
                End If
            Else
                '------------------ Load Out  -----------------
                ResultStr = xSalesNo
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Counterpart of get_TransferFromCode, keyed on type 2. For any type other than 1 or 2, both
    ''' functions return xSalesNo, so such a row moves from and to the same code.
    ''' </summary>
    Private Shared Function get_TransferToCode(ByVal xTransacType As String, ByVal xSupNo As String, ByVal xSalesNo As String) As String

        Dim ResultStr As String = ""

        Try

            If xTransacType.Trim.Equals("2") Then
                '------------------ Load Out  -----------------
                ' xSupNo : "001" = Vientiane Van Sales , "002" = CPS Van Sales 
                If xSupNo.Trim().Equals("001") Then
                    ResultStr = "VTE"
                Else
                    ResultStr = "CPS"
                End If
            Else
                '------------------ Load In  -----------------
                ResultStr = xSalesNo
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

    ''' <summary>
    ''' Exports customer payments from the ReceiptTransaction table, with the same outcomes as the
    ''' other exports.
    ''' </summary>
    Friend Shared Function Receipt_Transaction(ByRef _progress As ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xINSalesNo As String) As Boolean

        Dim F As New Transac
        Dim Dst As DataSet
        Dim Sql As System.Text.StringBuilder = New System.Text.StringBuilder("")
        Dim c As Char = ","

        Try

            Dst = New DataSet
            F.NAV_Select_ReceiptTransaction(Dst, xFromDate, xToDate, xINSalesNo)

            _progress.Maximum = Dst.Tables("ReceiptTransaction").Rows.Count
            _progress.Value = 0

            If (Dst.Tables("ReceiptTransaction").Rows.Count = 0) Then
                Return True
            End If

            With Sql
                'Header
                .Append("Posting Date")
                .Append(c & "DocumentNo")
                .Append(c & "AccountNo")
                .Append(c & "Customer Name")
                .Append(c & "CurrencyCode")
                .Append(c & "Amount")
                .Append(c & "BalAccountNo")
                .Append(c & "SalespersonCode")
                .Append(c & "CostcenterCode")
                .AppendLine()

                'Data
                For Each DR As DataRow In Dst.Tables("ReceiptTransaction").Rows

                    ' Implicit conversion under late binding. A DBNull PaymentType throws and ends
                    ' the whole export through the outer Catch.
                    Dim PaymentType As String = DR.Item("PaymentType")

                    ' Only CQ and CA rows produce a line. Rows of any other payment type are
                    ' skipped but still advance the progress bar, so a run can write a header-only
                    ' file.
                    If PaymentType.Equals("CQ") Then
                        .Append(DR.Item("PaymentDate").ToString.Replace("/", "-") & "")
                        .Append(c & DR.Item("InvNo").ToString)
                        .Append(c & DR.Item("CustNo").ToString)
                        ' Customer name is the only quoted field. Embedded quotes are doubled, so
                        ' A "B" becomes "A ""B""", and commas inside the name stay in one column.
                        .Append(c & """" & DR.Item("CustName").ToString.Replace("""", """""") & """")
                        .Append(c & "")
                        ' The amount is negated, and the CurrencyCode column before it is always
                        ' empty.
                        .Append(c & DR.Item("PaymentAmt") * (-1))
                        .Append(c & get_BalAccountNo(DR.Item("SupNo").ToString, DR.Item("BankCode").ToString, DR.Item("BankName").ToString))
                        .Append(c & DR.Item("SalesNo").ToString)
                        .Append(c & get_CostcenterCode(DR.Item("SupNo").ToString))
                        .AppendLine()
                    End If

                    If PaymentType.Equals("CA") Then
                        .Append(DR.Item("PaymentDate").ToString.Replace("/", "-") & "")
                        .Append(c & DR.Item("InvNo").ToString)
                        .Append(c & DR.Item("CustNo").ToString)
                        .Append(c & """" & DR.Item("CustName").ToString.Replace("""", """""") & """")
                        .Append(c & "")
                        .Append(c & DR.Item("PaymentAmt") * (-1))
                        ' Cash rows pass an empty bank code, so get_BalAccountNo picks the
                        ' supplier's cash account.
                        .Append(c & get_BalAccountNo(DR.Item("SupNo").ToString, "", ""))
                        .Append(c & DR.Item("SalesNo").ToString)
                        .Append(c & get_CostcenterCode(DR.Item("SupNo").ToString))
                        .AppendLine()
                    End If

                    _progress.Value += 1
                    Application.DoEvents()
                Next
            End With

            'Export to CSV file
            Dim xCSVFile As String
            xCSVFile = "RECEIPT_" & Now.ToString("ddMMyyyy_HHmmss") & ".csv"

            Using F1 As New System.IO.StreamWriter(IO.Path.Combine(_InterfacePath, xCSVFile), True, System.Text.Encoding.Unicode)
                F1.Write(Sql.ToString)
            End Using

            Result = True

        Catch ex As Exception
            Result = False
            MessageBox.Show("Error : " & ex.Message, "Receipt_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function

    ''' <summary>
    ''' A blank trimmed bank code selects the cash account: CASH-SALE-VTE-KIP for supplier 001 and
    ''' CASH-SALE-CPS-KIP for any other. Otherwise the bank name itself is the balancing account.
    ''' Example: supplier 002 with a CA row gives CASH-SALE-CPS-KIP.
    ''' </summary>
    Private Shared Function get_BalAccountNo(ByVal xSupNo As String, ByVal xBankCode As String, ByVal xBankName As String) As String

        Dim ResultStr As String = ""

        Try

            ' xSupNo : "001" = Vientiane Van Sales , "002" = CPS Van Sales 
            If xSupNo.Trim().Equals("001") Then
                If xBankCode.Trim.Equals("") Then
                    ResultStr = "CASH-SALE-VTE-KIP"
                Else
                    ResultStr = xBankName
                End If
            Else
                If xBankCode.Trim.Equals("") Then
                    ResultStr = "CASH-SALE-CPS-KIP"
                Else
                    ResultStr = xBankName
                End If
            End If


        Catch ex As Exception

        End Try

        Return ResultStr

    End Function

End Class
