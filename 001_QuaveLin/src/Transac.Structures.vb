' Holds record layouts for transaction headers, detail lines, coupons and related data, and runs
' the SQL that reads transaction documents and flags them as exported. Each query method builds
' its text in myQueryString and then calls an inherited Database helper (Fill_DataSet,
' Execute_NonQuery or an Execute_Scalar variant) that takes no query argument, so the property
' must be set right before each helper call. The cooperate readers loop over the rows of an
' SP_DBName table, build one SELECT per database, join them with UNION and tag each row with a
' DBName column. Export_Document_Cooperate sets Export to 1 on a header, so later reads that ask
' for unexported rows only leave it out. Errors are caught inside each method: dataset readers
' show a message box and return the dataset as it stands, and scalar readers return 0 or an empty
' string.
Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' Reads and writes the inherited sSqlCmdText field. Every method below assigns or appends to
    ''' this property and then calls a Database helper with no SQL argument, so the text stored here
    ''' at that moment is the statement the helper is handed.
    ''' </summary>
    Private Property myQueryString() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " Structure "
    ''' <summary>
    ''' One transaction header held as a value type, with field names that follow the Transac_Header
    ''' columns the queries below select, such as DocNo, TransacType and the discount and total
    ''' columns.
    ''' </summary>
    Structure TransacHeaderType
        Friend IsRecord As Boolean
        Friend TransacNo As String
        Public DocNo As String
        Public TransacType As String
        Public DocDate As String
        Public DocTime As String
        Public ShipDate As String
        Public SalesNo As String
        Public VanNo As String
        Public CustNo As String
        Public RefNo As String
        Public RefDate As String
        Public PriceListNo As String
        Public VatType As String        '0=none,1=vat in,2=vat ex
        Public VisitDate As String
        Public TotalBeforeDisc As Double
        ''' <summary>
        ''' The header queries sum CustDisc, ShopTypeDisc, DiscPerAmt and DiscBaht into a
        ''' HeaderDiscount column. DiscPer is not in that sum; only its amount field DiscPerAmt is.
        ''' </summary>
        Public CustDisc As Double
        Public ShopTypeDisc As Double
        Public DiscPer As Single
        Public DiscPerAmt As Double
        Public DiscBaht As Double
        Public TotalAfterDisc As Double
        Public VatTotal As Double
        Public NetTotal As Double
        Public DocStatus As String
        Public Note As String
        Public OverCredit As Int16
        Public CreditLimit As Double
        Public CreditBalance As Double
        Public SumNetTotal As Double
        Public OverCreditAmt As Double
        Public Latitude As String
        Public Longtitude As String
        Public SatelliteTime As String
        Public ShipAddr As String
        '-----------------------------
        Public UpdateStk As Int16
        Public Date1 As String
        Public Date2 As String
        'เอาไว้เปลี่ยนสถานะ Doc ว่าเริ่มใน วัน ไหน  
        Public OneDay As Int16
        Public OrderType As String
        'คำนวณเเล้ว เพื่อเก็บลง table
        Public TotalRequisVolume As Double
        Public TotalCurrentStockVolume As Double
        Public TotalVolume As Double
        Public TotalRequisWeight As Double
        Public TotalCurrentStockWeight As Double
        Public GrandTotalWeight As Double

        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend OnetimeName As String
        Friend Addr1 As String
        Friend Tumbol As String
        Friend AmphurCode As String
        Friend ProvCode As String
        Friend PostCode As String
        Friend Phone As String
        Friend TotalCoupon As Double
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
        Friend Approved As Int16
        Friend FromVanNo As String
        Friend TotalPoint As Double
        Friend DirectShip As Int16
        Friend BranchNo As String
        ''' <summary>
        ''' Matches Transac_Header.Export. Export_Document_Cooperate sets it to 1, and the readers
        ''' treat 0 or NULL as not yet exported.
        ''' </summary>
        Friend Export As Int16
        Friend EndPeriod As Int16
        Friend CNDisc As Double
        Friend TripGroupCode As String
        Friend ShopTypeCode As String
        Friend TotalUseDisc As Double
        Friend Flag1 As String
        Friend RefInvNo As String
        '*** Jan 05,2022
        Friend RefInvDate As String
        Friend DiscComboSet As Double
        Friend UniversalDateTime As String
        Friend TimeZone As String
        Friend TotalBeforeDiscOfTax As Double
        Friend TotalAfterDiscOfTax As Double
        Friend NetTotalOfTax As Double
        Friend IsTemporary As Int16
        '*****
    End Structure

    ''' <summary>
    ''' One detail line of a transaction, keyed by DocNo, TransacType and Seq in the same way the
    ''' detail queries join Transac_Detail to Transac_Header.
    ''' </summary>
    Structure TransacDetailType
        Friend IsRecord As Boolean
        Public DocNo As String
        Public TransacType As String
        Public Seq As Int16
        Public ItemCode As String
        ''' <summary>
        ''' The sum, quantity and export queries compare this column to 0 to leave free lines out of
        ''' their totals.
        ''' </summary>
        Public IsFree As Int16
        Public PackSize As Int16
        Public Qty As Int32
        Public UnitCode As String
        Public UnitFactor As Single
        Public RefQty As Int32
        Public RefUnitCode As String
        Public RefUnitFactor As Single
        Public Cost As Double
        Public Price As Double
        Public Amount As Double
        Public ItemDisc As Double
        Public DiscLevel1 As Single
        Public DiscLevel2 As Single
        Public DiscLevel3 As Single
        Public ItemDiscPerAmt As Double
        Public ItemDiscBaht As Double
        Public AvgGroupDisc As Double
        Public AvgDiscComboSet As Double
        Friend GroupDiscLevel1 As Double
        Friend GroupDiscLevel2 As Double
        Friend GroupDiscLevel3 As Double
        Friend GroupDiscPerAmt As Double
        Friend GroupDiscBaht As Double
        Public AvgCustDisc As Double
        Public AvgShopTypeDisc As Double
        Public AvgDiscPer As Double
        Public AvgDiscBaht As Double
        ''' <summary>
        ''' The detail queries derive BeforeVat_IV as NetAmount minus VatAmount and BeforeVat_EV as
        ''' NetAmount unchanged. For example, NetAmount 107 and VatAmount 7 give 100 and 107.
        ''' </summary>
        Public NetAmount As Double
        Public VatAmount As Double
        Public FreeBy As String
        Public RTypeCode As String
        Public InvNumber As String
        Public InvDate As String
        Friend FlagFree As String
        Friend FreeByPromType As String
        Friend FreeByPromNo As String
        Friend FreeByPromCode As String
        Friend GLAccount As String
        Public Selected As Int16
        Public TranNote As String
        Public WhsCode As String
        Public KeyInQty As Int32
        Public SuggestQty As Single
        Public RequisVolume As Double
        Public CurrentStock As String
        Public CurrentStockVolume As Double
        Public TotalVolume As Double
        Public RequisWeight As Double
        Public CurrentStockWeight As Double
        Public TotalWeight As Double

        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
        Friend RefInvNo As String
        Friend RefInvDate As String
        Friend AdjIncrease As Int16
        Public ItemPoint As Double
        Public GroupPoint As Double
        Public FreeByStepNo As Int16
        Public OrderType As String
        Public PointByPromType As String
        Public PointByPromNo As String
        Public PointByPromCode As String

        Friend FreeItemDisc As Double
        Friend FreeDiscLevel1 As Double
        Friend FreeDiscLevel2 As Double
        Friend FreeDiscLevel3 As Double
        Friend FreeItemDiscPerAmt As Double
        Friend FreeItemDiscBaht As Double
        Friend FreeAvgGroupDisc As Double

        Friend FreeGroupDiscLevel1 As Double
        Friend FreeGroupDiscLevel2 As Double
        Friend FreeGroupDiscLevel3 As Double
        Friend FreeGroupDiscPerAmt As Double
        Friend FreeGroupDiscBaht As Double

        '*** 01/02/2022
        Friend VatRate As Double
        '*** 02/02/2022
        Friend Budget As BudgetData
        '*** 10/02/2022
        Friend PriceOfTax As Double
        Friend AmountOfTax As Double
        Friend NetAmountOfTax As Double
        '*****
    End Structure

    Structure TransacDetailCouponType
        Friend IsRecord As Boolean
        Friend DocNo As String
        Friend TransacType As String
        Friend Seq As Int32
        Friend CouponCode As String
        Friend CouponQty As Int32
        Friend Value As Double
        Friend Amount As Double
        Friend OrderType As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure

    Structure IRHeaderType
        Friend IRNo As String
        Friend IRDate As String
        Friend IRTime As String
        Friend UserID As String
        Friend SalesNo As String
        Friend IRStatus As String
        Friend Note As String
        Friend RefNos As String
    End Structure

    Structure HeaderCode
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PrefixCode As String
        Friend SalesNo As String
        Friend VanNo As String
        Friend VanPrefixCode As String
        Friend PaymentCode As String
    End Structure

    ''' <summary>
    ''' Per-invoice balance record, with a customer, an invoice number and date, the balance and
    ''' paid amounts, and billing references.
    ''' </summary>
    Public Structure OutStanding
        Public IsRecord As Boolean
        Public CustNo As String
        Public InvNumber As String
        Public InvDate As String
        Public Balance As Double
        Public PayTotal As Double
        Public Completely As Int16
        Public TransferAmt As Double

        Friend CompanyID As String
        Friend BranchCode As String
        Friend IsTemporary As Int16

        'เก็บวันที่ใน Txn_BillingCollection
        Friend BillingNo As String
        Friend BillingDate As String
        Friend InvoiceNo As String
    End Structure

    ''' <summary>
    ''' Its four code fields have the same names as the BudgetCode, AccountCode, SubAccountCode and
    ''' CostCenterCode columns that the detail queries read from Transac_Detail.
    ''' </summary>
    Public Structure BudgetData
        Friend IsRecord As Boolean

        Friend PromType As String
        Friend PromNo As String
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String

    End Structure

    Public Structure Detail_Discount
        Friend IsRecord As Boolean

        Friend DocNo As String
        Friend DocType As String
        Friend DiscountType As String
        Friend DiscountNo As String
        Friend DiscountCode As String
        Friend DiscountStep As Integer
        Friend Code As String
        Friend DiscountAmount As Double
        Friend DiscountAmountBaht As Double
        Friend DiscountAmountPercent As Double
        Friend DiscountLevel1 As Double
        Friend DiscountLevel2 As Double
        Friend DiscountLevel3 As Double
        Friend QtyActived As Double

    End Structure


