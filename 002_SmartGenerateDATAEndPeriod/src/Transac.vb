Imports System.Data
Imports System.Data.SqlClient

Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' Holds the message of the last exception caught by AddTransacHeader_Import,
    ''' Update_NetTotal_Import or AddARHeader_Import. These methods report failures here and show no
    ''' dialog. No shown method clears it on success, so read it only right after one of those calls
    ''' has failed.
    ''' </summary>
    Private _ERR As String

    ''' <summary>
    ''' Read-only outside the class: callers can see the last import error but cannot set it.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns one row per distinct first four characters of Transac_Header.DocDate, sorted in
    ''' ascending text order, in a table named "dtYear". For example, two headers whose DocDate
    ''' values start with the same four characters collapse into one DocYear row.
    ''' </summary>
    Function GetYear() As DataTable
        Dim dt As New DataTable
        ' cmdText is a member that several calls share. It is overwritten here and in every other
        ' method, so each method must build its whole statement before it calls the fill or
        ' execute helper.
        Try
            cmdText = "SELECT Left(Transac_Header.DocDate,4) AS DocYear"
            cmdText += " FROM Transac_Header"
            cmdText += " GROUP BY Left(Transac_Header.DocDate,4)"
            cmdText += " ORDER BY Left(Transac_Header.DocDate,4)"
            ' Fill_DataTable takes no SQL argument, so it can only run the statement through
            ' cmdText, which must be complete at this point.
            Fill_DataTable(dt, "dtYear")
        Catch ex As Exception
            ' On failure the error is shown in a dialog and the method falls through to return dt.
            ' The caller then gets whatever the fill left in the table, which may be empty.
            MessageBox.Show(ex.Message, "GroupByYear")
        End Try
        ' Never returns Nothing, because dt is created before the Try.
        Return dt
    End Function

#Region "TransacHeader"
    ''' <summary>
    ''' Inserts one Transac_Header row from every field of record, then logs the statement when at
    ''' least one row was written. The returned Int16 is the value of recordAffect, which the caller
    ''' can test for a row count greater than zero.
    ''' </summary>
    Function AddTransacHeader(ByVal record As TransacHeaderType) As Int16
        ' The VALUES list must stay in exactly the same order as the column list. Text and date
        ' fields go through CSQ, while numeric and flag fields are written with CStr. Adding a
        ' column means adding it at the same position in both lists.
        Try
            cmdText = "INSERT INTO Transac_Header(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay, TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight, CompanyID,BranchCode, Approved) VALUES(" & _
                CSQ(record.DocNo) & ", " & _
                CSQ(record.TransacType) & ", " & _
                CSQ(record.DocDate) & ", " & _
                CSQ(record.DocTime) & ", " & _
                CSQ(record.ShipDate) & ", " & _
                CSQ(record.SalesNo) & ", " & _
                CSQ(record.VanNo) & ", " & _
                CSQ(record.CustNo) & ", " & _
                CSQ(record.RefNo) & ", " & _
                CSQ(record.RefDate) & ", " & _
                CSQ(record.PriceListNo) & ", " & _
                CSQ(record.VatType) & ", " & _
                CSQ(record.VisitDate) & ", " & _
                CStr(record.TotalBeforeDisc) & ", " & _
                CStr(record.CustDisc) & ", " & _
                CStr(record.ShopTypeDisc) & ", " & _
                CStr(record.DiscPer) & ", " & _
                CStr(record.DiscPerAmt) & ", " & _
                CStr(record.DiscBaht) & ", " & _
                CStr(record.TotalAfterDisc) & ", " & _
                CStr(record.VatTotal) & ", " & _
                CStr(record.NetTotal) & ", " & _
                CSQ(record.DocStatus) & ", " & _
                CSQ(record.Note) & ", " & _
                CStr(record.OverCredit) & ", " & _
                CStr(record.CreditLimit) & ", " & _
                CStr(record.CreditBalance) & ", " & _
                CStr(record.SumNetTotal) & ", " & _
                CStr(record.OverCreditAmt) & ", " & _
                CSQ(record.Latitude) & ", " & _
                CSQ(record.Longtitude) & ", " & _
                CSQ(record.SatelliteTime) & ", " & _
                CSQ(record.ShipAddr) & ", " & _
                CStr(record.UpdateStk) & ", " & _
                CSQ(record.Date1) & ", " & _
                CSQ(record.Date2) & ", " & _
                CStr(record.OneDay) & ", " & _
                CStr(record.TotalRequisVolume) & ", " & _
                CStr(record.TotalCurrentStockVolume) & ", " & _
                CStr(record.TotalVolume) & ", " & _
                CStr(record.TotalRequisWeight) & ", " & _
                CStr(record.TotalCurrentStockWeight) & ", " & _
                CStr(record.GrandTotalWeight) & ", " & _
                CSQ(record.CompanyID) & ", " & _
                CSQ(record.BranchCode) & ", " & _
                CStr(record.Approved) & ")"
            ' Execute_NonQuery runs whatever statement is in cmdText and returns the number of
            ' rows affected. That count is stored in recordAffect, which is also this method's
            ' return value.
            recordAffect = Execute_NonQuery()
            ' Logging happens only after a successful write, so a statement that fails or inserts
            ' nothing leaves no log entry.
            If recordAffect > 0 Then
                ' Save_Log receives the executed SQL text. The single 1 sits in the second numeric
                ' position for an insert, while edit puts it in the third and delete in the
                ' fourth.
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch e As Exception
            ' Failures are reported to the user in a modal dialog instead of through _ERR. The
            ' method still returns recordAffect afterwards.
            MessageBox.Show("Could not add new record to Transac_Header!" & vbCrLf & e.Message, "AddTransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Updates every non-key column of the Transac_Header row identified by the pair DocNo and
    ''' TransacType. The two key columns are only used in the WHERE clause and are never changed.
    ''' The method returns the affected-row count and logs the statement only if a row matched.
    ''' </summary>
    Function EditTransacHeader(ByVal record As TransacHeaderType) As Int16
        Try
            ' OneDay, TotalVolume and GrandTotalWeight are converted with CStr and then passed
            ' through CSQ. The other numeric fields are written with CStr alone, and the insert
            ' methods use CStr alone for these three as well.
            cmdText = "UPDATE Transac_Header SET " & _
                " DocDate = " & CSQ(record.DocDate) & "," & _
                " DocTime = " & CSQ(record.DocTime) & "," & _
                " ShipDate = " & CSQ(record.ShipDate) & "," & _
                " SalesNo = " & CSQ(record.SalesNo) & "," & _
                " VanNo = " & CSQ(record.VanNo) & "," & _
                " CustNo = " & CSQ(record.CustNo) & "," & _
                " RefNo = " & CSQ(record.RefNo) & "," & _
                " RefDate = " & CSQ(record.RefDate) & "," & _
                " PriceListNo = " & CSQ(record.PriceListNo) & "," & _
                " VatType = " & CSQ(record.VatType) & "," & _
                " VisitDate = " & CSQ(record.VisitDate) & "," & _
                " TotalBeforeDisc = " & CStr(record.TotalBeforeDisc) & "," & _
                " CustDisc = " & CStr(record.CustDisc) & "," & _
                " ShopTypeDisc = " & CStr(record.ShopTypeDisc) & "," & _
                " DiscPer = " & CStr(record.DiscPer) & "," & _
                " DiscPerAmt = " & CStr(record.DiscPerAmt) & "," & _
                " DiscBaht = " & CStr(record.DiscBaht) & "," & _
                " TotalAfterDisc = " & CStr(record.TotalAfterDisc) & "," & _
                " VatTotal = " & CStr(record.VatTotal) & "," & _
                " NetTotal = " & CStr(record.NetTotal) & "," & _
                " DocStatus = " & CSQ(record.DocStatus) & "," & _
                " Note = " & CSQ(record.Note) & "," & _
                " OverCredit = " & CStr(record.OverCredit) & "," & _
                " CreditLimit = " & CStr(record.CreditLimit) & "," & _
                " CreditBalance = " & CStr(record.CreditBalance) & "," & _
                " SumNetTotal = " & CStr(record.SumNetTotal) & "," & _
                " OverCreditAmt = " & CStr(record.OverCreditAmt) & "," & _
                " Latitude = " & CSQ(record.Latitude) & "," & _
                " Longtitude = " & CSQ(record.Longtitude) & "," & _
                " SatelliteTime = " & CSQ(record.SatelliteTime) & "," & _
                " ShipAddr = " & CSQ(record.ShipAddr) & "," & _
                " UpdateStk = " & CStr(record.UpdateStk) & "," & _
                " Date1 = " & CSQ(record.Date1) & "," & _
                " Date2 = " & CSQ(record.Date2) & "," & _
                " OneDay = " & CSQ(CStr(record.OneDay)) & "," & _
                " TotalRequisVolume = " & CStr(record.TotalRequisVolume) & "," & _
                " TotalCurrentStockVolume = " & CStr(record.TotalCurrentStockVolume) & "," & _
                " TotalVolume = " & CSQ(CStr(record.TotalVolume)) & "," & _
                " TotalRequisWeight = " & CStr(record.TotalRequisWeight) & "," & _
                " TotalCurrentStockWeight = " & CStr(record.TotalCurrentStockWeight) & "," & _
                " GrandTotalWeight = " & CSQ(CStr(record.GrandTotalWeight)) & "," & _
                " CompanyID = " & CSQ(record.CompanyID) & "," & _
                " BranchCode = " & CSQ(record.BranchCode) & "," & _
                " Approved = " & CStr(record.Approved) & _
                " WHERE DocNo = " & CSQ(record.DocNo) & _
                " AND TransacType = " & CSQ(record.TransacType)
            ' If no row has this DocNo and TransacType, zero rows are affected. Nothing is logged
            ' in that case, and the caller receives 0.
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' The 1 sits in the third numeric position, which marks this log entry as an
                ' update.
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch e As Exception
            MessageBox.Show("Could not edit record to Transac_Header!" & vbCrLf & e.Message, "EditTransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Import variant of the header insert. It adds the FromVanNo column and five timestamp
    ''' columns, and it takes DocTime from the database clock instead of from record.DocTime. It
    ''' writes no log and shows no dialog. A failure leaves its message in _ERR and makes the method
    ''' return 0.
    ''' </summary>
    Function AddTransacHeader_Import(ByVal record As TransacHeaderType) As Int16
        Try
            ' Only the first three values are appended here. The DocTime expression must come
            ' next, because DocTime is the fourth column in the list.
            cmdText = "INSERT INTO Transac_Header(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay, TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight, CompanyID, BranchCode, FromVanNo, Approved, CreatedDate,ApprovedDate,UpdateStkDate,Document_Modified, ImportedDate) VALUES(" & _
                 CSQ(record.DocNo) & ", " & _
                 CSQ(record.TransacType) & ", " & _
                 CSQ(record.DocDate)

            ' The time expression depends on the configured driver. Both branches produce an
            ' hours:minutes string of five characters.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' On MySQL, DATE_FORMAT with '%H:%i' gives a 24-hour time such as 14:05.
                cmdText += ", DATE_FORMAT(now(),'%H:%i')"
            Else
                ' CONVERT style 114 produces hh:mi:ss:mmm, for example 14:05:33:120. LEFT(...,5)
                ' keeps only 14:05, which matches the MySQL branch.
                cmdText += ", LEFT(CONVERT( VARCHAR(15), GETDATE() , 114 ), 5)"
            End If

            ' The rest of the values follow the column list from ShipDate onward. FromVanNo comes
            ' after BranchCode and before Approved, matching its place in the column list.
            cmdText += ", " & CSQ(record.ShipDate) & ", " & _
                CSQ(record.SalesNo) & ", " & _
                CSQ(record.VanNo) & ", " & _
                CSQ(record.CustNo) & ", " & _
                CSQ(record.RefNo) & ", " & _
                CSQ(record.RefDate) & ", " & _
                CSQ(record.PriceListNo) & ", " & _
                CSQ(record.VatType) & ", " & _
                CSQ(record.VisitDate) & ", " & _
                CStr(record.TotalBeforeDisc) & ", " & _
                CStr(record.CustDisc) & ", " & _
                CStr(record.ShopTypeDisc) & ", " & _
                CStr(record.DiscPer) & ", " & _
                CStr(record.DiscPerAmt) & ", " & _
                CStr(record.DiscBaht) & ", " & _
                CStr(record.TotalAfterDisc) & ", " & _
                CStr(record.VatTotal) & ", " & _
                CStr(record.NetTotal) & ", " & _
                CSQ(record.DocStatus) & ", " & _
                CSQ(record.Note) & ", " & _
                CStr(record.OverCredit) & ", " & _
                CStr(record.CreditLimit) & ", " & _
                CStr(record.CreditBalance) & ", " & _
                CStr(record.SumNetTotal) & ", " & _
                CStr(record.OverCreditAmt) & ", " & _
                CSQ(record.Latitude) & ", " & _
                CSQ(record.Longtitude) & ", " & _
                CSQ(record.SatelliteTime) & ", " & _
                CSQ(record.ShipAddr) & ", " & _
                CStr(record.UpdateStk) & ", " & _
                CSQ(record.Date1) & ", " & _
                CSQ(record.Date2) & ", " & _
                CStr(record.OneDay) & ", " & _
                CStr(record.TotalRequisVolume) & ", " & _
                CStr(record.TotalCurrentStockVolume) & ", " & _
                CStr(record.TotalVolume) & ", " & _
                CStr(record.TotalRequisWeight) & ", " & _
                CStr(record.TotalCurrentStockWeight) & ", " & _
                CStr(record.GrandTotalWeight) & ", " & _
                CSQ(record.CompanyID) & ", " & _
                CSQ(record.BranchCode) & ", " & _
                CSQ(record.FromVanNo) & ", " & _
                CStr(record.Approved) & ", GETDATE(), GETDATE(), GETDATE(), GETDATE(), GETDATE()" & _
            ")"

            ' Unlike AddTransacHeader, this method returns the raw row count with no log step, so
            ' the caller decides what a result of 0 means.
            recordAffect = Execute_NonQuery()
        Catch e As Exception
            _ERR = e.Message
            ' Forces the return value to 0 on failure, so callers can treat any non-positive
            ' result as an error and then read _ERR.
            recordAffect = 0
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Overwrites only NetTotal for the header with this DocNo and TransacType. It returns True
    ''' when at least one row matched. It returns False both when no row matched and when an
    ''' exception occurred, and only the exception case sets _ERR.
    ''' </summary>
    Friend Function Update_NetTotal_Import(ByVal idocno As String, ByVal idoctype As String, ByVal inettotal As Double) As Boolean
        Try
            ' inettotal is a Double that is concatenated directly. The text placed in the SQL is
            ' whatever Visual Basic's string conversion of that Double produces.
            cmdText = " UPDATE Transac_Header SET NetTotal = " & inettotal & " WHERE DocNo = " & CSQ(idocno) & " AND TransacType = " & CSQ(idoctype)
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


    ''' <summary>
    ''' Rewrites the four money totals of one header from rHeader and leaves every other column as
    ''' it is. It returns True only if a matching row was updated.
    ''' </summary>
    Friend Function Update_Summary(ByVal rHeader As TransacHeaderType) As Boolean
        Try
            ' The totals are concatenated straight from rHeader, without going through CStr or
            ' CSQ.
            cmdText = " UPDATE Transac_Header SET TotalBeforeDisc = " & rHeader.TotalBeforeDisc & _
            ",TotalAfterDisc = " & rHeader.TotalAfterDisc & _
            ",VatTotal = " & rHeader.VatTotal & _
            ",NetTotal = " & rHeader.NetTotal & _
            " WHERE DocNo = " & CSQ(rHeader.DocNo) & _
            " AND TransacType = " & CSQ(rHeader.TransacType)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Assigning to the function name sets the return value to False before the dialog is
            ' shown. Control then reaches End Function, which returns that value.
            Update_Summary = False
            MessageBox.Show(ex.Message, "Update_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the Transac_Header row keyed by DocNo and TransacType and logs the statement only
    ''' when a row was removed. Only the header table is touched here.
    ''' </summary>
    Function DeleteTransacHeader(ByVal iDocNo As String, ByVal iTransacType As String) As Int16
        Try
            cmdText = "DELETE FROM Transac_Header"
            cmdText += " WHERE DocNo = " & CSQ(iDocNo)
            cmdText += " AND TransacType = " & CSQ(iTransacType)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' The 1 sits in the fourth numeric position, which marks this log entry as a
                ' delete.
                Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            End If
        Catch e As Exception
            MessageBox.Show("Could not delete record out of Transac_Header!" & vbCrLf & e.Message, "DeleteTransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region

#Region "AR Header"
    ''' <summary>
    ''' Copies a subset of the header fields, plus OrderType, into ARHeader. It returns the
    ''' affected-row count, writes no log, and reports failures in a dialog.
    ''' </summary>
    Function AddARHeader(ByVal record As TransacHeaderType) As Int16
        Try
            ' The ARHeader column list has 18 columns and must match the 18 values that follow, in
            ' the same order. OrderType is last, and it is not among the Transac_Header columns
            ' written above.
            cmdText = "INSERT INTO ARHeader(DocNo, TransacType, DocDate, DocTime, ShipDate " & _
                                                        ", SalesNo, CustNo, RefNo, RefDate, VatType " & _
                                                        "  , TotalBeforeDisc, CustDisc, ShopTypeDisc" & _
                                                         ",TotalAfterDisc, VatTotal, NetTotal, DocStatus, OrderType " & _
                     ") VALUES(" & _
                                CSQ(record.DocNo) & ", " & _
                                CSQ(record.TransacType) & ", " & _
                                CSQ(record.DocDate) & ", " & _
                                CSQ(record.DocTime) & ", " & _
                                CSQ(record.ShipDate) & ", " & _
                                CSQ(record.SalesNo) & ", " & _
                                CSQ(record.CustNo) & ", " & _
                                CSQ(record.RefNo) & ", " & _
                                CSQ(record.RefDate) & ", " & _
                                CSQ(record.VatType) & ", " & _
                                CStr(record.TotalBeforeDisc) & ", " & _
                                CStr(record.CustDisc) & ", " & _
                                CStr(record.ShopTypeDisc) & ", " & _
                                CStr(record.TotalAfterDisc) & ", " & _
                                CStr(record.VatTotal) & ", " & _
                                CStr(record.NetTotal) & ", " & _
                                CSQ(record.DocStatus) & ", " & _
                                CSQ(record.OrderType) & _
                    ")"
            ' The count from Execute_NonQuery becomes the return value. This method does not check
            ' it.
            recordAffect = Execute_NonQuery()
        Catch e As Exception
            MessageBox.Show("Could not add new record to Transac_Header!" & vbCrLf & e.Message, "AddARHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Issues the same ARHeader insert as AddARHeader but returns a Boolean. It returns True only
    ''' when a row was written, and on an exception it stores the message in _ERR instead of showing
    ''' a dialog.
    ''' </summary>
    Function AddARHeader_Import(ByVal record As TransacHeaderType) As Boolean
        Try
            cmdText = "INSERT INTO ARHeader(DocNo, TransacType, DocDate, DocTime, ShipDate " & _
                                                        ", SalesNo, CustNo, RefNo, RefDate, VatType " & _
                                                        "  , TotalBeforeDisc, CustDisc, ShopTypeDisc" & _
                                                         ",TotalAfterDisc, VatTotal, NetTotal, DocStatus, OrderType " & _
                     ") VALUES(" & _
                                CSQ(record.DocNo) & ", " & _
                                CSQ(record.TransacType) & ", " & _
                                CSQ(record.DocDate) & ", " & _
                                CSQ(record.DocTime) & ", " & _
                                CSQ(record.ShipDate) & ", " & _
                                CSQ(record.SalesNo) & ", " & _
                                CSQ(record.CustNo) & ", " & _
                                CSQ(record.RefNo) & ", " & _
                                CSQ(record.RefDate) & ", " & _
                                CSQ(record.VatType) & ", " & _
                                CStr(record.TotalBeforeDisc) & ", " & _
                                CStr(record.CustDisc) & ", " & _
                                CStr(record.ShopTypeDisc) & ", " & _
                                CStr(record.TotalAfterDisc) & ", " & _
                                CStr(record.VatTotal) & ", " & _
                                CStr(record.NetTotal) & ", " & _
                                CSQ(record.DocStatus) & ", " & _
                                CSQ(record.OrderType) & _
                    ")"
            ' A successful insert with zero affected rows returns False without setting _ERR, so
            ' _ERR may still hold an older message in that case.
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch e As Exception
            _ERR = e.Message
            Return False
        End Try
    End Function
#End Region

End Class
