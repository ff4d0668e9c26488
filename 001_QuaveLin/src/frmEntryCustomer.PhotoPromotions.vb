' Loads a customer's two photos from a web back office into the customer and shop picture boxes,
' posts them back or a deletion marker when saving, and wires the shipping-address grid and the
' promotion-code slots to shared lookup routines. Photo display and upload run only when
' PhotoPath_BackOffice starts with "http". The picture boxes' Tag is shared state between the two
' photo methods: Show_Picture_CustomerPhoto stores the URL it loaded, and Upload_Image reads an
' empty Tag as nothing to send, "deleted" as a removal, and any other value as an image to post.
' Both methods also set Found_Image. For the promotion slots, F2 in a code box presses that slot's
' lookup button, and Enter calls ShowPromInfo with the same five arguments the button passes to
' LookupProm.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO.Path
Imports System.IO
Imports System.Net
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports QuaveLin.CV


Partial Public Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

#Region "Show Customer Photo"
    ''' <summary>
    ''' Fills picCustomer from rows with Seq 1 and picShop from rows with Seq 2, and skips rows with
    ''' any other Seq. If several rows share a Seq, the last one that downloads is the one left
    ''' showing.
    ''' </summary>
    Private Sub Show_Picture_CustomerPhoto()
        Dim bmap, bmap_shop As Bitmap
        Dim photoPath As String

        ' Only a web back office is handled here. An empty or non-http path leaves both pictures
        ' as they were.
        If PhotoPath_BackOffice.Trim.Length <> 0 AndAlso PhotoPath_BackOffice.StartsWith("http") Then
            ''Search customer photo by customer no.
            If txtCode.Text.Trim <> "" AndAlso txtDesc.Text.Trim <> "" OrElse _custno.Trim.Length <> 0 Then
                Cursor.Current = Cursors.WaitCursor

                Dim objds As New DataSet
                ' The loop below reads the table named CustomerPhoto in objds and uses its
                ' SalesNo, Seq and PhotoName columns. The form's _salesno, _custno and _docno
                ' fields are passed in to select the rows.
                CustPhotoObj.select_CustomerPhoto(objds, _salesno, _custno, _docno)

                'http://stackoverflow.com/questions/3715733/download-image-from-the-site-in-net
                Dim client As WebClient = New WebClient()

                ' One WebClient serves every download in the loop. An exception that escapes the
                ' per-image handlers ends the loop silently and keeps any pictures already set. An
                ' example is the NullReferenceException raised when objds has no CustomerPhoto
                ' table.
                Try
                    For Each dr As DataRow In objds.Tables("CustomerPhoto").Rows
                        Dim salesno As String = CV.[String](dr("SalesNo"))
                        Dim seq As Integer = CV.[Integer](dr("Seq"))
                        Dim photoName As String = CV.[String](dr("PhotoName"))

                        ' Seq is compared as an Integer, so Seq 1 selects the customer photo and
                        ' Seq 2 the shop photo.
                        If seq.Equals(1) Then
                            If PhotoPath_BackOffice.StartsWith("http") OrElse PhotoPath_BackOffice.StartsWith("www") Then
                                Try
                                    ' The first attempt uses the sales-folder layout. For example,
                                    ' base B, SalesNo S01 and PhotoName a.jpg give
                                    ' B/sales/S01/a.jpg.
                                    photoPath = PhotoPath_BackOffice & "/sales/" & salesno & "/" & photoName
                                    ' DownloadData throws on a network failure or an HTTP error
                                    ' status, and FromStream throws on bytes that are not an
                                    ' image. Either way control lands in the Catch with bmap
                                    ' cleared.
                                    bmap = Bitmap.FromStream(New MemoryStream(client.DownloadData(photoPath)))
                                Catch ex As Exception
                                    bmap = Nothing
                                Finally
                                    ' The Finally tests bmap itself, so the fallback runs after
                                    ' any failed first attempt and is skipped after a successful
                                    ' one.
                                    If bmap Is Nothing Then
                                        Try
                                            ' For the fallback, PhotoPath_BackOffice_value3 is
                                            ' joined to the name with no separator, so it must
                                            ' carry its own trailing slash: V/ and a.jpg give
                                            ' V/a.jpg. photoPath is overwritten, so Tag ends up
                                            ' holding the URL that actually loaded.
                                            photoPath = PhotoPath_BackOffice_value3 & photoName
                                            bmap = Bitmap.FromStream(New MemoryStream(client.DownloadData(photoPath)))
                                        Catch ex As Exception
                                            bmap = Nothing
                                        Finally
                                            ' Being inside Finally, this runs whether or not the
                                            ' fallback download succeeded, so the picture is set
                                            ' only when bmap holds an image.
                                            If bmap IsNot Nothing Then
                                                picCustomer.Image = ResizeImage(bmap, New Size(400, 400), True)
                                                picCustomer.Tag = photoPath
                                                Found_Image = True
                                            End If
                                        End Try
                                    Else
                                        ' The image is displayed through ResizeImage with a 400 by
                                        ' 400 target. The source URL stays in Tag, which
                                        ' Upload_Image later sees as non-empty and so posts this
                                        ' picture again.
                                        picCustomer.Image = ResizeImage(bmap, New Size(400, 400), True)
                                        picCustomer.Tag = photoPath
                                        Found_Image = True
                                    End If
                                End Try
                            ElseIf bmap IsNot Nothing Then
                                picCustomer.Image = System.Drawing.Image.FromFile(PhotoPath_BackOffice & "/sales/" & salesno & "/" & photoName)
                                picCustomer.Tag = PhotoPath_BackOffice & photoName
                                Found_Image = True
                            End If

                        ElseIf seq.Equals(2) Then
                            If PhotoPath_BackOffice.StartsWith("http") OrElse PhotoPath_BackOffice.StartsWith("www") Then
                                Try
                                    ' The shop photo goes through the same two-step download as
                                    ' the customer photo, using bmap_shop and picShop instead.
                                    photoPath = PhotoPath_BackOffice & "/sales/" & salesno & "/" & photoName
                                    bmap_shop = Bitmap.FromStream(New MemoryStream(client.DownloadData(photoPath)))
                                Catch ex As Exception
                                    bmap_shop = Nothing
                                Finally
                                    If bmap_shop Is Nothing Then
                                        Try
                                            ' Here too the fallback is value3 joined directly to
                                            ' the photo name, with no sales folder.
                                            photoPath = PhotoPath_BackOffice_value3 & photoName
                                            bmap_shop = Bitmap.FromStream(New MemoryStream(client.DownloadData(photoPath)))
                                        Catch ex As Exception
                                            bmap_shop = Nothing
                                        Finally
                                            ' As for the customer photo, the picture is set only when
                                            ' bmap_shop holds an image.
                                            If bmap_shop IsNot Nothing Then
                                                picShop.Image = ResizeImage(bmap_shop, New Size(400, 400), True)
                                                picShop.Tag = photoPath
                                                Found_Image = True
                                            End If
                                        End Try
                                    Else
                                        picShop.Image = ResizeImage(bmap_shop, New Size(400, 400), True)
                                        picShop.Tag = photoPath
                                        Found_Image = True
                                    End If
                                End Try
                            ElseIf bmap_shop IsNot Nothing Then
                                picShop.Image = System.Drawing.Image.FromFile(PhotoPath_BackOffice & "/sales/" & salesno & "/" & photoName)
                                picShop.Tag = PhotoPath_BackOffice & photoName
                                Found_Image = True
                            End If
                        End If
                        ' DoEvents lets the form repaint between rows, so each picture appears as
                        ' soon as it is set. It also lets other queued UI events run while the
                        ' loop is in progress.
                        Application.DoEvents()
                    Next

                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts the customer and shop pictures to uploadimage.php on the back office. It returns True
    ''' unless a post reply is not accepted or any step throws. An empty or non-http back office
    ''' path returns True at once without any network call, so callers see that case as success.
    ''' </summary>
    Private Function Upload_Image() As Boolean
        'If Not photo path is starts with http then return true oldinary

        If PhotoPath_BackOffice.Trim.Length = 0 Then Return True
        If Not PhotoPath_BackOffice.StartsWith("http") Then Return True

        Try
            ' Result starts True, so it stays True when neither Tag is pending. A failed post
            ' sets Result False, and a later successful post does not set it back.
            Result = True
            'Passing Document No. and Image
            If Not picCustomer.Tag.ToString.Equals("") Then
                ' Tag holds the pending action. An empty Tag skips the post, "deleted" sends that
                ' literal in place of image data, and any other value posts the current picture. A
                ' Nothing Tag makes ToString throw, and the outer Catch reports that.
                Using client As New WebClient()
                    Dim img As String = ""
                    If picCustomer.Tag.ToString.Equals("deleted") Then
                        img = "deleted"
                    Else
                        ' The picture is encoded as JPEG by ImageToBase64 and sent as a text form
                        ' field.
                        img = ImageToBase64(Me.picCustomer.Image, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End If

                    Dim postData As New System.Collections.Specialized.NameValueCollection()
                    ' Company is the database name taken from LANRERO.DB_DATABASE. FName is built
                    ' from the trimmed customer code: code C001 gives C001.png here, and the shop
                    ' post below gives C001-1.png.
                    postData.Add("Company", LANRERO.DB_DATABASE)
                    postData.Add("Type", "customer")
                    postData.Add("FName", txtCode.Text.Trim & ".png")
                    postData.Add("Image", img)

                    ' UploadValues sends the fields as a URL-encoded POST and blocks until the
                    ' reply arrives. The reply body is the only success signal.
                    Dim response As Byte() = client.UploadValues(PhotoPath_BackOffice & "/uploadimage.php", "POST", postData)

                    ' Success is any UTF-8 reply that starts with the lowercase text "true", such
                    ' as "true" or "true:ok". "True" or an empty body count as failure.
                    If System.Text.Encoding.UTF8.GetString(response).StartsWith("true") Then
                        Result = True
                        If picCustomer.Tag.ToString.Equals("deleted") Then
                            ' Found_Image follows the last accepted post: False after a delete and
                            ' True after an upload.
                            Found_Image = False
                        Else
                            Found_Image = True
                        End If
                    Else
                        Result = False
                    End If
                End Using
            End If
            ' The shop post still runs when the customer post was rejected, because a rejection
            ' only sets Result.
            If Not picShop.Tag.ToString.Equals("") Then
                Using client As New WebClient()
                    Dim img As String = ""
                    If picShop.Tag.ToString.Equals("deleted") Then
                        img = "deleted"
                    Else
                        img = ImageToBase64(Me.picShop.Image, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End If

                    Dim postData As New System.Collections.Specialized.NameValueCollection()
                    postData.Add("Company", LANRERO.DB_DATABASE)
                    postData.Add("Type", "customer")
                    ' The -1 suffix keeps the shop image from overwriting the customer image,
                    ' which is stored under the same code.
                    postData.Add("FName", txtCode.Text.Trim & "-1.png")
                    postData.Add("Image", img)

                    Dim response As Byte() = client.UploadValues(PhotoPath_BackOffice & "/uploadimage.php", "POST", postData)

                    If System.Text.Encoding.UTF8.GetString(response).StartsWith("true") Then
                        ' This post overwrites Found_Image. Uploading a customer photo and
                        ' deleting the shop photo in one save therefore leaves it False.
                        If picShop.Tag.ToString.Equals("deleted") Then
                            Found_Image = False
                        Else
                            Found_Image = True
                        End If
                    Else
                        Result = False
                    End If
                End Using
            End If
        Catch ex As Exception
            ' Any exception, from a Nothing Tag to a network failure, forces False and shows its
            ' message. A customer post that was already accepted is not undone.
            Result = False
            MessageBox.Show(ex.Message, "Upload_Image")
        End Try

        Return Result
    End Function
#End Region

#Region "dgShippingAddress Events"
    Private Sub dgShippingAddress_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgShippingAddress.CellContentClick
    End Sub


    ''' <summary>
    ''' Stores the first-column value of the current row in _branchno, or clears _branchno when the
    ''' grid has no rows. If there are rows but no current row, CurrentRow is Nothing and the error
    ''' message is shown instead.
    ''' </summary>
    Private Sub dgShippingAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgShippingAddress.Click
        Try
            With dgShippingAddress
                If .RowCount > 0 Then
                    _branchno = .Item(0, .CurrentRow.Index).Value
                Else
                    _branchno = ""
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "dgShippingAddress")
        End Try
    End Sub

    ''' <summary>
    ''' A double-click reuses the Edit button's click handler through PerformClick. PerformClick
    ''' does nothing while btnEdit is disabled or hidden. Exceptions from that handler surface here
    ''' as a message titled dgShippingAddress.
    ''' </summary>
    Private Sub dgShippingAddress_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgShippingAddress.DoubleClick
        Try
            btnEdit.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "dgShippingAddress")
        End Try
    End Sub

#End Region

#Region "Prom By Item 1"
    Private Sub btnLookupFreePromByItem1_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupFreePromByItem1.Click
        ' All lookup buttons share LookupProm and differ only in their arguments: the slot's code
        ' textbox, description label, date label, "Alway" checkbox and a type code. The three
        ' free-by-item slots pass FRI.
        LookupProm(txtFreePromByItemNo1, lbFreePromByItemDesc1, lblFreePromByItemDate1, chkFreeItem1Alway, "FRI")
    End Sub
    Private Sub btnLookupFreePromByItem2_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupFreePromByItem2.Click
        LookupProm(txtFreePromByItemNo2, lbFreePromByItemDesc2, lblFreePromByItemDate2, chkFreeItem2Alway, "FRI")
    End Sub
    Private Sub btnLookupFreePromByItem3_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupFreePromByItem3.Click
        LookupProm(txtFreePromByItemNo3, lbFreePromByItemDesc3, lblFreePromByItemDate3, chkFreeItem3Alway, "FRI")
    End Sub
    '--------------------------------------------------------------------
    Private Sub btnLookupFreePromByGroup1_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupFreePromByGroup1.Click
        ' The free-by-group slots follow the same pattern and pass FRG.
        LookupProm(txtFreePromByGroupNo1, lbFreePromByGroupDesc1, lblFreePromByGroupDate1, chkFreeGroup1Alway, "FRG")
    End Sub
    Private Sub btnLookupFreePromByGroup2_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupFreePromByGroup2.Click
        LookupProm(txtFreePromByGroupNo2, lbFreePromByGroupDesc2, lblFreePromByGroupDate2, chkFreeGroup2Alway, "FRG")
    End Sub
    Private Sub btnLookupFreePromByGroup3_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupFreePromByGroup3.Click
        LookupProm(txtFreePromByGroupNo3, lbFreePromByGroupDesc3, lblFreePromByGroupDate3, chkFreeGroup3Alway, "FRG")
    End Sub
    '=======================================================================================================
    Private Sub btnLookupDirectShipPromByItem1_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupDirectShipPromByItem1.Click
        ' The direct-ship by-item slots pass DSI. Their date labels carry the lb prefix rather
        ' than lbl but fill the same argument position.
        LookupProm(txtDirectShipPromByItemNo1, lbDirectShipPromByItemDesc1, lbDirectShipPromByItemDate1, chkDSI1Alway, "DSI")
    End Sub
    Private Sub btnLookupDirectShipPromByItem2_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupDirectShipPromByItem2.Click
        LookupProm(txtDirectShipPromByItemNo2, lbDirectShipPromByItemDesc2, lbDirectShipPromByItemDate2, chkDSI2Alway, "DSI")
    End Sub
    Private Sub btnLookupDirectShipPromByItem3_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupDirectShipPromByItem3.Click
        LookupProm(txtDirectShipPromByItemNo3, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemDate3, chkDSI3Alway, "DSI")
    End Sub
    '--------------------------------------------------------------------
    Private Sub btnLookupDirectShipPromByGroup1_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupDirectShipPromByGroup1.Click
        ' The direct-ship by-group slots pass DSG.
        LookupProm(txtDirectShipPromByGroupNo1, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupDate1, chkDSG1Alway, "DSG")
    End Sub
    Private Sub btnLookupDirectShipPromByGroup2_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupDirectShipPromByGroup2.Click
        LookupProm(txtDirectShipPromByGroupNo2, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupDate2, chkDSG2Alway, "DSG")
    End Sub
    Private Sub btnLookupDirectShipPromByGroup3_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupDirectShipPromByGroup3.Click
        LookupProm(txtDirectShipPromByGroupNo3, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupDate3, chkDSG3Alway, "DSG")
    End Sub
#End Region

#Region "Prom By Item 1"
    Private Sub txtFreePromByItemNo1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFreePromByItemNo1.KeyDown
        ' F2 in the code box runs the same lookup as the button, through PerformClick, so it has
        ' no effect while the button is disabled. Handled stops the textbox from acting on the
        ' key.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupFreePromByItem1.PerformClick()
        End If
    End Sub

    Private Sub txtFreePromByItemNo1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreePromByItemNo1.KeyPress
        ' Asc 13 is the Enter character. Enter passes the typed code straight to ShowPromInfo,
        ' skipping the lookup dialog. Handled keeps the textbox from processing the character,
        ' which for a single-line box also avoids the beep.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtFreePromByItemNo1, lbFreePromByItemDesc1, lblFreePromByItemDate1, chkFreeItem1Alway, "FRI")
        End If
    End Sub

    ''' <summary>
    ''' This handler is empty, so within this file typing alone triggers nothing until Enter or F2.
    ''' </summary>
    Private Sub txtFreePromByItemNo1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreePromByItemNo1.TextChanged

    End Sub
#End Region

#Region "Prom By Item 2"
    ''' <summary>
    ''' Same F2 and Enter wiring as slot 1, bound to the second free-by-item controls and the FRI
    ''' code.
    ''' </summary>
    Private Sub txtFreePromByItemNo2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFreePromByItemNo2.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupFreePromByItem2.PerformClick()
        End If
    End Sub

    Private Sub txtFreePromByItemNo2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreePromByItemNo2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtFreePromByItemNo2, lbFreePromByItemDesc2, lblFreePromByItemDate2, chkFreeItem2Alway, "FRI")
        End If
    End Sub

    Private Sub txtFreePromByItemNo2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreePromByItemNo2.TextChanged

    End Sub
#End Region

#Region "Prom By Item 3"
    ''' <summary>
    ''' Third free-by-item slot, wired like the first two.
    ''' </summary>
    Private Sub txtFreePromByItemNo3_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFreePromByItemNo3.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupFreePromByItem3.PerformClick()
        End If
    End Sub

    Private Sub txtFreePromByItemNo3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreePromByItemNo3.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtFreePromByItemNo3, lbFreePromByItemDesc3, lblFreePromByItemDate3, chkFreeItem3Alway, "FRI")
        End If
    End Sub

    Private Sub txtFreePromByItemNo3_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreePromByItemNo3.TextChanged

    End Sub
