' Event handlers for the customer entry form: F2 on code boxes opens a lookup, Enter resolves a
' description, and combo, radio and checkbox changes set IsModified. IsModified is the shared
' dirty flag: most handlers set it, and FormClosing reads it again after btnSave.PerformClick to
' decide whether the form may close. Tag values record how a field was filled: "lookup_customer",
' "auto_running_no" or "" on txtCode, and a file path or "deleted" on the picture boxes. Loaded,
' _LoadedAmphur and cboBranch.Enabled keep the combo handlers idle until those controls are ready.
Imports SvDialog
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmEntryCustomer
    Inherits System.Windows.Forms.Form


    ' Auto Running Check

    ' Price List

#Region " FORM LOAD "

    ''' <summary>
    ''' F2 goes through PerformClick, so the lookup button's own Click handler does the work, and
    ''' Handled keeps the text box from also processing the key.
    ''' </summary>
    Private Sub txtDirectShipPromByGroupNo3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDirectShipPromByGroupNo3.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupDirectShipPromByGroup3.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Asc 13 is Enter; the number box, its description and date labels, the always checkbox and
    ''' the "DSG" kind are all handed to ShowPromInfo together.
    ''' </summary>
    Private Sub txtDirectShipPromByGroupNo3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectShipPromByGroupNo3.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ShowPromInfo(txtDirectShipPromByGroupNo3, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupDate3, chkDSG3Alway, "DSG")
        End If
    End Sub

    Private Sub txtDirectShipPromByGroupNo3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirectShipPromByGroupNo3.TextChanged
    End Sub

#End Region

    Private Sub txtAreaCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAreaCode.TextChanged

    End Sub

    ''' <summary>
    ''' Opens frmLookup in "Region" mode with the area code as LookupFor. On OK it writes the chosen
    ''' code, fills the description only for a non-empty code, marks the form modified and sends Tab
    ''' to move focus on. Any other result leaves every field untouched.
    ''' </summary>
    Private Sub btnRegionLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegionLookup.Click
        Dim f As New frmLookup
        f.Tag = "Region"
        f.LookupFor = txtAreaCode.Text
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtRegionCode.Text = f.LookupSelected
            If Me.txtRegionCode.TextLength > 0 Then
                Me.lblRegionDesc.Text = RegionObj.GetRegionDesc(Me.txtRegionCode.Text)
            End If
            IsModified = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        f.Dispose()
        f.Close()
    End Sub

    Private Sub txtRegionCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRegionCode.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F2 Then
            e.Handled = True
            ' Calls the click handler directly, with Me as sender; the handler never reads sender.
            btnRegionLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtRegionCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRegionCode.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ' Looks up the description for whatever was typed, even empty text, and unlike the
            ' lookup button it does not set IsModified.
            Me.lblRegionDesc.Text = RegionObj.GetRegionDesc(Me.txtRegionCode.Text)
        End If
    End Sub

    Private Sub txtRegionCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegionCode.TextChanged

    End Sub


    Private Sub cmbAmphur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmphur.SelectedIndexChanged
        ' _LoadedAmphur stays false while the combo is being filled, so binding does not overwrite
        ' txtPostCode or mark the form modified.
        If _LoadedAmphur Then
            Try

                ' Each district's SelectedValue is its post code, and the placeholder value "
                ' #0Select" (leading space included) clears the box. If SelectedValue is Nothing,
                ' ToString throws, the Catch swallows it, and IsModified is not set.
                If cmbAmphur.SelectedValue.ToString = " #0Select" Then

                    txtPostCode.Text = ""

                Else

                    txtPostCode.Text = cmbAmphur.SelectedValue.ToString

                End If

                IsModified = True
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub cboCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompany.SelectedIndexChanged
        If Loaded Then
            Try
                ' Empty text does nothing; otherwise branches are reloaded for the selected
                ' company, and any error is shown in a box titled "cboCompany".
                If cboCompany.Text = "" Then

                Else
                    Show_Branch(cboCompany.SelectedValue.ToString)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboCompany", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#Region " Form Event "

    Private Sub frmEntryCustomer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Asks only when exit messages are enabled, the form is modified and it was not opened
        ' from a one-time bill. Cancel keeps the form open, Yes saves, and No closes without
        ' saving.
        If Use_Exit_Message_Approved And IsModified Then
            If _createfromonetime = False Then
                Dim response As System.Windows.Forms.DialogResult
                response = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want To save the changes?"), Me.Text, Windows.Forms.MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                If response = System.Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                ElseIf response = System.Windows.Forms.DialogResult.Yes Then
                    btnSave.PerformClick()
                    ' If IsModified is still True after the save click, the save is taken as not
                    ' done and the close is cancelled, so the user keeps their edits.
                    If IsModified = True Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region " Parameters Panel "

    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        IsModified = True
    End Sub

    Private Sub cmbPriceList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPriceList.SelectedIndexChanged
        IsModified = True
    End Sub

    Private Sub cmbTerm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerm.SelectedIndexChanged
        IsModified = True
    End Sub

    ''' <summary>
    ''' One handler serves four controls; any toggle, including unchecking, marks the form modified.
    ''' </summary>
    Private Sub rdoVS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoVS.CheckedChanged, rdoOB.CheckedChanged, chbTempBill.CheckedChanged, chkOneTime.CheckedChanged
        IsModified = True
    End Sub

    Private Sub txtCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.Leave
        Try
            ' Upper-cases the code when focus leaves, e.g. "ab12" becomes "AB12"; the Catch hides
            ' any failure.
            txtCode.Text = txtCode.Text.ToUpper
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        ' Code 0 (NUL) is blocked as well as the pipe.
        If Asc(e.KeyChar) = 124 Or Asc(e.KeyChar) = 0 Then
            ' Not allow the ' | ' character
            e.Handled = True
        End If
    End Sub

    Private Sub txtTumbol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTumbol.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Code 0 is blocked here too, alongside the two listed keys.
        Select Case KeyAscii
            Case 0, 13, 124
                '13 - ENTER KEY
                '124 - | (PIPE)
                e.Handled = True
        End Select

    End Sub

