''' <summary>
''' Lists the promotions of one type in a grid and closes with OK once the user confirms a real
''' promotion row. The caller must set PromotionType before the form loads, because Load applies the
''' language settings and then fills the grid from PromObj using that type. The grid keeps its first
''' row and a trailing last row. Each reload empties everything between those two rows and inserts
''' each promotion just above the trailing row. OK, a double-click or Enter accept the choice, and
''' Cancel or Escape close the form with Cancel.
''' </summary>
Public Class frmLookupProm
    Private ds As New DataSet

    Private _promtype As String
    Public Property PromotionType() As String
        Get
            Return _promtype
        End Get
        Set(ByVal Value As String)
            _promtype = Value
        End Set
    End Property

    Public PromObj As New Promotion()

    Private Sub ClearPromGrid()
        ' Removes rows 1 through the second-to-last. With 5 rows, Count - 2 = 3 rows (1 to 3) go,
        ' leaving row 0 and the trailing row. With only 2 rows the count is 0 and nothing is
        ' removed.
        PromGrid.Rows.RemoveRange(1, PromGrid.Rows.Count - 2)
    End Sub

    Private Sub ShowPromotionList()
        Call ClearPromGrid()

        Try
            ds = PromObj.GetPromHeaderByType(_promtype)
            With PromGrid
                Dim r As DataRow, i As Int16
                For Each r In ds.Tables(0).Rows
                    ' Inserting at Count - 1 puts each record just above the trailing row, so
                    ' records keep the query's order. Starting from the two kept rows, the first
                    ' record goes to index 1 and the next to index 2.
                    i = CType(.Rows.Count - 1, Int16)
                    .Rows.Insert(i)
                    .Item(i, "colPromNo") = CV.[String](r("PromNo"))
                    .Item(i, "colPromDesc") = CV.[String](r("PromDesc"))
                    ' Null or empty dates leave the cell blank; stored dates go through
                    ' RevertDateFromLANREROFormat before short-date display.
                    If Not IsDBNull(r("StartDate")) AndAlso r("StartDate") <> "" Then .Item(i, "colStartDate") = FormatDateTime(mFunction.RevertDateFromLANREROFormat(CStr(r("StartDate"))), DateFormat.ShortDate)
                    If Not IsDBNull(r("EndDate")) AndAlso r("EndDate") <> "" Then .Item(i, "colEndDate") = FormatDateTime(mFunction.RevertDateFromLANREROFormat(CStr(r("EndDate"))), DateFormat.ShortDate)
                    .Item(i, "colAlway") = CV.[Boolean](r("Alway"))
                    .Item(i, "colApproved") = CV.[Boolean](r("Approved"))
                Next

                ' Makes row 1 current: the first promotion, or the trailing row when the type has
                ' none.
                .Row = 1
            End With
        Catch ex As Exception
            ' A failure in the query or the fill is only reported; any rows inserted before it
            ' stay in the grid.
            MessageBox.Show("Could not show promotion lookup!" & ChrW(13) & ChrW(10) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FormatPromGrid()
        With PromGrid
            .Cols.Fixed = 0
            .Cols.Count = 2

            With .Cols(0)
                .Caption = "Promotion No"
                .Name = "PromNo"
                .Width = 75
            End With

            With .Cols(1)
                .Caption = "Description"
                .Name = "PromDesc"
                .Width = 250
            End With
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Row Count - 1 is the trailing row and holds no promotion. Having it current, or an empty
        ' query result, leaves the dialog open.
        If PromGrid.Row <> PromGrid.Rows.Count - 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmLookupProm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)

        Call ShowPromotionList()
    End Sub

    Private Sub PromGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PromGrid.DoubleClick
        Call btnOK_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmLookupProm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (code 13) and Escape (code 27) are matched through Asc, routing them to the OK and
        ' Cancel handlers.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Call btnOK_Click(Me, EventArgs.Empty)
            Exit Sub
        End If

        If Asc(e.KeyChar) = Keys.Escape Then
            Call btnCancel_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
    End Sub
End Class
