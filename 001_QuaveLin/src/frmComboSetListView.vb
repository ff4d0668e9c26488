''' <summary>
''' The combo set promotions (menu 25A): lists ComboSetHeader (ComboSet.Select_ComboSetHeader_ListView),
''' New opens the wizard, Edit (or a double-click) opens frmComboSet on the chosen number, Delete
''' removes the set with its groups, steps and customer links. frmMDIMain opens it with no
''' properties set.
''' </summary>
Public Class frmComboSetListView

    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Holds the rights of the login group for the combo set promotion task; Set_Permission fills
    ''' it.
    ''' </summary>
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private ComboSetObj As New ComboSet
    Dim dsData As New DataSet

    ''' <summary>
    ''' Sets the language first, then the permissions, and only then loads the grid.
    ''' </summary>
    Private Sub frmComboSetListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        Set_Permission()
        Show_ComboSet_List()
    End Sub
    Private Sub Set_Permission()
        Try
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(mDeclaration.Login_Account.GroupID, TaskMenu.OperationSetting.ComboSetPromotion)
            ' The group ID is lower-cased and trimmed before the match. For the four listed groups
            ' the buttons keep their designer state; every other group has them gated by the
            ' record.
            Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    btnNew.Enabled = (rGroupPermission.Created = RecordPermission.Allow)
                    ' Edit depends on the Viewed right, because it only opens frmComboSet on an
                    ' existing number.
                    btnEdit.Enabled = (rGroupPermission.Viewed = RecordPermission.Allow)
                    btnDelete.Enabled = (rGroupPermission.Deleted = RecordPermission.Allow)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Friend Sub Show_ComboSet_List()
        Try
            ' Each refresh uses a new DataSet, so old tables are dropped. The grid binds to the
            ' table named "ComboSetHeader", which must match the name that
            ' Select_ComboSetHeader_ListView fills.
            dsData = New DataSet
            ComboSetObj.Select_ComboSetHeader_ListView(dsData)
            dgList.DataSource = dsData.Tables("ComboSetHeader").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ComboSet_List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns "" when no row is current. Edit and Delete both stop on "".
    ''' </summary>
    Private Function Selected_CSetNo() As String
        If dgList.CurrentRow Is Nothing Then Return ""
        Return CV.String(dgList.CurrentRow.Cells("CSetNo").Value).Trim
    End Function

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' The list is reloaded after the wizard closes, whatever dialog result it returned.
            Dim frm As New frmComboSet_Wizard With {.GroupID = mDeclaration.Login_Account.GroupID, .TaskID = TaskMenu.OperationSetting.ComboSetPromotion}
            frm.ShowDialog()
            frm.Dispose()
            Show_ComboSet_List()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNew", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Also handles a double-click on the grid.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, dgList.DoubleClick
        Dim xCSetNo As String = Selected_CSetNo()
        If xCSetNo = "" Then Exit Sub
        Try
            Dim frm As New frmComboSet With {.GroupID = mDeclaration.Login_Account.GroupID, .TaskID = TaskMenu.OperationSetting.ComboSetPromotion, .NewRecord = False, .CSetNo = xCSetNo}
            frm.ShowDialog()
            frm.Dispose()
            Show_ComboSet_List()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim xCSetNo As String = Selected_CSetNo()
        If xCSetNo = "" Then Exit Sub
        ' The default button is No (Button2), so pressing Enter cancels the delete.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & vbNewLine & CSQ(xCSetNo), "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
        Try
            ' Any transaction still open on ComboSetObj is rolled back first, so the delete runs
            ' in a fresh one.
            If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
            ComboSetObj.BEGIN_TRANS()
            ' The header is deleted first. If that reports False, nothing else is touched and the
            ' transaction is rolled back.
            Dim result As Boolean = ComboSetObj.Delete_ComboSetHeader(xCSetNo)
            If result Then
                ' The groups, steps and customer links are deleted in the same transaction. Their
                ' results are not checked before the commit.
                ComboSetObj.Delete_ComboSetGroup(xCSetNo)
                ComboSetObj.Delete_ComboSetDetail(xCSetNo)
                ComboSetObj.Delete_Customer_ComboSet(xCSetNo)
                ComboSetObj.COMMIT_TRANS()
            Else
                ComboSetObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            ComboSetObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnDelete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Whichever path ran, a transaction that is still open at this point is rolled back.
            If ComboSetObj.Exist_Transaction Then ComboSetObj.ROLLBACK_TRANS()
        End Try
        ' The grid is reloaded after a successful or failed delete alike.
        Show_ComboSet_List()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
