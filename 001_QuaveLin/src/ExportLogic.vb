''' <summary>
''' Copies van-sales documents from the local store into the interface store held by InterfaceObj,
''' with one Friend Shared export per document kind: sales and orders, new one-time customers,
''' refunds, payments, stock counts, money transfers, requests and withdrawals. Each export selects
''' headers, opens a transaction on InterfaceObj and on its local data object, then maps and saves
''' each header. It then hands a fresh per-document DataSet to a private helper that saves the
''' detail rows, and only then flags the source document as exported. Company, prefix and van values
''' come from Transac.Get_HeaderCode for the salesperson, with BranchCode set to "00" and a fixed
''' document code per kind. A failed save leaves through Exit Try, so the Finally block rolls back
''' both transactions and one bad document undoes the whole batch. The outcome, counts and error
''' text return in an ExportData.AffectRow, and the shared Result field passes each save's outcome
''' between methods.
''' </summary>
Public Class ExportLogic
#Region " Transac_Header "
    ''' <summary>
    ''' Holds the Boolean from the most recent InterfaceObj save or helper call. Every export and
    ''' helper in the class overwrites it, and several exports read it after their loops to decide
    ''' between commit and rollback. Because it is Shared, it keeps its value between calls; an
    ''' export that finds no rows leaves it as the previous export set it.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Export ใบขาย
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function Sales_TransacHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports sales documents and orders in one batch under a single pair of transactions, so
        ' a failure on any order also undoes sales documents already saved in this run. It returns
        ' Affect with Total, Inserted, Count, Result and ERR, which the caller uses to report
        ' progress and errors.
        Dim TRS As New Transac
        Dim CUST As New Customer
        Dim OneTime As New CustOneTime
        Dim ds As New DataSet
        Dim dsTRS As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim AffectD As New ExportData.AffectRow
        Dim AffectDC As New ExportData.AffectRow
        Dim H As Transac.TransacHeaderType
        Dim FixHeader As Transac.HeaderCode
        Try
            ' Sales headers are chosen by transaction type, passed as the quoted list "'3'";
            ' orders come from their own table in the same DataSet. Both tables must exist after
            ' these two calls, because the next line reads their row counts.
            TRS.Select_TransacHeader(ds, "'3'", "", "", "", True)
            TRS.Select_OrderHeader(ds, "", "", "", True)
            ' The progress maximum is the combined row count, so the bar keeps advancing through
            ' the order loop. For example, 5 sales headers and 3 orders give Total 8, and Count
            ' reaches 8 only if every document succeeds.
            Affect.Total = ds.Tables("TransacHeader").Rows.Count + ds.Tables("OrderHeader").Rows.Count
            Affect.Result = True
            ' With nothing to export, Exit Try jumps past BEGIN_TRANS, so no transaction is opened
            ' and Affect returns with Result True, Total 0 and no rows written.
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            ' Both transactions are opened before the first write and stay open across both loops.
            ' The interface rows and the local export flags therefore commit or roll back together
            ' at the end, or in the Finally block.
            InterfaceObj.BEGIN_TRANS()
            TRS.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("TransacHeader").Rows
                H = New Transac.TransacHeaderType
                H.DocNo = CV.String(row("DocNo"))
                H.TransacType = CV.String(row("TransacType"))
                H.DocDate = CV.String(row("DocDate"))
                H.DocTime = CV.String(row("DocTime"))
                ' An empty ShipDate falls back to the document date, so the exported header never
                ' carries a blank ship date for sales documents.
                If CV.String(row("ShipDate")) <> "" Then
                    H.ShipDate = CV.String(row("ShipDate"))
                Else
                    H.ShipDate = H.DocDate
                End If
                H.SalesNo = CV.String(row("SalesNo"))
                H.VanNo = CV.String(row("VanNo"))
                H.CustNo = CV.String(row("CustNo"))
                H.RefNo = CV.String(row("RefNo"))
                H.RefDate = CV.String(row("RefDate"))
                H.VatType = CV.String(row("VatType"))
                H.TotalBeforeDisc = CV.Double(row("TotalBeforeDisc"))
                H.CustDisc = CV.Double(row("CustDisc"))
                H.ShopTypeDisc = CV.Double(row("ShopTypeDisc"))
                H.TotalAfterDisc = CV.Double(row("TotalAfterDisc"))
                H.VatTotal = CV.Double(row("VatTotal"))
                H.NetTotal = CV.Double(row("NetTotal"))
                H.DocStatus = CV.String(row("DocStatus"))
                H.Note = CV.String(row("Note"))
                H.Latitude = CV.String(row("Latitude"))
                H.Longtitude = CV.String(row("Longtitude"))
                H.SatelliteTime = CV.String(row("SatelliteTime"))

                ' When the document has no ship address, the customer's stored address from
                ' CUST.GetAddress is used instead.
                If CV.String(row("ShipAddr")) <> "" Then
                    H.ShipAddr = CV.String(row("ShipAddr"))
                Else
                    H.ShipAddr = CUST.GetAddress(H.CustNo)
                End If
                H.OrderType = CV.String(row("OrderType"))
                H.TotalCoupon = CV.Double(row("TotalCoupon"))
                ' The credit-note discount is not read from the row; it is looked up by document
                ' number through TRS.Get_Payment_CN. Only the sales loop fills CNDisc from this
                ' lookup.
                H.CNDisc = TRS.Get_Payment_CN(H.DocNo)

                Dim CustAdr As New CustOneTime.OneTime
                ' For a one-time customer, the name and address come from the one-time record
                ' keyed by salesperson and document number. Carriage returns in the name and first
                ' address line are turned into spaces so they do not split the exported text.
                If CUST.Exist_OneTime(H.CustNo) Then
                    CustAdr = OneTime.Get_OneTime(H.SalesNo, H.DocNo)
                    H.OnetimeName = CustAdr.CustName.Replace(vbCr, " ")
                    H.Addr1 = CustAdr.Addr1.Replace(vbCr, " ")

                    H.Tumbol = CustAdr.Tumbol
                    H.AmphurCode = CustAdr.AmphurCode
                    H.ProvCode = CustAdr.ProvCode
                    H.PostCode = CustAdr.PostCode
                    H.Phone = CustAdr.Tel

                    H.ShopTypeCode = CustAdr.ShopTypeCode
                    ' Only the last two characters of the trip group code are kept; "TG07" becomes
                    ' "07", and a code shorter than two characters is kept whole, as Right returns
                    ' the entire string.
                    H.TripGroupCode = Right(CustAdr.TripGroupCode, 2)
                Else
                    ' In this branch CustAdr is the freshly constructed OneTime and is never
                    ' fetched, so the address fields get whatever values a new OneTime holds.
                    H.OnetimeName = CustAdr.CustName
                    H.Addr1 = CustAdr.Addr1

                    H.Tumbol = CustAdr.Tumbol
                    H.AmphurCode = CustAdr.AmphurCode
                    H.ProvCode = CustAdr.ProvCode
                    H.PostCode = CustAdr.PostCode
                    H.Phone = CustAdr.Tel

                    H.ShopTypeCode = CustAdr.ShopTypeCode
                    H.TripGroupCode = CustAdr.TripGroupCode

                    ' For a regular customer, the van number stored on the customer replaces the
                    ' one on the document. A blank result restores the document's own VanNo.
                    H.VanNo = CUST.Get_VanNo(H.CustNo)
                    If H.VanNo.Trim = "" Then
                        H.VanNo = CV.String(row("VanNo"))
                    End If
                End If

                ' FixHeader supplies the company, van prefix and van values for this salesperson.
                ' The document code and branch are then overwritten with fixed values, so
                ' Get_HeaderCode's own DocCode and BranchCode are not used for sales.
                FixHeader = TRS.Get_HeaderCode(H.SalesNo)
                FixHeader.DocCode = "111"
                FixHeader.BranchCode = "00"

                H.CompanyID = FixHeader.CompanyID
                H.BranchCode = FixHeader.BranchCode
                H.DocCode = FixHeader.DocCode
                H.PrefixCode = FixHeader.VanPrefixCode

                ' Every record built in this class is saved with Status "A" and empty TimeIn and
                ' TimeOut values.
                H.Status = "A"
                H.TimeIn = ""
                H.TimeOut = ""

                ' If the header save fails, the error text from InterfaceObj is kept and Exit Try
                ' skips the commit block. The Finally block then rolls back both transactions,
                ' including earlier documents in the batch.
                Result = InterfaceObj.Save_TransacHeader(H)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Affect.ERR = InterfaceObj.ERR
                    Exit Try
                End If
                ' A new DataSet per document keeps the previous document's detail and coupon rows
                ' out of this one. TransacDetail and TransacDetailCoupon iterate every row in
                ' their tables.
                dsTRS = New DataSet
                TRS.Select_TransacDetail(dsTRS, H.DocNo, H.TransacType)
                ' AffectD is shared by all documents; only Total and Result are reset here. Its
                ' Inserted and Count therefore accumulate across the batch, while Total reflects
                ' only the current document.
                AffectD.Total = dsTRS.Tables("TransacDetail").Rows.Count
                AffectD.Result = True
                Result = TransacDetail(AffectD, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Affect.ERR = AffectD.ERR
                    Exit Try
                End If
                'Transac Detail Coupon
                TRS.Select_TransacDetailCoupon(dsTRS, H.DocNo, H.TransacType)
                ' Coupon rows are selected into the same per-document DataSet that already holds
                ' the detail rows and are read from their own table name.
                AffectDC.Total = dsTRS.Tables("TransacDetailCoupon").Rows.Count
                AffectDC.Result = True
                Result = TransacDetailCoupon(AffectDC, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Affect.ERR = AffectDC.ERR
                    Exit Try
                End If

                ' The local document is flagged as exported with type "3" only after its header,
                ' details and coupons are all saved. Because this runs inside the TRS transaction,
                ' a later rollback also clears the flag.
                TRS.Update_ExportFlag(H.DocNo, "3", 1)
                Affect.Count += 1
                iProgress.Value = Affect.Count
                ' DoEvents lets the form repaint the progress bar during the long loop; the work
                ' itself stays on the UI thread.
                Application.DoEvents()

            Next

            ' Orders go through the same header record type as sales, but their columns are named
            ' differently (OrderNo, OrderDate, OrderTime, OrderStatus) and are mapped here.
            Dim orderRow As DataRow
            For Each orderRow In ds.Tables("OrderHeader").Rows
                H = New Transac.TransacHeaderType
                H.DocNo = CV.String(orderRow("OrderNo"))
                ' Orders are exported with transaction type "3", the same type the sales loop
                ' selects, and with document code "O11" set further down so they remain
                ' distinguishable.
                H.TransacType = "3"
                H.DocDate = CV.String(orderRow("OrderDate"))
                H.DocTime = CV.String(orderRow("OrderTime"))

                If CV.String(orderRow("ShipDate")) <> "" Then
                    H.ShipDate = CV.String(orderRow("ShipDate"))
                Else
                    H.ShipDate = H.DocDate
                End If
                H.SalesNo = CV.String(orderRow("SalesNo"))
                H.VanNo = CV.String(orderRow("VanNo"))
                H.CustNo = CV.String(orderRow("CustNo"))
                H.RefNo = CV.String(orderRow("RefNo"))
                H.RefDate = CV.String(orderRow("RefDate"))
                H.VatType = CV.String(orderRow("VatType"))
                H.TotalBeforeDisc = CV.Double(orderRow("TotalBeforeDisc"))
                H.CustDisc = CV.Double(orderRow("CustDisc"))
                H.ShopTypeDisc = CV.Double(orderRow("ShopTypeDisc"))
                H.TotalAfterDisc = CV.Double(orderRow("TotalAfterDisc"))
                H.VatTotal = CV.Double(orderRow("VatTotal"))
                H.NetTotal = CV.Double(orderRow("NetTotal"))
                H.DocStatus = CV.String(orderRow("OrderStatus"))
                H.Note = CV.String(orderRow("Note"))
                H.Latitude = CV.String(orderRow("Latitude"))
                H.Longtitude = CV.String(orderRow("Longtitude"))
                H.SatelliteTime = CV.String(orderRow("SatelliteTime"))

                If CV.String(orderRow("ShipAddr")) <> "" Then
                    H.ShipAddr = CV.String(orderRow("ShipAddr"))
                Else
                    H.ShipAddr = CUST.GetAddress(H.CustNo)
                End If
                H.OrderType = CV.String(orderRow("OrderType"))
                ' CNDisc is not assigned for orders, so it keeps the default of the new header
                ' record rather than a credit-note lookup.
                H.TotalCoupon = CV.Double(orderRow("TotalCoupon"))

                Dim CustAdr As New CustOneTime.OneTime
                If CUST.Exist_OneTime(H.CustNo) = True Then
                    CustAdr = OneTime.Get_OneTime(H.SalesNo, H.DocNo)
                    H.OnetimeName = CustAdr.CustName.Replace(vbCr, " ")
                    H.Addr1 = CustAdr.Addr1.Replace(vbCr, " ")
                    H.Tumbol = CustAdr.Tumbol
                    H.AmphurCode = CustAdr.AmphurCode
                    H.ProvCode = CustAdr.ProvCode
                    H.PostCode = CustAdr.PostCode
                    H.Phone = CustAdr.Tel
                    ' Unlike the sales loop, the trip group code is copied in full here, and the
                    ' van number is not replaced by the customer's van for regular customers.
                    H.TripGroupCode = CustAdr.TripGroupCode
                    H.ShopTypeCode = CustAdr.ShopTypeCode
                Else
                    H.OnetimeName = CustAdr.CustName
                    H.Addr1 = CustAdr.Addr1
                    H.Tumbol = CustAdr.Tumbol
                    H.AmphurCode = CustAdr.AmphurCode
                    H.ProvCode = CustAdr.ProvCode
                    H.PostCode = CustAdr.PostCode
                    H.Phone = CustAdr.Tel
                    H.TripGroupCode = CustAdr.TripGroupCode
                    H.ShopTypeCode = CustAdr.ShopTypeCode
                End If

                FixHeader = TRS.Get_HeaderCode(H.SalesNo)
                FixHeader.DocCode = "O11"
                FixHeader.BranchCode = "00"

                H.CompanyID = FixHeader.CompanyID
                H.BranchCode = FixHeader.BranchCode
                H.DocCode = FixHeader.DocCode
                H.PrefixCode = FixHeader.VanPrefixCode

                H.Status = "A"
                H.TimeIn = ""
                H.TimeOut = ""

                Result = InterfaceObj.Save_TransacHeader(H)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Affect.ERR = InterfaceObj.ERR
                    Exit Try
                End If
                dsTRS = New DataSet
                ' Order lines come from OrderDetail and are saved through the same
                ' Save_TransacDetail call as sales lines. OrderDetail maps the order-specific
                ' column names into that shape.
                TRS.Select_OrderDetail(dsTRS, H.DocNo)
                AffectD.Total = dsTRS.Tables("OrderDetail").Rows.Count
                AffectD.Result = True
                Result = OrderDetail(AffectD, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Affect.ERR = AffectD.ERR
                    Exit Try
                End If
                'Transac Detail Coupon
                TRS.Select_OrderDetailCoupon(dsTRS, H.DocNo)
                AffectDC.Total = dsTRS.Tables("OrderDetailCoupon").Rows.Count
                AffectDC.Result = True
                Result = OrderDetailCoupon(AffectDC, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Affect.ERR = AffectDC.ERR
                    Exit Try
                End If

                ' Orders use their own export flag update keyed only by order number, since they
                ' come from a separate table.
                TRS.Update_Export_OrderHeader(H.DocNo, 1)
                'End Transac
                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            ' The batch commits only when both Affect.Result and the shared Result are True. After
            ' a normal finish both hold the outcome of the last save or helper call, because every
            ' failure leaves the loop through Exit Try before reaching here.
            If Affect.Result Then
                If Result Then
                    InterfaceObj.COMMIT_TRANS()
                    TRS.COMMIT_TRANS()
                    Affect.Result = True
                Else
                    InterfaceObj.ROLLBACK_TRANS()
                    TRS.ROLLBACK_TRANS()
                    Affect.Result = False
                End If
            Else
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            ' The exception message is stored in Affect.ERR so the caller sees why the batch
            ' failed.
            Affect.ERR = ex.Message
            ' The interface transaction is rolled back first and then the local one, the same
            ' order used on every rollback path in this class.
            InterfaceObj.ROLLBACK_TRANS()
            TRS.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            ' Exit Try on a failure skips the commit block. This check is what rolls back both
            ' transactions in that case, and it also catches any path that left the local
            ' transaction open.
            If TRS.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' Saves each row of the TransacDetail table as an interface detail line and stops at the first
    ''' failed save. Sales, refunds and withdrawals all use it. The company, branch and document
    ''' code come from FixHeader, so lines always match the header code chosen by the caller.
    ''' </summary>
    Private Shared Function TransacDetail(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim D As Transac.TransacDetailType
        For Each row As DataRow In dsData.Tables("TransacDetail").Rows
            D = New Transac.TransacDetailType
            D.DocNo = CV.String(row("DocNo"))
            D.TransacType = CV.String(row("TransacType"))
            D.Seq = CV.Integer(row("Seq"))
            D.ItemCode = CV.String(row("ItemCode"))
            D.IsFree = CV.Bit(row("IsFree"))
            ' The quantity is converted to whole units of UnitCode with integer division; Qty 25
            ' with UnitFactor 12 gives 2, and the remaining 1 base unit is dropped. A zero
            ' UnitFactor makes the division throw, which the calling export's Catch turns into a
            ' rollback.
            D.Qty = CV.Integer(row("Qty")) \ CV.Double(row("UnitFactor"))
            D.UnitCode = CV.String(row("UnitCode"))
            D.UnitFactor = CV.Double(row("UnitFactor"))
            D.Price = CV.Double(row("Price"))
            D.Amount = CV.Double(row("Amount"))
            D.ItemDisc = CV.Double(row("ItemDisc"))
            D.DiscLevel1 = CV.Double(row("DiscLevel1"))
            D.DiscLevel2 = CV.Double(row("DiscLevel2"))
            D.DiscLevel3 = CV.Double(row("DiscLevel3"))
            D.ItemDiscPerAmt = CV.Double(row("ItemDiscPerAmt"))
            D.ItemDiscBaht = CV.Double(row("ItemDiscBaht"))
            D.GroupDiscLevel1 = CV.Double(row("GroupDiscLevel1"))
            D.GroupDiscLevel2 = CV.Double(row("GroupDiscLevel2"))
            D.GroupDiscLevel3 = CV.Double(row("GroupDiscLevel3"))
            D.GroupDiscPerAmt = CV.Double(row("GroupDiscPerAmt"))
            D.GroupDiscBaht = CV.Double(row("GroupDiscBaht"))
            D.AvgGroupDisc = CV.Double(row("AvgGroupDisc"))
            D.AvgCustDisc = CV.Double(row("AvgCustDisc"))
            D.AvgShopTypeDisc = CV.Double(row("AvgShopTypeDisc"))
            D.NetAmount = CV.Double(row("NetAmount"))
            D.VatAmount = CV.Double(row("VatAmount"))
            D.RTypeCode = CV.String(row("RTypeCode"))
            D.InvNumber = CV.String(row("InvNumber"))
            D.InvDate = CV.String(row("InvDate"))
            D.FlagFree = CV.String(row("FlagFree"))
            D.FreeByPromType = CV.String(row("FreeByPromType"))
            D.FreeByPromNo = CV.String(row("FreeByPromNo"))
            D.FreeByPromCode = CV.String(row("FreeByPromCode"))
            D.GLAccount = CV.String(row("GLAccount"))

            D.CompanyID = FixHeader.CompanyID
            D.BranchCode = FixHeader.BranchCode
            D.DocCode = FixHeader.DocCode

            D.Status = "A"
            D.TimeIn = ""
            D.TimeOut = ""

            ' On failure the interface error text is copied into rowsD.ERR so the caller can pass
            ' it on, and Exit For leaves the remaining lines unsaved.
            Result = InterfaceObj.Save_TransacDetail(D)
            If Result Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else
                rowsD.Result = False
                rowsD.ERR = InterfaceObj.ERR
                Exit For
            End If
            ' Count rises only after a successful save, so on failure it tells how many lines of
            ' the batch were written before the stop.
            rowsD.Count += 1
            Application.DoEvents()
        Next
        ' An empty detail table skips the loop and returns the True the caller set before the
        ' call.
        Return rowsD.Result
    End Function
    ''' <summary>
    ''' Saves each row of TransacDetailCoupon the same way TransacDetail saves lines: field mapping,
    ''' codes taken from FixHeader, and a stop at the first failed save with the interface error
    ''' kept in rowsDC.ERR.
    ''' </summary>
    Private Shared Function TransacDetailCoupon(ByRef rowsDC As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim DC As Transac.TransacDetailCouponType
        For Each row As DataRow In dsData.Tables("TransacDetailCoupon").Rows
            DC = New Transac.TransacDetailCouponType
            DC.DocNo = CV.String(row("DocNo"))
            DC.TransacType = CV.String(row("TransacType"))

            DC.Seq = CV.Integer(row("Seq"))
            DC.CouponCode = CV.String(row("CouponCode"))
            DC.CouponQty = CV.Integer(row("CouponQty"))
            DC.Value = CV.Double(row("Value"))
            DC.Amount = CV.Double(row("Amount"))
            DC.OrderType = CV.String(row("OrderType"))

            DC.CompanyID = FixHeader.CompanyID
            DC.BranchCode = FixHeader.BranchCode
            DC.DocCode = FixHeader.DocCode

            DC.Status = "A"
            DC.TimeIn = ""
            DC.TimeOut = ""

            ' An empty coupon table returns the caller's preset True, so documents without coupons
            ' pass.
            Result = InterfaceObj.Save_TransacDetailCoupon(DC)
            If Result Then
                rowsDC.Inserted += 1
                rowsDC.Result = True
            Else
                rowsDC.Result = False
                rowsDC.ERR = InterfaceObj.ERR
                Exit For
            End If
            rowsDC.Count += 1
            Application.DoEvents()
        Next
        Return rowsDC.Result
    End Function
#End Region

#Region " Create Customer OneTime "
    ''' <summary>
    ''' Export Customer OneTime
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function New_Customer_OneTime(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Turns each newly recorded one-time customer into a header-only document with document
        ' code "VST" and numbers of the form VST-nnnnnn. It writes no detail lines and flags each
        ' source record as exported under the same two transactions.
        Dim TRS As New Transac
        Dim ds As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim H As Transac.TransacHeaderType
        Dim FixHeader As Transac.HeaderCode
        Dim VST_DocNo As String = ""
        Dim VST_LastDocNo As String = ""
        Try

            TRS.Select_NewOneTime(ds)
            ' The last VST number is read from the interface store once, before the transaction
            ' starts; numbers for this batch are then generated in memory from that starting
            ' point.
            VST_LastDocNo = InterfaceObj.Get_LastDocNo_VST
            Affect.Total = ds.Tables("NewCustOneTime").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            TRS.BEGIN_TRANS()

            For Each row As DataRow In ds.Tables("NewCustOneTime").Rows
                ' Each new number is fed back as the last number, so numbers in one batch follow
                ' in order: starting after VST-000010, three customers get VST-000011, VST-000012
                ' and VST-000013.
                VST_DocNo = Gen_VST_DocNo(VST_LastDocNo)
                VST_LastDocNo = VST_DocNo
                H = New Transac.TransacHeaderType
                H.DocNo = VST_DocNo
                H.TransacType = "3"
                H.DocDate = CurrentDate
                H.DocTime = CurrentTime
                H.ShipDate = ""
                H.SalesNo = CV.String(row("SalesNo"))
                H.VanNo = ""
                ' The customer number is looked up from the salesperson through
                ' TRS.Get_Code_CustOneTime; the source row's own identity is kept in RefNo
                ' instead.
                H.CustNo = TRS.Get_Code_CustOneTime(H.SalesNo)
                ' RefNo holds the source document number and is used again with SalesNo to flag
                ' the one-time record as exported.
                H.RefNo = CV.String(row("DocNo"))
                H.RefDate = ""
                H.VatType = ""
                H.TotalBeforeDisc = 0
                H.CustDisc = 0
                H.ShopTypeDisc = 0
                H.TotalAfterDisc = 0
                H.VatTotal = 0
                H.NetTotal = 0
                ' The money fields are zero and the status is "N" because this header carries only
                ' customer details and no sale.
                H.DocStatus = "N"
                H.Note = ""
                H.Latitude = CV.String(row("Latitude"))
                ' The source column is spelled Longitude while the header field is Longtitude; the
                ' mapping has to keep both spellings as they are.
                H.Longtitude = CV.String(row("Longitude"))
                H.SatelliteTime = ""
                H.ShipAddr = ""
                H.OrderType = ""
                H.TotalCoupon = 0
                H.CNDisc = 0
                H.OnetimeName = CV.String(row("CustName")).Replace(vbCr, " ")
                H.Addr1 = CV.String(row("Addr1"))
                H.Tumbol = CV.String(row("Tumbol"))
                H.AmphurCode = CV.String(row("AmphurCode"))
                H.ProvCode = CV.String(row("ProvCode"))
                H.PostCode = CV.String(row("PostCode"))
                H.Phone = CV.String(row("Tel"))
                H.ShopTypeCode = CV.String(row("ShopTypeCode"))
                ' As in the sales loop, only the last two characters of the trip group code are
                ' exported.
                H.TripGroupCode = Right(CV.String(row("TripGroupCode")), 2)

                FixHeader = TRS.Get_HeaderCode(H.SalesNo)
                FixHeader.DocCode = "VST"
                FixHeader.BranchCode = "00"

                H.CompanyID = FixHeader.CompanyID
                H.BranchCode = FixHeader.BranchCode
                H.DocCode = FixHeader.DocCode
                H.PrefixCode = FixHeader.VanPrefixCode
                ' The van number comes from FixHeader for the salesperson, replacing the empty
                ' value set earlier.
                H.VanNo = FixHeader.VanNo

                H.Status = "A"
                H.TimeIn = ""
                H.TimeOut = ""

                Result = InterfaceObj.Save_TransacHeader(H)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Affect.ERR = InterfaceObj.ERR
                    Exit Try
                End If

                ' The flag is keyed by salesperson and source document number, the pair held in
                ' SalesNo and RefNo.
                TRS.Update_Export_CustOneTime(H.SalesNo, H.RefNo, 1)

                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            ' The commit depends only on Affect.Result, since this export has no detail helper
            ' whose outcome would need checking.
            If Affect.Result Then
                InterfaceObj.COMMIT_TRANS()
                TRS.COMMIT_TRANS()

                Affect.Result = True
            Else
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()

                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            TRS.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If TRS.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' สร้างเลขที่ใบเอกสารส่ง VST 
    ''' </summary>
    ''' <param name="iVST_LastDocNo">เลขที่ล่าสุดในฐานข้อมูล</param>
    Private Shared Function Gen_VST_DocNo(ByVal iVST_LastDocNo As String) As String
        ' Builds the next VST number from the last one by removing the "VST-" prefix, adding one
        ' and zero-padding to six digits.
        Dim N As Integer = 0
        Try
            ' A blank last number means none exists yet, so numbering starts at VST-000001.
            If iVST_LastDocNo.Trim = "" Then
                N = 0
            Else
                N = CV.Integer(iVST_LastDocNo.Replace("VST-", ""))
            End If
            N += 1
            ' The "000000" format pads to at least six digits: N = 42 gives VST-000042, and from
            ' 1000000 on the number simply grows to seven digits.
            Return "VST-" & N.ToString("000000")
        Catch ex As Exception
            ' When anything above throws, the error is shown in a message box and a number is
            ' still returned from whatever N held. For example, N is still 0 if the conversion
            ' failed, which yields VST-000001.
            MessageBox.Show(ex.Message, "Gen_VST_DocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            N += 1
            Return "VST-" & N.ToString("000000")
        End Try
    End Function
    ''' <summary>
    ''' Saves order lines through Save_TransacDetail in the same shape as sales lines. It reads
    ''' OrderNo and OrderQty and fixes the type at "3" to match the order header.
    ''' </summary>
    Private Shared Function OrderDetail(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim D As Transac.TransacDetailType
        For Each row As DataRow In dsData.Tables("OrderDetail").Rows
            D = New Transac.TransacDetailType
            D.DocNo = CV.String(row("OrderNo"))
            D.TransacType = "3"
            D.Seq = CV.Integer(row("Seq"))
            D.ItemCode = CV.String(row("ItemCode"))
            D.IsFree = CV.Bit(row("IsFree"))
            ' Quantity is converted to whole units the same way as in TransacDetail; OrderQty 30
            ' with UnitFactor 12 gives 2.
            D.Qty = CV.Integer(row("OrderQty")) \ CV.Double(row("UnitFactor"))
            D.UnitCode = CV.String(row("UnitCode"))
            D.UnitFactor = CV.Double(row("UnitFactor"))
            D.Price = CV.Double(row("Price"))
            D.Amount = CV.Double(row("Amount"))
            D.ItemDisc = CV.Double(row("ItemDisc"))
            D.DiscLevel1 = CV.Double(row("DiscLevel1"))
            D.DiscLevel2 = CV.Double(row("DiscLevel2"))
            D.DiscLevel3 = CV.Double(row("DiscLevel3"))
            D.ItemDiscPerAmt = CV.Double(row("ItemDiscPerAmt"))
            D.ItemDiscBaht = CV.Double(row("ItemDiscBaht"))
            D.GroupDiscLevel1 = CV.Double(row("GroupDiscLevel1"))
            D.GroupDiscLevel2 = CV.Double(row("GroupDiscLevel2"))
            D.GroupDiscLevel3 = CV.Double(row("GroupDiscLevel3"))
            D.GroupDiscPerAmt = CV.Double(row("GroupDiscPerAmt"))
            D.GroupDiscBaht = CV.Double(row("GroupDiscBaht"))
            D.AvgGroupDisc = CV.Double(row("AvgGroupDisc"))
            D.AvgCustDisc = CV.Double(row("AvgCustDisc"))
            D.AvgShopTypeDisc = CV.Double(row("AvgShopTypeDisc"))
            D.NetAmount = CV.Double(row("NetAmount"))
            D.VatAmount = CV.Double(row("VatAmount"))
            D.RTypeCode = CV.String(row("RTypeCode"))
            D.InvNumber = CV.String(row("InvNumber"))
            D.InvDate = CV.String(row("InvDate"))
            D.FlagFree = CV.String(row("FlagFree"))
            D.FreeByPromType = CV.String(row("FreeByPromType"))
            D.FreeByPromNo = CV.String(row("FreeByPromNo"))
            D.FreeByPromCode = CV.String(row("FreeByPromCode"))
            D.GLAccount = CV.String(row("GLAccount"))

            D.CompanyID = FixHeader.CompanyID
            D.BranchCode = FixHeader.BranchCode
            D.DocCode = FixHeader.DocCode

            D.Status = "A"
            D.TimeIn = ""
            D.TimeOut = ""

            Result = InterfaceObj.Save_TransacDetail(D)
            If Result Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else
                rowsD.Result = False
                rowsD.ERR = InterfaceObj.ERR
                Exit For
            End If
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function
    ''' <summary>
    ''' Saves order coupon rows, using OrderNo as the document number and type "3" so they pair with
    ''' the order header saved before them.
    ''' </summary>
    Private Shared Function OrderDetailCoupon(ByRef rowsDC As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim DC As Transac.TransacDetailCouponType
        For Each row As DataRow In dsData.Tables("OrderDetailCoupon").Rows
            DC = New Transac.TransacDetailCouponType
            DC.DocNo = CV.String(row("OrderNo"))
            DC.TransacType = "3"
            DC.Seq = CV.Integer(row("Seq"))
            DC.CouponCode = CV.String(row("CouponCode"))
            DC.CouponQty = CV.Integer(row("CouponQty"))
            DC.Value = CV.Double(row("Value"))
            DC.Amount = CV.Double(row("Amount"))
            DC.OrderType = CV.String(row("OrderType"))

            DC.CompanyID = FixHeader.CompanyID
            DC.BranchCode = FixHeader.BranchCode
            DC.DocCode = FixHeader.DocCode

            DC.Status = "A"
            DC.TimeIn = ""
            DC.TimeOut = ""

            Result = InterfaceObj.Save_TransacDetailCoupon(DC)
            If Result Then
                rowsDC.Inserted += 1
                rowsDC.Result = True
            Else
                rowsDC.Result = False
                rowsDC.ERR = InterfaceObj.ERR
                Exit For
            End If
            rowsDC.Count += 1
            Application.DoEvents()
        Next
        Return rowsDC.Result
    End Function
#End Region

#Region " Transac_Refund_Header "
    ''' <summary>
    ''' Export Refund
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function Refund_TransacHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports refund documents (type "4") with document code "153". It reuses TransacDetail
        ' for the lines and commits or rolls back the batch as a whole.
        Dim TRS As New Transac
        Dim CUST As New Customer
        Dim ds As New DataSet
        Dim dsTRS As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim AffectD As New ExportData.AffectRow
        Dim RefundHeader As Transac.TransacHeaderType
        Dim FixHeader As Transac.HeaderCode
        Try

            TRS.Select_TransacHeader(ds, "'4'", "", "", "", True)
            Affect.Total = ds.Tables("TransacHeader").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            TRS.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("TransacHeader").Rows
                RefundHeader = New Transac.TransacHeaderType
                RefundHeader.DocNo = CV.String(row("DocNo"))
                RefundHeader.TransacType = CV.String(row("TransacType"))
                RefundHeader.DocDate = CV.String(row("DocDate"))
                RefundHeader.DocTime = CV.String(row("DocTime"))
                If CV.String(row("ShipDate")) <> "" Then
                    RefundHeader.ShipDate = CV.String(row("ShipDate"))
                Else
                    RefundHeader.ShipDate = RefundHeader.DocDate
                End If
                RefundHeader.SalesNo = CV.String(row("SalesNo"))
                RefundHeader.VanNo = CV.String(row("VanNo"))
                RefundHeader.CustNo = CV.String(row("CustNo"))
                ' The customer's van number replaces the document's; a blank result restores the
                ' value from the row.
                RefundHeader.VanNo = CUST.Get_VanNo(RefundHeader.CustNo)
                If RefundHeader.VanNo.Trim = "" Then
                    RefundHeader.VanNo = CV.String(row("VanNo"))
                End If
                RefundHeader.RefNo = CV.String(row("RefNo"))
                RefundHeader.RefDate = CV.String(row("RefDate"))
                RefundHeader.VatType = CV.String(row("VatType"))
                RefundHeader.TotalBeforeDisc = CV.Double(row("TotalBeforeDisc"))
                RefundHeader.CustDisc = CV.Double(row("CustDisc"))
                RefundHeader.ShopTypeDisc = CV.Double(row("ShopTypeDisc"))
                RefundHeader.TotalAfterDisc = CV.Double(row("TotalAfterDisc"))
                RefundHeader.VatTotal = CV.Double(row("VatTotal"))
                RefundHeader.NetTotal = CV.Double(row("NetTotal"))
                RefundHeader.DocStatus = CV.String(row("DocStatus"))
                RefundHeader.Note = CV.String(row("Note"))
                RefundHeader.Latitude = CV.String(row("Latitude"))
                RefundHeader.Longtitude = CV.String(row("Longtitude"))
                RefundHeader.SatelliteTime = CV.String(row("SatelliteTime"))

                If CV.String(row("ShipAddr")) <> "" Then
                    RefundHeader.ShipAddr = CV.String(row("ShipAddr"))
                Else
                    RefundHeader.ShipAddr = CUST.GetAddress(RefundHeader.CustNo)
                End If
                RefundHeader.OrderType = CV.String(row("OrderType"))

                FixHeader = TRS.Get_HeaderCode(RefundHeader.SalesNo)
                ' Refund headers and their lines carry document code "153", because TransacDetail
                ' copies DocCode from this FixHeader.
                FixHeader.DocCode = "153"
                FixHeader.BranchCode = "00"

                RefundHeader.CompanyID = FixHeader.CompanyID
                RefundHeader.BranchCode = FixHeader.BranchCode
                RefundHeader.DocCode = FixHeader.DocCode
                RefundHeader.PrefixCode = FixHeader.VanPrefixCode

                RefundHeader.Status = "A"
                RefundHeader.TimeIn = ""
                RefundHeader.TimeOut = ""

                Result = InterfaceObj.Save_TransacHeader(RefundHeader)
                If Result = True Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Affect.ERR = InterfaceObj.ERR
                    Exit Try
                End If
                dsTRS = New DataSet
                TRS.Select_TransacDetail(dsTRS, RefundHeader.DocNo, RefundHeader.TransacType)
                AffectD.Total = dsTRS.Tables("TransacDetail").Rows.Count
                AffectD.Result = True
                ' Refund lines are mapped by TransacDetail, the same helper sales use, so they
                ' must be found in a table named TransacDetail.
                Result = TransacDetail(AffectD, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Exit Try
                End If
                'End Transac
                TRS.Update_ExportFlag(RefundHeader.DocNo, "4", 1)

                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            If Affect.Result Then
                If Result Then
                    InterfaceObj.COMMIT_TRANS()
                    TRS.COMMIT_TRANS()
                    Affect.Result = True
                Else
                    InterfaceObj.ROLLBACK_TRANS()
                    TRS.ROLLBACK_TRANS()
                    Affect.Result = False
                End If
            Else
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            TRS.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If TRS.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' Maps refund lines like TransacDetail, taking the quantity from RefundQty, and sets
    ''' rowsD.Result False on the first failed save before stopping.
    ''' </summary>
    Private Shared Function RefundDetail(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim DR As Transac.TransacDetailType
        For Each row As DataRow In dsData.Tables("TransacDetail").Rows
            DR = New Transac.TransacDetailType
            DR.DocNo = CV.String(row("DocNo"))
            DR.TransacType = CV.String(row("TransacType"))
            DR.Seq = CV.Integer(row("Seq"))
            DR.ItemCode = CV.String(row("ItemCode"))
            DR.IsFree = CV.Bit(row("IsFree"))
            ' RefundQty 14 with UnitFactor 6 gives 2 whole units through integer division.
            DR.Qty = CV.Integer(row("RefundQty")) \ CV.Double(row("UnitFactor"))
            ' UnitCode is read through CV.Double and then turned into text with CStr, unlike
            ' TransacDetail, which reads it through CV.String.
            DR.UnitCode = CStr(CV.Double(row("UnitCode")))
            DR.UnitFactor = CV.Double(row("UnitFactor"))
            DR.Price = CV.Double(row("Price"))
            DR.Amount = CV.Double(row("Amount"))
            DR.ItemDisc = CV.Double(row("ItemDisc"))
            DR.DiscLevel1 = CV.Double(row("DiscLevel1"))
            DR.DiscLevel2 = CV.Double(row("DiscLevel2"))
            DR.DiscLevel3 = CV.Double(row("DiscLevel3"))
            DR.ItemDiscPerAmt = CV.Double(row("ItemDiscPerAmt"))
            DR.ItemDiscBaht = CV.Double(row("ItemDiscBaht"))

            DR.GroupDiscLevel1 = CV.Double(row("GroupDiscLevel1"))
            DR.GroupDiscLevel2 = CV.Double(row("GroupDiscLevel2"))
            DR.GroupDiscLevel3 = CV.Double(row("GroupDiscLevel3"))
            DR.GroupDiscPerAmt = CV.Double(row("GroupDiscPerAmt"))
            DR.GroupDiscBaht = CV.Double(row("GroupDiscBaht"))
            DR.AvgGroupDisc = CV.Double(row("AvgGroupDisc"))
            DR.AvgCustDisc = CV.Double(row("AvgCustDisc"))
            DR.AvgShopTypeDisc = CV.Double(row("AvgShopTypeDisc"))
            DR.NetAmount = CV.Double(row("NetAmount"))
            DR.VatAmount = CV.Double(row("VatAmount"))
            DR.RTypeCode = CV.String(row("RTypeCode"))
            DR.InvNumber = CV.String(row("InvNumber"))
            DR.InvDate = CV.String(row("InvDate"))
            DR.FlagFree = CV.String(row("FlagFree"))
            DR.FreeByPromType = CV.String(row("FreeByPromType"))
            DR.FreeByPromNo = CV.String(row("FreeByPromNo"))
            DR.FreeByPromCode = CV.String(row("FreeByPromCode"))
            DR.GLAccount = CV.String(row("GLAccount"))

            DR.CompanyID = FixHeader.CompanyID
            DR.BranchCode = FixHeader.BranchCode
            DR.DocCode = FixHeader.DocCode

            DR.Status = "A"
            DR.TimeIn = ""
            DR.TimeOut = ""

            Result = InterfaceObj.Save_TransacDetail(DR)
            If Result = True Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else
                rowsD.Result = False
                Exit For
            End If
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function
#End Region

#Region " Payment_Header "
    ''' <summary>
    ''' Export Payment 
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function PaymentHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports payments with their invoice and payment-method lines. It uses a Payment object
        ' for selecting and flagging and a Transac object only for header codes; the transaction
        ' is opened on the Payment object.
        Dim PM As New Payment
        Dim TRS As New Transac
        Dim CUST As New Customer
        Dim ds As New DataSet
        Dim dsTRS As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim Affect_Inv As New ExportData.AffectRow
        Dim Affect_Pay As New ExportData.AffectRow
        Dim PayHeader As Payment.HEADER
        Dim FixHeader As Transac.HeaderCode
        Try

            ' Payment headers to export are loaded into the PaymentHeader table.
            PM.Select_Header_Export_Express(ds, True)
            Affect.Total = ds.Tables("PaymentHeader").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            PM.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("PaymentHeader").Rows
                PayHeader = New Payment.HEADER
                PayHeader.PaymentNo = CV.String(row("PaymentNo"))
                PayHeader.PaymentDate = CV.String(row("PaymentDate"))
                PayHeader.SalesNo = CV.String(row("SalesNo"))
                PayHeader.CustNo = CV.String(row("CustNo"))
                ' The customer's van number is taken first; when it is blank, the salesperson's
                ' van from FixHeader fills it in further down.
                PayHeader.VanNo = CUST.Get_VanNo(PayHeader.CustNo)
                PayHeader.TotalCash = CV.Double(row("TotalCash"))
                PayHeader.TotalCheq = CV.Double(row("TotalCheq"))
                PayHeader.TotalDraff = CV.Double(row("TotalDraff"))
                PayHeader.TotalTransfer = CV.Double(row("TotalTransfer"))
                PayHeader.TotalCoupon = CV.Double(row("TotalCoupon"))
                PayHeader.TotalDiscNote = CV.Double(row("TotalDiscNote"))
                PayHeader.TotalOther = CV.Double(row("TotalOther"))
                PayHeader.TotalDisc = CV.Double(row("TotalDisc"))
                PayHeader.PaymentStatus = CV.String(row("PaymentStatus"))
                PayHeader.PaymentCode = CV.String(row("PaymentCode"))

                ' TotalPayment adds only cash, cheque, draft and transfer amounts; coupons,
                ' discount notes, other and discount are left out. For example, 1000 cash plus 500
                ' cheque plus 250 transfer gives 1750 even when TotalCoupon is 100.
                PayHeader.TotalPayment = PayHeader.TotalCash + PayHeader.TotalCheq + PayHeader.TotalDraff + PayHeader.TotalTransfer
                PayHeader.TotalInvoice = PM.Get_TotalInvoice(PayHeader.PaymentNo)

                FixHeader = TRS.Get_HeaderCode(PayHeader.SalesNo)
                ' FixHeader carries the payment code into both detail helpers, which copy it onto
                ' each line.
                FixHeader.PaymentCode = PayHeader.PaymentCode
                FixHeader.BranchCode = "00"

                PayHeader.CompanyID = FixHeader.CompanyID
                PayHeader.BranchCode = FixHeader.BranchCode
                ' The payment header keeps the DocCode returned by Get_HeaderCode, since this
                ' export does not override it.
                PayHeader.DocCode = FixHeader.DocCode
                PayHeader.PrefixCode = FixHeader.VanPrefixCode
                If PayHeader.VanNo.Trim = "" Then
                    PayHeader.VanNo = FixHeader.VanNo
                End If

                PayHeader.Status = "A"
                PayHeader.TimeIn = ""
                PayHeader.TimeOut = ""

                'Update PaymentNo From Service VST
                If PayHeader.PaymentCode.Trim = "111" Then
                    PayHeader.New_PaymentNo = PM.Get_InvoiceNo(PayHeader.PaymentNo)
                Else
                    PayHeader.New_PaymentNo = PayHeader.PaymentNo
                End If

                ' New_PaymentNo is also passed to both detail helpers, so all lines carry the same
                ' exported payment number as the header.
                Result = InterfaceObj.Save_PaymentHeader(PayHeader)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Exit Try
                End If
                Dim Temp_InvNo As String = ""
                ' The invoice number is looked up once per payment and handed to both detail
                ' helpers.
                Temp_InvNo = PM.Get_InvNo(PayHeader.PaymentNo)
                'Export Detail
                If PayHeader.PaymentCode <> "111" Then
                    ' Invoice lines are exported only for payments whose code is not "111"; for
                    ' "111" only the payment-method lines follow.
                    dsTRS = New DataSet
                    PM.Select_Detail_Inv(dsTRS, PayHeader.PaymentNo)
                    Affect_Inv.Total = dsTRS.Tables("PaymentDetailInv").Rows.Count
                    Affect_Inv.Result = True
                    Result = PaymentDetail_Inv(Affect_Inv, PM, FixHeader, PayHeader.New_PaymentNo, Temp_InvNo, dsTRS)
                    If Result = False Then
                        Affect.Result = False
                        Exit Try
                    End If
                End If

                'Pay
                dsTRS = New DataSet
                ' Payment-method lines are exported for every payment, whatever its code.
                PM.Select_Detail_Pay(dsTRS, PayHeader.PaymentNo)
                Affect_Pay.Total = dsTRS.Tables("PaymentDetailPay").Rows.Count
                Affect_Pay.Result = True
                Result = PaymentDetail_Pay(Affect_Pay, FixHeader, PayHeader.New_PaymentNo, Temp_InvNo, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Exit Try
                End If
                'End Transac
                PM.Update_ExportFlag(PayHeader.PaymentNo, 1)

                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            ' The commit needs both Affect.Result and the shared Result. For a payment with code
            ' "111", Result at that point holds the outcome of the payment-method lines.
            If Affect.Result Then
                If Result Then
                    InterfaceObj.COMMIT_TRANS()
                    PM.COMMIT_TRANS()
                    Affect.Result = True
                Else
                    InterfaceObj.ROLLBACK_TRANS()
                    PM.ROLLBACK_TRANS()
                    Affect.Result = False
                End If
            Else
                InterfaceObj.ROLLBACK_TRANS()
                PM.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            PM.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If PM.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                PM.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' Saves each invoice paid by a payment. It numbers the lines from 1 in row order, and it looks
    ''' up each invoice's document code through the Payment object instead of taking it from
    ''' FixHeader.
    ''' </summary>
    Private Shared Function PaymentDetail_Inv(ByRef rowsD As ExportData.AffectRow, ByRef PaymentObj As Payment, ByVal FixHeader As Transac.HeaderCode, ByVal iNew_PaymentNo As String, ByVal iTemp_InvNo As String, ByVal dsData As DataSet) As Boolean
        Dim DInv As Payment.DETAIL_INV
        Dim _Seq As Integer = 1
        For Each row As DataRow In dsData.Tables("PaymentDetailInv").Rows
            DInv = New Payment.DETAIL_INV
            DInv.PaymentNo = CV.String(row("PaymentNo"))
            ' Sequence numbers are generated here rather than read from the row, so three invoice
            ' rows become 1, 2 and 3 whatever their stored order values.
            DInv.Seq = _Seq
            DInv.InvNo = CV.String(row("InvNo"))
            DInv.InvAmt = CV.Double(row("PaymentAmt"))
            DInv.PaymentCode = FixHeader.PaymentCode

            DInv.CompanyID = FixHeader.CompanyID
            DInv.BranchCode = FixHeader.BranchCode
            ' Each invoice line carries the document code of its own invoice.
            DInv.DocCode = PaymentObj.Get_Invoice_DocCode(DInv.InvNo)
            DInv.Status = "A"
            DInv.TimeIn = ""
            DInv.TimeOut = ""

            DInv.New_PaymentNo = iNew_PaymentNo
            Result = InterfaceObj.Save_PaymentDetail_Inv(DInv)
            If Result = True Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else
                rowsD.Result = False
                Exit For
            End If
            _Seq += 1
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function
    ''' <summary>
    ''' Saves each payment method (cash, cheque, transfer and so on) for a payment, numbering lines
    ''' from 1, with codes from FixHeader and the exported payment number on every line.
    ''' </summary>
    Private Shared Function PaymentDetail_Pay(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal iNew_PaymentNo As String, ByVal iTemp_InvNo As String, ByVal dsData As DataSet) As Boolean
        Dim DPay As Payment.DETAIL_PAY
        Dim _Seq As Integer = 1
        For Each row As DataRow In dsData.Tables("PaymentDetailPay").Rows
            DPay = New Payment.DETAIL_PAY
            DPay.PaymentNo = CV.String(row("PaymentNo"))
            DPay.Seq = _Seq
            DPay.PaymentType = CV.String(row("PaymentType"))
            ' The cheque bank is read from the BankCode column.
            DPay.CheqBank = CV.String(row("BankCode"))
            DPay.CheqNo = CV.String(row("CheqNo"))
            DPay.CheqDate = CV.String(row("CheqDate"))
            DPay.PayInBank = CV.String(row("PayInBank"))
            DPay.PaymentAmt = CV.Double(row("PaymentAmt"))
            DPay.PaymentCode = FixHeader.PaymentCode

            DPay.CompanyID = FixHeader.CompanyID
            DPay.BranchCode = FixHeader.BranchCode
            DPay.DocCode = FixHeader.DocCode
            DPay.Status = "A"
            DPay.TimeIn = ""
            DPay.TimeOut = ""

            DPay.New_PaymentNo = iNew_PaymentNo
            Result = InterfaceObj.Save_PaymentDetail_Pay(DPay)
            If Result = True Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else
                rowsD.Result = False
                Exit For
            End If
            _Seq += 1
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function

#End Region

#Region " CountStkHeader "
    ''' <summary>
    ''' Export Count Stock
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function CountStockHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports van stock counts with their item lines. It selects and flags counts with status
        ' "P" and uses the count object's transaction together with InterfaceObj's.
        Dim CNT As New CountStockOnVan
        Dim TRS As New Transac
        Dim ds As New DataSet
        Dim dsCnt As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim AffectD As New ExportData.AffectRow
        Dim CountHeader As CountStockOnVan.HEADER
        Dim FixHeader As Transac.HeaderCode
        Try

            ' Counts are selected by status "P", and the same value is passed when flagging them
            ' further down.
            CNT.Select_CountStkHeader(ds, "P", True)
            Affect.Total = ds.Tables("CountStkHeader").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            CNT.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("CountStkHeader").Rows
                CountHeader = New CountStockOnVan.HEADER
                CountHeader.CountNo = CV.String(row("CountNo"))
                CountHeader.CountDate = CV.String(row("CountDate"))
                CountHeader.SalesNo = CV.String(row("SalesNo"))
                CountHeader.VanNo = CV.String(row("VanNo"))
                CountHeader.CountStatus = CV.String(row("CountStatus"))

                ' Only the branch is overridden; the count keeps FixHeader's company and prefix
                ' values.
                FixHeader = TRS.Get_HeaderCode(CountHeader.SalesNo)
                FixHeader.BranchCode = "00"

                CountHeader.CompanyID = FixHeader.CompanyID
                CountHeader.BranchCode = FixHeader.BranchCode
                ' The count header is saved with an empty document code, while its detail lines
                ' take FixHeader's DocCode in CountStockDetail.
                CountHeader.DocCode = ""
                CountHeader.PrefixCode = FixHeader.VanPrefixCode

                CountHeader.Status = "A"
                CountHeader.TimeIn = ""
                CountHeader.TimeOut = ""

                Result = InterfaceObj.Save_CountStkHeader(CountHeader)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Exit Try
                End If
                dsCnt = New DataSet
                CNT.Select_CountStkDetail(dsCnt, CountHeader.CountNo)
                AffectD.Total = dsCnt.Tables("CountStkDetail").Rows.Count
                AffectD.Result = True
                Result = CountStockDetail(AffectD, FixHeader, dsCnt)
                If Result = False Then
                    Affect.Result = False
                    Exit Try
                End If
                'End Transac
                CNT.Update_ExportFlag(CountHeader.CountNo, "P", 1)

                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            If Affect.Result Then
                If Result Then
                    InterfaceObj.COMMIT_TRANS()
                    CNT.COMMIT_TRANS()
                    Affect.Result = True
                Else
                    InterfaceObj.ROLLBACK_TRANS()
                    CNT.ROLLBACK_TRANS()
                    Affect.Result = False
                End If
            Else
                InterfaceObj.ROLLBACK_TRANS()
                CNT.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            CNT.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If CNT.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                CNT.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' Saves each counted item with its on-hand, counted and difference quantities as read. It adds
    ''' the company, branch, document code and van prefix from FixHeader and stops at the first
    ''' failed save.
    ''' </summary>
    Private Shared Function CountStockDetail(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim D As CountStockOnVan.DETAIL
        For Each row As DataRow In dsData.Tables("CountStkDetail").Rows
            D = New CountStockOnVan.DETAIL
            D.CountNo = CV.String(row("CountNo"))
            D.ItemCode = CV.String(row("ItemCode"))
            D.OnhandQty = CV.Integer(row("OnhandQty"))
            D.CountQty = CV.Integer(row("CountQty"))
            D.DiffQty = CV.Integer(row("DiffQty"))

            D.CompanyID = FixHeader.CompanyID
            D.BranchCode = FixHeader.BranchCode
            D.DocCode = FixHeader.DocCode
            D.PrefixCode = FixHeader.VanPrefixCode

            D.Status = "A"
            D.TimeIn = ""
            D.TimeOut = ""

            Result = InterfaceObj.Save_CountStkDetail(D)
            If Result Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else

                rowsD.Result = False
                Exit For
            End If
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function
#End Region

#Region " TransMoney "
    ''' <summary>
    ''' Export Transfer Money 
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function TransMoneyHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports money-transfer documents (selected by status "N") with their invoice lines,
        ' under the transfer object's transaction and InterfaceObj's.
        Dim TSM As New TransferMoney
        Dim TRS As New Transac
        Dim ds As New DataSet
        Dim dsTRS As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim AffectD As New ExportData.AffectRow
        Dim MoneyHeader As TransferMoney.HEADER
        Dim FixHeader As Transac.HeaderCode
        Try

            TSM.Select_TransMoneyHeader(ds, "N", True)
            Affect.Total = ds.Tables("TransMoneyHeader").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            TSM.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("TransMoneyHeader").Rows
                MoneyHeader = New TransferMoney.HEADER
                MoneyHeader.DocNo = CV.String(row("DocNo"))
                MoneyHeader.DocDate = CV.String(row("DocDate"))
                MoneyHeader.SalesNo = CV.String(row("SalesNo"))
                MoneyHeader.TransferNo = CV.String(row("TransferNo"))
                MoneyHeader.TransferDate = CV.String(row("TransferDate"))
                MoneyHeader.BankCode = CV.String(row("BankCode"))
                MoneyHeader.NetTotal = CV.Double(row("NetTotal"))
                MoneyHeader.TransferTotal = CV.Double(row("TransferTotal"))
                MoneyHeader.DocStatus = CV.String(row("DocStatus"))

                FixHeader = TRS.Get_HeaderCode(MoneyHeader.SalesNo)
                FixHeader.BranchCode = "00"

                MoneyHeader.CompanyID = FixHeader.CompanyID
                MoneyHeader.BranchCode = FixHeader.BranchCode
                ' As with stock counts, the header gets an empty document code while its lines
                ' take FixHeader's DocCode in TransMoneyDetail.
                MoneyHeader.DocCode = ""
                MoneyHeader.PrefixCode = FixHeader.VanPrefixCode

                MoneyHeader.Status = "A"
                MoneyHeader.TimeIn = ""
                MoneyHeader.TimeOut = ""

                Result = InterfaceObj.Save_TransMoneyHeader(MoneyHeader)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Exit Try
                End If
                dsTRS = New DataSet
                TSM.Select_TransMoneyDetail(dsTRS, MoneyHeader.DocNo)
                AffectD.Total = dsTRS.Tables("TransMoneyDetail").Rows.Count
                AffectD.Result = True
                Result = TransMoneyDetail(AffectD, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Exit Try
                End If
                'End Transac
                TSM.Update_ExportFlag(MoneyHeader.DocNo, 1)

                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            If Affect.Result Then
                If Result Then
                    InterfaceObj.COMMIT_TRANS()
                    TSM.COMMIT_TRANS()
                    Affect.Result = True
                Else
                    InterfaceObj.ROLLBACK_TRANS()
                    TSM.ROLLBACK_TRANS()
                    Affect.Result = False
                End If
            Else
                InterfaceObj.ROLLBACK_TRANS()
                TSM.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            TSM.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If TSM.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                TSM.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' Saves each invoice covered by a money transfer, with its net and transferred amounts, and
    ''' stops at the first failed save.
    ''' </summary>
    Private Shared Function TransMoneyDetail(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim D As TransferMoney.DETAIL

        For Each row As DataRow In dsData.Tables("TransMoneyDetail").Rows
            D = New TransferMoney.DETAIL
            D.DocNo = CV.String(row("DocNo"))
            D.Seq = CV.Integer(row("Seq"))
            D.InvNo = CV.String(row("InvNo"))
            D.InvDate = CV.String(row("InvDate"))
            D.NetAmt = CV.Double(row("NetAmt"))
            D.TransferAmt = CV.Double(row("TransferAmt"))

            D.CompanyID = FixHeader.CompanyID
            D.BranchCode = FixHeader.BranchCode
            D.DocCode = FixHeader.DocCode

            D.Status = "A"
            D.TimeIn = ""
            D.TimeOut = ""

            Result = InterfaceObj.Save_TransMoneyDetail(D)
            If Result Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else

                rowsD.Result = False
                Exit For
            End If
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function
#End Region

#Region " Request_Header "
    ''' <summary>
    ''' Export Request
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function Request_TransacHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports product requests as transaction type "7" with document code "O1B", using the
        ' generic header and detail records with customer and money fields left empty or zero.
        Dim RQ As New Request
        Dim TRS As New Transac
        Dim ds As New DataSet
        Dim dsTRS As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim AffectD As New ExportData.AffectRow
        Dim H As Transac.TransacHeaderType
        Dim FixHeader As Transac.HeaderCode
        Try

            RQ.Select_RequestHeader(ds, True)
            Affect.Total = ds.Tables("ReqHeader").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            RQ.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("ReqHeader").Rows
                H = New Transac.TransacHeaderType
                H.DocNo = CV.String(row("ReqNo"))
                ' Requests are given type "7" and their ReqNo as the document number, so the
                ' header and its lines share a key in the interface store.
                H.TransacType = "7"
                H.DocDate = CV.String(row("ReqDate"))
                ' Requests carry no time of their own, so DocTime is left blank.
                H.DocTime = ""
                If CV.String(row("ShipDate")) <> "" Then
                    H.ShipDate = CV.String(row("ShipDate"))
                Else
                    H.ShipDate = H.DocDate
                End If
                H.SalesNo = CV.String(row("SalesNo"))
                H.VanNo = CV.String(row("VanNo"))
                H.CustNo = ""
                H.RefNo = ""
                H.RefDate = ""
                H.VatType = ""
                H.TotalBeforeDisc = 0
                H.CustDisc = 0
                H.ShopTypeDisc = 0
                H.TotalAfterDisc = 0
                H.VatTotal = 0
                H.NetTotal = 0
                H.DocStatus = CV.String(row("ReqStatus"))
                H.Note = ""
                H.Latitude = ""
                H.Longtitude = ""
                H.SatelliteTime = ""
                ' The ship address is taken from the request's ShipTo column, with no fallback to
                ' a customer address.
                H.ShipAddr = CV.String(row("ShipTo"))
                H.OrderType = ""
                H.TotalCoupon = 0

                FixHeader = TRS.Get_HeaderCode(H.SalesNo)
                FixHeader.DocCode = "O1B"
                FixHeader.BranchCode = "00"

                H.CompanyID = FixHeader.CompanyID
                H.BranchCode = FixHeader.BranchCode
                H.DocCode = FixHeader.DocCode
                H.PrefixCode = FixHeader.VanPrefixCode

                H.Status = "A"
                H.TimeIn = ""
                H.TimeOut = ""

                Result = InterfaceObj.Save_TransacHeader(H)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Affect.ERR = InterfaceObj.ERR
                    Exit Try
                End If
                dsTRS = New DataSet
                ' Request lines are selected per request into a fresh DataSet and mapped by
                ' RequestDetail.
                RQ.Select_RequestDetail(dsTRS, H.DocNo)
                AffectD.Total = dsTRS.Tables("ReqDetail").Rows.Count
                AffectD.Result = True
                Result = RequestDetail(AffectD, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    ' The line helper's error text is passed up, so the caller sees why the
                    ' request failed.
                    Affect.ERR = AffectD.ERR
                    Exit Try
                End If

                'End Transac
                RQ.Update_Export_ReqHeader(H.DocNo, 1)

                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()

            Next

            If Affect.Result Then
                If Result Then
                    InterfaceObj.COMMIT_TRANS()
                    RQ.COMMIT_TRANS()
                    Affect.Result = True
                Else
                    InterfaceObj.ROLLBACK_TRANS()
                    RQ.ROLLBACK_TRANS()
                    Affect.Result = False
                End If
            Else
                InterfaceObj.ROLLBACK_TRANS()
                RQ.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            RQ.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If RQ.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                RQ.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
    ''' <summary>
    ''' Maps request lines into the generic detail record. It takes the quantity and unit from the
    ''' Request* columns and zeroes or blanks every price, discount and promotion field, since a
    ''' request carries no money.
    ''' </summary>
    Private Shared Function RequestDetail(ByRef rowsD As ExportData.AffectRow, ByVal FixHeader As Transac.HeaderCode, ByVal dsData As DataSet) As Boolean
        Dim D As Transac.TransacDetailType

        For Each row As DataRow In dsData.Tables("ReqDetail").Rows
            D = New Transac.TransacDetailType
            D.DocNo = CV.String(row("ReqNo"))
            D.TransacType = "7"
            D.Seq = CV.Integer(row("Seq"))
            D.ItemCode = CV.String(row("ItemCode"))
            D.IsFree = 0
            ' RequestQty 48 with RequestUnitFactor 24 gives 2 whole request units; a remainder is
            ' dropped by the integer division.
            D.Qty = CV.Integer(row("RequestQty")) \ CV.Double(row("RequestUnitFactor"))
            D.UnitCode = CV.String(row("RequestUnitCode"))
            D.UnitFactor = CV.Double(row("RequestUnitFactor"))

            D.Price = 0
            D.Amount = 0
            D.ItemDisc = 0
            D.DiscLevel1 = 0
            D.DiscLevel2 = 0
            D.DiscLevel3 = 0
            D.ItemDiscPerAmt = 0
            D.ItemDiscBaht = 0
            D.GroupDiscLevel1 = 0
            D.GroupDiscLevel2 = 0
            D.GroupDiscLevel3 = 0
            D.GroupDiscPerAmt = 0
            D.GroupDiscBaht = 0
            D.AvgGroupDisc = 0
            D.AvgCustDisc = 0
            D.AvgShopTypeDisc = 0
            D.NetAmount = 0
            D.VatAmount = 0
            D.RTypeCode = ""
            D.InvNumber = ""
            D.InvDate = ""
            D.FlagFree = ""
            D.FreeByPromType = ""
            D.FreeByPromNo = ""
            D.FreeByPromCode = ""
            D.GLAccount = ""

            D.CompanyID = FixHeader.CompanyID
            D.BranchCode = FixHeader.BranchCode
            D.DocCode = FixHeader.DocCode

            D.Status = "A"
            D.TimeIn = ""
            D.TimeOut = ""

            Result = InterfaceObj.Save_TransacDetail(D)
            If Result Then
                rowsD.Inserted += 1
                rowsD.Result = True
            Else

                rowsD.Result = False
                rowsD.ERR = InterfaceObj.ERR
                Exit For
            End If
            rowsD.Count += 1
            Application.DoEvents()
        Next
        Return rowsD.Result
    End Function
#End Region

#Region " Transac_Header V2010"
    ''' <summary>
    ''' Export ใบขาย+เบิกโอน
    ''' </summary>
    ''' <param name="iProgress">แถบแสดงสถานะ</param>
    Friend Shared Function Transfer_TransacHeader(ByRef iProgress As ProgressBar) As ExportData.AffectRow
        ' Exports stock withdrawals (type "1") and transfers (type "2") in one batch through
        ' TransacDetail. Customer, address and coupon-credit fields are blanked, and the van comes
        ' from the salesperson's header code.
        Dim TRS As New Transac
        Dim CUST As New Customer
        Dim ds As New DataSet
        Dim dsTRS As New DataSet
        Dim Affect As New ExportData.AffectRow
        Dim AffectD As New ExportData.AffectRow
        Dim H As Transac.TransacHeaderType
        Dim FixHeader As Transac.HeaderCode
        Try

            ' Both types are selected through the quoted list "'1','2'", with an extra True
            ' argument that the sales and refund exports do not pass.
            TRS.Select_TransacHeader(ds, "'1','2'", "", "", "", True, True)
            Affect.Total = ds.Tables("TransacHeader").Rows.Count
            Affect.Result = True
            If Affect.Total = 0 Then
                Exit Try
            End If
            iProgress.Maximum = Affect.Total
            iProgress.Value = Affect.Count
            InterfaceObj.BEGIN_TRANS()
            TRS.BEGIN_TRANS()
            For Each row As DataRow In ds.Tables("TransacHeader").Rows
                H = New Transac.TransacHeaderType
                H.DocNo = CV.String(row("DocNo"))
                H.TransacType = CV.String(row("TransacType"))
                H.DocDate = CV.String(row("DocDate"))
                H.DocTime = CV.String(row("DocTime"))
                If CV.String(row("ShipDate")) <> "" Then
                    H.ShipDate = CV.String(row("ShipDate"))
                Else
                    H.ShipDate = H.DocDate
                End If
                H.SalesNo = CV.String(row("SalesNo"))
                '/*VanNo Header เปลี่ยนเป็น การเบิกไม่ให้ VanNo Header
                H.CustNo = CV.String(row("CustNo"))
                H.RefNo = CV.String(row("RefNo"))
                H.RefDate = CV.String(row("RefDate"))
                H.VatType = CV.String(row("VatType"))
                H.TotalBeforeDisc = CV.Double(row("TotalBeforeDisc"))
                H.CustDisc = CV.Double(row("CustDisc"))
                H.ShopTypeDisc = CV.Double(row("ShopTypeDisc"))
                H.TotalAfterDisc = CV.Double(row("TotalAfterDisc"))
                H.VatTotal = CV.Double(row("VatTotal"))
                H.NetTotal = CV.Double(row("NetTotal"))
                H.DocStatus = CV.String(row("DocStatus"))
                H.Note = CV.String(row("Note"))
                H.Latitude = CV.String(row("Latitude"))
                H.Longtitude = CV.String(row("Longtitude"))
                H.SatelliteTime = CV.String(row("SatelliteTime"))

                ' Address, one-time and credit-note fields are cleared because these documents
                ' have no customer side to export.
                H.ShipAddr = ""
                H.OrderType = CV.String(row("OrderType"))
                H.TotalCoupon = CV.Double(row("TotalCoupon"))
                H.CNDisc = 0
                H.OnetimeName = ""
                H.Addr1 = ""

                H.Tumbol = ""
                H.AmphurCode = ""
                H.ProvCode = ""
                H.PostCode = ""
                H.Phone = ""

                H.ShopTypeCode = ""
                H.TripGroupCode = ""

                FixHeader = TRS.Get_HeaderCode(H.SalesNo)

                ' The document code depends on the type: "1" gives "11B" and "2" gives "15B". Any
                ' other type keeps the DocCode returned by Get_HeaderCode.
                Select Case H.TransacType.ToUpper
                    Case "1" 'เบิกสินค้า
                        FixHeader.DocCode = "11B"
                    Case "2" 'เบิกโอน
                        FixHeader.DocCode = "15B"
                End Select

                FixHeader.BranchCode = "00"
                H.CompanyID = FixHeader.CompanyID
                H.BranchCode = FixHeader.BranchCode
                H.DocCode = FixHeader.DocCode
                H.PrefixCode = FixHeader.VanPrefixCode
                ' The van number is taken from FixHeader for the salesperson and never from the
                ' document row.
                H.VanNo = FixHeader.VanNo
                H.Status = "A"
                H.TimeIn = ""
                H.TimeOut = ""

                Result = InterfaceObj.Save_TransacHeader(H)
                If Result Then
                    Affect.Inserted += 1
                    Affect.Result = True
                Else
                    Affect.Result = False
                    Affect.ERR = InterfaceObj.ERR
                    Exit Try
                End If
                dsTRS = New DataSet
                TRS.Select_TransacDetail(dsTRS, H.DocNo, H.TransacType)
                AffectD.Total = dsTRS.Tables("TransacDetail").Rows.Count
                AffectD.Result = True
                ' Only lines are exported here; coupon rows are not selected for withdrawals and
                ' transfers.
                Result = TransacDetail(AffectD, FixHeader, dsTRS)
                If Result = False Then
                    Affect.Result = False
                    Affect.ERR = AffectD.ERR
                    Exit Try
                End If

                ' The export flag uses each document's own type, so type "1" and type "2"
                ' documents are flagged under their respective types.
                TRS.Update_ExportFlag(H.DocNo, H.TransacType, 1)
                Affect.Count += 1
                iProgress.Value = Affect.Count
                Application.DoEvents()
            Next

            ' The commit depends only on Affect.Result, since every failed header or line save
            ' sets it False and leaves through Exit Try.
            If Affect.Result Then
                InterfaceObj.COMMIT_TRANS()
                TRS.COMMIT_TRANS()
                Affect.Result = True
            Else
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If

        Catch ex As Exception
            Affect.ERR = ex.Message
            InterfaceObj.ROLLBACK_TRANS()
            TRS.ROLLBACK_TRANS()
            Affect.Result = False
        Finally
            If TRS.Exist_Transaction Then
                InterfaceObj.ROLLBACK_TRANS()
                TRS.ROLLBACK_TRANS()
                Affect.Result = False
            End If
        End Try
        Return Affect
    End Function
#End Region

End Class
