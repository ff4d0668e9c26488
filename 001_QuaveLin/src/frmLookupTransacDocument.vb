''' <summary>
''' A modal lookup that lists transaction document headers of the type set in TransacType and
''' returns the chosen document number through DocNo. On load it fills a branch list and a supplier
''' list, which share one DataSet, and a grid of headers held in a second DataSet. Choosing a branch
''' narrows the supplier list through a row filter, and choosing a supplier then filters the grid by
''' branch and supplier. The Loaded and Loaded_Supplier flags keep the selection-change handlers
''' quiet while lists are being bound, so the filters only run once the data exists.
''' </summary>
Public Class frmLookupTransacDocument

    Private _docno As String
    Private _TransacType As String

    ''' <summary>
    ''' Holds both the "Branch" and "Supplier" tables; Show_Branch creates it, so Show_Supplier must
    ''' run after it.
    ''' </summary>
    Private dsData As DataSet
    Private dsTransac As DataSet
    Private BranchObj As New Branch
    Private SupplierObj As New Supplier
    Private TransacObj As New Transac
    ''' <summary>
    ''' False while the header grid is being bound; both combo handlers do nothing until it is True.
    ''' </summary>
    Private Loaded As Boolean
    Private Loaded_Supplier As Boolean

    Friend ReadOnly Property DocNo() As String
        Get
            Return _docno
        End Get
    End Property
    ''' <summary>
    ''' Must be set before the form loads, because Load passes it to Select_Header_Lookup.
    ''' </summary>
    Friend WriteOnly Property TransacType() As String
        Set(ByVal value As String)
            _TransacType = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            With dgLookup
                If .RowCount > 0 Then
                    ' Takes the document number from the ColDocNo cell of the grid's current row,
                    ' which may be filtered.
                    _docno = .Item("ColDocNo", .CurrentRow.Index).Value
                Else
                    _docno = ""
                    ' With an empty grid DocNo becomes "" and DialogResult is not set, so the
                    ' dialog stays open.
                    Exit Sub
                End If
            End With

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect")
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmLookupTransacDocument_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Enter (13) and Escape (27) go through the buttons' click handlers, so keyboard and mouse
        ' follow the same path.
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                OK_Button.PerformClick()
            Case 27
                e.Handled = True
                Cancel_Button.PerformClick()
        End Select

    End Sub

    Private Sub frmLookupTransacDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Order matters: Show_Supplier reuses the DataSet made here, and Show_Transac_Document
        ' finishes by firing the branch change that filters both lists.
        Call Show_Branch()
        Call Show_Supplier()
        Call Show_Transac_Document()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Dim Table_Name As String = "Branch"

        Try
            dsData = New DataSet

            BranchObj.Select_Branch_Combobox_Select_All(dsData)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsData.Tables(Table_Name).DefaultView
                .SelectedIndex = 0
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Show_Supplier()
        Dim Table_Name As String = "Supplier"
        Try
            ' On first load the table does not exist yet, so the lookup returns Nothing and the
            ' resulting error is swallowed on purpose.
            dsData.Tables(Table_Name).Clear()
        Catch ex As Exception
        End Try
        Loaded_Supplier = False
        Try

            SupplierObj.Select_Supplier_ComboBox(dsData)
            With cboSupplier
                .DisplayMember = "SuppName"
                .ValueMember = "SuppCode"
                .DataSource = dsData.Tables(Table_Name).DefaultView
                .SelectedIndex = 0
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Loaded_Supplier = True
        End Try

    End Sub

    Private Function Filter_Supplier() As Boolean
        Dim Table_Name As String = "Supplier"
        Dim Filter_RowFilter As String
        Loaded_Supplier = False

        Try

            Filter_RowFilter = ""
            ' A blank branch or the " #1ALL" entry leaves the filter empty, so every supplier
            ' shows.
            If cboBranch.Text.Trim <> "" AndAlso cboBranch.SelectedValue <> " #1ALL" Then
                ' Suppliers stored under " #1ALL" stay visible whichever branch is picked,
                ' alongside those of that branch.
                Filter_RowFilter &= " BranchCode = ' #1ALL'"
                Filter_RowFilter &= " OR BranchCode = " & CSQ(cboBranch.SelectedValue.ToString)

            End If

            dsData.Tables(Table_Name).DefaultView.RowFilter = Filter_RowFilter

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Going to -1 while the flag is False, then to 0 while it is True, makes sure the
            ' index really changes, so the supplier handler runs Filter_Transac_Document even if
            ' the index was already 0.
            cboSupplier.SelectedIndex = -1
            Loaded_Supplier = True
            cboSupplier.SelectedIndex = 0
        End Try

    End Function

    Private Sub Show_Transac_Document()
        Dim Table_Name As String = "TransacHeader"
        Loaded = False
        Try

            dsTransac = New DataSet

            TransacObj.Select_Header_Lookup(dsTransac, _TransacType)
            With dgLookup
                .DataSource = dsTransac.Tables(Table_Name).DefaultView
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Transac_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Same -1 then 0 step: with Loaded now True, the second change fires
            ' cboBranch_SelectedIndexChanged and starts the filter chain.
            cboBranch.SelectedIndex = -1
            Loaded = True
            cboBranch.SelectedIndex = 0
        End Try

    End Sub

    Private Function Filter_Transac_Document() As Boolean
        Dim Table_Name As String = "TransacHeader"
        Dim Filter_RowFilter As String


        Try

            Filter_RowFilter = ""
            ' Each list adds a condition only when a real entry is chosen; for example branch "
            ' #1ALL" with one supplier chosen gives just " FromVanNo = …", and both on " #1ALL"
            ' gives "" and shows every header.
            If cboBranch.Text.Trim <> "" AndAlso cboBranch.SelectedValue <> " #1ALL" Then
                Filter_RowFilter &= " BranchCode = " & CSQ(cboBranch.SelectedValue.ToString)
            End If
            If cboSupplier.Text.Trim <> "" AndAlso cboSupplier.SelectedValue <> " #1ALL" Then
                If Filter_RowFilter.Trim <> "" Then
                    Filter_RowFilter &= " AND"
                End If
                ' The supplier code is matched against the FromVanNo column of the header table.
                Filter_RowFilter &= " FromVanNo = " & CSQ(cboSupplier.SelectedValue.ToString)
            End If

            dsTransac.Tables(Table_Name).DefaultView.RowFilter = Filter_RowFilter

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Transac_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Private Sub dgLookup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLookup.CellContentClick

    End Sub

    Private Sub dgLookup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLookup.DoubleClick
        OK_Button.PerformClick()
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        If Loaded Then
            Try
                Call Filter_Supplier()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub cboSupplier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSupplier.SelectedIndexChanged
        ' Needs both flags, so Filter_Supplier's temporary -1 selection does not filter the grid.
        If Loaded AndAlso Loaded_Supplier Then
            Try
                Call Filter_Transac_Document()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboSupplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

End Class
