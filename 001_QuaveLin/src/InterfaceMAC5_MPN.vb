' Moves data between the local database, reached through MAC5_MPN, and caret- or pipe-delimited
' text files. Each export (sales, one-time customers, returns, transfers, billing, payments)
' selects salesman/date groups for a date range and loads that group's header and detail tables
' into a fresh DataSet. A Create_Data_* builder then appends H, Q, L or R lines to a
' StringBuilder, and the text goes to a timestamped file in the export folder. The database
' transaction is committed only when that file step succeeds. Each import copies its source to a
' fixed work file, reads it twice (once to count, once to process) and updates or inserts each
' record in one transaction, logging failures to a .err file and rolling back. The two folder
' paths must be set before any call, and the Result flag is shared by several methods.
Imports System.IO
Imports System.IO.File
Imports System.Text
Imports System.Text.Encoding
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' Every member is Shared, so callers use the class without creating an instance. The folder paths
''' and Result live for the whole process and are seen by every caller.
''' </summary>
Public Class InterfaceMAC5_MPN

    ''' <summary>
    ''' Shared flag returned by the Create_Data_* builders. Those builders only assign False to it,
    ''' in their Catch blocks, and Import_Sales stores its employee save outcome here. A builder's
    ''' return value can therefore reflect an earlier call rather than the current one.
    ''' </summary>
    Private Shared Result As Boolean = False
    ''' <summary>
    ''' Import folder. It is the source for Backup_File_Import, the home of the STK, DEP, STO, PER
    ''' and MI work files, and the place for the .err logs. If it is left empty, Path.Combine
    ''' returns bare names, which resolve against the process's current directory.
    ''' </summary>
    Private Shared _Import_InterfacePath As String = ""
    ''' <summary>
    ''' Export folder where every *_Transaction export that writes a file places it. It must be set
    ''' through Export_InterfacePath before those exports run.
    ''' </summary>
    Private Shared _Export_InterfacePath As String = ""

    ''' <summary>
    ''' The setter is write-only and stores the value without checks. A wrong or missing folder
    ''' therefore only shows up later, as an exception inside the import or backup that uses it.
    ''' </summary>
    Friend Shared WriteOnly Property Import_InterfacePath() As String
        Set(ByVal Value As String)
            _Import_InterfacePath = Value
        End Set
    End Property

    Friend Shared WriteOnly Property Export_InterfacePath() As String
        Set(ByVal Value As String)
            _Export_InterfacePath = Value
        End Set
    End Property

