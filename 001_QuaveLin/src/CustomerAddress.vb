' Reads and writes customer branch addresses in the CustomerAddress table, and walk-in addresses
' in CustOneTime. Each method builds SQL text in the inherited command buffer and runs it through
' helpers from the Database base class. Every method assigns the whole statement to cmd before it
' calls Execute_NonQuery, Execute_Reader, Fill_DataSet or Execute_Scalar_String, because those
' calls take no SQL argument. AddrType carries one address between callers and these methods, and
' its IsRecord flag reports whether a single-row lookup found a row. Interactive methods show
' failures in a message box, while the _Import methods keep the message in ERR so a batch caller
' can carry on.
Option Explicit On
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.OleDb


Public Class CustomerAddress
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText, so every method writes its statement into the one buffer
    ''' the base class executes. The buffer is shared per instance, so starting a second statement
    ''' overwrites the first, and each statement must run before the next one is built.
    ''' </summary>
    Private Property cmd() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' One address record from either table. Lookups start from Nothing, so any member that is not
    ''' filled stays Nothing and IsRecord stays False. For CustOneTime, Phone stands for the Tel
    ''' column, and CustName, TaxID and TaxBranchID are used only with that table.
    ''' </summary>
    Structure AddrType
        Dim IsRecord As Boolean
        Dim CustNo As String
        Dim BranchNo As String
        Dim BranchName As String
        Dim Addr1 As String
        Dim Addr2 As String
        Dim Tumbol As String
        Dim AmphurCode As String
        Dim ProvCode As String
        Dim Postcode As String
        Dim Phone As String
        ''' <summary>
        ''' The members from here down are Friend, so code outside this assembly sees only the first
        ''' eleven members.
        ''' </summary>
        Friend Latitude As String
        Friend Longitude As String
        Friend CompanyID As String
        Friend SalesNo As String
        Friend DocNo As String
        Friend CustName As String
        Friend TaxID As String
        Friend TaxBranchID As String
    End Structure

    ''' <summary>
    ''' Holds the exception message from the last failed _Import call. Nothing clears it on success,
    ''' so read it only right after such a method returns False.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property
    ''' <summary>
    ''' Inserts a full row including coordinates. The result is True whenever no exception occurs,
    ''' even if the database reports zero rows. Only CustNo is trimmed, so every other value is
    ''' stored with its spaces.
    ''' </summary>
    Public Function SaveCustomerAddress(ByVal record As AddrType) As Boolean
        Try
            cmd = " INSERT INTO CustomerAddress(CustNo, BranchNo, BranchName, Addr1, Addr2, Tumbol, AmphurCode, ProvCode, Postcode, Phone, Latitude,Longitude)"
            cmd &= " VALUES("
            cmd &= CSQ(record.CustNo.Trim)
            cmd &= ", " & CSQ(record.BranchNo)
            cmd &= ", " & CSQ(record.BranchName)
            cmd &= ", " & CSQ(record.Addr1)
            cmd &= ", " & CSQ(record.Addr2)
            cmd &= ", " & CSQ(record.Tumbol)
            cmd &= ", " & CSQ(record.AmphurCode)
            cmd &= ", " & CSQ(record.ProvCode)
            cmd &= ", " & CSQ(record.Postcode)
            cmd &= ", " & CSQ(record.Phone)
            cmd &= ", " & CSQ(record.Latitude)
            cmd &= ", " & CSQ(record.Longitude)
            cmd &= ")"

            recordAffect = Execute_NonQuery(False)
            SaveCustomerAddress = True

        Catch ex As Exception
            MessageBox.Show("Could not add new record to CustomerAddress!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SaveCustomerAddress = False
        End Try
    End Function

    ''' <summary>
    ''' Same insert without Latitude and Longitude. Success requires at least one affected row, and
    ''' errors go to ERR instead of a dialog, so a loop over many records is not halted by message
    ''' boxes.
    ''' </summary>
    Public Function SaveCustomerAddress_Import(ByVal record As AddrType) As Boolean
        Try
            cmd = " INSERT INTO CustomerAddress(CustNo, BranchNo, BranchName, Addr1, Addr2, Tumbol, AmphurCode, ProvCode, Postcode, Phone)"
            cmd &= " VALUES("
            cmd &= CSQ(record.CustNo.Trim)
            cmd &= ", " & CSQ(record.BranchNo)
            cmd &= ", " & CSQ(record.BranchName)
            cmd &= ", " & CSQ(record.Addr1)
            cmd &= ", " & CSQ(record.Addr2)
            cmd &= ", " & CSQ(record.Tumbol)
            cmd &= ", " & CSQ(record.AmphurCode)
            cmd &= ", " & CSQ(record.ProvCode)
            cmd &= ", " & CSQ(record.Postcode)
            cmd &= ", " & CSQ(record.Phone)

            cmd &= ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                SaveCustomerAddress_Import = True
            Else
                SaveCustomerAddress_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            SaveCustomerAddress_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every address column of one branch. A stored 'C001  ' becomes 'C001' under RTRIM,
    ''' and an argument ' C001' becomes 'C001' under Trim, so the two still match. Returns True only
    ''' when at least one row changed, so a missing branch gives False without any message.
    ''' </summary>
    Public Function UpdateCustomerAddress(ByVal record As AddrType) As Boolean
        Try
            cmd = " UPDATE CustomerAddress SET"
            cmd &= " BranchName = " & CSQ(record.BranchName)
            cmd &= ", Addr1 = " & CSQ(record.Addr1)
            cmd &= ", Addr2 = " & CSQ(record.Addr2)
            cmd &= ", Tumbol = " & CSQ(record.Tumbol)
            cmd &= ", AmphurCode = " & CSQ(record.AmphurCode)
            cmd &= ", ProvCode = " & CSQ(record.ProvCode)
            cmd &= ", Postcode = " & CSQ(record.Postcode)
            cmd &= ", Phone = " & CSQ(record.Phone)
            cmd &= ", Latitude = " & CSQ(record.Latitude)
            cmd &= ", Longitude = " & CSQ(record.Longitude)
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(record.CustNo.Trim)
            cmd &= " AND RTRIM(BranchNo) = " & CSQ(record.BranchNo.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                UpdateCustomerAddress = True
            Else
                UpdateCustomerAddress = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update record in CustomerAddress!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            UpdateCustomerAddress = False
        End Try
    End Function


    ''' <summary>
    ''' Updates the address and tax details of one CustOneTime row identified by SalesNo and DocNo.
    ''' The arguments are trimmed, but the columns are compared without RTRIM, unlike the
    ''' CustomerAddress updates.
    ''' </summary>
    Public Function UpdateCustomerAddress_OneTime(ByVal record As AddrType) As Boolean
        Try
            cmd = " UPDATE CustOneTime SET"
            cmd &= "  Addr1 = " & CSQ(record.Addr1)
            cmd &= ", Addr2 = " & CSQ(record.Addr2)
            cmd &= ", Tumbol = " & CSQ(record.Tumbol)
            cmd &= ", AmphurCode = " & CSQ(record.AmphurCode)
            cmd &= ", ProvCode = " & CSQ(record.ProvCode)
            cmd &= ", Postcode = " & CSQ(record.Postcode)
            cmd &= ", Tel = " & CSQ(record.Phone)
            cmd &= ", CustName = " & CSQ(record.CustName)
            cmd &= ", TaxID = " & CSQ(record.TaxID)
            cmd &= ", TaxBranchID = " & CSQ(record.TaxBranchID)
            cmd &= " WHERE SalesNo = " & CSQ(record.SalesNo.Trim)
            cmd &= " AND DocNo = " & CSQ(record.DocNo.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                UpdateCustomerAddress_OneTime = True
            Else
                UpdateCustomerAddress_OneTime = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not update record in CustOneTime!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            UpdateCustomerAddress_OneTime = False
        End Try
    End Function


    ''' <summary>
    ''' Same as UpdateCustomerAddress but leaves Latitude and Longitude untouched, so coordinates
    ''' set through the other methods survive a re-import. Failures go to ERR.
    ''' </summary>
    Public Function UpdateCustomerAddress_Import(ByVal record As AddrType) As Boolean
        Try
            cmd = " UPDATE CustomerAddress SET"
            cmd &= " BranchName = " & CSQ(record.BranchName)
            cmd &= ", Addr1 = " & CSQ(record.Addr1)
            cmd &= ", Addr2 = " & CSQ(record.Addr2)
            cmd &= ", Tumbol = " & CSQ(record.Tumbol)
            cmd &= ", AmphurCode = " & CSQ(record.AmphurCode)
            cmd &= ", ProvCode = " & CSQ(record.ProvCode)
            cmd &= ", Postcode = " & CSQ(record.Postcode)
            cmd &= ", Phone = " & CSQ(record.Phone)
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(record.CustNo.Trim)
            cmd &= " AND RTRIM(BranchNo) = " & CSQ(record.BranchNo.Trim)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                UpdateCustomerAddress_Import = True
            Else
                UpdateCustomerAddress_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            UpdateCustomerAddress_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Removes one branch during an import. Returns True whenever the statement runs, even if no
    ''' row matched, so True does not prove a row existed.
    ''' </summary>
    Public Function DeleteCustomerAddress_Import(ByVal iCustNo As String, ByVal iBranchNo As String) As Boolean
        Try
            cmd = "DELETE FROM CustomerAddress"
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            cmd &= " AND RTRIM(BranchNo) = " & CSQ(iBranchNo.Trim)

            recordAffect = Execute_NonQuery(False)
            DeleteCustomerAddress_Import = True

        Catch ex As Exception
            _ERR = ex.Message
            DeleteCustomerAddress_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Removes every branch of the customer, because only CustNo is in the filter. The result is
    ''' True even when the customer had no rows.
    ''' </summary>
    Public Function DeleteCustomerAddress(ByVal iCustNo As String) As Boolean
        Try
            cmd = "DELETE FROM CustomerAddress"
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)

            recordAffect = Execute_NonQuery(False)
            DeleteCustomerAddress = True

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerAddress!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteCustomerAddress = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes one branch. The result type is Int16, so the Boolean assignments convert: True
    ''' becomes -1 and False becomes 0. Callers therefore get -1 on success and 0 after an
    ''' exception, not a row count.
    ''' </summary>
    Public Function DeleteCustomerAddress(ByVal iCustNo As String, ByVal iBranchNo As String) As Int16

        Try
            cmd = "DELETE FROM CustomerAddress"
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            cmd &= " AND RTRIM(BranchNo) = " & CSQ(iBranchNo.Trim)

            recordAffect = Execute_NonQuery(False)
            DeleteCustomerAddress = True

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerAddress!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteCustomerAddress = False
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with every branch of the customer under the table name
    ''' CustomerAddress, sorted by BranchNo, and returns the same object. On error the message is
    ''' shown and the same DataSet is still returned, so the return value alone does not separate
    ''' failure from an empty result.
    ''' </summary>
    Public Function SelectCustomerAddress(ByVal dsDetail As DataSet, ByVal iCustNo As String) As DataSet
        Try
            cmd = " SELECT CustNo, BranchNo, BranchName, Addr1, Addr2, Tumbol, AmphurCode, ProvCode, Postcode ,Phone"
            cmd &= " FROM CustomerAddress"
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            cmd &= " ORDER BY CustNo, BranchNo"

            Fill_DataSet(dsDetail, "CustomerAddress")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerAddress data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsDetail
    End Function

    Public Function SelectCustomerAddress_Show(ByVal dsDetail As DataSet, ByVal iCustNo As String) As DataSet
        Try
            cmd = " SELECT C.CustNo, C.BranchNo, C.BranchName, C.AmphurCode, C.ProvCode"
            ' Joins the address parts and the looked-up amphur and province names, separated by
            ' single spaces, into one display column.
            cmd &= " ,concat(C.Addr1, ' ', C.Addr2, ' ', C.Tumbol, ' ', A.AmphurDesc, ' ', P.ProvDesc, ' ', C.Postcode) AS Address"
            cmd &= " ,C.Phone"
            cmd &= " FROM CustomerAddress C"
            ' The Amphur join matches on both codes, so an amphur code is looked up only within
            ' its own province. Outer joins keep customer rows whose codes have no match.
            cmd &= " LEFT OUTER JOIN Amphur A On C.AmphurCode = A.AmphurCode"
            cmd &= " And C.ProvCode = A.ProvCode"
            ' Province is reached through A.ProvCode rather than C.ProvCode, so when no Amphur row
            ' matches, ProvDesc is also missing for that row.
            cmd &= " LEFT OUTER JOIN Province P On A.ProvCode = P.ProvCode"
            cmd &= " WHERE RTRIM(C.CustNo) = " & CSQ(iCustNo.Trim)
            cmd &= " ORDER BY C.CustNo, C.BranchNo"

            Fill_DataSet(dsDetail, "CustomerAddress")

        Catch ex As Exception
            MessageBox.Show("Could Not read CustomerAddress data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsDetail
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this one matches the keys exactly without trimming and returns
    ''' amphur and province descriptions beside their codes. True means the query ran, not that a
    ''' row was found, so check the row count of the CustomerAddress table in dsData.
    ''' </summary>
    Public Function Get_CustomerAddress(ByRef dsData As DataSet, ByVal xCustNo As String, ByVal xBranchNo As String) As Boolean
        Try
            cmd = " select ca.branchno,ca.branchname,ca.addr1,ca.addr2,ca.tumbol,ca.amphurcode,a.amphurdesc,ca.provcode,p.provdesc,ca.postcode,ca.phone    " & vbCrLf &
                "from customeraddress ca  " & vbCrLf &
                "left join amphur a on ca.amphurcode=a.amphurcode and ca.provcode=a.provcode " & vbCrLf &
                "left join province p on ca.provcode=p.provcode " & vbCrLf &
                "where ca.custno = " & CSQ(xCustNo) & " and ca.branchno = " & CSQ(xBranchNo) & vbCrLf &
                "order by ca.branchno"
            Fill_DataSet(dsData, "CustomerAddress")
            Get_CustomerAddress = True
        Catch ex As Exception
            Get_CustomerAddress = False
            MessageBox.Show(ex.Message, "Get_CustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads one branch into an AddrType. CustNo and BranchNo are copied from the arguments rather
    ''' than read back from the row, so they keep any spaces the caller passed even though the match
    ''' used trimmed values.
    ''' </summary>
    Public Function GetCustomerAddress(ByVal iCustNo As String, ByVal iBranchNo As String) As AddrType
        ' Starting from Nothing gives an empty structure, so IsRecord is False after an exception
        ' or when no case below runs.
        GetCustomerAddress = Nothing
        Try
            cmd = " Select CustNo, BranchNo, BranchName, Addr1, Addr2, Tumbol, AmphurCode, ProvCode, Postcode ,Phone, Latitude,Longitude "
            cmd &= " FROM CustomerAddress"
            cmd &= " WHERE RTRIM(CustNo) = " & CSQ(iCustNo.Trim)
            cmd &= " And RTRIM(BranchNo) = " & CSQ(iBranchNo.Trim)

            Execute_Reader()
            ' Only ODBC is handled here. For any other connection type, this method does not read
            ' or close the reader from Execute_Reader, and the result stays as set above. ToUpper
            ' lets 'odbc' in any letter case match.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        GetCustomerAddress.IsRecord = True
                        GetCustomerAddress.CustNo = iCustNo
                        GetCustomerAddress.BranchNo = iBranchNo
                        ' Convert.ToString turns a DBNull column into an empty string, so NULL
                        ' columns arrive as "" rather than Nothing.
                        GetCustomerAddress.BranchName = Convert.ToString(Odbc_Dr.Item("BranchName"))
                        GetCustomerAddress.Addr1 = Convert.ToString(Odbc_Dr.Item("Addr1"))
                        GetCustomerAddress.Addr2 = Convert.ToString(Odbc_Dr.Item("Addr2"))
                        GetCustomerAddress.Tumbol = Convert.ToString(Odbc_Dr.Item("Tumbol"))
                        GetCustomerAddress.AmphurCode = Convert.ToString(Odbc_Dr.Item("AmphurCode"))
                        GetCustomerAddress.ProvCode = Convert.ToString(Odbc_Dr.Item("ProvCode"))
                        GetCustomerAddress.Postcode = Convert.ToString(Odbc_Dr.Item("Postcode"))
                        GetCustomerAddress.Phone = Convert.ToString(Odbc_Dr.Item("Phone"))
                        GetCustomerAddress.Latitude = Convert.ToString(Odbc_Dr.Item("Latitude"))
                        GetCustomerAddress.Longitude = Convert.ToString(Odbc_Dr.Item("Longitude"))
                    Else
                        GetCustomerAddress.IsRecord = False
                        GetCustomerAddress.CustNo = iCustNo
                        GetCustomerAddress.BranchNo = iBranchNo
                    End If
                    ' Closing inside the ODBC case releases the reader whether or not a row was
                    ' found.
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for CustOneTime, keyed by SalesNo and DocNo without trimming. On a miss only
    ''' IsRecord is set, so every other member, the keys included, stays Nothing.
    ''' </summary>
    Public Function GetCustomerAddress_OneTime(ByVal iSalesNo As String, ByVal iDocNo As String) As AddrType
        GetCustomerAddress_OneTime = Nothing
        Try
            cmd = " Select CustName,Addr1, Addr2, Tumbol, AmphurCode, ProvCode, Postcode ,Tel, TaxID, TaxBranchID"
            cmd &= " FROM CustOneTime"
            cmd &= " WHERE SalesNo = " & CSQ(iSalesNo)
            cmd &= " And DocNo = " & CSQ(iDocNo)
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        GetCustomerAddress_OneTime.IsRecord = True
                        GetCustomerAddress_OneTime.CustName = CV.String(Odbc_Dr.Item("CustName"))
                        GetCustomerAddress_OneTime.Addr1 = Convert.ToString(Odbc_Dr.Item("Addr1"))
                        GetCustomerAddress_OneTime.Addr2 = Convert.ToString(Odbc_Dr.Item("Addr2"))
                        GetCustomerAddress_OneTime.Tumbol = Convert.ToString(Odbc_Dr.Item("Tumbol"))
                        GetCustomerAddress_OneTime.AmphurCode = Convert.ToString(Odbc_Dr.Item("AmphurCode"))
                        GetCustomerAddress_OneTime.ProvCode = Convert.ToString(Odbc_Dr.Item("ProvCode"))
                        GetCustomerAddress_OneTime.Postcode = Convert.ToString(Odbc_Dr.Item("Postcode"))
                        GetCustomerAddress_OneTime.Phone = Convert.ToString(Odbc_Dr.Item("Tel"))
                        GetCustomerAddress_OneTime.TaxID = Convert.ToString(Odbc_Dr.Item("TaxID"))
                        GetCustomerAddress_OneTime.TaxBranchID = Convert.ToString(Odbc_Dr.Item("TaxBranchID"))
                    Else
                        GetCustomerAddress_OneTime.IsRecord = False
                    End If
                    Odbc_Dr.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns a new DataSet whose CustAddr table holds all branches of the customer, sorted by
    ''' BranchNo. CustNo is matched exactly without RTRIM. After an error, the new DataSet is still
    ''' returned.
    ''' </summary>
    Public Function GetAddr(ByVal iCustNo As String) As DataSet
        GetAddr = New DataSet
        Try
            cmd = "Select CustNo, BranchNo, BranchName, Addr1, Addr2, Addr3, Postcode"
            cmd &= " FROM CustomerAddress"
            cmd &= " WHERE CustNo = " & CSQ(iCustNo)
            cmd &= " ORDER BY BranchNo"
            Fill_DataSet(GetAddr, "CustAddr")
        Catch ex As Exception
            MessageBox.Show("Could Not read CustomerAddress data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Single-branch form of GetAddr, with both keys matched exactly and no ORDER BY, since at most
    ''' the rows of one branch are expected.
    ''' </summary>
    Public Function GetAddr(ByVal iCustNo As String, ByVal iBranchNo As String) As DataSet
        GetAddr = New DataSet
        Try
            cmd = "Select CustNo, BranchNo, BranchName, Addr1, Addr2, Addr3, Postcode"
            cmd &= " FROM CustomerAddress"
            cmd &= " WHERE CustNo = " & CSQ(iCustNo)
            cmd &= " And BranchNo = " & CSQ(iBranchNo)
            Fill_DataSet(GetAddr, "CustAddr")
        Catch ex As Exception
            MessageBox.Show("Could Not read CustomerAddress data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the address pieces and postcode joined by single spaces as one string. The empty
    ''' string set first is what comes back when the query throws. What comes back when no row
    ''' matches depends on Execute_Scalar_String.
    ''' </summary>
    Public Function GetAddrByCustByBranch(ByVal iCustNo As String, ByVal iBranchNo As String) As String
        GetAddrByCustByBranch = ""
        Try
            cmd = "Select (Addr1 + ' ' + Addr2  + ' ' + Addr3 + ' ' + Postcode)as Addr"
            cmd &= " FROM CustomerAddress"
            cmd &= " WHERE CustNo = " & CSQ(iCustNo)
            cmd &= " AND BranchNo = " & CSQ(iBranchNo)
            GetAddrByCustByBranch = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerAddress data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Renames the customer key on all its address rows. An exception shows a message, and the
    ''' returned count is then zero.
    ''' </summary>
    Public Function EditCustAddr_CustomerNo(ByVal OldCustNo As String, ByVal NewCustNo As String) As Int16
        Try
            cmd = "UPDATE CustomerAddress SET "
            cmd &= " CustNo  = " & CSQ(NewCustNo)
            cmd &= " WHERE CustNo = " & CSQ(OldCustNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            ' recordAffect is a shared field that may still hold the count from an earlier
            ' statement, so it is reset here to make a failed rename return zero.
            recordAffect = 0
            MessageBox.Show("Could not update record in CustomerAddress!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The number of rows moved to NewCustNo. Zero means OldCustNo had no addresses or the rename failed.
        Return recordAffect
    End Function

End Class
