''' <summary>
''' Holds a dialog that creates or edits one branch record. The caller sets NewRow and, for an edit,
''' BranchCode before the form loads. Load binds the company list and, when editing, copies the
''' stored branch row into the controls and lists that branch's sales. Save checks the required
''' fields, rejects a new code that IsExist reports, then builds a Branch.BranchType from the
''' controls, adds or edits it, sets gUpdateStatus and closes with OK. IsModified is set by typing
''' and cleared by a successful save, and FormClosing reads it to decide whether to offer saving.
''' </summary>
Public Class frmEntryBranch

    Dim CompanyObj As New Company
    Dim BranchObj As New Branch
    Dim SalesObj As New Sales

    ''' <summary>
    ''' Set to True by any key press other than Enter or Escape, and cleared only after a successful
    ''' save.
    ''' </summary>
    Dim IsModified As Boolean
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    ''' <summary>
    ''' True makes Save call AddBranch and leaves the code box editable; False makes Load read the
    ''' existing record and Save call EditBranch.
    ''' </summary>
    Private _newrow As Boolean

    ''' <summary>
    ''' Key of the branch to load when editing; after a save it is overwritten with the saved code.
    ''' </summary>
    Private _branchcode As String
    Public Property BranchCode() As String
        Get
            Return _branchcode
        End Get
        Set(ByVal value As String)
            _branchcode = value
        End Set
    End Property

#Region "Procedure"

    ''' <summary>
    ''' Errors are shown in a message box rather than thrown, so Load carries on with an empty list.
    ''' </summary>
    Private Sub Show_Company()
        Dim db As New DataSet

        Try
            CompanyObj.Select_Company_Show(db)

            With cboCompany
                .DisplayMember = "CompanyName"
                .ValueMember = "CompanyID"
                .DataSource = db.Tables("Company").DefaultView

                ' Stepping the selection from -1 through 0 to 1 leaves the second row selected,
                ' since Save rejects index 0 as no company chosen.
                .SelectedIndex = -1

                .SelectedIndex = 0
                .SelectedIndex = 1
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Company")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Only the first returned row is used; with no rows the fields stay blank. This method has no
    ''' Try block, so a failure in GetBranch reaches Load.
    ''' </summary>
    Private Sub ShowBranchData()
        Dim db As New DataTable
        db = BranchObj.GetBranch(_branchcode)

        If db.Rows.Count > 0 Then
            With db.Rows(0)
                txtBranchCode.Text = CV.String(.Item("BranchCode"))
                txtBranchName.Text = CV.String(.Item("BranchName"))
                txtAddress1.Text = CV.String(.Item("Addr1"))
                txtAddress2.Text = CV.String(.Item("Addr2"))
                txtTel.Text = CV.String(.Item("Tel"))
                txtFax.Text = CV.String(.Item("Fax"))
                txtWebSite.Text = CV.String(.Item("Website"))
                txtTaxBranchID.Text = CV.String(.Item("TaxBranchID"))
                txtTaxID.Text = CV.String(.Item("TaxID"))
                txtLatitude.Text = CV.String(.Item("Latitude"))
                txtLongitude.Text = CV.String(.Item("Longitude"))
                txtPerson1.Text = CV.String(.Item("Person1"))
                txtPerson2.Text = CV.String(.Item("Person2"))
                txtPerson3.Text = CV.String(.Item("Person3"))
                txtPerson4.Text = CV.String(.Item("Person4"))
                txtLinkMap.Text = CV.String(.Item("LinkMap"))

                ' A blank CompanyID falls back to index 1, the same default Show_Company picks.
                If CV.String(.Item("CompanyID")) <> "" Then
                    cboCompany.SelectedValue = CV.String(.Item("CompanyID"))
                Else
                    cboCompany.SelectedIndex = 1
                End If

            End With

        End If

        ' Runs whether or not a branch row was found, so the sales grid is always bound.
        Show_Sales()
    End Sub

    Private Sub Show_Sales()
        Dim db As New DataSet
        Try

            db = SalesObj.GetSalesByBranch(_branchcode)

            dgSales.DataSource = db.Tables("Sales").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Sales")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Action"

