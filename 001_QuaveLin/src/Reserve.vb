''' <summary>
''' Reads and writes reservation documents, each made of one ReserveHeader row and its ReserveDetail
''' lines. Every method writes its statement into the inherited command text through the SQL
''' property and then runs an inherited helper: Execute_NonQuery for writes, Execute_Scalar_String
''' or Execute_Scalar_Integer for single values, and Fill_DataSet to load a named table into the
''' caller's DataSet. Successful writes are passed to Save_Log, with a different flag position for
''' inserts, updates and deletes. HEADER and DETAIL carry one row's values into the insert and
''' update methods. Get_LastModified and HasTransac_Modified form a concurrency check based on
''' comparing the header's last_modified value as text.
''' </summary>
Public Class Reserve
    Inherits Database
    ''' <summary>
    ''' Reads and writes the inherited sSqlCmdText field. Each method assigns a complete statement
    ''' here before executing, so no text from an earlier call carries over.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private _ERR As String

#Region " Structure Private "

    ''' <summary>
    ''' One ReserveDetail line. Insert_Detail writes every field except IsRecord, and Seq orders the
    ''' lines in Select_Detail.
    ''' </summary>
    Public Structure DETAIL
        Friend IsRecord As Boolean
        Friend DocNo As String
        Friend Seq As Int16
        Friend ItemCode As String
        Friend IsFree As Int16
        Friend Qty As Int32
        Friend UnitCode As String
        Friend UnitFactor As Single
        Friend MixCode As String
    End Structure


    ''' <summary>
    ''' One ReserveHeader row, keyed by DocNo. DocDate, DocTime and Flag1 are written only by
    ''' Insert_Header; Update_Header leaves them unchanged. IsRecord is not used by any statement in
    ''' this class.
    ''' </summary>
    Public Structure HEADER
        Friend IsRecord As Boolean
        Friend DocNo As String
        Friend DocDate As String
        Friend DocTime As String
        Friend SalesNo As String
        Friend CustNo As String
        Friend DocStatus As String
        Friend ShipDate As String
        Friend Note As String
        Friend OutPlan As Int16
        Friend ShipDayOfWeek As Int16
        Friend CompanyID As String
        Friend BranchCode As String
        Friend Export As Int16
        Friend Flag1 As String
        Public Latitude As String
        Public Longitude As String
        Public SatelliteTime As String
        Friend UniversalDateTime As String
        Friend TimeZone As String
    End Structure

#End Region

    Friend ReadOnly Property ERR() As String
        Get
            Return Me._ERR
        End Get
    End Property

