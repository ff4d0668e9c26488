' Sets up the list form's ViewGrid columns for each kind of list and filters the list data shown
' in it. Lookup tables are loaded through LookupObj into dsLookup and bound to combo boxes, which
' can then be narrowed to rows matching one column value. FilterListView uses the global
' gListViewName to pick which table in ds to filter. It takes its criteria from ComboBox1 and
' ComboBox2, or clears the filter when CheckBoxAll is ticked, and then writes a record count into
' xpcTotalRecord. The column layout routines work by column index, so the grid must already hold
' its columns in the order they expect.
#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
#End Region

Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

#Region "Var Declarations"
    ''' <summary>
    ''' ds holds the list tables that FilterListView filters through their DefaultView. dsLookup
    ''' collects the combo lookup tables, each stored under the table name passed to
    ''' AddItemToCombobox.
    ''' </summary>
    Private ds As DataSet, dsLookup As New DataSet
    Private LookupObj As New LookupDB
#End Region

#Region "Controls"
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxAll As System.Windows.Forms.CheckBox
    Friend WithEvents BankCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
#End Region

#Region "C1 Flex grid Layout"

    ''' <summary>
    ''' Each layout routine below only sets captions, widths and visibility on columns that already
    ''' exist. A grid with fewer columns than the highest index used would fail here.
    ''' </summary>
    Private Sub AreaGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Area Code"
                .Width = 100
            End With
            With .Cols(1)
                .Caption = "Area Name"
                .Width = 300
            End With
        End With
    End Sub

    Private Sub SupplierGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Supplier Code"
                .Width = 100
            End With
            With .Cols(1)
                .Caption = "Description"
                .Width = 300
            End With
        End With
    End Sub

    Private Sub WarehouseGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Code"
                .Width = 100
            End With
            With .Cols(1)
                .Caption = "Description"
                .Width = 300
            End With
            ' Columns 2 to 4 stay in the grid but are hidden, so column 5 shows as the third
            ' visible column, labelled Branch.
            .Cols(2).Visible = False
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            With .Cols(5)
                .Caption = "Branch"
                .Width = 200
            End With
        End With
    End Sub

    Private Sub BudgetGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Budget Code"
                .Width = 100
            End With
            With .Cols(1)
                .Caption = "Budget Description"
                .Width = 300
            End With
            With .Cols(2)
                .Caption = "Account"
                .Width = 100
            End With
            With .Cols(3)
                .Caption = "Sub Account"
                .Width = 100
            End With
            With .Cols(4)
                .Caption = "Cost Center"
                .Width = 100
            End With
            With .Cols(5)
                .Caption = "Active"
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                ' A width of 0 keeps the Boolean column in the grid but leaves it with no visible
                ' space, unlike the hidden columns elsewhere.
                .Width = 0
            End With
        End With
    End Sub

    Private Sub AttributeGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Code"
                .Width = 100
                ' The code column is hidden, so the attribute group name is the first column the
                ' user sees.
                .Visible = False
            End With
            With .Cols(1)
                .Caption = "Attribute Group <Header>"
                .Width = 300
            End With
            With .Cols(2)
                .Caption = "Active"
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
                .TextAlignFixed = TextAlignEnum.CenterCenter
                .Width = 60
            End With
            With .Cols(3)
                .Caption = "Type"
                .Width = 100
                .Visible = False
            End With
        End With
    End Sub

    Private Sub CompAccGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Account No."
                .TextAlign = TextAlignEnum.LeftCenter
                .TextAlignFixed = TextAlignEnum.LeftCenter
                .Width = 120
            End With
            With .Cols(1)
                .Caption = "Account Name"
                .TextAlign = TextAlignEnum.LeftCenter
                .TextAlignFixed = TextAlignEnum.LeftCenter
                .Width = 300
            End With
            With .Cols(2)
                .Caption = "Bank Code"
                .TextAlign = TextAlignEnum.LeftCenter
                .TextAlignFixed = TextAlignEnum.LeftCenter
                .Width = 80
            End With
        End With
    End Sub

    Private Sub IssueTypeGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Type Code"
                .Width = 100
            End With
            With .Cols(1)
                .Caption = "Type Description"
                .Width = 200
            End With
        End With
    End Sub

    Private Sub IssueMasterGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Issue Type"
                .Width = 100
                ' Column 0 is hidden and column 1 repeats the "Issue Type" caption, so the user
                ' sees only one Issue Type column.
                .Visible = False
            End With
            With .Cols(1)
                .Caption = "Issue Type"
                .Width = 100
            End With
            With .Cols(2)
                .Caption = "Issue Code"
                .Width = 100
            End With
            With .Cols(3)
                .Caption = "Issue Description"
                .Width = 200
            End With
        End With
    End Sub

    Private Sub GroupSalesProductGrid()
        With ViewGrid
            With .Cols(0)
                .Caption = "Group Code"
                .Width = 100
            End With
            With .Cols(1)
                .Caption = "Description"
                .Width = 300
            End With
        End With
    End Sub

#End Region

#Region "Combo box function"
    ''' <summary>
    ''' The table returned by LoadLookupData is read back by tbName, so it must carry that name.
    ''' DataSet.Tables.Add throws if a table of that name is already present, so each tbName can be
    ''' loaded only once per form.
    ''' </summary>
    Private Sub AddItemToCombobox(ByRef cboObject As ComboBox, ByVal tbName As String, ByVal fldName As String, ByVal keyName As String)
        dsLookup.Tables.Add(LookupObj.LoadLookupData(tbName, fldName, keyName))
        cboObject.DataSource = dsLookup.Tables(tbName)
        cboObject.DisplayMember = fldName
        cboObject.ValueMember = keyName
    End Sub

    Private Sub FilterComboBox(ByRef cboObject As ComboBox, ByVal tbName As String, ByVal fldName As String, ByVal keyName As String, ByVal FilterBy As String, ByVal FilterCriteria As String)
        ' The filter goes on the table's shared DefaultView rather than on a new view. Anything
        ' else bound to that same view sees the narrowed rows too.
        Dim dvPdtClass As DataView = dsLookup.Tables(tbName).DefaultView
        Try
            ' Builds a plain equality filter. For example, FilterBy "ClassCode" and FilterCriteria
            ' "A01" give the filter ClassCode= 'A01'.
            dvPdtClass.RowFilter = FilterBy & "= '" & FilterCriteria & "'"
            cboObject.DataSource = dvPdtClass
            cboObject.DisplayMember = fldName
            cboObject.ValueMember = keyName
        Catch ex As System.InvalidCastException
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Data Fill"

    Private Sub FilterListView()
        ' When the "all" box is ticked, the listed views have their filter cleared. Any other list
        ' name is passed to SearchFilterListView with False.
        If CheckBoxAll.Checked Then
            Try

                If gListViewName = "Product Group for Promotion" Then
                    ds.Tables("PromGroup").DefaultView.RowFilter = ""
                ElseIf (gListViewName = "Customer Folder") OrElse (gListViewName = "Trip Group") Then
                    ds.Tables("TripGroup").DefaultView.RowFilter = ""
                ElseIf gListViewName = "Van" Then
                    ds.Tables("Van").DefaultView.RowFilter = ""
                ElseIf gListViewName = "Warehouse" Then
                    ' Warehouse lists read from the Van table, the same as the Van list.
                    ds.Tables("Van").DefaultView.RowFilter = ""
                Else

                    SearchFilterListView(False)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf gListViewName = "Category" Then
            Dim dvCat As DataView = ds.Tables("Category").DefaultView
            Try
                ' A cast error is swallowed on purpose, so the view keeps its previous filter and
                ' no message appears.
                dvCat.RowFilter = "ClassCode = '" & ComboBox1.SelectedValue & "'"
            Catch ex As System.InvalidCastException
            End Try

        ElseIf gListViewName = "Product" Then
            Dim dvPdt As DataView = ds.Tables("Product").DefaultView
            Try
                ' A category value of "-1" means no category was chosen, so only the class from
                ' ComboBox2 filters the rows. For example, class "C1" with category "K5" gives
                ' ClassCode = 'C1' And CategoryCode ='K5', while category "-1" gives  ClassCode =
                ' 'C1'.
                If ComboBox1.SelectedValue = "-1" Then
                    dvPdt.RowFilter = " ClassCode = '" & ComboBox2.SelectedValue & "'"
                Else
                    dvPdt.RowFilter = " ClassCode = '" & ComboBox2.SelectedValue & "' And CategoryCode ='" & ComboBox1.SelectedValue & "'"
                End If
            Catch ex As System.InvalidCastException
            End Try

        ElseIf gListViewName = "Sales" Then
            Dim dvSales As DataView = ds.Tables("Sales").DefaultView
            Try
                dvSales.RowFilter = "CompanyID = '" & ComboBox1.SelectedValue & "'"
            Catch ex As System.InvalidCastException
            End Try
        ElseIf gListViewName = "Van" OrElse gListViewName = "Warehouse" Then

            Dim dvVan As DataView = ds.Tables("Van").DefaultView

        ElseIf gListViewName = "Customer" Then
            Dim dvcus As DataView = ds.Tables("Customer").DefaultView
            Try
                ' Any group other than the value " #1ALL" filters customers by GroupCode; that
                ' value clears the filter and shows every customer.
                If ComboBox1.SelectedValue <> " #1ALL" Then
                    dvcus.RowFilter = "GroupCode = '" & ComboBox1.SelectedValue & "'"
                Else
                    dvcus.RowFilter = ""
                End If
            Catch ex As System.InvalidCastException
            End Try

        ElseIf gListViewName = "Amphur" Then
            Dim dvpro As DataView = ds.Tables("Amphur").DefaultView
            Try
                ' Unlike the other branches, the selected province value goes through ToString
                ' before it is joined into the filter.
                dvpro.RowFilter = "ProvCode = '" & ComboBox1.SelectedValue.ToString & "'"
            Catch ex As System.InvalidCastException
            End Try
        ElseIf gListViewName = "BankBranch" Then
            Dim dvBankBranch As DataView = ds.Tables("BankBranch").DefaultView
            Try
                dvBankBranch.RowFilter = "BankCode = '" & ComboBox1.SelectedValue & "'"
            Catch ex As System.InvalidCastException
            End Try
        End If

        ' The count is taken from the grid after the filter has run. One is subtracted because the
        ' first row is the header row. For example, 11 grid rows show as "Total  10  Record(s)."
        ' after the words pass through LanguageRM.Get_Language. The "###0" format uses no
        ' thousands separator, so 1234 records show as 1234.
        If ViewGrid.Rows.Count > 0 Then
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & (ViewGrid.Rows.Count - 1).ToString("###0") & "  " & _
                                LanguageRM.Get_Language("Record(s).")
        Else
            ' An empty grid, with not even a header row, shows a count of 0 instead of -1.
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & "0" & "  " & _
                                LanguageRM.Get_Language("Record(s).")
        End If

    End Sub

#End Region


End Class
