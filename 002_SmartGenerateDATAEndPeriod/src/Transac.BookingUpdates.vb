' Reads and updates order (OB) and refund (CN) documents and their detail lines, writes booking
' lines into Transac_Detail, and keeps the OutStanding table and customer numbers on headers in
' step. Each method builds its SQL in the shared cmdText member and then calls Fill_DataSet,
' Execute_NonQuery or Execute_Scalar_String. So cmdText must be complete before that call, and the
' next method overwrites it. Write methods store the row count in the shared recordAffect and call
' Save_Log with the executed text only when rows changed. Failures are caught inside each method,
' shown in a message box and returned as Nothing, 0 or False, so callers check the return value
' rather than catching exceptions.
Imports System.Data.SqlClient
Partial Public Class Transac
    Inherits Database

#Region " User's Function for Transac"

    ''' <summary>
    ''' Returns the refund lines still open for one refund number: a line is kept while RefundQty
    ''' differs from ReturnedQty, with a null ReturnedQty read as 0. For example, RefundQty 10 with
    ''' ReturnedQty null compares 10 to 0 and is listed; once ReturnedQty reaches 10 the line drops
    ''' out. The result lands in table "Detail", the same name Get_CN_DetailByDocNo_View_ALL uses,
    ''' so callers can read either through one table name.
    ''' </summary>
    Public Function Get_PreCN_DetailByDocNo(ByVal iReqNo As String) As DataSet
        Try

            cmdText = "SELECT rd.*, i.ItemDesc, u.UnitName"
            ' Factor4 and Weight come from the Item row joined at read time, not from the stored
            ' detail line.
            cmdText &= " ,i.Factor4,i.Weight"

            cmdText &= " FROM RefundDetail rd"
            ' The inner joins drop any detail line whose ItemCode or UnitCode has no match in Item
            ' or Unit, so such a line never appears even while it is still open.
            cmdText &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            cmdText &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            cmdText &= " WHERE  rd.RefundQty <> ISNULL(rd.ReturnedQty,0) AND rd.RefundNo = " & CSQ(iReqNo)
            ' Seq order is also the key that the ReturnedQty and TransferQty updates below use to
            ' address single lines.
            cmdText &= " ORDER BY rd.Seq"

            Dim ds As New DataSet
            Fill_DataSet(ds, "Detail")
            Return ds
        Catch ex As Exception
            ' On any failure the user sees a message and the caller gets Nothing, so callers must
            ' check for Nothing before reading tables.
            MessageBox.Show("Could not read Detail)!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Order counterpart of Get_PreCN_DetailByDocNo: it lists order lines whose OrderQty is not yet
    ''' matched by TransferQty, with null counted as 0. UpdateOrder_Detail_OB_TransferQtyField
    ''' raises TransferQty, so after enough transfers a line stops appearing here. The table name
    ''' "OBDetail" is shared with Get_OB_DetailByDocNo_View_ALL.
    ''' </summary>
    Public Function Get_OB_DetailByDocNo(ByVal iReqNo As String) As DataSet
        Try

            cmdText = "SELECT rd.*, i.ItemDesc, u.UnitName"
            cmdText &= " ,i.Factor4,i.Weight"

            cmdText &= " FROM OrderDetail rd"
            cmdText &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            cmdText &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            ' The test is inequality, not less-than, so a line whose TransferQty has gone past
            ' OrderQty still counts as open.
            cmdText &= " WHERE rd.OrderQty <> ISNULL(rd.TransferQty,0) AND rd.OrderNo = " & CSQ(iReqNo)
            cmdText &= " ORDER BY rd.Seq"

            Dim ds As New DataSet
            Fill_DataSet(ds, "OBDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ReqDetail)!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs the same query as Get_OB_DetailByDocNo without the quantity filter, so fully
    ''' transferred lines are included as well.
    ''' </summary>
    Public Function Get_OB_DetailByDocNo_View_ALL(ByVal iReqNo As String) As DataSet
        Try

            cmdText = "SELECT rd.*, i.ItemDesc, u.UnitName"
            cmdText &= " ,i.Factor4,i.Weight"

            cmdText &= " FROM OrderDetail rd"
            cmdText &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            cmdText &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            cmdText &= " WHERE rd.OrderNo = " & CSQ(iReqNo)
            cmdText &= " ORDER BY rd.Seq"

            Dim ds As New DataSet
            Fill_DataSet(ds, "OBDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ReqDetail)!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns every line of a refund in Seq order, whatever its ReturnedQty, into table "Detail";
    ''' the pending-only version is Get_PreCN_DetailByDocNo.
    ''' </summary>
    Public Function Get_CN_DetailByDocNo_View_ALL(ByVal iRefundNo As String) As DataSet

        Try

            cmdText = "SELECT rd.*, i.ItemDesc, u.UnitName"
            cmdText &= " ,i.Factor4,i.Weight"

            cmdText &= " FROM RefundDetail rd"
            cmdText &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            cmdText &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            cmdText &= " WHERE rd.RefundNo = " & CSQ(iRefundNo)
            cmdText &= " ORDER BY rd.Seq"

            Dim ds As New DataSet
            Fill_DataSet(ds, "Detail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Detail)!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds table "OrderDetail_OB" to the DataSet the caller passes in and returns that same
    ''' object. Calling this and GetOrderHeader_For_Create_Invoice with one DataSet gathers header
    ''' and lines together. Unlike the readers above, it applies no joins and no quantity filter.
    ''' </summary>
    Public Function GetOrderDetail_For_Create_Invoice(ByVal iOrderNo As String, ByRef ds As DataSet) As DataSet
        Try
            cmdText = "select * from orderDetail where orderNo =" & CSQ(iOrderNo) & " order by Seq"
            Fill_DataSet(ds, "OrderDetail_OB")
            Return ds
        Catch ex As Exception
            ' After the message the function ends without a Return statement, so VB hands Nothing
            ' back to the caller.
            MessageBox.Show(ex.Message, "GetOrderHeader_For_Create_Invoice")
        End Try
    End Function

    ''' <summary>
    ''' Header partner of GetOrderDetail_For_Create_Invoice: it adds table "OrderHeader_OB" to the
    ''' caller's DataSet and, on error, likewise returns Nothing after the message.
    ''' </summary>
    Public Function GetOrderHeader_For_Create_Invoice(ByVal iOrderNo As String, ByRef ds As DataSet) As DataSet
        Try
            cmdText = "select * from orderheader where orderNo =" & CSQ(iOrderNo)
            Fill_DataSet(ds, "OrderHeader_OB")
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetOrderHeader_For_Create_Invoice")
        End Try
    End Function
