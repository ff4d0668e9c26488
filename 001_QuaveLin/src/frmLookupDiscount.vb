' A modal lookup dialog that lists shop types, customers or group price lists and returns the code
' the user picks. The caller sets LookupName before showing the form. Load then picks "All", fills
' the caption and calls Show_Lookup, which matches the lowercased name to a loader. That loader
' fills a fresh DataSet, builds the grid columns and binds the table's DefaultView. Once Loaded is
' true, the radio buttons narrow that same view through Filter_Lookup. OK, or a double-click on
' the grid, copies the CGCode cell of the current row into LookupSelected and closes with
' DialogResult.OK.
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridView
Imports System.Data.OleDb


Public Class frmLookupDiscount
    ''' <summary>
    ''' Holds the code chosen with OK. It stays "" after Cancel or when the grid had no rows, so
    ''' callers should check DialogResult as well as this value.
    ''' </summary>
    Friend ReadOnly Property LookupSelected() As String
        Get
            Return _LookupSelected
        End Get
    End Property
    Private _LookupSelected As String = ""
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it for the caption and to choose the
    ''' data source. The match is case-insensitive, and a name that matches no case leaves the grid
    ''' empty.
    ''' </summary>
    Friend WriteOnly Property LookupName() As String
        Set(ByVal Value As String)
            _LookupName = Value
        End Set
    End Property

    Private _LookupName As String = ""
    ''' <summary>
    ''' All three grid layouts name their key column "CGCode", so this one lookup works whatever was
    ''' loaded. The cell value is converted to String, and any failure in reading it is caught and
    ''' shown rather than closing the dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            With dgLookup
                ' With zero rows the handler exits before setting DialogResult, so the dialog
                ' stays open and LookupSelected is "".
                If .RowCount > 0 Then
                    _LookupSelected = .Item("CGCode", .CurrentRow.Index).Value
                Else
                    _LookupSelected = ""
                    Exit Sub
                End If
            End With
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "OK_Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel does not touch _LookupSelected, so it keeps whatever value it already held.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters. rdoAll is checked while Loaded is still False, so its CheckedChanged
    ''' handler does not filter a table that is not loaded yet. Loaded is set last, so the radio
    ''' handlers act only once the grid is bound.
    ''' </summary>
    Private Sub frmLookupDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Me.rdoAll.Checked = True

        ' Uses the name exactly as the caller passed it; only the dispatch in Show_Lookup
        ' lowercases it.
        XpCaption1.Text = "Lookup - " & Me._LookupName

        Show_Lookup()

        LanguageRM.Set_Language(Me)

        Loaded = True

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Matches the lowercased LookupName to a loader. A name with no case loads nothing, so the
    ''' grid has no rows and OK returns "". The group price list accepts two spellings and hides
    ''' tlpOption, so its filter radios are not shown.
    ''' </summary>
    Private Sub Show_Lookup()
        Try
            Select Case Me._LookupName.ToLower
                Case "shoptypediscount"
                    Show_Lookup_ShopTypeDisc()
                Case "customerdiscount"
                    Show_Lookup_CustomerDisc()
                Case "grouppricelist", "group price list"
                    Show_Lookup_GroupPriceList()
                    Me.tlpOption.Visible = False
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same lowercased name as Show_Lookup, so the filter reaches the same table the
    ''' loader filled. It only runs from the radio handlers after Loaded is true.
    ''' </summary>
    Private Sub Filter_Lookup()
        Try
            Select Case Me._LookupName.ToLower
                Case "shoptypediscount"
                    Filter_ShopTypeDisc()
                Case "customerdiscount"
                    Filter_CustomerDisc()
                Case "grouppricelist"
                    Filter_GroupPriceList()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "Shop Type Discount Percent"
    ''' <summary>
    ''' Shared by the loaders and the filters. Each loader replaces it, and each filter finds its
    ''' table again by name. The name a filter uses must match the table name that its loader's
    ''' class fills.
    ''' </summary>
    Private dsData As New DataSet
    ''' <summary>
    ''' Gate for the radio CheckedChanged handlers. It is False during Load so that setting rdoAll
    ''' there does not filter early.
    ''' </summary>
    Private Loaded As Boolean = False
    ''' <summary>
    ''' ShopType.Lookup_Shoptype fills a table named "ShopType". The grid columns are built first
    ''' and then bound, and their DataPropertyName values must match that table's column names.
    ''' </summary>
    Private Sub Show_Lookup_ShopTypeDisc()
        Dim clsStype As New ShopType
        Try

            dsData = New DataSet
            clsStype.Lookup_Shoptype(dsData)

            ShopTypeDisc_Grid()
            dgLookup.DataSource = dsData.Tables("ShopType").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Lookup_ShopTypeDisc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the checked radio into a DataView RowFilter expression. For example, rdoSet gives "
    ''' DiscSeq &lt;&gt; ''", which keeps rows whose DiscSeq is a non-empty string. rdoAll gives "",
    ''' which clears the filter. If no radio is checked, the filter is also "".
    ''' </summary>
    Private Function Filter_ShopTypeDisc() As Boolean
        Dim FilterText As String = ""
        Try
            If rdoAll.Checked Then
                FilterText = ""
            ElseIf rdoNotSet.Checked Then
                FilterText = " DiscSeq = ''"
            ElseIf rdoSet.Checked Then
                FilterText = " DiscSeq <> ''"
            ElseIf rdoNotApproved.Checked Then
                FilterText = " Approved <> 1"
            End If

            ' Assigning RowFilter on the bound DefaultView updates the grid straight away, with no
            ' reload from the data class.
            dsData.Tables("ShopType").DefaultView.RowFilter = FilterText

        Catch ex As Exception
            ' Only the exception path sets the return value, and the caller ignores it.
            Filter_ShopTypeDisc = False
            MessageBox.Show(ex.Message, "Filter_ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Adds four columns. The code column is named CGCode because OK_Button_Click reads that column
    ''' by name.
    ''' </summary>
    Private Sub ShopTypeDisc_Grid()
        Dim dtCol As New DataGridViewTextBoxColumn
        With dtCol
            .DataPropertyName = "ShoptypeCode"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderText = "Code"
            .Name = "CGCode"
            .ReadOnly = True
            .Width = 80
        End With
        Dim dtCol2 As New DataGridViewTextBoxColumn
        With dtCol2
            .DataPropertyName = "ShopTypeName"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderText = "Description"
            .Name = "CGDesc"
            .ReadOnly = True
            .Width = 220
        End With
        ' Shows the Approved value as a check box. The "Approved <> 1" filter tests the same
        ' field.
        Dim dtCol3 As New DataGridViewCheckBoxColumn
        With dtCol3
            .DataPropertyName = "Approved"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "Approved"
            .Name = "CGApproved"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 60
        End With
        ' DiscSeq is bound but hidden. The RowFilter expressions test the DiscSeq column of the
        ' table itself.
        Dim dtCol4 As New DataGridViewTextBoxColumn
        With dtCol4
            .DataPropertyName = "DiscSeq"
            .HeaderText = "DiscSeq"
            .Name = "CGDiscSeq"
            .ReadOnly = True
            .Visible = False
        End With
        ' AddRange appends to the existing columns. This runs once per load, after the designer's
        ' own columns, if any.
        dgLookup.Columns.AddRange(New DataGridViewColumn() {dtCol, dtCol2, dtCol3, dtCol4})
    End Sub
#End Region
#Region "Customer Discount Percent"
    ''' <summary>
    ''' Same pattern as the shop type loader. Customer.Lookup_Customer fills a table named
    ''' "Customer", which is then bound.
    ''' </summary>
    Private Sub Show_Lookup_CustomerDisc()
        Dim clsCustomer As New Customer
        Try
            dsData = New DataSet
            clsCustomer.Lookup_Customer(dsData)

            CustomerDisc_Grid()
            dgLookup.DataSource = dsData.Tables("Customer").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Lookup_CustomerDisc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same four filter expressions as the shop type filter, applied to the "Customer"
    ''' table's view.
    ''' </summary>
    Private Function Filter_CustomerDisc() As Boolean
        Dim FilterText As String = ""
        Try
            If rdoAll.Checked Then
                FilterText = ""
            ElseIf rdoNotSet.Checked Then
                FilterText = " DiscSeq = ''"
            ElseIf rdoSet.Checked Then
                FilterText = " DiscSeq <> ''"
            ElseIf rdoNotApproved.Checked Then
                FilterText = " Approved <> 1"
            End If

            dsData.Tables("Customer").DefaultView.RowFilter = FilterText

        Catch ex As Exception
            Filter_CustomerDisc = False
            MessageBox.Show(ex.Message, "Filter_CustomerDisc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same layout as the shop type grid, except CustNo feeds CGCode, so the customer number is
    ''' what LookupSelected returns.
    ''' </summary>
    Private Sub CustomerDisc_Grid()
        Dim dtCol As New DataGridViewTextBoxColumn
        With dtCol
            .DataPropertyName = "CustNo"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderText = "Code"
            .Name = "CGCode"
            .ReadOnly = True
            .Width = 80
        End With
        Dim dtCol2 As New DataGridViewTextBoxColumn
        With dtCol2
            .DataPropertyName = "CustName"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderText = "Description"
            .Name = "CGDesc"
            .ReadOnly = True
            .Width = 220
        End With
        Dim dtCol3 As New DataGridViewCheckBoxColumn
        With dtCol3
            .DataPropertyName = "Approved"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "Approved"
            .Name = "CGApproved"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 60
        End With
        Dim dtCol4 As New DataGridViewTextBoxColumn
        With dtCol4
            .DataPropertyName = "DiscSeq"
            .HeaderText = "DiscSeq"
            .Name = "CGDiscSeq"
            .ReadOnly = True
            .Visible = False
        End With
        dgLookup.Columns.AddRange(New DataGridViewColumn() {dtCol, dtCol2, dtCol3, dtCol4})
    End Sub
#End Region

#Region "Group Pricelist"
    ''' <summary>
    ''' PriceList.Lookup_PriceList fills a table named "GroupPrice", which is bound after its
    ''' seven-column layout is built.
    ''' </summary>
    Private Sub Show_Lookup_GroupPriceList()
        Dim clsPrice As New PriceList
        Try
            dsData = New DataSet
            clsPrice.Lookup_PriceList(dsData)

            GroupPriceList_Grid()
            dgLookup.DataSource = dsData.Tables("GroupPrice").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Lookup_GroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reached only when LookupName lowercases to "grouppricelist" without a space. Its expressions
    ''' test the DiscSeq and Approved columns of the "GroupPrice" table.
    ''' </summary>
    Private Function Filter_GroupPriceList() As Boolean
        Dim FilterText As String = ""
        Try
            If rdoAll.Checked Then
                FilterText = ""
            ElseIf rdoNotSet.Checked Then
                FilterText = " DiscSeq = ''"
            ElseIf rdoSet.Checked Then
                FilterText = " DiscSeq <> ''"
            ElseIf rdoNotApproved.Checked Then
                FilterText = " Approved <> 1"
            End If

            dsData.Tables("GroupPrice").DefaultView.RowFilter = FilterText

        Catch ex As Exception
            Filter_GroupPriceList = False
            MessageBox.Show(ex.Message, "Filter_GroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses a wider layout than the discount grids. PriceListNo feeds CGCode, and the date range,
    ''' Alway, Approved and PriceRequest fields are shown. None of these columns is bound to
    ''' DiscSeq.
    ''' </summary>
    Private Sub GroupPriceList_Grid()
        Dim dtCol As New DataGridViewTextBoxColumn
        With dtCol
            .DataPropertyName = "PriceListNo"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderText = "Code"
            .Name = "CGCode"
            .ReadOnly = True
            .Width = 60
        End With
        Dim dtCol2 As New DataGridViewTextBoxColumn
        With dtCol2
            .DataPropertyName = "PriceListDesc"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderText = "Description"
            .Name = "CGDesc"
            .ReadOnly = True
            .Width = 180
        End With
        Dim dtCol3 As New DataGridViewCheckBoxColumn
        With dtCol3
            ' The field name "Alway" is used as the column's data property, header and name alike.
            .DataPropertyName = "Alway"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "Alway"
            .Name = "CGAlway"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 60
        End With
        Dim dtCol4 As New DataGridViewTextBoxColumn
        With dtCol4
            .DataPropertyName = "StartDate"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "Start Date"
            .Name = "CGStartDate"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 100
        End With
        Dim dtCol5 As New DataGridViewTextBoxColumn
        With dtCol5
            .DataPropertyName = "EndDate"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "End Date"
            .Name = "CGEndDate"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 100
        End With
        Dim dtCol6 As New DataGridViewCheckBoxColumn
        With dtCol6
            .DataPropertyName = "Approved"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "Approved"
            .Name = "CGApproved"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 60
        End With
        Dim dtCol7 As New DataGridViewTextBoxColumn
        With dtCol7
            .DataPropertyName = "PriceRequest"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderText = "PRQ"
            .Name = "CGPRQ"
            .ReadOnly = True
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.Automatic
            .Width = 60
        End With
        ' The seven columns are appended in this order, so it sets their display order from left
        ' to right.
        dgLookup.Columns.AddRange(New DataGridViewColumn() {dtCol, dtCol2, dtCol3, dtCol4, dtCol5, dtCol6, dtCol7})
    End Sub
