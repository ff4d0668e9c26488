Imports System.Windows.Forms

''' <summary>
''' Person selection for frmPersonWorkEntry (Lookup_Person): lists the persons of BranchCode
''' among the worked codes
''' (Worked_VCode, a comma list of CSQ-quoted codes) and hands back VCode and VName.
''' </summary>
Public Class frmSelectPerson

#Region "Variables"
    ''' <summary>
    ''' Inputs set by the caller before the dialog is shown.
    ''' </summary>
    Private _BranchCode As String = ""
    Private _Worked_VCode As String = ""
    ''' <summary>
    ''' Outputs kept in step with the list selection and read back through VCode and VName.
    ''' </summary>
    Private _VCode As String = ""
    Private _VName As String = ""
#End Region

#Region "Objects"
    Private PersonObj As New Person()
#End Region

#Region "DataSet"
    ''' <summary>
    ''' Replaced by a new DataSet on every Show_Person call.
    ''' </summary>
    Private dsPerson As DataSet
#End Region

#Region "Property"
    ''' <summary>
    ''' Set before the form is shown; Load reads them once.
    ''' </summary>
    Friend WriteOnly Property BranchCode() As String
        Set(ByVal value As String)
            _BranchCode = value
        End Set
    End Property

    Friend WriteOnly Property Worked_VCode() As String
        Set(ByVal value As String)
            _Worked_VCode = value
        End Set
    End Property

    ''' <summary>
    ''' Empty when nothing is selected, so the caller should read it only after an OK result.
    ''' </summary>
    Friend ReadOnly Property VCode() As String
        Get
            Return _VCode
        End Get
    End Property

    Friend ReadOnly Property VName() As String
        Get
            Return _VName
        End Get
    End Property
#End Region

    Private Sub frmSelectPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Call Show_Person()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Person()
        Dim lsvItem As ListViewItem
        Try
            ' The list is cleared before the query, so a failed query leaves it empty rather than
            ' stale.
            Me.lsvPerson.Items.Clear()
            dsPerson = New DataSet

            ' With no worked code the whole branch is listed.
            If _Worked_VCode.Trim = "" Then
                Call PersonObj.Select_Person(dsPerson, _BranchCode)
            Else
                Call PersonObj.Select_Person(dsPerson, _BranchCode, _Worked_VCode)
            End If

            ' Column order here fixes the subitem indexes: the code is the item text and the name
            ' is subitem 1, which lsvPerson_SelectedIndexChanged reads for VName.
            For Each dRow As DataRow In dsPerson.Tables("Person").Rows
                lsvItem = New ListViewItem
                With lsvItem
                    .Text = CV.String(dRow.Item("vcode"))
                    .SubItems.Add(CV.String(dRow.Item("name")))
                    .SubItems.Add(CV.String(dRow.Item("position")))
                    .SubItems.Add(CV.String(dRow.Item("salesno")))
                End With
                Me.lsvPerson.Items.Add(lsvItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Person", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty code means nothing is selected; the dialog stays open.
        If _VCode.Trim = "" Then
            Dim oMsg As String = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(oMsg), "VCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            Try
                ' DialogResult is set before Close, so ShowDialog returns OK to the caller.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "OK_Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Any earlier selection stays in VCode and VName, so the caller must check for the
            ' Cancel result.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lsvPerson_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPerson.DoubleClick
        Try
            ' A double-click goes through the OK button, so the empty-code check still applies.
            Me.OK_Button.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lsvPerson_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPerson.SelectedIndexChanged
        Try
            ' Deselecting clears both outputs, so OK then refuses with the invalid-data message.
            If Me.lsvPerson.SelectedItems.Count > 0 Then
                _VCode = CV.String(Me.lsvPerson.SelectedItems(0).Text)
                _VName = CV.String(Me.lsvPerson.SelectedItems(0).SubItems(1).Text)
            Else
                _VCode = ""
                _VName = ""
            End If
        Catch ex As Exception
            ' Any failure while reading the selection also clears both outputs.
            _VCode = ""
            _VName = ""
        End Try
    End Sub

End Class
