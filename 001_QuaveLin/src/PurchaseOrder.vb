' Reads and writes purchase orders kept in two tables: POHeader holds one row per order, and
' PODetail holds its item lines keyed by PONo, SeqNo, ItemCode and IsFree. Callers fill a
' PO_Header or PO_Detail structure and pass it by value to the add and edit methods. Status
' methods move a header between the values Normal, Approved, Pending, Canceled and Finish. Lookup
' methods return DataSets for lists and forms, and any query that formats a date branches on
' DB_DRIVER to choose MySQL or SQL Server syntax. Most writes that affect at least one row record
' their statement through Save_Log, and errors are caught and turned into return values such as
' -1, False, 0, an empty string or Nothing.
Imports System.Data.Odbc
' Module Function'
Imports QuaveLin.mFunction
Imports QuaveLin.mdlFunction
''' <summary>
''' Data-access class for purchase orders. Every method builds its statement in the property SQL and
''' then calls a base Database helper, so SQL must be complete before each Execute or Fill call. Write
''' results go into the shared fields recordAffect and rResult.
''' </summary>
Public Class PurchaseOrder
    Inherits Database
    ''' <summary>
    ''' Each method assigns its statement here and then calls Execute_NonQuery, an Execute_Scalar
    ''' helper or Fill_DataSet, none of which is given SQL as an argument. The Lookup methods build
    ''' the statement in several steps with &amp;=, so nothing else may reassign it between the
    ''' first assignment and the Fill_DataSet call.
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
    ''' Shared outcome of the Boolean methods. It is a class field, so its value carries over
    ''' between calls, but each Boolean method here assigns it on every path before returning it.
    ''' </summary>
    Private rResult As Boolean

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    Private _ERR As String


#Region "Payment In Table"
    ''' <summary>
    ''' One POHeader row. AddPO_Header writes every field except POTime, which it replaces with
    ''' CurrentTime. EditPO_Header writes every field except PONo, which it uses as the key, and
    ''' UniversalDateTime and TimeZone, so those two keep the values they were inserted with.
    ''' Approved is compared with 0 by Approved_Document and read back by Get_Approved.
    ''' </summary>
    Public Structure PO_Header
        Public PONo As String
        Public PODate As String
        Public POTime As String
        Public RefDocNo As String
        Public RefDocDate As String
        Public VanNo As String
        Public SuppCode As String
        Public DocStatus As String
        Public NetTotal As Double
        Public VatTotal As Double
        Public AmountTotal As Double
        Public Note As String
        Public CompanyID As String
        Public BranchCode As String
        Public Approved As Short
        Public Completed As Short
        Friend TotalBeforeDisc As Double
        Friend DiscPer As Double
        Friend DiscPerAmt As Double
        Friend DiscBaht As Double
        Public UniversalDateTime As String
        Public TimeZone As String
    End Structure

    ''' <summary>
    ''' One PODetail line. A line is identified by PONo, SeqNo, ItemCode and IsFree together, and
    ''' EditPO_Detail and DeletePO_Detail both match on that full key. The same item may therefore
    ''' appear on several lines if the sequence number or the free flag differs. AmtAfterDisc,
    ''' AvgDiscPer and AvgDiscBaht are written only by AddPO_Detail.
    ''' </summary>
    Public Structure PO_Detail
        Public PONo As String
        Public SeqNo As Short
        Public ItemCode As String
        ''' <summary>
        ''' Stored and compared as a number. GetReceivedQty and GetPOQty turn their Boolean flag
        ''' into the literal 1 or 0, so those lookups find only lines whose value is 1 or 0.
        ''' </summary>
        Public IsFree As Short
        Public Qty As Integer
        Public UnitCode As String
        Public UnitFactor As Single
        Public Cost As Double
        Public Price As Double
        Public Amount As Double
        Public Discount As Double
        Public NetAmount As Double
        Public VatAmount As Double
        Public DiscountPer1 As Double
        Public DiscountPer2 As Double
        Public DiscountPer3 As Double
        Public DiscountPerAmt As Double
        Public DiscountBaht As Double
        Friend VatRate As Double
        ''' <summary>
        ''' Written to the column ReceivedQty, which has a different name from this field.
        ''' GetGoodsReceivedPODetailByDocNo compares that column with Qty to decide whether a line
        ''' is still open.
        ''' </summary>
        Friend ReceiveQty As Integer
        Friend TotalDiscount As Double
        Friend AmtAfterDisc As Double
        Friend AvgDiscPer As Double
        Friend AvgDiscBaht As Double
    End Structure

