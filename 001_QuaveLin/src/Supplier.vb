Imports System.Data.SqlClient

''' <summary>
''' Reads and writes rows of the Supplier table through the inherited Database helpers. Each
''' successful insert, update or delete is recorded with Save_Log, together with the SQL text that
''' ran.
''' </summary>
Public Class Supplier

    Inherits QuaveLin.Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText, which the Execute_ and Fill_ calls run with. Each method
    ''' assigns this property first.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' IsRecord is True only when Get_Supplier found an existing row, and Save_Supplier reads it to
    ''' choose between UPDATE and INSERT.
    ''' </summary>
    Structure SupplierRecord
        Friend IsRecord As Boolean
        Friend SuppCode As String
        Friend SuppName As String
        Friend Addr1 As String
        Friend Addr2 As String
        Friend Tel As String
        Friend Fax As String
        Friend Website As String
        Friend Latitude As String
        Friend Longitude As String
        Friend Person1 As String
        Friend Person2 As String
        Friend Person3 As String
        Friend Person4 As String
        Friend LinkMap As String

    End Structure
    Dim _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property

    'Check ID Exist OR Not
    Function IsExist(ByVal id As String) As Short
        ' Returns the row count narrowed to Short. If the query fails, the message box is shown
        ' and the function returns its default of 0, so a failure reads as "not found".
        Try
            sql = "select count(*) from Supplier where SuppCode =" + CSQ(id)
            IsExist = (Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as IsExist, but counts rows of the Van table by VanNo.
    ''' </summary>
    Function IsExist_Van(ByVal id As String) As Short
        Try
            sql = "select count(*) from Van where VanNo =" + CSQ(id)
            IsExist_Van = (Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the record with UPDATE when IsRecord is True, otherwise with INSERT of all 14
    ''' columns. The UPDATE sets every column except SuppCode, which serves only as the key, so
    ''' SuppCode cannot be changed here.
    ''' </summary>
    Friend Function Save_Supplier(ByVal record As SupplierRecord) As Boolean
        Try
            If record.IsRecord Then
                sql = " UPDATE Supplier" &
                            " SET SuppName = " + CSQ(record.SuppName) +
                                ",Addr1 = " + CSQ(record.Addr1) +
                                ",Addr2 = " + CSQ(record.Addr2) +
                                ",Tel = " + CSQ(record.Tel) +
                                ",Fax = " + CSQ(record.Fax) +
                                ",Website = " + CSQ(record.Website) +
                                ",Latitude = " + CSQ(record.Latitude) +
                                ",Longitude = " + CSQ(record.Longitude) +
                                ",Person1 = " + CSQ(record.Person1) +
                                ",Person2 = " + CSQ(record.Person2) +
                                ",Person3 = " + CSQ(record.Person3) +
                                ",Person4 = " + CSQ(record.Person4) +
                                ",LinkMap = " + CSQ(record.LinkMap) +
                            " WHERE SuppCode = " + CSQ(record.SuppCode)
            Else
                sql = " INSERT INTO Supplier(SuppCode,SuppName,Addr1,Addr2,Tel,Fax,Website ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap)" &
                        " VALUES(" + CSQ(record.SuppCode) +
                                "," + CSQ(record.SuppName) +
                                "," + CSQ(record.Addr1) +
                                "," + CSQ(record.Addr2) +
                                "," + CSQ(record.Tel) +
                                "," + CSQ(record.Fax) +
                                "," + CSQ(record.Website) +
                                "," + CSQ(record.Latitude) +
                                "," + CSQ(record.Longitude) +
                                "," + CSQ(record.Person1) +
                                "," + CSQ(record.Person2) +
                                "," + CSQ(record.Person3) +
                                "," + CSQ(record.Person4) +
                                "," + CSQ(record.LinkMap) +
                            ")"
            End If

            ' If no row is affected, for example an update whose SuppCode no longer exists, the
            ' method returns False without a log entry or a message.
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Supplier = True
                If record.IsRecord Then
                    ' The single 1 sits in the sixth Save_Log argument for updates, the fifth for
                    ' inserts and the seventh for deletes. This matches Update_Supplier,
                    ' Insert_Supplier and Delete_Supplier below.
                    Call Save_Log(CurrentTask, "", sql, 0, 0, 1, 0, 0)
                Else
                    Call Save_Log(CurrentTask, "", sql, 0, 1, 0, 0, 0)
                End If
            Else
                Save_Supplier = False
            End If
        Catch ex As Exception
            Save_Supplier = False
            MessageBox.Show(ex.Message, "Save_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same INSERT text as the new-record branch of Save_Supplier. IsExist gives the count
    ''' that tells an insert apart from an update.
    ''' </summary>
    Friend Function Insert_Supplier(ByVal record As SupplierRecord) As Boolean
        Try
            sql = " INSERT INTO Supplier(SuppCode,SuppName,Addr1,Addr2,Tel,Fax,Website ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap)" &
                    " VALUES(" + CSQ(record.SuppCode) +
                            "," + CSQ(record.SuppName) +
                            "," + CSQ(record.Addr1) +
                            "," + CSQ(record.Addr2) +
                            "," + CSQ(record.Tel) +
                            "," + CSQ(record.Fax) +
                            "," + CSQ(record.Website) +
                            "," + CSQ(record.Latitude) +
                            "," + CSQ(record.Longitude) +
                            "," + CSQ(record.Person1) +
                            "," + CSQ(record.Person2) +
                            "," + CSQ(record.Person3) +
                            "," + CSQ(record.Person4) +
                            "," + CSQ(record.LinkMap) +
                        ")"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Insert_Supplier = True
                Call Save_Log(CurrentTask, "", sql, 0, 1, 0, 0, 0)
            Else
                Insert_Supplier = False
            End If
        Catch ex As Exception
            Insert_Supplier = False
            MessageBox.Show(ex.Message, "Insert_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same UPDATE as Save_Supplier. It returns False, with nothing logged, when no row
    ''' has the given SuppCode.
    ''' </summary>
    Friend Function Update_Supplier(ByVal record As SupplierRecord) As Boolean
        Try
            sql = " UPDATE Supplier" &
                        " SET SuppName = " + CSQ(record.SuppName) +
                            ",Addr1 = " + CSQ(record.Addr1) +
                            ",Addr2 = " + CSQ(record.Addr2) +
                            ",Tel = " + CSQ(record.Tel) +
                            ",Fax = " + CSQ(record.Fax) +
                            ",Website = " + CSQ(record.Website) +
                            ",Latitude = " + CSQ(record.Latitude) +
                            ",Longitude = " + CSQ(record.Longitude) +
                            ",Person1 = " + CSQ(record.Person1) +
                            ",Person2 = " + CSQ(record.Person2) +
                            ",Person3 = " + CSQ(record.Person3) +
                            ",Person4 = " + CSQ(record.Person4) +
                            ",LinkMap = " + CSQ(record.LinkMap) +
                        " WHERE SuppCode = " + CSQ(record.SuppCode)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Update_Supplier = True
                Call Save_Log(CurrentTask, "", sql, 0, 0, 1, 0, 0)
            Else
                Update_Supplier = False
            End If
        Catch ex As Exception
            Update_Supplier = False
            MessageBox.Show(ex.Message, "Update_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns False when no row matched the code, and logs only after a row was actually removed.
    ''' </summary>
    Friend Function Delete_Supplier(ByVal iSuppCode As String) As Boolean
        Try
            sql = "DELETE FROM Supplier WHERE SuppCode = " + CSQ(iSuppCode)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Delete_Supplier = True
                Call Save_Log(CurrentTask, "", sql, 0, 0, 0, 1, 0)
            Else
                Delete_Supplier = False
            End If
        Catch ex As Exception
            Delete_Supplier = False
            MessageBox.Show(ex.Message, "Delete_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills a table named "Supplier" in the caller's DataSet, ordered by code. The same DataSet
    ''' object is returned, so the ByRef argument and the return value are interchangeable.
    ''' </summary>
    Friend Function Select_Supplier_ListView(ByRef dsData As DataSet) As DataSet
        Try
            sql = " SELECT SuppCode,SuppName FROM Supplier"
            sql &= " ORDER BY SuppCode,SuppName"
            Fill_DataSet(dsData, "Supplier")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Supplier_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Overload that limits the list to one code. When that code does not exist, the fill yields no
    ''' rows.
    ''' </summary>
    Friend Function Select_Supplier_ListView(ByRef dsData As DataSet, ByVal iSuppCode As String) As DataSet
        Try
            sql = " SELECT SuppCode,SuppName FROM Supplier"
            sql &= " WHERE SuppCode = " + CSQ(iSuppCode)
            Fill_DataSet(dsData, "Supplier")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Supplier_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads one supplier by code into rSupplier, which is also returned. Rows are read only when
    ''' Use_Connection_Type is "ODBC"; for any other type the record stays reset, with IsRecord
    ''' False and SuppCode Nothing.
    ''' </summary>
    Friend Function Get_Supplier(ByRef rSupplier As SupplierRecord, ByVal iSuppCode As String) As SupplierRecord
        Try
            sql = " SELECT SuppCode,SuppName,Addr1,Addr2,Tel,Fax,Website ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap" &
                  " FROM Supplier WHERE SuppCode = " + CSQ(iSuppCode)
            Execute_Reader()
            ' Resetting the record clears every field the caller passed in, so values from an
            ' earlier supplier cannot survive into the result.
            rSupplier = Nothing
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rSupplier.IsRecord = True
                        rSupplier.SuppCode = CV.String(Odbc_Dr("SuppCode"))
                        rSupplier.SuppName = CV.String(Odbc_Dr("SuppName"))
                        rSupplier.Addr1 = CV.String(Odbc_Dr("Addr1"))
                        rSupplier.Addr2 = CV.String(Odbc_Dr("Addr2"))
                        rSupplier.Tel = CV.String(Odbc_Dr("Tel"))
                        rSupplier.Fax = CV.String(Odbc_Dr("Fax"))
                        rSupplier.Website = CV.String(Odbc_Dr("Website"))
                        rSupplier.Latitude = CV.String(Odbc_Dr("Latitude"))
                        rSupplier.Longitude = CV.String(Odbc_Dr("Longitude"))
                        rSupplier.Person1 = CV.String(Odbc_Dr("Person1"))
                        rSupplier.Person2 = CV.String(Odbc_Dr("Person2"))
                        rSupplier.Person3 = CV.String(Odbc_Dr("Person3"))
                        rSupplier.Person4 = CV.String(Odbc_Dr("Person4"))
                        rSupplier.LinkMap = CV.String(Odbc_Dr("LinkMap"))
                    Else
                        ' When the code is not found, the record still carries the requested
                        ' SuppCode with IsRecord False. Passing it to Save_Supplier therefore
                        ' inserts a new supplier under that code.
                        rSupplier.IsRecord = False
                        rSupplier.SuppCode = iSuppCode
                        rSupplier.SuppName = ""
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rSupplier
    End Function

    Friend Function Get_SupplierName(ByVal iSuppCode As String) As String

        Try
            sql = " SELECT SuppName FROM Supplier WHERE SuppCode = " + CSQ(iSuppCode)
            ' Unlike the other methods, any failure here returns "" silently, without a message
            ' box.
            Get_SupplierName = Execute_Scalar_String()
        Catch
            Get_SupplierName = ""
        End Try
    End Function


    Friend Function Select_Supplier_ComboBox(ByRef dsData As DataSet) As DataSet
        Try
            ' Prepends a pseudo row whose code ' #1ALL' starts with a space and '#', so it sorts
            ' ahead of typical alphanumeric codes. UNION also drops duplicate rows, and the ORDER
            ' BY applies to the whole union.
            sql = " SELECT ' #1ALL' AS SuppCode, '==All Supplier==' AS SuppName, ' #1ALL' AS BranchCode UNION"
            ' The display text joins code and name with two spaces. For example, code S01 and name
            ' Acme show as "S01  Acme".
            sql &= " SELECT SuppCode, (SuppCode+'  '+SuppName) AS SuppName, BranchCode"
            sql &= " FROM Supplier"
            sql &= " ORDER BY SuppCode"
            Fill_DataSet(dsData, "Supplier")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Supplier_ComboBox", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

End Class
