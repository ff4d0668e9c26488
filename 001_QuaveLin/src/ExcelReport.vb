Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports GemBox.Spreadsheet

''' <summary>
''' Builds the Excel reports. Every public function follows the same steps: set the GemBox license,
''' start a fresh workbook in myExcelFile, and fill one or more sheets. It then saves under
''' Excel_Path and opens the file, or shows a not-found message when nothing was counted. Errors end
''' in the function's Catch as a message box.
''' </summary>
Module ExcelReport
    ''' <summary>
    ''' This is applied through SpreadsheetInfo.SetLicense at the top of every report, before any
    ''' ExcelFile is created, because GemBox needs the license set before use.
    ''' </summary>
    Const ExcelLicense As String = "YOUR-GEMBOX-LICENSE-KEY"
    ''' <summary>
    ''' This workbook is shared by all report functions and replaced at the start of each one, so
    ''' only one report can be built at a time. The loops call Application.DoEvents, which lets UI
    ''' events run mid-report; a second report started from one of them would replace this workbook
    ''' under the first.
    ''' </summary>
    Private myExcelFile As ExcelFile
    ''' <summary>
    ''' This is evaluated once, when the module is first used. The folder is not created anywhere
    ''' here, so it must already exist; otherwise SaveXlsx fails and the report ends in its Catch
    ''' after all sheets were built.
    ''' </summary>
    Private Excel_Path As String = Application.StartupPath & "\REPORT_EXCEL"

    ''' <summary>
    ''' Sales by customer and item, with one sheet per salesman row from GetSalesInTransaction;
    ''' iApproved is passed to every query. Each customer block lists the ship address, the invoice
    ''' numbers and notes, the item lines and a customer total that includes a default-unit count. A
    ''' salesman total follows the last customer.
    ''' </summary>
    Public Function SUMSALES_Cust_ITEM_yh(ByVal _ReportName As String, ByVal iStatus_CN As Boolean, ByVal iIsFillterCustomer As Boolean, _
                                       ByVal iFromDate As String, ByVal iToDate As String, _
                                       ByVal iSales As String, _
                                       ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                       ByVal iItemCode As String, _
                                       ByVal iCustNo As String, ByVal iVatType As String, ByVal iApproved As Boolean _
                                       ) As Boolean
        '-----------------------------------------------------------------------------
        SpreadsheetInfo.SetLicense(ExcelLicense)
        ' Each report begins by putting its own new workbook in the module field. SetLicense has
        ' already run above, as GemBox requires, and nothing from an earlier report's sheets
        ' carries into this one.
        myExcelFile = New ExcelFile
        Dim mRowCount As Integer = 0, I As Integer, O As Integer
        Dim mSalesCodeList() As String = Split(iSales, ",")
        '----------------
        Dim mStyleHeader As CellStyle, mStyleNumber2 As CellStyle
        Dim mStyleGreen As CellStyle, mStyleBlue As CellStyle

        ' The Try covers style setup, every query, every sheet write and the save. An exception at
        ' any of these points skips the remaining salesmen and the save, and ends in the message
        ' box at the bottom.
        Try


            ' The styles are built once per run and then assigned to many cells. mStyleNumber2
            ' brings bold and a two-decimal format; total rows override the format to whole
            ' numbers cell by cell for the count columns.
            mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
            mStyleNumber2 = New CellStyle : mStyleNumber2.Font.Weight = ExcelFont.BoldWeight : mStyleNumber2.NumberFormat = "#,##0.00"
            mStyleBlue = New CellStyle : mStyleBlue.Font.Weight = ExcelFont.BoldWeight : mStyleBlue.Font.Color = Drawing.Color.Blue
            mStyleGreen = New CellStyle : mStyleGreen.Font.Weight = ExcelFont.BoldWeight : mStyleGreen.Font.Color = Drawing.Color.Green

            ' Only the salesman's display name comes from this Employee object, once per sheet,
            ' through Get_EmployeeName.
            Dim mEmp As New Employee
            Dim mRoute As BO.BOSFASaleVanConfig
            Dim mPayType As BO.BOCustomerPayType


            ' This one data object serves every query in the report: the salesman list, the
            ' customers per salesman, the invoices per customer and the item sums per customer.
            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem
            ' Each row of this table becomes one worksheet, so the order of rows here is the order
            ' of the sheets in the saved workbook. The salesman codes, date range, item code,
            ' credit-note flag and approval flag all narrow the list.
            Dim mSaleTable As DataTable = mDataBO.GetSalesInTransaction(iSales, iFromDate, iToDate, iItemCode, iStatus_CN, iApproved)
            ' Everything on one sheet is built inside this loop: the fixed heading rows, the
            ' column headings, one block per customer and the salesman total.
            For Each L As DataRow In mSaleTable.Rows
                Dim mSaleCode, mSaleName As String
                Dim mCustTable, mInvTable As DataTable
                Dim mDocNo As String
                ' The quantity variables are Integers, so the sums assigned to them later are held
                ' as whole numbers, while mSumAmount stays a Double for money.
                Dim mSumQty As Integer, mFreeQty As Integer, mQty As Integer, mUnitFactMax As Integer, mDefaultQty As Integer
                Dim mSumAmount As Double
                '----------------
                Dim mTitleSalesRunnig As Integer, mMainRowRunnig As Integer
                Dim mTitleSumQty As Integer, mTitleSumFreeQty As Integer
                Dim mTitleSumAmount As Double

                I = I + 1

                mSaleCode = CV.String(L("SalesNo"))
                ' The name is only used on the salesman line; the code in mSaleCode is what goes
                ' to every query and names the sheet.
                mSaleName = mEmp.Get_EmployeeName(mSaleCode)

                ' Rows 0 to 2 are written at fixed indices while the counter is advanced to 4. Row
                ' 3 stays blank, and the salesman line goes on row 4.
                mRowCount = 0
                ' The sheet is named by the salesman code, so each SalesNo must be a valid Excel
                ' sheet name and appear only once in mSaleTable. Excel requires unique sheet names
                ' within a workbook.
                Dim mWks As ExcelWorksheet = myExcelFile.Worksheets.Add(mSaleCode)

                ' Setting Portrait to False prints each salesman sheet in landscape, which gives
                ' the nine data columns room on one page width.
                mWks.PrintOptions.Portrait = False
                ' The report title passed in by the caller goes in the top-left cell and is made
                ' bold a few steps later.
                mWks.Cells(0, 0).Value = _ReportName
                mRowCount = mRowCount + 1
                ' The printed date comes from LANRERO.CurrentDate while the time comes from the
                ' local clock through Now. The two parts can therefore come from different
                ' sources.
                mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")

                mRowCount = mRowCount + 1
                ' The range printed here is taken from mDeclaration.FDate and TDate, not from the
                ' iFromDate and iToDate strings that are passed to the queries. The heading
                ' therefore shows whatever those shared values hold when the report runs.
                mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(mDeclaration.FDate, " ") & " - " & CV.StringDDMMMYYYY(mDeclaration.TDate, " ")
                ' The approval status sits in column 2 of the same row as the date range, and is
                ' the only red cell in the heading.
                mWks.Cells(2, 2).Value = " Status : " & IIf(iApproved, "Approved", "Not Approved")
                mWks.Cells(2, 2).Style.Font.Color = Drawing.Color.Red

                mRowCount = mRowCount + 1
                mRowCount = mRowCount + 1
                ' The title cell gets its bold style after its value was written; assigning Style
                ' does not clear the value.
                mWks.Cells(0, 0).Style = mStyleHeader

                ' Locals declared with Dim and no initializer inside a loop body keep their value
                ' from the previous pass in VB. These four resets are what start each salesman's
                ' totals at zero; without them one salesman's totals carry into the next sheet.
                mTitleSumQty = 0
                mTitleSumAmount = 0
                mTitleSumFreeQty = 0
                mTitleSalesRunnig = 0
                'sale
                mWks.Cells(mRowCount, 0).Value = "Salsman : " & mSaleCode & " - " & mSaleName
                ' The salesman line uses the blue bold style, the same style later used for each
                ' customer heading, so the two levels differ only by their text.
                mWks.Cells(mRowCount, 0).Style = mStyleBlue
                mRowCount = mRowCount + 1
                'sale
                mWks.Cells(mRowCount, 0).Value = "Item Code" : mWks.Cells(mRowCount, 1).Value = "Description"
                ' The nine columns run in a fixed order: code, description, three sold columns
                ' (whole default units, leftover smallest units, total smallest units), amount,
                ' then the same three-way split for free goods. Item rows and both total rows
                ' write to these same indices.
                mWks.Cells(mRowCount, 2).Value = "Sold(Default Unit)" : mWks.Cells(mRowCount, 3).Value = "Sold(Smallest Unit)" : mWks.Cells(mRowCount, 4).Value = "Total Sold(Smallest Unit)"
                ' Any VAT type other than exactly "IV" is labelled as excluding VAT.
                mWks.Cells(mRowCount, 5).Value = "Amount" & IIf(iVatType = "IV", "(Including VAT)", "(Excluding VAT)")

                mWks.Cells(mRowCount, 6).Value = "Free(Default Unit)" : mWks.Cells(mRowCount, 7).Value = "Free(Smallest Unit)" : mWks.Cells(mRowCount, 8).Value = "Total Free(Smallest Unit)"
                ' The heading cells are bold, and the numeric headings are set to right alignment
                ' so they sit over right-aligned numbers.
                mWks.Cells(mRowCount, 0).Style = mStyleHeader : mWks.Cells(mRowCount, 1).Style = mStyleHeader
                mWks.Cells(mRowCount, 2).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 3).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 4).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 5).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 6).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 7).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 8).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                ' The first customer heading goes directly under the column headings, with no
                ' blank row between them.
                mRowCount = mRowCount + 1
                '----------------------------------
                '-------------------------------
                'ลูกค้าที่ ขาย  บิลขาย กับ เครดิต
                mCustTable = mDataBO.GetCustomer_bySales(mSaleCode, iShopType, iProvince, iAmphur, iFromDate, iToDate, iCustNo, iItemCode, iStatus_CN, iApproved)
                ' There is one block per customer from GetCustomer_bySales. A customer whose items
                ' are all filtered out below still prints its heading, address, invoice and note
                ' lines, and a zero total.
                For Each R As DataRow In mCustTable.Rows
                    ' mSumBill is declared inside the customer loop without an initializer, which
                    ' is why the reset just below must include it.
                    Dim mSumFreeQty As Integer, mSumBill As Integer
                    '----------------
                    Dim mSumAmount2 As Double
                    '----------------
                    mSumBill = 0 : mSumQty = 0 : mSumAmount2 = 0 : mSumFreeQty = 0
                    '----------------------------
                    'Customer
                    mWks.Cells(mRowCount, 0).Value = "Customer : " & CV.String(R("CustNo")) & " - " & CV.String(R("CustName"))
                    ' The customer heading reuses the salesman's blue style. The address, invoice
                    ' and note lines that follow keep every customer block at least five rows
                    ' tall.
                    mWks.Cells(mRowCount, 0).Style = mStyleBlue
                    mRowCount = mRowCount + 1
                    'Customer
                    'Store
                    If CV.String(R("ShipAddr")).Equals("") Then
                        mWks.Cells(mRowCount, 0).Value = "  " & "ที่จัดส่ง : " & CV.String(R("Addr1")) & " " & CV.String(R("Addr2")) & _
                                                       "  " & "โทร." & CV.String(R("Phone"))
                    Else
                        mWks.Cells(mRowCount, 0).Value = "  " & "ที่จัดส่ง : " & CV.String(R("ShipAddr")) & _
                           "  " & "โทร." & CV.String(R("Phone"))
                    End If
                    ' The address line is blue as well, so the customer heading and its address
                    ' read as one unit.
                    mWks.Cells(mRowCount, 0).Style = mStyleBlue
                    mRowCount = mRowCount + 1
                    'Store  

                    'Note
                    Dim mInv, mNote As String

                    ' Both strings are declared in the loop without initializers. These two
                    ' assignments are what start each customer's invoice and note lists empty
                    ' instead of carrying on from the previous customer.
                    mInv = ""
                    mNote = ""
                    ' Invoices are fetched per customer with the same filters as the customer
                    ' list, so only this salesman's invoices for this customer are listed.
                    mInvTable = mDataBO.GetInvoice_bySales(mSaleCode, iShopType, iProvince, iAmphur, iFromDate, iToDate, CV.String(R("CustNo")), iItemCode, iStatus_CN, iApproved)
                    ' Invoices are concatenated in the order the query returns them. The note list
                    ' follows the same order, so the nth note belongs to the nth invoice.
                    For Each INV As DataRow In mInvTable.Rows
                        ' Each invoice adds its number and its note followed by a comma, keeping
                        ' one note slot per invoice even when the note is empty. For example,
                        ' notes "" and "late" come out as ",late" after trimming.
                        mInv = mInv & CV.String(INV("DocNo")) & ","
                        mNote = mNote & CV.String(INV("Note")) & ","
                        Application.DoEvents()
                    Next

                    ' Only the final trailing comma is dropped: "A1,A2," becomes "A1,A2". With no
                    ' invoices both strings stay empty and the lines print just their labels.
                    If mInv.EndsWith(",") Then mInv = mInv.Substring(0, mInv.Length - 1)
                    If mNote.EndsWith(",") Then mNote = mNote.Substring(0, mNote.Length - 1)
                    '---------
                    'Invoice
                    mWks.Cells(mRowCount, 0).Value = "Invoice : " & mInv
                    ' Invoice and note lines use the green bold style, to set them apart from the
                    ' blue customer and address lines.
                    mWks.Cells(mRowCount, 0).Style = mStyleGreen
                    mRowCount = mRowCount + 1
                    'Invoice
                    mWks.Cells(mRowCount, 0).Value = "Note : " & mNote
                    mWks.Cells(mRowCount, 0).Style = mStyleGreen
                    mRowCount = mRowCount + 1
                    '----------

                    Dim mDataTable As DataTable = mDataBO.GetSumQty_NetAmount(iFromDate, iToDate, mSaleCode, CStr(R("CustNo")), iItemCode, iStatus_CN, iApproved)
                    ' The DataView only filters what is iterated. The table behind it keeps every
                    ' row, which is what the Compute calls below sum over.
                    Dim mDataView As New DataView(mDataTable)
                    ' Items with neither sold nor free quantity are dropped. Items given only as
                    ' free goods stay in.
                    mDataView.RowFilter = " SumQty2 <> 0 OR SumQtyFree2 <> 0 "

                    'Item
                    For Each T As DataRowView In mDataView
                        ' UnitFactorMax must not be 0. A zero factor makes the quotient on the
                        ' CInt line infinite or NaN, and CInt then throws OverflowException. The
                        ' Catch shows the message, and no workbook is saved for any salesman.
                        mUnitFactMax = CV.Double(T("UnitFactorMax"))

                        ' Compute sums every row of mDataTable whose item code matches and ignores
                        ' the view's filter. An item with several rows in the view therefore
                        ' prints the same item-wide totals on each row, and each copy is added
                        ' again into the customer totals.
                        mQty = CV.Double(mDataTable.Compute("SUM(SumQty2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))
                        ' The amount sum stays a Double and feeds the amount column and the
                        ' customer amount total.
                        mSumAmount = CV.Double(mDataTable.Compute("SUM(sumNetAmount2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))
                        ' The free quantity is summed by the same item-code filter, so free goods
                        ' given on rows with no sales still reach the item line.
                        mFreeQty = CV.Double(mDataTable.Compute("SUM(SumQtyFree2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))


                        ' "/" on two Integers gives a Double, so Truncate yields the whole default
                        ' units and Mod the leftover smallest units. With 50 sold and a factor of
                        ' 12 this writes 4, 2 and 50 in columns 2 to 4, and 4 × 12 + 2 = 50.
                        mDefaultQty = CInt(Math.Truncate((mQty / mUnitFactMax)))

                        ' Item code and description come from the current view row. When one code
                        ' has several rows, each copy prints the same description.
                        mWks.Cells(mRowCount, 0).Value = CV.String(T("ItemCode")) : mWks.Cells(mRowCount, 1).Value = CV.String(T("ItemDesc"))

                        ' The whole default units kept in mDefaultQty are also what mSumBill adds
                        ' up further down.
                        mWks.Cells(mRowCount, 2).Value = mDefaultQty
                        ' Integer Mod keeps the sign of the quantity. Returns of −50 with a factor
                        ' of 12 print −4 whole units and −2 leftover, and −4 × 12 − 2 = −50.
                        mWks.Cells(mRowCount, 3).Value = mQty Mod mUnitFactMax
                        ' Column 4 carries the undivided smallest-unit quantity, which is also the
                        ' figure added into the customer total.
                        mWks.Cells(mRowCount, 4).Value = mQty
                        ' The amount is written as the raw sum, and the two-decimal format below
                        ' controls only its display.
                        mWks.Cells(mRowCount, 5).Value = mSumAmount
                        ' The free quantity is split the same way. Math.Truncate returns a Double
                        ' here, written straight to the cell and not kept for any total.
                        mWks.Cells(mRowCount, 6).Value = Math.Truncate(mFreeQty / mUnitFactMax)
                        mWks.Cells(mRowCount, 7).Value = mFreeQty Mod mUnitFactMax
                        ' Only the undivided free quantity is added into the customer free total.
                        mWks.Cells(mRowCount, 8).Value = mFreeQty
                        '----------------------------
                        mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 3).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 5).Style.NumberFormat = "#,##0.00"
                        mWks.Cells(mRowCount, 6).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 7).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 8).Style.NumberFormat = "#,##0"
                        '----------------------------
                        mSumQty = mSumQty + mQty
                        mSumAmount2 = mSumAmount2 + mSumAmount
                        mSumFreeQty = mSumFreeQty + mFreeQty
                        ' mSumBill adds the whole default units of each item, not the leftover
                        ' smallest units. Two items with 4 and 2 default units give a customer
                        ' figure of 6 in column 2.
                        mSumBill = mSumBill + mDefaultQty
                        ' Each item takes exactly one row, and the customer total row follows
                        ' immediately.
                        mRowCount = mRowCount + 1

                    Next


                    ' The total label sits in column 1, under the descriptions, leaving column 0
                    ' empty on total rows.
                    mWks.Cells(mRowCount, 1).Value = "Summary of Customer " & CV.String(R("CustNo"))
                    ' Columns 2, 4, 5 and 8 hold the customer totals. Columns 3, 6 and 7 only
                    ' receive the bold style.
                    mWks.Cells(mRowCount, 2).Value = mSumBill : mWks.Cells(mRowCount, 4).Value = mSumQty : mWks.Cells(mRowCount, 5).Value = mSumAmount2
                    mWks.Cells(mRowCount, 8).Value = mSumFreeQty
                    ' Every total cell is styled, including the columns left without values. The
                    ' count columns override mStyleNumber2's two-decimal format with "#,##0",
                    ' while the amount column keeps two decimals.
                    mWks.Cells(mRowCount, 1).Style = mStyleHeader
                    mWks.Cells(mRowCount, 2).Style = mStyleNumber2 : mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                    mWks.Cells(mRowCount, 3).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 4).Style = mStyleNumber2 : mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                    mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 6).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 7).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 8).Style = mStyleNumber2 : mWks.Cells(mRowCount, 8).Style.NumberFormat = "#,##0"
                    ' mTitleSalesRunnig gathers the smallest-unit quantity shown in column 4, and
                    ' mTitleSumQty the default-unit count shown in column 2.
                    mTitleSalesRunnig = mTitleSalesRunnig + mSumQty
                    mTitleSumAmount = mTitleSumAmount + mSumAmount2
                    mTitleSumFreeQty = mTitleSumFreeQty + mSumFreeQty
                    mTitleSumQty = mTitleSumQty + mSumBill
                    ' The next customer heading follows directly on the next row, with no blank
                    ' row between customer blocks.
                    mRowCount = mRowCount + 1
                Next

                ' The salesman total label uses the same column 1 position as the customer totals,
                ' and its figures line up in the same columns.
                mWks.Cells(mRowCount, 1).Value = "Summary of Salesman No. " & mSaleCode
                ' This is written after the last customer of this salesman. With no customers, all
                ' four totals are 0.
                mWks.Cells(mRowCount, 2).Value = mTitleSumQty : mWks.Cells(mRowCount, 4).Value = mTitleSalesRunnig : mWks.Cells(mRowCount, 5).Value = mTitleSumAmount
                ' Free goods for the salesman add up the customer free totals, which are undivided
                ' smallest-unit quantities.
                mWks.Cells(mRowCount, 8).Value = mTitleSumFreeQty

                ' mStyleHeader is rebuilt here on every salesman pass with bold weight only. Cells
                ' that get it afterwards, including the next sheet's headings, are assigned this
                ' new object.
                mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
                mWks.Cells(mRowCount, 1).Style = mStyleHeader
                ' The total row repeats the customer-total styling. Column 4 gets its whole-number
                ' format twice, once here and again just below.
                mWks.Cells(mRowCount, 2).Style = mStyleNumber2 : mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                mWks.Cells(mRowCount, 3).Style = mStyleNumber2
                mWks.Cells(mRowCount, 4).Style = mStyleNumber2 : mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                mWks.Cells(mRowCount, 6).Style = mStyleNumber2
                mWks.Cells(mRowCount, 7).Style = mStyleNumber2
                mWks.Cells(mRowCount, 8).Style = mStyleNumber2

                mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"



                ' GemBox column widths are in 1/256 of a character, so 3500, 10000 and 4000 are
                ' about 14, 39 and 16 characters.
                mWks.Columns(0).Width = 3500
                mWks.Columns(1).Width = 10000
                mWks.Columns(3).Width = 4000
            Next

            Dim mStr As String
            ' The file is saved only when at least one salesman row was read. Otherwise the
            ' workbook is dropped and a not-found message is shown.
            If (I > 0) Then

                ' Slashes in the report name are replaced because they would be read as folder
                ' separators. The timestamp has one-second resolution (Name_yyyyMMdd-HHmmss.xlsx),
                ' so two runs of the same report within one second target the same file.
                Dim mFileName As String = Excel_Path & "\" & _ReportName.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' SaveXlsx writes every sheet at once, so nothing reaches disk until every
                ' salesman has been processed.
                myExcelFile.SaveXlsx(mFileName)

                ' The success text goes through LanguageRM.Get_Language before it is shown, while
                ' the not-found text below goes through Get_Language_ExactData.
                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' This opens the saved workbook with whatever program Windows associates with
                ' .xlsx.
                System.Diagnostics.Process.Start(mFileName)

            Else
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If


        Catch ex As Exception
            ' Any failure ends the whole report with only the exception text. If it happens before
            ' SaveXlsx nothing is written; if it comes from Process.Start, the file is already
            ' saved.
            MessageBox.Show(ex.Message, "SUMSALES_Cust_ITEM_yh")
        End Try
    End Function

    ''' <summary>
    ''' Same layout as SUMSALES_Cust_ITEM_yh, but approval is passed to the queries as False. It has
    ''' no address, invoice or note lines, and no default-unit count in the customer and salesman
    ''' totals.
    ''' </summary>
    Public Function SUMSALES_Cust_ITEM(ByVal _ReportName As String, ByVal iStatus_CN As Boolean, ByVal iIsFillterCustomer As Boolean, _
                                       ByVal iFromDate As String, ByVal iToDate As String, _
                                       ByVal iSales As String, _
                                       ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                       ByVal iItemCode As String, _
                                       ByVal iCustNo As String, ByVal iVatType As String) As Boolean
        '-----------------------------------------------------------------------------
        SpreadsheetInfo.SetLicense(ExcelLicense)
        ' As in the other reports, the shared workbook field is replaced before the Try, so this
        ' report's sheets start from an empty workbook.
        myExcelFile = New ExcelFile
        Dim mRowCount As Integer = 0, I As Integer, O As Integer
        Dim mSalesCodeList() As String = Split(iSales, ",")
        '----------------
        Dim mStyleHeader As CellStyle, mStyleNumber2 As CellStyle
        Dim mStyleBlue As CellStyle

        ' Everything from style setup to opening the saved file runs inside this Try, so one
        ' failing query stops the whole report.
        Try


            ' The three styles here cover bold headings, bold two-decimal totals and blue bold
            ' labels. This report has no green style, because it has no invoice or note lines.
            mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
            mStyleNumber2 = New CellStyle : mStyleNumber2.Font.Weight = ExcelFont.BoldWeight : mStyleNumber2.NumberFormat = "#,##0.00"
            mStyleBlue = New CellStyle : mStyleBlue.Font.Weight = ExcelFont.BoldWeight : mStyleBlue.Font.Color = Drawing.Color.Blue

            ' Employee supplies only the salesman name for each sheet's salesman line.
            Dim mEmp As New Employee
            Dim mRoute As BO.BOSFASaleVanConfig


            ' One data object serves the salesman, customer and item-sum queries for the whole
            ' report.
            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem
            ' The approval argument is the literal False here, so the caller cannot change it in
            ' this report.
            Dim mSaleTable As DataTable = mDataBO.GetSalesInTransaction(iSales, iFromDate, iToDate, iItemCode, iStatus_CN, False)
            ' One pass builds one worksheet, named by the salesman code read from the row.
            For Each L As DataRow In mSaleTable.Rows
                Dim mSaleCode, mSaleName As String
                Dim mCustTable As DataTable
                Dim mSumQty As Integer, mFreeQty As Integer, mQty As Integer, mUnitFactMax As Integer
                Dim mSumAmount As Double
                '----------------
                Dim mTitleSalesRunnig As Integer, mMainRowRunnig As Integer
                Dim mTitleSumFreeQty As Integer
                Dim mTitleSumAmount As Double

                ' As in the _yh version, this counts salesman rows, so a sheet is added even for a
                ' salesman with no customer rows.
                I = I + 1

                ' The salesman code read here names the sheet and is the salesman argument to the
                ' customer and item-sum queries.
                mSaleCode = CV.String(L("SalesNo"))
                mSaleName = mEmp.Get_EmployeeName(mSaleCode)

                ' Rows 0 to 2 hold the title, the printed date and the date range, and the counter
                ' ends at 4, leaving row 3 blank.
                mRowCount = 0
                ' Sheet names come from SalesNo, so the salesman query must return each code only
                ' once and in a form Excel accepts as a sheet name.
                Dim mWks As ExcelWorksheet = myExcelFile.Worksheets.Add(mSaleCode)

                ' Landscape printing, as in the other salesman sheets.
                mWks.PrintOptions.Portrait = False
                mWks.Cells(0, 0).Value = _ReportName
                mRowCount = mRowCount + 1
                mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")

                mRowCount = mRowCount + 1
                ' The heading shows mDeclaration.FDate and TDate rather than the date strings
                ' passed to the queries. Unlike the _yh version, no status cell is written next to
                ' it.
                mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(mDeclaration.FDate, " ") & " - " & CV.StringDDMMMYYYY(mDeclaration.TDate, " ")

                mRowCount = mRowCount + 1
                mRowCount = mRowCount + 1
                ' The title gets bold after the rows are filled. Assigning a style leaves the
                ' value in place.
                mWks.Cells(0, 0).Style = mStyleHeader

                ' These resets matter because loop-body locals without initializers keep the
                ' previous pass's values. mTitleSalesRunnig is the smallest-unit total that ends
                ' up in column 4.
                mTitleSalesRunnig = 0
                mTitleSumAmount = 0
                mTitleSumFreeQty = 0
                'sale
                mWks.Cells(mRowCount, 0).Value = "Salsman : " & mSaleCode & " - " & mSaleName
                mWks.Cells(mRowCount, 0).Style = mStyleBlue
                mRowCount = mRowCount + 1
                'sale
                mWks.Cells(mRowCount, 0).Value = "Item Code" : mWks.Cells(mRowCount, 1).Value = "Description"
                mWks.Cells(mRowCount, 2).Value = "Sold(Default Unit)" : mWks.Cells(mRowCount, 3).Value = "Sold(Smallest Unit)" : mWks.Cells(mRowCount, 4).Value = "Total Sold(Smallest Unit)"
                ' The amount heading says VAT is included only for the exact value "IV"; anything
                ' else, including an empty string, is labelled as excluding VAT.
                mWks.Cells(mRowCount, 5).Value = "Amount" & IIf(iVatType = "IV", "(Including VAT)", "(Excluding VAT)")
                mWks.Cells(mRowCount, 6).Value = "Free(Default Unit)" : mWks.Cells(mRowCount, 7).Value = "Free(Smallest Unit)" : mWks.Cells(mRowCount, 8).Value = "Total Free(Smallest Unit)"
                ' The headings are made bold, and the numeric headings are given right alignment
                ' to match the numbers under them.
                mWks.Cells(mRowCount, 0).Style = mStyleHeader : mWks.Cells(mRowCount, 1).Style = mStyleHeader
                mWks.Cells(mRowCount, 2).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 3).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 4).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 5).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 6).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 7).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 8).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                ' The first customer heading follows directly under the column headings.
                mRowCount = mRowCount + 1
                '----------------------------------
                '-------------------------------
                'ลูกค้าที่ ขาย  บิลขาย กับ เครดิต
                mCustTable = mDataBO.GetCustomer_bySales(mSaleCode, iShopType, iProvince, iAmphur, iFromDate, iToDate, iCustNo, iItemCode, iStatus_CN, False)
                ' Each customer becomes a heading, its filtered item lines and one total row.
                ' Nothing is written between customer blocks.
                For Each R As DataRow In mCustTable.Rows
                    Dim mSumFreeQty As Integer
                    '----------------
                    Dim mSumAmount2 As Double
                    '----------------
                    mSumQty = 0 : mSumAmount2 = 0 : mSumFreeQty = 0
                    '----------------------------
                    'Customer
                    mWks.Cells(mRowCount, 0).Value = "Customer : " & CV.String(R("CustNo")) & " - " & CV.String(R("CustName"))
                    mWks.Cells(mRowCount, 0).Style = mStyleBlue
                    mRowCount = mRowCount + 1
                    'Customer

                    Dim mDataTable As DataTable = mDataBO.GetSumQty_NetAmount(iFromDate, iToDate, mSaleCode, CStr(R("CustNo")), iItemCode, iStatus_CN, False)
                    Dim mDataView As New DataView(mDataTable)
                    ' Rows where both the sold and free sums are zero are hidden from the loop but
                    ' stay in the table used by Compute.
                    mDataView.RowFilter = " SumQty2 <> 0 OR SumQtyFree2 <> 0 "

                    'Item
                    For Each T As DataRowView In mDataView
                        ' Mod on the lines below throws DivideByZeroException when UnitFactorMax
                        ' is 0, so every listed item needs a non-zero factor. Otherwise the Catch
                        ' ends the whole report without saving.
                        mUnitFactMax = CV.Double(T("UnitFactorMax"))

                        ' Compute sums all rows of mDataTable for this item code, outside the
                        ' view's filter. Several view rows with one code each print and add the
                        ' same item-wide totals.
                        mQty = CV.Double(mDataTable.Compute("SUM(SumQty2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))
                        mSumAmount = CV.Double(mDataTable.Compute("SUM(sumNetAmount2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))
                        mFreeQty = CV.Double(mDataTable.Compute("SUM(SumQtyFree2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))


                        ' Code and description come from the view row, so a code with several rows
                        ' prints once per row.
                        mWks.Cells(mRowCount, 0).Value = CV.String(T("ItemCode")) : mWks.Cells(mRowCount, 1).Value = CV.String(T("ItemDesc"))

                        ' Math.Truncate returns a Double, which is written straight to the cell. The
                        ' default-unit count is not kept, so the totals below leave column 2
                        ' empty.
                        mWks.Cells(mRowCount, 2).Value = Math.Truncate(mQty / mUnitFactMax)
                        ' Integer Mod gives the leftover smallest units and keeps the sign of
                        ' mQty. For 25 sold and a factor of 6 the row shows 4, 1 and 25.
                        mWks.Cells(mRowCount, 3).Value = mQty Mod mUnitFactMax
                        ' Column 4 is the undivided quantity, the figure added to the customer
                        ' total.
                        mWks.Cells(mRowCount, 4).Value = mQty
                        mWks.Cells(mRowCount, 5).Value = mSumAmount
                        ' The free split works the same way, with whole default units from
                        ' Truncate and the leftover from Mod.
                        mWks.Cells(mRowCount, 6).Value = Math.Truncate(mFreeQty / mUnitFactMax)
                        mWks.Cells(mRowCount, 7).Value = mFreeQty Mod mUnitFactMax
                        mWks.Cells(mRowCount, 8).Value = mFreeQty
                        '----------------------------
                        mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 3).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 5).Style.NumberFormat = "#,##0.00"
                        mWks.Cells(mRowCount, 6).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 7).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 8).Style.NumberFormat = "#,##0"
                        '----------------------------
                        mSumQty = mSumQty + mQty
                        mSumAmount2 = mSumAmount2 + mSumAmount
                        mSumFreeQty = mSumFreeQty + mFreeQty
                        ' One row per item, with the customer total directly after the last one.
                        mRowCount = mRowCount + 1

                    Next


                    ' The customer total is labelled in column 1, beside the item descriptions.
                    mWks.Cells(mRowCount, 1).Value = "Summary of Customer " & CV.String(R("CustNo"))
                    ' Only columns 4, 5 and 8 receive figures. Columns 2, 3, 6 and 7 are styled
                    ' but left empty.
                    mWks.Cells(mRowCount, 4).Value = mSumQty : mWks.Cells(mRowCount, 5).Value = mSumAmount2
                    mWks.Cells(mRowCount, 8).Value = mSumFreeQty
                    mWks.Cells(mRowCount, 1).Style = mStyleHeader
                    ' Column 2 still gets a whole-number format even though nothing is written to
                    ' it in this version.
                    mWks.Cells(mRowCount, 2).Style = mStyleNumber2 : mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                    mWks.Cells(mRowCount, 3).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 4).Style = mStyleNumber2 : mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                    mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 6).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 7).Style = mStyleNumber2
                    mWks.Cells(mRowCount, 8).Style = mStyleNumber2 : mWks.Cells(mRowCount, 8).Style.NumberFormat = "#,##0"
                    ' The customer totals roll up into the salesman totals, which print after the
                    ' last customer.
                    mTitleSalesRunnig = mTitleSalesRunnig + mSumQty
                    mTitleSumAmount = mTitleSumAmount + mSumAmount2
                    mTitleSumFreeQty = mTitleSumFreeQty + mSumFreeQty
                    ' The next customer starts on the very next row.
                    mRowCount = mRowCount + 1
                Next

                ' The salesman total row follows the last customer total, or the column headings
                ' when there were no customers.
                mWks.Cells(mRowCount, 1).Value = "Summary of Salesman No. " & mSaleCode
                ' With no customers these figures are the zeros set at the top of the salesman
                ' pass.
                mWks.Cells(mRowCount, 4).Value = mTitleSalesRunnig : mWks.Cells(mRowCount, 5).Value = mTitleSumAmount
                mWks.Cells(mRowCount, 8).Value = mTitleSumFreeQty

                ' A fresh bold header style is built on each salesman pass; cells styled from it
                ' later use the new object.
                mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
                mWks.Cells(mRowCount, 1).Style = mStyleHeader
                mWks.Cells(mRowCount, 2).Style = mStyleNumber2 : mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                mWks.Cells(mRowCount, 3).Style = mStyleNumber2
                mWks.Cells(mRowCount, 4).Style = mStyleNumber2 : mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                mWks.Cells(mRowCount, 6).Style = mStyleNumber2
                mWks.Cells(mRowCount, 7).Style = mStyleNumber2
                mWks.Cells(mRowCount, 8).Style = mStyleNumber2

                ' The whole-number format on column 4 is set a second time, after the whole row
                ' has been styled.
                mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"



                ' At 1/256 of a character per unit these widths give columns 0, 1 and 3 roughly
                ' 14, 39 and 16 characters.
                mWks.Columns(0).Width = 3500
                mWks.Columns(1).Width = 10000
                mWks.Columns(3).Width = 4000
            Next

            Dim mStr As String
            ' The file is saved when the salesman query returned at least one row, even if every
            ' sheet holds only headings.
            If (I > 0) Then


                ' The file name is built the same way as in the _yh report: slashes become
                ' underscores, then an underscore and the timestamp follow.
                Dim mFileName As String = Excel_Path & "\" & _ReportName.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' Nothing is written to disk before this point, so a failure earlier leaves no
                ' partial file.
                myExcelFile.SaveXlsx(mFileName)

                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The saved workbook is opened with the program Windows associates with .xlsx
                ' files, after the success message has been closed.
                System.Diagnostics.Process.Start(mFileName)

            Else
                ' Reached only when GetSalesInTransaction returned no rows.
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If


        Catch ex As Exception
            ' Any exception in the report reaches the user only as its message text in this box.
            MessageBox.Show(ex.Message, "SUMSALES_Cust_ITEM")
        End Try
    End Function

    ''' <summary>
    ''' Sales by shop type and item, with one sheet per salesman and a block for every shop type
    ''' from GetShopType_byShoptype that has items for that salesman. GetSalesInTransaction gets
    ''' False for approval, and the shop-type query takes no approval argument.
    ''' </summary>
    Public Function SUMSALES_ShopType_ITEM(ByVal _ReportName As String, ByVal iStatus_CN As Boolean, ByVal iIsFillterCustomer As Boolean, _
                                        ByVal iFromDate As String, ByVal iToDate As String, _
                                        ByVal iSales As String, _
                                        ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                        ByVal iItemCode As String, _
                                        ByVal iCustNo As String, ByVal iVatType As String) As Boolean


        ' SetLicense runs before the workbook is created, as every report in this module does.
        SpreadsheetInfo.SetLicense(ExcelLicense)
        ' This report's sheets go into a brand-new workbook held in the shared field.
        myExcelFile = New ExcelFile

        ' mRowCount is the next free row on the current sheet and restarts at 0 for each salesman.
        Dim mRowCount As Integer = 0
        Dim I, O As Integer
        ' The comma-split list of iSales is built here, but it is the salesman query that decides
        ' which sheets exist.
        Dim mSalesCodeList() As String = Split(iSales, ",")
        '----------------
        Dim mStyleHeader As CellStyle, mStyleNumber2 As CellStyle
        Dim mStyleBlue As CellStyle

        ' The early exit below sits inside this Try, so a failing shop-type query also ends in the
        ' Catch message.
        Try

            mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
            mStyleNumber2 = New CellStyle : mStyleNumber2.Font.Weight = ExcelFont.BoldWeight : mStyleNumber2.NumberFormat = "#,##0.00"
            mStyleBlue = New CellStyle : mStyleBlue.Font.Weight = ExcelFont.BoldWeight : mStyleBlue.Font.Color = Drawing.Color.Blue

            Dim mEmp As New Employee
            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem
            ' The salesman query takes approval False, as in SUMSALES_Cust_ITEM.
            Dim mSaleTable As DataTable = mDataBO.GetSalesInTransaction(iSales, iFromDate, iToDate, iItemCode, iStatus_CN, False)
            ' Shop types are read once, before any salesman, and the same rows are walked again
            ' for every salesman sheet.
            Dim mShopTypeTable As DataTable = mDataBO.GetShopType_byShoptype(iShopType)
            ' mShopTypeCode holds the shop type currently being processed and is passed to the
            ' item query for it.
            Dim mShopTypeCode As String = ""

            ' With no matching shop types the function returns at once: no sheet, no file and no
            ' message.
            If mShopTypeTable.Rows.Count = 0 Then Exit Function


            ' Each salesman row gives one worksheet, with a block for every shop type that has
            ' items.
            For Each L As DataRow In mSaleTable.Rows
                Dim mSaleCode, mSaleName As String
                Dim mDataTable As DataTable, mDataView As DataView
                Dim mSumQty As Integer, mFreeQty As Integer, mQty As Integer, mUnitFactMax As Integer
                Dim mSumAmount As Double
                '----------------
                Dim mTitleSalesRunnig As Integer, mMainRowRunnig As Integer
                Dim mTitleSumFreeQty As Integer
                Dim mTitleSumAmount As Double

                I = I + 1
                mSaleCode = CV.String(L("SalesNo"))
                mSaleName = mEmp.Get_EmployeeName(mSaleCode)

                mRowCount = 0
                ' The sheet takes its name from SalesNo. A repeated code in the salesman rows
                ' would require two sheets with the same name.
                Dim mWks As ExcelWorksheet = myExcelFile.Worksheets.Add(mSaleCode)

                ' The sheet prints in landscape.
                mWks.PrintOptions.Portrait = False
                mWks.Cells(0, 0).Value = _ReportName
                mRowCount = mRowCount + 1
                mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")

                mRowCount = mRowCount + 1
                ' The printed range comes from mDeclaration.FDate and TDate, while the queries use
                ' iFromDate and iToDate.
                mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(mDeclaration.FDate, " ") & " - " & CV.StringDDMMMYYYY(mDeclaration.TDate, " ")

                mRowCount = mRowCount + 1
                mRowCount = mRowCount + 1
                ' Rows 0 to 2 are filled, the counter ends at 4 and row 3 stays blank.
                mWks.Cells(0, 0).Style = mStyleHeader

                ' The three salesman totals are declared in the loop without initializers, so
                ' these resets are what start each sheet at zero.
                mTitleSalesRunnig = 0
                mTitleSumAmount = 0
                mTitleSumFreeQty = 0
                'sale
                mWks.Cells(mRowCount, 0).Value = "Salsman : " & mSaleCode & " - " & mSaleName
                mWks.Cells(mRowCount, 0).Style = mStyleBlue
                mRowCount = mRowCount + 1
                'sale
                mWks.Cells(mRowCount, 0).Value = "Item Code" : mWks.Cells(mRowCount, 1).Value = "Description"
                mWks.Cells(mRowCount, 2).Value = "Sold(Default Unit)" : mWks.Cells(mRowCount, 3).Value = "Sold(Smallest Unit)" : mWks.Cells(mRowCount, 4).Value = "Total Sold(Smallest Unit)"
                ' "IV" alone produces the including-VAT label.
                mWks.Cells(mRowCount, 5).Value = "Amount" & IIf(iVatType = "IV", "(Including VAT)", "(Excluding VAT)")
                mWks.Cells(mRowCount, 6).Value = "Free(Default Unit)" : mWks.Cells(mRowCount, 7).Value = "Free(Smallest Unit)" : mWks.Cells(mRowCount, 8).Value = "Total Free(Smallest Unit)"
                mWks.Cells(mRowCount, 0).Style = mStyleHeader : mWks.Cells(mRowCount, 1).Style = mStyleHeader
                mWks.Cells(mRowCount, 2).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 3).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 4).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 5).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 6).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 7).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                mWks.Cells(mRowCount, 8).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                ' The first shop-type block starts on the row right after the headings.
                mRowCount = mRowCount + 1
                '----------------------------------
                For Each R As DataRow In mShopTypeTable.Rows
                    Dim mSumFreeQty As Integer
                    '----------------
                    Dim mSumAmount2 As Double
                    '----------------
                    mShopTypeCode = R("ShopTypeCode")
                    '----------------
                    mSumQty = 0 : mSumAmount2 = 0 : mSumFreeQty = 0
                    '----------------------------
                    'Shop Type
                    mDataTable = mDataBO.GetSumQty_NetAmount_byShopType(iFromDate, iToDate, mSaleCode, mShopTypeCode, iItemCode, iStatus_CN)
                    mDataView = New DataView(mDataTable)
                    ' The filter leaves out items with neither sold nor free quantity before the
                    ' block is checked for emptiness.
                    mDataView.RowFilter = " SumQty2 <> 0 OR SumQtyFree2 <> 0 "

                    'Item
                    If mDataView.Count > 0 Then
                        ' The heading joins the code and the ShopTypeName from the shop-type row.
                        mWks.Cells(mRowCount, 0).Value = "Shop Type : " & mShopTypeCode & " - " & CV.String(R("ShopTypeName"))
                        mWks.Cells(mRowCount, 0).Style = mStyleBlue
                        mRowCount = mRowCount + 1

                        For Each T As DataRowView In mDataView

                            ' This report uses the default unit factor rather than UnitFactorMax.
                            ' A zero value makes Mod below throw DivideByZeroException and ends
                            ' the report through the Catch.
                            mUnitFactMax = CV.Double(T("UnitFactorDefault"))

                            ' As in the customer reports, Compute totals every row of the table
                            ' for this item code, so repeated rows for one code repeat those
                            ' totals and add them again.
                            mQty = CV.Double(mDataTable.Compute("SUM(SumQty2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))
                            mSumAmount = CV.Double(mDataTable.Compute("SUM(sumNetAmount2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))
                            mFreeQty = CV.Double(mDataTable.Compute("SUM(SumQtyFree2)", "itemCode = " & mFunction.CSQ(CV.String(T("ItemCode")))))

                            ' The code and description come from the view row.
                            mWks.Cells(mRowCount, 0).Value = CV.String(T("ItemCode")) : mWks.Cells(mRowCount, 1).Value = CV.String(T("ItemDesc"))

                            ' The split uses the default factor. With 30 sold and a factor of 6
                            ' the row shows 5, 0 and 30.
                            mWks.Cells(mRowCount, 2).Value = Math.Truncate(mQty / mUnitFactMax)
                            mWks.Cells(mRowCount, 3).Value = mQty Mod mUnitFactMax
                            ' Column 4 is the undivided smallest-unit quantity and the figure
                            ' added to the shop-type total.
                            mWks.Cells(mRowCount, 4).Value = mQty
                            mWks.Cells(mRowCount, 5).Value = mSumAmount
                            ' Free goods are split with the same default factor.
                            mWks.Cells(mRowCount, 6).Value = Math.Truncate(mFreeQty / mUnitFactMax)
                            mWks.Cells(mRowCount, 7).Value = mFreeQty Mod mUnitFactMax
                            mWks.Cells(mRowCount, 8).Value = mFreeQty
                            '----------------------------
                            mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                            mWks.Cells(mRowCount, 3).Style.NumberFormat = "#,##0"
                            mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                            mWks.Cells(mRowCount, 5).Style.NumberFormat = "#,##0.00"
                            mWks.Cells(mRowCount, 6).Style.NumberFormat = "#,##0"
                            mWks.Cells(mRowCount, 7).Style.NumberFormat = "#,##0"
                            mWks.Cells(mRowCount, 8).Style.NumberFormat = "#,##0"
                            '----------------------------
                            mSumQty = mSumQty + mQty
                            mSumAmount2 = mSumAmount2 + mSumAmount
                            mSumFreeQty = mSumFreeQty + mFreeQty
                            mRowCount = mRowCount + 1
                        Next

                        ' The shop-type total is labelled in column 1; its figures fill columns 4,
                        ' 5 and 8 only.
                        mWks.Cells(mRowCount, 1).Value = "Summary of Shop Type " & mShopTypeCode
                        mWks.Cells(mRowCount, 4).Value = mSumQty : mWks.Cells(mRowCount, 5).Value = mSumAmount2
                        mWks.Cells(mRowCount, 8).Value = mSumFreeQty
                        mWks.Cells(mRowCount, 1).Style = mStyleHeader
                        ' The total row is bold. The count columns override mStyleNumber2's
                        ' two-decimal format.
                        mWks.Cells(mRowCount, 2).Style = mStyleNumber2 : mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 3).Style = mStyleNumber2
                        mWks.Cells(mRowCount, 4).Style = mStyleNumber2 : mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                        mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                        mWks.Cells(mRowCount, 6).Style = mStyleNumber2
                        mWks.Cells(mRowCount, 7).Style = mStyleNumber2
                        mWks.Cells(mRowCount, 8).Style = mStyleNumber2 : mWks.Cells(mRowCount, 8).Style.NumberFormat = "#,##0"
                        ' The shop-type totals are added into the salesman totals only for blocks
                        ' that printed.
                        mTitleSalesRunnig = mTitleSalesRunnig + mSumQty
                        mTitleSumAmount = mTitleSumAmount + mSumAmount2
                        mTitleSumFreeQty = mTitleSumFreeQty + mSumFreeQty
                        ' The next shop-type block starts on the following row.
                        mRowCount = mRowCount + 1
                    End If

                Next


                ' This is written even when no shop type had items, which gives a salesman sheet
                ' with only headings and a zero total.
                mWks.Cells(mRowCount, 1).Value = "Summary of Salesman No. " & mSaleCode
                ' These salesman figures are the sums of the printed shop-type totals.
                mWks.Cells(mRowCount, 4).Value = mTitleSalesRunnig : mWks.Cells(mRowCount, 5).Value = mTitleSumAmount
                mWks.Cells(mRowCount, 8).Value = mTitleSumFreeQty

                ' A new bold header style is made per salesman and applied to the total label
                ' below.
                mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
                mWks.Cells(mRowCount, 1).Style = mStyleHeader
                mWks.Cells(mRowCount, 2).Style = mStyleNumber2 : mWks.Cells(mRowCount, 2).Style.NumberFormat = "#,##0"
                mWks.Cells(mRowCount, 3).Style = mStyleNumber2
                mWks.Cells(mRowCount, 4).Style = mStyleNumber2 : mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"
                mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                mWks.Cells(mRowCount, 6).Style = mStyleNumber2
                mWks.Cells(mRowCount, 7).Style = mStyleNumber2
                mWks.Cells(mRowCount, 8).Style = mStyleNumber2

                ' The whole-number format on column 4 is applied once more after styling the row.
                mWks.Cells(mRowCount, 4).Style.NumberFormat = "#,##0"



                ' Columns 0, 1 and 3 are widened to about 14, 39 and 16 characters.
                mWks.Columns(0).Width = 3500
                mWks.Columns(1).Width = 10000
                mWks.Columns(3).Width = 4000
            Next

            Dim mStr As String
            ' Saving depends on salesman rows, not on whether any shop type printed items.
            If (I > 0) Then

                ' Slashes in the report name are replaced and a second-resolution timestamp is
                ' appended.
                Dim mFileName As String = Excel_Path & "\" & _ReportName.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' The whole workbook is written in one call after all sheets are complete.
                myExcelFile.SaveXlsx(mFileName)

                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                System.Diagnostics.Process.Start(mFileName)

            Else
                ' This runs when the salesman query returned no rows but shop types were found.
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If


        Catch ex As Exception
            ' Errors show only their message text.
            MessageBox.Show(ex.Message, "SUMSALES_Cust_ITEM")
        End Try
    End Function

    ''' <summary>
    ''' A visit timeline per salesman. For each code in iSales it lists every type '3' transaction,
    ''' plus type '4' ones when bIncludingCN is set (the title then says credit notes are included).
    ''' Item summaries for the '3' transactions, for the '4' ones and for both together follow. Only
    ''' salesmen with transactions get a sheet.
    ''' </summary>
    Public Function SalesOnTime_Tracking_Customer(ByVal _ReportName As String, ByVal iFromDate As String, ByVal iToDate As String, _
                                        ByVal iSales As String, _
                                        ByVal iVatType As String, ByVal bIncludingCN As Boolean) As Boolean
        ' The license is set before the workbook is created, as in every report here.
        SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New ExcelFile
        ' mCnt counts salesmen that got a sheet, and mLineCount is the next free row on the
        ' current sheet.
        Dim mCnt As Integer, mLineCount As Integer = 0

        Dim mStyleHeader As CellStyle, mStyleNumber2 As CellStyle, mStyleBoldNumber2 As CellStyle, mStyleNumberAlignCenter As CellStyle
        Dim mStyleSalesName As CellStyle, mStyleBold As CellStyle
        Dim mStyleBoldRed As CellStyle, mStyleBoldRedHeader As CellStyle
        Dim mStyleBoldRedRight As CellStyle, mStyleGray As CellStyle

        Dim mSaleName As String
        Dim mCustCode, mCustName, mCustTypeCode As String

        ' mDocNo and mTranType hold the current transaction's number and type, which select its
        ' detail and header rows and its colouring.
        Dim mDocNo As String, mTranType As String

        ' iSales is split on commas. An input like "'S01','S02'" gives two entries, whose quotes
        ' are stripped at the start of the loop.
        Dim mSalesCodeList() As String = Split(iSales, ",")
        Dim I, O As Integer

        ' mDTItem is reused for per-document detail and for the three summary item lists;
        ' mDRHeader likewise holds whichever header row is current.
        Dim mDTItem As DataTable, mDRHeader As DataRow, mDTTran_Total_1 As DataTable

        ' StockBO provides Show_StringQty, whose return value fills every quantity cell in this
        ' report.
        Dim mSTKBo As New StockBO

        Try
            '----------------
            mStyleHeader = New CellStyle : mStyleHeader.font.weight = ExcelFont.BoldWeight
            ' mStyleNumber2 here has no bold weight, only the two-decimal format, and is used for
            ' item amounts.
            mStyleNumber2 = New CellStyle : mStyleNumber2.NumberFormat = "#,##0.00"
            mStyleBoldNumber2 = New CellStyle : mStyleBoldNumber2.Font.Weight = ExcelFont.BoldWeight : mStyleBoldNumber2.NumberFormat = "#,##0.00"
            ' This style only sets the whole-number format; the quantity cells that use it get
            ' right alignment afterwards.
            mStyleNumberAlignCenter = New CellStyle : mStyleNumberAlignCenter.NumberFormat = "#,##0"
            mStyleBold = New CellStyle : mStyleBold.Font.Weight = ExcelFont.BoldWeight : mStyleBold.NumberFormat = "#,##0"
            mStyleSalesName = New CellStyle : mStyleSalesName.Font.Weight = ExcelFont.BoldWeight : mStyleSalesName.Font.Color = Drawing.Color.Blue
            mStyleBoldRed = New CellStyle : mStyleBoldRed.font.Weight = ExcelFont.BoldWeight : mStyleBoldRed.Font.Color = Drawing.Color.Red
            ' mStyleBoldRedHeader has normal weight and red colour.
            mStyleBoldRedHeader = New CellStyle : mStyleBoldRedHeader.Font.Weight = ExcelFont.NormalWeight : mStyleBoldRedHeader.Font.Color = Drawing.Color.Red
            ' mStyleGray sets only a pattern background colour.
            mStyleGray = New CellStyle : mStyleGray.FillPattern.PatternBackgroundColor = Drawing.Color.WhiteSmoke
            mStyleBoldRedRight = New CellStyle : mStyleBoldRedRight.Font.Weight = ExcelFont.BoldWeight : mStyleBoldRedRight.Font.Color = Drawing.Color.Red
            ' The red right-aligned style gets the two-decimal format, and the closing free total
            ' uses it.
            mStyleBoldRedRight.NumberFormat = "#,##0.00"

            ' The salesman name comes from Sales, the pay type from Customer, and amphur and
            ' province names from Amphur.
            Dim mEmployeeBO As New Employee, mSaleBO As New Sales, mCustomerBO As New Customer, mAmphurBO As New Amphur
            ' One data object supplies the transaction list, the per-document detail and header
            ' rows, and the summary queries.
            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem

            '------------------------
            For Each mSaleCodeItem As String In mSalesCodeList
                Dim mSaleCode_Data As String = mSaleCodeItem
                ' Quotes are removed so the code can serve as a sheet name, a label and a query
                ' argument. Spaces around the commas are not trimmed.
                mSaleCode_Data = mSaleCode_Data.Replace("'", "")
                ' This report looks up the name through Sales.GetSalesName, while the summary
                ' reports use Employee.
                mSaleName = mSaleBO.GetSalesName(mSaleCode_Data)
                If bIncludingCN Then
                    ' Transaction types go in as a quoted list: '3' alone, or '3','4' when
                    ' bIncludingCN is set.
                    mDTTran_Total_1 = mDataBO.GetSalesInTransaction_IN_Customer(mSaleCode_Data, iFromDate, iToDate, "'3','4'")
                Else
                    mDTTran_Total_1 = mDataBO.GetSalesInTransaction_IN_Customer(mSaleCode_Data, iFromDate, iToDate, "'3'")
                End If
                ' Salesmen without transactions get no sheet and do not count toward mCnt, so the
                ' not-found message appears only when no salesman had any.
                If mDTTran_Total_1.Rows.Count > 0 Then

                    ' mCnt grows only for salesmen with transactions; it is the save condition at
                    ' the end.
                    mCnt = mCnt + 1
                    ' Rows 0 to 3 are fixed and the counter reaches 5, leaving row 4 blank above
                    ' the salesman line.
                    mLineCount = 0

                    ' Each code becomes a sheet name, so a code repeated in iSales would need a
                    ' second sheet with the same name.
                    Dim mWks As ExcelWorksheet = myExcelFile.Worksheets.Add(mSaleCode_Data)
                    mWks.PrintOptions.Portrait = False
                    If bIncludingCN Then
                        ' The title itself records whether credit notes were included, so two runs
                        ' with different flags can be told apart in the file.
                        mWks.Cells(0, 0).Value = _ReportName & "  [Including Credit Note] "
                    Else
                        mWks.Cells(0, 0).Value = _ReportName & "  [Excluding Credit Note] "
                    End If
                    mLineCount = mLineCount + 1
                    ' The printed date comes from LANRERO.CurrentDate and the time from Now.
                    mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")
                    mLineCount = mLineCount + 1
                    ' Unlike the sales summaries, this heading formats the same iFromDate and
                    ' iToDate strings that go to the queries.
                    mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(iFromDate, " ") & " - " & CV.StringDDMMMYYYY(iToDate, " ")
                    mLineCount = mLineCount + 1
                    ' The VAT system is printed as passed, with no mapping to a label.
                    mWks.Cells(3, 0).Value = "Vat System : " & iVatType

                    mLineCount = mLineCount + 1
                    mLineCount = mLineCount + 1
                    ' The title is made bold after all fixed rows are written.
                    mWks.Cells(0, 0).Style = mStyleHeader

                    'sale
                    mWks.Cells(mLineCount, 0).Value = "Salsman : " & mSaleCode_Data & " - " & mSaleName
                    mWks.Cells(mLineCount, 0).Style = mStyleSalesName
                    mLineCount = mLineCount + 1
                    'headder
                    mWks.Cells(mLineCount, 0).Value = "Date"
                    mWks.Cells(mLineCount, 1).Value = "Time"
                    mWks.Cells(mLineCount, 2).Value = "Code / Customer"
                    mWks.Cells(mLineCount, 3).Value = "Description"
                    mWks.Cells(mLineCount, 4).Value = "Sales Quantity"
                    mWks.Cells(mLineCount, 5).Value = "Amount"
                    mWks.Cells(mLineCount, 6).Value = "Free Quantity"
                    mWks.Cells(mLineCount, 7).Value = "Customer"
                    mWks.Cells(mLineCount, 8).Value = "Pay Type"

                    mWks.Cells(mLineCount, 0).Style = mStyleHeader
                    mWks.Cells(mLineCount, 1).Style = mStyleHeader
                    mWks.Cells(mLineCount, 2).Style = mStyleHeader
                    mWks.Cells(mLineCount, 3).Style = mStyleHeader
                    mWks.Cells(mLineCount, 4).Style = mStyleHeader
                    mWks.Cells(mLineCount, 5).Style = mStyleHeader
                    mWks.Cells(mLineCount, 6).Style = mStyleHeader
                    mWks.Cells(mLineCount, 7).Style = mStyleHeader
                    mWks.Cells(mLineCount, 8).Style = mStyleHeader
                    ' The first transaction line starts directly under the headings.
                    mLineCount = mLineCount + 1

                    'Customer
                    For Each R As DataRow In mDTTran_Total_1.Rows
                        mCustCode = CV.String(R("CustNo"))
                        mCustName = CV.String(R("CustName"))
                        mCustTypeCode = CV.String(R("CustomerType"))
                        ' The pay type is fetched once per transaction row, even when the same
                        ' customer repeats.
                        Dim mPayTypeName As String = mCustomerBO.GetPayType(mCustCode)

                        ' DocNo and TransacType pass into the detail and header queries when this
                        ' row's customer type calls for document detail.
                        mDocNo = CV.String(R("DocNo"))
                        mTranType = CV.String(R("TransacType"))

                        ' The document date goes through CV.String before being formatted as day,
                        ' month and year.
                        mWks.Cells(mLineCount, 0).Value = CV.StringDDMMYYYY(CV.String(R("DocDate")))
                        ' The document time is written as stored.
                        mWks.Cells(mLineCount, 1).Value = CV.String(R("DocTime"))

                        ' On the customer line, columns 4 to 6 hold tumbol, amphur and province.
                        ' The item lines below use the same columns for quantity, amount and free
                        ' quantity, as the header names them.
                        mWks.Cells(mLineCount, 2).Value = mCustCode & " - " & mCustName
                        mWks.Cells(mLineCount, 4).Value = CV.String(R("Tumbol"))
                        mWks.Cells(mLineCount, 5).Value = mAmphurBO.GetAmphurDesc(CV.String(R("AmphurCode")))
                        mWks.Cells(mLineCount, 6).Value = mAmphurBO.GetProvinceDesc(CV.String(R("ProvCode")))

                        ' NewCustomer 0 is labelled old (เก่า) and any other value new (ใหม่).
                        ' Only a value of exactly 1 also gets the blue style below.
                        mWks.Cells(mLineCount, 7).Value = IIf(CV.Integer(R("NewCustomer")) = 0, "เก่า", "ใหม่")
                        ' The pay-type name fills the last column of the customer line.
                        mWks.Cells(mLineCount, 8).Value = mPayTypeName
                        ' All nine cells of the customer line are styled. Type "4" rows are bold
                        ' red and every other type is bold black.
                        For I = 0 To 8
                            If mTranType.Equals("4") Then
                                mWks.Cells(mLineCount, I).Style = mStyleBoldRed
                            Else
                                mWks.Cells(mLineCount, I).Style = mStyleHeader
                            End If

                        Next

                        If CV.Integer(R("NewCustomer")) = 1 Then
                            ' A value of exactly 1 turns the customer-type cell blue after the row
                            ' styling, overriding the red or black set just above.
                            mWks.Cells(mLineCount, 7).Style = mStyleSalesName
                        End If

                        ' The reason line or document detail starts on the row right after the
                        ' customer line.
                        mLineCount = mLineCount + 1

                        ' Customer types 00 and 10 get a reason line from ReasonDesc, and 11 and
                        ' 01 get the document detail below. Any other type gets only the customer
                        ' line.
                        If mCustTypeCode <> "11" AndAlso mCustTypeCode <> "01" Then
                            ' Only "00" and "10" can reach this Select, and both print the same
                            ' red reason text in column 3.
                            Select Case mCustTypeCode
                                Case "00"
                                    mWks.Cells(mLineCount, 3).Value = "ขายไม่ได้เพราะ : " & CV.String(R("ReasonDesc"))
                                    mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                                    mLineCount = mLineCount + 1
                                Case "10"
                                    mWks.Cells(mLineCount, 3).Value = "ขายไม่ได้เพราะ : " & CV.String(R("ReasonDesc"))
                                    mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                                    mLineCount = mLineCount + 1

                            End Select
                        End If

                        ' This is the complement of the branch above. Customer types "11" and "01"
                        ' get the items, totals, discount and net of the document.
                        If mCustTypeCode = "11" Or mCustTypeCode = "01" Then
                            ' The initializers run on every pass, so each document's quantity
                            ' totals start at 0.
                            Dim mDocQty As Integer = 0, mDocFreeQty As Integer = 0
                            '------------detail
                            mDTItem = mDataBO.GetTransac_Detail_72K(mDocNo, mTranType)
                            For Each ITM As DataRow In mDTItem.Rows


                                ' Date and time cells are cleared on item lines, so only the
                                ' customer line shows them.
                                mWks.Cells(mLineCount, 0).Value = ""
                                mWks.Cells(mLineCount, 1).Value = ""
                                mWks.Cells(mLineCount, 2).Value = CV.String(ITM("ItemCode"))
                                mWks.Cells(mLineCount, 3).Value = CV.String(ITM("ItemDesc"))
                                ' Quantity cells hold the text from Show_StringQty, while the
                                ' document total below adds the raw Qty values.
                                mWks.Cells(mLineCount, 4).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("Qty")))

                                ' The amount cell holds a Double and takes the two-decimal style
                                ' below.
                                mWks.Cells(mLineCount, 5).Value = CV.Double(ITM("Amount"))
                                mWks.Cells(mLineCount, 6).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("FreeQty")))

                                ' The customer and pay-type columns are cleared on item lines.
                                mWks.Cells(mLineCount, 7).Value = "" : mWks.Cells(mLineCount, 8).Value = ""

                                ' The quantity and amount cells on item lines are aligned to the
                                ' right.
                                mWks.Cells(mLineCount, 4).Style = mStyleNumberAlignCenter
                                mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 5).Style = mStyleNumber2
                                mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 6).Style = mStyleNumberAlignCenter
                                mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                                ' Raw quantities are summed as Integers for the document's Total
                                ' row.
                                mDocQty = mDocQty + CV.Integer(ITM("Qty"))

                                mDocFreeQty = mDocFreeQty + CV.Integer(ITM("FreeQty"))

                                ' Each item occupies one row; the Total row follows immediately.
                                mLineCount = mLineCount + 1

                                ' DoEvents runs after each item line.
                                Application.DoEvents()
                            Next

                            ' GetTransac_Header_72K must return a row for every listed document.
                            ' Rows(0) on an empty table throws IndexOutOfRangeException, and the
                            ' Catch ends the whole report.
                            mDRHeader = CType(mDataBO.GetTransac_Header_72K(mDocNo, mTranType), DataTable).Rows(0)

                            ' The Total row sits under the descriptions in column 3.
                            mWks.Cells(mLineCount, 3).Value = "Total"
                            mWks.Cells(mLineCount, 4).Value = mDocQty
                            ' Quantities are summed from the item rows above, but the amount comes
                            ' from the header's TotalBeforeDisc rather than from adding the item
                            ' amounts.
                            mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("TotalBeforeDisc"))
                            ' The free total is the sum of raw FreeQty values from the item rows
                            ' above.
                            mWks.Cells(mLineCount, 6).Value = mDocFreeQty

                            ' Credit-note documents repeat the bold styles and then turn the four
                            ' total cells red.
                            If mTranType.Equals("4") Then
                                mWks.Cells(mLineCount, 3).Style = mStyleHeader
                                mWks.Cells(mLineCount, 4).Style = mStyleBold
                                mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                                mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 6).Style = mStyleBold
                                mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                                mWks.Cells(mLineCount, 4).Style.Font.Color = Drawing.Color.Red
                                mWks.Cells(mLineCount, 5).Style.Font.Color = Drawing.Color.Red
                                mWks.Cells(mLineCount, 6).Style.Font.Color = Drawing.Color.Red
                            Else
                                mWks.Cells(mLineCount, 3).Style = mStyleHeader
                                mWks.Cells(mLineCount, 4).Style = mStyleBold
                                mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                                mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mLineCount, 6).Style = mStyleBold
                                mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            End If
                            ' The discount row follows the Total row directly.
                            mLineCount = mLineCount + 1

                            ' The bill discount comes straight from the document header's BillDisc
                            ' field.
                            mWks.Cells(mLineCount, 3).Value = "Bill Discount"
                            mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("BillDisc"))
                            mWks.Cells(mLineCount, 3).Style = mStyleHeader
                            mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                            mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            ' Only type "4" documents turn the discount row red.
                            If mTranType.Equals("4") Then
                                mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                                mWks.Cells(mLineCount, 5).Style.Font.Color = Drawing.Color.Red
                            End If
                            mLineCount = mLineCount + 1

                            ' The net row names both the customer code and the document number, so
                            ' repeated visits to one customer stay distinguishable.
                            mWks.Cells(mLineCount, 3).Value = "Total Net of Customer " & mCustCode & " (" & mDocNo & ")"
                            ' The net figure is the header's NetTotal as stored; it is not
                            ' computed from the total and discount shown above it.
                            mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("NetTotal"))
                            mWks.Cells(mLineCount, 3).Style = mStyleHeader
                            mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                            mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            If mTranType.Equals("4") Then
                                mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                                mWks.Cells(mLineCount, 5).Style.Font.Color = Drawing.Color.Red
                            End If
                            ' The two increments leave a blank row between documents.
                            mLineCount = mLineCount + 1
                            mLineCount = mLineCount + 1

                        End If

                        ' DoEvents also runs once per transaction row, including rows that wrote
                        ' only a customer line.
                        Application.DoEvents()
                    Next

                    'Bill Total
                    '-------------------------------
                    '-------------------------------
                    mWks.Cells(mLineCount, 0).Value = "Summary of Item (บิลขาย)"
                    mWks.Cells(mLineCount, 0).Style = mStyleSalesName
                    ' These initializers run on each salesman pass, so each sheet's summary totals
                    ' start at zero.
                    Dim mTotQty As Integer = 0 : Dim mTotFreeQty As Integer = 0

                    '------------detail
                    mDTItem = mDataBO.GetTransac_SumDetail_72K(mSaleCode_Data, iFromDate, iToDate, "'3'")
                    For Each ITM As DataRow In mDTItem.Rows

                        ' The row counter is advanced before writing, so the first summary item
                        ' lands on the row right after the heading.
                        mLineCount = mLineCount + 1
                        mWks.Cells(mLineCount, 0).Value = ""
                        mWks.Cells(mLineCount, 1).Value = ""
                        mWks.Cells(mLineCount, 2).Value = CV.String(ITM("ItemCode"))
                        mWks.Cells(mLineCount, 3).Value = CV.String(ITM("ItemDesc"))

                        ' The quantities are shown through Show_StringQty, as in the document
                        ' detail.
                        mWks.Cells(mLineCount, 4).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("Qty")))
                        mWks.Cells(mLineCount, 5).Value = CV.Double(ITM("Amount"))
                        mWks.Cells(mLineCount, 6).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("FreeQty")))
                        mWks.Cells(mLineCount, 7).Value = "" : mWks.Cells(mLineCount, 8).Value = ""


                        mWks.Cells(mLineCount, 4).Style = mStyleNumberAlignCenter
                        mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mLineCount, 5).Style = mStyleNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mLineCount, 6).Style = mStyleNumberAlignCenter
                        mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                        ' The raw Qty and FreeQty values are summed for the summary Total row.
                        mTotQty = mTotQty + CV.Integer(ITM("Qty"))

                        mTotFreeQty = mTotFreeQty + CV.Integer(ITM("FreeQty"))

                        ' DoEvents runs after each summary item.
                        Application.DoEvents()
                    Next

                    ' This moves past the last item line, or past the heading when no item rows
                    ' came back.
                    mLineCount = mLineCount + 1
                    'header
                    mWks.Cells(mLineCount, 0).Value = "Summary of bill net amount"
                    mWks.Cells(mLineCount, 0).Style = mStyleSalesName
                    ' The same Rows(0) rule applies: the summary header query must return a row,
                    ' even when mDTItem above was empty.
                    mDRHeader = CType(mDataBO.GetTransac_SumHeader_72K(mSaleCode_Data, iFromDate, iToDate, "'3'"), DataTable).Rows(0)

                    ' The Total sits on the same row as the heading, in column 3.
                    mWks.Cells(mLineCount, 3).Value = "Total"
                    mWks.Cells(mLineCount, 4).Value = mTotQty
                    ' The amount is sumTotalBeforeDisc from the summary header, not the sum of the
                    ' item amounts.
                    mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumTotalBeforeDisc"))
                    ' The free total here is the raw sum of the type '3' summary items.
                    mWks.Cells(mLineCount, 6).Value = mTotFreeQty

                    mWks.Cells(mLineCount, 3).Style = mStyleHeader
                    mWks.Cells(mLineCount, 4).Style = mStyleBold
                    mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                    mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    mWks.Cells(mLineCount, 6).Style = mStyleBold
                    mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    ' Bill discount and net each take the row below the previous one.
                    mLineCount = mLineCount + 1
                    mWks.Cells(mLineCount, 3).Value = "Bill Discount"
                    ' The discount comes from the summary header's sumBillDisc field.
                    mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumBillDisc"))
                    mWks.Cells(mLineCount, 3).Style = mStyleHeader
                    mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                    mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    mLineCount = mLineCount + 1
                    mWks.Cells(mLineCount, 3).Value = "Total Net"
                    ' The net comes from the summary header's sumNetTotal field.
                    mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumNetTotal"))
                    mWks.Cells(mLineCount, 3).Style = mStyleHeader
                    mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                    mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    ' The next block starts on the row after the net figure.
                    mLineCount = mLineCount + 1
                    '--------------------------
                    Dim mTotFreeAmount As Double = mTotFreeQty
                    ' The credit-note summary and the combined net summary are written only when
                    ' bIncludingCN is set.
                    If bIncludingCN Then 'Cn

                        ' The return summary heading is bold red, matching the red of credit-note
                        ' transaction lines.
                        mWks.Cells(mLineCount, 0).Value = "Summary of Item (รับคืน)"
                        mWks.Cells(mLineCount, 0).Style = mStyleBoldRed
                        ' The return totals are initialised on each pass and kept apart from the
                        ' sales totals.
                        Dim mTotQty_CN As Integer = 0 : Dim mTotFreeQty_CN As Integer = 0

                        '------------detail
                        mDTItem = mDataBO.GetTransac_SumDetail_72K(mSaleCode_Data, iFromDate, iToDate, "'4'")
                        For Each ITM As DataRow In mDTItem.Rows

                            ' As above, the counter moves before each write, so items follow the
                            ' heading without a gap.
                            mLineCount = mLineCount + 1
                            mWks.Cells(mLineCount, 0).Value = ""
                            mWks.Cells(mLineCount, 1).Value = ""
                            mWks.Cells(mLineCount, 2).Value = CV.String(ITM("ItemCode"))
                            mWks.Cells(mLineCount, 3).Value = CV.String(ITM("ItemDesc"))

                            mWks.Cells(mLineCount, 4).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("Qty")))
                            mWks.Cells(mLineCount, 5).Value = CV.Double(ITM("Amount"))
                            mWks.Cells(mLineCount, 6).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("FreeQty")))
                            mWks.Cells(mLineCount, 7).Value = "" : mWks.Cells(mLineCount, 8).Value = ""

                            mWks.Cells(mLineCount, 4).Style = mStyleNumberAlignCenter
                            mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mLineCount, 5).Style = mStyleNumber2
                            mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mLineCount, 6).Style = mStyleNumberAlignCenter
                            mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                            ' Raw quantities of returned items are summed for the return Total
                            ' row.
                            mTotQty_CN = mTotQty_CN + CV.Integer(ITM("Qty"))

                            mTotFreeQty_CN = mTotFreeQty_CN + CV.Integer(ITM("FreeQty"))

                            Application.DoEvents()
                        Next

                        ' The net amount heading follows the last returned item.
                        mLineCount = mLineCount + 1
                        'header
                        mWks.Cells(mLineCount, 0).Value = "Summary of bill net amount"
                        mWks.Cells(mLineCount, 0).Style = mStyleBoldRed
                        ' This query must return a row even when the salesman has no type '4'
                        ' transactions in the range.
                        mDRHeader = CType(mDataBO.GetTransac_SumHeader_72K(mSaleCode_Data, iFromDate, iToDate, "'4'"), DataTable).Rows(0)

                        ' Total, discount and net for returns come from the type '4' summary
                        ' header.
                        mWks.Cells(mLineCount, 3).Value = "Total"
                        mWks.Cells(mLineCount, 4).Value = mTotQty_CN
                        mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumTotalBeforeDisc"))
                        mWks.Cells(mLineCount, 6).Value = mTotFreeQty_CN

                        mWks.Cells(mLineCount, 3).Style = mStyleHeader
                        mWks.Cells(mLineCount, 4).Style = mStyleBold
                        mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mLineCount, 6).Style = mStyleBold
                        mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        ' The four cells of the return Total are turned red after their bold
                        ' styles are set.
                        mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                        mWks.Cells(mLineCount, 4).Style.Font.Color = Drawing.Color.Red
                        mWks.Cells(mLineCount, 5).Style.Font.Color = Drawing.Color.Red
                        mWks.Cells(mLineCount, 6).Style.Font.Color = Drawing.Color.Red

                        mLineCount = mLineCount + 1
                        mWks.Cells(mLineCount, 3).Value = "Bill Discount"
                        ' The return discount comes from sumBillDisc on the type '4' header.
                        mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumBillDisc"))
                        mWks.Cells(mLineCount, 3).Style = mStyleHeader
                        mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        ' The discount row is red for returns.
                        mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                        mWks.Cells(mLineCount, 5).Style.Font.Color = Drawing.Color.Red
                        mLineCount = mLineCount + 1

                        mWks.Cells(mLineCount, 3).Value = "Total Net"
                        ' The return net comes from sumNetTotal on the type '4' header.
                        mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumNetTotal"))
                        mWks.Cells(mLineCount, 3).Style = mStyleHeader
                        mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        ' The net row is red as well.
                        mWks.Cells(mLineCount, 3).Style.Font.Color = Drawing.Color.Red
                        mWks.Cells(mLineCount, 5).Style.Font.Color = Drawing.Color.Red
                        ' The combined block starts on the row after the return net.
                        mLineCount = mLineCount + 1
                        '++++++++++++++++++++++++++++++++++++++++++++++

                        mWks.Cells(mLineCount, 0).Value = "Summary of Item (ยอดรวมสุทธิ = บิลขาย-รับคืน)"
                        mWks.Cells(mLineCount, 0).Style = mStyleSalesName
                        ' Net totals are initialised on each pass and added up from the combined
                        ' item rows.
                        Dim mTotQty_Net As Integer = 0 : Dim mTotFreeQty_Net As Integer = 0


                        '------------detail
                        mDTItem = mDataBO.GetTransac_SumDetail_Total_72K(mSaleCode_Data, iFromDate, iToDate, "'3','4'")
                        For Each ITM As DataRow In mDTItem.Rows

                            ' Items start right under the combined heading.
                            mLineCount = mLineCount + 1
                            mWks.Cells(mLineCount, 0).Value = ""
                            mWks.Cells(mLineCount, 1).Value = ""
                            mWks.Cells(mLineCount, 2).Value = CV.String(ITM("ItemCode"))
                            mWks.Cells(mLineCount, 3).Value = CV.String(ITM("ItemDesc"))

                            ' Quantities are shown as the text returned by Show_StringQty.
                            mWks.Cells(mLineCount, 4).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("Qty")))
                            mWks.Cells(mLineCount, 5).Value = CV.Double(ITM("Amount"))
                            mWks.Cells(mLineCount, 6).Value = mSTKBo.Show_StringQty("", CV.String(ITM("ItemCode")), CV.Integer(ITM("FreeQty")))
                            mWks.Cells(mLineCount, 7).Value = "" : mWks.Cells(mLineCount, 8).Value = ""


                            mWks.Cells(mLineCount, 4).Style = mStyleNumberAlignCenter
                            mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mLineCount, 5).Style = mStyleNumber2
                            mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mLineCount, 6).Style = mStyleNumberAlignCenter
                            mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                            ' These sums feed the combined Total row and the closing free total.
                            mTotQty_Net = mTotQty_Net + CV.Integer(ITM("Qty"))

                            mTotFreeQty_Net = mTotFreeQty_Net + CV.Integer(ITM("FreeQty"))
                            ' DoEvents runs after each combined item line.
                            Application.DoEvents()
                        Next
                        ' With credit notes, the closing free total is the net one.
                        mTotFreeAmount = mTotFreeQty_Net

                        ' The combined net heading follows the last combined item.
                        mLineCount = mLineCount + 1
                        'header
                        mWks.Cells(mLineCount, 0).Value = "Summary of bill net amount"
                        mWks.Cells(mLineCount, 0).Style = mStyleSalesName
                        ' The combined header query must return a row as well, or Rows(0) throws
                        ' and the report ends.
                        mDRHeader = CType(mDataBO.GetTransac_SumHeader_Total_72K(mSaleCode_Data, iFromDate, iToDate, "'3','4'"), DataTable).Rows(0)

                        ' The combined Total shows the summed quantities and the header's
                        ' sumTotalBeforeDisc.
                        mWks.Cells(mLineCount, 3).Value = "Total"
                        mWks.Cells(mLineCount, 4).Value = mTotQty_Net
                        mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumTotalBeforeDisc"))
                        ' The free column shows the combined free total, the same value later
                        ' printed as the closing total.
                        mWks.Cells(mLineCount, 6).Value = mTotFreeQty_Net

                        mWks.Cells(mLineCount, 3).Style = mStyleHeader
                        mWks.Cells(mLineCount, 4).Style = mStyleBold
                        mWks.Cells(mLineCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mLineCount, 6).Style = mStyleBold
                        mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        ' Bill discount and net follow on their own rows.
                        mLineCount = mLineCount + 1
                        mWks.Cells(mLineCount, 3).Value = "Bill Discount"
                        ' The combined discount is sumBillDisc from the combined header.
                        mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumBillDisc"))
                        mWks.Cells(mLineCount, 3).Style = mStyleHeader
                        mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mLineCount = mLineCount + 1

                        mWks.Cells(mLineCount, 3).Value = "Total Net"
                        ' The combined net is sumNetTotal from the combined header.
                        mWks.Cells(mLineCount, 5).Value = CV.Double(mDRHeader("sumNetTotal"))
                        mWks.Cells(mLineCount, 3).Style = mStyleHeader
                        mWks.Cells(mLineCount, 5).Style = mStyleBoldNumber2
                        mWks.Cells(mLineCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right


                        ' The closing free quantity line comes next.
                        mLineCount = mLineCount + 1
                    End If
                    ' This sits outside the bIncludingCN branch, so it is written on every sheet.
                    mWks.Cells(mLineCount, 3).Value = "Total Free Quantity"
                    ' Without credit notes this is the type '3' free total; with them it is the
                    ' combined one.
                    mWks.Cells(mLineCount, 6).Value = mTotFreeAmount
                    ' The label is bold red and the figure uses the red two-decimal style, aligned
                    ' right.
                    mWks.Cells(mLineCount, 3).Style = mStyleBoldRed
                    mWks.Cells(mLineCount, 6).Style = mStyleBoldRedRight
                    mWks.Cells(mLineCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right


                    ' The row counter moves past the closing line, though nothing else is written
                    ' on the sheet.
                    mLineCount = mLineCount + 1

                    ' Column 3 is fitted once per sheet after all rows exist, so its width follows
                    ' the longest description or label in that column.
                    mWks.Columns(3).AutoFit()

                End If
                ' DoEvents runs once per salesman code, whether or not that code produced a sheet.
                Application.DoEvents()
            Next

            '-------------------------------
            Dim mStr As String
            ' The save depends on mCnt, so codes without transactions never cause a save on their
            ' own.
            If (mCnt > 0) Then


                ' Slashes in the report name become underscores, and the timestamp follows an
                ' underscore.
                Dim mFileName As String = Excel_Path & "\" & _ReportName.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' The workbook holds one sheet per salesman with transactions.
                myExcelFile.SaveXlsx(mFileName)

                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The file opens with the program Windows associates with .xlsx.
                System.Diagnostics.Process.Start(mFileName)

            Else
                ' Shown when no code in iSales had any transaction in the range.
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            ' Exceptions from any query or write end here as a message.
            MessageBox.Show(ex.Message, "SUMSALES_Cust_ITEM")
        End Try

    End Function

    ''' <summary>
    ''' Daily sales and free goods by customer, all on one sheet. For each customer with detail rows
    ''' it writes item lines by date and a customer total. Bill discount and net come from the type
    ''' "3" header, less the type "4" header when iStatus_CN is set.
    ''' </summary>
    Public Function Rpt_72L_DailySalesFreeReportByCustommerDate(ByVal _ReportName As String, ByVal _saleCode As String, _
                                         ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                         ByVal iFromDate As String, ByVal iToDate As String, _
                                         ByVal iCustNo As String, _
                                         ByVal iItemCode As String, ByVal iStatus_CN As Boolean, _
                                         ByVal iVatType As String) As Boolean


        ' The license is set and the shared workbook replaced before any query runs.
        SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New ExcelFile

        ' _Cnt decides the save at the end, and mRowCount is the next free row on the single
        ' sheet.
        Dim mRowCount As Integer = 0, _Cnt As Integer

        '----------------
        Dim mStyleHeader As CellStyle, mStyleNumber2 As CellStyle, mStyleNumberAlignCenter As CellStyle
        Dim mStyleSalesName As CellStyle, mStyleBold As CellStyle, mStyleBoldNumber As CellStyle

        Dim mCustCode As String
        Dim mDocNo As String

        ' mDTTran_Total_1 and mDTTran_Total_4 hold the type "3" and type "4" header rows for the
        ' current customer.
        Dim mDRHeader As DataRow, mDTTran_Total_1, mDTTran_Total_4 As DataTable

        Dim mDT_Customer, mDT_Detail As DataTable


        Try
            '----------------
            mStyleHeader = New CellStyle : mStyleHeader.font.weight = ExcelFont.BoldWeight
            mStyleNumber2 = New CellStyle : mStyleNumber2.NumberFormat = "#,##0.00"
            ' mStyleBold combines bold with a two-decimal format. Cells that use it, including the
            ' quantity cells of the customer total, show two decimals, for example 12 as 12.00.
            mStyleBold = New CellStyle : mStyleBold.Font.Weight = ExcelFont.BoldWeight : mStyleBold.NumberFormat = "#,##0.00"
            mStyleNumberAlignCenter = New CellStyle : mStyleNumberAlignCenter.NumberFormat = "#,##0"
            mStyleBoldNumber = New CellStyle : mStyleBoldNumber.Font.Weight = ExcelFont.BoldWeight : mStyleBoldNumber.NumberFormat = "#,##0"
            ' The blue bold style marks each customer heading.
            mStyleSalesName = New CellStyle : mStyleSalesName.Font.Weight = ExcelFont.BoldWeight : mStyleSalesName.Font.Color = Drawing.Color.Blue

            Dim mEmployeeBO As New Employee, mSaleBO As New Sales, mCustomerBO As New Customer, mAmphurBO As New Amphur
            ' One data object supplies the customer list, the detail rows and the header rows.
            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem
            '----------------

            mDT_Customer = mDataBO.GetCustomer_bySales_72L(_saleCode, iShopType, iProvince, iAmphur, iFromDate, iToDate, iCustNo, iItemCode, iStatus_CN)
            ' With no customers no sheet is added and _Cnt stays 0, which leads to the not-found
            ' message.
            If mDT_Customer.Rows.Count > 0 Then
                '---------------------------
                Dim mTitleSalesRunnig As Integer
                Dim mTitleSumFreeQty As Integer
                Dim mTitleSumAmount As Double
                ' mAmount, mQty and mFree hold one detail line's figures after the credit-note
                ' choice below.
                Dim mAmount As Double
                Dim mQty As Integer, mFree As Integer

                ' _Cnt can only become 1 here, because the whole report is one sheet.
                _Cnt = _Cnt + 1
                '-----------------
                mRowCount = 0
                ' All customers share this one sheet, so its name is fixed rather than taken from
                ' data.
                Dim mWks As ExcelWorksheet = myExcelFile.Worksheets.Add("72L")
                mWks.PrintOptions.Portrait = False
                ' The title goes in the top-left cell and is made bold later.
                mWks.Cells(0, 0).Value = _ReportName

                mRowCount = mRowCount + 1
                ' The printed date uses LANRERO.CurrentDate and the time uses Now.
                mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")
                mRowCount = mRowCount + 1
                ' The range printed is the same pair of strings passed to the queries.
                mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(iFromDate, " ") & " - " & CV.StringDDMMMYYYY(iToDate, " ")
                mRowCount = mRowCount + 1
                ' The VAT system is printed as passed.
                mWks.Cells(3, 0).Value = "Vat System : " & iVatType
                mRowCount = mRowCount + 1
                ' The credit-note choice is recorded on row 4 with a leading "***".
                mWks.Cells(4, 0).Value = "***" & IIf(iStatus_CN, "Including Credit Note", "Excluding Credit Note")

                ' Rows 0 to 4 are fixed and the counter reaches 6, leaving row 5 blank.
                mRowCount = mRowCount + 1
                mRowCount = mRowCount + 1
                ' The title is made bold after the heading rows.
                mWks.Cells(0, 0).Style = mStyleHeader

                'Customer
                For Each ITM As DataRow In mDT_Customer.Rows
                    mTitleSalesRunnig = 0
                    mTitleSumAmount = 0
                    mTitleSumFreeQty = 0
                    mCustCode = CV.String(ITM("CustNo"))
                    ' The detail query takes the customer code, the range and the credit-note flag
                    ' but no salesman code, and each line records its own salesman in column 7.
                    mDT_Detail = mDataBO.GetTransac_Detail_72L(mCustCode, iFromDate, iToDate, iStatus_CN)

                    ' Customers without detail rows are skipped entirely, with no heading or
                    ' totals.
                    If mDT_Detail.Rows.Count > 0 Then

                        ' The line variables are cleared once per customer; each detail line then
                        ' sets all three.
                        mQty = 0 : mFree = 0


                        'Item
                        mTitleSalesRunnig = 0
                        mTitleSumFreeQty = 0
                        mTitleSumAmount = 0
                        ' The customer heading shows the code and name in blue bold.
                        mWks.Cells(mRowCount, 0).Value = "Customer : " & mCustCode & " - " & CV.String(ITM("CustName"))
                        mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                        mRowCount = mRowCount + 1
                        'header
                        mWks.Cells(mRowCount, 0).Value = "Date" : mWks.Cells(mRowCount, 2).Value = "Code" : mWks.Cells(mRowCount, 3).Value = "Description"
                        mWks.Cells(mRowCount, 4).Value = "Sales Quantity" : mWks.Cells(mRowCount, 5).Value = "Amount" : mWks.Cells(mRowCount, 6).Value = "Free Quantity"
                        mWks.Cells(mRowCount, 7).Value = "Salesman"
                        mWks.Cells(mRowCount, 0).Style = mStyleHeader : mWks.Cells(mRowCount, 1).Style = mStyleHeader
                        mWks.Cells(mRowCount, 2).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 4).Style = mStyleHeader : mWks.Cells(mRowCount, 5).Style = mStyleHeader
                        mWks.Cells(mRowCount, 6).Style = mStyleHeader : mWks.Cells(mRowCount, 7).Style = mStyleHeader
                        ' Detail lines start right under the headings.
                        mRowCount = mRowCount + 1


                        ' Each detail row becomes one dated item line.
                        For Each T As DataRow In mDT_Detail.Rows
                            ' The raw DocDate field is passed straight to StringDDMMYYYY, without
                            ' CV.String first.
                            mWks.Cells(mRowCount, 0).Value = CV.StringDDMMYYYY(T("DocDate"))
                            mWks.Cells(mRowCount, 1).Value = ""
                            mWks.Cells(mRowCount, 2).Value = CV.String(T("ItemCode"))
                            mWks.Cells(mRowCount, 3).Value = CV.String(T("ItemDesc"))

                            If iStatus_CN Then
                                ' With iStatus_CN each line shows order minus return: OrderQty 10
                                ' and ReturnQty 2 give 8, and free quantity and amount work the
                                ' same way. The result goes negative when returns exceed orders.
                                mQty = CV.Integer(T("OrderQty")) - CV.Integer(T("ReturnQty"))
                                mFree = CV.Integer(T("OrderFreeQty")) - CV.Integer(T("ReturnFreeQty"))
                                mAmount = CV.Double(T("OrderAmount")) - CV.Double(T("ReturnAmount"))
                            Else
                                ' Without credit notes only the order figures are shown, and
                                ' return columns are never read.
                                mQty = CV.Integer(T("OrderQty"))
                                mFree = CV.Integer(T("OrderFreeQty"))
                                mAmount = CV.Double(T("OrderAmount"))
                            End If
                            ' The three figures are written as numbers, not as quantity text.
                            mWks.Cells(mRowCount, 4).Value = mQty
                            mWks.Cells(mRowCount, 5).Value = mAmount
                            mWks.Cells(mRowCount, 6).Value = mFree
                            ' Each line shows the salesman code stored on it.
                            mWks.Cells(mRowCount, 7).Value = CV.String(T("SalesNo"))
                            ' Quantity and amount cells are styled and aligned right.
                            mWks.Cells(mRowCount, 4).Style = mStyleNumberAlignCenter
                            mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                            mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 6).Style = mStyleNumberAlignCenter
                            mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            '-----------------------------
                            mTitleSalesRunnig = mTitleSalesRunnig + mQty
                            mTitleSumFreeQty = mTitleSumFreeQty + mFree
                            mTitleSumAmount = mTitleSumAmount + mAmount


                            ' One row per detail line.
                            mRowCount = mRowCount + 1
                        Next
                        '-----------------------
                        mWks.Cells(mRowCount, 3).Value = "Total of Custmer : "

                        ' The three totals fill the same columns as the line figures.
                        mWks.Cells(mRowCount, 4).Value = mTitleSalesRunnig
                        mWks.Cells(mRowCount, 5).Value = mTitleSumAmount
                        mWks.Cells(mRowCount, 6).Value = mTitleSumFreeQty

                        ' Column 4 and column 6 get mStyleBold, which carries the two-decimal
                        ' format.
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 4).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 6).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        '---------------------------
                        'Sub Summary
                        '---------------------------
                        mRowCount = mRowCount + 1
                        ' These three figures start at zero for each customer, so a customer
                        ' without headers shows zeros.
                        Dim mTotFreeAmount As Double = 0, mTotBillDisc As Double = 0, mTotNetTotal As Double = 0
                        '-----------------------
                        mDTTran_Total_1 = mDataBO.GetTransac_Header_72L(mCustCode, "3", iFromDate, iToDate)
                        If mDTTran_Total_1.Rows.Count > 0 Then
                            mDRHeader = mDTTran_Total_1.Rows(0)
                            ' Only the first returned header row is used. When none exists, the
                            ' figures stay 0.
                            mTotFreeAmount = CV.Double(mDRHeader("TotalBeforeDisc")) : mTotBillDisc = CV.Double(mDRHeader("BillDisc"))
                            mTotNetTotal = CV.Double(mDRHeader("NetTotal"))
                        End If

                        ' Return headers are read only when credit notes are included.
                        If iStatus_CN Then
                            mDTTran_Total_4 = mDataBO.GetTransac_Header_72L(mCustCode, "4", iFromDate, iToDate)

                            If mDTTran_Total_4.Rows.Count > 0 Then
                                mDRHeader = mDTTran_Total_4.Rows(0)
                                ' Type 4 figures are subtracted: a bill discount of 20 on type 3
                                ' and 5 on type 4 prints 15.
                                mTotFreeAmount = mTotFreeAmount - CV.Double(mDRHeader("TotalBeforeDisc")) : mTotBillDisc = mTotBillDisc - CV.Double(mDRHeader("BillDisc"))
                                mTotNetTotal = mTotNetTotal - CV.Double(mDRHeader("NetTotal"))
                            End If

                        End If

                        ' The bill discount row shows the combined figure in the amount column.
                        mWks.Cells(mRowCount, 3).Value = "Bill Discount"
                        mWks.Cells(mRowCount, 5).Value = mTotBillDisc
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mRowCount = mRowCount + 1

                        ' The net row label repeats the customer code.
                        mWks.Cells(mRowCount, 3).Value = "Total Net of Customer " & mCustCode & " "
                        ' The net is taken from the headers, not from the customer total row
                        ' above.
                        mWks.Cells(mRowCount, 5).Value = mTotNetTotal

                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mRowCount = mRowCount + 1

                        ' The extra increment leaves a blank row before the next customer.
                        mRowCount = mRowCount + 1

                    End If  'count body

                Next
                '_________________________________


            End If
            '---------------------------
            Dim mStr As String
            ' _Cnt is 1 when the customer query returned any rows, even if none had detail, and
            ' the file is then saved.
            If _Cnt > 0 Then

                ' Slashes in the report name are replaced and a timestamp appended.
                Dim mFileName As String = Excel_Path & "\" & _ReportName.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' The single sheet is written to disk here.
                myExcelFile.SaveXlsx(mFileName)

                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The saved file opens with its associated program.
                System.Diagnostics.Process.Start(mFileName)

            Else
                ' Shown when the customer query returned no rows.
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            ' Errors surface only as their message text.
            MessageBox.Show(ex.Message, "SUMSALES_Cust_ITEM")
        End Try

    End Function
    ''' <summary>
    ''' The customer detail is the same as in Rpt_72L_DailySalesFreeReportByCustommerDate, but here
    ''' there is one sheet per province and an item summary at each amphur and province break. It
    ''' relies on GetCustomer_bySales_72L returning customers ordered by province, then amphur,
    ''' because a break is found only by comparing each row with the previous one.
    ''' </summary>
    Public Function Rpt_72L_DailySalesFreeReportByCustommerDate_GroupBy_Province(ByVal _ReportName As String, ByVal _saleCode As String, _
                                        ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                        ByVal iFromDate As String, ByVal iToDate As String, _
                                        ByVal iCustNo As String, _
                                        ByVal iItemCode As String, ByVal iStatus_CN As Boolean, _
                                        ByVal iVatType As String) As Boolean
        ' The license is set and the shared workbook replaced before the Try.
        SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New ExcelFile

        ' mRowCount is the next free row on the current province sheet and restarts at 0 for each
        ' new sheet.
        Dim mRowCount As Integer = 0

        Dim mStyleHeader As CellStyle, mStyleNumber2 As CellStyle, mStyleNumberAlignCenter As CellStyle
        Dim mStyleSalesName As CellStyle, mStyleBold As CellStyle, mStyleBoldNumber As CellStyle

        Dim mCustCode As String

        ' mDt_Body_Group_By holds item summaries for whichever group is being closed.
        Dim mDTTran_Total_1, mDTTran_Total_4 As DataTable, mDt_Body_Group_By As DataTable

        Dim mDT_Customer, mDT_Detail As DataTable
        ' This stays Nothing until the first row's province break creates a sheet. The amphur
        ' break cannot run before that, because mAmpCodeStr is still empty.
        Dim mWks As ExcelWorksheet = Nothing

        '/-----------------------------------------
        '/---------Group By Province And Amphur
        '/-----------------------------------------

        '*************************************************
        Dim mProValue, mAmpValue As String
        Dim mProName, mAmpName As String
        ' mProCode_Sum, mAmpCodeStr and the two texts below describe the group that is open, and
        ' are compared with the current row to find breaks.
        Dim mProCode_Sum, mAmpCodeStr As String
        Dim mProvText_Sum, mAmphurText_Sum As String
        '*************************************************

        Dim mCnt As Integer

        Try
            '----------------
            mStyleHeader = New CellStyle : mStyleHeader.font.weight = ExcelFont.BoldWeight
            mStyleNumber2 = New CellStyle : mStyleNumber2.NumberFormat = "#,##0.00"
            mStyleBold = New CellStyle : mStyleBold.Font.Weight = ExcelFont.BoldWeight : mStyleBold.NumberFormat = "#,##0.00"
            mStyleNumberAlignCenter = New CellStyle : mStyleNumberAlignCenter.NumberFormat = "#,##0"
            mStyleBoldNumber = New CellStyle : mStyleBoldNumber.Font.Weight = ExcelFont.BoldWeight : mStyleBoldNumber.NumberFormat = "#,##0"
            mStyleSalesName = New CellStyle : mStyleSalesName.Font.Weight = ExcelFont.BoldWeight : mStyleSalesName.Font.Color = Drawing.Color.Blue

            ' Of these objects, only Amphur is not used for customer data in this version; the
            ' names come from the customer rows themselves.
            Dim mEmployeeBO As New Employee, mSaleBO As New Sales, mCustomerBO As New Customer, mAmphurBO As New Amphur
            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem
            ' StockBO formats every quantity cell through Show_StringQty.
            Dim mSTKBO As New StockBO
            ' mCnt starts at zero before any customer row is read.
            mCnt = 0
            '----------------

            mDT_Customer = mDataBO.GetCustomer_bySales_72L(_saleCode, iShopType, iProvince, iAmphur, iFromDate, iToDate, iCustNo, iItemCode, iStatus_CN)
            If mDT_Customer.Rows.Count > 0 Then

                '/------------------------------------------------------------------------------
                '/------------------------------------------------------------------------------
                '''''---Initail----
                mProValue = ""
                mProName = ""
                mAmpValue = ""
                mAmpName = ""
                mProCode_Sum = ""
                mProvText_Sum = ""
                mAmpCodeStr = ""
                mAmphurText_Sum = ""
                '''''---Initail----
                '---------------------------
                For Each ITM As DataRow In mDT_Customer.Rows
                    '---------------------------
                    mProValue = CV.String(ITM("ProvCode"))
                    mAmpValue = CV.String(ITM("AmphurCode"))
                    mProName = CV.String(ITM("ProvDesc"))
                    mAmpName = CV.String(ITM("AmphurDesc"))

                    ' Blank codes become "unknown" so that such customers form one group, while
                    ' the empty string keeps meaning that no group is open yet.
                    If mProValue.Equals("") Then
                        mProValue = "unknown"
                        mProName = "unknown"
                    End If
                    If mAmpValue.Equals("") Then
                        mAmpValue = "unknown"
                        mAmpName = "unknown"
                    End If


                    '/================================================
                    If Not mAmpCodeStr.Equals(mAmpValue) AndAlso Not mAmpCodeStr.Equals("") Then

                        ' An unknown amphur prints the heading without amphur or province names.
                        If mAmpCodeStr.Equals("unknown") Then
                            mWks.Cells(mRowCount, 0).Value = "Summary of Item  "
                        Else
                            ' The heading uses the open group's amphur and province texts, not the
                            ' current row's.
                            mWks.Cells(mRowCount, 0).Value = "Summary of Item  " & mAmphurText_Sum & "  " & mProvText_Sum
                        End If

                        ' The summary heading is blue bold, like customer headings.
                        mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                        mRowCount = mRowCount + 1
                        '----------------
                        Dim mSumQty_as_Smallest_Unit As Integer = 0, mSumFreeQty_as_Smallest_Unit As Integer = 0
                        Dim mSumAmount As Double = 0
                        '----------------
                        mDt_Body_Group_By = mDataBO.GetSummary_72L_GroupBy_Province_Amphur(_saleCode, iFromDate, iToDate, iStatus_CN, mProCode_Sum, mAmpCodeStr)
                        ' Each row of the summary becomes one item line.
                        For Each R As DataRow In mDt_Body_Group_By.Rows

                            mWks.Cells(mRowCount, 0).Value = ""
                            mWks.Cells(mRowCount, 1).Value = ""
                            mWks.Cells(mRowCount, 2).Value = CV.String(R("ItemCode"))
                            mWks.Cells(mRowCount, 3).Value = CV.String(R("ItemDesc"))
                            ' Quantities are shown through Show_StringQty, while the raw values
                            ' are summed below.
                            mWks.Cells(mRowCount, 4).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("Qty")))
                            mWks.Cells(mRowCount, 5).Value = CV.Double(R("Amount"))
                            mWks.Cells(mRowCount, 6).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("FreeQty")))
                            mWks.Cells(mRowCount, 7).Value = "" : mWks.Cells(mRowCount, 8).Value = ""
                            mWks.Cells(mRowCount, 4).Style = mStyleNumberAlignCenter
                            mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                            mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 6).Style = mStyleNumberAlignCenter
                            mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            '-----------------------------
                            mSumQty_as_Smallest_Unit = mSumQty_as_Smallest_Unit + CV.Integer(R("Qty"))
                            mSumFreeQty_as_Smallest_Unit = mSumFreeQty_as_Smallest_Unit + CV.Integer(R("FreeQty"))
                            mSumAmount = mSumAmount + CV.Double(R("Amount"))
                            mRowCount = mRowCount + 1

                            ' DoEvents runs after each summary line.
                            Application.DoEvents()
                        Next
                        Dim mDt_Body_Group_By_Total As DataTable
                        Dim mDr_Body_Group_By_Total As DataRow
                        ' The total query gets the same open province and amphur codes as the item
                        ' query.
                        mDt_Body_Group_By_Total = mDataBO.GetSummaryTotal_72L_GroupBy_Province(_saleCode, iFromDate, iToDate, iStatus_CN, mProCode_Sum, mAmpCodeStr)
                        ' GetSummaryTotal_72L_GroupBy_Province must return a row. Rows(0) on an
                        ' empty table throws, and the Catch ends the report.
                        mDr_Body_Group_By_Total = mDt_Body_Group_By_Total.Rows(0)
                        '----------------
                        mWks.Cells(mRowCount, 0).Value = "Summary of bill net amount"
                        mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                        '---------------
                        mWks.Cells(mRowCount, 3).Value = "Total"
                        ' The quantity and free totals are the raw sums from the lines above.
                        mWks.Cells(mRowCount, 4).Value = mSumQty_as_Smallest_Unit
                        ' The total quantity and amount are summed from the lines above; only the
                        ' discount and net come from the total query.
                        mWks.Cells(mRowCount, 5).Value = mSumAmount
                        mWks.Cells(mRowCount, 6).Value = mSumFreeQty_as_Smallest_Unit
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 4).Style = mStyleBoldNumber
                        mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 6).Style = mStyleBoldNumber
                        mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                        mRowCount = mRowCount + 1
                        mWks.Cells(mRowCount, 3).Value = "Bill Discount"
                        ' The discount is sumBillDisc from the group total row.
                        mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumBillDisc"))
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                        mRowCount = mRowCount + 1
                        mWks.Cells(mRowCount, 3).Value = "Total Net"
                        ' The net is sumNetTotal from the group total row.
                        mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumNetTotal"))
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                        ' Skipping two rows leaves one blank row before the next block.
                        mRowCount = mRowCount + 2

                        ' This opens the new amphur. The province codes stay as they are until the
                        ' province block below decides.
                        mAmpCodeStr = mAmpValue
                        mAmphurText_Sum = mAmpName

                    End If

                    ' Province changes are checked after the amphur check, so an amphur summary
                    ' prints before its province summary.
                    If Not mProCode_Sum.Equals(mProValue) Then
                        ' This is false only on the first row, when no province is open and
                        ' nothing needs closing.
                        If Not mProCode_Sum.Equals("") Then

                            ' One extra row separates the amphur summary from the province
                            ' summary.
                            mRowCount = mRowCount + 1

                            ' An unknown province is queried with an empty code and printed
                            ' without a name. The values are overwritten just below, so this
                            ' affects only this summary.
                            If mProCode_Sum.Equals("unknown") Then
                                mProCode_Sum = ""
                                mProvText_Sum = ""
                            End If


                            ' An unknown province prints only "Summary of Item", because its text
                            ' was just cleared.
                            mWks.Cells(mRowCount, 0).Value = "Summary of Item  " & mProvText_Sum
                            mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                            mRowCount = mRowCount + 1
                            '----------------
                            Dim mSumQty_as_Smallest_Unit As Integer = 0, mSumFreeQty_as_Smallest_Unit As Integer = 0
                            Dim mSumAmount As Double = 0
                            '----------------
                            mDt_Body_Group_By = mDataBO.GetSummary_72L_GroupBy_Province(_saleCode, iFromDate, iToDate, iStatus_CN, mProCode_Sum, iAmphur)
                            ' Each summary row becomes one item line.
                            For Each R As DataRow In mDt_Body_Group_By.Rows

                                mWks.Cells(mRowCount, 0).Value = ""
                                mWks.Cells(mRowCount, 1).Value = ""
                                mWks.Cells(mRowCount, 2).Value = CV.String(R("ItemCode"))
                                mWks.Cells(mRowCount, 3).Value = CV.String(R("ItemDesc"))
                                mWks.Cells(mRowCount, 4).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("Qty")))
                                mWks.Cells(mRowCount, 5).Value = CV.Double(R("Amount"))
                                mWks.Cells(mRowCount, 6).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("FreeQty")))
                                mWks.Cells(mRowCount, 7).Value = "" : mWks.Cells(mRowCount, 8).Value = ""
                                mWks.Cells(mRowCount, 4).Style = mStyleNumberAlignCenter
                                mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                                mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                mWks.Cells(mRowCount, 6).Style = mStyleNumberAlignCenter
                                mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                                '-----------------------------
                                mSumQty_as_Smallest_Unit = mSumQty_as_Smallest_Unit + CV.Integer(R("Qty"))
                                mSumFreeQty_as_Smallest_Unit = mSumFreeQty_as_Smallest_Unit + CV.Integer(R("FreeQty"))
                                mSumAmount = mSumAmount + CV.Double(R("Amount"))

                                mRowCount = mRowCount + 1

                                Application.DoEvents()
                            Next

                            Dim mDt_Body_Group_By_Total As DataTable
                            Dim mDr_Body_Group_By_Total As DataRow
                            ' This is the same iAmphur filter as the item query above, so the
                            ' discount and net cover the same rows.
                            mDt_Body_Group_By_Total = mDataBO.GetSummaryTotal_72L_GroupBy_Province(_saleCode, iFromDate, iToDate, iStatus_CN, mProCode_Sum, iAmphur)
                            ' The total query must return a row here too, or Rows(0) throws and
                            ' the report ends.
                            mDr_Body_Group_By_Total = mDt_Body_Group_By_Total.Rows(0)
                            '----------------
                            mWks.Cells(mRowCount, 0).Value = "Summary of bill net amount"
                            mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                            '---------------
                            mWks.Cells(mRowCount, 3).Value = "Total"
                            mWks.Cells(mRowCount, 4).Value = mSumQty_as_Smallest_Unit
                            ' The Total row's amount is summed from the lines above.
                            mWks.Cells(mRowCount, 5).Value = mSumAmount
                            mWks.Cells(mRowCount, 6).Value = mSumFreeQty_as_Smallest_Unit
                            mWks.Cells(mRowCount, 3).Style = mStyleHeader
                            mWks.Cells(mRowCount, 4).Style = mStyleBoldNumber
                            mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 5).Style = mStyleBold
                            mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 6).Style = mStyleBoldNumber
                            mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                            mRowCount = mRowCount + 1
                            mWks.Cells(mRowCount, 3).Value = "Bill Discount"
                            ' The province discount comes from sumBillDisc.
                            mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumBillDisc"))
                            mWks.Cells(mRowCount, 3).Style = mStyleHeader
                            mWks.Cells(mRowCount, 5).Style = mStyleBold
                            mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                            mRowCount = mRowCount + 1
                            mWks.Cells(mRowCount, 3).Value = "Total Net"
                            ' The province net comes from sumNetTotal.
                            mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumNetTotal"))
                            mWks.Cells(mRowCount, 3).Style = mStyleHeader
                            mWks.Cells(mRowCount, 5).Style = mStyleBold
                            mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                            ' Two rows are skipped after the province summary; the new sheet is
                            ' created right after.
                            mRowCount = mRowCount + 2

                        End If


                        ' This must come after the summaries above, which read the old group
                        ' codes. It also reopens the amphur, since the amphur branch may not have
                        ' run when only the province changed.
                        mProCode_Sum = mProValue
                        mAmpCodeStr = mAmpValue
                        mProvText_Sum = mProName
                        mAmphurText_Sum = mAmpName
                        '--create sheet by province
                        mCnt = mCnt + 1
                        '-------------------
                        mRowCount = 0
                        ' Sheets are named by province name, so customer rows must keep each
                        ' province together. A province seen again later would need a second sheet
                        ' with the same name, and Excel sheet names must be unique in a workbook.
                        mWks = myExcelFile.Worksheets.Add(mProName)
                        mWks.PrintOptions.Portrait = False
                        ' The title goes on the new province sheet.
                        mWks.Cells(0, 0).Value = _ReportName

                        mRowCount = mRowCount + 1
                        ' Every province sheet repeats the printed date, range, VAT system and
                        ' credit-note line.
                        mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")
                        mRowCount = mRowCount + 1
                        mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(iFromDate, " ") & " - " & CV.StringDDMMMYYYY(iToDate, " ")

                        mRowCount = mRowCount + 1
                        mWks.Cells(3, 0).Value = "Vat System : " & iVatType

                        mRowCount = mRowCount + 1
                        ' The credit-note choice is printed with a leading "***".
                        mWks.Cells(4, 0).Value = "***" & IIf(iStatus_CN, "Including Credit Note", "Excluding Credit Note")

                        ' On each new sheet, rows 0 to 4 are fixed and the counter reaches 6,
                        ' leaving row 5 blank.
                        mRowCount = mRowCount + 1
                        mRowCount = mRowCount + 1
                        ' The title is made bold after the heading rows.
                        mWks.Cells(0, 0).Style = mStyleHeader
                    End If

                    '-------------------Body Report---------------
                    Dim mTitleSumQty As Integer = 0, mTitleSumFreeQty As Integer = 0, mTitleNetAmt As Double = 0
                    ' The customer code selects the detail and header rows.
                    mCustCode = CV.String(ITM("CustNo"))


                    ' Customers without detail rows add no lines but still take part in the
                    ' grouping above, so they can open a province sheet or close a group.
                    mDT_Detail = mDataBO.Get_Detail_72L(mCustCode, iFromDate, iToDate, iStatus_CN)

                    '------------
                    If mDT_Detail.Rows.Count > 0 Then

                        ' mQty, mFreeQty and mAmount hold one detail line's raw figures.
                        Dim mQty As Integer = 0, mFreeQty As Integer = 0, mAmount As Double

                        mTitleSumQty = 0
                        mTitleSumFreeQty = 0
                        mTitleNetAmt = 0

                        'Item
                        '-----------------------------------------------
                        '-----------------------------------------------
                        mWks.Cells(mRowCount, 0).Value = "Customer : " & mCustCode & " - " & CV.String(ITM("CustName")) & "     " & mAmpName & "     " & mProName
                        mWks.Cells(mRowCount, 0).Style = mStyleSalesName

                        mRowCount = mRowCount + 1
                        'header
                        mWks.Cells(mRowCount, 0).Value = "Date" : mWks.Cells(mRowCount, 2).Value = "Code" : mWks.Cells(mRowCount, 3).Value = "Description"
                        mWks.Cells(mRowCount, 4).Value = "Sales Quantity" : mWks.Cells(mRowCount, 5).Value = "Amount" : mWks.Cells(mRowCount, 6).Value = "Free Quantity"
                        mWks.Cells(mRowCount, 7).Value = "Salesman"
                        mWks.Cells(mRowCount, 0).Style = mStyleHeader : mWks.Cells(mRowCount, 1).Style = mStyleHeader
                        mWks.Cells(mRowCount, 2).Style = mStyleHeader : mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 4).Style = mStyleHeader : mWks.Cells(mRowCount, 5).Style = mStyleHeader
                        mWks.Cells(mRowCount, 6).Style = mStyleHeader : mWks.Cells(mRowCount, 7).Style = mStyleHeader
                        ' Detail lines start right under the headings.
                        mRowCount = mRowCount + 1
                        '--------------------------


                        For Each itmt As DataRow In mDT_Detail.Rows

                            ' CStr throws on a DBNull DocDate, so every detail row needs a date.
                            mWks.Cells(mRowCount, 0).Value = CV.StringDDMMYYYY(CStr(itmt("DocDate")))
                            mWks.Cells(mRowCount, 1).Value = ""
                            mWks.Cells(mRowCount, 2).Value = CV.String(itmt("ItemCode"))
                            mWks.Cells(mRowCount, 3).Value = CV.String(itmt("ItemDesc"))
                            ' The raw figures are kept as numbers for the customer total, while
                            ' the cells show quantity text.
                            mQty = CV.Integer(itmt("Qty"))
                            mFreeQty = CV.Integer(itmt("FreeQty"))
                            mAmount = CV.Double(itmt("Amount"))
                            mWks.Cells(mRowCount, 4).Value = mSTKBO.Show_StringQty("", CV.String(itmt("ItemCode")), CV.Integer(itmt("Qty")))
                            ' The amount is written as a number with two decimals.
                            mWks.Cells(mRowCount, 5).Value = mAmount

                            mWks.Cells(mRowCount, 6).Value = mSTKBO.Show_StringQty("", CV.String(itmt("ItemCode")), CV.Integer(itmt("FreeQty")))
                            ' Each line shows the salesman code stored on it.
                            mWks.Cells(mRowCount, 7).Value = CV.String(itmt("SalesNo"))

                            mWks.Cells(mRowCount, 4).Style = mStyleNumberAlignCenter
                            mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                            mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            mWks.Cells(mRowCount, 6).Style = mStyleNumberAlignCenter
                            mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                            '-----------------------------
                            mTitleSumQty = mTitleSumQty + mQty
                            mTitleSumFreeQty = mTitleSumFreeQty + mFreeQty
                            mTitleNetAmt = mTitleNetAmt + mAmount
                            '-----------------------------
                            mRowCount = mRowCount + 1

                            ' DoEvents runs after each detail line.
                            Application.DoEvents()
                        Next

                        ' The customer total adds the per-line quantities and amounts; the
                        ' discount and net below come from the transaction headers.
                        mWks.Cells(mRowCount, 3).Value = "Total of Custmer : " : mWks.Cells(mRowCount, 4).Value = mTitleSumQty : mWks.Cells(mRowCount, 5).Value = mTitleNetAmt : mWks.Cells(mRowCount, 6).Value = mTitleSumFreeQty
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 4).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 6).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                        ' The discount and net rows follow the customer total.
                        mRowCount = mRowCount + 1

                        '---------------------------
                        'Sub Summary
                        '---------------------------

                        Dim mTotFreeAmount As Double = 0, mTotBillDisc As Double = 0, mTotNetTotal As Double = 0
                        Dim mDRHeader As DataRow
                        '-----------------------
                        mDTTran_Total_1 = CType(mDataBO.GetTransac_Header_72L(mCustCode, "3", iFromDate, iToDate), DataTable)

                        If mDTTran_Total_1.Rows.Count > 0 Then
                            mDRHeader = mDTTran_Total_1.Rows(0)
                            ' Only the first header row is used.
                            mTotFreeAmount = CV.Double(mDRHeader("TotalBeforeDisc")) : mTotBillDisc = CV.Double(mDRHeader("BillDisc"))
                            mTotNetTotal = CV.Double(mDRHeader("NetTotal"))
                        End If

                        ' Type "4" headers are subtracted only when iStatus_CN is set, the same
                        ' flag passed to the detail query.
                        If iStatus_CN Then
                            mDTTran_Total_4 = CType(mDataBO.GetTransac_Header_72L(mCustCode, "4", iFromDate, iToDate), DataTable)

                            If mDTTran_Total_4.Rows.Count > 0 Then
                                mDRHeader = mDTTran_Total_4.Rows(0)
                                mTotFreeAmount = mTotFreeAmount - CV.Double(mDRHeader("TotalBeforeDisc")) : mTotBillDisc = mTotBillDisc - CV.Double(mDRHeader("BillDisc"))
                                mTotNetTotal = mTotNetTotal - CV.Double(mDRHeader("NetTotal"))
                            End If

                        End If

                        ' The bill discount goes in the amount column.
                        mWks.Cells(mRowCount, 3).Value = "Bill Discount"
                        mWks.Cells(mRowCount, 5).Value = mTotBillDisc
                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mRowCount = mRowCount + 1

                        ' The net row label repeats the customer code.
                        mWks.Cells(mRowCount, 3).Value = "Total Net of Customer " & mCustCode & " "
                        mWks.Cells(mRowCount, 5).Value = mTotNetTotal

                        mWks.Cells(mRowCount, 3).Style = mStyleHeader
                        mWks.Cells(mRowCount, 5).Style = mStyleBold
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        ' Two rows are skipped, leaving one blank row before the next block.
                        mRowCount = mRowCount + 2
                        '-------------------------------


                    End If  'count body
                    ' Column 3 is refitted after each customer, so it matches the longest text
                    ' written so far on this sheet.
                    mWks.Columns(3).AutoFit()

                    ' DoEvents runs once per customer row.
                    Application.DoEvents()
                Next

                ' After the loop, both open codes equal the last row's values (blanks were already
                ' turned into "unknown"). These closing summaries therefore run whenever there
                ' were customers, and mAmpValue and mProValue name the same group as the open
                ' codes.
                If mAmpCodeStr.Equals(mAmpValue) AndAlso Not mAmpCodeStr.Equals("") Then


                    If mAmpValue.Equals("unknown") Then
                        mWks.Cells(mRowCount, 0).Value = "Summary of Item  "
                    Else
                        ' The names here come from the last customer row, which belongs to the
                        ' open group.
                        mWks.Cells(mRowCount, 0).Value = "Summary of Item  " & mAmpName & "  " & mProName
                    End If

                    mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                    ' The item summary lines start under the heading.
                    mRowCount = mRowCount + 1
                    '----------------
                    Dim mSumQty_as_Smallest_Unit As Integer = 0, mSumFreeQty_as_Smallest_Unit As Integer = 0
                    Dim mSumAmount As Double = 0
                    '----------------
                    mDt_Body_Group_By = mDataBO.GetSummary_72L_GroupBy_Province_Amphur(_saleCode, iFromDate, iToDate, iStatus_CN, mProValue, mAmpValue)
                    ' Each summary row becomes one item line.
                    For Each R As DataRow In mDt_Body_Group_By.Rows

                        mWks.Cells(mRowCount, 0).Value = ""
                        mWks.Cells(mRowCount, 1).Value = ""
                        mWks.Cells(mRowCount, 2).Value = CV.String(R("ItemCode"))
                        mWks.Cells(mRowCount, 3).Value = CV.String(R("ItemDesc"))
                        mWks.Cells(mRowCount, 4).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("Qty")))
                        mWks.Cells(mRowCount, 5).Value = CV.Double(R("Amount"))
                        mWks.Cells(mRowCount, 6).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("FreeQty")))
                        mWks.Cells(mRowCount, 7).Value = "" : mWks.Cells(mRowCount, 8).Value = ""
                        mWks.Cells(mRowCount, 4).Style = mStyleNumberAlignCenter
                        mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 6).Style = mStyleNumberAlignCenter
                        mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        '-----------------------------
                        mSumQty_as_Smallest_Unit = mSumQty_as_Smallest_Unit + CV.Integer(R("Qty"))
                        mSumFreeQty_as_Smallest_Unit = mSumFreeQty_as_Smallest_Unit + CV.Integer(R("FreeQty"))
                        mSumAmount = mSumAmount + CV.Double(R("Amount"))

                        mRowCount = mRowCount + 1

                        Application.DoEvents()
                    Next
                    Dim mDt_Body_Group_By_Total As DataTable
                    Dim mDr_Body_Group_By_Total As DataRow
                    ' This uses the last row's codes, which equal the open group's codes at this
                    ' point.
                    mDt_Body_Group_By_Total = mDataBO.GetSummaryTotal_72L_GroupBy_Province(_saleCode, iFromDate, iToDate, iStatus_CN, mProValue, mAmpValue)
                    ' Rows(0) requires the total query to return a row.
                    mDr_Body_Group_By_Total = mDt_Body_Group_By_Total.Rows(0)
                    '----------------
                    mWks.Cells(mRowCount, 0).Value = "Summary of bill net amount"
                    mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                    '---------------
                    mWks.Cells(mRowCount, 3).Value = "Total"
                    mWks.Cells(mRowCount, 4).Value = mSumQty_as_Smallest_Unit
                    ' The amount is summed from the lines above.
                    mWks.Cells(mRowCount, 5).Value = mSumAmount
                    mWks.Cells(mRowCount, 6).Value = mSumFreeQty_as_Smallest_Unit
                    mWks.Cells(mRowCount, 3).Style = mStyleHeader
                    mWks.Cells(mRowCount, 4).Style = mStyleBoldNumber
                    mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    mWks.Cells(mRowCount, 5).Style = mStyleBold
                    mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    mWks.Cells(mRowCount, 6).Style = mStyleBoldNumber
                    mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    mRowCount = mRowCount + 1
                    mWks.Cells(mRowCount, 3).Value = "Bill Discount"
                    ' Discount and net come from the total row.
                    mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumBillDisc"))
                    mWks.Cells(mRowCount, 3).Style = mStyleHeader
                    mWks.Cells(mRowCount, 5).Style = mStyleBold
                    mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    mRowCount = mRowCount + 1
                    mWks.Cells(mRowCount, 3).Value = "Total Net"
                    mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumNetTotal"))
                    mWks.Cells(mRowCount, 3).Style = mStyleHeader
                    mWks.Cells(mRowCount, 5).Style = mStyleBold
                    mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    ' Two rows are skipped before the last province summary.
                    mRowCount = mRowCount + 2

                End If

                ' This closes the last province in the same way, after the last amphur summary.
                If mProCode_Sum.Equals(mProValue) AndAlso Not mProCode_Sum.Equals("") Then

                    ' One extra row separates it from the amphur summary.
                    mRowCount = mRowCount + 1

                    ' As at a mid-run break, an unknown province is queried with an empty code and
                    ' printed without a name.
                    If mProValue.Equals("unknown") Then
                        mProValue = ""
                        mProName = ""
                    End If


                    ' An unknown province prints no name, as its values were just cleared.
                    mWks.Cells(mRowCount, 0).Value = "Summary of Item  " & mProName
                    mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                    mRowCount = mRowCount + 1
                    '----------------
                    Dim mSumQty_as_Smallest_Unit As Integer = 0, mSumFreeQty_as_Smallest_Unit As Integer = 0
                    Dim mSumAmount As Double = 0
                    '----------------
                    mDt_Body_Group_By = mDataBO.GetSummary_72L_GroupBy_Province(_saleCode, iFromDate, iToDate, iStatus_CN, mProValue, iAmphur)
                    ' Each summary row becomes one item line.
                    For Each R As DataRow In mDt_Body_Group_By.Rows

                        mWks.Cells(mRowCount, 0).Value = ""
                        mWks.Cells(mRowCount, 1).Value = ""
                        mWks.Cells(mRowCount, 2).Value = CV.String(R("ItemCode"))
                        mWks.Cells(mRowCount, 3).Value = CV.String(R("ItemDesc"))
                        mWks.Cells(mRowCount, 4).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("Qty")))
                        mWks.Cells(mRowCount, 5).Value = CV.Double(R("Amount"))
                        mWks.Cells(mRowCount, 6).Value = mSTKBO.Show_StringQty("", CV.String(R("ItemCode")), CV.Integer(R("FreeQty")))
                        mWks.Cells(mRowCount, 7).Value = "" : mWks.Cells(mRowCount, 8).Value = ""
                        mWks.Cells(mRowCount, 4).Style = mStyleNumberAlignCenter
                        mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 5).Style = mStyleNumber2
                        mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        mWks.Cells(mRowCount, 6).Style = mStyleNumberAlignCenter
                        mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                        '-----------------------------
                        mSumQty_as_Smallest_Unit = mSumQty_as_Smallest_Unit + CV.Integer(R("Qty"))
                        mSumFreeQty_as_Smallest_Unit = mSumFreeQty_as_Smallest_Unit + CV.Integer(R("FreeQty"))
                        mSumAmount = mSumAmount + CV.Double(R("Amount"))

                        mRowCount = mRowCount + 1

                        Application.DoEvents()
                    Next
                    Dim mDt_Body_Group_By_Total As DataTable
                    Dim mDr_Body_Group_By_Total As DataRow
                    mDt_Body_Group_By_Total = mDataBO.GetSummaryTotal_72L_GroupBy_Province(_saleCode, iFromDate, iToDate, iStatus_CN, mProValue, iAmphur)
                    ' Rows(0) requires the province total query to return a row.
                    mDr_Body_Group_By_Total = mDt_Body_Group_By_Total.Rows(0)
                    '----------------
                    mWks.Cells(mRowCount, 0).Value = "Summary of bill net amount"
                    mWks.Cells(mRowCount, 0).Style = mStyleSalesName
                    '---------------
                    mWks.Cells(mRowCount, 3).Value = "Total"
                    mWks.Cells(mRowCount, 4).Value = mSumQty_as_Smallest_Unit
                    ' The amount is summed from the lines above.
                    mWks.Cells(mRowCount, 5).Value = mSumAmount
                    mWks.Cells(mRowCount, 6).Value = mSumFreeQty_as_Smallest_Unit
                    mWks.Cells(mRowCount, 3).Style = mStyleHeader
                    mWks.Cells(mRowCount, 4).Style = mStyleBoldNumber
                    mWks.Cells(mRowCount, 4).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    mWks.Cells(mRowCount, 5).Style = mStyleBold
                    mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right
                    mWks.Cells(mRowCount, 6).Style = mStyleBoldNumber
                    mWks.Cells(mRowCount, 6).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    mRowCount = mRowCount + 1
                    mWks.Cells(mRowCount, 3).Value = "Bill Discount"
                    ' Discount and net come from the province total row.
                    mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumBillDisc"))
                    mWks.Cells(mRowCount, 3).Style = mStyleHeader
                    mWks.Cells(mRowCount, 5).Style = mStyleBold
                    mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    mRowCount = mRowCount + 1
                    mWks.Cells(mRowCount, 3).Value = "Total Net"
                    mWks.Cells(mRowCount, 5).Value = CV.Double(mDr_Body_Group_By_Total("sumNetTotal"))
                    mWks.Cells(mRowCount, 3).Style = mStyleHeader
                    mWks.Cells(mRowCount, 5).Style = mStyleBold
                    mWks.Cells(mRowCount, 5).Style.HorizontalAlignment = HorizontalAlignmentStyle.Right

                    ' The row counter moves past the last summary; nothing more is written.
                    mRowCount = mRowCount + 2

                End If
            End If
            '-------------------------------
            Dim mStr As String
            ' mCnt counts province sheets, so any customer row is enough for the file to be saved.
            If (mCnt > 0) Then


                ' Slashes in the report name are replaced and a timestamp appended.
                Dim mFileName As String = Excel_Path & "\" & _ReportName.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' The workbook holds one sheet per province run.
                myExcelFile.SaveXlsx(mFileName)

                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The file opens with its associated program.
                System.Diagnostics.Process.Start(mFileName)

            Else
                ' Shown when the customer query returned no rows.
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            ' Errors end here as a message box.
            MessageBox.Show(ex.Message, "Rpt_72M_DailySalesFreeReportByCustommerDate_GroupBy_Province")
        End Try

    End Function

    ''' <summary>
    ''' Lists customers not visited between iFromDate and iToDate, grouped by trip group, on a
    ''' single sheet.
    ''' </summary>
    Public Function NotVisited_Customer(ByVal iFromDate As String, ByVal iToDate As String, ByVal inBranchCode As String, ByVal inTripGroup As String, ByVal iReportName As String) As Boolean
        ' The license is set and the shared workbook replaced before any sheet is made.
        SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New ExcelFile
        ' mRowCount is the next free row on the single sheet.
        Dim mRowCount As Integer = 0
        '----------------
        Dim I As Integer, t As Integer, O As Integer

        '--------------

        Dim mEmp As String
        Dim mStyleHeader As CellStyle, mStyleHeaderTemp As CellStyle
        Dim mStyleNumber2 As CellStyle, mStyleBlue As CellStyle

        Try


            ' Bold, bold two-decimal and blue bold styles are prepared; only the bold and blue
            ' ones are applied in this report.
            mStyleHeader = New CellStyle : mStyleHeader.Font.Weight = ExcelFont.BoldWeight
            mStyleNumber2 = New CellStyle : mStyleNumber2.Font.Weight = ExcelFont.BoldWeight : mStyleNumber2.NumberFormat = "#,##0.00"
            mStyleBlue = New CellStyle : mStyleBlue.Font.Weight = ExcelFont.BoldWeight : mStyleBlue.Font.Color = Drawing.Color.Blue

            Dim mRoute As BO.BOSFASaleVanConfig


            mRowCount = 0

            ' The whole report is one sheet with a fixed name.
            Dim mWks As ExcelWorksheet = myExcelFile.Worksheets.Add("NoVisited")

            ' The sheet prints in landscape.
            mWks.PrintOptions.Portrait = False
            ' The report name goes in the top-left cell.
            mWks.Cells(0, 0).Value = iReportName
            mRowCount = mRowCount + 1
            ' The printed date uses LANRERO.CurrentDate and the time uses Now.
            mWks.Cells(1, 0).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") + " " + CV.StringTimeHHMM(Now, ":")

            mRowCount = mRowCount + 1
            ' The range printed is the same pair passed to the customer query.
            mWks.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMMYYYY(iFromDate, " ") & " - " & CV.StringDDMMMYYYY(iToDate, " ")

            mRowCount = mRowCount + 1

            ' The title is made bold after the heading rows.
            mWks.Cells(0, 0).Style = mStyleHeader

            ' The branch goes on row 3, the trip group filter on row 4 and the column headings on
            ' row 5.
            mWks.Cells(mRowCount, 0).Value = "Branch : " & inBranchCode

            mRowCount = mRowCount + 1
            ' The trip group filter is printed as passed.
            mWks.Cells(mRowCount, 0).Value = "TripGroup : " & inTripGroup


            mRowCount = mRowCount + 1
            ' Five columns: code, name, address, amphur and province.
            mWks.Cells(mRowCount, 0).Value = "Customer Code" : mWks.Cells(mRowCount, 1).Value = "Customer Name" : mWks.Cells(mRowCount, 2).Value = "Address" : mWks.Cells(mRowCount, 3).Value = "Amphur" : mWks.Cells(mRowCount, 4).Value = "Province"
            ' All five headings are bold.
            mWks.Cells(mRowCount, 0).Style = mStyleHeader : mWks.Cells(mRowCount, 1).Style = mStyleHeader : mWks.Cells(mRowCount, 2).Style = mStyleHeader
            mWks.Cells(mRowCount, 3).Style = mStyleHeader : mWks.Cells(mRowCount, 4).Style = mStyleHeader
            mRowCount = mRowCount + 1
            ' The second increment leaves row 6 blank, so the first trip group starts on row 7.
            mRowCount = mRowCount + 1

            Dim mEmployeeBO As New Employee

            Dim mDataBO As New ReportGenerateData.Rpt_SummarySalesReportByCustomerItem
            ' There is one row per trip group matching inBranchCode and inTripGroup. The customer
            ' query uses each row's own branchCode, not inBranchCode.
            Dim mSaleTable As DataTable = mDataBO.GetSelectedTripGroup(inBranchCode, inTripGroup)
            ' Each trip group row may add one heading and its customer lines.
            For Each L As DataRow In mSaleTable.Rows
                I = I + 1
                Dim mGroupCode, mGroupName, mBranchCode As String
                Dim mCustTable As DataTable

                ' Group code, name and branch come from the trip group row.
                mGroupCode = CV.String(L("GroupCode"))
                mGroupName = CV.String(L("GroupName"))
                mBranchCode = CV.String(L("branchCode"))

                ' The customer query gets this group's branch, the range and the group code.
                mCustTable = mDataBO.GetSelectedCustomer_Not_Visited(mBranchCode, iFromDate, iToDate, mGroupCode)
                ' Groups with no customers returned print nothing, not even their heading.
                If mCustTable.Rows.Count > 0 Then

                    ' t restarts for each printed group.
                    t = 0
                    '-----------------------------
                    'Trip Group
                    mWks.Cells(mRowCount, 0).Value = "Branch :" & mBranchCode & "    Trip Group :" & mGroupCode & " - " & mGroupName
                    ' The group heading is blue bold and shows branch, code and name.
                    mWks.Cells(mRowCount, 0).Style = mStyleBlue
                    ' Customer rows start right under the group heading.
                    mRowCount = mRowCount + 1
                    '-------------------------------

                    For Each R As DataRow In mCustTable.Rows
                        mWks.Cells(mRowCount, 0).Value = CV.String(R("CustNo")) : mWks.Cells(mRowCount, 1).Value = CV.String(R("CustName"))
                        ' The address joins Addr1 and Addr2 with a space.
                        mWks.Cells(mRowCount, 2).Value = CV.String(R("Addr1")) & " " & CV.String(R("Addr2")) : mWks.Cells(mRowCount, 3).Value = CV.String(R("AmphurDesc")) : mWks.Cells(mRowCount, 4).Value = CV.String(R("ProvDesc"))
                        mRowCount = mRowCount + 1
                        ' t is incremented per customer but not written to the sheet.
                        t = t + 1

                    Next
                End If

            Next

            ' At 1/256 of a character per unit, 4000 is about 16 characters and 15000 about 59.
            mWks.Columns(0).Width = 4000
            ' Column 1 is about 39 characters wide.
            mWks.Columns(1).Width = 10000
            mWks.Columns(2).Width = 15000
            mWks.Columns(3).Width = 4000
            mWks.Columns(4).Width = 4000

            Dim mStr As String
            ' The save depends on trip group rows, not on customers listed.
            If (I > 0) Then


                ' Unlike the other reports, the name goes in unchanged and the timestamp follows
                ' it directly: name + yyyyMMdd-HHmmss + .xlsx.
                Dim mFileName As String = Excel_Path & "\" & iReportName & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

                ' The single sheet is written here.
                myExcelFile.SaveXlsx(mFileName)

                mStr = "The report has been successfully generated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mStr), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The file opens with its associated program.
                System.Diagnostics.Process.Start(mFileName)

            Else
                ' Shown when no trip group matched the branch and group filter.
                mStr = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mStr), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If


        Catch ex As Exception
            ' Errors surface only as their message text.
            MessageBox.Show(ex.Message, "SUMSALES_Cust_ITEM")
        End Try
    End Function
End Module

Namespace BO
    ''' <summary>
    ''' The report builders above declare a route and a pay-type variable of these types and call no
    ''' member of them.
    ''' </summary>
    Friend Class BOSFASaleVanConfig
    End Class

    ''' <summary>
    ''' BOCustomerPayType has no members; the pay-type variable in SUMSALES_Cust_ITEM_yh is the only
    ''' declaration of this type in the module.
    ''' </summary>
    Friend Class BOCustomerPayType
    End Class
End Namespace
