' Reads and writes application settings held in two tables. SysConf holds tax, promotion,
' order-count and head-office settings. SystemConf holds keyed PropertyName rows, each with a Seq
' and three value columns. Every method first stores its SQL in the inherited command text through
' the private sqlstr property, then calls an inherited execute or fill helper, so calls on one
' instance must not overlap. Row-changing writes are passed to LANRERO.Save_Log, and many
' SystemConf reads pass through S3DES.DecryptData before returning. Errors are caught inside each
' method: some show a message box, and several getters fall back quietly to an empty string, zero
' or a fixed default.
Imports System.Data.SqlClient
Imports System.Data.Odbc

Public Class SysConf : Inherits Database
    ''' <summary>
    ''' Every query in this class is staged through this property before an inherited Execute_ or
    ''' Fill_ helper runs, so it must be set immediately before each such call.
    ''' </summary>
    Private Property sqlstr() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag written by the Boolean methods below just before they return it; its
    ''' value is only meaningful right after the call that set it.
    ''' </summary>
    Private OK As Boolean

    ''' <summary>
    ''' Used only for DecryptData on values read back from SystemConf; nothing in this class
    ''' encrypts before writing.
    ''' </summary>
    Dim S3DES As New SimpleTripleDES

    ''' <summary>
    ''' One field per SysConf column, in the same order that AddSysConf lists the columns in its
    ''' INSERT.
    ''' </summary>
    Public Structure SysConfType
        Public VATTYPE As String
        Public TaxRate As Single
        Public SaftyFactor As Single
        Public Password As String
        Public TargetType As String
        Public PromBy As String

        Public DiscPromByItem1 As String
        Public DiscPromByItem2 As String
        Public DiscPromByItem3 As String

        Public DiscPromByGroup1 As String
        Public DiscPromByGroup2 As String
        Public DiscPromByGroup3 As String


        Public FreeItemPromByItem1 As String
        Public FreeItemPromByItem2 As String
        Public FreeItemPromByItem3 As String

        Public FreeItemPromByGroup1 As String
        Public FreeItemPromByGroup2 As String
        Public FreeItemPromByGroup3 As String


        Public DirectShipPromByItem1 As String
        Public DirectShipPromByItem2 As String
        Public DirectShipPromByItem3 As String

        Public DirectShipPromByGroup1 As String
        Public DirectShipPromByGroup2 As String
        Public DirectShipPromByGroup3 As String

        Public NumOrder As Short
        Public IsHeadOffice As Short
    End Structure

    ''' <summary>
    ''' Seeds default rows when they are absent, so calling it again on a seeded database inserts
    ''' nothing. The two blocks have separate Try blocks, so a failure in the position seed does not
    ''' stop the van seed; the result is False if either block throws.
    ''' </summary>
    Public Function Checking_Detault_Data() As Boolean
        Checking_Detault_Data = True


        Try


            ' The six positions are seeded only when the table is completely empty, not when
            ' individual codes are missing.
            sqlstr = "SELECT COUNT(*) FROM position"

            If Execute_Scalar_Integer(False) = 0 Then
                ' The six INSERTs run as one batch in one transaction. A count above zero commits
                ' all of them; otherwise the batch is rolled back.
                sqlstr = " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('OTHER','OTHER','6');"
                sqlstr &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P01','Sales','1');"
                sqlstr &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P02','Supervisor','2');"
                sqlstr &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P03','Manager','3');"
                sqlstr &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P04','General Manager','4');"
                sqlstr &= " INSERT INTO Position (PositionCode,PositionName,PositionLevel) VALUES('P05','Director Manager','5');"
                BEGIN_TRANS()
                If Execute_NonQuery(False) > 0 Then
                    COMMIT_TRANS()
                Else
                    ROLLBACK_TRANS()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Checking_Detault_Data-position")
            Checking_Detault_Data = False
            ROLLBACK_TRANS()
        End Try

        Try
            ' Unlike the position check, this checks for the specific van code '000' and inserts
            ' only that row.
            sqlstr = "SELECT COUNT(*) FROM VAN WHERE VanNo ='000'"

            If Execute_Scalar_Integer(False) = 0 Then
                sqlstr = "INSERT INTO Van (VanNo,VanDesc) VALUES ('000','Van Default')"
                BEGIN_TRANS()
                If Execute_NonQuery(False) > 0 Then
                    COMMIT_TRANS()
                Else
                    ROLLBACK_TRANS()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Checking_Detault_Data-VAN")
            Checking_Detault_Data = False
            ROLLBACK_TRANS()
        End Try
    End Function

    ''' <summary>
    ''' Inserts one SysConf row and returns the affected-row count, 1 on success. The numeric fields
    ''' are concatenated as text, while the string fields go through CSQ.
    ''' </summary>
    Function AddSysConf(ByVal record As SysConfType) As Short
        Try

            sqlstr = "INSERT INTO SysConf(VATTYPE, TaxRate, SaftyFactor, Password, TargetType, PromBy, DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3, FreeItemPromByItem1, FreeItemPromByItem2, FreeItemPromByItem3, FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3, DirectShipPromByItem1, DirectShipPromByItem2, DirectShipPromByItem3, DirectShipPromByGroup1, DirectShipPromByGroup2, DirectShipPromByGroup3, NumOrder, IsHeadOffice) VALUES(" & _
            CSQ(record.VATTYPE) & ", " & _
            record.TaxRate & ", " & _
            record.SaftyFactor & ", " & _
            CSQ(record.Password) & ", " & _
            CSQ(record.TargetType) & ", " & _
            CSQ(record.PromBy) & ", " & _
            CSQ(record.DiscPromByItem1) & ", " & _
            CSQ(record.DiscPromByItem2) & ", " & _
            CSQ(record.DiscPromByItem3) & ", " & _
            CSQ(record.DiscPromByGroup1) & ", " & _
            CSQ(record.DiscPromByGroup2) & ", " & _
            CSQ(record.DiscPromByGroup3) & ", " & _
            CSQ(record.FreeItemPromByItem1) & ", " & _
            CSQ(record.FreeItemPromByItem2) & ", " & _
            CSQ(record.FreeItemPromByItem3) & ", " & _
            CSQ(record.FreeItemPromByGroup1) & ", " & _
            CSQ(record.FreeItemPromByGroup2) & ", " & _
            CSQ(record.FreeItemPromByGroup3) & ", " & _
            CSQ(record.DirectShipPromByItem1) & ", " & _
            CSQ(record.DirectShipPromByItem2) & ", " & _
            CSQ(record.DirectShipPromByItem3) & ", " & _
            CSQ(record.DirectShipPromByGroup1) & ", " & _
            CSQ(record.DirectShipPromByGroup2) & ", " & _
            CSQ(record.DirectShipPromByGroup3) & ", " & _
            record.NumOrder & ", " & _
            record.IsHeadOffice & ")"


            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                ' Across this class the single 1 among the last five Save_Log arguments marks the
                ' operation. It is in the second of those positions for inserts, the third for
                ' updates and the fourth for deletes.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlstr, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to SysConf!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' The UPDATE has no WHERE clause, so it rewrites every SysConf row with the same values; the
    ''' table is used as a single settings record.
    ''' </summary>
    Function EditSysConf(ByVal record As SysConfType) As Short
        Try

            sqlstr = "UPDATE SysConf SET " & _
            "VATTYPE = " & CSQ(record.VATTYPE) & ", " & _
            "TaxRate = " & record.TaxRate & ", " & _
            "SaftyFactor = " & record.SaftyFactor & ", " & _
            "Password = " & CSQ(record.Password) & ", " & _
            "TargetType = " & CSQ(record.TargetType) & ", " & _
            "PromBy = " & CSQ(record.PromBy) & ", " & _
            "DiscPromByItem1 = " & CSQ(record.DiscPromByItem1) & ", " & _
            "DiscPromByItem2 = " & CSQ(record.DiscPromByItem2) & ", " & _
            "DiscPromByItem3 = " & CSQ(record.DiscPromByItem3) & ", " & _
            "DiscPromByGroup1 = " & CSQ(record.DiscPromByGroup1) & ", " & _
            "DiscPromByGroup2 = " & CSQ(record.DiscPromByGroup2) & ", " & _
            "DiscPromByGroup3 = " & CSQ(record.DiscPromByGroup3) & ", " & _
            "FreeItemPromByItem1 = " & CSQ(record.FreeItemPromByItem1) & ", " & _
            "FreeItemPromByItem2 = " & CSQ(record.FreeItemPromByItem2) & ", " & _
            "FreeItemPromByItem3 = " & CSQ(record.FreeItemPromByItem3) & ", " & _
            "FreeItemPromByGroup1 = " & CSQ(record.FreeItemPromByGroup1) & ", " & _
            "FreeItemPromByGroup2 = " & CSQ(record.FreeItemPromByGroup2) & ", " & _
            "FreeItemPromByGroup3 = " & CSQ(record.FreeItemPromByGroup3) & ", " & _
            "DirectShipPromByItem1 = " & CSQ(record.DirectShipPromByItem1) & ", " & _
            "DirectShipPromByItem2 = " & CSQ(record.DirectShipPromByItem2) & ", " & _
            "DirectShipPromByItem3 = " & CSQ(record.DirectShipPromByItem3) & ", " & _
            "DirectShipPromByGroup1 = " & CSQ(record.DirectShipPromByGroup1) & ", " & _
            "DirectShipPromByGroup2 = " & CSQ(record.DirectShipPromByGroup2) & ", " & _
            "DirectShipPromByGroup3 = " & CSQ(record.DirectShipPromByGroup3) & ", " & _
            "NumOrder = " & record.NumOrder & ", " & _
            "IsHeadOffice = " & record.IsHeadOffice

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlstr, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to SysConf!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns True whether or not any rows were deleted; only an exception gives False. The log
    ''' entry is written only when at least one row was removed.
    ''' </summary>
    Friend Function Delete_SysConf() As Boolean
        Try
            sqlstr = "DELETE FROM SysConf"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                OK = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlstr, 0, 0, 0, 1, 0)
            Else
                OK = True
            End If
        Catch ex As Exception
            OK = False
            MessageBox.Show(ex.Message, "Delete_SysConf", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return OK
    End Function

    ''' <summary>
    ''' Loads the whole SysConf table into a DataTable named "SysConf"; on failure it shows a
    ''' message and returns Nothing, so callers must check for it.
    ''' </summary>
    Function GetSysConf() As DataTable
        Dim dt As DataTable
        Try
            sqlstr = "SELECT * FROM SysConf"
            dt = New DataTable("SysConf")
            Fill_DataTable(dt, "SysConf")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read sysconf data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The TaxRate value is read as a Double and narrowed to Single; if the read throws, the result
    ''' is 0.
    ''' </summary>
    Function GetVatRate() As Single
        Dim vat As Single
        Try
            sqlstr = "SELECT TaxRate FROM SysConf"

            vat = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read TaxRate data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vat
    End Function

    ''' <summary>
    ''' If the read throws, the result is the default for an unassigned String, Nothing.
    ''' </summary>
    Function GetVatType() As String
        Dim vatType As String
        Try
            sqlstr = "SELECT VatType FROM SysConf"

            vatType = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read VatType data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vatType
    End Function

    Function GetTargetType() As String
        Dim targetType As String
        Try
            sqlstr = "SELECT TargetType FROM SysConf"

            targetType = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read TargetType data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return targetType
    End Function

    Function GetPromBy() As String
        Dim promBy As String
        Try
            sqlstr = "SELECT PromBy FROM SysConf"

            promBy = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read PromBy data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return promBy
    End Function

    Function GetSaftyFactor() As Single
        Dim saftyFactor As Single
        Try
            sqlstr = "SELECT SaftyFactor FROM SysConf"

            saftyFactor = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read SaftyFactor data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return saftyFactor
    End Function

    ''' <summary>
    ''' The integer read is assigned to a Short, so a stored NumOrder outside the Short range raises
    ''' an overflow that the Catch turns into a message and a result of 0.
    ''' </summary>
    Function GetNumOrder() As Short
        Dim numOrder As Short
        Try
            sqlstr = "SELECT NumOrder FROM SysConf"

            numOrder = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read NumOrder data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return numOrder
    End Function

    ''' <summary>
    ''' Same read pattern as GetNumOrder; 0 is returned both on failure and when the stored value is
    ''' 0.
    ''' </summary>
    Function GetIsHeadOffice() As Short
        Dim isHeadOffice As Short
        Try
            sqlstr = "SELECT IsHeadOffice FROM SysConf"

            isHeadOffice = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read IsHeadOffice data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return isHeadOffice
    End Function

