Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class Transac
    Inherits Database
    Private Property d() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private f As Boolean

#Region "Partial Functions"

    ''' <summary>
    ''' Column list and VALUES list must stay in the same order and count; adding a field means
    ''' adding it in both places.
    ''' </summary>
    Public Function AddTransacDetail_OB(ByVal record As TransacDetailType) As Short
        Try
            d = " INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,IsFree,PackSize,Qty,UnitCode,UnitFactor"
            d &= " ,Cost,Price,Amount,ItemDisc,DiscLevel1,DiscLevel2,DiscLevel3,ItemDiscPerAmt,ItemDiscBaht"
            d &= " ,AvgGroupDisc,GroupDiscLevel1,GroupDiscLevel2,GroupDiscLevel3,GroupDiscPerAmt,GroupDiscBaht"
            d &= " ,AvgCustDisc,AvgShopTypeDisc,AvgDiscPer,AvgDiscBaht,NetAmount,VatAmount"
            d &= " ,FreeBy,Selected,WhsCode,ItemPoint,GroupPoint,FlagFree"
            d &= " ,FreeByPromType,FreeByPromNo,FreeByPromCode,FreeByStepNo,GLAccount,OrderType"
            d &= " ,PointByPromType,PointByPromNo,PointByPromCode"
            d &= " ,FreeItemDisc,FreeDiscLevel1,FreeDiscLevel2,FreeDiscLevel3,FreeItemDiscPerAmt,FreeItemDiscBaht"
            d &= " ,FreeAvgGroupDisc,FreeGroupDiscLevel1,FreeGroupDiscLevel2,FreeGroupDiscLevel3,FreeGroupDiscPerAmt,FreeGroupDiscBaht"
            d &= " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode,RefQty,SuggestQty,RTypeCode,InvNumber,InvDate,RefUnitCode,RefUnitFactor,AvgDiscComboSet)"
            d &= " VALUES("
            d &= " " & CSQ(record.DocNo)
            d &= "," & CSQ(record.TransacType)
            d &= "," & record.Seq
            d &= "," & CSQ(record.ItemCode)
            d &= "," & record.IsFree
            d &= "," & record.PackSize
            d &= "," & record.Qty
            d &= "," & CSQ(record.UnitCode)
            d &= "," & record.UnitFactor
            d &= "," & record.Cost
            d &= "," & record.Price
            d &= "," & record.Amount
            d &= "," & record.ItemDisc
            d &= "," & record.DiscLevel1
            d &= "," & record.DiscLevel2
            d &= "," & record.DiscLevel3
            d &= "," & record.ItemDiscPerAmt
            d &= "," & record.ItemDiscBaht
            d &= "," & record.AvgGroupDisc
            d &= "," & record.GroupDiscLevel1
            d &= "," & record.GroupDiscLevel2
            d &= "," & record.GroupDiscLevel3
            d &= "," & record.GroupDiscPerAmt
            d &= "," & record.GroupDiscBaht
            d &= "," & record.AvgCustDisc
            d &= "," & record.AvgShopTypeDisc
            d &= "," & record.AvgDiscPer
            d &= "," & record.AvgDiscBaht
            d &= "," & record.NetAmount
            d &= "," & record.VatAmount
            d &= "," & CSQ(record.FreeBy)
            d &= "," & record.Selected
            d &= "," & CSQ(record.WhsCode)
            d &= "," & record.ItemPoint
            d &= "," & record.GroupPoint
            d &= "," & CSQ(record.FlagFree)
            d &= "," & CSQ(record.FreeByPromType)
            d &= "," & CSQ(record.FreeByPromNo)
            d &= "," & CSQ(record.FreeByPromCode)
            d &= "," & record.FreeByStepNo
            d &= "," & CSQ(record.GLAccount)
            d &= "," & CSQ(record.OrderType)
            d &= "," & CSQ(record.PointByPromType)
            d &= "," & CSQ(record.PointByPromNo)
            d &= "," & CSQ(record.PointByPromCode)
            d &= "," & record.FreeItemDisc
            d &= "," & record.FreeDiscLevel1
            d &= "," & record.FreeDiscLevel2
            d &= "," & record.FreeDiscLevel3
            d &= "," & record.FreeItemDiscPerAmt
            d &= "," & record.FreeItemDiscBaht
            d &= "," & record.FreeAvgGroupDisc
            d &= "," & record.FreeGroupDiscLevel1
            d &= "," & record.FreeGroupDiscLevel2
            d &= "," & record.FreeGroupDiscLevel3
            d &= "," & record.FreeGroupDiscPerAmt
            d &= "," & record.FreeGroupDiscBaht
            ' The four coding fields are always written as empty strings, whatever the record
            ' holds.
            d &= ",''" '//--- Budget Code
            d &= ",''" '//--- Account Code
            d &= ",''" '//--- SubAccountCode
            d &= ",''" '//--- Cost Center Code
            d &= "," & record.RefQty
            d &= "," & record.SuggestQty
            d &= "," & CSQ(CV.String(record.RTypeCode))
            d &= "," & CSQ(CV.String(record.InvNumber))
            d &= "," & CSQ(CV.String(record.InvDate))
            d &= "," & CSQ(CV.String(record.RefUnitCode))
            ' RefUnitFactor is turned into a whole number and then written as quoted text.
            d &= "," & CSQ(CStr(CV.Integer(record.RefUnitFactor)))
            d &= "," & record.AvgDiscComboSet

            d &= ")"
            recordAffect = Execute_NonQuery(False)
            ' The log entry is written only when a row was actually inserted.
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to Transac_Detail!" & vbCrLf & ex.Message, "AddTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Returns the number of rows inserted, so 1 means the line was saved.
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' When a current status is given, the row changes only if it still has that status. An empty
    ''' value skips this check.
    ''' </summary>
    Public Function UpdateDocStatus_OB(ByVal iDocNo As String, ByVal iNewStatus As String, Optional ByVal iCurrentOrderStaus As String = "") As Boolean
        Try
            d = "UPDATE OrderHeader SET OrderStatus = " & CSQ(iNewStatus) & " WHERE OrderNo = " & CSQ(iDocNo)
            If iCurrentOrderStaus.Length > 0 Then
                d &= " AND OrderStatus =" & CSQ(iCurrentOrderStaus)
            End If
            recordAffect = Execute_NonQuery(False)
            ' False means no row matched: either the order number is unknown or its status already
            ' differs from the expected one.
            If recordAffect > 0 Then
                f = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
            Else
                f = False
            End If
        Catch ex As Exception
            f = False
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return f
    End Function

    Public Function Update_LastModified_OB(ByVal iDocNo As String, Optional ByVal iCurrentOrderStaus As String = "") As Boolean
        Try

            ' NOW() takes the time from the database, not from this machine.
            d = "UPDATE OrderHeader SET last_modified = NOW() "
            d &= " WHERE OrderNo = " & CSQ(iDocNo)
            ' The same optional status guard as in UpdateDocStatus_OB applies here.
            If iCurrentOrderStaus.Length > 0 Then
                d &= " AND OrderStatus =" & CSQ(iCurrentOrderStaus)
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                f = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
            Else
                f = False
            End If
        Catch ex As Exception
            f = False
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Returns the row count instead of True/False, so 0 means no refund matched the number and
    ''' expected status.
    ''' </summary>
    Public Function UpdateDocStatus_CN(ByVal iDocNo As String, ByVal iNewStatus As String, Optional ByVal iCurrentStaus As String = "") As Short
        Try
            d = "UPDATE RefundHeader SET RefundStatus = " & CSQ(iNewStatus) & " WHERE RefundNo = " & CSQ(iDocNo)
            If iCurrentStaus.Length > 0 Then
                d &= " AND RefundStatus =" & CSQ(iCurrentStaus)
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Adds to the stored quantity rather than replacing it, so calling twice counts the quantity
    ''' twice. A negative value lowers it.
    ''' </summary>
    Public Function UpdateOrder_Detail_OB_TransferQtyField(ByVal iDocNo As String, ByVal iSeq As Integer, ByVal iTransferQty As Integer) As Boolean
        Try
            ' IFNULL treats an empty TransferQty as 0. For example, null + 5 gives 5, and a later
            ' + 3 gives 8.
            d = "update OrderDetail set TransferQty = IFNULL(TransferQty,0) + " & iTransferQty
            d &= " WHERE OrderNo = " & CSQ(iDocNo)
            ' Seq is compared as quoted text.
            d &= " and Seq = " & CSQ(CStr(iSeq))
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update document's selected status!" & vbCrLf & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            f = False
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Adds to ReturnedQty in the same way as TransferQty above. A null value counts as 0, and
    ''' repeated calls keep adding.
    ''' </summary>
    Public Function UpdateRefund_Detail_CN_TransferQtyField(ByVal iDocNo As String, ByVal iSeq As Integer, ByVal iReturnQty As Integer) As Boolean
        Try
            d = "update RefundDetail set ReturnedQty = IFNULL(ReturnedQty,0) + " & iReturnQty
            d &= " WHERE RefundNo = " & CSQ(iDocNo)
            d &= " and Seq = " & CSQ(CStr(iSeq))
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update document's selected status!" & vbCrLf & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            f = False
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Marks every line of the document with this transaction type, not a single line.
    ''' </summary>
    Public Function UpdateTransac_Detail_SelectedField(ByVal iDocNo As String, ByVal iDocType As String) As Short
        Try
            d = "update transac_detail set selected = 1 where docno =" & CSQ(iDocNo)
            d &= " and TransacType = " & CSQ(iDocType)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's selected status!" & vbCrLf & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Returns how many lines were marked, so 0 means nothing matched.
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Inserts one outstanding invoice for a customer. True only when a row was written.
    ''' </summary>
    Public Function SaveOutStanding(ByVal rOutStanding As OutStanding) As Boolean
        Try

            d = " INSERT INTO OutStanding(CustNo,InvNumber,InvDate,Balance,PayTotal,Completely,TransferAmt"
            d &= " ,CompanyID,BranchCode, IsTemporary,BillingNo,BillingDate,InvoiceNo)"
            d &= " VALUES("
            d &= " " & CSQ(rOutStanding.CustNo)
            d &= "," & CSQ(rOutStanding.InvNumber)
            d &= "," & CSQ(rOutStanding.InvDate)
            d &= "," & rOutStanding.Balance
            d &= "," & rOutStanding.PayTotal
            d &= "," & rOutStanding.Completely
            d &= "," & rOutStanding.TransferAmt
            d &= "," & CSQ(rOutStanding.CompanyID)
            d &= "," & CSQ(rOutStanding.BranchCode)
            d &= "," & rOutStanding.IsTemporary
            d &= "," & CSQ(rOutStanding.BillingNo)
            d &= "," & CSQ(rOutStanding.BillingDate)
            d &= "," & CSQ(rOutStanding.InvoiceNo)
            d &= ")"
            recordAffect = Execute_NonQuery(False)
            If (recordAffect >= 1) Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 1, 0, 0, 0)
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveOutStanding", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            f = False
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Removes every OutStanding row for this customer and invoice pair. False when none existed.
    ''' </summary>
    Public Function DeleteOutStanding(ByVal CustNo As String, ByVal InvNumber As String) As Boolean
        Try
            d = "DELETE FROM OutStanding"
            d &= " WHERE CustNo = " & CSQ(CustNo)
            d &= " AND InvNumber = " & CSQ(InvNumber)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 0, 1, 0)
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteOutStanding", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            f = False
        End Try
        Return f
    End Function


    ''' <summary>
    ''' Only documents of TransacType '3' are searched.
    ''' </summary>
    Friend Function Get_CustNo(ByVal xDocNo As String, ByVal xSalesNo As String) As String
        Dim aCustNo As String = ""
        Try
            d = " SELECT CustNo FROM Transac_Header WHERE DocNo = " & CSQ(xDocNo)
            d &= " AND SalesNo = " & CSQ(xSalesNo)
            d &= " AND TransacType = '3'"
            aCustNo = Execute_Scalar_String()
        Catch ex As Exception
            f = False
            aCustNo = ""
        End Try
        Get_CustNo = aCustNo
    End Function


    ''' <summary>
    ''' True when at least one TransacType '3' document carries this RefNo.
    ''' </summary>
    Friend Function Exist_RefNo(ByVal xRefNo As String) As Boolean
        Try
            d = " SELECT Count(DocNo) FROM Transac_Header WHERE RefNo = " & CSQ(xRefNo)
            d &= " AND TransacType = '3'"
            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & ex.Message, "Exist_RefNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            f = False
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Fills the "Transac_Header" table of the passed DataSet with the DocNo of every TransacType
    ''' '3' document that has this RefNo.
    ''' </summary>
    Friend Function Select_DocNo_by_OrderBookingNo(ByRef dsData As DataSet, ByVal xRefNo As String) As Boolean
        Try
            d = " SELECT DocNo FROM Transac_Header WHERE RefNo = " & CSQ(xRefNo)
            d &= " AND TransacType = '3'"
            Fill_DataSet(dsData, "Transac_Header")
            f = True
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & ex.Message, "Exist_RefNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            f = False
        End Try
        Return f
    End Function

    ''' <summary>
    ''' There is no TransacType filter, so any document with this DocNo and SalesNo is relinked to
    ''' the new customer.
    ''' </summary>
    Friend Function Update_Transac_Header_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            d = " UPDATE Transac_Header SET CustNo = " & CSQ(xNewCustNo)
            d &= " WHERE DocNo = " & CSQ(xDocNo)
            d &= " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            f = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Relinks the sales invoice that the given document points to, not the document itself. For
    ''' example, if document A has salesinvoiceno B, row B gets the new customer, provided B has the
    ''' same SalesNo.
    ''' </summary>
    Friend Function Update_Transac_Header_CustNo_From_OneTime_SalesInvoice(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            d = " UPDATE Transac_Header SET CustNo = " & CSQ(xNewCustNo)
            ' If document A has no row, or its salesinvoiceno matches no row, nothing is updated
            ' and the function returns False.
            d &= " WHERE DocNo = (select salesinvoiceno from transac_header where docno = " & CSQ(xDocNo) & ")"
            d &= " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", d, 0, 0, 1, 0, 0)
                f = True
            Else
                f = False
            End If
        Catch ex As Exception
            f = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime_SalesInvoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return f
    End Function

#End Region


End Class
