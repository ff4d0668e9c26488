''' <summary>
''' A modal lookup dialog that lists budgets in a grid and returns the code of the one picked. On
''' load it fills dsData through PromObj.Select_Budget_Lookup, then binds the "Budget" table's
''' default view to dgDetail. OK, or a double-click on the grid, copies the ColBudgetCode cell of
''' the current row into BudgetCode and closes with DialogResult.OK. Callers set FilterText before
''' showing the form and read BudgetCode once it returns OK.
''' </summary>
Public Class frmBudgetLookup

    Private _budgetcode As String = ""
    Private _filter_text As String = ""

    Friend ReadOnly Property BudgetCode() As String
        Get
            Return _budgetcode
        End Get
    End Property
    ''' <summary>
    ''' Must be set before the form loads, because Show_Budget reads it only once, from the Load
    ''' handler.
    ''' </summary>
    Friend WriteOnly Property FilterText() As String
        Set(ByVal value As String)
            _filter_text = value
        End Set
    End Property

    Friend PromObj As New Promotion
    Private dsData As New DataSet
    Private rBudget As New Promotion.Budget

    Private Sub frmBudgetLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)

        Show_Budget()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_Budget()
        Try
            ' An empty filter calls the overload that takes no filter argument.
            If _filter_text <> "" Then
                PromObj.Select_Budget_Lookup(dsData, _filter_text)
            Else
                PromObj.Select_Budget_Lookup(dsData)
            End If

            dgDetail.DataSource = dsData.Tables("Budget").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            With dgDetail
                ' With no rows, BudgetCode is cleared and the method exits before DialogResult is
                ' set, so the dialog stays open.
                If .RowCount > 0 Then
                    _budgetcode = .Item("ColBudgetCode", .CurrentRow.Index).Value
                Else
                    _budgetcode = ""
                    Exit Sub
                End If
            End With

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnOK", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub

    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick
        Try
            ' A double-click on the grid goes through the same path as pressing OK.
            btnOK.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
End Class
