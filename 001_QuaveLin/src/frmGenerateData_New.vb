' Runs a user-selected set of batch jobs: end-of-period processing, a rebuild of each customer's
' order history with averages, accumulation by customer, special free-item processing and sales
' target generation. The OK handler runs each checked job in turn, and every job reports progress
' through the shared ProgressBar1. CallCard is the only job whose logic is built here. It loads
' customers, document dates, items and stock into one DataSet through GenerateDataObj, clears the
' order history, and then filters those views per customer to write history rows and averaged
' figures. On Load, CurrentTask is filled from the form caption and the opening is logged.
Imports QuaveLin.AccumulateBO
Imports QuaveLin.EndDailyBO
Imports QuaveLin.JALNOREX.Generate

Public Class frmGenerateData_New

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

    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' One shared instance serves all of CallCard's reads and writes, so the tables it fills and
    ''' the history it deletes belong to the same object.
    ''' </summary>
    Private GenerateDataObj As New GenerateData

    Private Function CallCard(ByVal iGroupCode As String, ByVal NumOrder As Short) As Short
        Dim dsTemp As New DataSet
        Dim i, j As Integer

        Dim drMas As DataRow
        Dim drDetail As DataRow
        Dim drDate As DataView
        Dim dvItem As DataView
        Dim drItem, drDate1, drStock As DataRowView
        Dim dvStock As DataView
        Dim sNo, sDocDate As String

        Dim NoOfOrder1 As Short = 0

        ' These loads run before the Try, so a failure here is not caught by CallCard's own
        ' handler and reaches the handler in Button_Ok_Click instead.
        GenerateDataObj.GetCustomer(dsTemp)
        GenerateDataObj.GetDocDate(dsTemp)
        drDate = dsTemp.Tables("dtDate").DefaultView
        GenerateDataObj.GetItem(dsTemp)
        dvItem = dsTemp.Tables("dtItem").DefaultView
        GenerateDataObj.GetStock(dsTemp)
        dvStock = dsTemp.Tables("dtStock").DefaultView

        Try

            ' The bar advances one step per customer, and the Finally block resets it to zero.
            ProgressBar1.Maximum = dsTemp.Tables("dtCust").Rows.Count
            ProgressBar1.Value = 0
            ProgressBar1.Update()

            ' The old history is deleted before the rebuild. An error partway through leaves only
            ' the customers processed so far.
            GenerateDataObj.DeleteOrderHistory()
            GenerateDataObj.DeleteOrderHistory_del()

            For Each drMas In dsTemp.Tables("dtCust").Rows
                drDate.RowFilter = "CustNo = '" & drMas("CustNo") & "'"
                Dim NoOfSales As Int16 = 0
                Dim NoOfSales_Low As Int16 = 0
                Dim NoOfOrder2 As Int16 = 0

                Dim AvgNoOfItem As Int16
                Dim AvgNetTotal As Double
                Dim TotalPrice As Double = 0
                sDocDate = Nothing

                For Each drDate1 In drDate
                    ' NumOrder caps distinct invoice dates, not rows. With NumOrder = 4, every row of
                    ' the fourth date is still processed, and the loop stops at a fifth new date.
                    If NoOfSales = NumOrder AndAlso sDocDate <> drDate1("InvDate") Then
                        Exit For
                    End If

                    ' Only dates with a positive net total add item rows. Stock rows are merged
                    ' for every date.
                    If drDate1("SumNetTotal") > 0 Then

                        dvItem.RowFilter = " SalesNo = " & CSQ(drDate1("SalesNo")) & " And CustNo = " & CSQ(drMas("CustNo")) & " And DocDate = " & CSQ(drDate1("InvDate"))

                        For Each drItem In dvItem
                            GenerateDataObj.AddOrderHistory(drItem)
                            NoOfOrder2 += 1
                        Next

                    End If

                    dvStock.RowFilter = "CustNo = " & CSQ(drMas("CustNo")) & " And CountDate = " & CSQ(drDate1("InvDate"))

                    For Each drStock In dvStock
                        ' A result of 0 from UpdateOrderHistory means no existing row was updated.
                        ' The stock row is then added as a new history row and counted.
                        If GenerateDataObj.UpdateOrderHistory(drStock) = 0 Then
                            GenerateDataObj.AddOrderHistory_Stock(drStock)
                            NoOfOrder2 += 1
                        End If
                    Next

                    ' When SumNetTotal is positive, dvItem was just refiltered to this date, so a
                    ' date counts as a sale only if it actually had item rows.
                    If drDate1("SumNetTotal") > 0 AndAlso dvItem.Count > 0 Then
                        NoOfSales_Low = NoOfSales_Low + 1
                    End If

                    ' Every processed row's SumNetTotal is added, including zero or negative ones
                    ' that never raise NoOfSales_Low.
                    TotalPrice = TotalPrice + drDate1("SumNetTotal")
                    ' A date is counted as new only when it differs from the previous row's date,
                    ' so repeats that are not adjacent are counted again.
                    If sDocDate <> drDate1("InvDate") Then
                        NoOfSales = NoOfSales + 1
                        sDocDate = drDate1("InvDate")
                    End If

                Next


                ' Example: 10 history rows over 3 qualifying dates with a total of 900 give
                ' AvgNoOfItem = 10 \ 3 = 3 (integer division) and AvgNetTotal = 300.
                If NoOfSales_Low > 0 Then
                    AvgNoOfItem = NoOfOrder2 \ NoOfSales_Low
                    AvgNetTotal = TotalPrice / NoOfSales_Low
                Else
                    AvgNoOfItem = 0
                    AvgNetTotal = 0
                End If

                ' This runs for every customer. A customer with no qualifying sales is written
                ' with zeros.
                GenerateDataObj.UpateCustomer(AvgNoOfItem, AvgNetTotal, drMas("CustNo"))

                ProgressBar1.Value = ProgressBar1.Value + 1
                ProgressBar1.Update()

            Next
        Catch ex As Exception
            ' The error is shown and the remaining customers are skipped. Because it is caught
            ' here, later jobs in Button_Ok_Click still run.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ProgressBar1.Value = 0
            ProgressBar1.Update()
        End Try
        Return NoOfOrder1
    End Function

    Private Function Accumulate()
        AccumulateBO.Generate_Accumulate_by_Customer(ProgressBar1)
    End Function

    ''' <summary>
    ''' Errors are shown and swallowed here, so later jobs still run. The wait cursor is always
    ''' restored.
    ''' </summary>
    Private Sub SpecialFreeeItem()
        Dim resInfo As New EndDailyBO.ResultInfo
        Cursor.Current = Cursors.WaitCursor
        Try

            End_Free_SpecialTarget(resInfo, ProgressBar1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEndDaily", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Jobs run in this fixed order. An exception escaping one job is shown and skips the
    ''' later jobs and the "Finished" message.
    ''' </summary>
    Private Sub Button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        Try

            If chbEndStock.Checked Then
                EndPeriod()
            End If


            If chkCalledCard.Checked Then
                ' The empty group code and a cap of four distinct invoice dates per customer are
                ' passed.
                Call CallCard("", 4)
            End If

            If chkAccumulatePurchase.Checked Then
                Call Accumulate()
            End If

            If chkSpecialFreeItem.Checked Then
                SpecialFreeeItem()
            End If

            If chkSalesTarget.Checked Then
                GenTarget()
            End If

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Finished"), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the result of EndPeriod_Transaction_New, or False if it throws, since the error is
    ''' shown and swallowed.
    ''' </summary>
    Private Function EndPeriod() As Boolean
        EndPeriod = False

        Dim EndPeriodObj As New EndPeriod

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim lastEndPeriod As String = EndPeriodObj.Get_SystemConf_LastEndPeriod()
            ' In manual mode, the stored last end period is replaced by the picker's four-digit
            ' year, a slash and its two-digit month.
            If chbEndPeriodManual.Checked Then
                lastEndPeriod = Format(dtYearMonth.Value, "yyyy") + "/" + Format(dtYearMonth.Value, "MM")
            End If
            EndPeriod = EndPeriodBL.EndPeriod_Transaction_New(ProgressBar1, lblWorking, lastEndPeriod, chbEndPeriodManual.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    Private Sub GenTarget()
        Dim Sales = New Sales()
        Dim date_time As String
        ' Uses the same year/month text layout as the manual end period. With no Try here, a
        ' failure skips the "Finished" message and the later jobs.
        date_time = DateAndTime.Now.Year.ToString("0000") & "/" & DateAndTime.Now.Month.ToString("00")
        Dim boTarget As New TargetBO(date_time)
        boTarget.Generate(ProgressBar1)
    End Sub


    Private Sub frmGenerateData_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)
        ' The caption text before its first dot becomes TaskID, and that text's first character
        ' becomes MainMenu. The caption needs at least one character before the dot, or Substring
        ' throws.
        Dim TaskName() As String = Text.Split(".")
        With CurrentTask
            .MainMenu = TaskName(0).Substring(0, 1)
            .TaskID = TaskName(0)
            _TaskID = .TaskID
            .ScreenName = Text
            .ChangeData = ""
            Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        End With
    End Sub

    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

    Private Sub chbEndStock_CheckedChanged(sender As Object, e As EventArgs) Handles chbEndStock.CheckedChanged
        Try
            ' The period panel is enabled only while the end-stock job is selected.
            pnlPeriod.Enabled = chbEndStock.Checked
        Catch
        End Try
    End Sub

    Private Sub chkAccumulatePurchase_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccumulatePurchase.CheckedChanged
    End Sub

    Private Sub chbEndPeriodManual_CheckedChanged(sender As Object, e As EventArgs) Handles chbEndPeriodManual.CheckedChanged
        Try
            ' The picker is enabled only in manual mode, which is the only time EndPeriod reads
            ' it.
            dtYearMonth.Enabled = chbEndPeriodManual.Checked
        Catch
        End Try
    End Sub


    Private Sub chbEndStock_Click(sender As Object, e As EventArgs) Handles chbEndStock.Click

    End Sub
End Class
