' Writes and reads accounts-receivable data in the ARHeader, ARDetail and Outstanding tables by
' building SQL text and passing it to the inherited Database helpers. Each method stores its
' statement through the private StrSQL property into the inherited sSqlCmdText, then calls
' Execute_NonQuery or Fill_DataSet, which take no SQL argument. Those two steps must stay in that
' order, and no other statement may be set between them. Save_* methods use the record's IsRecord
' flag to choose UPDATE or INSERT, Update_* methods only update, and Delete_* methods remove rows
' by key. Write failures are caught and their message kept in ERR, while select failures are shown
' in a message box.
Imports System.Data.OleDb

Public Class AR
    Inherits Database
    ''' <summary>
    ''' Routes the command text into the inherited sSqlCmdText. Each assignment overwrites the
    ''' previous statement, so the object holds only one pending statement at a time.
    ''' </summary>
    Private Property StrSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region "Enum/Struct Declare"
    ''' <summary>
    ''' One row of the Outstanding table, keyed by CustNo and InvNumber. IsRecord is not a column:
    ''' True makes Save_OutStanding_Import update the existing row, and False makes it insert a new
    ''' one.
    ''' </summary>
    Structure OutstandingRecord
        Friend IsRecord    As Boolean
        Friend CustNo      As String
        Friend InvNumber   As String
        Friend InvDate     As String
        Friend Balance     As Double
        Friend PayTotal    As Double
        Friend Completely  As Short
    End Structure
#End Region

#Region "             Variables           "
    ''' <summary>
    ''' Assigned only in Catch blocks and never cleared, so after a successful call it still holds
    ''' the message of the most recent earlier failure.
    ''' </summary>
    Private _ERR As String
#End Region

#Region "             Properties          "
    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property
#End Region

#Region "             A/R  -  Header      "

#Region "                   Save/Delete Functions       "
    ''' <summary>
    ''' One ARHeader row keyed by DocNo plus TransacType, with IsRecord choosing UPDATE or INSERT in
    ''' Save_ARHeader_Import. String fields enter the SQL through CSQ, while the Double totals enter
    ''' through CStr without quotes.
    ''' </summary>
    Structure HEADER
        Friend IsRecord        As Boolean
        Friend DocNo           As String
        Friend TransacType     As String
        Friend DocDate         As String
        Friend DocTime         As String
        Friend ShipDate        As String
        Friend SalesNo         As String
        Friend CustNo          As String
        Friend RefNo           As String
        Friend RefDate         As String
        Friend VatType         As String
        Friend TotalBeforeDisc As Double
        Friend CustDisc        As Double
        Friend ShopTypeDisc    As Double
        Friend TotalAfterDisc  As Double
        Friend VatTotal        As Double
        Friend NetTotal        As Double
        Friend DocStatus       As String
        Friend OrderType       As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
    End Structure

    ''' <summary>
    ''' Returns True only when Execute_NonQuery reports at least one affected row. With IsRecord
    ''' True and no row matching DocNo and TransacType, the UPDATE touches nothing and the result is
    ''' False; there is no fallback to INSERT.
    ''' </summary>
    Friend Function Save_ARHeader_Import(ByVal rHeader As HEADER) As Boolean
        Try
            If rHeader.IsRecord Then
                ' DocNo and TransacType appear only in the WHERE clause, so this statement never
                ' changes a document's key.
                StrSQL = " UPDATE ARHeader SET " & _
                         "DocDate = " & CSQ(rHeader.DocDate) & "," & _
                         "DocTime = " & CSQ(rHeader.DocTime) & "," & _
                         "ShipDate = " & CSQ(rHeader.ShipDate) & "," & _
                         "SalesNo = " & CSQ(rHeader.SalesNo) & "," & _
                         "CustNo = " & CSQ(rHeader.CustNo) & "," & _
                         "RefNo = " & CSQ(rHeader.RefNo) & "," & _
                         "RefDate = " & CSQ(rHeader.RefDate) & "," & _
                         "VatType = " & CSQ(rHeader.VatType) & "," & _
                         "TotalBeforeDisc = " & CStr(rHeader.TotalBeforeDisc) & "," & _
                         "CustDisc = " & CStr(rHeader.CustDisc) & "," & _
                         "ShopTypeDisc = " & CStr(rHeader.ShopTypeDisc) & "," & _
                         "TotalAfterDisc = " & CStr(rHeader.TotalAfterDisc) & "," & _
                         "VatTotal = " & CStr(rHeader.VatTotal) & "," & _
                         "NetTotal = " & CStr(rHeader.NetTotal) & "," & _
                         "DocStatus = " & CSQ(rHeader.DocStatus) & "," & _
                         "OrderType = " & CSQ(rHeader.OrderType) & "," & _
                         "DocCode = " & CSQ(rHeader.DocCode) & _
                         " WHERE DocNo = " & CSQ(rHeader.DocNo) & _
                         " AND TransacType = " & CSQ(rHeader.TransacType)
            Else
                ' Nineteen column names and nineteen values are listed in the same order, so any
                ' column added to one list must be added at the same position in the other. For
                ' example, a NetTotal of 1070.5 becomes the bare text 1070.5 in the VALUES list.
                StrSQL = " INSERT INTO ARHeader(DocNo,TransacType,DocDate,DocTime,ShipDate,SalesNo,CustNo " & _
                         ",RefNo,RefDate,VatType,TotalBeforeDisc,CustDisc,ShopTypeDisc,TotalAfterDisc,VatTotal,NetTotal " & _
                         ",DocStatus,OrderType,DocCode) VALUES( " & _
                          CSQ(rHeader.DocNo) & "," & _
                          CSQ(rHeader.TransacType) & "," & _
                          CSQ(rHeader.DocDate) & "," & _
                          CSQ(rHeader.DocTime) & "," & _
                          CSQ(rHeader.ShipDate) & "," & _
                          CSQ(rHeader.SalesNo) & "," & _
                          CSQ(rHeader.CustNo) & "," & _
                          CSQ(rHeader.RefNo) & "," & _
                          CSQ(rHeader.RefDate) & "," & _
                          CSQ(rHeader.VatType) & "," & _
                          CStr(rHeader.TotalBeforeDisc) & "," & _
                          CStr(rHeader.CustDisc) & "," & _
                          CStr(rHeader.ShopTypeDisc) & "," & _
                          CStr(rHeader.TotalAfterDisc) & "," & _
                          CStr(rHeader.VatTotal) & "," & _
                          CStr(rHeader.NetTotal) & "," & _
                          CSQ(rHeader.DocStatus) & "," & _
                          CSQ(rHeader.OrderType) & "," & _
                          CSQ(rHeader.DocCode) & _
                          ")"
            End If

            ' A count of zero yields False without touching ERR, so ERR describes a failure only
            ' when an exception was raised.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Save_ARHeader_Import = True
            Else : Save_ARHeader_Import = False
            End If
        Catch ex As Exception
            ' Any exception from building or running the statement lands here, and its message
            ' replaces any earlier one.
            _ERR = ex.Message
            Save_ARHeader_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same UPDATE text as the IsRecord branch of Save_ARHeader_Import, without the
    ''' INSERT path. Column changes must be made in both places to keep them in step.
    ''' </summary>
    Friend Function Update_ARHeader_Import(ByVal rHeader As HEADER) As Boolean
        Try
            StrSQL = " UPDATE ARHeader SET " & _
                         "DocDate = " & CSQ(rHeader.DocDate) & "," & _
                         "DocTime = " & CSQ(rHeader.DocTime) & "," & _
                         "ShipDate = " & CSQ(rHeader.ShipDate) & "," & _
                         "SalesNo = " & CSQ(rHeader.SalesNo) & "," & _
                         "CustNo = " & CSQ(rHeader.CustNo) & "," & _
                         "RefNo = " & CSQ(rHeader.RefNo) & "," & _
                         "RefDate = " & CSQ(rHeader.RefDate) & "," & _
                         "VatType = " & CSQ(rHeader.VatType) & "," & _
                         "TotalBeforeDisc = " & CStr(rHeader.TotalBeforeDisc) & "," & _
                         "CustDisc = " & CStr(rHeader.CustDisc) & "," & _
                         "ShopTypeDisc = " & CStr(rHeader.ShopTypeDisc) & "," & _
                         "TotalAfterDisc = " & CStr(rHeader.TotalAfterDisc) & "," & _
                         "VatTotal = " & CStr(rHeader.VatTotal) & "," & _
                         "NetTotal = " & CStr(rHeader.NetTotal) & "," & _
                         "DocStatus = " & CSQ(rHeader.DocStatus) & "," & _
                         "OrderType = " & CSQ(rHeader.OrderType) & "," & _
                         "DocCode = " & CSQ(rHeader.DocCode) & _
                         " WHERE DocNo = " & CSQ(rHeader.DocNo) & _
                         " AND TransacType = " & CSQ(rHeader.TransacType)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Update_ARHeader_Import = True
            Else : Update_ARHeader_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_ARHeader_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every ARHeader row with this DocNo and TransacType. The affected count is stored but
    ''' not checked, so True means only that no exception occurred. Detail rows are left alone;
    ''' Delete_ARDetail handles those.
    ''' </summary>
    Friend Function Delete_ARHeader(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean
        Try
            StrSQL = "DELETE FROM ARHeader WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iTransacType)

            recordAffect = Execute_NonQuery(False)
            Delete_ARHeader = True

        Catch ex As Exception
            _ERR = ex.Message
            Delete_ARHeader = False
        End Try
    End Function

#End Region

#Region "                   Select Functions       "

    ''' <summary>
    ''' Loads all headers, sorted by key, into a table named ARHeader in the caller's DataSet and
    ''' returns that same object. On failure the message is shown in a dialog rather than kept in
    ''' ERR, and dsDetail is returned as it stands, so the caller receives no failure signal.
    ''' </summary>
    Public Function Select_ARHeader(ByVal dsDetail As DataSet) As DataSet
        Try
            StrSQL = " SELECT DocNo,TransacType,DocDate,DocTime,ShipDate,SalesNo,CustNo " & _
                     ",RefNo,RefDate,VatType,TotalBeforeDisc,CustDisc,ShopTypeDisc,TotalAfterDisc,VatTotal,NetTotal " & _
                     ",DocStatus,OrderType FROM ARHeader ORDER BY DocNo,TransacType"

            Fill_DataSet(dsDetail, "ARHeader")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ARHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsDetail
    End Function

#End Region

#End Region

#Region "             A/R  -  Detail      "

#Region "                   Save/Delete Functions       "
    ''' <summary>
    ''' One ARDetail line, keyed by DocNo, TransacType, Seq, ItemCode and IsFree. Because IsFree is
    ''' part of the key, the same item at the same Seq can appear twice with different IsFree
    ''' values.
    ''' </summary>
    Structure DETAIL
        Friend IsRecord        As Boolean
        Friend DocNo           As String
        Friend TransacType     As String
        Friend Seq             As Integer
        Friend ItemCode        As String
        Friend IsFree          As Short
        Friend Qty             As Integer
        Friend UnitCode        As String
        Friend UnitFactor      As Double
        Friend Price           As Double
        Friend Amount          As Double
        Friend ItemDisc        As Double
        Friend AvgGroupDisc    As Double
        Friend AvgCustDisc     As Double
        Friend AvgShopTypeDisc As Double
        Friend NetAmount       As Double
        Friend VatAmount       As Double
        Friend CompanyID       As String
        Friend BranchCode      As String
        Friend DocCode         As String
    End Structure

    ''' <summary>
    ''' Like Save_ARHeader_Import, this returns True only for a nonzero affected count. Integer key
    ''' parts go through CStr: Seq 3 with IsFree 1 produces " AND Seq = 3" and " AND IsFree = 1" in
    ''' the WHERE clause.
    ''' </summary>
    Friend Function Save_ARDetail_Import(ByVal rARDetail As DETAIL) As Boolean
        Try
            If rARDetail.IsRecord Then
                ' Only the quantity, unit, price, discount and amount columns are rewritten, and
                ' the five key columns appear only in WHERE. Changing ItemCode or IsFree on an
                ' existing line therefore needs a delete followed by an insert.
                StrSQL = " UPDATE ARDetail SET " & _
                         "Qty = " & CStr(rARDetail.Qty) & "," & _
                         "UnitCode = " & CSQ(rARDetail.UnitCode) & "," & _
                         "UnitFactor = " & CStr(rARDetail.UnitFactor) & "," & _
                         "Price = " & CStr(rARDetail.Price) & "," & _
                         "Amount = " & CStr(rARDetail.Amount) & "," & _
                         "ItemDisc = " & CStr(rARDetail.ItemDisc) & "," & _
                         "AvgGroupDisc = " & CStr(rARDetail.AvgGroupDisc) & "," & _
                         "AvgCustDisc = " & CStr(rARDetail.AvgCustDisc) & "," & _
                         "AvgShopTypeDisc = " & CStr(rARDetail.AvgShopTypeDisc) & "," & _
                         "NetAmount = " & CStr(rARDetail.NetAmount) & "," & _
                         "VatAmount = " & CStr(rARDetail.VatAmount) & _
                         " WHERE DocNo = " & CSQ(rARDetail.DocNo) & _
                         " AND TransacType = " & CSQ(rARDetail.TransacType) & _
                         " AND Seq = " & CStr(rARDetail.Seq) & _
                         " AND ItemCode = " & CSQ(rARDetail.ItemCode) & _
                         " AND IsFree = " & CStr(rARDetail.IsFree)
            Else
                ' Sixteen columns and sixteen values, key columns first; the two lists must keep
                ' the same order.
                StrSQL = " INSERT INTO ARDetail(DocNo,TransacType,Seq,ItemCode,IsFree,Qty,UnitCode,UnitFactor " & _
                         ",Price,Amount,ItemDisc,AvgGroupDisc,AvgCustDisc,AvgShopTypeDisc,NetAmount,VatAmount) VALUES( " & _
                          CSQ(rARDetail.DocNo) & "," & _
                          CSQ(rARDetail.TransacType) & "," & _
                          CStr(rARDetail.Seq) & "," & _
                          CSQ(rARDetail.ItemCode) & "," & _
                          CStr(rARDetail.IsFree) & "," & _
                          CStr(rARDetail.Qty) & "," & _
                          CSQ(rARDetail.UnitCode) & "," & _
                          CStr(rARDetail.UnitFactor) & "," & _
                          CStr(rARDetail.Price) & "," & _
                          CStr(rARDetail.Amount) & "," & _
                          CStr(rARDetail.ItemDisc) & "," & _
                          CStr(rARDetail.AvgGroupDisc) & "," & _
                          CStr(rARDetail.AvgCustDisc) & "," & _
                          CStr(rARDetail.AvgShopTypeDisc) & "," & _
                          CStr(rARDetail.NetAmount) & "," & _
                          CStr(rARDetail.VatAmount) & _
                          ")"
            End If

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Save_ARDetail_Import = True
            Else : Save_ARDetail_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_ARDetail_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same UPDATE as the IsRecord branch of Save_ARDetail_Import, so the two statements
    ''' should be kept in step.
    ''' </summary>
    Friend Function Update_ARDetail_Import(ByVal rARDetail As DETAIL) As Boolean
        Try
            StrSQL = " UPDATE ARDetail SET " & _
                 "Qty = " & CStr(rARDetail.Qty) & "," & _
                 "UnitCode = " & CSQ(rARDetail.UnitCode) & "," & _
                 "UnitFactor = " & CStr(rARDetail.UnitFactor) & "," & _
                 "Price = " & CStr(rARDetail.Price) & "," & _
                 "Amount = " & CStr(rARDetail.Amount) & "," & _
                 "ItemDisc = " & CStr(rARDetail.ItemDisc) & "," & _
                 "AvgGroupDisc = " & CStr(rARDetail.AvgGroupDisc) & "," & _
                 "AvgCustDisc = " & CStr(rARDetail.AvgCustDisc) & "," & _
                 "AvgShopTypeDisc = " & CStr(rARDetail.AvgShopTypeDisc) & "," & _
                 "NetAmount = " & CStr(rARDetail.NetAmount) & "," & _
                 "VatAmount = " & CStr(rARDetail.VatAmount) & _
                 " WHERE DocNo = " & CSQ(rARDetail.DocNo) & _
                 " AND TransacType = " & CSQ(rARDetail.TransacType) & _
                 " AND Seq = " & CStr(rARDetail.Seq) & _
                 " AND ItemCode = " & CSQ(rARDetail.ItemCode) & _
                 " AND IsFree = " & CStr(rARDetail.IsFree)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Update_ARDetail_Import = True
            Else : Update_ARDetail_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_ARDetail_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Removes every line of one document at once. As with Delete_ARHeader, True means no exception
    ''' was raised, not that any rows existed.
    ''' </summary>
    Friend Function Delete_ARDetail(ByVal iDocNo As String, ByVal iTransacType As String) As Boolean
        Try
            StrSQL = "DELETE FROM ARDetail WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iTransacType)
            recordAffect = Execute_NonQuery(False)
            Delete_ARDetail = True

        Catch ex As Exception
            _ERR = ex.Message
            Delete_ARDetail = False
        End Try
    End Function

    ''' <summary>
    ''' Overload that removes a single line by the full five-part key, whereas the two-argument
    ''' overload ignores Seq, ItemCode and IsFree.
    ''' </summary>
    Friend Function Delete_ARDetail(ByVal iDocNo As String, ByVal iTransacType As String, ByVal iSeq As Integer, _
                                 ByVal iItemCode As String, ByVal iIsFree As Short) As Boolean
        Try
            StrSQL = "DELETE FROM ARDetail WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iTransacType) & _
                     " AND Seq = " & CStr(iSeq) & " AND ItemCode = " & CSQ(iItemCode) & " AND IsFree = " & CStr(iIsFree)
            recordAffect = Execute_NonQuery(False)
            Delete_ARDetail = True

        Catch ex As Exception
            _ERR = ex.Message
            Delete_ARDetail = False
        End Try
    End Function

#End Region

#Region "                   Select Functions       "

    ''' <summary>
    ''' Loads all lines into a table named ARDetail, ordered by the full key so each document's
    ''' lines come out in Seq order. Errors are shown in a dialog, and the passed DataSet is
    ''' returned either way.
    ''' </summary>
    Public Function Select_ARDetail(ByVal dsDetail As DataSet) As DataSet
        Try
            StrSQL = " SELECT DocNo,TransacType,Seq,ItemCode,IsFree,Qty,UnitCode,UnitFactor " & _
                     ",Price,Amount,ItemDisc,AvgGroupDisc,AvgCustDisc,AvgShopTypeDisc,NetAmount,VatAmount FROM ARDetail " & _
                     "ORDER BY DocNo,TransacType,Seq,ItemCode,IsFree"

            Fill_DataSet(dsDetail, "ARDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ARDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsDetail
    End Function

#End Region

#End Region

#Region "             A/R  -  Outstanding Info "
    ''' <summary>
    ''' Keys are matched with trailing spaces ignored: the arguments are trimmed in code and the
    ''' stored values with RTRIM. For example, a stored "C001  " matches an argument " C001". If
    ''' CustNo or InvNumber is Nothing, the call to Trim throws, which is caught here, so the result
    ''' is False with ERR set.
    ''' </summary>
    Friend Function Save_OutStanding_Import(ByVal rOutstanding As OutstandingRecord) As Boolean
        Try
            If rOutstanding.IsRecord Then
                StrSQL = " UPDATE Outstanding SET " & _
                         "InvDate = " & CSQ(rOutstanding.InvDate) & "," & _
                         "Balance = " & CStr(rOutstanding.Balance) & "," & _
                         "PayTotal = " & CStr(rOutstanding.PayTotal) & "," & _
                         "Completely = " & CStr(rOutstanding.Completely) & _
                         " WHERE RTRIM(CustNo) = " & CSQ(rOutstanding.CustNo.Trim) & _
                         " AND RTRIM(InvNumber) = " & CSQ(rOutstanding.InvNumber.Trim)
            Else
                ' The insert stores the trimmed keys, so rows written here already equal their
                ' RTRIM form. Completely is a Short written as a bare number.
                StrSQL = " INSERT INTO Outstanding(CustNo,InvNumber,InvDate,Balance,PayTotal,Completely) VALUES( " & _
                          CSQ(rOutstanding.CustNo.Trim) & "," & _
                          CSQ(rOutstanding.InvNumber.Trim) & "," & _
                          CSQ(rOutstanding.InvDate) & "," & _
                          CStr(rOutstanding.Balance) & "," & _
                          CStr(rOutstanding.PayTotal) & "," & _
                          CStr(rOutstanding.Completely) & ")"
            End If

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Save_OutStanding_Import = True
            Else : Save_OutStanding_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Save_OutStanding_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same UPDATE as the IsRecord branch of Save_OutStanding_Import, including the
    ''' trimmed key matching.
    ''' </summary>
    Friend Function Update_OutStanding_Import(ByVal rOutstanding As OutstandingRecord) As Boolean
        Try
            StrSQL = " UPDATE Outstanding SET " & _
                         "InvDate = " & CSQ(rOutstanding.InvDate) & "," & _
                         "Balance = " & CStr(rOutstanding.Balance) & "," & _
                         "PayTotal = " & CStr(rOutstanding.PayTotal) & "," & _
                         "Completely = " & CStr(rOutstanding.Completely) & _
                         " WHERE RTRIM(CustNo) = " & CSQ(rOutstanding.CustNo.Trim) & _
                         " AND RTRIM(InvNumber) = " & CSQ(rOutstanding.InvNumber.Trim)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Update_OutStanding_Import = True
            Else : Update_OutStanding_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_OutStanding_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Unlike Delete_ARHeader and Delete_ARDetail, this delete checks the count: it returns True
    ''' only if at least one row was removed. A missing invoice therefore returns False with ERR
    ''' unchanged.
    ''' </summary>
    Friend Function Delete_OutStanding_Import(ByVal iCustNo As String, ByVal iInvNumber As String) As Boolean
        Try
            StrSQL = "DELETE FROM Outstanding WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim) & " AND RTRIM(InvNumber) = " & CSQ(iInvNumber.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then : Delete_OutStanding_Import = True
            Else : Delete_OutStanding_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Delete_OutStanding_Import = False
        End Try
    End Function
#End Region

End Class
