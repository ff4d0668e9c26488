''' <summary>
''' Reads and writes salesman rows in the Sales table, plus the related SalesProduct and Target
''' tables and report queries over transaction, plan, item and customer tables. Each method puts one
''' SQL statement into the SQL property and then calls an inherited Database helper:
''' Execute_NonQuery, Execute_Scalar_*, Execute_Reader, Fill_DataSet or Fill_DataTable. The
''' inherited recordAffect field holds the latest count, so it is only meaningful straight after the
''' call that set it. SalesType carries one row from Get_Sales to Save_Sales or Save_Sales_Employee,
''' and its IsRecord flag picks UPDATE or INSERT. Import methods keep errors in ERR, most other
''' methods show a message box, and many successful writes are logged through LANRERO.Save_Log.
''' </summary>
Public Class Sales
    Inherits Database
    ''' <summary>
    ''' The command text used by the inherited Execute_* and Fill_* helpers. They take no statement
    ''' argument, so it reaches them through sSqlCmdText. Every method assigns it right before its
    ''' helper call; any call in between that sets SQL replaces the statement.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' One salesman row in memory. Most fields mirror Sales columns of the same name, but the
    ''' Billing* fields map to CustBilling* columns. IsRecord and UseRePrint are not read from or
    ''' written to any column of their own by this class.
    ''' </summary>
    Public Structure SalesType
        ''' <summary>
        ''' Key of the row. Every UPDATE and DELETE here matches on it, and no method changes it
        ''' once inserted.
        ''' </summary>
        Public SalesNo As String
        Public SalesName As String
        Public Passwd As String
        Public CompanyID As String
        Public PaymentCode As String
        Public SupNo As String
        Public VanNo As String
        Public WhsCode As String
        Public OrderType As String
        ''' <summary>
        ''' Each document kind has a Format string and a running No string, and the two are always
        ''' written and read as a pair.
        ''' </summary>
        Public OrderFormat As String
        Public OrderNo As String
        Public RefundFormat As String
        Public RefundNo As String
        Public ReqFormat As String
        Public ReqNo As String
        Public CountFormat As String
        Public CountNo As String
        Public RewardFormat As String
        Public RewardNo As String
        Public PaymentFormat As String
        Public PaymentNo As String
        Public POrderFormat As String
        Public POrderNo As String
        Public BuyBottleFormat As String
        Public BuyBottleNo As String
        Public CaseInsuranceFormat As String
        Public CaseInsuranceNo As String
        Public CaseRefundFormat As String
        Public CaseRefundNo As String
        Public TempInvFormat As String
        Public TempInvNo As String
        Public TransferFormat As String
        Public TransferNo As String
        ''' <summary>
        ''' Numeric switches for discounts and GPS. EditSales, Save_Sales_Employee and the import
        ''' methods write them as bare numbers, and the not-found branch of Get_Sales sets them to
        ''' 0.
        ''' </summary>
        Public ItemDisc As Short
        Public GroupDisc As Short
        Public CustDisc As Short
        Public ShopTypeDisc As Short
        Public UseGPS As Short
        ''' <summary>
        ''' PrefixCode is written only by AddSales_Import and EditSales_Import. Get_Sales does not
        ''' read it, so a row loaded and saved through Save_Sales keeps its stored PrefixCode.
        ''' </summary>
        Friend BranchCode, PrefixCode As String
        ''' <summary>
        ''' Set by Get_Sales to True when the SELECT found a row and False when it did not.
        ''' Save_Sales and Save_Sales_Employee use it to choose UPDATE or INSERT, so a record built
        ''' by hand must set it to match the table.
        ''' </summary>
        Friend IsRecord As Boolean
        ''' <summary>
        ''' Get_Sales fills this with the ItemDisc value it has just read. No method in this class
        ''' stores it in a column.
        ''' </summary>
        Friend UseRePrint As Short '18/07/2012
        Friend InvoiceTBFormat As String, InvoiceTBNo As String
        Friend InvCRTBFormat As String, InvCRTBNo As String
        Friend ReturnTBFormat As String, ReturnTBNo As String
        Friend ExchangeFormat As String, ExchangeNo As String
        Friend CustStockFormat As String, CustStockNo As String
        Friend SurveyFormat As String, SurveyNo As String
        Friend PaymentTBFormat As String, PaymentTBNo As String
        ''' <summary>
        ''' These fields are written to and read from the CustBillingFormat, CustBillingNo,
        ''' CustBillingTBFormat and CustBillingTBNo columns. The names differ, so a search by column
        ''' name will not find them.
        ''' </summary>
        Friend BillingFormat As String, BillingNo As String
        Friend BillingTBFormat As String, BillingTBNo As String

        ''' <summary>
        ''' Written by AddSales and EditSales and read back by Get_Sales. SaveDefaultFormat,
        ''' Save_Sales and Save_Sales_Employee leave these columns out.
        ''' </summary>
        Friend SalesInvoiceFormat As String, SalesInvoiceNo As String '09/12/2019
        ''' <summary>
        ''' PriceRequest, Active and GPSAutoApproved go into SQL as bare numbers, not through CSQ,
        ''' so they keep their numeric form in the statement.
        ''' </summary>
        Friend PriceRequest As Short '16/06/2019
        Friend Active As Short '16/06/2019
        ''' <summary>
        ''' GroupCode is the only string among the newer fields that goes through CSQ in AddSales
        ''' and EditSales.
        ''' </summary>
        Friend GroupCode As String '09/08/2019
        Friend GPSAutoApproved As Short '10/10/2019
    End Structure
    ''' <summary>
    ''' Message of the last exception caught by an import method. A later successful call does not
    ''' clear it.
    ''' </summary>
    Private _ERR As String
    ''' <summary>
    ''' Read-only view of _ERR, so callers of the import methods can show or log the reason for a
    ''' False result after a batch.
    ''' </summary>
    Friend ReadOnly Property ERR As String
        Get
            ERR = _ERR
        End Get
    End Property

    ''' <summary>
    ''' Inserts a Sales row holding only SalesNo and the Format/No pairs up to
    ''' SurveyFormat/SurveyNo. Every other column gets whatever the table supplies for missing
    ''' values. Returns the row count from Execute_NonQuery.
    ''' </summary>
    Public Function SaveDefaultFormat(ByVal record As SalesType) As Short
        Try

            ' The column list and the VALUES list are kept in the same order, pair by pair. Adding
            ' a column means inserting it at the same position in both lists, or values land in
            ' the wrong columns.
            SQL = "INSERT INTO Sales(SalesNo " _
                               & ", OrderFormat, OrderNo" _
                               & ", RefundFormat, RefundNo" _
                               & ", ReqFormat, ReqNo" _
                               & ", CountFormat, CountNo" _
                               & ", RewardFormat, RewardNo" _
                               & ", PaymentFormat, PaymentNo" _
                               & ", POrderFormat, POrderNo" _
                               & ", BuyBottleFormat, BuyBottleNo" _
                               & ", CaseInsuranceFormat, CaseInsuranceNo" _
                               & ", CaseRefundFormat, CaseRefundNo" _
                               & ", TempInvFormat, TempInvNo" _
                               & ", TransferFormat, TransferNo" _
                               & ", InvoiceTBFormat,InvoiceTBNo" _
                               & ",InvCRTBFormat,InvCRTBNo" _
                               & ",ReturnTBFormat,ReturnTBNo" _
                               & ",ExchangeFormat,ExchangeNo" _
                               & ",CustStockFormat,CustStockNo" _
                               & ",SurveyFormat,SurveyNo" _
                               & ")" _
                       & " VALUES(" & CSQ(record.SalesNo) _
                           & ", " & CSQ(record.OrderFormat) & ", " & CSQ(record.OrderNo) _
                           & ", " & CSQ(record.RefundFormat) & ", " & CSQ(record.RefundNo) _
                           & ", " & CSQ(record.ReqFormat) & ", " & CSQ(record.ReqNo) _
                           & ", " & CSQ(record.CountFormat) & ", " & CSQ(record.CountNo) _
                           & ", " & CSQ(record.RewardFormat) & ", " & CSQ(record.RewardNo) _
                           & ", " & CSQ(record.PaymentFormat) & ", " & CSQ(record.PaymentNo) _
                           & ", " & CSQ(record.POrderFormat) & ", " & CSQ(record.POrderNo) _
                           & ", " & CSQ(record.BuyBottleFormat) & ", " & CSQ(record.BuyBottleNo) _
                           & ", " & CSQ(record.CaseInsuranceFormat) & ", " & CSQ(record.CaseInsuranceNo) _
                           & ", " & CSQ(record.CaseRefundFormat) & ", " & CSQ(record.CaseRefundNo) _
                           & ", " & CSQ(record.TempInvFormat) & ", " & CSQ(record.TempInvNo) _
                           & ", " & CSQ(record.TransferFormat) & ", " & CSQ(record.TransferNo) _
                           & ", " & CSQ(record.InvoiceTBFormat) & ", " & CSQ(record.InvoiceTBNo) _
                           & ", " & CSQ(record.InvCRTBFormat) & ", " & CSQ(record.InvCRTBNo) _
                           & ", " & CSQ(record.ReturnTBFormat) & ", " & CSQ(record.ReturnTBNo) _
                           & ", " & CSQ(record.ExchangeFormat) & ", " & CSQ(record.ExchangeNo) _
                           & ", " & CSQ(record.CustStockFormat) & ", " & CSQ(record.CustStockNo) _
                           & ", " & CSQ(record.SurveyFormat) & ", " & CSQ(record.SurveyNo) _
                           & ")"
            ' False is passed to the inherited helper here as in the other non-import writes. The
            ' count it returns is stored in the shared recordAffect field.
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Logs the statement only when a row was written. Throughout this class the flag
                ' pattern 0,1,0,0,0 marks an insert, 0,0,1,0,0 an update and 0,0,0,1,0 a delete.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveDefaultFormat")
        End Try
        ' A zero count means nothing was inserted. On an exception, the message box has already
        ' been shown before this return.
        SaveDefaultFormat = recordAffect
    End Function

    ''' <summary>
    ''' Full insert of a new salesman, built in several SQL pieces. The column pieces and the VALUES
    ''' pieces must stay in matching order, as in SaveDefaultFormat.
    ''' </summary>
    Public Function AddSales(ByVal record As SalesType) As Short
        Try
            ' First block: identity, van, warehouse, order type, the older Format/No pairs, then
            ' the discount and GPS switches and BranchCode.
            SQL = "INSERT INTO Sales(SalesNo, SalesName, Passwd, CompanyID, SupNo, PaymentCode, VanNo, WhsCode" _
                               & ", OrderType, OrderFormat, OrderNo" _
                               & ", RefundFormat, RefundNo" _
                               & ", ReqFormat, ReqNo" _
                               & ", CountFormat, CountNo" _
                               & ", RewardFormat, RewardNo" _
                               & ", PaymentFormat, PaymentNo" _
                               & ", POrderFormat, POrderNo" _
                               & ", BuyBottleFormat, BuyBottleNo" _
                               & ", CaseInsuranceFormat, CaseInsuranceNo" _
                               & ", CaseRefundFormat, CaseRefundNo" _
                               & ", TempInvFormat, TempInvNo" _
                               & ", TransferFormat, TransferNo" _
                               & ", ItemDisc, GroupDisc, CustDisc, ShopTypeDisc, UseGPS, BranchCode"
            ' Second block: table-based document numbers, with CustBilling* columns receiving the
            ' Billing* fields of the record.
            SQL = SQL _
                               & ", InvoiceTBFormat,InvoiceTBNo" _
                               & ",InvCRTBFormat,InvCRTBNo" _
                               & ",ReturnTBFormat,ReturnTBNo" _
                               & ",ExchangeFormat,ExchangeNo" _
                               & ",CustStockFormat,CustStockNo" _
                               & ",SurveyFormat,SurveyNo" _
                               & ", PaymentTBFormat,PaymentTBNo" _
                               & ",CustBillingFormat,CustBillingNo" _
                               & ",CustBillingTBFormat,CustBillingTBNo"
            ' Third block: sales invoice numbering and the PriceRequest, Active, GroupCode and
            ' GPSAutoApproved columns.
            SQL = SQL _
                               & ", SalesInvoiceFormat,SalesInvoiceNo" _
                                & "  ,PriceRequest ,Active ,GroupCode ,GPSAutoApproved"
            ' VALUES begins here and follows the three column blocks above in the same order,
            ' ending with BranchCode before the next piece.
            SQL = SQL _
                               & ")" _
                       & " VALUES(" & CSQ(record.SalesNo) _
                           & ", " & CSQ(record.SalesName) & ", " & CSQ(record.Passwd) _
                           & ", " & CSQ(record.CompanyID) & ", " & CSQ(record.SupNo) _
                           & ", " & CSQ(record.PaymentCode) & ", " & CSQ(record.VanNo) _
                           & ", " & CSQ(record.WhsCode) _
                           & ", " & CSQ(record.OrderType) & ", " & CSQ(record.OrderFormat) & ", " & CSQ(record.OrderNo) _
                           & ", " & CSQ(record.RefundFormat) & ", " & CSQ(record.RefundNo) _
                           & ", " & CSQ(record.ReqFormat) & ", " & CSQ(record.ReqNo) _
                           & ", " & CSQ(record.CountFormat) & ", " & CSQ(record.CountNo) _
                           & ", " & CSQ(record.RewardFormat) & ", " & CSQ(record.RewardNo) _
                           & ", " & CSQ(record.PaymentFormat) & ", " & CSQ(record.PaymentNo) _
                           & ", " & CSQ(record.POrderFormat) & ", " & CSQ(record.POrderNo) _
                           & ", " & CSQ(record.BuyBottleFormat) & ", " & CSQ(record.BuyBottleNo) _
                           & ", " & CSQ(record.CaseInsuranceFormat) & ", " & CSQ(record.CaseInsuranceNo) _
                           & ", " & CSQ(record.CaseRefundFormat) & ", " & CSQ(record.CaseRefundNo) _
                           & ", " & CSQ(record.TempInvFormat) & ", " & CSQ(record.TempInvNo) _
                           & ", " & CSQ(record.TransferFormat) & ", " & CSQ(record.TransferNo) _
                           & ", " & CSQ(record.ItemDisc) & ", " & CSQ(record.GroupDisc) & ", " & CSQ(record.CustDisc) & ", " & CSQ(record.ShopTypeDisc) & ", " & CSQ(record.UseGPS) _
                           & ", " & CSQ(record.BranchCode)
            SQL = SQL _
                               & ", " & CSQ(record.InvoiceTBFormat) & ", " & CSQ(record.InvoiceTBNo) _
                               & ", " & CSQ(record.InvCRTBFormat) & ", " & CSQ(record.InvCRTBNo) _
                               & ", " & CSQ(record.ReturnTBFormat) & ", " & CSQ(record.ReturnTBNo) _
                               & ", " & CSQ(record.ExchangeFormat) & ", " & CSQ(record.ExchangeNo) _
                               & ", " & CSQ(record.CustStockFormat) & ", " & CSQ(record.CustStockNo) _
                               & ", " & CSQ(record.SurveyFormat) & ", " & CSQ(record.SurveyNo) _
                               & ", " & CSQ(record.PaymentTBFormat) & ", " & CSQ(record.PaymentTBNo) _
                               & ", " & CSQ(record.BillingFormat) & ", " & CSQ(record.BillingNo) _
                               & ", " & CSQ(record.BillingTBFormat) & ", " & CSQ(record.BillingTBNo)
            ' PriceRequest, Active and GPSAutoApproved are appended as bare numbers, for example
            ' Active = 1 gives ", 1" in the statement.
            SQL = SQL _
                               & ", " & CSQ(record.SalesInvoiceFormat) & ", " & CSQ(record.SalesInvoiceNo) _
                               & ", " & record.PriceRequest & ", " & record.Active & ", " & CSQ(record.GroupCode) & ", " & record.GPSAutoApproved
            SQL = SQL _
                               & ")"
            ' A duplicate SalesNo or a missing column makes the helper throw, which ends in the
            ' message box below with zero or the previous count returned.
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to sales!" _
                                     & ControlChars.CrLf & ex.Message, "AddSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Callers get the number of inserted rows; 1 means success.
        AddSales = recordAffect
    End Function

    ''' <summary>
    ''' Rewrites every column AddSales writes except SalesNo, matching the row by SalesNo. All
    ''' fields of the record must therefore be filled, because empty fields overwrite stored values.
    ''' </summary>
    Public Function EditSales(ByVal record As SalesType) As Short
        Try


            ' Here the discount and GPS switches go in as bare numbers, while AddSales passes the
            ' same fields through CSQ.
            SQL = " UPDATE Sales" _
                    & " SET SalesName = " & CSQ(record.SalesName) _
                            & ", Passwd = " & CSQ(record.Passwd) _
                            & ", CompanyID = " & CSQ(record.CompanyID) _
                            & ", SupNo = " & CSQ(record.SupNo) _
                            & ", PaymentCode = " & CSQ(record.PaymentCode) _
                            & ", VanNo = " & CSQ(record.VanNo) _
                            & ", WhsCode = " & CSQ(record.WhsCode) _
                            & ", OrderType = " & CSQ(record.OrderType) _
                            & ", OrderFormat = " & CSQ(record.OrderFormat) _
                            & ", OrderNo = " & CSQ(record.OrderNo) _
                            & ", RefundFormat = " & CSQ(record.RefundFormat) _
                            & ", RefundNo = " & CSQ(record.RefundNo) _
                            & ", ReqFormat = " & CSQ(record.ReqFormat) _
                            & ", ReqNo = " & CSQ(record.ReqNo) _
                            & ", CountFormat = " & CSQ(record.CountFormat) _
                            & ", CountNo = " & CSQ(record.CountNo) _
                            & ", RewardFormat = " & CSQ(record.RewardFormat) _
                            & ", RewardNo = " & CSQ(record.RewardNo) _
                            & ", PaymentFormat = " & CSQ(record.PaymentFormat) _
                            & ", PaymentNo = " & CSQ(record.PaymentNo) _
                            & ", POrderFormat = " & CSQ(record.POrderFormat) _
                            & ", POrderNo = " & CSQ(record.POrderNo) _
                            & ", BuyBottleFormat = " & CSQ(record.BuyBottleFormat) _
                            & ", BuyBottleNo = " & CSQ(record.BuyBottleNo) _
                            & ", CaseInsuranceFormat = " & CSQ(record.CaseInsuranceFormat) _
                            & ", CaseInsuranceNo = " & CSQ(record.CaseInsuranceNo) _
                            & ", CaseRefundFormat = " & CSQ(record.CaseRefundFormat) _
                            & ", CaseRefundNo = " & CSQ(record.CaseRefundNo) _
                            & ", TempInvFormat = " & CSQ(record.TempInvFormat) _
                            & ", TempInvNo = " & CSQ(record.TempInvNo) _
                            & ", TransferFormat = " & CSQ(record.TransferFormat) _
                            & ", TransferNo = " & CSQ(record.TransferNo) _
                            & ", ItemDisc = " & record.ItemDisc _
                            & ", GroupDisc = " & record.GroupDisc _
                            & ", CustDisc = " & record.CustDisc _
                            & ", ShopTypeDisc = " & record.ShopTypeDisc _
                            & ", UseGPS = " & record.UseGPS _
                            & ", BranchCode = " & CSQ(record.BranchCode)

            'noneed record Prefix in sales infor.12/07/2012

            SQL = SQL _
                            & ", InvoiceTBFormat = " & CSQ(record.InvoiceTBFormat) _
                            & ", InvoiceTBNo = " & CSQ(record.InvoiceTBNo) _
                            & ", InvCRTBFormat = " & CSQ(record.InvCRTBFormat) _
                            & ", InvCRTBNo = " & CSQ(record.InvCRTBNo) _
                            & ", ReturnTBFormat = " & CSQ(record.ReturnTBFormat) _
                            & ", ReturnTBNo = " & CSQ(record.ReturnTBNo) _
                            & ", ExchangeFormat = " & CSQ(record.ExchangeFormat) _
                            & ", ExchangeNo = " & CSQ(record.ExchangeNo) _
                            & ", CustStockFormat = " & CSQ(record.CustStockFormat) _
                            & ", CustStockNo = " & CSQ(record.CustStockNo) _
                            & ", SurveyFormat = " & CSQ(record.SurveyFormat) _
                            & ", SurveyNo = " & CSQ(record.SurveyNo)
            ' Billing* fields of the record are written to the CustBilling* columns, mirroring the
            ' names Get_Sales reads back.
            SQL = SQL _
                            & ", PaymentTBFormat = " & CSQ(record.PaymentTBFormat) _
                            & ", PaymentTBNo = " & CSQ(record.PaymentTBNo) _
                            & ", CustBillingFormat = " & CSQ(record.BillingFormat) _
                            & ", CustBillingNo = " & CSQ(record.BillingNo) _
                            & ", CustBillingTBFormat = " & CSQ(record.BillingTBFormat) _
                            & ", CustBillingTBNo = " & CSQ(record.BillingTBNo)

            SQL = SQL _
                            & ", SalesInvoiceFormat = " & CSQ(record.SalesInvoiceFormat) _
                            & ", SalesInvoiceNo = " & CSQ(record.SalesInvoiceNo) _
                            & ", PriceRequest = " & record.PriceRequest _
                            & ", Active = " & record.Active _
                            & ", GroupCode = " & CSQ(record.GroupCode) _
                            & ", GPSAutoApproved = " & record.GPSAutoApproved

            ' The key is taken from the record. If no row has that SalesNo, the count is 0 and
            ' nothing is logged.
            SQL = SQL _
                    & " WHERE SalesNo = " & CSQ(record.SalesNo)
            recordAffect = MyBase.Execute_NonQuery(False)
            ' Third flag set, logged as an update.
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to sales!" _
                                     & ControlChars.CrLf & ex.Message, "EditSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EditSales = recordAffect
    End Function

    ''' <summary>
    ''' Insert used by the bulk import. It writes a smaller column set, reports failure through ERR
    ''' instead of a message box, and does not log.
    ''' </summary>
    Public Function AddSales_Import(ByVal record As SalesType) As Boolean

        Try
            SQL = " INSERT INTO Sales(SalesNo,SalesName,Passwd,CompanyID,SupNo,PaymentCode,VanNo,CustDisc,ShopTypeDisc"
            SQL &= " ,BranchCode,PrefixCode,Active,GPSAutoApproved,UseGPS)"
            SQL &= " VALUES(" & CSQ(record.SalesNo)
            SQL &= ", " & CSQ(record.SalesName)
            SQL &= ", " & CSQ(record.Passwd)
            SQL &= ", " & CSQ(record.CompanyID)
            SQL &= ", " & CSQ(record.SupNo)
            SQL &= ", " & CSQ(record.PaymentCode)
            SQL &= ", " & CSQ(record.VanNo)
            ' CustDisc and ShopTypeDisc are set to 1 for every imported salesman, whatever the
            ' record holds.
            SQL &= ", " & "1" 'CustDisc
            SQL &= ", " & "1" 'ShopTypeDisc
            SQL &= ", " & CSQ(record.BranchCode)
            ' The only insert in this class that writes PrefixCode.
            SQL &= ", " & CSQ(record.PrefixCode)
            SQL &= ", " & record.Active
            SQL &= ", " & record.GPSAutoApproved
            SQL &= ", " & record.UseGPS
            SQL &= ")"
            recordAffect = MyBase.Execute_NonQuery(False)
            ' True only when the database reports at least one inserted row.
            If recordAffect > 0 Then AddSales_Import = True Else AddSales_Import = False

        Catch ex As Exception
            ' The message is kept for the caller through ERR; no message box is shown, so an
            ' import loop can continue.
            _ERR = ex.Message
            AddSales_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Import-time update of name, password, supervisor and PrefixCode for an existing SalesNo. The
    ''' two discount switches are reset to 1 and other columns are left untouched.
    ''' </summary>
    Public Function EditSales_Import(ByVal record As SalesType) As Boolean
        Try
            SQL = " UPDATE Sales SET"
            SQL &= " SalesName = " & CSQ(record.SalesName)
            SQL &= ", Passwd = " & CSQ(record.Passwd)
            SQL &= ", SupNo = " & CSQ(record.SupNo)
            ' Same fixed value 1 as in AddSales_Import, so re-importing a row sets both switches
            ' on again.
            SQL &= ", CustDisc = " & "1" 'CustDisc
            SQL &= ", ShopTypeDisc = " & "1" 'ShopTypeDisc
            SQL &= ", PrefixCode = " & CSQ(record.PrefixCode)
            ' With no matching SalesNo the count is 0 and the method returns False. A caller can
            ' then try AddSales_Import instead.
            SQL &= " WHERE SalesNo = " & CSQ(record.SalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then EditSales_Import = True Else EditSales_Import = False
        Catch ex As Exception
            _ERR = ex.Message
            EditSales_Import = False
        End Try

    End Function
    ''' <summary>
    ''' Import-time delete of one salesman, without logging or a message box.
    ''' </summary>
    Public Function Delete_Sales_Import(ByVal iSalesNo As String) As Boolean
        Try
            SQL = "DELETE FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = MyBase.Execute_NonQuery(False)
            ' Returns True whenever the statement ran, even when no row matched. Only an exception
            ' gives False.
            Delete_Sales_Import = True
        Catch ex As Exception
            _ERR = ex.Message
            Delete_Sales_Import = False
        End Try
    End Function
    ''' <summary>
    ''' Interactive delete of one Sales row by key. Returns the deleted row count and logs only when
    ''' it is above zero.
    ''' </summary>
    Public Function DeleteSales(ByVal iSalesNo As String) As Short
        Try
            SQL = "DELETE FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = MyBase.Execute_NonQuery(False)
            ' Fourth flag set, logged as a delete.
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from sales!" _
                                     & ControlChars.CrLf & ex.Message, "DeleteSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        DeleteSales = recordAffect
    End Function
    ''' <summary>
    ''' Returns the CompanyID that the scalar helper returns for the Company table, or "" if the
    ''' query throws.
    ''' </summary>
    Public Function GetCompanyID() As String
        GetCompanyID = ""
        Try
            SQL = " SELECT CompanyID FROM Company"
            GetCompanyID = Execute_Scalar_String()
        Catch ex As Exception
            GetCompanyID = ""
        End Try
    End Function
    ''' <summary>
    ''' True when at least one Sales row has this SalesNo. Any exception gives False, which callers
    ''' cannot tell apart from "not found".
    ''' </summary>
    Friend Function Exist_Salesman(ByVal xSalesNo As String) As Boolean
        Try
            SQL = " SELECT COUNT(SalesNo) FROM Sales WHERE SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then Exist_Salesman = True Else Exist_Salesman = False
        Catch ex As Exception
            Exist_Salesman = False
        End Try
    End Function
    ''' <summary>
    ''' Loads one salesman into a SalesType. When no row matches, it returns a blank record with
    ''' IsRecord False and SalesNo set, which Save_Sales then inserts.
    ''' </summary>
    Friend Function Get_Sales(ByVal iSalesNo As String) As SalesType
        ' The default structure has IsRecord False and Nothing in its string fields. That is what
        ' comes back when the connection type is not ODBC or when the query throws.
        Get_Sales = New SalesType
        Try
            SQL = " SELECT SalesNo, SalesName, Passwd, CompanyID, SupNo, PaymentCode, VanNo, WhsCode" _
                & ", OrderType, OrderFormat, OrderNo" _
                & ", RefundFormat, RefundNo" _
                & ", ReqFormat, ReqNo" _
                & ", CountFormat, CountNo" _
                & ", RewardFormat, RewardNo" _
                & ", PaymentFormat, PaymentNo" _
                & ", POrderFormat, POrderNo" _
                & ", BuyBottleFormat, BuyBottleNo" _
                & ", CaseInsuranceFormat, CaseInsuranceNo" _
                & ", CaseRefundFormat, CaseRefundNo" _
                & ", TempInvFormat, TempInvNo" _
                & ", TransferFormat, TransferNo" _
                & ", ItemDisc, GroupDisc, CustDisc, ShopTypeDisc, UseGPS, BranchCode"

            'noneed record Prefix in sales infor.12/07/2012
            SQL = SQL _
            & ", InvoiceTBFormat,InvoiceTBNo" _
            & ",InvCRTBFormat,InvCRTBNo" _
            & ",ReturnTBFormat,ReturnTBNo" _
            & ",ExchangeFormat,ExchangeNo" _
            & ",CustStockFormat,CustStockNo" _
            & ",SurveyFormat,SurveyNo" _
            & ", PaymentTBFormat,PaymentTBNo" _
            & ",CustBillingFormat,CustBillingNo" _
            & ",CustBillingTBFormat,CustBillingTBNo"

            SQL = SQL _
            & ", SalesInvoiceFormat,SalesInvoiceNo" _
             & "  ,PriceRequest ,Active ,GroupCode ,GPSAutoApproved"

            SQL = SQL _
                & " FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            ' Execute_Reader opens the reader that the ODBC branch below reads as Odbc_Dr.
            Execute_Reader()
            ' Only the "ODBC" connection type, compared in upper case, is handled. For any other
            ' type the default record from the start is returned untouched.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        With Get_Sales
                            ' Marks the record as existing, so a later Save_Sales or
                            ' Save_Sales_Employee issues an UPDATE.
                            .IsRecord = True
                            ' SalesNo is copied from the argument, not from the reader. The record
                            ' keeps the caller's spelling of the key.
                            .SalesNo = iSalesNo
                            .SalesName = CV.String(Odbc_Dr.Item("SalesName"))
                            .Passwd = CV.String(Odbc_Dr.Item("Passwd"))
                            .CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                            .SupNo = CV.String(Odbc_Dr.Item("SupNo"))
                            .PaymentCode = CV.String(Odbc_Dr.Item("PaymentCode"))
                            .VanNo = CV.String(Odbc_Dr.Item("VanNo"))
                            .WhsCode = CV.String(Odbc_Dr.Item("WhsCode"))
                            .OrderType = CV.String(Odbc_Dr.Item("OrderType"))
                            .OrderFormat = CV.String(Odbc_Dr.Item("OrderFormat"))
                            .OrderNo = CV.String(Odbc_Dr.Item("OrderNo"))
                            .RefundFormat = CV.String(Odbc_Dr.Item("RefundFormat"))
                            .RefundNo = CV.String(Odbc_Dr.Item("RefundNo"))
                            .ReqFormat = CV.String(Odbc_Dr.Item("ReqFormat"))
                            .ReqNo = CV.String(Odbc_Dr.Item("ReqNo"))
                            .CountFormat = CV.String(Odbc_Dr.Item("CountFormat"))
                            .CountNo = CV.String(Odbc_Dr.Item("CountNo"))
                            .RewardFormat = CV.String(Odbc_Dr.Item("RewardFormat"))
                            .RewardNo = CV.String(Odbc_Dr.Item("RewardNo"))
                            .PaymentFormat = CV.String(Odbc_Dr.Item("PaymentFormat"))
                            .PaymentNo = CV.String(Odbc_Dr.Item("PaymentNo"))
                            .POrderFormat = CV.String(Odbc_Dr.Item("POrderFormat"))
                            .POrderNo = CV.String(Odbc_Dr.Item("POrderNo"))
                            .BuyBottleFormat = CV.String(Odbc_Dr.Item("BuyBottleFormat"))
                            .BuyBottleNo = CV.String(Odbc_Dr.Item("BuyBottleNo"))
                            .CaseInsuranceFormat = CV.String(Odbc_Dr.Item("CaseInsuranceFormat"))
                            .CaseInsuranceNo = CV.String(Odbc_Dr.Item("CaseInsuranceNo"))
                            .CaseRefundFormat = CV.String(Odbc_Dr.Item("CaseRefundFormat"))
                            .CaseRefundNo = CV.String(Odbc_Dr.Item("CaseRefundNo"))
                            .TempInvFormat = CV.String(Odbc_Dr.Item("TempInvFormat"))
                            .TempInvNo = CV.String(Odbc_Dr.Item("TempInvNo"))
                            .TransferFormat = CV.String(Odbc_Dr.Item("TransferFormat"))
                            .TransferNo = CV.String(Odbc_Dr.Item("TransferNo"))
                            .ItemDisc = CV.Bit(Odbc_Dr.Item("ItemDisc"))
                            .GroupDisc = CV.Bit(Odbc_Dr.Item("GroupDisc"))
                            .CustDisc = CV.Bit(Odbc_Dr.Item("CustDisc"))
                            .ShopTypeDisc = CV.Bit(Odbc_Dr.Item("ShopTypeDisc"))
                            .UseGPS = CV.Bit(Odbc_Dr.Item("UseGPS"))
                            .BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                            ' UseRePrint gets the ItemDisc value just read. Changing ItemDisc
                            ' later on the record does not change UseRePrint.
                            .UseRePrint = .ItemDisc
                            .InvoiceTBFormat = CV.String(Odbc_Dr.Item("InvoiceTBFormat"))
                            .InvoiceTBNo = CV.String(Odbc_Dr.Item("InvoiceTBNo"))
                            .InvCRTBFormat = CV.String(Odbc_Dr.Item("InvCRTBFormat"))
                            .InvCRTBNo = CV.String(Odbc_Dr.Item("InvCRTBNo"))
                            .ReturnTBFormat = CV.String(Odbc_Dr.Item("ReturnTBFormat"))
                            .ReturnTBNo = CV.String(Odbc_Dr.Item("ReturnTBNo"))
                            .ExchangeFormat = CV.String(Odbc_Dr.Item("ExchangeFormat"))
                            .ExchangeNo = CV.String(Odbc_Dr.Item("ExchangeNo"))
                            .CustStockFormat = CV.String(Odbc_Dr.Item("CustStockFormat"))
                            .CustStockNo = CV.String(Odbc_Dr.Item("CustStockNo"))
                            .SurveyFormat = CV.String(Odbc_Dr.Item("SurveyFormat"))
                            .SurveyNo = CV.String(Odbc_Dr.Item("SurveyNo"))
                            .PaymentTBFormat = CV.String(Odbc_Dr.Item("PaymentTBFormat"))
                            .PaymentTBNo = CV.String(Odbc_Dr.Item("PaymentTBNo"))
                            ' The CustBilling* columns are read into the Billing* fields, the
                            ' reverse of the mapping used by AddSales and EditSales.
                            .BillingFormat = CV.String(Odbc_Dr.Item("CustBillingFormat"))
                            .BillingNo = CV.String(Odbc_Dr.Item("CustBillingNo"))
                            .BillingTBFormat = CV.String(Odbc_Dr.Item("CustBillingTBFormat"))
                            .BillingTBNo = CV.String(Odbc_Dr.Item("CustBillingTBNo"))

                            .SalesInvoiceFormat = CV.String(Odbc_Dr.Item("SalesInvoiceFormat"))
                            .SalesInvoiceNo = CV.String(Odbc_Dr.Item("SalesInvoiceNo"))
                            .PriceRequest = CV.Bit(Odbc_Dr.Item("PriceRequest"))
                            .Active = CV.Bit(Odbc_Dr.Item("Active"))
                            .GroupCode = CV.String(Odbc_Dr.Item("GroupCode"))
                            .GPSAutoApproved = CV.Bit(Odbc_Dr.Item("GPSAutoApproved"))
                        End With
                    Else
                        ' No row found: every field is set to "" or 0 so callers can bind the
                        ' record to a form without Nothing checks. IsRecord False makes the next
                        ' save an INSERT.
                        With Get_Sales
                            .IsRecord = False
                            .SalesNo = iSalesNo
                            .SalesName = ""
                            .Passwd = ""
                            .CompanyID = ""
                            .SupNo = ""
                            .PaymentCode = ""
                            .VanNo = ""
                            .WhsCode = ""
                            .OrderType = ""
                            .OrderFormat = ""
                            .OrderNo = ""
                            .RefundFormat = ""
                            .RefundNo = ""
                            .ReqFormat = ""
                            .ReqNo = ""
                            .CountFormat = ""
                            .CountNo = ""
                            .RewardFormat = ""
                            .RewardNo = ""
                            .PaymentFormat = ""
                            .PaymentNo = ""
                            .POrderFormat = ""
                            .POrderNo = ""
                            .BuyBottleFormat = ""
                            .BuyBottleNo = ""
                            .CaseInsuranceFormat = ""
                            .CaseInsuranceNo = ""
                            .CaseRefundFormat = ""
                            .CaseRefundNo = ""
                            .TempInvFormat = ""
                            .TempInvNo = ""
                            .TransferFormat = ""
                            .TransferNo = ""
                            .ItemDisc = 0
                            .GroupDisc = 0
                            .CustDisc = 0
                            .ShopTypeDisc = 0
                            .UseGPS = 0
                            .BranchCode = ""
                            .UseRePrint = 0
                            .InvoiceTBFormat = ""
                            .InvoiceTBNo = ""
                            .InvCRTBFormat = ""
                            .InvCRTBNo = ""
                            .ReturnTBFormat = ""
                            .ReturnTBNo = ""
                            .ExchangeFormat = ""
                            .ExchangeNo = ""
                            .CustStockFormat = ""
                            .CustStockNo = ""
                            .SurveyFormat = ""
                            .SurveyNo = ""
                            .PaymentTBFormat = ""
                            .PaymentTBNo = ""
                            .BillingFormat = ""
                            .BillingNo = ""
                            .BillingTBFormat = ""
                            .BillingTBNo = ""
                            .SalesInvoiceFormat = ""
                            .SalesInvoiceNo = ""
                            .PriceRequest = 0
                            .Active = 0
                            .GroupCode = "" '09/08/2019
                            .GPSAutoApproved = 0
                        End With
                    End If
                    ' The reader is closed in both branches. If an exception is thrown while
                    ' reading fields, control jumps to the Catch block and this Close is skipped.
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            ' After an error the record is returned with whatever fields were filled before the
            ' failure.
            MessageBox.Show(ex.Message, "Get_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Saves a record loaded by Get_Sales. IsRecord True gives an UPDATE by SalesNo, and False
    ''' gives an INSERT. Returns True only when at least one row was affected.
    ''' </summary>
    Friend Function Save_Sales(ByVal rSales As SalesType) As Boolean
        Try
            If rSales.IsRecord Then
                ' The update covers only the columns up to BranchCode. Table-based numbers,
                ' billing, invoice, PriceRequest, Active, GroupCode and GPSAutoApproved keep their
                ' stored values.
                SQL = " UPDATE Sales SET" & " SalesName = " & CSQ(rSales.SalesName) & ", Passwd = " & CSQ(rSales.Passwd) & ", CompanyID = " & CSQ(rSales.CompanyID) & ", SupNo = " & CSQ(rSales.SupNo) & ", PaymentCode = " & CSQ(rSales.PaymentCode) & ", VanNo = " & CSQ(rSales.VanNo) & ", WhsCode = " & CSQ(rSales.WhsCode) & ", OrderType = " & CSQ(rSales.OrderType) & ", OrderFormat = " & CSQ(rSales.OrderFormat) & ", OrderNo = " & CSQ(rSales.OrderNo) & ", RefundFormat = " & CSQ(rSales.RefundFormat) & ", RefundNo = " & CSQ(rSales.RefundNo) & ", ReqFormat = " & CSQ(rSales.ReqFormat) & ", ReqNo = " & CSQ(rSales.ReqNo) & ", CountFormat = " & CSQ(rSales.CountFormat) & ", CountNo = " & CSQ(rSales.CountNo) & ", RewardFormat = " & CSQ(rSales.RewardFormat) & ", RewardNo = " & CSQ(rSales.RewardNo) & ", PaymentFormat = " & CSQ(rSales.PaymentFormat) & ", PaymentNo = " & CSQ(rSales.PaymentNo) & ", POrderFormat = " & CSQ(rSales.POrderFormat) & ", POrderNo = " & CSQ(rSales.POrderNo) & ", BuyBottleFormat = " & CSQ(rSales.BuyBottleFormat) & ", BuyBottleNo = " & CSQ(rSales.BuyBottleNo) & ", CaseInsuranceFormat = " & CSQ(rSales.CaseInsuranceFormat) & ", CaseInsuranceNo = " & CSQ(rSales.CaseInsuranceNo) & ", CaseRefundFormat = " & CSQ(rSales.CaseRefundFormat) & ", CaseRefundNo = " & CSQ(rSales.CaseRefundNo) & ", TempInvFormat = " & CSQ(rSales.TempInvFormat) & ", TempInvNo = " & CSQ(rSales.TempInvNo) & ", TransferFormat = " & CSQ(rSales.TransferFormat) & ", TransferNo = " & CSQ(rSales.TransferNo) & ", ItemDisc = " & CSQ(rSales.ItemDisc) & ", GroupDisc = " & CSQ(rSales.GroupDisc) & ", CustDisc = " & CSQ(rSales.CustDisc) & ", ShopTypeDisc = " & CSQ(rSales.ShopTypeDisc) & ", UseGPS = " & CSQ(rSales.UseGPS) & ", BranchCode = " & CSQ(rSales.BranchCode)

                SQL = SQL _
                              & " WHERE SalesNo = " & CSQ(rSales.SalesNo)
            Else
                ' The insert uses the same limited column set, so those newer columns of a new row
                ' get whatever the table supplies for missing values.
                SQL = " INSERT INTO Sales(SalesNo" _
                    & ", SalesName, Passwd, CompanyID, SupNo, PaymentCode, VanNo, WhsCode" _
                    & ", OrderType, OrderFormat, OrderNo" _
                    & ", RefundFormat, RefundNo" _
                    & ", ReqFormat, ReqNo" _
                    & ", CountFormat, CountNo" _
                    & ", RewardFormat, RewardNo" _
                    & ", PaymentFormat, PaymentNo" _
                    & ", POrderFormat, POrderNo" _
                    & ", BuyBottleFormat, BuyBottleNo" _
                    & ", CaseInsuranceFormat, CaseInsuranceNo" _
                    & ", CaseRefundFormat, CaseRefundNo" _
                    & ", TempInvFormat, TempInvNo" _
                    & ", TransferFormat, TransferNo" _
                    & ", ItemDisc, GroupDisc, CustDisc, ShopTypeDisc, UseGPS, BranchCode)" _
                    & " VALUES( " & CSQ(rSales.SalesNo) _
                        & "," & CSQ(rSales.SalesName) _
                        & "," & CSQ(rSales.Passwd) _
                        & "," & CSQ(rSales.CompanyID) _
                        & "," & CSQ(rSales.SupNo) _
                        & "," & CSQ(rSales.PaymentCode) _
                        & "," & CSQ(rSales.VanNo) _
                        & "," & CSQ(rSales.WhsCode) _
                        & "," & CSQ(rSales.OrderType) _
                        & "," & CSQ(rSales.OrderFormat) _
                        & "," & CSQ(rSales.OrderNo) _
                        & "," & CSQ(rSales.RefundFormat) _
                        & "," & CSQ(rSales.RefundNo) _
                        & "," & CSQ(rSales.ReqFormat) _
                        & "," & CSQ(rSales.ReqNo) _
                        & "," & CSQ(rSales.CountFormat) _
                        & "," & CSQ(rSales.CountNo) _
                        & "," & CSQ(rSales.RewardFormat) _
                        & "," & CSQ(rSales.RewardNo) _
                      & "," & CSQ(rSales.PaymentFormat) _
                      & "," & CSQ(rSales.PaymentNo) _
                      & "," & CSQ(rSales.POrderFormat) _
                      & "," & CSQ(rSales.POrderNo) _
                      & "," & CSQ(rSales.BuyBottleFormat) _
                      & "," & CSQ(rSales.BuyBottleNo) _
                      & "," & CSQ(rSales.CaseInsuranceFormat) _
                      & "," & CSQ(rSales.CaseInsuranceNo) _
                      & "," & CSQ(rSales.CaseRefundFormat) _
                      & "," & CSQ(rSales.CaseRefundNo) _
                      & "," & CSQ(rSales.TempInvFormat) _
                      & "," & CSQ(rSales.TempInvNo) _
                      & "," & CSQ(rSales.TransferFormat) _
                      & "," & CSQ(rSales.TransferNo) _
                      & "," & CSQ(rSales.ItemDisc) _
                      & "," & CSQ(rSales.GroupDisc) _
                      & "," & CSQ(rSales.CustDisc) _
                      & "," & CSQ(rSales.ShopTypeDisc) _
                      & "," & CSQ(rSales.UseGPS) _
                      & "," & CSQ(rSales.BranchCode) _
                      & ")"
            End If
            ' Both branches run through this single call, so the log below records whichever
            ' statement was built.
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Sales = True
                ' The IsRecord flag chooses between the update and insert log flags, matching the
                ' statement that actually ran.
                If rSales.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_Sales = False
            End If
        Catch ex As Exception
            Save_Sales = False
            MessageBox.Show(ex.Message, "Save_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Employee-screen save. It updates only name, supervisor, company, branch and Active for an
    ''' existing row, but inserts the full set of numbering columns for a new one.
    ''' </summary>
    Friend Function Save_Sales_Employee(ByVal rSales As SalesType) As Boolean
        Try
            If rSales.IsRecord Then
                ' Fields such as Passwd, VanNo and all Format/No pairs are not touched when the
                ' row already exists.
                SQL = " UPDATE Sales SET" _
                    & " SalesName = " & CSQ(rSales.SalesName) _
                    & ", SupNo = " & CSQ(rSales.SupNo) _
                    & ", CompanyID = " & CSQ(rSales.CompanyID) _
                    & ", BranchCode = " & CSQ(rSales.BranchCode) _
                    & ", Active = " & rSales.Active _
                    & " WHERE SalesNo = " & CSQ(rSales.SalesNo)
            Else
                ' Column and value lists run in the same order; the switches, Active and
                ' GPSAutoApproved at the end go in as bare numbers.
                SQL = " INSERT INTO Sales(SalesNo" _
                    & ", SalesName, Passwd, CompanyID, SupNo, PaymentCode, VanNo, WhsCode" _
                    & ", OrderType, OrderFormat, OrderNo" _
                    & ", RefundFormat, RefundNo" _
                    & ", ReqFormat, ReqNo" _
                    & ", CountFormat, CountNo" _
                    & ", RewardFormat, RewardNo" _
                    & ", PaymentFormat, PaymentNo" _
                    & ", POrderFormat, POrderNo" _
                    & ", BuyBottleFormat, BuyBottleNo" _
                    & ", CaseInsuranceFormat, CaseInsuranceNo" _
                    & ", CaseRefundFormat, CaseRefundNo" _
                    & ", TempInvFormat, TempInvNo" _
                    & ", TransferFormat, TransferNo" _
                    & ", InvoiceTBFormat,InvoiceTBNo" _
                    & ",InvCRTBFormat,InvCRTBNo" _
                    & ",ReturnTBFormat,ReturnTBNo" _
                    & ",ExchangeFormat,ExchangeNo" _
                    & ",CustStockFormat,CustStockNo" _
                    & ",SurveyFormat,SurveyNo" _
                    & ", PaymentTBFormat,PaymentTBNo" _
                    & ",CustBillingFormat,CustBillingNo" _
                    & ",CustBillingTBFormat,CustBillingTBNo" _
                    & ", ItemDisc, GroupDisc, CustDisc, ShopTypeDisc, UseGPS, BranchCode, Active, GPSAutoApproved)" _
                    & " VALUES( " & CSQ(rSales.SalesNo) _
                        & "," & CSQ(rSales.SalesName) _
                        & "," & CSQ(rSales.Passwd) _
                        & "," & CSQ(rSales.CompanyID) _
                        & "," & CSQ(rSales.SupNo) _
                        & "," & CSQ(rSales.PaymentCode) _
                        & "," & CSQ(rSales.VanNo) _
                        & "," & CSQ(rSales.WhsCode) _
                        & "," & CSQ(rSales.OrderType) _
                        & "," & CSQ(rSales.OrderFormat) _
                        & "," & CSQ(rSales.OrderNo) _
                        & "," & CSQ(rSales.RefundFormat) _
                        & "," & CSQ(rSales.RefundNo) _
                        & "," & CSQ(rSales.ReqFormat) _
                        & "," & CSQ(rSales.ReqNo) _
                        & "," & CSQ(rSales.CountFormat) _
                        & "," & CSQ(rSales.CountNo) _
                        & "," & CSQ(rSales.RewardFormat) _
                        & "," & CSQ(rSales.RewardNo) _
                      & "," & CSQ(rSales.PaymentFormat) _
                      & "," & CSQ(rSales.PaymentNo) _
                      & "," & CSQ(rSales.POrderFormat) _
                      & "," & CSQ(rSales.POrderNo) _
                      & "," & CSQ(rSales.BuyBottleFormat) _
                      & "," & CSQ(rSales.BuyBottleNo) _
                      & "," & CSQ(rSales.CaseInsuranceFormat) _
                      & "," & CSQ(rSales.CaseInsuranceNo) _
                      & "," & CSQ(rSales.CaseRefundFormat) _
                      & "," & CSQ(rSales.CaseRefundNo) _
                      & "," & CSQ(rSales.TempInvFormat) _
                      & "," & CSQ(rSales.TempInvNo) _
                      & "," & CSQ(rSales.TransferFormat) _
                      & "," & CSQ(rSales.TransferNo) _
                      & ", " & CSQ(rSales.InvoiceTBFormat) _
                      & ", " & CSQ(rSales.InvoiceTBNo) _
                      & ", " & CSQ(rSales.InvCRTBFormat) _
                      & ", " & CSQ(rSales.InvCRTBNo) _
                      & ", " & CSQ(rSales.ReturnTBFormat) _
                      & ", " & CSQ(rSales.ReturnTBNo) _
                      & ", " & CSQ(rSales.ExchangeFormat) _
                      & ", " & CSQ(rSales.ExchangeNo) _
                      & ", " & CSQ(rSales.CustStockFormat) _
                      & ", " & CSQ(rSales.CustStockNo) _
                      & ", " & CSQ(rSales.SurveyFormat) _
                      & ", " & CSQ(rSales.SurveyNo) _
                      & ", " & CSQ(rSales.PaymentTBFormat) _
                      & ", " & CSQ(rSales.PaymentTBNo) _
                      & ", " & CSQ(rSales.BillingFormat) _
                      & ", " & CSQ(rSales.BillingNo) _
                      & ", " & CSQ(rSales.BillingTBFormat) _
                      & ", " & CSQ(rSales.BillingTBNo) _
                      & "," & rSales.ItemDisc _
                      & "," & rSales.GroupDisc _
                      & "," & rSales.CustDisc _
                      & "," & rSales.ShopTypeDisc _
                      & "," & rSales.UseGPS _
                      & "," & CSQ(rSales.BranchCode) _
                      & "," & rSales.Active _
                      & "," & rSales.GPSAutoApproved _
                      & ")"

            End If
            ' Returns False when no row was affected, for example when an UPDATE finds no matching
            ' SalesNo.
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Sales_Employee = True
                If rSales.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_Sales_Employee = False
            End If
        Catch ex As Exception
            Save_Sales_Employee = False
            MessageBox.Show(ex.Message, "Save_Sales_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns a SalesNo assigned to the van. The ORDER BY puts the lowest code first when several
    ''' salesmen share one van. On an exception the van number itself is returned.
    ''' </summary>
    Friend Function Get_Sales_ByVan(ByVal iVanNo As String) As String
        Try
            SQL = " SELECT SalesNo FROM Sales WHERE VanNo = " & CSQ(iVanNo) & " ORDER BY SalesNo"
            Get_Sales_ByVan = Execute_Scalar_String()
        Catch ex As Exception
            ' The fallback gives back the input value, so callers receive a VanNo where a SalesNo
            ' was expected.
            Get_Sales_ByVan = iVanNo
        End Try
    End Function

    ''' <summary>
    ''' Looks up the van of one salesman. On an exception the SalesNo given is returned in its
    ''' place.
    ''' </summary>
    Friend Function Get_VanNo_BySales(ByVal iSalesNo As String) As String
        Try
            SQL = " SELECT VanNo FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            Get_VanNo_BySales = Execute_Scalar_String()
        Catch ex As Exception
            Get_VanNo_BySales = iSalesNo
        End Try
    End Function
    ''' <summary>
    ''' Checks the Van table for a row with both this van and this branch. If an exception is shown,
    ''' the function returns the Boolean default, False.
    ''' </summary>
    Friend Function IsVanNo_Match_Branch(ByVal iVanNo As String, ByVal iBranchCode As String) As Boolean
        Try
            SQL = " SELECT count(*) FROM van"
            SQL = SQL & " WHERE vanno = " & CSQ(iVanNo) & " AND BranchCode = " & CSQ(iBranchCode)

            If Execute_Scalar_Integer(False) > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' No explicit return follows, so the result after this message is False.
            MessageBox.Show(ex.Message, "IsVanNo_Match_Branch")
        End Try

    End Function
    ''' <summary>
    ''' One salesman joined with Van for VanDesc and Volume, limited by the branch and team security
    ''' filters. Returns an empty DataSet on error or when filtered out.
    ''' </summary>
    Public Function GetSalesBySales(ByVal iSalesNo As String) As DataSet
        GetSalesBySales = New DataSet
        Try
            SQL = " SELECT s.SalesNo, s.SalesName, s.Passwd, s.CompanyID, s.PaymentCode, s.SupNo, s.VanNo, v.VanDesc, v.Volume, s.WhsCode"
            SQL = SQL _
               & ", s.OrderType, s.OrderFormat, s.OrderNo" _
               & ", s.RefundFormat, s.RefundNo" _
               & ", s.ReqFormat, s.ReqNo" _
               & ", s.CountFormat, s.CountNo"
            SQL = SQL _
             & ", s.RewardFormat, s.RewardNo" _
               & ", s.PaymentFormat, s.PaymentNo" _
               & ", s.POrderFormat, s.POrderNo" _
               & ", s.BuyBottleFormat, s.BuyBottleNo" _
               & ", s.TempInvFormat, s.TempInvNo" _
                & ", s.CaseInsuranceFormat, s.CaseInsuranceNo" _
               & ", s.CaseRefundFormat, s.CaseRefundNo" _
               & ", s.TransferFormat, s.TransferNo"
            SQL = SQL _
               & ", s.ItemDisc, s.GroupDisc, s.CustDisc, s.ShopTypeDisc, s.UseGPS, s.BranchCode"
            SQL = SQL _
                & " FROM Sales s"
            ' An outer join, so a salesman whose VanNo has no Van row is still returned, with
            ' VanDesc and Volume empty.
            SQL = SQL _
                & " LEFT OUTER JOIN Van v ON (s.VanNo = v.VanNo)"
            SQL = SQL _
                & " WHERE s.SalesNo = " & CSQ(iSalesNo)
            ' The query already has WHERE, so both filters are called with False and append their
            ' conditions with AND. Branch goes first, then the team condition from
            ' Filter_Security_Sales.
            mdlFunction.Filter_Security_Branch(SQL, False, "s.")
            Filter_Security_Sales(SQL, False, "s.")
            Fill_DataSet(GetSalesBySales, "Sales")
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" _
                               & ControlChars.CrLf & ex.Message, "GetSalesBySales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Every salesman with the main columns, ordered by SalesNo. No security filter is applied
    ''' here.
    ''' </summary>
    Public Function GetSalesAll() As DataSet
        GetSalesAll = New DataSet
        Try

            SQL = "SELECT SalesNo, SalesName, Passwd, CompanyID, PaymentCode, SupNo, VanNo, WhsCode"
            SQL = SQL _
               & ", OrderType, OrderFormat, OrderNo" _
               & ", RefundFormat, RefundNo" _
               & ", ReqFormat, ReqNo" _
               & ", CountFormat, CountNo, RewardFormat, RewardNo, PaymentFormat, PaymentNo, POrderFormat, POrderNo, TempInvFormat, TempInvNo, BuyBottleFormat, BuyBottleNo"

            SQL = SQL _
               & ", CaseInsuranceFormat, CaseInsuranceNo" _
               & ", CaseRefundFormat, CaseRefundNo"

            SQL = SQL _
               & ", TransferFormat, TransferNo"

            SQL = SQL _
               & ", ItemDisc, GroupDisc, CustDisc, ShopTypeDisc"
            SQL = SQL _
               & ", UseGPS, BranchCode"

            SQL = SQL _
                & " FROM Sales"
            SQL = SQL _
                & " ORDER BY SalesNo"
            Fill_DataSet(GetSalesAll, "Sales")
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" _
                                & ControlChars.CrLf & ex.Message, "GetSalesAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Name of one salesman through the scalar helper. It starts as "" so a failed query shown in
    ''' the message box still returns "".
    ''' </summary>
    Public Function GetSalesName(ByVal iSalesNo As String) As String
        GetSalesName = ""
        Try
            SQL = "SELECT SalesName FROM Sales"
            SQL = SQL _
                & " WHERE SalesNo = " & CSQ(iSalesNo)
            GetSalesName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" _
                               & ControlChars.CrLf & ex.Message, "GetSalesName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Two-column lookup of all salesmen in a DataTable named "Sales", with no security filter.
    ''' </summary>
    Public Function GetSalesLookup() As DataTable
        GetSalesLookup = New DataTable("Sales")
        Try

            SQL = " SELECT SalesNo, SalesName FROM Sales ORDER BY SalesNo"
            Fill_DataTable(GetSalesLookup, "Sales")
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" _
                                & ControlChars.CrLf & ex.Message, "GetSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with salesmen who are position P01 employees or who are their own
    ''' supervisor. The same DataSet is returned.
    ''' </summary>
    Friend Function Lookup_Sales(ByRef dsData As DataSet) As DataSet
        Try
            ' CountSalesNo is fixed at 0 so the result has the same columns as the PromTargetCode
            ' lookups, where it marks selected salesmen.
            SQL = " SELECT SalesNo, SalesName, VanNo, BranchCode ,0 AS CountSalesNo FROM Sales WHERE (SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'P01') OR SalesNo = SupNo)"
            ' The team filter is appended only when the branch filter reports it appended
            ' something. It is then joined with AND because WHERE is already present.
            If Filter_Security_Branch(SQL, False, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If
            ' ORDER BY must come after the filters, because they append WHERE or AND conditions to
            ' the end of the text.
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales = dsData
    End Function

    ''' <summary>
    ''' Like Lookup_Sales but restricted to P01 employees whose van belongs to the given warehouse
    ''' and is not itself marked IsWarehouse.
    ''' </summary>
    Friend Function Lookup_Sales_WH(ByRef dsData As DataSet, ByVal iWHCode As String) As DataSet
        Try
            SQL = " SELECT SalesNo, SalesName, VanNo, BranchCode FROM Sales"
            ' Both subqueries must match: employee position P01, and a van of iWHCode with
            ' IsWarehouse = 0.
            SQL = SQL & " WHERE SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'P01') AND VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWHCode) & " AND IsWarehouse = 0)"
            If Filter_Security_Branch(SQL, False, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales_WH", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales_WH = dsData
    End Function


    ''' <summary>
    ''' Overload that lists every salesman visible through the security filters, with branch, van
    ''' and Volume.
    ''' </summary>
    Friend Function Lookup_Sales(ByRef dsData As DataSet, ByVal iSalesNo As String) As DataSet
        Try
            SQL = " SELECT SalesNo, SalesName, BranchCode, VanNo, Volume FROM Sales"
            ' The base query has no WHERE, so the branch filter is asked to start one with True
            ' and the team filter follows with AND.
            If Filter_Security_Branch(SQL, True, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales = dsData
    End Function

    ''' <summary>
    ''' Salesmen whose van is in the given warehouse, with no security filter; the Thai note
    ''' explains why.
    ''' </summary>
    Friend Function Lookup_Sales_ByWarehouse(ByRef dsData As DataSet, ByVal iWHCode As String) As DataSet
        Try
            SQL = " SELECT SalesNo, SalesName, VanNo, BranchCode ,0 AS CountSalesNo FROM Sales WHERE VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWHCode) & ")"
            ' 2011.12.17 ไม่ filter ด้วย branch code เพราะผู้ใช้งานเลือกคลังมาอยู่แล้ว
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales_ByBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales_ByWarehouse = dsData
    End Function

    ''' <summary>
    ''' Broader than Lookup_Sales_ByWarehouse: it returns every salesman of any branch that has a
    ''' van in the warehouse, whether or not their own van is there.
    ''' </summary>
    Friend Function Lookup_Sales_ByWarehouse_All(ByRef dsData As DataSet, ByVal iWHCode As String) As DataSet
        Try
            SQL = " SELECT SalesNo, SalesName, VanNo, BranchCode ,0 AS CountSalesNo FROM Sales WHERE BranchCode in (select distinct branchcode from van where whcode = " & CSQ(iWHCode) & ")"
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales_ByWarehouse_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales_ByWarehouse_All = dsData
    End Function
    ''' <summary>
    ''' P01 salesmen visible to the user, each flagged with CountSalesNo 1 when the salesman is in
    ''' stringSalesNo and 0 otherwise.
    ''' </summary>
    Friend Function Lookup_Sales_ByPromTargetCode(ByRef dsData As DataSet, ByVal iPromTargetCode As String, ByVal stringSalesNo As String) As DataSet

        Try
            ' stringSalesNo is pasted into IN (...) as given, so it must already be a
            ' comma-separated list of quoted codes. Example: "'S01','S02'" gives CountSalesNo 1
            ' for S01 and S02 and 0 for the rest.
            SQL = " SELECT S.SalesNo, S.SalesName, S.VanNo, S.BranchCode ,(SELECT COUNT(SalesNo) FROM Sales WHERE SalesNo = S.SalesNo AND SalesNo IN (" & stringSalesNo & ")) AS CountSalesNo FROM Sales S WHERE S.SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE PositionCode = 'P01')"

            If Filter_Security_Branch(SQL, False, "S.") Then
                Filter_Security_Sales(SQL, False, "S.")
            End If
            SQL = SQL & " ORDER BY S.SalesNo"
            Fill_DataSet(dsData, "Sales")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales_ByPromTargetCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales_ByPromTargetCode = dsData
    End Function

    ''' <summary>
    ''' Warehouse version of the PromTargetCode lookup, with the same CountSalesNo marking and no
    ''' security filter.
    ''' </summary>
    Friend Function Lookup_Sales_ByWarehouse_ByPromTargetCode(ByRef dsData As DataSet, ByVal iWHCode As String, ByVal iPromTargetCode As String, ByVal stringSalesNo As String) As DataSet
        Try
            SQL = " SELECT S.SalesNo, S.SalesName, S.VanNo, S.BranchCode ,(SELECT COUNT(SalesNo) FROM Sales WHERE SalesNo = S.SalesNo AND SalesNo IN (" & stringSalesNo & ")) AS CountSalesNo FROM Sales S WHERE S.VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWHCode) & ")"
            ' 2011.12.17 ไม่ filter ด้วย branch code เพราะผู้ใช้งานเลือกคลังมาอยู่แล้ว
            SQL = SQL & " ORDER BY S.SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Sales_ByBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Lookup_Sales_ByWarehouse_ByPromTargetCode = dsData
    End Function

    '02/06/2016
    Public Function Select_Sales_ListView(ByRef dsSales As DataSet) As DataSet
        ' List-view query for all visible salesmen. It reads the running No columns but not the
        ' Format columns, and includes PaymentTB and CustBilling numbers plus PriceRequest and
        ' Active.
        Try
            SQL = "SELECT SalesNo, SalesName, Passwd, CompanyID, PaymentCode, SupNo, VanNo, WhsCode"
            SQL = SQL _
                & ", OrderType, OrderNo" _
                & ", RefundNo" _
                & ", ReqNo, CountNo, RewardNo, PaymentNo, POrderNo, TempInvNo, BuyBottleNo"
            SQL = SQL _
                & ", CaseInsuranceNo" _
                & ", CaseRefundNo"
            SQL = SQL _
                & ", TransferNo"
            SQL = SQL _
                & ",InvoiceTBNo" _
                & ",InvCRTBNo" _
                & ",ReturnTBNo" _
                & ",ExchangeNo"
            SQL = SQL _
                & ",PaymentTBNo" _
                & ",CustBillingNo" _
                & ",CustBillingTBNo"
            SQL = SQL _
                & ", UseGPS, BranchCode"
            SQL = SQL _
                & ", PriceRequest, Active"
            SQL = SQL _
                & " FROM Sales"
            ' The base query ends at FROM Sales, so the branch filter is told to add WHERE and the
            ' team filter then adds AND.
            If Filter_Security_Branch(SQL, True, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL = SQL _
                & " ORDER BY SalesNo"

            Fill_DataSet(dsSales, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The ByRef DataSet is both filled in place and returned.
        Return dsSales
    End Function

    '02/06/2016
    Public Function Select_Sales_ListView(ByRef dsSales As DataSet, ByVal iSalesNo As String) As DataSet
        ' Single-salesman overload. Unlike the list version, it has the discount switches instead
        ' of the PaymentTB and CustBilling numbers, and it applies no security filter.
        Try
            SQL = "SELECT SalesNo, SalesName, Passwd, CompanyID, PaymentCode, SupNo, VanNo, WhsCode"
            SQL = SQL _
                & ", OrderType, OrderNo" _
                & ", RefundNo" _
                & ", ReqNo, CountNo, RewardNo, PaymentNo, POrderNo, TempInvNo, BuyBottleNo"
            SQL = SQL _
                & ", CaseInsuranceNo" _
                & ", CaseRefundNo"
            SQL = SQL _
             & ", TransferNo"
            SQL = SQL _
                & ",InvoiceTBNo" _
                & ",InvCRTBNo" _
                & ",ReturnTBNo" _
                & ",ExchangeNo"
            SQL = SQL _
                & ", ItemDisc, GroupDisc, CustDisc, ShopTypeDisc"
            SQL = SQL _
                & ", UseGPS, BranchCode"
            SQL = SQL _
                & ", PriceRequest, Active"
            SQL = SQL _
                & " FROM Sales"
            ' At most one row matches the key, so the ORDER BY that follows does not change the
            ' result.
            SQL = SQL _
                & " WHERE SalesNo = " & CSQ(iSalesNo)
            SQL = SQL _
                & " ORDER BY SalesNo"

            Fill_DataSet(dsSales, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsSales
    End Function

    ''' <summary>
    ''' SalesNo and SalesName of the visible salesmen, for simple pick lists.
    ''' </summary>
    Friend Function Select_SalesView(ByRef dsData As DataSet) As DataSet
        Try
            SQL = " SELECT SalesNo, SalesName FROM Sales"
            If Filter_Security_Branch(SQL, True, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_SalesView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_SalesView = dsData
    End Function

    '01/04/2010
    Friend Function Select_Sales_ComboBox(ByRef dsData As DataSet) As DataSet
        Try
            ' A header row is put above the real salesmen with UNION. ORDER BY SalesNo keeps it
            ' first only while no real code sorts before ' #1ALL'. UNION also drops duplicate
            ' rows.
            SQL = " SELECT ' #1ALL' AS SalesNo, '==All Salesman==' AS SalesName, ' #1ALL' AS BranchCode UNION"
            ' MySQL ODBC joins strings with CONCAT. Other drivers use '+', so the display name
            ' reads like "code  name" either way.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL = SQL & " SELECT SalesNo, CONCAT(SalesNo,'  ',SalesName) AS SalesName, BranchCode FROM Sales"
                Case Else
                    SQL = SQL & " SELECT SalesNo, (SalesNo+'  '+SalesName) AS SalesName, BranchCode FROM Sales"
            End Select
            ' Conditions appended here attach to the second SELECT only, so the header row is
            ' never filtered out.
            If Filter_Security_Branch(SQL, True, "") Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_ComboBox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Sales_ComboBox = dsData
    End Function


    Friend Function Select_Sales_ComboBox_Select(ByRef dsData As DataSet, ByVal xBranchCode As String) As DataSet
        Try
            ' Same pattern as Select_Sales_ComboBox with a ' #0Select' header, but restricted to
            ' one branch and without security filters.
            SQL = " SELECT ' #0Select' AS SalesNo, '== Select Salesman ==' AS SalesName, ' #0Select' AS BranchCode UNION"

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL = SQL & " SELECT SalesNo, CONCAT(SalesNo,'  ',SalesName) AS SalesName, BranchCode FROM Sales"
                Case Else
                    SQL = SQL & " SELECT SalesNo, (SalesNo+'  '+SalesName) AS SalesName, BranchCode FROM Sales"
            End Select
            ' This WHERE belongs to the second SELECT of the UNION, so the header row is returned
            ' for any branch.
            SQL = SQL & " WHERE BranchCode = " & CSQ(xBranchCode)
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_ComboBox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Sales_ComboBox_Select = dsData
    End Function

    Friend Function Select_Sales_RPT(ByRef dsSales As DataSet, ByVal iStringSalesNo As String) As DataSet
        Try
            SQL = " SELECT SalesNo,SalesName,VanNo FROM Sales"
            ' An empty list means no WHERE at all, so every salesman is returned. A non-empty list
            ' must be quoted and comma-separated, as it is inserted into IN (...) unchanged.
            If iStringSalesNo <> "" Then
                SQL = SQL & " WHERE SalesNo IN (" & iStringSalesNo & ")"
            End If
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsSales, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Sales_RPT = dsSales
    End Function

    ''' <summary>
    ''' Salesmen of one branch for reports. The result is True when the fill ran without an
    ''' exception, even if no rows came back.
    ''' </summary>
    Friend Function Select_Sales_Branch_RPT(ByRef dsSales As DataSet, ByVal iBranchCode As String) As Boolean
        Try
            SQL = " SELECT SalesNo,SalesName,VanNo FROM Sales WHERE BranchCode = " & CSQ(iBranchCode) & " ORDER BY SalesNo"
            Fill_DataSet(dsSales, "Sales")
            Select_Sales_Branch_RPT = True
        Catch ex As Exception
            Select_Sales_Branch_RPT = False
            MessageBox.Show(ex.Message, "Select_Sales_Branch_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '21/07/2009
    Friend Function Select_Sales_Branch_RPT(ByRef dsSales As DataSet, ByVal iBranchCode As String, ByVal iYYYYMM As String) As DataSet
        Try
            ' LEFT(DocDate,7) is the year-month prefix of the stored date text, so iYYYYMM must be
            ' seven characters in the form YYYY-MM. Only salesmen with type '3' documents in that
            ' month are returned.
            SQL = " SELECT SalesNo,SalesName,VanNo FROM Sales WHERE BranchCode = " & CSQ(iBranchCode) _
                   & " AND SalesNo IN (SELECT DISTINCT SalesNo FROM Transac_Header WHERE TransacType = '3'" _
                   & " AND LEFT(DocDate,7) = " & CSQ(iYYYYMM) _
                   & ") ORDER BY SalesNo"
            Fill_DataSet(dsSales, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_Branch_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Sales_Branch_RPT = dsSales
    End Function

    Friend Function RPT_Select_Sales_BySalesNo_FillterBranch(ByRef dsData As DataSet, ByVal iBranchCode As String, ByVal iSelected_SalesNo As String) As DataSet
        Try
            ' Empties an existing Sales table first so the fill does not add to old rows. The
            ' error when the table does not yet exist is ignored.
            dsData.Tables("Sales").Clear()
        Catch ex As Exception
        End Try

        Try
            SQL = " SELECT 0 AS SeqNo, SalesNo, SalesName FROM Sales"
            ' iBranchCode is inserted without CSQ, so the caller must pass it already quoted.
            ' iSelected_SalesNo must be a quoted, comma-separated list.
            SQL = SQL & " WHERE BranchCode = " & iBranchCode & " AND SalesNo IN (" & iSelected_SalesNo & ") ORDER BY SalesNo"

            Fill_DataSet(dsData, "Sales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_BySalesNo_FillterBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        RPT_Select_Sales_BySalesNo_FillterBranch = dsData
    End Function


    ''' <summary>
    ''' Counts the distinct visit days a salesman has in salesplan for one month, or 0 when the
    ''' query fails.
    ''' </summary>
    Friend Function RPT_GetSalesWork_Day_InMonth(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String) As Integer
        RPT_GetSalesWork_Day_InMonth = 0
        Try
            ' VisitDate is read as YYYY-MM-DD text: characters 1-4 are the year, 6-7 the month and
            ' 9-10 the day. Plans on days 05, 05 and 12 give 2. _MM must be two digits, such as
            ' "05" rather than "5".
            SQL = "SELECT COUNT(distinct(substring(VisitDate,9,2))) as DayInMonth FROM salesplan " _
                & " WHERE substring(VisitDate,6,2) = " & CSQ(_MM) & " AND substring(VisitDate,1,4) = " & CSQ(_YYYY) & " AND SalesNo = " & CSQ(_SalesNo)
            RPT_GetSalesWork_Day_InMonth = MyBase.Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesWork_Day_InMonth")
        End Try
    End Function

    Friend Function RPT_GetSalesAmount_byMonth(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String) As Double
        ' Monthly NetTotal of type '3' documents for one salesman, excluding status N and C.
        ' Starts at 0 for the failure path.
        RPT_GetSalesAmount_byMonth = 0.0
        Try
            'ยอดขาย
            SQL = "select sum(NetTotal) as SumNetTotal from transac_header h " _
                & " where not h.DocStatus in ('N','C') and h.TransacType = '3'" _
                & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) & " and h.SalesNo =" & CSQ(_SalesNo)
            RPT_GetSalesAmount_byMonth = MyBase.Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetSalesAmount_byMonth")
        End Try
    End Function

    Friend Function RPT_GetRefundAmount_byMonth(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String) As Double
        ' Same as the sales total but for type '4' documents, using the same date slicing of
        ' DocDate.
        RPT_GetRefundAmount_byMonth = 0.0
        Try
            'ยอดคืน
            SQL = "select sum(NetTotal) as SumNetTotal from transac_header h " _
                & " where not h.DocStatus in ('N','C') and h.TransacType = '4'" _
                & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) & " and h.SalesNo =" & CSQ(_SalesNo)
            RPT_GetRefundAmount_byMonth = MyBase.Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetSalesAmount_byMonth")
        End Try
    End Function

    ''' <summary>
    ''' Free quantity of one item in a branch for a month. Only type '3' lines with isfree = 1
    ''' count, and only status C is excluded here, not N.
    ''' </summary>
    Friend Function RPT_GetFreeItem_byItemCode_Branch(ByVal _BranchCode As String, ByVal _MM As String, ByVal _YYYY As String, _
                                                      ByVal _ItemCode As String) As Integer
        RPT_GetFreeItem_byItemCode_Branch = 0
        Try
            SQL = "select sum(qty) as SumQty from transac_detail d" _
                            & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType" _
                            & " where h.DocStatus <> 'C' and d.TransacType = '3' and d.isfree = 1" _
                            & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) _
                            & " and h.BranchCode =" & CSQ(_BranchCode) & " and d.itemcode = " & CSQ(_ItemCode)
            RPT_GetFreeItem_byItemCode_Branch = MyBase.Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetFreeItem_byItemCode_Branch")
        End Try
    End Function

    ''' <summary>
    ''' Free quantity of one item across all salesmen for a month and transaction type. Documents
    ''' with status N or C are excluded.
    ''' </summary>
    Friend Function RPT_GetFreeItem_byItemCode(ByVal _TransacType As String, ByVal _MM As String, ByVal _YYYY As String, _
                                                      ByVal _ItemCode As String) As Integer
        RPT_GetFreeItem_byItemCode = 0
        Try
            ' For type "4" a free line is one with amount 0. Any other type uses the isfree = 1
            ' flag instead.
            If _TransacType.Equals("4") = True Then
                SQL = "select sum(qty) as SumQty from transac_detail d" _
                & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType" _
                & " where not h.DocStatus in ('N','C') and d.TransacType = " & CSQ(_TransacType) & " and d.amount = 0" _
                & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) _
                & " and d.itemcode = " & CSQ(_ItemCode)
            Else
                SQL = "select sum(qty) as SumQty from transac_detail d" _
                & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType" _
                & " where not h.DocStatus in ('N','C') and d.TransacType = " & CSQ(_TransacType) & " and d.isfree = 1" _
                & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) _
                & " and d.itemcode = " & CSQ(_ItemCode)
            End If
            RPT_GetFreeItem_byItemCode = MyBase.Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetFreeItem_byItemCode")
        End Try
    End Function


    ''' <summary>
    ''' Per-salesman version of RPT_GetFreeItem_byItemCode, using the same amount = 0 rule for type
    ''' "4" and isfree = 1 otherwise.
    ''' </summary>
    Friend Function RPT_GetFreeItem_bySalesNo_byItemCode(ByVal _SalesNo As String, ByVal _TransacType As String, ByVal _MM As String, ByVal _YYYY As String, _
                                                            ByVal _ItemCode As String) As Integer
        RPT_GetFreeItem_bySalesNo_byItemCode = 0
        Try
            'Update 8/1/2019 F.O.C
            If _TransacType.Equals("4") = True Then
                SQL = "select sum(qty) as SumQtyFree from transac_detail d" _
                    & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType" _
                    & " where not h.DocStatus in ('N','C') and d.TransacType = " & CSQ(_TransacType) & " and d.amount = 0" _
                    & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) _
                    & " and h.SalesNo =" & CSQ(_SalesNo) & " and d.itemcode = " & CSQ(_ItemCode)
            Else
                SQL = "select sum(qty) as SumQtyFree from transac_detail d" _
                    & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType" _
                    & " where not h.DocStatus in ('N','C') and d.TransacType = " & CSQ(_TransacType) & " and d.isfree = 1" _
                    & " and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and substring(DocDate,6,2) = " & CSQ(_MM) _
                    & " and h.SalesNo =" & CSQ(_SalesNo) & " and d.itemcode = " & CSQ(_ItemCode)
            End If
            RPT_GetFreeItem_bySalesNo_byItemCode = MyBase.Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetFreeItem_bySalesNo_byItemCode")
        End Try
    End Function

    ''' <summary>
    ''' Builds the ProductFree table for one salesman, customer and month. It has one row per item
    ''' given free in types 3 or 4, with four split quantities and the item's UnitStatus 2 factor.
    ''' </summary>
    Friend Function RPT_GetFreeItem_bySales_InMonth(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String, ByVal _CustNo As String, ByRef ds As DataSet) As DataSet

        Try
            ' Clears any rows from an earlier call. The error when ProductFree does not exist yet
            ' is ignored.
            ds.Tables("ProductFree").Clear()
        Catch ex As Exception
        End Try

        Try
            ' The outer query finds the items. The correlated subqueries below fetch the
            ' quantities, each limited to the same salesman, customer, year and month.
            SQL = "select d.ItemCode, sum(qty) as SumQtyFree,ItemDesc "
            SQL = SQL & " ,(select sum(qty) from transac_detail d1" _
                      & " inner join transac_header h1 on d1.docno = h1.docno and d1.TransacType = h1.TransacType" _
                      & " where not h1.DocStatus in ('N','C') and d1.TransacType = d.TransacType and d1.ItemCode = d.ItemCode and d1.IsFree = 1  and h1.TransacType = '3'" _
                      & " and substring(h1.DocDate,1,4) = " & CSQ(_YYYY) & "  and substring(h1.DocDate,6,2) = " & CSQ(_MM) & " and h1.SalesNo =" & CSQ(_SalesNo) & " and h1.CustNo = " & CSQ(_CustNo) & ") as SumQtyOrderFree "
            SQL = SQL & " ,(select sum(qty) from transac_detail d1" _
                      & " inner join transac_header h1 on d1.docno = h1.docno and d1.TransacType = h1.TransacType" _
                      & " where not h1.DocStatus in ('N','C') and d1.TransacType = d.TransacType and d1.ItemCode = d.ItemCode and d1.IsFree = 0  and h1.TransacType = '3'" _
                      & " and substring(h1.DocDate,1,4) = " & CSQ(_YYYY) & "  and substring(h1.DocDate,6,2) = " & CSQ(_MM) & " and h1.SalesNo =" & CSQ(_SalesNo) & " and h1.CustNo = " & CSQ(_CustNo) & ") as SumQtyOrder "
            SQL = SQL & " ,(select sum(qty) from transac_detail d1" _
                      & " inner join transac_header h1 on d1.docno = h1.docno and d1.TransacType = h1.TransacType" _
                      & " where not h1.DocStatus in ('N','C') and d1.TransacType = d.TransacType and d1.ItemCode = d.ItemCode and d1.IsFree = 1  and h1.TransacType = '4'" _
                      & " and substring(h1.DocDate,1,4) = " & CSQ(_YYYY) & "  and substring(h1.DocDate,6,2) = " & CSQ(_MM) & " and h1.SalesNo =" & CSQ(_SalesNo) & " and h1.CustNo = " & CSQ(_CustNo) & ") as SumQtyReturnFree "
            SQL = SQL & " ,(select sum(qty) from transac_detail d1" _
                      & " inner join transac_header h1 on d1.docno = h1.docno and d1.TransacType = h1.TransacType" _
                      & " where not h1.DocStatus in ('N','C') and d1.TransacType = d.TransacType and d1.ItemCode = d.ItemCode and d1.IsFree = 0  and h1.TransacType = '4'" _
                      & " and substring(h1.DocDate,1,4) = " & CSQ(_YYYY) & "  and substring(h1.DocDate,6,2) = " & CSQ(_MM) & " and h1.SalesNo =" & CSQ(_SalesNo) & " and h1.CustNo = " & CSQ(_CustNo) & ") as SumQtyReturn "
            ' UnitFactorDefault comes from the item's unit row with UnitStatus = 2, which lets the
            ' report convert quantities.
            SQL = SQL & " ,(select UnitFactor from unitofitem ui1 where ui1.ItemCode = d.ItemCode and ui1.UnitStatus = 2) as UnitFactorDefault " _
                      & " from transac_detail d" _
                      & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType " _
                      & " inner join Item i on d.itemcode = i.itemcode " _
                      & " where not h.DocStatus in ('N','C') and d.isfree = 1 and substring(DocDate,1,4) = " & CSQ(_YYYY) & " " _
                                                                                    & " and substring(DocDate,6,2) = " & CSQ(_MM) _
                                                                                    & " and h.SalesNo =" & CSQ(_SalesNo) & " and h.CustNo = " & CSQ(_CustNo) & " and h.TransacType in ('3','4') " _
                      & " group by d.ItemCode"

            Fill_DataSet(ds, "ProductFree")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetFreeItem_bySales_InMonth")
        End Try

        RPT_GetFreeItem_bySales_InMonth = ds
    End Function

    ''' <summary>
    ''' Yearly list of items a salesman gave free, with default and largest unit factor and the
    ''' price range from unitofitem. Only status C documents are left out.
    ''' </summary>
    Friend Function RPT_GetFreeItem_bySales(ByVal _SalesNo As String, ByVal _YYYY As String, ByRef ds As DataSet) As DataSet

        Try
            ds.Tables("ProductFree").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Grouping by ItemCode and ItemDesc gives one row per free item. The subqueries read
            ' unit data per item, not per transaction line.
            SQL = "select d.ItemCode,ItemDesc " _
                & " ,(select UnitFactor from unitofitem ui1 where ui1.ItemCode = d.ItemCode and ui1.UnitStatus = 2) as UnitFactorDefault " _
                & " ,(select max(UnitFactor) from unitofitem ui1 where ui1.ItemCode = d.ItemCode) as UnitFactorMax " _
                & " ,(select max(UnitPrice) from unitofitem ui1 where ui1.ItemCode = d.ItemCode) as UnitPriceMax " & vbCrLf _
                & " ,(select min(UnitPrice) from unitofitem ui1 where ui1.ItemCode = d.ItemCode) as UnitPriceMin " _
                & " from transac_detail d" _
                & " inner join transac_header h on d.docno = h.docno and d.TransacType = h.TransacType " _
                & " inner join Item i on d.itemcode = i.itemcode " _
                & " where h.DocStatus <>  'C' and d.isfree = 1 and substring(DocDate,1,4) = " & CSQ(_YYYY) _
                & " and  h.SalesNo =" & CSQ(_SalesNo) & "  group by d.ItemCode,ItemDesc "

            Fill_DataSet(ds, "ProductFree")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetFreeItem_bySales")
        End Try

        RPT_GetFreeItem_bySales = ds
    End Function

    ''' <summary>
    ''' Customers who received free lines on type '3' documents from the salesman in the month,
    ''' ordered by name, in a table named Customer.
    ''' </summary>
    Friend Function RPT_Get_Customer_InMonth_FreeItem(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String, ByRef ds As DataSet) As DataSet

        Try
            ds.Tables("Customer").Clear()
        Catch ex As Exception
        End Try

        Try
            ' DISTINCT on the header, detail and customer join keeps one row per customer even
            ' when several free lines match.
            SQL = "SELECT distinct(h.CustNo) ,CustName FROM transac_header h" _
                 & " inner join transac_detail d on h.DocNo = d.DocNo and h.TransacType = d.TransacType " _
                 & " inner join customer C on h.CustNo = C.CustNo " _
                 & " WHERE not h.DocStatus in ('N','C') and d.TransacType = '3' and d.isfree = 1 and substring(DocDate,6,2) = " & CSQ(_MM) & " AND substring(DocDate,1,4) = " & CSQ(_YYYY) & " AND SalesNo = " & CSQ(_SalesNo) & " Order by CustName"

            Fill_DataSet(ds, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Customer_InMonth_FreeItem")
        End Try

        RPT_Get_Customer_InMonth_FreeItem = ds
    End Function

    ''' <summary>
    ''' Items given free on type '3' documents in one branch during a year, with their UnitStatus 2
    ''' factor, filled into FreeProduct.
    ''' </summary>
    Friend Function RPT_GetFreeItem_byBranch(ByVal _BranchCode As String, ByVal _YYYY As String, ByRef dsData As DataSet) As DataSet

        Try
            dsData.Tables("FreeProduct").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Only status C is excluded here, so documents with status N are counted. The IN-list
            ' variant below excludes both.
            SQL = "select distinct(d.itemcode),itemdesc " _
               & " ,(select UnitFactor from unitofitem ui1 where ui1.ItemCode = d.ItemCode and ui1.UnitStatus = 2) as UnitFactorDefault " _
                  & " from transac_detail d" _
                  & " inner join transac_header h on d.docno = h.docno " _
                   & " and d.TransacType = h.TransacType" _
                  & " inner join item i on d.itemcode = i.itemcode" _
                 & " where h.DocStatus <> 'C' and d.TransacType = '3' and d.isfree = 1 and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and h.BranchCode =" & CSQ(_BranchCode) & " order by d.itemcode"
            Fill_DataSet(dsData, "FreeProduct")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesWork_Day_InMonth")
        End Try
        RPT_GetFreeItem_byBranch = dsData
    End Function

    ''' <summary>
    ''' Multi-branch version covering types 3 and 4 and adding unit and price ranges. _BranchCodeIN
    ''' must be a quoted, comma-separated list.
    ''' </summary>
    Friend Function RPT_GetFreeItem_byBranchIN(ByVal _BranchCodeIN As String, ByVal _YYYY As String, ByRef dsData As DataSet) As DataSet
        Try
            dsData.Tables("FreeProduct").Clear()
        Catch ex As Exception
        End Try
        Try
            ' Same unit subqueries as RPT_GetFreeItem_bySales. Excluding status N and C matches
            ' most of the monthly queries.
            SQL = "select distinct(d.itemcode),itemdesc " _
               & " ,(select UnitFactor from unitofitem ui1 where ui1.ItemCode = d.ItemCode and ui1.UnitStatus = 2) as UnitFactorDefault " _
               & " ,(select max(UnitFactor) from unitofitem ui1 where ui1.ItemCode = d.ItemCode) as UnitFactorMax " _
               & " ,(select max(UnitPrice) from unitofitem ui1 where ui1.ItemCode = d.ItemCode) as UnitPriceMax " & vbCrLf _
               & " ,(select min(UnitPrice) from unitofitem ui1 where ui1.ItemCode = d.ItemCode) as UnitPriceMin " _
                  & " from transac_detail d" _
                  & " inner join transac_header h on d.docno = h.docno " _
                   & " and d.TransacType = h.TransacType" _
                  & " inner join item i on d.itemcode = i.itemcode" _
                 & " where not h.DocStatus in ('N','C') and d.TransacType in ('3','4') and d.isfree = 1 and substring(DocDate,1,4) = " & CSQ(_YYYY) & " and h.BranchCode IN (" & _BranchCodeIN & ") order by d.itemcode"
            Fill_DataSet(dsData, "FreeProduct")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesWork_Day_InMonth")
        End Try
        RPT_GetFreeItem_byBranchIN = dsData
    End Function

    ''' <summary>
    ''' Customers in the salesman's visit plan for a month, from salesplan, using the same VisitDate
    ''' slicing as the day count.
    ''' </summary>
    Friend Function RPT_GetSalesWork_Day_InMonth_Customer(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String, ByRef ds As DataSet) As DataSet

        Try
            ds.Tables("Customer").Clear()
        Catch ex As Exception
        End Try

        Try
            ' DISTINCT on CustNo plus the customer join lists each planned customer once, even
            ' with several visits.
            SQL = "SELECT distinct(s.CustNo) , CustName FROM salesplan s inner join customer C on s.CustNo = C.CustNo " _
                 & " WHERE substring(VisitDate,6,2) = " & CSQ(_MM) & " AND substring(VisitDate,1,4) = " & CSQ(_YYYY) & " AND SalesNo = " & CSQ(_SalesNo) & " Order by CustName"


            Fill_DataSet(ds, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesWork_Day_InMonth_Customer")
        End Try
        RPT_GetSalesWork_Day_InMonth_Customer = ds
    End Function

    ''' <summary>
    ''' Customers with at least one type '3' document from the salesman in the month that is not
    ''' cancelled.
    ''' </summary>
    Friend Function RPT_GetSalesWork_Day_InMonth_Customer_byTakingOrder(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String, ByRef ds As DataSet) As DataSet

        Try
            ds.Tables("Customer").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Works on the header alone, so any type '3' document counts whatever its lines are.
            SQL = "SELECT distinct(h.CustNo) , CustName FROM transac_header h inner join customer C on h.CustNo = C.CustNo " _
                        & " WHERE h.DocStatus <> 'C' and h.TransacType = '3' and substring(DocDate,6,2) = " & CSQ(_MM) & " AND substring(DocDate,1,4) = " & CSQ(_YYYY) & " AND SalesNo = " & CSQ(_SalesNo) & " Order by CustName"

            Fill_DataSet(ds, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesWork_Day_InMonth_Customer_byTakingOrder")
        End Try
        RPT_GetSalesWork_Day_InMonth_Customer_byTakingOrder = ds
    End Function

    '18/04/2011
    Friend Function RPT_GetSalesWork_Day_InMonth_Customer_byTakingOrder(ByVal _SalesNo As String, ByVal _MM As String, ByVal _YYYY As String, ByVal _ItemCode_IN As String, ByRef ds As DataSet) As DataSet

        ' Overload restricted to documents containing at least one item from _ItemCode_IN, a
        ' ready-made quoted list.
        Try
            ds.Tables("Customer").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Joining the detail lines means a customer qualifies only if a line of one of the
            ' listed items exists; status N is also excluded here.
            SQL = "SELECT distinct(h.CustNo) , CustName FROM transac_header h inner join customer C on h.CustNo = C.CustNo " _
                        & " inner join transac_detail d on h.docno = d.docno and h.transactype = d.transactype" _
                        & " WHERE not h.DocStatus in ('N','C') and d.TransacType = '3' and substring(DocDate,6,2) = " & CSQ(_MM) & " AND substring(DocDate,1,4) = " & CSQ(_YYYY) & " AND SalesNo = " & CSQ(_SalesNo) & " AND d.ItemCode IN (" & _ItemCode_IN & ") Order by CustName"

            Fill_DataSet(ds, "Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSalesWork_Day_InMonth_Customer_byTakingOrder")
        End Try
        RPT_GetSalesWork_Day_InMonth_Customer_byTakingOrder = ds
    End Function

    '18/04/2011
    Friend Function RPT_GetSalesWork_Day_byTakingOrder(ByVal _SalesNo As String, ByVal _YYYY As String, ByVal _ItemCode_IN As String, ByRef ds As DataSet) As DataSet

        ' Year-wide version of the item-restricted customer list, filled into the Sales_Customer
        ' table.
        Try
            ds.Tables("Sales_Customer").Clear()
        Catch ex As Exception
        End Try

        Try
            ' The month condition is dropped; only the four-character year prefix of DocDate is
            ' compared.
            SQL = "SELECT distinct(h.CustNo) , CustName FROM transac_header h inner join customer C on h.CustNo = C.CustNo " _
                        & " inner join transac_detail d on h.docno = d.docno and h.transactype = d.transactype" _
                        & " WHERE not h.DocStatus in ('N','C') and d.TransacType = '3' AND substring(DocDate,1,4) = " & CSQ(_YYYY) & " AND SalesNo = " & CSQ(_SalesNo) & " AND d.ItemCode IN (" & _ItemCode_IN & ") Order by CustName"

            Fill_DataSet(ds, "Sales_Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RPT_GetSalesWork_Day_byTakingOrder")
        End Try
        RPT_GetSalesWork_Day_byTakingOrder = ds
    End Function
    '09/04/2010
    Friend Function Select_Sales_BySalesNo(ByRef dsData As DataSet, ByVal iSelected_SalesNo As String) As DataSet
        ' Fills PromTargetSales with the listed salesmen and SeqNo 0, ready for the caller to
        ' number them.
        Try
            SQL = " SELECT 0 AS SeqNo, SalesNo, SalesName FROM Sales"
            ' iSelected_SalesNo must be a quoted, comma-separated list; it is inserted into IN
            ' (...) unchanged.
            SQL = SQL & " WHERE SalesNo IN (" & iSelected_SalesNo & ") ORDER BY SalesNo"
            Fill_DataSet(dsData, "PromTargetSales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Sales_BySalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Sales_BySalesNo = dsData
    End Function
    '09/04/2010
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        ' Appends a branch condition for non-admin users and returns True when it did so. Callers
        ' then join further conditions with AND.
        Try
            ' Group names are compared after trimming and lower-casing, so "Admin " also skips the
            ' filter and returns False.
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Branch1 = False
                Case Else
                    ' A user without EmpCode is matched in EmpOfBranch by UserID instead.
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        icmdtext = icmdtext & " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        icmdtext = icmdtext & " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    ' True tells the caller that WHERE already exists in the statement, so later
                    ' conditions must start with AND.
                    Filter_Security_Branch1 = True
            End Select
        Catch ex As Exception
            Filter_Security_Branch1 = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Limits SalesNo to the logged-in employee and their team, for non-admin groups only.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            ' The admin group names match the branch filter, so both filters are skipped together
            ' for those users.
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Filter_Security_Sales = False
                Case Else
                    ' With an empty EmpCode nothing is appended, yet the method still returns
                    ' True.
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        '14/08/2023 user sees the data of team members
                        icmdtext = icmdtext & " " & iPrefix_Table & " SalesNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"
                    End If
                    ' The subquery keeps the user plus employees whose ManagerNo leads back to the
                    ' user through up to four levels. For example, reports of the user's reports
                    ' are level two.
                    Filter_Security_Sales = True
            End Select
        Catch ex As Exception
            Filter_Security_Sales = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Branch of one salesman, or "" after a failure message.
    ''' </summary>
    Public Function Get_BranchCode(ByVal iSalesNo As String) As String
        Get_BranchCode = ""
        Try
            SQL = " SELECT BranchCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            Get_BranchCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read branch data!" _
                               & ControlChars.CrLf & ex.Message, "Get_BranchCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Get_BranchCode = ""
        End Try
    End Function

    ''' <summary>
    ''' Counts other salesmen already using the van, excluding iSalesNo_Except. 0 means the van is
    ''' free; if the query throws, the Integer default 0 is returned after the message.
    ''' </summary>
    Public Function IsDuplicate_Van(ByVal iVanNo As String, ByVal iSalesNo_Except As String) As Integer
        Try
            ' Excluding the salesman being edited lets a record keep its own van without being
            ' reported as a duplicate.
            SQL = "select count(vanno) from Sales where SalesNo <> " & CSQ(iSalesNo_Except)
            SQL = SQL & " and vanNo = " & CSQ(iVanNo)
            IsDuplicate_Van = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsDuplicate_Van")
        End Try
    End Function

    ''' <summary>
    ''' SalesNo, name and van of one branch's salesmen. The outer join to Van adds no columns but
    ''' keeps salesmen without a Van row.
    ''' </summary>
    Public Function GetSalesByBranch(ByVal iBranchCode As String) As DataSet
        GetSalesByBranch = New DataSet
        Try
            SQL = " SELECT s.SalesNo, s.SalesName, s.VanNo"
            SQL = SQL _
                & " FROM Sales s"
            SQL = SQL _
                & " LEFT OUTER JOIN Van v ON (s.VanNo = v.VanNo)"
            SQL = SQL _
                & " WHERE s.BranchCode = " & CSQ(iBranchCode)
            Fill_DataSet(GetSalesByBranch, "Sales")
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" _
                               & ControlChars.CrLf & ex.Message, "GetSalesByBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Number of active salesmen other than xSalesNo, or 0 on error. With five active rows
    ''' including xSalesNo the result is 4.
    ''' </summary>
    Friend Function Get_Count_Sales_License(ByVal xSalesNo As String) As Integer
        Try
            ' NOT IN holds a single quoted value, so only that one SalesNo is excluded.
            SQL = " SELECT COUNT(SalesNo) FROM Sales WHERE Active = 1 AND SalesNo NOT IN (" & CSQ(xSalesNo) & ")"
            recordAffect = MyBase.Execute_Scalar_Integer(False)
        Catch ex As Exception
            recordAffect = 0
        End Try
        Get_Count_Sales_License = recordAffect
    End Function

    ''' <summary>
    ''' Salesmen for export. With xModifiedOnly only rows whose Exported is 0 or NULL come back,
    ''' which Export_Salesman later marks.
    ''' </summary>
    Friend Function Select_Salesman_Export(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            SQL = " SELECT SalesNo,SalesName,Passwd,CompanyID,PaymentCode,SupNo,VanNo,WhsCode,OrderType FROM Sales"
            ' Rows never exported have Exported NULL, so both states are treated as pending.
            If xModifiedOnly Then
                SQL = SQL & " WHERE (Exported = 0 OR Exported IS NULL)"
            End If
            SQL = SQL & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Salesman")
            Select_Salesman_Export = True
        Catch ex As Exception
            Select_Salesman_Export = False
            MessageBox.Show(ex.Message, "Select_Salesman_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Marks one salesman as exported and stamps ExportedDate. It returns True whenever the
    ''' statement ran, including when the row was already marked.
    ''' </summary>
    Friend Function Export_Salesman(ByVal xSalesNo As String) As Boolean
        Try
            ' The pending condition means ExportedDate is set only the first time; later exports
            ' of the same row update nothing.
            SQL = " UPDATE Sales SET Exported = 1 ,ExportedDate = GETDATE() WHERE SalesNo = " & CSQ(xSalesNo) & " AND (Exported = 0 OR Exported IS NULL)"
            recordAffect = MyBase.Execute_NonQuery(False)
            Export_Salesman = True
        Catch ex As Exception
            Export_Salesman = False
            MessageBox.Show(ex.Message, "Export_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '2014-05-20 เลือกสินค้าให้พนักงานขาย
    Friend Function Select_Product_Sales(ByRef dsData As DataSet, ByVal xSalesNo As String) As Boolean
        ' Items assigned to a salesman through SalesProduct, with SuperSKU, filled into the
        ' Product table.
        Try
            SQL = " SELECT SuperSKU,ItemCode,ItemDesc FROM Item WHERE ItemCode IN (SELECT ItemCode FROM SalesProduct WHERE SalesNo = " & CSQ(xSalesNo) & ") ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            Select_Product_Sales = True
        Catch ex As Exception
            Select_Product_Sales = False
            MessageBox.Show(ex.Message, "Select_Product_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Always inserts one SalesProduct row. xis_record only chooses whether the log entry is
    ''' flagged as update or insert.
    ''' </summary>
    Friend Function Save_Product_Sales(ByVal xis_record As Boolean, ByVal xSalesNo As String, ByVal xItemCode As String) As Boolean
        Try
            ' A duplicate pair throws if the table has a matching key; the message box then shows
            ' it and False is returned.
            SQL = " INSERT INTO SalesProduct(SalesNo,ItemCode) VALUES( " & CSQ(xSalesNo) & "," & CSQ(xItemCode) & ")"
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Product_Sales = True
                If xis_record Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_Product_Sales = False
            End If
        Catch ex As Exception
            Save_Product_Sales = False
            MessageBox.Show(ex.Message, "Save_Product_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Removes every item assignment of one salesman. False means nothing was deleted, either
    ''' because the salesman had none or because of an error.
    ''' </summary>
    Friend Function Delete_Product_Sales(ByVal xSalesNo As String) As Boolean
        Try
            SQL = " DELETE FROM SalesProduct WHERE SalesNo = " & CSQ(xSalesNo)
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_Product_Sales = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                Delete_Product_Sales = False
            End If
        Catch ex As Exception
            Delete_Product_Sales = False
            MessageBox.Show(ex.Message, "Delete_Product_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '23/02/2011
    Friend Function Delete_Product_Sales(ByVal xSalesNo As String, ByVal xItemCode As String) As Boolean
        ' Removes a single item from one salesman, logging only when a row was deleted.
        Try
            SQL = " DELETE FROM SalesProduct WHERE SalesNo = " & CSQ(xSalesNo) & " AND ItemCode = " & CSQ(xItemCode)
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_Product_Sales = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                Delete_Product_Sales = False
            End If
        Catch ex As Exception
            Delete_Product_Sales = False
            MessageBox.Show(ex.Message, "Delete_Product_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '19/06/2016
    Friend Function Save_Product_Sales_Import(ByVal xis_record As Boolean, ByVal xSalesNo As String, ByVal xItemCode As String) As Boolean
        ' Import insert into SalesProduct without logging. xis_record is not used here.
        Try
            SQL = " INSERT INTO SalesProduct(SalesNo,ItemCode) VALUES( " & CSQ(xSalesNo) & "," & CSQ(xItemCode) & ")"
            ' The NoMSG helper is used so failures do not interrupt an import with a message box;
            ' errors land in ERR instead.
            recordAffect = MyBase.Execute_NonQuery_NoMSG()
            If recordAffect > 0 Then
                Save_Product_Sales_Import = True
            Else
                Save_Product_Sales_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_Product_Sales_Import = False
        End Try
    End Function

    '19/06/2016
    Friend Function Delete_Product_Sales_Import() As Boolean
        ' Clears the whole SalesProduct table before an import reloads it. False is returned when
        ' the table was already empty.
        Try
            ' No WHERE clause: every salesman's item list is removed.
            SQL = " DELETE FROM SalesProduct"
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_Product_Sales_Import = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                Delete_Product_Sales_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Delete_Product_Sales_Import = False
        End Try
    End Function
    '21/06/2016
    Friend Function Save_SalesTarget_Import(ByVal xis_record As Boolean, ByVal xSalesNo As String, ByVal xYearMonth As String, ByVal xTargetType As String, ByVal xTargetCode As String, ByVal xTargetQty As Integer, ByVal xTargetAmt As Double, ByVal xTargetPoint As Double) As Boolean
        ' Import insert of one target row. The three numbers are added to the SQL text with CStr,
        ' and failures go to ERR.
        Try
            SQL = " INSERT INTO Target(salesno, yearmonth, targettype, targetcode, targetqty, targetamt, targetpoint) VALUES( " & CSQ(xSalesNo) & "," & CSQ(xYearMonth) & "," & CSQ(xTargetType) & "," & CSQ(xTargetCode) & "," & CStr(xTargetQty) & "," & CStr(xTargetAmt) & "," & CStr(xTargetPoint) & ")"
            recordAffect = MyBase.Execute_NonQuery_NoMSG()
            If recordAffect > 0 Then
                Save_SalesTarget_Import = True
            Else
                Save_SalesTarget_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_SalesTarget_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Empties the Target table before a full import, logging only when rows were removed.
    ''' </summary>
    Friend Function Delete_SalesTarget_Import() As Boolean
        Try
            SQL = " DELETE FROM Target"
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_SalesTarget_Import = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                Delete_SalesTarget_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Delete_SalesTarget_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Removes the targets of one salesman for one YearMonth, so a partial import can replace just
    ''' that period.
    ''' </summary>
    Friend Function Delete_SalesTarget_Import(ByVal xSalesNo As String, ByVal xYearMonth As String) As Boolean
        Try
            SQL = " DELETE FROM Target WHERE SalesNo = " & CSQ(xSalesNo) & " AND YearMonth = " & CSQ(xYearMonth)
            recordAffect = MyBase.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_SalesTarget_Import = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            Else
                Delete_SalesTarget_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Delete_SalesTarget_Import = False
        End Try
    End Function
    ' Used by frmReport_YH; values go to the database as parameters.

    ''' <summary>
    ''' Supervisor combobox of the branch (SalesNo, SupervisorName), headed by the ' #0Select' row:
    ''' the salesmen that other salesmen name as SupNo, or every salesman of the branch when
    ''' xAllSales is True (the incentive report 72R, paid by each one's PaymentCode).
    ''' </summary>
    Friend Function Select_Supervisor_Combobox_Select(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xAllSales As Boolean) As DataSet
        ' The header row has no BranchCode column, so the branch condition below only filters the
        ' second SELECT.
        Try
            SQL = " SELECT ' #0Select' AS SalesNo, '== Select Supervisor ==' AS SupervisorName UNION"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL = SQL & " SELECT s.SalesNo, CONCAT(s.SalesNo,'  ',s.SalesName) AS SupervisorName FROM Sales s"
                Case Else
                    SQL = SQL & " SELECT s.SalesNo, (s.SalesNo+'  '+s.SalesName) AS SupervisorName FROM Sales s"
            End Select
            ' The branch is sent as a positional ODBC parameter; this '?' is the only placeholder
            ' in the statement.
            SQL = SQL & " WHERE s.BranchCode = ?"
            If Not xAllSales Then
                ' Limits the list to salesmen named as SupNo by another row; the IS NOT NULL keeps
                ' empty SupNo values out of the subquery.
                SQL = SQL & " AND s.SalesNo IN (SELECT SupNo FROM Sales WHERE SupNo IS NOT NULL)"
            End If
            SQL = SQL & " ORDER BY SalesNo"
            ' Clears parameters left by an earlier call before adding the one this statement
            ' needs, because ODBC matches parameters by position.
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", xBranchCode)
            Fill_DataSet(dsData, "Supervisor")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Supervisor_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleared again in Finally so later string-built statements on the same command do not
            ' carry this parameter.
            ODBC_Command.Parameters.Clear()
        End Try
        Select_Supervisor_Combobox_Select = dsData
    End Function

    ''' <summary>
    ''' The salesman's PaymentCode; "" when there is none.
    ''' </summary>
    Public Function GetPaymentCode(ByVal iSalesNo As String) As String
        ' Starts as "" so a failed query still returns "".
        GetPaymentCode = ""
        Try
            ' The key goes in as a positional parameter instead of through CSQ.
            SQL = "SELECT PaymentCode FROM Sales WHERE SalesNo = ?"
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iSalesNo)
            GetPaymentCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" _
                               & ControlChars.CrLf & ex.Message, "GetPaymentCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleared in Finally, for the same reason as in Select_Supervisor_Combobox_Select.
            ODBC_Command.Parameters.Clear()
        End Try
    End Function
End Class
