''' <summary>
''' Lets a user maintain the ordered list of numeric ranges stored under the fixed range code. It
''' edits them in an in-memory DataSet bound to a grid and writes them back in one transaction. On
''' load the form reads the name, the running sequence and the rows through the Range object, and
''' keys the table on RangeSeq so rows can be looked up by sequence. It also enables the add, edit
''' and delete buttons from the group's permission for the task read from the form title. Grid
''' clicks record the chosen sequence, which btnEdit_Click copies into the input fields and
''' btnDeleteRange_Click removes; btnAddRange_Click then either appends a new row or updates the
''' chosen one after checking it against its neighbours. Every change stays in the DataSet until
''' Save_RangeSet deletes the stored set and reinserts each row, and the IsModified flag shared by
''' these handlers drives the save prompt on closing.
''' </summary>
Public Class frmMaintainRange
    ''' <summary>
    ''' Cleared by Save_RangeSet after a successful save and exposed through NewSet.
    ''' </summary>
    Private _newset As Boolean
    Private _newrow As Boolean
    ''' <summary>
    ''' Needs to be set before the form loads, because Load passes it to Get_GroupPermission through
    ''' Set_Permission.
    ''' </summary>
    Private _GroupID As String
    ''' <summary>
    ''' Set_Permission overwrites this with the task id parsed from the form title before the
    ''' permission lookup, so a value set through TaskID is replaced during Load.
    ''' </summary>
    Private _TaskID As String

    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Loaded in Set_Permission; New_RangeSet, Save_RangeSet and Delete_RangeSet test it again on
    ''' each call.
    ''' </summary>
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord

    Private RangeObj As New Range
    ''' <summary>
    ''' Working copy of the range rows. Show_RangeSet replaces it with a fresh DataSet on each load,
    ''' and every add, edit and delete changes only this copy until Save_RangeSet runs.
    ''' </summary>
    Private dsRange As New DataSet

    ''' <summary>
    ''' Range code this form loads and saves. Save_RangeSet uses it rather than the text box, while
    ''' Delete_RangeSet passes the text box value.
    ''' </summary>
    Const _RangeCode As String = "RPT1"

    'for Delete/Edit
    Private _Selected_Seq As Short = 0
    ''' <summary>
    ''' Sequence offered for the next new row. Show_RangeSet seeds it from Get_MaxSeq, and
    ''' btnAddRange_Click adds one after each appended row.
    ''' </summary>
    Private _Seq_Running As Short = 0

    ''' <summary>
    ''' Set by keystrokes and by adds, cleared at the end of Load and after a successful save;
    ''' FormClosing only prompts while it is True.
    ''' </summary>
    Private IsModified As Boolean


    Public Property NewSet() As Boolean
        Get
            Return _newset
        End Get
        Set(ByVal Value As Boolean)
            _newset = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only: the value is read only by Set_Permission during Load.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            Me._GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            Me._TaskID = Value
        End Set
    End Property


    ''' <summary>
    ''' Applies when the exit prompt is enabled and there are unsaved changes. Cancel keeps the form
    ''' open. Yes saves, and keeps the form open if IsModified is still set afterwards. No closes
    ''' without saving.
    ''' </summary>
    Private Sub frmMaintainRange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved And IsModified Then
            Dim response As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Select Case response
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    Call Save_RangeSet()
                    ' Save_RangeSet clears IsModified only on success, so a refused, invalid or
                    ' failed save keeps the form open.
                    If Me.IsModified Then
                        e.Cancel = True
                    End If
                Case Windows.Forms.DialogResult.No
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Any key other than Enter or Escape marks the form as changed; Asc of the typed character is
    ''' compared with the key codes 13 and 27.
    ''' </summary>
    Private Sub frmMaintainRange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case Keys.Enter
                Case Keys.Escape
                Case Else
                    Me.IsModified = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The screen is cleared and translated before data is loaded, and IsModified is reset last so
    ''' the loading steps are not counted as an unsaved change.
    ''' </summary>
    Private Sub frmMaintainRang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Clear_Screen()

        Call LanguageRM.Set_Language(Me)

        txtRangeCode.Text = _RangeCode
        Call Show_RangeSet()


        Call Set_Permission()
        Me.IsModified = False
    End Sub


    ''' <summary>
    ''' The first With block is overwritten by the second, which takes its values from the form
    ''' title split on '.'. For a title of "0215.Range", TaskID becomes "0215" and MainMenu "0". The
    ''' parsed id replaces _TaskID, so the opening log entry and the permission lookup both use the
    ''' title's id.
    ''' </summary>
    Private Sub Set_Permission()
        With CurrentTask
            .MainMenu = "02"
            .TaskID = _TaskID
            .ScreenName = "Range"
            .ChangeData = ""
        End With

        Dim strTemp() As String = Me.Text.Split(".")
        With CurrentTask
            ' Throws if the title has nothing before the first '.', because Substring(0, 1) needs
            ' at least one character.
            .MainMenu = strTemp(0).Substring(0, 1)
            .TaskID = strTemp(0)
            Me._TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)


        ' Each button follows exactly one permission flag. Because btnAddRange also applies edits,
        ' a user without Created can neither add rows nor apply edits, even with Modified.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        With rGroupPermission
            If .Created = RecordPermission.Allow Then
                btnAddRange.Enabled = True
            Else
                btnAddRange.Enabled = False
            End If

            If .Modified = RecordPermission.Allow Then
                btnEdit.Enabled = True
            Else
                btnEdit.Enabled = False
            End If

            If .Deleted = RecordPermission.Allow Then
                btnDeleteRange.Enabled = True
            Else
                btnDeleteRange.Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Unbinding the grid leaves dsRange untouched; Show_RangeSet binds it again.
    ''' </summary>
    Private Sub Clear_Screen()
        ClearDataInForm(Me, "lb*")
        dgRange.DataSource = Nothing
        txtRangeCode.Focus()
    End Sub

    ''' <summary>
    ''' Declared without a return type and never assigns a result, so callers use it only for its
    ''' effects. Any exception is shown in a message box and the method returns.
    ''' </summary>
    Private Function Show_RangeSet()
        Try
            txtRangeName.Text = RangeObj.Get_RangeName(_RangeCode)

            _Seq_Running = RangeObj.Get_MaxSeq(_RangeCode)
            ' Format "##0" always prints at least one digit, so a running value of 0 shows as 0
            ' and 12 as 12.
            lblSeq.Text = _Seq_Running.ToString("##0")
            dsRange = New DataSet
            RangeObj.Select_Range(dsRange, _RangeCode)

            ' RangeSeq becomes the primary key because every Rows.Find in this form looks rows up
            ' by sequence; without a key Find throws MissingPrimaryKeyException.
            Dim key(0) As DataColumn
            key(0) = dsRange.Tables("Range").Columns("RangeSeq")
            dsRange.Tables("Range").PrimaryKey = key


            ' Binding the DefaultView lets rows added, edited or removed in the table appear in
            ' the grid without rebinding.
            dgRange.DataSource = dsRange.Tables("Range").DefaultView


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_RangeSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds a new row when lblSeq names no existing sequence, and otherwise applies the fields to
    ''' that row, which is the edit mode prepared by btnEdit_Click. Nothing is written to the
    ''' database here; rows only change in dsRange.
    ''' </summary>
    Private Sub btnAddRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRange.Click
        'check Range Empty
        If txtRangeName.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRangeName.Focus()
            Exit Sub
        End If

        If txtRangeStart.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRangeStart.Focus()
            Exit Sub
        End If

        If txtRangeEnd.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRangeEnd.Focus()
            Exit Sub
        End If

        ' CV.Double converts the text before comparing. An equal start and end passes this test,
        ' so 5 to 5 gets through to the neighbour checks.
        If CV.Double(txtRangeStart.Text) > CV.Double(txtRangeEnd.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRangeEnd.Focus()
            Exit Sub
        End If

        ' The neighbour bounds are Integers, so the RangeStart and RangeEnd values read into them
        ' are converted to whole numbers before the comparisons below.
        Dim LowerRangeSeq, HighRangeSeq As Short
        Dim LowerRangeStart, LowerRangeEnd, HighRangeStart, HighRangeEnd As Integer
        Try
            Try
                ' Neighbours are read from dsRange at seq-1 and seq+1. If no row is found, that
                ' neighbour's start and end stay 0.
                Dim drLower As DataRow = dsRange.Tables("Range").Rows.Find(CInt(lblSeq.Text.Trim) - 1)
                If drLower IsNot Nothing Then
                    LowerRangeSeq = drLower("RangeSeq")
                    LowerRangeStart = drLower("RangeStart")
                    LowerRangeEnd = drLower("RangeEnd")
                End If

                Dim drHigh As DataRow = dsRange.Tables("Range").Rows.Find(CInt(lblSeq.Text.Trim) + 1)
                If drHigh IsNot Nothing Then
                    HighRangeSeq = drHigh("RangeSeq")
                    HighRangeStart = drHigh("RangeStart")
                    HighRangeEnd = drHigh("RangeEnd")
                End If

                ' With no row at seq+1, only the lower neighbour limits the entry: start must
                ' exceed its start and end, and end must exceed its end. Example: with a lower row
                ' of 1 to 10, input 11 to 20 passes and input 8 to 20 is refused at the second
                ' test. With no lower row either, all bounds are 0 and any positive start and end
                ' pass.
                If HighRangeStart = 0 And HighRangeEnd = 0 Then
                    If CV.Double(txtRangeStart.Text.Trim) <= LowerRangeStart Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeStart.Focus()
                        txtRangeStart.SelectAll()
                        Exit Sub
                    ElseIf CV.Double(txtRangeStart.Text.Trim) <= LowerRangeEnd Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeStart.Focus()
                        txtRangeStart.SelectAll()
                        Exit Sub
                    ElseIf CV.Double(txtRangeEnd.Text.Trim) <= LowerRangeEnd Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeEnd.Focus()
                        txtRangeEnd.SelectAll()
                        Exit Sub
                    End If
                Else

                    ' With a higher neighbour, the entry must fit strictly between the two rows,
                    ' above the lower end and below the higher start. Example: with lower 1 to 10
                    ' and higher 21 to 30, input 11 to 20 passes and 11 to 21 is refused by the
                    ' third test. A missing lower row leaves its bounds at 0.
                    If CV.Double(txtRangeStart.Text.Trim) <= LowerRangeStart Or CV.Double(txtRangeStart.Text.Trim) >= HighRangeStart Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Range Start is incorrect..."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeStart.Focus()
                        txtRangeStart.SelectAll()
                        Exit Sub
                    ElseIf CV.Double(txtRangeStart.Text.Trim) <= LowerRangeEnd Or CV.Double(txtRangeStart.Text.Trim) >= HighRangeStart Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeStart.Focus()
                        txtRangeStart.SelectAll()
                        Exit Sub
                    ElseIf CV.Double(txtRangeEnd.Text.Trim) <= LowerRangeEnd Or CV.Double(txtRangeEnd.Text.Trim) >= HighRangeStart Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeEnd.Focus()
                        txtRangeEnd.SelectAll()
                        Exit Sub
                    ElseIf CV.Double(txtRangeEnd.Text.Trim) <= LowerRangeEnd Or CV.Double(txtRangeEnd.Text.Trim) >= HighRangeEnd Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "Incorrect range", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtRangeEnd.Focus()
                        txtRangeEnd.SelectAll()
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                ' Errors while reading neighbours are only displayed; the method goes on to the
                ' checks below instead of returning.
                MsgBox(ex.Message)
            End Try


            ' After the loop, iRangeStart and iRangeEnd hold the values of the last row in table
            ' order, or 0 when the table is empty. The new-row checks compare against that last
            ' row only.
            Dim iRangeStart, iRangeEnd As Double
            Dim i As Integer = 0
            For i = 0 To dsRange.Tables("Range").Rows.Count - 1
                iRangeStart = dsRange.Tables("Range").Rows(i).Item("RangeStart")
                iRangeEnd = dsRange.Tables("Range").Rows(i).Item("RangeEnd")
            Next


            'check selected running and database running 
            With dsRange.Tables("Range")
                ' Find gets the text of lblSeq. When no row has that sequence it returns Nothing,
                ' IndexOf gives -1, and the entry is treated as new.
                Dim iIndex As Short = .Rows.IndexOf(.Rows.Find(lblSeq.Text.Trim))
                'GET ID INDEX
                If iIndex = -1 Then
                    ' A new row must lie above the last row, with both start and end greater than
                    ' that row's start and end. Example: with a last row of 10 to 20, input 21 to
                    ' 30 is added and input 15 to 30 is refused by the second test.
                    If CV.Double(txtRangeStart.Text.Trim) <= iRangeStart Or _
                       CV.Double(txtRangeEnd.Text.Trim) <= iRangeStart Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "RangeStart", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtRangeStart.Focus()
                        txtRangeStart.SelectAll()
                        Exit Sub
                    ElseIf CV.Double(txtRangeStart.Text.Trim) <= iRangeEnd Or _
                        CV.Double(txtRangeEnd.Text.Trim) <= iRangeEnd Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtRangeEnd.Focus()
                        txtRangeEnd.SelectAll()
                        Exit Sub
                    Else
                        'NEW
                        Dim myRow As DataRow = .NewRow

                        ' The row is filled before the same checks run again. It joins the table
                        ' only in the final Else, so a refused entry leaves the table unchanged.
                        myRow("RangeCode") = txtRangeCode.Text.Trim
                        ' RangeSeq takes the displayed sequence, which is also the key later used
                        ' by Find.
                        myRow("RangeSeq") = CV.Double(lblSeq.Text.Trim)
                        myRow("RangeStart") = CV.Double(txtRangeStart.Text.Trim)
                        myRow("RangeEnd") = CV.Double(txtRangeEnd.Text.Trim)
                        myRow("RangeName") = txtRangeName.Text.Trim

                        If CV.Double(txtRangeStart.Text.Trim) <= iRangeStart Or _
                           CV.Double(txtRangeEnd.Text.Trim) <= iRangeStart Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtRangeStart.Focus()
                            txtRangeStart.SelectAll()
                            Exit Sub
                        ElseIf CV.Double(txtRangeStart.Text.Trim) <= iRangeEnd Or _
                            CV.Double(txtRangeEnd.Text.Trim) <= iRangeEnd Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtRangeEnd.Focus()
                            txtRangeEnd.SelectAll()
                            Exit Sub
                        Else
                            .Rows.Add(myRow)
                            ' Advancing the running sequence here is what makes lblSeq show the
                            ' next number after this add.
                            _Seq_Running += 1
                        End If
                    End If
                Else ' case edit
                    ' Edit checks compare with the rows before and after the edited one by table
                    ' position, not by sequence, and the first or last row skips the missing side.
                    ' The new start and end must stay below the next row's start and above the
                    ' previous row's end. Example: with rows 1-10, 11-20 and 21-30, editing the
                    ' middle row to 12-22 is refused by the fourth test, since 22 >= 21.
                    If iIndex + 1 < .Rows.Count Then
                        If CV.Double(txtRangeStart.Text.Trim) >= .Rows(iIndex + 1).Item("RangeStart") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "RangeStart", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf CV.Double(txtRangeStart.Text.Trim) >= .Rows(iIndex + 1).Item("RangeEnd") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "RangeStart", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf CV.Double(txtRangeEnd.Text.Trim) >= .Rows(iIndex + 1).Item("RangeEnd") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf CV.Double(txtRangeEnd.Text.Trim) >= .Rows(iIndex + 1).Item("RangeStart") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If

                    If (iIndex - 1) <> -1 Then
                        If CV.Double(txtRangeStart.Text.Trim) <= .Rows(iIndex - 1).Item("RangeStart") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "RangeStart", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf CV.Double(txtRangeStart.Text.Trim) <= .Rows(iIndex - 1).Item("RangeEnd") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, start data."), "RangeStart", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf CV.Double(txtRangeEnd.Text.Trim) <= .Rows(iIndex - 1).Item("RangeEnd") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf CV.Double(txtRangeEnd.Text.Trim) <= .Rows(iIndex - 1).Item("RangeStart") Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid range, end data."), "RangeEnd", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If

                    ' BeginEdit and EndEdit group the two assignments into one row edit. Only
                    ' start and end change here; the sequence and name keep their values.
                    .Rows(iIndex).BeginEdit()

                    .Rows(iIndex).Item("RangeStart") = CV.Double(txtRangeStart.Text.Trim)
                    .Rows(iIndex).Item("RangeEnd") = CV.Double(txtRangeEnd.Text.Trim)

                    .Rows(iIndex).EndEdit()
                End If

                ' After each add or edit, every row is marked unchanged. Save_RangeSet later reads
                ' all rows regardless of their row state.
                .AcceptChanges() 'must

            End With

            ' After an edit this also sets lblSeq back to the running sequence, so the next add
            ' appends again.
            lblSeq.Text = _Seq_Running.ToString("##0") 'Next running
            txtRangeStart.Text = ""
            txtRangeEnd.Text = ""
            txtRangeStart.Focus() 'cursor
            Me.IsModified = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddRange", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row chosen in the grid into the inputs. Putting its sequence in lblSeq is what
    ''' makes the next btnAddRange_Click update that row instead of appending.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim iIndex As Short
        Try
            With dsRange.Tables("Range")
                'GET ID INDEX
                iIndex = .Rows.IndexOf(.Rows.Find(_Selected_Seq))
                If iIndex = -1 Then
                    Dim msg As String = LanguageRM.Get_Language("Data not found.")
                    MessageAlert.Show_NoHeader(msg, "RangeSeq", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    lblSeq.Text = CV.Integer(.Rows(iIndex).Item("RangeSeq")).ToString("##0")
                    txtRangeStart.Text = CType(.Rows(iIndex).Item("RangeStart"), String)
                    txtRangeEnd.Text = CType(.Rows(iIndex).Item("RangeEnd"), String)
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected row from dsRange only; the stored set changes when Save_RangeSet runs.
    ''' </summary>
    Private Sub btnDeleteRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRange.Click
        Dim iIndex As Short
        Try
            With dsRange.Tables("Range")
                iIndex = .Rows.IndexOf(.Rows.Find(_Selected_Seq))
                If iIndex = -1 Then
                    Dim msg As String = LanguageRM.Get_Language("Data not found.")
                    MessageAlert.Show_NoHeader(msg, "RangeSeq", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    .Rows.RemoveAt(iIndex)
                End If
                .AcceptChanges()
            End With


            'running rebuild ID
            Dim runSeq As Short = 0
            For Each myRow As DataRow In dsRange.Tables("Range").Rows
                runSeq += 1
                myRow("RangeSeq") = runSeq
            Next

            runSeq += 1
            lblSeq.Text = runSeq.ToString("##0")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnDelete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after a Created check. It only clears the screen and unbinds the grid; the rows
    ''' stay in dsRange.
    ''' </summary>
    Public Sub New_RangeSet()
        If rGroupPermission.Created <> RecordPermission.Allow Then
            Call Show_MSG_Permission()
            Exit Sub
        End If

        Call Clear_Screen()
    End Sub

    ''' <summary>
    ''' Replaces the whole stored set for the fixed range code. Inside one transaction it deletes
    ''' the stored rows, then inserts each DataSet row with sequences renumbered from 1 in table
    ''' order. Returns False on a failed permission check, an empty code or name, or any exception,
    ''' and True after the commit.
    ''' </summary>
    Public Function Save_RangeSet() As Boolean
        With rGroupPermission
            ' Saving is allowed when either Created or Modified is granted; this and the other
            ' early exits return the default False.
            If (.Created <> RecordPermission.Allow AndAlso .Modified <> RecordPermission.Allow) Then
                Call Show_MSG_Permission()
                Exit Function
            End If

            Dim myResult As Boolean = True

            'check empty field
            Dim msg As String
            If txtRangeCode.Text.Trim = "" Then
                msg = "Invalid range."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtRangeCode.Focus()
                Exit Function
            End If

            If txtRangeName.Text.Trim = "" Then
                msg = "Invalid range."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtRangeName.Focus()
                Exit Function
            End If


            RangeObj.BEGIN_TRANS()
            Try

                RangeObj.Delete_RangeSet(_RangeCode)
                ' One record is reused for every row, and each of its fields is set again before
                ' each Save_RangeSet call.
                Dim myRange As New Range.RangeRecord
                Dim seq As Integer = 1
                For Each drSet As DataRow In dsRange.Tables("Range").Rows


                    myRange.RangeCode = _RangeCode
                    ' The stored sequence comes from this counter, not from the row's RangeSeq, so
                    ' the stored numbers always run 1, 2, 3 in table order.
                    myRange.RangeSeq = seq
                    myRange.RangeStart = CV.Double(drSet("RangeStart"))
                    myRange.RangeEnd = CV.Double(drSet("RangeEnd"))
                    myRange.RangeName = CV.String(drSet("RangeName"))

                    RangeObj.Save_RangeSet(myRange)
                    seq += 1
                Next

                RangeObj.COMMIT_TRANS()
                ' Add is re-enabled here from the Created flag alone.
                btnAddRange.Enabled = (.Created = RecordPermission.Allow)
                _newset = False
                msg = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                IsModified = False

            Catch ex As Exception
                ' An exception from the delete, an insert or the commit rolls back the transaction
                ' and leaves IsModified set, so FormClosing keeps the form open.
                RangeObj.ROLLBACK_TRANS()
                myResult = False
                msg = "Could not save range set"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg) & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

            Save_RangeSet = myResult
        End With
    End Function

    ''' <summary>
    ''' After a Yes/No confirmation that appends the range name, deletes every stored row for the
    ''' code in the text box. On success the form reloads from the database. Returns False on No,
    ''' missing permission, or a delete that reports failure or throws.
    ''' </summary>
    Public Function Delete_RangeSet() As Boolean
        With rGroupPermission
            If .Deleted <> RecordPermission.Allow Then
                Call Show_MSG_Permission()
                Exit Function
            End If

            Dim myResult As Boolean = True

            'begin delete
            Dim msg As String = "Do you want to delete the data?"
            Dim response As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & txtRangeName.Text, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If response = Windows.Forms.DialogResult.No Then
                Delete_RangeSet = False
                Exit Function
            End If

            Try
                ' On success the code is reset and Show_RangeSet reloads, so the grid and running
                ' sequence match what is stored.
                If RangeObj.Delete_RangeSet(txtRangeCode.Text) Then
                    msg = "The range has been deleted successfully."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    txtRangeCode.Text = _RangeCode
                    Call Show_RangeSet()
                Else
                    myResult = False
                End If

            Catch ex As Exception
                myResult = False
                msg = "Could not delete range set"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg) & vbCrLf & ex.Message, "Delete_RangeSet", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

            Delete_RangeSet = myResult
        End With
    End Function

    Public Sub Lookup_RangeSet()
    End Sub

    ''' <summary>
    ''' Stores the sequence of the current grid row for btnEdit_Click and btnDeleteRange_Click. The
    ''' cell value passes through CV.String and is converted to Short on assignment. An empty grid
    ''' or any error resets it to 0.
    ''' </summary>
    Private Sub dgRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgRange.Click
        Try
            If dgRange.RowCount > 0 Then
                _Selected_Seq = CV.String(dgRange.Item("ColRangeSeq", dgRange.CurrentRow.Index).Value)
            Else
                _Selected_Seq = 0
            End If
        Catch ex As Exception
            _Selected_Seq = 0
        End Try
    End Sub

    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so a double-click does
    ''' nothing while btnEdit is disabled for lack of Modify permission.
    ''' </summary>
    Private Sub dgRange_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgRange.DoubleClick
        Try
            btnEdit.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

End Class
