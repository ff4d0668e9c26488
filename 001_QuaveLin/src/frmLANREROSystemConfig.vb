''' <summary>
''' Lets a user view and edit a table of named configuration properties and a separate list of
''' database names, and writes each back through its own data object. Properties load into
''' dsSystemConfig with Value1 and Value2 decrypted for display, are edited in memory through the
''' Add, Edit and Remove buttons, and are encrypted again row by row inside one transaction when
''' Save is pressed. Is_Encrypted_Value is the single rule both directions use, so a value is
''' decrypted on load exactly when it would be encrypted on save. Grid clicks record the selected
''' Seq in _Seq, Edit copies that row into the text boxes and lblSeq, and Add either updates the row
''' whose Seq matches lblSeq or appends a new one. Database names live in dsDBName and are saved on
''' their own by Apply, which replaces the stored list.
''' </summary>
Public Class frmLANREROSystemConfig
    ''' <summary>
    ''' Cipher helper shared by load and save, so values encrypted on save decrypt with the same
    ''' instance on the next load.
    ''' </summary>
    Private S3DES As New SimpleTripleDES
    ''' <summary>
    ''' Reads and writes the property rows and owns the transaction that Save_SystemConfig_Property
    ''' commits or rolls back.
    ''' </summary>
    Private SysConfObj As New SysConf
    Private dsSystemConfig As New DataSet
    ''' <summary>
    ''' Seq of the grid row last clicked, or 0 when the grid is empty or the read failed;
    ''' btnEditProperty_Click reads it.
    ''' </summary>
    Private _Seq As Short = 0
    Private _Edit_Seq As Short = 0
    Private _PropertyName As String = ""

    Private CooperateObj As New Cooperate
    Private dsDBName As New DataSet

    Private _LoadedForm As Boolean = False

    Private Sub frmLANREROSystemConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Wait cursor covers both loads; properties load before database names, and each load
        ' reports its own failure without stopping the other.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Show_SystemConfig_Property()
        Show_DBName()
        _LoadedForm = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_SystemConfig_Property()
        Try
            dsSystemConfig = New DataSet
            SysConfObj.Select_SystemConfig(dsSystemConfig)

            Dim dt As DataTable = dsSystemConfig.Tables("SystemConfig")
            ' Seq becomes the primary key so Rows.Find can look up a row by the Seq shown in
            ' lblSeq or held in _Seq.
            dt.PrimaryKey = New DataColumn() {dt.Columns("Seq")}
            dt = Nothing

            ' decrypt data
            For Each DR As DataRow In dsSystemConfig.Tables("SystemConfig").Rows
                ' Value2 is captured before either column is decrypted, so both checks below
                ' compare the stored Value2 against the plain "NoEncrypt" marker.
                Dim xValue2 As String = CV.String(DR("Value2"))
                If Is_Encrypted_Value(CV.String(DR("PropertyName")), xValue2, CV.String(DR("Value1"))) Then
                    DR("Value1") = S3DES.DecryptData(CV.String(DR("Value1")))
                End If
                If Is_Encrypted_Value(CV.String(DR("PropertyName")), xValue2, xValue2) Then
                    DR("Value2") = S3DES.DecryptData(xValue2)
                End If
                ' DoEvents lets the window repaint while many rows are decrypted.
                Application.DoEvents()
            Next

            ' Binding the DefaultView means later row edits in the table show in the grid without
            ' rebinding.
            dgSystemConfig.DataSource = dsSystemConfig.Tables("SystemConfig").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConfig_Property", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Whether one value of a property is stored encrypted: the save step encrypts it and the load
    ''' decrypts it. xValue2 is the row's Value2 as held in the table.
    ''' </summary>
    Private Shared Function Is_Encrypted_Value(ByVal xPropertyName As String, ByVal xValue2 As String, ByVal xValue As String) As Boolean
        Select Case xPropertyName
            ' These properties are written exactly as held in the table, so none of their values
            ' are encrypted.
            Case "Use_FirstTrip_PWD", "Use_Exit_PWD", "Use_CountStock_PWD", "LastEndPeriod", "Use_Online_Tracking"
                Return False
        End Select
        ' The text "NoEncrypt" in Value2 marks a row whose Value1 and Value2 are both stored as
        ' plain text, and the marker itself is saved as Value2. Web addresses and blanks are
        ' never encrypted.
        Return xValue2 <> "NoEncrypt" AndAlso Not xValue.StartsWith("http") AndAlso xValue.Trim() <> ""
    End Function

    Private Function Save_SystemConfig_Property() As Boolean
        Save_SystemConfig_Property = False
        Try
            Dim SystemConf As New SysConf.SystemConf
            ' One SystemConf instance is refilled for every row; every row is written, not only
            ' changed ones, so the AcceptChanges calls during editing do not affect what gets
            ' saved.
            For Each DR As DataRow In dsSystemConfig.Tables("SystemConfig").Rows
                SystemConf.IsRecord = True
                SystemConf.Seq = CV.Integer(DR("Seq"))
                SystemConf.PropertyName = CV.String(DR("PropertyName"))

                SystemConf.Value1 = CV.String(DR("Value1"))
                SystemConf.Value2 = CV.String(DR("Value2"))

                SystemConf.Value3 = CV.String(DR("Value3"))

                ' encrypt data
                If Is_Encrypted_Value(SystemConf.PropertyName, SystemConf.Value2, SystemConf.Value1) Then
                    SystemConf.Value1 = S3DES.EncryptData(SystemConf.Value1)
                End If
                If Is_Encrypted_Value(SystemConf.PropertyName, SystemConf.Value2, SystemConf.Value2) Then
                    SystemConf.Value2 = S3DES.EncryptData(SystemConf.Value2)
                End If
                ' The first row whose save returns False rolls back the whole batch and ends the
                ' loop, so no later rows are written.
                Save_SystemConfig_Property = SysConfObj.Save_SystemConf(SystemConf)
                If Not Save_SystemConfig_Property Then
                    SysConfObj.ROLLBACK_TRANS()
                    Save_SystemConfig_Property = False
                    Exit Function
                End If
                Application.DoEvents()
            Next
            ' Commit runs once after every row has succeeded; with an empty table no rows are
            ' written and the commit still runs.
            SysConfObj.COMMIT_TRANS()
            Save_SystemConfig_Property = True
        Catch ex As Exception
            Save_SystemConfig_Property = False
            MessageBox.Show(ex.Message, "Save_SystemConfig_Property", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Any transaction still open here, for example after an exception thrown mid-loop, is
            ' rolled back and the result forced to False.
            If SysConfObj.Exist_Transaction Then
                SysConfObj.ROLLBACK_TRANS()
                Save_SystemConfig_Property = False
            End If
        End Try
    End Function

#Region "Property page"
    Private Sub btnAddProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProperty.Click
        Dim i As Integer
        Dim dr As DataRow
        If txtPropertyName.Text.Trim() = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "PropertyName", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Dim vSeq As Integer = CV.Integer(lblSeq.Text)


            With dsSystemConfig.Tables("SystemConfig")

                ' lblSeq holds either a Seq loaded by Edit, which makes this an update, or the
                ' next unused Seq, which makes it an insert.
                i = .Rows.IndexOf(.Rows.Find(lblSeq.Text))
                If i = -1 Then
                    dr = .NewRow()
                    dr("Seq") = vSeq
                    dr("PropertyName") = txtPropertyName.Text.Trim()

                    dr("Value1") = txtValue1.Text.Trim()
                    dr("Value2") = txtValue2.Text.Trim()


                    dr("Value3") = txtValue3.Text.Trim()

                    .Rows.Add(dr)
                Else
                    .Rows(i).BeginEdit()
                    .Rows(i)("Seq") = vSeq
                    .Rows(i)("PropertyName") = txtPropertyName.Text.Trim()

                    .Rows(i)("Value1") = txtValue1.Text.Trim()
                    .Rows(i)("Value2") = txtValue2.Text.Trim()

                    .Rows(i)("Value3") = txtValue3.Text.Trim()
                    .Rows(i).EndEdit()
                End If
                ' AcceptChanges marks every row unchanged in memory; the table is only written by
                ' Save.
                .AcceptChanges()
            End With

            txtPropertyName.Text = ""
            txtValue1.Text = ""
            txtValue2.Text = ""
            txtValue3.Text = ""
            chkNoEncrypt.Checked = False
            _Edit_Seq = 0

            ' The next Seq follows the highest one in use. For example, with Seq values 1 to 5 the
            ' label becomes 6.
            lblSeq.Text = CV.Integer(dsSystemConfig.Tables("SystemConfig").Compute("MAX(Seq)", "")) + 1

            txtPropertyName.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEditProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditProperty.Click
        Try
            With dsSystemConfig.Tables("SystemConfig")
                ' Uses the Seq saved by the last grid click, not lblSeq, so a row must be clicked
                ' in the grid first.
                Dim i As Integer = .Rows.IndexOf(.Rows.Find(_Seq))
                If i = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Property data not found."), "Property", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' Putting this row's Seq in lblSeq makes the next Add update this row rather than
                ' append a new one.
                lblSeq.Text = _Seq.ToString("##0")

                txtPropertyName.Text = CV.String(.Rows(i)("PropertyName"))

                txtValue1.Text = CV.String(.Rows(i)("Value1"))
                txtValue2.Text = CV.String(.Rows(i)("Value2"))


                txtValue3.Text = CV.String(.Rows(i)("Value3"))

                ' Setting Checked raises chkNoEncrypt_CheckedChanged, which disables txtValue2 for
                ' marked rows and enables it again for the others.
                If txtValue2.Text = "NoEncrypt" Then
                    chkNoEncrypt.Checked = True
                Else
                    chkNoEncrypt.Checked = False
                End If
                _Edit_Seq = _Seq
            End With
            txtPropertyName.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemoveProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveProperty.Click
        Try

            With dsSystemConfig.Tables("SystemConfig")
                ' Removes the row named by lblSeq, which is the row last loaded by Edit; with no
                ' row loaded, the label holds an unused Seq and the not-found message is shown.
                Dim i As Integer = .Rows.IndexOf(.Rows.Find(lblSeq.Text))
                If i = -1 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Property data not found."), "Property", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                .Rows.RemoveAt(i)
                .AcceptChanges()
            End With

            ' re-order seq 
            Dim vSeq As Short = 0
            ' Seq values are renumbered 1..n in row order to close the gap. For example, rows
            ' 1,2,3,4 with row 2 removed become 1,2,3; lblSeq is not updated here.
            For Each DR As DataRow In dsSystemConfig.Tables("SystemConfig").Rows
                vSeq += 1
                DR("Seq") = vSeq
            Next

            txtPropertyName.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemoveProperty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The Enabled check stops the handler when the button is disabled, for example when
        ' PerformClick is called on it.
        If btnSave.Enabled = False Then Exit Sub
        Try

            If Save_SystemConfig_Property() Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The system configuration has been successfully changed."), "SaveResult", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The form closes only after a successful save; on failure it stays open with the
                ' edits kept in memory.
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If btnCancel.Enabled = False Then Exit Sub
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgSystemConfig_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSystemConfig.CellContentClick

    End Sub

    Private Sub dgSystemConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSystemConfig.Click
        Try
            With dgSystemConfig
                If .RowCount > 0 Then
                    ' ColSeq is read from the current row and narrowed to Short to match _Seq; any
                    ' failure resets _Seq to 0 so Edit reports the row as not found.
                    _Seq = CShort(.Item("ColSeq", .CurrentRow.Index).Value)
                Else
                    _Seq = 0
                End If
            End With
        Catch ex As Exception
            _Seq = 0
        End Try
    End Sub

    Private Sub dgSystemConfig_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSystemConfig.DoubleClick
        Try
            With dgSystemConfig
                If .RowCount > 0 Then
                    _Seq = CShort(.Item("ColSeq", .CurrentRow.Index).Value)
                Else
                    _Seq = 0
                End If
            End With
            ' A double click selects the row and then loads it for editing in one step.
            btnEditProperty.PerformClick()
        Catch ex As Exception
            _Seq = 0
        End Try
    End Sub

    Private Sub btnAddDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDB.Click
        If txtDBName.Text.Trim() = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "DBName", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            ' The name is matched exactly against the names already listed; a duplicate is ignored
            ' without a message, but the text box is still cleared.
            If dsDBName.Tables("SP_DBName").Select("DBName = " & CSQ(txtDBName.Text.Trim())).Length = 0 Then
                Dim DR As DataRow = dsDBName.Tables("SP_DBName").NewRow
                ' DBNo is only set to 0 here because Save_SP_DBName numbers the rows again when
                ' the list is applied.
                DR("DBNo") = 0
                DR("DBName") = txtDBName.Text.Trim()
                dsDBName.Tables("SP_DBName").Rows.Add(DR)
            End If

            txtDBName.Text = ""
            txtDBName.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddDB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnRemoveDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDB.Click
        If dgDBName.RowCount = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "DBName", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try

            ' The array has one slot per grid row, and only the checked rows fill their slot; the
            ' unchecked slots stay Nothing and the <> "" test below skips them.
            Dim Col_Code(dgDBName.RowCount - 1) As String
            Dim col As String
            For i As Integer = 0 To dgDBName.RowCount - 1

                If CBool(dgDBName.Item("ColChecked", i).Value) Then
                    col = dgDBName.Item("ColDBName", i).Value.ToString
                    Col_Code(i) = col
                End If
                Application.DoEvents()
            Next

            For Each Col_Str As String In Col_Code
                If CV.String(Col_Str) <> "" Then
                    Dim chkDR() As DataRow = dsDBName.Tables("SP_DBName").Select("DBName = " & CSQ(Col_Str))
                    ' Every row with the checked name is removed, not only the one that was
                    ' clicked.
                    For Each chkD As DataRow In chkDR
                        With dsDBName.Tables("SP_DBName")
                            .Rows.Remove(chkD)
                            .AcceptChanges()
                        End With
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemoveProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgDBName_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDBName.CellClick
        Try
            ' Any click in a row flips the value in column 0 of that row; a click that has no cell
            ' to flip, such as one on a header, fails and is ignored.
            Dim flag As Boolean = CBool(dgDBName.Item(0, e.RowIndex).Value)
            dgDBName.Item(0, e.RowIndex).Value = Not flag
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgDBName_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDBName.CellContentClick

    End Sub
#End Region

    Private Sub Show_DBName()
        Try
            ' A new DataSet is created for each load, so btnAddDB and btnRemoveDB always act on
            ' the table bound to dgDBName.
            dsDBName = New DataSet
            CooperateObj.Select_SP_DBName(dsDBName)
            dgDBName.DataSource = dsDBName.Tables("SP_DBName").DefaultView
            txtDBName.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DBName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function Save_SP_DBName() As Boolean
        Save_SP_DBName = False
        Try
            ' The stored list is cleared first and then written again in grid row order, numbered
            ' from 1. For example, three rows are saved as 1, 2 and 3 whatever DBNo they showed.
            CooperateObj.Delete_DBName()
            Dim I As Integer = 1
            For Each DR As DataRow In dsDBName.Tables("SP_DBName").Rows
                CooperateObj.Save_DBName(I, CV.String(DR("DBName")))
                I += 1
                Application.DoEvents()
            Next
            Save_SP_DBName = True
        Catch ex As Exception
            ' An exception partway through returns False and shows the message; the calls already
            ' made before it are not undone here.
            Save_SP_DBName = False
            MessageBox.Show(ex.Message, "Save_SP_DB_Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub btnApplyDBName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyDBName.Click
        Try
            ' Database names are saved separately from the properties and the form stays open
            ' afterwards.
            If Save_SP_DBName() Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The data have been successfully updated."), "SaveResult", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApplyDBName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' The properties Save button is hidden on the tab at index 1, so it is only offered on
            ' the other tabs.
            If TabControl1.SelectedIndex = 1 Then
                btnSave.Visible = False
            Else
                btnSave.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkNoEncrypt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoEncrypt.CheckedChanged
        If chkNoEncrypt.Checked Then
            ' Checking the box writes the marker into Value2 and locks the box, so both values of
            ' the row are stored as plain text on save.
            txtValue2.Text = "NoEncrypt"
            txtValue2.Enabled = False
        Else
            ' Unchecking unlocks the box but leaves "NoEncrypt" in it, so the row stays
            ' unencrypted until the text is changed.
            txtValue2.Enabled = True

        End If
    End Sub

End Class