#End Region

#Region " Tab Event "

    Private Sub TabControlCustomer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlCustomer.SelectedIndexChanged
        Try
            ' SelectedIndexChanged fires after the switch, so these checks run for the tab just
            ' entered. A failure shows a warning, reselects that tab and focuses the faulty field.
            Select Case TabControlCustomer.SelectedIndex
                Case 0

                    ' Group code and group name must both be non-blank. A typed code whose name
                    ' was never resolved leaves lbGroupName empty and fails too.
                    If txtGroupCode.Text.Trim = "" Or lbGroupName.Text.Trim = "" Then
                        Dim msg As String
                        msg = "Invalid data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                        TabControlCustomer.SelectedIndex = 0
                        txtGroupCode.Focus()
                        Exit Sub
                    End If

                    If txtShopType.Text = "" Then
                        Dim msg As String
                        msg = "Invalid data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        TabControlCustomer.SelectedIndex = 0
                        txtShopType.Focus()
                        Exit Sub
                    End If

                Case 1

                    ' Only a non-empty ID shorter than 13 characters is warned about: "12345"
                    ' warns, "" passes, and 14 characters also passes. Digits themselves are not
                    ' checked.
                    If txtTaxID.Text.Trim.Length > 0 AndAlso txtTaxID.Text.Trim.Length < 13 Then
                        Dim msg As String
                        msg = "Tax ID must be 13 digit."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Tax ID", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                        TabControlCustomer.SelectedIndex = 1
                        txtTaxID.Focus()

                    End If

                Case 2

                Case 3

            End Select

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " Picture Control "

    Private Sub picCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCustomer.Click
        Picture_Customer()
    End Sub

    Private Sub picShop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picShop.Click
        Picture_Customer_Shop()
    End Sub


#End Region

#Region " Cut Off for one_time bill customer "

    Private Sub btnLookupCustomerForOneTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomerForOneTime.Click
        ' Works only when the form was opened to create a customer from a one-time bill; otherwise
        ' the button does nothing.
        If _createfromonetime Then

            Try

                Dim fr As New frmLookupCustomer

                Lp_SalesCode = "''"

                If fr.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor

                    ' The chosen number is kept in _ref_custno and locked into txtCode. The
                    ' record, shipping address, price list, attributes, promotions, map and
                    ' picture then load in sequence from that code.
                    _ref_custno = fr.CustNo
                    Me.txtCode.Text = fr.CustNo
                    Me.txtCode.Enabled = False : Me.txtCode.Tag = "lookup_customer"


                    GetCustomerRecord(Me.txtCode.Text.Trim)
                    ShowShippingAddress()

                    'Set Price List
                    If Use_PriceList_From.ToString.ToUpper = "CustomerPromotion".ToUpper Then
                        ShowCustomerPromotion()
                    Else
                        Show_PriceList_Attribute()
                        cmbPriceList.Enabled = False
                        chkDefault.Enabled = False
                    End If

                    Show_Attribute()
                    Show_CustomerPromotion()
                    Show_Maps()
                    Show_Picture()

                    Show_CustomerPromotion_Attribute_New()


                    '--------------- Cursor to first tab ---------------
                    Me.txtDesc.Focus()

                Else
                    ' Cancelling clears _ref_custno and returns focus to the code, text selected,
                    ' for typing.
                    _ref_custno = ""
                    Me.txtCode.Focus() : Me.txtCode.SelectAll()
                End If

                fr.Dispose()
                fr.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnLookupCustomerForOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Finally restores the cursor even when a loading step throws.
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

