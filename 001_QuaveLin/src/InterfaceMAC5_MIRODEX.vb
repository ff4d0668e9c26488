' Exports van sales, return and transfer documents from the database into pipe-delimited text
' files in the export folder, and moves imported files into a timestamped backup folder. Each
' export entry point asks MAC5_MIRODEX for the salesman and date pairs in range, opens a
' transaction, loads header and detail rows for each pair, and has a record builder append one H
' line per header, followed by its L lines, to a single StringBuilder. After the loop the whole
' buffer is written to one file named by a prefix and the current date and time. The transaction
' is committed only when that write succeeds and is rolled back on any exception. Callers must set
' both interface folders through the write-only properties before running a backup or an export.
Imports System.IO
Imports System.Text

Public Class InterfaceMAC5_MIRODEX
    ''' <summary>
    ''' Shared by every call of Create_Data_Sales_Return and Create_Data_Transfer, which both return
    ''' its value. It is the class's only shared state besides the two folder paths.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Root folder scanned by Backup_File_Import; the Backup subfolder is created beneath it. It
    ''' stays empty until the property below is set.
    ''' </summary>
    Private Shared _Import_InterfacePath As String = ""
    ''' <summary>
    ''' Write-only, so callers can set the folder but never read it back. Set it before
    ''' Backup_File_Import; otherwise Directory.GetFiles receives an empty path and throws, and the
    ''' message lands in the returned AffectRow.
    ''' </summary>
    Friend Shared WriteOnly Property Import_InterfacePath() As String
        Set(ByVal value As String)
            _Import_InterfacePath = value
        End Set
    End Property

    ''' <summary>
    ''' Folder that every export file is written to. If it is left empty, Path.Combine returns the
    ''' bare file name, so the file lands in the process's current directory.
    ''' </summary>
    Private Shared _Export_InterfacePath As String = ""
    ''' <summary>
    ''' Set this before any export entry point runs. Each entry point reads it only at the very end,
    ''' when it writes its buffered text.
    ''' </summary>
    Friend Shared WriteOnly Property Export_InterfacePath() As String
        Set(ByVal value As String)
            _Export_InterfacePath = value
        End Set
    End Property

