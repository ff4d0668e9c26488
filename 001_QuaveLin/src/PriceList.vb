' Reads and writes price lists in two tables: GroupPrice holds one header row per PriceListNo, and
' GroupPriceList holds prices keyed by PriceListNo, ItemCode and UnitCode. Every method first
' assigns a complete statement to sqlText, whose backing field sSqlCmdText is shared by the whole
' object. It then calls an executor (Execute_NonQuery, Execute_Scalar_*, Execute_Reader or
' Fill_DataSet), none of which takes the command text as an argument, so the assignment must come
' first and each call replaces the previous text. The interactive methods show errors in a
' MessageBox and return a row count, and most log successful changes through LANRERO.Save_Log. The
' _Import and several single-key delete methods stay silent: they keep the message in ERR and
' return a Boolean.
Imports QuaveLin.ClassMain
''' <summary>
''' Builds each statement by concatenation. String values pass through CSQ, while Short and Double
''' fields are appended in their default string conversion.
''' </summary>
Public Class PriceList
    Inherits Database
    ''' <summary>
    ''' Private, so only this class sets the command text. Each += appends to whatever the property
    ''' already holds, which is why every method starts its statement with a plain assignment.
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
    ''' Header record for one price list as stored in GroupPrice. IsRecord is set only by
    ''' GetGroupPrice, to show whether a row was found. Approved, PriceRequest and Alway are written
    ''' as plain numbers, and no method here reads or writes CompanyID.
    ''' </summary>
    Structure PriceListType
        Dim IsRecord As Boolean
        Dim PriceListNo As String
        Dim PriceListDesc As String
        Dim Alway As Short
        Dim StartDate As String
        Dim EndDate As String
        Friend CompanyID As String
        Friend Approved As Short
        Friend PriceRequest As Short
    End Structure
    ''' <summary>
    ''' One price for an item in one unit. PriceListNo, ItemCode and UnitCode together pick the
    ''' GroupPriceList row that the edit and existence methods target. UnitVat is written only by
    ''' AddPriceListItem, and IsRecord and CompanyID are not used by any method here.
    ''' </summary>
    Structure PriceListItemType
        Dim IsRecord As Boolean
        Dim PriceListNo As String
        Dim ItemCode As String
        Dim UnitCode As String
        Dim UnitFactor As Double
        Dim UnitPrice As Double
        Dim UnitVat As Double
        Friend CompanyID As String
    End Structure
    ''' <summary>
    ''' Holds the exception message from the _Import methods and from the DeleteGroupPrice and
    ''' DeleteGroupPriceList overloads that take arguments. Nothing here clears it on success, so it
    ''' reflects the most recent failure and is meaningful only right after one of those methods
    ''' returns False.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    Private _ERR As String
    Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Inserts a full header row and returns the affected-row count as Short, which is 1 on
    ''' success. On an exception it shows a dialog and returns 0, and it writes a log entry only
    ''' when a row was inserted.
    ''' </summary>
    Public Function AddPriceList(ByVal record As PriceListType) As Short
        Try

            sqlText = " INSERT INTO GroupPrice(PriceListNo, PriceListDesc"
            sqlText += ", Approved,PriceRequest, Alway,StartDate,EndDate"
            sqlText += ") VALUES("
            sqlText += " " & CSQ(record.PriceListNo)
            sqlText += "," & CSQ(record.PriceListDesc)
            sqlText += "," & record.Approved
            sqlText += "," & record.PriceRequest
            sqlText += "," & record.Alway
            sqlText += "," & CSQ(record.StartDate)
            sqlText += "," & CSQ(record.EndDate)
            sqlText += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' The flag pattern 0,1,0,0,0 is the one every insert here uses. Updates set the
                ' third flag, deletes the fourth, and approval sets the third and fifth, so a new
                ' call should follow the pattern of its operation.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' recordAffect is shared object state, so it is reset here; otherwise a failed insert
            ' would return the count left by an earlier call.
            recordAffect = 0
            MessageBox.Show("Could Not add New record to price list!" & vbNewLine & ex.Message, "AddPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Import path that inserts only PriceListNo and PriceListDesc, leaving Approved, PriceRequest,
    ''' Alway and the dates to whatever the table supplies. It shows no dialog and writes no log: a
    ''' failure returns False with the message in ERR.
    ''' </summary>
    Public Function AddPriceList_Import(ByVal record As PriceListType) As Boolean
        Try

            sqlText = " INSERT INTO GroupPrice(PriceListNo, PriceListDesc)"
            sqlText += " VALUES("
            sqlText += CSQ(record.PriceListNo)
            sqlText += ", " & CSQ(record.PriceListDesc)
            sqlText += ")"
            recordAffect = Execute_NonQuery(False)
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
    ''' Rewrites every header column except the key, matched on PriceListNo. A number that matches
    ''' no row returns 0 and writes no log, the same value returned after an exception.
    ''' </summary>
    Public Function EditPriceList(ByVal record As PriceListType) As Short
        Try

            sqlText = " UPDATE GroupPrice SET"
            sqlText += " PriceListDesc = " & CSQ(record.PriceListDesc)
            sqlText += ", Approved = " & record.Approved
            sqlText += ", PriceRequest = " & record.PriceRequest
            sqlText += ", Alway = " & record.Alway
            sqlText += ", StartDate = " & CSQ(record.StartDate)
            sqlText += ", EndDate = " & CSQ(record.EndDate)
            sqlText += " WHERE PriceListNo = " & CSQ(record.PriceListNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not edit record to price list!" & vbNewLine & ex.Message, "EditPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function


    ''' <summary>
    ''' Import counterpart of EditPriceList that changes only the description, so approval flags and
    ''' dates set earlier survive a re-import. It returns False both when no row matched and on an
    ''' exception, and only an exception sets ERR.
    ''' </summary>
    Public Function EditPriceList_Import(ByVal record As PriceListType) As Boolean
        Try

            sqlText = " UPDATE GroupPrice SET"
            sqlText += " PriceListDesc = " & CSQ(record.PriceListDesc)
            sqlText += " WHERE PriceListNo = " & CSQ(record.PriceListNo)
            recordAffect = Execute_NonQuery(False)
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
    ''' Import insert of one item-unit price. Unlike AddPriceListItem, UnitVat is not in the column
    ''' list, and no log entry is written.
    ''' </summary>
    Public Function AddPriceListItem_Import(ByVal record As PriceListItemType) As Boolean
        Try

            sqlText = "INSERT INTO GroupPriceList(PriceListNo, ItemCode, UnitCode, UnitFactor, UnitPrice)"
            sqlText += " VALUES("
            sqlText += CSQ(record.PriceListNo)
            sqlText += ", " & CSQ(record.ItemCode)
            sqlText += ", " & CSQ(record.UnitCode)
            sqlText += ", " & record.UnitFactor
            sqlText += ", " & record.UnitPrice
            sqlText += ")"

            recordAffect = Execute_NonQuery(False)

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
    ''' Updates factor and price on the three-part key. A missing row only yields False here, so a
    ''' caller can check Exist_PriceListItem first to choose between this and
    ''' AddPriceListItem_Import.
    ''' </summary>
    Public Function EditPriceListItem_Import(ByVal record As PriceListItemType) As Boolean
        Try

            sqlText = " UPDATE GroupPriceList SET"
            sqlText += " UnitFactor = " & record.UnitFactor
            sqlText += ", UnitPrice = " & record.UnitPrice
            sqlText += " WHERE PriceListNo = " & CSQ(record.PriceListNo)
            sqlText += " And ItemCode = " & CSQ(record.ItemCode)
            sqlText += " And UnitCode = " & CSQ(record.UnitCode)
            recordAffect = Execute_NonQuery(False)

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
    ''' Removes every header row, since there is no WHERE clause. Success is recordAffect &gt;= 0,
    ''' so an already empty table also returns True; only an exception, shown in a dialog, returns
    ''' False.
    ''' </summary>
    Public Function DeleteGroupPrice() As Boolean
        Try

            sqlText = "DELETE FROM GroupPrice"

            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from price list!" & vbNewLine & ex.Message, "DeleteGroupPrice", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes one header and leaves its GroupPriceList rows in place. A number with no row still
    ''' returns True, because zero affected rows passes the &gt;= 0 test, and errors go to ERR
    ''' rather than a dialog.
    ''' </summary>
    Public Function DeleteGroupPrice(ByVal iPriceListNo As String) As Boolean
        Try

            sqlText = "DELETE FROM GroupPrice WHERE PriceListNo = " & CSQ(iPriceListNo)
            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 0 Then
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
    ''' Clears every item row of every list. The same &gt;= 0 rule makes an empty table count as
    ''' success.
    ''' </summary>
    Public Function DeleteGroupPriceList() As Boolean
        Try

            sqlText = "DELETE FROM GroupPriceList"
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from group price list!" & vbNewLine & ex.Message, "DeleteGroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes all item rows for one list, which DeleteGroupPrice with the same number does not
    ''' touch. Errors are reported silently through ERR.
    ''' </summary>
    Public Function DeleteGroupPriceList(ByVal iPriceListNo As String) As Boolean
        Try

            sqlText = "DELETE FROM GroupPriceList WHERE PriceListNo = " & CSQ(iPriceListNo)
            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 0 Then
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
    ''' UnitCode is not in the WHERE clause, so every unit of the item goes. For example, item A
    ''' priced in two units on list P1 loses both rows.
    ''' </summary>
    Public Function DeleteGroupPriceList(ByVal iPriceListNo As String, ByVal iItemCode As String) As Boolean
        Try

            sqlText = "DELETE FROM GroupPriceList WHERE PriceListNo = " & CSQ(iPriceListNo) & " And ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect >= 0 Then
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
    ''' Runs the same statement as DeleteGroupPrice(iPriceListNo) but returns the deleted-row count.
    ''' It logs with the delete flag pattern and, on error, shows a dialog and returns 0.
    ''' </summary>
    Public Function DeletePriceListByPriceNo(ByVal iPriceListNo As String) As Short
        Try

            sqlText = "DELETE FROM GroupPrice"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not delete record from price list!" & vbNewLine & ex.Message, "DeletePriceListByPriceNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Returns the description of one list, or the initial empty string when the query throws. What
    ''' comes back for a number with no row depends on Execute_Scalar_String.
    ''' </summary>
    Public Function GetPriceListDesc(ByVal iPriceListNo As String) As String
        Dim cPriceListDesc As String = ""
        Try

            sqlText = "SELECT PriceListDesc FROM GroupPrice"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)

            cPriceListDesc = Execute_Scalar_String
        Catch ex As Exception
            MessageBox.Show("Could Not read price list data!" & vbNewLine & ex.Message, "GetPriceListDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return cPriceListDesc
    End Function

    ''' <summary>
    ''' Lookup of approved lists only (Approved = 1), where PriceListDesc is replaced by the number
    ''' and description joined with two spaces. For example, number P01 with description Retail
    ''' gives "P01  Retail".
    ''' </summary>
    Public Function GetPriceListAll() As DataSet
        Dim ds As New DataSet
        Try
            ' MySQL treats + as numeric addition, so the MySQL ODBC driver needs CONCAT. Every
            ' other driver name gets the + string form.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sqlText = " SELECT PriceListNo, CONCAT(PriceListNo,'  ',PriceListDesc) AS PriceListDesc"
            Else
                sqlText = " SELECT PriceListNo, (PriceListNo+'  '+PriceListDesc) AS PriceListDesc"
            End If
            sqlText += " FROM GroupPrice"
            sqlText += " WHERE Approved = 1"
            sqlText += " ORDER BY PriceListNo"
            ' After a failure the dialog is shown and the new DataSet is still returned, so
            ' callers never receive Nothing but may find no PriceList table in it.
            Fill_DataSet(ds, "PriceList")
        Catch ex As Exception
            MessageBox.Show("Could not read price list data!" & vbNewLine & ex.Message, "GetPriceListAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Returns the number and description of one list in table PriceList. An unknown number simply
    ''' matches no rows.
    ''' </summary>
    Public Function GetPriceListByPriceNo(ByVal iPriceListNo As String) As DataSet
        Dim ds As New DataSet
        Try

            sqlText = "SELECT PriceListNo, PriceListDesc"
            sqlText += " FROM GroupPrice"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)

            Fill_DataSet(ds, "PriceList")
        Catch ex As Exception
            MessageBox.Show("Could not read price list data!" & vbNewLine & ex.Message, "GetPriceListByPriceNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function


    ''' <summary>
    ''' Counts header rows with the number. Any exception returns False with no message, so a
    ''' database failure looks the same as a missing list.
    ''' </summary>
    Friend Function Exist_PriceList(ByVal xPriceListNo As String) As Boolean
        Try
            sqlText = " SELECT COUNT(PriceListNo) FROM GroupPrice WHERE PriceListNo = " & CSQ(xPriceListNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Existence test on the full three-part key, with the same silent False on error as
    ''' Exist_PriceList.
    ''' </summary>
    Friend Function Exist_PriceListItem(ByVal xPriceListNo As String, ByVal xItemCode As String, ByVal xUnitCode As String) As Boolean
        Try
            sqlText = " SELECT COUNT(ItemCode) FROM GroupPriceList WHERE PriceListNo = " & CSQ(xPriceListNo) & " AND ItemCode = " & CSQ(xItemCode) & " AND UnitCode = " & CSQ(xUnitCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts one item-unit price including UnitVat, returning the row count and logging with the
    ''' insert flag pattern.
    ''' </summary>
    Public Function AddPriceListItem(ByVal record As PriceListItemType) As Short
        Try

            sqlText = " INSERT INTO GroupPriceList(PriceListNo, ItemCode, UnitCode, UnitFactor, UnitPrice, UnitVat)"
            sqlText += " VALUES("
            sqlText += CSQ(record.PriceListNo)
            sqlText += "," & CSQ(record.ItemCode)
            sqlText += "," & CSQ(record.UnitCode)
            sqlText += "," & record.UnitFactor
            sqlText += "," & record.UnitPrice
            sqlText += "," & record.UnitVat
            sqlText += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to price list item!" & vbNewLine & ex.Message, "AddPriceListItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Changes factor and price on the three-part key and leaves UnitVat as stored. Unlike
    ''' EditPriceList, it writes no log entry.
    ''' </summary>
    Public Function EditPriceListItem(ByVal record As PriceListItemType) As Short
        Try

            sqlText = "UPDATE GroupPriceList SET"
            sqlText += " UnitFactor = " & record.UnitFactor
            sqlText += ",UnitPrice = " & record.UnitPrice
            sqlText += " WHERE PriceListNo = " & CSQ(record.PriceListNo)
            sqlText += " AND ItemCode = " & CSQ(record.ItemCode)
            sqlText += " AND UnitCode = " & CSQ(record.UnitCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to price list item!" & vbNewLine & ex.Message, "EditPriceListItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Deletes all items of one list and returns the count. After an exception it returns -1, so a
    ''' caller can tell a failure from a list that had no items, which returns 0.
    ''' </summary>
    Public Function DeletePriceListItemByPriceNo(ByVal iPriceListNo As String) As Short
        Try

            sqlText = "DELETE FROM GroupPriceList"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not delete record from price list item!" & vbNewLine & ex.Message, "DeletePriceListItemByPriceNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Deletes every unit row of one item in one list and returns the count, without a log entry.
    ''' </summary>
    Public Function DeletePriceListItemByPriceNoByItem(ByVal iPriceListNo As String, ByVal iItemCode As String) As Short
        Try

            sqlText = "DELETE FROM GroupPriceList"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from price list item!" & vbNewLine & ex.Message, "DeletePriceListItemByPriceNoByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Reads the Price, DiscLevel1 to DiscLevel3 and DiscBaht columns of one list into table
    ''' PriceListItem of a new DataSet.
    ''' </summary>
    Public Function GetPriceListItemByPriceNo(ByVal iPriceListNo As String) As DataSet
        Dim ds As New DataSet
        Try

            sqlText = "SELECT PriceListNo, ItemCode, Price, DiscLevel1, DiscLevel2, DiscLevel3, DiscBaht"
            sqlText += " FROM GroupPriceList"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " ORDER BY ItemCode"

            Fill_DataSet(ds, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show("Could not read price list item data!" & vbNewLine & ex.Message, "GetPriceListItemByPriceNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    Public Function GetPriceListItemByPriceNoByItem(ByVal iPriceListNo As String, ByVal iItemCode As String) As DataSet
        Dim ds As New DataSet
        Try

            sqlText = "SELECT PriceListNo, ItemCode, Price, DiscLevel1, DiscLevel2, DiscLevel3, DiscBaht"
            sqlText += " FROM GroupPriceList"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " AND ItemCode = " & CSQ(iItemCode)

            Fill_DataSet(ds, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show("Could not read price list item data!" & vbNewLine & ex.Message, "GetPriceListItemByPriceNoByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Returns the same rows as GetPriceListItemByPriceNo, joined to Item for ItemDesc and
    ''' PackSize. Item.Price is renamed StdPrice so it does not collide with the list's own Price
    ''' column, and the inner join drops list rows whose ItemCode has no Item row.
    ''' </summary>
    Public Function GetPriceListItemInfoByPriceNo(ByVal iPriceListNo As String) As DataSet
        Dim ds As New DataSet
        Try

            sqlText = "SELECT p.PriceListNo, p.ItemCode, p.Price, p.DiscLevel1, p.DiscLevel2, p.DiscLevel3, p.DiscBaht, i.ItemDesc, i.PackSize, (i.Price) as StdPrice"
            sqlText += " FROM GroupPriceList p"
            sqlText += " INNER JOIN Item i ON p.ItemCode = i.ItemCode"
            sqlText += " WHERE p.PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " ORDER BY p.ItemCode"
            Fill_DataSet(ds, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show("Could not read price list item data!" & vbNewLine & ex.Message, "GetPriceListItemInfoByPriceNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Single-item form of GetPriceListItemInfoByPriceNo, with the same join and StdPrice alias but
    ''' no ORDER BY.
    ''' </summary>
    Public Function GetPriceListItemInfoByPriceNoByItem(ByVal iPriceListNo As String, ByVal iItemCode As String) As DataSet
        Dim ds As New DataSet
        Try

            sqlText = "SELECT p.PriceListNo, p.ItemCode, p.Price, p.DiscLevel1, p.DiscLevel2, p.DiscLevel3, p.DiscBaht, i.ItemDesc, i.PackSize, (i.Price) as StdPrice"
            sqlText += " FROM GroupPriceList p"
            sqlText += " INNER JOIN Item i ON p.ItemCode = i.ItemCode"
            sqlText += " WHERE p.PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " AND p.ItemCode = " & CSQ(iItemCode)
            Fill_DataSet(ds, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show("Could not read price list item data!" & vbNewLine & ex.Message, "GetPriceListItemInfoByPriceNoByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Unlike Exist_PriceList, this shows a dialog on failure. iCount stays 0 after any exception,
    ''' including an OverflowException from CShort when the count exceeds 32767, so the result is
    ''' then False.
    ''' </summary>
    Public Function IsExistGroupPriceList(ByVal iPriceListNo As String) As Boolean
        Dim iCount As Short = 0
        Try

            sqlText = " SELECT COUNT(*) "
            sqlText += " FROM GroupPrice"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            iCount = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExistGroupPriceList")
        End Try
        If iCount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads the Approved value of one list rather than counting rows. Any non-zero value counts as
    ''' approved: 1 gives True, while 0 gives False, as does any exception, since iCount keeps its
    ''' initial 0.
    ''' </summary>
    Public Function IsApproved(ByVal iPriceListNo As String) As Boolean
        Dim iCount As Short = 0
        Try

            sqlText = " SELECT Approved "
            sqlText += " FROM GroupPrice"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)
            iCount = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExistGroupPriceList")
        End Try
        If iCount <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Loads one header into a PriceListType. Execute_Reader runs for every connection type, but
    ''' only the ODBC branch fills the record. For any other Use_Connection_Type, the default
    ''' structure comes back with IsRecord False and PriceListNo unset.
    ''' </summary>
    Public Function GetGroupPrice(ByVal iPriceListNo As String) As PriceListType
        Dim record As New PriceListType
        Try

            sqlText = " SELECT PriceListNo, PriceListDesc, Approved,PriceRequest, Alway,StartDate,EndDate"
            sqlText += " FROM GroupPrice"
            sqlText += " WHERE PriceListNo = " & CSQ(iPriceListNo)

            Execute_Reader()

            ' ToUpper lets the connection type match in any letter case, so "odbc" also takes this
            ' branch.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        With record
                            .IsRecord = True
                            ' PriceListNo is copied from the argument, not from the row, so it is
                            ' filled whether or not a row was found. IsRecord is the field that
                            ' separates the two cases.
                            .PriceListNo = iPriceListNo
                            .PriceListDesc = CV.String(Odbc_Dr("PriceListDesc"))
                            .Approved = CV.Bit(Odbc_Dr("Approved"))
                            .PriceRequest = CV.Bit(Odbc_Dr("PriceRequest"))
                            .Alway = CV.Bit(Odbc_Dr("Alway"))
                            .StartDate = CV.String(Odbc_Dr("StartDate"))
                            .EndDate = CV.String(Odbc_Dr("EndDate"))
                        End With
                    Else
                        With record
                            .IsRecord = False
                            .PriceListNo = iPriceListNo
                        End With
                    End If
                    Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetGroupPrice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return record
    End Function
    ''' <summary>
    ''' Fills table PriceListItem of the caller's DataSet with every unit price of a list, plus item
    ''' description and unit name, sorted by item then unit code, and returns that same DataSet. The
    ''' inner joins to Item and Unit leave out rows whose codes have no match there.
    ''' </summary>
    Public Function SelectPriceListItemAll(ByVal dsDetail As DataSet, ByVal iPriceListNo As String) As DataSet

        Try

            sqlText = " SELECT G.PriceListNo, G.ItemCode, G.UnitCode, G.UnitFactor, G.UnitPrice"
            sqlText += " ,Item.ItemDesc"
            sqlText += " ,Unit.UnitName"
            sqlText += " FROM GroupPriceList G"
            sqlText += " INNER JOIN Item ON G.ItemCode = Item.ItemCode"
            sqlText += " INNER JOIN Unit ON G.UnitCode = Unit.UnitCode"
            sqlText += " WHERE G.PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " ORDER BY G.ItemCode,G.UnitCode"

            Fill_DataSet(dsDetail, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SelectPriceListItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsDetail
    End Function
    Public Function SelectPriceListItem(ByVal dsDetail As DataSet, ByVal iPriceListNo As String) As DataSet

        Try

            ' DISTINCT applies to the whole selected row, not only to the parenthesised ItemCode.
            ' So an item whose units carry different UnitVat values appears once per distinct
            ' value: item A with units at 7 and 0 gives two rows.
            sqlText = " SELECT DISTINCT(G.ItemCode)"
            sqlText += " ,Item.ItemDesc, G.UnitVat"
            sqlText += " FROM GroupPriceList G"
            sqlText += " INNER JOIN Item ON G.ItemCode = Item.ItemCode"
            sqlText += " WHERE G.PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " ORDER BY G.ItemCode"

            Fill_DataSet(dsDetail, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SelectPriceListItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsDetail
    End Function
    ''' <summary>
    ''' Returns all units of all items in a list, with the matching UnitOfItem price as
    ''' StandardPrice. That join needs both ItemCode and UnitCode to match, so a list unit not
    ''' defined for the item is dropped. Sorting is by UnitFactor alone, so units of different items
    ''' interleave.
    ''' </summary>
    Public Function SelectPriceListUnit(ByVal dsUnit As DataSet, ByVal iPriceListNo As String) As DataSet

        Try
            sqlText = " SELECT G.ItemCode, G.UnitCode, G.UnitFactor, G.UnitPrice, G.UnitVat ,Unit.UnitName,UI.UnitPrice AS StandardPrice "
            sqlText += " FROM GroupPriceList G"
            sqlText += " INNER JOIN Unit ON G.UnitCode = Unit.UnitCode"
            sqlText += " INNER JOIN UnitOfItem UI ON G.ItemCode = UI.ItemCode AND G.UnitCode = UI.UnitCode"
            sqlText += " WHERE G.PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " ORDER BY G.UnitFactor"

            Fill_DataSet(dsUnit, "PriceListUnit")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SelectPriceListUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsUnit
    End Function
    ''' <summary>
    ''' Returns one item's units in a list, sorted by UnitFactor, without UnitVat or standard price.
    ''' Both overloads write to table PriceListUnit.
    ''' </summary>
    Public Function SelectPriceListUnit(ByVal dsUnit As DataSet, ByVal iPriceListNo As String, ByVal iItemCode As String) As DataSet

        Try

            sqlText = " SELECT G.UnitCode, G.UnitFactor, G.UnitPrice"
            sqlText += " ,Unit.UnitName"
            sqlText += " FROM GroupPriceList G"
            sqlText += " INNER JOIN Unit ON G.UnitCode = Unit.UnitCode"
            sqlText += " WHERE G.PriceListNo = " & CSQ(iPriceListNo)
            sqlText += " AND G.ItemCode = " & CSQ(iItemCode)
            sqlText += " ORDER BY G.UnitFactor"

            Fill_DataSet(dsUnit, "PriceListUnit")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SelectPriceListUnit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsUnit
    End Function
    ''' <summary>
    ''' Fills table GroupPrice of the caller's DataSet with every header, approved or not, ordered
    ''' by number, and returns the same object.
    ''' </summary>
    Friend Function Lookup_PriceList(ByRef dsData As DataSet) As DataSet

        Try

            sqlText = " SELECT PriceListNo,PriceListDesc,Approved,PriceRequest, Alway,StartDate,EndDate FROM GroupPrice ORDER BY PriceListNo"
            Fill_DataSet(dsData, "GroupPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_PriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Passes the Approved value through CV.Bit and returns True when the result is above 0. Unlike
    ''' IsApproved, errors return False with no dialog.
    ''' </summary>
    Friend Function Get_Approved(ByVal iPriceListNo As String) As Boolean
        Try
            sqlText = " SELECT Approved FROM GroupPrice WHERE PriceListNo = " & CSQ(iPriceListNo)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The Approved = 0 condition means only a still-unapproved list is updated. A second call
    ''' therefore updates 0 rows, returns False and writes no second log entry, so True means this
    ''' call did the approval.
    ''' </summary>
    Friend Function Approved_GroupPriceList(ByVal iPriceListNo As String) As Boolean
        Try
            sqlText = " UPDATE GroupPrice SET Approved = 1 WHERE PriceListNo = " & CSQ(iPriceListNo) & " AND Approved = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlText, 0, 0, 1, 0, 1)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Approved_GroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored number read from the row, or an empty string after an exception.
    ''' </summary>
    Friend Function Get_PriceListNo(ByVal xPriceListNo As String) As String
        Dim result As String = ""
        Try
            sqlText = " SELECT PriceListNo FROM GroupPrice WHERE PriceListNo = " & CSQ(xPriceListNo)
            result = Execute_Scalar_String()
        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Silent form of GetPriceListDesc: an error gives an empty string with no dialog.
    ''' </summary>
    Friend Function Get_PriceListDesc(ByVal xPriceListNo As String) As String
        Dim result As String = ""
        Try
            sqlText = " SELECT PriceListDesc FROM GroupPrice WHERE PriceListNo = " & CSQ(xPriceListNo)
            result = Execute_Scalar_String()
        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same pattern as Get_Approved, applied to the PriceRequest column.
    ''' </summary>
    Friend Function Get_PriceRequest(ByVal xPriceListNo As String) As Boolean
        Try
            sqlText = " SELECT PriceRequest FROM GroupPrice WHERE PriceListNo = " & CSQ(xPriceListNo)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counts PromStep rows of PromType 'PPL' whose FreeItemCode1 holds this price list number, so
    ''' the number is matched against that column rather than a PriceListNo column. Any error
    ''' returns False.
    ''' </summary>
    Friend Function Exist_Use_By_Promotion(ByVal xPriceListNo As String) As Boolean
        Try
            sqlText = " SELECT COUNT(FreeItemCode1) FROM PromStep WHERE PromType = 'PPL' AND FreeItemCode1 = " & CSQ(xPriceListNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when at least one customerpromotion row names this list; errors return False silently.
    ''' </summary>
    Friend Function Exist_Use_By_Customer(ByVal xPriceListNo As String) As Boolean
        Try
            sqlText = " SELECT COUNT(CustNo) FROM customerpromotion WHERE PriceListNo = " & CSQ(xPriceListNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills PriceListItem with every GroupPriceList column plus item description, unit name and
    ''' the UnitOfItem price as stdprice, sorted by item and factor. It returns Fill_DataSet's own
    ''' result, and only an exception forces False after the dialog.
    ''' </summary>
    Public Function Select_PriceListItem_Export(ByRef dsDetail As DataSet, ByVal xPriceListNo As String) As Boolean
        Try
            sqlText = " select g.*, item.itemdesc,unit.unitname,ui.unitprice as stdprice from grouppricelist g inner join item On g.itemcode = item.itemcode inner Join unit on g.unitcode = unit.unitcode inner join unitofitem ui on g.itemcode = ui.itemcode and g.unitcode = ui.unitcode where pricelistno = " & CSQ(xPriceListNo) & " order by g.itemcode,g.unitfactor"
            Return Fill_DataSet(dsDetail, "PriceListItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_PriceListItem_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
