''' <summary>
''' Lets the user choose companies, regions and shop types in three checkbox grids, then exports the
''' matching customers' map locations to a KML file. On load the grids are filled and every row
''' starts checked; the "all" checkboxes and the company-grid click handler keep the rows and header
''' boxes in step. On OK, Create_File_KML reads the checked rows and rebuilds database views as
''' UNIONs over the checked companies' databases. It then queries those views and writes a folder
''' per region, a subfolder per shop type and a placemark per located customer. The form closes with
''' DialogResult.OK only when the export returns True.
''' </summary>
Public Class frmRptGISCustShopType
    Dim GISObj As New GIS
    Dim CompObj As New Company
    ''' <summary>
    ''' Filled by ShowRegion for the region grid. Create_File_KML declares its own local of the same
    ''' name, so this field is not used during export.
    ''' </summary>
    Dim dsArea As DataSet
    Dim dsRegion As DataSet
    Dim dsSType As DataSet
    Dim dtComp As DataTable

    Dim dtComp2 As DataTable '2016-05-13
    Dim dt As New DataTable
    Dim sALL As String
    Dim xDBName As String
    Dim LpRegion As String
    Dim LpShopType As String
    Private CooperateObj As New Cooperate

    ''' <summary>
    ''' Show_CompanyData puts the SP_DBName table of database names here, then Select_Company adds
    ''' the Company table that dgvCompany binds to. Create_File_KML uses a local of the same name,
    ''' so export never touches this field.
    ''' </summary>
    Dim dsData As New DataSet
    ''' <summary>
    ''' Sets the UI language, then fills the company, region and shop type grids with every row
    ''' checked. The wait cursor covers all three database loads.
    ''' </summary>
    Private Sub frmRptGISCustShopType_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)
        ' sALL holds the "all" label in the current language, Thai or English.
        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If
        Call Show_CompanyData()
        Call ShowRegion()
        Call ShowShopType()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads regions through GISObj into dsRegion and binds the first table to dgvRegion. Any
    ''' exception is shown in a critical message box, and the grid keeps whatever it had bound.
    ''' </summary>
    Private Sub ShowRegion()
        Try
            dsRegion = New DataSet
            GISObj.Select_Region(dsRegion)
            dgvRegion.DataSource = dsRegion.Tables(0)
            ' Checking every region here means an export with no user changes covers all regions.
            For i As Integer = 0 To dgvRegion.Rows.Count - 1
                dgvRegion.Rows(i).Cells("ColRegionSeq").Value = True
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ผิดพลาด")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Builds one company query that spans every database listed in SP_DBName and binds the
    ''' combined result to dgvCompany with all rows checked. The inner Try only guards the query
    ''' building, so a failure part-way still lets any SQL gathered so far be run.
    ''' </summary>
    Private Sub Show_CompanyData()
        Try
            Dim xSQL As String = ""

            Try
                Dim i As Integer = 0
                dsData = New DataSet
                ' The same dsData later receives the Company table, so both tables share one
                ' DataSet.
                CooperateObj.Select_SP_DBName(dsData)

                For Each r As DataRow In dsData.Tables("SP_DBName").Rows
                    ' xSQL is handed to Query_Company once per database name, and its length is
                    ' checked after the loop to decide whether to query.
                    CompObj.Query_Company(xSQL, CStr(r("DBName")))
                    i = i + 1
                    ' Adds " UNION" after every part except the last. With 3 names, i becomes 1
                    ' and 2 (both <= 2, so the separator is added) and then 3 (not added).
                    If i <= dsData.Tables("SP_DBName").Rows.Count - 1 Then
                        xSQL += vbNewLine + " UNION"
                    End If
                    ' Keeps the form responsive while each database name is processed.
                    Application.DoEvents()
                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Build_Query_Company")
            End Try

            ' If no database names were returned, or building failed at once, no query is run and
            ' the grid stays empty.
            If xSQL.Length > 0 Then
                CompObj.Select_Company(dsData, xSQL)
                dgvCompany.DataSource = dsData.Tables("Company")
                For x As Integer = 0 To dgvCompany.Rows.Count - 1
                    dgvCompany.Rows(x).Cells(0).Value = True
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CompanyData")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the DataTable returned by the parameterless Select_Company to dgvCompany and checks
    ''' every row through colSeqComp.
    ''' </summary>
    Private Sub ShowCompanyData_2016_05_13()
        dt = CompObj.Select_Company()
        dgvCompany.DataSource = dt
        For i As Integer = 0 To dgvCompany.Rows.Count - 1
            dgvCompany.Rows(i).Cells("colSeqComp").Value = True
        Next
    End Sub
    ''' <summary>
    ''' Loads shop types for the database named in xDBName, binds them to dgvShopType and checks
    ''' every row. Errors are reported like ShowRegion's.
    ''' </summary>
    Private Sub ShowShopType()
        Try
            dsSType = New DataSet
            ' The returned DataSet replaces the empty one created on the line above.
            dsSType = GISObj.Select_ShopTypeByDBName(xDBName)
            dgvShopType.DataSource = dsSType.Tables(0)
            For i As Integer = 0 To dgvShopType.Rows.Count - 1
                dgvShopType.Rows(i).Cells("ColShopTypeSeq").Value = True
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ผิดพลาด")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only after the KML file has been written and opened. It returns False on a
    ''' cancelled save dialog, on an empty region or shop type selection, and on any exception; in
    ''' that last case the Catch shows a message and the Boolean default is returned.
    ''' </summary>
    Private Function Create_File_KML() As Boolean
        Dim xShopType As String = ""
        Dim xShopTypeCode As String = ""
        Dim xRegion As String = ""
        Dim xRegionCode As String = ""
        Dim xRegionList As New List(Of String)
        Dim fs As System.IO.FileStream = Nothing
        Dim wr As System.IO.StreamWriter = Nothing
        Try

            Dim xsaveFile As String = "GISCustomerLocation.kml"
            With SaveFileDialog1
                .Title = "Save Kml File"
                .Filter = "Kml files (*.kml)|*.kml"
                .FileName = "GISCustomerLocation.kml"
                ' Cancelling the dialog ends the export before any database views are changed.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    xsaveFile = .FileName
                Else
                    Return False
                End If
            End With
            'KML Region
            Dim xcount As Integer = 0
            ' Gathers the checked region codes two ways: a comma-joined list of CSQ-wrapped codes
            ' for display, and raw codes in xRegionList for matching rows from the region view.
            For index As Integer = 0 To dgvRegion.Rows.Count - 1
                If CBool(dgvRegion.Rows(index).Cells("ColRegionSeq").Value) Then
                    xcount = xcount + 1
                    xRegionCode = dgvRegion.Rows(index).Cells("ColRegionCode").Value.ToString
                    xRegion &= (mFunction.CSQ(xRegionCode) & ",")
                    xRegionList.Add(xRegionCode)
                End If
            Next
            'KML ShopType
            xcount = 0
            For index As Integer = 0 To dgvShopType.Rows.Count - 1
                If CBool(dgvShopType.Rows(index).Cells("ColShopTypeSeq").Value) Then
                    xcount = xcount + 1
                    xShopTypeCode = dgvShopType.Rows(index).Cells("ColShopTypeCode").Value.ToString
                    ' Only this comma-joined list is passed to Select_ViewToShopType, so the shop
                    ' type filter relies on CSQ's output format.
                    xShopType &= (mFunction.CSQ(xShopTypeCode) & ",")
                End If
            Next
            ' Drops the trailing comma. For codes A and B the list goes from "A,B," to "A,B", with
            ' each code in its CSQ form.
            If xRegion.Length > 0 Then
                xRegion = xRegion.Substring(0, xRegion.Length - 1)
            Else
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report can not generated because no 'region' has selected."), "Region Data", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return False
            End If
            If xShopType.Length > 0 Then
                xShopType = xShopType.Substring(0, xShopType.Length - 1)
            Else
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report can not generated because no 'shop type' has selected."), "Shop Type Data", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return False
            End If
            ' FileMode.Create overwrites an existing file of the same name. The writer then
            ' encodes all text as UTF-8, which matches the XML declaration.
            fs = New System.IO.FileStream(xsaveFile, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Write)
            wr = New System.IO.StreamWriter(fs, System.Text.Encoding.UTF8)
            Dim xRecord As String = ""
            xRecord = ""
            xRecord = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine
            xRecord &= "<kml xmlns=""http://earth.google.com/kml/2.2"">" & vbNewLine
            xRecord &= "<Document>" & vbNewLine
            xRecord &= "<name>Customer Location</name>" & vbNewLine
            xRecord &= "<Folder>" & vbNewLine
            xRecord &= " <name>Customer </name>" & vbNewLine
            xRecord &= "<open>1</open>" & vbNewLine
            xRecord &= " <description>"
            ' The header checkbox decides the description text. When it is unchecked, apostrophes
            ' are stripped from the code list before display.
            If chbAllReqion.Checked = True Then
                xRecord &= " Region : All" & vbNewLine
            Else
                xRecord &= " Region : " & xRegion.Replace("'", "") & vbNewLine
            End If
            If chkAllShopType.Checked = True Then
                xRecord &= " ShopType : All" & vbNewLine
            Else
                xRecord &= " Shoptype : " & xShopType.Replace("'", "") & vbNewLine
            End If

            xRecord &= "</description>" & vbNewLine
            Dim dsRegion As New DataSet
            Dim xDBNameLocal As String
            'CREATE VIEW Region บริษัท 1,2,3,4
            Dim tblRegion As String = ""
            ' Collects one region query per checked company into tblRegion, each followed by "
            ' UNION ".
            For index As Integer = 0 To dgvCompany.Rows.Count - 1
                If CV.Boolean(dgvCompany.Rows(index).Cells("colSeqComp").Value) Then
                    xDBNameLocal = dgvCompany.Rows(index).Cells("colDBName").Value.ToString
                    GISObj.Query_ViewRegion(tblRegion, xDBNameLocal)
                    tblRegion &= " UNION "
                End If
            Next
            ' Removes the final 7-character " UNION ". With two checked companies, "q1 UNION q2
            ' UNION " becomes "q1 UNION q2".
            If tblRegion.EndsWith(" UNION ") Then tblRegion = tblRegion.Substring(0, tblRegion.Length - 7)
            ' The view is redefined before it is read, so the region list reflects only the
            ' companies checked now.
            GISObj.AlterViewRegion(tblRegion)
            GISObj.Select_ViewRegion(dsRegion)
            'CREATE VIEW ShopType บริษัท 1,2,3,4
            tblRegion = ""
            For index As Integer = 0 To dgvCompany.Rows.Count - 1
                If CV.Boolean(dgvCompany.Rows(index).Cells("colSeqComp").Value) Then
                    xDBNameLocal = dgvCompany.Rows(index).Cells("colDBName").Value.ToString
                    GISObj.Query_ViewShopType(tblRegion, xDBNameLocal)
                    tblRegion &= " UNION "
                End If
            Next
            If tblRegion.EndsWith(" UNION ") Then tblRegion = tblRegion.Substring(0, tblRegion.Length - 7)
            GISObj.AlterViewShopType(tblRegion)

            'Style of ShopType
            For i As Integer = 0 To dgvShopType.Rows.Count - 1
                ' Writes one style per shop type grid row, with ids IconStyle0, IconStyle1 and so
                ' on, whether or not the row is checked. Placemarks refer to them by their
                ' position in the shop type list.
                xRecord &= "<Style id=" & Chr(34) & "IconStyle" & i & Chr(34) & "> "
                xRecord &= "<IconStyle>"
                ' Fixed colours are given for indexes 0 to 30, and some values repeat; any later
                ' index gets the value in the Else branch.
                If i = 0 Then
                    xRecord &= "<color>FF787814</color>"
                ElseIf i = 1 Then
                    xRecord &= "<color>FFFE3BE4</color>"
                ElseIf i = 2 Then
                    xRecord &= "<color>FFFEEFCE</color>"
                ElseIf i = 3 Then
                    xRecord &= "<color>FF874EFF</color>"
                ElseIf i = 4 Then
                    xRecord &= "<color>FF3C78FF</color>"
                ElseIf i = 5 Then
                    xRecord &= "<color>FFFF7814</color>"
                ElseIf i = 6 Then
                    xRecord &= "<color>FF3C78F0</color>"
                ElseIf i = 7 Then
                    xRecord &= "<color>FF14F0FF</color>"
                ElseIf i = 8 Then
                    xRecord &= "<color>FFAA14</color>"
                ElseIf i = 9 Then
                    xRecord &= "<color>FF1411FF</color>"
                ElseIf i = 10 Then
                    xRecord &= "<color>FF40BD77</color>"
                ElseIf i = 11 Then
                    xRecord &= "<color>FF1400DC</color>"
                ElseIf i = 12 Then
                    xRecord &= "<color>FFFE6104</color>"
                ElseIf i = 13 Then
                    xRecord &= "<color>FF40BD77</color>"
                ElseIf i = 14 Then
                    xRecord &= "<color>FFE2D2FB</color>"
                ElseIf i = 15 Then
                    xRecord &= "<color>FF785014</color>"
                ElseIf i = 16 Then
                    xRecord &= "<color>FF780078</color>"
                ElseIf i = 17 Then
                    xRecord &= "<color>FF1400DC</color>"
                ElseIf i = 18 Then
                    xRecord &= "<color>FFB4B4B4</color>"
                ElseIf i = 19 Then
                    xRecord &= "<color>FFA07878</color>"
                ElseIf i = 20 Then
                    xRecord &= "<color>FFF04614</color>"
                ElseIf i = 21 Then
                    xRecord &= "<color>FF785014</color>"
                ElseIf i = 22 Then
                    xRecord &= "<color>FF780078</color>"
                ElseIf i = 23 Then
                    xRecord &= "<color>FF1400DC</color>"
                ElseIf i = 24 Then
                    xRecord &= "<color>FFB4B4B4</color>"
                ElseIf i = 25 Then
                    xRecord &= "<color>FFA07878</color>"
                ElseIf i = 26 Then
                    xRecord &= "<color>FFF04614</color>"
                ElseIf i = 27 Then
                    xRecord &= "<color>FF780078</color>"
                ElseIf i = 28 Then
                    xRecord &= "<color>FF1400DC</color>"
                ElseIf i = 29 Then
                    xRecord &= "<color>FFB4B4B4</color>"
                ElseIf i = 30 Then
                    xRecord &= "<color>FFA07878</color>"
                Else
                    xRecord &= "<color>FFFFFF</color>"
                End If
                xRecord &= "<colorMode>normal</colorMode>"
                xRecord &= "<scale>1.1</scale>"
                xRecord &= "</IconStyle>"
                xRecord &= "</Style>" & vbNewLine
            Next
            Dim xCustName As String = ""
            'BuildRegionNode
            For Each row As DataRow In dsRegion.Tables("RegionDesc").Rows
                ' Regions from the view that the user did not check are skipped by matching raw
                ' codes against xRegionList.
                Dim RegionCode As String = CV.String(row("RegionCode"))
                If Not xRegionList.Contains(RegionCode) Then Continue For
                xRecord &= "<Folder> " & vbNewLine
                xRecord &= "<name>" & System.Security.SecurityElement.Escape(CV.String(row("RegionDesc"))) & "</name>" & vbNewLine
                xRecord &= "<open>0</open>" & vbNewLine
                'BuildShopTypeNode
                Dim dsShopType As New DataSet
                ' The shop type list is fetched again for each region with the same filter, so
                ' every region folder gets the same set of shop type subfolders.
                GISObj.Select_ViewToShopType(dsShopType, xShopType)
                ' xIndex restarts in each region, so the nth shop type uses IconStyleN in every
                ' region folder.
                Dim xIndex As Integer = 0
                For Each row1 As DataRow In dsShopType.Tables("ShopTypeName").Rows
                    Dim ShopTypeCode As String = CV.String(row1("ShopTypeCode"))
                    xRecord &= "<Folder> " & vbNewLine
                    xRecord &= "<name>" & System.Security.SecurityElement.Escape(CV.String(row1("ShopTypeName"))) & "</name>" & vbNewLine
                    xRecord &= "<open>0</open>" & vbNewLine
                    'CREATE VIEW CustomerType บริษัท 1,2,3,4
                    tblRegion = ""
                    ' The customer view is rebuilt from the checked companies before each customer
                    ' query. The trimming works the same way as for the region view.
                    For index As Integer = 0 To dgvCompany.Rows.Count - 1
                        If CV.Boolean(dgvCompany.Rows(index).Cells("colSeqComp").Value) Then
                            xDBNameLocal = dgvCompany.Rows(index).Cells("colDBName").Value.ToString
                            GISObj.Query_ViewCustShopType(tblRegion, xDBNameLocal)
                            tblRegion &= " UNION "
                        End If
                    Next
                    If tblRegion.EndsWith(" UNION ") Then tblRegion = tblRegion.Substring(0, tblRegion.Length - 7)
                    GISObj.AlterCustShopType(tblRegion)

                    Dim dsData As New DataSet
                    ' Customers are filtered by the current shop type and region codes.
                    GISObj.Select_ViewCustShopType(dsData, ShopTypeCode, RegionCode)
                    For Each row2 As DataRow In dsData.Tables("vGISCustomer").Rows
                        ' Customers without both a longitude and a latitude get no placemark.
                        If CV.String(row2("Longtitude")) <> "" AndAlso CV.String(row2("Latitude")) <> "" Then
                            ' Ampersands become " AND " before escaping, so names never carry an
                            ' encoded ampersand. Escape handles the other XML special characters.
                            xCustName = System.Security.SecurityElement.Escape(CV.String(row2("CustName")).Replace("&", " AND "))
                            xRecord &= "<Placemark>" & vbNewLine
                            xRecord &= "<visibility>1</visibility>" & vbNewLine
                            xRecord &= "<styleUrl>#IconStyle" & xIndex & "</styleUrl> " & vbNewLine
                            xRecord &= "<name>" & CV.String(row2("CustNo")) & "</name>" & vbNewLine
                            xRecord &= "<description>ชื่อลูกค้า :" & xCustName & "  </description>" & vbNewLine
                            ' KML expects longitude first and latitude second, which is the order
                            ' written here.
                            xRecord &= "<Point><coordinates>" & CV.String(row2("Longtitude")) & ", " & CV.String(row2("Latitude")) & "</coordinates></Point>" & vbNewLine
                            xRecord &= "</Placemark>" & vbNewLine
                        End If
                    Next
                    xRecord &= "</Folder>" & vbNewLine
                    ' Moves to the next style for the next shop type subfolder.
                    xIndex = xIndex + 1
                    Application.DoEvents()
                Next
                ' Closes this region's folder.
                xRecord &= "  </Folder>" & vbNewLine
            Next
            ' Closes the outer "Customer" folder opened in the header, then the document and the
            ' kml root.
            xRecord &= "  </Folder>" & vbNewLine
            xRecord &= "</Document>" & vbNewLine
            xRecord &= "</kml>" & vbNewLine

            ' The whole file is built in memory and written in a single call.
            wr.WriteLine(xRecord)
            wr.Dispose()
            wr.Close()
            ' Opens the saved file with whatever program the system associates with .kml files.
            Diagnostics.Process.Start(xsaveFile)
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Releases the writer and the stream on every path, including early returns and
            ' exceptions.
            If wr IsNot Nothing Then wr.Dispose()
            If fs IsNot Nothing Then fs.Dispose()
        End Try

    End Function

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form closes only after a successful export; otherwise it stays open so the user can
    ''' change the selection.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If Create_File_KML() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets every company row to match the header checkbox.
    ''' </summary>
    Private Sub chkbAll_Click(sender As System.Object, e As System.EventArgs) Handles chkbAll.Click
        If chkbAll.Checked = True Then

            For i As Integer = 0 To dgvCompany.Rows.Count - 1
                dgvCompany.Rows(i).Cells("colSeqComp").Value = True
            Next

        Else
            For i As Integer = 0 To dgvCompany.Rows.Count - 1
                dgvCompany.Rows(i).Cells("colSeqComp").Value = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toggles the clicked company row, then updates the header checkbox. Clicks on the column
    ''' header row (index -1) are ignored.
    ''' </summary>
    Private Sub dgvCompany_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvCompany.CellMouseUp
        If e.RowIndex = -1 Then Exit Sub
        Dim r As Integer
        r = e.RowIndex
        Dim i As Integer
        isAll = False
        ' The new value is the opposite of the row's first cell.
        If CV.Boolean(dgvCompany.Rows(e.RowIndex).Cells(0).Value) = True Then
            dgvCompany.Rows(r).Cells("colSeqComp").Value = False
        Else
            dgvCompany.Rows(r).Cells("colSeqComp").Value = True
        End If

        ' isAll ends True when any company row is unchecked.
        For i = 0 To dgvCompany.Rows.Count - 1
            If Not CV.Boolean(dgvCompany.Rows(i).Cells("colSeqComp").Value) Then
                isAll = True
            End If

        Next

        ' The header box is cleared if any row is unchecked and set only when every row is
        ' checked.
        If isAll Then chkbAll.Checked = False Else chkbAll.Checked = True

    End Sub


    Private Sub chkAllShopType_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllShopType.CheckedChanged

    End Sub

    ''' <summary>
    ''' Sets every shop type row to match the header checkbox.
    ''' </summary>
    Private Sub chkAllShopType_Click(sender As System.Object, e As System.EventArgs) Handles chkAllShopType.Click
        If chkAllShopType.Checked = True Then
            For i As Integer = 0 To dgvShopType.Rows.Count - 1
                dgvShopType.Rows(i).Cells("colShopTypeSeq").Value = True
            Next
        Else
            For i As Integer = 0 To dgvShopType.Rows.Count - 1
                dgvShopType.Rows(i).Cells("colShopTypeSeq").Value = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets every region row to match the header checkbox. The same checkbox also decides whether
    ''' the KML description reads "All".
    ''' </summary>
    Private Sub chbAllReqion_Click(sender As System.Object, e As System.EventArgs) Handles chbAllReqion.Click
        If chbAllReqion.Checked = True Then
            For i As Integer = 0 To dgvRegion.Rows.Count - 1
                dgvRegion.Rows(i).Cells("colRegionSeq").Value = True
            Next
        Else
            For i As Integer = 0 To dgvRegion.Rows.Count - 1
                dgvRegion.Rows(i).Cells("colRegionSeq").Value = False
            Next
        End If

    End Sub

    Private Sub chbAllReqion_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chbAllReqion.CheckedChanged

    End Sub
End Class
