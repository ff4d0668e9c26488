''' <summary>
''' Writes van-sales documents and master data as pipe-delimited text in code page 874. Each method
''' selects its rows, creates its files, opens a transaction, writes one line per record and, in
''' most methods, flags each record as exported. It then commits all the flags at once and returns
''' an AffectRow whose Result is False after any error.
''' </summary>
Public Class ExportExpress
    ''' <summary>
    ''' Starts empty and is read by every export when it builds its paths as this value, a backslash
    ''' and the file name. Nothing checks that the folder exists, so a missing folder shows up as an
    ''' exception from the FileStream constructor and goes through that method's Catch like any
    ''' other failure.
    ''' </summary>
    Private Shared _InterfacePath As String = ""
    Private Shared Result As Boolean = False
    ''' <summary>
    ''' Holds no "1" until the Use_Export_CHIN property is assigned, so every export writes its base
    ''' layouts until then. Being Shared, one assignment changes the output of every later call in
    ''' the process, whichever export it is.
    ''' </summary>
    Private Shared _Use_Export_CHIN As String = ""

    ''' <summary>
    ''' Folder for every export file. It is shared by all calls in the process and must be set
    ''' before any export runs.
    ''' </summary>
    Friend Shared WriteOnly Property InterfacePath() As String
        Set(ByVal Value As String)
            ' Stored exactly as given, with no trimming or check. A value that already ends in a
            ' backslash gives two backslashes in a row once the separator and file name are
            ' appended.
            _InterfacePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the exact value "1" enables the extra non-VAT columns. It applies to every export that
    ''' checks it.
    ''' </summary>
    Friend Shared WriteOnly Property Use_Export_CHIN() As String
        Set(ByVal Value As String)
            _Use_Export_CHIN = Value
        End Set
    End Property

#Region "Sales_Transaction"
    ''' <summary>
    ''' Exports invoices (type '3', status 'P' or 'C') to H_invoice_ and D_invoice_ files. Passing
    ''' iSendCR as True makes every header record type "3".
    ''' </summary>
    Friend Shared Function Sales_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal iSendCR As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        ' One Transac instance serves the header selection, the count and non-VAT lookups, the
        ' detail selection, the flagging and the transaction calls. Export_Document, BEGIN_TRANS,
        ' COMMIT_TRANS and ROLLBACK_TRANS all go through this same object, which is how the flags
        ' written in the loop fall inside the transaction this method opens and closes.
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        ' Carries the outcome back to the caller. Total is the number of selected headers,
        ' Inserted and Count advance once per document, and Result reports success. Every exit
        ' path, the empty selection, the normal end and the Catch, reaches the single Return at
        ' lnExit with this object.
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        ' The four file objects are left unassigned, so each stays Nothing until its constructor
        ' succeeds. The Nothing check in Discard_File and the ?. calls in the Finally rely on that
        ' to tell which files were actually created before a failure.
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        ' Everything from the selection to the commit sits inside this Try, so a failed query, a
        ' file name clash, a failed lookup or a failed flag all take the same path: rollback,
        ' removal of the files from this run, a message box and a False Result.
        Try
            ' When both bounds are blank, the selection runs with True and empty dates. Otherwise
            ' it runs with False and both strings exactly as given, so a single blank bound is
            ' passed through.
            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Type and status filters are quoted, comma-separated lists such as "'P','C'".
                ' Keep the quotes when changing them.
                Call objTrans.Select_Transac_Header(dsTrans, "'3'", "'P','C'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header(dsTrans, "'3'", "'P','C'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String
            ' Rate and type are read once, before the loop, so every header of the run carries the
            ' same rate and the same VAT flag even if the configuration changes while the export
            ' runs. A failure reading them reaches the Catch before any file exists.
            Dim vatRate As Double = SysConfObj.GetVatRate
            Dim vatType As String = SysConfObj.GetVatType

            ' Total counts header rows, not detail lines. The Finally also uses it to decide
            ' whether any file could have been opened.
            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            ' Result starts True so that an empty selection reports success. Each document sets it
            ' True again, and only the Catch and the Finally set it False.
            rtn_Audit.Result = True

            ' An empty selection returns Result True with no file created. The Finally skips
            ' closing because Total is still 0.
            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            ' Progress counts documents, not detail lines.
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim Doc_No As String
            Dim Doc_Date As String
            Dim Van_No As String
            Dim Sales_No As String
            Dim Cust_No As String
            Dim Total_Befor_Disc As Double
            Dim Disc_Per As Double
            Dim Header_Disc As Double
            Dim Total_After_Disc As Double
            Dim Vat_Total As Double
            Dim NetTotal As Double
            Dim Note As String
            Dim Doc_Type As String
            Dim Term As Double
            Dim Doc_Status As String
            Dim m_TransacType As String
            Dim m_Inv As String
            Dim m_DetailCount As Integer
            Dim m_OrderType As String
            Dim m_Total_NonVat As Double

            ' Each name is a prefix, the date as YYMMDD and the time as HHmm with any colon
            ' removed, so names change only once a minute. A second run of the same export within
            ' that minute fails on FileMode.CreateNew with an IOException and is rolled back.
            Dim _File_H As String = "H_invoice_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_invoice_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            ' If InterfacePath was never set, the path starts with "\" and the file lands in the
            ' root of the current drive.
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            ' FileShare.Read lets another process open the file while this run is still writing
            ' it, so a reader may see a partial file. CreateNew never overwrites an existing file.
            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            ' Code page 874 is the Windows Thai code page. Characters it cannot hold are written
            ' with the encoding's default replacement character.
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            ' The transaction opens only after both files exist. If the detail file cannot be
            ' created, the Catch deletes the empty header file.
            objTrans.BEGIN_TRANS()

            ' These resets give every variable a value before the loop. Each is then overwritten
            ' by the first row, because the loop reads all of them again for every document before
            ' using them.
            Doc_Status = ""
            Doc_No = ""
            m_TransacType = ""
            Doc_Date = ""
            Van_No = ""
            Sales_No = ""
            Cust_No = ""

            Total_Befor_Disc = 0
            Disc_Per = 0
            Header_Disc = 0
            Total_After_Disc = 0
            Vat_Total = 0
            NetTotal = 0
            Note = ""
            Term = 0
            m_OrderType = ""

            ' Documents are processed in the order the header query returns them. Each iteration
            ' writes one header line, then that document's detail lines, then flags it, so header
            ' line n matches the nth block of detail lines, and a cancelled document has a header
            ' line but no block.
            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows

                ' Only the upper-cased status is compared later, so "c" counts as cancelled as
                ' well; the selection itself asked only for 'P' and 'C'.
                Doc_Status = CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                ' The converted date is reused for the header's document date, its second date
                ' field and every detail line of the document, so all of them always carry the
                ' same text.
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                Sales_No = CV.String(dr("SalesNo"))
                Cust_No = CV.String(dr("CustNo"))

                ' Every amount is read again here for each document, so the zeroing applied to a
                ' cancelled document never carries into the one after it.
                Total_Befor_Disc = CV.Double(dr("TotalBeforeDisc"))
                Disc_Per = CV.Double(dr("DiscPer"))
                Header_Disc = CV.Double(dr("HeaderDiscount"))
                Total_After_Disc = CV.Double(dr("TotalAfterDisc"))
                Vat_Total = CV.Double(dr("VatTotal"))
                NetTotal = CV.Double(dr("NetTotal"))
                Note = CV.String(dr("Note"))
                Term = CV.Double(dr("Term"))
                m_OrderType = CV.String(dr("OrderType"))

                ' The count is looked up with both the document number and the type. The lookup
                ' runs for every document, including cancelled ones whose count is then replaced.
                m_DetailCount = objTrans.Get_Detail_Count(Doc_No, m_TransacType)
                ' The header carries one more than the stored detail count.
                ' Stock_Adjust_Transaction is the only export that writes the count unchanged. A
                ' cancelled document is set to 0 just below.
                m_DetailCount += 1
                ' The comparison ignores case, so "iv" also yields "1". Any other value, including
                ' empty, yields "2".
                If vatType.ToUpper = "IV" Then
                    m_Inv = "1"
                Else
                    m_Inv = "2"
                End If
                ' A cancelled document still gets a header line, with its line count and money
                ' fields forced to zero. No detail lines are written for it.
                If Doc_Status.ToUpper = "C" Then
                    m_DetailCount = 0
                    Header_Disc = 0
                    Total_After_Disc = 0
                    Vat_Total = 0
                    NetTotal = 0
                End If
                ' The non-VAT sum is queried whatever the CHIN setting is; its result reaches the
                ' file only through the check on _Use_Export_CHIN further down.
                m_Total_NonVat = objTrans.Get_Sum_Detail_NonVat(Doc_No, m_TransacType)
                ' The record type is "3" when Flag1 is exactly "PC", when the caller passes
                ' iSendCR, or when the order type is exactly "VSCR". Every other invoice gets "1".
                ' These two string checks are case-sensitive, unlike the status check.
                If CV.String(dr("Flag1")) = "PC" Then
                    strData = CDQ("3")
                Else
                    If iSendCR Then
                        strData = CDQ("3")
                    Else
                        If m_OrderType = "VSCR" Then
                            strData = CDQ("3")
                        Else
                            strData = CDQ("1")
                        End If
                    End If
                End If
                ' The header has 16 fields: record type, document number, date, VAT flag,
                ' salesman, customer, an empty field, term, the date again, line count, another
                ' empty field, header discount, total after discount, VAT rate, VAT total and net
                ' total. Order_Transaction and Return_Transaction write the same positions, so the
                ' files stay aligned only if a column change is made in all of them.
                strData &= "|" & CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(m_Inv)
                strData &= "|" & CDQ(Sales_No)
                strData &= "|" & CDQ(Cust_No)
                ' Empty fields keep their positions even though they carry no value; dropping one
                ' would shift every later field one place to the left.
                strData &= "|" & CDQ("")
                ' Term, vatRate and UnitFactor go to CDQ unformatted. Their text therefore does
                ' not follow the fixed two-decimal pattern used for money fields.
                strData &= "|" & CDQ(Term)
                strData &= "|" & CDQ(Doc_Date)
                ' The count is passed as an unformatted Integer. A document with 3 stored lines
                ' writes "4", and a cancelled one writes "0".
                strData &= "|" & CDQ(m_DetailCount)
                strData &= "|" & CDQ("")
                ' "###0.00" always gives two decimals and no thousands separator, and a midpoint
                ' rounds away from zero: 0.125 becomes "0.13". The decimal separator follows the
                ' current culture, so a comma-decimal locale writes "1234,50".
                strData &= "|" & CDQ(Header_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(Total_After_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(vatRate)
                strData &= "|" & CDQ(Vat_Total.ToString("###0.00"))
                strData &= "|" & CDQ(NetTotal.ToString("###0.00"))
                ' Only the exact string "1" appends the non-VAT total as a seventeenth field.
                ' Values such as " 1" or "Y" do not. The setting is shared, so every header layout
                ' that checks it changes at once.
                If _Use_Export_CHIN.Equals("1") Then
                    strData &= "|" & CDQ(m_Total_NonVat.ToString("###0.00"))
                End If
                ' WriteLine ends each record with the writer's NewLine, which is
                ' Environment.NewLine, carriage return plus line feed on Windows. The text stays
                ' in the writer's buffer until it fills or the writer is closed in the Finally or
                ' in Discard_File.
                FileStream.WriteLine(strData)

                '### Detail ###
                If Doc_Status.ToUpper <> "C" Then
                    Dim LineNo As Integer = 1
                    Dim ItemCode As String = ""
                    Dim Qty As Integer = 0
                    Dim BigQty As Integer = 0
                    Dim UnitCode As String = ""
                    Dim UnitFactor As Double = 0
                    Dim Price As Double = 0
                    Dim DiscLv1 As Double = 0
                    Dim DiscLv2 As Double = 0
                    Dim DiscLv3 As Double = 0
                    Dim DiscBath As Double = 0
                    Dim DetailAmt As Double = 0
                    Dim myIsFree As String = ""
                    Dim DiscPromotion As String = ""
                    Dim myDisc As Double
                    Dim myPercent As Double

                    ' A new DataSet for every document keeps the previous document's detail rows
                    ' out of this document's Transac_Detail table.
                    Dim dsTransD As New DataSet
                    Call objTrans.Select_Transac_Detail(dsTransD, Doc_No, m_TransacType)
                    ' Lines go out in the order the detail query returns them. LineNo restarts at
                    ' 1 for each document.
                    For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                        ItemCode = CV.String(drD("ItemCode"))
                        Qty = CV.Integer(drD("Qty"))
                        UnitCode = CV.String(drD("UnitCode"))
                        UnitFactor = CV.Double(drD("UnitFactor"))
                        Price = CV.Double(drD("Price"))
                        Dim DetailDisc As Double = CV.Double(drD("DetailDiscount"))
                        Dim ItemDisc As Double = CV.Double(drD("ItemDisc"))
                        DiscLv1 = CV.Double(drD("DiscLevel1"))
                        DiscLv2 = CV.Double(drD("DiscLevel2"))
                        DiscLv3 = CV.Double(drD("DiscLevel3"))
                        Dim DiscByPercent As Double = CV.Double(drD("ItemDiscPerAmt"))
                        Dim DiscByBath As Double = CV.Double(drD("ItemDiscBaht"))
                        myDisc = CV.Double(drD("myDiscBaht"))
                        myPercent = CV.Double(drD("myDiscPercent"))
                        DetailAmt = CV.Double(drD("NetAmount"))
                        ' IsFree is a Short, and the test below treats any nonzero value as free,
                        ' not only 1.
                        Dim IsFree As Short = CV.Bit(drD("IsFree"))
                        ' Integer division. Both operands become whole numbers before dividing, so
                        ' the remainder is dropped and a fractional factor is rounded first. Qty
                        ' 25 with UnitFactor 12 gives 2. A factor of 0, or one that rounds to 0
                        ' such as 0.4, throws DivideByZeroException, and the whole export rolls
                        ' back.
                        BigQty = Qty \ UnitFactor
                        ' Free lines go out with price and amount zeroed and flagged "Y". The
                        ' discount fields keep the values read.
                        If IsFree = 0 Then
                            myIsFree = "N"
                        Else
                            myIsFree = "Y"
                            Price = 0
                            DetailAmt = 0
                        End If

                        ' Invoice detail layout has 14 fields: item, van, document, line, date,
                        ' customer, BigQty, unit, factor, price, percent, baht discount, amount
                        ' and free flag.
                        strDetail = CDQ(ItemCode)
                        strDetail &= "|" & CDQ(Van_No)
                        strDetail &= "|" & CDQ(Doc_No)
                        strDetail &= "|" & CDQ(LineNo.ToString("000"))
                        strDetail &= "|" & CDQ(Doc_Date)
                        strDetail &= "|" & CDQ(Cust_No)
                        ' BigQty is formatted "###0", so 0 becomes "0" and a negative quotient
                        ' keeps its minus sign. The rounding of UnitFactor before the division
                        ' goes to the nearest even number at .5, so a factor of 1.5 becomes 2 and
                        ' Qty 25 gives 12, while a factor of 0.5 becomes 0 and throws.
                        strDetail &= "|" & CDQ(BigQty.ToString("###0"))
                        strDetail &= "|" & CDQ(UnitCode)
                        strDetail &= "|" & CDQ(UnitFactor)
                        strDetail &= "|" & CDQ(Price.ToString("###0.00"))
                        Dim myDiscPercent As String = ""
                        If DiscLv1 > 0 Then
                            myDiscPercent &= DiscLv1.ToString & "+"
                        End If
                        If DiscLv2 > 0 Then
                            myDiscPercent &= DiscLv2.ToString & "+"
                        End If
                        If DiscLv3 > 0 Then
                            myDiscPercent &= DiscLv3.ToString & "+"
                        End If
                        If myDiscPercent.EndsWith("+") Then
                            myDiscPercent = myDiscPercent.Substring(0, myDiscPercent.Length - 1)
                            myDiscPercent &= "%"
                        Else
                            myDiscPercent = ""
                        End If

                        ' The percent field sent is the row's myDiscPercent with two decimals and
                        ' a "%". For example, 7.5 becomes "7.50%". Zero or a negative value sends
                        ' an empty field.
                        If myPercent > 0 Then
                            myDiscPercent = myPercent.ToString("###0.00") & "%"
                        Else
                            myDiscPercent = ""
                        End If

                        ' An empty percent still occupies its slot, so the number of fields in a
                        ' detail line does not vary with the discount.
                        strDetail &= "|" & CDQ(myDiscPercent)
                        ' The baht discount is written with two decimals whatever the percent
                        ' field holds, so one line can carry both a percent and a baht amount.
                        strDetail &= "|" & CDQ(myDisc.ToString("###0.00"))
                        strDetail &= "|" & CDQ(DetailAmt.ToString("###0.00"))
                        strDetail &= "|" & CDQ(myIsFree)
                        ' Each detail line is written right after its values are read, so the
                        ' detail file grows in step with the header file; both reach the disk when
                        ' their buffers fill or their writers close.
                        FileStreamDetail.WriteLine(strDetail)
                        LineNo += 1

                        ' Keeps the form repainting during long detail lists. The transaction
                        ' stays open while events are processed.
                        Application.DoEvents()
                    Next

                End If
                ' Inserted and Count both advance once per document. After a failure they still
                ' show how many documents were reached, although their flags were rolled back.
                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' A document is flagged only after its lines are written, and only inside the
                ' transaction. If a later document throws, every flag is rolled back and the
                ' files created by this run are deleted.
                objTrans.Export_Document(Doc_No, m_TransacType)

                ' Count advances only after the flag call returns, while Inserted advanced before
                ' it, so a failure inside Export_Document leaves Count one below Inserted.
                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            ' Nothing inside the Try sets Result to False, so a loop that finishes leads to the
            ' commit; any failure jumps to the Catch instead of reaching this test.
            If rtn_Audit.Result Then
                ' All flags from this run are committed together. An exception anywhere earlier
                ' skips this commit, so no flag from the run is kept.
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            ' This runs even when the failure came before BEGIN_TRANS, for example a failed
            ' selection or a CreateNew clash on either file, so it can be called when no
            ' transaction was begun.
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            ' No flag from this run is kept, so the files it created are removed as well.
            Discard_File(FileStream, FileAccess)
            ' The header file is discarded before the detail file. When the failure came between
            ' the two creations, the detail objects are still Nothing and Discard_File returns at
            ' once for them.
            Discard_File(FileStreamDetail, FileAccessDetail)
            ' The error is shown and then swallowed. The caller learns of the failure only through
            ' Result being False.
            MessageBox.Show(ex.Message, "Sales_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaving the Catch with GoTo still runs the Finally first; control reaches lnExit
            ' only after it.
            GoTo lnExit
        Finally
            ' If a transaction is still reported open here, it is rolled back and the run is
            ' marked as failed.
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            ' Total is 0 only on the early exit, before any file is opened. The ?. guards cover a
            ' failure between the file creations, where the later writers are still Nothing.
            If rtn_Audit.Total > 0 Then
                ' The writer is closed before its FileStream so that its buffered text is flushed
                ' into the file first. Closing the FileStream first would leave that buffer with
                ' nowhere to go.
                FileStream?.Close()
                FileAccess?.Close()

                ' Discard_File may already have closed these objects. Closing a StreamWriter or
                ' FileStream a second time has no further effect, so the Finally does not need to
                ' know which path ran before it.
                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        ' Reached from the empty-selection exit, the normal end and the Catch alike, so failures
        ' inside the Try reach the caller only as a False Result on this object.
        Return rtn_Audit

    End Function

    ''' <summary>
    ''' Closes a writer and its file, then deletes the file. Does nothing if the file was never
    ''' created.
    ''' </summary>
    Private Shared Sub Discard_File(ByVal xWriter As System.IO.StreamWriter, ByVal xFile As System.IO.FileStream)
        ' A writer is built on its FileStream right after that stream is created, so when xFile is
        ' Nothing there is no writer to close either.
        If xFile Is Nothing Then Return
        ' The path is taken before closing, and the close comes before the delete, because the
        ' file was opened with FileShare.Read only and Windows refuses to delete a file that is
        ' still open without delete sharing.
        Dim path As String = xFile.Name
        ' Any failure while closing or deleting is swallowed, so the calling Catch goes on to its
        ' second discard and its message, and a file that could not be deleted stays on disk.
        Try
            ' Closing the writer flushes its buffer and also closes the stream beneath it, so the
            ' xFile.Close that follows is a second close with no further effect. The flushed text
            ' is deleted along with the file.
            xWriter?.Close()
            xFile.Close()
            System.IO.File.Delete(path)
        Catch
        End Try
    End Sub

#End Region

#Region "Order_Transaction"
    ''' <summary>
    ''' Exports sales orders to H_order_ and D_order_ files. The header record type is always "1",
    ''' and the detail lines carry "BASE" where invoice lines carry the van number.
    ''' </summary>
    Friend Shared Function Order_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        ' The SalesOrder object plays the part Transac plays for invoices: selection, count and
        ' non-VAT lookups, detail selection, flags and the transaction all go through this one
        ' instance.
        Dim objOrderTrans As New SalesOrder
        Dim dsOrderTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try
            ' Orders are selected by status list and date only; no document-type list is passed,
            ' unlike the invoice selection.
            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                Call objOrderTrans.Select_Order_Header(dsOrderTrans, "'P','C'", True, "", "")
            Else
                Call objOrderTrans.Select_Order_Header(dsOrderTrans, "'P','C'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String
            Dim vatRate As Double = SysConfObj.GetVatRate
            Dim vatType As String = SysConfObj.GetVatType

            ' If the selection did not fill a table named OrderHeader, Tables returns Nothing and
            ' reading Rows throws, which the Catch reports before any file exists.
            rtn_Audit.Total = dsOrderTrans.Tables("OrderHeader").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim Doc_No As String
            Dim Doc_Status As String
            Dim Doc_Date As String
            Dim Van_No As String
            Dim Sales_No As String
            Dim Cust_No As String
            Dim Total_Befor_Disc As Double
            Dim Disc_Per As Double
            Dim Header_Disc As Double
            Dim Total_After_Disc As Double
            Dim Vat_Total As Double
            Dim NetTotal As Double
            Dim Note As String
            Dim Doc_Type As String
            Dim Term As Double
            Dim m_TransacType As String
            Dim m_Inv As String
            Dim m_DetailCount As Integer
            Dim m_Total_NonVat As Double

            ' Same minute-stamped naming as invoices with the H_order_ and D_order_ prefixes, so
            ' an order run and an invoice run in the same minute do not clash with each other.
            Dim _File_H As String = "H_order_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_order_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objOrderTrans.BEGIN_TRANS()

            Doc_No = ""
            m_TransacType = ""
            Doc_Date = ""
            Van_No = ""
            Sales_No = ""
            Cust_No = ""

            Total_Befor_Disc = 0
            Disc_Per = 0
            Header_Disc = 0
            Total_After_Disc = 0
            Vat_Total = 0
            NetTotal = 0
            Note = ""
            Term = 0
            Doc_Status = ""

            For Each dr As DataRow In dsOrderTrans.Tables("OrderHeader").Rows

                ' Status, number and date come from the order columns OrderStatus, OrderNo and
                ' OrderDate; the remaining header values use the same column names as invoices.
                Doc_Status = CV.String(dr("OrderStatus"))
                Doc_No = CV.String(dr("OrderNo"))
                Doc_Date = CV.StringDDMMYYYY(dr("OrderDate"), "")
                Van_No = CV.String(dr("VanNo"))
                Sales_No = CV.String(dr("SalesNo"))
                Cust_No = CV.String(dr("CustNo"))

                Total_Befor_Disc = CV.Double(dr("TotalBeforeDisc"))
                Disc_Per = CV.Double(dr("DiscPer"))
                Header_Disc = CV.Double(dr("HeaderDiscount"))
                Total_After_Disc = CV.Double(dr("TotalAfterDisc"))
                Vat_Total = CV.Double(dr("VatTotal"))
                NetTotal = CV.Double(dr("NetTotal"))
                Note = CV.String(dr("Note"))
                Term = CV.Double(dr("Term"))

                ' The count lookup is by order number only, unlike the invoice lookup, which also
                ' passes the transaction type.
                m_DetailCount = objOrderTrans.Get_Detail_Count(Doc_No)
                m_DetailCount += 1
                If vatType.ToUpper = "IV" Then
                    m_Inv = "1"
                Else
                    m_Inv = "2"
                End If
                ' As with invoices, the status test is case-insensitive, so "c" also produces a
                ' header line with a zero count and zeroed money fields.
                If Doc_Status.ToUpper = "C" Then
                    m_DetailCount = 0
                    Header_Disc = 0
                    Total_After_Disc = 0
                    Vat_Total = 0
                    NetTotal = 0
                End If
                m_Total_NonVat = objOrderTrans.Get_Sum_Detail_NonVat(Doc_No)
                ' Every order header is record type "1". Neither Flag1 nor any send option affects
                ' it.
                strData = CDQ("1")
                strData &= "|" & CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(m_Inv)
                strData &= "|" & CDQ(Sales_No)
                strData &= "|" & CDQ(Cust_No)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(Term)
                strData &= "|" & CDQ(Doc_Date)
                ' The order header keeps the invoice positions field for field, 16 fields or 17
                ' with CHIN; only the record type differs, being fixed here.
                strData &= "|" & CDQ(m_DetailCount)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(Header_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(Total_After_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(vatRate)
                strData &= "|" & CDQ(Vat_Total.ToString("###0.00"))
                strData &= "|" & CDQ(NetTotal.ToString("###0.00"))
                If _Use_Export_CHIN.Equals("1") Then
                    strData &= "|" & CDQ(m_Total_NonVat.ToString("###0.00"))
                End If
                FileStream.WriteLine(strData)

                '### Detail ###
                If Doc_Status.ToUpper <> "C" Then
                    Dim LineNo As Integer = 1
                    Dim ItemCode As String = ""
                    Dim Qty As Integer = 0
                    Dim BigQty As Integer = 0
                    Dim UnitCode As String = ""
                    Dim UnitFactor As Double = 0
                    Dim Price As Double = 0
                    Dim DiscLv1 As Double = 0
                    Dim DiscLv2 As Double = 0
                    Dim DiscLv3 As Double = 0
                    Dim DiscBath As Double = 0
                    Dim DetailAmt As Double = 0
                    Dim myIsFree As String = ""
                    Dim DiscPromotion As String = ""
                    Dim myDisc As Double
                    Dim myPercent As Double
                    Dim myAmt_NonVat As Double
                    Dim myAmt_Vat As Double

                    ' Details are selected by order number alone, as the count was, and go into a
                    ' fresh DataSet per order.
                    Dim dsTransD As New DataSet
                    Call objOrderTrans.Select_Order_Detail(dsTransD, Doc_No)
                    For Each drD As DataRow In dsTransD.Tables("OrderDetail").Rows
                        ItemCode = CV.String(drD("ItemCode"))
                        ' The quantity comes from the OrderQty column rather than Qty.
                        Qty = CV.Integer(drD("OrderQty"))
                        UnitCode = CV.String(drD("UnitCode"))
                        UnitFactor = CV.Double(drD("UnitFactor"))
                        Price = CV.Double(drD("Price"))
                        Dim DetailDisc As Double = CV.Double(drD("DetailDiscount"))
                        Dim ItemDisc As Double = CV.Double(drD("ItemDisc"))
                        DiscLv1 = CV.Double(drD("DiscLevel1"))
                        DiscLv2 = CV.Double(drD("DiscLevel2"))
                        DiscLv3 = CV.Double(drD("DiscLevel3"))
                        Dim DiscByPercent As Double = CV.Double(drD("ItemDiscPerAmt"))
                        Dim DiscByBath As Double = CV.Double(drD("ItemDiscBaht"))
                        myDisc = CV.Double(drD("myDiscBaht"))
                        myPercent = CV.Double(drD("myDiscPercent"))
                        DetailAmt = CV.Double(drD("NetAmount"))
                        ' VatAmount is read only to decide the non-VAT column below; it is not
                        ' written to the file itself.
                        myAmt_Vat = CV.Double(drD("VatAmount"))
                        ' When the VAT amount is exactly 0, the whole line amount counts as
                        ' non-VAT. Any nonzero VAT amount puts 0 in that column.
                        If myAmt_Vat = 0 Then
                            myAmt_NonVat = DetailAmt
                        Else
                            myAmt_NonVat = 0
                        End If

                        Dim IsFree As Short = CV.Bit(drD("IsFree"))
                        ' Same integer division as for invoices. A UnitFactor that is 0 or rounds
                        ' to 0 throws and rolls back the run.
                        BigQty = Qty \ UnitFactor
                        ' The non-VAT amount was taken before this free check, so a free line with
                        ' VAT 0 keeps its original amount in that column. NetAmount 50, VatAmount
                        ' 0 and IsFree 1 write "0.00" as the amount and, with CHIN on, "50.00" as
                        ' the non-VAT value.
                        If IsFree = 0 Then
                            myIsFree = "N"
                        Else
                            myIsFree = "Y"
                            Price = 0
                            DetailAmt = 0
                        End If

                        ' Rounded to two places after the free-line zeroing. The invoice export
                        ' leaves this step to the "###0.00" formatting.
                        DetailAmt = LANRERO.CRound(DetailAmt, 2)

                        strDetail = CDQ(ItemCode)
                        ' The literal "BASE" sits where the invoice detail puts the van number.
                        ' Field positions are otherwise the same.
                        strDetail &= "|" & CDQ("BASE")
                        strDetail &= "|" & CDQ(Doc_No)
                        strDetail &= "|" & CDQ(LineNo.ToString("000"))
                        strDetail &= "|" & CDQ(Doc_Date)
                        strDetail &= "|" & CDQ(Cust_No)
                        strDetail &= "|" & CDQ(BigQty.ToString("###0"))
                        strDetail &= "|" & CDQ(UnitCode)
                        strDetail &= "|" & CDQ(UnitFactor)
                        strDetail &= "|" & CDQ(Price.ToString("###0.00"))
                        Dim myDiscPercent As String = ""
                        If DiscLv1 > 0 Then
                            myDiscPercent &= DiscLv1.ToString & "+"
                        End If
                        If DiscLv2 > 0 Then
                            myDiscPercent &= DiscLv2.ToString & "+"
                        End If
                        If DiscLv3 > 0 Then
                            myDiscPercent &= DiscLv3.ToString & "+"
                        End If
                        If myDiscPercent.EndsWith("+") Then
                            myDiscPercent = myDiscPercent.Substring(0, myDiscPercent.Length - 1)
                            myDiscPercent &= "%"
                        Else
                            myDiscPercent = ""
                        End If

                        If myPercent > 0 Then
                            myDiscPercent = myPercent.ToString("###0.00") & "%"
                        Else
                            myDiscPercent = ""
                        End If

                        strDetail &= "|" & CDQ(myDiscPercent)
                        strDetail &= "|" & CDQ(myDisc.ToString("###0.00"))
                        strDetail &= "|" & CDQ(DetailAmt.ToString("###0.00"))
                        strDetail &= "|" & CDQ(myIsFree)
                        ' Order details carry the non-VAT column when it is enabled, making 15
                        ' fields. Invoice details never carry it.
                        If _Use_Export_CHIN.Equals("1") Then
                            strDetail &= "|" & CDQ(myAmt_NonVat.ToString("###0.00"))
                        End If
                        FileStreamDetail.WriteLine(strDetail)
                        LineNo += 1

                        Application.DoEvents()
                    Next

                End If

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Orders are flagged by number alone, matching how their count and details were
                ' looked up.
                objOrderTrans.Export_Document(Doc_No)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objOrderTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objOrderTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objOrderTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            ' Same cleanup as invoices: both files from this run are closed and deleted, in
            ' creation order.
            Discard_File(FileStream, FileAccess)
            Discard_File(FileStreamDetail, FileAccessDetail)
            MessageBox.Show(ex.Message, "Order_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objOrderTrans.Exist_Transaction Then
                objOrderTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Return_Transaction"
    ''' <summary>
    ''' Exports credit notes (type '4', status 'P' only) to H_creditn_ and D_creditn_ files.
    ''' </summary>
    Friend Shared Function Return_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Only status 'P' is selected, so credit notes of any other status are neither
                ' written nor flagged by this export.
                Call objTrans.Select_Transac_Header(dsTrans, "'4'", "'P'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header(dsTrans, "'4'", "'P'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String
            ' Only the rate is read; the VAT flag is written as a fixed value, so the configured
            ' VAT type plays no part in credit notes.
            Dim vatRate As Double = SysConfObj.GetVatRate

            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim _File_H As String = "H_creditn_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_creditn_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Dim Doc_No As String = ""
            Dim m_TransacType As String = ""
            Dim Doc_Date As String = ""
            Dim Van_No As String = ""
            Dim Sales_No As String = ""
            Dim Cust_No As String = ""

            ' Amounts in this method are Double, so a stored total of 123456.78 is written as
            ' "123456.78".
            Dim Total_Befor_Disc As Double
            Dim Disc_Per As Double
            Dim Header_Disc As Double
            Dim Total_After_Disc As Double
            Dim Vat_Total As Double
            Dim NetTotal As Double
            Dim m_DetailCount As Integer
            Dim m_Total_NonVat As Double

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows

                CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                Sales_No = CV.String(dr("SalesNo"))
                Cust_No = CV.String(dr("CustNo"))

                Total_Befor_Disc = CV.Double(dr("TotalBeforeDisc"))
                Disc_Per = CV.Double(dr("DiscPer"))
                Header_Disc = CV.Double(dr("HeaderDiscount"))
                Total_After_Disc = CV.Double(dr("TotalAfterDisc"))
                Vat_Total = CV.Double(dr("VatTotal"))
                NetTotal = CV.Double(dr("NetTotal"))
                ' The non-VAT sum and the count use the document number and type, like the invoice
                ' lookups.
                m_Total_NonVat = objTrans.Get_Sum_Detail_NonVat(Doc_No, m_TransacType)
                m_DetailCount = objTrans.Get_Detail_Count(Doc_No, m_TransacType)
                m_DetailCount += 1

                ' The record type, VAT flag and term are fixed at "1", "1" and "0" for every
                ' credit note, whatever VAT type is configured.
                strData = CDQ("1")
                strData &= "|" & CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ("1")
                strData &= "|" & CDQ(Sales_No)
                strData &= "|" & CDQ(Cust_No)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ("0")
                strData &= "|" & CDQ(Doc_Date)
                ' The count carries the same plus one as invoices, so a credit note with 2 stored
                ' lines writes "3".
                strData &= "|" & CDQ(m_DetailCount)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(Header_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(Total_After_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(vatRate)
                strData &= "|" & CDQ(Vat_Total.ToString("###0.00"))
                strData &= "|" & CDQ(NetTotal.ToString("###0.00"))
                If _Use_Export_CHIN.Equals("1") Then
                    strData &= "|" & CDQ(m_Total_NonVat.ToString("###0.00"))
                End If
                FileStream.WriteLine(strData)

                '### Detail ###

                Dim LineNo As Integer = 1
                Dim ItemCode As String = ""
                Dim Qty As Integer = 0
                Dim BigQty As Integer = 0
                Dim UnitCode As String = ""
                Dim UnitFactor As Double = 0
                Dim Price As Double = 0
                Dim DiscLv1 As Double = 0
                Dim DiscLv2 As Double = 0
                Dim DiscLv3 As Double = 0
                Dim DiscBath As Double = 0
                Dim DetailAmt As Double = 0
                Dim myIsFree As String = ""
                Dim DiscPromotion As String = ""
                Dim IsFree As Short = 0
                Dim myDiscIncrement As String = ""

                ' A fresh DataSet per credit note keeps earlier detail rows out of this document's
                ' table.
                Dim dsTransD As New DataSet
                ' Details are written for every selected document. Only status 'P' is selected, so
                ' no cancelled document reaches this point.
                Call objTrans.Select_Transac_Detail(dsTransD, Doc_No, m_TransacType)
                For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                    ItemCode = CV.String(drD("ItemCode"))
                    Qty = CV.Integer(drD("Qty"))
                    UnitCode = CV.String(drD("UnitCode"))
                    UnitFactor = CV.Double(drD("UnitFactor"))
                    Price = CV.Double(drD("Price"))
                    ' The single discount column comes from DetailDiscount. Free lines zero it and
                    ' the amount, but keep the price.
                    DiscLv1 = CV.Double(drD("DetailDiscount"))
                    DetailAmt = CV.Double(drD("NetAmount"))

                    IsFree = CV.Bit(drD("IsFree"))
                    ' IsIncrement is read as an Integer and only its sign matters for the flag
                    ' below.
                    Dim m_IsIncrement As Integer = CV.Integer(drD("IsIncrement"))
                    ' Same integer division as for invoices. Fractional factors are rounded before
                    ' dividing, and a factor that rounds to 0 throws.
                    BigQty = Qty \ UnitFactor
                    If IsFree = 0 Then
                        myIsFree = "N"
                    Else
                        myIsFree = "Y"
                        DiscLv1 = 0
                        DetailAmt = 0
                    End If
                    ' Any positive IsIncrement gives "Y". Zero or a negative value gives "N".
                    If m_IsIncrement > 0 Then
                        myDiscIncrement = "Y"
                    Else
                        myDiscIncrement = "N"
                    End If

                    ' This layout differs from invoices. The increment flag is the second field,
                    ' which moves every later field one place, and the discount follows an empty
                    ' percent field.
                    strDetail = CDQ(ItemCode)
                    strDetail &= "|" & CDQ(myDiscIncrement)
                    strDetail &= "|" & CDQ(Van_No)
                    strDetail &= "|" & CDQ(Doc_No)
                    strDetail &= "|" & CDQ(LineNo.ToString("000"))
                    strDetail &= "|" & CDQ(Doc_Date)
                    strDetail &= "|" & CDQ(Cust_No)
                    strDetail &= "|" & CDQ(BigQty.ToString("###0"))
                    strDetail &= "|" & CDQ(UnitCode)
                    strDetail &= "|" & CDQ(UnitFactor)
                    strDetail &= "|" & CDQ(Price.ToString("###0.00"))
                    strDetail &= "|" & CDQ("")
                    strDetail &= "|" & CDQ(DiscLv1.ToString("###0.00"))
                    strDetail &= "|" & CDQ(DetailAmt.ToString("###0.00"))
                    strDetail &= "|" & CDQ(myIsFree)
                    ' No DoEvents call runs inside this detail loop, so the form repaints only
                    ' between documents.
                    FileStreamDetail.WriteLine(strDetail)
                    LineNo += 1

                Next

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Flagged with number and type, the same pair used for the selection and lookups
                ' of this credit note.
                objTrans.Export_Document(Doc_No, m_TransacType)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            ' Same cleanup as invoices: both files from this run are closed and deleted.
            Discard_File(FileStream, FileAccess)
            Discard_File(FileStreamDetail, FileAccessDetail)
            MessageBox.Show(ex.Message, "Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Payment_Transaction"

    ''' <summary>
    ''' Receipts write three files: the header, the invoice links (D_receipt1_) and the cheques
    ''' (D_receipt2_). All three are joined by the payment number.
    ''' </summary>
    Friend Shared Function Payment_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        ' The Payment object carries the header selection, both detail selections, the flag and
        ' the transaction for receipts.
        Dim objPayment As New Payment
        Dim dsPayment As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strData1 As String = ""
        Dim strData2 As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail1 As System.IO.FileStream
        Dim FileStreamDetail1 As System.IO.StreamWriter
        Dim FileAccessDetail2 As System.IO.FileStream
        Dim FileStreamDetail2 As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Receipts are selected by date alone; no type or status list is passed to this
                ' selection.
                Call objPayment.Select_Header_Export_Express(dsPayment, True, "", "")
            Else
                Call objPayment.Select_Header_Export_Express(dsPayment, False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail1 As String
            Dim FullPathDetail2 As String

            ' Total counts receipts, not link or cheque lines, and drives the progress bar.
            rtn_Audit.Total = dsPayment.Tables("PaymentHeader").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            ' Three names are built, each from its own clock read; the two detail files are told
            ' apart by the 1 and 2 in their prefixes.
            Dim _File_H As String = "H_receipt_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D1 As String = "D_receipt1_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D2 As String = "D_receipt2_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail1 = _InterfacePath & "\" & _File_D1
            FullPathDetail2 = _InterfacePath & "\" & _File_D2

            ' The files are created in the order header, links, cheques, and the transaction opens
            ' only after all three exist.
            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail1 = New System.IO.FileStream(FullPathDetail1, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail1 = New System.IO.StreamWriter(FileAccessDetail1, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail2 = New System.IO.FileStream(FullPathDetail2, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail2 = New System.IO.StreamWriter(FileAccessDetail2, System.Text.Encoding.GetEncoding(874))

            objPayment.BEGIN_TRANS()

            Dim Payment_No As String = ""
            Dim Payment_Date As String = ""
            Dim Cust_No As String = ""

            Dim Cash_Amt As Double = 0
            Dim Cheq_Amt As Double = 0
            Dim TotalDisc As Double = 0
            Dim TotalAmt As Double = 0

            For Each dr As DataRow In dsPayment.Tables("PaymentHeader").Rows

                CV.String(dr("PaymentStatus"))
                Payment_No = CV.String(dr("PaymentNo"))
                ' The converted payment date fills both the date field and the later date field of
                ' the header.
                Payment_Date = CV.StringDDMMYYYY(dr("PaymentDate"), "")
                CV.String(dr("VanNo"))
                CV.String(dr("SalesNo"))
                Cust_No = CV.String(dr("CustNo"))

                ' Cash and cheque totals are added for the paid total; the discount is read
                ' separately and written in its own field.
                Cash_Amt = CV.Double(dr("TotalCash"))
                Cheq_Amt = CV.Double(dr("TotalCheq"))
                TotalDisc = CV.Double(dr("TotalDisc"))
                ' The paid total is cash plus cheque, with the discount kept as a separate field
                ' and not added. Cash 500, cheque 1200 and discount 20 give a total of "1700.00"
                ' and a discount of "20.00".
                TotalAmt = Cash_Amt + Cheq_Amt

                ' Every receipt is record type "9".
                strData = CDQ("9")
                strData &= "|" & CDQ(Payment_No)
                strData &= "|" & CDQ(Payment_Date)
                strData &= "|" & CDQ("")          'documentRef
                strData &= "|" & CDQ("")          'ReferanceNo
                strData &= "|" & CDQ(Cust_No)     'AccountNo
                strData &= "|" & CDQ("")          'BankNo
                strData &= "|" & CDQ("0")         'Term
                strData &= "|" & CDQ(Payment_Date)    'DueDate
                strData &= "|" & CDQ("")                  'Link Document No
                ' Money fields use "###0.00", so the example values write "20.00", "1700.00",
                ' "500.00" and "1200.00", with no thousands separator.
                strData &= "|" & CDQ(TotalDisc.ToString("###0.00"))
                strData &= "|" & CDQ(TotalAmt.ToString("###0.00"))
                strData &= "|" & CDQ(Cash_Amt.ToString("###0.00"))
                strData &= "|" & CDQ(Cheq_Amt.ToString("###0.00"))

                ' The receipt header has 14 fields: record type, payment number, date, two empty
                ' fields, customer, an empty field, "0", the date again, an empty field, discount,
                ' total, cash and cheque.
                FileStream.WriteLine(strData)

                '### Detail ###

                Dim LineNo As Integer = 1
                Dim PaymentType As String = ""
                Dim InvoiceNo As String = ""
                Dim Amt As Double = 0
                Dim InvoiceDate As String = ""
                Dim LinkTransType As String = ""

                Dim dsTransD As New DataSet
                ' Every link row selected for the payment becomes one line, including rows whose
                ' amount is 0; a receipt with no links writes nothing to this file.
                Call objPayment.Select_Detail_Invoice_Export_Express(dsTransD, Payment_No)
                For Each drD1 As DataRow In dsTransD.Tables("PaymentDetail").Rows
                    PaymentType = CV.String(drD1("PaymentType"))
                    InvoiceNo = CV.String(drD1("InvNo"))
                    ' The amount is written with two decimals, so 350 becomes "350.00".
                    Amt = CV.Double(drD1("PaymentAmt"))

                    Dim TransType As String = ""
                    ' The comparison ignores case, so "cn" or "CN" gives link type "3". Anything
                    ' else, including empty, gives "5".
                    If PaymentType.ToUpper <> "CN" Then
                        TransType = "5"
                    Else
                        TransType = "3"
                    End If

                    strData1 = CDQ(Payment_No)           'DocNo
                    strData1 &= "|" & CDQ(InvoiceNo)      'LinkdocumentNo
                    strData1 &= "|" & CDQ(TransType)       'TransType
                    strData1 &= "|" & CDQ(Amt.ToString("###0.00"))    'Amt

                    FileStreamDetail1.WriteLine(strData1)
                Next


                ' A fresh DataSet is used because both detail queries use the table name
                ' PaymentDetail, and the cheque loop must see only cheque rows.
                dsTransD = New DataSet
                Call objPayment.Select_Detail_Cheque_Export_Express(dsTransD, Payment_No)
                For Each drD2 As DataRow In dsTransD.Tables("PaymentDetail").Rows
                    ' Cheque number and bank code are written as stored, with no formatting.
                    Dim chq_No As String = CV.String(drD2("CheqNo"))
                    Dim Bank_Code As String = CV.String(drD2("BankCode"))
                    Dim chq_Date As String = CV.String(drD2("CheqDate"))
                    ' A blank cheque date stays empty instead of being passed to the date
                    ' conversion.
                    If chq_Date.Trim <> "" Then
                        chq_Date = CV.StringDDMMYYYY(chq_Date, "")
                    End If

                    ' Four fields per cheque line. A receipt with no cheque rows adds nothing to
                    ' the cheque file, though its header and links are still written.
                    strData2 = CDQ(Payment_No)           'DocNo
                    strData2 &= "|" & CDQ(chq_No)         'ChqNo
                    strData2 &= "|" & CDQ(Bank_Code)       'BankCode
                    strData2 &= "|" & CDQ(chq_Date)        'ChqDate
                    FileStreamDetail2.WriteLine(strData2)
                Next

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' The receipt is flagged only after its header, links and cheques are all written,
                ' inside the run's transaction.
                objPayment.Export_Document(Payment_No)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objPayment.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objPayment.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objPayment.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Payment_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objPayment.Exist_Transaction Then
                objPayment.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            ' The three pairs are closed in creation order; the ?. calls cover a failure after the
            ' first or second file was created.
            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail1?.Close()
                FileAccessDetail1?.Close()

                FileStreamDetail2?.Close()
                FileAccessDetail2?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Stock_Transfer_Transaction"
    ''' <summary>
    ''' Exports stock transfers of types '1' and '2' to H_transfer_ and D_transfer_ files. The
    ''' selection is given no status list.
    ''' </summary>
    Friend Shared Function Stock_Transfer_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Types '1' and '2' are passed in the quoted-list form; no status list is passed
                ' to this selection.
                Call objTrans.Select_Transac_Header_Stock(dsTrans, "'1','2'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header_Stock(dsTrans, "'1','2'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String

            ' If the selection returns no Transac_Header rows, no file is created and Result stays
            ' True.
            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            ' Transfers use the H_transfer_ and D_transfer_ prefixes with the same minute stamp as
            ' the other exports.
            Dim _File_H As String = "H_transfer_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_transfer_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Dim Doc_Status As String = ""
            Dim Doc_No As String = ""
            Dim m_TransacType As String = ""
            Dim Doc_Date As String = ""
            Dim Van_No As String = ""
            Dim FromVan_No As String = ""
            Dim m_DetailCount As Integer = 0

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows

                Doc_Status = CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                ' FromVanNo is read from the header row and repeated on every detail line of the
                ' document.
                FromVan_No = CV.String(dr("FromVanNo"))

                ' Plus one as in invoices, so a transfer with 2 stored lines writes "3".
                m_DetailCount = objTrans.Get_Detail_Count(Doc_No, m_TransacType)
                m_DetailCount += 1

                ' The header writes VanNo before FromVanNo. Each detail line puts FromVanNo second
                ' and VanNo sixth.
                strData = CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(Van_No)
                strData &= "|" & CDQ(FromVan_No)
                ' The transfer header has 5 fields: document, date, VanNo, FromVanNo and count;
                ' there are no VAT or money fields and no CHIN column.
                strData &= "|" & CDQ(m_DetailCount)
                FileStream.WriteLine(strData)

                '### Detail ###
                Dim LineNo As Integer = 1
                Dim ItemCode As String = ""
                Dim Qty As Integer = 0
                Dim BigQty As Integer = 0

                Dim dsTransD As New DataSet
                Call objTrans.Select_Transac_Detail(dsTransD, Doc_No, m_TransacType)
                ' Each detail line has 7 fields: item, FromVanNo, document, line, date, VanNo and
                ' quantity.
                For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                    ItemCode = CV.String(drD("ItemCode"))
                    Qty = CV.Integer(drD("Qty"))

                    strDetail = CDQ(ItemCode)
                    strDetail &= "|" & CDQ(FromVan_No)
                    strDetail &= "|" & CDQ(Doc_No)
                    strDetail &= "|" & CDQ(LineNo.ToString("000"))
                    strDetail &= "|" & CDQ(Doc_Date)
                    strDetail &= "|" & CDQ(Van_No)
                    ' The quantity goes out as stored, with no division by a unit factor.
                    strDetail &= "|" & CDQ(Qty.ToString("###0"))
                    FileStreamDetail.WriteLine(strDetail)
                    LineNo += 1

                Next

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Flagged with number and type after its lines are written, inside the run's
                ' transaction.
                objTrans.Export_Document(Doc_No, m_TransacType)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Stock_Transfer_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Stock_Adjust_Transaction"
    ''' <summary>
    ''' xSelectTransacType is passed straight into the selection. It must be in the same quoted-list
    ''' form used elsewhere, for example "'1','2'".
    ''' </summary>
    Friend Shared Function Stock_Adjust_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xFromDate As String, ByVal xToDate As String, ByVal xSelectTransacType As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' The caller's list is passed unchanged in both branches, so an empty or badly
                ' quoted list reaches the selection as is and any resulting error goes to the
                ' Catch.
                Call objTrans.Select_Transac_Header_Stock(dsTrans, xSelectTransacType, True, "", "")
            Else
                Call objTrans.Select_Transac_Header_Stock(dsTrans, xSelectTransacType, False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String

            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            ' Adjustments use the H_stadjust_ and D_stadjust_ prefixes; different type lists
            ' exported within the same minute would clash on CreateNew.
            Dim _File_H As String = "H_stadjust_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_stadjust_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Dim Doc_Status As String = ""
            Dim Doc_No As String = ""
            Dim m_TransacType As String = ""
            Dim Doc_Date As String = ""
            Dim Van_No As String = ""
            Dim FromVan_No As String
            Dim m_DetailCount As Integer = 0

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows

                Doc_Status = CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                FromVan_No = CV.String(dr("FromVanNo"))

                ' Written as returned, without the +1 that the other document exports add.
                m_DetailCount = objTrans.Get_Detail_Count(Doc_No, m_TransacType)

                ' Header order is document, date, count, van, so the count comes before the van in
                ' this file.
                strData = CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                ' A document with 3 stored lines writes "3" here, where the transfer export would
                ' write "4".
                strData &= "|" & CDQ(m_DetailCount)
                strData &= "|" & CDQ(Van_No)
                FileStream.WriteLine(strData)

                '### Detail ###
                Dim LineNo As Integer = 1
                Dim ItemCode As String = ""
                Dim Qty As Integer = 0

                Dim dsTransD As New DataSet
                Call objTrans.Select_Transac_Detail(dsTransD, Doc_No, m_TransacType)
                For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                    ItemCode = CV.String(drD("ItemCode"))
                    Qty = CV.Integer(drD("Qty"))

                    ' Each adjustment detail line has 6 fields: item, van, document, line, date
                    ' and quantity, with no unit conversion.
                    strDetail = CDQ(ItemCode)
                    strDetail &= "|" & CDQ(Van_No)
                    strDetail &= "|" & CDQ(Doc_No)
                    strDetail &= "|" & CDQ(LineNo.ToString("000"))
                    strDetail &= "|" & CDQ(Doc_Date)
                    strDetail &= "|" & CDQ(Qty.ToString("###0"))
                    FileStreamDetail.WriteLine(strDetail)
                    LineNo += 1

                Next

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Flagged with number and type, inside the transaction, after its lines are
                ' written.
                objTrans.Export_Document(Doc_No, m_TransacType)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Stock_Adjust_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "PO_Transaction"
    ''' <summary>
    ''' Exports type 'A' documents to H_VMI_Invoice_ and D_VMI_Invoice_ files.
    ''' </summary>
    Friend Shared Function PO_Transaction(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Type 'A' documents come from Select_Transac_Header_A; no status list is passed.
                Call objTrans.Select_Transac_Header_A(dsTrans, "'A'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header_A(dsTrans, "'A'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String

            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            ' The VMI names use their own prefixes, so they never clash with the H_invoice_ and
            ' D_invoice_ files of the same minute.
            Dim _File_H As String = "H_VMI_Invoice_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_VMI_Invoice_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Dim Doc_No As String = ""
            Dim m_TransacType As String = ""
            Dim Doc_Date As String = ""
            Dim Ref_No As String
            Dim Ref_Date As String
            Dim DueDate As String
            Dim MaxAmt As Double
            Dim Disc_Per As Double
            Dim Disc_PerAmt As Double
            Dim Disc_Amt As Double
            Dim Total_Befor_Disc As Double
            Dim Total_After_Disc As Double
            Dim Vat_Total As Double
            Dim NetTotal As Double
            Dim CN_Amt As Double

            Dim Van_No As String = ""
            Dim Cust_No As String = ""

            Dim m_DetailCount As Integer

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows

                CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Ref_No = CV.String(dr("RefNo"))
                ' The reference date is converted the same way as the document date and written
                ' right after the reference number.
                Ref_Date = CV.StringDDMMYYYY(dr("RefDate"), "")
                ' The due date is always the document date.
                DueDate = Doc_Date
                ' The credit limit fills the eighth header field unformatted.
                MaxAmt = CV.Double(dr("CreditLimit"))
                Van_No = CV.String(dr("VanNo"))
                Cust_No = CV.String(dr("CustNo"))

                Disc_Amt = CV.Double(dr("DiscBaht"))
                ' Disc_Per is refreshed only when the baht discount is 0. It is also written only
                ' in that case, so a value left over from an earlier document never reaches the
                ' file.
                If Disc_Amt = 0 Then
                    Disc_Per = CV.Double(dr("DiscPer"))
                End If
                ' DiscPerAmt is read for every document and always written with two decimals,
                ' whichever discount the field before it shows.
                Disc_PerAmt = CV.Double(dr("DiscPerAmt"))

                Total_After_Disc = CV.Double(dr("TotalAfterDisc"))
                Vat_Total = CV.Double(dr("VatTotal"))
                NetTotal = CV.Double(dr("NetTotal"))
                ' CreditBalance is written unformatted in the fourteenth field, between the total
                ' after discount and the VAT total.
                CN_Amt = CV.Double(dr("CreditBalance"))

                m_DetailCount = objTrans.Get_Detail_Count(Doc_No, m_TransacType)
                m_DetailCount += 1

                ' The header has 16 fields: "3", document, date, reference, reference date, "2",
                ' customer, credit limit, due date, count, discount, percent amount, total after
                ' discount, credit balance, VAT and net. There is no CHIN column here.
                strData = CDQ("3")
                strData &= "|" & CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(Ref_No)
                strData &= "|" & CDQ(Ref_Date)
                strData &= "|" & CDQ("2")             'Source Code
                strData &= "|" & CDQ(Cust_No)
                ' The credit limit and CreditBalance go to CDQ unformatted, not with the
                ' two-decimal pattern.
                strData &= "|" & CDQ(MaxAmt)
                strData &= "|" & CDQ(DueDate)
                strData &= "|" & CDQ(m_DetailCount)
                ' This column holds the raw percent when the baht discount is 0. Otherwise it
                ' holds the baht amount with two decimals.
                If Disc_Amt = 0 Then
                    strData &= "|" & CDQ(Disc_Per)
                Else
                    ' DiscBaht 0 with DiscPer 5 writes the percent as it stands; DiscBaht 12.5
                    ' writes "12.50".
                    strData &= "|" & CDQ(Disc_Amt.ToString("###0.00"))
                End If
                strData &= "|" & CDQ(Disc_PerAmt.ToString("###0.00"))
                strData &= "|" & CDQ(Total_After_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(CN_Amt)
                strData &= "|" & CDQ(Vat_Total.ToString("###0.00"))
                strData &= "|" & CDQ(NetTotal.ToString("###0.00"))
                FileStream.WriteLine(strData)

                '### Detail ###
                Dim LineNo As Integer = 1
                Dim ItemCode As String = ""
                Dim iQty As Integer = 0
                Dim iFree As Short
                Dim UnitCode As String = ""
                Dim UnitFactor As Double
                Dim Price As Double
                Dim Total_Amt As Double

                Dim dsTransD As New DataSet
                Call objTrans.Select_Transac_Detail(dsTransD, Doc_No, m_TransacType)
                ' Each detail line has 13 fields: item, van, document, line, date, customer,
                ' quantity, unit, factor, price, an empty field, header discount and free flag.
                For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                    ItemCode = CV.String(drD("ItemCode"))
                    iQty = CV.Integer(drD("Qty"))
                    ' The free flag only sets the last field; price and discount are written as
                    ' read for free lines too.
                    iFree = CV.Bit(drD("IsFree"))
                    UnitCode = CV.String(drD("UnitCode"))
                    UnitFactor = CV.Double(drD("UnitFactor"))
                    Price = CV.Double(drD("Price"))


                    strDetail = CDQ(ItemCode)
                    strDetail &= "|" & CDQ(Van_No)
                    strDetail &= "|" & CDQ(Doc_No)
                    strDetail &= "|" & CDQ(LineNo.ToString("000"))
                    strDetail &= "|" & CDQ(Doc_Date)
                    strDetail &= "|" & CDQ(Cust_No)
                    ' The quantity is written as stored, in the row's unit. Unlike invoices, it is
                    ' not divided by UnitFactor.
                    strDetail &= "|" & CDQ(iQty.ToString("###0"))
                    strDetail &= "|" & CDQ(UnitCode)
                    strDetail &= "|" & CDQ(UnitFactor)
                    ' Price is passed unformatted here, where the other detail layouts use two
                    ' decimals.
                    strDetail &= "|" & CDQ(Price)
                    strDetail &= "|" & CDQ("")
                    ' Each line repeats the header's baht discount, unformatted, rather than a
                    ' per-line amount.
                    strDetail &= "|" & CDQ(Disc_Amt)
                    ' Free lines are flagged "Y". Paid lines get an empty field rather than "N".
                    If iFree <> 0 Then
                        strDetail &= "|" & CDQ("Y")
                    Else
                        strDetail &= "|" & CDQ("")
                    End If

                    FileStreamDetail.WriteLine(strDetail)
                    LineNo += 1

                Next

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Flagged with number and type after all its lines are written.
                objTrans.Export_Document(Doc_No, m_TransacType)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Stock_Transfer_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Product_Master"

    ''' <summary>
    ''' Exports products and flags each one with Export_Product inside a single transaction. Four
    ''' unit and price lookups run for every item.
    ''' </summary>
    Friend Shared Function Product_Master(ByRef iProgress As System.Windows.Forms.ProgressBar) As ExportData.AffectRow
        Dim objProduct As New Product
        Dim dsProduct As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter

        Try

            ' Products come from a single selection; Total counts items.
            Call objProduct.Select_Product_Export(dsProduct, False)
            rtn_Audit.Total = dsProduct.Tables("Product").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim FullPath As String

            ' Master files use the M_ prefix with the same minute stamp; Product_Master_Recheck
            ' shares this exact name.
            Dim _File_H As String = "M_product_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))

            objProduct.BEGIN_TRANS()

            For Each dr As DataRow In dsProduct.Tables("Product").Rows

                Dim ItemCode As String = CV.String(dr("ItemCode"))
                Dim ItemBarcode As String = CV.String(dr("ItemBarcode"))
                Dim ItemDesc As String = CV.String(dr("ItemDesc"))
                Dim ClassCode As String = CV.String(dr("ClassCode"))
                ' Four lookups run through objProduct for each item while the transaction is open,
                ' so a failure in any of them rolls back every flag of the run.
                Dim SmallestUnit As String = objProduct.Get_Smallest_UnitCode(ItemCode)
                Dim DefaultUnit As String = objProduct.Get_Default_UnitCode(ItemCode)
                Dim DefaultFactor As Double = objProduct.Get_Default_UnitFactor(ItemCode)
                Dim SmallestPrice As Double = objProduct.Get_Smallest_UnitPrice(ItemCode)
                Dim VatStatus As String = CV.String(dr("VatStatus"))

                ' The product record has 9 fields: code, barcode, description, class, smallest
                ' unit, default unit, default factor, smallest price and VAT status.
                strData = CDQ(ItemCode)
                strData &= "|" & CDQ(ItemBarcode)
                strData &= "|" & CDQ(ItemDesc)
                strData &= "|" & CDQ(ClassCode)
                strData &= "|" & CDQ(SmallestUnit)
                strData &= "|" & CDQ(DefaultUnit)
                ' Factor and price are passed unformatted, unlike the two-decimal amounts of the
                ' transaction files.
                strData &= "|" & CDQ(DefaultFactor)
                strData &= "|" & CDQ(SmallestPrice)
                strData &= "|" & CDQ(VatStatus)
                FileStream.WriteLine(strData)

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Each item is flagged after its line is written; all flags commit together at the
                ' end.
                objProduct.Export_Product(ItemCode)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objProduct.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objProduct.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objProduct.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Product_Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objProduct.Exist_Transaction Then
                objProduct.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()
            End If

        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Salesman_Master"

    ''' <summary>
    ''' Exports salesmen to one M_salesman_ file and flags each with Export_Salesman inside one
    ''' transaction, following the same select, create, write, flag and commit order as
    ''' Product_Master.
    ''' </summary>
    Friend Shared Function Salesman_Master(ByRef iProgress As System.Windows.Forms.ProgressBar) As ExportData.AffectRow
        Dim objSalesman As New Sales
        Dim dsSalesman As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter

        Try

            Call objSalesman.Select_Salesman_Export(dsSalesman, False)
            rtn_Audit.Total = dsSalesman.Tables("Salesman").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim FullPath As String

            Dim _File_H As String = "M_salesman_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))

            objSalesman.BEGIN_TRANS()

            For Each dr As DataRow In dsSalesman.Tables("Salesman").Rows
                ' SalesNo is both the first field and the key passed to Export_Salesman.
                Dim SalesNo As String = CV.String(dr("SalesNo"))
                Dim SalesName As String = CV.String(dr("SalesName"))
                Dim myOrderType As String = CV.String(dr("OrderType"))
                ' Five empty trailing fields keep the salesman record at eight fields.
                Dim temp1 As String = ""
                Dim temp2 As String = ""
                Dim temp3 As String = ""
                Dim temp4 As String = ""
                Dim temp5 As String = ""

                ' The salesman record is number, name, order type and five empty fields.
                strData = CDQ(SalesNo)
                strData &= "|" & CDQ(SalesName)
                strData &= "|" & CDQ(myOrderType)
                strData &= "|" & CDQ(temp1)
                strData &= "|" & CDQ(temp2)
                strData &= "|" & CDQ(temp3)
                strData &= "|" & CDQ(temp4)
                strData &= "|" & CDQ(temp5)
                FileStream.WriteLine(strData)

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' Flagged after its line is written; the flags commit together once the loop ends.
                objSalesman.Export_Salesman(SalesNo)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objSalesman.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objSalesman.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objSalesman.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Salesman_Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objSalesman.Exist_Transaction Then
                objSalesman.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Customer_Master"

    ''' <summary>
    ''' Exports customers to one M_customer_ file and flags each with Export_Customer inside one
    ''' transaction; the salesman field and the twelfth field are derived per customer as described
    ''' below.
    ''' </summary>
    Friend Shared Function Customer_Master(ByRef iProgress As System.Windows.Forms.ProgressBar) As ExportData.AffectRow
        Dim objCustomer As New Customer
        Dim dsCustomer As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim sPath As String
        Dim Export_Express_Customer_TripGroup As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter

        ' Read before the Try, so a failure reading this setting goes to the caller instead of the
        ' message box.
        Export_Express_Customer_TripGroup = SysConfObj.Get_SystemConfig_Value1("Export_Express_Customer_TripGroup")

        Try

            ' Customers come from one selection; Total counts customers and decides whether the
            ' file is created at all.
            Call objCustomer.Select_Customer_Export(dsCustomer, False)
            rtn_Audit.Total = dsCustomer.Tables("Customer").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim FullPath As String

            Dim _File_H As String = "M_customer_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))

            objCustomer.BEGIN_TRANS()

            For Each dr As DataRow In dsCustomer.Tables("Customer").Rows

                Dim CustomerNo As String = CV.String(dr("CustNo"))
                Dim CustomerName As String = CV.String(dr("CustName"))
                Dim ShopTypeCode As String = CV.String(dr("ShopTypeCode"))
                ' The Value1 column fills the third field.
                Dim StoreNo As String = CV.String(dr("Value1"))
                Dim Addr1 As String = CV.String(dr("Addr1"))
                ' Tumbol and AmphurDesc are joined with a space. When both are empty, the field is
                ' a single space.
                Dim Addr2 As String = CV.String(dr("Tumbol")) & " " & CV.String(dr("AmphurDesc"))
                Dim Addr3 As String = CV.String(dr("ProvDesc"))
                ' Postcode is written as the eighth field and also feeds the four-character field
                ' further on.
                Dim Addr4 As String = CV.String(dr("Postcode"))
                Dim Phone As String = CV.String(dr("Phone"))
                Dim Contact_Person As String = CV.String(dr("Contact1"))
                Dim Contact_Person2 As String = CV.String(dr("Contact2"))
                ' GroupCode drives the salesman lookup and, when the setting is "1", fills the
                ' twelfth field.
                Dim TripGroup As String = CV.String(dr("GroupCode"))
                Dim SalesNo As String
                Dim ExpressTermCode As Integer
                Dim custStatus As String
                Dim TaxID As String = CV.String(dr("TaxID"))
                Dim Branch_Code As String = CV.String(dr("BranchCode"))

                ' If no salesman is found for the group, the first Get_SalesNo_Length characters
                ' of the group code are used. With a length of 3, group "S0123" gives "S01". A
                ' group code shorter than the length leaves SalesNo empty.
                SalesNo = objCustomer.Get_SalesNo_byGroupCode(TripGroup)
                ' A result made only of spaces also counts as not found, since it is trimmed
                ' before the test.
                If SalesNo.Trim = "" Then
                    ' The length is fetched only when the lookup finds nothing. A length of 0
                    ' gives an empty SalesNo, because the substring then has no characters.
                    Dim iLength As Integer = objCustomer.Get_SalesNo_Length()
                    If TripGroup.Length >= iLength Then
                        SalesNo = TripGroup.Substring(0, iLength)
                    End If
                End If

                ' Only a Status of exactly "1" exports as "A". Every other value, empty included,
                ' exports as "I".
                If CV.String(dr("Status")) = "1" Then
                    custStatus = "A"
                Else
                    custStatus = "I"
                End If

                ' The customer record has 18 fields. Keep positions stable, because both branches
                ' below write exactly one field each.
                strData = CDQ(CustomerNo)
                strData &= "|" & CDQ(ShopTypeCode)
                strData &= "|" & CDQ(StoreNo)
                strData &= "|" & CDQ(CustomerName)
                strData &= "|" & CDQ(Addr1)
                strData &= "|" & CDQ(Addr2)
                strData &= "|" & CDQ(Addr3)
                strData &= "|" & CDQ(Addr4)
                strData &= "|" & CDQ(Phone)
                strData &= "|" & CDQ(Contact_Person)
                ' The eleventh field holds the looked-up or derived salesman number.
                strData &= "|" & CDQ(SalesNo)

                ' When the setting is exactly "1", this field is the group code. Otherwise it is
                ' the first four characters of Addr4, so "12345" gives "1234". It is empty when
                ' Addr4 is blank or shorter than four characters.
                If Export_Express_Customer_TripGroup.Equals("1") Then
                    strData &= "|" & CDQ(TripGroup)
                Else
                    If Addr4.Trim <> "" Then
                        If Addr4.Length >= 4 Then
                            strData &= "|" & CDQ(Addr4.Substring(0, 4))
                        Else
                            strData &= "|" & CDQ("")
                        End If
                    Else
                        strData &= "|" & CDQ("")
                    End If
                End If

                strData &= "|" & CDQ(ExpressTermCode.ToString("##0"))
                strData &= "|" & CDQ(Contact_Person2)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(custStatus)
                strData &= "|" & CDQ(TaxID)
                strData &= "|" & CDQ(Branch_Code)
                FileStream.WriteLine(strData)

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                ' The customer is flagged by number after its line is written; all flags commit
                ' together.
                objCustomer.Export_Customer(CustomerNo)

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()

            Next

            If rtn_Audit.Result Then
                objCustomer.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objCustomer.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objCustomer.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Customer_Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objCustomer.Exist_Transaction Then
                objCustomer.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()
            End If
        End Try


lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Product_Master_ReCheck"

    ''' <summary>
    ''' Uses the same M_product_ prefix as Product_Master but a different eight-field layout, and
    ''' flags nothing. If both run within the same minute, the second one fails on CreateNew.
    ''' </summary>
    Friend Shared Function Product_Master_Recheck(ByRef iProgress As System.Windows.Forms.ProgressBar) As ExportData.AffectRow
        Dim objProduct As New Product
        Dim dsProduct As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter

        Try

            ' Items come from Select_Product_Export_Recheck, a separate selection from
            ' Product_Master.
            Call objProduct.Select_Product_Export_Recheck(dsProduct, False)
            rtn_Audit.Total = dsProduct.Tables("Product").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim FullPath As String

            Dim _File_H As String = "M_product_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))

            objProduct.BEGIN_TRANS()

            For Each dr As DataRow In dsProduct.Tables("Product").Rows

                Dim ItemCode As String = CV.String(dr("ItemCode"))
                Dim ItemBarcode As String
                Dim ItemDesc As String = CV.String(dr("ItemDesc"))
                ' The ClassName column fills this variable, so the third field holds the class
                ' name.
                Dim ClassCode As String = CV.String(dr("ClassName"))
                Dim CategoryName As String = CV.String(dr("CategoryName"))
                Dim DefaultFactor As Double = objProduct.Get_Default_UnitFactor(ItemCode)
                Dim SmallestPrice As Double = objProduct.Get_Smallest_UnitPrice(ItemCode)
                ' Three price and factor lookups plus the barcode lookup run for every item.
                Dim DefaultPrice As Double = objProduct.Get_Default_UnitPrice(ItemCode)
                ' The barcode comes from Get_Defualt_Barcode, not from the selected row.
                ItemBarcode = objProduct.Get_Defualt_Barcode(ItemCode)

                ' The recheck record has 8 fields: code, description, class name, category,
                ' default factor, smallest price, default price and barcode.
                strData = CDQ(ItemCode)
                strData &= "|" & CDQ(ItemDesc)
                strData &= "|" & CDQ(ClassCode)
                strData &= "|" & CDQ(CategoryName)
                strData &= "|" & CDQ(DefaultFactor)
                ' "#,##0.00" adds thousands separators, so 1234.5 becomes "1,234.50". This differs
                ' from the "###0.00" used for transaction amounts.
                strData &= "|" & CDQ(SmallestPrice.ToString("#,##0.00"))
                strData &= "|" & CDQ(DefaultPrice.ToString("#,##0.00"))
                strData &= "|" & CDQ(ItemBarcode)
                FileStream.WriteLine(strData)

                ' No flag call follows, so Inserted and Count stay equal throughout.
                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                ' The commit closes the transaction opened before the loop; this method writes
                ' nothing into it.
                objProduct.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objProduct.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objProduct.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Product_Master_Recheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objProduct.Exist_Transaction Then
                objProduct.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()
            End If

        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "PriceList_Master_ReCheck"

    ''' <summary>
    ''' Writes one line per item at price level "1" and flags nothing, so the transaction holds no
    ''' writes from this method.
    ''' </summary>
    Friend Shared Function PriceList_Master_Recheck(ByRef iProgress As System.Windows.Forms.ProgressBar) As ExportData.AffectRow
        Dim objProduct As New Product
        Dim dsProduct As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        ' The price level is fixed at "1" for every item.
        Dim m_PriceLevel As String = "1"
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter

        Try

            ' Items come from Select_Product_PriceList_Export_Recheck.
            Call objProduct.Select_Product_PriceList_Export_Recheck(dsProduct, False)
            rtn_Audit.Total = dsProduct.Tables("Product").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim FullPath As String

            ' The price list has its own M_pricelist_ prefix, so it does not clash with the
            ' product files.
            Dim _File_H As String = "M_pricelist_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))

            objProduct.BEGIN_TRANS()

            For Each dr As DataRow In dsProduct.Tables("Product").Rows

                Dim ItemCode As String = CV.String(dr("ItemCode"))
                Dim ItemDesc As String = CV.String(dr("ItemDesc"))
                Dim DefaultFactor As Double = objProduct.Get_Default_UnitFactor(ItemCode)
                ' Both prices are looked up at the fixed level for every item.
                Dim SmallestPrice As Double = objProduct.Get_PriceList_Smallest_UnitPrice(ItemCode, m_PriceLevel)
                Dim DefaultPrice As Double = objProduct.Get_PriceList_Default_UnitPrice(ItemCode, m_PriceLevel)

                ' The price-list record has 5 fields: code, description, default factor, smallest
                ' price and default price, the prices with thousands separators.
                strData = CDQ(ItemCode)
                strData &= "|" & CDQ(ItemDesc)
                strData &= "|" & CDQ(DefaultFactor)
                strData &= "|" & CDQ(SmallestPrice.ToString("#,##0.00"))
                strData &= "|" & CDQ(DefaultPrice.ToString("#,##0.00"))
                FileStream.WriteLine(strData)

                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objProduct.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objProduct.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objProduct.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "PriceList_Master_Recheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objProduct.Exist_Transaction Then
                objProduct.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()
            End If

        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Sales_Transaction_Cooperate"
    ''' <summary>
    ''' Same file names and layout as Sales_Transaction, so running both within one minute fails on
    ''' CreateNew. No document is flagged here.
    ''' </summary>
    Friend Shared Function Sales_Transaction_Cooperate(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xdsDBName As DataSet, ByVal iSendCR As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try
            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' xdsDBName is passed through to the selection, and each returned header row
                ' carries its own DBName for the lookups that follow.
                Call objTrans.Select_Transac_Header_Cooperate(dsTrans, xdsDBName, "'3'", "'P','C'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header_Cooperate(dsTrans, xdsDBName, "'3'", "'P','C'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String
            Dim vatRate As Double = SysConfObj.GetVatRate
            Dim vatType As String = SysConfObj.GetVatType

            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim Doc_No As String
            Dim Doc_Date As String
            Dim Van_No As String
            Dim Sales_No As String
            Dim Cust_No As String
            Dim Total_Befor_Disc As Double
            Dim Disc_Per As Double
            Dim Header_Disc As Double
            Dim Total_After_Disc As Double
            Dim Vat_Total As Double
            Dim NetTotal As Double
            Dim Note As String
            Dim Doc_Type As String
            Dim Term As Double
            Dim Doc_Status As String
            Dim m_TransacType As String
            Dim m_Inv As String
            Dim m_DetailCount As Integer
            Dim m_OrderType As String
            Dim m_Total_NonVat As Double
            Dim strDBName As String = ""

            Dim _File_H As String = "H_invoice_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_invoice_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Doc_Status = ""
            Doc_No = ""
            m_TransacType = ""
            Doc_Date = ""
            Van_No = ""
            Sales_No = ""
            Cust_No = ""

            Total_Befor_Disc = 0
            Disc_Per = 0
            Header_Disc = 0
            Total_After_Disc = 0
            Vat_Total = 0
            NetTotal = 0
            Note = ""
            Term = 0
            m_OrderType = ""

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows
                ' Every lookup for this document uses its own DBName, so documents from several
                ' databases go into one pair of files.
                strDBName = CV.String(dr("DBName"))
                Doc_Status = CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                Sales_No = CV.String(dr("SalesNo"))
                Cust_No = CV.String(dr("CustNo"))

                Total_Befor_Disc = CV.Double(dr("TotalBeforeDisc"))
                Disc_Per = CV.Double(dr("DiscPer"))
                Header_Disc = CV.Double(dr("HeaderDiscount"))
                Total_After_Disc = CV.Double(dr("TotalAfterDisc"))
                Vat_Total = CV.Double(dr("VatTotal"))
                NetTotal = CV.Double(dr("NetTotal"))
                Note = CV.String(dr("Note"))
                Term = CV.Double(dr("Term"))
                m_OrderType = CV.String(dr("OrderType"))

                ' Count and non-VAT lookups take the row's DBName as well as number and type, so
                ' each document is counted in the database it came from.
                m_DetailCount = objTrans.Get_Detail_Count_Cooperate(strDBName, Doc_No, m_TransacType)
                m_DetailCount += 1
                If vatType.ToUpper = "IV" Then
                    m_Inv = "1"
                Else
                    m_Inv = "2"
                End If
                If Doc_Status.ToUpper = "C" Then
                    m_DetailCount = 0
                    Header_Disc = 0
                    Total_After_Disc = 0
                    Vat_Total = 0
                    NetTotal = 0
                End If
                m_Total_NonVat = objTrans.Get_Sum_Detail_NonVat_Cooperate(strDBName, Doc_No, m_TransacType)
                ' The record-type rules are the same as Sales_Transaction: "PC" in Flag1, iSendCR
                ' or order type "VSCR" give "3".
                If CV.String(dr("Flag1")) = "PC" Then
                    strData = CDQ("3")
                Else
                    If iSendCR Then
                        strData = CDQ("3")
                    Else
                        If m_OrderType = "VSCR" Then
                            strData = CDQ("3")
                        Else
                            strData = CDQ("1")
                        End If
                    End If
                End If
                strData &= "|" & CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(m_Inv)
                strData &= "|" & CDQ(Sales_No)
                strData &= "|" & CDQ(Cust_No)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(Term)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(m_DetailCount)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(Header_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(Total_After_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(vatRate)
                strData &= "|" & CDQ(Vat_Total.ToString("###0.00"))
                strData &= "|" & CDQ(NetTotal.ToString("###0.00"))
                If _Use_Export_CHIN.Equals("1") Then
                    strData &= "|" & CDQ(m_Total_NonVat.ToString("###0.00"))
                End If

                ' The header is the same 16 or 17 fields as Sales_Transaction.
                FileStream.WriteLine(strData)
                '### Detail ###
                If Doc_Status.ToUpper <> "C" Then
                    Dim LineNo As Integer = 1
                    Dim ItemCode As String = ""
                    Dim Qty As Integer = 0
                    Dim BigQty As Integer = 0
                    Dim UnitCode As String = ""
                    Dim UnitFactor As Double = 0
                    Dim Price As Double = 0
                    Dim DiscLv1 As Double = 0
                    Dim DiscLv2 As Double = 0
                    Dim DiscLv3 As Double = 0
                    Dim DiscBath As Double = 0
                    Dim DetailAmt As Double = 0
                    Dim myIsFree As String = ""
                    Dim DiscPromotion As String = ""
                    Dim myDisc As Double
                    Dim myPercent As Double
                    Dim BillDisc As Double = 0
                    Dim myDiscPercent As String = ""

                    Dim dsTransD As New DataSet
                    ' Details are read from the row's DBName into a fresh DataSet per document.
                    Call objTrans.Select_Transac_Detail_Cooperate(dsTransD, strDBName, Doc_No, m_TransacType)
                    For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                        ItemCode = CV.String(drD("ItemCode"))
                        Qty = CV.Integer(drD("Qty"))
                        UnitCode = CV.String(drD("UnitCode"))
                        UnitFactor = CV.Double(drD("UnitFactor"))
                        Price = CV.Double(drD("Price"))
                        Dim DetailDisc As Double = CV.Double(drD("DetailDiscount"))
                        ' BillDiscount is read per detail line and only affects the amount field
                        ' below.
                        BillDisc = CV.Double(drD("BillDiscount"))
                        Dim ItemDisc As Double = CV.Double(drD("ItemDisc"))
                        DiscLv1 = CV.Double(drD("DiscLevel1"))
                        DiscLv2 = CV.Double(drD("DiscLevel2"))
                        DiscLv3 = CV.Double(drD("DiscLevel3"))
                        Dim DiscByPercent As Double = CV.Double(drD("ItemDiscPerAmt"))
                        Dim DiscByBath As Double = CV.Double(drD("ItemDiscBaht"))
                        myDisc = CV.Double(drD("myDiscBaht"))
                        myPercent = CV.Double(drD("myDiscPercent"))
                        DetailAmt = CV.Double(drD("NetAmount"))
                        Dim IsFree As Short = CV.Bit(drD("IsFree"))
                        BigQty = Qty \ UnitFactor
                        ' The row's BillDiscount is taken off the line amount before the free
                        ' check. NetAmount 100 with BillDiscount 5 writes "95.00", and a free line
                        ' still writes 0.
                        DetailAmt -= BillDisc
                        If IsFree = 0 Then
                            myIsFree = "N"
                        Else
                            myIsFree = "Y"
                            Price = 0
                            DetailAmt = 0
                        End If

                        strDetail = CDQ(ItemCode)
                        strDetail &= "|" & CDQ(Van_No)
                        strDetail &= "|" & CDQ(Doc_No)
                        strDetail &= "|" & CDQ(LineNo.ToString("000"))
                        strDetail &= "|" & CDQ(Doc_Date)
                        strDetail &= "|" & CDQ(Cust_No)
                        strDetail &= "|" & CDQ(BigQty.ToString("###0"))
                        strDetail &= "|" & CDQ(UnitCode)
                        strDetail &= "|" & CDQ(UnitFactor)
                        strDetail &= "|" & CDQ(Price.ToString("###0.00"))

                        myDiscPercent = ""
                        If DiscLv1 > 0 Then
                            myDiscPercent &= DiscLv1.ToString & "+"
                        End If
                        If DiscLv2 > 0 Then
                            myDiscPercent &= DiscLv2.ToString & "+"
                        End If
                        If DiscLv3 > 0 Then
                            myDiscPercent &= DiscLv3.ToString & "+"
                        End If
                        If myDiscPercent.EndsWith("+") Then
                            myDiscPercent = myDiscPercent.Substring(0, myDiscPercent.Length - 1)
                            myDiscPercent &= "%"
                        Else
                            myDiscPercent = ""
                        End If

                        If myPercent > 0 Then
                            myDiscPercent = myPercent.ToString("###0.00") & "%"
                        Else
                            myDiscPercent = ""
                        End If

                        strDetail &= "|" & CDQ(myDiscPercent)
                        strDetail &= "|" & CDQ(myDisc.ToString("###0.00"))
                        strDetail &= "|" & CDQ(DetailAmt.ToString("###0.00"))
                        strDetail &= "|" & CDQ(myIsFree)
                        FileStreamDetail.WriteLine(strDetail)
                        LineNo += 1

                        Application.DoEvents()
                    Next

                End If
                ' No flag call follows, so Inserted and Count advance together and nothing is
                ' marked as exported.
                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True

                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                ' The commit closes the transaction opened before the loop; this method writes
                ' nothing into it.
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Sales_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Return_Transaction_Cooperate"
    ''' <summary>
    ''' Same file names and layout as Return_Transaction. Each document is read through its DBName,
    ''' and nothing is flagged.
    ''' </summary>
    Friend Shared Function Return_Transaction_Cooperate(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xdsDBName As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Only status 'P' credit notes are selected, across the databases named in
                ' xdsDBName.
                Call objTrans.Select_Transac_Header_Cooperate(dsTrans, xdsDBName, "'4'", "'P'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header_Cooperate(dsTrans, xdsDBName, "'4'", "'P'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String
            Dim vatRate As Double = SysConfObj.GetVatRate

            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim _File_H As String = "H_creditn_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_creditn_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Dim Doc_Status As String = ""
            Dim Doc_No As String = ""
            Dim m_TransacType As String = ""
            Dim Doc_Date As String = ""
            Dim Van_No As String = ""
            Dim Sales_No As String = ""
            Dim Cust_No As String = ""

            Dim Total_Befor_Disc As Double
            Dim Disc_Per As Double
            Dim Header_Disc As Double
            Dim Total_After_Disc As Double
            Dim Vat_Total As Double
            Dim NetTotal As Double
            Dim m_DetailCount As Integer
            Dim m_Total_NonVat As Double
            Dim strDBName As String = ""

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows
                ' DBName is read first, because every lookup and the detail selection for this
                ' credit note depend on it.
                strDBName = CV.String(dr("DBName"))
                Doc_Status = CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                Sales_No = CV.String(dr("SalesNo"))
                Cust_No = CV.String(dr("CustNo"))

                Total_Befor_Disc = CV.Double(dr("TotalBeforeDisc"))
                Disc_Per = CV.Double(dr("DiscPer"))
                Header_Disc = CV.Double(dr("HeaderDiscount"))
                Total_After_Disc = CV.Double(dr("TotalAfterDisc"))
                Vat_Total = CV.Double(dr("VatTotal"))
                NetTotal = CV.Double(dr("NetTotal"))
                m_Total_NonVat = objTrans.Get_Sum_Detail_NonVat_Cooperate(strDBName, Doc_No, m_TransacType)
                ' Count and non-VAT lookups take the DBName, number and type; the count carries
                ' the same plus one.
                m_DetailCount = objTrans.Get_Detail_Count_Cooperate(strDBName, Doc_No, m_TransacType)
                m_DetailCount += 1

                ' Same fixed header values as Return_Transaction: record type "1", VAT flag "1"
                ' and term "0".
                strData = CDQ("1")
                strData &= "|" & CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ("1")
                strData &= "|" & CDQ(Sales_No)
                strData &= "|" & CDQ(Cust_No)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ("0")
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(m_DetailCount)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(Header_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(Total_After_Disc.ToString("###0.00"))
                strData &= "|" & CDQ(vatRate)
                strData &= "|" & CDQ(Vat_Total.ToString("###0.00"))
                strData &= "|" & CDQ(NetTotal.ToString("###0.00"))
                If _Use_Export_CHIN.Equals("1") Then
                    strData &= "|" & CDQ(m_Total_NonVat.ToString("###0.00"))
                End If

                FileStream.WriteLine(strData)

                '### Detail ###

                Dim LineNo As Integer = 1
                Dim ItemCode As String = ""
                Dim Qty As Integer = 0
                Dim BigQty As Integer = 0
                Dim UnitCode As String = ""
                Dim UnitFactor As Double = 0
                Dim Price As Double = 0
                Dim DiscLv1 As Double = 0
                Dim DiscLv2 As Double = 0
                Dim DiscLv3 As Double = 0
                Dim DiscBath As Double = 0
                Dim DetailAmt As Double = 0
                Dim myIsFree As String = ""
                Dim DiscPromotion As String = ""
                Dim IsFree As Short = 0
                Dim myDiscIncrement As String = ""

                Dim dsTransD As New DataSet
                ' Details are read from the row's DBName into a fresh DataSet per credit note.
                Call objTrans.Select_Transac_Detail_Cooperate(dsTransD, strDBName, Doc_No, m_TransacType)
                For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                    ItemCode = CV.String(drD("ItemCode"))
                    Qty = CV.Integer(drD("Qty"))
                    UnitCode = CV.String(drD("UnitCode"))
                    UnitFactor = CV.Double(drD("UnitFactor"))
                    Price = CV.Double(drD("Price"))
                    DiscLv1 = CV.Double(drD("DetailDiscount"))
                    DetailAmt = CV.Double(drD("NetAmount"))

                    IsFree = CV.Bit(drD("IsFree"))
                    Dim m_IsIncrement As Integer = CV.Integer(drD("IsIncrement"))
                    ' Same integer division as Return_Transaction.
                    BigQty = Qty \ UnitFactor
                    If IsFree = 0 Then
                        myIsFree = "N"
                    Else
                        myIsFree = "Y"
                        DiscLv1 = 0
                        DetailAmt = 0
                    End If
                    If m_IsIncrement > 0 Then
                        myDiscIncrement = "Y"
                    Else
                        myDiscIncrement = "N"
                    End If

                    strDetail = CDQ(ItemCode)
                    strDetail &= "|" & CDQ(myDiscIncrement)
                    strDetail &= "|" & CDQ(Van_No)
                    strDetail &= "|" & CDQ(Doc_No)
                    strDetail &= "|" & CDQ(LineNo.ToString("000"))
                    strDetail &= "|" & CDQ(Doc_Date)
                    strDetail &= "|" & CDQ(Cust_No)
                    strDetail &= "|" & CDQ(BigQty.ToString("###0"))
                    strDetail &= "|" & CDQ(UnitCode)
                    strDetail &= "|" & CDQ(UnitFactor)
                    strDetail &= "|" & CDQ(Price.ToString("###0.00"))
                    strDetail &= "|" & CDQ("")
                    strDetail &= "|" & CDQ(DiscLv1.ToString("###0.00"))
                    strDetail &= "|" & CDQ(DetailAmt.ToString("###0.00"))
                    strDetail &= "|" & CDQ(myIsFree)
                    FileStreamDetail.WriteLine(strDetail)
                    LineNo += 1

                Next

                ' No flag call follows, so Inserted and Count advance together.
                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True
                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region

#Region "Stock_Transfer_Transaction_Cooperate"
    ''' <summary>
    ''' Same file names and layout as Stock_Transfer_Transaction. Each document is read through its
    ''' DBName, and nothing is flagged.
    ''' </summary>
    Friend Shared Function Stock_Transfer_Transaction_Cooperate(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xdsDBName As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As ExportData.AffectRow
        Dim objTrans As New Transac
        Dim dsTrans As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim strDetail As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter
        Dim FileAccessDetail As System.IO.FileStream
        Dim FileStreamDetail As System.IO.StreamWriter

        Try

            If xFromDate.Trim.Equals("") AndAlso xToDate.Trim.Equals("") Then
                ' Types '1' and '2' are passed with xdsDBName, and each returned row carries its
                ' DBName.
                Call objTrans.Select_Transac_Header_Stock_Cooperate(dsTrans, xdsDBName, "'1','2'", True, "", "")
            Else
                Call objTrans.Select_Transac_Header_Stock_Cooperate(dsTrans, xdsDBName, "'1','2'", False, xFromDate, xToDate)
            End If

            Dim FullPath As String
            Dim FullPathDetail As String

            rtn_Audit.Total = dsTrans.Tables("Transac_Header").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim _File_H As String = "H_transfer_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            Dim _File_D As String = "D_transfer_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H
            FullPathDetail = _InterfacePath & "\" & _File_D

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))
            FileAccessDetail = New System.IO.FileStream(FullPathDetail, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStreamDetail = New System.IO.StreamWriter(FileAccessDetail, System.Text.Encoding.GetEncoding(874))

            objTrans.BEGIN_TRANS()

            Dim Doc_Status As String = ""
            Dim Doc_No As String = ""
            Dim m_TransacType As String = ""
            Dim Doc_Date As String = ""
            Dim Van_No As String = ""
            Dim FromVan_No As String = ""
            Dim m_DetailCount As Integer = 0
            Dim strDBName As String = ""

            For Each dr As DataRow In dsTrans.Tables("Transac_Header").Rows
                ' DBName is read first, since the count and detail lookups for this transfer use
                ' it.
                strDBName = CV.String(dr("DBName"))
                Doc_Status = CV.String(dr("DocStatus"))
                Doc_No = CV.String(dr("DocNo"))
                m_TransacType = CV.String(dr("TransacType"))
                Doc_Date = CV.StringDDMMYYYY(dr("DocDate"), "")
                Van_No = CV.String(dr("VanNo"))
                FromVan_No = CV.String(dr("FromVanNo"))

                ' Plus one as in Stock_Transfer_Transaction.
                m_DetailCount = objTrans.Get_Detail_Count_Cooperate(strDBName, Doc_No, m_TransacType)
                m_DetailCount += 1

                strData = CDQ(Doc_No)
                strData &= "|" & CDQ(Doc_Date)
                strData &= "|" & CDQ(Van_No)
                strData &= "|" & CDQ(FromVan_No)
                strData &= "|" & CDQ(m_DetailCount)
                FileStream.WriteLine(strData)

                '### Detail ###
                Dim LineNo As Integer = 1
                Dim ItemCode As String = ""
                Dim Qty As Integer = 0
                Dim BigQty As Integer = 0

                Dim dsTransD As New DataSet
                ' Details come from the row's DBName and keep the 7-field transfer layout.
                Call objTrans.Select_Transac_Detail_Cooperate(dsTransD, strDBName, Doc_No, m_TransacType)
                For Each drD As DataRow In dsTransD.Tables("Transac_Detail").Rows
                    ItemCode = CV.String(drD("ItemCode"))
                    Qty = CV.Integer(drD("Qty"))

                    strDetail = CDQ(ItemCode)
                    strDetail &= "|" & CDQ(FromVan_No)
                    strDetail &= "|" & CDQ(Doc_No)
                    strDetail &= "|" & CDQ(LineNo.ToString("000"))
                    strDetail &= "|" & CDQ(Doc_Date)
                    strDetail &= "|" & CDQ(Van_No)
                    strDetail &= "|" & CDQ(Qty.ToString("###0"))
                    FileStreamDetail.WriteLine(strDetail)
                    LineNo += 1

                Next

                ' Nothing is flagged; Inserted and Count advance together.
                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True
                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()
            Next

            If rtn_Audit.Result Then
                objTrans.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objTrans.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Stock_Transfer_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objTrans.Exist_Transaction Then
                objTrans.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()

                FileStreamDetail?.Close()
                FileAccessDetail?.Close()
            End If
        End Try

lnExit:
        Return rtn_Audit

    End Function

#End Region


#Region "Customer_Master_Cooperate"

    ''' <summary>
    ''' Same layout and file prefix as Customer_Master, so running both within one minute fails on
    ''' CreateNew. No customer is flagged here.
    ''' </summary>
    Friend Shared Function Customer_Master_Cooperate(ByRef iProgress As System.Windows.Forms.ProgressBar, ByVal xdsDBName As DataSet) As ExportData.AffectRow
        Dim objCustomer As New Customer
        Dim dsCustomer As New DataSet
        Dim rtn_Audit As New ExportData.AffectRow
        Dim strData As String = ""
        Dim sPath As String
        Dim Export_Express_Customer_TripGroup As String = ""
        Dim FileAccess As System.IO.FileStream
        Dim FileStream As System.IO.StreamWriter

        ' Read before the Try, so a failure reading this setting reaches the caller instead of the
        ' message box.
        Export_Express_Customer_TripGroup = SysConfObj.Get_SystemConfig_Value1("Export_Express_Customer_TripGroup")

        Try

            ' Customers are selected across the databases named in xdsDBName.
            Call objCustomer.Select_Customer_Export_Cooperate(dsCustomer, xdsDBName, False)
            rtn_Audit.Total = dsCustomer.Tables("Customer").Rows.Count
            rtn_Audit.Result = True

            If rtn_Audit.Total = 0 Then
                GoTo lnExit
            End If
            iProgress.Maximum = rtn_Audit.Total
            iProgress.Value = rtn_Audit.Count

            Dim FullPath As String

            Dim _File_H As String = "M_customer_" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".txt"
            FullPath = _InterfacePath & "\" & _File_H

            FileAccess = New System.IO.FileStream(FullPath, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write, System.IO.FileShare.Read)
            FileStream = New System.IO.StreamWriter(FileAccess, System.Text.Encoding.GetEncoding(874))

            objCustomer.BEGIN_TRANS()

            For Each dr As DataRow In dsCustomer.Tables("Customer").Rows

                CV.String(dr("DBName"))
                Dim CustomerNo As String = CV.String(dr("CustNo"))
                Dim CustomerName As String = CV.String(dr("CustName"))
                Dim ShopTypeCode As String = CV.String(dr("ShopTypeCode"))
                Dim StoreNo As String = CV.String(dr("Value1"))
                Dim Addr1 As String = CV.String(dr("Addr1"))
                Dim Addr2 As String = CV.String(dr("Tumbol")) & " " & CV.String(dr("AmphurDesc"))
                Dim Addr3 As String = CV.String(dr("ProvDesc"))
                Dim Addr4 As String = CV.String(dr("Postcode"))
                Dim Phone As String = CV.String(dr("Phone"))
                Dim Contact_Person As String = CV.String(dr("Contact1"))
                Dim Contact_Person2 As String = CV.String(dr("Contact2"))
                Dim TripGroup As String = CV.String(dr("GroupCode"))
                Dim SalesNo As String
                Dim ExpressTermCode As Integer
                Dim custStatus As String
                Dim TaxID As String = CV.String(dr("TaxID"))
                Dim Branch_Code As String = CV.String(dr("BranchCode"))

                ' Same fallback as Customer_Master. If nothing is found for the group, a group
                ' code at least Get_SalesNo_Length long supplies its leading characters.
                SalesNo = objCustomer.Get_SalesNo_byGroupCode(TripGroup)
                If SalesNo.Trim = "" Then
                    Dim iLength As Integer = objCustomer.Get_SalesNo_Length()
                    If TripGroup.Length >= iLength Then
                        SalesNo = TripGroup.Substring(0, iLength)
                    End If
                End If

                ' Only a Status of exactly "1" writes "A"; anything else writes "I".
                If CV.String(dr("Status")) = "1" Then
                    custStatus = "A"
                Else
                    custStatus = "I"
                End If

                ' Same 18-field customer record as Customer_Master.
                strData = CDQ(CustomerNo)
                strData &= "|" & CDQ(ShopTypeCode)
                strData &= "|" & CDQ(StoreNo)
                strData &= "|" & CDQ(CustomerName)
                strData &= "|" & CDQ(Addr1)
                strData &= "|" & CDQ(Addr2)
                strData &= "|" & CDQ(Addr3)
                strData &= "|" & CDQ(Addr4)
                strData &= "|" & CDQ(Phone)
                strData &= "|" & CDQ(Contact_Person)
                strData &= "|" & CDQ(SalesNo)
                ' When the setting is exactly "1", this field is the group code. Otherwise it is
                ' the first four characters of Addr4, or empty.
                If Export_Express_Customer_TripGroup.Equals("1") Then
                    strData &= "|" & CDQ(TripGroup)
                Else
                    If Addr4.Trim <> "" Then
                        If Addr4.Length >= 4 Then
                            strData &= "|" & CDQ(Addr4.Substring(0, 4))
                        Else
                            strData &= "|" & CDQ("")
                        End If
                    Else
                        strData &= "|" & CDQ("")
                    End If
                End If

                strData &= "|" & CDQ(ExpressTermCode.ToString("##0"))
                strData &= "|" & CDQ(Contact_Person2)
                strData &= "|" & CDQ("")
                strData &= "|" & CDQ(custStatus)
                strData &= "|" & CDQ(TaxID)
                strData &= "|" & CDQ(Branch_Code)
                FileStream.WriteLine(strData)

                ' Nothing is flagged, so Inserted and Count advance together.
                rtn_Audit.Inserted += 1
                rtn_Audit.Result = True
                rtn_Audit.Count += 1
                iProgress.Value = rtn_Audit.Count
                Application.DoEvents()

            Next

            If rtn_Audit.Result Then
                objCustomer.COMMIT_TRANS()
                rtn_Audit.Result = True
            Else
                objCustomer.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

        Catch ex As Exception
            objCustomer.ROLLBACK_TRANS()
            rtn_Audit.Result = False
            MessageBox.Show(ex.Message, "Customer_Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo lnExit
        Finally
            If objCustomer.Exist_Transaction Then
                objCustomer.ROLLBACK_TRANS()
                rtn_Audit.Result = False
            End If

            If rtn_Audit.Total > 0 Then
                FileStream?.Close()
                FileAccess?.Close()
            End If
        End Try


lnExit:
        Return rtn_Audit

    End Function

#End Region

End Class
