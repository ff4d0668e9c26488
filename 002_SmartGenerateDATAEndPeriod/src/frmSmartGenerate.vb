''' <summary>
''' Runs an unattended end-of-period batch. On load it reads a database index from Interface.ini,
''' uses it to pick and decrypt a connection string from DBConnect.ini, opens the database and
''' starts Timer1. On the seventh tick the timer runs four steps in a fixed order on the UI thread:
''' the end-period transaction, the order history rebuild, special free items and monthly targets.
''' It writes each step's start and finish times to lblFinshed, then exits. The steps share the
''' DBObj connection and the pgbWorking progress bar, and the StartExported flag keeps the batch
''' from starting twice.
''' </summary>
Public Class frmSmartGenerate
    Private _GroupID As String
    Private _TaskID As String

    Private GroupPermissionObj As GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord
    Private EndPeriodObj As EndPeriod
    Private GenerateDataObj As New GenerateData
    ''' <summary>
    ''' Count_Time_Report counts timer ticks while the batch has not started; the tick handler
    ''' starts the batch when it reaches 7.
    ''' </summary>
    Private Count_Time_Report As Int16 = 0, Count_Time_Exit As Int16 = 0
    ''' <summary>
    ''' Set to True just before the first step, so any tick after the batch has started does
    ''' nothing.
    ''' </summary>
    Private StartExported As Boolean = False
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

    Private _InterfaceINI As String = ""
    ''' <summary>
    ''' Raw text of the DB key from Interface.ini, kept as read before conversion to the database
    ''' index.
    ''' </summary>
    Private _DBINI As String = ""

    Private Sub frmSmartGenerate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Clean up for closing
        Try
            ' Any exception from closing is ignored so the form can still close, including when no
            ' connection was ever opened.
            DBObj.Close_Connection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        'Read date format, calendar type
        GET_CALENDAR_TYPE()
        ' Must run before Read_DBConnection, which builds its key name from the Use_DatabaseIndex
        ' set here.
        Read_InterfaceINI()
        Read_DBConnection()

        ' The timer only starts once a connection exists; otherwise the application exits and no
        ' batch step runs.
        If Login_Database() Then
            System.Threading.Thread.Sleep(1000)
            Timer1.Start()
        Else
            Application.Exit()
        End If


        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Read_InterfaceINI()
        Try
            Dim iniObj As New clsReadWriteINI


            ' Reads key DB in section DBConnect. A value of "2" gives index 2; an empty or
            ' non-numeric value makes CShort throw, which is shown and leaves Use_DatabaseIndex
            ' unchanged.
            iniObj.FileName = Application.StartupPath & "\Interface.ini"
            _DBINI = iniObj.ReadINIFile("DBConnect", "DB", "")
            Use_DatabaseIndex = CShort(_DBINI)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
    End Sub
    Private Function Read_DBConnection() As Boolean
        Try
            Dim iniObj As New clsReadWriteINI
            Dim ConnectionStringEn As String

            iniObj.FileName = Application.StartupPath & "\DBConnect.ini"
            ' The key name carries the index, so index 2 reads ConnStrDB2 from the Connection
            ' section.
            ConnectionStringEn = iniObj.ReadINIFile("Connection", "ConnStrDB" & Use_DatabaseIndex.ToString)

            ' An empty value returns before decryption is tried.
            If ConnectionStringEn = "" Then
                Return False
            End If

            ' The stored value is encrypted and must go through Rijndael.Decrypt before it can be
            ' used as a connection string.
            Dim ConnectionString = Rijndael.Decrypt(ConnectionStringEn)

            LANRERO.ConnectionString = ConnectionString
            ' read driver
            Dim arr1() As String = LANRERO.ConnectionString.Split(";")
            For Each s As String In arr1
                If (s.ToUpper.StartsWith("DRIVER")) Then
                    If (s.Contains("MySQL ODBC")) Then
                        LANRERO.DB_DRIVER = "MySQL ODBC"
                    ElseIf (s.Contains("SQL Server")) Then
                        LANRERO.DB_DRIVER = "SQL Server"
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Can not read Connection String" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Function Read_DBConnection_Ixlemex() As Boolean

    End Function
    Private Function Login_Database() As Boolean
        Try
            DBObj = New Database
            DBObj.Open_Connection()

            ' Add UserLog Object
            If DBObj.Exist_Connection Then
                ' The user log object is created only after a live connection, because the login
                ' record written next goes to the database.
                UserLOGObj = New UserLog
                Save_Log_Login("melvero", CurrentTask, "", "Connect Database", 1, 0, 0, 0, 0)


            End If
            ' The caller's decision to start the batch rests on this flag, not on whether
            ' Open_Connection threw.
            Return DBObj.Exist_Connection
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Login", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each step runs synchronously inside this handler, so the window cannot repaint by itself.
    ''' The explicit Update calls after each label and picture change are what make progress
    ''' visible.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If Timer1.Enabled Then
                If Not StartExported Then
                    Count_Time_Report += 1
                    ' Exact equality is enough because the counter stops growing once
                    ' StartExported is set.
                    If Count_Time_Report = 7 Then
                        StartExported = True
                        PictureBox1.Visible = True
                        PictureBox1.Update()

                        'End Period---------------------------------
                        lblFinshed.Text = "EndPeriod:" & vbCrLf & " Started=" & Now
                        lblFinshed.Update()
                        EndPeriod()

                        lblFinshed.Text &= "  Finshed=" & Now & vbCrLf
                        lblFinshed.Update()

                        'Call Card-------------------------------------------
                        lblFinshed.Text &= "CallCard:" & vbCrLf & " Started=" & Now
                        lblFinshed.Update()
                        ' Rebuilds order history from each customer's four most recent distinct
                        ' invoice dates.
                        CallCard("", 4, pgbWorking)
                        lblFinshed.Text &= "  Finshed=" & Now & vbCrLf
                        lblFinshed.Update()

                        'Free Special Item----------------------------------------
                        lblFinshed.Text &= "SpecialFreeeItem:" & vbCrLf & " Started=" & Now
                        lblFinshed.Update()
                        SpecialFreeeItem(pgbWorking)
                        lblFinshed.Text &= "  Finshed=" & Now
                        lblFinshed.Update()


                        lblFinshed.Text &= "Target:" & vbCrLf & " Started=" & Now
                        lblFinshed.Update()
                        ' Runs last, after the free-item step has finished.
                        GenTarget()
                        lblFinshed.Text &= "  Finshed=" & Now
                        lblFinshed.Update()

                        PictureBox1.Visible = False
                        System.Threading.Thread.Sleep(1000)
                        Timer1.Stop()
                        Application.Exit()
                    End If
                End If
            End If

        Catch ex As Exception
            ' A step that throws ends the run, as a finished one does, instead of leaving it idle.
            Timer1.Stop()
            Application.Exit()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as EndPeriod below: it reads the last end period from system
    ''' configuration and runs the transaction with the form's progress bar and label.
    ''' </summary>
    Private Function EndPeriod_Ixlemex() As Boolean
        Dim EndPeriod As String
        Dim bResult As Boolean = False
        EndPeriodObj = New EndPeriod

        ' first find out the month to be treated
        Cursor.Current = Cursors.WaitCursor


        Try
            EndPeriod = EndPeriodObj.Get_SystemConf_LastEndPeriod()
            bResult = EndPeriodBL.EndPeriod_Transaction_New(pgbWorking, lblWorking, EndPeriod)
            Return bResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds order history for every customer and stores the customer's average lines per
    ''' invoice and average value per invoice. The return value is set to 0 and never changed.
    ''' </summary>
    Private Function CallCard(ByVal iGroupCode As String, ByVal NumOrder As Int16, ByRef progress As ProgressBar) As Int16
        Dim ds As New DataSet
        Dim OrderNo As Int16
        Dim AvgMat As Double
        Dim AvgOrder As Int16
        Dim rowCust As DataRow
        Dim rowInvoice As DataRowView
        Dim rowDetail As DataRowView
        Dim rowDetailStock As DataRowView
        Dim ViewDate As DataView
        Dim ViewItem As DataView
        Dim ViewStock As DataView
        Dim CountInvoice As Int16
        Dim CountDetail As Int16
        Dim SumMat As Double
        Dim InsertHis As Integer
        Dim Back_InvoiceMain As String

        CallCard = 0
        InsertHis = 0

        ' All four tables are loaded into one DataSet up front; the loop below narrows them with
        ' RowFilter per customer instead of querying again.
        GenerateDataObj.GetCustomer(ds)
        GenerateDataObj.GetDocDate(ds)
        ViewDate = ds.Tables("dtDate").DefaultView
        GenerateDataObj.GetItem(ds)
        ViewItem = ds.Tables("dtItem").DefaultView

        GenerateDataObj.GetStock(ds)
        ViewStock = ds.Tables("dtStock").DefaultView

        Try
            ' One progress step per customer row.
            progress.Maximum = ds.Tables("dtCust").Rows.Count
            progress.Value = 0
            progress.Update()

            ' Both history tables are cleared first, so the inserts below start from empty rather
            ' than adding to an earlier run.
            GenerateDataObj.DeleteOrderHistory()
            GenerateDataObj.DeleteOrderHistory_del()


            For Each rowCust In ds.Tables("dtCust").Rows
                ViewDate.RowFilter = "CustNo = '" & rowCust("CustNo") & "'"

                OrderNo = 0
                Back_InvoiceMain = ""
                CountDetail = 0
                CountInvoice = 0
                SumMat = 0
                For Each rowInvoice In ViewDate
                    ' Consecutive invoices with the same InvDate count as one order. The loop
                    ' stops at the first new date once NumOrder distinct dates have been seen, in
                    ' the order the date view returns them, so every row of the last date counts.
                    If OrderNo = NumOrder AndAlso Back_InvoiceMain <> rowInvoice("InvDate") Then
                        Exit For
                    End If
                    ' Only invoices with a positive SumNetTotal add item rows and can count as an
                    ' invoice, but every invoice still adds to SumMat and can advance OrderNo.
                    If rowInvoice("SumNetTotal") > 0 Then 'has mat
                        ' Item rows must match the invoice's sales number, the customer and a
                        ' DocDate equal to the invoice date.
                        ViewItem.RowFilter = " SalesNo = " & CSQ(rowInvoice("SalesNo")) & " And CustNo = " & CSQ(rowCust("CustNo")) & " And DocDate = " & CSQ(rowInvoice("InvDate"))

                        For Each rowDetail In ViewItem
                            GenerateDataObj.AddOrderHistory(rowDetail)
                            CountDetail += 1
                        Next
                        ' An invoice counts toward the averages only if at least one item row
                        ' matched it.
                        If ViewItem.Count > 0 Then
                            CountInvoice += 1
                        End If
                    End If
                    'Dieu chinh: free item duoc nhap truc tiep trong campaign
                    ViewStock.RowFilter = "CustNo = " & CSQ(rowCust("CustNo")) & " And CountDate = " & CSQ(rowInvoice("InvDate"))
                    For Each rowDetailStock In ViewStock
                        InsertHis = GenerateDataObj.UpdateOrderHistory(rowDetailStock)
                        If InsertHis = 0 Then
                            GenerateDataObj.AddOrderHistory_Stock(rowDetailStock)
                            CountDetail += 1
                        End If
                    Next

                    SumMat += rowInvoice("SumNetTotal")
                    If Back_InvoiceMain <> rowInvoice("InvDate") Then
                        OrderNo += 1
                        Back_InvoiceMain = rowInvoice("InvDate")
                    End If
                Next
                If CountInvoice > 0 Then
                    ' Integer division truncates: 10 detail lines over 3 invoices gives AvgOrder
                    ' 3, and SumMat 900 gives AvgMat 300. The zero branch avoids dividing by zero
                    ' for customers with no counted invoice.
                    AvgOrder = CountDetail \ CountInvoice
                    AvgMat = SumMat / CountInvoice
                Else
                    AvgOrder = 0
                    AvgMat = 0
                End If
                GenerateDataObj.UpateCustomer(AvgOrder, AvgMat, rowCust("CustNo"))
                progress.Value += 1
                progress.Update()
            Next

        Catch ex As Exception
            ' An exception ends the loop for all remaining customers; Finally still resets the
            ' progress bar.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            progress.Value = 0
            progress.Update()
        End Try
    End Function

    Private Sub GenTarget()
        'Add target
        Dim tblTarget As New DataTable
        Dim TargetID As String
        Dim TargetBOObj As JALNOREX.Generate.TargetBO
        '2014/09
        TargetID = Now.Year.ToString("0000") & "/" & Now.Month.ToString("00")
        TargetBOObj = New JALNOREX.Generate.TargetBO(TargetID)
        ' One pass when this month has targets.
        tblTarget = New Target().GetTargetPeriod().Tables(0)
        ' Generate runs once for each row whose YearMonth equals TargetID; with no matching row,
        ' nothing is generated.
        For Each RowTarget As DataRow In tblTarget.Select("YearMonth = " & CSQ(TargetID))
            TargetBOObj.Generate(pgbWorking)
        Next
    End Sub
    Private Function Accumulate()
        ' Runs the customer accumulation on the form's progress bar.
        AccumulateBO.Generate_Accumulate_by_Customer(pgbWorking)
    End Function

    Private Sub SpecialFreeeItem(ByVal ProgressBar1 As ProgressBar)
        Dim ResultInfoRe As EndDailyBO.ResultInfo = Nothing

        Cursor.Current = Cursors.WaitCursor
        Try

            ' Errors are shown under the title btnEndDaily, and the cursor is restored in Finally
            ' whether or not the call succeeds.
            EndDailyBO.End_Free_SpecialTarget(ResultInfoRe, ProgressBar1)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEndDaily", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub
    Private Function EndPeriod() As Boolean
        Dim LastEndPeriod As String
        Dim bResult As Boolean = False
        EndPeriodObj = New EndPeriod


        Cursor.Current = Cursors.WaitCursor
        Try
            ' The last completed end period from system configuration is passed on, together with
            ' the progress bar and label that the transaction updates.
            LastEndPeriod = EndPeriodObj.Get_SystemConf_LastEndPeriod()
            bResult = EndPeriodBL.EndPeriod_Transaction_New(pgbWorking, lblWorking, LastEndPeriod)
            Return bResult
        Catch ex As Exception
            ' After an exception the function falls through to return the default False.
            MessageBox.Show(ex.Message, "EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Function

    Private Sub lblFinshed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFinshed.Click

    End Sub
End Class
