' Reads and writes one sales document at a time in the transac_header and transac_detail tables,
' joining the Item table wherever per-item flags such as VatStatus, NoDisc, Factor6 or SuperSKU
' decide which lines count. Every method first builds its statement in sql, sometimes appending
' filters with &=, and then calls an Execute_Reader, Execute_NonQuery, Execute_Scalar_ or
' Fill_DataSet member, so the command text must be assigned before each of those calls. The
' Select_for_ and Select_Detail_ queries hand per-item or per-line amounts to callers, the
' Update_Detail_ methods write discount columns and FreeBy markers back, and the Get_ sums total
' the stored columns. Later queries therefore only see what earlier updates have already stored.
' Shared fields keep header values across all instances, while IsSuccess is per instance and
' reflects only the latest call.
Imports System.Data.Odbc
Imports System.Data.SqlClient
''' <summary>
''' Each method runs exactly one statement, so a multi-step recalculation is a sequence of separate
''' calls, and no method here groups several of them into one transaction.
''' </summary>
Public Class Invoice
    Inherits Database
    ''' <summary>
    ''' Private wrapper over sSqlCmdText. Every method assigns its full statement here and only then
    ''' runs it, so the text of one call replaces the previous call's text entirely.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Result flag overwritten by each method before it returns. Because it is a field rather than
    ''' a local, its value after a call reflects only that call.
    ''' </summary>
    Private IsSuccess As Boolean


#Region "Field"
    ''' <summary>
    ''' These fields are Shared, so they hold one value for the whole application rather than one
    ''' per Invoice object. A value written through one instance, or by Get_Header on one instance,
    ''' is what every other instance reads until it is reassigned.
    ''' </summary>
    Private Shared _docno As String = ""
    ''' <summary>
    ''' Within this class only Get_Header assigns this field, together with _ordertype and _vanno,
    ''' copying them from the header row it reads. Their public properties have no setter.
    ''' </summary>
    Private Shared _docstatus As String = ""
    Private Shared _ordertype As String = ""
    Private Shared _vanno As String = ""
    Private Shared _whscode As String = ""
    Private Shared _vattype As String = ""
    ''' <summary>
    ''' Starts at 0 until a caller assigns TaxRate; no method in the class assigns it itself.
    ''' </summary>
    Private Shared _taxrate As Double = 0

    Private Shared _use_pricelist_no As String = ""

    ''' <summary>
    ''' These four fields share their suffixes with the Select_for_ and Update_Detail_ methods
    ''' below. Those methods take everything they need as parameters and do not read these fields.
    ''' </summary>
    Private Shared _use_dci_no As String = ""
    Private Shared _use_dcg_no As String = ""
    Private Shared _use_dci2_no As String = ""
    Private Shared _use_dcg2_no As String = ""

    Private Shared _use_billdiscount_no As String = ""
    Private Shared _use_comboset_no As String = ""
    ''' <summary>
    ''' Defaults to False and changes only through FOC_OVER.
    ''' </summary>
    Private Shared _foc_over As Boolean = False
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Adds no setup of its own. All state the methods rely on is either Shared or assigned inside
    ''' each call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region


#Region "Properties"
    ''' <summary>
    ''' DocNo can be set by callers directly and is also refreshed by Get_Header, so it holds
    ''' whatever the later of the two wrote. The methods in this class take the document number as a
    ''' parameter instead of reading it.
    ''' </summary>
    Friend Shared Property DocNo() As String
        Get
            Return _docno
        End Get
        Set(ByVal Value As String)
            _docno = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only view of _docstatus. It stays empty until a Get_Header call finds a row, and it
    ''' keeps the last found document's status if a later Get_Header finds none.
    ''' </summary>
    Friend Shared ReadOnly Property DocStatus() As String
        Get
            Return _docstatus
        End Get
    End Property
    Friend Shared ReadOnly Property OrderType() As String
        Get
            Return _ordertype
        End Get
    End Property
    Friend Shared ReadOnly Property VanNo() As String
        Get
            Return _vanno
        End Get
    End Property
    ''' <summary>
    ''' Settable shared value with no validation, like VatType, TaxRate and the Use_ properties
    ''' below, so an empty string or 0 is accepted as is.
    ''' </summary>
    Friend Shared Property WhsCode() As String
        Get
            Return _whscode
        End Get
        Set(ByVal Value As String)
            _whscode = Value
        End Set
    End Property
    Friend Shared Property VatType() As String
        Get
            Return _vattype
        End Get
        Set(ByVal Value As String)
            _vattype = Value
        End Set
    End Property
    Friend Shared Property TaxRate() As Double
        Get
            Return _taxrate
        End Get
        Set(ByVal Value As Double)
            _taxrate = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the other Use_ properties, this is a shared getter and setter pair. Nothing in this
    ''' class assigns it, so it keeps its initial empty string until a caller does.
    ''' </summary>
    Friend Shared Property Use_PriceList_No() As String
        Get
            Return _use_pricelist_no
        End Get
        Set(ByVal Value As String)
            _use_pricelist_no = Value
        End Set
    End Property
    Friend Shared Property Use_DCI_No() As String
        Get
            Return _use_dci_no
        End Get
        Set(ByVal Value As String)
            _use_dci_no = Value
        End Set
    End Property
    Friend Shared Property Use_DCG_No() As String
        Get
            Return _use_dcg_no
        End Get
        Set(ByVal Value As String)
            _use_dcg_no = Value
        End Set
    End Property
    Friend Shared Property Use_DCI2_No() As String
        Get
            Return _use_dci2_no
        End Get
        Set(ByVal Value As String)
            _use_dci2_no = Value
        End Set
    End Property
    Friend Shared Property Use_DCG2_No() As String
        Get
            Return _use_dcg2_no
        End Get
        Set(ByVal Value As String)
            _use_dcg2_no = Value
        End Set
    End Property
    Friend Shared Property Use_BillDiscount_No() As String
        Get
            Return _use_billdiscount_no
        End Get
        Set(ByVal Value As String)
            _use_billdiscount_no = Value
        End Set
    End Property
    Friend Shared Property Use_ComboSet_No() As String
        Get
            Return _use_comboset_no
        End Get
        Set(ByVal Value As String)
            _use_comboset_no = Value
        End Set
    End Property
    Friend Shared Property FOC_OVER() As Boolean
        Get
            Return _foc_over
        End Get
        Set(ByVal Value As Boolean)
            _foc_over = Value
        End Set
    End Property
#End Region

