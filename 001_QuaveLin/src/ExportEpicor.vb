' Exports sales documents, orders, promotions and money-transfer payments from the local database
' into pipe-delimited text files. Each export function queries through a Transac or Payment
' object, builds one text line per record from the rows it reads, and reports counts in an
' ExportData.AffectRow while updating a ProgressBar. The two sales exports group work by
' salesperson: each group gets one folder, one header/detail file pair and one database
' transaction, committed after every document in the group has been written and passed to its
' export call. The Shared fields hold the values of the row being formatted, so the exports must
' not run at the same time. InterfacePath and InterfacePath_Export_Promotion must be set before
' the matching export is called.
Imports System.IO

Public Class ExportEpicor


    ''' <summary>
    ''' Values for the detail line being formatted. Each one is overwritten for every detail row
    ''' before the line is joined, so any value left between calls has no meaning.
    ''' </summary>
    Private Shared OrderLine As Integer '1
    Private Shared SellingQuantity As Double '2
    Private Shared DocDspUnitPrice As Double
    ''' <summary>
    ''' Both sales exports always write the discount amount fields as 0. Only the percent fields and
    ''' the special discount amount carry row data.
    ''' </summary>
    Private Shared xDiscLV1Amount_c As Double
    Private Shared xDiscLV1Percent_c As Double
    Private Shared xDiscLV2Amount_c As Double
    Private Shared xDiscLV2Percent_c As Double
    Private Shared xDiscLV3Amount_c As Double
    Private Shared xDiscLV3Percent_c As Double
    Private Shared xDiscLV123Percent_c As Double
    Private Shared xSpecialDisAmount_c As Double


    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Root folder for the sales and payment exports, set through InterfacePath. Sales files go
    ''' into a subfolder per salesperson, and the payment file goes directly here.
    ''' </summary>
    Private Shared _InterfacePath As String = ""
    ''' <summary>
    ''' Folder used only by Promotion for its single output file.
    ''' </summary>
    Private Shared _InterfacePath_Export_Promotion As String = ""


    ''' <summary>
    ''' Values for the header line, assigned for each header row and joined in the same order as the
    ''' names from Create_Header_FieldName. The final pay-type column is a local variable, not one
    ''' of these fields.
    ''' </summary>
    Private Shared New_Cust As String = ""
    Private Shared RecordType As String = ""
    Private Shared CreateInvoice As String = ""
    Private Shared NeedByDate As String = ""
    Private Shared CounterSale As String = ""
    Private Shared xInvoiceRef As String = ""
    Private Shared xTranDocType_c As String = ""
    Private Shared xWarehouse_c As String = ""
    Private Shared OrderComment As String = ""
    Private Shared RequestDate As String = ""
    Private Shared OrderDate As String = ""
    Private Shared PONum As String = ""
    Private Shared Cust_ID As String = ""
    Private Shared SalespersonID As String = ""
    Private Shared ShipToNum As String = ""
    Private Shared Name As String = ""
    Private Shared xFullName_c As String = ""
    Private Shared TermsCode As String = ""
    Private Shared Address1 As String = ""
    Private Shared Address2 As String = ""
    Private Shared Address3 As String = ""
    Private Shared City As String = ""
    Private Shared State As String = ""
    Private Shared Zip As String = ""
    Private Shared Country As String = ""
    Private Shared ResaleID As String = ""
    Private Shared SalesRepCode As String = ""
    Private Shared TerritoryID As String = ""
    Private Shared GroupCode As String = ""
    Private Shared PhoneNum As String = ""
    Private Shared EMailAddress As String = ""
    Private Shared CreditLimit As Double = 0.0
    Private Shared THBranchID As String = ""
    Private Shared xCustomerClass_c As String = ""
    Private Shared xPhone_c As String = ""
    Private Shared xSalesType_c As String = ""
    Private Shared XFax_c As String = ""
    Private Shared AttrCodeList As String = ""
    Private Shared ListCode As String = ""

    '=========D=========
    Private Shared PartNum As String = "" '1
    ''' <summary>
    ''' PartNum, LineDesc and SalesUM come straight from the detail row. xPromotionCode_c falls back
    ''' from FreeByPromNo to FlagFree.
    ''' </summary>
    Private Shared LineDesc As String = "" '2
    Private Shared SalesUM As String = "" '5
    Private Shared xPromotionCode_c As String = ""


    ''' <summary>
    ''' Record layout for an invoice header. Its Friend members can be reached only inside this
    ''' assembly, even though the structure itself is Public.
    ''' </summary>
    Public Structure Invoice_Header
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend OrderNumber As String               'เลขที่ใบสั่งขาย 
        Friend Sold_To As String                  'คนซื้อ 
        Friend Bill_To As String                  'ส่งบิล
        Friend Ship_To As String                  'ยืนยันรับสินค้า 
        Friend OrderDate As Date                  'วันที่ใบสั่งขาย 
        Friend RequiredDate As Date               'กำหนดส่ง (จำนวนวัน) 
        Friend DueDate As Date                   'จำหารนวน (จำนวนวัน ประมาณ 1 เดือน 30 วัน)
        Friend PerformDate As Date               'วันที่แพลนจะส่ง
        Friend PricingDate As Date                'วันที่สินค้าถึง 
        Friend PurchaseOrder As String            'ลูกค้าที่สั่งซื้อ
        Friend Remarks As String                  'หมาย
        Friend LinePricing As String
        Friend Manual As String
        Friend Site As String
        Friend Channel As String                  'ช่องทาง
        Friend Project As String                 'โปรเจค
        Friend LastShip As Date                  'วันที่ส่งประจำ
        Friend Currency As String                'สกุลเงิน 
        Friend Language As String                'ภาษา
        Friend TaxDate As Date                 'วันที่จ่ายภาษี 
        Friend FixedPrice As String              'ราคาคงที่
        Friend Cr_Terms As String                'มีการจำกัดเครดติ 
        Friend CreditTermsInt As Single              'วงเงินเครดิต 
        Friend TaxUsage As String                'การใช้ภาษี
        Friend TaxEnvironmt As String            'สภาพแวดล้อมภาษี
        Friend TaxClass As String                'ประเภทภาษี
        Friend Taxable As String                 'เก็บภาษี
        Friend TaxIn As String
        Friend Salesperson1 As String            'พนักงานขาย 1
        Friend Salesperson2 As String            'พนักงานขาย 2
        Friend Salesperson3 As String            'พนักงานขาย 3
        Friend Salesperson4 As String            'พนักงานขาย 4
        Friend Commission1 As String             'คอมมิชชั่น 1
        Friend Commission2 As String             'คอมมิชชั่น 2
        Friend Commission3 As String             'คอมมิชชั่น 3
        Friend Commission4 As String             'คอมมิชชั่น 4
        Friend ShipVia As String                 'ขนส่งทาง
        Friend BillOfLading As String
        Friend CommentsHeader1 As String
        Friend CommentsHeader2 As String
        Friend CommentsHeader3 As String
        Friend CommentsHeader4 As String
        Friend SODisc As Single                 'ส่วนลด 
        Friend TrailerCode1 As String            'เทรลเลอร์ 1
        Friend TrailerAmt1 As Single                'ราคาเทรลเลอร์ 1
        Friend TrailerCode2 As String            'เทรลเลอร์ 2
        Friend TrailerAmt2 As Single                'ราคาเทรลเลอร์ 2
        Friend TrailerCode3 As String            'เทรลเลอร์ 3
        Friend TrailerAmt3 As Single                'ราคาเทรลเลอร์ 3
        Friend Revision As Single
        Friend FOBPoint As String                'จุดหมายขนส่ง
        Friend InvoiceNumber As String           'เลขที่ใบส่งสินค้า
        Friend Prepaid As Single
        Friend SOType As String
        Friend InvoiceAmount As Single              'ยอดเงินในใบส่งสินค้า
        Friend DiscountAmount As Single             'ส่วนลด 
        Friend TaxAmount As Single                  'ภาษี 
        Friend TotalInvoiceAmount As Single         'ยอดใบส่งสินค้ารวมทั้งหมด
    End Structure

    ''' <summary>
    ''' Record layout for one invoice line, with the same Friend visibility as Invoice_Header.
    ''' </summary>
    Public Structure Invoice_Detail
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend Line As Single
        Friend ItemNumber As String                 'รหัสสินค้า
        Friend Site As String                       'คลังสินค้า
        Friend InvoiceQty As Integer                'จำนวนของส่งสินค้า
        Friend UM As String                         'หน่วย(ชิ้น กล่อง โหล)
        Friend PricingDate As Date                  'วันที่ของราคา                                  
        Friend ListPrice As Single                  'ราคา
        Friend LineDiscount As Single               'ส่วนลดแถว
        Friend NetPrice As Single                   'ยอดรวม
        Friend Location As String
        Friend Lot_Serial As String                'เลขที่ล็อต
        Friend Ref As String                      'อ้างอิง
        Friend SalesAccount As String
        Friend SalesSubAcc As String
        Friend SalesCC As String
        Friend SalesProject As String              'โปรเจค
        Friend DiscAcct_PromotionAcct As String
        Friend DiscSubAcc_PromotionSubAcc As String
        Friend DiscCC_PromotionCC As String
        Friend DiscProject_PromotionProject As String
        Friend RequiredDate As Date                  'กำหนดส่ง 
        Friend DueDate As Date                       'ยอดกำหนด
        Friend PerformDate As Date                   'วันที่ส่ง 
        Friend FixedPrice As String                  'ราคาคงที่
        Friend ItemType As String                   'ประเภทสินค้า 
        Friend UMConversion As Single
        Friend CommentsLine1 As String              'โน๊ต 1
        Friend CommentsLine2 As String              'โน๊ต 2
        Friend CommentsLine3 As String              'โน๊ต 3
        Friend CommentsLine4 As String              'โน๊ต 4
        Friend CommentsLine5 As String              'โน๊ต 5
        Friend Promotion As String                  'โปรโมชั่น
        Friend TaxUsage As String                   'การใช้ภาษี
        Friend TaxEnvironmt As String               'สภาพแวดล้อมภาษี
        Friend TaxClass As String                   'ประเภทภาษี
        Friend Taxable As String
        Friend TaxIn As String
        Friend LineAmount As Single                 'ยอดรวม
        Friend DiscountAmount As Single             'ส่วนลด
    End Structure

    ''' <summary>
    ''' Payment application record that ties an invoice number to applied, cash and discount
    ''' amounts.
    ''' </summary>
    Public Structure Payment_Detail
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend InvoiceNumber As String      'เลขที่ใบส่งของ
        Friend AmountToApply As Single      'ยอดที่ชำระ
        Friend CashAmount As Single          'เงินสด 
        Friend DiscountAmount As Single      'เงินชำระส่วนลด 
    End Structure

    ''' <summary>
    ''' Payment header record describing the cheque or transfer, its dates, bank, money type and
    ''' salesperson.
    ''' </summary>
    Public Structure Payment_Header
        Friend IsRecord As Boolean
        Friend RecordCode As String
        Friend [Check] As String
        Friend BillTo As String                       'เลขที่ชำระเงิน 
        Friend Currency As String                     'สกุลเงิน 
        Friend CheckControl As Single
        Friend CheckDate As Date                      'วันที่ในใบชำะ 
        Friend Effective As Date
        Friend BankCode As String
        Friend Remark As String
        Friend Type As String                         'ประเภทเงิน 
        Friend Salesperson As String               'พนักงานขาย 
        Friend TransferType As String              'ประเภทโอน
    End Structure


    ''' <summary>
    ''' Write-only setter for the sales and payment export root. There is no getter, so callers
    ''' cannot read the path back. It must be set before Sales_Transaction, Sales_Transaction_OB or
    ''' Payment_Transaction runs.
    ''' </summary>
    Friend Shared WriteOnly Property InterfacePath() As String
        Set(ByVal value As String)
            _InterfacePath = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only setter for the folder Promotion writes to. It must be set before Promotion runs.
    ''' </summary>
    Friend Shared WriteOnly Property InterfacePath_Export_Promotion() As String
        Set(ByVal value As String)
            _InterfacePath_Export_Promotion = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the Flag3 code to the two-digit sales type written in the xSalesType_c column, ignoring
    ''' case: "ir" or "IR" gives "03", "OB" gives "02", and "VS" gives "04".
    ''' </summary>
    Private Shared Function Get_xSalesType_c(ByVal xSalesType_c As String) As String
        ' Any other code leaves this empty result in place. So does an exception, which is shown
        ' in a message box instead of being passed on.
        Get_xSalesType_c = ""
        Try

            Select Case xSalesType_c.ToString.ToUpper
                Case "IR"
                    Return "03"
                Case "OB"
                    Return "02"
                Case "VS"
                    Return "04"
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_xSalesType_c")
        End Try

    End Function

    ''' <summary>
    ''' Builds the first line of the header file: 40 pipe-separated column names. Their order must
    ''' match the field order assembled in both sales exports, because the columns are read by
    ''' position. The function has no return type, so it returns an Object holding the String.
    ''' </summary>
    Private Shared Function Create_Header_FieldName()
        Dim str As String = ""

        Try
            str = "New Cust"
            str += "|RecordType"
            str += "|CreateInvoice"
            str += "|NeedByDate"
            str += "|CounterSale"
            str += "|xInvoiceRef"
            str += "|xTranDocType_c"
            str += "|xWarehouse_c"
            str += "|OrderComment"
            str += "|RequestDate"
            str += "|OrderDate"
            str += "|PONum"
            str += "|Cust ID"
            str += "|SalespersonID"
            str += "|ShipToNum"
            str += "|Name"
            str += "|xFullName_c"
            str += "|TermsCode"
            str += "|Address1"
            str += "|Address2"
            str += "|Address3"
            str += "|City"
            str += "|State"
            str += "|Zip"
            str += "|Country"
            str += "|ResaleID"
            str += "|SalesRepCode"
            str += "|TerritoryID"
            str += "|GroupCode"
            str += "|PhoneNum"
            str += "|EMailAddress"
            str += "|CreditLimit"
            str += "|THBranchID"
            str += "|xCustomerClass_c"
            str += "|xPhone_c"
            str += "|xSalesType_c"
            str += "|XFax_c"
            str += "|AttrCodeList"
            str += "|ListCode"
            ' PMUID is the 40th column. It lines up with the converted pay-type code appended last
            ' to each header data line.
            str += "|PMUID"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_Header_FieldName")
        End Try

        Create_Header_FieldName = str

    End Function

    ''' <summary>
    ''' Builds the first line of the detail file: 18 column names in the order each detail data line
    ''' is joined. The first column is the document reference that ties a detail line to its header
    ''' line.
    ''' </summary>
    Private Shared Function Create_Detail_FieldName()
        Dim str As String = ""

        Try
            str = "xInvoiceRef"
            str += "|RecordType"
            str += "|OrderLine"
            str += "|PartNum"
            str += "|LineDesc"
            str += "|SellingQuantity"
            str += "|SalesUM"
            str += "|OrderComment"
            str += "|DocDspUnitPrice"
            str += "|xPromotionCode_c"
            str += "|xDiscLV1Amount_c"
            str += "|xDiscLV1Percent_c"
            str += "|xDiscLV2Amount_c"
            str += "|xDiscLV2Percent_c"
            str += "|xDiscLV3Amount_c"
            str += "|xDiscLV3Percent_c"
            str += "|xDiscLV123Percent_c"
            str += "|xSpecialDisAmount_c"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_Header_FieldName")
        End Try

        Create_Detail_FieldName = str

    End Function

    ''' <summary>
    ''' Exports sales documents one salesperson at a time. Select_Transac_Sales_Epicor lists the
    ''' salespeople in Header_SalesNo. For each salesperson the headers are loaded into
    ''' Transac_Header, a folder and an SOHeader/SODetail file pair are created, and a transaction
    ''' is opened. Each header row then gets one H line plus one D line per item, followed by
    ''' Export_Document. Each group commits or rolls back on its own, so one failing salesperson
    ''' does not undo the others. Returns Nothing if the first query throws.
    ''' </summary>
    Friend Shared Function Sales_Transaction(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        Dim TRn As New Transac
        Dim q_Ret As New DataSet
        Dim q_Item As New DataTable
        Dim mTotal As ExportData.AffectRow
        Dim mRow As ExportData.AffectRow
        mTotal = Nothing

        Dim cust_Rows As DataRow

        Dim fileHT As FileStream
        Dim streamHT As StreamWriter

        Dim fileDT As FileStream
        Dim streamDT As StreamWriter

        Try
            ' The salesperson list is queried once, outside the loop. A failure here ends the
            ' export before any folder or file is created. The status arguments are passed already
            ' wrapped in single quotes.
            TRn.Select_Transac_Sales_Epicor(q_Ret, "'3'", "'P'", True, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_Transaction>>Select_Transac_Sales_Epicor")
            Return Nothing
        End Try
        ' Result stays True unless a salesperson's export fails.
        mTotal.Result = True

        ' Each Header_SalesNo row is one export group. q_Ret is reused, and the query below fills
        ' its Transac_Header table for this salesperson.
        For Each tRow As DataRow In q_Ret.Tables("Header_SalesNo").Rows

            ' mRow collects this salesperson's counts and result. It is reset here and added into
            ' mTotal only if the Try block ends without an exception.
            mRow = Nothing
            Dim strHT As String
            Dim strDT As String
            Dim FileHTPath As String = ""
            Dim FileDTPath As String = ""
            Dim SalesNO As String = CV.String(tRow("SalesNo"))
            Try
                Dim tmFilePath As String = ""
                TRn.Select_Transac_Header_Epicor(q_Ret, "'3'", "'P'", True, SalesNO)
                mRow.Total = q_Ret.Tables("Transac_Header").Rows.Count
                mRow.Result = True
                ' A salesperson with no documents is skipped before any folder, file or
                ' transaction is created. The Finally block still runs, but it closes nothing
                ' because Total is 0.
                If mRow.Total = 0 Then
                    Continue For
                End If
                ' Output goes to a subfolder named after the salesperson under the interface path;
                ' the folder is created the first time it is needed.
                Dim SalesNoFolder As String = _InterfacePath & "\" & SalesNO
                If Not Directory.Exists(SalesNoFolder) Then
                    Directory.CreateDirectory(SalesNoFolder)
                End If


                ' The progress bar is rescaled for each salesperson, so it shows progress within
                ' the current group, not across the whole run.
                iProgress.Maximum = mRow.Total
                iProgress.Value = mRow.Count

                ' The file name carries the salesperson and the current time to the second. For
                ' example, salesperson S01 exported at 14:05:09 gets "S01_", then the
                ' CurrentDate_YYMMDD digits, then "140509.txt". The header and detail files share
                ' this suffix, which lets them be paired.
                tmFilePath = SalesNO + "_" + LANRERO.CurrentDate_YYMMDD("") + LANRERO.CurrentTime_HHmmss.Replace(":", "") + ".txt"

                FileHTPath = SalesNoFolder & "\" & "SOHeader_" & tmFilePath
                FileDTPath = SalesNoFolder & "\" & "SODetail_" & tmFilePath

                ' With CreateNew, the open throws if a file of that name already exists, for
                ' example after a second export for the same salesperson within one second. The
                ' exception lands in the Catch, which rolls back and reports that salesperson.
                ' FileShare.Read lets other processes read the file while it is being written.
                fileHT = New FileStream(FileHTPath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
                streamHT = New StreamWriter(fileHT, System.Text.Encoding.UTF8)
                fileDT = New FileStream(FileDTPath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
                streamDT = New StreamWriter(fileDT, System.Text.Encoding.UTF8)

                ' The transaction starts only after both files are open, so a failure to open a
                ' file happens before any transaction exists. Everything TRn does for this
                ' salesperson from here on happens inside this transaction.
                TRn.BEGIN_TRANS()
                Dim q_Cust1Time As New DataSet
                Dim PriceListNo As String
                Dim SalesNo_Export As String
                Dim xDocuRef_Export As String
                Dim xSOrderType_Export As String
                ' The column-name rows go first in each file. The row count was already checked
                ' above, so every salesperson who reaches this point gets them in both files.
                If q_Ret.Tables("Transac_Header").Rows.Count > 0 Then
                    strHT = Create_Header_FieldName()
                    streamHT.WriteLine(strHT)

                    strDT = Create_Detail_FieldName()
                    streamDT.WriteLine(strDT)
                End If

                For Each Header_Rows As DataRow In q_Ret.Tables("Transac_Header").Rows
                    xDocuRef_Export = CV.String(Header_Rows("DocNo"))
                    SalesNo_Export = CV.String(Header_Rows("SalesNo"))
                    xSOrderType_Export = CV.String(Header_Rows("TransacType"))
                    Dim xRefNo As String = CV.String(Header_Rows("RefNo"))
                    ' For a one-time customer, the customer details come from a separate lookup
                    ' keyed by salesperson and document: RefNo when it is filled, otherwise DocNo.
                    ' If that lookup returns no row, the header row supplies the customer columns,
                    ' just as it does for a regular customer.
                    If CV.Boolean(Header_Rows("OneTime")) = True Then
                        If xRefNo = "" Then
                            q_Cust1Time = New DataSet
                            '2. หาลูกค้าชั่วคราว (OneTime)
                            TRn.Select_CustomerOneTime(q_Cust1Time, SalesNo_Export, xDocuRef_Export)
                        Else
                            q_Cust1Time = New DataSet
                            TRn.Select_CustomerOneTime(q_Cust1Time, SalesNo_Export, xRefNo)
                        End If
                        If q_Cust1Time.Tables("CustOneTime").Rows.Count > 0 Then
                            cust_Rows = q_Cust1Time.Tables("CustOneTime").Rows(0) 'OneTime Customer    
                        Else
                            cust_Rows = Header_Rows
                        End If
                    Else
                        cust_Rows = Header_Rows              'อ่าน ตาราง Customer
                    End If
                    PriceListNo = CV.String(Header_Rows("PriceListNo"))

                    ' CreateInvoice and CounterSale are fixed to TRUE in this export, while
                    ' Sales_Transaction_OB writes FALSE for both.
                    New_Cust = IIf(CV.Boolean(Header_Rows("OneTime")) = True, "TRUE", "FALSE")
                    RecordType = "H"
                    CreateInvoice = "TRUE"
                    NeedByDate = CV.String(Header_Rows("ShipDate"))
                    CounterSale = "TRUE"
                    xInvoiceRef = CV.String(Header_Rows("DocNo"))
                    xTranDocType_c = CV.String(Header_Rows("Flag2"))
                    ' The warehouse comes from SVanNo for VS and IR documents and is blank for OB.
                    ' Any other type leaves xWarehouse_c unchanged, so it keeps the value of the
                    ' last header formatted.
                    If Trim(xSOrderType_Export) = "VS" Then
                        xWarehouse_c = CV.String(Header_Rows("SVanNo"))
                    ElseIf Trim(xSOrderType_Export) = "IR" Then
                        xWarehouse_c = CV.String(Header_Rows("SVanNo"))
                    ElseIf Trim(xSOrderType_Export) = "OB" Then
                        xWarehouse_c = ""
                    End If
                    OrderComment = CV.String(Header_Rows("Note"))
                    RequestDate = CV.String(Header_Rows("ShipDate"))
                    OrderDate = CV.String(Header_Rows("DocDate"))
                    ' An empty ship date falls back to the document date, so both date columns are
                    ' filled whenever DocDate is.
                    If NeedByDate = "" Then NeedByDate = OrderDate
                    If RequestDate = "" Then RequestDate = OrderDate
                    PONum = CV.String(Header_Rows("RefNo"))
                    Cust_ID = CV.String(Header_Rows("CustNo"))
                    SalespersonID = CV.String(Header_Rows("SalesNo"))
                    ShipToNum = CV.String(Header_Rows("BranchNo"))
                    ' Branch "0" is treated as no ship-to. Any branch that Found_CustomerAddress
                    ' does not confirm for this customer is blanked as well, so only confirmed
                    ' ship-to numbers are written.
                    If ShipToNum = "0" Then
                        ShipToNum = ""
                    End If
                    If TRn.Found_CustomerAddress(Cust_ID, ShipToNum) = True Then

                    Else
                        ShipToNum = ""
                    End If
                    Name = ""
                    xFullName_c = CV.String(cust_Rows("CustName"))
                    TermsCode = CV.String(Header_Rows("Term"))
                    Address1 = CV.String(cust_Rows("Addr1"))
                    Address2 = CV.String(cust_Rows("Addr2"))
                    ' The sub-district column starts with one of two prefix words: province code
                    ' "10" takes the first, and every other code takes the second. The Tumbol
                    ' value follows the prefix.
                    If CV.String(cust_Rows("ProvCode")) = "10" Then 'BKK
                        Address3 = "แขวง " & CV.String(cust_Rows("Tumbol"))
                    Else
                        Address3 = "ตำบล " & CV.String(cust_Rows("Tumbol"))
                    End If
                    City = CV.String(cust_Rows("AmphurDesc"))
                    State = CV.String(cust_Rows("ProvDesc"))
                    Zip = CV.String(cust_Rows("Postcode"))
                    Country = "Thailand"
                    ResaleID = CV.String(cust_Rows("TaxID"))
                    SalesRepCode = CV.String(cust_Rows("SalesNo"))
                    ' TerritoryID and GroupCode both take the customer's GroupCode value.
                    TerritoryID = CV.String(cust_Rows("GroupCode"))
                    GroupCode = CV.String(cust_Rows("GroupCode"))
                    PhoneNum = CV.String(cust_Rows("Phone"))
                    EMailAddress = CV.String(Header_Rows("email"))
                    CreditLimit = CV.Double(Header_Rows("Limit"))
                    THBranchID = CV.String(cust_Rows("TaxBranchID"))
                    xCustomerClass_c = CV.String(cust_Rows("shoptypecode"))
                    xPhone_c = ""
                    ' Flag3 is converted to a two-digit sales type. An unrecognized code produces
                    ' an empty column.
                    xSalesType_c = Get_xSalesType_c(CV.String(Header_Rows("Flag3")))
                    XFax_c = ""
                    AttrCodeList = "IND"
                    ListCode = CV.String(Header_Rows("PriceListNo"))
                    Dim xPayTypeCode As String = CV.String(Header_Rows("PayType"))

                    ' Payment type codes become digits: CA gives 2, CQ gives 3 and CR gives 1. The
                    ' integer is converted back into the String variable, and any other code is
                    ' written unchanged.
                    Select Case xPayTypeCode
                        Case "CA"
                            xPayTypeCode = 2
                        Case "CQ"
                            xPayTypeCode = 3
                        Case "CR"
                            xPayTypeCode = 1
                    End Select

                    ' The fields are joined in exactly the order of Create_Header_FieldName.
                    ' Values are written as they are, so text fields must not contain a pipe
                    ' character or the columns after it will not line up.
                    strHT = New_Cust
                    strHT += "|" & RecordType
                    strHT += "|" & CreateInvoice
                    strHT += "|" & NeedByDate
                    strHT += "|" & CounterSale
                    strHT += "|" & xInvoiceRef
                    strHT += "|" & xTranDocType_c
                    strHT += "|" & xWarehouse_c
                    strHT += "|" & OrderComment
                    strHT += "|" & RequestDate
                    strHT += "|" & OrderDate
                    strHT += "|" & PONum
                    strHT += "|" & Cust_ID
                    strHT += "|" & SalespersonID
                    strHT += "|" & ShipToNum
                    strHT += "|" & Name
                    strHT += "|" & xFullName_c
                    strHT += "|" & TermsCode
                    strHT += "|" & Address1
                    strHT += "|" & Address2
                    strHT += "|" & Address3
                    strHT += "|" & City
                    strHT += "|" & State
                    strHT += "|" & Zip
                    strHT += "|" & Country
                    strHT += "|" & ResaleID
                    strHT += "|" & SalesRepCode
                    strHT += "|" & TerritoryID
                    strHT += "|" & GroupCode
                    strHT += "|" & PhoneNum
                    strHT += "|" & EMailAddress
                    ' CreditLimit is written in the default Double text form; for example, 50000
                    ' becomes "50000", with no decimal places.
                    strHT += "|" & CreditLimit
                    strHT += "|" & THBranchID
                    strHT += "|" & xCustomerClass_c
                    strHT += "|" & xPhone_c
                    strHT += "|" & xSalesType_c
                    strHT += "|" & XFax_c
                    strHT += "|" & AttrCodeList
                    strHT += "|" & ListCode
                    strHT += "|" & xPayTypeCode
                    streamHT.WriteLine(strHT)

                    ' Line numbers restart at 1 for each document and count only the rows written
                    ' for it.
                    OrderLine = 0
                    ' Items are fetched per document, passing the document type and the header's
                    ' price list number.
                    TRn.Select_Transac_Detail_Epicor(q_Item, xDocuRef_Export, xSOrderType_Export, PriceListNo)
                    For Each Detail_Rows As DataRow In q_Item.Rows
                        strDT = ""
                        RecordType = "D"
                        OrderLine += 1
                        '1
                        PartNum = CV.String(Detail_Rows("ItemCode"))
                        '2
                        LineDesc = CV.String(Detail_Rows("ItemDesc"))
                        '3
                        SellingQuantity = CV.Double(Detail_Rows("SumQty")) / CV.Double(Detail_Rows("MAXUnitFactor"))
                        '4
                        SalesUM = CV.String(Detail_Rows("MAXUnitCode"))
                        '5
                        OrderComment = ""
                        '6
                        DocDspUnitPrice = CV.Double(Detail_Rows("MAXUnitPrice"))

                        ' The promotion code is FreeByPromNo when it has any non-blank text;
                        ' otherwise it is the FlagFree value.
                        xPromotionCode_c = CV.String(Detail_Rows("FreeByPromNo"))

                        xPromotionCode_c = IIf(xPromotionCode_c.Trim.Length = 0, CV.String(Detail_Rows("FlagFree")), xPromotionCode_c)


                        ' Levels 1 to 3 are sent as percentages and the combined level comes from
                        ' SumItemDiscPerAmt. The special discount is converted to an amount per
                        ' sales unit further down.
                        xDiscLV1Amount_c = 0
                        xDiscLV1Percent_c = CV.Double(Detail_Rows("DiscLevel1"))

                        xDiscLV2Amount_c = 0
                        xDiscLV2Percent_c = CV.Double(Detail_Rows("DiscLevel2"))

                        xDiscLV3Amount_c = 0
                        xDiscLV3Percent_c = CV.Double(Detail_Rows("DiscLevel3"))

                        xDiscLV123Percent_c = CV.Double(Detail_Rows("SumItemDiscPerAmt"))

                        xSpecialDisAmount_c = CV.Double(Detail_Rows("SumItemDiscBaht"))


                        Dim xMaxUnitFactor_T As Double = CV.Double(Detail_Rows("MaxUnitFactor_T"))
                        Dim xMaxUnitFactor As Double = CV.Double(Detail_Rows("MaxUnitFactor"))

                        Dim xCountUnit As Integer = CV.Integer(Detail_Rows("CountUnit"))

                        ' The unit price is MAXPrice_T scaled to the sales unit. When the two
                        ' factors match, the price is used as it is. Otherwise a positive
                        ' MaxUnitFactor multiplies it: MAXPrice_T 10 with MaxUnitFactor_T 1 and
                        ' MaxUnitFactor 12 gives 120. A MaxUnitFactor of zero or less leaves the
                        ' price unscaled.
                        If xMaxUnitFactor_T = xMaxUnitFactor Then
                            DocDspUnitPrice = CV.Double(Detail_Rows("MAXPrice_T"))
                        ElseIf xMaxUnitFactor > 0 Then
                            DocDspUnitPrice = CV.Double(Detail_Rows("MAXPrice_T")) * xMaxUnitFactor
                        Else
                            DocDspUnitPrice = CV.Double(Detail_Rows("MAXPrice_T"))
                        End If

                        ' The quantity is SumQty expressed in sales units, replacing the first
                        ' value set above: 30 pieces with MaxUnitFactor 12 gives 2.5. When
                        ' MaxUnitFactor is not positive, MaxUnitFactor_T is used as the divisor
                        ' instead.
                        If xMaxUnitFactor > 0 Then
                            SellingQuantity = CV.Double(Detail_Rows("SumQty")) / xMaxUnitFactor
                        Else
                            SellingQuantity = CV.Double(Detail_Rows("SumQty")) / xMaxUnitFactor_T
                        End If

                        ' The special discount is spread per piece and then rescaled to the sales
                        ' unit: 60 over 30 pieces with factor 12 gives 60 / 30 * 12 = 24. The
                        ' arithmetic is Double, so a SumQty of 0 gives a non-finite value, not an
                        ' exception.
                        xSpecialDisAmount_c = xSpecialDisAmount_c / CV.Double(Detail_Rows("SumQty")) * xMaxUnitFactor

                        ' The quantity text keeps at most five decimals, cut off rather than
                        ' rounded: 2.5 formats as 2.5000000000, splits at the dot and becomes
                        ' 2.50000. 1.666666666666 is rounded at the tenth decimal and then cut to
                        ' 1.66666. The split expects the current culture to use a dot as the
                        ' decimal separator.
                        Dim QuantityParts() As String = SellingQuantity.ToString("###0.0000000000").Split(".")
                        Dim xSellingQuantity As String = QuantityParts(0) & "." & Left(QuantityParts(1), 5)
                        strDT = xInvoiceRef

                        strDT += "|" & RecordType
                        strDT += "|" & OrderLine
                        strDT += "|" & PartNum
                        strDT += "|" & LineDesc
                        strDT += "|" & xSellingQuantity
                        strDT += "|" & SalesUM
                        strDT += "|" & OrderComment
                        ' The unit price always has five decimals, so 120 becomes 120.00000. The
                        ' discount values use the default Double text, with no fixed precision.
                        strDT += "|" & Format(DocDspUnitPrice, "0.00000")
                        strDT += "|" & xPromotionCode_c
                        strDT += "|" & xDiscLV1Amount_c
                        strDT += "|" & xDiscLV1Percent_c
                        strDT += "|" & xDiscLV2Amount_c
                        strDT += "|" & xDiscLV2Percent_c
                        strDT += "|" & xDiscLV3Amount_c
                        strDT += "|" & xDiscLV3Percent_c
                        strDT += "|" & xDiscLV123Percent_c
                        strDT += "|" & xSpecialDisAmount_c

                        streamDT.WriteLine(strDT)
                    Next

                    ' The document is counted as written only after all of its detail lines are
                    ' out.
                    mRow.Inserted += 1
                    mRow.Result = True
                    ' Export_Document runs on the same Transac object while the transaction is
                    ' open, so whatever it records for this document commits or rolls back with
                    ' the rest of the salesperson's group.
                    TRn.Export_Document(xDocuRef_Export, xSOrderType_Export)

                    mRow.Count += 1
                    ' DoEvents lets the form repaint the progress bar and handle input while the
                    ' loop runs on the UI thread.
                    iProgress.Value = mRow.Count
                    Application.DoEvents()

                Next
                ' Commits or rolls back this salesperson's group as one unit.
                If mRow.Result = True Then
                    TRn.COMMIT_TRANS()
                    mRow.Result = True
                Else
                    TRn.ROLLBACK_TRANS()
                    mRow.Result = False
                End If
            Catch ex As Exception
                ' An exception rolls back this salesperson, shows the message and moves on to the
                ' next salesperson. Continue For also skips the totals below, so a failed group's
                ' counts are not added to the returned totals. Lines already written to its files
                ' stay on disk.
                TRn.ROLLBACK_TRANS()
                mRow.Result = False
                MessageBox.Show(ex.Message, "Sales_And_Return_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Continue For
            Finally
                ' A transaction still open here was neither committed nor rolled back above, so it
                ' is rolled back now and the group is marked as failed.
                If TRn.Exist_Transaction = True Then
                    TRn.ROLLBACK_TRANS()
                    mRow.Result = False
                End If
                ' Both an exception and a leftover transaction that had to be rolled back count as
                ' a failed group at this point.
                If mRow.Result = False Then mTotal.Result = False
                ' The files are closed only when this group had documents, which is the only case
                ' in which they were opened. Closing the writers flushes their buffered text to
                ' disk.
                If mRow.Total > 0 Then
                    If streamHT IsNot Nothing Then streamHT.Close()
                    If fileHT IsNot Nothing Then fileHT.Close()
                    If streamDT IsNot Nothing Then streamDT.Close()
                    If fileDT IsNot Nothing Then fileDT.Close()

                End If
            End Try
            ' Only groups that finished without an exception reach this point, including empty
            ' groups.
            mTotal.Total += mRow.Total
            mTotal.Inserted += mRow.Inserted
            mTotal.Count += mRow.Count
        Next
        Return mTotal

    End Function

    ''' <summary>
    ''' Runs the same per-salesperson export as Sales_Transaction, but over the OrderHeader table.
    ''' Headers come from Select_OrdderHeader_OB_Epicor and items from Select_OrderDetail_OB_Epicor.
    ''' Orders are written with CreateInvoice and CounterSale set to FALSE and no warehouse, and
    ''' Export_Document_OB is called for each order. Here mRow holds the grand totals and mTotal the
    ''' per-salesperson counts, the reverse of Sales_Transaction.
    ''' </summary>
    Friend Shared Function Sales_Transaction_OB(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        Dim TRn As New Transac
        Dim q_Ret As New DataSet
        Dim q_Item As New DataTable
        Dim mRow As ExportData.AffectRow

        Dim cust_Rows As DataRow

        Dim fileHT As FileStream
        Dim streamHT As StreamWriter

        Dim fileDT As FileStream
        Dim streamDT As StreamWriter

        Try
            TRn.Select_Transac_Sales_Epicor(q_Ret, "'3'", "'P'", True, "OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_Transaction>>Select_Transac_Sales_Epicor")
            Return Nothing
        End Try
        mRow = Nothing
        mRow.Result = True
        For Each tRow As DataRow In q_Ret.Tables("Header_SalesNo").Rows
            ' A fresh counter is created on every pass, so one group's counts never mix into the
            ' next before they are added to mRow.
            Dim mTotal As New ExportData.AffectRow
            Dim strHT As String
            Dim strDT As String
            Dim FileTextHT As String = ""
            Dim FileHTPath As String = ""
            Dim FileDTPath As String = ""
            Dim SalesNO As String = CV.String(tRow("SalesNo"))
            Try
                Dim tmFilePath As String = ""

                TRn.Select_OrdderHeader_OB_Epicor(q_Ret, "'P'", True, SalesNO)
                mTotal.Total = q_Ret.Tables("OrderHeader").Rows.Count
                mTotal.Result = True
                ' An empty group is skipped before any folder, file or transaction is created.
                If mTotal.Total = 0 Then
                    Continue For
                End If
                Dim SalesNoFolder As String = _InterfacePath & "\" & SalesNO
                If Not Directory.Exists(SalesNoFolder) Then
                    Directory.CreateDirectory(SalesNoFolder)
                End If

                iProgress.Maximum = mTotal.Total
                iProgress.Value = mTotal.Count

                ' The file naming and the CreateNew rule are the same as in Sales_Transaction, in
                ' the same folder. If both sales exports run for one salesperson within the same
                ' second, the second export fails on the file name.
                tmFilePath = SalesNO + "_" + LANRERO.CurrentDate_YYMMDD("") + LANRERO.CurrentTime_HHmmss.Replace(":", "") + ".txt"

                FileHTPath = SalesNoFolder & "\" & "SOHeader_" & tmFilePath
                FileDTPath = SalesNoFolder & "\" & "SODetail_" & tmFilePath

                fileHT = New FileStream(FileHTPath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
                streamHT = New StreamWriter(fileHT, System.Text.Encoding.UTF8)
                fileDT = New FileStream(FileDTPath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
                streamDT = New StreamWriter(fileDT, System.Text.Encoding.UTF8)

                TRn.BEGIN_TRANS()
                Dim q_Cust1Time As New DataSet

                If q_Ret.Tables("OrderHeader").Rows.Count > 0 Then
                    strHT = Create_Header_FieldName()
                    streamHT.WriteLine(strHT)

                    strDT = Create_Detail_FieldName()
                    streamDT.WriteLine(strDT)
                End If

                For Each Header_Rows As DataRow In q_Ret.Tables("OrderHeader").Rows
                    Dim xOrderNo_Export As String = CV.String(Header_Rows("OrderNo"))
                    Dim xSalesNo_Export As String = CV.String(Header_Rows("SalesNo"))
                    ' The one-time customer lookup uses only the order number. If it finds no
                    ' match, the order row supplies the customer columns.
                    If CV.Boolean(Header_Rows("OneTime")) = True Then
                        '2. หาลูกค้าชั่วคราว (OneTime)
                        q_Cust1Time = New DataSet
                        TRn.Select_CustomerOneTime(q_Cust1Time, xSalesNo_Export, xOrderNo_Export)
                        If q_Cust1Time.Tables("CustOneTime").Rows.Count > 0 Then
                            cust_Rows = q_Cust1Time.Tables("CustOneTime").Rows(0) 'OneTime Customer    
                        Else
                            cust_Rows = Header_Rows
                        End If
                    Else
                        cust_Rows = Header_Rows              'อ่าน ตาราง Customer  
                    End If
                    Dim xPriceListNo As String = CV.String(Header_Rows("PriceListNo"))

                    New_Cust = IIf(CV.Boolean(Header_Rows("OneTime")) = True, "TRUE", "FALSE")
                    RecordType = "H"
                    ' Orders are sent without invoice creation or counter sale, with the order
                    ' number as the reference and an empty warehouse.
                    CreateInvoice = "FALSE"
                    NeedByDate = CV.String(Header_Rows("ShipDate"))
                    CounterSale = "FALSE"
                    xInvoiceRef = xOrderNo_Export
                    xTranDocType_c = CV.String(Header_Rows("Flag2"))
                    xWarehouse_c = ""
                    OrderComment = CV.String(Header_Rows("Note"))
                    RequestDate = CV.String(Header_Rows("ShipDate"))
                    OrderDate = CV.String(Header_Rows("OrderDate"))
                    If NeedByDate = "" Then NeedByDate = OrderDate
                    If RequestDate = "" Then RequestDate = OrderDate
                    ' PONum comes from PONo and OrderDate from the order's own date column;
                    ' Sales_Transaction uses RefNo and DocDate instead.
                    PONum = CV.String(Header_Rows("PONo"))
                    Cust_ID = CV.String(Header_Rows("CustNo"))
                    SalespersonID = CV.String(Header_Rows("SalesNo"))
                    ShipToNum = CV.String(Header_Rows("BranchNo"))
                    If ShipToNum = "0" Then
                        ShipToNum = ""
                    End If
                    If TRn.Found_CustomerAddress(Cust_ID, ShipToNum) = True Then

                    Else
                        ShipToNum = ""
                    End If
                    Name = ""
                    xFullName_c = CV.String(cust_Rows("CustName"))
                    TermsCode = CV.String(Header_Rows("Term"))
                    Address1 = CV.String(cust_Rows("Addr1"))
                    Address2 = CV.String(cust_Rows("Addr2"))
                    If CV.String(cust_Rows("ProvCode")) = "10" Then 'BKK
                        Address3 = "แขวง " & CV.String(cust_Rows("Tumbol"))
                    Else
                        Address3 = "ตำบล " & CV.String(cust_Rows("Tumbol"))
                    End If
                    City = CV.String(cust_Rows("AmphurDesc"))
                    State = CV.String(cust_Rows("ProvDesc"))
                    Zip = CV.String(cust_Rows("Postcode"))
                    Country = "Thailand"
                    ResaleID = CV.String(cust_Rows("TaxID"))
                    SalesRepCode = CV.String(cust_Rows("SalesNo"))
                    TerritoryID = CV.String(cust_Rows("GroupCode"))
                    GroupCode = CV.String(cust_Rows("GroupCode"))
                    PhoneNum = CV.String(cust_Rows("Phone"))
                    EMailAddress = CV.String(Header_Rows("email"))
                    CreditLimit = CV.Double(Header_Rows("Limit"))
                    THBranchID = CV.String(cust_Rows("TaxBranchID"))
                    xCustomerClass_c = CV.String(cust_Rows("shoptypecode"))
                    xPhone_c = ""
                    xSalesType_c = Get_xSalesType_c(CV.String(Header_Rows("Flag3")))
                    XFax_c = ""
                    AttrCodeList = "IND"
                    ListCode = CV.String(Header_Rows("PriceListNo"))
                    Dim xPayTypeCode As String = CV.String(Header_Rows("PayType"))

                    Select Case xPayTypeCode
                        Case "CA"
                            xPayTypeCode = 2
                        Case "CQ"
                            xPayTypeCode = 3
                        Case "CR"
                            xPayTypeCode = 1
                    End Select

                    strHT = New_Cust
                    strHT += "|" & RecordType
                    strHT += "|" & CreateInvoice
                    strHT += "|" & NeedByDate
                    strHT += "|" & CounterSale
                    strHT += "|" & xInvoiceRef
                    strHT += "|" & xTranDocType_c
                    strHT += "|" & xWarehouse_c
                    strHT += "|" & OrderComment
                    strHT += "|" & RequestDate
                    strHT += "|" & OrderDate
                    strHT += "|" & PONum
                    strHT += "|" & Cust_ID
                    strHT += "|" & SalespersonID
                    strHT += "|" & ShipToNum
                    strHT += "|" & Name
                    strHT += "|" & xFullName_c
                    strHT += "|" & TermsCode
                    strHT += "|" & Address1
                    strHT += "|" & Address2
                    strHT += "|" & Address3
                    strHT += "|" & City
                    strHT += "|" & State
                    strHT += "|" & Zip
                    strHT += "|" & Country
                    strHT += "|" & ResaleID
                    strHT += "|" & SalesRepCode
                    strHT += "|" & TerritoryID
                    strHT += "|" & GroupCode
                    strHT += "|" & PhoneNum
                    strHT += "|" & EMailAddress
                    strHT += "|" & CreditLimit
                    strHT += "|" & THBranchID
                    strHT += "|" & xCustomerClass_c
                    strHT += "|" & xPhone_c
                    strHT += "|" & xSalesType_c
                    strHT += "|" & XFax_c
                    strHT += "|" & AttrCodeList
                    strHT += "|" & ListCode
                    strHT += "|" & xPayTypeCode
                    streamHT.WriteLine(strHT)

                    OrderLine = 0
                    ' Items are fetched per order and price list. The quantity, price and discount
                    ' conversions that follow match Sales_Transaction line for line.
                    TRn.Select_OrderDetail_OB_Epicor(q_Item, xOrderNo_Export, xPriceListNo)
                    For Each Detail_Rows As DataRow In q_Item.Rows
                        strDT = ""
                        RecordType = "D"
                        OrderLine += 1
                        '1
                        PartNum = CV.String(Detail_Rows("ItemCode"))
                        '2
                        LineDesc = CV.String(Detail_Rows("ItemDesc"))
                        '3
                        SellingQuantity = CV.Double(Detail_Rows("SumQty")) / CV.Double(Detail_Rows("MAXUnitFactor"))

                        '4
                        SalesUM = CV.String(Detail_Rows("MAXUnitCode"))
                        '5
                        OrderComment = ""
                        '6
                        DocDspUnitPrice = CV.Double(Detail_Rows("MAXUnitPrice"))

                        xPromotionCode_c = CV.String(Detail_Rows("FreeByPromNo"))
                        xPromotionCode_c = IIf(xPromotionCode_c.Trim.Length = 0, CV.String(Detail_Rows("FlagFree")), xPromotionCode_c)


                        xDiscLV1Amount_c = 0
                        xDiscLV1Percent_c = CV.Double(Detail_Rows("DiscLevel1"))

                        xDiscLV2Amount_c = 0
                        xDiscLV2Percent_c = CV.Double(Detail_Rows("DiscLevel2"))

                        xDiscLV3Amount_c = 0
                        xDiscLV3Percent_c = CV.Double(Detail_Rows("DiscLevel3"))

                        xDiscLV123Percent_c = CV.Double(Detail_Rows("SumItemDiscPerAmt"))

                        xSpecialDisAmount_c = CV.Double(Detail_Rows("SumItemDiscBaht"))


                        Dim xMaxUnitFactor_T As Double = CV.Double(Detail_Rows("MaxUnitFactor_T"))
                        Dim xMaxUnitFactor As Double = CV.Double(Detail_Rows("MaxUnitFactor"))

                        Dim xCountUnit As Integer = CV.Integer(Detail_Rows("CountUnit"))

                        If xMaxUnitFactor_T = xMaxUnitFactor Then
                            DocDspUnitPrice = CV.Double(Detail_Rows("MAXPrice_T"))
                        ElseIf xMaxUnitFactor > 0 Then
                            DocDspUnitPrice = CV.Double(Detail_Rows("MAXPrice_T")) * xMaxUnitFactor
                        Else
                            DocDspUnitPrice = CV.Double(Detail_Rows("MAXPrice_T"))
                        End If

                        If xMaxUnitFactor > 0 Then
                            SellingQuantity = CV.Double(Detail_Rows("SumQty")) / xMaxUnitFactor
                        Else
                            SellingQuantity = CV.Double(Detail_Rows("SumQty")) / xMaxUnitFactor_T
                        End If

                        xSpecialDisAmount_c = xSpecialDisAmount_c / CV.Double(Detail_Rows("SumQty")) * xMaxUnitFactor

                        Dim QuantityParts() As String = SellingQuantity.ToString("###0.0000000000").Split(".")
                        Dim xSellingQuantity As String = QuantityParts(0) & "." & Left(QuantityParts(1), 5)
                        strDT = xInvoiceRef

                        strDT += "|" & RecordType
                        strDT += "|" & OrderLine
                        strDT += "|" & PartNum
                        strDT += "|" & LineDesc
                        strDT += "|" & xSellingQuantity
                        strDT += "|" & SalesUM
                        strDT += "|" & OrderComment
                        strDT += "|" & Format(DocDspUnitPrice, "0.00000")
                        strDT += "|" & xPromotionCode_c
                        strDT += "|" & xDiscLV1Amount_c
                        strDT += "|" & xDiscLV1Percent_c
                        strDT += "|" & xDiscLV2Amount_c
                        strDT += "|" & xDiscLV2Percent_c
                        strDT += "|" & xDiscLV3Amount_c
                        strDT += "|" & xDiscLV3Percent_c
                        strDT += "|" & xDiscLV123Percent_c
                        strDT += "|" & xSpecialDisAmount_c

                        streamDT.WriteLine(strDT)
                    Next

                    mTotal.Inserted += 1
                    mTotal.Result = True
                    ' Export_Document_OB is called with the order number while this salesperson's
                    ' transaction is open, so its effect commits or rolls back with the group.
                    TRn.Export_Document_OB(xOrderNo_Export, FileTextHT)

                    mTotal.Count += 1
                    iProgress.Value = mTotal.Count
                    Application.DoEvents()
                Next
                If mTotal.Result = True Then
                    TRn.COMMIT_TRANS()
                    mTotal.Result = True
                Else
                    TRn.ROLLBACK_TRANS()
                    mTotal.Result = False
                End If
            Catch ex As Exception
                TRn.ROLLBACK_TRANS()
                mTotal.Result = False
                MessageBox.Show(ex.Message, "Sales_Transaction_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' As in Sales_Transaction, an exception rolls back the group and skips adding its
                ' totals.
                Continue For
            Finally
                If TRn.Exist_Transaction = True Then
                    TRn.ROLLBACK_TRANS()
                    mTotal.Result = False
                End If
                ' Here mRow is the overall result, so any failed group makes the returned Result
                ' False.
                If mTotal.Result = False Then mRow.Result = False
                If mTotal.Total > 0 Then
                    If streamHT IsNot Nothing Then streamHT.Close()
                    If fileHT IsNot Nothing Then fileHT.Close()
                    If streamDT IsNot Nothing Then streamDT.Close()
                    If fileDT IsNot Nothing Then fileDT.Close()

                End If
            End Try
            mRow.Total += mTotal.Total
            mRow.Inserted += mTotal.Inserted
            mRow.Count += mTotal.Count
        Next
        Return mRow
    End Function

    ''' <summary>
    ''' Writes every row of the Promotion table to one file as PromNo|PromDesc lines, with no
    ''' column-name line and no database transaction. When no exception occurs, Total, Inserted and
    ''' Count all equal the number of rows written. Any exception sets Result to False.
    ''' </summary>
    Friend Shared Function Promotion(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        Dim TRn As New Transac
        Dim q_Ret As New DataSet
        Dim mTotal As ExportData.AffectRow

        mTotal = Nothing
        Dim tPromoText As String = ""
        Dim FilePath As String = ""
        Dim file As FileStream
        Dim stream As StreamWriter
        Try
            Dim tmFilePath As String = ""

            TRn.Select_Promotion_Epicor(q_Ret)
            mTotal.Total = q_Ret.Tables("Promotion").Rows.Count

            mTotal.Result = True

            ' With no promotions, Exit Try skips file creation. The Finally block still runs, but
            ' with Total 0 it closes nothing, and Result stays True.
            If mTotal.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = mTotal.Total
            iProgress.Value = mTotal.Count
            ' File names go down to the minute only, so a second run in the same minute finds the
            ' file already there. CreateNew then throws, and the run reports failure.
            tmFilePath = LANRERO.CurrentDate_YYMMDD("") + LANRERO.CurrentTime_HHmm.Replace(":", "") + ".txt"
            FilePath = _InterfacePath_Export_Promotion & "\" & "Promotion_" & tmFilePath
            file = New FileStream(FilePath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
            stream = New StreamWriter(file, System.Text.Encoding.UTF8)
            For Each mRow As DataRow In q_Ret.Tables("Promotion").Rows
                tPromoText = CV.String(mRow("PromNo"))
                tPromoText += "|" & CV.String(mRow("PromDesc"))
                stream.WriteLine(tPromoText)


                mTotal.Inserted += 1
                mTotal.Result = True
                mTotal.Count += 1
                iProgress.Value = mTotal.Count
                Application.DoEvents()

            Next

            If mTotal.Result = True Then
                mTotal.Result = True
            Else
                mTotal.Result = False
            End If

        Catch ex As Exception
            mTotal.Result = False
            MessageBox.Show(ex.Message, "Sales_Transaction_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The file is closed only when rows existed, because that is the only path that opens
            ' it.
            If mTotal.Total > 0 Then
                If stream IsNot Nothing Then stream.Close()
                If file IsNot Nothing Then file.Close()
            End If
        End Try
        Return mTotal
    End Function

    ''' <summary>
    ''' Exports money-transfer documents and their payments into one pipe-delimited file. For each
    ''' TransferMoneyHeader row it writes one H1 line per payment row, each followed by one D1 line
    ''' per invoice that payment covers. It then calls the export-flag updates for the transfer and
    ''' its payment numbers. Everything runs in one transaction opened before the Try, so any
    ''' exception rolls back those updates for every transfer in the run.
    ''' </summary>
    Friend Shared Function Payment_Transaction(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        Dim TRn As New Payment
        Dim q_Ret As New DataSet
        Dim q_Paylist As New DataSet
        Dim mtotal As ExportData.AffectRow
        Dim mRow As ExportData.AffectRow
        mtotal = Nothing
        mRow = Nothing

        Dim Header_Rows As DataRow

        Dim xDocuRef_Export As String
        Dim Total_InvAmount As Double
        Dim TransferNo_Export As Double
        Dim TotalAmt As Double

        Dim FilePath As String = ""
        Dim xline_Count As Boolean
        Dim strLine As String

        Dim file As FileStream
        Dim stream As StreamWriter

        ' The transaction is opened before any query, so all flag updates in the run are committed
        ' together or not at all.
        Call TRn.BEGIN_TRANS()
        Try
            Dim tmFilePath As String = ""
            Dim xMoneyAMT As Single
            Dim xReturnFlag As Boolean = False
            Dim xSalesNo_Export As String = ""
            Dim xCustNo As String = ""

            TRn.Select_TransferMoney(q_Ret)
            ' Only mRow is returned, and its Total is the number of transfer headers.
            mRow.Total = q_Ret.Tables("TransferMoneyHeader").Rows.Count
            mRow.Result = True

            ' With no transfers, Exit Try jumps to Finally. If Exist_Transaction still reports the
            ' transaction opened above, it is rolled back there and Result becomes False.
            If mRow.Total = 0 Then
                Exit Try
            End If

            iProgress.Maximum = mRow.Total
            iProgress.Value = mRow.Count

            ' The name is "P" plus the date and time to the minute, with a .csv extension, and the
            ' file is written directly in the interface root. A second run in the same minute
            ' fails on CreateNew.
            tmFilePath = "P" & LANRERO.CurrentDate_YYMMDD("") + LANRERO.CurrentTime_HHmm.Replace(":", "") + ".csv"
            FilePath = _InterfacePath & "\" & tmFilePath
            file = New FileStream(FilePath, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
            ' Code page 874 is the Windows Thai encoding; the sales exports use UTF-8 instead.
            stream = New StreamWriter(file, System.Text.Encoding.GetEncoding(874))

            For Each Header_Rows In q_Ret.Tables("TransferMoneyHeader").Rows
                xDocuRef_Export = CV.String(Header_Rows("DocNo"))
                Total_InvAmount = CV.Double(Header_Rows("NetTotal"))
                TransferNo_Export = CV.Double(Header_Rows("TransferTotal"))
                ' TotalAmt is the part of the net total that the transfer does not cover: NetTotal
                ' 1000 with TransferTotal 800 leaves 200. It is deducted from the first cash
                ' payment and reported in that payment's last column.
                TotalAmt = Total_InvAmount - TransferNo_Export

                q_Paylist = New DataSet
                ' These are the payments belonging to this transfer document; Detail_Rows below
                ' iterates these payment header rows.
                TRn.Select_Header_ByTransferMoney_Export(q_Paylist, xDocuRef_Export, True)

                Dim xTakePaymentNo As String = ""
                Dim PaymentNo As String = ""
                Dim PaymentDate As String = ""
                Dim xCheqDate As String = ""
                Dim xPaymentType As String = ""
                Dim xCheqNo As String = ""
                Dim xPaymentAmt As Double = 0
                Dim xTransferNo As String = ""
                Dim xTransferDate As String = ""
                Dim xCashAmt As Double = 0
                Dim xTotalReturn As String = ""
                ' xline_Count records whether the first cash payment of this transfer has already
                ' absorbed TotalAmt, so the deduction happens at most once per transfer.
                xline_Count = False
                For Each Detail_Rows As DataRow In q_Paylist.Tables("PaymentHeader").Rows
                    xSalesNo_Export = CV.String(Detail_Rows("SalesNo"))
                    xCustNo = CV.String(Detail_Rows("CustNo"))
                    PaymentDate = CV.String(Detail_Rows("PaymentDate"))
                    xPaymentType = CV.String(Detail_Rows("PaymentType"))
                    xCheqNo = CV.String(Detail_Rows("CheqNo"))
                    xCheqDate = CV.String(Detail_Rows("CheqDate"))
                    xPaymentAmt = CV.Double(Detail_Rows("PaymentAmt"))
                    xTransferNo = CV.String(Detail_Rows("TransferNo"))
                    xTransferDate = CV.String(Detail_Rows("TransferDate"))
                    xCashAmt = xPaymentAmt
                    ' A cheque number of RETURN, in any letter case, marks a return. The word
                    ' moves to the return column, the cheque number is blanked, and the full
                    ' payment amount is written as cash with 0 in the last column.
                    If xCheqNo.ToUpper = "RETURN" Then
                        xTotalReturn = xCheqNo
                        xCheqNo = ""
                        xReturnFlag = True
                    Else
                        xReturnFlag = False
                        xTotalReturn = ""

                        ' Only the first non-return cash payment is reduced: a payment of 1200
                        ' with TotalAmt 200 is written as 1000.00. Later cash payments and all
                        ' cheque payments keep their full amount.
                        If xPaymentType.ToUpper = "CA" Then
                            If xline_Count = False Then
                                xCashAmt = xPaymentAmt - TotalAmt
                            End If
                        End If

                    End If

                    ' H1 column order: cheque number, customer, currency THB, amount, cheque or
                    ' payment date, payment date, bank code, return marker, Cash or Check,
                    ' salesperson, payment code, transfer date, transfer number, and last the
                    ' TotalAmt share.
                    strLine = "H1"
                    strLine += "|" & xCheqNo
                    strLine += "|" & (CV.String(Detail_Rows("CustNo")) & "")
                    strLine += "|" & "THB"
                    ' This amount uses ###0.00, meaning two decimals and no thousands separators,
                    ' so 1000 becomes 1000.00.
                    strLine += "|" & xCashAmt.ToString("###0.00")
                    ' Cheque payments put the cheque date in the first date column, and every
                    ' other type puts the payment date there. The payment date is also repeated in
                    ' the next column.
                    If xPaymentType.ToUpper = "CQ" Then
                        strLine += "|" & CV.StringDDMMYY(xCheqDate, "/")
                    Else
                        strLine += "|" & CV.StringDDMMYY(PaymentDate, "/")
                    End If
                    strLine += "|" & CV.StringDDMMYY(PaymentDate, "/")
                    strLine += "|" & CV.String(Detail_Rows("BankCode")) & ""

                    strLine += "|" & xTotalReturn
                    ' Only CQ is labelled Check; CA and every other payment type are labelled
                    ' Cash.
                    Select Case xPaymentType.ToUpper
                        Case "CA"
                            strLine += "|" & "Cash"
                        Case "CQ"
                            strLine += "|" & "Check"
                        Case Else
                            strLine += "|" & "Cash"
                    End Select
                    strLine += "|" & CV.String(Detail_Rows("SalesNo")) & ""
                    strLine += "|" & CV.String(Detail_Rows("PaymentCode")) & ""
                    strLine += "|" & CV.StringDDMMYY(xTransferDate, "/")
                    strLine += "|" & xTransferNo
                    ' In the last column, the first non-return cash payment of the transfer
                    ' carries TotalAmt with thousands separators, so 1234.5 becomes 1,234.50.
                    ' Every other line carries 0.00.
                    If xReturnFlag = False Then
                        If xPaymentType.ToUpper = "CA" Then
                            If xline_Count = False Then
                                strLine += "|" & TotalAmt.ToString("#,##0.00")
                                xline_Count = True
                            Else
                                strLine += "|" & 0.ToString("#,##0.00")
                            End If
                        Else
                            strLine += "|" & 0.ToString("#,##0.00")
                        End If
                    Else
                        strLine += "|" & 0.ToString("#,##0.00")
                    End If
                    stream.WriteLine(strLine)

                    Dim q_Detail As New DataSet
                    Dim xInvNo As String = ""
                    xMoneyAMT = 0
                    Dim TotalDisc As Single = 0.0
                    Dim TotalCash As Single = 0.0

                    Dim xCountPayType As Int16 = 0

                    ' Detail lines for this payment row are the invoices matching its salesperson,
                    ' customer, transfer number, dates, payment type and return flag.
                    TRn.Select_Detail_ByTransferMoney_Export(q_Detail, xSalesNo_Export, xCustNo, xTransferNo, xTransferDate, PaymentDate, xPaymentType, xReturnFlag, True)
                    mtotal.Total = q_Detail.Tables("PaymentDetail").Rows.Count
                    For Each Detail_pay_Rows As DataRow In q_Detail.Tables("PaymentDetail").Rows
                        PaymentNo = CV.String(Detail_pay_Rows("PaymentNo"))
                        xInvNo = CV.String(Detail_pay_Rows("InvNo"))
                        xMoneyAMT = CV.Single(Detail_pay_Rows("InvoiceAmount"))
                        ' TotalCash comes from the TotalCash column for cash and from TotalCheq
                        ' for cheques. For any other type it stays 0, because it is reset for each
                        ' payment row and the type does not change inside this loop.
                        Select Case xPaymentType.ToUpper
                            Case "CA"
                                TotalCash = CV.Single(Detail_pay_Rows("TotalCash"))

                            Case "CQ"
                                TotalCash = CV.Single(Detail_pay_Rows("TotalCheq"))

                        End Select
                        TotalDisc = CV.Single(Detail_pay_Rows("TotalDisc"))

                        ' The number of payment types behind this payment number decides where the
                        ' discount goes. With one type, the discount is added to the invoice
                        ' amount: 500 plus 20 gives 520.00|cash|20.00. With several types, only
                        ' the cash line adds it and the other lines write a discount of 0, so the
                        ' discount is counted once. With zero types, the discount is written but
                        ' not added.
                        xCountPayType = TRn.Get_CountPaymentType_Export(PaymentNo)

                        If xCountPayType = 1 Then
                            xMoneyAMT += TotalDisc
                        ElseIf xCountPayType > 1 Then
                            If xPaymentType.ToUpper = "CA" Then
                                xMoneyAMT += TotalDisc
                            Else
                                TotalDisc = 0
                            End If
                        End If

                        ' D1 columns are the invoice number, the applied amount including any
                        ' discount added above, the cash or cheque total, and the discount.
                        strLine = "D1"
                        strLine += "|" & xInvNo
                        strLine += "|" & xMoneyAMT.ToString("###0.00")
                        strLine += "|" & TotalCash.ToString("###0.00")
                        strLine += "|" & TotalDisc.ToString("###0.00")
                        stream.WriteLine(strLine)
                        ' Each payment number is wrapped by mFunction.CSQ and added to a
                        ' comma-separated list for the flag update after this transfer. The same
                        ' number appears more than once if several detail rows share it.
                        xTakePaymentNo += mFunction.CSQ(PaymentNo) & ","
                    Next
                    Application.DoEvents()
                Next
                ' The flag updates for this transfer and its payments run inside the run-wide
                ' transaction, so they persist only if the whole run commits.
                TRn.Update_ExportFlag_TransferMoney(xDocuRef_Export, 1)
                ' The trailing comma is removed before the list is handed over, so "A,B," becomes
                ' "A,B".
                If xTakePaymentNo.Trim <> "" Then
                    If xTakePaymentNo.EndsWith(",") Then
                        xTakePaymentNo = xTakePaymentNo.Substring(0, xTakePaymentNo.Length - 1)
                    End If
                    TRn.Update_ExportFlag_by_string(xTakePaymentNo, 1)
                End If
                mRow.Inserted += 1
                mRow.Result = True

                mRow.Count += 1
                iProgress.Value = mRow.Count
                Application.DoEvents()
            Next
            ' One commit covers the whole run, after every transfer has been written.
            If mRow.Result = True Then

                TRn.COMMIT_TRANS()
                mRow.Result = True
            Else

                TRn.ROLLBACK_TRANS()
                mRow.Result = False
            End If

        Catch ex As Exception
            ' An exception rolls back the flag updates for every transfer, but lines already
            ' written to the file remain.
            TRn.ROLLBACK_TRANS()
            mRow.Result = False
            MessageBox.Show(ex.Message, "Payment_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TRn.Exist_Transaction = True Then
                TRn.ROLLBACK_TRANS()
                mRow.Result = False
            End If
            ' The file is opened only when Total is positive, which is also the condition for
            ' closing it here. Closing the writer flushes its text.
            If mRow.Total > 0 Then
                If stream IsNot Nothing Then stream.Close()
                If file IsNot Nothing Then file.Close()
            End If
        End Try
        ' After a run without exceptions, Total, Inserted and Count all equal the number of
        ' transfer headers.
        Return mRow
    End Function

End Class
