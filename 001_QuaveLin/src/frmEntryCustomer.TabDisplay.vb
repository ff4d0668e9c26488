' Runs the customer entry form's secondary tabs: editing and removing shipping addresses, showing
' price-list and promotion data, the attribute grid, a map, customer photos, and saving
' attributes. The button handlers read the selected branch from the shipping-address grid into the
' shared _branchno field, act through frmEntryCustomerAddress or CustAddrObj, then reload the grid
' in a Finally block. The display routines pull data through CustObj and AttrObj, keyed by _custno
' or txtCode.Text, and report failures in a message box. Show_Attribute builds grid rows whose
' cell Tag and combo value Save_CustomerAttribute later reads back inside one delete-then-insert
' transaction.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Net
Imports Microsoft.VisualBasic.ControlChars

Partial Public Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

#Region "Form Event"
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' The branch number comes from column 0 of the current row. An empty grid leaves _branchno
        ' blank, so the check below stops with an alert instead of opening the dialog.
        With dgShippingAddress
            If .RowCount > 0 Then
                _branchno = CStr(.Item(0, .CurrentRow.Index).Value)
            Else
                _branchno = ""
            End If
        End With

        If _branchno.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "BranchNo", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return
        End If
        Try
            ' The address dialog opens modally in edit mode for the current customer and branch.
            ' Control returns here only after it closes.
            Dim Form As New frmEntryCustomerAddress
            Form.NewRow = False
            Form.CustNo = _custno
            Form.BranchNo = _branchno
            Form.ShowDialog()
            Form.Dispose()
            Form.Close()
        Catch ex As Exception

        Finally
            ' The grid reloads in Finally, so changes made in the dialog show up even if the
            ' dialog threw.
            ShowShippingAddress()
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' This uses the same branch selection as btnEdit_Click, so the empty-grid and blank-branch
        ' cases are stopped before any delete is attempted.
        With dgShippingAddress
            If .RowCount > 0 Then
                _branchno = CStr(.Item(0, .CurrentRow.Index).Value)
            Else
                _branchno = ""
            End If
        End With

        If _branchno.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "BranchNo", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return
        End If
        ' Only an explicit No cancels. Yes is the default button, so pressing Enter confirms the
        ' delete.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete branch ?") & NewLine _
               & CSQ(_branchno), "Remove", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Return
        End If

        Try
            ' The delete result is kept in Me.Result. A failure is shown to the user, and the grid
            ' is reloaded either way.
            Me.Result = CustAddrObj.DeleteCustomerAddress(_custno, _branchno)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Remove", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ShowShippingAddress()
        End Try
    End Sub
#End Region

