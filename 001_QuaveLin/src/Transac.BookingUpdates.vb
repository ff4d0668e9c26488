' Writes and updates rows for booking and order documents: detail lines, header statuses, transfer
' and return quantities, outstanding balances and customer numbers. Every method follows the same
' path: it builds one SQL statement in sqlText, runs it through the inherited Execute_NonQuery,
' Execute_Scalar_* or Fill_DataSet helpers, and on a row change records the statement text through
' LANRERO.Save_Log. Exceptions are caught inside each method and shown in a MessageBox, so callers
' only see 0, False or an empty string. The methods share the sqlText and succeeded state, so two
' calls must not overlap on the same instance.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText, so the statement is left in shared state rather than passed along. The
    ''' Execute_* and Fill_DataSet calls below take no statement argument and run whatever was
    ''' assigned last.
    ''' </summary>
    Private Property sqlText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag that each Boolean method overwrites before returning it. Get_CustNo only
    ''' ever sets it to False, so its value after that call is not a success signal.
    ''' </summary>
    Private succeeded As Boolean

#Region "Partial Functions"

    ''' <summary>
    ''' Inserts one detail line and returns the number of rows written, which is 0 on failure. A
    ''' nonzero result means the insert ran and was logged.
    ''' </summary>
    Public Function AddTransacDetail_OB(ByVal record As TransacDetailType) As Short
        Try
            ' The column list and the VALUES list are positional. Any column added or removed here
            ' needs its value at the same position below, or the values shift into the wrong
            ' columns.
            sqlText = " INSERT INTO Transac_Detail(DocNo,TransacType,Seq,ItemCode,IsFree,PackSize,Qty,UnitCode,UnitFactor"
            sqlText &= " ,Cost,Price,Amount,ItemDisc,DiscLevel1,DiscLevel2,DiscLevel3,ItemDiscPerAmt,ItemDiscBaht"
            sqlText &= " ,AvgGroupDisc,GroupDiscLevel1,GroupDiscLevel2,GroupDiscLevel3,GroupDiscPerAmt,GroupDiscBaht"
            sqlText &= " ,AvgCustDisc,AvgShopTypeDisc,AvgDiscPer,AvgDiscBaht,NetAmount,VatAmount"
            sqlText &= " ,FreeBy,Selected,WhsCode,ItemPoint,GroupPoint,FlagFree"
            sqlText &= " ,FreeByPromType,FreeByPromNo,FreeByPromCode,FreeByStepNo,GLAccount,OrderType"
            sqlText &= " ,PointByPromType,PointByPromNo,PointByPromCode"
            sqlText &= " ,FreeItemDisc,FreeDiscLevel1,FreeDiscLevel2,FreeDiscLevel3,FreeItemDiscPerAmt,FreeItemDiscBaht"
            sqlText &= " ,FreeAvgGroupDisc,FreeGroupDiscLevel1,FreeGroupDiscLevel2,FreeGroupDiscLevel3,FreeGroupDiscPerAmt,FreeGroupDiscBaht"
            sqlText &= " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode,RefQty,SuggestQty,RTypeCode,InvNumber,InvDate,RefUnitCode,RefUnitFactor,AvgDiscComboSet)"
            sqlText &= " VALUES("
            ' Values passed through CSQ go into text columns. Numeric and flag fields are appended
            ' as plain text from their .NET values.
            sqlText &= " " & CSQ(record.DocNo)
            sqlText &= "," & CSQ(record.TransacType)
            sqlText &= "," & record.Seq
            sqlText &= "," & CSQ(record.ItemCode)
            sqlText &= "," & record.IsFree
            sqlText &= "," & record.PackSize
            sqlText &= "," & record.Qty
            sqlText &= "," & CSQ(record.UnitCode)
            sqlText &= "," & record.UnitFactor
            sqlText &= "," & record.Cost
            sqlText &= "," & record.Price
            sqlText &= "," & record.Amount
            sqlText &= "," & record.ItemDisc
            sqlText &= "," & record.DiscLevel1
            sqlText &= "," & record.DiscLevel2
            sqlText &= "," & record.DiscLevel3
            sqlText &= "," & record.ItemDiscPerAmt
            sqlText &= "," & record.ItemDiscBaht
            sqlText &= "," & record.AvgGroupDisc
            sqlText &= "," & record.GroupDiscLevel1
            sqlText &= "," & record.GroupDiscLevel2
            sqlText &= "," & record.GroupDiscLevel3
            sqlText &= "," & record.GroupDiscPerAmt
            sqlText &= "," & record.GroupDiscBaht
            sqlText &= "," & record.AvgCustDisc
            sqlText &= "," & record.AvgShopTypeDisc
            sqlText &= "," & record.AvgDiscPer
            sqlText &= "," & record.AvgDiscBaht
            sqlText &= "," & record.NetAmount
            sqlText &= "," & record.VatAmount
            sqlText &= "," & CSQ(record.FreeBy)
            sqlText &= "," & record.Selected
            sqlText &= "," & CSQ(record.WhsCode)
            sqlText &= "," & record.ItemPoint
            sqlText &= "," & record.GroupPoint
            sqlText &= "," & CSQ(record.FlagFree)
            sqlText &= "," & CSQ(record.FreeByPromType)
            sqlText &= "," & CSQ(record.FreeByPromNo)
            sqlText &= "," & CSQ(record.FreeByPromCode)
            sqlText &= "," & record.FreeByStepNo
            sqlText &= "," & CSQ(record.GLAccount)
            sqlText &= "," & CSQ(record.OrderType)
            sqlText &= "," & CSQ(record.PointByPromType)
            sqlText &= "," & CSQ(record.PointByPromNo)
            sqlText &= "," & CSQ(record.PointByPromCode)
            sqlText &= "," & record.FreeItemDisc
            sqlText &= "," & record.FreeDiscLevel1
            sqlText &= "," & record.FreeDiscLevel2
            sqlText &= "," & record.FreeDiscLevel3
            sqlText &= "," & record.FreeItemDiscPerAmt
            sqlText &= "," & record.FreeItemDiscBaht
            sqlText &= "," & record.FreeAvgGroupDisc
            sqlText &= "," & record.FreeGroupDiscLevel1
            sqlText &= "," & record.FreeGroupDiscLevel2
            sqlText &= "," & record.FreeGroupDiscLevel3
            sqlText &= "," & record.FreeGroupDiscPerAmt
            sqlText &= "," & record.FreeGroupDiscBaht
            ' The four budget and account columns are always written as empty strings. Whatever
            ' the record holds for them is ignored.
            sqlText &= ",''" '//--- Budget Code
            sqlText &= ",''" '//--- Account Code
            sqlText &= ",''" '//--- SubAccountCode
            sqlText &= ",''" '//--- Cost Center Code
            sqlText &= "," & record.RefQty
            sqlText &= "," & record.SuggestQty
            sqlText &= "," & CSQ(CV.String(record.RTypeCode))
            sqlText &= "," & CSQ(CV.String(record.InvNumber))
            sqlText &= "," & CSQ(CV.String(record.InvDate))
            sqlText &= "," & CSQ(CV.String(record.RefUnitCode))
            ' RefUnitFactor is first turned into an integer, then a string, and then passed
            ' through CSQ like the other text values.
            sqlText &= "," & CSQ(CStr(CV.Integer(record.RefUnitFactor)))
            sqlText &= "," & record.AvgDiscComboSet

            sqlText &= ")"
            ' The logging call is skipped when no row was written. An insert that raises an
            ' exception goes to the Catch block instead, so it is never logged.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Inserts pass 1 in the second numeric slot of Save_Log. Updates use the third
                ' slot and the delete uses the fourth.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to Transac_Detail!" & vbCrLf & ex.Message, "AddTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Sets an order header's status. Passing iCurrentOrderStaus makes this a guarded transition.
    ''' For example, with new status "B" and current "A", only a row still at "A" changes. A row
    ''' already moved elsewhere matches nothing, so the method returns False.
    ''' </summary>
    Public Function UpdateDocStatus_OB(ByVal iDocNo As String, ByVal iNewStatus As String, Optional ByVal iCurrentOrderStaus As String = "") As Boolean
        Try
            sqlText = "UPDATE OrderHeader SET OrderStatus = " & CSQ(iNewStatus) & " WHERE OrderNo = " & CSQ(iDocNo)
            ' An empty string means no guard, and the status is overwritten whatever its current
            ' value.
            If iCurrentOrderStaus.Length > 0 Then
                sqlText &= " AND OrderStatus =" & CSQ(iCurrentOrderStaus)
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                succeeded = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Stamps last_modified with the database's NOW() instead of the client clock. The optional
    ''' status guard works as in UpdateDocStatus_OB: a header that is no longer in that status is
    ''' not touched, and the method returns False.
    ''' </summary>
    Public Function Update_LastModified_OB(ByVal iDocNo As String, Optional ByVal iCurrentOrderStaus As String = "") As Boolean
        Try

            sqlText = "UPDATE OrderHeader SET last_modified = NOW() "
            sqlText &= " WHERE OrderNo = " & CSQ(iDocNo)
            If iCurrentOrderStaus.Length > 0 Then
                sqlText &= " AND OrderStatus =" & CSQ(iCurrentOrderStaus)
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                succeeded = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Refund counterpart of UpdateDocStatus_OB with the same optional guard. It returns the
    ''' affected row count as a Short instead of a Boolean, so callers should test for a value
    ''' greater than 0.
    ''' </summary>
    Public Function UpdateDocStatus_CN(ByVal iDocNo As String, ByVal iNewStatus As String, Optional ByVal iCurrentStaus As String = "") As Short
        Try
            sqlText = "UPDATE RefundHeader SET RefundStatus = " & CSQ(iNewStatus) & " WHERE RefundNo = " & CSQ(iDocNo)
            If iCurrentStaus.Length > 0 Then
                sqlText &= " AND RefundStatus =" & CSQ(iCurrentStaus)
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbCrLf & ex.Message, "UpdateDocStatus_OB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Adds iTransferQty to an order line's running transfer total instead of replacing it. For
    ''' example, a NULL total plus 5 gives 5, and a later call with 3 gives 8. A negative value
    ''' subtracts.
    ''' </summary>
    Public Function UpdateOrder_Detail_OB_TransferQtyField(ByVal iDocNo As String, ByVal iSeq As Integer, ByVal iTransferQty As Integer) As Boolean
        Try
            ' IFNULL is needed because NULL + n would stay NULL in SQL, so the first transfer onto
            ' an empty column would be lost.
            sqlText = "update OrderDetail set TransferQty = IFNULL(TransferQty,0) + " & iTransferQty
            sqlText &= " WHERE OrderNo = " & CSQ(iDocNo)
            ' Seq is turned into a string and passed through CSQ like the text keys, rather than
            ' appended as a bare number.
            sqlText &= " and Seq = " & CSQ(CStr(iSeq))
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update document's selected status!" & vbCrLf & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            succeeded = False
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Same accumulate pattern as the order version, applied to RefundDetail.ReturnedQty for one
    ''' refund line. It returns False when no line matches RefundNo and Seq.
    ''' </summary>
    Public Function UpdateRefund_Detail_CN_TransferQtyField(ByVal iDocNo As String, ByVal iSeq As Integer, ByVal iReturnQty As Integer) As Boolean
        Try
            sqlText = "update RefundDetail set ReturnedQty = IFNULL(ReturnedQty,0) + " & iReturnQty
            sqlText &= " WHERE RefundNo = " & CSQ(iDocNo)
            sqlText &= " and Seq = " & CSQ(CStr(iSeq))
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update document's selected status!" & vbCrLf & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            succeeded = False
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Marks every detail line of one document and transaction type as selected. It returns how
    ''' many lines changed, which is 0 when none match or on error.
    ''' </summary>
    Public Function UpdateTransac_Detail_SelectedField(ByVal iDocNo As String, ByVal iDocType As String) As Short
        Try
            sqlText = "update transac_detail set selected = 1 where docno =" & CSQ(iDocNo)
            sqlText &= " and TransacType = " & CSQ(iDocType)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's selected status!" & vbCrLf & ex.Message, "Update selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Inserts one OutStanding row from the given object. It returns True only if the insert
    ''' reports at least one row.
    ''' </summary>
    Public Function SaveOutStanding(ByVal rOutStanding As OutStanding) As Boolean
        Try

            sqlText = " INSERT INTO OutStanding(CustNo,InvNumber,InvDate,Balance,PayTotal,Completely,TransferAmt"
            sqlText &= " ,CompanyID,BranchCode, IsTemporary,BillingNo,BillingDate,InvoiceNo)"
            sqlText &= " VALUES("
            sqlText &= " " & CSQ(rOutStanding.CustNo)
            sqlText &= "," & CSQ(rOutStanding.InvNumber)
            sqlText &= "," & CSQ(rOutStanding.InvDate)
            sqlText &= "," & rOutStanding.Balance
            sqlText &= "," & rOutStanding.PayTotal
            sqlText &= "," & rOutStanding.Completely
            sqlText &= "," & rOutStanding.TransferAmt
            sqlText &= "," & CSQ(rOutStanding.CompanyID)
            sqlText &= "," & CSQ(rOutStanding.BranchCode)
            sqlText &= "," & rOutStanding.IsTemporary
            sqlText &= "," & CSQ(rOutStanding.BillingNo)
            sqlText &= "," & CSQ(rOutStanding.BillingDate)
            sqlText &= "," & CSQ(rOutStanding.InvoiceNo)
            sqlText &= ")"
            recordAffect = Execute_NonQuery(False)
            ' Any positive count counts as success here, matching the ">0" checks used elsewhere.
            If (recordAffect >= 1) Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveOutStanding", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            succeeded = False
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Deletes every OutStanding row for the customer and invoice pair. It returns False when
    ''' nothing matched, so deleting an already-removed entry does not count as success.
    ''' </summary>
    Public Function DeleteOutStanding(ByVal CustNo As String, ByVal InvNumber As String) As Boolean
        Try
            sqlText = "DELETE FROM OutStanding"
            sqlText &= " WHERE CustNo = " & CSQ(CustNo)
            sqlText &= " AND InvNumber = " & CSQ(InvNumber)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 0, 1, 0)
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteOutStanding", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            succeeded = False
        End Try
        Return succeeded
    End Function


    ''' <summary>
    ''' Looks up the customer number of the type '3' header with this document number and
    ''' salesperson.
    ''' </summary>
    Friend Function Get_CustNo(ByVal xDocNo As String, ByVal xSalesNo As String) As String
        Dim aCustNo As String = ""
        Try
            sqlText = " SELECT CustNo FROM Transac_Header WHERE DocNo = " & CSQ(xDocNo)
            sqlText &= " AND SalesNo = " & CSQ(xSalesNo)
            sqlText &= " AND TransacType = '3'"
            ' The result is whatever Execute_Scalar_String returns for the first column. Errors
            ' are swallowed with no message, and the function returns an empty string.
            aCustNo = Execute_Scalar_String()
        Catch ex As Exception
            succeeded = False
            aCustNo = ""
        End Try
        Get_CustNo = aCustNo
    End Function


    ''' <summary>
    ''' Counts type '3' headers that carry this reference number and returns True when at least one
    ''' exists. recordAffect is reused here to hold the count, not a changed-row count.
    ''' </summary>
    Friend Function Exist_RefNo(ByVal xRefNo As String) As Boolean
        Try
            sqlText = " SELECT Count(DocNo) FROM Transac_Header WHERE RefNo = " & CSQ(xRefNo)
            sqlText &= " AND TransacType = '3'"
            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & ex.Message, "Exist_RefNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            succeeded = False
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Fills dsData, passed ByRef, with the DocNo of each type '3' header for the reference into a
    ''' table named "Transac_Header".
    ''' </summary>
    Friend Function Select_DocNo_by_OrderBookingNo(ByRef dsData As DataSet, ByVal xRefNo As String) As Boolean
        Try
            sqlText = " SELECT DocNo FROM Transac_Header WHERE RefNo = " & CSQ(xRefNo)
            sqlText &= " AND TransacType = '3'"
            Fill_DataSet(dsData, "Transac_Header")
            ' True means the query ran, not that rows were found. An empty result still returns
            ' True, so callers must check the table's row count.
            succeeded = True
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header data!" & vbCrLf & ex.Message, "Exist_RefNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            succeeded = False
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Replaces the customer number on the header matching DocNo and SalesNo. Unlike the lookups
    ''' above, there is no TransacType filter, so headers of any type with that pair are updated.
    ''' </summary>
    Friend Function Update_Transac_Header_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            sqlText = " UPDATE Transac_Header SET CustNo = " & CSQ(xNewCustNo)
            sqlText &= " WHERE DocNo = " & CSQ(xDocNo)
            sqlText &= " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Updates the customer number on the sales invoice linked to xDocNo rather than on xDocNo
    ''' itself.
    ''' </summary>
    Friend Function Update_Transac_Header_CustNo_From_OneTime_SalesInvoice(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xNewCustNo As String) As Boolean
        Try
            sqlText = " UPDATE Transac_Header SET CustNo = " & CSQ(xNewCustNo)
            ' The subquery reads salesinvoiceno from the header whose docno is xDocNo. If that is
            ' NULL or no header matches, no row is updated and the method returns False. If
            ' several headers share that docno, the database rejects the scalar subquery, and the
            ' error goes to the Catch block.
            sqlText &= " WHERE DocNo = (select salesinvoiceno from transac_header where docno = " & CSQ(xDocNo) & ")"
            sqlText &= " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Update_Transac_Header_CustNo_From_OneTime_SalesInvoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function

#End Region


End Class