#End Region

#Region "Prom By Group 1"
    ''' <summary>
    ''' First free-by-group slot: F2 presses btnLookupFreePromByGroup1, and Enter calls ShowPromInfo
    ''' with FRG.
    ''' </summary>
    Private Sub txtFreePromByGroupNo1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFreePromByGroupNo1.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupFreePromByGroup1.PerformClick()
        End If
    End Sub

    Private Sub txtFreePromByGroupNo1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreePromByGroupNo1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtFreePromByGroupNo1, lbFreePromByGroupDesc1, lblFreePromByGroupDate1, chkFreeGroup1Alway, "FRG")
        End If
    End Sub

    Private Sub txtFreePromByGroupNo1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreePromByGroupNo1.TextChanged

    End Sub
#End Region

#Region "Prom By Group 2"
    ''' <summary>
    ''' Second free-by-group slot, with the same wiring and FRG code.
    ''' </summary>
    Private Sub txtFreePromByGroupNo2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFreePromByGroupNo2.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupFreePromByGroup2.PerformClick()
        End If
    End Sub

    Private Sub txtFreePromByGroupNo2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreePromByGroupNo2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtFreePromByGroupNo2, lbFreePromByGroupDesc2, lblFreePromByGroupDate2, chkFreeGroup2Alway, "FRG")
        End If
    End Sub

    Private Sub txtFreePromByGroupNo2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreePromByGroupNo2.TextChanged

    End Sub
#End Region

#Region "Prom By Group 3"
    ''' <summary>
    ''' Third free-by-group slot, wired like the others.
    ''' </summary>
    Private Sub txtFreePromByGroupNo3_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFreePromByGroupNo3.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupFreePromByGroup3.PerformClick()
        End If
    End Sub

    Private Sub txtFreePromByGroupNo3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreePromByGroupNo3.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtFreePromByGroupNo3, lbFreePromByGroupDesc3, lblFreePromByGroupDate3, chkFreeGroup3Alway, "FRG")
        End If
    End Sub

    Private Sub txtFreePromByGroupNo3_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreePromByGroupNo3.TextChanged

    End Sub
