' Stand-in for CrystalDecisions: own code written from the callers in 001_QuaveLin/src, not the vendor's.
' Writes a ReportDocument's title, fields and rows: PDF through iTextSharp, Excel through ClosedXML, else delimited text.
Imports System.Data
Imports System.IO
Imports System.Text
Imports ClosedXML.Excel
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions

    Friend NotInheritable Class ReportWriter

        Friend Shared Sub WritePdf(ByVal report As ReportDocument, ByVal fileName As String)
            Dim bf As iTextSharp.text.pdf.BaseFont = PdfFont()
            Dim fTitle As New iTextSharp.text.Font(bf, 14, iTextSharp.text.Font.BOLD)
            Dim fHead As New iTextSharp.text.Font(bf, 9, iTextSharp.text.Font.BOLD)
            Dim fBody As New iTextSharp.text.Font(bf, 9, iTextSharp.text.Font.NORMAL)
            Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4.Rotate(), 20, 20, 20, 20)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.ReadWrite)
                iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
                doc.Open()
                doc.Add(New iTextSharp.text.Paragraph(report.Title(), fTitle))
                For Each f As KeyValuePair(Of String, String) In report.Fields()
                    doc.Add(New iTextSharp.text.Paragraph(f.Key & ": " & f.Value, fBody))
                Next
                If report.Data IsNot Nothing Then
                    For Each dt As DataTable In report.Data.Tables
                        doc.Add(New iTextSharp.text.Paragraph(" ", fBody))
                        doc.Add(New iTextSharp.text.Paragraph(dt.TableName, fHead))
                        If dt.Columns.Count = 0 Then Continue For
                        Dim t As New iTextSharp.text.pdf.PdfPTable(dt.Columns.Count)
                        t.WidthPercentage = 100
                        t.HeaderRows = 1
                        For Each c As DataColumn In dt.Columns
                            t.AddCell(New iTextSharp.text.Phrase(c.ColumnName, fHead))
                        Next
                        For Each r As DataRow In dt.Rows
                            For Each c As DataColumn In dt.Columns
                                t.AddCell(New iTextSharp.text.Phrase(CellText(r(c)), fBody))
                            Next
                        Next
                        doc.Add(t)
                    Next
                End If
                doc.Close()
            End Using
        End Sub

        ' A Unicode font for Thai and Latin text where the machine has one, else the PDF's own Helvetica.
        Private Shared Function PdfFont() As iTextSharp.text.pdf.BaseFont
            Dim names() As String = {"tahoma.ttf", "NotoSansThai-Regular.ttf", "Loma.ttf", "Garuda.ttf", "DejaVuSans.ttf"}
            Dim dirs As New List(Of String)
            dirs.Add(Environment.GetFolderPath(Environment.SpecialFolder.Fonts))
            dirs.Add("/usr/share/fonts")
            For Each n As String In names
                For Each d As String In dirs
                    If String.IsNullOrEmpty(d) OrElse Not Directory.Exists(d) Then Continue For
                    Dim found() As String = Directory.GetFiles(d, "*.ttf", SearchOption.AllDirectories)
                    For Each f As String In found
                        If String.Equals(Path.GetFileName(f), n, StringComparison.OrdinalIgnoreCase) Then
                            Return iTextSharp.text.pdf.BaseFont.CreateFont(f, iTextSharp.text.pdf.BaseFont.IDENTITY_H, iTextSharp.text.pdf.BaseFont.EMBEDDED)
                        End If
                    Next
                Next
            Next
            Return iTextSharp.text.pdf.BaseFont.CreateFont(iTextSharp.text.pdf.BaseFont.HELVETICA, iTextSharp.text.pdf.BaseFont.CP1252, iTextSharp.text.pdf.BaseFont.NOT_EMBEDDED)
        End Function

        Friend Shared Sub WriteXlsx(ByVal report As ReportDocument, ByVal fileName As String)
            Using wb As New XLWorkbook()
                Dim ws As IXLWorksheet = wb.Worksheets.Add("Report")
                Dim row As Integer = 1
                ws.Cell(row, 1).Value = report.Title()
                ws.Cell(row, 1).Style.Font.Bold = True
                row += 1
                For Each f As KeyValuePair(Of String, String) In report.Fields()
                    ws.Cell(row, 1).Value = f.Key
                    ws.Cell(row, 2).Value = f.Value
                    row += 1
                Next
                If report.Data IsNot Nothing Then
                    For Each dt As DataTable In report.Data.Tables
                        row += 1
                        ws.Cell(row, 1).Value = dt.TableName
                        ws.Cell(row, 1).Style.Font.Bold = True
                        row += 1
                        For i As Integer = 0 To dt.Columns.Count - 1
                            ws.Cell(row, i + 1).Value = dt.Columns(i).ColumnName
                            ws.Cell(row, i + 1).Style.Font.Bold = True
                        Next
                        row += 1
                        For Each r As DataRow In dt.Rows
                            For i As Integer = 0 To dt.Columns.Count - 1
                                SetCell(ws.Cell(row, i + 1), r(i))
                            Next
                            row += 1
                        Next
                    Next
                End If
                Using fs As New FileStream(fileName, FileMode.Create, FileAccess.ReadWrite)
                    wb.SaveAs(fs)
                End Using
            End Using
        End Sub

        Private Shared Sub SetCell(ByVal cell As IXLCell, ByVal v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                cell.Value = Blank.Value
            ElseIf TypeOf v Is Date Then
                cell.Value = CDate(v)
            ElseIf TypeOf v Is Boolean Then
                cell.Value = CBool(v)
            ElseIf TypeOf v Is String Then
                cell.Value = CStr(v)
            ElseIf IsNumeric(v) Then
                cell.Value = CDbl(v)
            Else
                cell.Value = v.ToString()
            End If
        End Sub

        Friend Shared Sub WriteText(ByVal report As ReportDocument, ByVal fileName As String, ByVal separator As String)
            Dim sb As New StringBuilder()
            sb.AppendLine(Quote(report.Title(), separator))
            For Each f As KeyValuePair(Of String, String) In report.Fields()
                sb.AppendLine(Quote(f.Key, separator) & separator & Quote(f.Value, separator))
            Next
            If report.Data IsNot Nothing Then
                For Each dt As DataTable In report.Data.Tables
                    sb.AppendLine()
                    sb.AppendLine(Quote(dt.TableName, separator))
                    Dim cols As New List(Of String)
                    For Each c As DataColumn In dt.Columns
                        cols.Add(Quote(c.ColumnName, separator))
                    Next
                    sb.AppendLine(String.Join(separator, cols))
                    For Each r As DataRow In dt.Rows
                        Dim vals As New List(Of String)
                        For Each c As DataColumn In dt.Columns
                            vals.Add(Quote(CellText(r(c)), separator))
                        Next
                        sb.AppendLine(String.Join(separator, vals))
                    Next
                Next
            End If
            File.WriteAllText(fileName, sb.ToString(), New UTF8Encoding(True))
        End Sub

        Private Shared Function Quote(ByVal s As String, ByVal separator As String) As String
            If s Is Nothing Then Return ""
            If s.Contains(separator) OrElse s.Contains("""") OrElse s.Contains(vbLf) OrElse s.Contains(vbCr) Then
                Return """" & s.Replace("""", """""") & """"
            End If
            Return s
        End Function

        Friend Shared Function CellText(ByVal v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return v.ToString()
        End Function
    End Class

End Namespace
