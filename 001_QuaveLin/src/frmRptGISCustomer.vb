' Lets the user tick companies and areas, then exports customer sales totals for a date range as a
' KML map file and opens it. On load, the company grid is filled from a UNION query built from
' each database listed in SP_DBName, the area grid from the GIS area list, and every row in both
' grids is ticked. Create_File_KML joins one customer view query per ticked company with UNION and
' hands it to AlterCustomerVolume. It then reads the largest and smallest totals back, splits that
' range into eight bands, and writes one folder and icon style per band. The OK button closes the
' form only when the export returns True.
Imports System.IO
Imports System.Text

Public Class frmRptGISCustomer

    Dim GISObj As New GIS
    Dim CompObj As New Company

    Dim dsArea, dsRegion, dsSType As DataSet
    Dim dtComp, dtComp2 As DataTable, dt As New DataTable
    Dim xDBName, sALL As String
    ''' <summary>
    ''' Gathers the names of the ticked companies, comma separated, during an export.
    ''' </summary>
    Dim Lp_Comp As String
    Dim CooperateObj As New Cooperate

    Private Sub frmRptGISCustomer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)
        If LANRERO.Use_Language = "TH" Then sALL = "ทั้งหมด" Else sALL = "ALL"

        Call Show_CompanyData()
        Call Show_Area()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Holds both the SP_DBName table and, after Select_Company, the Company table bound to the
    ''' grid.
    ''' </summary>
    Dim dsData As New DataSet
    Private Sub Show_CompanyData()
        Try
            Dim strQuery As String = ""

            Try
                Dim intRec As Integer = 0

                ' Replaced on each load, so tables from an earlier call do not linger.
                dsData = New DataSet
                CooperateObj.Select_SP_DBName(dsData)

                For Each dr As DataRow In dsData.Tables("SP_DBName").Rows
                    Call CompObj.Query_Company(strQuery, CStr(dr.Item("DBName")))
                    intRec += 1
                    ' The UNION goes between parts but not after the last. With 3 databases,
                    ' intRec is 1 and 2 after the first two rows, both at most 2, so UNION is
                    ' added; after the third it is 3 and nothing is added.
                    If intRec <= (dsData.Tables("SP_DBName").Rows.Count - 1) Then
                        strQuery = strQuery & Chr(13) & Chr(10) & " UNION"
                    End If
                    Application.DoEvents()
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Build_Query_Company")
            End Try

            ' An empty query means no database rows were read, and the grid is left unbound.
            If strQuery.Length > 0 Then
                CompObj.Select_Company(dsData, strQuery)
                Me.dgvCompany.DataSource = dsData.Tables("Company")
                Dim j As Integer
                ' Ticks every company so that, by default, the export covers all of them.
                For j = 0 To (dgvCompany.Rows.Count - 1)
                    dgvCompany.Rows(j).Cells(0).Value = True
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CompanyData")
        End Try
    End Sub


    ''' <summary>
    ''' Binds the table returned by Select_Company straight to the grid and ticks each row in
    ''' colSeqComp.
    ''' </summary>
    Private Sub ShowCompanyData()

        dt = CompObj.Select_Company
        Dim i As Integer

        dgvCompany.DataSource = dt

        For i = 0 To (dgvCompany.Rows.Count - 1)
            dgvCompany.Rows(i).Cells("colSeqComp").Value = True
        Next

    End Sub
    ''' <summary>
    ''' Reloads the area grid and ticks every area. Any earlier unticking is lost on each call.
    ''' </summary>
    Private Sub Show_Area()
        Try
            dsArea = New DataSet
            GISObj.Select_Area(dsArea)

            dgvArea.DataSource = dsArea.Tables(0)

            For i = 0 To (dgvArea.Rows.Count - 1)
                dgvArea.Rows(i).Cells("ColAreaSeq").Value = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ผิดพลาด")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only after the file is written and opened. The early exits (no area, dialog
    ''' cancelled) and the catch block leave the default False, so btnOK_Click keeps the form open.
    ''' </summary>
    Private Function Create_File_KML() As Boolean

        Dim pFromDate, pToDate As String

        Dim pArea As String = ""
        Dim pAreaCode As String

        Dim tmp As String = ""
        Dim CompDB As String
        Dim i, j As Integer
        Dim CompName As String
        Dim vMaxVol As Double
        Dim vMinVol As Double
        Dim vMaxLimit As Double
        Dim vMinLimit As Double
        Dim fs As FileStream = Nothing
        Dim sw As StreamWriter = Nothing

        Try
            j = 0
            ' j counts the ticked areas, but it is reused later as the band index.
            For i = 0 To dgvArea.Rows.Count - 1
                If dgvArea.Rows(i).Cells("ColAreaSeq").Value Then
                    j = j + 1
                    pAreaCode = dgvArea.Rows(i).Cells("ColAreaCode").Value.ToString
                    pArea = pArea & CSQ(pAreaCode) & ","
                End If
            Next

            If pArea.Length > 0 Then
                ' Drops the trailing comma left by the loop above.
                pArea = pArea.Substring(0, pArea.Length - 1)
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report can not generated because no area has selected."), "Area", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' Nothing has been opened or written yet, so leaving here needs no cleanup.
                Exit Function
            End If


            ' This default is only kept if the dialog returns OK without a new name.
            Dim FileName As String = "CustomerLocationBaseOnSalesVolumn.kml"

            With SaveFileDialog1
                .Title = "Save Kml File"
                .Filter = "Kml files (*.kml)|*.kml"
                .FileName = "CustomerLocationBaseOnSalesVolumn.kml"
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    FileName = .FileName
                Else
                    Exit Function
                End If
            End With


            pFromDate = CV.StringDateEN(Me.DTPFromDate.Value)
            pToDate = CV.StringDateEN(Me.DTPToDate.Value)
            Dim ds, dsVol As New DataSet
            Dim dsMax As New DataSet


            ' Only ticked companies add a query part. Their name and database are read from the
            ' same grid row.
            For i = 0 To (dgvCompany.Rows.Count - 1)
                If CV.Boolean(dgvCompany.Rows(i).Cells("colSeqComp").Value) = True Then
                    CompDB = dgvCompany.Rows(i).Cells("colDBName").Value.ToString
                    CompName = dgvCompany.Rows(i).Cells("colCompanyName").Value.ToString
                    ' The query covers the ticked areas and the date range. Both bound arguments
                    ' are 0 here, unlike the per-band calls below.
                    Call GISObj.Query_CustView(tmp, CompDB, pArea, pFromDate, pToDate, 0, 0)
                    tmp &= " UNION "
                    Lp_Comp &= CompName & ","
                End If

            Next

            ' remove UNION word after last query 
            If tmp.EndsWith(" UNION ") Then
                ' Cuts the 7 characters of the final " UNION ".
                tmp = tmp.Substring(0, tmp.Length - 7)
            End If

            ' The max and min calls below depend on this running first, because they read back the
            ' combined customer totals.
            Call GISObj.AlterCustomerVolume(tmp)

            ' remove last comma
            If (Lp_Comp <> "") Then
                Lp_Comp = Lp_Comp.Substring(0, Lp_Comp.Length - 1)
            End If

            vMaxVol = GISObj.SelectViewMaxCustomerVolume
            vMinVol = GISObj.SelectViewMinCustomerVolume

            Dim MaxVol, MinVol As Double

            ' vMaxLimit and vMinLimit are never assigned, so both are 0. MaxVol is therefore at
            ' least 0 and MinVol at most 0. For example, totals from 500 to 8000 give MinVol 0 and
            ' MaxVol 8000.
            If vMaxVol > vMaxLimit Then
                MaxVol = vMaxVol
            Else
                MaxVol = vMaxLimit
            End If


            If vMinVol < vMinLimit Then
                MinVol = vMinVol
            Else
                MinVol = vMinLimit
            End If


            Dim Vol(8) As Double
            Dim IntVol As Double
            Dim k As Integer

            ' Eight equal bands between MinVol and MaxVol. For example, with MinVol 0 and MaxVol
            ' 8000, IntVol is 1000 and the bounds are 0, 1000, 2000 … 8000. Each bound is rounded
            ' to the 4 decimals the totals are stored with, so the band query and the edge test
            ' below read the same number.
            IntVol = (MaxVol - MinVol) / 8

            ' Vol(0) is left unrounded, while Vol(8) comes out as MinVol + 8 × IntVol, which
            ' equals MaxVol up to rounding.
            Vol(0) = MinVol
            For k = 1 To 8
                Vol(k) = Math.Round(Vol(0) + IntVol * k, 4)
            Next

            Dim filePath As String = FileName
            ' FileMode.Create empties any existing file of that name. The whole document is built
            ' in sText and written once near the end.
            fs = New FileStream(filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Write)
            sw = New StreamWriter(fs, System.Text.Encoding.UTF8)

            Dim sText As String
            sText = ""
            ' The header and UTF-8 declaration must match the StreamWriter encoding set just
            ' above.
            sText = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf
            sText = sText & "<kml xmlns=""http://earth.google.com/kml/2.2"">" & vbCrLf
            sText = sText & "<Document>" & vbCrLf
            sText = sText & "<name>Sales Report By Customer</name>" & vbCrLf


            sText = sText & "<Folder>" & vbCrLf
            sText = sText & "<name>Sales Report By Customer</name>" & vbCrLf
            sText = sText & "<description>"

            If Me.chbAllArea.Checked = True Then
                sText = sText & " Area : All" & vbCrLf
            Else
                sText = sText & " Area : " & pArea.Replace("'", "") & vbCrLf
            End If

            sText = sText & " Date : " & pFromDate & " - " & pToDate

            sText = sText & "</description>" & vbCrLf

            ' Eight styles, IconStyle0 to IconStyle7, one per band. The placemark loop picks one
            ' through the band index j. KML colours are written as alpha, blue, green, red.
            sText = sText & "<Style id=""IconStyle0"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff0000ff</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle1"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff000055</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle2"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff00ffff</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle3"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff00ff55</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle4"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff00aaff</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle5"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff00aaaa</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle6"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff000000</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"

            sText = sText & "<Style id=""IconStyle7"">"
            sText = sText & "<IconStyle>"
            sText = sText & "<color>ff00aa55</color>"
            sText = sText & "<scale>1.1</scale>"
            sText = sText & "</IconStyle>"
            sText = sText & "</Style>"


            Dim sName As String = ""

            ' One query and one subfolder per band, eight in all, matching the eight styles.
            For j = 0 To 7
                ds = New DataSet
                ' Band j covers Vol(j) to Vol(j + 1). With the numbers above, band 1 is 1000 to
                ' 2000. A value on the edge of two bands goes to the upper one, and the last band
                ' keeps the largest.
                GISObj.Select_Comp_View(ds, pArea, pFromDate, pToDate, Vol(j), Vol(j + 1))

                sText = sText & "<Folder> " & vbCrLf

                ' The folder name shows the band bounds with two decimals, e.g. "1,000.00 -
                ' 2,000.00".
                sText = sText & "<name>" & Vol(j).ToString("#,##0.00") & " - " & Vol(j + 1).ToString("#,##0.00") & "</name>" & vbCrLf
                sText = sText & "<open>0</open>" & vbCrLf

                For Each dr As DataRow In ds.Tables("vGISCustomer").Rows
                    ' A row is written only when both coordinates are non-empty. Outside the last
                    ' band, a total equal to the upper bound is left for the next band.
                    If CV.String(dr.Item("Longtitude")) <> "" AndAlso (j = 7 OrElse CV.Double(dr.Item("NetTotal")) < Vol(j + 1)) Then
                        If CV.String(dr.Item("Latitude")) <> "" Then
                            ' Turning & into " AND " before escaping keeps the name free of &amp;
                            ' in the balloon text. Escape still handles the other XML characters.
                            sName = System.Security.SecurityElement.Escape(CV.String(dr.Item("CustName")).Replace("&", " AND "))
                            sText = sText & "<Placemark>" & vbCrLf
                            sText = sText & "<name>" & System.Security.SecurityElement.Escape(CV.String(dr.Item("CustNo"))) & "</name>" & vbCrLf
                            sText = sText & "<styleUrl>#IconStyle" & j & "</styleUrl>" & vbCrLf
                            sText = sText & "<visibility>1</visibility>" & vbCrLf
                            sText = sText & "<description>Customer name :" & sName & vbCrLf & " NetTotal :" & CV.Double(dr.Item("NetTotal")).ToString("#,##0.00") & "  </description>" & vbCrLf
                            ' KML coordinates go longitude first, then latitude.
                            sText = sText & "<Point><coordinates>" & CV.String(dr.Item("Longtitude")) & ", " & CV.String(dr.Item("Latitude")) & "</coordinates></Point>" & vbCrLf
                            sText = sText & "</Placemark>" & vbCrLf
                        End If
                    End If

                    ' Keeps the form responsive while a large result is turned into text.
                    Application.DoEvents()
                Next
                sText = sText & "</Folder>" & vbCrLf

                Application.DoEvents()
            Next


            ' Closes the outer report folder opened before the style list, then the document and
            ' the kml root.
            sText = sText & "</Folder>" & vbCrLf
            sText = sText & "</Document>" & vbCrLf
            sText = sText & "</kml>" & vbCrLf

            ' Disposing the writer also closes the FileStream it wraps.
            sw.WriteLine(sText)
            'close the stream
            sw.Dispose()
            sw.Close()
            fs.Dispose()
            fs.Close()
            ' Opens the saved file with whatever program the shell links to .kml.
            System.Diagnostics.Process.Start(filePath)
            Create_File_KML = True

        Catch ex As Exception
            ' Either stream may still be Nothing if the failure came before it was created.
            If sw IsNot Nothing Then sw.Dispose()
            If fs IsNot Nothing Then fs.Dispose()
            MessageBox.Show(ex.Message, "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Function
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' A False result means the export was skipped or failed, and the form stays open for
        ' another try.
        If Not Me.Create_File_KML Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbCompany_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCompany.SelectedIndexChanged
        If cmbCompany.SelectedIndex > -1 Then
            ' Reloading ticks every area again.
            Call Show_Area()
        End If
    End Sub
    Private Sub dgvCompany_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvCompany.CellMouseUp

        ' A click on the header row has no data row to toggle.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Dim Row As Integer = e.RowIndex
        isAll = False
        Dim i As Integer

        ' Reads the tick from column 0 and writes the opposite into colSeqComp.
        If dgvCompany.Rows(e.RowIndex).Cells(0).Value = True Then
            dgvCompany.Rows(Row).Cells("colSeqComp").Value = False
        Else
            dgvCompany.Rows(Row).Cells("colSeqComp").Value = True
        End If

        ' isAll ends True when any company is unticked, and chkbAll is then cleared. Only a fully
        ' ticked grid checks it.
        For i = 0 To dgvCompany.Rows.Count - 1
            If dgvCompany.Rows(i).Cells("colSeqComp").Value <> True Then
                isAll = True
            End If
        Next

        If isAll = True Then
            Me.chkbAll.Checked = False
        Else
            Me.chkbAll.Checked = True
        End If

    End Sub

    Private Sub chkbAll_Click(sender As Object, e As EventArgs) Handles chkbAll.Click

        ' Sets every company row to the checkbox's new state.
        If Me.chkbAll.Checked = True Then
            Dim i As Integer

            For i = 0 To dgvCompany.Rows.Count - 1
                dgvCompany.Rows(i).Cells("colSeqComp").Value = True
            Next
        Else
            Dim i As Integer

            For i = 0 To dgvCompany.Rows.Count - 1
                dgvCompany.Rows(i).Cells("colSeqComp").Value = False
            Next

        End If


    End Sub

    Private Sub chbAllArea_Click(sender As Object, e As EventArgs) Handles chbAllArea.Click

        ' Sets every area row to the checkbox's new state. When it is checked, the KML description
        ' also shows "Area : All" instead of the area list.
        If Me.chbAllArea.Checked = True Then
            Dim i As Integer

            For i = 0 To dgvArea.Rows.Count - 1
                dgvArea.Rows(i).Cells("colAreaSeq").Value = True
            Next
        Else
            Dim i As Integer

            For i = 0 To dgvArea.Rows.Count - 1
                dgvArea.Rows(i).Cells("colAreaSeq").Value = False
            Next

        End If
    End Sub
End Class
