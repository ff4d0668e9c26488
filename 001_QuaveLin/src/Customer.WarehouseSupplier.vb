Imports System.Data.SqlClient

Public Class Warehouse
    Inherits QuaveLin.Database
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Structure WarehouseType
        Public WhsCode As String
        Public WhsDesc As String
    End Structure

    Public Function AddWarehouse(ByVal record As WarehouseType) As Short
        Try
            sql = "INSERT INTO Warehouse(WhsCode, WhsDesc)"
            sql &= " VALUES("
            sql &= CSQ(record.WhsCode)
            sql &= ", " & CSQ(record.WhsDesc)
            sql &= ")"
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            RecordAffect = 0
            MessageBox.Show("Could not add new record to warehouse!" & vbNewLine & ex.Message, "AddWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function

    Public Function EditWarehouse(record As WarehouseType) As Short
        Try
            sql = "UPDATE Warehouse SET"
            sql &= " WhsDesc = " & CSQ(record.WhsDesc)
            sql &= " WHERE WhsCode = " & CSQ(record.WhsCode)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to warehouse!" & vbNewLine & ex.Message, "EditWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function

    Public Function DeleteWarehouse(ByVal iWhsCode As String) As Short
        Try
            sql = "DELETE FROM Warehouse"
            sql &= " WHERE WhsCode = " & CSQ(iWhsCode)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from warehouse!" & vbNewLine & ex.Message, "DeleteWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RecordAffect = 0
        End Try
        Return RecordAffect
    End Function

    Public Function GetWarehouseDesc(ByVal iWhsCode As String) As String
        Dim strTmp As String = ""
        Try
            sql = "SELECT WhsDesc FROM Warehouse"
            sql &= " WHERE WhsCode = " & CSQ(iWhsCode)
            strTmp = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read warehouse data!" & vbNewLine & ex.Message, "GetWarehouseDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strTmp
    End Function


    Public Function GetWarehouseAll() As DataSet
        Dim ds As New DataSet
        Try
            sql = "SELECT WhsCode, WhsDesc"
            sql &= " FROM Warehouse"
            sql &= " ORDER BY WhsCode"
            Fill_DataSet(ds, "Warehouse")
        Catch ex As Exception
            MessageBox.Show("Could not read warehouse data!" & vbNewLine & ex.Message, "GetWarehouseAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    Public Function GetWarehouseNotInRoute() As DataSet
        Dim ds As New DataSet
        Try
            sql = "SELECT WhsCode, WhsDesc"
            sql &= " FROM Warehouse"
            sql &= " WHERE WhsCode Not In (SELECT r.WhsCode FROM RouteInfo r)"
            sql &= " ORDER BY WhsCode"
            Fill_DataSet(ds, "Warehouse")
        Catch ex As Exception
            MessageBox.Show("Could not read warehouse data!" & vbNewLine & ex.Message, "GetWarehouseNotInRoute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
End Class

Public Class Supplier

    Inherits QuaveLin.Database
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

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
        Try
            sql = "select count(*) from Supplier where SuppCode =" + CSQ(id)
            IsExist = (Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    Function IsExist_Van(ByVal id As String) As Short
        Try
            sql = "select count(*) from Van where VanNo =" + CSQ(id)
            IsExist_Van = (Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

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

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Save_Supplier = True
                If record.IsRecord Then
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

    Friend Function Get_Supplier(ByRef rSupplier As SupplierRecord, ByVal iSuppCode As String) As SupplierRecord
        Try
            sql = " SELECT SuppCode,SuppName,Addr1,Addr2,Tel,Fax,Website ,Latitude,Longitude,Person1,Person2,Person3,Person4,LinkMap" &
                  " FROM Supplier WHERE SuppCode = " + CSQ(iSuppCode)
            Execute_Reader()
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
            Get_SupplierName = Execute_Scalar_String()
        Catch
            Get_SupplierName = ""
        End Try
    End Function


    Friend Function Select_Supplier_ComboBox(ByRef dsData As DataSet) As DataSet
        Try
            sql = " SELECT ' #1ALL' AS SuppCode, '==All Supplier==' AS SuppName, ' #1ALL' AS BranchCode UNION"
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

Public Class Encrypt

    Public Shared Function EncryptString(ByVal sText As String, ByVal sKey As String) As String
        Dim EncryptionKey() As Byte = {}
        Dim iv() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            EncryptionKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sKey, 8))
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider
            Dim inputByteArray() As Byte
            inputByteArray = System.Text.Encoding.UTF8.GetBytes(sText)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(EncryptionKey, iv), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            EncryptString = Convert.ToBase64String(ms.ToArray)
        Catch
            EncryptString = ""
        End Try
    End Function

    Public Shared Function DecryptString(ByVal sText As String, ByVal sKey As String) As String
        Dim EncryptionKey() As Byte = {}
        Dim iv() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim buffer(sText.Length) As Byte

        Try
            EncryptionKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sKey, 8))
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider

            buffer = Convert.FromBase64String(sText)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(EncryptionKey, iv), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(buffer, 0, buffer.Length)
            cs.FlushFinalBlock()
            DecryptString = System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch
            DecryptString = ""
        End Try
    End Function

    Friend Shared Function Encrypt_MD5(ByVal SourceText As String) As String
        Try
            Dim Ue As New System.Text.UnicodeEncoding
            Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)
            Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)
            Encrypt_MD5 = Convert.ToBase64String(ByteHash)
        Catch ex As Exception
            Encrypt_MD5 = ""
        End Try
    End Function