#Region "Backup file"

    ''' <summary>
    ''' Moves every file in the import folder that matches the filetype pattern (for example
    ''' "*.txt") into one new subfolder, Backup\&lt;date&gt;_&lt;time&gt;. The subfolder name is
    ''' built once before the loop, so all files of one call land together. A failed move records
    ''' its message in ERR and the loop carries on, so a later success sets Result back to True
    ''' while ERR keeps the earlier message. With no matching files, nothing is created and Result
    ''' keeps the AffectRow default.
    ''' </summary>
    Friend Shared Function Backup_File_Import(ByVal filetype As String) As ImportData.AffectRow
        Dim xReturn As New ImportData.AffectRow

        Try
            xReturn.ProcessName = "Backup File Import"
            Dim BackupFile As String = ""
            Dim BackupPath As New DirectoryInfo(_Import_InterfacePath & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))
            Dim _fi() As String = System.IO.Directory.GetFiles(_Import_InterfacePath, filetype)
            For Each strFileName As String In _fi

                ' The folder is created inside the loop, on the first file. An empty import folder
                ' therefore leaves no empty backup directory behind, and later iterations find
                ' Exists already True.
                If BackupPath.Exists = False Then
                    BackupPath.Create()
                End If

                Dim fi As New FileInfo(strFileName)
                BackupFile = BackupPath.FullName & "\" & fi.Name

                Try
                    ' Moving rather than copying empties the import folder, so the next run's
                    ' GetFiles does not pick up the same files again.
                    System.IO.File.Move(_Import_InterfacePath & "\" & fi.Name, BackupFile)
                    xReturn.Result = True

                Catch ex As Exception
                    xReturn.Result = False
                    xReturn.ERR = ex.Message
                End Try

            Next
        Catch ex As Exception
            xReturn.Result = False
            xReturn.ERR = ex.Message

        End Try

        Return xReturn

    End Function

#End Region

#Region "ERROR Message"

    ''' <summary>
    ''' Appends three lines to the given .err file: the record number, a context text and the error
    ''' message, each prefixed with the current date and time. The file is opened with append set to
    ''' True, so all errors of one import pile up in order and the file is created on first use. If
    ''' writing fails, a message box is shown and no exception propagates, so the caller's rollback
    ''' and return still run.
    ''' </summary>
    Private Shared Function Save_ErrorFile(ByVal ErrorFileName As String, ByVal intLineError As Integer, ByVal ErrorMessage As String, ByVal Text As String) As String

        Try
            Using sw As StreamWriter = New StreamWriter(ErrorFileName, True, System.Text.Encoding.Default)
                ' Add some text to the file.
                sw.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Line :" & intLineError.ToString)
                sw.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Text :" & Text)
                sw.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Error :" & ErrorMessage)

            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_ErrorFile", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "Transactions"

#Region "PreOrder"


    ''' <summary>
    ''' Exports sales documents of transaction type "3" for the given export type and date range.
    ''' Each Salesman row (one salesman and document date) drives a fresh load of Transac_Header and
    ''' Transac_Detail, and Create_Data_Sales_Return appends H, Q and L lines to sb. No file is
    ''' written here. The text stays in the caller's sb, which is passed ByRef and keeps growing
    ''' across calls unless the caller clears it.
    ''' </summary>
    Friend Shared Function Sales_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByRef sb As StringBuilder, ByVal xWriteFile As Boolean, ByVal xExportType As String, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow

        Dim objMAC5_MPN As New MAC5_MPN
        Dim AffRowReturn As New ExportData.AffectRow

        Dim dsSalesman As New DataSet
        Dim dsData As New DataSet

        Try
            'REVTRN

            objMAC5_MPN.Select_Salesman(dsSalesman, xExportType, "3", xFromDate, xToDate)

            ' Total is the number of salesman/date groups, not documents. It also becomes the
            ' progress bar's maximum, and Count advances by one per group.
            AffRowReturn.Total = dsSalesman.Tables("Salesman").Rows.Count
            AffRowReturn.Result = True

            ' With no groups, Exit Try jumps straight to Finally before BEGIN_TRANS. The function
            ' returns Total 0 and Result True without opening a transaction.
            If AffRowReturn.Total = 0 Then Exit Try

            iProgress.Maximum = AffRowReturn.Total
            iProgress.Value = AffRowReturn.Count
            iWork.Text = "Sales : " & xExportType

            ' The transaction wraps every database call made through objMAC5_MPN in the loop,
            ' including lookups the builder performs. It is closed by the commit, by the rollback
            ' in Catch, or by the Finally check.
            objMAC5_MPN.BEGIN_TRANS()

            For Each dr As DataRow In dsSalesman.Tables("Salesman").Rows

                Dim xSalesNo As String = CV.String(dr("SalesNo"))
                Dim xDocdate As String = CV.String(dr("DocDate"))
                iWork.Text = "Sales : " & xSalesNo & " : " & xDocdate

                ' A new DataSet for each group keeps one salesman/date's Transac_Header and
                ' Transac_Detail rows from mixing with the previous group's tables.
                dsData = New DataSet
                objMAC5_MPN.Select_Transac_Header(dsData, xExportType, "3", xSalesNo, xDocdate)
                objMAC5_MPN.Select_Transac_Detail(dsData, xExportType, "3", xSalesNo, xDocdate)

                AffRowReturn.Result = Create_Data_Sales_Return(objMAC5_MPN, dsData, sb, xExportType)
                AffRowReturn.Count += 1
                iProgress.Value = AffRowReturn.Count

                ' DoEvents lets the progress bar and label repaint during the loop. It also lets
                ' other queued UI events run while the export is half done.
                Application.DoEvents()
            Next

            Try
                If AffRowReturn.Count > 0 Then

                End If

                ' Result is set to True here whatever the builder returned for each group. The
                ' commit therefore depends only on reaching this point without an exception.
                AffRowReturn.Result = True
            Catch ex As Exception
                AffRowReturn.Result = False
            End Try


            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Sales_Transaction : " & xExportType, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Safety net for any path that leaves the transaction open: it is rolled back and the
            ' result is reported as False. After a normal commit, Exist_Transaction is expected to
            ' be False and this does nothing.
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        Return AffRowReturn

    End Function

#End Region

#Region "Customer OneTime"

    ''' <summary>
    ''' Exports the one-time customers of the date range (with no range, those not yet exported) into
    ''' C_&lt;yymmdd&gt;_&lt;hhmm&gt;.txt, one pipe-delimited line each, and marks each one exported.
    ''' </summary>
    Friend Shared Function Customer_OneTime(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow

        Dim objMAC5_MPN As New MAC5_MPN
        Dim AffRowReturn As New ExportData.AffectRow
        Dim dsData As New DataSet
        Dim sb As New StringBuilder("")

        Try
            objMAC5_MPN.Select_Customer_OneTime(dsData, xFromDate, xToDate)

            AffRowReturn.Total = dsData.Tables("Customer_OneTime").Rows.Count
            AffRowReturn.Result = True

            ' An empty selection leaves no file, opens no transaction and reports success with
            ' Total 0.
            If AffRowReturn.Total = 0 Then Exit Try

            iProgress.Maximum = AffRowReturn.Total
            iProgress.Value = AffRowReturn.Count
            iWork.Text = "Customer OneTime : "

            objMAC5_MPN.BEGIN_TRANS()

            For Each dr As DataRow In dsData.Tables("Customer_OneTime").Rows
                ' Each customer becomes one CRLF-terminated line of ten pipe-separated fields, in
                ' this order: salesman, document number, document date as dd/mm/yyyy text, name,
                ' two address lines, tumbol, amphur, province and postcode.
                With sb
                    .Append(CV.String(dr("SalesNo")))
                    .Append("|" & CV.String(dr("DocNo")))
                    .Append("|" & CV.StringDDMMYYYY(dr("DocDate")))
                    .Append("|" & CV.String(dr("CustName")))
                    .Append("|" & CV.String(dr("Addr1")))
                    .Append("|" & CV.String(dr("Addr2")))
                    .Append("|" & CV.String(dr("Tumbol")))
                    .Append("|" & CV.String(dr("AmphurDesc")))
                    .Append("|" & CV.String(dr("ProvDesc")))
                    .Append("|" & CV.String(dr("Postcode")))
                    .Append(vbCrLf)
                End With
                ' The row is marked as exported inside the open transaction, before the file
                ' exists. If the file write below fails, the rollback undoes these marks, so the
                ' same customers are selected again on the next run.
                objMAC5_MPN.Update_Customer_OneTime_Export(CV.String(dr("SalesNo")), CV.String(dr("DocNo")))
                AffRowReturn.Count += 1
                iProgress.Value = AffRowReturn.Count

                Application.DoEvents()
            Next

            Try
                ' The file is named C_<yymmdd>_<hhmm>.txt with the colon removed from the time; a
                ' run at 14:05 ends in _1405.txt. Two runs within the same minute produce the same
                ' name.
                Dim _FileName As String = "C_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"

                ' With append set to True, a second run in the same minute adds to the existing
                ' file instead of replacing it. Encoding.Default writes the text in the machine's
                ' ANSI code page.
                Using sw As New StreamWriter(Path.Combine(_Export_InterfacePath, _FileName), True, Encoding.Default)
                    sw.Write(sb.ToString)
                End Using
                AffRowReturn.Result = True
            Catch ex As Exception
                AffRowReturn.Result = False
            End Try

            ' The commit happens only when the file was written, which keeps the export marks in
            ' the database consistent with what reached the file.
            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Customer_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
        End Try

        Return AffRowReturn

    End Function
#End Region

#Region "Return Transaction"

    ''' <summary>
    ''' Exports return documents (transaction type "4") in the date range to
    ''' CN_&lt;yymmdd&gt;_&lt;hhmm&gt;.txt. The empty export type passed to Create_Data_Sales_Return
    ''' selects its return layout: action type 6, rtypedesc in the two note fields, a -1 flag, and
    ''' negated amounts with the referenced invoice on each L line. It also loads Payment_Q rows for
    ''' each group. It uses its own StringBuilder, so each call writes only its own text.
    ''' </summary>
    Friend Shared Function Return_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow

        Dim objMAC5_MPN As New MAC5_MPN
        Dim AffRowReturn As New ExportData.AffectRow

        Dim dsSalesman As New DataSet
        Dim dsData As New DataSet
        Dim sb_Return As New StringBuilder("")

        Try
            'REVTRN
            objMAC5_MPN.Select_Salesman(dsSalesman, "", "4", xFromDate, xToDate)

            AffRowReturn.Total = dsSalesman.Tables("Salesman").Rows.Count
            AffRowReturn.Result = True

            If AffRowReturn.Total = 0 Then Exit Try

            iProgress.Maximum = AffRowReturn.Total
            iProgress.Value = AffRowReturn.Count
            iWork.Text = "Return : "

            objMAC5_MPN.BEGIN_TRANS()

            For Each dr As DataRow In dsSalesman.Tables("Salesman").Rows

                Dim xSalesNo As String = CV.String(dr("SalesNo"))
                Dim xDocdate As String = CV.String(dr("DocDate"))
                iWork.Text = "Return : " & xSalesNo & " : " & xDocdate

                dsData = New DataSet
                objMAC5_MPN.Select_Transac_Header(dsData, "", "4", xSalesNo, xDocdate)
                objMAC5_MPN.Select_Transac_Detail(dsData, "", "4", xSalesNo, xDocdate)
                objMAC5_MPN.Select_Payment_Q_For_Sales(dsData, xSalesNo, xDocdate)

                ' The empty string passed as export type is what steers every variable field of
                ' the builder into its return branch.
                AffRowReturn.Result = Create_Data_Sales_Return(objMAC5_MPN, dsData, sb_Return, "")
                AffRowReturn.Count += 1
                iProgress.Value = AffRowReturn.Count

                Application.DoEvents()
            Next

            Try
                If AffRowReturn.Count > 0 Then
                    Dim _FileName As String = "CN_" _
                                            + LANRERO.CurrentDate_YYMMDD("") & "_" _
                                            + LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"

                    Using sw As New StreamWriter(Path.Combine(_Export_InterfacePath, _FileName), True, Encoding.Default)
                        sw.Write(sb_Return.ToString)
                    End Using
                End If
                ' As in Sales_Transaction, Result is reset to True here. The commit therefore
                ' hinges on the file write and on the absence of exceptions, not on the builder's
                ' return value.
                AffRowReturn.Result = True
            Catch ex As Exception
                AffRowReturn.Result = False
            End Try


            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        Return AffRowReturn

    End Function
#End Region

#Region "for Preorder and Return"
    ''' <summary>
    ''' Builds the text for one salesman/date. For each Transac_Header row it writes an H line, then
    ''' Q payment lines when the export type starts with CASH, then one L line per detail row
    ''' matching both DocNo and VanNo. xExportType chooses each variable field, and the cases are
    ''' CASH, CREDIT, SALES, a value starting with I, or empty for returns. If an exception occurs,
    ''' the remaining headers are dropped, while text already appended stays in sb.
    ''' </summary>
    Private Shared Function Create_Data_Sales_Return(ByRef MAC5OBJ As MAC5_MPN, ByRef dsData As DataSet, ByRef sb As StringBuilder, ByVal xExportType As String) As Boolean

        Dim xLine As Integer
        Dim xLineQ As Integer
        Dim xGrpDocNo As String
        Dim xWareID As String
        Dim xVanNo As String
        Dim xTotalPieces As Integer
        Dim VatRate As Single
        Dim xOldDocNo As String
        Dim xOldInvNumber As String
        Dim FreeAllocate As String
        Dim xFlag1 As String
        Dim PAYMENTTYPE As String

        Dim vBillDisc As Double
        Dim vBillDisc_DW As Double
        Dim vBillDisc_Per As Double
        Dim vBillDisc_Amount As Double
        Dim vAllDisc As Double
        Dim Total_Before_Disc As Double
        Dim Bath_Discount As Double
        Dim vVatTotal As Double
        Dim vTotal_Net As Double
        Dim xDueDate As Date
        Dim _txtDueDate As String
        Dim VatType As String


        Try
            xLine = 0
            xLineQ = 0
            'VR
            VatType = MAC5OBJ.Get_VATTYPE()
            VatRate = MAC5OBJ.Get_VatRate()

            For Each drH As DataRow In dsData.Tables("Transac_Header").Rows

                ' xTotalPieces counts detail lines for this document and van, not quantities:
                ' three item lines of Qty 10 each give 3. The L loop below uses the same filter,
                ' so the count equals the number of L lines written.
                xTotalPieces = dsData.Tables("Transac_Detail").Select(" docno = " & CSQ(CV.String(drH("DocNo"))) & " and vanno = " & CSQ(CV.String(drH("VanNo")))).Count

                vAllDisc = 0.0
                'Get Data for Calculate    
                Total_Before_Disc = CV.Double(drH("TotalBeforeDisc"))

                'Calculate Bill Discount
                Bath_Discount = CV.Double(drH("billdisc"))
                vBillDisc_Amount = 0.0

                'Calculate % Bill Discount   
                vBillDisc_Per = (Bath_Discount * 100) / (Total_Before_Disc - vAllDisc)
                ' The bill discount percentage is billdisc × 100 / TotalBeforeDisc, since vAllDisc
                ' is 0, and the result is passed through CRound with 2 digits. For example,
                ' billdisc 50 on a total of 1000 gives 5. A zero total makes the Double division
                ' yield Infinity or NaN instead of throwing.
                vBillDisc_Per = LANRERO.CRound(vBillDisc_Per, 2)
                vBillDisc_DW = 0.0

                vVatTotal = CV.Double(drH("VatTotal"))
                ' Net = TotalBeforeDisc − billdisc − 0 + VatTotal, so 1000 − 50 + 66.5 = 1016.5.
                ' The net is taken from the total before that total goes through CRound on the
                ' next line.
                vTotal_Net = Total_Before_Disc - Bath_Discount - vBillDisc_Amount + vVatTotal

                Total_Before_Disc = LANRERO.CRound(Total_Before_Disc, 2)
                vTotal_Net = LANRERO.CRound(vTotal_Net, 2)

                Dim xTerm As Double = CV.Integer(drH("term"))

                xDueDate = CV.DateStringEN(drH("DocDate"))
                xDueDate = xDueDate.AddDays(xTerm)
                _txtDueDate = CV.StringDDMMYYYY(CV.StringDateEN(xDueDate))

                xLineQ = 0
                xGrpDocNo = ""

                ' The WareID position always receives the fixed 1120, on H and on L lines alike.
                ' The other per-document values below are reset for each header, so nothing
                ' carries over from the previous document.
                xWareID = "1120"
                xOldDocNo = ""
                xOldInvNumber = ""
                xVanNo = CV.String(drH("VanNo"))
                FreeAllocate = CV.String(drH("FromVanNo"))
                xFlag1 = CV.String(drH("Flag1"))
                PAYMENTTYPE = CV.String(drH("paymenttype"))

                'Header
                With sb
                    ' Fields are pipe-separated, and empty fields stay as consecutive pipes. The
                    ' position of every field matters to whatever reads the file, so adding or
                    ' removing one Append shifts every later column of the line.
                    .Append("H")
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))
                    ' The action type depends on the export type prefix: CASH gives 7, CREDIT or
                    ' SALES gives 4, and anything else gives 6. That last case covers the empty
                    ' type used for returns and types starting with I.
                    If xExportType.StartsWith("CASH") Then
                        .Append("|7")
                    ElseIf xExportType.StartsWith("CREDIT") Then
                        .Append("|4")
                    ElseIf xExportType.StartsWith("SALES") Then
                        .Append("|4")
                    Else
                        .Append("|6")
                    End If
                    .Append("|" & CV.String(drH("DocNo")))
                    .Append("|" & CV.String(drH("CustNo")))
                    .Append("|" & CV.String(drH("DocNo")))
                    .Append("|" & CV.String(drH("Term")))
                    .Append("|")
                    .Append("|")
                    .Append("|" & xWareID)
                    .Append("|" & CV.String(drH("SalesNo")))
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|1")
                    If xExportType.StartsWith("CASH") OrElse xExportType.StartsWith("CREDIT") OrElse xExportType.StartsWith("SALES") OrElse xExportType.StartsWith("I") Then
                        .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))
                    Else
                        .Append("|")
                    End If
                    .Append("|30")
                    .Append("|" & CStr(xTotalPieces))
                    .Append("|N")
                    ' Amounts go through CStr, which formats a Double in the current culture. The
                    ' decimal separator in the file therefore follows the machine's regional
                    ' settings.
                    .Append("|" & CStr(Total_Before_Disc))
                    .Append("|" & CStr(Bath_Discount))
                    .Append("|" & CStr(vBillDisc_Amount))
                    .Append("|" & CStr(vBillDisc_Per))
                    .Append("|" & CStr(vBillDisc_DW))
                    .Append("|" & CStr(vVatTotal))
                    .Append("|" & CStr(vTotal_Net))
                    .Append("|0")
                    .Append("|1")
                    ' Sales-type documents leave both note fields empty, while returns write
                    ' rtypedesc into both.
                    If xExportType.StartsWith("CASH") OrElse xExportType.StartsWith("CREDIT") OrElse xExportType.StartsWith("SALES") OrElse xExportType.StartsWith("I") Then
                        .Append("|")
                        .Append("|")
                    Else
                        .Append("|" & CV.String(drH("rtypedesc")))
                        .Append("|" & CV.String(drH("rtypedesc")))
                    End If
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    If xExportType.StartsWith("CASH") OrElse xExportType.StartsWith("CREDIT") OrElse xExportType.StartsWith("I") Then
                        .Append("|" & CV.String(drH("DocNo")))
                        .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))
                    Else
                        .Append("|")
                        .Append("|")
                    End If

                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|")
                    ' The closing fields are ^-terminated: a fixed 100, the net total and the
                    ' document date, followed by the document date once more without ^ and an
                    ' empty last field.
                    .Append("|100^")
                    .Append("|" & CStr(vTotal_Net) & "^")
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")) & "^")
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))
                    .Append("|")
                    .AppendLine()
                End With

                'Payment
                If xExportType.StartsWith("CASH") Then
                    ' Q lines are written for CASH exports only. They come from Payment_Q rows
                    ' whose invno equals this document's DocNo and are numbered from 1 for each
                    ' document.
                    xLine = 1
                    For Each drQ As DataRow In dsData.Tables("Payment_Q").Select(" invno = " & CSQ(CV.String(drH("DocNo"))))

                        With sb
                            .Append("Q")
                            .Append("|" & CStr(xLine))
                            .Append("|1")
                            .Append("|" & CV.String(drQ("cheqno")))
                            ' The bank position holds the literal CASH, and the two codes after it
                            ' are fixed values written as they stand. paymentamt appears twice:
                            ' once in the amount position and again as the last field.
                            .Append("|CASH")
                            .Append("|133004")
                            .Append("|112105")
                            .Append("|")
                            .Append("|" & CV.StringDDMMYYYY(drQ("cheqdate")))
                            .Append("|" & CV.StringDDMMYYYY(drQ("paymentdate")))
                            .Append("|")
                            .Append("|" & CV.String(drH("custno")))
                            .Append("|0")
                            .Append("|0")
                            .Append("|" & CStr(CV.Double(drQ("paymentamt"))))
                            .Append("|0")
                            .Append("|")
                            .Append("|0")
                            .Append("|")
                            .Append("|")
                            .Append("|")
                            .Append("|")
                            .Append("|" & CStr(CV.Double(drQ("paymentamt"))))
                            .AppendLine()
                        End With
                        xLine += 1
                        Application.DoEvents()
                    Next
                End If

                'Detail
                xLine = 1
                ' L lines start again from 1 after the Q lines. They use the same DocNo and VanNo
                ' filter as xTotalPieces, which keeps the header's piece count equal to the number
                ' of L lines.
                For Each drL As DataRow In dsData.Tables("Transac_Detail").Select(" docno = " & CSQ(CV.String(drH("DocNo"))) & " and vanno = " & CSQ(CV.String(drH("VanNo"))))

                    With sb
                        .Append("L")
                        .Append("|" & CStr(xLine))
                        .Append("|" & CV.String(drL("ItemCode")))
                        .Append("|")
                        .Append("|" & xWareID)
                        .Append("|" & CV.String(drH("SalesNo")))
                        .Append("|")
                        .Append("|")
                        .Append("|" & xVanNo)
                        ' Only the empty export type, used for returns, writes -1 here; every
                        ' sales type leaves the field empty.
                        If xExportType.Equals("") Then
                            .Append("|-1")
                        Else
                            .Append("|")
                        End If
                        .Append("|Y")
                        ' Qty is written as a whole number, with no unit conversion; the unit name
                        ' follows two fields later.
                        .Append("|" & CStr(CV.Integer(drL("Qty"))))
                        .Append("|0")
                        .Append("|")
                        .Append("|" & CV.String(drL("UnitName")))
                        ' NetAmount fills both the price position and, after three fixed fields,
                        ' the net position.
                        .Append("|" & CStr(CV.Double(drL("NetAmount"))))
                        .Append("|0")
                        .Append("|")
                        .Append("|0")
                        .Append("|" & CStr(CV.Double(drL("NetAmount"))))
                        .Append("|" & CV.String(drL("ItemDesc")))

                        .Append("|")

                        If xExportType.StartsWith("CASH") OrElse xExportType.StartsWith("I") Then
                            .Append("|")
                            .Append("|")

                            .Append("|")

                            .Append("|0")
                            .Append("|")
                            .Append("|0")
                            .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))

                        ElseIf xExportType.StartsWith("CREDIT") OrElse xExportType.StartsWith("SALES") Then
                            .Append("|")
                            .Append("|")

                            .Append("|")

                            .Append("|0")
                            .Append("|")
                            .Append("|0")
                            .Append("|" & CV.StringDDMMYYYY(CV.String(drH("shipdate"))))
                        Else
                            ' Returns first write the negated NetAmount, so 250 becomes -250, and
                            ' then the original invoice number.
                            .Append("|" & CStr(-(CV.Double(drL("NetAmount")))))

                            .Append("|" & CV.String(drL("InvNumber")))

                            ' A detail row with an empty InvDate takes its date from Get_DocDate
                            ' for that invoice number. The lookup runs on the same object, inside
                            ' the transaction opened by the caller.
                            If CV.String(drL("InvDate")).Equals("") Then
                                .Append("|" & CV.StringDDMMYYYY(MAC5OBJ.Get_DocDate(CV.String(drL("InvNumber"))))) 'หาวันที้เอกสาร มาใส่แทน
                            Else
                                .Append("|" & CV.StringDDMMYYYY(CV.String(drL("InvDate"))))
                            End If

                            ' A return line closes with a fixed 4, the positive NetAmount, a 0 and
                            ' an empty field.
                            .Append("|4")
                            .Append("|" & CStr(CV.Double(drL("NetAmount"))))
                            .Append("|0")
                            .Append("|")
                        End If
                        .AppendLine()
                    End With
                    xLine += 1
                    Application.DoEvents()
                Next

                Application.DoEvents()
            Next

        Catch ex As Exception
            Result = False
        End Try

        ' The value returned is the shared Result field. This method writes it only in its Catch,
        ' so after a run without errors it returns whatever Result held before the call.
        Return Result

    End Function
