' Handles the transfer-to-van form's suggestion button, the Enter key in the warehouse and
' salesperson boxes, and the filling of the detail grid with suggested quantities. Enter in the
' salesperson box loads the salesperson and shows or hides the suggestion button, depending on the
' Use_Transfer_Suggestion setting. The button opens frmTransferSuggest, and on OK passes its
' choices to Suggestion. Suggestion checks the document state, clears the grid, and writes one row
' per suggested item, priced and measured in the item's biggest unit. SumVolume is then called to
' total the volume.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.Win.C1FlexGrid
Imports CMS.Cls_Util
Imports C1.Win.C1Input
Imports CMS


Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

#Region "Transfer to Van Suggestion"
    Private Sub btnSuggestion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuggestion.Click
        ' Ignores clicks that arrive while the form is still loading its data.
        If IsLoading Then Exit Sub

        ' More than two grid rows means lines already exist, and Suggestion clears them all
        ' through ClearDetailGrid, so the user must confirm first.
        If Me.DetailGrid.Rows.Count > 2 Then
            If Windows.Forms.DialogResult.No = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want the suggestion ?"), "Confirm Suggest", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) Then
                Exit Sub
            End If
        End If
        Try
            Dim frm As New frmTransferSuggest()
            Dim DialogRes As DialogResult
            DialogRes = frm.ShowDialog()
            If DialogRes = Windows.Forms.DialogResult.OK Then
                ' The dialog supplies three values: whether to use the one-day method, the last
                ' requisition date and the requisition date.
                Call Suggestion(frm.Use_1_Day, frm.Last_Requisition_Date, frm.Requisition_Date)
                ' The button is hidden after any OK from the dialog, even when Suggestion returned
                ' False because a check failed. It is shown again only by Enter in the salesperson
                ' box.
                btnSuggestion.Enabled = False
                btnSuggestion.Visible = False
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSuggestion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Resets the wait cursor that Suggestion sets, including when an exception ends the
            ' work early.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub txtWarehouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWarehouse.KeyDown

    End Sub

    Private Sub txtWarehouse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWarehouse.KeyPress
        Try
            If Asc(e.KeyChar) = Keys.Enter Then
                If txtWarehouse.TextLength > 0 Then
                    ' Only an Enter keystroke with a non-empty box loads the warehouse. Other keys
                    ' pass through unchanged.
                    Call Show_Warehouse(txtWarehouse.Text)
                    'Show On Van Volume
                    If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        ' On this path the van number is passed, as on the salesperson path.
                        Call Show_OnVan_Volume(lblVanNo.Text)
                        ' SumVolume runs after the on-van volume is shown, so the total includes
                        ' what the van already carries.
                        Call SumVolume()
                    End If
                    ' Marks the form as changed so the new warehouse counts as an edit.
                    Me.IsModified = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub txtWarehouse_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarehouse.TextChanged

    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown

    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        Try
            If Asc(e.KeyChar) = Keys.Enter Then
                If txtSalesNo.TextLength > 0 Then
                    ' Loads the salesperson and the related labels, such as lblVanNo, which the
                    ' volume check and Suggestion read afterwards.
                    Call Show_SalesInfo(txtSalesNo.Text, True)
                    'Show On Van Volume
                    If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                        Call Show_OnVan_Volume(lblVanNo.Text)
                        Call SumVolume()
                    End If
                    ' Only the exact value "0" hides the button. Any other value, including an
                    ' empty one, shows it.
                    If Me.Use_Transfer_Suggestion = "0" Then
                        btnSuggestion.Enabled = False
                        btnSuggestion.Visible = False
                    Else
                        btnSuggestion.Enabled = True
                        btnSuggestion.Visible = True
                    End If
                    Me.IsModified = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtSalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub txtSalesNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesNo.TextChanged

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes and the grid has been rebuilt. Checks that fail
    ''' show a warning and return False without touching the grid.
    ''' </summary>
    Private Function Suggestion(ByVal _Use_1_Day As Boolean, ByVal _Last_Requisition_Date As String, ByVal _Requisition_Date As String) As Boolean
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim SuggestObj As New SuggestBO
            Dim dt As New DataTable
            Dim dr As DataRow
            Dim dtUnit As New DataTable
            Dim drUnit As DataRow
            Dim intR As Short
            Dim OnHand As Integer = 0
            Dim VolumeFactor As Single = 0
            Dim WeightFactor As Double = 0

            ' A salesperson is needed because both suggestion generators use the salesperson
            ' number together with the van number.
            If txtSalesNo.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid Salesman.!!!"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtSalesNo.Focus()
                Return False
            End If

            'Get data from transfer request and generate suggestion
            If Microsoft.VisualBasic.Left(lblDocStatus.Text.Trim, 1) <> "N" Then
                ' Only documents whose status text starts with "N" can receive a suggestion.
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Can not suggest document.") & vbCrLf & lblDocNo.Text, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If
            ' An empty lblUpdateStk is refused just like "Yes". A "No" label is then checked again
            ' against the stored flag in case the stock was updated elsewhere.
            If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock can not be updated becasue they have been updated already."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            Else
                If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "1") Then  'Updated already
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock can not be updated becasue they have been updated already."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            End If

            If _Use_1_Day = True Then
                ' True selects GenSuggest and False selects GenSuggestLongTime. Both take the same
                ' salesperson, van and two date values.
                dt = SuggestObj.GenSuggest(txtSalesNo.Text, lblVanNo.Text, _Last_Requisition_Date, _Requisition_Date)
            Else
                dt = SuggestObj.GenSuggestLongTime(txtSalesNo.Text, lblVanNo.Text, _Last_Requisition_Date, _Requisition_Date)
            End If

            ' Existing lines are discarded, so the grid then holds only the generated rows.
            Call ClearDetailGrid()

            For Each dr In dt.Rows
                With Me.DetailGrid
                    ' Each row is inserted just before the grid's last row, and its sequence
                    ' number equals its row index.
                    intR = .Rows.Count - 1
                    .Rows.Insert(intR)
                    .Item(intR, "ColSeq") = intR
                    .Item(intR, "ColItemCode") = dr.Item("ItemCode")
                    .Item(intR, "ColDescription") = ProdObj.GetProductName(CStr(dr.Item("ItemCode")))
                    ' These header label values are copied unchanged into every generated row.
                    .Item(intR, "ColWHStock") = Me.lblWHStock.Text
                    .Item(intR, "ColRequestAll") = Me.lblRequestAll.Text
                    .Item(intR, "ColRequestQty") = Me.lblRequestQty.Text
                    .Item(intR, "ColCoverage") = Me.lblCoverageDay.Text

                    'Get biggest unit
                    dtUnit = UnitItemObj.GetBiggestUnit(CStr(dr.Item("ItemCode")))
                    ' OnHand is reset for each item so no value carries over from the previous
                    ' one. Volume and weight use whatever value it holds after GetOnhandTotalUnit.
                    OnHand = 0
                    ' If an item has no unit row, its grid row keeps only the sequence, code,
                    ' description and copied header values, with no quantity or price.
                    If dtUnit.Rows.Count > 0 Then
                        drUnit = dtUnit.Rows(0)

                        VolumeFactor = ProdObj.GetProductFactor(CStr(dr.Item("ItemCode")), "Factor4")
                        WeightFactor = ProdObj.GetProductFactor(CStr(dr.Item("ItemCode")), "Weight")

                        .Item(intR, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblVanNo.Text, CStr(dr.Item("ItemCode")), OnHand)
                        .Item(intR, "ColCurrentStockVolume") = Convert.ToString(VolumeFactor * OnHand)
                        .Item(intR, "ColCurrentStockWeight") = Convert.ToSingle(WeightFactor * OnHand)
                        ' The suggestion is converted to the biggest unit. For example, a
                        ' SuggestQty of 25 with a UnitFactor of 12 gives 2.08.
                        .Item(intR, "ColSuggestQty") = Math.Round(dr.Item("SuggestQty") / drUnit.Item("UnitFactor"), 2)
                        If dr.Item("SuggestQty") > 0 Then
                            .Item(intR, "ColQty") = Math.Round(dr.Item("SuggestQty") / drUnit.Item("UnitFactor"), 2)
                            ' The stock quantity is computed from the rounded quantity, so in the
                            ' example it is 2.08 × 12 = 24.96, not 25.
                            .Item(intR, "ColStockQty") = .Item(intR, "ColQty") * drUnit.Item("UnitFactor")
                        Else
                            ' A suggestion of zero or less leaves the quantity at zero, while
                            ' ColSuggestQty still shows the raw converted value.
                            .Item(intR, "ColQty") = 0
                            .Item(intR, "ColStockQty") = 0
                        End If
                        .Item(intR, "ColUnitCode") = drUnit.Item("UnitCode")
                        .Item(intR, "ColUnitFactor") = drUnit.Item("UnitFactor")
                        .Item(intR, "ColUnitName") = drUnit.Item("UnitName")
                        .Item(intR, "ColCost") = drUnit.Item("UnitCost")
                        .Item(intR, "ColPrice") = drUnit.Item("UnitPrice")
                        ' The amount is the big-unit quantity times UnitPrice, rounded to two
                        ' decimals.
                        .Item(intR, "ColAmount") = Math.Round(.Item(intR, "ColQty") * drUnit.Item("UnitPrice"), 2)
                        .Item(intR, "ColRequisVolume") = VolumeFactor * .Item(intR, "ColQty")
                        ' The total volume adds the volume already on the van to the volume being
                        ' requested. Total weight is built the same way.
                        .Item(intR, "ColTotalVolume") = .Item(intR, "ColCurrentStockVolume") + .Item(intR, "ColRequisVolume")
                        .Item(intR, "ColRequisWeight") = WeightFactor * .Item(intR, "ColQty")
                        .Item(intR, "ColTotalWeight") = .Item(intR, "ColCurrentStockWeight") + .Item(intR, "ColRequisWeight")

                    End If
                End With
            Next

            ' The count excludes one row, which matches the sequence numbering used for the
            ' inserted rows.
            lblSeq.Text = Convert.ToString(Me.DetailGrid.Rows.Count - 1)
            Call SumVolume()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Suggestion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function


#End Region

End Class
