''' <summary>
''' A form that runs up to four batch jobs, chosen by check boxes, when OK is pressed: end of
''' period, call-card order history, accumulated purchases and special free items. The jobs run in
''' that fixed order and all report progress through the shared ProgressBar1. CallCard, EndPeriod
''' and SpecialFreeeItem catch and show their own errors, so a failing job does not stop later ones
''' and "Finished" is still shown. On load the form fills CurrentTask from its caption and logs that
''' the form was opened.
''' </summary>
Public Class frmGenerateData

    Private _GroupID As String
    ''' <summary>
    ''' Load overwrites any value set through TaskID with the ID taken from the caption.
    ''' </summary>
    Private _TaskID As String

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

    Dim GenerateDataObj As New GenerateData
    ''' <summary>
    ''' For each customer, rebuilds order history from the customer's first NumOrder distinct
    ''' invoice dates in view order. It then stores the average items and average amount per visit
    ''' on the customer. It always returns 0.
    ''' </summary>
    Private Function CallCard(ByVal iGroupCode As String, ByVal NumOrder As Int16) As Short
        Dim lastDate As String
        Dim tDataSet As New DataSet
        Dim Rcust As DataRow
        Dim Rorder As DataRowView
        Dim RDate As DataRowView
        Dim RStock As DataRowView
        Dim vwOrderHis As DataView
        Dim vwDate As DataView
        Dim vwStock As DataView

        Dim invRef As Int32

        CallCard = 0

        ' All four tables are loaded into one DataSet up front; the loop below only changes the
        ' row filters of their default views.
        GenerateDataObj.GetCustomer(tDataSet)
        GenerateDataObj.GetDocDate(tDataSet)
        vwDate = tDataSet.Tables("dtDate").DefaultView
        GenerateDataObj.GetItem(tDataSet)
        vwOrderHis = tDataSet.Tables("dtItem").DefaultView
        GenerateDataObj.GetStock(tDataSet)
        vwStock = tDataSet.Tables("dtStock").DefaultView

        Try
            ProgressBar1.Maximum = tDataSet.Tables("dtCust").Rows.Count
            ProgressBar1.Value = 0
            ProgressBar1.Update()
            ' Both clearing calls run once, before any customer is processed.
            GenerateDataObj.DeleteOrderHistory()

            GenerateDataObj.DeleteOrderHistory_del()

            For Each Rcust In tDataSet.Tables("dtCust").Rows

                vwDate.RowFilter = "CustNo = '" & Rcust.Item("CustNo") & "'"

                Dim DateCount As Short = 0
                Dim VisitCount As Short = 0
                Dim ItemCount As Short = 0
                Dim AvgItem As Int16
                Dim AvgAmt As Double
                Dim OrderAmt As Double = 0
                lastDate = Nothing

                For Each RDate In vwDate    'each docdate
                    ' The loop stops at the first row with a new date once NumOrder dates are
                    ' counted, so every row sharing the last counted date is still processed. With
                    ' NumOrder 4 and dates D1 to D5, D5 triggers the exit.
                    If DateCount = NumOrder AndAlso lastDate <> RDate.Item("InvDate") Then    'cal only  last  period
                        Exit For
                    End If

                    If RDate.Item("SumNetTotal") > 0 Then
                        vwOrderHis.RowFilter = " SalesNo = " & _
                                            CSQ(RDate.Item("SalesNo")) & _
                                            " And CustNo = " & _
                                            CSQ(CStr(Rcust.Item("CustNo"))) & _
                                            " And DocDate = " & _
                                            CSQ(RDate.Item("InvDate"))

                        For Each Rorder In vwOrderHis
                            GenerateDataObj.AddOrderHistory(Rorder)
                            ItemCount = ItemCount + 1
                        Next
                    End If
                    vwStock.RowFilter = "CustNo = " & CSQ(CStr(Rcust.Item("CustNo"))) & _
                                       " And CountDate = " & CSQ(RDate.Item("InvDate"))
                    For Each RStock In vwStock
                        ' A return of 0 means no existing history row took the stock count, so the
                        ' stock row is added as a new item and counted.
                        invRef = GenerateDataObj.UpdateOrderHistory(RStock)
                        If invRef = 0 Then
                            GenerateDataObj.AddOrderHistory_Stock(RStock)
                            ItemCount = ItemCount + 1
                        End If
                    Next

                    ' The item view still holds this date's filter, so a visit counts only when
                    ' the date had a positive total and at least one item row.
                    If RDate.Item("SumNetTotal") > 0 AndAlso vwOrderHis.Count > 0 Then
                        VisitCount = VisitCount + 1
                    End If
                    ' Totals that are zero or negative are still added, even though they never
                    ' count as a visit.
                    OrderAmt = OrderAmt + RDate.Item("SumNetTotal")
                    If lastDate <> RDate.Item("InvDate") Then
                        DateCount = DateCount + 1
                        lastDate = RDate.Item("InvDate")
                    End If
                Next
                If VisitCount > 0 Then
                    ' This is integer division: 10 items over 3 visits gives AvgItem 3, while
                    ' AvgAmt keeps its fraction.
                    AvgItem = ItemCount \ VisitCount
                    AvgAmt = OrderAmt / VisitCount
                Else
                    AvgItem = 0
                    AvgAmt = 0
                End If
                GenerateDataObj.UpateCustomer(AvgItem, AvgAmt, CStr(Rcust.Item("CustNo")))
                ProgressBar1.Value += 1
                ProgressBar1.Update()
            Next
        Catch ex As Exception
            ' An exception ends the whole customer loop, so customers not yet reached keep their
            ' old averages.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ProgressBar1.Value = 0
            ProgressBar1.Update()
        End Try

    End Function

    Private Function Accumulate()
        AccumulateBO.Generate_Accumulate_by_Customer(Me.ProgressBar1)

    End Function

    Private Sub SpecialFreeeItem()
        ' The cursor is set to waiting only for the duration of this job.
        Dim oResultInfo As New EndDailyBO.ResultInfo

        Cursor.Current = Cursors.WaitCursor
        Try
            EndDailyBO.End_Free_SpecialTarget(oResultInfo, Me.ProgressBar1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEndDaily", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub Button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Ok.Click

        Try
            If chbEndStock.Checked Then
                ' End of period runs first, so the later jobs see its results.
                EndPeriod()
            End If

            If chkCalledCard.Checked Then
                ' Asks for four distinct invoice dates per customer.
                CallCard("", 4)
            End If

            If chkAccumulatePurchase.Checked Then
                Accumulate()
            End If

            If chkSpecialFreeItem.Checked Then
                SpecialFreeeItem()
            End If

            MessageBox.Show("Finished", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Function EndPeriod() As Boolean
        Dim Res As Boolean = False
        Dim EndPeriodObj As New EndPeriod

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim lastEndPeriodCode As String = EndPeriodObj.Get_SystemConf_LastEndPeriod
            ' Passes the last end-period code read from system configuration; any failure is shown
            ' here and Res stays False.
            Res = EndPeriodBL.EndPeriod_Transaction_New(Me.ProgressBar1, Me.lblWorking, lastEndPeriodCode, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        Return Res
    End Function

    Private Sub GenTarget(ByVal _targetType As String)
        Select Case _targetType
            Case "sales"

        End Select

    End Sub

    Private Sub frmGenerateData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Words() As String
        Call Set_Language(Me)

        ' The part of the caption before the first dot becomes the task ID, and its first
        ' character becomes the menu. For example, "A12.Generate" gives "A12" and "A". An empty
        ' leading part makes Substring throw.
        Words = Text.Split(CChar("."))
        With CurrentTask
            .MainMenu = Words(0).Substring(0, 1)
            .TaskID = Words(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With

        Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
    End Sub

    Private Sub Button_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub
End Class