#Region "Show Form"
    ''' <summary>
    ''' Finds the first attribute-based price list that CustObj.Exist_Customer reports under "GPL"
    ''' for this customer code. It sets the default checkbox and price-list combo to match, and
    ''' returns that list number.
    ''' </summary>
    Private Function Show_PriceList_Attribute() As String
        Cursor.Current = Cursors.WaitCursor
        Dim dt As DataTable
        Dim Result As String = ""
        Dim GroupCode As String

        Try
            dt = CustObj.Setlect_PriceList_byAttribute
            For Each dr As DataRow In dt.Rows
                Result = CStr(dr("PriceListNo"))
                ' The first match wins and the loop stops. For example, if lists A and B both
                ' match, only A is selected and returned.
                If CustObj.Exist_Customer("GPL", Result, txtCode.Text) = True Then
                    GroupCode = Result
                    Exit For
                End If
            Next
            ' When no list matches, GroupCode is never assigned and stays Nothing. VB's = treats
            ' Nothing as equal to "", so this branch checks Default and locks the combo.
            If GroupCode = "" Then
                chkDefault.Checked = True
                cmbPriceList.Enabled = False
            Else
                chkDefault.Checked = False
                cmbPriceList.Enabled = True
                cmbPriceList.SelectedValue = GroupCode
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_PriceList_Attribute")
        End Try
        Return GroupCode
    End Function

    ''' <summary>
    ''' Loads the customer's stored promotion record and fills the price-list controls plus 18
    ''' promotion slots: three each of the types DCI, DCG, FRI, FRG, DSI and DSG.
    ''' </summary>
    Private Sub ShowCustomerPromotion()
        Dim cp As Customer.CustomerPromotion = New Customer.CustomerPromotion
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The record returned here replaces the empty instance created above.
            cp = CustObj.GetCustomerPromotion(_custno)
            ' An empty price list number means the customer uses the default list. The combo is
            ' disabled so no list can be picked while Default is checked.
            If cp.PriceListNo = "" Then
                chkDefault.Checked = True
                cmbPriceList.Enabled = False
            Else
                chkDefault.Checked = False
                cmbPriceList.Enabled = True
                cmbPriceList.SelectedValue = cp.PriceListNo
            End If

            ' Each slot first gets its code in the text box. It then passes the type code, that
            ' text, its description and date labels, and its always checkbox to GetPromInfo, so a
            ' slot's type code and controls must stay paired as they are here.
            txtPromotion1.Text = cp.DiscItem1
            GetPromInfo("DCI", txtPromotion1.Text, lbProm1Desc, lbProm1Date, chkPromItem1Alway)

            txtPromotion2.Text = cp.DiscItem2
            GetPromInfo("DCI", txtPromotion2.Text, lbProm2Desc, lbProm2Date, chkPromItem2Alway)

            txtPromotion3.Text = cp.DiscItem3
            GetPromInfo("DCI", txtPromotion3.Text, lbProm3Desc, lbProm3Date, chkPromItem3Alway)

            txtGroupProm1.Text = cp.DiscGroup1
            GetPromInfo("DCG", txtGroupProm1.Text, lbGroupPromDesc1, lbGroupProm1Date, chkPromGroup1Alway)

            txtGroupProm2.Text = cp.DiscGroup2
            GetPromInfo("DCG", txtGroupProm2.Text, lbGroupPromDesc2, lbGroupProm2Date, chkPromGroup2Alway)

            txtGroupProm3.Text = cp.DiscGroup3
            GetPromInfo("DCG", txtGroupProm3.Text, lbGroupPromDesc3, lbGroupProm3Date, chkPromGroup3Alway)

            txtFreePromByItemNo1.Text = cp.FreeItem1
            GetPromInfo("FRI", txtFreePromByItemNo1.Text, lbFreePromByItemDesc1, lblFreePromByItemDate1, chkFreeItem1Alway)

            txtFreePromByItemNo2.Text = cp.FreeItem2
            GetPromInfo("FRI", txtFreePromByItemNo2.Text, lbFreePromByItemDesc2, lblFreePromByItemDate2, chkFreeItem2Alway)

            txtFreePromByItemNo3.Text = cp.FreeItem3
            GetPromInfo("FRI", txtFreePromByItemNo3.Text, lbFreePromByItemDesc3, lblFreePromByItemDate3, chkFreeItem3Alway)

            txtFreePromByGroupNo1.Text = cp.FreeGroup1
            GetPromInfo("FRG", txtFreePromByGroupNo1.Text, lbFreePromByGroupDesc1, lblFreePromByGroupDate1, chkFreeGroup1Alway)

            txtFreePromByGroupNo2.Text = cp.FreeGroup2
            GetPromInfo("FRG", txtFreePromByGroupNo2.Text, lbFreePromByGroupDesc2, lblFreePromByGroupDate2, chkFreeGroup2Alway)

            txtFreePromByGroupNo3.Text = cp.FreeGroup3
            GetPromInfo("FRG", txtFreePromByGroupNo3.Text, lbFreePromByGroupDesc3, lblFreePromByGroupDate3, chkFreeGroup3Alway)

            txtDirectShipPromByItemNo1.Text = cp.DirectShipItem1
            GetPromInfo("DSI", txtDirectShipPromByItemNo1.Text, lbDirectShipPromByItemDesc1, lbDirectShipPromByItemDate1, chkDSI1Alway)

            txtDirectShipPromByItemNo2.Text = cp.DirectShipItem2
            GetPromInfo("DSI", txtDirectShipPromByItemNo2.Text, lbDirectShipPromByItemDesc2, lbDirectShipPromByItemDate2, chkDSI2Alway)

            txtDirectShipPromByItemNo3.Text = cp.DirectShipItem3
            GetPromInfo("DSI", txtDirectShipPromByItemNo3.Text, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemDate3, chkDSI3Alway)

            txtDirectShipPromByGroupNo1.Text = cp.DirectShipGroup1
            GetPromInfo("DSG", txtDirectShipPromByGroupNo1.Text, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupDate1, chkDSG1Alway)

            txtDirectShipPromByGroupNo2.Text = cp.DirectShipGroup2
            GetPromInfo("DSG", txtDirectShipPromByGroupNo2.Text, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupDate2, chkDSG2Alway)

            txtDirectShipPromByGroupNo3.Text = cp.DirectShipGroup3
            GetPromInfo("DSG", txtDirectShipPromByGroupNo3.Text, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupDate3, chkDSG3Alway)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowCustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' A new DataSet is created on each call, so the grid binds only to the latest results for
    ''' _custno.
    ''' </summary>
    Private Sub Show_CustomerPromotion()
        Cursor.Current = Cursors.WaitCursor
        Try
            dsCustPromotion = New DataSet
            CustObj.Select_CustPromotion(dsCustPromotion, _custno)
            ' This binds to the "CustPromotion" table's default view, so the table must exist
            ' under that name after Select_CustPromotion runs.
            dgPromView.DataSource = dsCustPromotion.Tables("CustPromotion").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Gathers, for the customer code, each promotion listed by Customer_Promotion_Attribute.
    ''' CustObj.Select_CustPromotion_New fills each one into the same DataSet.
    ''' </summary>
    Private Sub Show_CustomerPromotion_Attribute_New()
        dsCustPromotion = New DataSet
        Try
            Dim Promotion As Customer_Promotion_Attribute = New Customer_Promotion_Attribute(txtCode.Text)
            Dim Collection_Promotion As Collections.ObjectModel.Collection(Of Customer_Promotion_Attribute.Customer_PromotionX) = Promotion.Get_Promotion()
            For Each Promo As Customer_Promotion_Attribute.Customer_PromotionX In Collection_Promotion
                CustObj.Select_CustPromotion_New(dsCustPromotion, txtCode.Text, Promo.PromType, Promo.PromNo)
            Next Promo
            ' When the collection is empty, nothing is filled, Tables.Count stays 0 and the grid
            ' is unbound. Otherwise the first table is shown.
            If dsCustPromotion.Tables.Count > 0 Then
                dgPromView.DataSource = dsCustPromotion.Tables(0)
            Else
                dgPromView.DataSource = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerPromotion_Attribute")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one grid row per attribute table. Each row pairs a text cell showing the table
    ''' description with a combo of that table's values, preselected to the customer's stored value.
    ''' </summary>
    Private Sub Show_Attribute()
        Dim dsData As DataSet
        Dim TableCode, TableDesc, DataCode As String
        Dim dr As DataGridViewRow = New DataGridViewRow
        Dim RowNo As Int16
        Dim cbCell As DataGridViewComboBoxCell
        Dim celltemplate As DataGridViewTextBoxCell
        Try
            AttrObj.Select_Attribute_Table(dsAttr)
            For Each drAttr As DataRow In dsAttr.Tables("AttributeTable").Rows
                TableCode = CV.String(drAttr("TableCode"))
                TableDesc = CV.String(drAttr("TableDesc"))
                ' The row is added first and then fetched by its index (RowCount - 1), so its two
                ' cells can be replaced with custom cell types.
                dgAttribute.Rows.Add()
                RowNo = CShort(dgAttribute.RowCount - 1)
                dr = dgAttribute.Rows(RowNo)
                dsData = New DataSet
                AttrObj.Select_Attribute_Data_Combobox(dsData, TableCode)
                celltemplate = New DataGridViewTextBoxCell
                celltemplate.Value = TableDesc
                ' The table code is stored in the cell Tag, not shown in the grid.
                ' Save_CustomerAttribute reads it back from the Tag when saving.
                celltemplate.Tag = TableCode
                dr.Cells(0) = celltemplate
                cbCell = New DataGridViewComboBoxCell
                With cbCell
                    .DisplayMember = "DataDesc"
                    .ValueMember = "DataCode"
                    .DataSource = dsData.Tables("AttributeData").DefaultView
                    ' The stored data code is looked up per table for txtCode.Text and becomes the
                    ' combo's selected value, matched against the DataCode value member.
                    DataCode = AttrObj.Get_Attribute_Data(txtCode.Text, TableCode)
                    .Value = DataCode
                End With
                dr.Cells(1) = cbCell
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Attribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Show_Maps()
        ' Without both coordinates the map is hidden and no page is built.
        If txtLatitude.Text.Trim = "" OrElse txtLongtitude.Text.Trim = "" Then
            Me.WebBrowser1.Visible = False
            Return
        End If
        Me.WebBrowser1.Visible = True

        Cursor.Current = Cursors.WaitCursor

        Try
            WebBrowser1.ScriptErrorsSuppressed = True
            Dim HTMLtext As String = ""
            ' The coordinates are pasted into the script unquoted, so they must be plain numbers.
            ' For example, 13.75 and 100.5 produce {lat: 13.75, lng: 100.5}. The Maps script calls
            ' initMap once it loads.
            HTMLtext = "<!DOCTYPE html>" & NewLine _
                                & "<html>" & NewLine _
                                & "<head>" & NewLine _
                                & "<meta name='viewport' content='initial-scale=1.0, user-scalable=no'>" & NewLine _
                                & "<meta charset='utf-8'>" & NewLine _
                                & "<meta http-equiv='X-UA-Compatible' content='IE=edge'/>" & NewLine _
                                & "<title>Customer</title>" & NewLine _
                                & "<script src='https://polyfill.io/v3/polyfill.min.js?features=default'></script> " & NewLine _
                                & "<script src='https://maps.googleapis.com/maps/api/js?sensor=false&callback=initMap' defer></script> " & NewLine _
                                & "<style>" & NewLine _
                                & "html, body {" & NewLine _
                                & "height: 100%;" & NewLine _
                                & "margin: 0;" & NewLine _
                                & "padding: 0;" & NewLine _
                                & "}" & NewLine _
                                & "#map {" & NewLine _
                                & "height: 100%;" & NewLine _
                                & "}" & NewLine _
                                & "</style>" & NewLine _
                                & "<script>" & NewLine _
                                & " function initMap() {" & NewLine _
                                & "var myLatLng = {lat: " & txtLatitude.Text.Trim & ", lng: " & txtLongtitude.Text.Trim & "};" & NewLine _
                                & "var map = new google.maps.Map(document.getElementById('map'), {" & NewLine _
                                & "zoom: 15," & NewLine _
                                & "center: myLatLng" & NewLine _
                                & "});" & NewLine _
                                & " var marker = new google.maps.Marker({" & NewLine _
                                & "position: myLatLng," & NewLine _
                                & "map: map," & NewLine _
                                & "title: 'Hello World!'" & NewLine _
                                & "});" & NewLine _
                                & "}" & NewLine _
                                & "</script>" & NewLine _
                                & "</head>" & NewLine _
                                & "<body>" & NewLine _
                                & "<div id='map'></div>" & NewLine _
                                & "</body>" & NewLine _
                                & "</html>" & NewLine
            ' DocumentText loads the page once the control's blank document is ready, as navigation
            ' is asynchronous; a Refresh after it would reload the blank page.
            WebBrowser1.DocumentText = HTMLtext
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Maps", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the customer photo (code.ext) into picCustomer and the shop photo (code-1.ext)
    ''' into picShop. For each extension it tries PhotoPath_BackOffice first, then the LANRERO
    ''' server path.
    ''' </summary>
    Private Sub Show_Picture()
        ' Photos are fetched only when the base path is set and starts with "http".
        If PhotoPath_BackOffice.Trim.Length = 0 Then Return
        If Not PhotoPath_BackOffice.StartsWith("http") Then Exit Sub
        ' The method exits only when code or description is blank and _custno is also blank.
        If txtCode.Text.Trim = "" OrElse txtDesc.Text.Trim = "" Then
            If _custno.Trim.Length = 0 Then Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Every extension is tried in order. A later hit on the primary path replaces an image
            ' found for an earlier extension.
            Dim Extensions() As String = New String() {"jpg", "jpeg", "png"}
            Dim urls As String = ""
            Dim client As New WebClient()
            For Each ext As String In Extensions
                ' A failed download or an undecodable image is caught here, so one missing file
                ' does not stop the other attempts.
                Try
                    urls = PhotoPath_BackOffice & "/customer/" & txtCode.Text.Trim & "." & ext
                    Dim bytes As Byte() = client.DownloadData(urls)
                    Dim bmp As Bitmap = CType(Bitmap.FromStream(New IO.MemoryStream(bytes)), Bitmap)
                    picCustomer.Image = bmp
                    picCustomer.Tag = ""
                    Found_Image = True
                Catch ex As Exception
                    picCustomer.Tag = ""
                Finally
                    ' Finally runs after both success and failure. The fallback server is tried
                    ' only while no customer image has been set yet.
                    If picCustomer.Image Is Nothing Then
                        Try
                            urls = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/customer/" & txtCode.Text.Trim & "." & ext
                            Dim bytes As Byte() = client.DownloadData(urls)
                            Dim bmp As Bitmap = CType(Bitmap.FromStream(New IO.MemoryStream(bytes)), Bitmap)
                            picCustomer.Image = bmp
                            picCustomer.Tag = ""
                            Found_Image = True
                        Catch ex As Exception
                            picCustomer.Tag = ""
                        End Try
                    End If
                End Try
                ' The shop photo follows the same primary-then-fallback pattern, using the "-1"
                ' suffix on the customer code.
                Try
                    urls = PhotoPath_BackOffice & "/customer/" & txtCode.Text.Trim & "-1." & ext
                    Dim bytes2 As Byte() = client.DownloadData(urls)
                    Dim bmp2 As Bitmap = CType(Bitmap.FromStream(New IO.MemoryStream(bytes2)), Bitmap)
                    picShop.Image = bmp2
                    picShop.Tag = ""
                    Found_Image = True
                Catch ex As Exception
                    picShop.Tag = ""
                Finally
                    If picShop.Image Is Nothing Then
                        Try
                            urls = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/customer/" & txtCode.Text.Trim & "-1." & ext
                            Dim bytes2 As Byte() = client.DownloadData(urls)
                            Dim bmp2 As Bitmap = CType(Bitmap.FromStream(New IO.MemoryStream(bytes2)), Bitmap)
                            picShop.Image = bmp2
                            picShop.Tag = ""
                            Found_Image = True
                        Catch ex As Exception
                            picShop.Tag = ""
                        End Try
                    End If
                End Try
                ' DoEvents lets the form repaint and respond between the blocking downloads for
                ' each extension.
                Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Picture", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Save Data"
    ''' <summary>
    ''' Replaces all of the customer's attributes with the grid's selections inside one transaction.
    ''' It returns True after commit and False after rollback.
    ''' </summary>
    Private Function Save_CustomerAttribute() As Boolean
        CustObj.BEGIN_TRANS()
        Try
            Dim attrRecord As Customer.AttributeRecord = New Customer.AttributeRecord

            ' All existing attribute rows for the customer are deleted first. The loop then
            ' reinserts only the chosen values, so clearing a combo removes that attribute.
            Save_CustomerAttribute = CustObj.Delete_CustomerAttribute(txtCode.Text)

            For Each DgViewCus As DataGridViewRow In dgAttribute.Rows
                ' One record object is reused for every row, and each field is overwritten before
                ' each save.
                attrRecord.IsRecord = False
                attrRecord.CustNo = txtCode.Text
                attrRecord.TableCode = CV.String(DgViewCus.Cells("ColTableCode").Tag)
                attrRecord.DataCode = CV.String(DgViewCus.Cells("ColDataCode").Value)
                ' Blank values and "-1" are skipped, so those rows stay deleted.
                If attrRecord.DataCode <> "" AndAlso attrRecord.DataCode <> "-1" Then
                    Save_CustomerAttribute = CustObj.Save_CustomerAttribute(attrRecord)
                End If
            Next

            CustObj.COMMIT_TRANS()
            ' This overwrites the results of the delete and save calls. Only an exception makes
            ' the function return False.
            Save_CustomerAttribute = True
        Catch ex As Exception
            Save_CustomerAttribute = False
            ' The rollback undoes the delete as well, leaving the customer's previous attributes
            ' in place.
            CustObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Save_CustomerAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