#Region "Form"
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Cancel keeps the form open. Yes runs Save through the button; if validation stops it or the
    ''' save throws, IsModified stays True and the close is cancelled. No closes and drops the
    ''' edits.
    ''' </summary>
    Private Sub frmEntryBranch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mDeclaration.Use_Exit_Message_Approved = True Then
            If IsModified Then
                Dim Answer As System.Windows.Forms.DialogResult
                Answer = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If Answer = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                Else
                    If Answer = Windows.Forms.DialogResult.Yes Then
                        btnSave.PerformClick()
                        If IsModified Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub frmEntryBranch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            ' Calls the save handler directly, so F10 goes through the same validation as the
            ' button.
            btnSave_Click(Me, EventArgs.Empty)
            Return
        End If
    End Sub
    Private Sub frmEntryBranch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (13) is swallowed and turned into a Tab so focus moves to the next control. Escape
        ' (27) acts as Close. Any other character marks the form as modified.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = False
            btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub
    Private Sub frmEntryBranch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ClearDataInForm(Me, "lb*")
        Set_Language(Me)
        ' The company list must be bound before ShowBranchData so that setting SelectedValue can
        ' find the stored CompanyID.
        Show_Company()

        If Not _newrow Then
            ' The code cannot be changed on an existing branch because it is the value passed back
            ' as BranchCode in the edit.
            txtBranchCode.Enabled = False
            ShowBranchData()
        End If

    End Sub
#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Checks run in order and stop at the first failure, focusing that control. The duplicate
        ' lookup runs only for new rows.
        If txtBranchCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBranchCode.Focus()
            Return
        ElseIf txtBranchName.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBranchName.Focus()
            Return
        ElseIf txtAddress1.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtAddress1.Focus()
            Return
        ElseIf cboCompany.Text.Trim = "" OrElse cboCompany.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cboCompany.Focus()
            Return
        ElseIf _newrow AndAlso BranchObj.IsExist(txtBranchCode.Text) > 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtBranchCode.Focus()
            Return
        End If

        Try
            Dim oData As Branch.BranchType

            oData.BranchCode = txtBranchCode.Text
            oData.BranchName = txtBranchName.Text
            oData.Addr1 = txtAddress1.Text
            oData.Addr2 = txtAddress2.Text
            oData.Tel = txtTel.Text
            oData.Fax = txtFax.Text
            oData.Website = txtWebSite.Text
            oData.TaxBranchID = txtTaxBranchID.Text
            oData.TaxID = txtTaxID.Text
            oData.Latitude = txtLatitude.Text
            oData.Longitude = txtLongitude.Text
            oData.Person1 = txtPerson1.Text
            oData.Person2 = txtPerson2.Text
            oData.Person3 = txtPerson3.Text
            oData.Person4 = txtPerson4.Text
            oData.LinkMap = txtLinkMap.Text
            ' The validation above has already rejected a blank company and index 0 before this
            ' value is read.
            oData.CompanyID = cboCompany.SelectedValue.ToString

            If _newrow Then 'New Form
                BranchObj.AddBranch(oData)
            Else 'Edit
                BranchObj.EditBranch(oData)
            End If

            ' Keeps the loaded key in step with the saved record, so a caller reading BranchCode
            ' after a new row gets the code just added.
            _branchcode = txtBranchCode.Text

            ' Callers can read gUpdateStatus after the dialog returns: COMPLETE here, FAIL in the
            ' handler below.
            gUpdateStatus = UpdateRecord.COMPLETE
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            ' Cleared before DialogResult, which under Mono closes the modal form (and runs FormClosing) at once.
            IsModified = False
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' On failure DialogResult is left unset and IsModified unchanged, so the form stays
            ' open with the entered data.
            gUpdateStatus = UpdateRecord.FAIL
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub btnSalesOfBranch_Click(sender As Object, e As EventArgs)

    End Sub

#End Region

End Class
