''' <summary>
''' Staff data access. Every method builds its SQL in sqlText and reports success through
''' succeeded, so sqlText must still hold the executed statement when it is passed to the log.
''' </summary>
Public Class Person
    Inherits Database
    ''' <summary>
    ''' Execute_NonQuery, Execute_Scalar_Integer and Fill_DataSet take no SQL argument, so each
    ''' method must put its statement in this property before calling them. The property reads and
    ''' writes the inherited sSqlCmdText directly.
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
    ''' Shared by every method below. Each method sets it to False first and returns it at the end,
    ''' so a value from an earlier call never leaks into a later one.
    ''' </summary>
    Private succeeded As Boolean
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

#Region "Public Structure"
    ''' <summary>
    ''' Input to Save_Person. IsRecord picks update (True) or insert (False), and BranchCode plus
    ''' VCode identify the row in person_master.
    ''' </summary>
    Structure MasterRecord
        Friend IsRecord As Boolean
        Friend BranchCode, VCode, Position, SalesNo, VanNo As String
        Friend Name As String
    End Structure
    ''' <summary>
    ''' Input to Save_Person_Work. BranchCode, VCode and Period identify the person_work row, and DD
    ''' is the text stored in the one day column chosen by the xDD argument.
    ''' </summary>
    Structure WorkRecord
        Friend IsRecord As Boolean
        Friend BranchCode, VCode, Period As String
        Friend DD As String
    End Structure
#End Region

    ''' <summary>
    ''' Turns a comma-separated code list into the body of an SQL in (...) clause. Each item is
    ''' trimmed and empty items are dropped, so "A1,,B2" yields two entries. One pair of surrounding
    ''' single quotes is removed and doubled quotes are undone, so 'A1' and A1 both reach CSQ as A1.
    ''' A Nothing list gives an empty string.
    ''' </summary>
    Private Function In_List(ByVal xList As String) As String
        If xList Is Nothing Then Return ""
        Dim items As New System.Collections.Generic.List(Of String)
        For Each item As String In xList.Split(","c)
            Dim v As String = item.Trim()
            If v.Length = 0 Then Continue For
            ' The length check keeps a lone "'" from being cut. "''" has length 2 and becomes an
            ' empty value, which is still passed to CSQ.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                v = v.Substring(1, v.Length - 2).Replace("''", "'")
            End If
            items.Add(CSQ(v))
        Next
        Return String.Join(",", items)
    End Function
    ''' <summary>
    ''' Builds a day column suffix that is concatenated straight into a column name without CSQ.
    ''' Only "01" to "31" get through. NumberStyles.None rejects signs and spaces, the length test
    ''' rejects "1" and "001", and the range test rejects "00" and "32".
    ''' </summary>
    Private Function Day_Column(ByVal xDD As String) As String
        Dim n As Integer
        If xDD Is Nothing OrElse xDD.Length <> 2 OrElse _
           Not Integer.TryParse(xDD, System.Globalization.NumberStyles.None, System.Globalization.CultureInfo.InvariantCulture, n) OrElse _
           n < 1 OrElse n > 31 Then
            Throw New ArgumentException("Invalid day: " & xDD)
        End If
        Return xDD
    End Function

    ''' <summary>
    ''' Writes one person_master row. An existing record is updated by branch and vcode, and a new
    ''' one is inserted with all six columns.
    ''' </summary>
    Friend Function Save_Person(ByVal record As MasterRecord) As Boolean
        succeeded = False
        Try
            If record.IsRecord Then
                sqlText = " update person_master set " & _
                    " position = " & CSQ(record.Position) & _
                    ",salesno = " & CSQ(record.SalesNo) & _
                    ",vanno = " & CSQ(record.VanNo) & _
                    ",name = " & CSQ(record.Name) & _
                    " where branchcode = " & CSQ(record.BranchCode) & _
                         " and vcode = " & CSQ(record.VCode)
            Else
                sqlText = " insert into person_master (branchcode,vcode,position,salesno,vanno,name) values ( " & _
                        CSQ(record.BranchCode) & "," & _
                        CSQ(record.VCode) & "," & _
                        CSQ(record.Position) & "," & _
                        CSQ(record.SalesNo) & "," & _
                        CSQ(record.VanNo) & "," & _
                        CSQ(record.Name) & ")"
            End If
            ' The returned row count decides the outcome. Zero rows, for example an update whose
            ' key matches nothing, returns False without a log entry or a message.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                succeeded = True
                If record.IsRecord Then
                    ' The update, insert and delete paths differ only in which of the numeric
                    ' Save_Log arguments is 1. Save_Person_Work uses the same positions, so keep
                    ' them aligned when adding a new kind of change.
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
                End If
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Save_Person", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Removes one person by branch and vcode. A key that matches no row returns False silently.
    ''' Only a row actually removed is logged.
    ''' </summary>
    Friend Function Delete_Person(ByVal xBranchCode As String, ByVal xVCode As String) As Boolean
        succeeded = False
        Try
            sqlText = " delete from person_master " & _
                " where branchcode = " & CSQ(xBranchCode) & _
                " and vcode = " & CSQ(xVCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                succeeded = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Delete_Person", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Lists all persons of a branch for display. The inline table gives each of the eight position
    ''' names a rank id, used only for ordering. The left join keeps a person whose position matches
    ''' none of the names, with a null p.id.
    ''' </summary>
    Friend Function Select_Person(ByRef dsData As DataSet, ByVal xBranchCode As String) As Boolean
        succeeded = False
        Try
            sqlText = " select m.vcode,m.name,m.position,m.salesno,m.vanno,m.branchcode " & vbCrLf & _
                " from person_master m" & vbCrLf & _
                "left join  (select '1' as id,'Salesman' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '2' as id,'Spare Salesman' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '3' as id,'Driver' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '4' as id,'Spare Driver' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '5' as id,'Trainer Fix' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '6' as id,'Trainer Rollout' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '7' as id,'Assistance Manager' as position" & vbCrLf & _
                "union " & vbCrLf & _
                "select '8' as id,'Manager' as position ) as p on m.position = p.position " & _
                " where m.branchcode = " & CSQ(xBranchCode)

            ' This is called before the order by is appended, so anything it adds to sqlText stays in
            ' the where part.
            Filter_Security_Branch(sqlText, False, "")

            sqlText &= " order by p.id,m.vcode "

            ' Loads the result into dsData under the table name "Person".
            Fill_DataSet(dsData, "Person")
            succeeded = True
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Select_Person", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Same as the branch listing but limited to the codes in xIN_VCode, which In_List turns into
    ''' CSQ-wrapped values. For example, "A1, 'B2'" becomes CSQ("A1"),CSQ("B2").
    ''' </summary>
    Friend Function Select_Person(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xIN_VCode As String) As Boolean
        succeeded = False
        Try
            sqlText = " select m.vcode,m.name,m.position,m.salesno,m.vanno,m.branchcode " & vbCrLf & _
                " from person_master m" & vbCrLf & _
                "left join  (select '1' as id,'Salesman' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '2' as id,'Spare Salesman' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '3' as id,'Driver' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '4' as id,'Spare Driver' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '5' as id,'Trainer Fix' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '6' as id,'Trainer Rollout' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '7' as id,'Assistance Manager' as position" & vbCrLf & _
                "union " & vbCrLf & _
                "select '8' as id,'Manager' as position ) as p on m.position = p.position " & _
                " where m.branchcode = " & CSQ(xBranchCode) & _
                " and m.vcode in (" & In_List(xIN_VCode) & ")"

            Filter_Security_Branch(sqlText, False, "")

            sqlText &= " order by p.id,m.vcode "

            Fill_DataSet(dsData, "Person")
            succeeded = True

        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Select_Person", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Returns True when at least one person_master row has this branch and vcode. Unlike the save
    ''' and select methods, exceptions are swallowed with no message, so an error looks the same as
    ''' a count of zero.
    ''' </summary>
    Friend Function Exist_Person(ByVal xBranchCode As String, ByVal xVCode As String) As Boolean
        succeeded = False
        Try
            sqlText = " select count(vcode) from person_master" & _
                " where branchcode = " & CSQ(xBranchCode) & _
                    " and vcode = " & CSQ(xVCode)
            ' The count comes back through recordAffect, the same field the non-query methods use
            ' for row counts.
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
        End Try

        Return succeeded
    End Function
    ''' <summary>
    ''' True when the branch already has any person_work row for the period. Errors are reported as
    ''' False without a message.
    ''' </summary>
    Friend Function Exist_Period(ByVal xBranchCode As String, ByVal xPeriod As String) As Boolean
        succeeded = False
        Try
            sqlText = " select count(period) from person_work" & _
                " where branchcode = " & CSQ(xBranchCode) & _
                    " and period = " & CSQ(xPeriod)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
        End Try

        Return succeeded
    End Function
    ''' <summary>
    ''' True when this person has a person_work row for the period. Save_Person_Work needs that
    ''' answer through WorkRecord.IsRecord to choose between update and insert.
    ''' </summary>
    Friend Function Exist_PersonWork(ByVal xBranchCode As String, ByVal xPeriod As String, ByVal xVCode As String) As Boolean
        succeeded = False
        Try
            sqlText = " select count(vcode) from person_work" & _
                " where branchcode = " & CSQ(xBranchCode) & _
                    " and period = " & CSQ(xPeriod) & _
                    " and vcode = " & CSQ(xVCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                succeeded = True
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
        End Try
        Return succeeded
    End Function

    ''' <summary>
    ''' Builds the position list for selection, with a '0' placeholder row first. The ids are single
    ''' characters, so ordering them as text gives the same order as numbers: 0, 1, 2, and so on up
    ''' to 8.
    ''' </summary>
    Friend Function Select_Position(ByRef dsData As DataSet) As Boolean
        succeeded = False
        Try
            sqlText = " Select '0' as id,'== Select ==' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '1' as id,'Salesman' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '2' as id,'Spare Salesman' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '3' as id,'Driver' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '4' as id,'Spare Driver' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '5' as id,'Trainer Fix' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '6' as id,'Trainer Rollout' as position" & vbCrLf & _
                "union" & vbCrLf & _
                "select '7' as id,'Assistance Manager' as position" & vbCrLf & _
                "union " & vbCrLf & _
                "select '8' as id,'Manager' as position " & vbCrLf & _
                "order by id "

            Fill_DataSet(dsData, "Position")
            succeeded = True
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Select_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Lists every person of the branch with the status of one day in one period. The period test
    ''' sits in the join, not the where clause, so people with no person_work row still appear with
    ''' the day read as '0'.
    ''' </summary>
    Friend Function Select_Person_Work(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xPeriod As String, ByVal xDD As String) As Boolean
        succeeded = False
        Try
            ' The validated suffix picks the column d01 to d31 used in every case below.
            xDD = Day_Column(xDD)
            ' Each day value is read as follows. '1' or '2' sets worked. Other values are treated
            ' as a code with any '2|' removed, and dd_name looks that code up in the same branch.
            ' A leading '2' sets only. For example, '2|V05' gives worked false, dd 'V05', dd_name
            ' the name of V05 and only true. Null gives all flags false and dd ''.
            sqlText = " select m.vcode,m.position,m.name,m.vanno  " & vbCrLf & _
                "                 , case when ifnull(w.d" & xDD & ",'0') in ('1','2') then true else false end  as worked " & vbCrLf & _
                ", case when ifnull(w.d" & xDD & ",'0') in ('0','1','2') then '' else replace(w.d" & xDD & ",'2|','') end  as dd " & vbCrLf & _
                ", ifnull((select name from person_master where branchcode=w.branchcode and vcode=replace(w.d" & xDD & ",'2|','')),'') as dd_name " & vbCrLf & _
                ", case when ifnull(w.d" & xDD & ",'0') like '2%' then true else false end  as only " & _
                " from person_master m " & vbCrLf & _
                      "left join  (select '1' as id,'Salesman' as position" & vbCrLf & _
                      "union" & vbCrLf & _
                      "select '2' as id,'Spare Salesman' as position" & vbCrLf & _
                      "union" & vbCrLf & _
                      "select '3' as id,'Driver' as position" & vbCrLf & _
                      "union" & vbCrLf & _
                      "select '4' as id,'Spare Driver' as position" & vbCrLf & _
                      "union" & vbCrLf & _
                      "select '5' as id,'Trainer Fix' as position" & vbCrLf & _
                      "union" & vbCrLf & _
                      "select '6' as id,'Trainer Rollout' as position" & vbCrLf & _
                      "union" & vbCrLf & _
                      "select '7' as id,'Assistance Manager' as position" & vbCrLf & _
                      "union " & vbCrLf & _
                      "select '8' as id,'Manager' as position ) as p on m.position = p.position " & _
                 " left join person_work w on m.vcode=w.vcode and m.branchcode=w.branchcode and w.period = " & CSQ(xPeriod) & _
                 " where m.branchcode = " & CSQ(xBranchCode)
            ' The order is by branch, then position rank, then vcode, matching Select_Person
            ' within a branch.
            sqlText &= " order by m.branchcode,p.id,m.vcode "
            Fill_DataSet(dsData, "PersonWork")
            succeeded = True
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Select_Person_Work", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Writes one day of one person's period row. The update sets only column dXX. The insert
    ''' creates the row with only the key columns and that one day column.
    ''' </summary>
    Friend Function Save_Person_Work(ByVal record As WorkRecord, ByVal xDD As String) As Boolean
        succeeded = False
        Try
            xDD = Day_Column(xDD)
            ' IsRecord must reflect whether the row exists. An update on a missing row affects
            ' zero rows and returns False, and an insert on an existing key fails in the catch
            ' below if the table enforces that key.
            If record.IsRecord Then
                sqlText = " update person_work set " & _
                    " d" & xDD & " = " & CSQ(record.DD) & _
                    " where branchcode = " & CSQ(record.BranchCode) & _
                         " and period = " & CSQ(record.Period) & _
                         " and vcode = " & CSQ(record.VCode)
            Else
                sqlText = " insert into person_work (branchcode,vcode,period,d" & xDD & " ) values ( " & _
                        CSQ(record.BranchCode) & "," & _
                        CSQ(record.VCode) & "," & _
                        CSQ(record.Period) & "," & _
                        CSQ(record.DD) & ")"
            End If
            ' On success the same Save_Log positions as Save_Person mark update versus insert,
            ' with the full statement, including the day column name, as the logged text.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                succeeded = True
                If record.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
                End If
            Else
                succeeded = False
            End If

        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Save_Person_Work", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
    ''' <summary>
    ''' Gives per-day totals for the branch and period as a single row whose columns are named "01"
    ''' to "31". Without a group by, a period with no rows still returns one row of nulls.
    ''' </summary>
    Friend Function Select_WorkDay(ByRef dsData As DataSet, ByVal xBranchCode As String, ByVal xPeriod As String) As Boolean
        succeeded = False
        Try
            sqlText = " select sum(d01) as '01',sum(d02) as '02',sum(d03) as '03',sum(d04) as '04',sum(d05) as '05',sum(d06) as '06',sum(d07) as '07',sum(d08) as '08',sum(d09) as '09',sum(d10) as '10'" & vbCrLf & _
                ",sum(d11) as '11',sum(d12) as '12',sum(d13) as '13',sum(d14) as '14',sum(d15) as '15',sum(d16) as '16',sum(d17) as '17',sum(d18) as '18',sum(d19) as '19',sum(d20) as '20'" & vbCrLf & _
                ",sum(d21) as '21',sum(d22) as '22',sum(d23) as '23',sum(d24) as '24',sum(d25) as '25',sum(d26) as '26',sum(d27) as '27',sum(d28) as '28',sum(d29) as '29',sum(d30) as '30'" & vbCrLf & _
                ",sum(d31) as '31' " & vbCrLf & _
                "from person_work w" & vbCrLf & _
                "inner join person_master m on w.vcode=m.vcode and w.branchcode=m.branchcode " & vbCrLf & _
                "where w.period = " & CSQ(xPeriod) & _
                " and m.branchcode = " & CSQ(xBranchCode) & " "
            ' Stored in dsData as table "WorkDay", with one column per day in day order.
            Fill_DataSet(dsData, "WorkDay")
            succeeded = True
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Select_WorkDay", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
End Class
