Imports System.Data.SqlClient

Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Builds one UPDATE for the AR header by string concatenation. Text fields pass through CSQ,
    ''' while the totals are appended as VB's string form of each number. The row is found by DocNo
    ''' plus TransacType. The result is the count from Execute_NonQuery, or 0 after an error, which
    ''' is also shown in a message box.
    ''' </summary>
    Public Function EditARHeader(ByVal record As TransacHeaderType) As Short
        Try
            cmdText = "UPDATE ARHeader SET " _
             & " DocDate = " & CSQ(record.DocDate) _
             & ", DocTime = " & CSQ(record.DocTime) _
             & ", ShipDate = " & CSQ(record.ShipDate) _
             & ", SalesNo = " & CSQ(record.SalesNo) _
             & ", CustNo = " & CSQ(record.CustNo) _
             & ", RefNo = " & CSQ(record.RefNo) _
             & ", RefDate = " & CSQ(record.RefDate) _
             & ", VatType = " & CSQ(record.VatType) _
             & ", TotalBeforeDisc = " & record.TotalBeforeDisc _
             & ", CustDisc = " & record.CustDisc _
             & ", ShopTypeDisc = " & record.ShopTypeDisc _
             & ", TotalAfterDisc = " & record.TotalAfterDisc _
             & ", VatTotal = " & record.VatTotal _
             & ", NetTotal = " & record.NetTotal _
             & ", DocStatus = " & CSQ(record.DocStatus) _
             & ", OrderType = " & CSQ(record.OrderType) _
             & " WHERE DocNo = " & CSQ(record.DocNo) _
             & " AND TransacType = " & CSQ(record.TransacType)

            ' Execute_NonQuery takes no argument and runs whatever is in the shared cmdText field,
            ' so cmdText must be fully built before this call.
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            ' recordAffect is a class field and not a local. Resetting it here keeps a count left
            ' over from an earlier statement from being returned after a failure.
            recordAffect = 0
            MessageBox.Show("Could not edit record to Transac_Header!" & ControlChars.CrLf & ex.Message, "EditARHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Issues the same statement as EditARHeader but reports through a Boolean. On an error it
    ''' stores the message in _ERR for the caller to read and shows no dialog.
    ''' </summary>
    Public Function EditARHeader_Import(ByVal record As TransacHeaderType) As Boolean
        Try
            cmdText = "UPDATE ARHeader SET " _
             & " DocDate = " & CSQ(record.DocDate) _
             & ", DocTime = " & CSQ(record.DocTime) _
             & ", ShipDate = " & CSQ(record.ShipDate) _
             & ", SalesNo = " & CSQ(record.SalesNo) _
             & ", CustNo = " & CSQ(record.CustNo) _
             & ", RefNo = " & CSQ(record.RefNo) _
             & ", RefDate = " & CSQ(record.RefDate) _
             & ", VatType = " & CSQ(record.VatType) _
             & ", TotalBeforeDisc = " & record.TotalBeforeDisc _
             & ", CustDisc = " & record.CustDisc _
             & ", ShopTypeDisc = " & record.ShopTypeDisc _
             & ", TotalAfterDisc = " & record.TotalAfterDisc _
             & ", VatTotal = " & record.VatTotal _
             & ", NetTotal = " & record.NetTotal _
             & ", DocStatus = " & CSQ(record.DocStatus) _
             & ", OrderType = " & CSQ(record.OrderType) _
             & " WHERE DocNo = " & CSQ(record.DocNo) _
             & " AND TransacType = " & CSQ(record.TransacType)

            recordAffect = Execute_NonQuery()
            ' A header with no match on DocNo and TransacType affects zero rows and returns False
            ' just as an error does, but leaves _ERR untouched. For example, after an earlier
            ' failure _ERR still holds that older message.
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one AR detail line. The column list and the VALUES list each have 17 entries and are
    ''' matched by position, so a new column needs an entry at the same place in both. DocNo,
    ''' TransacType, ItemCode and UnitCode go through CSQ, and the other values are appended as
    ''' numbers.
    ''' </summary>
    Public Function AddARDetail(ByVal record As TransacDetailType) As Short
        Try
            cmdText = "INSERT INTO ARDetail(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, UnitCode, UnitFactor, Price, Amount, ItemDisc, AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc, NetAmount, VatAmount )" _
              & " VALUES(" & CSQ(record.DocNo) _
              & ", " & CSQ(record.TransacType) _
              & ", " & record.Seq _
              & ", " & CSQ(record.ItemCode) _
              & ", " & record.IsFree _
              & ", " & record.PackSize _
              & ", " & record.Qty _
              & ", " & CSQ(record.UnitCode) _
              & ", " & record.UnitFactor _
              & ", " & record.Price _
              & ", " & record.Amount _
              & ", " & record.ItemDisc _
              & ", " & record.AvgGroupDisc _
              & ", " & record.AvgCustDisc _
              & ", " & record.AvgShopTypeDisc _
              & ", " & record.NetAmount _
              & ", " & record.VatAmount _
              & ")"

            ' The count comes back in the shared recordAffect field, so it reflects this insert
            ' only if no other method of the same instance runs in between.
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to Transac_Detail!" & ControlChars.CrLf & ex.Message, "AddARDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Same insert as AddARDetail, but with Boolean reporting: False on zero rows or an error, and
    ''' on an error the message is kept in _ERR instead of being shown.
    ''' </summary>
    Public Function AddARDetail_Import(ByVal record As TransacDetailType) As Boolean
        Try
            cmdText = "INSERT INTO ARDetail(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, UnitCode, UnitFactor, Price, Amount, ItemDisc, AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc, NetAmount, VatAmount )" _
                & " VALUES(" & CSQ(record.DocNo) _
                & ", " & CSQ(record.TransacType) _
                & ", " & record.Seq _
                & ", " & CSQ(record.ItemCode) _
                & ", " & record.IsFree _
                & ", " & record.PackSize _
                & ", " & record.Qty _
                & ", " & CSQ(record.UnitCode) _
                & ", " & record.UnitFactor _
                & ", " & record.Price _
                & ", " & record.Amount _
                & ", " & record.ItemDisc _
                & ", " & record.AvgGroupDisc _
                & ", " & record.AvgCustDisc _
                & ", " & record.AvgShopTypeDisc _
                & ", " & record.NetAmount _
                & ", " & record.VatAmount _
                & ")"

            recordAffect = Execute_NonQuery()
            ' Only a positive count means the line was written. An insert that affects no rows
            ' without throwing still gives False.
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Changes only pack size, quantity, price and the amount and discount figures of a detail
    ''' line. Unit code and unit factor are left as stored. The line is found by five fields: DocNo,
    ''' TransacType, Seq, ItemCode and IsFree. Any row matching all five is updated, and the
    ''' returned count says how many.
    ''' </summary>
    Public Function EditARDetail(ByVal record As TransacDetailType) As Short
        Try
            cmdText = "UPDATE ARDetail SET" _
             & " PackSize = " & record.PackSize _
             & ", Qty = " & record.Qty _
             & ", Price = " & record.Price _
             & ", Amount = " & record.Amount _
             & ", ItemDisc = " & record.ItemDisc _
             & ", AvgGroupDisc = " & record.AvgGroupDisc _
             & ", AvgCustDisc = " & record.AvgCustDisc _
             & ", AvgShopTypeDisc = " & record.AvgShopTypeDisc _
             & ", NetAmount = " & record.NetAmount _
             & ", VatAmount = " & record.VatAmount _
             & " WHERE DocNo = " & CSQ(record.DocNo) _
             & " AND TransacType = " & CSQ(record.TransacType) _
             & " AND Seq = " & record.Seq _
             & " AND ItemCode = " & CSQ(record.ItemCode) _
             & " AND IsFree = " & record.IsFree

            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to Transac_Detail!" & ControlChars.CrLf & ex.Message, "EditARDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Same update as EditARDetail, returning True only when at least one row changed and putting
    ''' any error text in _ERR.
    ''' </summary>
    Public Function EditARDetail_Import(ByVal record As TransacDetailType) As Boolean
        Try
            cmdText = "UPDATE ARDetail SET" _
             & " PackSize = " & record.PackSize _
             & ", Qty = " & record.Qty _
             & ", Price = " & record.Price _
             & ", Amount = " & record.Amount _
             & ", ItemDisc = " & record.ItemDisc _
             & ", AvgGroupDisc = " & record.AvgGroupDisc _
             & ", AvgCustDisc = " & record.AvgCustDisc _
             & ", AvgShopTypeDisc = " & record.AvgShopTypeDisc _
             & ", NetAmount = " & record.NetAmount _
             & ", VatAmount = " & record.VatAmount _
             & " WHERE DocNo = " & CSQ(record.DocNo) _
             & " AND TransacType = " & CSQ(record.TransacType) _
             & " AND Seq = " & record.Seq _
             & " AND ItemCode = " & CSQ(record.ItemCode) _
             & " AND IsFree = " & record.IsFree

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function


#Region "For Update Stock System"

    ''' <summary>
    ''' Marks a Transac_Header document as posted to stock. The database server's clock sets both
    ''' dates through GETDATE.
    ''' </summary>
    Friend Function UpdateStock_Document(ByVal iDocno As String, ByVal iTransacType As String) As Boolean
        Try
            ' The clause on UpdateStk 0 or NULL makes the flag a one-way switch. A first call on a
            ' NULL document sets it to 1 and affects one row; a repeat call then affects zero rows
            ' and returns False.
            cmdText = "UPDATE Transac_Header SET UpdateStk = 1 ,UpdateStkDate = GETDATE() ,Document_Modified = GETDATE() WHERE DocNo = " & CSQ(iDocno) _
            & " AND TransacType = " & CSQ(iTransacType) _
            & " AND (UpdateStk = 0 OR UpdateStk IS NULL)"

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                UpdateStock_Document = True
                ' The log gets the exact UPDATE text from cmdText and is written only when a row
                ' actually changed, so a repeat call leaves no entry.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                UpdateStock_Document = False
            End If
        Catch ex As Exception
            ' The function result is set by assigning to the function name. Every path sets it, so
            ' an error returns False after the message box.
            UpdateStock_Document = False
            MessageBox.Show(ex.Message, "UpdateStock_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Cancels a document only while its status is 'N'. A document already at 'C' or any other
    ''' status matches no row, returns False and writes no log.
    ''' </summary>
    Friend Function Cancel_Document(ByVal iDocno As String, ByVal iTransacType As String) As Boolean
        Try
            cmdText = "UPDATE Transac_Header SET DocStatus = 'C' ,CanceledDate = GETDATE() ,Document_Modified = GETDATE() WHERE DocNo = " & CSQ(iDocno) _
            & " AND TransacType = " & CSQ(iTransacType) _
            & " AND DocStatus = 'N'"

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Cancel_Document = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Cancel_Document = False
            End If
        Catch ex As Exception
            Cancel_Document = False
            MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Works like the two-argument form, but the caller supplies the status the document must have
    ''' now, passed through CSQ, in place of the fixed 'N'.
    ''' </summary>
    Friend Function Cancel_Document(ByVal iDocno As String, ByVal iTransacType As String, ByVal xCurrentStatus As String) As Boolean
        Try
            cmdText = "UPDATE Transac_Header SET DocStatus = 'C' ,CanceledDate = GETDATE() ,Document_Modified = GETDATE() WHERE DocNo = " & CSQ(iDocno) _
            & " AND TransacType = " & CSQ(iTransacType) _
            & " AND DocStatus = " & CSQ(xCurrentStatus)

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Cancel_Document = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Cancel_Document = False
            End If
        Catch ex As Exception
            Cancel_Document = False
            MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "For Change Customer No"

    ''' <summary>
    ''' Moves a document of TransacType '3' to another customer by changing only the header's
    ''' CustNo. Unlike the stock and cancel updates it writes no log entry, and it returns the
    ''' affected row count or 0 after an error.
    ''' </summary>
    Public Function EditCustNoOfOrder(ByVal iInvNo As String, _
            ByVal iNewCustNo As String) As Short
        Try
            cmdText = "UPDATE Transac_Header SET "
            cmdText = cmdText & " CustNo = " & CSQ(iNewCustNo)
            cmdText = cmdText & " WHERE DocNo = " & CSQ(iInvNo)
            cmdText = cmdText & " AND TransacType = '3'"
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to Transac_Header!" & ControlChars.CrLf & ex.Message, "EditCustNoOfOrder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Reads the customer currently stored on a TransacType '3' header. After EditCustNoOfOrder has
    ''' run for the same document this returns the new number, so the earlier value is only
    ''' available before that update.
    ''' </summary>
    Public Function GetOldCustNoOfOrder(ByVal iInvNo As String) As String
        Dim result As String = ""
        Try
            cmdText = "SELECT CustNo"
            cmdText = cmdText & " FROM Transac_Header th"
            cmdText = cmdText & " WHERE DocNo = " & CSQ(iInvNo)
            cmdText = cmdText & " AND th.TransacType = '3'"
            result = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & ControlChars.CrLf & ex.Message, "GetOldCustNoOfOrder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' result starts empty and is only replaced by the scalar query, so an exception leaves ""
        ' as the return value.
        Return result
    End Function

#End Region

    ''' <summary>
    ''' Inserts one Transac_Detail line. There are 44 columns and 44 values matched by position, so
    ''' any added or removed field must change both lists at the same place. Text fields, including
    ''' CurrentStock, pass through CSQ, and the rest are appended as numbers.
    ''' </summary>
    Public Function AddTransacDetail(ByVal record As TransacDetailType) As Short
        Try
            cmdText = "INSERT INTO Transac_Detail(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, UnitCode, UnitFactor, RefQty, RefUnitCode, RefUnitFactor, Cost, Price, Amount, ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, ItemDiscPerAmt, ItemDiscBaht, AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, NetAmount, VatAmount, FreeBy, RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode, KeyInQty, SuggestQty, RequisVolume, CurrentStock, CurrentStockVolume, TotalVolume , RequisWeight, CurrentStockWeight, TotalWeight )" _
        & " VALUES(" & CSQ(record.DocNo) _
        & ", " & CSQ(record.TransacType) _
        & ", " & record.Seq _
        & ", " & CSQ(record.ItemCode) _
        & ", " & record.IsFree _
        & ", " & record.PackSize _
        & ", " & record.Qty _
        & ", " & CSQ(record.UnitCode) _
        & ", " & record.UnitFactor _
        & ", " & record.RefQty _
        & ", " & CSQ(record.RefUnitCode) _
        & ", " & record.RefUnitFactor _
        & ", " & record.Cost _
        & ", " & record.Price _
        & ", " & record.Amount _
        & ", " & record.ItemDisc _
        & ", " & record.DiscLevel1 _
        & ", " & record.DiscLevel2 _
        & ", " & record.DiscLevel3 _
        & ", " & record.ItemDiscPerAmt _
        & ", " & record.ItemDiscBaht _
        & ", " & record.AvgGroupDisc _
        & ", " & record.AvgCustDisc _
        & ", " & record.AvgShopTypeDisc _
        & ", " & record.AvgDiscPer _
        & ", " & record.AvgDiscBaht _
        & ", " & record.NetAmount _
        & ", " & record.VatAmount _
        & ", " & CSQ(record.FreeBy) _
        & ", " & CSQ(record.RTypeCode) _
        & ", " & CSQ(record.InvNumber) _
        & ", " & CSQ(record.InvDate) _
        & ", " & record.Selected _
        & ", " & CSQ(record.TranNote) _
        & ", " & CSQ(record.WhsCode) _
        & ", " & record.KeyInQty _
        & ", " & record.SuggestQty _
        & ", " & record.RequisVolume _
        & ", " & CSQ(record.CurrentStock) _
        & ", " & record.CurrentStockVolume _
        & ", " & record.TotalVolume _
        & ", " & record.RequisWeight _
        & ", " & record.CurrentStockWeight _
        & ", " & record.TotalWeight _
        & ")"

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' The log entry with the insert text is written only when a row was added. This
                ' call passes its 1 in a different argument position from the stock and cancel
                ' updates.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' Resetting the shared recordAffect keeps the caller from seeing the count of an
            ' earlier statement after this insert fails.
            recordAffect = 0
            MessageBox.Show("Could not add new record to Transac_Detail!" & ControlChars.CrLf & ex.Message, "AddTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
End Class
