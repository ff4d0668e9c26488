' Dialog that lets the user pick sales areas and a date range, then writes a KML file of customer
' locations and opens it. The locations are grouped into eight bands by net total. On load the
' area list is filled from GISObj into dsArea with every item checked, and FirstLoaded is raised
' only afterwards so the check-sync handlers ignore those first events. OK runs Create_File_KML,
' which asks for a save path and joins the checked area codes. It derives band edges from the
' larger invoice or order maximum and queries GISObj once per band. The area items and the All
' Area box keep each other in step through two guard flags, so neither handler sets off the other.
Imports System.Text
Imports System.ComponentModel
Imports System.IO


Public Class frmReportGISCustomer
    ''' <summary>
    ''' GISObj serves both Show_Area and Create_File_KML; dsArea holds the area rows, read from its
    ''' table named "Area".
    ''' </summary>
    Dim GISObj As New GIS
    Dim dsArea As New DataSet
    ''' <summary>
    ''' The form closes only when Create_File_KML returns True. A cancelled save dialog or a caught
    ''' error returns False and leaves the dialog open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Create_File_KML() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: the list is filled and All Area checked before FirstLoaded is set, so
    ''' ListView1_ItemChecked and chbAllArea_CheckedChanged return at once during loading.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Call Show_Area()
        chbAllArea.Checked = True
        FirstLoaded = True
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Each row of the "Area" table becomes one checked item, with the code as text and the
    ''' description as its subitem. Rebuilding clears any earlier items first.
    ''' </summary>
    Private Sub Show_Area()
        Call GISObj.Select_Area(dsArea)
        ListView1.Items.Clear()
        For Each dr As DataRow In dsArea.Tables("Area").Rows

            Dim li As New ListViewItem
            li.Checked = True
            li.Text = CV.String(dr("AreaCode"))
            li.SubItems.Add(CV.String(dr("AreaDesc")))

            ListView1.Items.Add(li)
        Next dr
    End Sub
    ''' <summary>
    ''' Returns True only after the file is written and opened. Every early exit or exception leaves
    ''' the Boolean at its default of False.
    ''' </summary>
    Private Function Create_File_KML() As Boolean
        Dim fs As System.IO.FileStream = Nothing
        Dim sw As StreamWriter = Nothing
        Try
            Dim Shop_Area As String, DateFrom As String, DateTo As String
            Dim file As String = "CustomerLocationBaseOnSalesVolumn.kml"
            With SaveFileDialog1
                .Title = "Save Kml File"
                .Filter = "Kml files (*.kml)|*.kml"
                .FileName = "CustomerLocationBaseOnSalesVolumn.kml"
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    file = .FileName
                Else
                    ' Leaving here returns False, so OK_Button_Click keeps the dialog open.
                    Exit Function
                End If
            End With

            ' Each checked code is passed through mFunction.CSQ and followed by a comma. Two
            ' checked items give "X,Y," before the final comma is cut below, and the same string
            ' goes to every GISObj query.
            For Each Lv As ListViewItem In ListView1.Items
                If Lv.Checked Then
                    Shop_Area += mFunction.CSQ(Lv.Text)
                    Shop_Area += ","
                End If
            Next
            ' With no item checked, Shop_Area is still Nothing, so Substring throws. The Catch
            ' shows the message and the function returns False.
            Shop_Area = Shop_Area.Substring(0, Shop_Area.Length - 1)

            DateFrom = CV.StringDateEN(DTPFromDate.Value) : DateTo = CV.StringDateEN(DTPToDate.Value)

            Dim ds As New DataSet
            Dim max As Double = GISObj.Get_MaxNetTotal_Invoice(Shop_Area, DateFrom, DateTo)
            Dim max1 As Double = GISObj.Get_MaxNetTotal_Order(Shop_Area, DateFrom, DateTo)
            Dim MaxNetTotal As Double
            Dim min As Double, min1 As Double
            ' The top of the range is the larger of the invoice and order maxima. For invoices up
            ' to 6000 and orders up to 8000, MaxNetTotal is 8000.
            If max > max1 Then
                MaxNetTotal = max
            Else
                MaxNetTotal = max1
            End If
            Dim MinNetTotal As Double
            If min < min1 Then
                MinNetTotal = min
            Else
                MinNetTotal = min1
            End If
            Dim a(8) As Double
            ' The range is cut into eight equal bands. With MinNetTotal 0 and MaxNetTotal 8000, interval
            ' is 1000 and a holds 0, 1000, ..., 8000; a has nine elements (0 to 8) because band i
            ' needs both a(i) and a(i + 1). Each edge is rounded to the 4 decimals the totals are
            ' stored with, so the band query and the edge test below read the same number.
            Dim interval As Double = (MaxNetTotal - MinNetTotal) / 8
            a(0) = MinNetTotal
            For j As Integer = 1 To 8
                a(j) = Math.Round(a(0) + interval * j, 4)
            Next j

            Dim SourcePath As String = file
            ' FileMode.Create replaces any file already at the chosen path.
            fs = New FileStream(SourcePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Write)
            sw = New StreamWriter(fs, System.Text.Encoding.UTF8)

            Dim strKML As String = ""
            ' The whole document is built in memory as one string and written in a single call
            ' near the end.
            strKML = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine
            strKML &= "<kml xmlns=""http://earth.google.com/kml/2.0"">" & vbNewLine
            strKML &= "<Document>" & vbNewLine
            strKML &= "<name>Sales Report By Customer</name>" & vbNewLine
            strKML &= "<Folder>" & vbNewLine
            strKML &= "<name>Sales Report By Customer</name>" & vbNewLine
            strKML &= "<description>"
            ' With All Area unchecked, the description lists the joined codes with apostrophes
            ' removed.
            If chbAllArea.Checked Then
                strKML &= " Area : All" & vbNewLine
            Else
                strKML &= " Area : " & Shop_Area.Replace("'", "") & vbNewLine
            End If
            strKML &= " Date : " & CV.StringDateEN(DateFrom) & " - " & CV.StringDateEN(DateTo)
            strKML &= "</description>" & vbNewLine

            'set Color
            strKML &= "<Style id=""IconStyle0"">"
            strKML &= "<IconStyle>"
            ' KML colours are written alpha first, then blue, green, red. The eight styles
            ' IconStyle0 to IconStyle7 match the eight bands, and each placemark picks its style
            ' by band index.
            strKML &= "<color>ff0000ff</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle1"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff000055</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle2"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff00ffff</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle3"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff00ff55</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle4"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff00aaff</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle5"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff00aaaa</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle6"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff000000</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"

            strKML &= "<Style id=""IconStyle7"">"
            strKML &= "<IconStyle>"
            strKML &= "<color>ff00aa55</color>"
            strKML &= "<scale>1.1</scale>"
            strKML &= "</IconStyle>"
            strKML &= "</Style>"


            Dim CustName As String = ""
            ' One query and one KML folder per band, i from 0 to 7, using the edges a(i) and a(i +
            ' 1).
            For i As Integer = 0 To 7
                ds = New DataSet
                ' Band i asks for a(i) up to a(i + 1), so with the numbers above band 0 covers
                ' 0 to 1000 and band 1 covers 1000 to 2000. A value on the edge of two bands goes
                ' to the upper one, and the last band keeps the largest.
                GISObj.Select_View(ds, Shop_Area, DateFrom, DateTo, a(i), a(i + 1))

                strKML &= "<Folder> " & vbNewLine
                ' The folder is named after its band edges. For band 0 with the earlier numbers,
                ' the name reads "0.00 - 1,000.00".
                strKML &= "<name>" & a(i).ToString("#,##0.00") & " - " & a(i + 1).ToString("#,##0.00") & "</name>" & vbNewLine
                strKML &= "<open>0</open>" & vbNewLine
                For Each dr As DataRow In ds.Tables("vGISCustomer").Rows
                    ' Rows with an empty longitude or latitude are left out, because a placemark
                    ' needs both to be drawn.
                    If CV.String(dr.Item("Longtitude")) <> "" AndAlso CV.String(dr.Item("Latitude")) <> "" AndAlso (i = 7 OrElse CV.Double(dr.Item("NetTotal")) < a(i + 1)) Then
                        ' A bare ampersand would make the XML invalid, so it is replaced and the
                        ' other markup characters escaped before the name goes into the description.
                        CustName = System.Security.SecurityElement.Escape(CV.String(dr.Item("CustName")).Replace("&", " AND "))
                        strKML &= "<Placemark>" & vbNewLine
                        ' The customer number becomes the placemark label and is escaped so markup
                        ' characters stay valid XML.
                        strKML &= "<name>" & System.Security.SecurityElement.Escape(CV.String(dr.Item("CustNo"))) & "</name>" & vbNewLine
                        strKML &= "<styleUrl>#IconStyle" & i & "</styleUrl>" & vbNewLine
                        strKML &= "<visibility>1</visibility>" & vbNewLine
                        strKML &= "<description>ชื่อลูกค้า :" & CustName & vbNewLine
                        strKML &= " NetTotal :" & CV.Double(dr.Item("NetTotal")).ToString("#,##0.00") & "  </description>" & vbNewLine
                        ' KML gives longitude before latitude, so the columns are written in that
                        ' order.
                        strKML &= "<Point><coordinates>" & CV.String(dr.Item("Longtitude")) & ", " & CV.String(dr.Item("Latitude")) & "</coordinates></Point>" & vbNewLine
                        strKML &= "</Placemark>" & vbNewLine
                    End If
                    ' Pumping messages keeps the form repainting while many rows are turned into
                    ' text.
                    Application.DoEvents()
                Next
                strKML &= "</Folder>" & vbNewLine
                Application.DoEvents()
            Next
            strKML &= "</Folder>" & vbNewLine
            strKML &= "</Document>" & vbNewLine
            strKML &= "</kml>" & vbNewLine
            ' Writing happens only after every band is built, so a failure in any query leaves the
            ' stream empty.
            sw.WriteLine(strKML)
            sw.Dispose()
            sw.Close()
            fs.Dispose()
            fs.Close()
            ' Process.Start opens the saved file with whatever program the system associates with
            ' .kml.
            Process.Start(SourcePath)
            Return True

        Catch ex As Exception
            ' Any failure in the dialog, the queries or the file write ends here, and the function
            ' returns False.
            MessageBox.Show(ex.Message, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing again here covers the paths that leave the Try before the explicit Dispose
            ' calls.
            If sw IsNot Nothing Then sw.Dispose()
            If fs IsNot Nothing Then fs.Dispose()
        End Try
    End Function
    Private Function Report_Preview() As Boolean

    End Function

    Private Sub clbArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub DTPFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPFromDate.ValueChanged
    End Sub

    Private Sub GroupDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupDate.Enter

    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPToDate.ValueChanged

    End Sub
    Dim FirstLoaded As Boolean
    Dim ActiveItemChecked As Boolean = False
    Dim ActiveAll As Boolean = False
    ''' <summary>
    ''' Keeps All Area in step with the items: it is checked only while every area item is checked.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        ' ActiveAll is set while chbAllArea_CheckedChanged sets every item, so this handler stays
        ' out of that loop.
        If Not FirstLoaded OrElse ActiveAll Then Return
        Try
            ActiveItemChecked = True
            Dim checked As Boolean = e.Item.Checked
            Dim allChecked As Boolean = True
            For Each item As ListViewItem In ListView1.Items
                If (Not item.Checked) Then
                    allChecked = False
                    Exit For
                End If
            Next item
            ' ActiveItemChecked is set while this assignment runs, so chbAllArea_CheckedChanged
            ' returns without pushing the new state back onto every item. Otherwise, unchecking
            ' one item would uncheck them all.
            chbAllArea.Checked = allChecked
        Catch ex As Exception
        Finally
            ActiveItemChecked = False
        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click


    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Checking or unchecking All Area copies that state to every area item, unless the change came
    ''' from ListView1_ItemChecked.
    ''' </summary>
    Private Sub chbAllArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllArea.CheckedChanged
        If Not FirstLoaded OrElse ActiveItemChecked Then Return
        Try
            ActiveAll = True
            For Each item As ListViewItem In ListView1.Items
                ' Each assignment raises ItemChecked, which returns at once because ActiveAll is
                ' True until the Finally clears it.
                item.Checked = chbAllArea.Checked
            Next item
        Catch ex As Exception
        Finally
            ActiveAll = False
        End Try
    End Sub
End Class
