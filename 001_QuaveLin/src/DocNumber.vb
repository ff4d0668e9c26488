' Keeps per-branch document numbers in the RunningNumber table and builds the next number from a
' stored format pattern. GenDocNo reads a row's format and last number and returns a stepped value
' without saving it. UpdateDocNo then writes the chosen value back to that branch's row. Every
' method puts its statement into the shared SQL property before calling the base class's
' Fill_DataSet or Execute_ helpers, which take no command text. Generate_LANRERO_No works on
' Transac_Header instead and counts from the highest existing key for a branch.
Imports System.Data.SqlClient
Public Class DocNumber
   Inherits Database
    ''' <summary>
    ''' Wraps the base class's sSqlCmdText. The Fill_DataSet and Execute_ calls below are given no
    ''' statement, so it must be set before each of them.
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
    ''' Outcome field shared by UpdateDocNo and Exist_DocNumber_NotSet. Each method sets it on every
    ''' path before returning it, so a value from an earlier call does not carry over.
    ''' </summary>
    Private bResult As Boolean

   ''' <summary>
   ''' Selects which RunningNumber column pair a method works on. Some members share columns:
   ''' CreateFromOrderBooking and CreateInvoice both use the Invoice columns, and CreditNoteType and
   ''' CreateCN both update CnNo.
   ''' </summary>
   Public Enum TransactionType
      ToVanType = 1
      ReturnType = 2
      SalesType = 3
      CreditNoteType = 4
      AdjustStockType = 5
      TransferType = 7
      AdjustByTake = 8
      Received_Supplier = 11
      Return_Supplier = 21
      CreateFromOrderBooking = 32
      CreateCN = 33
      CreatePO = 34
      CreateInvoice = 35
      CreateIR = 39
      CreateTemporary = 37
      CreateCNTemporary = 38
      CreateTransport = 36
      CreatePayment = 390
      CreateTemporaryPayment = 391
      CreateReserve = 392
   End Enum

   ''' <summary>
   ''' Holds the message of the last exception caught in UpdateDocNo_Import. Nothing here clears it,
   ''' so it can still hold an earlier failure after a later call succeeds.
   ''' </summary>
   Private _ERR As String
   Friend ReadOnly Property ERR() As String
      Get
         Return _ERR
      End Get
   End Property
   ''' <summary>
   ''' Sets one counter column on the RunningNumber row whose TransacNo equals xBranchCode. It
   ''' returns True only if at least one row changed. A branch with no row returns False without a
   ''' message, while an exception shows a message box and also returns False.
   ''' </summary>
   Public Function UpdateDocNo(ByVal xBranchCode As String, ByVal iDocNo As String, ByVal DocType As TransactionType) As Boolean

      Try
         SQL = " UPDATE RunningNumber SET"
         ' Only the column named by DocType is assigned, so all other counters in the row keep
         ' their values.
         Select Case DocType
            Case TransactionType.CreateIR
               SQL &= " IRNo = " & CSQ(iDocNo)

            Case TransactionType.ToVanType
               SQL &= " ToVanNo = " & CSQ(iDocNo)

            Case TransactionType.ReturnType
               SQL &= " ReturnNo = " & CSQ(iDocNo)

            Case TransactionType.TransferType
               SQL &= " TrnNo = " & CSQ(iDocNo)

            Case TransactionType.CreditNoteType
               SQL &= " CnNo = " & CSQ(iDocNo)

            Case TransactionType.AdjustStockType
               SQL &= " AdjustNo = " & CSQ(iDocNo)

            Case TransactionType.AdjustByTake
               SQL &= " AdjTakeNo = " & CSQ(iDocNo)

            Case TransactionType.Received_Supplier
               SQL &= " ReceivedSuppNo = " & CSQ(iDocNo)

            Case TransactionType.Return_Supplier
               SQL &= " ReturnSuppNo = " & CSQ(iDocNo)

            Case TransactionType.CreateFromOrderBooking, TransactionType.CreateInvoice
               SQL &= " InvoiceNo = " & CSQ(iDocNo)

            Case TransactionType.CreateCN
               SQL &= " CnNo = " & CSQ(iDocNo)

            Case TransactionType.CreatePO
               SQL &= " PONo = " & CSQ(iDocNo)

            Case TransactionType.CreateTemporary
               SQL &= " TempInvNo = " & CSQ(iDocNo)

            Case TransactionType.CreateCNTemporary
               SQL &= " TempCNNo = " & CSQ(iDocNo)

            Case TransactionType.CreateTransport
               SQL &= " TransportNo = " & CSQ(iDocNo)

            Case TransactionType.CreatePayment
               SQL &= " PaymentNo = " & CSQ(iDocNo)

            Case TransactionType.CreateTemporaryPayment
               SQL &= " TempPaymentNo = " & CSQ(iDocNo)

            Case TransactionType.CreateReserve
               SQL &= " ReserveNo = " & CSQ(iDocNo)
         End Select
         ' RunningNumber rows are keyed by branch through TransacNo, the same filter GenDocNo
         ' reads with, so a number generated for one branch is stored back to that branch.
         SQL &= " WHERE TransacNo = " & CSQ(xBranchCode)
         recordAffect = Execute_NonQuery(False)
         If recordAffect > 0 Then
            ' Every branch, including Case Else, makes the same Save_Log call with the executed
            ' SQL. In effect any successful update is logged regardless of DocType.
            Select Case DocType
               Case TransactionType.ToVanType
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.ReturnType
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.TransferType
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.CreditNoteType
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.AdjustStockType
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.AdjustByTake
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.Received_Supplier
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.Return_Supplier
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.SalesType
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case TransactionType.CreateFromOrderBooking, TransactionType.CreateCN
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
               Case Else
                  Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End Select
            bResult = True
         Else
            bResult = False
         End If
      Catch ex As Exception
         MessageBox.Show("Could not edit record to RunningNumber!" & vbCrLf & ex.Message, "UpdateDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
         bResult = False
      End Try
      Return bResult
   End Function

   ''' <summary>
   ''' Sets a counter column with no WHERE clause, so every RunningNumber row receives iDocNo. It
   ''' returns the affected row count, and on an exception it returns 0 and leaves the message in
   ''' ERR rather than showing a dialog. Only the stock and supplier types have cases here.
   ''' </summary>
   Friend Function UpdateDocNo_Import(ByVal iDocNo As String, ByVal DocType As TransactionType) As Short

      Try
         SQL = " UPDATE RunningNumber SET"
         Select Case DocType
            Case TransactionType.ToVanType
               SQL &= " ToVanNo = " & CSQ(iDocNo)

            Case TransactionType.ReturnType
               SQL &= " ReturnNo = " & CSQ(iDocNo)

            Case TransactionType.TransferType
               SQL &= " TrnNo = " & CSQ(iDocNo)

            Case TransactionType.CreditNoteType
               SQL &= " CnNo = " & CSQ(iDocNo)

            Case TransactionType.AdjustStockType
               SQL &= " AdjustNo = " & CSQ(iDocNo)

            Case TransactionType.AdjustByTake
               SQL &= " AdjTakeNo = " & CSQ(iDocNo)

            Case TransactionType.Received_Supplier
               SQL &= " ReceivedSuppNo = " & CSQ(iDocNo)

            Case TransactionType.Return_Supplier
               SQL &= " ReturnSuppNo = " & CSQ(iDocNo)

            Case TransactionType.SalesType


         End Select
         recordAffect = Execute_NonQuery(False)

      Catch ex As Exception
         _ERR = ex.Message
         recordAffect = 0
      End Try
      Return CShort(recordAffect)
   End Function

   ''' <summary>
   ''' Builds a document number from a branch's stored format and last number without writing
   ''' anything. The first "0" in the format marks where the running digits begin. Characters before
   ''' that position in the stored number are kept as the prefix, so the stored number must line up
   ''' with the format. Example: format "INV00000", stored "INV00041" and number 1 give inum 4,
   ''' prefix "INV" and running part "00041". Increase gives "INV00042" and decrease gives
   ''' "INV00040". A missing branch row returns "".
   ''' </summary>
   Public Function GenDocNo(ByVal xBranchCode As String, ByVal DocType As TransactionType, ByVal Increase As Boolean, ByVal number As Short) As String
      Dim dsTemp As New DataSet
      Dim drTemp As DataRow
      Dim DocFormat, DocPrefix, DocNo As String
      Dim DocRunning As String
      GenDocNo = ""
      Dim inum As Integer = 0
      SQL = "SELECT * FROM RunningNumber" & _
            " WHERE TransacNo = " & CSQ(xBranchCode)
      Try
         Fill_DataSet(dsTemp, "DocNumber")
         If dsTemp.Tables(0).Rows.Count > 0 Then
            drTemp = dsTemp.Tables(0).Rows(0)
            Select Case DocType
               Case TransactionType.CreateIR
                  DocFormat = CType(drTemp.Item("IRFormat"), String)
                  ' InStr is 1-based and uses binary compare here, because the third argument is
                  ' 0. A format with no "0" gives 0, and Left(DocNo, -1) then raises an error that
                  ' the catch below turns into a message box with an empty result.
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("IRNo"), String)

               Case TransactionType.ToVanType
                  DocFormat = CType(drTemp.Item("ToVanFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("ToVanNo"), String)

               Case TransactionType.ReturnType
                  DocFormat = CType(drTemp.Item("ReturnFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("ReturnNo"), String)

               Case TransactionType.TransferType
                  DocFormat = CType(drTemp.Item("TrnFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("TrnNo"), String)

               Case TransactionType.CreditNoteType
                  DocFormat = CType(drTemp.Item("CNFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("CNNo"), String)

               Case TransactionType.AdjustStockType
                  DocFormat = CType(drTemp.Item("AdjustFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("AdjustNo"), String)

               Case TransactionType.AdjustByTake
                  DocFormat = CType(drTemp.Item("AdjTakeFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("AdjTakeNo"), String)

               Case TransactionType.Received_Supplier
                  DocFormat = CType(drTemp.Item("ReceivedSuppFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("ReceivedSuppNo"), String)

               Case TransactionType.Return_Supplier
                  DocFormat = CType(drTemp.Item("ReturnSuppFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("ReturnSuppNo"), String)

               Case TransactionType.CreateFromOrderBooking, TransactionType.CreateInvoice
                  DocFormat = CType(drTemp.Item("InvoiceFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("InvoiceNo"), String)

               Case TransactionType.CreateCN
                  DocFormat = CType(drTemp.Item("CnFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("CnNo"), String)

               Case TransactionType.CreatePO
                  DocFormat = CType(drTemp.Item("POFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("PONo"), String)

               Case TransactionType.CreateTemporary
                  DocFormat = CType(drTemp.Item("TempInvFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("TempInvNo"), String)

               Case TransactionType.CreateCNTemporary
                  DocFormat = CType(drTemp.Item("TempCNFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("TempCNNo"), String)

               Case TransactionType.CreateTransport
                  DocFormat = CType(drTemp.Item("TransportFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("TransportNo"), String)

               Case TransactionType.CreatePayment
                  DocFormat = CType(drTemp.Item("PaymentFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("PaymentNo"), String)

               Case TransactionType.CreateTemporaryPayment
                  DocFormat = CType(drTemp.Item("TempPaymentFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("TempPaymentNo"), String)

               Case TransactionType.CreateReserve
                  DocFormat = CType(drTemp.Item("ReserveFormat"), String)
                  inum = InStr(DocFormat, "0", 0)
                  DocNo = CType(drTemp.Item("ReserveNo"), String)
            End Select
            ' A DocType with no case above, such as SalesType, leaves DocFormat and DocNo unset
            ' and also ends in the catch with "".
            DocPrefix = Left(DocNo, inum - 1)
            DocRunning = Mid(DocNo, inum)
            If DocRunning.Length > 0 Then
               If Increase = True Then
                  ' CDbl raises an error if the running part is not numeric. The pad width is the
                  ' format length minus the prefix length, so a result that needs more digits than
                  ' the width comes out longer than the format, for example 99999 + 1 giving
                  ' "INV100000".
                  GenDocNo = DocPrefix & _
                             Format(CDbl(DocRunning) + number, StrDup(DocFormat.Length - (inum - 1), "0"))
               Else
                  GenDocNo = DocPrefix & _
                             Format(CDbl(DocRunning) - number, StrDup(DocFormat.Length - (inum - 1), "0"))
               End If
            Else
               ' No stored counter yet, so the prefix comes from the format and the step itself is the
               ' first value. Padding is width -
               ' 1 zeros: "INV00000" with number 1 gives "INV" & "0000" & "1" = "INV00001". A step
               ' of two or more digits makes the result longer than the format.
               GenDocNo = Left(DocFormat, inum - 1) & StrDup(DocFormat.Length - inum, "0") & CType(number, String)
            End If


         End If
      Catch ex As Exception
         ' Errors only show a dialog. The function's value stays "" or whatever was assigned
         ' before the failure, so callers should treat "" as no number.
         MessageBox.Show(ex.Message, "GenDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Function

   ''' <summary>
   ''' Returns the stored last number for the stock types only, and any other DocType returns "".
   ''' The query has no branch filter, so the value comes from whichever RunningNumber row the
   ''' dataset lists first.
   ''' </summary>
   Public Function GetLastDocNo(ByVal DocType As TransactionType) As String
      Dim dsTemp As New DataSet
      Dim drTemp As DataRow
      GetLastDocNo = ""
      SQL = "SELECT * FROM RunningNumber"
      Try
         Fill_DataSet(dsTemp, "DocNumber")
         If dsTemp.Tables(0).Rows.Count > 0 Then
            drTemp = dsTemp.Tables(0).Rows(0)
            Select Case DocType
               Case TransactionType.ToVanType
                  GetLastDocNo = CType(drTemp.Item("ToVanNo"), String)
                  Exit Function
               Case TransactionType.ReturnType
                  GetLastDocNo = CType(drTemp.Item("ReturnNo"), String)
                  Exit Function
               Case TransactionType.TransferType
                  GetLastDocNo = CType(drTemp.Item("TrnNo"), String)
                  Exit Function
               Case TransactionType.CreditNoteType
                  GetLastDocNo = CType(drTemp.Item("CNNo"), String)
                  Exit Function
               Case TransactionType.AdjustStockType
                  GetLastDocNo = CType(drTemp.Item("AdjustNo"), String)
                  Exit Function
               Case TransactionType.AdjustByTake
                  GetLastDocNo = CType(drTemp.Item("AdjTakeNo"), String)
                  Exit Function
            End Select
         End If
      Catch ex As Exception
         ' On failure the dialog is shown and "" is returned, the same as for an unsupported type.
         MessageBox.Show(ex.Message, "GetLastDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Function

   ''' <summary>
   ''' Reports True when any RunningNumber row has an empty string in one of the seven stock or
   ''' supplier counter columns. A NULL column does not match = '' in SQL, so it does not count as
   ''' unset. A query error also returns False, the same answer as when everything is set.
   ''' </summary>
   Friend Function Exist_DocNumber_NotSet() As Boolean
      Try
         SQL = " SELECT COUNT(*) FROM RunningNumber " & _
               " WHERE ToVanNo = '' OR ReturnNo = '' OR AdjustNo = '' OR TrnNo = '' OR AdjTakeNo = '' OR ReceivedSuppNo = '' OR ReturnSuppNo = ''"
         recordAffect = Execute_Scalar_Integer(False)
         If recordAffect = 0 Then
            bResult = False
         Else
            bResult = True
         End If
      Catch ex As Exception
         bResult = False
      End Try
      Return bResult
   End Function

   ''' <summary>
   ''' Produces the next Transac_Header key for a branch as the branch code, a dash and seven
   ''' zero-padded digits. Example: highest key "B01-0000123" strips to "0000123", parses to 123 and
   ''' yields "B01-0000124". MAX compares strings, which matches numeric order only while every key
   ''' uses the same seven-digit padding.
   ''' </summary>
   Friend Function Generate_LANRERO_No(ByVal xBranchCode As String) As String
      Dim xCnt As Integer = 0
      Generate_LANRERO_No = Nothing
      bResult = False
      SQL = " SELECT MAX(TransacNo) FROM Transac_Header" &
            " WHERE TransacNo LIKE " & CSQ(xBranchCode & "-%")
      Try
         ' Replace removes every occurrence of the branch-and-dash text, not just the leading one.
         ' Any leftover text that is not an integer resets the count to 0.
         If Not Integer.TryParse(Execute_Scalar_String().Replace(xBranchCode & "-", ""), xCnt) Then xCnt = 0
      Catch ex As Exception
         xCnt = 0
      Finally
         ' Running in Finally means a result is always returned. If the lookup fails or finds no
         ' key, the count starts again at "-0000001". Two callers running this at the same moment
         ' can receive the same number, because nothing is reserved.
         Generate_LANRERO_No = xBranchCode & "-" & Format(xCnt + 1, "0000000")
      End Try
   End Function

End Class