#End Region

#Region "Direct Ship By Item 1"
    ''' <summary>
    ''' First direct-ship by-item slot. Enter passes the lb-prefixed date label and DSI, matching
    ''' the lookup button's arguments.
    ''' </summary>
    Private Sub txtDirectShipPromByItemNo1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDirectShipPromByItemNo1.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupDirectShipPromByItem1.PerformClick()
        End If
    End Sub

    Private Sub txtDirectShipPromByItemNo1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectShipPromByItemNo1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtDirectShipPromByItemNo1, lbDirectShipPromByItemDesc1, lbDirectShipPromByItemDate1, chkDSI1Alway, "DSI")
        End If
    End Sub

    Private Sub txtDirectShipPromByItemNo1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDirectShipPromByItemNo1.TextChanged

    End Sub
#End Region

#Region "Direct Ship By Item 2"
    ''' <summary>
    ''' Second direct-ship by-item slot, with the same DSI wiring.
    ''' </summary>
    Private Sub txtDirectShipPromByItemNo2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDirectShipPromByItemNo2.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupDirectShipPromByItem2.PerformClick()
        End If
    End Sub

    Private Sub txtDirectShipPromByItemNo2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectShipPromByItemNo2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtDirectShipPromByItemNo2, lbDirectShipPromByItemDesc2, lbDirectShipPromByItemDate2, chkDSI2Alway, "DSI")
        End If
    End Sub

    Private Sub txtDirectShipPromByItemNo2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDirectShipPromByItemNo2.TextChanged

    End Sub
#End Region

#Region "Direct Ship By Item 3"
    ''' <summary>
    ''' Third direct-ship by-item slot, with the same DSI wiring.
    ''' </summary>
    Private Sub txtDirectShipPromByItemNo3_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDirectShipPromByItemNo3.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupDirectShipPromByItem3.PerformClick()
        End If
    End Sub

    Private Sub txtDirectShipPromByItemNo3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectShipPromByItemNo3.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtDirectShipPromByItemNo3, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemDate3, chkDSI3Alway, "DSI")
        End If
    End Sub

    Private Sub txtDirectShipPromByItemNo3_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDirectShipPromByItemNo3.TextChanged

    End Sub
