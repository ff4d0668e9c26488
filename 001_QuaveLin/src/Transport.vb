' Reads and writes one master table whose rows are told apart by a type code ('T' for
' transporters, 'F' for factories, 'C' for car types). It also handles a header/detail pair of
' tables that link a transport document to the sales-side documents it carries. The statement text
' and the Boolean outcome are instance state that every method shares, so one instance must not
' run two methods at once. Editing follows a read-then-save order: Get_Transport or Get_Header
' fills a structure and sets IsRecord, and the matching save method uses that flag to choose
' update over insert. The lookup queries offer only approved, open, not stock-updated source
' documents that no transport header with a status other than 'C' already references. The item
' queries total quantities in whole cases.
Imports System.Text.RegularExpressions
Imports System.Collections.Generic
Imports System.Globalization

''' <summary>
''' Data access for the shared transport master table and for transport documents. Each method
''' builds its statement into SQL before the execute call, which takes no statement argument. Errors are
''' caught, shown in a message box and reported as a False return, so callers must check the result
''' rather than expect exceptions.
''' </summary>
Public Class Transport
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field. Each method assigns it before its execute or fill
    ''' call, so the assignment replaces whatever text the previous method left behind.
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
    ''' Holds the outcome shared by the Boolean methods. Each method resets it to False on entry, so
    ''' any failure before its success line still returns False.
    ''' </summary>
    Private rResult As Boolean

    Dim _ERR As String
    'COMMON DATA
    Structure Record
        ''' <summary>
        ''' One row of the transport master table. IsRecord is True when Get_Transport found the
        ''' row, and Save_Transport then updates by Type and Code instead of inserting. Type is the
        ''' discriminator the select methods filter on: 'T', 'F' or 'C'.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend Type As String
        Friend Code As String
        Friend Description As String
        Friend Addr1 As String
        Friend Addr2 As String
        Friend Contact1 As String
        Friend Contact2 As String
        Friend Tel As String
        Friend TaxID As String
        Friend TaxBranchID As String
    End Structure

    Public Structure Header
        ''' <summary>
        ''' One transport document header. The Qty, Price and Amount slots are strings that
        ''' Save_Header passes through SQL_Number, so each must hold a parseable number. An empty
        ''' slot makes the save fail. IsRecord and the default DocStatus for a new document come
        ''' from Get_Header.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend DocNo As String
        Friend DocDate As String
        Friend DocTime As String
        Friend DocStatus As String
        Friend FinishDate As String
        Friend FinishTime As String
        Friend TransportCode As String
        Friend CarType1 As String
        Friend Qty1 As String
        Friend Price1 As String
        Friend Amount1 As String
        Friend CarType2 As String
        Friend Qty2 As String
        Friend Price2 As String
        Friend Amount2 As String
        Friend CarType3 As String
        Friend Qty3 As String
        Friend Price3 As String
        Friend Amount3 As String
        Friend Driver As String
        Friend Porter As String
        Friend FactoryCode As String
        Friend PickupDate As String
        Friend PickupTime As String
        Friend Note As String
        Friend CompanyID As String
        Friend BranchCode As String
    End Structure

    Public Structure Detail
        ''' <summary>
        ''' Links transport document DocNo to one source document RefDocNo. The pair is the key that
        ''' Save_Detail updates by.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend DocNo As String
        Friend RefDocNo As String
        Friend ShipDate As String
        Friend ShipTime As String
        Friend Note As String
    End Structure
    'COMMON FUNCTION
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Turns a numeric string into an invariant-culture literal that is placed into the statement
    ''' without quotes. A sign, thousands separators, surrounding spaces and an exponent are
    ''' accepted, so " 1,234.50 " becomes "1234.50" and "-3" stays "-3". An empty or non-numeric
    ''' string throws FormatException, which the calling save method catches and reports as False.
    ''' </summary>
    Private Function SQL_Number(ByVal xValue As String) As String
        Return Decimal.Parse(xValue.Trim, NumberStyles.Number Or NumberStyles.AllowExponent, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into CSQ-quoted items for an SQL IN clause. Each piece is
    ''' trimmed. If it is wrapped in matching single or double quotes, the wrapper is removed and
    ''' doubled inner quotes are collapsed, so input that is already quoted is not quoted twice. For
    ''' example, 'D01', D02,,"D03" yields the items D01, D02 and D03, each passed to CSQ and joined
    ''' with commas.
    ''' </summary>
    Private Function CSQ_List(ByVal xList As String) As String
        Dim items As New List(Of String)
        For Each part As String In xList.Split(","c)
            Dim s As String = part.Trim
            ' Requiring a length of at least 2 keeps a lone quote character from counting as both
            ' the opening and the closing quote.
            If s.Length >= 2 AndAlso s.StartsWith("'") AndAlso s.EndsWith("'") Then
                s = s.Substring(1, s.Length - 2).Replace("''", "'")
            ElseIf s.Length >= 2 AndAlso s.StartsWith("""") AndAlso s.EndsWith("""") Then
                s = s.Substring(1, s.Length - 2).Replace("""""", """")
            End If
            ' Pieces that are empty after trimming and unwrapping are skipped, such as the gap in
            ' A,,B or a bare '' pair. If every piece is skipped, the join returns an empty string.
            If s <> "" Then items.Add(CSQ(s))
        Next
        Return String.Join(",", items)
    End Function

    ''' <summary>
    ''' Inserts or updates one master row depending on record.IsRecord, which Get_Transport sets. An
    ''' update whose Type and Code match no row affects zero rows and returns False without any
    ''' message.
    ''' </summary>
    Friend Function Save_Transport(ByVal record As Record) As Boolean
        rResult = False
        Try    'เก็บ Transport
            If record.IsRecord = True Then
                ' Type and Code appear only in the WHERE clause, so an update can change the
                ' descriptive columns but never the key.
                SQL = " update transport set description = " & CSQ(record.Description) _
                & ",addr1 = " & CSQ(record.Addr1) _
                & ",addr2 = " & CSQ(record.Addr2) _
                & ",contact1 = " & CSQ(record.Contact1) _
                & ",contact2 = " & CSQ(record.Contact2) _
                & ",tel = " & CSQ(record.Tel) _
                & ",taxid = " & CSQ(record.TaxID) _
                & ",taxbranchid = " & CSQ(record.TaxBranchID) _
                & " where type = " & CSQ(record.Type) _
                & " and code = " & CSQ(record.Code)
            Else
                ' The column list and the value list must stay in the same order: ten columns,
                ' with type and code first.
                SQL = " insert into transport(type,code,description,addr1,addr2,contact1,contact2,tel,taxid,taxbranchid)" _
                & " values( " & CSQ(record.Type) & "," & CSQ(record.Code) _
                & "," & CSQ(record.Description) _
                & "," & CSQ(record.Addr1) _
                & "," & CSQ(record.Addr2) _
                & "," & CSQ(record.Contact1) _
                & "," & CSQ(record.Contact2) _
                & "," & CSQ(record.Tel) _
                & "," & CSQ(record.TaxID) _
                & "," & CSQ(record.TaxBranchID) & ")"
            End If
            ' Only a positive affected-row count counts as success and is logged. The position of
            ' the 1 in Save_Log marks the kind of change: the second numeric argument for an
            ' insert, the third for an update and the fourth for a delete.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                If record.IsRecord = True Then
                    Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Save_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Removes the master row keyed by type and code. Zero affected rows, meaning no such row
    ''' exists, returns False silently. A database error shows a message and returns False.
    ''' </summary>
    Friend Function Delete_Transport(ByVal xType As String, ByVal xCode As String) As Boolean
        rResult = False
        Try
            SQL = " delete from transport where type = " & CSQ(xType) _
            & " and code = " & CSQ(xCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                Call Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Returns True when the count of rows with this type and code is above zero. Unlike most
    ''' methods here, an exception is swallowed without a message and reads as "not found".
    ''' </summary>
    Friend Function Exist_Transport(ByVal xType As String, ByVal xCode As String) As Boolean
        rResult = False
        Try
            SQL = " select count(code) from transport where type = " & CSQ(xType) _
                & " and code = " & CSQ(xCode)
            ' Execute_Scalar_Integer returns the count, and recordAffect is reused here to hold
            ' that plain number.
            recordAffect = Execute_Scalar_Integer(False)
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

    ''' <summary>
    ''' Fills the "Province" table with a sentinel row ('-1', '== All ==') followed by the distinct
    ''' provinces of source documents already listed in transport detail. When a source document has
    ''' an empty custno, the province comes from the salesperson's employee record (p1); otherwise
    ''' it comes from the customer (p). Rows with neither province description are dropped.
    ''' </summary>
    Friend Function Select_Province_All(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " select '-1' as provcode, '== All ==' as provdesc" _
            & vbCrLf & "union" _
            & vbCrLf & "select distinct (case when th.custno='' then p1.provcode else p.provcode end) as provcode" _
            & vbCrLf & ", (case when th.custno='' then p1.provdesc else p.provdesc end) as provdesc " _
            & vbCrLf & "from transportdetail d" _
            & vbCrLf & "inner join transac_header th on d.refdocno=th.docno " _
            & vbCrLf & "left join customer c on th.custno=c.custno " _
            & vbCrLf & "left join province p on c.provcode=p.provcode " _
            & vbCrLf & "left join employee e on th.salesno=e.empcode" _
            & vbCrLf & "left join province p1 on e.provcode=p1.provcode " _
            & vbCrLf & "where (p1.provdesc is not null or p.provdesc is not null) " _
            & vbCrLf & "order by provcode"
            Fill_DataSet(dsData, "Province")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Province_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' This method and Select_Transport both fill the "Transport" table from type 'T' rows, headed
    ''' by a '-1' sentinel row. They differ only in the sentinel's caption. The '-1' code is the
    ''' value that Select_Header treats as "no transporter filter".
    ''' </summary>
    Friend Function Select_Transport_All(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " SELECT '-1' AS code, '== All ==' AS description " _
            & "UNION " _
            & "select code,description " _
            & "from transport where type = 'T' order by code"
            Fill_DataSet(dsData, "Transport")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Returns the same rows as Select_Transport_All but with a prompt caption. The '-1' code
    ''' belongs to the sentinel row, not to a real transporter.
    ''' </summary>
    Friend Function Select_Transport(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " SELECT '-1' AS code, '== Select Transport ==' AS description " _
            & "UNION " _
            & "select code,description " _
            & "from transport where type = 'T' order by code"
            Fill_DataSet(dsData, "Transport")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Fills the "Factory" table with type 'F' rows, headed by a '-1' prompt row.
    ''' </summary>
    Friend Function Select_Factory(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " SELECT '-1' AS code, '== Select Factory ==' AS description " _
            & "UNION " _
            & "select code,description " _
            & "from transport where type = 'F' order by code"
            Fill_DataSet(dsData, "Factory")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Factory", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Returns type 'C' rows headed by a '-1' prompt row. The table name is "CarType" plus
    ''' xCarType; for example, "2" gives "CarType2". This lets one DataSet hold a separate list for
    ''' each of Header's three car slots.
    ''' </summary>
    Friend Function Select_CarType(ByRef dsData As DataSet, ByVal xCarType As String) As Boolean
        rResult = False
        Try
            SQL = " SELECT '-1' AS code, '== Select Car ==' AS description " _
            & "UNION select code,description " _
            & "from transport where type = 'C' order by code"
            Fill_DataSet(dsData, "CarType" & xCarType)
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_CarType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Loads one master row into rTransport and sets IsRecord for Save_Transport. Only an ODBC
    ''' connection is read; for any other connection type, rTransport is left as passed and True is
    ''' still returned. When no row matches, IsRecord is False and only Type and Code are set, so
    ''' the other fields keep the caller's values.
    ''' </summary>
    Friend Function Get_Transport(ByRef rTransport As Record, ByVal xType As String, ByVal xCode As String) As Boolean
        rResult = False
        Try
            SQL = " select * from transport where type = " & CSQ(xType) _
            & " and code = " & CSQ(xCode)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' At most the first row is read. Type and code are taken from the arguments
                    ' rather than from the row.
                    If Odbc_Dr.Read = True Then
                        rTransport.IsRecord = True
                        rTransport.Type = xType
                        rTransport.Code = xCode
                        rTransport.Description = CV.String(Odbc_Dr.Item("Description"))
                        rTransport.Addr1 = CV.String(Odbc_Dr.Item("Addr1"))
                        rTransport.Addr2 = CV.String(Odbc_Dr.Item("Addr2"))
                        rTransport.Contact1 = CV.String(Odbc_Dr.Item("Contact1"))
                        rTransport.Contact2 = CV.String(Odbc_Dr.Item("Contact2"))
                        rTransport.Tel = CV.String(Odbc_Dr.Item("Tel"))
                        rTransport.TaxID = CV.String(Odbc_Dr.Item("TaxID"))
                        rTransport.TaxBranchID = CV.String(Odbc_Dr.Item("TaxBranchID"))
                    Else
                        rTransport.IsRecord = False
                        rTransport.Type = xType
                        rTransport.Code = xCode
                    End If
                    Odbc_Dr.Close()
            End Select
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Get_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Returns the description of the master row with this type and code. Any exception yields an
    ''' empty string without a message.
    ''' </summary>
    Friend Function Get_Transport_Desc(ByVal xType As String, ByVal xCode As String) As String
        Dim rStr As String = ""
        Try
            SQL = " select description from transport" _
            & " where type = " & CSQ(xType) _
            & " and code = " & CSQ(xCode)
            rStr = Execute_Scalar_String()
        Catch ex As Exception
            rStr = ""
        End Try
        Return rStr
    End Function
    ''' <summary>
    ''' Returns a province description by its code. An exception gives an empty string without a
    ''' message.
    ''' </summary>
    Friend Function Get_Province_Desc(ByVal xCode As String) As String
        Dim rStr As String = ""
        Try
            SQL = " select provdesc from province" _
            & " where provcode = " & CSQ(xCode)
            rStr = Execute_Scalar_String()
        Catch ex As Exception
            rStr = ""
        End Try
        Return rStr
    End Function

    ''' <summary>
    ''' Fills the "Transport" table with all maintenance columns for type 'T' rows. Unlike
    ''' Select_Transport, there is no sentinel row.
    ''' </summary>
    Friend Function Select_Transport_Data(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " select code,description,addr1,addr2,contact1,contact2,tel,taxid,taxbranchid" _
            & " from transport where type = 'T' order by code"
            Fill_DataSet(dsData, "Transport")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Transport_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Fills the "Factory" table with all maintenance columns for type 'F' rows, with no sentinel
    ''' row.
    ''' </summary>
    Friend Function Select_Factory_Data(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " select code,description,addr1,addr2,contact1,contact2,tel,taxid,taxbranchid" _
            & " from transport where type = 'F' order by code"
            Fill_DataSet(dsData, "Factory")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Factory_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Fills the "CarType" table with only code and description for car types, with no sentinel
    ''' row.
    ''' </summary>
    Friend Function Select_CarType_Data(ByRef dsData As DataSet) As Boolean
        rResult = False
        Try
            SQL = " select code,description" _
            & " from transport where type = 'C' order by code"
            Fill_DataSet(dsData, "CarType")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_CarType_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Inserts a new header or updates an existing one depending on record.IsRecord from
    ''' Get_Header. The update leaves docno, docdate, doctime, docstatus, companyid and branchcode
    ''' untouched; status changes go through Update_Header_Status. The nine quantity, price and
    ''' amount values are formatted by SQL_Number while the statement is built, so one unparseable
    ''' value fails the whole save before anything is executed.
    ''' </summary>
    Friend Function Save_Header(ByVal record As Header) As Boolean
        rResult = False
        Try    'เก็บ TransportHeader
            If record.IsRecord = True Then
                SQL = " update transportheader set transportcode = " & CSQ(record.TransportCode) _
                & ",cartype1 = " & CSQ(record.CarType1) _
                & ",qty1 = " & SQL_Number(record.Qty1) _
                & ",price1 = " & SQL_Number(record.Price1) _
                & ",amount1 = " & SQL_Number(record.Amount1) _
                & ",cartype2 = " & CSQ(record.CarType2) _
                & ",qty2 = " & SQL_Number(record.Qty2) _
                & ",price2 = " & SQL_Number(record.Price2) _
                & ",amount2 = " & SQL_Number(record.Amount2) _
                & ",cartype3 = " & CSQ(record.CarType3) _
                & ",qty3 = " & SQL_Number(record.Qty3) _
                & ",price3 = " & SQL_Number(record.Price3) _
                & ",amount3 = " & SQL_Number(record.Amount3) _
                & ",driver = " & CSQ(record.Driver) _
                & ",porter = " & CSQ(record.Porter) _
                & ",factorycode = " & CSQ(record.FactoryCode) _
                & ",pickupdate = " & CSQ(record.PickupDate) _
                & ",pickuptime = " & CSQ(record.PickupTime) _
                & ",note = " & CSQ(record.Note) _
                & ",finishdate = " & CSQ(record.FinishDate) _
                & ",finishtime = " & CSQ(record.FinishTime) _
                & " where docno = " & CSQ(record.DocNo)
            Else
                ' The column list and the value list both hold 27 entries in the same order,
                ' starting with docno. Keep them aligned when adding a field.
                SQL = " insert into transportheader(docno,docdate,doctime,docstatus" _
                & ",transportcode,cartype1,qty1,price1,amount1,cartype2,qty2,price2,amount2,cartype3,qty3,price3,amount3" _
                & ",driver,porter,factorycode,pickupdate,pickuptime,note,finishdate,finishtime" _
                & ",companyid,branchcode)" _
                & " values( " & CSQ(record.DocNo) _
                & "," & CSQ(record.DocDate) _
                & "," & CSQ(record.DocTime) _
                & "," & CSQ(record.DocStatus) _
                & "," & CSQ(record.TransportCode) _
                & "," & CSQ(record.CarType1) _
                & "," & SQL_Number(record.Qty1) _
                & "," & SQL_Number(record.Price1) _
                & "," & SQL_Number(record.Amount1) _
                & "," & CSQ(record.CarType2) _
                & "," & SQL_Number(record.Qty2) _
                & "," & SQL_Number(record.Price2) _
                & "," & SQL_Number(record.Amount2) _
                & "," & CSQ(record.CarType3) _
                & "," & SQL_Number(record.Qty3) _
                & "," & SQL_Number(record.Price3) _
                & "," & SQL_Number(record.Amount3) _
                & "," & CSQ(record.Driver) _
                & "," & CSQ(record.Porter) _
                & "," & CSQ(record.FactoryCode) _
                & "," & CSQ(record.PickupDate) _
                & "," & CSQ(record.PickupTime) _
                & "," & CSQ(record.Note) _
                & "," & CSQ(record.FinishDate) _
                & "," & CSQ(record.FinishTime) _
                & "," & CSQ(record.CompanyID) _
                & "," & CSQ(record.BranchCode) _
                & ")"
            End If
            ' As in Save_Transport, a zero row count returns False with no message and no log
            ' entry. An update for a docno that no longer exists is one such case.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                If record.IsRecord = True Then
                    Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Save_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Writes one link between a transport document and a source document. No method in this class
    ''' fills a Detail, so the caller sets IsRecord. With True, the row keyed by docno and refdocno
    ''' is updated; otherwise a new row is inserted.
    ''' </summary>
    Friend Function Save_Detail(ByVal record As Detail) As Boolean
        rResult = False
        Try    'เก็บ TransportDetail
            If record.IsRecord = True Then
                SQL = " update transportdetail set shipdate = " & CSQ(record.ShipDate) _
                & ",shiptime = " & CSQ(record.ShipTime) _
                & ",note = " & CSQ(record.Note) _
                & " where docno = " & CSQ(record.DocNo) _
                & " And refdocno = " & CSQ(record.RefDocNo)
            Else
                SQL = " insert into transportdetail(docno,refdocno,shipdate,shiptime,note)" _
                & " values( " & CSQ(record.DocNo) _
                & "," & CSQ(record.RefDocNo) _
                & "," & CSQ(record.ShipDate) _
                & "," & CSQ(record.ShipTime) _
                & "," & CSQ(record.Note) _
                & ")"
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                If record.IsRecord = True Then
                    Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Save_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Removes every detail row of one transport document. It returns True only when at least one
    ''' row was removed, so a document with no detail rows yet gives False without a message.
    ''' </summary>
    Friend Function Delete_Detail(ByVal xDocNo As String) As Boolean
        rResult = False
        Try
            SQL = " delete from transportdetail" _
            & " where docno = " & CSQ(xDocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                rResult = True
                Call Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show("ERROR : " & ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Changes only the docstatus of one header. The lookup queries exclude source documents only
    ''' while their transport header has a status other than 'C', so setting 'C' makes those
    ''' documents selectable again.
    ''' </summary>
    Friend Function Update_Header_Status(ByVal xDocNo As String, ByVal xDocStatus As String) As Boolean
        rResult = False
        Try
            SQL = " update transportheader set docstatus = " & CSQ(xDocStatus) _
            & " where docno = " & CSQ(xDocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                Call Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Update_Header_Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Sets only the finish date and time. Select_Header later shows them joined by a space as one
    ''' finishdate column.
    ''' </summary>
    Friend Function Update_Header_Finish(ByVal xDocNo As String, ByVal xFinishDate As String, ByVal xFinishTime As String) As Boolean
        rResult = False
        Try
            SQL = " update transportheader set finishdate = " & CSQ(xFinishDate) _
            & ",finishtime = " & CSQ(xFinishTime) _
            & " where docno = " & CSQ(xDocNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                Call Save_Log(CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Update_Header_Finish", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Lists headers, with transporter and factory descriptions, into the "TransportHeader" table.
    ''' Both master joins are inner joins, so a header whose transportcode has no 'T' row, or whose
    ''' factorycode has no 'F' row, is left out. docdate is compared with BETWEEN, so both bounds
    ''' are inclusive.
    ''' </summary>
    Friend Function Select_Header(ByRef dsData As DataSet, ByVal xDocStatus As String, ByVal xTransportCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        rResult = False
        Try
            SQL = " select h.pickupdate,h.pickuptime,h.docno,h.docdate,h.docstatus,concat(h.finishdate,' ',h.finishtime) as finishdate,h.note " _
            & vbCrLf & ",h.transportcode,t.description as transport_desc " _
            & vbCrLf & ",h.factorycode,f.description as factory_desc " _
            & vbCrLf & "from transportheader h " _
            & vbCrLf & "inner join transport t on h.transportcode=t.code and t.type='T' " _
            & vbCrLf & "inner join transport f on h.factorycode=f.code and f.type='F' " _
            & vbCrLf & "where docdate between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
            ' The status filter uses the first character of the chosen caption, so a caption
            ' beginning with "N" filters on 'N'. The caption "== All ==" skips the filter. An
            ' empty string throws in Substring and ends in the error message.
            If Not xDocStatus.Equals("== All ==") Then
                SQL &= " and h.docstatus = " & CSQ(xDocStatus.Substring(0, 1).Trim)
            End If
            ' '-1' is the code of the sentinel row from Select_Transport_All and means no
            ' transporter filter.
            If Not xTransportCode.Equals("-1") Then
                SQL &= " and h.transportcode = " & CSQ(xTransportCode)
            End If
            ' The ORDER BY is appended only after both optional conditions, because the conditions
            ' must stay inside the WHERE part.
            SQL &= " order by h.docdate,h.docno"
            Fill_DataSet(dsData, "TransportHeader")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Loads one header for editing. When no row exists, IsRecord is False and DocStatus defaults
    ''' to "N", which Save_Header's insert then stores. As in Get_Transport, only an ODBC connection
    ''' is read.
    ''' </summary>
    Friend Function Get_Header(ByRef rHeader As Header, ByVal xDocNo As String) As Boolean
        rResult = False
        Try
            SQL = " select * from transportheader where docno = " & CSQ(xDocNo)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read = True Then
                        rHeader.IsRecord = True
                        rHeader.DocNo = xDocNo
                        rHeader.DocDate = CV.String(Odbc_Dr.Item("DocDate"))
                        rHeader.DocTime = CV.String(Odbc_Dr.Item("DocTime"))
                        rHeader.DocStatus = CV.String(Odbc_Dr.Item("DocStatus"))
                        rHeader.TransportCode = CV.String(Odbc_Dr.Item("TransportCode"))
                        rHeader.CarType1 = CV.String(Odbc_Dr.Item("CarType1"))
                        rHeader.CarType2 = CV.String(Odbc_Dr.Item("CarType2"))
                        rHeader.CarType3 = CV.String(Odbc_Dr.Item("CarType3"))
                        ' Quantities pass through CV.Integer, and prices and amounts through
                        ' CV.Double, before being stored in the string fields. Save_Header later
                        ' parses them again with SQL_Number.
                        rHeader.Qty1 = CV.Integer(Odbc_Dr.Item("Qty1"))
                        rHeader.Qty2 = CV.Integer(Odbc_Dr.Item("Qty2"))
                        rHeader.Qty3 = CV.Integer(Odbc_Dr.Item("Qty3"))
                        rHeader.Price1 = CV.Double(Odbc_Dr.Item("Price1"))
                        rHeader.Price2 = CV.Double(Odbc_Dr.Item("Price2"))
                        rHeader.Price3 = CV.Double(Odbc_Dr.Item("Price3"))
                        rHeader.Amount1 = CV.Double(Odbc_Dr.Item("Amount1"))
                        rHeader.Amount2 = CV.Double(Odbc_Dr.Item("Amount2"))
                        rHeader.Amount3 = CV.Double(Odbc_Dr.Item("Amount3"))
                        rHeader.Driver = CV.String(Odbc_Dr.Item("Driver"))
                        rHeader.Porter = CV.String(Odbc_Dr.Item("Porter"))
                        rHeader.FactoryCode = CV.String(Odbc_Dr.Item("FactoryCode"))
                        rHeader.PickupDate = CV.String(Odbc_Dr.Item("PickupDate"))
                        rHeader.PickupTime = CV.String(Odbc_Dr.Item("PickupTime"))
                        rHeader.Note = CV.String(Odbc_Dr.Item("Note"))
                        rHeader.FinishDate = CV.String(Odbc_Dr.Item("FinishDate"))
                        rHeader.FinishTime = CV.String(Odbc_Dr.Item("FinishTime"))
                        rHeader.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        rHeader.BranchCode = CV.String(Odbc_Dr.Item("BranchCode"))
                    Else
                        rHeader.IsRecord = False
                        rHeader.DocNo = xDocNo
                        rHeader.DocStatus = "N"
                    End If
                    Odbc_Dr.Close()

            End Select
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Get_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function


    ''' <summary>
    ''' Builds candidate detail rows for the source documents named in xSelected_DocNo and fills the
    ''' "TransportDetail" table. The column layout matches what Select_Detail returns. A document
    ''' appears only if it is approved, has status 'N', is not stock-updated and is not referenced
    ''' by a transport header whose status is other than 'C'. Because no detail row exists yet,
    ''' shiptime is blank and shipdate and note come from the source document.
    ''' </summary>
    Friend Function Select_Detail_Lookup(ByRef dsData As DataSet, ByVal xTransacType As String, ByVal xSelected_DocNo As String) As Boolean
        rResult = False
        Try
            ' When salesno is 'WH', the code, name, address (branch addr2 as addr1) and phone come
            ' from the branch reached through the document's warehouse van. Otherwise an empty
            ' custno makes the employee in salesno the party. An empty, null or '0' branchno uses
            ' the customer's or employee's own address; any other branchno uses the matching
            ' customeraddress row. For example, custno 'C1' with branchno '2' reads tumbol, amphur
            ' and province from branch 2.
            SQL = " select h.shipdate,'' as shiptime, h.docno,h.docdate,h.refno,h.salesno,h.note,h.shipaddr " _
           & vbCrLf & ", (case when h.salesno='WH' then b.branchcode else (case when h.custno='' then h.salesno else h.custno end) end) as custno " _
           & vbCrLf & ", (case when h.salesno='WH' then b.branchname else (case when h.custno='' then e.empname else c.custname end) end) as custname " _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.tumbol else c.tumbol end) else ca.tumbol end) as tumbol " _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then a1.amphurdesc else a.amphurdesc end) else a2.amphurdesc end) as amphurdesc " _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then p1.provdesc else p.provdesc end) else p2.provdesc end) as provdesc " _
           & vbCrLf & ", (case when h.salesno='WH' then b.addr2 else (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.address1 else c.addr1 end) else ca.addr1 end) end) as addr1" _
           & vbCrLf & ", (case when h.salesno='WH' then '' else (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.address2 else c.addr2 end) else ca.addr2 end) end) as addr2" _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.postcode else c.postcode end) else ca.postcode end) as postcode" _
           & vbCrLf & ", (case when h.custno='' then e.contact1 else c.contact1 end) as contact1 " _
           & vbCrLf & ", (case when h.salesno='WH' then b.tel else (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.phone else c.phone end) else ca.phone end) end) as phone" _
           & vbCrLf & ", (case when h.custno='' then '' else c.taxid end) as taxid " _
           & vbCrLf & ", (case when h.custno='' then '' else c.taxbranchid end) as taxbranchid " _
           & vbCrLf & ", (case when h.transactype='3' then 'Invoice' when h.transactype='4' then 'ใบลดหนี้' " _
            & " when h.transactype='1' then 'ใบเบิก' when h.transactype='7' then 'ใบโอนสาขา' else '' end) as transactype " _
           & vbCrLf & "from transac_header h " _
           & vbCrLf & "left join customer c on h.custno=c.custno " _
           & vbCrLf & "left join customeraddress ca on h.custno=ca.custno and h.branchno=ca.branchno" _
           & vbCrLf & "left join amphur a2 on ca.amphurcode=a2.amphurcode " _
           & vbCrLf & "left join province p2 on ca.provcode=p2.provcode " _
           & vbCrLf & "left join amphur a on c.amphurcode=a.amphurcode " _
           & vbCrLf & "left join province p on c.provcode=p.provcode " _
           & vbCrLf & "left join employee e on h.salesno=e.empcode" _
           & vbCrLf & "left join amphur a1 on e.amphurcode=a1.amphurcode " _
           & vbCrLf & "left join province p1 on e.provcode=p1.provcode " _
           & vbCrLf & "left join van v on h.vanno=v.vanno and v.iswarehouse=1 " _
           & vbCrLf & "left join branch b on v.branchcode=b.branchcode " _
           & vbCrLf & "where h.docno in (" & CSQ_List(xSelected_DocNo) & ")   " _
           & vbCrLf & "and h.approved = true and h.docstatus = 'N' and h.updatestk = false " _
           & vbCrLf & "and h.docno not in (select refdocno from transportdetail where docno in (select docno from transportheader where docstatus <>'C')) " _
           & vbCrLf & "order by transactype, h.docdate,h.docno "
            Fill_DataSet(dsData, "TransportDetail")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Detail_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Reads the saved detail rows of one transport document, with the same columns as
    ''' Select_Detail_Lookup. Here shipdate, shiptime and note come from the detail row, and no
    ''' status filter is applied. A type code other than '3', '4', '1' or '7' gives a null caption,
    ''' because this CASE has no ELSE.
    ''' </summary>
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        rResult = False
        Try
            SQL = " select d.shipdate,d.shiptime, h.docno,h.docdate,h.refno,h.salesno,d.note,h.shipaddr " _
           & vbCrLf & ", (case when h.salesno='WH' then b.branchcode else (case when h.custno='' then h.salesno else h.custno end) end) as custno " _
           & vbCrLf & ", (case when h.salesno='WH' then b.branchname else (case when h.custno='' then e.empname else c.custname end) end) as custname " _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.tumbol else c.tumbol end) else ca.tumbol end) as tumbol " _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then a1.amphurdesc else a.amphurdesc end) else a2.amphurdesc end) as amphurdesc " _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then p1.provdesc else p.provdesc end) else p2.provdesc end) as provdesc " _
           & vbCrLf & ", (case when h.salesno='WH' then b.addr2 else (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.address1 else c.addr1 end) else ca.addr1 end) end) as addr1" _
           & vbCrLf & ", (case when h.salesno='WH' then '' else (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.address2 else c.addr2 end) else ca.addr2 end) end) as addr2" _
           & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.postcode else c.postcode end) else ca.postcode end) as postcode" _
           & vbCrLf & ", (case when h.custno='' then e.contact1 else c.contact1 end) as contact1 " _
           & vbCrLf & ", (case when h.salesno='WH' then b.tel else (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.phone else c.phone end) else ca.phone end) end) as phone" _
           & vbCrLf & ", (case when h.custno='' then '' else c.taxid end) as taxid" _
           & vbCrLf & ", (case when h.custno='' then '' else c.taxbranchid end) as taxbranchid" _
           & vbCrLf & ", (case when h.transactype='3' then 'Invoice' when h.transactype='4' then 'ใบลดหนี้' " _
            & " when h.transactype='1' then 'ใบเบิก' when h.transactype='7' then 'ใบโอนสาขา' end) as transactype " _
           & vbCrLf & "from transportdetail d" _
           & vbCrLf & "inner join transac_header h on d.refdocno=h.docno " _
           & vbCrLf & "left join customer c on h.custno=c.custno " _
           & vbCrLf & "left join customeraddress ca on h.custno=ca.custno and h.branchno=ca.branchno" _
           & vbCrLf & "left join amphur a2 on ca.amphurcode=a2.amphurcode " _
           & vbCrLf & "left join province p2 on ca.provcode=p2.provcode " _
           & vbCrLf & "left join amphur a on c.amphurcode=a.amphurcode " _
           & vbCrLf & "left join province p on c.provcode=p.provcode " _
           & vbCrLf & "left join employee e on h.salesno=e.empcode" _
           & vbCrLf & "left join amphur a1 on e.amphurcode=a1.amphurcode " _
           & vbCrLf & "left join province p1 on e.provcode=p1.provcode " _
           & vbCrLf & "left join van v on h.vanno=v.vanno and v.iswarehouse=1 " _
           & vbCrLf & "left join branch b on v.branchcode=b.branchcode " _
           & vbCrLf & "where d.docno = " & CSQ(xDocNo) & " " _
           & vbCrLf & "order by transactype, h.docdate,h.docno "
            Fill_DataSet(dsData, "TransportDetail")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Lists the item lines of one source document in whole cases. Each line's Qty divided by
    ''' UnitFactor is cast to an integer, and the results are summed per seq, free flag, item and
    ''' unit. For example, Qty 24 with UnitFactor 12 gives 2; on a type '4' document the sum is
    ''' negated to -2.
    ''' </summary>
    Friend Function Select_InvoiceDetail(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        rResult = False
        Try
            SQL = " select d.seq,d.isfree,d.itemcode,i.itemdesc" _
            & vbCrLf & ", (case when d.transactype='4' then -sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) else sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) end) as qtycs, u.unitname " _
            & vbCrLf & "from transac_detail d " _
            & vbCrLf & "inner join item i on d.itemcode=i.itemcode " _
            & vbCrLf & "inner join unit u on d.unitcode=u.unitcode " _
            & vbCrLf & "where d.docno =" & CSQ(xDocNo) _
            & vbCrLf & "group by d.seq,d.isfree,d.itemcode,i.itemdesc, u.unitname " _
            & vbCrLf & "order by d.seq,d.isfree,d.itemcode "
            Fill_DataSet(dsData, "InvoiceDetail")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_InvoiceDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Totals item cases over all documents in xSelected_DocNo. Grouping on transactype2 keeps
    ''' negated type '4' rows apart from all other types. An item present on both an invoice and a
    ''' type '4' document therefore shows as two rows, such as 5 and -2, rather than 3. seq is fixed
    ''' at 0 because lines from many documents are merged.
    ''' </summary>
    Friend Function Select_InvoiceDetail_Summary_Lookup(ByRef dsData As DataSet, ByVal xSelected_DocNo As String) As Boolean
        rResult = False
        Try
            SQL = " select 0 as seq,d.isfree,d.itemcode,i.itemdesc" _
            & vbCrLf & ", (case when d.transactype='4' then -sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) else sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) end) as qtycs, u.unitname " _
            & vbCrLf & ", (case when d.transactype='4' then d.transactype else '0' end) as transactype2" _
            & vbCrLf & "from transac_detail d " _
            & vbCrLf & "inner join item i on d.itemcode=i.itemcode " _
            & vbCrLf & "inner join unit u on d.unitcode=u.unitcode " _
            & vbCrLf & "where d.docno in (" & CSQ_List(xSelected_DocNo) & ")  " _
            & vbCrLf & "group by transactype2,d.isfree,d.itemcode,i.itemdesc, u.unitname " _
            & vbCrLf & "order by d.isfree,d.itemcode "
            Fill_DataSet(dsData, "InvoiceDetail_Summary")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_InvoiceDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Produces the same totals as Select_InvoiceDetail_Summary_Lookup, but for the refdocno values
    ''' already saved in transportdetail for xDocNo.
    ''' </summary>
    Friend Function Select_InvoiceDetail_Summary(ByRef dsData As DataSet, ByVal xDocNo As String) As Boolean
        rResult = False
        Try
            SQL = " select 0 as seq,d.isfree,d.itemcode,i.itemdesc" _
            & vbCrLf & ", (case when d.transactype='4' then -sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) else sum(CAST((d.Qty/d.UnitFactor) AS SIGNED)) end) as qtycs, u.unitname " _
            & vbCrLf & ", (case when d.transactype='4' then d.transactype else '0' end) as transactype2" _
            & vbCrLf & "from transac_detail d " _
            & vbCrLf & "inner join item i on d.itemcode=i.itemcode " _
            & vbCrLf & "inner join unit u on d.unitcode=u.unitcode " _
            & vbCrLf & "where d.docno in (select refdocno from transportdetail where docno = " & CSQ(xDocNo) & ")  " _
            & vbCrLf & "group by transactype2,d.isfree,d.itemcode,i.itemdesc, u.unitname " _
            & vbCrLf & "order by d.isfree,d.itemcode "
            Fill_DataSet(dsData, "InvoiceDetail_Summary")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_InvoiceDetail_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Lists open source documents of one branch that can still be put on a transport document.
    ''' These are types '3', '1', '7' and '4' that are approved, have status 'N', are not
    ''' stock-updated and are not referenced by a header whose status is other than 'C'. Unlike the
    ''' overload below, it returns the raw transactype code and matches only h.branchcode. Its
    ''' address fields come from the customer, or from the employee when custno is empty.
    ''' </summary>
    Friend Function Lookup_Transport(ByRef dsData As DataSet, ByVal xBranchCode As String) As Boolean
        rResult = False
        Try
            'หัว Invoice Service
            SQL = " select h.transactype,h.docno,h.docdate,h.shipdate,h.salesno,h.refno " _
                & vbCrLf & ", (case when h.custno='' then h.salesno else h.custno end) as custno " _
                & vbCrLf & ", (case when h.custno='' then e.empname else c.custname end) as custname " _
                & vbCrLf & ", (case when h.custno='' then e.tumbol else c.tumbol end) as tumbol " _
                & vbCrLf & ", (case when h.custno='' then a1.amphurdesc else a.amphurdesc end) as amphurdesc " _
                & vbCrLf & ", (case when h.custno='' then p1.provdesc else p.provdesc end) as provdesc " _
                & vbCrLf & "from transac_header h " _
                & vbCrLf & "left join customer c on h.custno=c.custno " _
                & vbCrLf & "left join amphur a on c.amphurcode=a.amphurcode " _
                & vbCrLf & "left join province p on c.provcode=p.provcode " _
                & vbCrLf & "left join employee e on h.salesno=e.empcode" _
                & vbCrLf & "left join amphur a1 on e.amphurcode=a1.amphurcode " _
                & vbCrLf & "left join province p1 on e.provcode=p1.provcode " _
                & vbCrLf & "where h.branchcode = " & CSQ(xBranchCode) & " " _
                & vbCrLf & "and h.transactype in ('3','1','7','4') " _
                & vbCrLf & "and h.approved = true and h.docstatus = 'N' and h.updatestk = false " _
                & vbCrLf & "and h.docno not in (select refdocno from transportdetail where docno in (select docno from transportheader where docstatus <>'C')) " _
                & vbCrLf & "order by h.docdate,h.docno "

            Fill_DataSet(dsData, "Lookup_Transport")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Lookup_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Applies the same availability rules to the types in xSelect_TransacType and also excludes
    ''' direct-ship documents. The list is parsed by CSQ_List, so both '3','4' and 3,4 work. A
    ''' document qualifies for the branch if its own branchcode matches, or if its van or from-van
    ''' is a warehouse van of that branch. Type captions and the 'WH', branch-address and employee
    ''' rules follow Select_Detail_Lookup.
    ''' </summary>
    Friend Function Lookup_Transport(ByRef dsData As DataSet, ByVal xSelect_TransacType As String, ByVal xBranchCode As String) As Boolean
        rResult = False
        Try
            SQL = " select h.docno,h.docdate,h.shipdate,h.salesno,h.refno " _
            & vbCrLf & ", (case when h.salesno='WH' then b.branchcode else (case when h.custno='' then h.salesno else h.custno end) end) as custno " _
            & vbCrLf & ", (case when h.salesno='WH' then b.branchname else (case when h.custno='' then e.empname else c.custname end) end) as custname " _
            & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then e.tumbol else c.tumbol end) else ca.tumbol end) as tumbol " _
            & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then a1.amphurdesc else a.amphurdesc end) else a2.amphurdesc end) as amphurdesc " _
            & vbCrLf & ", (case when (h.branchno is null or h.branchno='' or h.branchno ='0') then (case when h.custno='' then p1.provdesc else p.provdesc end) else p2.provdesc end) as provdesc " _
            & vbCrLf & ", (case when h.transactype='3' then 'Invoice' when h.transactype='4' then 'ใบลดหนี้' " _
             & " when h.transactype='1' then 'ใบเบิก' when h.transactype='7' then 'ใบโอนสาขา' else '' end) as transactype " _
            & vbCrLf & "from transac_header h " _
            & vbCrLf & "left join customer c on h.custno=c.custno " _
            & vbCrLf & "left join customeraddress ca on h.custno=ca.custno and h.branchno=ca.branchno " _
            & vbCrLf & "left join amphur a2 on ca.amphurcode=a2.amphurcode " _
            & vbCrLf & "left join province p2 on ca.provcode=p2.provcode " _
            & vbCrLf & "left join amphur a on c.amphurcode=a.amphurcode " _
            & vbCrLf & "left join province p on c.provcode=p.provcode " _
            & vbCrLf & "left join employee e on h.salesno=e.empcode" _
            & vbCrLf & "left join amphur a1 on e.amphurcode=a1.amphurcode " _
            & vbCrLf & "left join province p1 on e.provcode=p1.provcode " _
            & vbCrLf & "left join van v on h.vanno=v.vanno and v.iswarehouse=1 " _
            & vbCrLf & "left join van v2 on h.fromvanno=v2.vanno and v2.iswarehouse=1" _
            & vbCrLf & "left join branch b on v.branchcode=b.branchcode " _
            & vbCrLf & "where (h.branchcode = " & CSQ(xBranchCode) _
            & " or v.branchcode = " & CSQ(xBranchCode) _
            & " or v2.branchcode = " & CSQ(xBranchCode) & ")" _
            & vbCrLf & "and h.transactype in (" & CSQ_List(xSelect_TransacType) & ") " _
            & vbCrLf & "and h.approved = true and h.docstatus = 'N' and h.updatestk = false and h.directship = false " _
            & vbCrLf & "and h.docno not in (select refdocno from transportdetail where docno in (select docno from transportheader where docstatus <>'C')) " _
            & vbCrLf & "order by transactype, h.docdate,h.docno "
            Fill_DataSet(dsData, "Lookup_Transport")
            rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Lookup_Transport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Returns True when a header with this docno exists. Unlike Exist_Transport, an error shows a
    ''' message before returning False.
    ''' </summary>
    Friend Function Exist_Document(ByVal xDocNo As String) As Boolean
        rResult = False
        Try
            SQL = " select count(docno) from transportheader" _
            & " where docno = " & CSQ(xDocNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then rResult = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Exist_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function


End Class