#End Region

    ''' <summary>
    ''' Marks one header in the named database as exported. It returns True when the statement runs,
    ''' including when no row matched, and returns False after showing an error box when it throws.
    ''' </summary>
    Friend Function Export_Document_Cooperate(ByVal xDBName As String, ByVal iDocNo As String,
                                              ByVal iDocType As String) As Boolean

        Try

            ' xDBName is placed directly in front of the table name, so it must be a qualifier
            ' that SQL Server accepts before .Transac_Header. Setting last_modified to itself
            ' writes the column's current value back, so the update does not change it.
            myQueryString = " UPDATE " & xDBName & ".Transac_Header SET Export = 1 " &
                            ",last_modified = last_modified " &
                            ",ExportedDate = GETDATE()"
            myQueryString &= " WHERE DocNo = " & CSQ(iDocNo)
            myQueryString &= " AND TransacType = " & CSQ(iDocType)
            ' Rows already at Export = 1 are skipped, so calling this a second time for the same
            ' document affects zero rows and leaves ExportedDate as it was first set.
            myQueryString &= " AND (Export = 0 OR Export IS NULL)"
            ' The affected-row count goes into the inherited recordAffect field. This method does
            ' not check it.
            recordAffect = Me.Execute_NonQuery(False)

            Return True

        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Export_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#Region "*** Select_Transac_Header"

    ''' <summary>
    ''' Reads headers from every database listed in dsDBName into the Transac_Header table of
    ''' dsData, joined to the salesperson, the customer, and the customer's amphur and province.
    ''' dsData is passed ByRef and is also returned, so the caller's dataset and the return value
    ''' are the same object, even after an error.
    ''' </summary>
    Friend Function Select_Transac_Header_Cooperate(ByRef dsData As DataSet,
                                                    ByVal dsDBName As DataSet,
                                                    ByVal iStringTransacType As String,
                                                    ByVal iStringDocStatus As String,
                                                    ByVal iModifiedOnly As Boolean,
                                                    ByVal xFromDate As String, ByVal xToDate As String) As DataSet

        Try
            Dim tmpDBName As String = ""
            myQueryString = ""
            ' Each row of SP_DBName adds one SELECT. For databases A and B the text becomes
            ' "SELECT 'A' as DBName ... UNION SELECT 'B' as DBName ...". The constant DBName
            ' column keeps UNION from merging rows that come from different databases.
            For Each rec As DataRow In dsDBName.Tables("SP_DBName").Rows
                tmpDBName = CV.String(rec("DBName"))
                ' The INNER JOINs to Sales and Customer drop any header whose SalesNo or CustNo
                ' has no match. The LEFT JOINs keep customers that have no amphur or province row.
                myQueryString &= " SELECT " & CSQ(tmpDBName) & " as DBName, H.* ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount " &
                                ",C.OneTime,C.CustName,C.Addr1,C.Addr2,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode,C.AreaCode,C.GroupCode " &
                                ",C.Phone,C.email,C.Term,C.Limit,C.TaxID,C.TaxBranchID,C.shoptypecode " &
                                ",A.AmphurDesc,P.ProvDesc " &
                                ",H.OrderType, H.Flag1 " &
                                "FROM " & tmpDBName & ".Transac_Header H INNER JOIN " & tmpDBName & ".Sales S ON H.SalesNo = S.SalesNo " &
                                "INNER JOIN " & tmpDBName & ".Customer C ON H.CustNo = C.CustNo " &
                                "LEFT OUTER JOIN " & tmpDBName & ".Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode " &
                                "LEFT OUTER JOIN " & tmpDBName & ".Province P ON C.ProvCode = P.ProvCode " &
                                "WHERE H.TransacType IN (" & iStringTransacType & ") " &
                                "AND H.DocStatus IN (" & iStringDocStatus & ")"
                ' iStringTransacType and iStringDocStatus are inserted as they are into IN lists,
                ' so the caller must pass quoted, comma-separated values such as '3','6'. When
                ' iModifiedOnly is True the date range is ignored and only unexported headers are
                ' read. Otherwise every header whose DocDate falls in the range is read, exported
                ' or not.
                If iModifiedOnly = True Then
                    myQueryString &= " AND (H.Export = 0 Or H.Export IS NULL)"
                Else
                    myQueryString &= " AND (H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
                End If
                ' The length is never zero after the append above, so " UNION " follows every
                ' SELECT, and the last one is removed after the loop.
                If myQueryString.Length > 0 Then myQueryString &= vbCrLf & " UNION "
                ' Lets the UI process pending messages between databases.
                Application.DoEvents()
            Next
            ' Removes the trailing " UNION " so the statement ends with a complete SELECT. If
            ' SP_DBName has no rows, only the ORDER BY clause remains, the fill throws, and the
            ' catch shows the message.
            If myQueryString.EndsWith(" UNION ") Then
                myQueryString = myQueryString.Substring(0, myQueryString.Length - " UNION ".Length)
            End If
            ' ORDER BY written after the last SELECT sorts the whole union, so the rows come back
            ' grouped by database and then by DocNo.
            myQueryString &= " ORDER BY DBName,DocNo"
            Me.Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header_Cooperate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

