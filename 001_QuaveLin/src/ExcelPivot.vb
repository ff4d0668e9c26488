' Turns query results from Transac into worksheets of a GemBox ExcelFile that the caller owns: one
' sheet of sales transaction lines, one of distributor stock balances and one of customer stock
' counts. Each Friend Shared function runs the same steps. It builds its cell styles, asks one
' Transac method to fill a DataSet, and stops if the named table is empty. It then sizes the
' caller's ProgressBar to the row count, adds a fixed-name worksheet, writes a bold header row and
' writes one row per DataRow while calling Application.DoEvents. The result is True only when rows
' existed and all were written; empty results and exceptions leave the default False.
Imports GemBox.Spreadsheet
Imports System.Data.OleDb

Public Class ExcelPivot
    Friend Const ExcelLicense = "YOUR-GEMBOX-LICENSE-KEY"

    ''' <summary>
    ''' Builds the "Transaction" sheet, one row per DataRow. The date strings and xArrDB go
    ''' unchanged to Transac.Select_Transaction, which must fill a table named "Transaction".
    ''' </summary>
    Friend Shared Function Sales_Transaction(ByRef ExcelFile As ExcelFile, ByRef iProgress As ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xArrDB() As String) As Boolean
        Dim row As Integer = 0
        Dim col As Integer = 0
        Dim BoldStyle As CellStyle
        Dim cellStyle_NumberFormat As CellStyle
        Dim cellStyle_NumberFormat_del_pointQty As CellStyle
        Dim PriceStyle As CellStyle
        Dim di As New DataSet


        Try

            cellStyle_NumberFormat = New CellStyle
            ' Four-decimal money format with thousands separators, so 1234.5 shows as 1,234.5000.
            cellStyle_NumberFormat.NumberFormat = "#,##0.0000"



            cellStyle_NumberFormat_del_pointQty = New CellStyle
            ' Whole-number quantity format, so 1234 shows as 1,234.
            cellStyle_NumberFormat_del_pointQty.NumberFormat = "#,##0"


            BoldStyle = New CellStyle
            BoldStyle.Font.Weight = ExcelFont.BoldWeight
            PriceStyle = New CellStyle
            ' Despite its name, this style is a day/month/year date format and is only applied to
            ' date columns.
            PriceStyle.NumberFormat = "dd/mm/yyyy"


            Dim tr As New Transac
            tr.Select_Transaction(di, xFromDate, xToDate, xArrDB)


            ' Exit Try skips creating the worksheet and leaves the function result False, so the
            ' caller cannot tell "no rows" apart from a caught error except by the message box.
            If di.Tables("Transaction").Rows.Count = 0 Then Exit Try

            ' Maximum equals the row count, so the one increment per row in the loop ends exactly
            ' at Maximum and never goes past it.
            iProgress.Maximum = di.Tables("Transaction").Rows.Count
            iProgress.Minimum = 0
            iProgress.Value = 0


            ' The sheet name is fixed, and the header goes in row 0, so data rows start at row 1.
            Dim ws As ExcelWorksheet = ExcelFile.Worksheets.Add("Transaction")
            ws.PrintOptions.Portrait = False
            row = 0 : col = 0



            ' Thirty header cells follow in column order. The data loop below must write exactly
            ' the same number of cells in the same order, or every later column shifts.
            ws.Cells(row, col).Value = "Transaction Type"
            col += 1
            ws.Cells(row, col).Value = "Distributor Code"
            col += 1
            ws.Cells(row, col).Value = "Distributor Name"
            col += 1
            ws.Cells(row, col).Value = "Product Code"
            col += 1
            ws.Cells(row, col).Value = "Product Name"
            col += 1
            ws.Cells(row, col).Value = "Salesperson Code"
            col += 1
            ws.Cells(row, col).Value = "Salesperson Name"
            col += 1
            ws.Cells(row, col).Value = "Van No."
            col += 1
            ws.Cells(row, col).Value = "Customer Code"
            col += 1
            ws.Cells(row, col).Value = "Customer Name"
            col += 1
            ws.Cells(row, col).Value = "Customer Address1"
            col += 1
            ws.Cells(row, col).Value = "Customer Address2"
            col += 1
            ws.Cells(row, col).Value = "Customer Address3"
            col += 1
            ws.Cells(row, col).Value = "Customer Address4"
            col += 1
            ws.Cells(row, col).Value = "Customer Zipcode"
            col += 1
            ws.Cells(row, col).Value = "Customer Type"
            col += 1
            ws.Cells(row, col).Value = "ShopType"
            col += 1
            ws.Cells(row, col).Value = "Payment Type"
            col += 1
            ws.Cells(row, col).Value = "Document No."
            col += 1
            ws.Cells(row, col).Value = "Document Date"
            col += 1
            ws.Cells(row, col).Value = "QTY"
            col += 1
            ws.Cells(row, col).Value = "Unit"
            col += 1
            ws.Cells(row, col).Value = "Amount"
            col += 1
            ws.Cells(row, col).Value = "Discount"
            col += 1
            ws.Cells(row, col).Value = "Net_After_Discount"
            col += 1
            ws.Cells(row, col).Value = "Free_QTY"
            col += 1
            ws.Cells(row, col).Value = "Free_Unit"
            col += 1
            ws.Cells(row, col).Value = "Time_Check_in"
            col += 1
            ws.Cells(row, col).Value = "Time_Check_Out"
            col += 1
            ws.Cells(row, col).Value = "GPS_Location"
            col += 1

            ' col now stands past the last header, so this range covers the whole header row for
            ' the bold style.
            ws.Cells.GetSubrangeAbsolute(row, row, 0, col).Style = BoldStyle
            row += 1

            For Each r As DataRow In di.Tables("Transaction").Rows
                Dim xDocNo As String = CV.String(r("DocNo"))
                Dim xTransacType As String = CV.String(r("TransacType"))
                col = 0
                ' Each cell write is followed by col += 1 on the same line, which keeps the data
                ' cells in step with the headers above.
                ws.Cells(row, col).Value = CV.String(r("TransacType")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("BranchCode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("BranchName")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ItemCode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ItemDesc")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("SalesNo")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("SalesName")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("VanNo")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("CustNo")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("CustName")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("Addr1")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("Addr2")) : col += 1
                ' The Customer Address3 and Address4 headers are filled from AmphurDesc and
                ' ProvDesc, and Customer Type below comes from BusinessType.
                ws.Cells(row, col).Value = CV.String(r("AmphurDesc")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ProvDesc")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("Postcode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("BusinessType")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("shoptypecode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("PayType")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("DocNo")) : col += 1
                ' The document date goes through CV.StringDDMMYYYY and then gets the date-format
                ' style.
                ws.Cells(row, col).Value = CV.StringDDMMYYYY(CV.String(r("DocDate"))) : ws.Cells(row, col).Style = PriceStyle : col += 1

                ' The IsFree flag picks where the quantity lands. Paid lines fill QTY, Unit,
                ' Amount, Discount and Net and put zero and blank in Free_QTY and Free_Unit. Free
                ' lines do the reverse. Both branches write seven cells, so the columns after them
                ' stay aligned.
                If CV.Bit(r("IsFree")) = False Then
                    ' The backslash is integer division, so any remainder is dropped. Qty 25 with
                    ' UnitFactor 12 shows 2. A UnitFactor that becomes zero raises a
                    ' divide-by-zero error, which ends the whole sheet in the Catch.
                    ws.Cells(row, col).Value = CV.Integer(r("Qty")) \ CV.Single(r("UnitFactor")) : ws.Cells(row, col).Style = cellStyle_NumberFormat_del_pointQty : col += 1
                    ws.Cells(row, col).Value = CV.String(r("UnitCode")) : col += 1
                    ws.Cells(row, col).Value = CV.Double(r("Amount")) : ws.Cells(row, col).Style = cellStyle_NumberFormat : col += 1
                    ws.Cells(row, col).Value = CV.Double(r("Discount")) : ws.Cells(row, col).Style = cellStyle_NumberFormat : col += 1
                    ws.Cells(row, col).Value = CV.Double(r("NetAmount")) : ws.Cells(row, col).Style = cellStyle_NumberFormat : col += 1
                    ws.Cells(row, col).Value = 0 : ws.Cells(row, col).Style = cellStyle_NumberFormat_del_pointQty : col += 1
                    ws.Cells(row, col).Value = "" : col += 1
                Else
                    ' On a free line the paid columns hold zeros rather than blanks, so sums over
                    ' them still work.
                    ws.Cells(row, col).Value = 0 : ws.Cells(row, col).Style = cellStyle_NumberFormat_del_pointQty : col += 1
                    ws.Cells(row, col).Value = "" : col += 1
                    ws.Cells(row, col).Value = 0 : ws.Cells(row, col).Style = cellStyle_NumberFormat : col += 1
                    ws.Cells(row, col).Value = 0 : ws.Cells(row, col).Style = cellStyle_NumberFormat : col += 1
                    ws.Cells(row, col).Value = 0 : ws.Cells(row, col).Style = cellStyle_NumberFormat : col += 1
                    ' Free quantity uses the same integer division by UnitFactor as the paid
                    ' quantity.
                    ws.Cells(row, col).Value = CV.Integer(r("Qty")) \ CV.Single(r("UnitFactor")) : ws.Cells(row, col).Style = cellStyle_NumberFormat_del_pointQty : col += 1
                    ws.Cells(row, col).Value = CV.String(r("UnitCode")) : col += 1
                End If
                ' Time_Check_in and Time_Check_Out are always written as blanks on this sheet.
                ws.Cells(row, col).Value = "" : col += 1
                ws.Cells(row, col).Value = "" : col += 1

                ' GPS_Location is "latitude,longitude" only when Latitude is non-empty; for
                ' example "13.75" and "100.5" give "13.75,100.5". The longitude field is read as
                ' "Longtitude", which must match the column name in the Transaction table.
                If CV.String(r("Latitude")) <> "" Then ws.Cells(row, col).Value = CV.String(r("Latitude")) & "," & CV.String(r("Longtitude")) Else ws.Cells(row, col).Value = ""
                col += 1
                row += 1

                ' DoEvents lets the form repaint the progress bar during long exports. It also
                ' lets other UI events run while the loop is still working.
                iProgress.Value += 1
                Application.DoEvents()


            Next


            ' Reached only after every row is written. An exception in the loop leaves the
            ' already-added sheet in ExcelFile with only part of its rows.
            Sales_Transaction = True
        Catch ex As Exception
            ' Errors are reported to the user here and not rethrown. The caller sees only the
            ' False result.
            MessageBox.Show(ex.Message, "Sales_Transaction")
        End Try

    End Function


    ''' <summary>
    ''' Builds the "StockBalance" sheet. Transac.Select_Distributor_Stock_Balance receives only
    ''' xArrDB and must fill a table named "StockBalance".
    ''' </summary>
    Friend Shared Function Distribute_Stock_Balance(ByRef ExcelFile As ExcelFile, ByRef iProgress As ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xArrDB() As String) As Boolean
        Dim row As Integer = 0
        Dim col As Integer = 0
        Dim cellStyle_NumberFormat As CellStyle
        Dim cellStyle_NumberFormat_del_pointQty As CellStyle
        Dim BoldStyle As CellStyle
        Dim PriceStyle As CellStyle
        Dim di As New DataSet


        Try

            cellStyle_NumberFormat = New CellStyle
            cellStyle_NumberFormat.NumberFormat = "#,##0.0000"


            cellStyle_NumberFormat_del_pointQty = New CellStyle
            cellStyle_NumberFormat_del_pointQty.NumberFormat = "#,##0"


            BoldStyle = New CellStyle
            BoldStyle.Font.Weight = ExcelFont.BoldWeight
            PriceStyle = New CellStyle
            PriceStyle.NumberFormat = "dd/mm/yyyy"


            Dim tr As New Transac
            tr.Select_Distributor_Stock_Balance(di, xArrDB)

            ' An empty table returns False without adding a sheet, the same as in the other two
            ' functions.
            If di.Tables("StockBalance").Rows.Count = 0 Then Exit Try

            iProgress.Maximum = di.Tables("StockBalance").Rows.Count
            iProgress.Minimum = 0
            iProgress.Value = 0


            Dim ws As ExcelWorksheet = ExcelFile.Worksheets.Add("StockBalance")
            ws.PrintOptions.Portrait = False
            row = 0 : col = 0


            ' Eight header columns; the loop below writes eight cells per row in the same order.
            ws.Cells(row, col).Value = "Distributor Code"
            col += 1
            ws.Cells(row, col).Value = "Distributor Name"
            col += 1
            ws.Cells(row, col).Value = "Location Code"
            col += 1
            ws.Cells(row, col).Value = "Product Code"
            col += 1
            ws.Cells(row, col).Value = "Product Name"
            col += 1
            ws.Cells(row, col).Value = "Bal_QTY"
            col += 1
            ws.Cells(row, col).Value = "Bal_Unit"
            col += 1
            ws.Cells(row, col).Value = "Date_As"
            col += 1

            ' Bolds the header row the same way as the transaction sheet.
            ws.Cells.GetSubrangeAbsolute(row, row, 0, col).Style = BoldStyle
            row += 1

            For Each r As DataRow In di.Tables("StockBalance").Rows
                col = 0
                ws.Cells(row, col).Value = CV.String(r("BranchCode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("BranchName")) : col += 1
                ' The Location Code column is filled from VanNo.
                ws.Cells(row, col).Value = CV.String(r("VanNo")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ItemCode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ItemDesc")) : col += 1
                ' onhandqty is written as a plain whole number with no UnitFactor division, and
                ' Bal_Unit is left blank, so quantities here are not converted to units as on the
                ' transaction sheet.
                ws.Cells(row, col).Value = CV.Integer(r("onhandqty")) : ws.Cells(row, col).Style = cellStyle_NumberFormat_del_pointQty : col += 1
                ws.Cells(row, col).Value = "" : col += 1
                ' Date_As is the same LANRERO.CurrentDate for every row, not a value from the stock
                ' row.
                ws.Cells(row, col).Value = CV.StringDDMMYYYY(LANRERO.CurrentDate) : ws.Cells(row, col).Style = PriceStyle : col += 1
                row += 1

                iProgress.Value += 1
                Application.DoEvents()
            Next


            ' True only when every stock row was written.
            Distribute_Stock_Balance = True
        Catch ex As Exception
            ' The error message box is titled with this function's name so the user can tell which
            ' sheet failed.
            MessageBox.Show(ex.Message, "Distribute_Stock_Balance")
        End Try

    End Function


    ''' <summary>
    ''' Builds the "CustomerStockBalance" sheet from Transac.Select_Customer_Stock_Balance, which
    ''' receives the date strings and xArrDB and must fill a table of that name.
    ''' </summary>
    Friend Shared Function Customer_Stock_Balance(ByRef ExcelFile As ExcelFile, ByRef iProgress As ProgressBar, ByVal xfromdate As String, ByVal xtodate As String, ByVal xArrDB() As String) As Boolean
        Dim row As Integer = 0
        Dim col As Integer = 0
        Dim cellStyle_NumberFormat As CellStyle
        Dim cellStyle_NumberFormat_del_pointQty As CellStyle
        Dim BoldStyle As CellStyle
        Dim PriceStyle As CellStyle
        Dim di As New DataSet


        Try

            cellStyle_NumberFormat = New CellStyle
            cellStyle_NumberFormat.NumberFormat = "#,##0.0000"


            cellStyle_NumberFormat_del_pointQty = New CellStyle
            cellStyle_NumberFormat_del_pointQty.NumberFormat = "#,##0"


            BoldStyle = New CellStyle
            BoldStyle.Font.Weight = ExcelFont.BoldWeight
            PriceStyle = New CellStyle
            PriceStyle.NumberFormat = "dd/mm/yyyy"


            Dim tr As New Transac
            tr.Select_Customer_Stock_Balance(di, xfromdate, xtodate, xArrDB)

            ' No rows means no sheet and a False result.
            If di.Tables("CustomerStockBalance").Rows.Count = 0 Then Exit Try

            iProgress.Maximum = di.Tables("CustomerStockBalance").Rows.Count
            iProgress.Minimum = 0
            iProgress.Value = 0


            Dim ws As ExcelWorksheet = ExcelFile.Worksheets.Add("CustomerStockBalance")
            ws.PrintOptions.Portrait = False
            row = 0 : col = 0


            ' Twenty header columns; the loop writes twenty cells per row in matching order.
            ws.Cells(row, col).Value = "Distributor Code"
            col += 1
            ws.Cells(row, col).Value = "Distributor Name"
            col += 1
            ws.Cells(row, col).Value = "Product Code"
            col += 1
            ws.Cells(row, col).Value = "Product Name"
            col += 1
            ws.Cells(row, col).Value = "Salesperson Code"
            col += 1
            ws.Cells(row, col).Value = "Salesperson Name"
            col += 1
            ws.Cells(row, col).Value = "Customer Code"
            col += 1
            ws.Cells(row, col).Value = "Customer Name"
            col += 1
            ws.Cells(row, col).Value = "Customer Address1"
            col += 1
            ws.Cells(row, col).Value = "Customer Address2"
            col += 1
            ws.Cells(row, col).Value = "Customer Address3"
            col += 1
            ws.Cells(row, col).Value = "Customer Address4"
            col += 1
            ws.Cells(row, col).Value = "Customer Zipcode"
            col += 1
            ws.Cells(row, col).Value = "Document No."
            col += 1
            ws.Cells(row, col).Value = "Document Date"
            col += 1
            ws.Cells(row, col).Value = "Bal_QTY"
            col += 1
            ws.Cells(row, col).Value = "Bal_Unit"
            col += 1
            ws.Cells(row, col).Value = "Time_Check_in"
            col += 1
            ws.Cells(row, col).Value = "Time_Check_out"
            col += 1
            ws.Cells(row, col).Value = "GPS_Location"
            col += 1

            ' Bolds the header row across the columns just written.
            ws.Cells.GetSubrangeAbsolute(row, row, 0, col).Style = BoldStyle
            row += 1

            For Each r As DataRow In di.Tables("CustomerStockBalance").Rows
                col = 0
                ws.Cells(row, col).Value = CV.String(r("BranchCode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("BranchName")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ItemCode")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ItemDesc")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("SalesNo")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("SalesName")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("CustNo")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("CustName")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("Addr1")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("Addr2")) : col += 1
                ' As on the transaction sheet, Address3 and Address4 come from AmphurDesc and
                ' ProvDesc.
                ws.Cells(row, col).Value = CV.String(r("AmphurDesc")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("ProvDesc")) : col += 1
                ws.Cells(row, col).Value = CV.String(r("Postcode")) : col += 1
                ' Document No. and Document Date on this sheet come from the count record's
                ' CountNo and CountDate.
                ws.Cells(row, col).Value = CV.String(r("CountNo")) : col += 1
                ws.Cells(row, col).Value = CV.StringDDMMYYYY(CV.String(r("CountDate"))) : ws.Cells(row, col).Style = PriceStyle : col += 1
                ' countqty is written as counted with its own UnitCode and is not divided by a
                ' unit factor.
                ws.Cells(row, col).Value = CV.Integer(r("countqty")) : ws.Cells(row, col).Style = cellStyle_NumberFormat_del_pointQty : col += 1
                ws.Cells(row, col).Value = CV.String(r("UnitCode")) : col += 1
                ' The two check-in and check-out columns are always blank here.
                ws.Cells(row, col).Value = "" : col += 1
                ws.Cells(row, col).Value = "" : col += 1
                ' This table's longitude field is "Longitude", unlike the transaction query, so
                ' each sheet reads the spelling its own table provides.
                If CV.String(r("Latitude")) <> "" Then ws.Cells(row, col).Value = CV.String(r("Latitude")) & "," & CV.String(r("Longitude")) Else ws.Cells(row, col).Value = ""
                col += 1
                row += 1

                ' The progress bar and DoEvents work as in the other two loops.
                iProgress.Value += 1
                Application.DoEvents()
            Next

            ' True only after the last count row is written. A failure part-way leaves a partly
            ' filled sheet in the file.
            Customer_Stock_Balance = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Customer_Stock_Balance")
        End Try

    End Function


End Class
