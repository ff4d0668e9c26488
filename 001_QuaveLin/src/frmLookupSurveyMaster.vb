' Shows survey set headers from SurveyObj in a FlexGrid and returns the chosen set number through
' SetNo with an OK result. Data rows are inserted ahead of the grid's last row, which stays in
' place and cannot be picked. The Select button and a grid double-click share one selection path.
Imports C1.Win.C1FlexGrid

Public Class frmLookupSurveyMaster
    Private _setno As String
    Public SurveyObj As New Survey

    Public Property SetNo() As String
        Get
            SetNo = _setno
        End Get
        Set(ByVal Value As String)
            _setno = Value
        End Set
    End Property

    Private Sub ShowSurveyMaster()
        Dim ds As New DataSet
        ds = SurveyObj.GetSurveyMasterHeader
        Dim newrow As Integer
        With SurveyGrid
            For Each row As DataRow In ds.Tables(0).Rows

                ' --- Set header values
                newrow = .Rows.Count - 1
                ' Inserting at Rows.Count - 1 on each pass keeps the records in source order
                ' before the last row. With Count 2, the first record goes in at 1 and the next at
                ' 2.
                .Rows.Insert(newrow)
                .Item(newrow, "SetNo") = row("SetNo")
                .Item(newrow, "SetDesc") = row("SetDesc")

            Next
            .Row = 1
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmLookupSurveyMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)
        Call ShowSurveyMaster()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' If the cursor is on the last row, nothing is selected and the dialog stays open.
        If SurveyGrid.Row <> SurveyGrid.Rows.Count - 1 Then
            _setno = SurveyGrid.Item(SurveyGrid.Row, "SetNo")
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub SurveyGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurveyGrid.DoubleClick
        Call btnSelect_Click(Me, System.EventArgs.Empty)
    End Sub

End Class
