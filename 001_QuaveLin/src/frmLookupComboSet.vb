''' <summary>
''' Combo set lookup of frmComboSet:
''' lists the combo set headers and hands the chosen CSetNo back in Selected_Lookup.
''' </summary>
Public Class frmLookupComboSet
    ''' <summary>
    ''' The field starts as "" so the Trim check in btnSelect_Click works before any row is chosen.
    ''' </summary>
    Private _selected_lookup As String = ""
    Private ComboSetObj As New ComboSet
    Private dsComboSet As New DataSet

    ''' <summary>
    ''' Empty until a row is chosen; read it only after DialogResult.OK.
    ''' </summary>
    Friend ReadOnly Property Selected_Lookup() As String
        Get
            Return _selected_lookup
        End Get
    End Property

    Private Sub frmLookupComboSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_ComboSet()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_ComboSet()
        Try
            ' The grid binds to the "ComboSetHeader" table this call puts in dsComboSet. If that
            ' table is missing, DefaultView throws and the catch below shows the message.
            ComboSetObj.Select_ComboSetHeader_Lookup(dsComboSet)
            dgComboSet.DataSource = dsComboSet.Tables("ComboSetHeader").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgComboSet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgComboSet.DoubleClick
        ' Routing the double-click through the button means the same blank-code warning guards
        ' both ways of choosing.
        btnSelect.PerformClick()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgComboSet
                If .RowCount > 0 AndAlso .CurrentRow IsNot Nothing Then
                    ' The code is read from the grid column named ColCode, not from a data column,
                    ' so renaming that column breaks the lookup.
                    _selected_lookup = CV.String(.Item("ColCode", .CurrentRow.Index).Value)
                Else
                    _selected_lookup = ""
                End If
            End With
        Catch ex As Exception
            ' A failed read is treated as an empty code, so the user sees the selection warning
            ' below rather than an error box.
            _selected_lookup = ""
        End Try
        ' With no code, the warning is shown and the dialog stays open.
        If _selected_lookup.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Wrong selection, please try again."), "Code", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Only a non-blank code reaches here, and setting DialogResult closes the modal dialog.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel closes the dialog without changing Selected_Lookup.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