#Region "Structure"

    '--------------------------------------------------
    '   SystemConfig Table
    '--------------------------------------------------

    Structure SystemConf
        ''' <summary>
        ''' Set by Get_SystemConf when a matching row was found. Save_SystemConf uses it to choose
        ''' between UPDATE and INSERT.
        ''' </summary>
        Friend IsRecord As Boolean
        ''' <summary>
        ''' Together with PropertyName this identifies the row that Save_SystemConf updates; for a
        ''' new row, Get_MaxSeq supplies the next free number.
        ''' </summary>
        Friend Seq As Integer
        Friend PropertyName As String
        Friend Value1 As String
        Friend Value2 As String
        Friend Value3 As String
    End Structure

#End Region

#Region "SystemConfig Table"

    '*****************************************************************************************************************************************
    '   SystemConfig Table            SystemConfig Table             SystemConfig Table            SystemConfig Table            SystemConfig Table
    '*****************************************************************************************************************************************

    '####################################################
    '   SystemConfig Command
    '####################################################
    'Insert/Update SystemConfig
    Friend Function Save_SystemConf(ByVal rSystemConf As SystemConf) As Boolean

        Try
            If rSystemConf.IsRecord = True Then
                ' The update matches on both Seq and PropertyName. A record whose Seq differs from
                ' the stored one affects 0 rows, and the function then returns False.
                sqlstr = " UPDATE SystemConf SET Value1 = " & CSQ(rSystemConf.Value1) & _
                         ",Value2 = " & CSQ(rSystemConf.Value2) & _
                         ",Value3 = " & CSQ(rSystemConf.Value3) & _
                         " WHERE Seq = " & rSystemConf.Seq & _
                         " AND PropertyName = " & CSQ(rSystemConf.PropertyName)
            Else
                sqlstr = " INSERT INTO SystemConf(Seq,PropertyName,Value1,Value2,Value3) " & _
                         "VALUES( " & rSystemConf.Seq & "," & CSQ(rSystemConf.PropertyName) & "," & CSQ(rSystemConf.Value1) & "," & CSQ(rSystemConf.Value2) & "," & CSQ(rSystemConf.Value3) & ")"

            End If

            recordAffect = Execute_NonQuery(False)

            ' Success means at least one row changed; the log flag follows the same IsRecord
            ' choice that built the SQL.
            If recordAffect >= 1 Then
                OK = True
                If rSystemConf.IsRecord = True Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlstr, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlstr, 0, 1, 0, 0, 0)
                End If
            Else
                OK = False
            End If
        Catch ex As Exception
            OK = False
            MessageBox.Show(ex.Message, "Save_SystemConf", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return OK

    End Function

    'Get SystemConf
    Friend Function Get_SystemConf(ByRef rSystemConf As SystemConf, ByVal xPropertyName As String) As Boolean

        Try

            sqlstr = " SELECT Seq,PropertyName,Value1,Value2,Value3 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)
            Execute_Reader()

            ' The reader is consumed only for the ODBC connection type. For any other type,
            ' rSystemConf is left as passed in, yet the function still returns True.
            Dim lUseConnType As String = LANRERO.Use_Connection_Type.ToUpper

            If lUseConnType = "ODBC" Then
                If Odbc_Dr.Read() Then
                    rSystemConf.IsRecord = True
                    rSystemConf.Seq = CV.Integer(Odbc_Dr("Seq"))
                    rSystemConf.PropertyName = CV.String(Odbc_Dr("PropertyName"))
                    ' All three value columns are decrypted on read; a failure in any of them
                    ' lands in the Catch and returns False.
                    rSystemConf.Value1 = S3DES.DecryptData(CV.String(Odbc_Dr("Value1")))
                    rSystemConf.Value2 = S3DES.DecryptData(CV.String(Odbc_Dr("Value2")))
                    rSystemConf.Value3 = S3DES.DecryptData(CV.String(Odbc_Dr("Value3")))
                Else
                    rSystemConf.IsRecord = False
                    rSystemConf.PropertyName = xPropertyName
                End If
                Odbc_Dr.Close()
            End If

            OK = True
        Catch ex As Exception
            OK = False
            MessageBox.Show(ex.Message, "Get_SystemConf", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


        Return OK
    End Function

    'Get Max(Seq)
    Friend Function Get_MaxSeq() As Integer

        Get_MaxSeq = 0

        Try

            sqlstr = " SELECT MAX(Seq) FROM SystemConf"

            Get_MaxSeq = Execute_Scalar_Integer(False)

        Catch
            Get_MaxSeq = 0
        End Try
        Return Get_MaxSeq + 1
    End Function

    'Select SystemConfig
    Friend Function Select_SystemConf(ByRef dsData As DataSet) As Boolean
        Try

            sqlstr = " SELECT Seq,PropertyName,Value1,Value2,Value3 FROM SystemConf ORDER BY Seq,PropertyName"
            Fill_DataSet(dsData, "SystemConfig")
            OK = True
        Catch ex As Exception
            OK = False
            MessageBox.Show(ex.Message, "Select_SystemConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return OK

    End Function

    '####################################################
    '   SystemConfig Function
    '####################################################


    'Select SystemConfig
    Friend Function Select_SystemConfig(ByRef dsData As DataSet) As Boolean
        Try

            sqlstr = " SELECT Seq,PropertyName,Value1,Value2,Value3 FROM SystemConf ORDER BY Seq,PropertyName"
            Fill_DataSet(dsData, "SystemConfig")
            OK = True
        Catch ex As Exception
            OK = False
            MessageBox.Show(ex.Message, "Select_SystemConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return OK

    End Function

    'Get  String
    Friend Function Get_SystemConfig_Value1_NoEncypt(ByVal xPropertyName As String) As String

        Get_SystemConfig_Value1_NoEncypt = ""

        Try

            sqlstr = " SELECT Value1 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            Get_SystemConfig_Value1_NoEncypt = Execute_Scalar_String()

        Catch
            Get_SystemConfig_Value1_NoEncypt = ""
        End Try

    End Function

    'Get  String ตรวจสอบค่า SysConf ที่มีการ Encrypt หรือจำเป็น ให้การตรวจสอบค่าที่มีการ Encrypt มี Field ในการตรวจสอบ
    Friend Function Get_SystemConfig_Value1_Encypt_Check(ByVal xPropertyName As String) As String

        Get_SystemConfig_Value1_Encypt_Check = ""
        Dim dt As New DataTable()
        Try

            sqlstr = " SELECT Value1,Value2 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            ' Only the first matching row is used; with no match, the result stays the empty
            ' string set above.
            Fill_DataTable(dt, sqlstr, "SystemConf")
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow
                dr = dt.Rows(0)
                Get_SystemConfig_Value1_Encypt_Check = CV.String(dr.Item("Value1"))

                If Not CV.String(dr.Item("Value2")) = "NoEncypt" Then
                    Get_SystemConfig_Value1_Encypt_Check = S3DES.DecryptData(Get_SystemConfig_Value1_Encypt_Check)
                End If

            End If
        Catch
            Get_SystemConfig_Value1_Encypt_Check = ""
        End Try

    End Function

    '#################################################################################################
    'Get  String
    Friend Function Get_SystemConfig_Value1(ByVal xPropertyName As String) As String

        Get_SystemConfig_Value1 = ""

        Try

            sqlstr = " SELECT Value1 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            Get_SystemConfig_Value1 = Execute_Scalar_String()
            If Not Get_SystemConfig_Value1.StartsWith("http://") Then
                Get_SystemConfig_Value1 = S3DES.DecryptData(Get_SystemConfig_Value1)
            End If

        Catch
            Get_SystemConfig_Value1 = ""
        End Try

    End Function

    '#################################################################################################
    'Get  String
    Friend Function Get_SystemConfig_Value1_Encrypt(ByVal xPropertyName As String) As String

        Get_SystemConfig_Value1_Encrypt = ""

        Try

            sqlstr = " SELECT Value1 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            Get_SystemConfig_Value1_Encrypt = Execute_Scalar_String()
            If Not Get_SystemConfig_Value1_Encrypt.StartsWith("http://") Then
                Get_SystemConfig_Value1_Encrypt = S3DES.DecryptData(Get_SystemConfig_Value1_Encrypt)
            End If

        Catch
            Get_SystemConfig_Value1_Encrypt = ""
        End Try

    End Function

    '#################################################################################################
    'Get  Integer 
    Friend Function Get_SystemConfig_Use_Round_Digit(ByVal xPropertyName As String, ByRef xLANRERO_Use As Integer) As Integer


        Try

            sqlstr = " SELECT Value1 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            xLANRERO_Use = Execute_Scalar_Integer(False)
            If xLANRERO_Use = 0 Then
                xLANRERO_Use = 4
            End If
        Catch
            xLANRERO_Use = 4
        End Try

        Return xLANRERO_Use

    End Function

    '#################################################################################################
    'Get Value2
    Friend Function Get_SystemConfig_Value2(ByVal xPropertyName As String) As String

        Get_SystemConfig_Value2 = ""

        Try

            sqlstr = " SELECT Value2 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            Get_SystemConfig_Value2 = S3DES.DecryptData(Execute_Scalar_String())

        Catch
            Get_SystemConfig_Value2 = ""
        End Try

    End Function
    'Get Value3
    Friend Function Get_SystemConfig_Value3(ByVal xPropertyName As String) As String

        Get_SystemConfig_Value3 = ""

        Try

            sqlstr = " SELECT Value3 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            Get_SystemConfig_Value3 = S3DES.DecryptData(Execute_Scalar_String())


        Catch
            Get_SystemConfig_Value3 = ""
        End Try

    End Function

    '#################################################################################################
    Friend Function Get_SystemConfig_Value1_String(ByVal xPropertyName As String, ByRef LANRERO_Use As String) As Boolean

        Try

            sqlstr = " SELECT Value1 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            LANRERO_Use = Execute_Scalar_String()
            OK = True

        Catch ex As Exception
            LANRERO_Use = ""
            OK = False
        End Try

        Return OK

    End Function
    ''' <summary>
    ''' Decrypts Value1 and then converts it with CInt, so stored text that does not decrypt to a
    ''' number gives 0 and False.
    ''' </summary>
    Friend Function Get_SystemConfig_Value1_Integer(ByVal xPropertyName As String, ByRef LANRERO_Use As Integer) As Boolean

        Try
            sqlstr = " SELECT Value1 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            LANRERO_Use = CInt(S3DES.DecryptData(Execute_Scalar_String()))
            OK = True
        Catch ex As Exception
            LANRERO_Use = 0
            OK = False
        End Try

        Return OK

    End Function

    ''' <summary>
    ''' Same as Get_SystemConfig_Value1_String but for Value3, again without decryption.
    ''' </summary>
    Friend Function Get_SystemConfig_Value3_String(ByVal xPropertyName As String, ByRef LANRERO_Use As String) As Boolean

        Try

            sqlstr = " SELECT Value3 FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            LANRERO_Use = Execute_Scalar_String()
            OK = True

        Catch ex As Exception
            LANRERO_Use = ""
            OK = False
        End Try

        Return OK

    End Function

    '#################################################################################################
    'Check Exists PropertyName
    Friend Function Exist_SystemConfig(ByVal xPropertyName As String) As Boolean

        Try

            sqlstr = " SELECT COUNT(*) FROM SystemConf" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                OK = True
            Else
                OK = False
            End If
        Catch
            OK = False
        End Try

        Return OK

    End Function

    'Update SystemConfig Value1 ให้เป็นค่าวันตามที่ Server
    Friend Function Update_SystemConfig_Value1_GETDATE(ByVal xPropertyName As String) As Boolean

        Try

            sqlstr = " UPDATE SystemConf SET Value1 = GETDATE()" & _
                     " WHERE PropertyName = " & CSQ(xPropertyName)

            recordAffect = Execute_NonQuery(False)

            ' Returns False when no row has that PropertyName; this function never creates the
            ' row.
            If recordAffect >= 1 Then
                OK = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlstr, 0, 0, 1, 0, 0)
            Else
                OK = False
            End If

        Catch ex As Exception
            OK = False
            MessageBox.Show(ex.Message, "Update_SystemConfig_Value1_GETDATE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return OK
    End Function

    'Get Value1 : PropertyName = 'DB_Version'
    Friend Function Get_DB_Version() As String

        Try

            ' ISNULL makes a NULL Value1 come back as 'NON', and that text then also goes through
            ' DecryptData.
            sqlstr = " SELECT ISNULL(Value1,'NON') FROM SystemConf" & _
                     " WHERE PropertyName = 'DB_Version'"
            ' The result is kept in LANRERO.Database_Version. If this read fails, the function returns
            ' whatever that field already held.
            LANRERO.Database_Version = Execute_Scalar_String()
            LANRERO.Database_Version = S3DES.DecryptData(LANRERO.Database_Version)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_DB_Version", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return LANRERO.Database_Version

    End Function

    '#################################################################################################
    'Count Call SP_DBName record SELECT COUNT(DBName) FROM SP_DBName
    Friend Function Exists_SP_DBName() As Boolean

        Try

            sqlstr = " SELECT COUNT(DBName) FROM SP_DBName"

            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                OK = True
            Else
                OK = False
            End If
        Catch
            OK = False
        End Try

        Return OK
    End Function

#End Region

End Class