#End Region

#Region "*** Select_Transac_Detail"

    ''' <summary>
    ''' Reads the lines of one document from every database in SP_DBName. It builds the same UNION
    ''' as the header reader, with one SELECT per database, and fills the Transac_Detail table of
    ''' dsData.
    ''' </summary>
    Friend Function Select_Transac_Detail_Cooperate_OLD(ByRef dsData As DataSet,
                                                    ByVal dsDBName As DataSet,
                                                    ByVal iDocNo As String,
                                                    ByVal iTransacType As String) As DataSet

        Try
            Dim tmpDBName As String = ""
            myQueryString = ""

            For Each rec As DataRow In dsDBName.Tables("SP_DBName").Rows
                tmpDBName = CV.String(rec("DBName"))
                ' DetailDiscount, and its copy myDiscBaht, add the line's own discounts.
                ' BillDiscount adds the header discounts that were spread down to the line.
                ' myDiscPercent divides DetailDiscount by Amount. For example, 15 over 200 gives
                ' 7.5, and NULLIF turns Amount 0 into NULL so the percentage comes back NULL
                ' instead of raising a divide-by-zero error.
                myQueryString &= " SELECT " & CSQ(tmpDBName) & " as DBName, D.DocNo,D.Seq,D.ItemCode,D.Qty,D.Price,D.Amount,D.UnitCode,D.UnitFactor,D.IsFree " &
                                 ",(D.NetAmount-D.VatAmount) AS BeforeVat_IV,(D.NetAmount) AS BeforeVat_EV " &
                                 ",(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount " &
                                 ",D.ItemDisc,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3,D.ItemDiscPerAmt,D.ItemDiscBaht " &
                                 ",(D.AvgCustDisc + D.AvgShopTypeDisc + D.AvgDiscPer + D.AvgDiscBaht + AvgDiscComboSet) AS BillDiscount " &
                                 ",D.NetAmount,D.VatAmount " &
                                 ",D.InvNumber,D.InvDate " &
                                 ",D.BudgetCode,D.AccountCode,D.SubAccountCode,D.CostCenterCode " &
                                 ",D.RTypeCode,RT.RTypeDesc,RT.IsIncrement " &
                                 ",(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS myDiscBaht " &
                                 ",((D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc)/NULLIF(D.Amount,0)*100) AS myDiscPercent " &
                                 ",H.CompanyID " &
                                 "FROM " & tmpDBName & ".Transac_Detail D INNER JOIN " & tmpDBName & ".Transac_Header H " &
                                 "ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " &
                                 "INNER JOIN " & tmpDBName & ".Item ON D.ItemCode = Item.ItemCode " &
                                 "LEFT OUTER JOIN " & tmpDBName & ".RefundType RT ON D.RTypeCode=RT.RTypeCode " &
                                 "WHERE D.DocNo = " & CSQ(iDocNo) & " AND D.TransacType = " & CSQ(iTransacType)

                ' This adds a trailing " UNION " after each SELECT, and the check after the loop
                ' removes the last one.
                If myQueryString.Length > 0 Then myQueryString &= vbCrLf & " UNION "
                Application.DoEvents()
            Next
            If myQueryString.EndsWith(" UNION ") Then
                myQueryString = myQueryString.Substring(0, myQueryString.Length - " UNION ".Length)
            End If
            myQueryString &= " ORDER BY DBName,DocNo,ItemCode,Seq"
            Me.Fill_DataSet(dsData, "Transac_Detail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Detail_Cooperate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Reads the lines of one document from a single database. It returns the same columns and
    ''' ordering as the multi-database version, with DBName set to xDBName.
    ''' </summary>
    Friend Function Select_Transac_Detail_Cooperate(ByRef dsData As DataSet,
                                                    ByVal xDBName As String,
                                                    ByVal iDocNo As String,
                                                    ByVal iTransacType As String) As DataSet

        Try
            ' The INNER JOIN to Item leaves out lines whose ItemCode is not in Item. The LEFT JOIN
            ' to RefundType keeps lines that have no refund type, with RTypeDesc and IsIncrement
            ' NULL.
            myQueryString = " SELECT " & CSQ(xDBName) & " as DBName, D.DocNo,D.Seq,D.ItemCode,D.Qty,D.Price,D.Amount,D.UnitCode,D.UnitFactor,D.IsFree " &
                                 ",(D.NetAmount-D.VatAmount) AS BeforeVat_IV,(D.NetAmount) AS BeforeVat_EV " &
                                 ",(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount " &
                                 ",D.ItemDisc,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3,D.ItemDiscPerAmt,D.ItemDiscBaht " &
                                 ",(D.AvgCustDisc + D.AvgShopTypeDisc + D.AvgDiscPer + D.AvgDiscBaht + AvgDiscComboSet) AS BillDiscount " &
                                 ",D.NetAmount,D.VatAmount " &
                                 ",D.InvNumber,D.InvDate " &
                                 ",D.BudgetCode,D.AccountCode,D.SubAccountCode,D.CostCenterCode " &
                                 ",D.RTypeCode,RT.RTypeDesc,RT.IsIncrement " &
                                 ",(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS myDiscBaht " &
                                 ",((D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc)/NULLIF(D.Amount,0)*100) AS myDiscPercent " &
                                 ",H.CompanyID " &
                                 "FROM " & xDBName & ".Transac_Detail D INNER JOIN " & xDBName & ".Transac_Header H " &
                                 "ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " &
                                 "INNER JOIN " & xDBName & ".Item ON D.ItemCode = Item.ItemCode " &
                                 "LEFT OUTER JOIN " & xDBName & ".RefundType RT ON D.RTypeCode=RT.RTypeCode " &
                                 "WHERE D.DocNo = " & CSQ(iDocNo) & " AND D.TransacType = " & CSQ(iTransacType)
            If myQueryString.EndsWith(" UNION ") Then
                myQueryString = myQueryString.Substring(0, myQueryString.Length - " UNION ".Length)
            End If
            ' Sorting by ItemCode before Seq puts lines of the same item next to each other,
            ' rather than in entry order.
            myQueryString &= " ORDER BY DBName,DocNo,ItemCode,Seq"
            Me.Fill_DataSet(dsData, "Transac_Detail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Detail_Cooperate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

#End Region

#Region "*** Get_Detail_Count = ดึงจำนวน Record ของรายการสินค้า _"

    ''' <summary>
    ''' Counts the detail lines of one document in the named database. A query failure also returns
    ''' 0, so the caller cannot tell an error from a document with no lines.
    ''' </summary>
    Friend Function Get_Detail_Count_Cooperate(ByVal xDBName As String,
                                               ByVal xDocNo As String,
                                               ByVal xTransacType As String) As Integer

        Try

            ' COUNT(Seq) counts only rows where Seq is not NULL.
            myQueryString = " SELECT COUNT(Seq) AS CNT FROM " & xDBName & ".Transac_Detail" &
                            " WHERE TransacType = " & CSQ(xTransacType) & " AND DocNo = " & CSQ(xDocNo)

            Return Me.Execute_Scalar_Integer(False)
        Catch ex As Exception
            Return 0
        End Try

    End Function

#End Region

#Region "*** Get_Sum_Detail_NonVat = ดึง NetAmount ที่ไม่คิด VAT GetTransac_Detail_Count_VAT"

    ''' <summary>
    ''' Sums NetAmount over the chargeable lines that carry no VAT, meaning VatAmount is 0 and
    ''' IsFree is 0. For example, lines of 50 with no VAT, 100 with VAT and 20 free with no VAT give
    ''' 50. It returns 0 when the query throws.
    ''' </summary>
    Friend Function Get_Sum_Detail_NonVat_Cooperate(ByVal xDBName As String,
                                                    ByVal xDocNo As String,
                                                    ByVal xTransacType As String) As Double

        Try

            myQueryString = " SELECT SUM(NetAmount) AS NetAmountNV FROM " & xDBName & ".Transac_Detail" &
                            " WHERE TransacType = " & CSQ(xTransacType) & " AND DocNo = " & CSQ(xDocNo) &
                            " AND VatAmount = 0 AND IsFree = 0"

            Return Me.Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try

    End Function


