''' <summary>
''' Modal lookup dialog that lists reward headers in a grid and hands the chosen row's reward number
''' back to the caller. On load it fills a fresh DataSet through RewardObj.Select_Header_Lookup and
''' binds the grid to its "RewardHeader" table. OK copies the current row's ColRewardNo cell into
''' _promno, which PromotionNo exposes, and then closes with DialogResult.OK. Double-clicking the
''' grid runs the same OK path. Cancel closes with DialogResult.Cancel and leaves _promno as it was.
''' PromotionNo therefore holds a selection only after an OK result; if the grid is empty it is set
''' to "" and the dialog stays open.
''' </summary>
Public Class frmLookupReward
    Dim RewardObj As New Reward
    Dim dsData As DataSet
    Dim _promno As String
    Friend ReadOnly Property PromotionNo() As String
        Get
            Return _promno
        End Get
    End Property


    Private Sub frmLookupReward_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub frmLookupReward_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Set_Language(Me)
        Show_RewardData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_RewardData()
        Cursor.Current = Cursors.WaitCursor
        Try
            dsData = New DataSet
            RewardObj.Select_Header_Lookup(dsData)
            dgReward.DataSource = dsData.Tables("RewardHeader").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_RewardData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            With dgReward
                If .RowCount > 0 Then
                    _promno = .Item("ColRewardNo", .CurrentRow.Index).Value
                Else
                    _promno = ""
                    Exit Sub
                End If
            End With
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgReward_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgReward.CellContentClick

    End Sub

    Private Sub dgReward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgReward.Click

    End Sub

    Private Sub dgReward_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgReward.DoubleClick
        Try
            Me.btnOK.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
End Class
