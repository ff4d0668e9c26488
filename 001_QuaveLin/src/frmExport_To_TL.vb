' Windows form that writes sales and return transaction data to an export folder and shows the row
' counts in a list view. On load it reads the folder path from Interface.ini beside the
' executable, creates the folder if it is missing, enables export from the group's permission and
' logs the opening. The export button runs Export_QAD, which hands the folder, the progress bar
' and two count variables to GBReport.Sales_And_Return_Transaction, then adds one summary row. The
' path lives in the _InterfaceINI field and is also copied to ExportQAD.InterfacePath.
Imports System.IO
Imports System.Data.SqlClient
Public Class frmExport_To_TL
    Dim _GroupID As String
    Dim _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord

    Dim rows As New ExportData.AffectRow
    Dim _InterfaceINI As String = ""

    ''' <summary>
    ''' Must be set, with TaskID, before the form loads, because Load passes both to
    ''' Get_GroupPermission and CurrentTask.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property
    Private Sub frmExport_To_TL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call Clear_Screen()
        Call Read_InterfaceINI()

        ' Runs after Clear_Screen, which always enables the export button, so this permission
        ' check has the final say at load time.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        End With
        With CurrentTask
            .MainMenu = "01"
            .TaskID = _TaskID
            .ScreenName = "Export QAD"
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False
        lblWork.Text = ""
        lsvInfo.Items.Clear()
        btnExport.Enabled = True
        btnCancel.Enabled = False
        btnCancel.Visible = False
        btnExport.Focus()
    End Sub
    ''' <summary>
    ''' The local variable shadows the field of the same name, so Me. is needed to store the path in
    ''' the form. On any error a message box is shown and loading goes on with whatever path was
    ''' read.
    ''' </summary>
    Private Sub Read_InterfaceINI()
        Try
            Dim _InterfaceINI As clsReadWriteINI = New clsReadWriteINI
            _InterfaceINI.FileName = Application.StartupPath & "\Interface.ini"
            ' Reads key Text from section Export_TL, with an empty default if the key is absent.
            Me._InterfaceINI = _InterfaceINI.ReadINIFile("Export_TL", "Text", "")
            ExportQAD.InterfacePath = Me._InterfaceINI
            If System.IO.Directory.Exists(Me._InterfaceINI) = False Then
                System.IO.Directory.CreateDirectory(Me._InterfaceINI)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        btnExport.Enabled = False
        lblPleasewait.Enabled = True

        Cursor.Current = Cursors.WaitCursor
        Try
            ' The argument is not read inside Export_QAD.
            If Me.Export_QAD(False) Then
                Save_Log(CurrentTask, "", "", 1, 1, 1, 1, 0)
                MessageBox.Show("Export Transaction Data Success.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("Export Transaction Data Not Success.!!!", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            btnExport.Enabled = True
            lblPleasewait.Enabled = False
            ' Resets progress and the status label even after a failure, so the next export starts
            ' clean.
            pgbImport.Value = 0
            lblWork.Text = ""
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Function Export_QAD(ByVal use_backup_before_export As Boolean) As Boolean
        Dim affected_rows As Integer
        Dim total_rows As Integer
        Dim R As Boolean
        Dim I As New ExportData.AffectRow
        Cursor.Current = Cursors.WaitCursor
        Try

            lsvInfo.Items.Clear()
            lblWork.Text = "<Sales Transaction>"
            Cursor.Current = Cursors.WaitCursor
            ' affected_rows and total_rows are passed ByRef and filled by the call; the bar is
            ' passed so the call can show progress.
            I.Result = GBReport.Sales_And_Return_Transaction(_InterfaceINI, pgbImport, affected_rows, total_rows)

            ' Total is the number of rows processed and Inserted the number written, as shown in
            ' the list view columns.
            I.Total = total_rows : I.Inserted = affected_rows
            R = Export_Information("Sales Transaction", I)

            Cursor.Current = Cursors.Default

            ' A failed export overrides a successful list view update: with Result False and
            ' Export_Information True, the function returns False.
            If I.Result = False Then R = I.Result

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_QAD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return R
    End Function
    ''' <summary>
    ''' Returns False only if building or adding the row throws; the error title reads
    ''' Import_Information.
    ''' </summary>
    Function Export_Information(ByVal iTableName As String, ByVal irows As ExportData.AffectRow) As Boolean
        Try
            'Add Item
            Dim InfoItem As New ListViewItem
            InfoItem.Text = iTableName
            With InfoItem
                ' The format "##0" prints the integer with at least one digit and no separators,
                ' so 0 shows as "0" and 1234 as "1234".
                .SubItems.Add(irows.Total.ToString("##0"))  'Total
                .SubItems.Add(irows.Inserted.ToString("##0"))  'Inserted
                .SubItems.Add(irows.ERR)  'ERR
            End With
            lsvInfo.Items.Add(InfoItem)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
End Class
