' Lets the user enter a new supplier or edit an existing one: the caller sets NewRow and SuppCode
' before the form loads, and Load uses them to pick the mode and fill the text boxes from the
' Supplier data object. Typing marks the form as modified. Save checks required fields and
' duplicate codes, copies the boxes into the shared rSupplier record, and then inserts or updates
' it. Closing with unsaved changes can ask whether to save, and the result is passed back through
' DialogResult and gUpdateStatus.
Imports QuaveLin.DataModule
Public Class frmEntrySupplier
   Private _newrow As Boolean
   Private _suppcode As String
   Private SupplierObj As New Supplier
   ''' <summary>
   ''' The same record is filled by Show_Supplier on load and reused as the buffer that
   ''' btnSave_Click writes back.
   ''' </summary>
   Private rSupplier As New Supplier.SupplierRecord
   ''' <summary>
   ''' Set by any key press other than Enter or Escape, and cleared after load and after a
   ''' successful save; FormClosing reads it to decide whether to prompt.
   ''' </summary>
   Private IsModified As Boolean
   

   Public Property NewRow() As Boolean
      Get
         Return _newrow
      End Get
      Set(ByVal Value As Boolean)
         _newrow = Value
      End Set
   End Property

   Public Property SuppCode() As String
      Get
         Return _suppcode
      End Get
      Set(ByVal Value As String)
         _suppcode = Value
      End Set
   End Property


   Private Sub frmEntrySupplier_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      If Use_Exit_Message_Approved And IsModified Then
         Dim result As DialogResult
         result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
         If result = Windows.Forms.DialogResult.Cancel Then
            e.Cancel = True
         ElseIf result = Windows.Forms.DialogResult.Yes Then
            ' If IsModified is still True after the click, validation stopped the save or the save
            ' threw, so the form stays open and the user's edits are kept.
            btnSave.PerformClick()
            If IsModified Then
               e.Cancel = True
            End If
         End If
      End If
   End Sub

   Private Sub frmEntrySupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      Select Case (e.KeyCode)
         Case Keys.Enter
            ' Enter is turned into Tab so it moves to the next field; SuppressKeyPress stops the
            ' KeyPress handler from also seeing it.
            e.Handled = True
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
         Case Keys.Escape
            e.Handled = False
            btnClose.PerformClick()
         Case Keys.F10
            e.Handled = False
            btnSave.PerformClick()
      End Select
   End Sub

   Private Sub frmEntrySupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
      If Asc(e.KeyChar) = 13 Then
         SendKeys.Send("{TAB}")
      ElseIf Asc(e.KeyChar) = 27 Then
         btnClose.PerformClick()
      Else
         ' Any other character, Backspace included, counts as a change, even when the text does
         ' not actually differ.
         IsModified = True
      End If
   End Sub

   Private Sub frmEntrySupplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Cursor.Current = Cursors.WaitCursor

      ClearDataInForm(Me, "lb*")
      LanguageRM.Set_Language(Me)

      ' In edit mode the supplier code is the lookup key, so it is locked and focus starts on the
      ' name.
      If Not _newrow Then
         txtSuppCode.Enabled = False

         Show_Supplier()
         txtSuppName.Focus()
         txtSuppName.SelectAll()
      Else
         txtSuppCode.Focus()
         txtSuppCode.SelectAll()
      End If
      ' Reset last so that filling the boxes during load never counts as a user change.
      IsModified = False

      Cursor.Current = Cursors.Default
   End Sub

   Private Sub Show_Supplier()
      Try
         SupplierObj.Get_Supplier(rSupplier, _suppcode)

         With rSupplier
            If .IsRecord Then
               txtSuppCode.Text = .SuppCode
               txtSuppName.Text = .SuppName
               txtAddress1.Text = .Addr1
               txtAddress2.Text = .Addr2
               txtTel.Text = .Tel
               txtFax.Text = .Fax
               txtWebSite.Text = .Website
               txtLatitude.Text = .Latitude
               txtLongitude.Text = .Longitude
               txtPerson1.Text = .Person1
               txtPerson2.Text = .Person2
               txtPerson3.Text = .Person3
               txtPerson4.Text = .Person4
               txtLinkMap.Text = .LinkMap

               txtSuppCode.ReadOnly = True
            Else
               txtSuppCode.Text = .SuppCode
               txtSuppName.Text = .SuppName
               txtSuppCode.ReadOnly = False
            End If
         End With

      Catch ex As Exception
         MessageBox.Show(ex.Message, "Show_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   

   Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
      'Check Mandatory Data
      Dim mes As String
      ' Required fields are checked in order: the first empty one gets focus and the save stops
      ' without touching IsModified.
      If txtSuppCode.Text = "" Then
         mes = "Invalid data."
         MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mes), "SuppCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
         txtSuppCode.Focus()
         Exit Sub
      End If
      If txtSuppName.Text = "" Then
         mes = "Invalid data."
         MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mes), "SuppName", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
         txtSuppName.Focus()
         Exit Sub
      End If
      If txtAddress1.Text = "" Then
         mes = "Invalid data."
         MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mes), "Address", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
         txtAddress1.Focus()
         Exit Sub
      End If

      'Check Duplication New Row
      If _newrow Then
         ' Only new rows are checked against existing supplier codes, because an edit keeps its
         ' own code.
         If SupplierObj.IsExist(txtSuppCode.Text) > 0 Then
            mes = "Duplicate record."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mes), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, _
               MessageBoxDefaultButton.Button1)
            Exit Sub
         End If
      End If

      'Check if duplicate in van
      If SupplierObj.IsExist_Van(txtSuppCode.Text) > 0 Then
         mes = "Please duplicate with Van and Warehouse."
         MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mes), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, _
            MessageBoxDefaultButton.Button1)
         Exit Sub
      End If

      Try
         'Update Data
         With rSupplier
            .SuppCode = txtSuppCode.Text
            .SuppName = txtSuppName.Text
            .Addr1 = txtAddress1.Text
            .Addr2 = txtAddress2.Text
            .Tel = txtTel.Text
            .Fax = txtFax.Text
            .Website = txtWebSite.Text
            .Latitude = txtLatitude.Text
            .Longitude = txtLongitude.Text
            .Person1 = txtPerson1.Text
            .Person2 = txtPerson2.Text
            .Person3 = txtPerson3.Text
            .Person4 = txtPerson4.Text
            .LinkMap = txtLinkMap.Text

            If _newrow Then
               SupplierObj.Insert_Supplier(rSupplier)
            Else
               SupplierObj.Update_Supplier(rSupplier)
            End If
         End With

         ' Lets the caller read back the code that was saved through the SuppCode property.
         _suppcode = txtSuppCode.Text
         gUpdateStatus = UpdateRecord.COMPLETE
         mes = "The data have been successfully saved."
         MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mes), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
         IsModified = False
         ' Setting DialogResult closes a modal form; FormClosing then sees IsModified as False and
         ' does not prompt.
         Me.DialogResult = Windows.Forms.DialogResult.OK
      Catch ex As Exception
         ' On failure, IsModified and DialogResult are left alone, so the form stays open with the
         ' entered data.
         gUpdateStatus = UpdateRecord.FAIL
         MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
      ' Closing this way still goes through FormClosing, so unsaved changes can trigger the save
      ' prompt.
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
   End Sub
End Class
