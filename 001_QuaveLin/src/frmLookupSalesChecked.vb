' A modal lookup dialog that lists sales records in a grid with a check column, lets the user
' narrow them by branch, and hands the checked sales numbers back to the caller. The caller sets
' the write-only properties before showing the form, because the Load handler reads them to choose
' which queries fill the branch combo and the grid. On Select, the checked rows become a
' comma-joined list of CSQ-formatted numbers plus a count, which the caller reads through the
' read-only properties once the dialog returns OK.
Imports SteepValley.Windows.Forms

Public Class frmLookupSalesChecked
    Inherits System.Windows.Forms.Form

    Dim dsBranch As New DataSet
    Dim dsSales As New DataSet
    Dim BranchObj As New Branch
    Dim SalesObj As New Sales
    Dim Loaded As Boolean
    ''' <summary>
    ''' Set only by Selected_Sales, and only when exactly one row is checked; otherwise it stays
    ''' empty.
    ''' </summary>
    Dim _salesno As String = ""
    Dim _lookupfor As String = ""
    Dim _selected_salesno As String = ""
    Dim _count_salesno As Short = 0
    Dim _warehousecode As String = ""
    ''' <summary>
    ''' Defaults to True, so the branch group is shown and the unrestricted queries are used unless
    ''' the caller turns it off.
    ''' </summary>
    Dim _select_branch As Boolean = True
    Dim _promtargetcode As String = ""

    Dim _current_salesno As String = ""

    Friend ReadOnly Property SalesNo() As String
        Get
            Return _salesno
        End Get


    End Property
    Friend WriteOnly Property LookupFor() As String
        Set(ByVal value As String)
            _lookupfor = value

        End Set
    End Property
    Friend ReadOnly Property Selected_SalesNo() As String
        Get
            Return _selected_salesno
        End Get
    End Property
    Friend ReadOnly Property Count_SalesNo() As Short
        Get
            Return _count_salesno
        End Get
    End Property
    Friend WriteOnly Property WarehouseCode() As String
        Set(ByVal value As String)
            _warehousecode = value
        End Set
    End Property
    Friend WriteOnly Property Select_Branch() As Boolean
        Set(ByVal value As Boolean)
            _select_branch = value
        End Set
    End Property
    Friend WriteOnly Property PromTargetCode() As String
        Set(ByVal value As String)
            _promtargetcode = value
        End Set
    End Property

    Friend WriteOnly Property Current_SalesNo() As String
        Set(ByVal value As String)
            _current_salesno = value
        End Set
    End Property

    ''' <summary>
    ''' The branch combo is filled before the grid, and Loaded is set only after both lists and the
    ''' branch group's state are in place.
    ''' </summary>
    Private Sub frmLookupSalesChecked_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_Branch()
        Show_SalesLookup()
        gbBranch.Enabled = _select_branch
        gbBranch.Visible = _select_branch
        Loaded = True

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Try
            dsBranch = New DataSet
            ' A non-empty warehouse code limits the branch list to that warehouse. With an empty
            ' code, the full list from Select_Branch_Combobox_Select_All is loaded.
            If _warehousecode <> "" Then
                BranchObj.Select_Branch_WH_Combobox(dsBranch, _warehousecode)
            Else
                If _warehousecode = "-1" Then
                    BranchObj.Select_Branch_WH_Combobox(dsBranch, _warehousecode)
                Else
                    BranchObj.Select_Branch_Combobox_Select_All(dsBranch)
                End If

            End If

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' This fails if the branch table has no rows; the error is caught and shown in a
                ' message box.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_SalesLookup()
        Try
            dsSales = New DataSet

            ' Two settings pick one of four queries. With branch choice turned off, results are
            ' limited to the warehouse. A non-empty promotion target code picks the variant that
            ' also takes the current sales number.
            If _select_branch = False Then
                If _promtargetcode <> "" Then
                    SalesObj.Lookup_Sales_ByWarehouse_ByPromTargetCode(dsSales, _warehousecode, _promtargetcode, _current_salesno)
                Else
                    SalesObj.Lookup_Sales_ByWarehouse(dsSales, _warehousecode)
                End If
            Else
                If _promtargetcode <> "" Then
                    SalesObj.Lookup_Sales_ByPromTargetCode(dsSales, _promtargetcode, _current_salesno)
                Else
                    SalesObj.Lookup_Sales(dsSales)
                End If
            End If

            ' Binding to the DefaultView lets Filter_Sales narrow the rows through RowFilter
            ' without running the query again.
            SalesGrid.DataSource = dsSales.Tables("Sales").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function Filter_Sales() As Boolean
        Try
            Dim str As String = ""
            If cboBranch.Text.Trim <> "" Then
                ' The " #1ALL" entry and empty combo text both leave the filter empty, which shows
                ' every row. A value such as B01 gives " BranchCode = " followed by CSQ("B01").
                If cboBranch.SelectedValue <> " #1ALL" Then
                    str = str & " BranchCode = " & CSQ(cboBranch.SelectedValue.ToString)
                End If
            End If
            dsSales.Tables("Sales").DefaultView.RowFilter = str
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' With an empty grid, the click does nothing and the dialog stays open.
            If SalesGrid.Rows.Count > 0 Then
                Selected_Sales()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub
    Private Function Selected_Sales() As Boolean
        Try
            ' All three outputs are reset on each call, so pressing Select again does not add to
            ' the previous result.
            _salesno = ""
            _selected_salesno = ""
            _count_salesno = 0
            For idx As Integer = 0 To SalesGrid.RowCount - 1

                ' For example, if S1 and S2 are checked, the list is CSQ("S1"),CSQ("S2") and the
                ' count is 2. If only S1 is checked, _salesno becomes that entry with its
                ' apostrophes removed.
                If CV.Boolean(SalesGrid("ColChecked", idx).Value) Then

                    _selected_salesno &= CSQ(CStr(SalesGrid("ColSalesNo", idx).Value))
                    _selected_salesno &= ","

                    _count_salesno += 1
                End If
                Application.DoEvents()
            Next
            ' Drops the comma left after the last appended number.
            If _selected_salesno.EndsWith(",") Then _selected_salesno = _selected_salesno.Substring(0, _selected_salesno.Length - 1)
            If _count_salesno = 1 Then
                _salesno = _selected_salesno.Replace("'", "")
            End If
        Catch ex As Exception
            ' On an exception the outputs may be only partly built when the error is shown.
            Selected_Sales = False
            MessageBox.Show(ex.Message, "Selected_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub SalesGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SalesGrid.CellContentClick

    End Sub
End Class
