' Lets the user pick a branch, check salesmen from that branch and choose a date range, then
' writes a KML file that traces each checked salesman's located documents day by day and opens it.
' Loading the form fills the branch combo box, and each branch change refills the salesman list
' view through the GIS object. OK builds the whole KML text in memory, writes it with one call,
' and closes the form with an OK result only when the file was written and exists. The GIS object
' and the two data sets are shared form state, and the data sets are replaced on every reload.
Imports System.IO
Imports System.Text

Public Class frmReportGISSales
    ''' <summary>
    ''' Single data access object used for the branch, salesman, date and per-day sales queries.
    ''' </summary>
    Dim GISObj As New GIS

    Dim dsBranch As New DataSet
    Dim dsSales As New DataSet

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub frmReportSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Set_Language(Me)

        Select_Branch()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource, so when binding raises the
    ''' selection event, SelectedValue already returns the BranchCode that Select_Sales needs.
    ''' </summary>
    Private Sub Select_Branch()
        dsBranch = New DataSet
        GISObj.Select_Branch(dsBranch)

        ComboBox1.Items.Clear()
        With ComboBox1
            .DisplayMember = "BranchName"
            .ValueMember = "BranchCode"
            .DataSource = dsBranch.Tables("Branch")
        End With

    End Sub

    ''' <summary>
    ''' Builds one list item per Sales row, with SalesNo as the item text and SalesName as the first
    ''' subitem. The text is later read back as the salesman code for the KML queries. Clearing
    ''' first stops salesmen from the previous branch from staying in the list.
    ''' </summary>
    Private Sub Select_Sales(ByVal iBranchCode As String)
        dsSales = New DataSet
        GISObj.Select_Sales(dsSales, iBranchCode)

        Dim itm As ListViewItem
        Dim dr As DataRow

        ListView1.Items.Clear()
        For Each dr In dsSales.Tables("Sales").Rows
            itm = New ListViewItem
            itm.Text = CV.String(dr("SalesNo"))
            itm.SubItems.Add(CV.String(dr("SalesName")))

            ListView1.Items.Add(itm)
        Next
    End Sub

    ''' <summary>
    ''' When nothing is selected, SelectedValue is Nothing and ToString throws, so the salesman list
    ''' is not refilled. That exception and any raised while loading are ignored.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            Select_Sales(ComboBox1.SelectedValue.ToString())
        Catch ex As Exception

        End Try
    End Sub

#Region "Create KML File"
    ''' <summary>
    ''' Returns True only after the file is written and found on disk. If the save dialog is
    ''' cancelled, the function exits with the default False, so the OK handler leaves the form
    ''' open.
    ''' </summary>
    Private Function Create_File_KML() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim fs As FileStream = Nothing
        Dim sw As StreamWriter = Nothing
        Try
            Dim FrmDateEN As String
            Dim ToDateEN As String

            Dim SalesCode As String
            Dim fileName As String = "GISSalesmanTracking.kml"
            With SaveFileDialog1
                .Title = "Save Kml File"
                .Filter = "Kml files (*.kml)|*.kml"
                .FileName = "GISSalesmanTracking.kml"
                If .ShowDialog(Me) = DialogResult.OK Then
                    fileName = .FileName
                Else
                    Exit Function
                End If
            End With

            ' The picker dates are converted to strings and passed to Select_Date, which filters
            ' each salesman's document dates to this range.
            FrmDateEN = CV.StringDateEN(Me.DTPFromDate.Value)
            ToDateEN = CV.StringDateEN(Me.DTPToDate.Value)

            Dim ds As New DataSet
            Dim filePath As String = fileName

            ' FileMode.Create replaces any existing file at the chosen path.
            fs = New FileStream(filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Write)
            sw = New StreamWriter(fs, System.Text.Encoding.UTF8)

            Dim I As Integer = "1"
            Dim strRow As String = ""
            strRow = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine

            strRow = strRow & "<kml xmlns=""http://earth.google.com/kml/2.0"">" & vbNewLine
            strRow = strRow & "<Document>" & vbNewLine
            strRow = strRow & "<name>Salesman Tracking</name>" & vbNewLine

            ' Declares the two document-level styles. Each day's track placemark refers to
            ' roadStyle as #roadStyle.
            strRow = strRow & "<Style id=""IconStyle1"">"
            strRow = strRow & "<IconStyle>"
            strRow = strRow & "<color>ff00ff00</color>"
            strRow = strRow & "<colorMode>random</colorMode>"
            strRow = strRow & "<scale>1.1</scale>"
            strRow = strRow & "</IconStyle>"
            strRow = strRow & "</Style>"

            strRow = strRow & "<Style id=""roadStyle"">"
            strRow = strRow & "<LineStyle>"
            strRow = strRow & "<color>7fcf0064</color>"
            strRow = strRow & "<colorMode>random</colorMode>"
            strRow = strRow & "<width>10</width>"
            strRow = strRow & "</LineStyle>"
            strRow = strRow & "</Style>"

            ' Only checked salesmen are exported. The output nests a Folder per salesman, then a
            ' Folder per document date, and each date folder holds numbered point placemarks
            ' followed by one line placemark.
            For Each itm As ListViewItem In ListView1.Items
                If itm.Checked = True Then
                    SalesCode = itm.Text

                    ds = New DataSet
                    GISObj.Select_Date(ds, SalesCode, FrmDateEN, ToDateEN)

                    strRow = strRow & "<Folder> " & vbNewLine
                    strRow = strRow & "<name>" & SalesCode & "</name>" & vbNewLine
                    strRow = strRow & "<open>0</open>" & vbNewLine

                    For Each dr1 As DataRow In ds.Tables("DocDate").Rows
                        strRow = strRow & "<Folder> " & vbNewLine
                        strRow = strRow & "<name>" & CV.String(dr1.Item("DocDate")) & "</name>" & vbNewLine
                        strRow = strRow & "<open>0</open>" & vbNewLine

                        ' vGISSales is emptied before each date's query, so the previous date's
                        ' rows don't pile up in the reused data set. On the first date the table
                        ' does not exist yet, Tables returns Nothing, and the resulting exception
                        ' is ignored.
                        Try
                            ds.Tables("vGISSales").Clear()
                        Catch ex As Exception

                        End Try

                        GISObj.Select_ViewSales(ds, SalesCode, CV.String(dr1.Item("DocDate")))

                        ' Numbering restarts for each date and counts only rows that have both
                        ' coordinates. For example, rows with coordinates, without, and with again
                        ' are labelled #1 and #2.
                        I = 1
                        For Each dr As DataRow In ds.Tables("vGISSales").Rows
                            If CV.String(dr("Longitude")) <> "" AndAlso CV.String(dr("Latitude")) <> "" Then
                                strRow = strRow & "<Placemark>" & vbNewLine
                                strRow = strRow & "<name>#" & I & "</name>" & vbNewLine
                                strRow = strRow & "<visibility>1</visibility>" & vbNewLine
                                strRow = strRow & "<description>" & "วันที่ :" & CV.String(dr("DocDate")) & vbNewLine & "เลขที่เอกสาร :" & CV.String(dr("DocNo")) & vbNewLine & "ชนิดเอกสาร :" & CV.String(dr("DocType")) & vbNewLine & "รหัสลูกค้า :" & CV.String(dr("CustNo")) & vbNewLine & "เวลา :" & CV.String(dr("DocTime")) & "</description>" & vbNewLine
                                ' KML coordinates are written in longitude,latitude order, so the
                                ' two columns must not be swapped.
                                strRow = strRow & "<Point><coordinates>" & CV.String(dr("Longitude")) & "," & CV.String(dr("Latitude")) & "</coordinates></Point>" & vbNewLine
                                strRow = strRow & "</Placemark>" & vbNewLine

                                I = I + 1
                            End If
                            ' Pumps pending UI messages so the form keeps responding during long
                            ' exports.
                            Application.DoEvents()
                        Next
                        ' A second pass over the same rows, with the same coordinate filter, joins
                        ' the points in table order into one tessellated line for the day.
                        strRow = strRow & "<Placemark>" & vbNewLine
                        strRow = strRow & "<styleUrl>#roadStyle</styleUrl>" & vbNewLine
                        strRow = strRow & "<LineString><tessellate>1</tessellate>" & vbNewLine
                        strRow = strRow & "<coordinates>" & vbNewLine
                        For Each dr As DataRow In ds.Tables("vGISSales").Rows
                            If CV.String(dr("Longitude")) <> "" AndAlso CV.String(dr("Latitude")) <> "" Then
                                strRow = strRow & CV.String(dr("Longitude")) & "," & CV.String(dr("Latitude")) & vbNewLine
                            End If
                            Application.DoEvents()
                        Next
                        strRow = strRow & "</coordinates>" & vbNewLine
                        strRow = strRow & "</LineString>" & vbNewLine
                        strRow = strRow & "</Placemark>" & vbNewLine
                        strRow = strRow & "</Folder>" & vbNewLine
                    Next

                    strRow = strRow & "</Folder>" & vbNewLine
                End If
                Application.DoEvents()
            Next

            strRow = strRow & "</Document>" & vbNewLine
            strRow = strRow & "</kml>" & vbNewLine

            ' The whole document is written with a single call, so nothing reaches the file if
            ' building the string fails earlier.
            sw.WriteLine(strRow)

            sw.Dispose()
            sw.Close()

            fs.Dispose()
            fs.Close()
            ' Process.Start opens the file with whatever application the shell associates with
            ' .kml.
            If System.IO.File.Exists(filePath) Then
                System.Diagnostics.Process.Start(filePath)
                Create_File_KML = True
            Else
                MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "File.Exists", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            ' Releases the writer and stream on the error path so the output file is not left
            ' locked.
            If sw IsNot Nothing Then sw.Dispose()
            If fs IsNot Nothing Then fs.Dispose()
            MessageBox.Show(ex.Message, "Create_File_KML", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The dialog closes only when the export succeeded. A cancelled save or a failed export keeps
    ''' the form open for another attempt.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Create_File_KML() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
