' A modal picker that lists employees and hands the chosen employee code back to the caller.
' Before showing it, the caller sets PositionLevel and optionally ForUserAccount or ForSales. On
' load, Show_Employee picks one of the Employee query methods from those settings, fills dsEmp and
' builds one list row per employee. Selecting a row stores its code in _EmpCode. OK, or a
' double-click, closes with DialogResult.OK only when that code is non-blank, after which the
' caller reads EmployeeCode.
Imports System.Windows.Forms

Public Class frmSelectEmployee

#Region "Variables"
    ''' <summary>
    ''' Defaults to 0 when never set, so the general view is then filtered by "0"; only a negative
    ''' value lists employees without a position filter.
    ''' </summary>
    Private _PositionLevel As Int16
    Private _EmpCode As String = ""
    Private _ForUserAccount As Boolean
    Private _ForSales As Boolean
#End Region

#Region "Objects"
    Private EmployeeObj As New Employee()
#End Region

#Region "DataSet"
    Private dsEmp As DataSet
#End Region

#Region "Property"
    Friend WriteOnly Property PositionLevel() As Int16
        Set(ByVal value As Int16)
            _PositionLevel = value
        End Set
    End Property

    Friend ReadOnly Property EmployeeCode() As String
        Get
            Return _EmpCode
        End Get
    End Property

    Friend WriteOnly Property ForUserAccount() As Boolean
        Set(ByVal value As Boolean)
            _ForUserAccount = value
        End Set
    End Property

    Friend WriteOnly Property ForSales() As Boolean
        Set(ByVal value As Boolean)
            _ForSales = value
        End Set
    End Property
#End Region

    Private Sub frmSelectEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        Call Show_Employee()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Show_Employee()

        Dim lsvItem As ListViewItem

        Try

            Me.lsvEmployee.Items.Clear()

            dsEmp = New DataSet

            ' ForUserAccount is tested first, so if both flags are set the login view wins and
            ' PositionLevel is ignored.
            If _ForUserAccount = True Then
                Call EmployeeObj.Select_Employee_Login_View(dsEmp)
            ElseIf _ForSales = True Then
                Call EmployeeObj.Select_Employee_Sales_View(dsEmp, CStr(_PositionLevel))
            Else
                If _PositionLevel < 0 Then
                    Call EmployeeObj.Select_Employee_View(dsEmp)
                Else
                    Call EmployeeObj.Select_Employee_View(dsEmp, CStr(_PositionLevel))
                End If
            End If

            ' If the query produced no "Employee" table, this throws, and the catch below reports
            ' it in a message box.
            For Each dRow As DataRow In dsEmp.Tables("Employee").Rows
                lsvItem = New ListViewItem
                With lsvItem
                    ' The first column holds EmpCode, and lsvEmployee_SelectedIndexChanged reads
                    ' it back from Text as the returned code.
                    .Text = CV.String(dRow.Item("EmpCode"))
                    .SubItems.Add(CV.String(dRow.Item("EmpName")))
                    .SubItems.Add(CV.String(dRow.Item("PositionName")))
                    ' Case-insensitive, so "n" or "N" shows Normal; any other value, including an
                    ' empty one, shows Holding.
                    If CV.String(dRow.Item("EmpStatus")).ToUpper = "N" Then
                        .SubItems.Add("Normal")
                    Else
                        .SubItems.Add("Holding")
                    End If
                End With
                Me.lsvEmployee.Items.Add(lsvItem)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' _EmpCode stays blank until a row is selected, so the dialog stays open rather than
        ' returning OK with no employee.
        If _EmpCode.Trim = "" Then
            Dim oMsg As String = "Invalid Employee Data.!!!"
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(oMsg), "EmpCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            Try
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "OK_Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lsvEmployee_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvEmployee.DoubleClick
        Try
            ' Routing through OK applies the same blank-code check to double-clicks.
            Me.OK_Button.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lsvEmployee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvEmployee.SelectedIndexChanged
        Try
            ' This event also fires when the selection is cleared, and resetting _EmpCode then
            ' makes OK refuse to close.
            If Me.lsvEmployee.SelectedItems.Count > 0 Then
                _EmpCode = CV.String(Me.lsvEmployee.SelectedItems(0).Text)
            Else
                _EmpCode = ""
            End If
        Catch ex As Exception
            _EmpCode = ""
        End Try
    End Sub

End Class
