' A Windows form that, after a yes/no confirmation, generates the accumulate promotion data by
' calling AccumulateBO.Generate_Accumulate_by_Customer with a ResultInfo, the progress bar and the
' working label. Loading the form resets the screen and applies the language. A click shows a
' placeholder "Please wait" row, replaces it with a result row once the call returns, and then
' fills the labels for success or failure. Exceptions are caught and shown in message boxes titled
' with the handler's name.
Imports System.Threading

Public Class frmGenerateAccumulate

#Region "Local Variable Declaration :"

    Private _GroupID As String
    Private _TaskID As String

    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing

#End Region

#Region "Property Set Declaration :"

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

#End Region


#Region "frmGenerate Event Handles :"

    Private Sub frmGenerateAccumulate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Me.Clear_Screen()

        LanguageRM.Set_Language(Me)

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Procedure :"


#Region "Clear_Screen"

    ''' <summary>
    ''' Sets the progress bar to the range 0 to 10 at 0, blanks both labels and empties the list
    ''' view. It runs on load and again before each generation, so no rows or text from an earlier
    ''' run remain.
    ''' </summary>
    Private Sub Clear_Screen()

        Try

            lblPleaseWait.Text = ""

            pgbProcess.Minimum = 0
            pgbProcess.Maximum = 10
            pgbProcess.Value = 0
            lblWorking.Text = ""

            lsvInfo.Items.Clear()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


#End Region

#Region "Button events on form :"

#Region "btnGenerateClick"
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click


        ' Answering No returns before anything on screen is changed.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to generate the accumulate promotion data ?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim riReturn As New AccumulateBO.ResultInfo
        Dim itm As ListViewItem

        Try


            Me.Clear_Screen()

            ' Each sleep blocks the UI thread for one second, so generation starts at least two
            ' seconds after the click.
            Thread.Sleep(1000)

            lblPleaseWait.Text = "Please wait..."

            Thread.Sleep(1000)

            riReturn.EndName = "Generate Accumulate"

            itm = New ListViewItem
            itm.Text = riReturn.EndName
            itm.SubItems.Add("Please wait")
            itm.SubItems.Add("")
            Me.lsvInfo.Items.Add(itm)

            ' The call runs on the UI thread and fills riReturn. The progress bar and working
            ' label are passed in so it can update them.
            AccumulateBO.Generate_Accumulate_by_Customer(riReturn, pgbProcess, lblWorking)
            ' Removes the last row, which is the placeholder just added, because Clear_Screen left
            ' the list empty.
            lsvInfo.Items.Item(lsvInfo.Items.Count - 1).Remove()


            itm = New ListViewItem
            itm.Text = riReturn.EndName
            itm.SubItems.Add(riReturn.SuccessText)
            itm.SubItems.Add(riReturn.ErrorText)
            Me.lsvInfo.Items.Add(itm)


            If riReturn.Success = True Then

                ' On success the bar is forced to its maximum, whatever value the generator left.
                ' On failure the bar keeps its value and a message box follows.
                pgbProcess.Value = pgbProcess.Maximum

                lblPleaseWait.Text = LanguageRM.Get_Language("Success")

                lblWorking.Text = riReturn.SuccessText

            Else

                lblPleaseWait.Text = LanguageRM.Get_Language("Not Success.")
                lblWorking.Text = riReturn.ErrorText

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot generate the accumulate promotion data."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnGenerate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region


#Region "btnExitClick"
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnExit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#End Region


End Class
