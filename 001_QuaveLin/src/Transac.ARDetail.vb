' Inserts and updates line rows in the ARDetail and Transac_Detail tables, sets status flags on
' Transac_Header rows, and reads and replaces the customer number of a type '3' document. Every
' method builds its statement into the shared sqlText field and then calls Execute_NonQuery or
' Execute_Scalar_String with no statement argument, so sqlText must be fully assigned first. The
' row count lands in the shared recordAffect field. Interactive methods show a message box on
' failure and return a count or flag, while the _Import variants store the message in _ERR and
' show nothing. Successful header updates and AddTransacDetail inserts pass the exact sqlText to
' LANRERO.Save_Log.
Option Strict Off
Option Explicit On

Partial Public Class Transac
	Inherits Database
	
	''' <summary>
	''' Returns the number of rows inserted, normally 1, or 0 after an error has been shown to the
	''' user in a dialog.
	''' </summary>
	Public Function AddARDetail(ByVal record As TransacDetailType) As Short
		Try
			
			' String fields go through mFunction.CSQ, while numeric fields are turned into text
			' with CStr and placed in the VALUES list without further wrapping. The column list
			' and the value list must stay in the same order, 17 entries each.
			sqlText = "INSERT INTO ARDetail(" & "DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, " & "UnitCode, UnitFactor, Price, Amount, ItemDisc, AvgGroupDisc, " & "AvgCustDisc, AvgShopTypeDisc, NetAmount, VatAmount" & " ) " & "VALUES(" & mFunction.CSQ(record.DocNo) & ", " & mFunction.CSQ(record.TransacType) & ", " & CStr(record.Seq) & ", " & mFunction.CSQ(record.ItemCode) & ", " & CStr(record.IsFree) & ", " & CStr(record.PackSize) & ", " & CStr(record.Qty) & ", " & mFunction.CSQ(record.UnitCode) & ", " & CStr(record.UnitFactor) & ", " & CStr(record.Price) & ", " & CStr(record.Amount) & ", " & CStr(record.ItemDisc) & ", " & CStr(record.AvgGroupDisc) & ", " & CStr(record.AvgCustDisc) & ", " & CStr(record.AvgShopTypeDisc) & ", " & CStr(record.NetAmount) & ", " & CStr(record.VatAmount) & ")"
			
			recordAffect = Execute_NonQuery(False)
		Catch e As Exception 
			' Resetting the shared count matters because recordAffect may still hold the result of
			' an earlier statement when the exception is raised.
			recordAffect = 0
			MessageBox.Show("Could not add new record to Transac_Detail!" & vbNewLine & e.Message, "AddARDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		Return recordAffect
		
	End Function
	
	''' <summary>
	''' Builds the same statement as AddARDetail but reports failure through _ERR instead of a
	''' dialog, so a batch caller can keep going and read the message afterwards.
	''' </summary>
	Public Function AddARDetail_Import(ByVal record As TransacDetailType) As Boolean
		Try
			
			sqlText = "INSERT INTO ARDetail(" & "DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, " & "UnitCode, UnitFactor, Price, Amount, ItemDisc, AvgGroupDisc, " & "AvgCustDisc, AvgShopTypeDisc, NetAmount, VatAmount" & " ) " & "VALUES(" & mFunction.CSQ(record.DocNo) & ", " & mFunction.CSQ(record.TransacType) & ", " & CStr(record.Seq) & ", " & mFunction.CSQ(record.ItemCode) & ", " & CStr(record.IsFree) & ", " & CStr(record.PackSize) & ", " & CStr(record.Qty) & ", " & mFunction.CSQ(record.UnitCode) & ", " & CStr(record.UnitFactor) & ", " & CStr(record.Price) & ", " & CStr(record.Amount) & ", " & CStr(record.ItemDisc) & ", " & CStr(record.AvgGroupDisc) & ", " & CStr(record.AvgCustDisc) & ", " & CStr(record.AvgShopTypeDisc) & ", " & CStr(record.NetAmount) & ", " & CStr(record.VatAmount) & ")"
			
			recordAffect = Execute_NonQuery(False)
			' A statement that runs but inserts nothing also returns False, with _ERR left as it
			' was, so False alone does not mean _ERR describes this call.
			If recordAffect > 0 Then
				AddARDetail_Import = True
			Else
				AddARDetail_Import = False
			End If
		Catch e As Exception 
			_ERR = e.Message
			AddARDetail_Import = False
		End Try
	End Function
	
	''' <summary>
	''' The WHERE clause matches on DocNo, TransacType, Seq, ItemCode and IsFree together. A paid
	''' line and a free line of the same item on the same Seq are therefore updated separately.
	''' UnitCode and UnitFactor are not in the SET list, so they cannot be changed here.
	''' </summary>
	Public Function EditARDetail(ByVal record As TransacDetailType) As Short
		Try
			
			' If no row matches the five keys, nothing is updated and the result is 0 without any
			' error, so callers must check the count to tell this case from success.
			sqlText = "UPDATE ARDetail SET " & "PackSize = " & CStr(record.PackSize) & ", " & "Qty = " & CStr(record.Qty) & ", " & "Price = " & CStr(record.Price) & ", " & "Amount = " & CStr(record.Amount) & ", " & "ItemDisc = " & CStr(record.ItemDisc) & ", " & "AvgGroupDisc = " & CStr(record.AvgGroupDisc) & ", " & "AvgCustDisc = " & CStr(record.AvgCustDisc) & ", " & "AvgShopTypeDisc = " & CStr(record.AvgShopTypeDisc) & ", " & "NetAmount = " & CStr(record.NetAmount) & ", " & "VatAmount = " & CStr(record.VatAmount) & " WHERE DocNo = " & mFunction.CSQ(record.DocNo) & " AND TransacType = " & mFunction.CSQ(record.TransacType) & " AND Seq = " & CStr(record.Seq) & " AND ItemCode = " & mFunction.CSQ(record.ItemCode) & " AND IsFree = " & CStr(record.IsFree)
			
			recordAffect = Execute_NonQuery(False)
		Catch e As Exception 
			recordAffect = 0
			MessageBox.Show("Could not edit record to Transac_Detail!" & vbNewLine & e.Message, "EditARDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		Return recordAffect
		
	End Function
	
	''' <summary>
	''' Dialog-free twin of EditARDetail. It returns True only when at least one row changed, and a
	''' key that matches nothing gives False with _ERR untouched.
	''' </summary>
	Public Function EditARDetail_Import(ByVal record As TransacDetailType) As Boolean
		Try
			
			sqlText = "UPDATE ARDetail SET " & "PackSize = " & CStr(record.PackSize) & ", " & "Qty = " & CStr(record.Qty) & ", " & "Price = " & CStr(record.Price) & ", " & "Amount = " & CStr(record.Amount) & ", " & "ItemDisc = " & CStr(record.ItemDisc) & ", " & "AvgGroupDisc = " & CStr(record.AvgGroupDisc) & ", " & "AvgCustDisc = " & CStr(record.AvgCustDisc) & ", " & "AvgShopTypeDisc = " & CStr(record.AvgShopTypeDisc) & ", " & "NetAmount = " & CStr(record.NetAmount) & ", " & "VatAmount = " & CStr(record.VatAmount) & " WHERE DocNo = " & mFunction.CSQ(record.DocNo) & " AND TransacType = " & mFunction.CSQ(record.TransacType) & " AND Seq = " & CStr(record.Seq) & " AND ItemCode = " & mFunction.CSQ(record.ItemCode) & " AND IsFree = " & CStr(record.IsFree)
			
			recordAffect = Execute_NonQuery(False)
			If recordAffect > 0 Then
				EditARDetail_Import = True
			Else
				EditARDetail_Import = False
			End If
		Catch e As Exception 
			' Only the message is kept, so a batch caller sees the text of the last failure, not
			' which record caused it.
			_ERR = e.Message
			EditARDetail_Import = False
		End Try
	End Function
	
	''' <summary>
	''' The guard on UpdateStk makes this a one-time switch: the first call on a document sets the
	''' flag and returns True, and any later call finds no row with UpdateStk 0 or NULL and returns
	''' False. GETDATE() takes both timestamps from the database server clock.
	''' </summary>
	Friend Function UpdateStock_Document(ByVal iDocno As String, ByVal iTransacType As String) As Boolean
		Try
			
			sqlText = "UPDATE Transac_Header " & "SET UpdateStk = 1 " & ",UpdateStkDate = GETDATE() " & ",Document_Modified = GETDATE() " & "WHERE DocNo = " & mFunction.CSQ(iDocno) & " AND TransacType = " & mFunction.CSQ(iTransacType) & " AND (UpdateStk = 0 OR UpdateStk IS NULL)"
			
			recordAffect = Execute_NonQuery(False)
			If recordAffect > 0 Then
				UpdateStock_Document = True
				' Logged only after a row has changed, and before sqlText is reused, so the log holds
				' the exact statement that ran.
				LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
			Else
				' False covers both an unknown DocNo/TransacType and a document already marked,
				' with no dialog in either case.
				UpdateStock_Document = False
			End If
		Catch ex As Exception 
			' An exception also returns False, but unlike the no-row case it shows the message to
			' the user.
			UpdateStock_Document = False
			MessageBox.Show(ex.Message, "UpdateStock_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Cancels only a document whose DocStatus is 'N'. A second call on the same document matches
	''' no row, because the status is now 'C', and returns False.
	''' </summary>
	Friend Function Cancel_Document(ByVal iDocno As String, ByVal iTransacType As String) As Boolean
		Try
			sqlText = "UPDATE Transac_Header " & "SET DocStatus = 'C' " & ",CanceledDate = GETDATE() " & ",Document_Modified = GETDATE() " & "WHERE DocNo = " & mFunction.CSQ(iDocno) & " AND TransacType = " & mFunction.CSQ(iTransacType) & " AND DocStatus = 'N'"
			
			recordAffect = Execute_NonQuery(False)
			' The log entry is written only when a row really changed status, so failed or
			' repeated cancels leave no trace in the log.
			If recordAffect > 0 Then
				Cancel_Document = True
				LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
			Else
				Cancel_Document = False
			End If
		Catch ex As Exception 
			Cancel_Document = False
			MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Same as the two-argument overload, but the caller names the status the document must
	''' currently have. For example, passing 'N' gives the same behaviour as the other overload.
	''' Passing 'C' matches an already-cancelled document, changes DocStatus to the same value and
	''' refreshes its timestamps.
	''' </summary>
	Friend Function Cancel_Document(ByVal iDocno As String, ByVal iTransacType As String, ByVal xCurrentStatus As String) As Boolean
		Try
			sqlText = "UPDATE Transac_Header " & "SET DocStatus = 'C' " & ",CanceledDate = GETDATE() " & ",Document_Modified = GETDATE() " & "WHERE DocNo = " & mFunction.CSQ(iDocno) & " AND TransacType = " & mFunction.CSQ(iTransacType) & " AND DocStatus = " & mFunction.CSQ(xCurrentStatus)
			
			recordAffect = Execute_NonQuery(False)
			If recordAffect > 0 Then
				Cancel_Document = True
				LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
			Else
				Cancel_Document = False
			End If
		Catch ex As Exception 
			Cancel_Document = False
			MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Replaces the customer on the header of a document with TransacType '3'. It returns the rows
	''' changed, or 0 when the document is absent or an error was shown. Unlike the status updates,
	''' this change is not logged.
	''' </summary>
	Public Function EditCustNoOfOrder(ByVal iInvNo As String, ByVal iNewCustNo As String) As Short
		Try
			
			sqlText = "UPDATE Transac_Header SET "
			sqlText = sqlText & " CustNo = " & mFunction.CSQ(iNewCustNo)
			
			sqlText = sqlText & " WHERE DocNo = " & mFunction.CSQ(iInvNo)
			' The TransacType filter is fixed, so a DocNo that belongs to another transaction type
			' is never touched.
			sqlText = sqlText & " AND TransacType = '3'"
			
			recordAffect = Execute_NonQuery(False)
		Catch e As Exception 
			recordAffect = 0
			MessageBox.Show("Could not edit record to Transac_Header!" & vbNewLine & e.Message, "EditCustNoOfOrder", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		Return recordAffect
	End Function
	
	''' <summary>
	''' Reads the same header row that EditCustNoOfOrder writes, so calling it before the edit
	''' captures the customer number that is about to be replaced.
	''' </summary>
	Public Function GetOldCustNoOfOrder(ByVal iInvNo As String) As String
		' Starts as an empty string so an exception, after its dialog, still yields a defined
		' return value.
		Dim mReturnValue As String = ""
		Try
			
			sqlText = "SELECT CustNo"
			sqlText = sqlText & " FROM Transac_Header th"
			sqlText = sqlText & " WHERE DocNo = " & mFunction.CSQ(iInvNo)
			sqlText = sqlText & " AND th.TransacType = '3'"
			
			mReturnValue = Execute_Scalar_String()
		Catch e As Exception 
			MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & e.Message, "GetOldCustNoOfOrder", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return mReturnValue
	End Function
	
	''' <summary>
	''' Writes the full detail line, including every discount level, the free-goods promotion fields
	''' and the volume and weight figures. It returns the inserted row count, 1 on success, and logs
	''' the statement only when a row was added.
	''' </summary>
	Public Function AddTransacDetail(ByVal record As TransacDetailType) As Short
		Try
			
			' The column list and the VALUES list are long and must be kept in the same order. A
			' field added to one list but not the other makes the counts differ and the statement
			' fails.
			sqlText = "INSERT INTO Transac_Detail(" & "DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, " & "UnitCode, UnitFactor, RefQty, RefUnitCode, RefUnitFactor, Cost, " & "Price, Amount, ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, " & "ItemDiscPerAmt, ItemDiscBaht, AvgGroupDisc, " & "GroupDiscLevel1, GroupDiscLevel2, GroupDiscLevel3, " & "GroupDiscPerAmt, GroupDiscBaht, " & "AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, " & "FreeItemDisc, FreeDiscLevel1, FreeDiscLevel2, FreeDiscLevel3, " & "FreeItemDiscPerAmt, FreeItemDiscBaht, " & "FreeAvgGroupDisc, FreeGroupDiscLevel1, " & "FreeGroupDiscLevel2, FreeGroupDiscLevel3, " & "FreeGroupDiscPerAmt, FreeGroupDiscBaht, " & "NetAmount, VatAmount, FreeBy, FlagFree, " & "FreeByPromType, FreeByPromNo, FreeByPromCode, FreeByStepNo, " & "RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode, KeyInQty" & ", SuggestQty" & ", RequisVolume" & ", CurrentStock" & ", CurrentStockVolume" & ", TotalVolume " & _
				", RequisWeight" & ", CurrentStockWeight" & ", TotalWeight" & ") " & "VALUES(" & mFunction.CSQ(record.DocNo) & ", " & mFunction.CSQ(record.TransacType) & ", " & CStr(record.Seq) & ", " & mFunction.CSQ(record.ItemCode) & ", " & CStr(record.IsFree) & ", " & CStr(record.PackSize) & ", " & CStr(record.Qty) & ", " & mFunction.CSQ(record.UnitCode) & ", " & CStr(record.UnitFactor) & ", " & CStr(record.RefQty) & ", " & mFunction.CSQ(record.RefUnitCode) & ", " & CStr(record.RefUnitFactor) & ", " & CStr(record.Cost) & ", " & CStr(record.Price) & ", " & CStr(record.Amount) & ", " & CStr(record.ItemDisc) & ", " & CStr(record.DiscLevel1) & ", " & CStr(record.DiscLevel2) & ", " & CStr(record.DiscLevel3) & ", " & CStr(record.ItemDiscPerAmt) & ", " & CStr(record.ItemDiscBaht) & ", " & CStr(record.AvgGroupDisc) & ", " & CStr(record.GroupDiscLevel1) & ", " & CStr(record.GroupDiscLevel2) & ", " & CStr(record.GroupDiscLevel3) & ", " & CStr(record.GroupDiscPerAmt) & ", " & CStr(record.GroupDiscBaht) & ", " & CStr(record.AvgCustDisc) & ", " & CStr(record.AvgShopTypeDisc) & ", " & CStr(record.AvgDiscPer) & ", " & CStr(record.AvgDiscBaht) & ", " & CStr(record.FreeItemDisc) & ", " & CStr(record.FreeDiscLevel1) & ", " & CStr(record.FreeDiscLevel2) & ", " & CStr(record.FreeDiscLevel3) & ", " & CStr(record.FreeItemDiscPerAmt) & ", " & CStr(record.FreeItemDiscBaht) & ", " & CStr(record.FreeAvgGroupDisc) & ", " & CStr(record.FreeGroupDiscLevel1) & ", " & CStr(record.FreeGroupDiscLevel2) & ", " & CStr(record.FreeGroupDiscLevel3) & ", " & CStr(record.FreeGroupDiscPerAmt) & ", " & CStr(record.FreeGroupDiscBaht) & ", " & CStr(record.NetAmount) & ", " & CStr(record.VatAmount) & ", " & mFunction.CSQ(record.FreeBy) & ", " & mFunction.CSQ(record.FlagFree) & ", " & mFunction.CSQ(record.FreeByPromType) & ", " & mFunction.CSQ(record.FreeByPromNo) & ", " & mFunction.CSQ(record.FreeByPromCode) & ", " & CStr(record.FreeByStepNo) & ", " & mFunction.CSQ(record.RTypeCode) & ", " & mFunction.CSQ(record.InvNumber) & ", " & mFunction.CSQ(record.InvDate) & ", " & CStr(record.Selected) & ", " & mFunction.CSQ(record.TranNote) & ", " & mFunction.CSQ(record.WhsCode) & ", " & CStr(record.KeyInQty) & ", " & CStr(record.SuggestQty) & ", " & CStr(record.RequisVolume) & ", " & mFunction.CSQ(record.CurrentStock) & ", " & CStr(record.CurrentStockVolume) & ", " & CStr(record.TotalVolume) & ", " & CStr(record.RequisWeight) & ", " & CStr(record.CurrentStockWeight) & ", " & CStr(record.TotalWeight) & ")"
			
			recordAffect = Execute_NonQuery(False)
			' The insert log passes 1 in the fifth Save_Log argument, while the header updates
			' above pass 1 in the sixth.
			If recordAffect > 0 Then
				LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
			End If
		Catch e As Exception 
			recordAffect = 0
			MessageBox.Show("Could Not add New record to Transac_Detail!" & vbNewLine & e.Message, "AddTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
		Return recordAffect
	End Function
	
	''' <summary>
	''' Bulk-load version of AddTransacDetail that omits the group discount levels, all Free*
	''' discount columns, FlagFree and the FreeByProm* fields. Those columns therefore receive
	''' whatever the table supplies for missing values. No log entry is written and no dialog is
	''' shown.
	''' </summary>
	Public Function AddTransacDetail_Import(ByVal record As TransacDetailType) As Short
		Try
			' Apart from the omitted columns, the values follow the same order and wrapping as in
			' AddTransacDetail, so changes to shared fields must be made in both methods.
			sqlText = "INSERT INTO Transac_Detail(" & "DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, " & "UnitCode, UnitFactor, RefQty, RefUnitCode, RefUnitFactor, Cost, " & "Price, Amount, ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, " & "ItemDiscPerAmt, ItemDiscBaht, AvgGroupDisc, " & "AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, " & "NetAmount, VatAmount, FreeBy, " & "RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode, KeyInQty" & ", SuggestQty" & ", RequisVolume" & ", CurrentStock" & ", CurrentStockVolume" & ", TotalVolume " & _
				", RequisWeight" & ", CurrentStockWeight" & ", TotalWeight" & " ) " & "VALUES(" & mFunction.CSQ(record.DocNo) & ", " & mFunction.CSQ(record.TransacType) & ", " & CStr(record.Seq) & ", " & mFunction.CSQ(record.ItemCode) & ", " & CStr(record.IsFree) & ", " & CStr(record.PackSize) & ", " & CStr(record.Qty) & ", " & mFunction.CSQ(record.UnitCode) & ", " & CStr(record.UnitFactor) & ", " & CStr(record.RefQty) & ", " & mFunction.CSQ(record.RefUnitCode) & ", " & CStr(record.RefUnitFactor) & ", " & CStr(record.Cost) & ", " & CStr(record.Price) & ", " & CStr(record.Amount) & ", " & CStr(record.ItemDisc) & ", " & CStr(record.DiscLevel1) & ", " & CStr(record.DiscLevel2) & ", " & CStr(record.DiscLevel3) & ", " & CStr(record.ItemDiscPerAmt) & ", " & CStr(record.ItemDiscBaht) & ", " & CStr(record.AvgGroupDisc) & ", " & CStr(record.AvgCustDisc) & ", " & CStr(record.AvgShopTypeDisc) & ", " & CStr(record.AvgDiscPer) & ", " & CStr(record.AvgDiscBaht) & ", " & CStr(record.NetAmount) & ", " & CStr(record.VatAmount) & ", " & mFunction.CSQ(record.FreeBy) & ", " & mFunction.CSQ(record.RTypeCode) & ", " & mFunction.CSQ(record.InvNumber) & ", " & mFunction.CSQ(record.InvDate) & ", " & CStr(record.Selected) & ", " & mFunction.CSQ(record.TranNote) & ", " & mFunction.CSQ(record.WhsCode) & ", " & CStr(record.KeyInQty) & ", " & CStr(record.SuggestQty) & ", " & CStr(record.RequisVolume) & ", " & mFunction.CSQ(record.CurrentStock) & ", " & CStr(record.CurrentStockVolume) & ", " & CStr(record.TotalVolume) & ", " & CStr(record.RequisWeight) & ", " & CStr(record.CurrentStockWeight) & ", " & CStr(record.TotalWeight) & ")"
			
			recordAffect = Execute_NonQuery(False)
		Catch e As Exception 
			' The item code is put in front of the message so the failing line can be identified
			' when many rows are imported in a loop and only the last error survives.
			_ERR = mFunction.CSQ(record.ItemCode) & " : " & e.Message
			recordAffect = 0
		End Try
		
		Return recordAffect
	End Function
	
End Class
