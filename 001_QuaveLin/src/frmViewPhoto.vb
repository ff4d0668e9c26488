' Lets the user browse customer photos filtered by salesman or by customer within a date range,
' view a chosen photo, save it to a folder and open its coordinates on a map. The Load handler
' reads two configuration values that every photo path is built from, so they are empty until the
' form has loaded. Filter controls go through Show_Filter_Photo to ShowPhoto or
' ShowPhotoByCustomer, which fill OBHeaderGrid. A grid row click calls ShowDisplayPhoto and stores
' the row's coordinates. ShowDisplayPhoto records the photo name and URL that btnSavePhoto_Click
' later reuses, and btnViewMap_Click uses the stored coordinates.
Imports System.IO
Imports System.Net


Public Class frmViewPhoto

    ''' <summary>
    ''' Each form instance creates its own helpers: SalesObj serves GetSalesInfo, CustomerObj serves
    ''' GetCustInfo and SysConfObj serves the Load handler.
    ''' </summary>
    Dim SalesObj As New Sales
    Dim CustomerObj As New Customer
    Dim SysConfObj As New SysConf

    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property
    Private _GroupID As String
    Private _TaskID As String

    ''' <summary>
    ''' One configuration key supplies two values: value1 becomes PhotoPath_BackOffice and value3
    ''' becomes PhotoPath_BackOffice_value3.
    ''' </summary>
    Const PropertyName_PhotoPath_BackOffice As String = "PhotoPath_BackOffice"
    ''' <summary>
    ''' A value that starts with "http" or "www" switches display and save to web download. Any
    ''' other value is treated as a folder path.
    ''' </summary>
    Dim PhotoPath_BackOffice As String = ""
    ''' <summary>
    ''' The fallback base that ShowDisplayPhoto uses only in web mode. The photo name is appended
    ''' directly, so any separator must already be part of this value.
    ''' </summary>
    Dim PhotoPath_BackOffice_value3 As String = ""
    ''' <summary>
    ''' Set by ShowDisplayPhoto and read by btnSavePhoto_Click. The URL stays "" in folder mode and
    ''' when both web attempts fail.
    ''' </summary>
    Dim _selected_photo_name As String = ""
    Dim _selected_photo_url As String = ""

    ''' <summary>
    ''' Filled on each grid row click. An empty value makes btnViewMap_Click refuse to open the map.
    ''' </summary>
    Dim SelectedLatitude As String = ""
    Dim SelectedLongitude As String = ""
    ''' <summary>
    ''' Latitude and longitude are appended as "lat,long", for example "13.7,100.5" after the
    ''' trailing slash.
    ''' </summary>
    Dim URL_Map As String = "https://www.google.co.th/maps/place/"


    Private Sub frmViewPriceRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        XpCaption1.Text = "View Photo"
        ClearDataInForm(Me, "lb*") 'clear label
        Set_Language(Me)

        ' Both values are read before the user can pick a row, because ShowDisplayPhoto and
        ' btnSavePhoto_Click depend on them.
        SysConfObj.Get_SystemConfig_Value1_String(PropertyName_PhotoPath_BackOffice, PhotoPath_BackOffice)
        SysConfObj.Get_SystemConfig_Value3_String(PropertyName_PhotoPath_BackOffice, PhotoPath_BackOffice_value3)

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' AllSales chooses the all-salesmen query or the query for one salesman. byDocument comes from
    ''' rdoDocument. Both dates are formatted through StringDateEN. Returns the row count, or 0
    ''' after showing the error, and in that case the grid keeps its previous data source.
    ''' </summary>
    Private Function ShowCustomerPhoto(ByVal AllSales As Boolean, ByVal byDocument As Boolean, ByVal bySalesNo As String) As Int16

        Dim tTable As New DataTable
        Dim tRows As Integer = 0
        Dim CustomerPhotoObj As New CustomerPhoto
        Try

            If AllSales = True Then
                tTable = CustomerPhotoObj.GetCustomerPhotoByTime(byDocument, StringDateEN(dtpDateFrom.Value), StringDateEN(dtpDateTo.Value))
            Else
                tTable = CustomerPhotoObj.GetCustomerPhotoBySalesByTime(byDocument, bySalesNo, StringDateEN(dtpDateFrom.Value), StringDateEN(dtpDateTo.Value))
            End If

            OBHeaderGrid.DataSource = tTable
            tRows = tTable.Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tRows
    End Function
    ''' <summary>
    ''' Always queries the single customer in byCustNo over the selected date range. Error handling
    ''' and the return value work the same way as in ShowCustomerPhoto.
    ''' </summary>
    Private Function ShowCustomerPhotoByCustomer(ByVal AllCustomer As Boolean, ByVal byDocument As Boolean, ByVal byCustNo As String) As Int16

        Dim tTable As New DataTable
        Dim tRows As Integer = 0
        Dim CustomerPhotoObj As New CustomerPhoto
        Try

            tTable = CustomerPhotoObj.GetCustomerPhotoByCustomer(byDocument, byCustNo, StringDateEN(dtpDateFrom.Value), StringDateEN(dtpDateTo.Value))

            OBHeaderGrid.DataSource = tTable
            tRows = tTable.Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tRows
    End Function

    ''' <summary>
    ''' Sends a HEAD request and returns True when GetResponse returns. HttpWebRequest throws
    ''' WebException on error statuses, so any failure, including a bad URL, returns False.
    ''' </summary>
    Function Checking_Photo_file(ByVal url As String) As Boolean
        Try
            Dim request As WebRequest = WebRequest.Create(url)
            request.Method = "HEAD"
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim statusCode As HttpStatusCode = response.StatusCode
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Builds the path as base &amp; name, with no salesman folder. It also records the name that
    ''' btnSavePhoto_Click saves under, but not the address that it downloads.
    ''' </summary>
    Private Sub ShowDisplayPhoto_Old(ByVal iPhotoName As String)
        Try
            _selected_photo_name = iPhotoName
            ' The same "http"/"www" test as ShowDisplayPhoto chooses between web download and a
            ' file path.
            If PhotoPath_BackOffice.StartsWith("http") Or PhotoPath_BackOffice.StartsWith("www") Then

                Dim URL As String = PhotoPath_BackOffice & iPhotoName
                Dim webClient As New WebClient()

                Dim bmp As Bitmap = CType(Bitmap.FromStream(New MemoryStream(webClient.DownloadData(URL))), Bitmap)
                Checking_Photo_file(URL)
                PictureBox1.Image = bmp
            Else

                Dim mPhotoPath As String = PhotoPath_BackOffice & iPhotoName
                PictureBox1.Image = Image.FromFile(mPhotoPath)
            End If
            btnSavePhoto.Enabled = True

        Catch ex As Exception
            btnSavePhoto.Enabled = False
            PictureBox1.Image = Nothing
            MessageBox.Show(ex.Message, "ShowDisplayPhoto", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' In web mode this tries two URLs in turn. With base B, salesman S01 and photo a.jpg, it first
    ''' downloads "B/sales/S01/a.jpg". If that download or the decode fails, it tries value3 &amp;
    ''' "a.jpg". In folder mode only the first pattern is used, as a file path.
    ''' </summary>
    Private Sub ShowDisplayPhoto(ByVal xSalesNo As String, ByVal iPhotoName As String)


        Dim mBitmap As Bitmap = Nothing
        Try
            ' The name is recorded before loading, and the URL is reset, so a failed load never
            ' leaves the previous photo's URL for the save button.
            _selected_photo_name = iPhotoName
            _selected_photo_url = ""

            If PhotoPath_BackOffice.StartsWith("http") Or PhotoPath_BackOffice.StartsWith("www") Then
                Try
                    Try

                        Dim URL As String = PhotoPath_BackOffice & "/sales/" & xSalesNo & "/" & iPhotoName
                        Dim webClient As New WebClient()

                        mBitmap = CType(Bitmap.FromStream(New MemoryStream(webClient.DownloadData(URL))), Bitmap)
                        _selected_photo_url = URL
                    Catch ex As Exception
                        mBitmap = Nothing
                    End Try
                Finally
                    ' The inner Catch swallows the first failure, so reaching here with Nothing
                    ' means the per-salesman URL did not produce an image.
                    If mBitmap Is Nothing Then
                        Try

                            Dim URL As String = PhotoPath_BackOffice_value3 & iPhotoName
                            Dim webClient As New WebClient()

                            mBitmap = CType(Bitmap.FromStream(New MemoryStream(webClient.DownloadData(URL))), Bitmap)
                            _selected_photo_url = URL
                        Catch ex As Exception
                            mBitmap = Nothing
                        End Try
                    End If
                End Try


                ' If both web attempts fail, this only clears the picture. No message appears,
                ' because both inner Catch blocks swallow their errors.
                SetPhotoImage(mBitmap)
            Else

                Dim mPhotoPath As String = PhotoPath_BackOffice & "/sales/" & xSalesNo & "/" & iPhotoName
                ' A missing or unreadable file throws here. The outer Catch then clears the
                ' picture, disables saving and reports the error.
                SetPhotoImage(Image.FromFile(mPhotoPath))
            End If
            btnSavePhoto.Enabled = True

        Catch ex As Exception
            btnSavePhoto.Enabled = False
            SetPhotoImage(Nothing)
            MessageBox.Show(ex.Message, "ShowDisplayPhoto", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The new image is assigned before the old one is disposed, so the PictureBox never shows a
    ''' disposed image. The identity check keeps an image passed in again from being disposed while
    ''' it is displayed. Passing Nothing clears the box and releases the old image.
    ''' </summary>
    Private Sub SetPhotoImage(ByVal newImage As Image)
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = newImage
        If oldImage IsNot Nothing AndAlso oldImage IsNot newImage Then oldImage.Dispose()
    End Sub
    ''' <summary>
    ''' On OK the chosen number fills txtSalesNo. The grid is refreshed only when GetSalesInfo does
    ''' not throw.
    ''' </summary>
    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Try
            Dim frmLookupSalesObj As New frmLookupSales
            If frmLookupSalesObj.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = frmLookupSalesObj.SalesNo
                If GetSalesInfo(txtSalesNo.Text) Then
                    ShowPhoto()
                End If
            End If
            frmLookupSalesObj.Dispose()
            frmLookupSalesObj.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True even when no row matches, and the labels are then cleared. It returns False
    ''' only when the lookup throws, for example when a column holds DBNull.
    ''' </summary>
    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        Dim strRep As Boolean = True
        Dim tDS As New DataSet
        Try

            'Sales-Detail
            tDS = SalesObj.GetSalesBySales(iSalesNo)
            ' Only the first matching row fills the labels.
            If tDS.Tables(0).Rows.Count > 0 Then
                With tDS.Tables(0).Rows(0)
                    lbSalesName.Text = .Item("SalesName")
                    lbVanNo.Text = .Item("VanNo")
                    lbVanDesc.Text = .Item("VanDesc")
                End With
            Else
                lbSalesName.Text = ""
                lbVanNo.Text = ""
                lbVanDesc.Text = ""
            End If

        Catch ex As Exception
            strRep = False
        End Try
        Return strRep
    End Function

    ''' <summary>
    ''' Works like GetSalesInfo, except that lbCustName keeps its previous text when no row matches.
    ''' </summary>
    Private Function GetCustInfo(ByVal iCustNo As String) As Boolean
        Dim strRep As Boolean = True
        Dim tDS As New DataSet
        Try

            'Cust-Detail
            tDS = CustomerObj.GetCustomerByCustNoTest(iCustNo)
            If tDS.Tables(0).Rows.Count > 0 Then
                With tDS.Tables(0).Rows(0)
                    lbCustName.Text = .Item("CustName")
                End With
            End If

        Catch ex As Exception
            strRep = False
        End Try
        Return strRep
    End Function
    Private Sub ShowPhoto()
        Cursor.Current = Cursors.WaitCursor
        Try

            ' Reads the all-salesmen checkbox, the date-basis radio button and the typed salesman
            ' number at call time. ShowCustomerPhoto reports its own errors.
            Dim tRows As Int16 = ShowCustomerPhoto(chkAllSales.Checked, rdoDocument.Checked, txtSalesNo.Text)

        Catch ex As Exception

        Finally
            ' The Finally block restores the cursor even when the query path throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub ShowPhotoByCustomer()
        Cursor.Current = Cursors.WaitCursor
        Try

            ' True is passed regardless of any control state, so the customer filter always
            ' queries by the number in txtCustNo.
            Dim tRows As Int16 = ShowCustomerPhotoByCustomer(True, rdoDocument.Checked, txtCustNo.Text)

        Catch ex As Exception

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub chkAllSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.Click
        Try

            ' While all salesmen are selected, the number box and its lookup are disabled, and the
            ' refreshed query ignores txtSalesNo.
            txtSalesNo.Enabled = Not chkAllSales.Checked
            btnSalesLookup.Enabled = Not chkAllSales.Checked
            ShowPhoto()
        Catch ex As Exception
            MessageBox.Show("Could not show transaction data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        txtSalesNo.Focus()
    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        ' F2 in the number box opens the same lookup as the button.
        If e.KeyCode = Keys.F2 Then
            btnSalesLookup_Click(Me, EventArgs.Empty)
        End If

    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' Enter is ignored when the lookup button has focus or the box is disabled. If
        ' GetSalesInfo throws, the name is cleared and the text selected for retyping, but the
        ' grid is still refreshed with the typed number.
        If Asc(e.KeyChar) = 13 Then
            Try
                If Me.ActiveControl Is btnSalesLookup Then
                    Exit Sub
                End If
                If txtSalesNo.Enabled = False Then
                    Exit Sub
                End If
                If GetSalesInfo(txtSalesNo.Text) = False Then
                    lbSalesName.Text = ""
                    txtSalesNo.Focus()
                    txtSalesNo.SelectAll()
                End If
                ShowPhoto()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub txtSalesNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesNo.TextChanged

    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged

    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged

    End Sub

    ''' <summary>
    ''' The query reruns when the calendar closes rather than on each change, because the
    ''' ValueChanged handlers are empty. A date typed without opening the calendar does not requery.
    ''' </summary>
    Private Sub dtpDateFrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.CloseUp
        Show_Filter_Photo()
    End Sub

    Private Sub dtpDateTo_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateTo.CloseUp
        Show_Filter_Photo()
    End Sub


    Private Sub OrderHeaderGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Sub OBHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OBHeaderGrid.CellClick
        ' RowIndex is -1 for the header row, which has no photo to show.
        If e.RowIndex < 0 Then Exit Sub
        With OBHeaderGrid
            ' The cell values are implicitly converted to the String parameters. The coordinates
            ' are read from the sender's current row through CV.String.
            ShowDisplayPhoto(.Item("ColSalesNo", e.RowIndex).Value, .Item("ColPhotoName", e.RowIndex).Value)

            SelectedLatitude = CV.String(sender.CurrentRow.Cells("Latitude").Value)
            SelectedLongitude = CV.String(sender.CurrentRow.Cells("Longitude").Value)
        End With

    End Sub

    Private Sub OBHeaderGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OBHeaderGrid.CellContentClick

    End Sub

    ''' <summary>
    ''' Both radio handlers set both group boxes from both buttons, so the state is consistent
    ''' whichever fires. Switching mode fires CheckedChanged on both buttons, so the query can run
    ''' twice.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBySales.CheckedChanged
        Try
            gbSales.Enabled = rdoBySales.Checked
            gbCustomer.Enabled = rdoByCustomer.Checked
            Show_Filter_Photo()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoByCustomer.CheckedChanged
        Try
            gbCustomer.Enabled = rdoByCustomer.Checked
            gbSales.Enabled = rdoBySales.Checked
            Show_Filter_Photo()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the salesman lookup, but refreshes through ShowPhotoByCustomer after
    ''' GetCustInfo succeeds.
    ''' </summary>
    Private Sub btnCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustLookup.Click
        Try
            Dim frmLookupCustomerObj As New frmLookupCustomer
            If frmLookupCustomerObj.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtCustNo.Text = frmLookupCustomerObj.CustNo
                If GetCustInfo(txtCustNo.Text) Then
                    ShowPhotoByCustomer()
                End If
            End If
            frmLookupCustomerObj.Dispose()
            frmLookupCustomerObj.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCustLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub rdoDocument_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDocument.CheckedChanged

    End Sub
    ''' <summary>
    ''' Click is used rather than CheckedChanged, so the query reruns when the user clicks this
    ''' date-basis option.
    ''' </summary>
    Private Sub rdoDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDocument.Click
        Show_Filter_Photo()
    End Sub


    Private Sub rdoLastModified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoLastModified.CheckedChanged

    End Sub

    Private Sub rdoLastModified_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLastModified.Click
        Show_Filter_Photo()
    End Sub

    Private Sub chkAllSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.CheckedChanged

    End Sub
    ''' <summary>
    ''' Shared entry point for the filter controls. Any state other than rdoBySales checked is
    ''' treated as the customer filter, and errors are swallowed.
    ''' </summary>
    Sub Show_Filter_Photo()
        Try

            If rdoBySales.Checked Then
                ShowPhoto()
            Else
                ShowPhotoByCustomer()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSavePhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSavePhoto.Click


        Try

            ' Saving works only in web mode. With a folder path the click does nothing.
            If PhotoPath_BackOffice.StartsWith("http") Or PhotoPath_BackOffice.StartsWith("www") Then

                Dim URL As String = _selected_photo_url
                Dim webClient As New WebClient()


                Using dlg = New FolderBrowserDialog

                    With dlg
                        .Description = "Select the directory."
                        .ShowNewFolderButton = False
                        .RootFolder = Environment.SpecialFolder.MyComputer

                        If .ShowDialog = DialogResult.OK Then
                            ' Downloads the URL recorded by ShowDisplayPhoto into the chosen
                            ' folder under the recorded photo name. The first row click must
                            ' therefore come before a save.
                            webClient.DownloadFile(URL, .SelectedPath & "\" & _selected_photo_name)
                        End If
                        .Dispose()
                    End With

                End Using
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSavePhoto", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnViewMap_Click(sender As Object, e As EventArgs) Handles btnViewMap.Click


        Try

            ' Either coordinate being empty, for example before any row is clicked, stops the map
            ' from opening.
            If SelectedLatitude = "" Or SelectedLongitude = "" Then
                MessageAlert.Show_NoHeader(Get_Language("The latitude and longitude are invalid."), "Location", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Starts the map URL through the shell, which opens it in the default handler for web
            ' addresses.
            System.Diagnostics.Process.Start(URL_Map & SelectedLatitude & "," & SelectedLongitude)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnViewMap_Click")
        End Try
    End Sub


End Class