#End Region

#Region " User's Function for Transac_Detail"
    ''' <summary>
    ''' Inserts one booking line into Transac_Detail and returns the affected row count, which is 1
    ''' on success or 0 when the insert throws. The column list and the value list are matched
    ''' purely by position, so adding or moving a column means editing both lists at the same place.
    ''' </summary>
    Public Function AddTransacDetail_OB(ByVal record As TransacDetailType) As Int16

        Try
            cmdText = " INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,IsFree,PackSize,Qty,UnitCode,UnitFactor"
            cmdText &= " ,Cost,Price,Amount,ItemDisc,DiscLevel1,DiscLevel2,DiscLevel3,ItemDiscPerAmt,ItemDiscBaht"
            cmdText &= " ,AvgGroupDisc,GroupDiscLevel1,GroupDiscLevel2,GroupDiscLevel3,GroupDiscPerAmt,GroupDiscBaht"
            cmdText &= " ,AvgCustDisc,AvgShopTypeDisc,AvgDiscPer,AvgDiscBaht,NetAmount,VatAmount"
            cmdText &= " ,FreeBy,Selected,WhsCode,ItemPoint,GroupPoint,FlagFree"
            cmdText &= " ,FreeByPromType,FreeByPromNo,FreeByPromCode,FreeByStepNo,GLAccount,OrderType"
            cmdText &= " ,PointByPromType,PointByPromNo,PointByPromCode"
            cmdText &= " ,FreeItemDisc,FreeDiscLevel1,FreeDiscLevel2,FreeDiscLevel3,FreeItemDiscPerAmt,FreeItemDiscBaht"
            cmdText &= " ,FreeAvgGroupDisc,FreeGroupDiscLevel1,FreeGroupDiscLevel2,FreeGroupDiscLevel3,FreeGroupDiscPerAmt,FreeGroupDiscBaht"
            cmdText &= " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode,RefQty,SuggestQty,RTypeCode,InvNumber,InvDate,RefUnitCode,RefUnitFactor)"
            cmdText &= " VALUES("

            ' Text fields go through CSQ, while numeric fields are appended with VB's own string
            ' conversion, so each record member must hold the kind of value its column expects.
            cmdText &= " " & CSQ(record.DocNo)
            cmdText &= "," & CSQ(record.TransacType)
            cmdText &= "," & CStr(record.Seq)
            cmdText &= "," & CSQ(record.ItemCode)
            cmdText &= "," & CStr(record.IsFree)
            cmdText &= "," & CStr(record.PackSize)
            cmdText &= "," & record.Qty
            cmdText &= "," & CSQ(record.UnitCode)
            cmdText &= "," & record.UnitFactor
            cmdText &= "," & record.Cost
            cmdText &= "," & record.Price
            cmdText &= "," & record.Amount
            cmdText &= "," & record.ItemDisc
            cmdText &= "," & record.DiscLevel1
            cmdText &= "," & record.DiscLevel2
            cmdText &= "," & record.DiscLevel3
            cmdText &= "," & record.ItemDiscPerAmt
            cmdText &= "," & record.ItemDiscBaht
            cmdText &= "," & record.AvgGroupDisc
            cmdText &= "," & record.GroupDiscLevel1
            cmdText &= "," & record.GroupDiscLevel2
            cmdText &= "," & record.GroupDiscLevel3
            cmdText &= "," & record.GroupDiscPerAmt
            cmdText &= "," & record.GroupDiscBaht
            cmdText &= "," & record.AvgCustDisc
            cmdText &= "," & record.AvgShopTypeDisc
            cmdText &= "," & record.AvgDiscPer
            cmdText &= "," & record.AvgDiscBaht
            cmdText &= "," & record.NetAmount
            cmdText &= "," & record.VatAmount
            cmdText &= "," & CSQ(record.FreeBy)
            cmdText &= "," & CStr(record.Selected)
            cmdText &= "," & CSQ(record.WhsCode)
            cmdText &= "," & record.ItemPoint
            cmdText &= "," & record.GroupPoint
            cmdText &= "," & CSQ(record.FlagFree)
            cmdText &= "," & CSQ(record.FreeByPromType)
            cmdText &= "," & CSQ(record.FreeByPromNo)
            cmdText &= "," & CSQ(record.FreeByPromCode)
            cmdText &= "," & CStr(record.FreeByStepNo)
            cmdText &= "," & CSQ(record.GLAccount)
            cmdText &= "," & CSQ(record.OrderType)
            cmdText &= "," & CSQ(record.PointByPromType)
            cmdText &= "," & CSQ(record.PointByPromNo)
            cmdText &= "," & CSQ(record.PointByPromCode)
            cmdText &= "," & record.FreeItemDisc
            cmdText &= "," & record.FreeDiscLevel1
            cmdText &= "," & record.FreeDiscLevel2
            cmdText &= "," & record.FreeDiscLevel3
            cmdText &= "," & record.FreeItemDiscPerAmt
            cmdText &= "," & record.FreeItemDiscBaht
            cmdText &= "," & record.FreeAvgGroupDisc
            cmdText &= "," & record.FreeGroupDiscLevel1
            cmdText &= "," & record.FreeGroupDiscLevel2
            cmdText &= "," & record.FreeGroupDiscLevel3
            cmdText &= "," & record.FreeGroupDiscPerAmt
            cmdText &= "," & record.FreeGroupDiscBaht
            ' These four empty strings fill BudgetCode, AccountCode, SubAccountCode and
            ' CostCenterCode; nothing from the record is written to those columns.
            cmdText &= ",''"
            cmdText &= ",''"
            cmdText &= ",''"
            cmdText &= ",''"
            cmdText &= "," & record.RefQty
            cmdText &= "," & record.SuggestQty
            ' RTypeCode, InvNumber, InvDate and RefUnitCode are wrapped in CV.String before CSQ.
            ' RefUnitFactor goes through CV.Integer and then CStr, so it is written as the text
            ' form of a whole number.
            cmdText &= "," & CSQ(CV.String(record.RTypeCode))
            cmdText &= "," & CSQ(CV.String(record.InvNumber))
            cmdText &= "," & CSQ(CV.String(record.InvDate))
            cmdText &= "," & CSQ(CV.String(record.RefUnitCode))
            cmdText &= "," & CSQ(CStr(CV.Integer(record.RefUnitFactor)))
            cmdText &= ")"

            ' Logging happens only when the insert reports rows. In this file, inserts pass the 1
            ' in the second flag position, updates in the third and the delete in the fourth.
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' Resetting here makes a failed insert return 0 instead of a count left in
            ' recordAffect by an earlier call.
            recordAffect = 0
            MessageBox.Show("Could not add new record to Transac_Detail!" & ControlChars.NewLine & ex.Message, "AddTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function
#End Region

    ''' <summary>
    ''' Sets OrderStatus on one order. With iCurrentOrderStaus empty the update is unconditional;
    ''' otherwise it applies only while the row still holds that status. For example, new "2" with
    ''' current "1" changes nothing if the order has already left "1", and the 0 return tells the
    ''' caller the change did not happen.
    ''' </summary>
    Public Function UpdateDocStatus_OB(ByVal iDocNo As String, ByVal iNewStatus As String, Optional ByVal iCurrentOrderStaus As String = "") As Int16

        Try
            cmdText = "UPDATE OrderHeader SET OrderStatus = " & CSQ(iNewStatus) & " WHERE OrderNo = " & CSQ(iDocNo)
            If iCurrentOrderStaus.Length > 0 Then cmdText &= " AND OrderStatus =" & CSQ(iCurrentOrderStaus)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & ControlChars.NewLine & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Sets last_modified on one order, with the same optional status guard as UpdateDocStatus_OB;
    ''' the value is produced inside the SQL statement, not passed in from the client.
    ''' </summary>
    Public Function Update_LastModified_OB(ByVal iDocNo As String, Optional ByVal iCurrentOrderStaus As String = "") As Int16

        Try
            cmdText = "UPDATE OrderHeader SET last_modified = NOW() "
            cmdText &= " WHERE OrderNo = " & CSQ(iDocNo)
            If iCurrentOrderStaus.Length > 0 Then cmdText &= " AND OrderStatus =" & CSQ(iCurrentOrderStaus)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & ControlChars.NewLine & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Refund counterpart of UpdateDocStatus_OB, acting on RefundHeader.RefundStatus. A non-empty
    ''' iCurrentStaus likewise makes the change conditional, and a 0 return means no row matched.
    ''' </summary>
    Public Function UpdateDocStatus_CN(ByVal iDocNo As String, ByVal iNewStatus As String, Optional ByVal iCurrentStaus As String = "") As Int16

        Try
            cmdText = "UPDATE RefundHeader SET RefundStatus = " & CSQ(iNewStatus) & " WHERE RefundNo = " & CSQ(iDocNo)
            If iCurrentStaus.Length > 0 Then cmdText &= " AND RefundStatus =" & CSQ(iCurrentStaus)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & ControlChars.NewLine & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Adds iTransferQty to the stored TransferQty of the order line addressed by OrderNo and Seq,
    ''' treating null as 0, so repeated calls accumulate. For example, null plus 4 gives 4 and then
    ''' plus 6 gives 10; with OrderQty 10 the line then leaves Get_OB_DetailByDocNo. A negative
    ''' iTransferQty lowers the total.
    ''' </summary>
    Public Function UpdateOrder_Detail_OB_TransferQtyField(ByVal iDocNo As String, ByVal iSeq As Int32, ByVal iTransferQty As Integer) As Int16
        Try
            cmdText = "update OrderDetail set TransferQty = ISNULL(TransferQty,0) + " & iTransferQty
            cmdText &= " WHERE OrderNo = " & CSQ(iDocNo)
            cmdText &= " and Seq = " & CSQ(iSeq)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's selected status!" & ControlChars.NewLine & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Applies the same accumulation to refunds: it adds iReturnQty to ReturnedQty of the line
    ''' addressed by RefundNo and Seq. ReturnedQty is the value Get_PreCN_DetailByDocNo compares
    ''' against RefundQty to decide whether a line is still pending.
    ''' </summary>
    Public Function UpdateRefund_Detail_CN_TransferQtyField(ByVal iDocNo As String, ByVal iSeq As Int32, ByVal iReturnQty As Integer) As Int16
        Try
            cmdText = "update RefundDetail set ReturnedQty = ISNULL(ReturnedQty,0) + " & iReturnQty
            cmdText &= " WHERE RefundNo = " & CSQ(iDocNo)
            cmdText &= " and Seq = " & CSQ(iSeq)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's selected status!" & ControlChars.NewLine & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Marks every Transac_Detail line of one document and transaction type with selected = 1. The
    ''' return is the number of lines marked, which can be more than 1, or 0 if none matched or the
    ''' update failed.
    ''' </summary>
    Public Function UpdateTransac_Detail_SelectedField(ByVal iDocNo As String, ByVal iDocType As String) As Int16
        Try
            cmdText = "update transac_detail set selected = 1 where docno =" & CSQ(iDocNo)
            cmdText &= " and TransacType = " & CSQ(iDocType)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's selected status!" & ControlChars.NewLine & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Inserts one OutStanding row for a customer invoice and returns True only when at least one
    ''' row was written; errors are shown and turned into False.
    ''' </summary>
    Public Function SaveOutStanding(ByVal rOutStanding As OutStanding) As Boolean
        Try
            cmdText = " INSERT INTO OutStanding(CustNo,InvNumber,InvDate,Balance,PayTotal,Completely,TransferAmt"
            cmdText &= " ,CompanyID,BranchCode)"
            cmdText &= " VALUES("
            cmdText &= " " & CSQ(rOutStanding.CustNo)
            cmdText &= "," & CSQ(rOutStanding.InvNumber)
            cmdText &= "," & CSQ(rOutStanding.InvDate)
            cmdText &= "," & CStr(rOutStanding.Balance)
            cmdText &= "," & CStr(rOutStanding.PayTotal)
            cmdText &= "," & CInt(rOutStanding.Completely)
            cmdText &= "," & CStr(rOutStanding.TransferAmt)
            cmdText &= "," & CSQ(rOutStanding.CompanyID)
            cmdText &= "," & CSQ(rOutStanding.BranchCode)
            cmdText &= ")"
            recordAffect = Execute_NonQuery()
            If recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveOutStanding", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes every OutStanding row for the customer and invoice pair. False covers both "nothing
    ''' to delete" and a failed statement, but only the failure shows a message, so a silent False
    ''' means no row matched.
    ''' </summary>
    Public Function DeleteOutStanding(ByVal CustNo As String, ByVal InvNumber As String) As Boolean

        Try
            cmdText = "DELETE FROM OutStanding"
            cmdText = cmdText & " WHERE CustNo = " & CSQ(CustNo)
            cmdText = cmdText & " AND InvNumber = " & CSQ(InvNumber)

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteOutStanding", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up CustNo on the Transac_Header row matching the document and sales numbers, limited
    ''' to TransacType '3'. Any exception is swallowed and yields "", the same value a caller gets
    ''' for an empty result. The argument order here is document first, sales second, the reverse of
    ''' the two update methods below.
    ''' </summary>
    Friend Function Get_CustNo(ByVal xDocNo As String, ByVal xSalesNo As String) As String
        Dim custNo As String = ""
        Try
            cmdText = " SELECT CustNo FROM Transac_Header WHERE DocNo = " & CSQ(xDocNo) & " AND SalesNo = " & CSQ(xSalesNo) & " AND TransacType = '3'"
            custNo = Execute_Scalar_String()
        Catch ex As Exception
            custNo = ""
        End Try
        Return custNo
    End Function
    ''' <summary>
    ''' Replaces CustNo on the Transac_Header rows with the given DocNo and SalesNo. Unlike
    ''' Get_CustNo it does not filter on TransacType, so every transaction type under that pair is
    ''' changed. The parameters take the sales number first, then the document number.
    ''' </summary>
    Friend Function Update_Transac_Header_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET CustNo = " & CSQ(xNewCustNo) & " WHERE DocNo = " & CSQ(xDocNo) & " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Assigning to the function name sets the return value to False, which the function
            ' returns once the message is closed.
            Update_Transac_Header_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Applies the same customer change to OrderHeader, matching the order by OrderNo and SalesNo.
    ''' Calling this and Update_Transac_Header_CustNo_From_OneTime with the same arguments writes
    ''' the new customer number to both header tables.
    ''' </summary>
    Friend Function Update_OrderHeader_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            cmdText = " UPDATE OrderHeader SET CustNo = " & CSQ(xNewCustNo) & " WHERE OrderNo = " & CSQ(xDocNo) & " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Update_OrderHeader_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