#Region " Backup_File_Import "

    ''' <summary>
    ''' Moves every file in the import root that matches filetype (a Directory.GetFiles search
    ''' pattern) into a new folder Backup\&lt;date&gt;_&lt;time&gt; under that root. The outer Try
    ''' catches failures that stop the whole run, such as a missing import folder. The inner Try
    ''' records one failed move without stopping the others. AR.Result ends up reflecting only the
    ''' last file processed, while AR.ERR is never cleared and keeps the message of the most recent
    ''' failure even if later moves succeed.
    ''' </summary>
    Friend Shared Function Backup_File_Import(ByVal filetype As String) As ImportData.AffectRow
        Dim AR As New ImportData.AffectRow

        Try
            AR.ProcessName = "Backup File Import"
            Dim Destination As String = ""

            ' The folder name is fixed once from Now before the loop, so all files of one run land
            ' in the same folder even if the run crosses a second or minute boundary.
            Dim BackupPath As New DirectoryInfo(_Import_InterfacePath & "\Backup\" & CV.StringDateEN(Now, "") + "_" & CV.StringTime(Now, ""))

            ' GetFiles without a SearchOption searches only the top directory, so files already
            ' moved into Backup subfolders are not picked up again on a later run.
            Dim FileList() As String = Directory.GetFiles(_Import_InterfacePath, filetype)
            Dim tmpFile As String = ""
            For Each tmpFile In FileList
                ' The folder is created lazily inside the loop, so a run with no matching files
                ' leaves no empty backup folder and never assigns AR.Result.
                If BackupPath.Exists = False Then BackupPath.Create()
                Dim info As New FileInfo(tmpFile)

                ' Destination keeps the original file name. All sources come from one flat
                ' directory, so names cannot collide within one backup folder. File.Move throws if
                ' the destination already exists.
                Destination = BackupPath.FullName + "\" + info.Name
                Try
                    ' The source is rebuilt from the import root plus the file name, which refers
                    ' to the same file that GetFiles returned.
                    File.Move(_Import_InterfacePath & "\" & info.Name, Destination)
                    AR.Result = True
                Catch ex As Exception
                    AR.Result = False
                    AR.ERR = ex.Message
                End Try

            Next

        Catch ex As Exception
            AR.Result = False
            AR.ERR = ex.Message
        End Try
        Return AR

    End Function

#End Region

#Region " Save After Import "

    ''' <summary>
    ''' Appends three lines to ErrorFileName, each stamped with the current date and time from
    ''' LANRERO: the failing line number, the raw text of that line, and the error message. The
    ''' writer opens in append mode with the system default ANSI encoding, so repeated calls
    ''' accumulate in one log. A failure to write is reported in a message box rather than thrown to
    ''' the caller.
    ''' </summary>
    Private Shared Function Save_ErrorFile(ByVal ErrorFileName As String, ByVal intLineError As Integer, ByVal ErrorMessage As String, ByVal Text As String) As String
        Dim result As String
        Try
            Using sw As StreamWriter = New StreamWriter(ErrorFileName, True, System.Text.Encoding.Default)
                sw.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Line :" & intLineError.ToString)
                sw.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Text :" & Text)
                sw.WriteLine(LANRERO.CurrentDate & "-" & LANRERO.CurrentTime_HHmmss & " Error :" & ErrorMessage)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_ErrorFile", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

#End Region

#Region " Sales Transaction "

    ''' <summary>
    ''' Exports sales documents of the given export type within the date range. Select_Salesman with
    ''' transaction code "3" yields one row per SalesNo and DocDate pair. The headers and details
    ''' for each pair are loaded into a fresh DataSet and appended to SS by
    ''' Create_Data_Sales_Return, while iProgress and iWork are updated once per pair. Total is the
    ''' number of pairs and Count the number processed, so a run that reaches the save step has
    ''' Count equal to Total.
    ''' </summary>
    Friend Shared Function Sales_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xExportType As String, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim MAC5OBJ As New MAC5_MIRODEX
        Dim AR As New ExportData.AffectRow
        Dim dsSalesman As New DataSet
        Dim dsDatas As New DataSet
        Dim SS As New System.Text.StringBuilder("")

        Try
            MAC5OBJ.Select_Salesman(dsSalesman, xExportType, "3", xFromDate, xToDate)
            ' Total counts salesman and date pairs, not documents; one pair may hold several
            ' headers.
            AR.Total = dsSalesman.Tables("Salesman").Rows.Count
            AR.Result = True
            ' When there is nothing to export, a successful result returns before any transaction
            ' is opened and no file is written. The Finally block still runs on this return.
            If AR.Total = 0 Then Return AR

            iProgress.Maximum = AR.Total
            iProgress.Value = AR.Count
            iWork.Text = "Sales : " & xExportType

            ' The transaction opens only after the progress bar is set up. Everything from here on
            ' either commits once at the end or is rolled back.
            MAC5OBJ.Begin_Trans()

            For Each drp As DataRow In dsSalesman.Tables("Salesman").Rows
                Dim SalesNo As String = CV.String(drp("SalesNo"))
                Dim DocDate As String = CV.String(drp("DocDate"))

                iWork.Text = "Sales : " & SalesNo & " : " & DocDate

                ' A new DataSet per pair keeps the previous pair's Transac_Header and
                ' Transac_Detail rows from being reused. Both selects receive the same SalesNo and
                ' DocDate.
                dsDatas = New DataSet
                MAC5OBJ.Select_Transac_Header(dsDatas, xExportType, "3", SalesNo, DocDate)
                MAC5OBJ.Select_Transac_Detail(dsDatas, xExportType, "3", SalesNo, DocDate)

                ' The builder appends to the shared SS buffer, so the file written below holds all
                ' pairs in the order Select_Salesman returned them. The save step overwrites the
                ' Result assigned here, so only an exception from the builder stops the run.
                AR.Result = Create_Data_Sales_Return(MAC5OBJ, dsDatas, SS, xExportType)

                AR.Count += 1
                iProgress.Value = AR.Count
                ' Lets the form repaint the progress bar and label during a long export.
                Application.DoEvents()
            Next


            '*** Save Data to Text File ***
            Try
                ' Count is non-zero here in the normal case because Total was non-zero. The check
                ' avoids creating a file when nothing was processed.
                If AR.Count > 0 Then
                    'File /CASH//IV_20140902_1130.txt/CREDIT//IR_20140902_1130.txt
                    Dim FileName As String
                    ' Export types starting with CASH get the IV_ prefix, and every other type
                    ' gets IR_. The colon is removed from the time, so 11:30 becomes 1130 in the
                    ' name.
                    If xExportType.StartsWith("CASH") Then
                        FileName = "IV_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
                    Else
                        FileName = "IR_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
                    End If

                    ' In append mode, a second run within the same minute produces the same name
                    ' and adds to the existing file instead of replacing it. Encoding.Default is
                    ' the system ANSI code page, so descriptions and remarks are written in that
                    ' code page.
                    Using sw As StreamWriter = New StreamWriter(Path.Combine(_Export_InterfacePath, FileName), True, System.Text.Encoding.Default)
                        sw.Write(SS.ToString)
                    End Using
                End If
                ' Reached only when the write succeeded. A failure to open or write the file sets
                ' Result to False and leads to the rollback below.
                AR.Result = True
            Catch ex As Exception
                AR.Result = False
            End Try

            ' The commit happens only after the file exists, which ties whatever the transaction
            ' holds to a successful write.
            If AR.Result = True Then
                MAC5OBJ.COMMIT_TRANS()
                AR.Result = True
            Else
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        Catch ex As Exception
            ' Any exception during selection, record building or commit lands here. The run is
            ' rolled back, and the message box names the export type.
            MAC5OBJ.ROLLBACK_TRANS()
            AR.Result = False
            MessageBox.Show(ex.Message, "Sales_Transaction : " & xExportType, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This is the last guard. If a transaction is still open after any path above, it is
            ' rolled back and the result is forced to False.
            If MAC5OBJ.Exist_Transaction = True Then
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        End Try

        Return AR

    End Function

#End Region

#Region " Return Transaction "

    ''' <summary>
    ''' Follows the same flow as Sales_Transaction, but it selects with transaction code "4" and
    ''' always writes an IV_ file whatever the export type is. The builder receives xExportType, so
    ''' a CASH type produces TransType 7 and a CREDIT type produces 4 in each header. The trailing
    ''' return flag is 0 unless the type starts with RETURN.
    ''' </summary>
    Friend Shared Function Return_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xExportType As String, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim MAC5OBJ As New MAC5_MIRODEX
        Dim AR As New ExportData.AffectRow
        Dim dsSalesman As New DataSet
        Dim dsDatas As New DataSet
        Dim SS As New System.Text.StringBuilder("")

        Try
            ' Code 4 is passed to all three selects, so salesman, header and detail rows are
            ' requested with the same code.
            MAC5OBJ.Select_Salesman(dsSalesman, xExportType, "4", xFromDate, xToDate)
            AR.Total = dsSalesman.Tables("Salesman").Rows.Count
            AR.Result = True
            If AR.Total = 0 Then Return AR

            iProgress.Maximum = AR.Total
            iProgress.Value = AR.Count
            iWork.Text = "Sales : " & xExportType

            MAC5OBJ.Begin_Trans()

            For Each drp As DataRow In dsSalesman.Tables("Salesman").Rows
                Dim SalesNo As String = CV.String(drp("SalesNo"))
                Dim DocDate As String = CV.String(drp("DocDate"))

                iWork.Text = "Sales : " & SalesNo & " : " & DocDate

                dsDatas = New DataSet
                MAC5OBJ.Select_Transac_Header(dsDatas, xExportType, "4", SalesNo, DocDate)
                MAC5OBJ.Select_Transac_Detail(dsDatas, xExportType, "4", SalesNo, DocDate)

                ' Headers and lines for all pairs accumulate in SS; nothing is written until the
                ' loop ends.
                AR.Result = Create_Data_Sales_Return(MAC5OBJ, dsDatas, SS, xExportType)

                AR.Count += 1
                iProgress.Value = AR.Count
                Application.DoEvents()

            Next

            '*** Save Data to Text File ***
            Try
                If AR.Count > 0 Then
                    ' Unlike in Sales_Transaction, the prefix does not depend on the export type,
                    ' so every run writes an IV_ file with the date and HHmm pattern.
                    Dim FileName As String = "IV_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
                    Using sw As StreamWriter = New StreamWriter(Path.Combine(_Export_InterfacePath, FileName), True, System.Text.Encoding.Default)
                        sw.Write(SS.ToString)
                    End Using
                End If
                AR.Result = True
            Catch ex As Exception
                AR.Result = False
            End Try

            If AR.Result = True Then
                MAC5OBJ.COMMIT_TRANS()
                AR.Result = True
            Else
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        Catch ex As Exception
            MAC5OBJ.ROLLBACK_TRANS()
            AR.Result = False
            MessageBox.Show(ex.Message, "Return_Transaction : " & xExportType, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If MAC5OBJ.Exist_Transaction = True Then
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        End Try

        Return AR

    End Function

    ''' <summary>
    ''' Selects with an empty export type, builds records as RETURN and writes a CN_ file. Otherwise the flow matches
    ''' Sales_Transaction.
    ''' </summary>
    Friend Shared Function Return_Transaction__(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim MAC5OBJ As New MAC5_MIRODEX
        Dim AR As New ExportData.AffectRow
        Dim dsSalesman As New DataSet
        Dim dsDatas As New DataSet
        Dim SS As New System.Text.StringBuilder("")

        Try
            ' Passes an empty export type with code 4 to every select in this method.
            MAC5OBJ.Select_Salesman(dsSalesman, "", "4", xFromDate, xToDate)
            AR.Total = dsSalesman.Tables("Salesman").Rows.Count
            AR.Result = True
            If AR.Total = 0 Then Return AR

            iProgress.Maximum = AR.Total
            iProgress.Value = AR.Count
            iWork.Text = "Return : "

            MAC5OBJ.Begin_Trans()

            For Each drp As DataRow In dsSalesman.Tables("Salesman").Rows
                Dim SalesNo As String = CV.String(drp("SalesNo"))
                Dim DocDate As String = CV.String(drp("DocDate"))

                iWork.Text = "Return : " & SalesNo & " : " & DocDate

                dsDatas = New DataSet
                MAC5OBJ.Select_Transac_Header(dsDatas, "", "4", SalesNo, DocDate)
                MAC5OBJ.Select_Transac_Detail(dsDatas, "", "4", SalesNo, DocDate)

                ' Passing RETURN as the type makes the builder write TransType 7 and set the last
                ' header field to 1.
                AR.Result = Create_Data_Sales_Return(MAC5OBJ, dsDatas, SS, "RETURN")

                AR.Count += 1
                iProgress.Value = AR.Count
                Application.DoEvents()
            Next


            '*** Save Data to Text File ***
            Try
                If AR.Count > 0 Then
                    ' The CN_ prefix keeps these files apart from the IV_ and IR_ files of the
                    ' other exports. The rest of the name follows the same date and HHmm pattern.
                    Dim FileName As String = "CN_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
                    Using sw As StreamWriter = New StreamWriter(Path.Combine(_Export_InterfacePath, FileName), True, System.Text.Encoding.Default)
                        sw.Write(SS.ToString)
                    End Using
                End If
                AR.Result = True
            Catch ex As Exception
                AR.Result = False
            End Try

            If AR.Result = True Then
                MAC5OBJ.COMMIT_TRANS()
                AR.Result = True
            Else
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        Catch ex As Exception
            MAC5OBJ.ROLLBACK_TRANS()
            AR.Result = False
            ' The title omits the export type because this entry point has none.
            MessageBox.Show(ex.Message, "Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If MAC5OBJ.Exist_Transaction = True Then
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        End Try

        Return AR

    End Function

    ''' <summary>
    ''' Builds the text records for one pair's documents. For each header row, it counts and sums
    ''' the matching detail rows (same DocNo and VanNo) and writes one pipe-delimited H line. It
    ''' then writes one L line per matching detail, with LineNo restarting at 1. Price, Amount and
    ''' DetailDisc values are converted with toEV using the VAT rate read once per call. VatAmount,
    ''' NetAmount, VatTotal and NetTotal are written as stored. Exceptions are rethrown so the
    ''' calling entry point's Catch rolls the run back.
    ''' </summary>
    Private Shared Function Create_Data_Sales_Return(ByRef MAC5OBJ As MAC5_MIRODEX, ByRef dsData As DataSet, ByRef sb As System.Text.StringBuilder, ByVal xExportType As String) As Boolean

        Try
            Dim lineCount As Integer = 0
            Dim rowCount As Integer = 0

            Dim TotalDetailDisc As Double = 0
            Dim TotalAmount As Double = 0
            ' The rate is read once per call, so every header and line built in this call uses the
            ' same rate.
            Dim VatRate As Double = MAC5OBJ.Get_VatRate

            For Each drH As DataRow In dsData.Tables("Transac_Header").Rows
                ' The header's Line Count field is this count. The L loop below uses the identical
                ' filter, so the count matches the number of L lines that follow the header.
                rowCount = dsData.Tables("Transac_Detail").Select(" docno = " & mFunction.CSQ(CV.String(drH("DocNo"))) & " and vanno = " & mFunction.CSQ(CV.String(drH("VanNo")))).Count

                ' DataTable.Compute returns DBNull when no detail row matches the filter, so the
                ' sum is passed through CV.Double before use.
                TotalDetailDisc = CV.Double(dsData.Tables("Transac_Detail").Compute("sum(DetailDisc)", " docno = " & mFunction.CSQ(CV.String(drH("DocNo"))) & " and vanno = " & mFunction.CSQ(CV.String(drH("VanNo")))))
                ' Example: two matching details with Amount 53.5 each give a TotalAmount of 107,
                ' which toEV at VatRate 7 turns into 100 for the GrossBeforeDiscount field.
                TotalAmount = CV.Double(dsData.Tables("Transac_Detail").Compute("sum(Amount)", " docno = " & mFunction.CSQ(CV.String(drH("DocNo"))) & " and vanno = " & mFunction.CSQ(CV.String(drH("VanNo")))))

                With sb
                    '>>>H|02/09/2014|2|0000000582|RK8000011|2|ACBS4|02/09/2014|1|||||||1||702000000000|1||2|0||Y|36577|3773||||0|7||0.0000
                    '>>>H|02/09/2014|7|0000000582|RK8000011|2|ACBS4|02/09/2014|1|||||||1||702000000000|1||2|0||Y|36577|3773||||0|0||0.0000
                    .Append("H")                                            'RecordType
                    ' Dates pass through CV.StringDDMMYYYY, so DocDate, InvDate and ShipDate share
                    ' one day-month-year format.
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))        'DocDate
                    ' CASH, and any type not starting with CREDIT, gets TransType 7, while CREDIT
                    ' gets 4. The RETURN type passed by Return_Transaction__ falls to the last
                    ' branch.
                    If xExportType.StartsWith("CASH") Then
                        .Append("|7")                                       'TransType
                    ElseIf xExportType.StartsWith("CREDIT") Then
                        .Append("|4")
                    Else
                        .Append("|7")
                    End If
                    .Append("|" & CV.String(drH("DocNo")))                  'DocNo
                    .Append("|" & CV.String(drH("CustNo")))                 'CustNo
                    .Append("|0")                                           'VatType
                    ' The document number is written twice, as DocNo and as InvNo, and DocDate
                    ' also fills InvDate.
                    .Append("|" & CV.String(drH("DocNo")))                  'InvNo
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))        'InvDate
                    .Append("|3")                                           'DueDay
                    .Append("|")                                            'InvBCtrlCode
                    .Append("|")                                            'TransportCode
                    .Append("|")                                            'TransportType
                    .Append("|")                                            'VehLicense
                    .Append("|")                                            'ArtCode
                    .Append("|" & CV.StringDDMMYYYY(drH("ShipDate")))       'ShipDate
                    .Append("|")                                            'ShipAddr
                    .Append("|1")                                           'CurrencyCode
                    ' Removes line breaks so the remark stays on the header's line. Each H and L
                    ' record must occupy exactly one line.
                    .Append("|" & CV.String(drH("Note")).Replace(vbCr, "").Replace(vbLf, ""))                 'DocRemark
                    .Append("|")                                            'PrintedRemark
                    .Append("|N")                                           'Posted
                    .Append("|")                                            'ArCode
                    .Append("|")                                            'LocationCode
                    ' The number of L lines that follow this header, taken from rowCount above.
                    .Append("|" & rowCount.ToString)                        'Line Count
                    .Append("|0")                                           'DocAttn
                    .Append("|")                                            'CustName
                    .Append("|Y")                                           'VatInclusive
                    ' Both header amounts are detail sums converted to pre-VAT values. The field
                    ' labelled DiscountPercent carries the summed DetailDisc amount, not a rate.
                    .Append("|" & CStr(toEV(TotalAmount, VatRate)))         'GrossBeforeDiscount
                    .Append("|" & CStr(toEV(TotalDetailDisc, VatRate)))     'DiscountPercent
                    .Append("|")                                            'DocChargeValue
                    .Append("|")                                            'DocChargeRate
                    .Append("|")                                            'DocChargeAmount
                    .Append("|")                                            'ArrangeCode
                    ' VatRate, VatTotal and NetTotal are written as stored, without the toEV
                    ' conversion.
                    .Append("|" & CStr(VatRate))                            'VatRate
                    .Append("|" & CStr(CV.Double(drH("VatTotal"))))         'TotalVatAmount
                    .Append("|" & CStr(CV.Double(drH("NetTotal"))))         'DocTotal
                    ' This run of empty fields pads the H record out to the fixed column of the
                    ' final flag. Adding or removing one field shifts that flag into another
                    ' column.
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
                    ' Only a type starting with RETURN sets the last field to 1; CASH, CREDIT and
                    ' any other type write 0.
                    If xExportType.StartsWith("RETURN") Then
                        .Append("|1")                                       ''1'=SaleReturn '0'=SaleInvoice
                    Else
                        .Append("|0")                                       ''1'=SaleReturn '0'=SaleInvoice
                    End If
                    .AppendLine()


                    ' Line numbers restart at 1 for each header.
                    lineCount = 1
                    For Each drL As DataRow In dsData.Tables("Transac_Detail").Select(" docno = " & mFunction.CSQ(CV.String(drH("DocNo"))) & " and vanno = " & mFunction.CSQ(CV.String(drH("VanNo"))))
                        With sb
                            .Append("L")                                                                'RecordType
                            .Append("|" & lineCount.ToString)                                           'LineNo
                            .Append("|" & CV.String(drL("ItemCode")))                                   'ItemCode
                            .Append("|" & CV.String(drL("ItemDesc")))                                   'ItemDesc
                            .Append("|" & CV.String(drL("UnitName")))                                   'Unit Name
                            ' Qty passes through CV.Integer and is written as a whole number.
                            .Append("|" & CStr(CV.Integer(drL("Qty"))))                                 'Qty
                            .Append("|")                                                                'QtyUnit
                            .Append("|Y")                                                               'Vat Inclusive
                            ' Unit price, line amount and line discount are converted with toEV.
                            ' At VatRate 7, a Price of 21.4 becomes 21.4 * 100 / 107 = 20.
                            .Append("|" & CStr(toEV(CV.Double(drL("Price")), VatRate)))                 'UnitPrice เท่านั้น
                            .Append("|" & CStr(toEV(CV.Double(drL("Amount")), VatRate)))                'UnitPrice * Qty
                            .Append("|" & CStr(toEV(CV.Double(drL("DetailDisc")), VatRate)))            'DetailDiscAmount
                            .Append("|")                                                                'TradeDiscAmount
                            ' Line VAT and net amounts are written as stored, without conversion.
                            .Append("|" & CStr(CV.Double(drL("VatAmount"))))                            'DetailVatAmount
                            .Append("|" & CStr(CV.Double(drL("NetAmount"))))                            'DetailNetAmount
                            .Append("|")                                                                'OBNo
                            .Append("|")                                                                'ExpDate
                            .Append("|")                                                                'VanLicenseID
                            .Append("|")                                                                'Batch No
                            .Append("|")                                                                'WarehouseCode
                            .Append("|")                                                                'Location Check
                            .Append("|")                                                                'FreeField1
                            .Append("|")                                                                'FreeField2
                            ' VanNo and SalesNo come from the header row, so every L line of a
                            ' document repeats the header's van and salesman.
                            .Append("|" & CV.String(drH("VanNo")))                                      'VanNo
                            .Append("|")                                                                'Mileage
                            .Append("|")                                                                'DoNo
                            .Append("|")                                                                'Route Code
                            .Append("|" & CV.String(drH("SalesNo")))                                    'Salesman Code
                            .Append("|")                                                                'ExpireDate
                            .Append("|")                                                                'ReasonCode
                            .Append("|")                                                                'ExpireReason
                            .Append("|")                                                                'defectiveCode
                            .Append("|")                                                                'seqNoPromotion
                            .AppendLine()

                        End With


                        lineCount += 1
                        ' DoEvents runs once per line and once per header, which keeps the window
                        ' responsive while large documents are built.
                        Application.DoEvents()
                    Next

                    Application.DoEvents()
                End With

            Next
        Catch ex As Exception
            Result = False
            ' Throw without an argument rethrows the original exception, so the caller's Catch
            ' receives it with its stack trace intact.
            Throw

        End Try

        Return Result

    End Function

#End Region

#Region " Transfer_Transaction "

    ''' <summary>
    ''' Exports transfer documents for the given transaction type and date range in the same way as
    ''' the sales exports. It makes one select of salesman and date pairs, opens one transaction,
    ''' and has Create_Data_Transfer append to SS for each pair. It then writes a single TFV_ file
    ''' and commits or rolls back. The export type passed to every select is empty, and xTransacType
    ''' serves as the select code and as part of the label and error title.
    ''' </summary>
    Friend Shared Function Transfer_Transaction(ByRef iProgress As ProgressBar, ByRef iWork As Label, ByVal xTransacType As String, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim MAC5OBJ As New MAC5_MIRODEX
        Dim AR As New ExportData.AffectRow
        Dim dsSalesman As New DataSet
        Dim dsDatas As New DataSet
        Dim SS As New System.Text.StringBuilder("")

        Try
            MAC5OBJ.Select_Salesman(dsSalesman, "", xTransacType, xFromDate, xToDate)
            AR.Total = dsSalesman.Tables("Salesman").Rows.Count
            AR.Result = True
            If AR.Total = 0 Then Return AR

            iProgress.Maximum = AR.Total
            iProgress.Value = AR.Count
            iWork.Text = "Transfer : " & xTransacType

            MAC5OBJ.Begin_Trans()

            For Each drp As DataRow In dsSalesman.Tables("Salesman").Rows
                Dim SalesNo As String = CV.String(drp("SalesNo"))
                Dim DocDate As String = CV.String(drp("DocDate"))

                iWork.Text = "Transfer : " & SalesNo & " : " & DocDate

                dsDatas = New DataSet
                MAC5OBJ.Select_Transac_Header(dsDatas, "", xTransacType, SalesNo, DocDate)
                MAC5OBJ.Select_Transac_Detail(dsDatas, "", xTransacType, SalesNo, DocDate)

                AR.Result = Create_Data_Transfer(MAC5OBJ, dsDatas, SS, xTransacType)

                AR.Count += 1
                iProgress.Value = AR.Count
                Application.DoEvents()
            Next


            '*** Save Data to Text File ***
            Try
                If AR.Count > 0 Then
                    'TFV_20141029_1658.txt
                    Dim FileName As String = "TFV_" & LANRERO.CurrentDate_YYMMDD("") & "_" & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
                    ' The name uses the TFV_ prefix with the same date and HHmm pattern as the
                    ' sales files. Append mode again merges runs that fall within one minute.
                    Using sw As StreamWriter = New StreamWriter(Path.Combine(_Export_InterfacePath, FileName), True, System.Text.Encoding.Default)
                        sw.Write(SS.ToString)
                    End Using
                End If
                AR.Result = True
            Catch ex As Exception
                AR.Result = False
            End Try

            If AR.Result = True Then
                MAC5OBJ.COMMIT_TRANS()
                AR.Result = True
            Else
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        Catch ex As Exception
            MAC5OBJ.ROLLBACK_TRANS()
            AR.Result = False
            MessageBox.Show(ex.Message, "Transfer_Transaction : " & xTransacType, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If MAC5OBJ.Exist_Transaction = True Then
                MAC5OBJ.ROLLBACK_TRANS()
                AR.Result = False
            End If
        End Try

        Return AR

    End Function

    ''' <summary>
    ''' Builds H and L records for transfer documents. ShipAddr is split on the pipe character: the
    ''' first part becomes LocCode, written as each line's RouteCode, and the second becomes
    ''' DocAddrCode in the header. Unlike the sales builder, it writes no amounts, so header totals
    ''' and all line price fields stay empty. Each L line carries FromVanNo and VanNo in two
    ''' adjacent fields.
    ''' </summary>
    Private Shared Function Create_Data_Transfer(ByRef MAC5OBJ As MAC5_MIRODEX, ByRef dsData As DataSet, ByRef sb As System.Text.StringBuilder, ByVal xTransacType As String) As Boolean

        Try
            Dim lineCount As Integer = 0
            Dim rowCount As Integer = 0

            Dim ShipAddr() As String
            Dim DocAddrCode As String = ""
            Dim LocCode As String = ""

            For Each drH As DataRow In dsData.Tables("Transac_Header").Rows
                rowCount = dsData.Tables("Transac_Detail").Select(" docno = " & mFunction.CSQ(CV.String(drH("DocNo"))) & " and vanno = " & mFunction.CSQ(CV.String(drH("VanNo")))).Count

                Dim VanNo As String = CV.String(drH("VanNo"))
                Dim FromVanNo As String = CV.String(drH("FromVanNo"))
                Dim TotalBeforeDisc As Double = CV.Double(drH("TotalBeforeDisc"))
                ' Both codes are reset for each header, so a header without a usable ShipAddr does
                ' not inherit the previous header's codes.
                DocAddrCode = ""
                LocCode = ""
                ' Example: ShipAddr "L01|A02" gives LocCode L01 and DocAddrCode A02. A value with
                ' no pipe leaves both codes empty, and any parts after the second are ignored.
                ShipAddr = CV.String(drH("ShipAddr")).Split("|"c)
                If ShipAddr.Length > 1 Then
                    DocAddrCode = ShipAddr(1)
                    LocCode = ShipAddr(0)
                End If

                With sb
                    .Append("H")                                            'RecordType
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))        'DocDate
                    ' TransType is fixed at 26 for every transfer header, whatever xTransacType
                    ' is.
                    .Append("|26")                                          'TransType
                    .Append("|" & CV.String(drH("DocNo")))                  'DocNo
                    ' TxNo is left empty in the column where the sales header carries CustNo.
                    .Append("|")                                            'TxNo
                    .Append("|0")                                           'VatType
                    .Append("|" & CV.String(drH("DocNo")))                  'InvNo
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))        'InvDate
                    .Append("|3")                                           'DueDay
                    .Append("|")                                            'InvBCtrlCode
                    .Append("|")                                            'TransportCode
                    .Append("|")                                            'TransportType
                    .Append("|")                                            'VehLicense
                    .Append("|")                                            'ArtCode
                    ' ShipDate repeats DocDate here, whereas the sales builder reads a separate
                    ' ShipDate column.
                    .Append("|" & CV.StringDDMMYYYY(drH("DocDate")))        'ShipDate
                    .Append("|" & DocAddrCode)                              'DocAddrCode
                    .Append("|1")                                           'CurrencyCode
                    ' Line breaks are stripped here as in the sales builder, keeping the H record
                    ' on one line.
                    .Append("|" & CV.String(drH("Note")).Replace(vbCr, "").Replace(vbLf, ""))                 'DocRemark
                    .Append("|")                                            'PrintedRemark
                    .Append("|N")                                           'Posted
                    .Append("|")                                            'ArCode
                    .Append("|")                                            'LocationCode
                    .Append("|" & rowCount.ToString)                        'Line Count
                    .Append("|0")                                           'DocAttn
                    .Append("|")                                            'CustName
                    .Append("|Y")                                           'VatInclusive
                    ' These empty fields pad the record so that the final 0 sits in the same
                    ' column as the sales header's return flag. Both H layouts have the same
                    ' number of fields, so transfers always read as 0 in that column.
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
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|")
                    .Append("|0")
                    .AppendLine()

                    lineCount = 1
                    ' This uses the same filter as rowCount, so the header's Line Count equals the
                    ' number of L lines written here.
                    For Each drL As DataRow In dsData.Tables("Transac_Detail").Select(" docno = " & mFunction.CSQ(CV.String(drH("DocNo"))) & " and vanno = " & mFunction.CSQ(CV.String(drH("VanNo"))))
                        With sb
                            .Append("L")                                                            'RecordType
                            .Append("|" & lineCount.ToString)                                       'LineNo
                            .Append("|" & CV.String(drL("ItemCode")))                               'ItemCode from Master Item
                            .Append("|" & CV.String(drL("ItemDesc")))                               'ItemDesc
                            .Append("|" & CV.String(drL("UnitName")))                               'Unit Name
                            .Append("|" & CStr(CV.Integer(drL("Qty"))))                             'Qty
                            .Append("|")                                                            'QtyUnit
                            .Append("|Y")                                                           'Vat Inclusive
                            ' Price, amount, discount, VAT and net fields are all left empty on
                            ' transfer lines.
                            .Append("|")                                                            'UnitPrice เท่านั้น
                            .Append("|")                                                            'ItemAmount ก่อน Disc., ก่อน Vat
                            .Append("|")                                                            'DetailDiscountAmount
                            .Append("|")                                                            'TradeDiscountAmount1
                            .Append("|")                                                            'VatAmount
                            .Append("|")                                                            'NetAmount
                            .Append("|")                                                            'OBNo
                            .Append("|")                                                            'ExpDate
                            .Append("|")                                                            'VanLicenseID
                            .Append("|")                                                            'Batch No
                            .Append("|")                                                            'WarehouseCode
                            .Append("|")                                                            'Location Check
                            .Append("|")                                                            'FreeField1
                            .Append("|")                                                            'FreeField2
                            ' The two vans occupy the columns where the sales line has VanNo and
                            ' Mileage. This line has no DoNo field, so RouteCode and Salesman fall
                            ' in the same columns in both L layouts.
                            .Append("|" & CV.String(drH("FromVanNo")))                              'VanNo1
                            .Append("|" & CV.String(drH("VanNo")))                                  'VanNo2
                            .Append("|")                                                            'Mileage
                            ' RouteCode is the first part of ShipAddr, and it is empty when the
                            ' header's ShipAddr had no pipe.
                            .Append("|" & LocCode)                                                  'RouteCode
                            .Append("|" & CV.String(drH("SalesNo")))                                'Salesman
                            .Append("|")                                                            'ExpireDate
                            .Append("|")                                                            'ReasonCode
                            .Append("|")                                                            'ExpireReason
                            .Append("|")                                                            'Defectivecode
                            .Append("|")                                                            'seqNoPromotion
                            .AppendLine()

                        End With


                        lineCount += 1
                        Application.DoEvents()
                    Next

                    Application.DoEvents()
                End With

            Next
        Catch ex As Exception
            ' The caller's Catch shows the failure and rolls the run back.
            Result = False
            Throw

        End Try

        Return Result

    End Function

#End Region

    ''' <summary>
    ''' Converts a VAT-inclusive amount to its pre-VAT value by multiplying by 100 / (100 + rate).
    ''' For example, 107 at rate 7 gives 107 * 100 / 107 = 100. The result is rounded to 8 decimal
    ''' places with Math.Round's default banker's rounding, which trims floating-point noise such as
    ''' 99.99999999999999 to 100. A rate of -100 divides by zero in Double arithmetic and yields
    ''' infinity rather than an exception.
    ''' </summary>
    Private Shared Function toEV(ByVal _amount As Double, ByVal _vatrate As Double) As Double
        Dim result As Double = 0
        Try
            result = (_amount) * (100 / (100 + _vatrate))
        Catch ex As Exception
            result = _amount
        End Try
        Return Math.Round(result, 8)
    End Function

End Class