#End Region

#Region "*** Select_Transac_Header_Stock_Cooperate"

    ''' <summary>
    ''' Reads stock-affecting headers from every database in SP_DBName. It uses the same
    ''' UNION-per-database pattern as Select_Transac_Header_Cooperate, with a fixed column list.
    ''' </summary>
    Friend Function Select_Transac_Header_Stock_Cooperate(ByRef dsData As DataSet,
                                                          ByVal dsDBName As DataSet,
                                                          ByVal iStringTransacType As String,
                                                          ByVal iModifiedOnly As Boolean,
                                                          ByVal xFromDate As String,
                                                          ByVal xToDate As String) As DataSet

        Try
            Dim tmpDBName As String = ""
            myQueryString = ""
            For Each rec As DataRow In dsDBName.Tables("SP_DBName").Rows
                tmpDBName = CV.String(rec("DBName"))
                ' Unlike the general header reader, this one uses a LEFT JOIN to Sales, so headers
                ' with an unknown SalesNo are kept. The status filter is fixed to leave out 'C'
                ' rather than taken from the caller, and only headers with UpdateStk = 1 are read.
                myQueryString &= " SELECT " & CSQ(tmpDBName) & " as DBName, H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate " &
                                ",H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht " &
                                ",(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount " &
                                ",H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note " &
                                ",H.FromVanNo,H.UpdateStk " &
                                "FROM " & tmpDBName & ".Transac_Header H " &
                                "LEFT JOIN " & tmpDBName & ".Sales S ON H.SalesNo = S.SalesNo " &
                                "WHERE H.TransacType IN (" & iStringTransacType & ") " &
                                "AND H.DocStatus <> 'C' " & "AND H.UpdateStk = 1"
                ' This works the same way as in the general reader: True means only unexported
                ' headers and ignores the dates, and False means every header in the DocDate
                ' range.
                If iModifiedOnly = True Then
                    myQueryString &= " AND (H.Export = 0 Or H.Export IS NULL)"
                Else
                    myQueryString &= " AND (H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
                End If
                If myQueryString.Length > 0 Then myQueryString &= vbCrLf & " UNION "
                Application.DoEvents()
            Next
            If myQueryString.EndsWith(" UNION ") Then
                myQueryString = myQueryString.Substring(0, myQueryString.Length - " UNION ".Length)
            End If
            myQueryString &= " ORDER BY DBName,DocNo"
            Me.Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header_Stock_Cooperate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

