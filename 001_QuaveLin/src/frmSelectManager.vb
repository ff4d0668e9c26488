' A dialog lists employees at the position level one above the caller-supplied level, filtered by
' the branch string, and hands back the chosen employee's code. The caller must set PositionLevel
' and BranchCodeString before showing the form, because loading builds the list from them.
' Selecting a row stores its code. OK or a double-click closes with DialogResult.OK only when a
' code is held. The caller then reads ManagerCode.
Option Explicit On
Public Class frmSelectManager
    Dim _PositionLevel As Int16
    Dim _ManagerCode As String = ""
    Dim _BranchCodeString As String = ""
    Dim EmployeeObj As New Employee
    Dim dsManager As DataSet
    Friend WriteOnly Property PositionLevel() As Short
        Set(ByVal Value As Short)
            _PositionLevel = Value
        End Set
    End Property
    Friend ReadOnly Property ManagerCode() As String
        Get
            Return _ManagerCode
        End Get
    End Property
    Friend WriteOnly Property BranchCodeString() As String
        Set(ByVal Value As String)
            _BranchCodeString = Value
        End Set
    End Property
#Region "Form Control"

    Private Sub frmSelectManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Call Show_Employee_Manager()
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "Form Manage"

    Private Sub Show_Employee_Manager()
        Try
            lsvManager.Items.Clear()
            dsManager = New DataSet
            ' The query level is PositionLevel plus one, so a caller passing 3 gets employees at
            ' level 4. The rows must come back in a table named "Employee"; otherwise the loop
            ' throws and the error box appears.
            EmployeeObj.Select_Employee_View(dsManager, _PositionLevel + 1, _BranchCodeString)
            For Each drEmployee As DataRow In dsManager.Tables("Employee").Rows
                Dim lvItem As New ListViewItem
                With lvItem
                    .Text = CV.String(drEmployee("EmpCode"))
                    .SubItems.Add(CV.String(drEmployee("EmpName")))
                    .SubItems.Add(CV.String(drEmployee("PositionName")))
                    ' The status check ignores case. Any value other than "N", including an empty
                    ' one, is shown as "Holding".
                    If CV.String(drEmployee("EmpStatus")).ToUpper = "N" Then
                        .SubItems.Add("Normal")
                    Else
                        .SubItems.Add("Holding")
                    End If
                End With
                lsvManager.Items.Add(lvItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Employee_Manager", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Button Control"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            OK_Button.Click
        ' Stops OK when nothing is selected, since _ManagerCode is cleared whenever the selection
        ' becomes empty.
        If _ManagerCode.Trim = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid Manager Data."), "ManagerCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "OK_Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            Cancel_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "ListView Control"
    Private Sub lsvManager_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvManager.DoubleClick
        Try
            ' A double-click goes through the same check as OK. So a double-click with no
            ' selection shows the warning instead of closing the dialog.
            OK_Button.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lsvManager_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvManager.SelectedIndexChanged
        Try
            If lsvManager.SelectedItems.Count > 0 Then
                ' Only the first selected item counts, and its Text is the EmpCode column set when
                ' the list was filled.
                _ManagerCode = CV.String(lsvManager.SelectedItems(0).Text)
            Else
                _ManagerCode = ""
            End If
        Catch ex As Exception
            _ManagerCode = ""
        End Try
    End Sub

#End Region
End Class
