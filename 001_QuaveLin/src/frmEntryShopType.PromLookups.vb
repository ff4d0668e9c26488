' Edits one shop-type record and shows up to three promotions of each of six kinds (discount, free
' item and direct ship, each by item and by group), with each promotion's number, description,
' start and end dates and Alway flag. On load, when _newrow is False, the code box is locked and
' ShowData reads the record by _shoptypecode and fills each promotion slot through ShowPromInfo.
' The lookup buttons go through LookupProm, which opens frmLookupProm and sends the chosen number
' back through the same ShowPromInfo path. Saving checks the code and name, looks for duplicates
' only for a new row, and writes only the code and name through ShopTypeObj; F10 runs the same
' save. _newrow and _shoptypecode must be set before Load runs, because Load reads _newrow and
' ShowData reads _shoptypecode.
Partial Public Class frmEntryShopType
    Inherits QuaveLin.frmEntryMaster

    ''' <summary>
    ''' Fills one promotion slot from the header found by type code and by the number already in the
    ''' text box. Only the first returned row is used. If no row matches, the description, date
    ''' labels and checkbox keep whatever they showed before, because nothing is cleared here.
    ''' </summary>
    Private Sub ShowPromInfo(ByRef refTxtPromNo As TextBox, ByRef refLabelDesc As Label, ByRef reflbStartDate As Label, ByRef reflbEndDate As Label, ByRef refChkAlway As CheckBox, ByVal iPromType As String)
        Dim dsProm As New DataSet
        dsProm = PromObj.GetPromHeaderByTypeByPromNo(iPromType, refTxtPromNo.Text)
        If dsProm.Tables(0).Rows.Count > 0 Then
            With dsProm.Tables(0).Rows(0)
                refLabelDesc.Text = CStr(.Item("PromDesc"))
                ' Each column goes through CStr or CBool without a DBNull check, so PromDesc,
                ' StartDate, EndDate and Alway must hold values for the slot to display.
                reflbStartDate.Text = FormatDateToDDMMYY(CStr(.Item("StartDate")))
                reflbEndDate.Text = FormatDateToDDMMYY(CStr(.Item("EndDate")))
                ' The Alway column is read as a Boolean and sets the slot's checkbox directly.
                refChkAlway.Checked = CBool(.Item("Alway"))
            End With
        End If
    End Sub

    ''' <summary>
    ''' Opens the promotion picker filtered to one type code and, on OK, copies the chosen number
    ''' into the slot and refreshes its details. Passing the same iPromType to both the dialog and
    ''' ShowPromInfo keeps the picked number and the displayed header of the same kind. On Cancel
    ''' the slot is left unchanged.
    ''' </summary>
    Private Sub LookupProm(ByRef refTxtPromNo As TextBox, ByRef refLabelDesc As Label, ByRef reflbStartDate As Label, ByRef reflbEndDate As Label, ByRef refChkAlway As CheckBox, ByVal iPromType As String)
        Dim f As New frmLookupProm
        f.PromotionType = iPromType
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With f
                ' Takes the colPromNo cell of the grid's current row, so the selection at the
                ' moment the dialog closed decides the number.
                refTxtPromNo.Text = CStr(.PromGrid(.PromGrid.Row, "colPromNo"))
                ShowPromInfo(refTxtPromNo, refLabelDesc, reflbStartDate, reflbEndDate, refChkAlway, iPromType)
                ' Focus goes back to the number box so the user can keep editing from the slot
                ' just filled.
                refTxtPromNo.Focus()
            End With
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here on
        ' both the OK and Cancel paths.
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the record named by _shoptypecode into the code, name and all 18 promotion slots. If
    ''' no row comes back, every control keeps its current value. Each slot pairs one column with
    ''' its controls and a fixed type code, and that code must match the one its lookup button uses.
    ''' </summary>
    Private Sub ShowData()
        Dim dsData As New DataSet
        dsData = ShopTypeObj.GetShopTypeByShopTypeCode(_shoptypecode)
        If dsData.Tables(0).Rows.Count > 0 Then
            With dsData.Tables(0).Rows(0)
                txtShopTypeCode.Text = CStr(.Item("ShopTypeCode"))
                txtShopTypeName.Text = CStr(.Item("ShopTypeName"))
                ' A DBNull column means no promotion is assigned, so the slot is skipped rather
                ' than filled. Otherwise the number is written first, because ShowPromInfo reads
                ' it back from the text box.
                If Not IsDBNull(.Item("DiscPromByItem1")) Then
                    txtDiscPromByItemNo1.Text = CStr(.Item("DiscPromByItem1"))
                    ShowPromInfo(txtDiscPromByItemNo1, lbDiscPromByItemDesc1, lbDiscPromByItemStartDate1, lbDiscPromByItemEndDate1, chkDiscPromByItemAlway1, "DCI")
                End If
                If Not IsDBNull(.Item("DiscPromByItem2")) Then
                    txtDiscPromByItemNo2.Text = CStr(.Item("DiscPromByItem2"))
                    ShowPromInfo(txtDiscPromByItemNo2, lbDiscPromByItemDesc2, lbDiscPromByItemStartDate2, lbDiscPromByItemEndDate2, chkDiscPromByItemAlway2, "DCI")
                End If
                If Not IsDBNull(.Item("DiscPromByItem3")) Then
                    txtDiscPromByItemNo3.Text = CStr(.Item("DiscPromByItem3"))
                    ShowPromInfo(txtDiscPromByItemNo3, lbDiscPromByItemDesc3, lbDiscPromByItemStartDate3, lbDiscPromByItemEndDate3, chkDiscPromByItemAlway3, "DCI")
                End If
                ' Group-based discount slots use type code DCG, while the item-based slots above
                ' use DCI.
                If Not IsDBNull(.Item("DiscPromByGroup1")) Then
                    txtDiscPromByGroupNo1.Text = CStr(.Item("DiscPromByGroup1"))
                    ShowPromInfo(txtDiscPromByGroupNo1, lbDiscPromByGroupDesc1, lbDiscPromByGroupStartDate1, lbDiscPromByGroupEndDate1, chkDiscPromByGroupAlway1, "DCG")
                End If
                If Not IsDBNull(.Item("DiscPromByGroup2")) Then
                    txtDiscPromByGroupNo2.Text = CStr(.Item("DiscPromByGroup2"))
                    ShowPromInfo(txtDiscPromByGroupNo2, lbDiscPromByGroupDesc2, lbDiscPromByGroupStartDate2, lbDiscPromByGroupEndDate2, chkDiscPromByGroupAlway2, "DCG")
                End If
                If Not IsDBNull(.Item("DiscPromByGroup3")) Then
                    txtDiscPromByGroupNo3.Text = CStr(.Item("DiscPromByGroup3"))
                    ShowPromInfo(txtDiscPromByGroupNo3, lbDiscPromByGroupDesc3, lbDiscPromByGroupStartDate3, lbDiscPromByGroupEndDate3, chkDiscPromByGroupAlway3, "DCG")
                End If

                ' The columns here carry the FreeItemPromBy prefix, while the controls use
                ' FreePromBy. The item slots use FRI and the group slots FRG.
                If Not IsDBNull(.Item("FreeItemPromByItem1")) Then
                    txtFreePromByItemNo1.Text = CStr(.Item("FreeItemPromByItem1"))
                    ShowPromInfo(txtFreePromByItemNo1, lbFreePromByItemDesc1, lbFreePromByItemStartDate1, lbFreePromByItemEndDate1, chkFreePromByItemAlway1, "FRI")
                End If
                If Not IsDBNull(.Item("FreeItemPromByItem2")) Then
                    txtFreePromByItemNo2.Text = CStr(.Item("FreeItemPromByItem2"))
                    ShowPromInfo(txtFreePromByItemNo2, lbFreePromByItemDesc2, lbFreePromByItemStartDate2, lbFreePromByItemEndDate2, chkFreePromByItemAlway2, "FRI")
                End If
                If Not IsDBNull(.Item("FreeItemPromByItem3")) Then
                    txtFreePromByItemNo3.Text = CStr(.Item("FreeItemPromByItem3"))
                    ShowPromInfo(txtFreePromByItemNo3, lbFreePromByItemDesc3, lbFreePromByItemStartDate3, lbFreePromByItemEndDate3, chkFreePromByItemAlway3, "FRI")
                End If
                If Not IsDBNull(.Item("FreeItemPromByGroup1")) Then
                    txtFreePromByGroupNo1.Text = CStr(.Item("FreeItemPromByGroup1"))
                    ShowPromInfo(txtFreePromByGroupNo1, lbFreePromByGroupDesc1, lbFreePromByGroupStartDate1, lbFreePromByGroupEndDate1, chkFreePromByGroupAlway1, "FRG")
                End If
                If Not IsDBNull(.Item("FreeItemPromByGroup2")) Then
                    txtFreePromByGroupNo2.Text = CStr(.Item("FreeItemPromByGroup2"))
                    ShowPromInfo(txtFreePromByGroupNo2, lbFreePromByGroupDesc2, lbFreePromByGroupStartDate2, lbFreePromByGroupEndDate2, chkFreePromByGroupAlway2, "FRG")
                End If
                If Not IsDBNull(.Item("FreeItemPromByGroup3")) Then
                    txtFreePromByGroupNo3.Text = CStr(.Item("FreeItemPromByGroup3"))
                    ShowPromInfo(txtFreePromByGroupNo3, lbFreePromByGroupDesc3, lbFreePromByGroupStartDate3, lbFreePromByGroupEndDate3, chkFreePromByGroupAlway3, "FRG")
                End If

                ' Direct-ship slots use DSI for item columns and DSG for group columns.
                If Not IsDBNull(.Item("DirectShipPromByItem1")) Then
                    txtDirectShipPromByItemNo1.Text = CStr(.Item("DirectShipPromByItem1"))
                    ShowPromInfo(txtDirectShipPromByItemNo1, lbDirectShipPromByItemDesc1, lbDirectShipPromByItemStartDate1, lbDirectShipPromByItemEndDate1, chkDirectShipPromByItemAlway1, "DSI")
                End If
                If Not IsDBNull(.Item("DirectShipPromByItem2")) Then
                    txtDirectShipPromByItemNo2.Text = CStr(.Item("DirectShipPromByItem2"))
                    ShowPromInfo(txtDirectShipPromByItemNo2, lbDirectShipPromByItemDesc2, lbDirectShipPromByItemStartDate2, lbDirectShipPromByItemEndDate2, chkDirectShipPromByItemAlway2, "DSI")
                End If
                If Not IsDBNull(.Item("DirectShipPromByItem3")) Then
                    txtDirectShipPromByItemNo3.Text = CStr(.Item("DirectShipPromByItem3"))
                    ShowPromInfo(txtDirectShipPromByItemNo3, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemStartDate3, lbDirectShipPromByItemEndDate3, chkDirectShipPromByItemAlway3, "DSI")
                End If
                If Not IsDBNull(.Item("DirectShipPromByGroup1")) Then
                    txtDirectShipPromByGroupNo1.Text = CStr(.Item("DirectShipPromByGroup1"))
                    ShowPromInfo(txtDirectShipPromByGroupNo1, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupStartDate1, lbDirectShipPromByGroupEndDate1, chkDirectShipPromByGroupAlway1, "DSG")
                End If
                If Not IsDBNull(.Item("DirectShipPromByGroup2")) Then
                    txtDirectShipPromByGroupNo2.Text = CStr(.Item("DirectShipPromByGroup2"))
                    ShowPromInfo(txtDirectShipPromByGroupNo2, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupStartDate2, lbDirectShipPromByGroupEndDate2, chkDirectShipPromByGroupAlway2, "DSG")
                End If
                If Not IsDBNull(.Item("DirectShipPromByGroup3")) Then
                    txtDirectShipPromByGroupNo3.Text = CStr(.Item("DirectShipPromByGroup3"))
                    ShowPromInfo(txtDirectShipPromByGroupNo3, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupStartDate3, lbDirectShipPromByGroupEndDate3, chkDirectShipPromByGroupAlway3, "DSG")
                End If
            End With
        End If
    End Sub
