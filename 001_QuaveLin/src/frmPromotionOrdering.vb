' Lists the promotions of one type, lets the user reorder them, and saves the new order. The
' caller sets PromType and PromNo before the form loads. Load sets the caption and calls one of
' three loaders, chosen by type: bill discount, combo set, or any other. Each loader fills the
' PromHeader table, renumbers Ordering 1..n, keys the table on that column and binds the grid.
' Grid clicks record the chosen row in _selected_index, the move buttons swap row contents around
' that index, and Save writes each row's position back through Promotion or ComboSet. Clicking the
' active box reloads the list, which discards any unsaved moves.
Option Explicit On

Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class frmPromotionOrdering
    ''' <summary>
    ''' Promotion type code. Load, the loaders, Save and the active-box handler all choose their
    ''' path from it, so it must be set before the form loads.
    ''' </summary>
    Private _promtype As String = ""
    Friend WriteOnly Property PromType() As String
        Set(ByVal Value As String)
            _promtype = Value
        End Set
    End Property

    ''' <summary>
    ''' Promotion number to preselect after loading. It is compared trimmed against each row's
    ''' PromNo, and an empty value leaves the first row selected.
    ''' </summary>
    Private _promno As String = ""
    Friend WriteOnly Property PromNo() As String
        Set(ByVal value As String)
            _promno = value
        End Set
    End Property

    ''' <summary>
    ''' Zero-based index of the selected row, shared by the loaders, the grid click and the move
    ''' routine. Grid index and table index agree because Ordering runs 1..n in table order and the
    ''' view is sorted on it.
    ''' </summary>
    Dim _selected_index As Integer = 0
    ''' <summary>
    ''' Set to True after a successful swap and False when a swap throws.
    ''' </summary>
    Dim _moved As Boolean = False
    Dim dsData As System.Data.DataSet = New System.Data.DataSet()
    Dim PromObj As New Promotion
    Dim ComboSetObj As New ComboSet

    Private Sub frmPromotionView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor

        Show_Promotion()
        Set_Language(Me)

        ' Dispatch compares the code exactly as given, while Show_Promotion upper-cases it, so a
        ' lower-case "bll" gets the caption but the general loader.
        If _promtype = "BLL" Then
            Show_Promotion_Ordering_BLL()

        ElseIf _promtype = "CBS" Then
            Show_Promotion_Ordering_ComboSet()
        Else
            Show_Promotion_Ordering()
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets the caption from the type code. DSI and DSG match but leave the label unchanged, and
    ''' unknown codes fall through with no change.
    ''' </summary>
    Friend Sub Show_Promotion()
        Try
            Select Case _promtype.ToUpper
                Case "DCI" : lblPromType.Text = "Item Promotion Set I"
                Case "DCG" : lblPromType.Text = "Product Group Promotion Set I"
                Case "FRI" : lblPromType.Text = "Item Promotion Set II"
                Case "FRG" : lblPromType.Text = "Product Group Promotion Set II"
                Case "PUI" : lblPromType.Text = "Purchase Promotion Item"
                Case "PUG" : lblPromType.Text = "Purchase Promotion Group"
                Case "POI" : lblPromType.Text = "Point Promotion Item"
                Case "POG" : lblPromType.Text = "Point Promotion Group"
                Case "DSI"
                Case "DSG"
                Case "PPL" : lblPromType.Text = "Promotion Price List"
                Case "BLL" : lblPromType.Text = "Bill Discount"
                Case "CBS" : lblPromType.Text = "Combo Set Promotion"
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Friend Sub Show_Promotion_Ordering_BLL()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' A fresh DataSet is created on every load, so rows moved but not saved are dropped
            ' when the list reloads.
            dsData = New System.Data.DataSet()
            ' The active box chooses between the active-only query and the full query for the same
            ' type.
            If chbActive.Checked Then
                PromObj.Select_PromHeader_Ordering_Active_BLL(dsData, _promtype)
            Else
                PromObj.Select_PromHeader_Ordering_All_BLL(dsData, _promtype)
            End If
            _selected_index = 0
            Dim nOrder As Integer = 1
            ' The 1-based row position of the preselected promotion is captured while the column
            ' is overwritten with 1..n. For example, with stored values 1,2,3 and a match on 2,
            ' _selected_index becomes 2 and later row 1.
            For Each drow As DataRow In dsData.Tables("PromHeader").Rows
                If _promno.Trim = CV.String(drow("PromNo")) Then
                    _selected_index = nOrder
                End If
                drow("Ordering") = nOrder
                nOrder = nOrder + 1
            Next
            ' Keying the table on the renumbered Ordering lets dgOrdering_Click find a row by its
            ' Ordering cell. The values are unique because they were just set to 1..n.
            Dim keys(0) As DataColumn
            keys(0) = dsData.Tables("PromHeader").Columns("Ordering")
            dsData.Tables("PromHeader").PrimaryKey = keys

            dgOrdering.DataSource = dsData.Tables("PromHeader").DefaultView
            If dgOrdering.RowCount > 0 Then
                ' Converts the captured 1-based row position into a 0-based row index.
                If _selected_index <> 0 Then
                    If _promno.Trim <> "" Then
                        _selected_index -= 1
                    Else
                        _selected_index = 0
                    End If
                Else
                    _selected_index = 0

                End If
                ' Without a match on PromNo the first row is selected, which keeps _selected_index
                ' in line with the highlighted row.
                dgOrdering.Rows(_selected_index).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_PromotionView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the other loaders, but the ComboSet query takes the active flag directly
    ''' instead of switching between two queries.
    ''' </summary>
    Friend Sub Show_Promotion_Ordering_ComboSet()
        Cursor.Current = Cursors.WaitCursor
        Try
            dsData = New System.Data.DataSet()
            ComboSetObj.Select_ComboSetHeader_Ordering(dsData, chbActive.Checked)
            _selected_index = 0
            Dim lord As Integer = 1
            For Each drow As DataRow In dsData.Tables("PromHeader").Rows
                ' Records the 1-based position of the preselected combo set. For example, a match
                ' on the third row gives 3, which the check below turns into index 2.
                If _promno.Trim = CV.String(drow("PromNo")) Then
                    _selected_index = lord
                End If
                drow("Ordering") = lord
                lord = lord + 1
            Next
            Dim keys(0) As DataColumn
            keys(0) = dsData.Tables("PromHeader").Columns("Ordering")
            dsData.Tables("PromHeader").PrimaryKey = keys

            dgOrdering.DataSource = dsData.Tables("PromHeader").DefaultView
            If dgOrdering.RowCount > 0 Then
                ' A match only counts when PromNo is non-blank. Otherwise the first row is
                ' selected.
                If _selected_index <> 0 Then
                    If _promno.Trim <> "" Then
                        _selected_index -= 1
                    Else
                        _selected_index = 0
                    End If
                Else
                    _selected_index = 0
                End If
                dgOrdering.Rows(_selected_index).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_PromotionView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Loader for every type other than BLL and CBS. It picks the active or all query by the check
    ''' box and then renumbers, keys and selects exactly as the BLL loader does.
    ''' </summary>
    Friend Sub Show_Promotion_Ordering()
        Cursor.Current = Cursors.WaitCursor
        Try
            dsData = New System.Data.DataSet()
            If chbActive.Checked Then
                PromObj.Select_PromHeader_Ordering_Active(dsData, _promtype)
            Else
                PromObj.Select_PromHeader_Ordering_All(dsData, _promtype)
            End If
            _selected_index = 0
            Dim lord As Integer = 1
            For Each drow As DataRow In dsData.Tables("PromHeader").Rows
                If _promno.Trim = CV.String(drow("PromNo")) Then
                    _selected_index = lord
                End If
                drow("Ordering") = lord
                lord = lord + 1
            Next
            Dim keys(0) As DataColumn
            keys(0) = dsData.Tables("PromHeader").Columns("Ordering")
            dsData.Tables("PromHeader").PrimaryKey = keys

            dgOrdering.DataSource = dsData.Tables("PromHeader").DefaultView
            If dgOrdering.RowCount > 0 Then
                If _selected_index <> 0 Then
                    If _promno.Trim <> "" Then
                        _selected_index -= 1
                    Else
                        _selected_index = 0
                    End If
                Else
                    _selected_index = 0

                End If
                dgOrdering.Rows(_selected_index).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_PromotionView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected row's contents with its neighbour, above when xMoveUp is True and below
    ''' otherwise, then moves the selection with it. Ordering stays with the row position, so the
    ''' promotions move while the numbers 1..n stay in place.
    ''' </summary>
    Private Sub Move_Up_Down_Promotion(ByVal xMoveUp As Boolean)
        Try
            If dgOrdering.RowCount = 0 Then Exit Sub
            Dim dtPromHeader As System.Data.DataTable = dsData.Tables("PromHeader")
            Dim indx1 As Integer, indx2 As Integer
            indx2 = _selected_index
            ' An index of -1 comes from dgOrdering_Click when the clicked Ordering value is not
            ' found in the table.
            If indx2 = -1 Then Exit Sub
            If xMoveUp = True Then
                ' The first row cannot move up and the last cannot move down, so these cases
                ' return without changes.
                If indx2 = 0 Then Exit Sub
                indx1 = indx2 - 1
            Else
                If indx2 = dtPromHeader.Rows.Count - 1 Then Exit Sub
                indx1 = indx2 + 1
            End If
            ' Both rows are copied before either is overwritten, so each side still reads its
            ' neighbour's original values. The copies are read by position: items 1 to 6 must be
            ' PromType, PromNo, PromDesc, Alway, StartDate and EndDate in that order, because they
            ' are written back by name.
            Dim drow1 As System.Object() = dtPromHeader.Rows(indx2).ItemArray
            Dim drow2 As System.Object() = dtPromHeader.Rows(indx1).ItemArray
            ' Example: with index 2 moving up, indx1 is 1. Row 2 takes row 1's six fields, row 1
            ' takes row 2's, and the selection moves to row 1.
            dtPromHeader.Rows(indx2)("PromType") = drow2(1)
            dtPromHeader.Rows(indx2)("PromNo") = drow2(2)
            dtPromHeader.Rows(indx2)("PromDesc") = drow2(3)
            dtPromHeader.Rows(indx2)("Alway") = drow2(4)
            dtPromHeader.Rows(indx2)("StartDate") = drow2(5)
            dtPromHeader.Rows(indx2)("EndDate") = drow2(6)
            dtPromHeader.Rows(indx1)("PromType") = drow1(1)
            dtPromHeader.Rows(indx1)("PromNo") = drow1(2)
            dtPromHeader.Rows(indx1)("PromDesc") = drow1(3)
            dtPromHeader.Rows(indx1)("Alway") = drow1(4)
            dtPromHeader.Rows(indx1)("StartDate") = drow1(5)
            dtPromHeader.Rows(indx1)("EndDate") = drow1(6)
            ' AcceptChanges commits the swap as the rows' current values, and re-applying the sort
            ' on Ordering keeps grid rows in table order so indx1 still points at the moved
            ' promotion.
            dtPromHeader.AcceptChanges()
            dtPromHeader.DefaultView.Sort = "Ordering"
            dtPromHeader = Nothing
            dgOrdering.Rows(indx1).Selected = True
            _selected_index = indx1
            _moved = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Move_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _moved = False
        End Try
    End Sub
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' An empty grid disables both move buttons here. They are enabled again only after the
            ' active box reloads the list.
            If dgOrdering.RowCount = 0 Then
                btnMoveUp.Enabled = False
                btnMoveDown.Enabled = False
                Exit Sub
            End If
            Move_Up_Down_Promotion(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnMoveUp", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Try
            ' Unlike move up, an empty grid here returns without changing the buttons.
            If dgOrdering.RowCount = 0 Then Exit Sub
            Move_Up_Down_Promotion(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnMoveDown", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every row's PromType, PromNo and position, not just the rows that moved. Writing
    ''' stops at the first update call that fails, and that failure is shown. With no rows, ret stays
    ''' False and the failure message appears.
    ''' </summary>
    Private Function Save_Promotion_Ordering() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Dim ret As Boolean = False
        Try
            Dim PromType As String
            Dim PromNo As String
            Dim xOrdering As Integer
            ' Rows are read in table order, and after a move each row's Ordering is its position,
            ' so the saved numbers follow what the grid shows.
            For Each drow As DataRow In dsData.Tables("PromHeader").Rows
                PromType = CV.String(drow("PromType"))
                PromNo = CV.String(drow("PromNo"))
                xOrdering = CV.Integer(drow("Ordering"))
                ' Bill discounts go through their own update call; every other non-combo type uses
                ' the general one.
                If _promtype = "BLL" Then
                    ret = PromObj.Update_PromHeader_Ordering_BLL(PromType, PromNo, xOrdering)
                Else
                    ret = PromObj.Update_PromHeader_Ordering(PromType, PromNo, xOrdering)
                End If
                If Not ret Then Exit For
            Next
            If ret Then
                Dim msg As String = "The promotion ordering has been successfully updated."
                MessageAlert.Show_NoHeader(Get_Language_ExactData(msg), "Update Ordering", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Dim msg As String = "Cannot update the promotion ordering."
                MessageAlert.Show_NoHeader(Get_Language_ExactData(msg), "Update Ordering", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Save_Promotion_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Saves combo set order by PromNo and Ordering only. It stops at the first failed update, and
    ''' with no rows ret stays False so the failure message is shown.
    ''' </summary>
    Private Function Save_ComboSet_Promotion_Ordering() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Dim ret As Boolean = False
        Try
            Dim PromNo As String
            Dim xOrdering As Integer
            For Each drow As DataRow In dsData.Tables("PromHeader").Rows
                PromNo = CV.String(drow("PromNo"))
                xOrdering = CV.Integer(drow("Ordering"))
                ret = ComboSetObj.Update_ComboSetHeader_Ordering(PromNo, xOrdering)
                If Not ret Then Exit For
                ' DoEvents lets the form repaint between database calls while the loop runs.
                Application.DoEvents()
            Next
            If ret Then
                Dim msg As String = "The promotion ordering has been successfully updated."
                MessageAlert.Show_NoHeader(Get_Language_ExactData(msg), "Update Ordering", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Dim msg As String = "Cannot update the promotion ordering."
                MessageAlert.Show_NoHeader(Get_Language_ExactData(msg), "Update Ordering", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Save_ComboSet_Promotion_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return ret
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim msg As String = "Do you want to save the changes?"
        ' The default button is No, so pressing Enter on the prompt cancels the save.
        If MessageAlert.Show_NoHeader(Get_Language_ExactData(msg), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Try
            ' CBS is matched case-insensitively here, so the save path follows the upper-cased
            ' code.
            If _promtype.ToUpper = "CBS" Then
                ' The form closes only when the save reports success. On failure it stays open
                ' with the edited order still in place.
                If Save_ComboSet_Promotion_Ordering() Then
                    Me.Close()
                End If
            Else
                If Save_Promotion_Ordering() Then
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgOrdering_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgOrdering.CellContentClick

    End Sub
    Private Sub dgOrdering_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgOrdering.Click
        Try
            If dgOrdering.RowCount = 0 Then Exit Sub
            With dsData.Tables("PromHeader")
                ' Reads the Ordering value in the clicked grid row, finds that row by primary key,
                ' and stores its table index. If no row matches, Find returns Nothing and IndexOf
                ' yields -1, which makes the move routine do nothing.
                _selected_index = .Rows.IndexOf(.Rows.Find(dgOrdering.Item("ColOrdering", dgOrdering.CurrentRow.Index).Value))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "dgCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chbActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbActive.CheckedChanged

    End Sub

    ''' <summary>
    ''' Reloads the list with the new active filter using the same type dispatch as Load, then
    ''' re-enables the move buttons that an empty grid may have disabled. The loaders show their own
    ''' errors, and anything else thrown here is silently ignored.
    ''' </summary>
    Private Sub chbActive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chbActive.Click
        Try
            If _promtype = "BLL" Then
                Show_Promotion_Ordering_BLL()
            ElseIf _promtype = "CBS" Then
                Show_Promotion_Ordering_ComboSet()
            Else
                Show_Promotion_Ordering()
            End If
            btnMoveUp.Enabled = True
            btnMoveDown.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
End Class
