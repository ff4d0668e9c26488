''' <summary>
''' Lets the user pick a trip group from a grid and hands back its code and name. On Load it sets
''' the language, then ShowGroupData fills the shared dsData through TripGroupObj and binds the
''' TripGroup table. The query is limited to a branch, filtered by a sales number, or unfiltered.
''' The search button filters the first table of dsData through a DataView by code or name. OK, a
''' grid double-click or the Enter key copies the selected row into GroupCode and GroupName and
''' closes with OK; Escape or Cancel closes with Cancel.
''' </summary>
Public Class frmLookupTripGroup
    Public TripGroupObj As New TripGroup
    ''' <summary>
    ''' Filled once on Load by ShowGroupData and filtered by btnSearch_Click, so each search starts
    ''' again from all loaded rows.
    ''' </summary>
    Dim dsData As New DataSet
    Private _groupcode As String
    Public Property GroupCode() As String
        Get
            Return _groupcode
        End Get
        Set(ByVal Value As String)
            _groupcode = Value
        End Set
    End Property
    Private _groupname As String
    ''' <summary>
    ''' The chosen group's name, read with GroupCode after an OK result.
    ''' </summary>
    Friend ReadOnly Property GroupName() As String
        Get
            Return _groupname
        End Get
    End Property
    Private _branchcode As String = ""
    ''' <summary>
    ''' Limits the list to the trip groups of this branch.
    ''' </summary>
    Friend WriteOnly Property BranchCode() As String
        Set(ByVal value As String)
            _branchcode = value
        End Set
    End Property
    Private _filter_salesno As String = ""
    ''' <summary>
    ''' Used only when no branch code is set; a non-empty value restricts the lookup to this sales
    ''' number.
    ''' </summary>
    Friend WriteOnly Property Filter_SalesNo() As String
        Set(ByVal value As String)
            _filter_salesno = value
        End Set
    End Property

    Private Sub ShowGroupData()
        Try

            ' A branch code takes priority over the sales-number filter, and with both empty the
            ' unfiltered lookup runs.
            If _branchcode <> "" Then
                dsData.Tables.Add(Me.TripGroupObj.Select_TripGroupLookup(CSQ(_branchcode)))
            ElseIf _filter_salesno = "" Then
                Me.TripGroupObj.Lookup_TripGroup(dsData)
            Else
                Me.TripGroupObj.Lookup_TripGroup(dsData, Me._filter_salesno)
            End If

            ' The grid is bound by table name, so only a table named TripGroup in dsData is shown.
            Me.GroupGrid.DataSource = dsData.Tables("TripGroup")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowGroupData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmLookupTripGroup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Key code 13 is Enter and 27 is Escape, mapped to OK and Cancel.
        If Asc(e.KeyChar) = 13 Then
            Me.btnOK_Click(Me, System.EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = 27 Then
            Me.btnCancel_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub frmLookupTripGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Me.ShowGroupData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, GroupGrid.DoubleClick
        If Me.GroupGrid.Rows.Count > 0 Then
            ' Cells are read by column name from the first selected row, so the grid columns must
            ' keep the names ColGroupCode and ColGroupName.
            _groupcode = Me.GroupGrid.SelectedRows(0).Cells("ColGroupCode").Value
            _groupname = CV.String(Me.GroupGrid.SelectedRows(0).Cells("ColGroupName").Value)
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub GroupGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GroupGrid.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled stops the grid from moving its current row down, so the
            ' chosen row stays selected.
            e.Handled = True
        End If
    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        'Search Group
        Try
            Dim strFilter As String = ""
            Dim dv As DataView = New DataView(Me.dsData.Tables(0))
            Dim keyword As String = EscapeFilterValue(Me.txtGroupCode.Text)
            ' Matches the keyword anywhere in the code or the name, so an empty box lets every row
            ' with a code or name through.
            strFilter = " GroupCode LIKE '%" & keyword & "%'"
            strFilter = strFilter & " OR GroupName LIKE '%" & keyword & "%'"
            dv.RowFilter = strFilter
            Me.GroupGrid.DataSource = dv
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Search")
        End Try
    End Sub

    ''' <summary>
    ''' Escapes text for a LIKE literal in a RowFilter: a quote is doubled, and [, ], * and % are
    ''' wrapped in brackets so they match literally. For example, 50%'A becomes 50[%]''A.
    ''' </summary>
    Private Function EscapeFilterValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In value
            Select Case c
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function


End Class