#End Region

#Region "filter option"
    ''' <summary>
    ''' All four radio handlers follow one pattern. In a radio group, CheckedChanged fires both for
    ''' the button being cleared and for the one being set, so Filter_Lookup can run twice per
    ''' click. Each run reads whichever radio is checked at that moment, so the end result is the
    ''' same.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        If Loaded Then
            Filter_Lookup()
        End If
    End Sub

    ''' <summary>
    ''' Leads to the " DiscSeq = ''" expression, which keeps rows whose DiscSeq is an empty string.
    ''' </summary>
    Private Sub rdoNotSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNotSet.CheckedChanged
        If Loaded Then
            Filter_Lookup()
        End If
    End Sub

    ''' <summary>
    ''' Leads to the " DiscSeq &lt;&gt; ''" expression in the active table's filter method.
    ''' </summary>
    Private Sub rdoSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSet.CheckedChanged
        If Loaded Then
            Filter_Lookup()
        End If
    End Sub
    ''' <summary>
    ''' Leads to " Approved &lt;&gt; 1", which keeps rows whose Approved value is not 1.
    ''' </summary>
    Private Sub rdoNotApproved_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNotApproved.CheckedChanged
        If Loaded Then
            Filter_Lookup()
        End If
    End Sub
#End Region

    Private Sub dgLookup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLookup.CellContentClick

    End Sub

    ''' <summary>
    ''' Reuses the OK path through PerformClick, so a double-click on an empty grid also leaves the
    ''' dialog open. Any exception raised here is discarded.
    ''' </summary>
    Private Sub dgLookup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLookup.DoubleClick
        Try
            OK_Button.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
End Class