#Region "Control Events"

    ''' <summary>
    ''' F10 acts as a save shortcut. Handled is set first so the key is not processed further, and
    ''' the click handler gets Me and an empty EventArgs because it does not read its arguments.
    ''' </summary>
    Private Sub frmEntryShopType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            e.Handled = True : Call btnSave_Click(Me, EventArgs.Empty)
        End If
    End Sub

#End Region

#Region "Button Events"
    ''' <summary>
    ''' The checks run in this order: empty code, empty name, then a duplicate code for new rows
    ''' only. The first failure stops the save. Only an exact empty string fails, so text made of
    ''' spaces passes. Only the code and name are copied into shopTypeData, and none of the
    ''' promotion numbers on the form are sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtShopTypeCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtShopTypeCode.Focus()
            Exit Sub
        End If
        If txtShopTypeName.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtShopTypeName.Focus()
            Exit Sub
        End If
        ' Edit mode skips the duplicate check, because the code box is disabled there and the code
        ' cannot change.
        If _newrow = True Then
            If ShopTypeObj.Exist_ShopType(txtShopTypeCode.Text) = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        Dim aResult As Boolean
        Try
            Dim shopTypeData As New ShopType.ShopTypeType
            shopTypeData.ShopTypeCode = txtShopTypeCode.Text
            shopTypeData.ShopTypeName = txtShopTypeName.Text

            If _newrow = True Then
                ' Add and Edit return a count, and any value above zero counts as success. For
                ' example, 1 gives True, while 0 gives False and takes the silent failure branch
                ' below.
                aResult = ShopTypeObj.AddShopType(shopTypeData) > 0
            Else
                aResult = ShopTypeObj.EditShopType(shopTypeData) > 0
            End If
            If aResult = True Then
                ' On success the saved code becomes the current key and the shared status is set
                ' to COMPLETE. Setting DialogResult to OK closes the form when it was opened with
                ' ShowDialog.
                _shoptypecode = txtShopTypeCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' A zero count shows no message; focus just returns to the code box and the form
                ' stays open.
                txtShopTypeCode.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from building or saving the record is caught here. Its message is
            ' shown as is, after fixed English text that is not passed through LanguageRM.
            MessageBox.Show("Could not save shop type!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtShopTypeCode.Focus() : Exit Sub
        End Try
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The clear and language steps run before ShowData, so the loaded values are not overwritten
    ''' by them. In new-row mode nothing is loaded and the code box stays enabled.
    ''' </summary>
    Private Sub frmEntryShopType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call DataModule.ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)
        If _newrow = False Then
            txtShopTypeCode.Enabled = False
            Call ShowData()
        End If
    End Sub
#End Region

#Region "Look up Events"

    ''' <summary>
    ''' Each lookup handler binds one slot's text box, labels and checkbox to that slot's type code.
    ''' The pairing must match ShowData, so a number chosen here and a number loaded from the record
    ''' resolve against the same promotion type.
    ''' </summary>
    Private Sub btnLookupDiscPromByItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByItem1.Click
        Call LookupProm(txtDiscPromByItemNo1, lbDiscPromByItemDesc1, lbDiscPromByItemStartDate1, lbDiscPromByItemEndDate1, chkDiscPromByItemAlway1, "DCI")
    End Sub

    Private Sub btnLookupDiscPromByItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByItem2.Click
        Call LookupProm(txtDiscPromByItemNo2, lbDiscPromByItemDesc2, lbDiscPromByItemStartDate2, lbDiscPromByItemEndDate2, chkDiscPromByItemAlway2, "DCI")
    End Sub

    Private Sub btnLookupDiscPromByItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByItem3.Click
        Call LookupProm(txtDiscPromByItemNo3, lbDiscPromByItemDesc3, lbDiscPromByItemStartDate3, lbDiscPromByItemEndDate3, chkDiscPromByItemAlway3, "DCI")
    End Sub

    ''' <summary>
    ''' The group discount handlers pass DCG, matching the DiscPromByGroup columns in ShowData.
    ''' </summary>
    Private Sub btnLookupDiscPromByGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByGroup1.Click
        Call LookupProm(txtDiscPromByGroupNo1, lbDiscPromByGroupDesc1, lbDiscPromByGroupStartDate1, lbDiscPromByGroupEndDate1, chkDiscPromByGroupAlway1, "DCG")
    End Sub

    Private Sub btnLookupDiscPromByGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByGroup2.Click
        Call LookupProm(txtDiscPromByGroupNo2, lbDiscPromByGroupDesc2, lbDiscPromByGroupStartDate2, lbDiscPromByGroupEndDate2, chkDiscPromByGroupAlway2, "DCG")
    End Sub

    Private Sub btnLookupDiscPromByGroup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByGroup3.Click
        Call LookupProm(txtDiscPromByGroupNo3, lbDiscPromByGroupDesc3, lbDiscPromByGroupStartDate3, lbDiscPromByGroupEndDate3, chkDiscPromByGroupAlway3, "DCG")
    End Sub

    ''' <summary>
    ''' The free-item handlers pass FRI for item slots and FRG for group slots, matching the
    ''' FreeItemPromBy columns in ShowData.
    ''' </summary>
    Private Sub btnLookupFreePromByItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByItem1.Click
        Call LookupProm(txtFreePromByItemNo1, lbFreePromByItemDesc1, lbFreePromByItemStartDate1, lbFreePromByItemEndDate1, chkFreePromByItemAlway1, "FRI")
    End Sub

    Private Sub btnLookupFreePromByItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByItem2.Click
        Call LookupProm(txtFreePromByItemNo2, lbFreePromByItemDesc2, lbFreePromByItemStartDate2, lbFreePromByItemEndDate2, chkFreePromByItemAlway2, "FRI")
    End Sub

    Private Sub btnLookupFreePromByItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByItem3.Click
        Call LookupProm(txtFreePromByItemNo3, lbFreePromByItemDesc3, lbFreePromByItemStartDate3, lbFreePromByItemEndDate3, chkFreePromByItemAlway3, "FRI")
    End Sub

    Private Sub btnLookupFreePromByGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByGroup1.Click
        Call LookupProm(txtFreePromByGroupNo1, lbFreePromByGroupDesc1, lbFreePromByGroupStartDate1, lbFreePromByGroupEndDate1, chkFreePromByGroupAlway1, "FRG")
    End Sub

#End Region
End Class
