' A modal lookup dialog that lists salesmen in a grid and returns the chosen row's sales number
' and van number. The caller sets the write-only properties before showing the form, then reads
' SalesNo and VanNo after an OK result. On load, the branch list and the sales list are filled
' first. The branch group is shown only if the caller allows it, and Loaded is set last so that
' branch changes refilter the grid only once setup is done.
Option Explicit On
Imports System.Windows.Forms

Public Class frmLookupSales
    Private dsBranch As New DataSet
    Private dsSales As New DataSet
    Private BranchObj As New Branch
    Private SalesObj As New Sales
    ''' <summary>
    ''' Stays False while the combo is being bound, so SelectedIndexChanged does not filter a grid
    ''' that is not filled yet.
    ''' </summary>
    Private Loaded As Boolean

    Private _salesno As String = ""
    Private _lookupfor As String = ""
    Private _warehousecode As String = ""
    ''' <summary>
    ''' Defaults to True, so the user may pick a branch unless the caller turns this off.
    ''' </summary>
    Private _select_branch As Boolean = True
    Private _select_all_warehouse As Boolean = False
    Private _branchcode As String = ""
    Private _vanno As String = ""

    Friend ReadOnly Property SalesNo() As String
        Get
            SalesNo = _salesno
        End Get
    End Property

    ''' <summary>
    ''' The chosen salesman's van, read with SalesNo after an OK result.
    ''' </summary>
    Friend ReadOnly Property VanNo() As String
        Get
            VanNo = _vanno
        End Get
    End Property

    ''' <summary>
    ''' With the branch picker off, limits the list to the salesmen of this branch.
    ''' </summary>
    Friend WriteOnly Property BranchCode() As String
        Set(ByVal Value As String)
            _branchcode = Value
        End Set
    End Property

    Friend WriteOnly Property LookupFor() As String
        Set(ByVal Value As String)
            _lookupfor = Value
        End Set
    End Property


    Friend WriteOnly Property WarehouseCode() As String
        Set(ByVal Value As String)
            _warehousecode = Value
        End Set
    End Property

    Friend WriteOnly Property Select_Branch() As Boolean
        Set(ByVal Value As Boolean)
            _select_branch = Value
        End Set
    End Property

    Friend WriteOnly Property Select_All_Warehouse() As Boolean
        Set(ByVal Value As Boolean)
            _select_all_warehouse = Value
        End Set
    End Property

    Private Sub frmLookupSales_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Keys.Enter and Keys.Escape have the same values as the Enter and Escape character codes,
        ' so comparing them to Asc of the typed character works.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnOK_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmLookupSales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_Branch()
        Show_SalesLookup()
        ' Set after both lists are loaded. With the picker hidden, the grid keeps whatever scope
        ' Show_SalesLookup gave it.
        gbBranch.Enabled = _select_branch
        gbBranch.Visible = _select_branch
        Loaded = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Try
            dsBranch = New DataSet
            ' A non-empty warehouse code limits the branches to that warehouse. An empty code
            ' loads the full branch list.
            If (_warehousecode <> "") Then
                BranchObj.Select_Branch_WH_Combobox(dsBranch, _warehousecode)
            ElseIf (_warehousecode = "-1") Then
                BranchObj.Select_Branch_WH_Combobox(dsBranch, _warehousecode)
            Else
                BranchObj.Select_Branch_Combobox_Select_All(dsBranch)
            End If

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' Selecting the first row raises SelectedIndexChanged, but Loaded is still False
                ' here, so the grid is not filtered.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_SalesLookup()
        Try
            dsSales = New DataSet
            ' With the picker off and no branch given, the rows are loaded by warehouse, and
            ' _select_all_warehouse chooses which query is used. In every other case the full list
            ' is loaded.
            If Not _select_branch AndAlso _branchcode = "" Then
                If _select_all_warehouse Then
                    SalesObj.Lookup_Sales_ByWarehouse_All(dsSales, _warehousecode)
                Else
                    SalesObj.Lookup_Sales_ByWarehouse(dsSales, _warehousecode)
                End If
            Else
                SalesObj.Lookup_Sales(dsSales)
            End If
            SalesGrid.DataSource = dsSales.Tables("Sales").DefaultView
            ' A fixed branch is applied as a view filter, not through the query. The user cannot
            ' change it because the branch group is hidden.
            If Not _select_branch AndAlso _branchcode <> "" Then dsSales.Tables("Sales").DefaultView.RowFilter = " BranchCode = " & CSQ(_branchcode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Function Filter_Sales() As Boolean
        Try
            Dim stmp As String = ""

            ' The " #1ALL" value or a blank combo adds no condition. That leaves stmp empty, which
            ' clears the RowFilter and shows every row.
            If cboBranch.Text.Trim <> "" AndAlso cboBranch.SelectedValue <> " #1ALL" Then
                stmp += " BranchCode = " & CSQ(cboBranch.SelectedValue.ToString)
            End If

            dsSales.Tables("Sales").DefaultView.RowFilter = stmp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, SalesGrid.DoubleClick
        ' With an empty grid nothing is set, and the dialog stays open.
        If (SalesGrid.Rows.Count > 0) Then
            _salesno = CType(SalesGrid.SelectedRows(0).Cells("ColSalesNo").Value, String)
            _vanno = CV.String(SalesGrid.SelectedRows(0).Cells("ColVanNo").Value)
            ' Setting DialogResult closes a modal dialog. A double-click on the grid takes this
            ' same path.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub SalesGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SalesGrid.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled stops the grid from moving to the next row, so the row the
            ' user chose stays selected for OK.
            e.Handled = True
        End If
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' Branch changes made during load are ignored. After that, each change reapplies the
        ' branch filter.
        If Loaded Then
            Try
                Filter_Sales()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
End Class