End Class

Public Class MD5
    Private Function GenerateHash(ByVal SourceText As String) As String
        'Create an encoding object to ensure the encoding standard for the source text
        Dim Ue As New System.Text.UnicodeEncoding

        'Retrieve a byte array based on the source text
        Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)

        'Instantiate an MD5 Provider object
        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        'Compute the hash value from the source
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)

        'And convert it to String format for return
        Return Convert.ToBase64String(ByteHash)
    End Function


    Public Function getMD5Hash(ByVal strToHash As String) As String
        'step 1, calculate MD5 hash from input
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)

        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        'step 2, convert byte array to hex string
        Dim strResult As String = ""
        Dim b As Byte
        For Each b In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    Public Function g(ByVal number As String) As String
        Dim calculatedmd5hash As Object

        Dim arr As Byte() = (New System.Text.ASCIIEncoding).GetBytes(number)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim hashvalue As Byte() = md5.ComputeHash(arr)


        For Each b As Byte In hashvalue
            calculatedmd5hash &= b.ToString("x2")
        Next

        Return calculatedmd5hash
    End Function

    Private Function getFileMd5(ByVal filePath As String) As String
        'Load the file into a byte array
        Dim ByteSourceText() As Byte = IO.File.ReadAllBytes(filePath)

        'Instantiate an MD5 Provider object
        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        'Compute the hash value from the source
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)

        'And convert it to String format for return
        Return Convert.ToBase64String(ByteHash)
    End Function


    ''' <summary>
    ''' <para>Calculate the MD5 hash of a string.</para>
    ''' </summary>
    Public Function MD5CalcString(strData As String) As String
        ' MD5 hasher object.
        Dim hasher As New Security.Cryptography.MD5CryptoServiceProvider
        ' Convert input string to bytes.
        Dim byteData() As Byte = Text.Encoding.UTF8.GetBytes(strData)
        ' Compute the hash.
        Dim bytesHash() As Byte = hasher.ComputeHash(byteData)
        Return ByteArrayToString(bytesHash)
    End Function

    Private Function ByteArrayToString(arrInput() As Byte) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For nCtr = 0 To arrInput.Length - 1 Step 1
            sb.Append(arrInput(nCtr).ToString("X2"))
        Next

        Return sb.ToString.ToLower
    End Function


    ''' <summary>
    ''' <para>Calculate the MD5 hash of a file.</para>
    ''' </summary>
    Public Function MD5CalcFile(filepath As String) As String
        Using reader As New IO.FileStream(filepath, IO.FileMode.Open, IO.FileAccess.Read)
            Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()

                Dim hash() As Byte = md5.ComputeHash(reader)
                Return ByteArrayToString(hash)

            End Using
        End Using
    End Function
End Class