#Region "Function Header"
    ''' <summary>
    ''' Reads one header row by document number into rHeader and mirrors four of its fields into the
    ''' shared fields. True means the query ran without an exception, not that a row exists. When no
    ''' row matches, rHeader is left exactly as passed, IsRecord included, and the shared fields
    ''' keep their old values, so callers should pass a fresh header and test IsRecord.
    ''' </summary>
    Friend Function Get_Header(ByRef rHeader As Transac.TransacHeaderType, ByVal xDocNo As String) As Boolean
        Try
            ' select * lets the reader be indexed by column name below. Each named column must
            ' exist in transac_header, otherwise that lookup throws and the method reports False.
            sql = " select * from transac_header where docno = " & CSQ(xDocNo)
            Call Execute_Reader()
            ' Only the ODBC connection type is handled, compared in upper case so any spelling of
            ' it matches. For any other value of LANRERO.Use_Connection_Type nothing inside the
            ' Select Case runs, rHeader is untouched, and the method still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first matching row is read; any further rows with the same docno
                    ' are ignored.
                    If Odbc_Dr.Read Then
                        rHeader.IsRecord = True
                        ' DocNo comes from the argument rather than from the row; every other
                        ' field is taken from the row by column name through CV.
                        rHeader.DocNo = xDocNo
                        rHeader.TransacType = CV.String(Odbc_Dr("TransacType"))
                        rHeader.DocDate = CV.String(Odbc_Dr("DocDate"))
                        rHeader.DocTime = CV.String(Odbc_Dr("DocTime"))
                        rHeader.ShipDate = CV.String(Odbc_Dr("ShipDate"))
                        rHeader.SalesNo = CV.String(Odbc_Dr("SalesNo"))
                        rHeader.VanNo = CV.String(Odbc_Dr("VanNo"))
                        rHeader.CustNo = CV.String(Odbc_Dr("CustNo"))
                        rHeader.RefNo = CV.String(Odbc_Dr("RefNo"))
                        rHeader.RefDate = CV.String(Odbc_Dr("RefDate"))
                        rHeader.PriceListNo = CV.String(Odbc_Dr("PriceListNo"))
                        rHeader.VatType = CV.String(Odbc_Dr("VatType"))
                        rHeader.TotalBeforeDisc = CV.Double(Odbc_Dr("TotalBeforeDisc"))
                        rHeader.CustDisc = CV.Double(Odbc_Dr("CustDisc"))
                        rHeader.ShopTypeDisc = CV.Double(Odbc_Dr("ShopTypeDisc"))
                        rHeader.DiscPer = CV.Double(Odbc_Dr("DiscPer"))
                        rHeader.DiscPerAmt = CV.Double(Odbc_Dr("DiscPerAmt"))
                        rHeader.DiscBaht = CV.Double(Odbc_Dr("DiscBaht"))
                        rHeader.TotalAfterDisc = CV.Double(Odbc_Dr("TotalAfterDisc"))
                        rHeader.VatTotal = CV.Double(Odbc_Dr("VatTotal"))
                        rHeader.NetTotal = CV.Double(Odbc_Dr("NetTotal"))
                        rHeader.DocStatus = CV.String(Odbc_Dr("DocStatus"))
                        rHeader.Note = CV.String(Odbc_Dr("Note"))
                        rHeader.OverCredit = CV.Double(Odbc_Dr("OverCredit"))
                        rHeader.CreditLimit = CV.Double(Odbc_Dr("CreditLimit"))
                        rHeader.CreditBalance = CV.Double(Odbc_Dr("CreditBalance"))
                        rHeader.SumNetTotal = CV.Double(Odbc_Dr("SumNetTotal"))
                        rHeader.OverCreditAmt = CV.Double(Odbc_Dr("OverCreditAmt"))
                        rHeader.Latitude = CV.String(Odbc_Dr("Latitude"))
                        rHeader.Longtitude = CV.String(Odbc_Dr("Longtitude"))
                        rHeader.SatelliteTime = CV.String(Odbc_Dr("SatelliteTime"))
                        rHeader.ShipAddr = CV.String(Odbc_Dr("ShipAddr"))
                        rHeader.TotalUseDisc = CV.Double(Odbc_Dr("TotalUseDisc"))
                        rHeader.TotalCoupon = CV.Double(Odbc_Dr("TotalCoupon"))
                        rHeader.OrderType = CV.String(Odbc_Dr("OrderType"))
                        rHeader.Flag1 = CV.String(Odbc_Dr("Flag1"))
                        rHeader.TotalBeforeDiscOfTax = CV.Double(Odbc_Dr("TotalBeforeDiscOfTax"))
                        rHeader.TotalAfterDiscOfTax = CV.Double(Odbc_Dr("TotalAfterDiscOfTax"))
                        rHeader.NetTotalOfTax = CV.Double(Odbc_Dr("NetTotalOfTax"))
                        rHeader.BranchNo = CV.String(Odbc_Dr("BranchNo"))

                        ' These are copied only after all fields are filled and only on the
                        ' found-row path, so the shared DocNo, DocStatus, OrderType and VanNo
                        ' properties describe the header just read.
                        _docno = rHeader.DocNo
                        _docstatus = rHeader.DocStatus
                        _ordertype = rHeader.OrderType
                        _vanno = rHeader.VanNo

                    End If
                    ' The reader is closed on both the found and not-found paths before IsSuccess
                    ' is set.
                    Odbc_Dr.Close()

            End Select
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
            ' A failure shows a modal message box captioned with the method name before the caller
            ' sees False.
            MessageBox.Show("ERROR : " & ex.Message, "Get_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
    ''' <summary>
    ''' Inserts one header row built from rHeader. Returns True only when the database reports at
    ''' least one affected row; an exception shows a message box and returns False.
    ''' </summary>
    Friend Function Add_Header(ByVal rHeader As Transac.TransacHeaderType) As Boolean
        Try
            ' String fields pass through CSQ, while numeric fields are concatenated directly and
            ' so take Visual Basic's culture-dependent text form. For example, 1234.5 is written
            ' with a period only when the current culture uses one. The column list and the VALUES
            ' list each have 50 entries and must stay in the same order when a column is added.
            sql = " INSERT INTO Transac_Header(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay, TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight, CompanyID,BranchCode ,TotalBeforeDiscOfTax,TotalAfterDiscOfTax,NetTotalOfTax,BranchNo , Approved)" & _
                    " VALUES(" & CSQ(rHeader.DocNo) & ", " & CSQ(rHeader.TransacType) & ", " & CSQ(rHeader.DocDate) & ", " & CSQ(rHeader.DocTime) & ", " & CSQ(rHeader.ShipDate) & ", " & CSQ(rHeader.SalesNo) & ", " & CSQ(rHeader.VanNo) & ", " & CSQ(rHeader.CustNo) & ", " & CSQ(rHeader.RefNo) & ", " & CSQ(rHeader.RefDate) & ", " & CSQ(rHeader.PriceListNo) & ", " & CSQ(rHeader.VatType) & ", " & CSQ(rHeader.VisitDate) & ", " & rHeader.TotalBeforeDisc & ", " & rHeader.CustDisc & ", " & rHeader.ShopTypeDisc & ", " & rHeader.DiscPer & ", " & rHeader.DiscPerAmt & ", " & rHeader.DiscBaht & ", " & rHeader.TotalAfterDisc & ", " & rHeader.VatTotal & ", " & rHeader.NetTotal & ", " & CSQ(rHeader.DocStatus) & ", " & CSQ(rHeader.Note) & ", " & rHeader.OverCredit & ", " & rHeader.CreditLimit & ", " & rHeader.CreditBalance & ", " & rHeader.SumNetTotal & ", " & rHeader.OverCreditAmt & ", " & CSQ(rHeader.Latitude) & ", " & CSQ(rHeader.Longtitude) & ", " & CSQ(rHeader.SatelliteTime) & ", " & CSQ(rHeader.ShipAddr) & ", " & rHeader.UpdateStk & ", " & CSQ(rHeader.Date1) & ", " & CSQ(rHeader.Date2) & ", " & rHeader.OneDay & ", " & rHeader.TotalRequisVolume & ", " & rHeader.TotalCurrentStockVolume & ", " & rHeader.TotalVolume & ", " & rHeader.TotalRequisWeight & ", " & rHeader.TotalCurrentStockWeight & ", " & rHeader.GrandTotalWeight & ", " & CSQ(rHeader.CompanyID) & ", " & CSQ(rHeader.BranchCode) & ", " & rHeader.TotalBeforeDiscOfTax & ", " & rHeader.TotalAfterDiscOfTax & ", " & rHeader.NetTotalOfTax & ", " & CSQ(rHeader.BranchNo) & ", " & rHeader.Approved & ")"
            ' Every write in this class calls Execute_NonQuery with False. The count it returns is
            ' kept in recordAffect and is the only success signal.
            recordAffect = Execute_NonQuery(False)
            ' An insert that raises no error but reports no affected row is also returned as
            ' False.
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Add_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
#End Region


#Region "Function FreeItem"


    ''' <summary>
    ''' Get Total FOCAmount All Item In Order Detail
    ''' </summary>
    ''' <param name="xDocNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Get_Detail_FOCAmount(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Dividing qty by unitfactor before multiplying by price means a free line of qty 24,
            ' unitfactor 12 and price 150 adds 2 x 150 = 300. Only isfree = 1 lines count. Any
            ' exception yields 0.0 with no message, so 0.0 can mean either an empty total or a
            ' failed query.
            sql = "  SELECT SUM((qty / unitfactor) * price) AS FOCAmount FROM transac_detail WHERE docno = " & CSQ(xDocNo) & " AND isfree = 1"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try

        Return tDouble
    End Function

    ''' <summary>
    ''' Get Total Amount All Item In Order Detail
    ''' </summary>
    ''' <param name="xDocNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Get_Detail_Amount(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Adds the stored amount of non-free lines across every transaction type of the
            ' document. There is no join to Item, so lines whose item is absent from Item still
            ' count, and nothing is rounded per line, unlike the Round-based sums further on.
            sql = "  SELECT SUM(amount) as SUMAmount FROM transac_detail WHERE docno = " & CSQ(xDocNo) & " AND isfree = 0"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try

        Return tDouble
    End Function
    ''' <summary>
    ''' Same filter as Get_Detail_Amount but sums amountoftax, the column Add_Detail fills from
    ''' AmountOfTax. Errors again give 0.0 silently.
    ''' </summary>
    Friend Function Get_Detail_AmountOfTax(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            sql = "  SELECT SUM(amountoftax) as SUMAmount FROM transac_detail WHERE docno = " & CSQ(xDocNo) & " AND isfree = 0"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try

        Return tDouble
    End Function

    Friend Function Get_BeforeDisc_Sum_Detail(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' For each line, subtracts the item, group, free-item, free-group and combo-set
            ' discounts from Amount and rounds to 2 decimals before summing, so the result is a
            ' sum of rounded line values. For example, Amount 100 with ItemDisc 10 and
            ' AvgGroupDisc 3.333 contributes 86.67. The per-line Avg columns for shop type,
            ' customer, DiscPer and DiscBaht are not subtracted. Only non-free TransacType '3'
            ' lines whose item exists in Item are included.
            sql = " SELECT Sum(Round((D.Amount - D.ItemDisc - D.AvgGroupDisc -D.FreeItemDisc - D.FreeAvgGroupDisc -D.AvgDiscComboSet),2)) as sumNetAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.TransacType = '3' AND D.IsFree = 0"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    Friend Function Get_NetAmount_NonVat(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Extends the Get_BeforeDisc_Sum_Detail expression by also subtracting
            ' AvgShoptypeDisc, AvgCustDisc, AvgDiscPer and AvgDiscBaht, still rounding each line
            ' to 2 decimals, and keeps only items with VatStatus '0'. It applies no TransacType
            ' filter. Example: Amount 200, ItemDisc 20 and AvgCustDisc 9.996 give 170.004, which
            ' is counted as 170.00.
            sql = " SELECT Sum(Round((D.Amount - D.ItemDisc - D.AvgGroupDisc - D.FreeItemDisc - D.FreeAvgGroupDisc - D.AvgDiscComboSet - D.AvgShoptypeDisc - D.AvgCustDisc - D.AvgDiscPer - D.AvgDiscBaht),2)) as sumNetAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.VatStatus = '0'"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    Friend Function Get_Detail_VatAmount_AX(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Sums VatAmount of non-free lines whose item has VatStatus '1' without rounding each
            ' line. Get_Detail_VatAmount below rounds each line to 4 decimals first, so the two
            ' can differ: two lines of 0.33333 sum to 0.66666 here and to 0.6666 there.
            sql = " SELECT SUM(D.VatAmount) as sumVatAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.VatStatus = '1'"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    Friend Function Get_Detail_VatAmount(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            sql = " SELECT SUM(ROUND(D.VatAmount,4)) as sumVatAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.VatStatus = '1'"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    Friend Function Get_Detail_NetAmount(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Sums NetAmount, rounded per line to 4 places, over non-free lines whose item has
            ' VatStatus '1'. The VatStatus '0' side is Get_NetAmount_NonVat, which uses a
            ' different expression and 2-place rounding, so adding the two does not give a
            ' uniformly computed total.
            sql = " SELECT SUM(ROUND(D.NetAmount,4)) as sumNettAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.VatStatus = '1'"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function
    Friend Function Get_Detail_NetAmountOfTax(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Same filter and rounding as Get_Detail_NetAmount, applied to NetAmountOfTax.
            ' Update_Detail_Price, Update_Detail_BeforePromotion and the four Update_Detail_DC
            ' methods write that column alongside NetAmount.
            sql = " SELECT SUM(ROUND(D.NetAmountOfTax,4)) as sumNettAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.VatStatus = '1'"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    Friend Function Exist_Detail_TAX(ByVal xDocNo As String) As Boolean
        Try
            ' Counts non-free lines whose item has factor6 = 1 and returns True when the count is
            ' above zero. The count is stored in recordAffect, so after this call that field no
            ' longer holds a write's row count. An exception is swallowed and read as False, the
            ' same answer as having no such line.
            sql = " select count(d.itemcode) from transac_detail d inner join item on d.itemcode = item.itemcode where d.docno = " & CSQ(xDocNo) & " and d.isfree = 0 and item.factor6 = 1"
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

    Friend Function Get_Detail_Qty(ByVal xDocNo As String) As Integer
        Dim tInteger As Integer = 0
        Try
            ' Sums raw Qty without dividing by UnitFactor, over non-free lines whose item has
            ' NoDisc = 0, so lines of 12 and 5 give 17 whatever their units. Errors return 0.
            sql = " SELECT SUM(D.Qty) as sumQty" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0"
            tInteger = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tInteger = 0
        End Try
        Return tInteger
    End Function

    Friend Function Get_Detail_NetAmount_ForCustomerDiscount(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Sums unrounded NetAmount of non-free lines on items with NoDisc = 0.
            ' Select_Detail_ForCustomerDiscount lists the same lines with the same join and
            ' filters, so its NetAmount column adds up to this total.
            sql = " SELECT SUM(D.NetAmount) as sumNetAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    Friend Function Get_Detail_NetAmount_ForDiscPer(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Subtracts AvgShopTypeDisc and AvgCustDisc from NetAmount for each line, because
            ' Update_Detail_CustomerDiscount stores AvgCustDisc without touching NetAmount.
            ' Example: NetAmount 1000, AvgShopTypeDisc 20 and AvgCustDisc 30 give 950. AvgCustDisc
            ' must already be stored for this total to include it.
            sql = " SELECT SUM(D.NetAmount-D.AvgShopTypeDisc-D.AvgCustDisc) as sumNetAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function
    Friend Function Get_Detail_NetAmount_ForDiscBaht(ByVal xDocNo As String) As Double
        Dim tDouble As Double = 0.0
        Try
            ' Goes one step further than the DiscPer base by also subtracting AvgDiscPer, which
            ' Update_Detail_DiscPer stores without changing NetAmount. Continuing the example, 950
            ' minus AvgDiscPer 95 gives 855, which is what remains after the shop-type, customer
            ' and DiscPer amounts.
            sql = " SELECT SUM(D.NetAmount-D.AvgShopTypeDisc-D.AvgCustDisc-D.AvgDiscPer) as sumNetAmount" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0"
            tDouble = Execute_Scalar_Double()
        Catch ex As Exception
            tDouble = 0.0
        End Try
        Return tDouble
    End Function

    ''' <summary>
    ''' Rewrites the price and four derived money columns of one non-free line, located by document,
    ''' seq and item code across any transaction type. The statement recomputes nothing, so the
    ''' caller must pass values that already agree with each other. Returns True only when at least
    ''' one row is reported as affected.
    ''' </summary>
    Friend Function Update_Detail_Price(ByVal xDocNo As String, ByVal xSeq As Integer, ByVal xItemCode As String, ByVal xPrice As Double, ByVal xAmount As Double, ByVal xNetAmount As Double, ByVal xVatAmount As Double, ByVal xNetAmountOfTax As Double) As Boolean
        Try
            sql = " update transac_detail set " & _
                "price = " & xPrice & " " & _
                ",amount = " & xAmount & " " & _
                ",netamount = " & xNetAmount & " " & _
                ",vatamount = " & xVatAmount & " " & _
                ",netamountoftax = " & xNetAmountOfTax & " " & _
                "where docno = " & CSQ(xDocNo) & " and seq = " & xSeq & " and itemcode = " & CSQ(xItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_Price", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Delete_Detail_Free(ByVal xDocNo As String, ByVal xTransacType As String) As Boolean
        Try
            ' Removes every free line of the given document and transaction type in one statement.
            ' The success test is >= 0, so deleting nothing still returns True, unlike the update
            ' methods, which need at least one row. Errors are silent and give False.
            sql = " delete from transac_detail where docno = " & CSQ(xDocNo) & " and transactype = " & CSQ(xTransacType) & " And isfree = true"
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function
    ''' <summary>
    ''' Returns one TransacType '3' line to an undiscounted state. All item, group, free-item and
    ''' free-group discount levels, the four per-line Avg columns, points, Selected, promotion
    ''' markers including FreeBy, GLAccount and the budget codes are zeroed or emptied, and the
    ''' caller's net, VatAmount and net-of-tax values are written. Price, Amount, Qty and
    ''' AvgDiscComboSet are not touched.
    ''' </summary>
    Friend Function Update_Detail_BeforePromotion(ByVal xDocNo As String, ByVal xSeq As Integer, ByVal xItemCode As String, ByVal xIsFree As Boolean, ByVal xNetAmount As Double, ByVal xVatAmount As Double, ByVal xNetAmountOfTax As Double) As Boolean
        Try
            ' FreeBy is cleared to an empty string rather than NULL, so the reset line still
            ' passes the FreeBy <> filters of the Select_for_ queries, which under SQL comparison
            ' rules would drop a NULL FreeBy.
            sql = " update transac_detail set " & _
               "itemdisc=0, " & _
               "disclevel1=0, disclevel2=0, disclevel3=0, itemdiscperamt=0, itemdiscbaht=0, " & _
               "avggroupdisc=0, groupdisclevel1=0, groupdisclevel2=0, groupdisclevel3=0, groupdiscperamt=0, groupdiscbaht=0, " & _
               "avgcustdisc=0, avgshoptypedisc=0, avgdiscper=0, avgdiscbaht=0, " & _
               "selected=0, itempoint=0, grouppoint=0, " & _
               "freeby='', flagfree='', freebypromtype='', freebypromno='', freebypromcode='', freebystepno=0, " & _
               "glaccount='', " & _
               "freeitemdisc=0, " & _
               "freedisclevel1=0, freedisclevel2=0, freedisclevel3=0, freeitemdiscperamt=0, freeitemdiscbaht=0, " & _
               "freeavggroupdisc=0, " & _
               "freegroupdisclevel1=0, freegroupdisclevel2=0, freegroupdisclevel3=0, freegroupdiscperamt=0, freegroupdiscbaht=0, " & _
               "budgetcode='', accountcode='', subaccountcode='', costcentercode='', " & _
               "netamount = " & xNetAmount & ", " & _
               "vatamount = " & xVatAmount & ", " & _
               "netamountoftax = " & xNetAmountOfTax & " " & _
               "where docno = " & CSQ(xDocNo) & " and transactype = '3' and seq = " & xSeq & " and itemcode = " & CSQ(xItemCode)
            ' The isfree clause is appended last so that a free line and a non-free line sharing a
            ' seq and item code are reset by separate calls.
            If xIsFree Then
                sql &= " and isfree = 1"
            Else
                sql &= " and isfree = 0"
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_BeforePromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return IsSuccess
    End Function


    Friend Function Delete_Detail_FreeByBLL(ByVal xDocNo As String, ByVal xTransacType As String) As Boolean
        Try
            ' Narrower than Delete_Detail_Free: only free lines whose freebypromtype is 'BLL' are
            ' removed, and free lines from other promotion types stay. Zero deletions still count
            ' as success.
            sql = " delete from transac_detail where docno = " & CSQ(xDocNo) & " and transactype = " & CSQ(xTransacType) & " and isfree = true and freebypromtype = 'BLL'"
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

    ''' <summary>
    ''' Writes only the six header discount fields, matched by DocNo alone. Totals are written
    ''' separately by Update_Header, so both must run for the header's discounts and totals to
    ''' describe the same state.
    ''' </summary>
    Friend Function Update_Header_Discount(ByVal rHeader As Transac.TransacHeaderType) As Boolean
        Try
            sql = " update transac_header set " & _
                "shoptypedisc = " & rHeader.ShopTypeDisc & " " & _
                ",custdisc = " & rHeader.CustDisc & " " & _
                ",discper = " & rHeader.DiscPer & " " & _
                ",discperamt = " & rHeader.DiscPerAmt & " " & _
                ",discbaht = " & rHeader.DiscBaht & " " & _
                ",totalcoupon = " & rHeader.TotalCoupon & " " & _
                "where docno = " & CSQ(rHeader.DocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Header_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
    ''' <summary>
    ''' Stores the before- and after-discount totals, NetTotal, VatTotal, CreditLimit and their
    ''' OfTax counterparts exactly as rHeader holds them, with no recalculation. Returns True only
    ''' when a header with that DocNo is reported as affected.
    ''' </summary>
    Friend Function Update_Header(ByVal rHeader As Transac.TransacHeaderType) As Boolean
        Try
            sql = " update transac_header set " & _
                "totalbeforedisc = " & rHeader.TotalBeforeDisc & " " & _
                ",totalafterdisc = " & rHeader.TotalAfterDisc & " " & _
                ",nettotal = " & rHeader.NetTotal & " " & _
                ",vattotal = " & rHeader.VatTotal & " " & _
                ",creditlimit = " & rHeader.CreditLimit & " " & _
                ",totalbeforediscoftax = " & rHeader.TotalBeforeDiscOfTax & " " & _
                ",totalafterdiscoftax = " & rHeader.TotalAfterDiscOfTax & " " & _
                ",nettotaloftax = " & rHeader.NetTotalOfTax & " " & _
                "where docno = " & CSQ(rHeader.DocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
#End Region

#Region "Function Range"
    ''' <summary>
    ''' Select Detail for Discount Range in DCI
    ''' -------------------------------------------------------------
    ''' DocumentType       : SC
    ''' FunctionName       : SelectForDCI
    ''' Parameter In       : DocNo
    ''' Parameter Out      : DataSet 
    ''' ReturnValue        : True/False
    ''' </summary>
    Friend Function Select_for_DCI(ByRef dsData As DataSet, ByVal xDocNo As Object _
                                   , ByVal discGroup As Boolean _
                                   , ByVal freeItem As Boolean _
                                   , ByVal freeGroup As Boolean) As Boolean
        Try
            ' Produces one row per item code, with Qty and Amount summed over its non-free lines.
            ' SuperSKU here is just the item code, unlike the _supersku queries, which derive it
            ' from Item.SuperSKU. Amount removes AvgGroupDisc and the free discounts but keeps
            ' ItemDisc, the column Update_Detail_DCI writes. The document and IsFree conditions
            ' sit in the join's ON clause, which for an inner join filters the same rows as WHERE
            ' would.
            sql = " SELECT DISTINCT D.ItemCode, D.ItemCode AS SuperSKU ,SUM(D.Qty) AS Qty " & _
            ",SUM(D.Amount-D.AvgGroupDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS Amount " & _
            ",Item.VatStatus,Item.NoDisc, Item.Factor6" & _
            " FROM Transac_Detail D" & _
            " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
            " AND D.DocNo = " & CSQ(xDocNo) & _
            " AND D.IsFree = 0"

            ' Each flag set to True drops lines whose FreeBy carries that marker. Under SQL
            ' comparison rules a NULL FreeBy fails any <> or NOT IN test, so such lines disappear
            ' as soon as any flag is set, while lines with FreeBy = '' stay.
            If discGroup = True Then
                sql &= " AND D.FreeBy <> 'DCG'"
            End If
            'เช็คว่าเป็น Free Item เป็น Free Item และอื่นๆ Free Group และอื่นๆ ด้วยเช่นกัน
            If freeItem And freeGroup Then
                ' NOT IN with both markers returns the same rows as the two separate <> clauses in
                ' the Else branch would; only the text differs.
                sql &= " AND D.FreeBy NOT IN ('FRI','FRG')"
            Else
                If freeItem Then
                    sql &= " AND D.FreeBy <> 'FRI'"
                End If
                If freeGroup Then
                    sql &= " AND D.FreeBy <> 'FRG'"
                End If
            End If
            ' Results go into the Detail table of dsData, ordered by item code. Any exception,
            ' including a malformed statement, returns False with no message.
            sql &= " GROUP BY D.ItemCode ORDER BY D.ItemCode"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function
    ''' <summary>
    ''' Select Detail for Discount Range in DCG
    ''' -------------------------------------------------------------
    ''' DocumentType       : SC
    ''' FunctionName       : SelectForDCG
    ''' Parameter In       : DocNo
    ''' Parameter Out      : DataSet 
    ''' ReturnValue        : True/False
    ''' </summary>
    Friend Function Select_for_DCG(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xItemCode As String, ByVal DiscItem As Boolean, ByVal FreeItem As Boolean, ByVal FreeGroup As Boolean) As Boolean
        Try
            ' Returns the individual non-free lines of one item code, ordered by Seq, rather than
            ' totals. Its Amount removes ItemDisc and the free discounts but keeps AvgGroupDisc,
            ' the column Update_Detail_DCG writes, which is the reverse of Select_for_DCI.
            sql = " SELECT D.Seq,D.ItemCode,D.IsFree,D.Qty,D.UnitCode,D.UnitFactor " & _
                ",(D.Amount-D.ItemDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS Amount " & _
                ",D.FreeBy,D.FreeByPromType " & _
                ",Item.VatStatus,Item.NoDisc, Item.Factor6" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode) & _
                " AND D.IsFree = 0"
            ' DiscItem excludes lines whose FreeBy is 'DCI', matching how discGroup in
            ' Select_for_DCI excludes 'DCG'.
            If DiscItem Then
                sql &= " AND D.FreeBy <> 'DCI'"
            End If
            'เช็คว่าเป็น Free Item เป็น Free Item และอื่นๆ Free Group และอื่นๆ ด้วยเช่นกัน
            If FreeItem And FreeGroup Then
                sql &= " AND D.FreeBy NOT IN ('FRI','FRG')"
            Else
                If FreeItem Then
                    sql &= " AND D.FreeBy <> 'FRI'"
                End If
                If FreeGroup Then
                    sql &= " AND D.FreeBy <> 'FRG'"
                End If
            End If
            sql &= " ORDER BY D.Seq,D.ItemCode"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function


    Friend Function Select_for_DCG_supersku(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xSuperSKU As String, ByVal DiscItem As Boolean, ByVal FreeItem As Boolean, ByVal FreeGroup As Boolean) As Boolean
        Try
            ' Matches lines by their item's SuperSKU group rather than by one item code, and a
            ' NULL or empty SuperSKU falls back to the item's own code. For example, items X1 and
            ' X2 with SuperSKU 'S' both match 'S', while item Y with an empty SuperSKU matches
            ' only 'Y'. AmountOLD repeats Amount with AvgGroupDisc also removed, and VatAmount and
            ' NetAmount are returned as well.
            sql = " SELECT D.Seq,D.ItemCode,D.IsFree,D.Qty,D.UnitCode,D.UnitFactor " & _
                ",(D.Amount-D.ItemDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS Amount " & _
                ",(D.Amount-D.ItemDisc-D.AvgGroupdisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS AmountOLD " & _
                ",D.VatAmount,D.NetAmount " & _
                ",D.FreeBy,D.FreeByPromType " & _
                ",Item.VatStatus,Item.NoDisc ,Item.Factor6" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND (CASE WHEN Item.SuperSKU = '' THEN Item.ItemCode ELSE IFNULL(Item.SuperSKU,Item.ItemCode) END) = " & CSQ(xSuperSKU) & _
                " AND D.IsFree = 0"
            If DiscItem Then
                sql &= " AND D.FreeBy <> 'DCI'"
            End If
            'เช็คว่าเป็น Free Item เป็น Free Item และอื่นๆ Free Group และอื่นๆ ด้วยเช่นกัน
            If FreeItem And FreeGroup Then
                sql &= " AND D.FreeBy NOT IN ('FRI','FRG')"
            Else
                If FreeItem Then
                    sql &= " AND D.FreeBy <> 'FRI'"
                End If
                If FreeGroup Then
                    sql &= " AND D.FreeBy <> 'FRG'"
                End If
            End If
            sql &= " ORDER BY D.Seq,D.ItemCode"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

    Friend Function Select_for_DCI2(ByRef dsData As DataSet, ByVal xDocNo As String,
                                    ByVal DiscItem As Boolean,
                                    ByVal DiscGroup As Boolean,
                                    ByVal FreeGroup As Boolean) As Boolean
        Try

            ' Grouped per item like Select_for_DCI, but its Amount removes ItemDisc, AvgGroupDisc
            ' and FreeAvgGroupDisc while keeping FreeItemDisc, the column Update_Detail_DCI2
            ' writes. It has no flag for 'FRI'; instead it filters 'DCI', 'DCG' and 'FRG'
            ' independently.
            sql = " SELECT DISTINCT D.ItemCode, D.ItemCode AS SuperSKU ,SUM(D.Qty) AS Qty " & _
            ",SUM(D.Amount-D.ItemDisc-D.AvgGroupDisc-D.FreeAvgGroupDisc) AS Amount " & _
            ",Item.VatStatus,Item.NoDisc, Item.Factor6 FROM Transac_Detail D" & _
            " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
            " AND D.DocNo = " & CSQ(xDocNo) & _
            " AND D.IsFree = 0"
            If DiscItem Then
                sql &= " AND D.FreeBy <> 'DCI'"
            End If
            If DiscGroup Then
                sql &= " AND D.FreeBy <> 'DCG'"
            End If


            If FreeGroup Then
                sql &= " AND D.FreeBy <> 'FRG'"
            End If
            sql &= " GROUP BY D.ItemCode ORDER BY D.ItemCode"

            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

    Friend Function Select_for_DCG2_supersku(ByRef dsData As DataSet, ByVal xDocNo As String,
                                             ByVal xSuperSKU As String, ByVal DiscItem As Boolean,
                                             ByVal DiscGroup As Boolean, ByVal FreeItem As Boolean) As Boolean
        Try

            ' Uses the same SuperSKU matching and extra columns as Select_for_DCG_supersku, but
            ' returns OrderQty in place of Qty, so callers read a different quantity column here.
            ' Its flags exclude 'DCI', 'DCG' and 'FRI'.
            sql = " SELECT D.Seq,D.ItemCode,D.IsFree,D.OrderQty,D.UnitCode,D.UnitFactor " & _
                ",(D.Amount-D.ItemDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS Amount " & _
                ",(D.Amount-D.ItemDisc-D.AvgGroupdisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS AmountOLD " & _
                ",D.VatAmount,D.NetAmount " & _
                ",D.FreeBy,D.FreeByPromType " & _
                ",Item.VatStatus,Item.NoDisc ,Item.Factor6 " & _
                "FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND (CASE WHEN Item.SuperSKU = '' THEN Item.ItemCode ELSE IFNULL(Item.SuperSKU,Item.ItemCode) END) = " & CSQ(xSuperSKU) & _
                " AND D.IsFree = 0"
            If DiscItem Then
                sql &= " AND D.FreeBy <> 'DCI'"
            End If

            If DiscGroup Then
                sql &= " AND D.FreeBy <> 'DCG'"
            End If
            If FreeItem Then
                sql &= " AND D.FreeBy <> 'FRI'"
            End If
            sql &= " ORDER BY D.Seq,D.ItemCode"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try
        Return IsSuccess
    End Function

    Friend Function Select_for_DCG2(ByRef dsData As DataSet, ByVal xDocNo As String,
                                    ByVal xItemCode As String, ByVal DiscItem As Boolean,
                                    ByVal DiscGroup As Boolean, ByVal FreeItem As Boolean) As Boolean
        Try

            ' Single-item counterpart of Select_for_DCG2_supersku. It returns Qty rather than
            ' OrderQty and omits AmountOLD, VatAmount and NetAmount.
            sql = " SELECT D.Seq,D.ItemCode,D.IsFree,D.Qty,D.UnitCode,D.UnitFactor " & _
                ",(D.Amount-D.ItemDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS Amount " & _
                ",D.FreeBy,D.FreeByPromType " & _
                ",Item.VatStatus,Item.NoDisc, Item.Factor6" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode) & _
                " AND D.IsFree = 0"
            If DiscItem Then
                sql &= " AND D.FreeBy <> 'DCI'"
            End If
            If DiscGroup Then
                sql &= " AND D.FreeBy <> 'DCG'"
            End If

            If FreeItem Then
                sql &= " AND D.FreeBy <> 'FRI'"
            End If
            sql &= " ORDER BY D.Seq,D.ItemCode"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function
    Friend Function Select_Detail_ForCustomerDiscount(ByRef dsData As DataSet, ByVal xDocNo As Object) As Boolean
        Try
            ' Lists, ordered by Seq, the lines behind Get_Detail_NetAmount_ForCustomerDiscount,
            ' each with Amount, Qty, NetAmount, Cost and the item's VatStatus and Factor6.
            sql = " SELECT D.Seq,D.ItemCode,D.Amount,D.Qty,Item.VatStatus ,D.NetAmount ,D.Cost,Item.Factor6" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0 ORDER BY D.Seq,D.ItemCode"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

    Friend Function Select_Detail_byFree(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xIsFree As Boolean) As Boolean
        Try
            ' Returns every column of each line and its item, plus AmountTotal, which removes the
            ' item, group and both free discounts from Amount but none of the per-line Avg
            ' columns. Both tables are selected with *, so the result carries ItemCode from each
            ' of them.
            sql = " SELECT D.*, Item.*, (D.Amount-D.ItemDisc-D.AvgGroupDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) as AmountTotal" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo)
            If xIsFree Then
                sql &= " AND D.IsFree = 1"
            Else
                sql &= " AND D.IsFree = 0"
            End If
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

#End Region

#Region "Function Item"
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xItemCode As String) As Boolean
        Try
            ' Same columns as Select_Detail_byFree, restricted to the non-free lines of one item
            ' code; several lines with different Seq values can come back.
            sql = " SELECT D.*, Item.*, (D.Amount-D.ItemDisc-D.AvgGroupDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) as AmountTotal" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode) & _
                " AND D.IsFree = 0"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function

    Friend Function Select_Detail_ForDiscPer(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            ' NetAmount in this result is already reduced by AvgShopTypeDisc and AvgCustDisc, and
            ' the join and filters match Get_Detail_NetAmount_ForDiscPer, so the rows add up to
            ' that total. There is no ORDER BY, so row order is whatever the engine returns.
            sql = " SELECT D.Seq,D.ItemCode,D.VatAmount ,(D.NetAmount-D.AvgShopTypeDisc-D.AvgCustDisc) AS NetAmount ,Item.VatStatus,Item.NoDisc ,Item.Factor6 ,D.Cost" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function
    Friend Function Select_Detail_ForDiscBaht(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            ' NetAmount here is additionally reduced by AvgDiscPer, matching the expression and
            ' filters of Get_Detail_NetAmount_ForDiscBaht, so the rows add up to that total.
            sql = " SELECT D.Seq,D.ItemCode,D.VatAmount ,(D.NetAmount-D.AvgShopTypeDisc-D.AvgCustDisc-D.AvgDiscPer) AS NetAmount ,Item.VatStatus,Item.NoDisc ,Item.Factor6 ,D.Cost" & _
                " FROM Transac_Detail D" & _
                " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.IsFree = 0 AND Item.NoDisc = 0"
            Call Fill_DataSet(dsData, "Detail")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function
    Friend Function Select_Detail_byItem(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            ' Returns one row per item code among the non-free lines, with the number of lines and
            ' the summed OrderQty, in a DetailItem table rather than Detail. There is no join to
            ' Item, so lines whose item code is absent from Item are counted here even though the
            ' joined queries skip them.
            sql = " SELECT DISTINCT ItemCode, COUNT(ItemCode) AS CountItem, SUM(OrderQty) AS SumOrderQty" & _
            " FROM Transac_Detail WHERE DocNo = " & CSQ(xDocNo) & " AND IsFree = 0" & _
            " GROUP BY ItemCode"
            Call Fill_DataSet(dsData, "DetailItem")
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
        End Try
        Return IsSuccess
    End Function
    Friend Function Get_Detail(ByRef rDetail As Transac.TransacDetailType, ByVal xDocNo As String, ByVal xSeq As Short, ByVal xItemCode As String, ByVal xIsFree As Boolean) As Boolean
        Try
            ' Looks up one line by its full key of document, seq, item code and free flag. The
            ' Boolean is concatenated directly, so Visual Basic writes it into the statement as
            ' the literal True or False.
            sql = " select * from transac_detail where docno = " & CSQ(xDocNo) & " and seq = " & xSeq & " and itemcode = " & CSQ(xItemCode) & " and isfree = " & xIsFree
            Call Execute_Reader()
            ' As in Get_Header, only the ODBC connection type fills rDetail; any other type leaves
            ' it unchanged and the method still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rDetail.IsRecord = True
                        rDetail.DocNo = xDocNo
                        rDetail.Seq = xSeq
                        rDetail.ItemCode = xItemCode
                        ' IsFree and the remaining columns come from the row through CV, while
                        ' DocNo, Seq and ItemCode are taken from the arguments used in the WHERE
                        ' clause.
                        rDetail.IsFree = CV.Short(Odbc_Dr("IsFree"))
                        rDetail.PackSize = CV.Integer(Odbc_Dr("PackSize"))
                        rDetail.Qty = CV.Integer(Odbc_Dr("Qty"))
                        rDetail.UnitCode = CV.String(Odbc_Dr("UnitCode"))
                        rDetail.UnitFactor = CV.Double(Odbc_Dr("UnitFactor"))
                        rDetail.Cost = CV.Double(Odbc_Dr("Cost"))
                        rDetail.Price = CV.Double(Odbc_Dr("Price"))
                        rDetail.Amount = CV.Double(Odbc_Dr("Amount"))
                        rDetail.ItemDisc = CV.Double(Odbc_Dr("ItemDisc"))
                        rDetail.DiscLevel1 = CV.Double(Odbc_Dr("DiscLevel1"))
                        rDetail.DiscLevel2 = CV.Double(Odbc_Dr("DiscLevel2"))
                        rDetail.DiscLevel3 = CV.Double(Odbc_Dr("DiscLevel3"))
                        rDetail.ItemDiscPerAmt = CV.Double(Odbc_Dr("ItemDiscPerAmt"))
                        rDetail.ItemDiscBaht = CV.Double(Odbc_Dr("ItemDiscBaht"))
                        rDetail.AvgGroupDisc = CV.Double(Odbc_Dr("AvgGroupDisc"))
                        rDetail.GroupDiscLevel1 = CV.Double(Odbc_Dr("GroupDiscLevel1"))
                        rDetail.GroupDiscLevel2 = CV.Double(Odbc_Dr("GroupDiscLevel2"))
                        rDetail.GroupDiscLevel3 = CV.Double(Odbc_Dr("GroupDiscLevel3"))
                        rDetail.GroupDiscPerAmt = CV.Double(Odbc_Dr("GroupDiscPerAmt"))
                        rDetail.GroupDiscBaht = CV.Double(Odbc_Dr("GroupDiscBaht"))
                        rDetail.AvgCustDisc = CV.Double(Odbc_Dr("AvgCustDisc"))
                        rDetail.AvgShopTypeDisc = CV.Double(Odbc_Dr("AvgShopTypeDisc"))
                        rDetail.AvgDiscPer = CV.Double(Odbc_Dr("AvgDiscPer"))
                        rDetail.AvgDiscBaht = CV.Double(Odbc_Dr("AvgDiscBaht"))
                        rDetail.NetAmount = CV.Double(Odbc_Dr("NetAmount"))
                        rDetail.VatAmount = CV.Double(Odbc_Dr("VatAmount"))
                        rDetail.FreeBy = CV.String(Odbc_Dr("FreeBy"))
                        rDetail.Selected = CV.Short(Odbc_Dr("Selected"))
                        rDetail.WhsCode = CV.String(Odbc_Dr("WhsCode"))
                        rDetail.ItemPoint = CV.Double(Odbc_Dr("ItemPoint"))
                        rDetail.GroupPoint = CV.Double(Odbc_Dr("GroupPoint"))
                        rDetail.FlagFree = CV.String(Odbc_Dr("FlagFree"))
                        rDetail.FreeByPromType = CV.String(Odbc_Dr("FreeByPromType"))
                        rDetail.FreeByPromNo = CV.String(Odbc_Dr("FreeByPromNo"))
                        rDetail.FreeByPromCode = CV.String(Odbc_Dr("FreeByPromCode"))
                        rDetail.FreeByStepNo = CV.Short(Odbc_Dr("FreeByStepNo"))
                        rDetail.GLAccount = CV.String(Odbc_Dr("GLAccount"))
                        rDetail.OrderType = CV.String(Odbc_Dr("OrderType"))
                        rDetail.PointByPromType = CV.String(Odbc_Dr("PointByPromType"))
                        rDetail.PointByPromNo = CV.String(Odbc_Dr("PointByPromNo"))
                        rDetail.PointByPromCode = CV.String(Odbc_Dr("PointByPromCode"))
                        rDetail.FreeItemDisc = CV.Double(Odbc_Dr("FreeItemDisc"))
                        rDetail.FreeDiscLevel1 = CV.Double(Odbc_Dr("FreeDiscLevel1"))
                        rDetail.FreeDiscLevel2 = CV.Double(Odbc_Dr("FreeDiscLevel2"))
                        rDetail.FreeDiscLevel3 = CV.Double(Odbc_Dr("FreeDiscLevel3"))
                        rDetail.FreeItemDiscPerAmt = CV.Double(Odbc_Dr("FreeItemDiscPerAmt"))
                        rDetail.FreeItemDiscBaht = CV.Double(Odbc_Dr("FreeItemDiscBaht"))
                        rDetail.FreeAvgGroupDisc = CV.Double(Odbc_Dr("FreeAvgGroupDisc"))
                        rDetail.FreeGroupDiscLevel1 = CV.Double(Odbc_Dr("FreeGroupDiscLevel1"))
                        rDetail.FreeGroupDiscLevel2 = CV.Double(Odbc_Dr("FreeGroupDiscLevel2"))
                        rDetail.FreeGroupDiscLevel3 = CV.Double(Odbc_Dr("FreeGroupDiscLevel3"))
                        rDetail.FreeGroupDiscPerAmt = CV.Double(Odbc_Dr("FreeGroupDiscPerAmt"))
                        rDetail.FreeGroupDiscBaht = CV.Double(Odbc_Dr("FreeGroupDiscBaht"))
                        rDetail.PriceOfTax = CV.Double(Odbc_Dr("PriceOfTax"))
                        rDetail.AmountOfTax = CV.Double(Odbc_Dr("AmountOfTax"))
                        rDetail.NetAmountOfTax = CV.Double(Odbc_Dr("NetAmountOfTax"))
                    Else
                        ' Unlike Get_Header, a miss is made explicit: IsRecord becomes False and
                        ' the key fields are filled from the arguments, so the record still
                        ' identifies the line that was looked for.
                        rDetail.IsRecord = False
                        rDetail.DocNo = xDocNo
                        rDetail.Seq = xSeq
                        rDetail.ItemCode = xItemCode
                        rDetail.IsFree = xIsFree
                    End If
                    Odbc_Dr.Close()
            End Select
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Get_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Update_Detail_DCI(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Stores one non-free TransacType '3' line's ItemDisc breakdown together with the new
            ' NetAmount, VatAmount, NetAmountOfTax, FreeBy marker and budget codes. The FreeBy
            ' written here is what the flags of the Select_for_ queries later compare against, so
            ' it decides which later queries skip the line.
            sql = " update transac_detail set " & _
                "itemdisc = " & rDetail.ItemDisc & " " & _
                ",discLevel1 = " & rDetail.DiscLevel1 & " " & _
                ",discLevel2 = " & rDetail.DiscLevel2 & " " & _
                ",discLevel3 = " & rDetail.DiscLevel3 & " " & _
                ",itemdiscperamt = " & rDetail.ItemDiscPerAmt & " " & _
                ",itemdiscbaht = " & rDetail.ItemDiscBaht & " " & _
                ",netamount = " & rDetail.NetAmount & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                ",freeby = " & CSQ(rDetail.FreeBy) & " " & _
                ",budgetcode = " & CSQ(rDetail.Budget.BudgetCode) & " " & _
                ",accountcode = " & CSQ(rDetail.Budget.AccountCode) & " " & _
                ",subaccountcode = " & CSQ(rDetail.Budget.SubAccountCode) & " " & _
                ",costcentercode = " & CSQ(rDetail.Budget.CostCenterCode) & " " & _
                ",netamountoftax = " & rDetail.NetAmountOfTax & " " & _
               "where docno = " & CSQ(rDetail.DocNo) & " and transactype = '3' and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_DCI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Update_Detail_DCG(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Uses the same line key and the same net, VatAmount, FreeBy and budget columns as
            ' Update_Detail_DCI, but writes AvgGroupDisc and its levels instead of ItemDisc.
            ' Because FreeBy is overwritten, a line touched by both keeps only the marker of
            ' whichever update ran last.
            sql = " update transac_detail set " & _
                "avggroupdisc = " & rDetail.AvgGroupDisc & " " & _
                ",groupdiscLevel1 = " & rDetail.GroupDiscLevel1 & " " & _
                ",groupdiscLevel2 = " & rDetail.GroupDiscLevel2 & " " & _
                ",groupdiscLevel3 = " & rDetail.GroupDiscLevel3 & " " & _
                ",groupdiscperamt = " & rDetail.GroupDiscPerAmt & " " & _
                ",groupdiscbaht = " & rDetail.GroupDiscBaht & " " & _
                ",netamount = " & rDetail.NetAmount & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                ",freeby = " & CSQ(rDetail.FreeBy) & " " & _
                ",budgetcode = " & CSQ(rDetail.Budget.BudgetCode) & " " & _
                ",accountcode = " & CSQ(rDetail.Budget.AccountCode) & " " & _
                ",subaccountcode = " & CSQ(rDetail.Budget.SubAccountCode) & " " & _
                ",costcentercode = " & CSQ(rDetail.Budget.CostCenterCode) & " " & _
                ",netamountoftax = " & rDetail.NetAmountOfTax & " " & _
                "where docno = " & CSQ(rDetail.DocNo) & " and transactype = '3' and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_DCG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
    Friend Function Update_Detail_DCI2(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Writes the FreeItemDisc breakdown, the column Select_for_DCI2 leaves inside its
            ' Amount, plus the same net, VatAmount, FreeBy and budget columns as the other
            ' Update_Detail_DC methods.
            sql = " update transac_detail set " & _
                "freeitemdisc = " & rDetail.FreeItemDisc & " " & _
                ",freediscLevel1 = " & rDetail.FreeDiscLevel1 & " " & _
                ",freediscLevel2 = " & rDetail.FreeDiscLevel2 & " " & _
                ",freediscLevel3 = " & rDetail.FreeDiscLevel3 & " " & _
                ",freeitemdiscperamt = " & rDetail.FreeItemDiscPerAmt & " " & _
                ",freeitemdiscbaht = " & rDetail.FreeItemDiscBaht & " " & _
                ",netamount = " & rDetail.NetAmount & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                ",freeby = " & CSQ(rDetail.FreeBy) & " " & _
                ",budgetcode = " & CSQ(rDetail.Budget.BudgetCode) & " " & _
                ",accountcode = " & CSQ(rDetail.Budget.AccountCode) & " " & _
                ",subaccountcode = " & CSQ(rDetail.Budget.SubAccountCode) & " " & _
                ",costcentercode = " & CSQ(rDetail.Budget.CostCenterCode) & " " & _
                ",netamountoftax = " & rDetail.NetAmountOfTax & " " & _
               "where docno = " & CSQ(rDetail.DocNo) & " and transactype = '3' and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_DCI2", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Update_Detail_DCG2(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Writes the FreeAvgGroupDisc breakdown. Like the other three Update_Detail_DC
            ' methods, it matches only TransacType '3' lines with isfree = 0 and returns False
            ' when no row is reported as affected.
            sql = " update transac_detail set " & _
                "freeavggroupdisc = " & rDetail.FreeAvgGroupDisc & " " & _
                ",freegroupdiscLevel1 = " & rDetail.FreeGroupDiscLevel1 & " " & _
                ",freegroupdiscLevel2 = " & rDetail.FreeGroupDiscLevel2 & " " & _
                ",freegroupdiscLevel3 = " & rDetail.FreeGroupDiscLevel3 & " " & _
                ",freegroupdiscperamt = " & rDetail.FreeGroupDiscPerAmt & " " & _
                ",freegroupdiscbaht = " & rDetail.FreeGroupDiscBaht & " " & _
                ",netamount = " & rDetail.NetAmount & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                ",freeby = " & CSQ(rDetail.FreeBy) & " " & _
                ",budgetcode = " & CSQ(rDetail.Budget.BudgetCode) & " " & _
                ",accountcode = " & CSQ(rDetail.Budget.AccountCode) & " " & _
                ",subaccountcode = " & CSQ(rDetail.Budget.SubAccountCode) & " " & _
                ",costcentercode = " & CSQ(rDetail.Budget.CostCenterCode) & " " & _
                ",netamountoftax = " & rDetail.NetAmountOfTax & " " & _
               "where docno = " & CSQ(rDetail.DocNo) & " and transactype = '3' and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_DCG2", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Update_Detail_CustomerDiscount(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Stores only AvgCustDisc and VatAmount; NetAmount keeps its value, which is why
            ' Get_Detail_NetAmount_ForDiscPer and Select_Detail_ForDiscPer subtract AvgCustDisc
            ' themselves. This key has no TransacType condition, unlike the Update_Detail_DC
            ' methods.
            sql = " update transac_detail set " & _
                "avgcustdisc = " & rDetail.AvgCustDisc & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                "where docno = " & CSQ(rDetail.DocNo) & " and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_CustomerDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
    Friend Function Update_Detail_DiscPer(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Stores AvgDiscPer and VatAmount only. The DiscBaht base queries subtract this
            ' column, so it has to be written for every line before those queries run.
            sql = " update transac_detail set " & _
                "avgdiscper = " & rDetail.AvgDiscPer & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                "where docno = " & CSQ(rDetail.DocNo) & " and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_DiscPer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
    Friend Function Update_Detail_DiscBaht(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try
            ' Stores AvgDiscBaht and VatAmount. Of the queries in this class, only
            ' Get_NetAmount_NonVat subtracts AvgDiscBaht from a line amount.
            sql = " update transac_detail set " & _
                "avgdiscbaht = " & rDetail.AvgDiscBaht & " " & _
                ",vatamount = " & rDetail.VatAmount & " " & _
                "where docno = " & CSQ(rDetail.DocNo) & " and seq = " & rDetail.Seq & " and itemcode = " & CSQ(rDetail.ItemCode) & " and isfree = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_DiscBaht", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Update_Diff_AvgCustDisc(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            ' Adds xAvgDiff to the AvgCustDisc of the single non-free TransacType '3' line that
            ' currently has the largest AvgCustDisc. For lines holding 10, 25 and 15 and a diff of
            ' -0.02, the 25 line becomes 24.98. Ties are settled by whichever row the engine
            ' returns first under LIMIT 1. The inner select is wrapped in a derived table named
            ' detail because engines such as MySQL reject a subquery that reads the table being
            ' updated.
            sql = " UPDATE Transac_Detail SET AvgCustDisc = AvgCustDisc + " & xAvgDiff & " WHERE" & _
            " DocNo = " & CSQ(xDocNo) & " AND TransacType ='3' AND IsFree = 0 AND Seq = (select seq from (SELECT Seq FROM Transac_Detail WHERE DocNo = " & CSQ(xDocNo) & " AND TransacType ='3' AND IsFree = 0 ORDER BY AvgCustDisc DESC LIMIT 1) as detail)"
            recordAffect = Execute_NonQuery(False)
            ' IsSuccess is set without looking at recordAffect, so a document with no matching
            ' line still returns True.
            IsSuccess = True
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Diff_AvgCustDisc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function

    Friend Function Add_Detail(ByVal rDetail As Transac.TransacDetailType) As Boolean
        Try

            ' The column list and the VALUES list must stay aligned position by position. As in
            ' Add_Header, strings pass through CSQ and numbers are concatenated with Visual
            ' Basic's culture-dependent conversion. Budget codes come from the nested
            ' rDetail.Budget structure.
            sql = " INSERT INTO Transac_Detail(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize" & _
                ", Qty, UnitCode, UnitFactor, RefQty, RefUnitCode, RefUnitFactor" & _
                ", Cost, Price, Amount, ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, ItemDiscPerAmt, ItemDiscBaht" & _
                ", AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, NetAmount, VatAmount, FreeBy" & _
                ", RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode" & _
                ", KeyInQty, SuggestQty, RequisVolume, CurrentStock, CurrentStockVolume, TotalVolume " & _
                ", RequisWeight, CurrentStockWeight, TotalWeight, FlagFree, FreeByPromType, FreeByPromNo, FreeByPromCode, FreeByStepNo, GLAccount, OrderType" & _
                ", AvgGroupDisc, GroupDiscLevel1,GroupDiscLevel2,GroupDiscLevel3,GroupDiscPerAmt,GroupDiscBaht" & _
                ", FreeItemDisc, FreeDiscLevel1,FreeDiscLevel2,FreeDiscLevel3,FreeItemDiscPerAmt,FreeItemDiscBaht" & _
                ", FreeAvgGroupDisc, FreeGroupDiscLevel1,FreeGroupDiscLevel2,FreeGroupDiscLevel3,FreeGroupDiscPerAmt,FreeGroupDiscBaht" & _
                ", BudgetCode, AccountCode, SubAccountCode, CostCenterCode" & _
                ", PriceOfTax, AmountOfTax, NetAmountOfTax)" & _
                " VALUES(" & CSQ(rDetail.DocNo) & ", " & CSQ(rDetail.TransacType) & ", " & rDetail.Seq & ", " & CSQ(rDetail.ItemCode) & ", " & rDetail.IsFree & ", " & rDetail.PackSize & _
                ", " & rDetail.Qty & ", " & CSQ(rDetail.UnitCode) & ", " & rDetail.UnitFactor & ", " & rDetail.RefQty & ", " & CSQ(rDetail.RefUnitCode) & ", " & rDetail.RefUnitFactor & _
                ", " & rDetail.Cost & ", " & rDetail.Price & ", " & rDetail.Amount & ", " & rDetail.ItemDisc & ", " & rDetail.DiscLevel1 & ", " & rDetail.DiscLevel2 & ", " & rDetail.DiscLevel3 & ", " & rDetail.ItemDiscPerAmt & ", " & rDetail.ItemDiscBaht & _
                ", " & rDetail.AvgCustDisc & ", " & rDetail.AvgShopTypeDisc & ", " & rDetail.AvgDiscPer & ", " & rDetail.AvgDiscBaht & ", " & rDetail.NetAmount & ", " & rDetail.VatAmount & ", " & CSQ(rDetail.FreeBy) & _
                ", " & CSQ(rDetail.RTypeCode) & ", " & CSQ(rDetail.InvNumber) & ", " & CSQ(rDetail.InvDate) & ", " & rDetail.Selected & ", " & CSQ(rDetail.TranNote) & ", " & CSQ(rDetail.WhsCode) & _
                ", " & rDetail.KeyInQty & ", " & rDetail.SuggestQty & ", " & rDetail.RequisVolume & ", " & CSQ(rDetail.CurrentStock) & ", " & rDetail.CurrentStockVolume & ", " & rDetail.TotalVolume & _
                ", " & rDetail.RequisWeight & ", " & rDetail.CurrentStockWeight & ", " & rDetail.TotalWeight & ", " & CSQ(rDetail.FlagFree) & ", " & CSQ(rDetail.FreeByPromType) & ", " & CSQ(rDetail.FreeByPromNo) & ", " & CSQ(rDetail.FreeByPromCode) & ", " & rDetail.FreeByStepNo & ", " & CSQ(rDetail.GLAccount) & ", " & CSQ(rDetail.OrderType) & _
                ", " & rDetail.AvgGroupDisc & ", " & rDetail.GroupDiscLevel1 & ", " & rDetail.GroupDiscLevel2 & ", " & rDetail.GroupDiscLevel3 & ", " & rDetail.GroupDiscPerAmt & ", " & rDetail.GroupDiscBaht & _
                ", " & rDetail.FreeItemDisc & ", " & rDetail.FreeDiscLevel1 & ", " & rDetail.FreeDiscLevel2 & ", " & rDetail.FreeDiscLevel3 & ", " & rDetail.FreeItemDiscPerAmt & ", " & rDetail.FreeItemDiscBaht & _
                ", " & rDetail.FreeAvgGroupDisc & ", " & rDetail.FreeGroupDiscLevel1 & ", " & rDetail.FreeGroupDiscLevel2 & ", " & rDetail.FreeGroupDiscLevel3 & ", " & rDetail.FreeGroupDiscPerAmt & ", " & rDetail.FreeGroupDiscBaht & _
                ", " & CSQ(rDetail.Budget.BudgetCode) & ", " & CSQ(rDetail.Budget.AccountCode) & ", " & CSQ(rDetail.Budget.SubAccountCode) & ", " & CSQ(rDetail.Budget.CostCenterCode) & _
                ", " & rDetail.PriceOfTax & ", " & rDetail.AmountOfTax & ", " & rDetail.NetAmountOfTax & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
            MessageBox.Show("ERROR : " & ex.Message, "Add_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsSuccess
    End Function
    Friend Function Get_MaxSeq(ByVal xDocNo As String) As Integer
        Dim tInteger As Integer = 0
        Try
            ' Takes the highest seq over all lines of the document, free or non-free and of any
            ' transaction type, so any seq above this value is unused within the document. Any
            ' exception gives 0.
            sql = " select max(seq) as maxseq from transac_detail where docno = " & CSQ(xDocNo)
            tInteger = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tInteger = 0
        End Try

        Return tInteger
    End Function
    Friend Function Get_FreeGroup_QtyTotal(ByVal xDocNo As String, ByVal xPromType As String, ByVal xPromNo As String, ByVal xPromCode As String, ByVal xStepNo As Integer) As Integer
        Dim tInteger As Integer = 0
        Try
            ' Reads freegroupdisclevel1 from the first free TransacType '3' line matching the
            ' promotion type, number, code and step. With LIMIT 1 it returns one stored value
            ' rather than a sum across lines; errors yield 0.
            sql = " select freegroupdisclevel1 from transac_detail where freebypromtype = " & CSQ(xPromType) & " and freebypromno = " & CSQ(xPromNo) & " and freebypromcode = " & CSQ(xPromCode) & " and freebystepno = " & xStepNo & " and docno = " & CSQ(xDocNo) & " and transactype = '3' and isfree = 1 limit 1"
            tInteger = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tInteger = 0
        End Try

        Return tInteger
    End Function

    ''' <summary>
    ''' Exist_SystemConf
    ''' -------------------------------------------------------------
    ''' DocumentType       : SC
    ''' FunctionName       : Exist_SystemConf
    ''' Parameter In       : PropertyName
    ''' ReturnValue        : True/False
    ''' Related FileName   : SystemConf
    ''' </summary>
    Friend Function Exist_SystemConf(ByVal xPropertyName As String) As Boolean
        Try
            ' Returns True when at least one systemconf row has this property name. Like
            ' Exist_Detail_TAX, it stores the count in recordAffect and turns any exception into
            ' False.
            sql = " select count(propertyname) from systemconf where propertyname = " & CSQ(xPropertyName)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                IsSuccess = True
            Else
                IsSuccess = False
            End If
        Catch ex As Exception
            IsSuccess = False
        End Try

        Return IsSuccess
    End Function


    ''' <summary>
    ''' Get_SystemConf_Value1
    ''' -------------------------------------------------------------
    ''' DocumentType       : SC
    ''' FunctionName       : Get_SystemConf_Value1
    ''' Parameter In       : PropertyName
    ''' ReturnValue        : Value1
    ''' Related FileName   : SystemConf
    ''' </summary>
    Friend Function Get_SystemConf_Value1(ByVal xPropertyName As String) As String
        Dim tValue As String = "0"
        Try
            ' Returns value1 of the matching systemconf row as text. The "0" default is what
            ' callers get when the query throws, and it cannot be told apart from a stored value
            ' of "0".
            sql = " select value1 from systemconf where propertyname = " & CSQ(xPropertyName)
            tValue = Execute_Scalar_String()
        Catch ex As Exception
            tValue = "0"
        End Try

        Return tValue
    End Function

#End Region

End Class
