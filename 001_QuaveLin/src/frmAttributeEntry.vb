''' <summary>
''' Modal dialog that edits one attribute table: a header (code, description, active flag) and its
''' data rows, listed in the dgDetail grid. The caller sets TableCode and NewRow before showing it,
''' because Load reads both to fill the header and grid through AttrObj. Add and Edit change only
''' the in-memory AttributeData table, which is keyed on DataCode. Delete removes a row from the
''' database at once. Save writes the header and every grid row inside one AttrObj transaction and
''' then closes with OK, while IsModified decides whether closing asks to save first.
''' </summary>
Public Class frmAttributeEntry
    Private _formname As String = ""
    Private _attribute_table_code As String = ""
    Private _newrow As Boolean

    Private AttrObj As New Attribute
    Private dsData As New DataSet
    ''' <summary>
    ''' Filled by Show_Attribute_Table and then filled again and saved by btnSave, so the save
    ''' carries whatever IsRecord value the load returned.
    ''' </summary>
    Private TableRecord As Attribute.TABLE
    ''' <summary>
    ''' Reused for every grid row in the btnSave loop, with each field overwritten per row.
    ''' </summary>
    Private DataRecord As Attribute.DATA
    ''' <summary>
    ''' _DataCode holds the DataCode of the grid row last clicked, and Edit and Delete act on it;
    ''' _Edit_DataCode is set by Edit and cleared by Add.
    ''' </summary>
    Private _Edit_DataCode As String = ""
    Private _DataCode As String = ""

    ''' <summary>
    ''' Set by any typed character and by Add, cleared only after a committed save; FormClosing
    ''' reads it to decide whether to prompt.
    ''' </summary>
    Private IsModified As Boolean

    Friend WriteOnly Property FormName() As String
        Set(ByVal value As String)
            _formname = value
        End Set
    End Property
    ''' <summary>
    ''' A code with no stored table makes Show_Attribute_Table show a fresh code from New_TableCode
    ''' instead.
    ''' </summary>
    Friend Property TableCode() As String
        Get
            Return _attribute_table_code
        End Get
        Set(ByVal value As String)
            _attribute_table_code = value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before Load, because it decides whether the table description can be edited and
    ''' whether Save checks the name for duplicates.
    ''' </summary>
    Friend WriteOnly Property NewRow() As Boolean
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property


    Private Sub frmAttributeEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only prompts when the shared Use_Exit_Message_Approved switch is on; answering No falls
        ' through and closes without saving.
        If Use_Exit_Message_Approved And IsModified Then
            Select Case MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    btnSave.PerformClick()
                    ' Save clears IsModified only on success, so a failed or rejected save keeps
                    ' the form open.
                    If IsModified Then e.Cancel = True : Exit Sub
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
    End Sub
    Private Sub frmAttributeEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter moves focus to the next control, just as Tab does.
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                Case Keys.F10
                    btnSave.PerformClick()
                Case Keys.Escape
                    btnClose.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmAttributeEntry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' Any other character, even one typed into a field that is then left unchanged,
                ' marks the form as modified.
                Case 13, 27  'Enter OR ESC Key
                Case Else
                    IsModified = True
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmAttribute_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Call Clear_Screen()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub Clear_Screen()
        Try
            ' Controls matching the "lb*" pattern are passed to ClearDataInForm before the header
            ' and grid are reloaded.
            ClearDataInForm(Me, "lb*")
            Call Show_Attribute_Table()
            Call Show_Attribute_Data()

            txtTableCode.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub Show_Attribute_Table()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            TableRecord = Nothing
            TableRecord = AttrObj.Get_Attribute_Table(_attribute_table_code)
            With TableRecord
                If .IsRecord Then
                    txtTableCode.Text = .TableCode
                    txtTableDesc.Text = .TableDesc
                    If .Active = 1 Then
                        chbActive.Checked = True
                    Else
                        chbActive.Checked = False
                    End If
                Else
                    ' No stored record for this code, so the header shows a newly issued table
                    ' code and keeps the default checkbox state.
                    txtTableCode.Text = AttrObj.New_TableCode
                End If

                ' The description of an existing table stays locked; only a new table can be named
                ' here.
                txtTableDesc.Enabled = _newrow
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub Show_Attribute_Data()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' A fresh DataSet on each load, so rows from an earlier load never mix with the new
            ' ones.
            dsData = New DataSet
            AttrObj.Select_Attribute_Data_ListView(dsData, _attribute_table_code)

            ' Rows.Find in Add, Edit and Delete needs this primary key on DataCode; without it
            ' Find throws instead of returning no row.
            Dim ColumnsPK(0) As System.Data.DataColumn
            ColumnsPK(0) = dsData.Tables("AttributeData").Columns("DataCode")
            dsData.Tables("AttributeData").PrimaryKey = ColumnsPK

            dgDetail.DataSource = dsData.Tables("AttributeData").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click

        ' A blank description is rejected before anything in the table changes.
        If txtDataDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid Description Data."), LanguageRM.Get_Language_ExactData("Description"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDataDesc.Focus()
            Exit Sub
        End If

        Dim idx As Integer

        Try
            With dsData.Tables("AttributeData")
                'find idx of data = textbox
                idx = .Rows.IndexOf(.Rows.Find(txtDataCode.Text.Trim))

                ' The entered code is not in the grid (a blank code also gives -1), so the
                ' description decides whether to update or add.
                If idx = -1 Then
                    ''check duplicate desc
                    Dim dr() As DataRow = .Select("DataDesc = " & mFunction.CSQ(txtDataDesc.Text.Trim))
                    ' A matching description reuses that row and its code, so one description
                    ' never appears twice in the grid.
                    If dr.Length > 0 Then
                        txtDataCode.Text = dr(0)("DataCode")
                        idx = .Rows.IndexOf(.Rows.Find(txtDataCode.Text.Trim))

                        .Rows(idx).BeginEdit()

                        .Rows(idx)("TableCode") = txtTableCode.Text.Trim
                        .Rows(idx)("DataCode") = txtDataCode.Text.Trim
                        .Rows(idx)("DataDesc") = txtDataDesc.Text.Trim
                        .Rows(idx)("Active") = chbDataActive.Checked

                        .Rows(idx).EndEdit()
                    Else
                        Dim intNewDataCode_AI As Integer
                        If .Rows.Count > 0 Then
                            ' New codes continue from the highest code in the grid, e.g. a MAX of
                            ' "0007" gives 8, shown as "0008"; the four-digit padding grows past
                            ' 9999.
                            intNewDataCode_AI = CInt(.Compute("MAX(DataCode)", ""))
                            intNewDataCode_AI = intNewDataCode_AI + 1
                            txtDataCode.Text = intNewDataCode_AI.ToString("0000")
                        Else
                            ' With an empty grid the first code comes from AttrObj for this table
                            ' code.
                            txtDataCode.Text = AttrObj.New_DataCode(txtTableCode.Text.Trim)
                        End If

                        Dim r As DataRow = .NewRow

                        r("TableCode") = txtTableCode.Text.Trim
                        r("DataCode") = txtDataCode.Text.Trim
                        r("DataDesc") = txtDataDesc.Text.Trim
                        r("Active") = chbDataActive.Checked

                        .Rows.Add(r)
                    End If

                Else
                    ''check duplicate desc
                    Dim dr() As DataRow = .Select("DataDesc = " & mFunction.CSQ(txtDataDesc.Text.Trim))
                    ' When the description already exists on another row, that row is the one
                    ' overwritten, not the row whose code was entered.
                    If dr.Length > 0 Then
                        txtDataCode.Text = dr(0)("DataCode")
                        idx = .Rows.IndexOf(.Rows.Find(txtDataCode.Text.Trim))
                    End If

                    .Rows(idx).BeginEdit()

                    .Rows(idx)("TableCode") = txtTableCode.Text.Trim
                    .Rows(idx)("DataCode") = txtDataCode.Text.Trim
                    .Rows(idx)("DataDesc") = txtDataDesc.Text.Trim
                    .Rows(idx)("Active") = chbDataActive.Checked

                    .Rows(idx).EndEdit()
                End If

                ' Rows are marked unchanged after every add, so the table keeps no record of
                ' pending inserts; Save writes every row instead.
                .AcceptChanges()
            End With

            'clear
            txtDataCode.Text = ""
            txtDataDesc.Text = ""
            ' New entries default to active.
            chbDataActive.Checked = True

            _Edit_DataCode = ""
            txtDataCode.Focus()

            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAdd", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Try
            With dsData.Tables("AttributeData")
                ' _DataCode comes from the last grid click; if that row is no longer in the table,
                ' Edit reports it and changes nothing.
                Dim idx As Integer = .Rows.IndexOf(.Rows.Find(_DataCode))
                If idx = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Data not found."), LanguageRM.Get_Language_ExactData("Data"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                txtDataCode.Text = _DataCode
                txtDataDesc.Text = .Rows(idx)("DataDesc")
                chbDataActive.Checked = .Rows(idx)("Active")

                ' Loading the row only fills the entry fields; pressing Add writes them back into
                ' the table.
                _Edit_DataCode = _DataCode
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Try
            Dim idx As Integer

            'check exist attr
            If AttrObj.Exist_CustomerAttribute(_attribute_table_code, _DataCode) Then
                ' Reached when a customer attribute still uses this table and code, so the row is
                ' kept and nothing is deleted.
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Data not found."), LanguageRM.Get_Language_ExactData("Exist Attribute."), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            With dsData.Tables("AttributeData")
                If .Rows.Count > 0 Then
                    'find idx
                    idx = .Rows.IndexOf(.Rows.Find(_DataCode))
                    If idx = -1 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Data not found."), "Data", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    ' The grid row goes first, then the stored row is deleted at once, outside the
                    ' transaction that Save uses.
                    .Rows.RemoveAt(idx)
                    .AcceptChanges()

                    AttrObj.Delete_Attribute_Data(_attribute_table_code, _DataCode)
                End If
            End With

            'clear
            txtDataCode.Text = ""
            txtDataDesc.Text = ""

            txtDataCode.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnDelete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgDetail.Click
        Try
            With dgDetail
                If .RowCount > 0 Then
                    ' The ColDataCode cell of the current row becomes the target for Edit and
                    ' Delete; any failure leaves no target.
                    _DataCode = .Item("ColDataCode", .CurrentRow.Index).Value
                Else
                    _DataCode = ""
                End If
            End With
        Catch ex As Exception
            _DataCode = ""
        End Try
    End Sub
    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgDetail.DoubleClick
        Try
            With dgDetail
                If .RowCount > 0 Then
                    _DataCode = .Item("ColDataCode", .CurrentRow.Index).Value
                Else
                    _DataCode = ""
                End If
            End With
            ' A double-click selects the row and loads it for editing in one step.
            btnEdit.PerformClick()
        Catch ex As Exception
            _DataCode = ""
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' The header needs both a code and a description, and the grid needs at least one row,
        ' before anything is written.
        If txtTableCode.Text.Trim = "" OrElse txtTableDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Code Desc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtTableDesc.Focus()
            Exit Sub
        End If
        If dsData.Tables("AttributeData").Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Only a new table is checked for a duplicate description; an existing one cannot change
        ' its description here.
        If _newrow AndAlso AttrObj.Exist_Attribute_Table_Name(txtTableDesc.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Duplicate record."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtTableDesc.Focus()
            Exit Sub
        End If

        Try
            ' The header save, every row save and the trailing cleanup all commit or roll back
            ' together.
            AttrObj.BEGIN_TRANS()

            With TableRecord
                If txtTableCode.Text.Trim = "" Then
                    txtTableCode.Text = AttrObj.New_TableCode
                End If

                .TableCode = txtTableCode.Text
                .TableDesc = txtTableDesc.Text

                If chbActive.Checked Then
                    .Active = 1
                Else
                    .Active = 0
                End If

                ' Tables saved from this form always get an empty Type.
                .Type = ""

                ' A failed header save rolls back and ends the save with nothing written, leaving
                ' IsModified set.
                If Not AttrObj.Save_Attribute_Table(TableRecord) Then
                    AttrObj.ROLLBACK_TRANS()
                    Exit Sub
                End If
            End With

            Dim DataCode_lastedit As String = ""
            ' Application.DoEvents in the loop lets clicks run mid-save, so Add and Delete are off
            ' to keep the rows from changing while they are enumerated.
            btnAdd.Enabled = False
            btnDelete.Enabled = False
            For Each r As DataRow In dsData.Tables("AttributeData").Rows
                With DataRecord
                    ' Each row is marked as existing or new by asking the database, because
                    ' AcceptChanges erased the grid's own row states.
                    .IsRecord = AttrObj.Exist_Attribute_Data(txtTableCode.Text, CV.String(r("DataCode")))
                    .TableCode = txtTableCode.Text
                    .DataCode = CV.String(r("DataCode"))
                    .DataDesc = CV.String(r("DataDesc"))
                    .Active = CV.Bit(r("Active"))

                    ' Ends as the code of the last row in table order, which is then passed to
                    ' Delete_Attribute_Data_Over.
                    DataCode_lastedit = .DataCode

                    AttrObj.Save_Attribute_Data(DataRecord)
                    Application.DoEvents()
                End With
            Next
            If Not AttrObj.Delete_Attribute_Data_Over(txtTableCode.Text, DataCode_lastedit) Then
                AttrObj.ROLLBACK_TRANS()
                Exit Sub
            End If

            AttrObj.COMMIT_TRANS()

            ' After a commit the form tracks the saved code, so a caller reading TableCode gets
            ' the code actually stored.
            _attribute_table_code = txtTableCode.Text.Trim
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Cleared before DialogResult, which under Mono closes the modal form (and runs FormClosing) at once.
            IsModified = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AttrObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including the early rollback exits, so the buttons never stay
            ' disabled.
            btnAdd.Enabled = True
            btnDelete.Enabled = True
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes the modal form, which runs FormClosing and its save prompt.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