#End Region

#Region "*** For First Export ***"

    ''' <summary>
    ''' Total quantity of the chargeable lines on one type '6' document with status 'P', for one
    ''' customer, date and item. Table names are not database-qualified here, so the query reads
    ''' from the connection's current database. It returns 0 if the query throws.
    ''' </summary>
    Friend Function Get_Ex_Qty(ByVal xCustNo As String, ByVal xDocNo As String, ByVal xDocDate As String,
                               ByVal xItemCode As String) As Integer

        Try

            myQueryString = " SELECT SUM(D.Qty)"

            myQueryString &= " FROM Transac_Detail D INNER JOIN Transac_Header H" &
                            " ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType" &
                            " WHERE H.TransacType = '6' AND H.DocStatus = 'P'" &
                            " AND H.CustNo = " & CSQ(xCustNo) & " AND H.DocNo = " & CSQ(xDocNo) & " AND H.DocDate = " &
                            CSQ(xDocDate) & " AND D.ItemCode = " & CSQ(xItemCode) & " AND D.IsFree = 0"

            Return Me.Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Returns the DocTime of the type '6' header with the given DocNo from the current database,
    ''' or an empty string when the query throws.
    ''' </summary>
    Friend Function Get_Ex_DocTime_For_ExportGB(ByVal xDocNo As String) As String

        Dim xDocTime As String = ""

        Try

            myQueryString = " SELECT DocTime" &
                            " FROM Transac_Header" &
                            " WHERE TransacType IN ('6') " &
                            " AND DocNo = " & CSQ(xDocNo)

            xDocTime = Me.Execute_Scalar_String()
        Catch ex As Exception
            xDocTime = ""
        End Try

        Return xDocTime

    End Function

    ''' <summary>
    ''' Builds one row per item and unit that compares the type '3' and type '6' documents sharing
    ''' xDocNo for the given customer and date, and fills the DetailInfo table of dsData.
    ''' </summary>
    Friend Function Select_DetailInfo_For_ExportGB(ByRef dsData As DataSet, ByVal xCustNo As String,
                                                   ByVal xDocNo As String, ByVal xDocDate As String) As DataSet

        Try

            ' MAX over a CASE with an '' or 0 default picks the value from the matching type,
            ' because the default never exceeds a real value. Qty and ExQty are totals: two type
            ' '3' lines of 4 and 2 give Qty 6, and ExQty stays 0 if there is no type '6' line.
            ' Amount and ExAmount use SUM, so they hold totals like Qty and ExQty.
            ' Amount is net of ItemDisc and AvgGroupDisc; ExAmount is gross.
            myQueryString = " SELECT DISTINCT" &
                            " d.ItemCode,Item.ItemDesc,d.UnitCode" &
                            ", MAX(CASE d.TransacType WHEN '3' THEN d.DocNo ELSE '' END) AS DocNo" &
                            ", MAX(CASE d.TransacType WHEN '6' THEN d.DocNo ELSE '' END) AS ExDocNo" &
                            ", MAX(CASE d.TransacType WHEN '3' THEN h.DocTime ELSE '' END) AS DocTime" &
                            ", MAX(CASE d.TransacType WHEN '6' THEN h.DocTime ELSE '' END) AS ExDocTime" &
                            ", MAX(CASE d.TransacType WHEN '3' THEN h.Latitude ELSE '' END) AS Latitude" &
                            ", MAX(CASE d.TransacType WHEN '3' THEN h.Longtitude ELSE '' END) AS Longtitude" &
                            ", MAX(CASE d.TransacType WHEN '3' THEN h.Note ELSE '' END) AS Note" &
                            ", SUM(CASE d.TransacType WHEN '3' THEN d.Qty ELSE 0 END) AS Qty" &
                            ", SUM(CASE d.TransacType WHEN '6' THEN d.Qty ELSE 0 END) AS ExQty" &
                            ", SUM(CASE d.TransacType WHEN '3' THEN (d.Amount-d.ItemDisc-d.AvgGroupDisc) ELSE 0 END) AS Amount" &
                            ", SUM(CASE d.TransacType WHEN '6' THEN d.Amount ELSE 0 END) AS ExAmount" &
                            " FROM Transac_Detail d INNER JOIN Transac_Header h" &
                            " ON d.DocNo = h.DocNo AND d.TransacType = h.TransacType" &
                            " LEFT JOIN Item ON d.ItemCode = Item.ItemCode" &
                            " WHERE h.TransacType IN ('3','6')" &
                            " AND d.IsFree = 0" &
                            " AND h.CustNo = " & CSQ(xCustNo) &
                            " AND h.DocNo = " & CSQ(xDocNo) &
                            " AND h.DocDate = " & CSQ(xDocDate) &
                            " GROUP BY d.ItemCode,Item.ItemDesc,d.UnitCode" &
                            " ORDER BY d.ItemCode"

            ' On failure the message box shows the error text with no icon, and dsData is returned
            ' as it was before the fill.
            Me.Fill_DataSet(dsData, "DetailInfo")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_DetailInfo_For_ExportGB")
        End Try

        Return dsData

    End Function

#End Region

End Class
