' Provides shared helpers for building SQL text and formatting values. The Filter_Security_
' overloads read Login_Account from mDeclaration. For a user whose trimmed, lower-cased GroupID is
' not one of four administrative names, they append a WHERE or AND clause that limits BranchCode
' or SalesNo through a subquery. The caller says whether the clause opens the WHERE. The other
' functions quote strings for SQL, pad fixed-length values, map DBNull to empty, add or strip
' thousands separators, reorder a dd/mm/yyyy date into yyyy/mm/dd, and left-pad numbers with
' zeros.
Imports System.Windows.Forms

Module mdlFunction
    Public p_IsMdiLoadAlready As Boolean = False

    ''' <summary>
    ''' Relies on fixed positions, not on separators: "25/01/2015" gives Right 4 "2015", Mid(4,2)
    ''' "01" and Left 2 "25", returning "2015/01/25". Blank or whitespace-only input returns "".
    ''' </summary>
    Public Function RevertStringDateFormat(ByVal getDateStringDDMMYYYY As String) As String
        Dim rValue As String
        Dim DD As String, MM As String, YYYY As String

        If getDateStringDDMMYYYY.Trim = "" Then
            rValue = ""
        Else
            YYYY = Microsoft.VisualBasic.Right(getDateStringDDMMYYYY, 4)
            MM = Mid(getDateStringDDMMYYYY, 4, 2)
            DD = Microsoft.VisualBasic.Left(getDateStringDDMMYYYY, 2)
            rValue = YYYY + "/" + MM + "/" + DD
        End If
        Return rValue
    End Function
    ''' <summary>
    ''' Changes icmdtext in place and also returns it. Administrative groups get the text back
    ''' unchanged.
    ''' </summary>
    Friend Function Filter_Security_Branch(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    ' A blank EmpCode makes UserID the key looked up in EmpOfBranch. Otherwise
                    ' EmpCode is used.
                    If Login_Account.EmpCode.Trim = "" Then
                        ' True means this is the first condition, so " WHERE" is added. False
                        ' joins onto existing conditions with " AND".
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        icmdtext = icmdtext & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        icmdtext = icmdtext & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function


    ''' <summary>
    ''' Same as the two-argument overload, except that iPrefix_Table is glued directly onto the
    ''' column name. The caller must include the separator, for example "S." gives "S.SalesNo".
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    ' No clause is added when EmpCode is blank, so such users are not limited by
                    ' sales number.
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        ' EmpCode is non-blank at this point, and the appended clause is built
                        ' from EmpCode.
                        If Login_Account.UserID.Trim = "" Then
                            ' The subquery matches the employee's own code and every employee
                            ' whose ManagerNo is that code, so a manager also sees their staff's
                            ' rows.
                            icmdtext = icmdtext & " " & iPrefix_Table & "SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                        ElseIf Login_Account.EmpCode.Trim = "" Then
                            icmdtext = icmdtext & " " & iPrefix_Table & "SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.UserID) & " OR ManagerNo = " & CSQ(Login_Account.UserID) & ")"
                        Else
                            icmdtext = icmdtext & " " & iPrefix_Table & "SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                        End If
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
    ''' <summary>
    ''' Overload without a table prefix. The clause names SalesNo unqualified, so it only suits
    ''' queries where that column is unambiguous.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        If Login_Account.UserID.Trim = "" Then
                            icmdtext = icmdtext & " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                        ElseIf Login_Account.EmpCode.Trim = "" Then
                            icmdtext = icmdtext & " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.UserID) & " OR ManagerNo = " & CSQ(Login_Account.UserID) & ")"
                        Else
                            icmdtext = icmdtext & " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                        End If
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
    ''' <summary>
    ''' Add Where opr And to string sql
    ''' </summary>
    ''' <param name="icmdtext"></param>
    ''' <param name="WHERE_Condition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Filter_Security_Branch(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
                Case Else
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If

                        ' With a prefix of "B." the clause reads " B.BranchCode IN (...)".
                        icmdtext = icmdtext & " " & iPrefix_Table & "BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If

                        icmdtext = icmdtext & " " & iPrefix_Table & "BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    Return True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    '*****************************************************************************
    'ชื่อ Function	: CSQ
    'คำอธิบาย          : เพิ่ม Single Code (') หน้าและหลังค่านั้น (สำหรับความยาวตามจริง)
    'รับค่า	Expresstion (String)
    'คืนค่า	CSQ("SA")->'SA', CSQ("DFg'")->'DFg'', CSQ("45")->'45'
    'เทคนิค	   ใส่ Single Code หัว+ท้าย Insert Expresstion, ค้น 1 ลบ 1, แทน 2
    'ดัดแปลง	31/10/2006
    '*****************************************************************************
    Public Function _CSQ_(ByVal Expresstion As String) As String
        Dim rtnVal As String
        rtnVal = Replace(Expresstion, "'", "''")
        rtnVal = "'" & rtnVal & "'"
        Return rtnVal
    End Function
    ''' <summary>
    ''' Wraps in double quotes only. Embedded double quotes are left as they are.
    ''' </summary>
    Public Function CVDQuot(ByVal Expresstion As String) As String
        Dim rtnVal As String
        rtnVal = Expresstion
        rtnVal = """" & rtnVal & """"
        Return rtnVal
    End Function
    ''' <summary>
    ''' Truncates to FixedLength, pads with spaces on the left only for RightAlign, then escapes and
    ''' quotes. CSQRA("AB", 5) gives "'   AB'". Escaping happens after padding, so "O'B" with length
    ''' 3 becomes "'O''B'", which is longer than 3 inside the quotes. DBNull pads an empty string.
    ''' </summary>
    Public Function CSQRA(ByVal Expression As Object, ByVal FixedLength As Integer _
                          , Optional ByVal Align As EnumAlignment = EnumAlignment.RightAlign) As String
        Dim rtnVal As String
        If IsDBNull(Expression) Then
            rtnVal = ""
        Else
            rtnVal = Left(Expression, FixedLength)
        End If
        If Align = EnumAlignment.RightAlign Then
            rtnVal = rtnVal.PadLeft(FixedLength)
        End If
        rtnVal = Replace(rtnVal, "'", "''")
        rtnVal = "'" & rtnVal & "'"
        Return rtnVal
    End Function
    ''' <summary>
    ''' In CSQRA only RightAlign changes the output. LeftAlign and CenterAlign both leave the
    ''' truncated value unpadded.
    ''' </summary>
    Public Enum EnumAlignment
        LeftAlign
        CenterAlign
        RightAlign
    End Enum
    ''' <summary>
    ''' Maps DBNull to "" so database values can be assigned to strings. Any other value goes
    ''' through implicit conversion to String.
    ''' </summary>
    Public Function CString(ByVal Expression As Object) As String
        Dim rtnVal As String
        If IsDBNull(Expression) Then
            rtnVal = ""
        Else
            rtnVal = Expression
        End If
        Return rtnVal
    End Function
    ''' <summary>
    ''' Val parses the value, and the format mask takes DecimalPlaces zeros: 1234.5 with 2 gives
    ''' "1,234.50", and with 0 gives "1,235".
    ''' </summary>
    Public Function CNumberWithComma(ByVal Expression As Object, Optional ByVal DecimalPlaces As Integer = 0) As String
        Dim rtnVal As String
        If IsDBNull(Expression) Then
            rtnVal = ""
        Else
            If IsNumeric(Expression) Then
                If DecimalPlaces = 0 Then
                    rtnVal = Format(Val(Expression), "#,##0")
                Else
                    rtnVal = Format(Val(Expression), "#,##0." & StrDup(DecimalPlaces, "0"))
                End If
                CNumberWithComma = rtnVal
            Else
                rtnVal = "ไม่สามารถแปลง " & Expression & " ให้เป็นจำนวนได้" & vbCrLf
                rtnVal = rtnVal & "เพราะ " & Expression & " ไม่ใช่ตัวเลข"
                MsgBox(rtnVal)
                rtnVal = Expression
            End If
        End If
        Return rtnVal
    End Function

    ''' <summary>
    ''' Removes every comma, so "1,234.50" becomes "1234.50". DBNull gives "".
    ''' </summary>
    Public Function CNumberWithoutComma(ByVal Expression As Object) As String
        Dim rtnVal As String
        If IsDBNull(Expression) Then
            rtnVal = ""

        Else
            rtnVal = Replace(Expression, ",", "")
        End If
        Return rtnVal

    End Function
    Public Enum TypeOfField
        typeString
        typeIntegerOrLong
        typeSingleOrDouble
        typeDateTime
        typeBoolean
        typeBit
        typeString2Date          '2015/01/25
    End Enum
    ''' <summary>
    ''' Pads with "0" up to Digit characters: ZeroPrefix(7, 3) gives "007". The count passed to
    ''' StrDup is Digit minus the length of the number's text, so Digit must be at least that
    ''' length. A minus sign counts toward the length, so -5 uses two characters.
    ''' </summary>
    Public Function ZeroPrefix(ByVal Number As Integer, ByVal Digit As Integer) As String
        Return StrDup(Digit - Number.ToString().Length, "0") & Number
    End Function

End Module
