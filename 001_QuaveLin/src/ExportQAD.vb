' Exports pending sales and return documents, and pending money-transfer payments, into
' pipe-delimited .csv files in the folder set through InterfacePath, written in the Thai Windows
' code page 874. Each export queries its pending rows, creates a new file named from a one-letter
' prefix plus the current date and time, and writes one H1 line per document followed by its D1
' lines. Each document is marked exported inside a database transaction, which is committed after
' the last document and rolled back on any exception. InterfacePath must be assigned before either
' export runs, because both build their file path from it. The nested structures declare field
' sets for invoice and payment header and detail records.
Imports System.IO
Public Class ExportQAD

    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Starts empty, so until InterfacePath is set the file path becomes "\" plus the file name.
    ''' </summary>
    Private Shared _InterfacePath As String = ""
    Friend Shared WriteOnly Property InterfacePath() As String
        Set(ByVal value As String)
            _InterfacePath = value
        End Set
    End Property
    ''' <summary>
    ''' Returns an AffectRow where Total is the number of headers found, Count and Inserted are the
    ''' documents written, and Result reports success; the progress bar is sized to Total and
    ''' advanced once per document.
    ''' </summary>
    Friend Shared Function Sales_And_Return_Transaction(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        Dim objTransac As New Transac
        Dim ds As New DataSet
        Dim iResult As New ExportData.AffectRow
        Dim sLine As String = ""
        Dim FS As FileStream = Nothing
        Dim SW As StreamWriter = Nothing
        Try
            ' The selection lists are passed as quoted, comma-separated text; later steps treat
            ' TransacType "4" and "3" and DocStatus "C" specially, so rows of other values take
            ' the default branches.
            objTransac.Select_Transac_Header(ds, "'3','4'", "'P','C'", True)
            iResult.Total = ds.Tables("Transac_Header").Rows.Count
            iResult.Result = True
            ' With no documents the method leaves Result True and returns without creating a file
            ' or opening a transaction; the Finally block skips closing because Total is 0.
            If iResult.Total = 0 Then Exit Try
            iProgress.Maximum = iResult.Total : iProgress.Value = iResult.Count

            Dim sFileName As String, sFilePath As String
            ' FileMode.CreateNew below throws if this name already exists, so two runs within the
            ' same minute fail on the second, which lands in the Catch and rolls back.
            sFileName = "I" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".csv"
            sFilePath = _InterfacePath & "\" & sFileName

            FS = New FileStream(sFilePath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
            SW = New StreamWriter(FS, System.Text.Encoding.GetEncoding(874))
            ' The transaction is opened only after the file is created, so the file itself is
            ' outside it: a rollback undoes the export flags but leaves whatever lines were
            ' already written.
            objTransac.BEGIN_TRANS()
            ''''' Write Header File '''''
            Dim DocStatus As String = ""
            Dim DocNo As String = "", RefNo As String = "", TransacType As String = "", DocDate As String = ""
            Dim VanNo As String = "", SalesNo As String = "", CustNo As String = ""
            Dim TotalBeforeDisc As Single = 0, DiscPer As Single = 0, HeaderDiscount As Single = 0
            Dim VatTotal As Single = 0, NetTotal As Single = 0
            Dim Note As String = ""
            For Each Header As DataRow In ds.Tables("Transac_Header").Rows
                DocStatus = CV.String(Header("DocStatus"))
                DocNo = CV.String(Header("DocNo"))
                RefNo = CV.String(Header("RefNo"))
                TransacType = CV.String(Header("TransacType"))
                DocDate = CV.StringDDMMYY(CStr(Header("DocDate")), "/")
                VanNo = CV.String(Header("VanNo"))
                SalesNo = CV.String(Header("SalesNo"))
                CustNo = CV.String(Header("CustNo"))
                TotalBeforeDisc = CV.Single(Header("TotalBeforeDisc"))
                DiscPer = CV.Single(Header("DiscPer"))
                HeaderDiscount = CV.Single(Header("HeaderDiscount"))
                VatTotal = CV.Single(Header("VatTotal"))
                NetTotal = CV.Single(Header("NetTotal"))
                Note = CV.String(Header("Note"))

                Dim iDiscPer As Single = 0
                ' Header discount as a percentage of the pre-discount total, for example 50 off
                ' 1000 gives 5; a zero total leaves it 0 instead of dividing by zero.
                If TotalBeforeDisc <> 0 Then iDiscPer = HeaderDiscount / TotalBeforeDisc * 100
                iDiscPer = Math.Round(iDiscPer, 2)
                ' Cancelled documents keep the discount percentage computed above but export zero
                ' amounts and the note "Cancel", and they get no D1 lines below.
                If DocStatus.ToUpper = "C" Then
                    Note = "Cancel"
                    TotalBeforeDisc = 0
                    HeaderDiscount = 0
                    VatTotal = 0
                    NetTotal = 0
                End If

                ' Each appended "|" opens a new field, so adding or removing one shifts every
                ' later position the receiving side reads; the trailing numbers are position
                ' labels.
                sLine = "H1" '0
                sLine &= "|" & DocNo '1
                sLine &= "|" & CustNo  '3
                sLine &= "|" & CustNo '4
                sLine &= "|" & CustNo '5
                sLine &= "|" & DocDate  '6
                sLine &= "|" & DocDate '7
                sLine &= "|" & DocDate  '8
                sLine &= "|" & DocDate '9
                sLine &= "|" & DocDate '10

                sLine &= "|"  '11
                sLine &= "|" & Note  '12
                sLine &= "|Yes" '13
                sLine &= "|" '14
                sLine &= "|0110" '15
                sLine &= "|" '16
                sLine &= "|" '17
                sLine &= "|" & DocDate  '18
                sLine &= "|THB"  '18
                sLine &= "|" '20
                sLine &= "|" & DocDate  '21
                sLine &= "|Yes" '22
                sLine &= "|CASH" '23
                sLine &= "|0.00"  '24
                sLine &= "|V07" '25
                sLine &= "|THAI-ENV"  '26
                sLine &= "|00" '27
                sLine &= "|Yes" '28
                sLine &= "|No" '29
                sLine &= "|" & SalesNo '30
                sLine &= "|" '31
                sLine &= "|" '32
                sLine &= "|" '33
                sLine &= "|" '34
                sLine &= "|" '35
                sLine &= "|" '36
                sLine &= "|" '37
                sLine &= "|" '38
                sLine &= "|" '39
                sLine &= "|" '40
                sLine &= "|" '41
                sLine &= "|" '42
                sLine &= "|" '43
                sLine &= "|" '44
                ' Written with default number formatting rather than a fixed pattern, so 5 appears
                ' as "5" and 12.5 as "12.5".
                sLine &= "|" & iDiscPer '45
                sLine &= "|" '46
                sLine &= "|0.00" '47
                sLine &= "|" '48
                sLine &= "|0.00" '49
                sLine &= "|" '50
                sLine &= "|0.00" '51
                sLine &= "|" '52
                sLine &= "|" '53
                sLine &= "|" & DocNo  '54
                sLine &= "|0.00" '55
                ' TransacType "4" is written as "C" and every other type as "I".
                If TransacType = "4" Then
                    sLine &= "|C" '56
                Else
                    sLine &= "|I" '56
                End If
                ' The "###0.00" pattern gives at least one integer digit, exactly two decimals and
                ' no thousands separator, so 1234.5 becomes "1234.50" and 0 becomes "0.00".
                sLine &= "|" & TotalBeforeDisc.ToString("###0.00") '57
                sLine &= "|" & HeaderDiscount.ToString("###0.00") '58
                sLine &= "|" & VatTotal.ToString("###0.00") '59
                sLine &= "|" & NetTotal.ToString("###0.00") '60

                ' One-time customers get their name and address appended as fields 61 to 68; a
                ' type "3" document is looked up by its own DocNo and a type "4" document by its
                ' RefNo.
                If CV.Bit(Header("OneTime")) = 1 Then
                    Dim dsCust As New DataSet
                    If TransacType = "3" Then
                        objTransac.Select_CustomerOneTime(dsCust, SalesNo, DocNo)
                    ElseIf TransacType = "4" Then
                        objTransac.Select_CustomerOneTime(dsCust, SalesNo, RefNo)
                    End If

                    Dim CustName As String = "", Province As String = "", tumbol As String = "", Addr1 As String = ""
                    ' Only the first customer row is used because of the Exit For; if no row comes
                    ' back, fields 61 to 68 are not appended at all and the H1 line is eight
                    ' fields shorter.
                    For Each Customer As DataRow In dsCust.Tables("CustOneTime").Rows
                        CustName = CV.String(Customer("CustName"))
                        Province = CV.String(Customer("ProvDesc"))
                        tumbol = CV.String(Customer("Tumbol"))
                        Addr1 = CV.String(Customer("Addr1"))
                        ' The sub-district gets the Bangkok-style prefix when the province text
                        ' contains either Bangkok spelling, otherwise the provincial prefix, and
                        ' is joined to the address with the district name.
                        If tumbol <> "" Then
                            If Province.Contains("กรุงเทพ") OrElse Province.Contains("กทม") Then
                                tumbol = "แขวง" & tumbol
                            Else
                                tumbol = "ต." & tumbol
                            End If
                            Addr1 &= " " & tumbol & " " & CV.String(Customer("AmphurDesc"))
                        End If
                        sLine &= "|" & CustNo '61
                        ' Names longer than 28 characters are cut to their first 28.
                        If CustName.Length > 28 Then sLine &= "|" & CustName.Substring(0, 28) Else sLine &= "|" & CustName '62
                        ' The address is split into up to three 28-character fields and anything
                        ' past 84 characters is dropped; a 60-character address gives 28, 28 and 4
                        ' characters, and one of exactly 56 fills two fields and leaves field 65
                        ' empty.
                        If Addr1.Length > 28 Then
                            sLine &= "|" & Addr1.Substring(0, 28) '63
                            If Addr1.Length > 56 Then
                                sLine &= "|" & Addr1.Substring(28, 28) '64
                                If Addr1.Length > 84 Then
                                    sLine &= "|" & Addr1.Substring(56, 28) '65
                                Else
                                    sLine &= "|" & Addr1.Substring(56) '65
                                End If
                            Else
                                sLine &= "|" & Addr1.Substring(28) '64
                                sLine &= "|" '65
                            End If
                        Else
                            sLine &= "|" & Addr1 '63
                            sLine &= "|" '64
                            sLine &= "|" '65
                        End If
                        sLine &= "|" & Province '66
                        sLine &= "|" & CV.String(Customer("PostCode")) '67
                        sLine &= "|" & CV.String(Customer("AmphurDesc")) '68
                        Exit For
                    Next

                Else
                    ' Eight empty fields keep ordinary customers' H1 lines the same width as the
                    ' one-time customer version.
                    sLine &= "|" '61
                    sLine &= "|" '62
                    sLine &= "|" '63
                    sLine &= "|" '64
                    sLine &= "|" '65
                    sLine &= "|" '66
                    sLine &= "|" '67
                    sLine &= "|" '68
                End If

                SW.WriteLine(sLine)

                'Transac_Detail
                If DocStatus.ToUpper <> "C" Then
                    Dim dsD As New DataSet
                    Dim I As Integer = 1, QtyPerBox As Integer = 0, Qty As Integer = 0, UnitFactor As Single = 0, Price As Single = 0, Amount As Single = 0, DetailDiscount As Single = 0, NetAmount As Single = 0
                    Dim IsFree As Short = 0, PartFree As String = ""
                    Dim DiscPercent As Single = 0, PricePerUnit As Single = 0
                    objTransac.Select_Transac_Detail(dsD, DocNo, TransacType)
                    For Each Detail As DataRow In dsD.Tables("Transac_Detail").Rows
                        Qty = CV.Integer(Detail("Qty"))
                        UnitFactor = CV.Single(Detail("UnitFactor"))
                        Price = CV.Single(Detail("Price"))
                        Amount = CV.Single(Detail("Amount"))
                        DetailDiscount = CV.Single(Detail("DetailDiscount"))
                        NetAmount = CV.Single(Detail("NetAmount"))
                        IsFree = CV.Bit(Detail("IsFree"))

                        ' Integer division drops the remainder: 25 units with a factor of 12 gives
                        ' 2; a factor of 0 raises an exception that rolls the whole export back.
                        QtyPerBox = Qty \ UnitFactor
                        ' Line discount as a percentage of the line amount, for example 30 off 600
                        ' gives 5.00, and with a price of 100 the net unit price is 95; Single
                        ' division by a zero Amount yields infinity or NaN rather than an
                        ' exception.
                        DiscPercent = DetailDiscount / Amount * 100
                        DiscPercent = Math.Round(DiscPercent, 2)
                        PricePerUnit = Price - ((Price * DiscPercent) / 100)
                        ' Free items override the computed values: discount and percent are 100,
                        ' net amount and unit price 0, and the part-free flag is "Yes"; paid items
                        ' are "Yes" only when they carry a discount.
                        If IsFree = 0 Then
                            PartFree = "No"
                            If DetailDiscount > 0 Then PartFree = "Yes"
                        Else
                            PartFree = "Yes"
                            DetailDiscount = 100
                            NetAmount = 0
                            Amount = QtyPerBox * Price
                            DiscPercent = 100
                            PricePerUnit = 0
                        End If
                        ' Type "4" quantities are written negative, and a zero price forces the
                        ' discount percent and unit price to 0 whatever the division produced.
                        If TransacType = "4" Then
                            QtyPerBox = 0 - QtyPerBox
                            If Price = 0 Then
                                DiscPercent = 0
                                PricePerUnit = 0
                            End If
                        End If

                        sLine = "D1" '0
                        sLine &= "|" & I.ToString("###0") '1
                        sLine &= "|" & CV.String(Detail("ItemCode")) '2
                        sLine &= "|0110" '3
                        sLine &= "|" & QtyPerBox.ToString("###0") '4
                        sLine &= "|" & CV.String(Detail("UnitCode")) '5
                        sLine &= "|" & DocDate '6
                        If IsFree = 0 Then
                            sLine &= "|" & Price.ToString("###0.00") '7
                            sLine &= "|" & DiscPercent.ToString("###0.00") '8
                            sLine &= "|" & PricePerUnit.ToString("###0.00") '9
                        Else
                            sLine &= "|" & Price.ToString("###0.00") '7
                            sLine &= "|" & DiscPercent.ToString("###0.00") '8
                            sLine &= "|" & PricePerUnit.ToString("###0.00") '9
                        End If
                        sLine &= "|" & VanNo  '10
                        sLine &= "|-"  '11
                        sLine &= "|" '12
                        ' Account, sub-account and cost centre codes are exported only for
                        ' discounted or free lines; other lines leave fields 17 to 19 empty.
                        If DetailDiscount > 0 OrElse IsFree = 1 Then
                            sLine &= "|" '13
                            sLine &= "|" '14
                            sLine &= "|" '15
                            sLine &= "|" '16
                            sLine &= "|" & CV.String(Detail("AccountCode")) '17
                            sLine &= "|" & CV.String(Detail("SubAccountCode")) '18
                            sLine &= "|" & CV.String(Detail("CostCenterCode")) '19
                            sLine &= "|" '20
                        Else
                            sLine &= "|" '13
                            sLine &= "|" '14
                            sLine &= "|" '15
                            sLine &= "|" '16
                            sLine &= "|" '17
                            sLine &= "|" '18
                            sLine &= "|" '19
                            sLine &= "|" '20
                        End If
                        sLine &= "|" & DocDate '21
                        sLine &= "|" & DocDate '22
                        sLine &= "|" & DocDate '23
                        sLine &= "|Yes" '24
                        sLine &= "|" '25
                        ' The unit factor is read again from the row and written with two
                        ' decimals, for example 12 as "12.00".
                        sLine &= "|" & CV.Single(Detail("UnitFactor")).ToString("###0.00") '26
                        sLine &= "|" '27
                        sLine &= "|" '28
                        sLine &= "|" '29
                        sLine &= "|" '30
                        sLine &= "|" '31
                        sLine &= "|" & PartFree '32
                        sLine &= "|V07" '33
                        sLine &= "|THAI-ENV" '34
                        sLine &= "|00" '35
                        sLine &= "|Yes" '36
                        sLine &= "|No" '37
                        sLine &= "|" & NetAmount.ToString("###0.00") '38
                        sLine &= "|" & DetailDiscount.ToString("###0.00") '39
                        SW.WriteLine(sLine)
                        I += 1
                    Next
                End If

                ' The document is counted and flagged exported through the same transaction; the
                ' flag is only kept if the final commit runs.
                iResult.Inserted += 1 : iResult.Result = True
                objTransac.Export_Document(DocNo, TransacType)
                iResult.Count += 1 : iProgress.Value = iResult.Count
                ' Lets the form repaint and process input between documents, since the whole
                ' export runs on the calling thread.
                Application.DoEvents()
            Next

            ' Result is set True before the loop and never set False inside it, so reaching this
            ' point always commits.
            If iResult.Result Then
                objTransac.COMMIT_TRANS()
                iResult.Result = True
            Else
                objTransac.ROLLBACK_TRANS()
                iResult.Result = False
            End If

        Catch ex As Exception
            ' Any failure rolls back all export flags of this run, shows the message, and returns
            ' the partial counts with Result False.
            objTransac.ROLLBACK_TRANS() : iResult.Result = False
            MessageBox.Show(ex.Message, "Sales_And_Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' A transaction still reported open at this point is rolled back and the run reported
            ' as failed.
            If objTransac.Exist_Transaction Then objTransac.ROLLBACK_TRANS() : iResult.Result = False
            ' The file is only opened when Total is above 0, so closing is limited to that case;
            ' closing the writer also closes its stream, and closing the stream again has no
            ' further effect.
            If iResult.Total > 0 Then
                If SW IsNot Nothing Then SW.Close()
                If FS IsNot Nothing Then FS.Close()
            End If
        End Try

        Return iResult
    End Function

    ''' <summary>
    ''' Exports each pending money transfer as H1 payment lines with their D1 invoice lines,
    ''' flagging transfers and payment numbers as exported; unlike the sales export, the transaction
    ''' is opened before the query.
    ''' </summary>
    Friend Shared Function Payment_Transaction(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        Dim objPayment As New Payment
        Dim ds As New DataSet
        Dim dsD As New DataSet
        Dim iResultH As New ExportData.AffectRow
        Dim iResultD As New ExportData.AffectRow
        Dim FS As FileStream = Nothing
        Dim SW As StreamWriter = Nothing

        Dim sLine As String = ""
        Dim DocNo As String, TransferTotal As Double, NetTotal As Double, Different As Double, bReturn As Boolean = False
        Dim bProcessCash As Boolean = False
        objPayment.BEGIN_TRANS()
        Try
            objPayment.Select_TransferMoney(ds)
            iResultH.Total = ds.Tables("TransferMoneyHeader").Rows.Count
            iResultH.Result = True
            ' No pending transfers means no file is created, and the opened transaction is rolled
            ' back here.
            If iResultH.Total = 0 Then objPayment.ROLLBACK_TRANS() : Exit Try
            iProgress.Maximum = iResultH.Total : iProgress.Value = iResultH.Count

            Dim sFileName As String, sFilePath As String
            ' Same naming as the sales file but with prefix "P", so CreateNew fails the same way
            ' on a repeated name within one minute.
            sFileName = "P" & LANRERO.CurrentDate_YYMMDD("") & LANRERO.CurrentTime_HHmm.Replace(":", "") & ".csv"
            sFilePath = _InterfacePath & "\" & sFileName

            FS = New FileStream(sFilePath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
            SW = New StreamWriter(FS, System.Text.Encoding.GetEncoding(874))

            For Each dtH As DataRow In ds.Tables("TransferMoneyHeader").Rows
                DocNo = CV.String(dtH("DocNo"))
                ' The local names are crossed with the columns: Different is the header's NetTotal
                ' column minus its TransferTotal column, for example 1000 minus 990 gives 10.
                TransferTotal = CV.Double(dtH("NetTotal"))
                NetTotal = CV.Double(dtH("TransferTotal"))
                Different = TransferTotal - NetTotal

                dsD = New DataSet
                ' Payment headers belonging to this transfer are reloaded into a fresh DataSet for
                ' each transfer.
                objPayment.Select_Header_ByTransferMoney_Export(dsD, DocNo, True)
                Dim ChqNoD As String = ""
                Dim CheqNo As String = "", PaymentDate As String = "", CreditTerms As String = "", InvNo As String = ""
                Dim CheqDate As String = ""
                Dim chqAmt As Double = 0
                Dim TransferNo As String = "", TransferDate As String = "", isReturn As String = ""
                Dim refSalesNo As String, refCustNo As String
                Dim sPaymentAmt As Double = 0
                ' Reset per transfer so that Different is applied to just one cash payment of each
                ' transfer.
                bProcessCash = False
                For Each dtH1 As DataRow In dsD.Tables("PaymentHeader").Rows
                    refSalesNo = CV.String(dtH1("SalesNo"))
                    refCustNo = CV.String(dtH1("CustNo"))
                    PaymentDate = CV.String(dtH1("PaymentDate"))
                    CreditTerms = CV.String(dtH1("PaymentType"))
                    InvNo = CV.String(dtH1("CheqNo"))
                    CheqDate = CV.String(dtH1("CheqDate"))
                    chqAmt = CV.Double(dtH1("PaymentAmt"))
                    TransferNo = CV.String(dtH1("TransferNo"))
                    TransferDate = CV.String(dtH1("TransferDate"))
                    sPaymentAmt = chqAmt
                    ' A CheqNo of "RETURN", in any letter case, marks a return: the text moves to
                    ' the return field, the invoice field is left empty, and the difference
                    ' adjustment is skipped.
                    If InvNo.ToUpper = "RETURN" Then
                        isReturn = InvNo
                        InvNo = ""
                        bReturn = True
                    Else
                        bReturn = False
                        isReturn = ""
                        ' Only the first cash ("CA") payment of the transfer is reduced by
                        ' Different, so with a cash amount of 1000 and a difference of 10 the line
                        ' shows 990.00.
                        If CreditTerms.ToUpper = "CA" Then
                            If Not bProcessCash Then
                                sPaymentAmt = chqAmt - Different
                            End If
                        End If
                    End If

                    sLine = "H1"
                    sLine &= "|" & InvNo
                    sLine &= "|" & CV.String(dtH1("CustNo"))
                    sLine &= "|THB"
                    sLine &= "|" & sPaymentAmt.ToString("###0.00")
                    ' Cheque payments ("CQ") use the cheque date for this field; all others use
                    ' the payment date.
                    If CreditTerms.ToUpper = "CQ" Then sLine &= "|" & CV.StringDDMMYY(CheqDate, "/") Else sLine &= "|" & CV.StringDDMMYY(PaymentDate, "/")
                    sLine &= "|" & CV.StringDDMMYY(PaymentDate, "/")
                    sLine &= "|" & CV.String(dtH1("BankCode"))
                    sLine &= "|" & isReturn
                    ' Any payment type other than "CQ" is labelled Cash.
                    Select Case CreditTerms.ToUpper
                        Case "CA" : sLine &= "|Cash"
                        Case "CQ" : sLine &= "|Check"
                        Case Else
                            sLine &= "|Cash"
                    End Select
                    sLine &= "|" & CV.String(dtH1("SalesNo"))
                    sLine &= "|" & CV.String(dtH1("PaymentCode"))
                    sLine &= "|" & CV.StringDDMMYY(TransferDate, "/")
                    sLine &= "|" & TransferNo

                    ' The last field carries Different only on the first cash line of the transfer
                    ' and 0.00 everywhere else; its "#,##0.00" pattern adds thousands separators,
                    ' so 1234.5 appears as "1,234.50".
                    If Not bReturn Then
                        If CreditTerms.ToUpper = "CA" Then
                            If Not bProcessCash Then
                                sLine &= "|" & Different.ToString("#,##0.00")
                                bProcessCash = True
                            Else
                                sLine &= "|" & 0.ToString("#,##0.00")
                            End If
                        Else
                            sLine &= "|" & 0.ToString("#,##0.00")
                        End If
                    Else
                        sLine &= "|" & 0.ToString("#,##0.00")
                    End If
                    SW.WriteLine(sLine)
                    Dim dsD1 As New DataSet
                    Dim sSalesNoCheck As String = "", InvoiceAmt As Single = 0, CashAmt As Single = 0, DiscAmt As Single = 0
                    Dim docAmt As Single = 0
                    ' Detail rows are fetched per payment header using its salesperson, customer,
                    ' transfer number and dates, type and return flag.
                    objPayment.Select_Detail_ByTransferMoney_Export(dsD1, refSalesNo, refCustNo, TransferNo, TransferDate, PaymentDate, CreditTerms, bReturn, True)
                    iResultD.Total = dsD1.Tables("PaymentDetail").Rows.Count
                    For Each dtD As DataRow In dsD1.Tables("PaymentDetail").Rows
                        CheqNo = CV.String(dtD("PaymentNo"))
                        sSalesNoCheck = CV.String(dtD("InvNo"))
                        docAmt = CV.Single(dtD("InvoiceAmount"))
                        ' The invoice amount comes from Get_InvoiceAmount and falls back to the
                        ' row's InvoiceAmount when that returns 0.
                        InvoiceAmt = objPayment.Get_InvoiceAmount(sSalesNoCheck)
                        If InvoiceAmt.Equals(0) Then InvoiceAmt = docAmt
                        Select Case CreditTerms.ToUpper
                            Case "CA" : CashAmt = CV.Single(dtD("TotalCash"))
                            Case "CQ" : CashAmt = CV.Single(dtD("TotalCheq"))
                        End Select
                        DiscAmt = CV.Single(dtD("TotalDisc"))
                        ' The exported discount is the invoice amount minus the row's
                        ' InvoiceAmount, for example 1000 minus 950 gives 50.00, and it is 0.00
                        ' whenever the fallback above was used.
                        DiscAmt = InvoiceAmt - docAmt
                        sLine = "D1"
                        sLine &= "|" & sSalesNoCheck
                        sLine &= "|" & InvoiceAmt.ToString("###0.00")
                        sLine &= "|" & CashAmt.ToString("###0.00")
                        sLine &= "|" & DiscAmt.ToString("###0.00")
                        SW.WriteLine(sLine)
                        ' Each PaymentNo is passed through mFunction.CSQ and joined with commas
                        ' across all payment headers of the transfer, for the flag update after
                        ' the loop.
                        ChqNoD &= mFunction.CSQ(CheqNo) & ","
                    Next
                    Application.DoEvents()
                Next
                ' The transfer is flagged exported even when it had no payment headers.
                objPayment.Update_ExportFlag_TransferMoney(DocNo, 1)
                If ChqNoD.Trim <> "" Then
                    ' Drops the trailing comma left by the accumulation loop before the joined
                    ' list is passed on.
                    If ChqNoD.EndsWith(",") Then ChqNoD = ChqNoD.Substring(0, ChqNoD.Length - 1)
                    objPayment.Update_ExportFlag_by_string(ChqNoD, 1)
                End If
                iResultH.Inserted += 1 : iResultH.Result = True
                iResultH.Count += 1 : iProgress.Value = iResultH.Count
                Application.DoEvents()
            Next
            ' Result is set True before the loop and never set False inside it, so finishing the
            ' loop always commits.
            If iResultH.Result Then
                objPayment.COMMIT_TRANS() : iResultH.Result = True
            Else
                objPayment.ROLLBACK_TRANS() : iResultH.Result = False
            End If
        Catch ex As Exception
            ' Any failure rolls back every flag set during this run and reports Result False, but
            ' the partly written file stays on disk.
            objPayment.ROLLBACK_TRANS()
            iResultH.Result = False
            MessageBox.Show(ex.Message, "Payment_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' When there are no transfers, the transaction from BEGIN_TRANS is rolled back before
            ' the Exit Try above, so Result stays True.
            If objPayment.Exist_Transaction Then objPayment.ROLLBACK_TRANS() : iResultH.Result = False
            ' As in the sales export, the file exists only when Total is above 0, so closing is
            ' limited to that case.
            If iResultH.Total > 0 Then
                If SW IsNot Nothing Then SW.Close()
                If FS IsNot Nothing Then FS.Close()
            End If
        End Try

        Return iResultH
    End Function

#Region "Invoice File"

    ''' <summary>
    ''' Field set for one invoice header record: amounts are Single, dates are Date, and IsRecord
    ''' and RecordCode come before the data fields.
    ''' </summary>
    Public Structure Invoice_Header
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend OrderNumber As String
        Friend Sold_To As String
        Friend Bill_To As String
        Friend Ship_To As String
        Friend OrderDate As Date
        Friend RequiredDate As Date
        Friend DueDate As Date
        Friend PerformDate As Date
        Friend PricingDate As Date
        Friend PurchaseOrder As String
        Friend Remarks As String
        Friend LinePricing As String
        Friend Manual As String
        Friend Site As String
        Friend Channel As String
        Friend Project As String
        Friend LastShip As Date
        Friend Currency As String
        Friend Language As String
        Friend TaxDate As Date
        Friend FixedPrice As String
        Friend Cr_Terms As String
        Friend CreditTermsInt As Single
        Friend TaxUsage As String
        Friend TaxEnvironmt As String
        Friend TaxClass As String
        Friend Taxable As String
        Friend TaxIn As String
        Friend Salesperson1 As String
        Friend Salesperson2 As String
        Friend Salesperson3 As String
        Friend Salesperson4 As String
        Friend Commission1 As String
        Friend Commission2 As String
        Friend Commission3 As String
        Friend Commission4 As String
        Friend ShipVia As String
        Friend BillOfLading As String
        Friend CommentsHeader1 As String
        Friend CommentsHeader2 As String
        Friend CommentsHeader3 As String
        Friend CommentsHeader4 As String
        Friend SODisc As Single
        Friend TrailerCode1 As String
        Friend TrailerAmt1 As Single
        Friend TrailerCode2 As String
        Friend TrailerAmt2 As Single
        Friend TrailerCode3 As String
        Friend TrailerAmt3 As Single
        Friend Revision As Single

        Friend FOBPoint As String
        Friend InvoiceNumber As String

        Friend Prepaid As Single
        Friend SOType As String
        Friend InvoiceAmount As Single
        Friend DiscountAmount As Single
        Friend TaxAmount As Single
        Friend TotalInvoiceAmount As Single

    End Structure

    ''' <summary>
    ''' Field set for one invoice line, holding item, quantity, pricing, account codes and tax
    ''' settings, with the line and discount amounts kept last.
    ''' </summary>
    Public Structure Invoice_Detail

        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend Line As Single
        Friend ItemNumber As String
        Friend Site As String
        Friend InvoiceQty As Integer
        Friend UM As String
        Friend PricingDate As Date
        Friend ListPrice As Single
        Friend LineDiscount As Single
        Friend NetPrice As Single
        Friend Location As String
        Friend Lot_Serial As String

        Friend [Ref] As String
        Friend SalesAccount As String
        Friend SalesSubAcc As String
        Friend SalesCC As String
        Friend SalesProject As String
        Friend DiscAcct_PromotionAcct As String
        Friend DiscSubAcc_PromotionSubAcc As String
        Friend DiscCC_PromotionCC As String
        Friend DiscProject_PromotionProject As String
        Friend RequiredDate As Date
        Friend DueDate As Date
        Friend PerformDate As Date
        Friend FixedPrice As String
        Friend ItemType As String
        Friend UMConversion As Single
        Friend CommentsLine1 As String
        Friend CommentsLine2 As String
        Friend CommentsLine3 As String
        Friend CommentsLine4 As String
        Friend CommentsLine5 As String
        Friend Promotion As String
        Friend TaxUsage As String
        Friend TaxEnvironmt As String
        Friend TaxClass As String
        Friend Taxable As String
        Friend TaxIn As String
        'Line/Item Amount Breakdown
        Friend LineAmount As Single
        Friend DiscountAmount As Single

    End Structure
#End Region

#Region "Payment"
    ''' <summary>
    ''' Field set for one payment header, holding cheque, customer, currency, dates, bank and
    ''' salesperson data.
    ''' </summary>
    Public Structure Payment_Header
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend [Check] As String
        Friend BillTo As String
        Friend Currency As String
        Friend CheckControl As Single
        Friend CheckDate As Date
        Friend Effective As Date
        Friend BankCode As String
        Friend Remark As String
        Friend Type As String
        Friend Salesperson As String
        Friend TransferType As String
    End Structure

    ''' <summary>
    ''' Field set for one payment application against an invoice, with the amount to apply split
    ''' into its cash and discount parts.
    ''' </summary>
    Public Structure Payment_Detail
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend InvoiceNumber As String
        Friend AmountToApply As Single
        Friend CashAmount As Single
        Friend DiscountAmount As Single
    End Structure
#End Region
End Class