#End Region

#Region "Transfer"

    ''' <summary>
    ''' Exports transfers of the given transaction type to
    ''' T&lt;type&gt;_&lt;yymmdd&gt;_&lt;hhmm&gt;.txt; type 1 run at 09:30 gives
    ''' T1_&lt;yymmdd&gt;_0930.txt. The transaction type is passed both to Select_Salesman and to
    ''' Create_Data_Transfer. Loading, transaction handling, the forced Result and the commit follow
    ''' the same pattern as Return_Transaction.
    ''' </summary>
    Friend Shared Function Transfer_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xTransacType As String, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow

        Dim objMAC5_MPN As New MAC5_MPN
        Dim AffRowReturn As New ExportData.AffectRow

        Dim dsSalesman As New DataSet
        Dim dsData As New DataSet
        Dim sb As New StringBuilder("")

        Try
            'REVTRN
            objMAC5_MPN.Select_Salesman(dsSalesman, "", xTransacType, xFromDate, xToDate)

            AffRowReturn.Total = dsSalesman.Tables("Salesman").Rows.Count
            AffRowReturn.Result = True

            If AffRowReturn.Total = 0 Then Exit Try

            iProgress.Maximum = AffRowReturn.Total
            iProgress.Value = AffRowReturn.Count
            iWork.Text = "Transfer : " & xTransacType

            objMAC5_MPN.BEGIN_TRANS()

            For Each dr As DataRow In dsSalesman.Tables("Salesman").Rows

                Dim xSalesNo As String = CV.String(dr("SalesNo"))
                Dim xDocDate As String = CV.String(dr("DocDate"))
                iWork.Text = "Transfer : " & xSalesNo & " : " & xDocDate

                dsData = New DataSet
                objMAC5_MPN.Select_Transac_Header(dsData, "", xTransacType, xSalesNo, xDocDate)
                objMAC5_MPN.Select_Transac_Detail(dsData, "", xTransacType, xSalesNo, xDocDate)

                ' Builder output for every group accumulates in this one sb, and the whole text is
                ' written to the file once after the loop.
                AffRowReturn.Result = Create_Data_Transfer(objMAC5_MPN, dsData, sb, xTransacType)
                AffRowReturn.Count += 1
                iProgress.Value = AffRowReturn.Count

                Application.DoEvents()
            Next

            Try
                If AffRowReturn.Count > 0 Then

                    Dim _FileName As String = "T" & xTransacType & "_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"

                    Using sw As New StreamWriter(Path.Combine(_Export_InterfacePath, _FileName), True, Encoding.Default)
                        sw.Write(sb.ToString)
                    End Using
                End If
                AffRowReturn.Result = True
            Catch ex As Exception
                AffRowReturn.Result = False
            End Try


            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Transfer_Transaction : " & xTransacType, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        Return AffRowReturn

    End Function


    ''' <summary>
    ''' Builds one H line with action type 26 per transfer header and one L line per detail row with
    ''' the same DocNo. Unlike the sales builder, the detail filter ignores VanNo. No discount or
    ''' VAT is applied: the header net equals TotalBeforeDisc, and each line's net equals its
    ''' Amount. Each L line carries both the source van (FromVanNo) and the destination van.
    ''' </summary>
    Private Shared Function Create_Data_Transfer(ByRef MAC5OBJ As MAC5_MPN, ByRef dsData As DataSet, ByRef sb As StringBuilder, ByVal xTransacType As String) As Boolean


        Dim xLine As Integer
        Dim xGrpDocNo As String
        Dim xWareID As String
        Dim xVanNo As String
        Dim xFromVanNo As String
        Dim xTotalPieces As Integer
        Dim Total_Before_Disc As Double
        Dim vTotal_Net As Double

        Try
            xLine = 0
            xTotalPieces = 0
            Total_Before_Disc = 0.0
            vTotal_Net = 0.0

            MAC5OBJ.Get_VATTYPE()
            MAC5OBJ.Get_VatRate()

            For Each drH As DataRow In dsData.Tables("Transac_Header").Rows

                ' The piece count covers detail lines with this DocNo only, which is the same
                ' filter the L loop uses.
                xTotalPieces = dsData.Tables("Transac_Detail").Select(" docno = " & CSQ(CV.String(drH("DocNo")))).Count

                xWareID = "1120"
                xVanNo = CV.String(drH("VanNo"))
                xFromVanNo = CV.String(drH("FromVanNo"))

                'Get Data for Calculate    
                Total_Before_Disc = CV.Double(drH("TotalBeforeDisc"))
                ' The net equals the pre-discount total. A transfer worth 1200 writes 1200 in both
                ' the Total Amount and the net positions, with zeros between them.
                vTotal_Net = Total_Before_Disc

                With sb
                    .Append("H")
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))
                    .Append("|26")                            'Actiontype
                    .Append("|" & CV.String(drH("DocNo")))
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|" & xWareID)
                    .Append("|" & CV.String(drH("SalesNo")))
                    ' Type 1 writes TR-01 and type 2 writes TR-02. Any other type appends no field
                    ' at all, so that line has one column fewer and every later field moves one
                    ' place left; the L lines follow the same rule.
                    If xTransacType.Equals("1") Then
                        .Append("|TR-01")
                    ElseIf xTransacType.Equals("2") Then
                        .Append("|TR-02")
                    End If
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|30")
                    .Append("|" & CStr(xTotalPieces))
                    .Append("|N")
                    .Append("|" & CStr(Total_Before_Disc))  'Total Amount
                    .Append("|0") 'TotalAfterDisc
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|" & CStr(vTotal_Net))
                    .Append("|0")
                    .Append("|1")
                    ' The header's Note is written into both note positions.
                    .Append("|" & CV.String(drH("Note")))    'Note1
                    .Append("|" & CV.String(drH("Note")))  'Note2
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .AppendLine()
                End With

                xLine = 1
                For Each drL As DataRow In dsData.Tables("Transac_Detail").Select(" docno = " & CSQ(CV.String(drH("DocNo"))))

                    Dim xAmount As Double = 0.0
                    Dim xNetAmount As Double = 0.0

                    xAmount = CV.Double(drL("Amount"))
                    'Calculate   
                    xNetAmount = xAmount

                    With sb
                        .Append("L")
                        .Append("|" & CStr(xLine))
                        .Append("|" & CV.String(drL("ItemCode")))
                        .Append("|")
                        .Append("|" & xWareID)
                        .Append("|" & CV.String(drH("SalesNo")))
                        If xTransacType.Equals("1") Then
                            .Append("|TR-01")
                        ElseIf xTransacType.Equals("2") Then
                            .Append("|TR-02")
                        End If
                        .Append("|")
                        ' Every L line repeats the header's two vans, source first and then
                        ' destination.
                        .Append("|" & xFromVanNo)
                        .Append("|" & xVanNo)
                        .Append("|Y")
                        .Append("|" & CStr(CV.Integer(drL("Qty"))))
                        .Append("|0")
                        .Append("|")
                        .Append("|" & CV.String(drL("UnitName")))
                        .Append("|" & CStr(xAmount)) 'NetAmount
                        .Append("|0")
                        .Append("|")
                        .Append("|0")
                        .Append("|" & CStr(xNetAmount))
                        .Append("|" & CV.String(drL("ItemDesc")))
                        .Append("|")
                        .Append("|")
                        .Append("|")
                        .Append("|")
                        .Append("|0")
                        .Append("|")
                        .Append("|0")
                        .Append("|")

                        .AppendLine()
                    End With

                    xLine += 1
                    Application.DoEvents()
                Next

                Application.DoEvents()
            Next

        Catch ex As Exception
            ' This builder shows a message box before setting Result to False.
            ' Transfer_Transaction still commits if the file write succeeds afterwards, because it
            ' resets Result to True.
            MessageBox.Show(ex.Message, "Create_Data_Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        End Try

        Return Result


    End Function

#End Region

#Region "Billing"

    ''' <summary>
    ''' Exports billing documents in the date range to B_&lt;yymmdd&gt;_&lt;hhmm&gt;.txt.
    ''' Select_Salesman_Billing provides the salesman/date groups, and Billing_Header and
    ''' Billing_Detail are loaded for each group. Create_Data_Billing appends, for each billing, an
    ''' H line followed by its R lines. The transaction handling and the forced Result before the
    ''' commit match the other exports.
    ''' </summary>
    Friend Shared Function Billing_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow

        Dim objMAC5_MPN As New MAC5_MPN
        Dim AffRowReturn As New ExportData.AffectRow

        Dim dsSalesman As New DataSet
        Dim dsData As New DataSet
        Dim sb As New StringBuilder("")

        Try
            'REVTRN
            objMAC5_MPN.Select_Salesman_Billing(dsSalesman, xFromDate, xToDate)

            AffRowReturn.Total = dsSalesman.Tables("Salesman").Rows.Count
            AffRowReturn.Result = True

            If AffRowReturn.Total = 0 Then Exit Try

            iProgress.Maximum = AffRowReturn.Total
            iProgress.Value = AffRowReturn.Count
            iWork.Text = "Billing "

            objMAC5_MPN.BEGIN_TRANS()

            For Each dr As DataRow In dsSalesman.Tables("Salesman").Rows

                Dim xSalesNo As String = CV.String(dr("SalesNo"))
                Dim xDocDate As String = CV.String(dr("DocDate"))
                iWork.Text = "Billing : " & xSalesNo & " : " & xDocDate

                dsData = New DataSet
                objMAC5_MPN.Select_Billing_Header(dsData, xSalesNo, xDocDate)
                objMAC5_MPN.Select_Billing_Detail(dsData, xSalesNo, xDocDate)

                AffRowReturn.Result = Create_Data_Billing(objMAC5_MPN, dsData, sb)
                AffRowReturn.Count += 1
                iProgress.Value = AffRowReturn.Count

                Application.DoEvents()
            Next

            Try
                If AffRowReturn.Count > 0 Then
                    Dim _FileName As String = "B_" _
                                            + LANRERO.CurrentDate_YYMMDD("") & "_" _
                                            + LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"

                    Using sw As New StreamWriter(Path.Combine(_Export_InterfacePath, _FileName), True, Encoding.Default)
                        sw.Write(sb.ToString)
                    End Using
                End If
                AffRowReturn.Result = True
            Catch ex As Exception
                AffRowReturn.Result = False
            End Try


            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Billing_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        Return AffRowReturn

    End Function

    ''' <summary>
    ''' For each Billing_Header row, it first walks that billing's detail rows, building R lines
    ''' into sbData_D and summing their amounts. It then builds the H line from those sums and
    ''' appends H ahead of the R lines to sb. Detail rows are either returns (transactype 4 or
    ''' negative balance) or invoices. An invoice may have a return set against it, found through
    ''' Get_Return, and that return's amounts are then netted into the invoice line.
    ''' </summary>
    Private Shared Function Create_Data_Billing(ByRef MAC5OBJ As MAC5_MPN, ByRef dsData As DataSet, ByRef sb As StringBuilder) As Boolean

        Dim totalafterdisc As Double
        Dim vattotal As Double
        Dim nettotal As Double
        Dim xLine As Integer
        Dim xTotalPieces As Integer
        Dim xWareID As String
        Dim xVanNo As String
        Dim xExt As Integer
        Dim IsReturn As Boolean = False
        Dim xAllTotalAfterDisc As Double
        Dim xAllVatTotal As Double
        Dim xAllNetTotal As Double
        Dim vCalDisc As Double
        Dim xAmtT As Double
        Dim xVatT As Double

        Try

            xLine = 0
            xTotalPieces = 0

            MAC5OBJ.Get_VATTYPE()
            MAC5OBJ.Get_VatRate()

            For Each drH As DataRow In dsData.Tables("Billing_Header").Rows

                totalafterdisc = CV.Double(drH("totalafterdisc"))
                vattotal = CV.Double(drH("vattotal"))
                nettotal = CV.Double(drH("nettotal"))

                totalafterdisc = LANRERO.CRound(totalafterdisc, 2)
                vattotal = LANRERO.CRound(vattotal, 2)
                nettotal = LANRERO.CRound(nettotal, 2)

                xWareID = "1120"
                xVanNo = CV.String(drH("VanNo"))

                ' The sums, piece count and list of netted returns start afresh for every billing,
                ' so amounts never leak from one billing's header into the next.
                xAllTotalAfterDisc = 0.0
                xAllVatTotal = 0.0
                xAllNetTotal = 0.0

                Dim sbData_D As New StringBuilder("")
                xTotalPieces = 0
                Dim xOldInvNo As String = ""
                Dim xSearchInvRtn As String = ""
                ' InvRtn records the returns already netted into an invoice of this billing, so
                ' their own rows are skipped later. VB sizes it 0 to 15, giving 16 slots. A
                ' seventeenth netted return raises IndexOutOfRangeException, which the Catch turns
                ' into a message box, and the current billing's text is dropped.
                Dim InvRtn(15) As String
                xExt = 0

                xLine = 1
                For Each drDT As DataRow In dsData.Tables("Billing_Detail").Select(" billingno = " & CSQ(CV.String(drH("billingno"))))

                    Dim vVattype As String = CV.String(drDT("vattype"))

                    Dim xInvNumber As String = CV.String(drDT("InvNumber"))

                    ' A row counts as a return when its transactype is "4" or its balance is below
                    ' zero, so a negative balance alone is enough.
                    If CV.String(drDT("transactype")).Equals("4") OrElse CV.Double(drDT("balance")) < 0 Then  ''เป็นเอกสารคืน

                        ' Continue For drops the row completely: no R line, no sums and no piece.
                        ' This only takes effect when the invoice row that netted this return came
                        ' earlier in the selection, because InvRtn is filled in the invoice
                        ' branch.
                        If InvRtn.Contains(CV.String(drDT("InvNumber"))) Then Continue For ''ถ้ามีใน Array แล้วไม่ต้องทำ ให้ข้ามไป

                        xOldInvNo = xInvNumber '' บันทึก InvNo หลัก
                        ' A return's R line shows the invoice number returned by
                        ' Get_InvoiceNo_Return rather than the return's own number, and takes the
                        ' amounts stored on the row.
                        xInvNumber = MAC5OBJ.Get_InvoiceNo_Return(xInvNumber) ''เปลี่ยน InvNo เป็น InvNo อ้างอิง เพื่อไป Update 

                        totalafterdisc = CV.Double(drDT("totalafterdisc"))
                        vattotal = CV.Double(drDT("vattotal"))
                        nettotal = CV.Double(drDT("nettotal"))
                    Else

                        ' For an invoice, Get_Return is called with the billing number and the
                        ' invoice number. After the call, an empty xSearchInvRtn selects the plain
                        ' invoice amounts. Otherwise xAmtT, xVatT and vCalDisc are netted into
                        ' this invoice.
                        MAC5OBJ.Get_Return(xSearchInvRtn, xAmtT, xVatT, vCalDisc, CV.String(drH("billingno")), CV.String(drDT("InvNumber")))
                        If xSearchInvRtn.Equals("") Then  ''ถ้าไม่มีเอกสารติดลบ ให้ลง Invoice

                            totalafterdisc = CV.Double(drDT("totalafterdisc"))
                            vattotal = CV.Double(drDT("vattotal"))
                            nettotal = CV.Double(drDT("nettotal"))

                        Else
                            InvRtn(xExt) = xSearchInvRtn
                            xExt += 1
                            'ถ้ามีเอกสารติดลบ ให้ลง Invoice เท่าที่เหลือ   
                            If CV.Bit(drDT("Completely")) = 1 Then

                                ' When Completely is 1, the invoice amounts start from zero, so
                                ' the line carries only the negated return. Otherwise the stored
                                ' invoice amounts are reduced.
                                totalafterdisc = 0.0
                                vattotal = 0.0
                                nettotal = 0.0
                            Else
                                totalafterdisc = CV.Double(drDT("totalafterdisc"))
                                vattotal = CV.Double(drDT("vattotal"))
                                nettotal = CV.Double(drDT("nettotal"))
                            End If

                            ' Example: an invoice of 1000 after discount, VAT 70 and net 1070,
                            ' with a return of vCalDisc 200, xVatT 14 and xAmtT 200, gives 800 /
                            ' 56 / 856. The net drops by amount plus VAT, which is 214. With
                            ' Completely 1, the same return gives -200 / -14 / -214.
                            totalafterdisc = totalafterdisc - LANRERO.CRound(vCalDisc, 2)
                            vattotal = vattotal - LANRERO.CRound(xVatT, 2)
                            nettotal = nettotal - LANRERO.CRound(xAmtT + xVatT, 2)
                        End If
                    End If

                    ' A positive Balance adds the line to the billing sums, and zero or negative
                    ' subtracts it. For a return of 200 / 14 / 214 with a negative balance, the
                    ' sums fall by 200, 14 and 214.
                    If CV.Double(drDT("Balance")) > 0 Then 'ถ้าเงินมากกว่า requestแสดงว่าลบยอดไปแล้ว ถ้าเงินน้อยกว่า request แล้วเอาไปลบเอกสารหลัก

                        xAllTotalAfterDisc += totalafterdisc
                        xAllVatTotal += vattotal
                        xAllNetTotal += nettotal
                    Else
                        xAllTotalAfterDisc += -totalafterdisc
                        xAllVatTotal += -vattotal
                        xAllNetTotal += -nettotal
                    End If

                    With sbData_D
                        .Append("R")
                        .Append("|" & CStr(xLine))
                        .Append("|" & xInvNumber)
                        .Append("|" & CV.StringDDMMYYYY(drDT("InvDate")))
                        ' The R line follows the same sign rule as the sums, so the header totals
                        ' equal the sum of the amounts on its R lines. A Balance of exactly 0
                        ' takes the negative branch.
                        If CV.Double(drDT("Balance")) > 0 Then
                            .Append("|4")
                            .Append("|")
                            .Append("|" & CStr(totalafterdisc))
                            .Append("|" & CStr(vattotal))
                            .Append("|" & CStr(nettotal))
                            .Append("|")
                        Else
                            .Append("|4")
                            .Append("|")
                            .Append("|" & CStr(-totalafterdisc))
                            .Append("|" & CStr(-vattotal))
                            .Append("|" & CStr(-nettotal))
                            .Append("|")
                        End If
                        .AppendLine()
                    End With

                    xLine += 1
                    ' Pieces count the R lines actually written; skipped return rows are not
                    ' included.
                    xTotalPieces += 1
                    Application.DoEvents()
                Next

                Dim sbData As New StringBuilder("")
                With sbData
                    ' The action type is 8. BillingNo goes into both the reference position and
                    ' the invoice position. The flag after the piece count is Y here, where the
                    ' sales and transfer headers write N.
                    .Append("H")
                    .Append("|" & CV.StringDDMMYYYY(drH("BillingDate")))
                    .Append("|8")    'Actiontype 
                    .Append("|" & CV.String(drH("BillingNo")))                          'refno 
                    .Append("|" & CV.String(drH("CustNo")))                            'Customer code
                    .Append("|" & CV.String(drH("BillingNo")))                      'invoiceno
                    .Append("|" & CV.String(drH("Term")))                              'term  
                    .Append("|")
                    .Append("|")
                    .Append("|" & xWareID)      'WareID
                    .Append("|" & CV.String(drH("SalesNo")))                 'Salesman_Code
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|1")          'Sale Type  
                    .Append("|")
                    .Append("|0")
                    .Append("|" & CStr(xTotalPieces))
                    .Append("|Y")
                    .Append("|" & CStr(xAllTotalAfterDisc))  'Total Amount
                    .Append("|0")       'TotalAfterDisc
                    .Append("|0")        'TotalBillDisc
                    .Append("|0")        'TotalDWDisc
                    .Append("|0")       'TotalFCDisc
                    .Append("|" & CStr(xAllVatTotal))     'VatTotal 
                    .Append("|" & CStr(xAllNetTotal))     'TotalNet
                    .Append("|0")        'Status Journal
                    .Append("|1")       'Status Journal
                    .Append("|")      'Status Journal
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .AppendLine()
                End With

                ' H is appended before its R lines. The two local builders exist so that this
                ' order can be produced even though the header totals are only known after the
                ' detail loop.
                sb.Append(sbData)
                sb.Append(sbData_D)

                Application.DoEvents()
            Next

        Catch ex As Exception
            ' After an exception, the text of the billing being built is lost, because it lived
            ' only in the local builders. Billings appended earlier stay in sb.
            Result = False
            MessageBox.Show(ex.Message, "Create_Data_Billing", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result

    End Function

#End Region


#Region "Payment "

    ''' <summary>
    ''' Exports payments in the date range to P_&lt;yymmdd&gt;_&lt;hhmm&gt;.txt. For each
    ''' salesman/date group it loads Payment_Header, Payment_Detail and Payment_Q into one DataSet
    ''' and passes it to Create_Data_Payment_NEW. Transaction handling matches the other exports,
    ''' including the forced Result before the commit.
    ''' </summary>
    Friend Shared Function Payment_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow

        Dim objMAC5_MPN As New MAC5_MPN
        Dim AffRowReturn As New ExportData.AffectRow

        Dim dsSalesman As New DataSet
        Dim dsData As New DataSet
        Dim sb As New StringBuilder("")

        Try
            'REVTRN
            objMAC5_MPN.Select_Salesman_Payment(dsSalesman, xFromDate, xToDate)

            AffRowReturn.Total = dsSalesman.Tables("Salesman").Rows.Count
            AffRowReturn.Result = True

            If AffRowReturn.Total = 0 Then Exit Try

            iProgress.Maximum = AffRowReturn.Total
            iProgress.Value = AffRowReturn.Count
            iWork.Text = "Payment : "

            objMAC5_MPN.BEGIN_TRANS()

            For Each dr As DataRow In dsSalesman.Tables("Salesman").Rows

                Dim xSalesNo As String = CV.String(dr("SalesNo"))
                Dim xDocDate As String = CV.String(dr("DocDate"))
                iWork.Text = "Sales : " & xSalesNo & " : " & xDocDate

                dsData = New DataSet
                objMAC5_MPN.Select_Payment_Header(dsData, xSalesNo, xDocDate)
                objMAC5_MPN.Select_Payment_Detail(dsData, xSalesNo, xDocDate)
                objMAC5_MPN.Select_Payment_Q(dsData, xSalesNo, xDocDate)

                ' The builder receives the three tables for this group and appends an H line,
                ' optional Q lines and R lines for every payment in it.
                AffRowReturn.Result = Create_Data_Payment_NEW(objMAC5_MPN, dsData, sb)
                AffRowReturn.Count += 1
                iProgress.Value = AffRowReturn.Count

                Application.DoEvents()
            Next

            Try
                If AffRowReturn.Count > 0 Then
                    Dim _FileName As String = "P_" _
                                            + LANRERO.CurrentDate_YYMMDD("") & "_" _
                                            + LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"

                    Using sw As New StreamWriter(Path.Combine(_Export_InterfacePath, _FileName), True, Encoding.Default)
                        sw.Write(sb.ToString)
                    End Using
                End If
                AffRowReturn.Result = True
            Catch ex As Exception
                AffRowReturn.Result = False
            End Try


            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Payment_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        Return AffRowReturn

    End Function

    ''' <summary>
    ''' Builds payment text in which VAT is derived from the paid amount and the VAT rate instead of
    ''' being read from stored totals. For each payment it writes H, then Q lines if any, then R
    ''' lines; the H line is built last because it needs the sums. A return set against an invoice
    ''' is netted in through Get_Return, as in Create_Data_Billing.
    ''' </summary>
    Private Shared Function Create_Data_Payment(ByRef MAC5OBJ As MAC5_MPN, ByRef dsData As DataSet, ByRef sb As StringBuilder) As Boolean

        Dim totalafterdisc As Double, vattotal As Double, nettotal As Double
        Dim xLine As Integer, xTotalPieces As Integer, xTotalPQ As Integer
        Dim xWareID As String
        Dim xVanNo As String
        Dim xAllNetTotal As Double, xAllVatTotal As Double, xAllTotalAfterDisc As Double
        Dim xSearchInvRtn As String
        Dim vatrate As Double
        Dim vVatTotal_CL As Double
        Dim vNetbill As Double
        Dim vCalCalAmt As Double, vCal4VatAmt As Double, vVatCalAmt As Double
        Try
            xLine = 0
            xTotalPieces = 0
            xTotalPQ = 0

            MAC5OBJ.Get_VATTYPE()
            vatrate = MAC5OBJ.Get_VatRate()

            For Each drH As DataRow In dsData.Tables("Payment_Header").Rows

                xTotalPieces = dsData.Tables("Payment_Detail").Select(" paymentno = " & CSQ(CV.String(drH("paymentno")))).Count
                ' xTotalPQ counts the payment's Q rows. It later decides which of the last two
                ' amount fields of the H line receives the net total.
                xTotalPQ = dsData.Tables("Payment_Q").Select(" paymentno = " & CSQ(CV.String(drH("paymentno")))).Count

                vVatTotal_CL = CV.Double(drH("totalpay"))

                vVatTotal_CL = 0.0
                Dim vTotalPay As Double = LANRERO.CRound(CV.Double(drH("totalpay")), 2)
                vVatTotal_CL = vTotalPay * (vatrate / (100 + vatrate))
                vVatTotal_CL = LANRERO.CRound(vVatTotal_CL, 2)
                vNetbill = LANRERO.CRound(vTotalPay - vVatTotal_CL, 2)

                xWareID = "1120"

                xVanNo = CV.String(drH("VanNo"))
                xAllTotalAfterDisc = 0.0
                xAllVatTotal = 0.0
                xAllNetTotal = 0.0

                'Q
                Dim sbData_Q As New StringBuilder("")
                ' Q lines are numbered from 1 for each payment. They take the bank code from the
                ' row, where the sales CASH lines write the literal CASH.
                Dim xLineQ As Integer = 1

                For Each drQ As DataRow In dsData.Tables("Payment_Q").Select(" paymentno = " & CSQ(CV.String(drH("paymentno"))))

                    With sbData_Q
                        .Append("Q")
                        .Append("|" & CStr(xLineQ))
                        .Append("|1")
                        .Append("|" & CV.String(drQ("cheqno")))
                        .Append("|" & CV.String(drQ("bankcode")))
                        .Append("|133004")
                        .Append("|112105")
                        .Append("|")
                        .Append("|" & CV.StringDDMMYYYY(drQ("cheqdate")))
                        .Append("|" & CV.StringDDMMYYYY(drQ("paymentdate")))
                        .Append("|")
                        .Append("|" & CV.String(drH("custno")))
                        .Append("|0")
                        .Append("|0")
                        .Append("|" & CStr(CV.Double(drQ("paymentamt"))))
                        .Append("|0")
                        .Append("|")
                        .Append("|0")
                        .Append("|")
                        .Append("|")
                        .Append("|")
                        .Append("|")
                        .Append("|" & CStr(CV.Double(drQ("paymentamt"))))
                        .AppendLine()
                    End With

                    xLineQ += 1
                    Application.DoEvents()
                Next

                Dim sbData_D As New StringBuilder("")

                Dim xSearchInv As String = ""
                Dim InvRtn(15) As String
                Dim InvRtn_Ext As Integer = 0
                Dim txtInvNum As String = ""
                xLine = 1

                For Each drD As DataRow In dsData.Tables("Payment_Detail").Select(" paymentno = " & CSQ(CV.String(drH("paymentno"))))

                    txtInvNum = CV.String(drD("invno"))
                    Dim totalafterdisc_Line As Double = 0.0
                    Dim vattotal_Line As Double = 0.0
                    Dim nettotal_Line As Double = CV.Double(drD("paymentamt"))
                    nettotal_Line = LANRERO.CRound(nettotal_Line, 2)
                    ' Line VAT is taken out of the VAT-inclusive paid amount as paid × rate / (100
                    ' + rate). With rate 7 and paid 107 this gives VAT 7 and an after-discount
                    ' amount of 100.
                    vattotal_Line = nettotal_Line * (vatrate / (100 + vatrate))
                    vattotal_Line = LANRERO.CRound(vattotal_Line, 2)
                    totalafterdisc_Line = nettotal_Line - vattotal_Line
                    totalafterdisc_Line = LANRERO.CRound(totalafterdisc_Line, 2)

                    ' A payment with a single detail line and a positive balance is treated as
                    ' settled in one go. It is added without any return lookup.
                    If xTotalPieces = 1 AndAlso CV.Double(drD("balance")) > 0 Then
                        'กรณีชำระครั้งเดียวขาดอัน    'totalpay
                        xAllTotalAfterDisc += totalafterdisc_Line
                        xAllVatTotal += vattotal_Line
                        xAllNetTotal += nettotal_Line

                    Else
                        'กรณีค้างมา       'paymentamt  
                        If CV.Double(drD("balance")) < 0 Then
                            ' A negative balance marks a return row. Its number is replaced by the
                            ' referenced invoice before Get_Return, and that invoice number is
                            ' also what the R line shows.
                            txtInvNum = MAC5OBJ.Get_InvoiceNo_Return(txtInvNum)
                        End If

                        MAC5OBJ.Get_Return(xSearchInv, vCalCalAmt, vCal4VatAmt, vVatCalAmt, CV.String(drH("paymentno")), txtInvNum)

                        If xSearchInv.Equals("") = False Then
                            ''ถ้าเจอเอกสารติดลบ     
                            InvRtn(InvRtn_Ext) = xSearchInv
                            InvRtn_Ext += 1

                            'กระทบกับ paymentamt  
                            If CV.Bit(drD("Completely")) = 1 Then
                                totalafterdisc_Line = 0.0
                                vattotal_Line = 0.0
                                nettotal_Line = 0.0
                            End If

                            ' Netting pairs the values this way: vVatCalAmt reduces the
                            ' after-discount amount, vCal4VatAmt reduces the VAT, and vCalCalAmt
                            ' plus vCal4VatAmt reduces the net.
                            totalafterdisc_Line = totalafterdisc_Line - LANRERO.CRound(vVatCalAmt, 2)
                            vattotal_Line = vattotal_Line - LANRERO.CRound(vCal4VatAmt, 2)
                            nettotal_Line = nettotal_Line - LANRERO.CRound(vCalCalAmt + vCal4VatAmt, 2)

                        End If

                        ' Both branches add in the same way. Unlike in billing, the sign of
                        ' Balance does not change how the line enters the sums.
                        If CV.Double(drD("Balance")) > 0 Then 'ถ้าเงินมากกว่า requestแสดงว่าลบยอดไปแล้ว ถ้าเงินน้อยกว่า request แล้วเอาไปลบเอกสารหลัก
                            xAllTotalAfterDisc += totalafterdisc_Line
                            xAllVatTotal += vattotal_Line
                            xAllNetTotal += nettotal_Line
                        Else
                            xAllTotalAfterDisc += totalafterdisc_Line
                            xAllVatTotal += vattotal_Line
                            xAllNetTotal += nettotal_Line
                        End If
                    End If

                    With sbData_D
                        .Append("R")
                        .Append("|" & CStr(xLine))
                        .Append("|" & txtInvNum)
                        .Append("|" & CV.StringDDMMYYYY(drD("InvDate")))
                        .Append("|4")
                        .Append("|")
                        .Append("|" & CStr(totalafterdisc_Line))
                        .Append("|" & CStr(vattotal_Line))
                        .Append("|" & CStr(nettotal_Line))
                        .Append("|")
                        .AppendLine()

                    End With

                    xLine += 1
                    Application.DoEvents()
                Next

                Dim sbData As New StringBuilder("")
                With sbData
                    .Append("H")
                    .Append("|" & CV.StringDDMMYYYY(drH("PaymentDate")))
                    .Append("|9")    'Actiontype 
                    .Append("|" & CV.String(drH("PaymentNo")))                          'refno 
                    .Append("|" & CV.String(drH("CustNo")))                            'Customer code
                    .Append("|")                                     'OrigrefNo 
                    .Append("|" & CV.String(drH("Term")))                              'term  
                    .Append("|")
                    .Append("|")
                    .Append("|" & xWareID)      'WareID
                    .Append("|" & CV.String(drH("SalesNo")))                 'Salesman_Code
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|1")          'Sale Type  
                    .Append("|")
                    .Append("|0")
                    .Append("|" & CStr(xTotalPieces))
                    .Append("|Y")
                    .Append("|" & CStr(xAllTotalAfterDisc))  'TotalAmount
                    .Append("|0")        'TotalBillDisc
                    .Append("|0")        'TotalDWDisc
                    .Append("|0")       'TotalFCDisc
                    .Append("|0")        'VatTotal
                    .Append("|" & CStr(xAllVatTotal))  'Vat
                    .Append("|" & CStr(xAllNetTotal))  'Net 
                    .Append("|0")
                    .Append("|1")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|" & CV.String(drH("PaymentNo")))                              'refno
                    .Append("|" & CV.StringDDMMYYYY(drH("PaymentDate")))
                    .Append("|0")

                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    ' With Q lines present, the net total goes into the second of these two fields
                    ' and 0 into the first; without Q lines the order is reversed. A net of 1070
                    ' paid by cheque writes |0|1070, and without any Q line writes |1070|0.
                    If xTotalPQ > 0 Then
                        .Append("|" & "0")
                        .Append("|" & CStr(xAllNetTotal)) 'TotalNet
                    Else
                        .Append("|" & CStr(xAllNetTotal))
                        .Append("|0") 'TotalNet
                    End If


                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .AppendLine()
                End With

                sb.Append(sbData)
                ' Q lines are placed between H and R only when the payment has some, so a payment
                ' without Q rows is written as H followed directly by R lines.
                If sbData_Q.ToString.Equals("") = False Then sb.Append(sbData_Q)
                sb.Append(sbData_D)

                Application.DoEvents()
            Next

        Catch ex As Exception
            ' The current payment's text is lost on an exception, because it is only in local
            ' builders. Earlier payments remain in sb.
            Result = False
            MessageBox.Show(ex.Message, "Create_Data_Payment", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' The payment builder called by Payment_Transaction. It uses the same H, Q, R structure as
    ''' Create_Data_Payment, but R line amounts come from the detail row's stored totalafterdisc,
    ''' vattotal and nettotal. It also sums what was actually paid (paymentamt) and compares that
    ''' with the net total to fill a difference pair in the header.
    ''' </summary>
    Private Shared Function Create_Data_Payment_NEW(ByRef MAC5OBJ As MAC5_MPN, ByRef dsData As DataSet, ByRef sb As StringBuilder) As Boolean

        Dim xLine As Integer, xTotalPieces As Integer, xTotalPQ As Integer
        Dim xWareID As String
        Dim xVanNo As String
        Dim xAllNetTotal As Double, xAllVatTotal As Double, xAllTotalAfterDisc As Double, xAllTotal_Bath_Disc As Double
        Dim xSearchInvRtn As String
        Dim vCalCalAmt As Double, vCal4VatAmt As Double, vVatCalAmt As Double
        Try
            xLine = 0
            xTotalPieces = 0
            xTotalPQ = 0

            MAC5OBJ.Get_VATTYPE()
            MAC5OBJ.Get_VatRate()

            For Each drH As DataRow In dsData.Tables("Payment_Header").Rows

                xTotalPieces = dsData.Tables("Payment_Detail").Select(" paymentno = " & CSQ(CV.String(drH("paymentno")))).Count
                xTotalPQ = dsData.Tables("Payment_Q").Select(" paymentno = " & CSQ(CV.String(drH("paymentno")))).Count

                xWareID = "1120"
                xVanNo = CV.String(drH("VanNo"))
                xAllTotalAfterDisc = 0.0
                xAllVatTotal = 0.0
                xAllNetTotal = 0.0
                ' xAllTotal_Bath_Disc holds the sum of paymentamt for the current payment, meaning
                ' the amount actually paid. It starts from 0 for every header.
                xAllTotal_Bath_Disc = 0.0

                'Q
                Dim sbData_Q As New StringBuilder("")
                Dim xLineQ As Integer = 1

                For Each drQ As DataRow In dsData.Tables("Payment_Q").Select(" paymentno = " & CSQ(CV.String(drH("paymentno"))))

                    With sbData_Q
                        .Append("Q")
                        .Append("|" & CStr(xLineQ))
                        .Append("|1")
                        .Append("|" & CV.String(drQ("cheqno")))
                        .Append("|" & CV.String(drQ("bankcode")))
                        .Append("|133004")
                        .Append("|112105")
                        .Append("|")
                        .Append("|" & CV.StringDDMMYYYY(drQ("cheqdate")))
                        .Append("|" & CV.StringDDMMYYYY(drQ("paymentdate")))
                        .Append("|")
                        .Append("|" & CV.String(drH("custno")))
                        .Append("|0")
                        .Append("|0")
                        .Append("|" & CStr(CV.Double(drQ("paymentamt"))))
                        .Append("|0")
                        .Append("|")
                        .Append("|0")
                        .Append("|")
                        .Append("|")
                        .Append("|")
                        .Append("|")
                        .Append("|" & CStr(CV.Double(drQ("paymentamt"))))
                        .AppendLine()
                    End With

                    xLineQ += 1
                    Application.DoEvents()
                Next

                Dim sbData_D As New StringBuilder("")

                Dim xSearchInv As String = ""
                Dim InvRtn(15) As String
                Dim InvRtn_Ext As Integer = 0
                Dim xInvNumber As String = ""
                xLine = 1

                For Each drD As DataRow In dsData.Tables("Payment_Detail").Select(" paymentno = " & CSQ(CV.String(drH("paymentno"))))

                    xInvNumber = CV.String(drD("invno"))
                    Dim totalafterdisc As Double = CV.Double(drD("totalafterdisc"))
                    Dim vattotal As Double = CV.Double(drD("vattotal"))
                    Dim nettotal As Double = CV.Double(drD("nettotal"))

                    ' The sum is added for every detail row before any return netting, so it stays
                    ' the raw paid amount even when a line is later reduced.
                    xAllTotal_Bath_Disc += CV.Double(drD("paymentamt"))

                    ' A single detail line with a positive balance is taken as a one-time full
                    ' payment and skips the return lookup.
                    If xTotalPieces = 1 AndAlso CV.Double(drD("balance")) > 0 Then
                        'กรณีชำระครั้งเดียวขาดอัน    'totalpay
                        xAllTotalAfterDisc += totalafterdisc
                        xAllVatTotal += vattotal
                        xAllNetTotal += nettotal

                    Else
                        'กรณีค้างมา       'paymentamt  
                        If CV.Double(drD("balance")) < 0 Then
                            ' A negative balance marks a return row. Its number is swapped for the
                            ' referenced invoice, which both Get_Return and the R line then use.
                            xInvNumber = MAC5OBJ.Get_InvoiceNo_Return(xInvNumber)
                        End If

                        MAC5OBJ.Get_Return(xSearchInv, vCalCalAmt, vCal4VatAmt, vVatCalAmt, CV.String(drH("paymentno")), xInvNumber)

                        If xSearchInv.Equals("") = False Then
                            ''ถ้าเจอเอกสารติดลบ     
                            InvRtn(InvRtn_Ext) = xSearchInv
                            InvRtn_Ext += 1

                            'กระทบกับ paymentamt  
                            If CV.Bit(drD("Completely")) = 1 Then
                                totalafterdisc = 0.0
                                vattotal = 0.0
                                nettotal = 0.0
                            End If

                            ' Example: stored amounts of 1000 / 70 / 1070, with vVatCalAmt 200,
                            ' vCal4VatAmt 14 and vCalCalAmt 200, give 800 / 56 / 856. With
                            ' Completely 1 they give -200 / -14 / -214.
                            totalafterdisc = totalafterdisc - LANRERO.CRound(vVatCalAmt, 2)
                            vattotal = vattotal - LANRERO.CRound(vCal4VatAmt, 2)
                            nettotal = nettotal - LANRERO.CRound(vCalCalAmt + vCal4VatAmt, 2)

                        End If

                        ' Both branches add identically, so Balance only matters through the
                        ' single-line test above and the return swap.
                        If CV.Double(drD("Balance")) > 0 Then 'ถ้าเงินมากกว่า requestแสดงว่าลบยอดไปแล้ว ถ้าเงินน้อยกว่า request แล้วเอาไปลบเอกสารหลัก
                            xAllTotalAfterDisc += totalafterdisc
                            xAllVatTotal += vattotal
                            xAllNetTotal += nettotal

                        Else
                            xAllTotalAfterDisc += totalafterdisc
                            xAllVatTotal += vattotal
                            xAllNetTotal += nettotal

                        End If
                    End If

                    With sbData_D
                        .Append("R")
                        .Append("|" & CStr(xLine))
                        .Append("|" & xInvNumber)
                        .Append("|" & CV.StringDDMMYYYY(drD("InvDate")))
                        .Append("|4")
                        .Append("|")
                        .Append("|" & CStr(totalafterdisc))
                        .Append("|" & CStr(vattotal))
                        .Append("|" & CStr(nettotal))
                        .Append("|")
                        .AppendLine()
                    End With

                    xLine += 1
                    Application.DoEvents()
                Next

                Dim sbData As New StringBuilder("")
                With sbData
                    .Append("H")
                    .Append("|" & CV.StringDDMMYYYY(drH("PaymentDate")))
                    .Append("|9")    'Actiontype 
                    .Append("|" & CV.String(drH("PaymentNo")))                          'refno 
                    .Append("|" & CV.String(drH("CustNo")))                            'Customer code
                    .Append("|")                                     'OrigrefNo 
                    .Append("|" & CV.String(drH("Term")))                              'term  
                    .Append("|")
                    .Append("|")
                    .Append("|" & xWareID)      'WareID
                    .Append("|" & CV.String(drH("SalesNo")))                 'Salesman_Code
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|1")          'Sale Type
                    .Append("|")
                    .Append("|0")
                    .Append("|" & CStr(xTotalPieces))
                    .Append("|Y")
                    .Append("|" & CStr(xAllTotalAfterDisc))  'TotalAmount
                    .Append("|0")        'TotalBillDisc
                    .Append("|0")        'TotalDWDisc
                    .Append("|0")       'TotalFCDisc
                    .Append("|0")        'VatTotal
                    .Append("|" & CStr(xAllVatTotal))  'Vat 
                    .Append("|" & CStr(xAllNetTotal))  'Net
                    .Append("|0")
                    .Append("|1")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|0")
                    .Append("|")
                    .Append("|" & CV.String(drH("PaymentNo")))                              'refno
                    .Append("|" & CV.StringDDMMYYYY(drH("PaymentDate")))
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|")
                    .Append("|1")
                    .Append("|0")
                    .Append("|0")
                    .Append("|0")
                    ' Difference pair: paid minus net, passed through Math.Round to 2 places and
                    ' made positive. It goes into the second field when more was paid than the net
                    ' and into the first otherwise. Paid 1100 against a net of 1070 writes |0|30,
                    ' paid 1000 writes |70|0, and equal amounts write |0|0.
                    If xAllTotal_Bath_Disc > xAllNetTotal Then
                        .Append("|" & "0")
                        .Append("|" & CStr(Math.Abs(Math.Round(xAllTotal_Bath_Disc - xAllNetTotal, 2))))
                    Else
                        .Append("|" & CStr(Math.Abs(Math.Round(xAllTotal_Bath_Disc - xAllNetTotal, 2))))
                        .Append("|" & "0")
                    End If

                    ' With Q lines, 0 is followed by the net total. Without them, the paid sum
                    ' comes first and 0 second, so a payment of 1000 with no Q rows writes
                    ' |1000|0.
                    If xTotalPQ > 0 Then
                        .Append("|" & "0")
                        .Append("|" & CStr(xAllNetTotal))
                    Else
                        .Append("|" & CStr(xAllTotal_Bath_Disc))
                        .Append("|" & "0") 'TotalNet
                    End If


                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .AppendLine()
                End With

                ' Output order for each payment is H, then any Q lines, then the R lines collected
                ' above.
                sb.Append(sbData)
                If sbData_Q.ToString.Equals("") = False Then sb.Append(sbData_Q)
                sb.Append(sbData_D)

                Application.DoEvents()
            Next

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Create_Data_Payment", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

        Return Result

    End Function

#End Region

#End Region

#Region "Import Data"

    ''' <summary>
    ''' Imports products from a caret-delimited file. After ImportData.Create_Temp_File runs, the
    ''' file STK in the import folder is read twice: once to count records for the progress bar and
    ''' once to process them. Each record is updated or, when the update returns False, inserted,
    ''' all inside one transaction. The first failed insert or malformed line is logged to STK.err,
    ''' rolls back every record imported so far and returns at once.
    ''' </summary>
    Friend Shared Function Import_Product(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFileName As String) As ImportData.AffectRow
        '00^BMIC2^-CANDY RYUKAKU ROUND 1800TUB^-คลิกคลิกกลมยูกาคุ 1800ชิ้น^01^001^088^ลัง^N^144^13.5000^0.0000^0.0000^0.0000^0.0000^19.0000^1^6.4783^0.0000^0.0000^0.0000^0.0000^0.0000^0.0000^0.0000^0.0937^N^0.0000^N^0.0000^-^N^168^1

        Dim AffRec As ImportData.AffectRow
        Dim objMAC5_MPN As New MAC5_MPN

        Dim err_File As String = Path.Combine(_Import_InterfacePath, "STK.err")
        Dim ProductRecord As Product.ProductType
        ProductRecord = New Product.ProductType
        Dim ProductObj As New Product

        Dim AffRowReturn As New ImportData.AffectRow

        Try
            ' Both parsing passes read the file named STK in the import folder. The transaction is
            ' opened only after Create_Temp_File has run, so a failure there reaches the Catch
            ' with no transaction to undo.
            ImportData.Create_Temp_File(_Import_InterfacePath, "STK", xFileName)

            objMAC5_MPN.BEGIN_TRANS()

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "STK"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    objTFP.ReadFields()
                    ' The first pass only counts records. A malformed line found here throws
                    ' outside the per-record Catch, so it reaches the outer handler, which logs it
                    ' with the message text and rolls back.
                    AffRowReturn.Total += 1
                    Application.DoEvents()
                End While

                iProgress.Maximum = AffRowReturn.Total
                iProgress.Value = 0
            End Using

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "STK"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    Try
                        AffRowReturn.Count += 1
                        'MAC 5

                        Dim Data_Array = objTFP.ReadFields
                        Dim xBrand As String = Data_Array(8)
                        If xBrand.Equals("LANRERO") = True Then

                        End If

                        ' Fields are read by 0-based index: 0 is the item code, 1 the class code,
                        ' 3 the description and 14 the unit name. Category is fixed at 000, pack
                        ' size at 1, and each product is saved as not cancelled and not approved.
                        ProductRecord = New Product.ProductType
                        ProductRecord.ItemCode = Data_Array(0)
                        ProductRecord.ItemDesc = Data_Array(3)
                        ProductRecord.ClassCode = Data_Array(1)
                        ProductRecord.CategoryCode = "000"
                        ProductRecord.UnitName = Data_Array(14)
                        ProductRecord.PackSize = 1

                        ' An empty field 29 gives VatStatus 0, and any other value gives 1. A
                        ' record with fewer than 30 fields raises IndexOutOfRangeException. That
                        ' exception is not a MalformedLineException, so the outer Catch handles it
                        ' and rolls back the whole import.
                        If Data_Array(29).Equals(String.Empty) Then
                            ProductRecord.VatStatus = "0"c
                        Else
                            ProductRecord.VatStatus = "1"c
                        End If
                        ProductRecord.IsCancel = "0"c
                        ProductRecord.Approved = 0

                        'UPDATE
                        AffRowReturn.Result = objMAC5_MPN.Update_Product_Import(ProductRecord)

                        ' Each record is updated first and inserted only when the update returns
                        ' False. Updated and Inserted count each outcome, so on success their sum
                        ' equals the number of records.
                        If AffRowReturn.Result = True Then
                            AffRowReturn.Updated += 1
                            AffRowReturn.Result = True
                        Else
                            'INSERT
                            AffRowReturn.Result = objMAC5_MPN.Insert_Product_Import(ProductRecord)

                            If AffRowReturn.Result = True Then
                                AffRowReturn.Inserted += 1
                                AffRowReturn.Result = True
                            Else
                                AffRowReturn.ERR = objMAC5_MPN.ERR
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "ItemCode : " & ProductRecord.ItemCode)
                                objMAC5_MPN.ROLLBACK_TRANS()
                                Return AffRec
                            End If
                        End If

                    Catch ex As FileIO.MalformedLineException
                        ' A malformed line ends the whole import rather than being skipped: it is
                        ' logged, shown to the user and the transaction is rolled back before
                        ' returning.
                        Save_ErrorFile(err_File, AffRowReturn.Count, "Line " & ex.Message & " is not valid and will be skipped.", "MyReader.EndOfData")
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        objMAC5_MPN.ROLLBACK_TRANS()
                        Return AffRec
                    End Try
                    Application.DoEvents()
                End While

            End Using

            '-- Commit TRANSACTION ---
            If AffRowReturn.Result Then
                ' The commit is decided by the last record's Result. Every earlier failure has
                ' already returned, so arriving here with True means all records were saved.
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            Save_ErrorFile(err_File, AffRowReturn.Count, ex.Message, "Import_Product")
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Product", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        AffRec = AffRowReturn
        Return AffRec

    End Function

    ''' <summary>
    ''' Imports areas with the same two-pass, update-then-insert, roll-back-on-first-failure flow as
    ''' Import_Product. It reads the file DEP and logs to DEP.err.
    ''' </summary>
    Friend Shared Function Import_Area(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFileName As String) As ImportData.AffectRow
        'REF.DOC NO	REF.LINE	REF.CODE	REF.SUB 1	REF.SUB 2	REF.DESCRIPTION	REF.DATA 1	REF.DATA 2	REF.DATA 3	CODE-LINE DEFAULT	DESCRIPTION DEFAULT	CODE-USE BROWSE
        Dim AreaDetailRecord As Area.AreaType
        Dim AffRec As ImportData.AffectRow
        Dim objMAC5_MPN As New MAC5_MPN

        Dim err_File As String = Path.Combine(_Import_InterfacePath, "DEP.err")
        Dim AreaObj As New Area
        Dim AffRowReturn As New ImportData.AffectRow

        Try
            ImportData.Create_Temp_File(_Import_InterfacePath, "DEP", xFileName)

            objMAC5_MPN.BEGIN_TRANS()

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "DEP"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    objTFP.ReadFields()
                    AffRowReturn.Total += 1
                    Application.DoEvents()
                End While

                iProgress.Maximum = AffRowReturn.Total
                iProgress.Value = 0
            End Using

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "DEP"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    Try
                        AffRowReturn.Count += 1

                        'MAC5
                        Dim Data_Array = objTFP.ReadFields()

                        AreaDetailRecord = New Area.AreaType
                        ' Field 0 becomes the area code and field 2 the description. Field 1 is
                        ' read but not stored, and any extra fields are ignored.
                        AreaDetailRecord.AreaCode = Data_Array(0)
                        AreaDetailRecord.AreaDesc = Data_Array(2)

                        'UPDATE
                        AffRowReturn.Result = objMAC5_MPN.Update_Area_Import(AreaDetailRecord)

                        If AffRowReturn.Result = True Then
                            AffRowReturn.Updated += 1
                            AffRowReturn.Result = True
                        Else
                            'INSERT
                            AffRowReturn.Result = objMAC5_MPN.Insert_Area_Import(AreaDetailRecord)

                            If AffRowReturn.Result = True Then
                                AffRowReturn.Inserted += 1
                                AffRowReturn.Result = True
                            Else
                                AffRowReturn.ERR = objMAC5_MPN.ERR
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "AreaCode : " & AreaDetailRecord.AreaCode)
                                objMAC5_MPN.ROLLBACK_TRANS()
                                Return AffRec
                            End If
                        End If

                    Catch ex As FileIO.MalformedLineException
                        Save_ErrorFile(err_File, AffRowReturn.Count, "Line " & ex.Message & " is not valid and will be skipped.", "MyReader.EndOfData")
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        objMAC5_MPN.ROLLBACK_TRANS()
                        Return AffRec
                    End Try
                    Application.DoEvents()
                End While

            End Using

            '-- Commit TRANSACTION ---
            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            Save_ErrorFile(err_File, AffRowReturn.Count, ex.Message, "Import_Area")
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Area", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        AffRec = AffRowReturn
        Return AffRec

    End Function

    ''' <summary>
    ''' Imports vans with the same two-pass, update-then-insert flow, reading the file STO and
    ''' logging to STO.err. Field 0 is the van number and field 2 the description.
    ''' </summary>
    Friend Shared Function Import_Van(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFileName As String) As ImportData.AffectRow
        Dim VanDetailRecord As Van.VanType
        Dim AffRec As ImportData.AffectRow
        Dim objMAC5_MPN As New MAC5_MPN

        Dim err_File As String = Path.Combine(_Import_InterfacePath, "STO.err")
        Dim Obj As New Van

        Dim AffRowReturn As New ImportData.AffectRow

        Try
            ImportData.Create_Temp_File(_Import_InterfacePath, "STO", xFileName)

            objMAC5_MPN.BEGIN_TRANS()

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "STO"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited

                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    objTFP.ReadFields()
                    AffRowReturn.Total += 1
                    Application.DoEvents()
                End While

                iProgress.Maximum = AffRowReturn.Total
                iProgress.Value = 0
            End Using

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "STO"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited

                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    Try
                        AffRowReturn.Count += 1

                        'MAC5
                        Dim Data_Array() As String = objTFP.ReadFields

                        'RefCode = 01 = VanCode 
                        'RefCode = 03 = Salesman 

                        VanDetailRecord = New Van.VanType
                        VanDetailRecord.VanNo = Data_Array(0)
                        VanDetailRecord.VanDesc = Data_Array(2)
                        ' Descriptions are cut to their first 30 characters, so a 35-character
                        ' name loses its last five. Shorter names are kept as they are.
                        If VanDetailRecord.VanDesc.Length > 30 Then
                            VanDetailRecord.VanDesc = VanDetailRecord.VanDesc.Substring(0, 30)
                        End If

                        'UPDATE
                        AffRowReturn.Result = objMAC5_MPN.Update_Van_Import(VanDetailRecord)

                        If AffRowReturn.Result = True Then
                            AffRowReturn.Updated += 1
                            AffRowReturn.Result = True
                        Else
                            'INSERT
                            AffRowReturn.Result = objMAC5_MPN.Insert_Van_Import(VanDetailRecord)

                            If AffRowReturn.Result = True Then
                                AffRowReturn.Inserted += 1
                                AffRowReturn.Result = True
                            Else
                                AffRowReturn.ERR = objMAC5_MPN.ERR
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "VanNo : " & VanDetailRecord.VanNo)
                                objMAC5_MPN.ROLLBACK_TRANS()
                                Return AffRec
                            End If
                        End If

                    Catch ex As FileIO.MalformedLineException
                        Save_ErrorFile(err_File, AffRowReturn.Count, "Line " & ex.Message & " is not valid and will be skipped.", "MyReader.EndOfData")
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        objMAC5_MPN.ROLLBACK_TRANS()
                        Return AffRec
                    End Try
                    Application.DoEvents()
                End While

            End Using

            '-- Commit TRANSACTION ---
            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            Save_ErrorFile(err_File, AffRowReturn.Count, ex.Message, "Import_Van")
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Van", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        AffRec = AffRowReturn
        Return AffRec

    End Function

    ''' <summary>
    ''' Imports salesmen with the same two-pass flow, reading PER and logging to PER.err. Each
    ''' record also produces an employee row. The sales row (field 0 number, field 3 name, Active 0)
    ''' is saved by update-then-insert, and its number and name are then reused for the employee.
    ''' </summary>
    Friend Shared Function Import_Sales(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFileName As String) As ImportData.AffectRow

        Dim AffRec As ImportData.AffectRow
        Dim objMAC5_MPN As New MAC5_MPN

        Dim err_File As String = Path.Combine(_Import_InterfacePath, "PER.err")
        Dim EmpObj As New Employee
        Dim EmployeeRecord As Employee.EmployeeRecord
        Dim SalesRecord As Sales.SalesType
        Dim SalesObj As New Sales

        Dim AffRowReturn As New ImportData.AffectRow

        Try
            ImportData.Create_Temp_File(_Import_InterfacePath, "PER", xFileName)

            objMAC5_MPN.BEGIN_TRANS()

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "PER"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    objTFP.ReadFields()
                    AffRowReturn.Total += 1
                    Application.DoEvents()
                End While

                iProgress.Maximum = AffRowReturn.Total
                iProgress.Value = 0
            End Using

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "PER"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData

                    Try
                        AffRowReturn.Count += 1
                        'MAC5
                        Dim Data_Array() As String = objTFP.ReadFields

                        SalesRecord = New Sales.SalesType
                        SalesRecord.SalesNo = Data_Array(0)
                        SalesRecord.SalesName = Data_Array(3)
                        ' CompanyID comes from SalesObj and is the same value for the sales row
                        ' and for the employee row.
                        SalesRecord.CompanyID = SalesObj.GetCompanyID
                        SalesRecord.Active = 0

                        'UPDATE
                        AffRowReturn.Result = objMAC5_MPN.Update_Sales_Import(SalesRecord)

                        If AffRowReturn.Result = True Then
                            AffRowReturn.Updated += 1
                            AffRowReturn.Result = True
                        Else
                            'INSERT
                            AffRowReturn.Result = objMAC5_MPN.Insert_Sales_Import(SalesRecord)

                            If AffRowReturn.Result = True Then
                                AffRowReturn.Inserted += 1
                                AffRowReturn.Result = True
                            Else
                                AffRowReturn.ERR = objMAC5_MPN.ERR
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "SalesNo : " & SalesRecord.SalesNo)
                                objMAC5_MPN.ROLLBACK_TRANS()
                                Return AffRec
                            End If
                        End If

                        EmployeeRecord = New Employee.EmployeeRecord
                        EmployeeRecord.EmpCode = SalesRecord.SalesNo
                        EmployeeRecord.EmpName = SalesRecord.SalesName
                        EmployeeRecord.EmpStatus = "N"
                        EmployeeRecord.PositionCode = "P01"
                        EmployeeRecord.CompanyID = SalesObj.GetCompanyID
                        ' Employee fields by index: 2 is the personnel id, 8 and 9 are the address
                        ' lines, 11 is the phone and 5 is the birthday text as read. A record with
                        ' fewer than 12 fields goes to the outer Catch and rolls back the import.
                        EmployeeRecord.PersonelID = Data_Array(2)
                        EmployeeRecord.Address1 = Data_Array(8)
                        EmployeeRecord.Address2 = Data_Array(9)
                        EmployeeRecord.Phone = Data_Array(11)
                        EmployeeRecord.BirthDay = Data_Array(5)
                        ' Employees use an existence check instead of update-then-insert. The
                        ' outcome goes to the shared Result, not to AffRowReturn, so a failed
                        ' employee save neither stops the import nor prevents the commit.
                        If objMAC5_MPN.Exist_Employee(EmployeeRecord.EmpCode) Then
                            Result = objMAC5_MPN.Update_Employee_Import(EmployeeRecord)
                        Else

                            Result = objMAC5_MPN.Insert_Employee_Import(EmployeeRecord)
                        End If

                    Catch ex As FileIO.MalformedLineException
                        Save_ErrorFile(err_File, AffRowReturn.Count, "Line " & ex.Message & " is not valid and will be skipped.", "MyReader.EndOfData")
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        objMAC5_MPN.ROLLBACK_TRANS()
                        Return AffRec
                    End Try
                    Application.DoEvents()
                End While

            End Using

            '-- Commit TRANSACTION ---
            If AffRowReturn.Result Then
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            Save_ErrorFile(err_File, AffRowReturn.Count, ex.Message, "Import_Sales")
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_Sales", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        AffRec = AffRowReturn
        Return AffRec

    End Function

    ''' <summary>
    ''' Imports goods-received documents from the file MI, logging to MI.err. An H record creates a
    ''' new transaction header with a generated document number. Each L record after it adds a
    ''' detail line to that document and raises the stock of the header's van by the line's
    ''' quantity. Records whose first field is neither H nor L are counted and otherwise ignored.
    ''' </summary>
    Friend Shared Function Import_GoodsReceived(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFileName As String) As ImportData.AffectRow


        Dim AffRec As ImportData.AffectRow
        Dim objMAC5_MPN As New MAC5_MPN

        Dim err_File As String = Path.Combine(_Import_InterfacePath, "MI.err")
        Dim TransacHeader As Transac.TransacHeaderType
        TransacHeader = New Transac.TransacHeaderType
        Dim TransacDetail As Transac.TransacDetailType
        TransacDetail = New Transac.TransacDetailType
        Dim UnitOfItemRecord As UnitOfItem.UnitOfItemType
        UnitOfItemRecord = New UnitOfItem.UnitOfItemType

        Dim AffRowReturn As New ImportData.AffectRow

        Dim DocNoObj As New DocNumber
        Dim TransacObj As New Transac
        Dim UnitOfItemObj As New UnitOfItem
        Dim StockOnVanObj As New StockOnVan

        Try
            ImportData.Create_Temp_File(_Import_InterfacePath, "MI", xFileName)

            objMAC5_MPN.BEGIN_TRANS()

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "MI"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    objTFP.ReadFields()
                    AffRowReturn.Total += 1
                    Application.DoEvents()
                End While

                iProgress.Maximum = AffRowReturn.Total
                iProgress.Value = 0
            End Using

            Using objTFP As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(_Import_InterfacePath, "MI"), Encoding.Default)

                objTFP.TextFieldType = FileIO.FieldType.Delimited
                objTFP.SetDelimiters("^")

                While Not objTFP.EndOfData
                    Try
                        AffRowReturn.Count += 1
                        'MAC5, MIN
                        Dim xLineText = objTFP.ReadFields

                        ' The header object and _DocNo carry over between records, so every L line
                        ' belongs to the most recent H line before it.
                        If xLineText(0).Equals("H") Then

                            ' A new number is generated for every H record. Once the header is
                            ' inserted, the number is recorded through UpdateDocNo_Import so the
                            ' next H record receives a different one.
                            _DocNo = DocNoObj.GenDocNo(TransacObj.Get_BranchCode(), DocNumber.TransactionType.Received_Supplier, True, 1) 'ItemRcvDocNo ใน MAC5 คือ Max+1
                            TransacHeader.DocNo = _DocNo

                            TransacHeader.TransacType = "A" 'StoreOPG ใน MAC5 คือ "A"

                            ' DocDate and DocTime record when the import ran. The document's own
                            ' date from field 1 goes into RefDate, and its number from field 3
                            ' into RefNo.
                            TransacHeader.DocDate = LANRERO.CurrentDate
                            TransacHeader.DocTime = LANRERO.CurrentTime_HHmm
                            TransacHeader.RefNo = xLineText(3)
                            TransacHeader.RefDate = CV.StringYYYYMMDD(xLineText(1))
                            TransacHeader.ShipDate = ""

                            'CreditLimit
                            'CreditBalance
                            TransacHeader.CreditLimit = 0
                            TransacHeader.CreditBalance = 0
                            'FromVanNo
                            'VanNo 
                            'SalesNo
                            'CustNo 
                            TransacHeader.FromVanNo = ""
                            ' Both vans are cleared on every H record so that the first L record
                            ' of this document can fill them.
                            TransacHeader.VanNo = ""
                            TransacHeader.SalesNo = ""
                            TransacHeader.CustNo = ""
                            'CompanyID 
                            'BranchCode 
                            'VatType 
                            'TotalBeforeDisc 
                            'DiscPer 
                            'DiscPerAmt 
                            'DiscBaht 
                            'TotalAfterDisc 
                            'VatTotal 
                            'NetTotal
                            TransacHeader.CompanyID = TransacObj.Get_CompanyID
                            TransacHeader.BranchCode = TransacObj.Get_BranchCode
                            ' A field 5 value of exactly N gives VatType EV, and any other value,
                            ' including an empty one, gives IV.
                            If xLineText(5).Equals("N") Then
                                TransacHeader.VatType = "EV"
                            Else
                                TransacHeader.VatType = "IV"
                            End If
                            TransacHeader.TotalBeforeDisc = 0
                            TransacHeader.DiscPer = 0
                            TransacHeader.DiscPerAmt = 0
                            TransacHeader.DiscBaht = 0
                            TransacHeader.TotalAfterDisc = 0
                            TransacHeader.VatTotal = 0
                            ' All header amounts stay at zero. Received goods are recorded by
                            ' quantity only, and the detail lines also carry zero prices.
                            TransacHeader.NetTotal = 0
                            'DocStatus 
                            TransacHeader.DocStatus = "N"
                            'Note
                            TransacHeader.Note = xLineText(30)
                            'Approved 
                            'UpdateStk 
                            TransacHeader.Approved = 1
                            TransacHeader.UpdateStk = 1

                            'Insert
                            AffRowReturn.Result = objMAC5_MPN.Insert_TransacHeader_Import(TransacHeader)

                            If AffRowReturn.Result = True Then
                                AffRowReturn.Inserted += 1
                                DocNoObj.UpdateDocNo_Import(_DocNo, DocNumber.TransactionType.Received_Supplier)
                            Else
                                AffRowReturn.Result = False
                                AffRowReturn.ERR = objMAC5_MPN.ERR
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "Ref.Document : " & TransacHeader.RefNo)
                                objMAC5_MPN.ROLLBACK_TRANS()
                                Return AffRec
                            End If

                        ElseIf xLineText(0).Equals("L") Then

                            ' The first L record after an H record supplies the source and
                            ' destination vans from fields 8 and 9 and updates the already
                            ' inserted header. Later L records of the same document keep those
                            ' vans.
                            If TransacHeader.FromVanNo.Equals("") OrElse TransacHeader.VanNo.Equals("") Then
                                TransacHeader.FromVanNo = xLineText(8)
                                TransacHeader.VanNo = xLineText(9)
                                'Update
                                AffRowReturn.Result = objMAC5_MPN.Update_TransacHeader_Import(TransacHeader)

                                If AffRowReturn.Result = False Then
                                    AffRowReturn.Result = False
                                    AffRowReturn.ERR = objMAC5_MPN.ERR
                                    Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "Ref.Document : " & TransacHeader.RefNo)
                                    objMAC5_MPN.ROLLBACK_TRANS()
                                    Return AffRec
                                End If
                            End If

                            TransacDetail.DocNo = _DocNo
                            TransacDetail.TransacType = "A"
                            ' Detail fields: 1 is the sequence, 2 the item code, 6 marks a free
                            ' item when it equals FREE, 11 the keyed quantity and 14 the unit
                            ' name. Each line's invoice number and date are copied from the
                            ' header's reference.
                            TransacDetail.Seq = CShort(CV.Integer(xLineText(1)))
                            TransacDetail.ItemCode = xLineText(2)
                            If xLineText(6).Equals("FREE") Then
                                TransacDetail.IsFree = 1
                            Else
                                TransacDetail.IsFree = 0
                            End If
                            TransacDetail.InvNumber = TransacHeader.RefNo
                            TransacDetail.InvDate = TransacHeader.RefDate

                            ' CInt rounds halves to the nearest even number, so a keyed quantity
                            ' of 2.5 becomes 2 and 3.5 becomes 4.
                            TransacDetail.KeyInQty = CInt(CV.Double(xLineText(11)))

                            ' The unit name is mapped to a unit code, and that code plus the item
                            ' gives the unit factor. An unknown pair stops the import with a log
                            ' entry and a message box.
                            TransacDetail.UnitCode = UnitOfItemObj.Get_UnitCode_by_UnitName(xLineText(14))

                            UnitOfItemRecord = UnitOfItemObj.Get_UnitOfItem_Import(TransacDetail.ItemCode, TransacDetail.UnitCode)

                            If UnitOfItemRecord.IsRecord Then
                                TransacDetail.UnitFactor = UnitOfItemRecord.UnitFactor
                            Else
                                TransacDetail.UnitFactor = 0
                                AffRowReturn.ERR = "Invalid the unitcode>>'" & TransacDetail.UnitCode & "'"
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "Ref.Document : " & TransacDetail.InvNumber & " : ItemCode : " & TransacDetail.ItemCode & " : Unit : " & TransacDetail.UnitCode)
                                TransacObj.ROLLBACK_TRANS()
                                MessageBox.Show(AffRowReturn.ERR & vbCrLf _
                                                & "Ref.Document : " & TransacDetail.InvNumber & _
                                                " ,ItemCode : " & TransacDetail.ItemCode, "Unit Code", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Return AffRec
                            End If

                            TransacDetail.Price = 0
                            TransacDetail.NetAmount = 0
                            TransacDetail.VatAmount = 0
                            ' Stock quantity equals the keyed quantity times the unit factor, so 3
                            ' keyed in a unit with factor 12 gives 36.
                            TransacDetail.Qty = CInt(TransacDetail.KeyInQty * TransacDetail.UnitFactor)
                            TransacDetail.Amount = 0
                            TransacDetail.RTypeCode = "G"
                            'ItemDisc
                            'DiscLevelI1
                            'ItemDiscPerAmt
                            'ItemDiscBaht
                            TransacDetail.ItemDisc = 0
                            TransacDetail.DiscLevel1 = 0
                            TransacDetail.ItemDiscPerAmt = 0
                            TransacDetail.ItemDiscBaht = 0

                            'Insert  
                            AffRowReturn.Result = objMAC5_MPN.Insert_TransacDetail_Import(TransacDetail)

                            If AffRowReturn.Result = True Then
                                'ตัดstock
                                Dim stock As New StockOnVan.StockOnVanType
                                ' The van's stock row for the item is read, OnhandQty is raised by
                                ' Qty (36 in the example above) and the row is saved back. A
                                ' failed save is logged and ends the import.
                                stock = StockOnVanObj.Get_StockOnVan(TransacHeader.VanNo, TransacDetail.ItemCode)
                                stock.OnhandQty += TransacDetail.Qty
                                AffRowReturn.Result = StockOnVanObj.Save_StockOnVan_Import(stock)
                                If AffRowReturn.Result = False Then
                                    AffRowReturn.Result = False
                                    AffRowReturn.ERR = StockOnVanObj.ERR
                                    Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "Update Stock : " & TransacHeader.VanNo & " , ItemCode : " & TransacDetail.ItemCode)
                                    TransacObj.ROLLBACK_TRANS()
                                    Return AffRec
                                End If
                            Else
                                AffRowReturn.Result = False
                                AffRowReturn.ERR = TransacObj.ERR
                                Save_ErrorFile(err_File, AffRowReturn.Count, AffRowReturn.ERR, "Ref.Document : " & _DocNo & " ,ItemCode : " & TransacDetail.ItemCode)
                                TransacObj.ROLLBACK_TRANS()
                                Return AffRec
                            End If
                        End If

                    Catch ex As FileIO.MalformedLineException
                        Save_ErrorFile(err_File, AffRowReturn.Count, "Line " & ex.Message & " is not valid and will be skipped.", "MyReader.EndOfData")
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        objMAC5_MPN.ROLLBACK_TRANS()
                        Return AffRec
                    End Try
                    Application.DoEvents()
                End While

            End Using

            '-- Commit TRANSACTION ---
            If AffRowReturn.Result Then
                ' The commit depends on the last record's Result. Any earlier failure has already
                ' returned, and a trailing record that is neither H nor L leaves the previous
                ' Result unchanged.
                objMAC5_MPN.COMMIT_TRANS()
                AffRowReturn.Result = True
            Else
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If
            '-- End TRANSACTION ---
        Catch ex As Exception
            objMAC5_MPN.ROLLBACK_TRANS()
            Save_ErrorFile(err_File, AffRowReturn.Count, ex.Message, "Import_GoodsReceived")
            AffRowReturn.Result = False
            MessageBox.Show(ex.Message, "Import_GoodsReceived", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If objMAC5_MPN.Exist_Transaction Then
                objMAC5_MPN.ROLLBACK_TRANS()
                AffRowReturn.Result = False
            End If

        End Try

        AffRec = AffRowReturn
        Return AffRec

    End Function

#End Region


End Class