#End Region

#Region "Upload Image"

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Upload_Image()
    End Sub

    Private Sub btnClear1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear1.Click
        ' Tag "deleted" marks a cleared picture, as opposed to a file path for a newly picked one.
        picCustomer.Image = Nothing
        picCustomer.Tag = "deleted"
    End Sub

    ''' <summary>
    ''' Same as the customer picture, applied to the shop picture.
    ''' </summary>
    Private Sub btnClear2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear2.Click
        picShop.Image = Nothing
        picShop.Tag = "deleted"
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Picture_Customer()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Picture_Customer_Shop()
    End Sub


#End Region

#Region "GPS Location"

    Private Sub btnMapRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMapRefresh.Click
        Show_Maps()
    End Sub

#End Region

    Private Sub TabGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabGeneral.Click

    End Sub

#Region "Branch & Auto Running"

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' The Enabled guard keeps the handler idle while cboBranch is disabled.
        If cboBranch.Enabled Then
            Try

                ' For Promotion 2011-07 [Cancle Running No]
                If txtCode.Tag.Equals("RefCustNo") Then
                    txtCode.Enabled = False
                Else

                    Customer_Auto_Run_CustNo_byKey = CustObj.Get_Customer_Auto_Running(cboBranch.SelectedValue.ToString)
                    ' A result of "0" or "" means the branch has no running number, so the code is
                    ' typed by hand. Otherwise Checking_Running_CustNo supplies the code, which is
                    ' locked and tagged "auto_running_no".
                    If Customer_Auto_Run_CustNo_byKey = "0" Or Customer_Auto_Run_CustNo_byKey = "" Then

                        txtCode.Text = ""
                        txtCode.Enabled = True
                        txtCode.Tag = ""
                        txtCode.Focus()

                    Else
                        txtCode.Text = Checking_Running_CustNo()
                        txtCode.Enabled = False

                        txtCode.Tag = "auto_running_no"

                    End If

                End If

            Catch ex As Exception

            End Try

        End If


    End Sub

#End Region

    ''' <summary>
    ''' Lets the user pick a PNG or JPEG and shows the result of CV.ResizeImage with a 400 by 400
    ''' size in picCustomer, keeping the file path in Tag. Cancel returns with the picture
    ''' unchanged, and any exception is swallowed.
    ''' </summary>
    Private Sub Picture_Customer()

        Try
            Dim ofile As New OpenFileDialog

            ofile.Filter = "PNG|*.png|JPEG|*.jpg"

            If ofile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            Dim bm As Bitmap
            bm = New Bitmap(ofile.FileName)

            If Not IsNothing(picCustomer.Image) Then
                ' The previous image is disposed before being replaced so its GDI+ resources are
                ' released.
                picCustomer.Image.Dispose()
            End If

            Dim Img As Image = CV.ResizeImage(bm, New Size(400, 400), True)
            ' A Bitmap built from a file keeps that file locked until disposed, so bm is released
            ' once the new image exists.
            bm.Dispose()
            picCustomer.Image = Img

            picCustomer.Tag = ofile.FileName


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Picture_Customer, but for picShop with a 200 by 200 size.
    ''' </summary>
    Private Sub Picture_Customer_Shop()
        Try
            Dim ofile As New OpenFileDialog

            ofile.Filter = "PNG|*.png|JPEG|*.jpg"

            If ofile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            Dim bm As Bitmap
            bm = New Bitmap(ofile.FileName)

            If Not IsNothing(picShop.Image) Then
                picShop.Image.Dispose()
            End If

            Dim Img As Image = CV.ResizeImage(bm, New Size(200, 200), True)
            bm.Dispose()
            picShop.Image = Img

            picShop.Tag = ofile.FileName


        Catch ex As Exception
        End Try
    End Sub


End Class
