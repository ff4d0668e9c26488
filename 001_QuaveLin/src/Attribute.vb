''' <summary>
''' Maintains attribute definitions in two linked tables: AttributeTable holds each attribute
''' header, and AttributeData holds the values under it, keyed by TableCode plus DataCode. Every
''' method writes its SQL into mSQL and then calls an inherited Database helper that takes no SQL
''' argument, so the statement must be set before each call. Writes return whether at least one row
''' changed. Lookups return a TABLE record or fill a caller-supplied DataSet, and existence checks
''' count rows in AttributeTable, AttributeData or CustomerAttribute. The Fixed queries list branch,
''' region, area, province, shop type, pay type and business type values found on customers, each
''' with a count of its PromProperty links to a given promotion.
''' </summary>
Public Class Attribute
    Inherits Database
    ''' <summary>
    ''' Alias for the inherited sSqlCmdText. Execute_NonQuery, Execute_Reader, the Execute_Scalar
    ''' helpers and Fill_DataSet are all called without the statement, so assigning it here first is
    ''' how each method hands them its SQL.
    ''' </summary>
    Private Property mSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Result slot shared by the Boolean methods. Each one overwrites it before returning, so its
    ''' value between calls carries no meaning.
    ''' </summary>
    Private mResult As Boolean
#Region "Structure"

    ''' <summary>
    ''' In-memory copy of one AttributeTable row. IsRecord tells Save_Attribute_Table whether to
    ''' UPDATE an existing row or INSERT a new one.
    ''' </summary>
    Public Structure TABLE
        Friend IsRecord As Boolean                  ''//True = Record 
        Friend TableCode As String
        Friend TableDesc As String
        Friend Active As Short                      ''//สถานะ (0=ไม่ใช้ ,1=ใช้ ,9=ยกเลิก)
        Friend Type As String                       ''//ประเภท
    End Structure

    ''' <summary>
    ''' One AttributeData row, identified by the pair TableCode and DataCode. IsRecord drives the
    ''' same UPDATE-or-INSERT choice in Save_Attribute_Data.
    ''' </summary>
    Public Structure DATA
        Friend IsRecord As Boolean                  ''//True = Record 
        Friend TableCode As String                  ''//รหัสคุณสมบัติ
        Friend DataCode As String                   ''//รหัสประเภทคุณสมบัติ
        Friend DataDesc As String                   ''//ชื่อประเภทคุณสมบัติ
        Friend Active As Short                      ''//สถานะ (0=ไม่ใช้ ,1=ใช้ ,9=ยกเลิก)
    End Structure

#End Region

#Region "Method"

    ''//######################### Attribute ###########################
    ''//บันทึกข้อมูลลง Table AttributeTable 
    Friend Function Save_Attribute_Table(ByVal rTable As TABLE) As Boolean
        Try
            ' IsRecord set to True, as Get_Attribute_Table returns for a found code, updates by
            ' TableCode. A record with IsRecord False is inserted with all four columns.
            If rTable.IsRecord = True Then
                mSQL = " UPDATE AttributeTable SET TableDesc = " & CSQ(rTable.TableDesc) & ",Active = " & CStr(rTable.Active) & ",Type = " & CSQ(rTable.Type) & " WHERE TableCode = " & CSQ(rTable.TableCode)
            Else
                mSQL = " INSERT INTO AttributeTable(TableCode,TableDesc,Active,Type) VALUES( " & CSQ(rTable.TableCode) & "," & CSQ(rTable.TableDesc) & "," & CStr(rTable.Active) & "," & CSQ(rTable.Type) & ")"
            End If

            ' Success means at least one row changed. An UPDATE whose TableCode matches nothing
            ' affects zero rows and returns False without any message.
            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 1 Then
                mResult = True
            Else
                mResult = False
            End If
        Catch ex As Exception
            ' A database error also returns False, after the message box, so callers get the same
            ' False for no match and for failure.
            mResult = False
            MessageBox.Show(ex.Message, "Save_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mResult
    End Function

    ''//ลบข้อมูลใน Table AttributeTable 
    Friend Function Delete_Attribute_Table(ByVal iTableCode As String) As Boolean
        Try
            ' Removes only the header row. Values stored under the same TableCode in AttributeData
            ' are handled separately by Delete_Attribute_Data.
            mSQL = "DELETE FROM AttributeTable WHERE TableCode = " & CSQ(iTableCode)

            recordAffect = Execute_NonQuery(False)

            ' Deleting a code that is not present affects zero rows and returns False.
            If recordAffect >= 1 Then
                mResult = True
            Else
                mResult = False
            End If

        Catch ex As Exception
            mResult = False
            MessageBox.Show(ex.Message, "Delete_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mResult
    End Function

    ''//ดึงข้อมูลแบบ Single Record
    Friend Function Get_Attribute_Table(ByVal iTableCode As String) As TABLE
        ' Starts as a default structure so every path returns a value. If an exception occurs,
        ' whatever fields were already set are returned as they are.
        Dim rTable As New TABLE
        Try
            mSQL = " SELECT TableCode,TableDesc,Active,Type " & _
                   " FROM AttributeTable WHERE TableCode = " & CSQ(iTableCode)

            Execute_Reader()

            ' ToUpper makes the match case-insensitive, so "odbc" also qualifies. Any other
            ' connection type leaves the record at its defaults, with IsRecord False and TableCode
            ' unset.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case Is = "ODBC"
                    ' Only the first row is read. When nothing matches, the requested code is
                    ' still echoed back with empty fields and IsRecord False, so saving the record
                    ' inserts it.
                    If Odbc_Dr.Read Then
                        rTable.IsRecord = True
                        rTable.TableCode = iTableCode
                        rTable.TableDesc = CV.String(Odbc_Dr("TableDesc"))
                        rTable.Active = CV.Short(Odbc_Dr("Active"))
                        rTable.Type = CV.String(Odbc_Dr("Type"))
                    Else
                        rTable.IsRecord = False
                        rTable.TableCode = iTableCode
                        rTable.TableDesc = ""
                        rTable.Active = 0
                        rTable.Type = ""
                    End If
                    ' An exception thrown before this line skips the close.
                    Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rTable
    End Function

    ''//ดึงข้อมูลแบบทั้งหมด
    Friend Function Select_Attribute_Table_ListView(ByRef dsData As DataSet) As DataSet

        Try
            mSQL = " SELECT TableCode,TableDesc,Active,Type " & _
                   " FROM AttributeTable ORDER BY TableCode,Type"

            ' Passes the caller's DataSet and the name AttributeTable to the fill helper. The same
            ' object is returned, also after an error.
            Fill_DataSet(dsData, "AttributeTable")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Table_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''//ดึงข้อมูลเฉพาะที่เลือกไว้ (สำหรับการระบุเงื่อนไข)
    Friend Function Select_Attribute_Table(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As DataSet
        Try
            ' UseChecked counts the PromProperty rows that link this TableCode to the given
            ' promotion type and number. For example, two linking rows give 2 and none give 0, so
            ' a caller can treat any value above zero as ticked. Every header is listed whether
            ' linked or not.
            mSQL = " SELECT T.TableCode,T.TableDesc,T.Active " & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = T.TableCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM AttributeTable T" & _
                   " ORDER BY T.TableCode"

            Fill_DataSet(dsData, "AttributeTable")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Lighter listing without the Type column, sorted by code only.
    ''' </summary>
    Friend Function Select_Attribute_Table(ByRef dsData As DataSet) As DataSet
        Try
            mSQL = " SELECT TableCode,TableDesc,Active" & _
                   " FROM AttributeTable ORDER BY TableCode"

            Fill_DataSet(dsData, "AttributeTable")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Filters to one TableCode but returns the result as DataSet rows rather than as a TABLE
    ''' record.
    ''' </summary>
    Friend Function Select_Attribute_Table(ByRef dsData As DataSet, ByVal iTableCode As String) As DataSet
        Try
            mSQL = " SELECT TableCode,TableDesc,Active,Type" & _
                   " FROM AttributeTable WHERE TableCode = " & CSQ(iTableCode) & _
                   " ORDER BY TableCode,Type"

            Fill_DataSet(dsData, "AttributeTable")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Table", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''//ตรวจสอบข้อมูลว่าซ้ำหรือไม่
    Friend Function Exist_Attribute_Table(ByVal xTableCode As String) As Boolean
        Try
            ' Counts CustomerAttribute rows, not AttributeTable rows, so True means at least one
            ' customer holds a value under this header.
            mSQL = " SELECT COUNT(TableCode) FROM CustomerAttribute WHERE TableCode = " & CSQ(xTableCode)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                mResult = True
            Else
                mResult = False
            End If
        Catch ex As Exception
            ' Errors are swallowed without a message and read as not existing.
            mResult = False
        End Try
        Return mResult
    End Function

    ''//ตรวจสอบข้อมูลว่าซ้ำหรือไม่
    Friend Function Exist_Attribute_Table_Name(ByVal xTableDesc As String) As Boolean
        Try
            ' Exact match on the description, so a header with the same text can be detected
            ' before saving.
            mSQL = " SELECT COUNT(TableDesc) FROM AttributeTable WHERE TableDesc = " & CSQ(xTableDesc)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                mResult = True
            Else
                mResult = False
            End If
        Catch ex As Exception
            mResult = False
        End Try
        Return mResult
    End Function

    Friend Function New_TableCode() As String
        Dim li_New_Code As Integer
        Try
            ' Next header code, one more than the highest existing TableCode.
            mSQL = " SELECT MAX(TableCode) FROM AttributeTable"
            li_New_Code = Execute_Scalar_Integer(False)
        Catch ex As Exception
            li_New_Code = 0
        End Try
        ' If the helper yields 7 for the current maximum, the result is "0008". An error gives 0
        ' and therefore "0001". The "0000" format only pads, so 9999 or more produces five or more
        ' digits.
        Return (li_New_Code + 1).ToString("0000")
    End Function

    ''//######################### AttributeDATA ###########################
    ''//บันทึกข้อมูลลง Table AttributeData
    Friend Function Save_Attribute_Data(ByVal rData As DATA) As Boolean
        Try
            ' Same UPDATE-or-INSERT choice as Save_Attribute_Table, driven by IsRecord.
            If rData.IsRecord = True Then
                ' Updates match on both TableCode and DataCode and change only the description and
                ' Active, so the key pair itself cannot be edited through this path.
                mSQL = " UPDATE AttributeData SET DataDesc = " & CSQ(rData.DataDesc) & ",Active = " & CStr(rData.Active) & _
                       " WHERE TableCode = " & CSQ(rData.TableCode) & " AND DataCode = " & CSQ(rData.DataCode)
            Else
                mSQL = " INSERT INTO AttributeData(TableCode,DataCode,DataDesc,Active)" & _
                       " VALUES( " & CSQ(rData.TableCode) & "," & CSQ(rData.DataCode) & "," & CSQ(rData.DataDesc) & "," & CStr(rData.Active) & ")"
            End If

            recordAffect = Execute_NonQuery(False)

            ' Same rule as the header save: True only when at least one row changed, so an update
            ' of a missing pair returns False.
            If recordAffect >= 1 Then
                mResult = True
            Else
                mResult = False
            End If
        Catch ex As Exception
            mResult = False
            MessageBox.Show(ex.Message, "Save_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mResult
    End Function

    ''//ลบข้อมูลใน Table AttributeData
    Friend Function Delete_Attribute_Data(ByVal iTableCode As String) As Boolean
        Try
            ' Clears every value under the header. A header that has no values returns False even
            ' though nothing went wrong.
            mSQL = "DELETE FROM AttributeData WHERE TableCode = " & CSQ(iTableCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 1 Then
                mResult = True
            Else
                mResult = False
            End If

        Catch ex As Exception
            mResult = False
            MessageBox.Show(ex.Message, "Delete_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mResult
    End Function

    Friend Function Delete_Attribute_Data(ByVal iTableCode As String, ByVal iDataCode As String) As Boolean
        Try
            ' Removes a single value by its full key. A missing pair returns False.
            mSQL = "DELETE FROM AttributeData WHERE TableCode = " & CSQ(iTableCode) & " AND DataCode = " & CSQ(iDataCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 1 Then
                mResult = True
            Else
                mResult = False
            End If

        Catch ex As Exception
            mResult = False
            MessageBox.Show(ex.Message, "Delete_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mResult
    End Function

    Friend Function Delete_Attribute_Data_Over(ByVal iTableCode As String, ByVal iDataCode As String) As Boolean
        Try
            ' Compares DataCode as text with >. For four-digit codes like those New_DataCode
            ' produces, text order matches numeric order, so "0003" removes "0004", "0005" and so
            ' on.
            mSQL = "DELETE FROM AttributeData WHERE TableCode = " & CSQ(iTableCode) & " AND DataCode > " & CSQ(iDataCode)

            recordAffect = Execute_NonQuery(False)

            ' Reports True whenever the statement runs, including when no codes were above the
            ' limit.
            mResult = True
        Catch ex As Exception
            mResult = False
            MessageBox.Show(ex.Message, "Delete_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mResult
    End Function

    ''//ดึงข้อมูลแบบทั้งหมด
    Friend Function Select_Attribute_Data(ByRef dsData As DataSet) As DataSet

        Try
            ' Every value of every header, grouped by TableCode and then ordered by DataCode.
            mSQL = " SELECT TableCode,DataCode,DataDesc,Active" & _
                   " FROM AttributeData ORDER BY TableCode,DataCode"

            Fill_DataSet(dsData, "AttributeData")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Attribute_Data(ByRef dsData As DataSet, ByVal xTableCode As String) As DataSet
        Try
            ' Values of one header only, with the same columns and order as the unfiltered
            ' overload.
            mSQL = " SELECT TableCode,DataCode,DataDesc,Active" & _
                   " FROM AttributeData WHERE TableCode = " & CSQ(xTableCode) & _
                   " ORDER BY TableCode,DataCode"
            Fill_DataSet(dsData, "AttributeData")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Attribute_Data_Combobox(ByRef dsData As DataSet, ByVal xTableCode As String) As DataSet
        Try
            ' UNION adds a '-1' placeholder row next to the real values, giving the combo box a
            ' "Not Select" entry the caller can recognise by its code. UNION also drops duplicate
            ' code and description pairs.
            mSQL = " SELECT '-1' AS DataCode,'==Not Select==' AS DataDesc" & _
                   " UNION" & _
                   " SELECT DataCode,DataDesc" & _
                   " FROM AttributeData WHERE TableCode = " & CSQ(xTableCode) & _
                   " ORDER BY DataCode"

            Fill_DataSet(dsData, "AttributeData")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Attribute_Data_ListView(ByRef dsData As DataSet, ByVal iTableCode As String) As DataSet
        Try
            ' Runs the same statement as the Select_Attribute_Data overload that takes a
            ' TableCode.
            mSQL = " SELECT TableCode,DataCode,DataDesc,Active" & _
                   " FROM AttributeData WHERE TableCode = " & CSQ(iTableCode) & _
                   " ORDER BY TableCode,DataCode"

            Fill_DataSet(dsData, "AttributeData")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''//ดึงข้อมูลของทีละ Table (สำหรับการระบุเงื่อนไข)
    Friend Function Select_Attribute_Data(ByRef dsData As DataSet, ByVal iTableCode As String, ByVal xPromType As String, ByVal xPromNo As String) As DataSet

        Try
            ' For each value, UseChecked counts the PromProperty rows matching its table, its code
            ' and the promotion, so a caller can pre-tick the values already chosen for that
            ' promotion.
            mSQL = " SELECT D.TableCode,D.DataCode,D.DataDesc,D.Active" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = D.TableCode AND DataCode = D.DataCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM AttributeData D" & _
                   " WHERE D.TableCode = " & CSQ(iTableCode) & _
                   " ORDER BY D.TableCode,D.DataCode"
            Fill_DataSet(dsData, "AttributeData")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Attribute_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''//ดึงข้อมูลของ Customer
    Friend Function Get_Attribute_Data(ByVal iCustNo As String, ByVal iTableCode As String) As String
        Try
            ' Returns the DataCode stored for one customer under one header. The function name
            ' serves as the result variable, and an error returns the empty string.
            mSQL = " SELECT DataCode FROM CustomerAttribute WHERE CustNo = " & CSQ(iCustNo) & " AND TableCode = " & CSQ(iTableCode)
            Get_Attribute_Data = Execute_Scalar_String()
        Catch ex As Exception
            Get_Attribute_Data = ""
        End Try
        Return Get_Attribute_Data
    End Function

    ''//ตรวจสอบข้อมูลว่าซ้ำหรือไม่
    Friend Function Exist_Attribute_Data(ByVal xTableCode As String, ByVal xDataCode As String) As Boolean
        Try
            ' Checks the full TableCode and DataCode key, so a duplicate value can be spotted
            ' before inserting. An error reads as not existing.
            mSQL = " SELECT COUNT(DataCode) FROM AttributeData WHERE TableCode = " & CSQ(xTableCode) & " AND DataCode = " & CSQ(xDataCode)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                mResult = True
            Else
                mResult = False
            End If
        Catch ex As Exception
            mResult = False
        End Try
        Return mResult
    End Function


    ''//ตรวจสอบว่า มีการเลือกใช้ Table และ Data ที่จะลบหรือไม่
    Friend Function Exist_CustomerAttribute(ByVal xTableCode As String, ByVal xDataCode As String) As Boolean
        Try
            ' True when any customer row still refers to this exact value. An error reads as
            ' False, the same as unused.
            mSQL = " SELECT COUNT(DataCode) FROM CustomerAttribute WHERE TableCode = " & CSQ(xTableCode) & " AND DataCode = " & CSQ(xDataCode)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                mResult = True
            Else
                mResult = False
            End If
        Catch ex As Exception
            mResult = False
        End Try
        Return mResult
    End Function

    ''' <summary>
    ''' Same numbering as New_TableCode but scoped to one header, so each TableCode counts its
    ''' values separately.
    ''' </summary>
    Friend Function New_DataCode(ByVal xTableCode As String) As String
        Dim li_New_Code As Integer
        Try
            mSQL = " SELECT MAX(DataCode) FROM AttributeData WHERE TableCode = " & CSQ(xTableCode)
            ' On error the count falls back to 0, so the returned code becomes "0001".
            li_New_Code = Execute_Scalar_Integer(False)
        Catch ex As Exception
            li_New_Code = 0
        End Try
        Return (li_New_Code + 1).ToString("0000")
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ Branch
    Friend Function Select_Branch_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean

        Try
            ' Lists only branches that appear on at least one customer. UseChecked counts
            ' PromProperty rows stored under the fixed table code 'BR' for that branch and
            ' promotion.
            mSQL = " SELECT B.BranchCode,B.BranchName" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'BR' AND DataCode = B.BranchCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM Branch B WHERE B.BranchCode IN (SELECT DISTINCT BranchCode FROM Customer)" & _
                   " ORDER BY B.BranchCode"

            ' The rows reach the caller through the ByRef dsData under the name BranchFixed.
            Fill_DataSet(dsData, "BranchFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Branch_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ Region
    Friend Function Select_Region_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Same shape as the branch list, for regions found on customers, with PromProperty
            ' rows stored under 'RE'.
            mSQL = " SELECT R.RegionCode,R.RegionDesc" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'RE' AND DataCode = R.RegionCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM Region R WHERE R.RegionCode IN (SELECT DISTINCT RegionCode FROM Customer)" & _
                   " ORDER BY R.RegionCode"

            Fill_DataSet(dsData, "RegionFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Region_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ Area
    Friend Function Select_Area_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Same shape again, for areas found on customers, under 'AR'.
            mSQL = " SELECT A.AreaCode,A.AreaDesc" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'AR' AND DataCode = A.AreaCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM Area A WHERE A.AreaCode IN (SELECT DISTINCT AreaCode FROM Customer)" & _
                   " ORDER BY A.AreaCode"

            Fill_DataSet(dsData, "AreaFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Area_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ Province
    Friend Function Select_Province_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Provinces found on customers, linked through PromProperty rows under 'PR'.
            mSQL = " SELECT P.ProvCode,P.ProvDesc" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'PR' AND DataCode = P.ProvCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM Province P WHERE P.ProvCode IN (SELECT DISTINCT ProvCode FROM Customer)" & _
                   " ORDER BY P.ProvCode"

            Fill_DataSet(dsData, "ProvinceFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Province_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ ShopType
    Friend Function Select_ShopType_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Shop types found on customers, linked through PromProperty rows under 'SH'.
            mSQL = " SELECT S.ShopTypeCode,S.ShopTypeName" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'SH' AND DataCode = S.ShopTypeCode AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM ShopType S WHERE S.ShopTypeCode IN (SELECT DISTINCT ShopTypeCode FROM Customer)" & _
                   " ORDER BY S.ShopTypeCode"

            Fill_DataSet(dsData, "ShopTypeFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ShopType_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ PayType
    Friend Function Select_PayType_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' No lookup table is involved. The distinct PayType values come straight from Customer
            ' and are selected twice, so both the code column and the description column carry the
            ' value. Blank values are excluded, and UseChecked uses the table code 'PT'.
            mSQL = " SELECT DISTINCT C.PayType,C.PayType" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'PT' AND DataCode = C.PayType AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM Customer C WHERE C.PayType <> ''" & _
                   " ORDER BY C.PayType"

            Fill_DataSet(dsData, "PayTypeFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PayType_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''//ดึงข้อมูลแบบทั้งหมดของ BusinessType
    Friend Function Select_BusinessType_Fixed(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Same approach as the pay type list, for BusinessType values, under the table code
            ' 'BT'.
            mSQL = " SELECT DISTINCT C.BusinessType,C.BusinessType" & _
                   " ,(SELECT COUNT(*) FROM PromProperty WHERE TableCode = 'BT' AND DataCode = C.BusinessType AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ") AS UseChecked" & _
                   " FROM Customer C WHERE C.BusinessType <> ''" & _
                   " ORDER BY C.BusinessType"

            Fill_DataSet(dsData, "BusinessTypeFixed")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_BusinessType_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

End Class