#Region " PUBLIC (INSERT) "

    ''' <summary>Insert Reserve Header.</summary>
    ''' <param name="record"></param>
    ''' <returns>FALSE (Insert Reserve Header has failed.) / TRUE (Insert Reserve Header has Succesfully.) </returns>
    ''' <remarks>
    ''' </remarks>

    Friend Function Insert_Header(ByVal record As HEADER) As Boolean

        ' OutPlan and Export are concatenated as raw numbers, while ShipDayOfWeek goes through CSQ
        ' like the text fields. Both CreatedDate and Document_Modified are set by the database's
        ' NOW() at insert time.
        Try
            SQL = ""
            SQL = SQL & " INSERT INTO ReserveHeader" & _
            "(DocNo,DocDate,DocTime,ShipDayOfWeek,OutPlan,ShipDate,SalesNo,CustNo,DocStatus " & _
            ",Note,Latitude,Longitude,SatelliteTime ,CompanyID,BranchCode,Flag1,Export " & _
            ",CreatedDate,Document_Modified ,UniversalDateTime, TimeZone)" & _
            " VALUES ( " & _
                     CSQ(record.DocNo) & "," & _
                     CSQ(record.DocDate) & "," & _
                     CSQ(record.DocTime) & "," & _
                     CSQ(record.ShipDayOfWeek) & "," & _
                     record.OutPlan & "," & _
                     CSQ(record.ShipDate) & "," & _
                     CSQ(record.SalesNo) & "," & _
                     CSQ(record.CustNo) & "," & _
                     CSQ(record.DocStatus) & "," & _
                     CSQ(record.Note) & "," & _
                     CSQ(record.Latitude) & "," & _
                     CSQ(record.Longitude) & "," & _
                     CSQ(record.SatelliteTime) & "," & _
                     CSQ(record.CompanyID) & "," & _
                     CSQ(record.BranchCode) & "," & _
                     CSQ(record.Flag1) & "," & _
                     record.Export & "," & _
                     "NOW(), NOW()," & _
                     CSQ(record.UniversalDateTime) & "," & _
                     CSQ(record.TimeZone) & ")"
            ' Insert methods pass True to Execute_NonQuery, while update and delete methods pass
            ' False.
            RecordAffect = Execute_NonQuery(True)
            If RecordAffect > 0 Then
                ' In the Save_Log calls here, a 1 in the fifth argument marks an insert, the sixth
                ' an update and the seventh a delete.
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            ' On an exception the error is shown in a message box and False is returned, the same
            ' result as zero affected rows.
            Insert_Header = False
            MessageBox.Show(Ex.Message, "Insert_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>แก้ไข Reserve Header.</summary>
    ''' <param name="record"></param>
    ''' <returns>FALSE (แก้ไข Reserve Header ไม่สำเร็จ) / TRUE (แก้ไข Reserve Header สำเร็จ.) </returns>
    ''' <remarks>
    ''' </remarks>

    Friend Function Update_Header(ByVal record As HEADER) As Boolean

        ' Updates the header by DocNo, stamps Document_Modified, and keeps DocDate, DocTime, Flag1
        ' and CreatedDate. It returns False when no header has that DocNo.
        Try
            SQL = ""
            SQL = SQL & " UPDATE ReserveHeader SET " & _
            " ShipDayOfWeek = " & CSQ(record.ShipDayOfWeek) & _
            ",OutPlan = " & record.OutPlan & _
            ",ShipDate = " & CSQ(record.ShipDate) & _
            ",SalesNo = " & CSQ(record.SalesNo) & _
            ",CustNo = " & CSQ(record.CustNo) & _
            ",DocStatus = " & CSQ(record.DocStatus) & _
            ",Note = " & CSQ(record.Note) & _
            ",Latitude = " & CSQ(record.Latitude) & _
            ",Longitude = " & CSQ(record.Longitude) & _
            ",SatelliteTime = " & CSQ(record.SatelliteTime) & _
            ",Export = " & record.Export & _
            ",CompanyID = " & CSQ(record.CompanyID) & _
            ",BranchCode = " & CSQ(record.BranchCode) & _
            ",Document_Modified = NOW()" & _
            ",UniversalDateTime = " & CSQ(record.UniversalDateTime) & _
            ",TimeZone = " & CSQ(record.TimeZone) & _
            " WHERE DocNo = " & CSQ(record.DocNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            Update_Header = False
            MessageBox.Show(Ex.Message, "Update_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Delete_Detail(ByVal iDocNo As String) As Boolean
        Try
            SQL = ""
            SQL = SQL & " DELETE FROM ReserveDetail WHERE DocNo = " & CSQ(iDocNo)
            RecordAffect = Execute_NonQuery(False)
            ' Returns False when the document has no detail lines, so a False here does not by
            ' itself mean the delete failed.
            If RecordAffect >= 1 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            Delete_Detail = False
            MessageBox.Show(Ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Insert_Detail(ByVal record As DETAIL) As Boolean
        Try
            SQL = ""
            ' Seq, IsFree, Qty and UnitFactor are inserted as unquoted numbers, and the other
            ' columns go through CSQ.
            SQL = SQL & " INSERT INTO ReserveDetail" & _
            "(DocNo,Seq,ItemCode,IsFree,Qty,UnitCode,UnitFactor,MixCode ) VALUES ( " & _
                     CSQ(record.DocNo) & "," & record.Seq & "," & _
                     CSQ(record.ItemCode) & "," & _
                     record.IsFree & "," & _
                     record.Qty & "," & CSQ(record.UnitCode) & "," & _
                     record.UnitFactor & "," & _
                     CSQ(record.MixCode) & ")"

            RecordAffect = Execute_NonQuery(True)
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            Insert_Detail = False
            MessageBox.Show(Ex.Message, "Insert_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region " PUBLIC (QUERY) "

    ''' <summary>Get DateTime เกี่ยวกับ LastModified ของ Document .</summary>
    ''' <param name="iDocno"></param>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Function Get_LastModified(ByVal iDocno As String) As String
        Try
            ' The cast target depends on LANRERO.DB_DRIVER: char for "MySQL ODBC", varchar
            ' otherwise. Either way the timestamp comes back as text for the exact comparison in
            ' HasTransac_Modified. Any exception returns "".
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT CAST( last_modified AS char ) "
            Else
                SQL = " SELECT CAST( last_modified AS varchar )"
            End If
            SQL &= " FROM ReserveHeader " & _
                   " WHERE DocNo = " & CSQ(iDocno)
            Return Execute_Scalar_String()
        Catch Ex As Exception
            Return ""
        End Try
    End Function

    Friend Function Get_Export(ByVal iDocno As String) As Boolean
        Try
            SQL = " SELECT Export FROM ReserveHeader " & _
                   " WHERE DocNo = " & CSQ(iDocno)
            ' Any exception while reading Export returns False.
            Return CV.Boolean(Execute_Scalar_Integer(False))
        Catch Ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>เช็คว่ามีการ modified ของเจ้า Document นี้หรือไม่.</summary>
    ''' <param name="iDocno"></param>
    ''' <param name="iLast_Modified_on_Use">เก็บค่า Default Last_Modified ของ Document นี้</param>
    ''' <returns>
    ''' TRUE- เกิดการเปลี่ยนแปลง Document นี้ในฐานข้อมูล (มีการ Modified .
    ''' FALSE- ไม่มีการเปลี่ยนแปลง Document นี้ในฐานข้อมูล (ไม่มีการ Modified .
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Function HasTransac_Modified(ByVal iDocno As String, _
                                        ByVal iLast_Modified_on_Use As String) As Boolean
        ' Builds the same query as Get_LastModified, so the caller should pass a value obtained
        ' from it earlier. Any textual difference counts as modified. An exception also returns
        ' True, so a read failure is treated as a conflict rather than as no change.
        Try

            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                SQL = " SELECT CAST( last_modified AS char ) "
            Else
                SQL = " SELECT CAST( last_modified AS varchar )"
            End If
            SQL &= " FROM ReserveHeader " & _
                   " WHERE DocNo = " & CSQ(iDocno)

            Dim Last_Modified_on_db As String = Execute_Scalar_String()
            If iLast_Modified_on_Use = Last_Modified_on_db Then
                Return False 'ไม่เกิดการ modified
            Else
                Return True 'เกิดการ modified
            End If

        Catch Ex As Exception
            Return True 'เกิดการ modified
        End Try 
    End Function

    Friend Function Get_CompanyID(ByVal iSalesNo As String) As String
        Dim ComID As String = ""
        Try
            ' Reads the company from the Sales table. An exception returns "".
            SQL = " SELECT CompanyID FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)

            ComID = Execute_Scalar_String()
        Catch ex As Exception
            ComID = ""
        End Try
        Return ComID
    End Function
    Friend Function Get_BranchCode(ByVal iSalesNo As String) As String
        Dim Brc As String = ""
        Try
            ' Reads the branch code from the Sales table. An exception returns "".
            SQL = " SELECT BranchCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo)
            Brc = Execute_Scalar_String()
        Catch ex As Exception
            Brc = ""
        End Try
        Return Brc
    End Function


    Friend Function DocumentExist(ByVal DocNo As String) As Boolean
        Try
            SQL = " SELECT Count(DocNo) As CountDoc" & _
                  " FROM  ReserveHeader" & _
                  " WHERE DocNo = " & CSQ(DocNo)
            ' The count is stored in the shared RecordAffect. After an exception the message is
            ' shown and the function falls through to its default return value of False.
            RecordAffect = Execute_Scalar_Integer(False)
            If RecordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            MessageBox.Show("Could not read ReserveHeader data!" & vbNewLine & Ex.Message, "DocumentExist", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xCustNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            ' ShipDate BETWEEN includes both end dates. The inner join drops headers whose
            ' customer is missing from Customer.
            SQL = " SELECT h.ShipDayOfWeek,h.OutPlan,h.ShipDate,h.DocNo,h.DocDate,h.SalesNo,h.CustNo,c.CustName,h.DocStatus,h.Note " & _
                   " FROM ReserveHeader h " & _
                   " INNER JOIN Customer c ON h.CustNo=c.CustNo " & _
                   " WHERE h.ShipDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                   " and h.SalesNo = " & CSQ(xSalesNo)
            ' An empty xCustNo lists all of the salesperson's documents. A Nothing value throws on
            ' Length, which is caught, reported, and returns False.
            If xCustNo.Length > 0 Then
                SQL &= " and h.CustNo = " & CSQ(xCustNo)
            End If

            SQL &= " ORDER BY h.ShipDayOfWeek,h.DocDate,h.DocNo "

            Fill_DataSet(dsData, "ReserveHeader")
            Lookup_Document = True
        Catch Ex As Exception
            Lookup_Document = False
            MessageBox.Show("Could not read ReserveHeader data!" & vbNewLine & Ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The same lookup as the overload above, but without the ship-date range.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xCustNo As String) As Boolean
        Try
            SQL = " SELECT h.ShipDayOfWeek,h.OutPlan,h.ShipDate,h.DocNo,h.DocDate,h.SalesNo,h.CustNo,c.CustName,h.DocStatus,h.Note " & _
                   " FROM ReserveHeader h " & _
                   " INNER JOIN Customer c ON h.CustNo=c.CustNo " & _
                   " WHERE h.SalesNo = " & CSQ(xSalesNo)
            If xCustNo.Length > 0 Then
                SQL &= " and h.CustNo = " & CSQ(xCustNo)
            End If

            SQL &= " ORDER BY h.ShipDayOfWeek,h.DocDate,h.DocNo "

            Fill_DataSet(dsData, "ReserveHeader")
            Lookup_Document = True
        Catch Ex As Exception
            Lookup_Document = False
            MessageBox.Show("Could not read ReserveHeader data!" & vbNewLine & Ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Select_Header(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            SQL = " SELECT * " & _
                   " FROM ReserveHeader " & _
                   " WHERE DocNo = " & CSQ(xDocNo)

            ' Loads every header column into the "ReserveHeader" table of dsData.
            Fill_DataSet(dsData, "ReserveHeader")
            Select_Header = True
        Catch Ex As Exception
            Select_Header = False
            MessageBox.Show("Could not read ReserveHeader data!" & vbNewLine & Ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        Try
            ' The inner joins to item and unit leave out detail lines whose item or unit code has
            ' no match, and add item and unit names for display.
            SQL = " SELECT d.*, i.itemdesc,u.unitname " & _
                   " FROM ReserveDetail d " & _
                   " inner join item i on d.itemcode = i.itemcode " & _
                   " inner join unit u on d.unitcode = u.unitcode " & _
                   " WHERE d.DocNo = " & CSQ(xDocNo) & _
                   " ORDER BY d.seq,d.itemcode "

            Fill_DataSet(dsData, "ReserveDetail")
            Select_Detail = True
        Catch Ex As Exception
            Select_Detail = False
            MessageBox.Show("Could not read ReserveDetail data!" & vbNewLine & Ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Cancel_Document(ByVal iDocno As String) As Boolean
        Try
            SQL = ""
            ' Only a document with status 'N' becomes 'C'. A document already cancelled or in any
            ' other status matches no row, so the method returns False. A successful cancel is
            ' logged as an update.
            SQL = SQL & " UPDATE ReserveHeader SET " & _
            " DocStatus = 'C' " & _
            " ,Document_Modified = GETDATE() " & _
            " WHERE DocNo = " & CSQ(iDocno) & _
            " AND DocStatus = 'N' "
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            Cancel_Document = False
            MessageBox.Show(Ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Friend Function Select_Detail_for_Generate(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xShipDate As String, ByVal xShipDayOfWeek As Int16) As Boolean
        Try
            ' Sums quantities across every header of the salesperson for the given ship day of
            ' week, limited to customers in tripschedule on that visit date. DocNo is not part of
            ' the grouping, so lines with the same item, free flag, unit, factor and mix code
            ' merge into one row. For example, two documents each with qty 5 of one item in the
            ' same unit give a single row with qty 10. Within each item, larger unit factors come
            ' first.
            SQL = " select d.itemcode,d.isfree,sum(d.qty) as qty,d.unitcode,d.unitfactor,d.mixcode " & vbNewLine & _
                  "from reservedetail d " & vbNewLine & _
                  "inner join reserveheader h on d.docno=h.docno " & vbNewLine & _
                  "where h.custno in (select distinct custno from tripschedule where salesno = " & CSQ(xSalesNo) & " and visitdate = " & CSQ(xShipDate) & ") " & vbNewLine & _
                  "and h.salesno = " & CSQ(xSalesNo) & " " & vbNewLine & _
                  "and h.shipdayofweek = " & xShipDayOfWeek & " " & vbNewLine & _
                  "group by d.itemcode,d.isfree,d.unitcode,d.unitfactor,d.mixcode " & vbNewLine & _
                  "order by d.itemcode,d.unitfactor desc "

            Fill_DataSet(dsData, "ReserveDetail")
            Select_Detail_for_Generate = True
        Catch Ex As Exception
            Select_Detail_for_Generate = False
            MessageBox.Show("Could not read ReserveDetail data!" & vbNewLine & Ex.Message, "Select_Detail_for_Generate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Friend Function Select_Detail_for_Generate(ByRef dsData As DataSet, ByVal xIN_DocNo As String) As Boolean
        Try
            ' The same aggregation, restricted to an explicit list of document numbers given as
            ' comma-separated text and rebuilt by QuoteDocNoList.
            SQL = " select d.itemcode,d.isfree,sum(d.qty) as qty,d.unitcode,d.unitfactor,d.mixcode " & vbNewLine & _
                  "from reservedetail d " & vbNewLine & _
                  "inner join reserveheader h on d.docno=h.docno " & vbNewLine & _
                  "where h.docno in (" & QuoteDocNoList(xIN_DocNo) & ") " & vbNewLine & _
                  "group by d.itemcode,d.isfree,d.unitcode,d.unitfactor,d.mixcode " & vbNewLine & _
                  "order by d.itemcode,d.unitfactor desc "

            Fill_DataSet(dsData, "ReserveDetail")
            Select_Detail_for_Generate = True
        Catch Ex As Exception
            Select_Detail_for_Generate = False
            MessageBox.Show("Could not read ReserveDetail data!" & vbNewLine & Ex.Message, "Select_Detail_for_Generate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Parses a comma-separated list in which items may be wrapped in single quotes, then rejoins
    ''' the items with each one passed through CSQ. Commas inside quotes do not split an item, and a
    ''' doubled quote inside quotes becomes one literal quote. Unquoted items are trimmed, and empty
    ''' ones are dropped. A quoted empty item is kept. For example, " A1, 'B,2' ,,'C''D'" yields A1,
    ''' B,2 and C'D. Nothing or empty input returns "".
    ''' </summary>
    Private Function QuoteDocNoList(ByVal iList As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        Dim sb As New System.Text.StringBuilder
        Dim inQuote As Boolean = False
        Dim wasQuoted As Boolean = False
        Dim src As String = If(iList, "")
        Dim i As Integer = 0
        ' The loop runs one step past the last character, and that final pass flushes the last
        ' item.
        While i <= src.Length
            ' An unterminated quote still flushes at the end of the string, keeping its text
            ' untrimmed.
            If i = src.Length OrElse (Not inQuote AndAlso src(i) = ","c) Then
                Dim value As String = If(wasQuoted, sb.ToString(), sb.ToString().Trim())
                If wasQuoted OrElse value.Length > 0 Then items.Add(value)
                sb.Length = 0
                wasQuoted = False
                inQuote = False
            ElseIf inQuote Then
                If src(i) = "'"c AndAlso i + 1 < src.Length AndAlso src(i + 1) = "'"c Then
                    sb.Append("'"c)
                    i += 1
                ElseIf src(i) = "'"c Then
                    inQuote = False
                Else
                    sb.Append(src(i))
                End If
            ElseIf src(i) = "'"c Then
                inQuote = True
                wasQuoted = True
            ElseIf Not (Char.IsWhiteSpace(src(i)) AndAlso (wasQuoted OrElse sb.Length = 0)) Then
                sb.Append(src(i))
            End If
            i += 1
        End While
        Dim result As String = ""
        For Each item As String In items
            If result.Length > 0 Then result &= ","
            result &= CSQ(item)
        Next
        Return result
    End Function


#End Region

End Class