#End Region

#Region "Document Table"


    ''' <summary>
    ''' ใช้สำหรับ เพิ่ม เอกสาร ใบสั่งซื้อ สินค้า ลงใน ตารางเก็บข้อมูล POHeader
    ''' </summary>
    ''' <param name="record">ใส่ Parameter เป็น ประเภท PO_Header( ตัวแปรโครงสร้าง ) </param>
    ''' <returns>จำนวนเอกสารที่เพิ่มเรียบร้อยแล้ว [Short] ถ้า = -1 หมายถึงมีข้อผิดพลาดเกิดขึ้น</returns>
    Public Function AddPO_Header(ByVal record As PO_Header) As Short
        ' Text fields pass through CSQ, while numeric fields are appended unquoted in their
        ' default string form. The column list and the VALUES list must stay in the same order, so
        ' a new column has to be added to both at the same position.
        Try
            ' Save Record info Table POHeader'
            SQL = " INSERT INTO POHeader( PONo, PODate, POTime, RefDocNo, RefDocDate " & _
                " , VanNo, SuppCode, DocStatus, NetTotal,  VatTotal, AmountTotal, Note, CompanyID, BranchCode " & _
                " , Approved, Completed, UniversalDateTime, TimeZone" & _
                " , TotalBeforeDisc,DiscPer,DiscPerAmt,DiscBaht) VALUES ( " & _
                " " & CSQ(record.PONo) & ", " & CSQ(record.PODate) & "," & CSQ(CurrentTime) & "," & CSQ(record.RefDocNo) & "," & CSQ(record.RefDocDate) & "," & _
                "" & CSQ(record.VanNo) & "," & CSQ(record.SuppCode) & "," & CSQ(record.DocStatus) & "," & record.NetTotal & "," & record.VatTotal & "," & record.AmountTotal & "," & CSQ(record.Note) & "," & CSQ(record.CompanyID) & "," & CSQ(record.BranchCode) & "" & _
                ", " & record.Approved & ", " & record.Completed & ", " & CSQ(record.UniversalDateTime) & ", " & CSQ(record.TimeZone) & "," & record.TotalBeforeDisc & _
                "," & record.DiscPer & "," & record.DiscPerAmt & "," & record.DiscBaht & " ) "
            ' The count decides what happens next. A log entry is written only when at least one
            ' row was inserted, and the same count (1 for a single-row insert) is what the caller
            ' receives.
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                ' The numeric arguments after SQL follow a fixed pattern per operation: inserts
                ' pass 0,1,0,0,0, edits pass 0,0,1,0,0, deletes pass 0,0,0,1,0 and approval passes
                ' 0,0,1,0,1. A new write should keep the same pattern.
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' -1 marks an exception. It is distinct from 0, which means the statement ran but
            ' inserted nothing.
            recordAffect = -1
            MessageBox.Show("Could not add new record to Transac_Header!" & vbCrLf & ex.Message, "AddPO_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function


    ''' <summary>
    ''' แก้ไข ข้อมูลใน POHeader 
    ''' </summary>
    ''' <param name="record">ใส่ Parameter เป็น ประเภท PO_Header( ตัวแปรโครงสร้าง ) </param>
    ''' <returns>จำนวนเอกสารที่แก้ไขเรียบร้อยแล้ว [Short] ถ้า = -1 หมายถึงมีข้อผิดพลาดเกิดขึ้น</returns>
    Public Function EditPO_Header(ByVal record As PO_Header) As Short
        ' PONo appears only in the WHERE clause, so this method cannot change a document number. A
        ' PONo that matches no row returns 0 and writes no log entry.
        Try
            ' Save Record info Table POHeader'
            SQL = "UPDATE POHeader SET  PODate = " & CSQ(record.PODate) & ", POTime = " & CSQ(record.POTime) & ", RefDocNo = " & CSQ(record.RefDocNo) & ", RefDocDate = " & CSQ(record.RefDocDate) & "" & _
                 ", VanNo = " & CSQ(record.VanNo) & ", SuppCode = " & CSQ(record.SuppCode) & ", DocStatus = " & CSQ(record.DocStatus) & ", NetTotal = " & record.NetTotal & "" & _
                 ", VatTotal = " & record.VatTotal & ", AmountTotal = " & record.AmountTotal & ", TotalBeforeDisc = " & record.TotalBeforeDisc & "" & _
                 ", DiscPer = " & record.DiscPer & ", DiscPerAmt = " & record.DiscPerAmt & ", DiscBaht = " & record.DiscBaht & "" & _
                 ", Note = " & CSQ(record.Note) & ", CompanyID = " & CSQ(record.CompanyID) & ", BranchCode = " & CSQ(record.BranchCode) & "" & _
                 ", Approved = " & record.Approved & ", Completed = " & record.Completed & " WHERE PONo = " & CSQ(record.PONo)
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not edit record to Transac_Header!" & vbCrLf & ex.Message, "EditPO_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' ลบ ข้อมูลใน POHeader
    ''' </summary>
    ''' <param name="iDocNo">ระบุ Parameter เป็น DocNo ( เลขที่เอกสาร ) </param>
    ''' <returns>จำนวนเอกสารที่ลบเรียบร้อยแล้ว [Short] ถ้า = -1 หมายถึงมีข้อผิดพลาดเกิดขึ้น</returns>
    Public Function DeletePO_Header(ByVal iDocNo As String) As Short
        ' Only the header row is removed. PODetail lines with the same PONo remain until
        ' DeletePO_Detail_All is called for that number.
        Try
            ' Delete Record info Table POHeader'
            SQL = " DELETE POHeader WHERE PONo = " & CSQ(iDocNo)
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not delete record out of Transac_Header!" & vbCrLf & ex.Message, "DeletePO_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' ใช้สำหรับ บันทึก เอกสาร ใบสั่งซื้อ สินค้า ลงใน ตารางเก็บข้อมูล PODetail ( จาเก็บใน ข้อมูลสินค้าแต่ละรายการ ) 
    ''' </summary>
    ''' <param name="record">ใส่ Parameter เป็น ประเภท PO_Detail( ตัวแปรโครงสร้าง PO_Detail) </param>
    ''' <returns>จำนวนเอกสารที่บันทึกเรียบร้อยแล้ว [Short] ถ้า = -1 หมายถึงมีข้อผิดพลาดเกิดขึ้น</returns>
    Public Function AddPO_Detail(ByVal record As PO_Detail) As Short
        Try
            ' UnitCode and UnitFactor come before Qty in both lists, unlike the field order of
            ' PO_Detail. ReceiveQty is inserted exactly as the caller set it, so a new line starts
            ' with that received count.
            SQL = " INSERT INTO  PODetail (PONo, SeqNo, ItemCode, IsFree, UnitCode, UnitFactor" & _
                ", Qty, Cost, Price, Amount, Discount , NetAmount, VatAmount" & _
                ", DiscountPer1, DiscountPer2, DiscountPer3, DiscountPerAmt, DiscountBaht" & _
                ", VatRate, ReceivedQty, AmtAfterDisc , AvgDiscPer,AvgDiscBaht) " & _
                "VALUES ( " & _
                " " & CSQ(record.PONo) & ", " & record.SeqNo & "," & CSQ(record.ItemCode) & "," & record.IsFree & "," & _
                "" & CSQ(record.UnitCode) & "," & record.UnitFactor & "," & record.Qty & "," & record.Cost & "" & _
                       "," & record.Price & "," & record.Amount & "," & record.Discount & "," & record.NetAmount & "," & record.VatAmount & "" & _
                       "," & record.DiscountPer1 & "," & record.DiscountPer2 & "," & record.DiscountPer3 & "," & record.DiscountPerAmt & "," & record.DiscountBaht & "" & _
                "," & record.VatRate & "," & record.ReceiveQty & "," & record.AmtAfterDisc & "," & record.AvgDiscPer & "," & record.AvgDiscBaht & " ) "
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not add new record to Transac_Header!" & vbCrLf & ex.Message, "AddPO_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' แก้ไข ข้อมูลใน PODetail 
    ''' </summary>
    ''' <param name="record">ใส่ Parameter เป็น ประเภท PO_Detail( ตัวแปรโครงสร้าง ) </param>
    ''' <returns>จำนวนเอกสารที่แก้ไขเรียบร้อยแล้ว [Short] ถ้า = -1 หมายถึงมีข้อผิดพลาดเกิดขึ้น</returns>
    Public Function EditPO_Detail(ByVal record As PO_Detail) As Short
        Try
            ' The match uses the full line key, so PONo, SeqNo, ItemCode and IsFree cannot be
            ' changed here; to change any of them, delete the line and add it again. AmtAfterDisc,
            ' AvgDiscPer and AvgDiscBaht are not in the SET list and keep their inserted values.
            SQL = "UPDATE PODetail SET  UnitCode = " & CSQ(record.UnitCode) & "" & _
                ", UnitFactor = " & record.UnitFactor & ", Qty = " & CSQ(record.Qty) & ", Cost = " & CSQ(record.Cost) & "" & _
                ", Price = " & record.Price & ", Amount = " & record.Amount & ", Discount = " & record.Discount & "" & _
                ", NetAmount = " & CSQ(record.NetAmount) & ", VatAmount = " & CSQ(record.VatAmount) & "" & _
                ", DiscountPer1 = " & record.DiscountPer1 & ", DiscountPer2 = " & record.DiscountPer2 & "" & _
                ", DiscountPer3 = " & record.DiscountPer3 & ", DiscountPerAmt = " & record.DiscountPerAmt & "" & _
                ", DiscountBaht = " & record.DiscountBaht & ", VatRate = " & record.VatRate & "" & _
                ", ReceivedQty = " & record.ReceiveQty & " WHERE PONo = " & CSQ(record.PONo) & "" & _
                " AND SeqNo = " & record.SeqNo & " AND ItemCode = " & CSQ(record.ItemCode) & " AND IsFree = " & record.IsFree
            ' No Save_Log call follows. The count alone tells the caller whether the line was
            ' found: 1 for a match and 0 when the key matched nothing.
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not edit record to Transac_Detail!" & vbCrLf & ex.Message, "EditPO_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' ใช้สำหรับ ลบ ข้อมูลเอกสารสั่งใบสั่งซื้อ เก็บในไฟล์ PODetail( มีลบเป็น แต่ละรายการของสินค้า ) 
    ''' </summary>
    ''' <param name="iDocNo"> ระบุ Paramter เป็น DocNo เลขที่เอกสาร</param>
    ''' <param name="iSeq"> ระบุ Paramter เป็น Seq ลำดับที่ของสินค้าในเอกสาร</param>
    ''' <param name="iItemCode"> ระบุ Paramter เป็น ItemCode รหัสสินค้า</param>
    ''' <returns>จำนวนเอกสารที่ลบเรียบร้อยแล้ว [Short] ถ้า = -1 หมายถึงมีข้อผิดพลาดเกิดขึ้น</returns>
    Public Function DeletePO_Detail(ByVal iDocNo As String, ByVal iSeq As Short, ByVal iItemCode As String, _
                ByVal iIsFree As Short) As Short
        Try
            ' All four key parts must match. Passing the wrong iIsFree value, for example, deletes
            ' nothing and returns 0.
            SQL = "DELETE PODetail WHERE PONo = " & CSQ(iDocNo) & " AND SeqNo = " & iSeq & _
                " AND ItemCode = " & CSQ(iItemCode) & " AND IsFree = " & iIsFree
            recordAffect = Execute_NonQuery(False)


            If (recordAffect > 0) Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not delete record out of Transac_Header!" & vbCrLf & ex.Message, "DeletePO_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes every line of one order in a single statement. The returned count is the number of
    ''' lines removed, and an order with no lines returns 0 and writes no log entry. Calling this
    ''' together with DeletePO_Header removes a whole document.
    ''' </summary>
    Public Function DeletePO_Detail_All(ByVal iDocNo As String) As Short
        Try
            SQL = "DELETE FROM PODetail WHERE PONo = " & CSQ(iDocNo)
            recordAffect = Execute_NonQuery(False)


            If (recordAffect > 0) Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not delete record out of Transac_Header!" & vbCrLf & ex.Message, "DeletePO_Detail_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' ใช้สำหรับ บันทึกยอดสุทธิ ในตาราง POHeader 
    ''' </summary>
    ''' <param name="rHeader">ส่งผ่าน ตันแปลโครงสร้าง ชื่อว่า rHeader [PO_Header]</param>
    ''' <returns>คืนค่าเป็น [True] ถ้าอัพเดตข้อมูลสำเร็จ [False] ถ้ามีข้อผิดพลาดเกิดขึ้น</returns>
    Friend Function Update_Summary(ByVal rHeader As PO_Header) As Boolean
        Try
            ' Rewrites only the three totals. TotalBeforeDisc and the discount totals stay as
            ' stored, and no log entry is made. False covers both a PONo that matches no row and
            ' an exception, and a message box is shown only for the exception.
            SQL = " UPDATE POHeader SET VatTotal = " & rHeader.VatTotal & ",NetTotal = " & rHeader.NetTotal & "" & _
                ",AmountTotal = " & rHeader.AmountTotal & " WHERE PONo = " & CSQ(rHeader.PONo)
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rResult
    End Function


    ''' <summary>
    ''' ใช้สำหรับ อนุมัติ เอกสาร ใบสั่งซื้อ ให้เป็นสถานะ "Approved" หมายถึง เป็นเอกสาร ที่อนุมัติ แล้ว
    ''' </summary>
    ''' <param name="iPcNo"> ระบุ Paramter เป็น DocNo เลขที่เอกสาร </param>
    ''' <returns>เป็น [True] หมายถึง อนุมัติเอกสาร สำเร็จ 
    ''' เป็น [False] มีข้อผิดพลาดเกิดขึ้น ในการ อนุมัติเอกสาร</returns>
    Friend Function Approved_Document(ByVal iPcNo As String) As Boolean

        Try
            ' The Approved = 0 condition makes approval one-way. A second call for the same order
            ' matches no row and returns False, so False can mean already approved as well as a
            ' missing order or an error. ApprovedDate is taken from the database clock, not from
            ' the client.
            SQL = " UPDATE POHeader SET Approved = 1,DocStatus = 'Approved' ,ApprovedDate = GETDATE() WHERE PONo = " & CSQ(iPcNo) & " AND Approved = 0"
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 1)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Approved_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Approved_Document = rResult
    End Function

    Friend Function Get_Approved(ByVal iDocNo As String) As Boolean
        Try
            SQL = " SELECT Approved FROM POHeader WHERE PONo = " & CSQ(iDocNo)
            ' The scalar passes through CV.Bit before the comparison, and any result above zero
            ' counts as approved. An exception is swallowed without a message and reads as not
            ' approved, so a caller cannot tell a failed query from an unapproved order.
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))

            If recordAffect > 0 Then
                rResult = True

            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
        End Try

        Return rResult
    End Function

    Friend Function Get_DocStatus(ByVal iDocNo As String) As String

        ' This empty string is what the caller receives when the query throws, because the catch
        ' block does not assign the result again.
        Get_DocStatus = ""
        Try
            SQL = " SELECT DocStatus FROM POHeader WHERE PONo = " & CSQ(iDocNo)
            Get_DocStatus = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_DocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    Friend Function Update_DocumentStatus(ByVal iDocno As String, ByVal strDocStatus As String) As Boolean
        Try
            ' The condition requiring DocStatus to be Approved or Pending limits the change to
            ' orders in one of those two states. A Normal, Canceled or Finish order is left
            ' unchanged, and the method returns False for it.
            SQL = " UPDATE POHeader SET DocStatus = " & CSQ(strDocStatus) & " WHERE PONo = " & CSQ(iDocno) & _
                " AND (DocStatus <> 'C' OR DocStatus <> 'Cancel' OR DocStatus <> 'Completed') AND (DocStatus = 'Approved' OR DocStatus = 'Pending') "
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_DocumentStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rResult
    End Function

    Friend Function Update_FinishDocumentStatus(ByVal iDocno As String) As Boolean
        Try
            ' There is no condition on the current status, so any existing order becomes Finish,
            ' including a Canceled one.
            SQL = "UPDATE POHeader SET DocStatus = 'Finish' WHERE PONo = " & CSQ(iDocno)
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_FinishDocumentStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rResult
    End Function

    Friend Function Update_PendingDocumentStatus(ByVal iDocno As String) As Boolean
        Try
            ' Like the Finish update, this has no condition on the current status. It can
            ' therefore return a Finish or Canceled order to Pending, where Lookup_DocApproved
            ' will list it again.
            SQL = "UPDATE POHeader SET DocStatus = 'Pending' WHERE PONo = " & CSQ(iDocno)
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_PendingDocumentStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rResult
    End Function


    Friend Function Cancel_Document(ByVal iDocno As String) As Boolean
        Try
            ' Only an order whose status is still Normal can be canceled. Approved, Pending and
            ' Finish orders match no row, and the method returns False. The stored value
            ' 'Canceled' is the one Lookup_ViewDocument filters on.
            SQL = " UPDATE POHeader SET DocStatus = 'Canceled' WHERE PONo = " & CSQ(iDocno) & " AND DocStatus = 'Normal'"
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                rResult = True
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rResult
    End Function

    Friend Function Update_ReceivedQty(ByVal rDetail As PO_Detail) As Short
        Try
            ' The match uses order, item, unit and free flag rather than SeqNo, so every line
            ' sharing those four values gets the same ReceivedQty. For example, two non-free lines
            ' for the same item and unit on one order would both be set to rDetail.ReceiveQty.
            SQL = " UPDATE PODetail SET ReceivedQty = " & rDetail.ReceiveQty & " WHERE PONo = " & CSQ(rDetail.PONo) & "" & _
                " AND ItemCode = " & CSQ(rDetail.ItemCode) & " AND UnitCode = " & CSQ(rDetail.UnitCode) & _
                " AND IsFree = " & rDetail.IsFree
            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_ReceivedQty", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The Boolean outcome becomes 1 or 0. An exception also gives 0, so unlike the add and
        ' edit methods this one never returns -1.
        Return If(rResult, CShort(1), CShort(0))
    End Function


    ''' <summary>
    ''' ตรวจสอบข้อมูลใน POHeader กรณี พิมพ์เลขที่เอกสารไม่สำเร็จ จะทำงาน 
    ''' </summary>
    ''' <param name="iPoNo">ระบุ Parameter เป็น DocNo ( เลขที่เอกสาร PO ) </param>
    ''' <returns>ถ้าสำเร็จ คืนค่าเป็น Dataset
    ''' ถ้าไม่สำเร็จ คืนค่า เป็น null</returns>
    Function GetPOHeaderByPoNo(ByVal iPoNo As String) As DataSet
        Try
            ' Both branches select the same columns and differ only in how DocDateDisplay is
            ' built. DATE_FORMAT with '%d/%m/%Y' and CONVERT style 103 both produce day/month/year
            ' text. Any DB_DRIVER value other than the exact text "MySQL ODBC" takes the SQL
            ' Server branch.
            If DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT PONo, PODate, DATE_FORMAT(CAST(PODate AS DATETIME), '%d/%m/%Y') As DocDateDisplay, POTime, RefDocNo " & _
                     ", RefDocDate, VanNo, SuppCode, DocStatus, NetTotal,  VatTotal, AmountTotal, Note, CompanyID, BranchCode" & _
                     ", Approved, Completed  " & _
                     ", TotalBeforeDisc,DiscPer,DiscPerAmt,DiscBaht" & _
                     " FROM POHeader " & _
                     "WHERE PONo = " & CSQ(iPoNo)

            Else
                SQL = " SELECT PONo, PODate, CONVERT(VARCHAR(10), CAST(PODate AS DATETIME), 103) As DocDateDisplay, POTime, RefDocNo " & _
                      ", RefDocDate, VanNo, SuppCode, DocStatus, NetTotal,  VatTotal, AmountTotal, Note, CompanyID, BranchCode" & _
                      ", Approved, Completed  " & _
                      ", TotalBeforeDisc,DiscPer,DiscPerAmt,DiscBaht" & _
                      " FROM POHeader " & _
                      "WHERE PONo = " & CSQ(iPoNo)
            End If

            ' A new DataSet is filled under the table name POHeader, and callers read it by that
            ' name. Nothing is returned only when an exception is caught.
            Dim ds As New DataSet
            Fill_DataSet(ds, "POHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetPOHeaderByPoNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' iPoNo is matched against Transac_Header.DocNo, not against PONo. The order returned is the
    ''' one whose PONo equals that transaction's RefNo, and each matching transaction row yields one
    ''' result row. The discount columns are not selected here.
    ''' </summary>
    Function GetViewPOHeaderByPoNo(ByVal iPoNo As String) As DataSet
        Dim ds As New DataSet
        Try
            If DB_DRIVER = "MySQL ODBC" Then
                SQL = "SELECT TH.DocNo, TH.DocDate, TH.RefInvNo, TH.RefInvDate, PH.PONo, PH.PODate, DATE_FORMAT(CAST(PH.PODate AS DATETIME), '%d/%m/%Y') As DocDateDisplay, PH.POTime, PH.RefDocNo " & _
                    ", PH.RefDocDate, PH.VanNo, PH.SuppCode, PH.DocStatus, PH.NetTotal,  PH.VatTotal, PH.AmountTotal, PH.Note, PH.CompanyID, PH.BranchCode" & _
                    ", PH.Approved, PH.Completed  " & _
                    "FROM POHeader PH  INNER JOIN Transac_Header TH ON PH.PONo = TH.RefNo WHERE TH.DocNo = " & CSQ(iPoNo)
            Else
                SQL = "SELECT TH.DocNo, TH.DocDate, TH.RefInvNo, TH.RefInvDate, PH.PONo, PH.PODate, CONVERT(VARCHAR(10), CAST(PH.PODate AS DATETIME), 103) As DocDateDisplay" & _
                    ", PH.POTime, PH.RefDocNo , PH.RefDocDate, PH.VanNo, PH.SuppCode, PH.DocStatus, PH.NetTotal,  PH.VatTotal, PH.AmountTotal, PH.Note, PH.CompanyID, PH.BranchCode" & _
                    ", PH.Approved, PH.Completed  " & _
                    "FROM POHeader PH  INNER JOIN Transac_Header TH ON PH.PONo = TH.RefNo WHERE TH.DocNo = " & CSQ(iPoNo)
            End If
            Fill_DataSet(ds, "POHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetPOHeaderByPoNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Function GetPODetailByDocNo(ByVal iPcNo As String) As DataSet
        Try
            ' The inner joins to Item and Unit drop any line whose ItemCode or UnitCode has no row
            ' in those tables, so a line can exist in PODetail yet be missing from this result.
            ' Rows come back in SeqNo order.
            SQL = "SELECT td.PONo, td.SeqNo, td.ItemCode, i.ItemDesc, td.IsFree, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName" & _
                ", td.Cost, td.Price, td.Amount, td.Discount, td.DiscountPer1, td.DiscountPer2, td.DiscountPer3, td.DiscountPerAmt" & _
                ", td.DiscountBaht, td.VatRate, td.ReceivedQty, " & _
                " td.NetAmount, td.VatAmount, td.AmtAfterDisc , td.AvgDiscPer,td.AvgDiscBaht" & _
                " FROM PODetail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.PONo = " & CSQ(iPcNo) & " ORDER BY td.SeqNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "PODetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, "GetPODetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Function GetReceivedQty(ByVal iPcNo As String, ByVal iItemCode As String, ByVal iUnitCode As String, ByVal xIsFree As Boolean) As Integer
        Dim r As Integer = 0
        Try
            SQL = " SELECT  ReceivedQty " & _
                " FROM PODetail " & _
                " WHERE PONo = " & CSQ(iPcNo) & " AND ItemCode = " & CSQ(iItemCode) & _
                " AND UnitCode = " & CSQ(iUnitCode)
            ' The Boolean parameter is turned into the literal IsFree value that the line must
            ' carry, so free and non-free lines of the same item and unit are read separately.
            If xIsFree Then
                SQL &= " AND IsFree = 1"
            Else
                SQL &= " AND IsFree = 0"
            End If
            r = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read Purchase data!" & vbCrLf & ex.Message, "GetReceivedQty", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' 0 is returned after an error. It is the same value as a line with nothing received,
            ' so a caller cannot tell the two apart.
            Return 0
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Uses the same filter as GetReceivedQty but reads Qty, so a caller can compare the two for
    ''' one item, unit and free flag. For example, a Qty of 10 and a ReceivedQty of 4 leave 6 still
    ''' to receive.
    ''' </summary>
    Function GetPOQty(ByVal iPcNo As String, ByVal iItemCode As String, ByVal iUnitCode As String, ByVal xIsFree As Boolean) As Integer
        Dim r As Integer = 0
        Try
            SQL = " SELECT  Qty " & _
                " FROM PODetail " & _
                " WHERE PONo = " & CSQ(iPcNo) & " AND ItemCode = " & CSQ(iItemCode) & _
                " AND UnitCode = " & CSQ(iUnitCode)
            If xIsFree Then
                SQL &= " AND IsFree = 1"
            Else
                SQL &= " AND IsFree = 0"
            End If
            r = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read Purchase data!" & vbCrLf & ex.Message, "GetPOQty", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Lists orders whose PODate lies between the two bounds, both ends included, and adds none of
    ''' the branch or sales filters that the Lookup methods apply. dsData is filled in place under
    ''' table name POHeader and is returned even after an error.
    ''' </summary>
    Friend Function GetPODocument(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        ' List All'

        Try
            If DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT DATE_FORMAT(CAST(PODate AS DATETIME), '%d/%m/%Y') As DateDisplay ,PoNo,SuppCode,VanNo,DocStatus ,Approved" & _
                    " FROM POHeader" & _
                    " WHERE PODate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " ORDER BY PODate,PoNo"
            Else
                SQL = " SELECT CONVERT(VARCHAR(10), CAST(PODate AS DATETIME), 103) As DateDisplay ,PoNo,SuppCode,VanNo,DocStatus ,Approved" & _
                    " FROM POHeader" & _
                    " WHERE PODate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " ORDER BY PODate,PoNo"
            End If

            Fill_DataSet(dsData, "POHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns the same columns as GetPODocument for every status. The SELECT is split so that the
    ''' date-format part can vary by driver while the rest of the statement stays shared.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' List All'
            If DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT DATE_FORMAT(CAST(PODate AS DATETIME), '%d/%m/%Y') As DateDisplay"
            Else
                SQL = " SELECT CONVERT(VARCHAR(10), CAST(PODate AS DATETIME), 103) As DateDisplay"
            End If
            SQL &= " ,PoNo,SuppCode,VanNo,DocStatus ,Approved" & _
                 " FROM POHeader" & _
                 " WHERE PODate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            ' The sales-rep filter is appended only when the branch filter returns True. Both
            ' append to SQL, so they must run before ORDER BY is added.
            If Filter_Security_Branch(SQL, False, "") = True Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL &= " ORDER BY PODate,PoNo"
            Fill_DataSet(dsData, "POHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Lookup_Document = dsData
    End Function


    ''' <summary>
    ''' Restricted to Approved and Pending, the two states Update_DocumentStatus accepts. This list
    ''' therefore shows the orders whose status can still be changed there.
    ''' </summary>
    Friend Function Lookup_DocApproved(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' List All'
            If DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT DATE_FORMAT(CAST(PODate AS DATETIME), '%d/%m/%Y') As DateDisplay"
            Else
                SQL = " SELECT CONVERT(VARCHAR(10), CAST(PODate AS DATETIME), 103) As DateDisplay"
            End If
            SQL &= " ,PoNo,SuppCode,VanNo,DocStatus ,Approved" & _
                " FROM POHeader" & _
                " WHERE PODate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " AND DocStatus IN ('Approved','Pending') "
            If Filter_Security_Branch(SQL, False, "") = True Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL &= " ORDER BY PODate,PoNo"
            Fill_DataSet(dsData, "POHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Lookup_DocApproved = dsData
    End Function

    ''' <summary>
    ''' Shows Pending, Canceled and Finish orders. Pending appears both here and in
    ''' Lookup_DocApproved, while Approved orders appear only there and Normal orders only in
    ''' Lookup_Document and GetPODocument.
    ''' </summary>
    Friend Function Lookup_ViewDocument(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' List All'
            If DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT DATE_FORMAT(CAST(PODate AS DATETIME), '%d/%m/%Y') As DateDisplay"
            Else
                SQL = " SELECT CONVERT(VARCHAR(10), CAST(PODate AS DATETIME), 103) As DateDisplay"
            End If
            SQL &= " ,PoNo,SuppCode,VanNo,DocStatus ,Approved" & _
                " FROM POHeader" & _
                " WHERE PODate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " AND DocStatus IN ('Pending','Canceled','Finish') "
            If Filter_Security_Branch(SQL, False, "") = True Then
                Filter_Security_Sales(SQL, False, "")
            End If
            SQL &= " ORDER BY PODate,PoNo"
            Fill_DataSet(dsData, "POHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_ViewDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function


    ''' <summary>
    ''' Counts headers with this PONo, so any count above 0 means the number is already used. False
    ''' means either no such order or a failed query, and the failed query also shows a message box.
    ''' </summary>
    Function Exist_Document(ByVal DocNo As String) As Boolean
        Try
            SQL = "SELECT Count(PoNo)As CountDoc FROM  POHeader " & _
                "WHERE PONo = " & CSQ(DocNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Exist_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rResult
    End Function

    ''' <summary>
    ''' Returns only lines where Qty and ReceivedQty differ. A line with Qty 10 and ReceivedQty 4 is
    ''' listed, while one with Qty 10 and ReceivedQty 10 is not, and a line received beyond its Qty
    ''' also differs and is still listed. Cost, AvgDiscPer and AvgDiscBaht are not selected, unlike
    ''' in GetPODetailByDocNo.
    ''' </summary>
    Function GetGoodsReceivedPODetailByDocNo(ByVal iPcNo As String) As DataSet
        Try
            SQL = "SELECT td.PONo, td.SeqNo, td.ItemCode, i.ItemDesc, td.IsFree, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName" & _
                ", td.Price, td.Amount, td.Discount, td.DiscountPer1, td.DiscountPer2, td.DiscountPer3, td.DiscountPerAmt" & _
                ", td.DiscountBaht, td.VatRate, td.ReceivedQty, " & _
                " td.NetAmount, td.VatAmount, td.AmtAfterDisc " & _
                " FROM PODetail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.PONo = " & CSQ(iPcNo) & " AND td.Qty <> td.ReceivedQty " & _
                " ORDER BY td.SeqNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "PODetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, "GetGoodsReceivedPODetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

End Class