#End Region


#Region "Direct Ship By Group 1"
    ''' <summary>
    ''' First direct-ship by-group slot: F2 presses btnLookupDirectShipPromByGroup1, and Enter calls
    ''' ShowPromInfo with DSG.
    ''' </summary>
    Private Sub txtDirectShipPromByGroupNo1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDirectShipPromByGroupNo1.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupDirectShipPromByGroup1.PerformClick()
        End If
    End Sub

    Private Sub txtDirectShipPromByGroupNo1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectShipPromByGroupNo1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtDirectShipPromByGroupNo1, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupDate1, chkDSG1Alway, "DSG")
        End If
    End Sub

    Private Sub txtDirectShipPromByGroupNo1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDirectShipPromByGroupNo1.TextChanged

    End Sub
#End Region

#Region "Direct Ship By Group 2"
    ''' <summary>
    ''' Second direct-ship by-group slot. Its arguments must match those in
    ''' btnLookupDirectShipPromByGroup2_Click so that Enter and the lookup button act on the same
    ''' controls.
    ''' </summary>
    Private Sub txtDirectShipPromByGroupNo2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDirectShipPromByGroupNo2.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupDirectShipPromByGroup2.PerformClick()
        End If
    End Sub

    Private Sub txtDirectShipPromByGroupNo2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectShipPromByGroupNo2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtDirectShipPromByGroupNo2, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupDate2, chkDSG2Alway, "DSG")
        End If
    End Sub

    Private Sub txtDirectShipPromByGroupNo2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDirectShipPromByGroupNo2.TextChanged

    End Sub
#End Region

End Class
