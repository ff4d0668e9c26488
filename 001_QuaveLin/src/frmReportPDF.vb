' Builds a "sales by shop type" PDF report from a dialog that supplies a date range and the chosen
' branch and salesperson strings. Preview and Print both pass through Print_Report to
' Generate_PDF_ShopType. That method loads the salespeople and all shop types, then gives each
' salesperson a page with a header block and a six-column table: one row per shop type and a final
' Total row. Each figure comes from a Report query keyed by salesperson, shop type and the date
' range. The write-only properties must be set before a button is pressed, because the headers and
' the salesperson query read them.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports Newtonsoft.Json

Imports System.IO
Imports GemBox.Spreadsheet
Imports System.Text
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class frmReportPDF
    Private _rptname As String
    ''' <summary>
    ''' Data helpers are created once with the form and reused on every run: Sales is queried once
    ''' per run, ShopType once per run, and Report three times per shop type per salesperson.
    ''' </summary>
    Private ReportObj As New Report
    Private SalesObj As New Sales
    Private ShopTypeObj As New ShopType
    Private _StringBranchCode As String = ""
    Private _StringSalesNo As String = ""

    Friend WriteOnly Property RptName() As String
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property
    ' The branch and salespeople the caller selected, in the quoted, comma-separated form
    ' ('V001','V002') that Select_Sales_RPT receives; the header paragraphs strip the quotes for
    ' display. No salespeople given takes every salesperson.
    Friend WriteOnly Property StringBranchCode() As String
        Set(ByVal Value As String)
            _StringBranchCode = Value
        End Set
    End Property
    Friend WriteOnly Property StringSalesNo() As String
        Set(ByVal Value As String)
            _StringSalesNo = Value
        End Set
    End Property
    Private Sub frmReportPDF_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Clears the controls whose names match lb* before the language setter fills in captions;
        ' the wait cursor covers both steps.
        DataModule.ClearDataInForm(Me, "lb*")
        LanguageRM.Set_Language(Me)
        xpcReportName.Text = " Report "
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnPreview_Click(sender As Object, e As System.EventArgs) Handles btnPreview.Click
        Call Print_Report(False)
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As System.EventArgs) Handles btnPrint.Click
        Call Print_Report(True)
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' A Cancel result lets a caller using ShowDialog tell a dismissed dialog from one that ran
        ' a report.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Preview and Print both arrive here and produce the same PDF file through
    ''' Generate_PDF_ShopType. The result is False when generation throws or reports failure.
    ''' </summary>
    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        Try
            Print_Report = Generate_PDF_ShopType()
        Catch ex As Exception
            Print_Report = False
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Writes a one-line test PDF using Tahoma loaded from the Windows font folder and embedded
    ''' with Identity-H (Unicode) encoding, so the Thai sample text can be drawn by glyph.
    ''' </summary>
    Private Function Test_PDF_Thai() As Boolean
        Dim fs As FileStream = Nothing
        Try
            Dim PDFDOC As New Document
            Dim BF_Tahoma As BaseFont = BaseFont.CreateFont(Environment.GetFolderPath(Environment.SpecialFolder.Fonts) & "\Tahoma.TTF", BaseFont.IDENTITY_H, True)
            Dim Font_Tahoma As New Font(BF_Tahoma, 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)

            ' Overwrites the same test file on each call. The REPORT_PDF folder must already
            ' exist, since FileStream does not create directories.
            fs = New FileStream(Application.StartupPath & "\REPORT_PDF\test_PDF.PDF", FileMode.Create)
            PdfWriter.GetInstance(PDFDOC, fs)

            PDFDOC.Open()
            PDFDOC.ResetPageCount()
            PDFDOC.Add(New Paragraph("Tahoma2 - Test ทดสอบ", Font_Tahoma))
            PDFDOC.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Test_PDF_Thai", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function
    Private Function Generate_PDF_ShopType() As Boolean
        Dim DsSales As New DataSet, DsShopType As New DataSet
        Dim SalesNo As String = "", SalesName As String = "", ShopTypeCode As String = "", ShopTypeName As String = ""
        Dim PDFDOC As Document, PDF_Font As Font, PDF_Font_Header As Font, PDF_Font_Header_SalesNo As Font, PDF_Font_Group2 As Font
        Dim Total_Customer As Double, Total_Order As Double, Amount_Total As Double, Amount_Per_Customer As Double, AvgOrder As Double
        Dim TotalCustomer As Double = 0, TotalOrder As Double = 0, TotalAmount As Double = 0
        Dim TotalAmount_Avg As Double, TotalOrder_Avg As Double
        Dim StringDateFrom As String, StringDateTo As String
        Dim fs As FileStream = Nothing
        Try
            PDFDOC = New Document
            ' All four report fonts are Tahoma, looked up by name through FontFactory. They differ
            ' only in size and weight: 8 for body, 10 for headers, 10 bold for the salesperson
            ' line, 12 bold for the title.
            PDF_Font = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 8, iTextSharp.text.Font.NORMAL)
            PDF_Font_Header = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 10, iTextSharp.text.Font.NORMAL)
            PDF_Font_Header_SalesNo = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 10, iTextSharp.text.Font.BOLD)
            PDF_Font_Group2 = FontFactory.GetFont("Tahoma", System.Text.Encoding.GetEncoding(874).ToString(), 12, iTextSharp.text.Font.BOLD)

            ' The range is formatted once and passed to every Report query below, so all cells
            ' share the same dates.
            StringDateFrom = CV.StringDateEN(dtFromDate.Value)
            StringDateTo = CV.StringDateEN(dtToDate.Value)

            ' Written to REPORT_PDF beside the program, named by date and time so that an earlier
            ' run's file stays; FileMode.Create replaces only one of the same minute.
            fs = New FileStream(Application.StartupPath & "\REPORT_PDF\" & "SalesByShopType_" & CV.StringDateEN(Now, "-") & "_" & CV.StringTimeHHMM(Now, "-") & ".PDF", FileMode.Create)
            PdfWriter.GetInstance(PDFDOC, fs)
            PDFDOC.Open()
            PDFDOC.ResetPageCount()

            ' Both datasets are filled before the loop. The shop-type list is reused for every
            ' salesperson, so each table lists every shop type, including those whose figures are
            ' zero.
            SalesObj.Select_Sales_RPT(DsSales, _StringSalesNo)
            ShopTypeObj.Select_ShopType_RPT(DsShopType)
            ' With no salesperson rows, no content is added and closing the document throws "The
            ' document has no pages.".
            For Each drSales As DataRow In DsSales.Tables("Sales").Rows

                SalesNo = CV.String(drSales("SalesNo"))
                SalesName = CV.String(drSales("SalesName"))

                ' Each salesperson's page repeats the full header block. The print date comes from
                ' LANRERO.CurrentDate, while the time comes from the local clock.
                PDFDOC.Add(New Paragraph("Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now(), ":"), PDF_Font))
                PDFDOC.Add(New Paragraph(" ", PDF_Font_Header))
                PDFDOC.Add(New Paragraph("SALES REPORT BY SHOPTYPE ", PDF_Font_Group2))
                PDFDOC.Add(New Paragraph("Date : " & CV.StringDateEN(dtFromDate.Value) & "  To  " & CV.StringDateEN(dtToDate.Value), PDF_Font_Header))
                ' The branch string only labels the page; no query here receives it, so it does
                ' not filter the figures.
                PDFDOC.Add(New Paragraph("Branch : " & _StringBranchCode.Replace("'", ""), PDF_Font_Header))
                PDFDOC.Add(New Paragraph("Sales : " & _StringSalesNo.Replace("'", ""), PDF_Font_Header))
                PDFDOC.Add(New Paragraph(" ", PDF_Font_Header))
                PDFDOC.Add(New Paragraph(" ", PDF_Font_Header))
                PDFDOC.Add(New Paragraph(SalesNo & " " & SalesName, PDF_Font_Header_SalesNo))
                PDFDOC.Add(New Paragraph(" ", PDF_Font_Header))

                ' Relative widths 20:10:10:10:10:10 total 70 units, so the shop-type column takes
                ' 2/7 of the page width and each figure column 1/7.
                Dim table As Pdf.PdfPTable = New Pdf.PdfPTable(6)
                table.DefaultCell.Padding = 3
                Dim columnWidth() As Single = New Single() {20, 10, 10, 10, 10, 10}
                table.SetWidths(columnWidth)
                table.WidthPercentage = 100
                table.DefaultCell.BorderWidth = 1

                table.DefaultCell.HorizontalAlignment = Element.ALIGN_LEFT

                table.AddCell(New Phrase("ShopType", PDF_Font_Header))
                table.AddCell(New Phrase("จำนวนร้านค้า", PDF_Font_Header))
                table.AddCell(New Phrase("Total Order", PDF_Font_Header))
                table.AddCell(New Phrase("% ShopType", PDF_Font_Header))
                table.AddCell(New Phrase("NetTotal", PDF_Font_Header))
                table.AddCell(New Phrase("AVG.Order", PDF_Font_Header))
                ' Marking the first row as a header makes iText repeat it at the top of each page
                ' if one salesperson's table runs onto another page.
                table.HeaderRows = 1
                table.DefaultCell.BorderWidth = 1

                ' Sums are reset per salesperson, so each Total row covers only that salesperson's
                ' shop types.
                TotalCustomer = 0 : TotalOrder = 0 : TotalAmount = 0
                For Each drShopType As DataRow In DsShopType.Tables("ShopType").Rows

                    ShopTypeCode = CV.String(drShopType("ShopTypeCode"))
                    ShopTypeName = CV.String(drShopType("ShopTypeName"))

                    Total_Customer = ReportObj.Get_TotalCustomer(SalesNo, ShopTypeCode, StringDateFrom, StringDateTo)
                    Total_Order = ReportObj.Get_TotalOrder(SalesNo, ShopTypeCode, StringDateFrom, StringDateTo)
                    Amount_Total = ReportObj.Get_NetTotal(SalesNo, ShopTypeCode, StringDateFrom, StringDateTo)
                    ' The % ShopType column is orders per customer, and the % format multiplies by
                    ' 100: 4 customers with 6 orders give 1.5, shown as 150%. AvgOrder is net
                    ' total per order, so 1,800 over 6 orders shows 300. IIf evaluates both
                    ' operands, but Double division by zero yields Infinity or NaN rather than
                    ' throwing, so the zero check only chooses which result is kept.
                    Amount_Per_Customer = IIf(Total_Customer = 0, 0, Total_Order / Total_Customer)
                    AvgOrder = IIf(Total_Order = 0, 0, Amount_Total / Total_Order)

                    table.AddCell(New Phrase(ShopTypeCode & " " & ShopTypeName, PDF_Font))
                    table.AddCell(New Phrase(Total_Customer.ToString("#,##0"), PDF_Font_Header))
                    table.AddCell(New Phrase(Total_Order.ToString("#,##0"), PDF_Font_Header))
                    table.AddCell(New Phrase(Amount_Per_Customer.ToString("###0%"), PDF_Font_Header))
                    table.AddCell(New Phrase(Amount_Total.ToString("#,##0"), PDF_Font_Header))
                    table.AddCell(New Phrase(AvgOrder.ToString("###0"), PDF_Font_Header))

                    TotalCustomer += Total_Customer
                    TotalOrder += Total_Order
                    TotalAmount += Amount_Total
                Next
                ' The Total row recomputes both ratios from the summed values rather than
                ' averaging row ratios. TotalAmount_Avg holds orders per customer and
                ' TotalOrder_Avg holds net total per order. For example, rows of 1 customer with 3
                ' orders (300%) and 3 customers with 3 orders (100%) sum to 4 and 6, giving 150%,
                ' not the row mean of 200%.
                TotalAmount_Avg = IIf(TotalCustomer = 0, 0, TotalOrder / TotalCustomer)
                TotalOrder_Avg = IIf(TotalOrder = 0, 0, TotalAmount / TotalOrder)
                table.AddCell(New Phrase("Total", PDF_Font_Header))
                table.AddCell(New Phrase(TotalCustomer.ToString("#,##0"), PDF_Font_Header))
                table.AddCell(New Phrase(TotalOrder.ToString("#,##0"), PDF_Font_Header))
                table.AddCell(New Phrase(TotalAmount_Avg.ToString("###0%"), PDF_Font_Header))
                table.AddCell(New Phrase(TotalAmount.ToString("#,##0"), PDF_Font_Header))
                table.AddCell(New Phrase(TotalOrder_Avg.ToString("###0"), PDF_Font_Header))

                PDFDOC.Add(table)
                ' The next salesperson starts on a fresh page, and DoEvents lets the form repaint
                ' between salespeople during a long run.
                PDFDOC.NewPage()
                Application.DoEvents()
            Next
            ' Closing finishes writing the PDF; only after that does the success message appear
            ' and the function return True.
            PDFDOC.Close()
            MessageBox.Show("The report has been successfully generated.", "PDF", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Generate_PDF_ShopType = True
        Catch ex As Exception
            ' Any exception from the queries, file creation or closing ends the whole run with
            ' False after a message box.
            Generate_PDF_ShopType = False
            MessageBox.Show(ex.Message, "Generate_Excel_ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function
    ''' <summary>
    ''' Writes the same header block as the report loop, but in Courier fonts and with a lower-case
    ''' "to" in the date line, into a document the caller has opened. Any exception is discarded.
    ''' </summary>
    Private Function Create_Header(ByRef PDFDOC As Document) As Boolean
        Try
            Dim Para_Header As New Paragraph
            PDFDOC.AddHeader("This is a header", "")
            PDFDOC.ResetPageCount()
            PDFDOC.Add(New Paragraph("Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now(), ":"), FontFactory.GetFont("Courier", 8)))
            PDFDOC.Add(New Paragraph(" ", FontFactory.GetFont("Courier", 10)))
            PDFDOC.Add(New Paragraph("SALES REPORT BY SHOPTYPE ", FontFactory.GetFont("Courier", 12)))
            PDFDOC.Add(New Paragraph("Date : " & CV.StringDateEN(dtFromDate.Value) & " to " & CV.StringDateEN(dtToDate.Value), FontFactory.GetFont("Courier", 10)))
            PDFDOC.Add(New Paragraph("Branch : " & _StringBranchCode.Replace("'", ""), FontFactory.GetFont("Courier", 10)))
            PDFDOC.Add(New Paragraph("Sales : " & _StringSalesNo.Replace("'", ""), FontFactory.GetFont("Courier", 10)))
            PDFDOC.Add(New Paragraph(" ", FontFactory.GetFont("Courier", 10)))
        Catch ex As Exception
        End Try
    End Function
    Private Function Create_Detail(ByRef PDFDOC As Document) As Boolean

    End Function
End Class
