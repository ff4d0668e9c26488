''' <summary>
''' Reads and writes the UnitOfItem table, where each row ties an item code to a unit code with a
''' unit factor, price and cost, and reads unit names from the joined Unit table. Every method
''' builds its SQL text into the strSQL property and then calls a base-class helper (non-query,
''' scalar, reader or fill) with no SQL argument, so the text must be assigned before the helper
''' runs. Methods with "_Import" in their name store failures in _ERR for the caller to read through
''' ERR, while most others show a message box. The record-style methods copy one reader row into the
''' nested UnitOfItemType structure, with IsRecord saying whether a row was found. Several lookups
''' pick one unit for a quantity by keeping units whose factor fits under it and taking the largest.
''' </summary>
Public Class UnitOfItem
    Inherits Database
    ''' <summary>
    ''' Passes straight through to the base-class field sSqlCmdText, so whatever a method assigns
    ''' here is the command the following base helper runs; each method overwrites it, so one
    ''' instance must not run two methods at once.
    ''' </summary>
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the message from the last failing import-style call; a successful call does not clear
    ''' it, so callers should read it only after a False or empty result.
    ''' </summary>
    Private _ERR As String


    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Inserts one unit row without Barcode or UnitStatus and returns the affected row count, which
    ''' is 0 when the insert raised an error after the message box was shown.
    ''' </summary>
    Public Function AddUnit(ByVal record As UnitOfItemType) As Short
        Try
            strSQL = " INSERT INTO UnitOfItem(ItemCode, UnitCode, UnitFactor, UnitPrice, UnitCost)"
            strSQL += " VALUES("
            strSQL += CSQ(record.ItemCode)
            strSQL += "," & CSQ(record.UnitCode)
            strSQL += ", " & record.UnitFactor
            strSQL += ", " & record.UnitPrice
            strSQL += ", " & record.UnitCost
            strSQL += ")"

            ' recordAffect is a base-class field shared by all methods here, so its value is only
            ' meaningful right after this assignment.
            recordAffect = Execute_NonQuery(False)
            ' Logging happens only when at least one row was written, so a failed or empty insert
            ' leaves no log entry.
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 1, 0, 0, 0)

        Catch ex As Exception
            ' Reset here so the return below reports 0 instead of a count left over from an
            ' earlier call.
            recordAffect = 0
            MessageBox.Show("Could not add new record to UnitOfItem table!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Inserts a unit row including Barcode and UnitStatus, returning True only when a row was
    ''' written; failures go to _ERR with no message box, so a batch import can carry on.
    ''' </summary>
    Public Function AddUnit_Import(ByVal record As UnitOfItemType) As Boolean
        Try
            strSQL = " INSERT INTO UnitOfItem(ItemCode, UnitCode, UnitFactor, UnitPrice, UnitCost, Barcode, UnitStatus)"
            strSQL += " VALUES("
            strSQL += CSQ(record.ItemCode)
            strSQL += "," & CSQ(record.UnitCode)
            strSQL += ", " & record.UnitFactor
            strSQL += ", " & record.UnitPrice
            strSQL += ", " & record.UnitCost
            strSQL += ", " & CSQ(record.Barcode)
            strSQL += ", " & CSQ(record.UnitStatus)
            strSQL += ")"

            ' Zero rows without an exception is treated as a failure too, with its own message in
            ' _ERR.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Return True
            Else
                _ERR = "No UnitOfItem record was added."
                Return False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates factor, price and cost for one item and unit pair; the key columns themselves are
    ''' never changed, so renaming a unit code needs a delete and an insert.
    ''' </summary>
    Public Function EditUnit(ByVal record As UnitOfItemType) As Short
        Try
            strSQL = "UPDATE UnitOfItem SET"
            strSQL += " UnitFactor = " & record.UnitFactor
            strSQL += ", UnitPrice = " & record.UnitPrice
            strSQL += ", UnitCost = " & record.UnitCost
            strSQL += " WHERE ItemCode = " & CSQ(record.ItemCode)
            strSQL += " AND UnitCode = " & CSQ(record.UnitCode)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to UnitOfItem table!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Changes only UnitCost for one item and unit pair and returns the number of rows the update
    ''' touched, which is 0 when the pair does not exist.
    ''' </summary>
    Public Function EditUnitCost(ByVal iItemCode As String, ByVal iUnitCode As String, ByVal iUnitCost As Double) As Short
        Try
            strSQL = "UPDATE UnitOfItem SET"
            strSQL += " UnitCost = " & iUnitCost
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not EditUnitCost record to UnitOfItem table!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Import counterpart of EditUnit that also writes Barcode and UnitStatus; returns False with a
    ''' message in _ERR when no row matched the item and unit pair.
    ''' </summary>
    Public Function EditUnit_Import(ByVal record As UnitOfItemType) As Boolean
        Try
            strSQL = " UPDATE UnitOfItem SET"
            strSQL += " UnitFactor = " & record.UnitFactor
            strSQL += ", UnitPrice = " & record.UnitPrice
            strSQL += ", UnitCost = " & record.UnitCost
            strSQL += ", Barcode = " & CSQ(record.Barcode)
            strSQL += ", UnitStatus = " & CSQ(record.UnitStatus)
            strSQL += " WHERE ItemCode = " & CSQ(record.ItemCode)
            strSQL += " AND UnitCode = " & CSQ(record.UnitCode)

            recordAffect = Execute_NonQuery(False)

            ' An update that matched nothing is reported as failure, so callers can fall back to
            ' AddUnit_Import for a new pair.
            If recordAffect > 0 Then
                Return True
            Else
                _ERR = "No UnitOfItem record was updated."
                Return False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes one item and unit pair for the import path, storing any exception text in _ERR.
    ''' </summary>
    Public Function DeleteUnit_Import(ByVal iItemCode As String, ByVal iUnitCode As String) As Boolean
        Try
            strSQL = "DELETE FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            recordAffect = Execute_NonQuery(False)
            ' True means the statement ran, not that a row existed; recordAffect still holds the
            ' real count if a caller needs it.
            Return True
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every unit row of the item at once and logs the statement when anything was deleted;
    ''' returns the number of rows removed.
    ''' </summary>
    Public Function DeleteUnit(ByVal iItemCode As String) As Short
        Try
            strSQL = "DELETE FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 0, 0, 1, 0)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of UnitOfItem table!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes a single item and unit pair; unlike the one-argument overload it writes no log
    ''' entry.
    ''' </summary>
    Public Function DeleteUnit(ByVal iItemCode As String, ByVal iUnitCode As String) As Short
        Try
            strSQL = "DELETE FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of UnitOfItem table!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns every unit row of every item, sorted by item code and then unit code, in a table
    ''' named "UnitOfItem"; returns Nothing after a failure.
    ''' </summary>
    Public Function GetUnitOfItem() As DataSet
        Try
            strSQL = "SELECT ItemCode, UnitCode, UnitFactor, UnitPrice, UnitCost"
            strSQL += " FROM UnitOfITem"
            strSQL += " ORDER BY ItemCode, UnitCode"

            Dim ds As New DataSet
            Fill_DataSet(ds, "UnitOfItem")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The inner join with Unit drops any unit row whose unit code has no Unit entry, so such units
    ''' never appear in this list.
    ''' </summary>
    Public Function GetUnitOfItem(ByVal iItemCode As String) As DataSet
        Try
            strSQL = "SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost, u.UnitName "
            strSQL += " FROM UnitOfITem ui INNER JOIN Unit u ON ui.UnitCode = u.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            ' Largest unit first, so for factors 1, 6 and 24 the rows come back as 24, 6, 1.
            strSQL += " ORDER BY ui.UnitFactor DESC"

            Dim ds As New DataSet
            Fill_DataSet(ds, "UnitOfItem")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads one item and unit pair with its unit name; the dataset table is empty rather than
    ''' Nothing when the pair is missing.
    ''' </summary>
    Public Function GetUnitOfItem(ByVal iItemCode As String, ByVal iUnitCode As String) As DataSet
        Try
            strSQL = "SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost ,Unit.UnitName"
            strSQL += " FROM UnitOfITem ui INNER JOIN Unit ON ui.UnitCode = Unit.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            strSQL += " AND ui.UnitCode = " & CSQ(iUnitCode)

            Dim ds As New DataSet
            Fill_DataSet(ds, "UnitOfItem")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Like the two-key overload but the price may come from the group price list named by
    ''' xPriceListNo.
    ''' </summary>
    Public Function GetUnitOfItem(ByVal xPriceListNo As String, ByVal xItemCode As String, ByVal xUnitCode As String) As DataSet
        Try
            ' ifnull returns the price-list price when the left join found a matching
            ' GroupPriceList row and falls back to the unit's own UnitPrice otherwise, so an item
            ' absent from the list still gets a price.
            strSQL = " select ui.itemcode, ui.unitcode, ui.unitfactor, ifnull(pl.unitprice,ui.unitprice) AS unitprice"
            strSQL += ", ui.unitcost, unit.unitname from unitofitem ui inner join unit on ui.unitcode = unit.unitcode"
            strSQL += " left join grouppricelist pl on ui.itemcode = pl.itemcode and ui.unitcode = pl.unitcode"
            strSQL += " and pl.pricelistno = " & CSQ(xPriceListNo)
            strSQL += " where ui.itemcode = " & CSQ(xItemCode)
            strSQL += " and ui.unitcode = " & CSQ(xUnitCode)


            Dim ds As New DataSet
            Fill_DataSet(ds, "UnitOfItem")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns its answers through the ByRef UnitPrice and UnitCode arguments: the first unit whose
    ''' factor equals packSize, or 0 and an empty code when no unit has that exact factor.
    ''' </summary>
    Public Function GetUnitProfile_byPackSize(ByVal itemCode_ As String, ByVal packSize As Integer, ByRef UnitPrice As Double, ByRef UnitCode As String) As DataSet
        Dim dtData As New DataTable
        Try

            '  ดึงข้อมูล Unit
            strSQL = "select * from UnitOfITem where unitFactor = " & packSize
            strSQL += " AND ItemCode =" & CSQ(itemCode_)
            Dim ds As New DataSet
            Fill_DataTable(dtData, "UnitOfItem")
            ' Only the first matching row is used; if several units share the same factor, which
            ' one comes first is up to the database.
            If dtData.Rows.Count > 0 Then
                UnitPrice = CV.Double(dtData.Rows(0).Item("UnitPrice"))
                UnitCode = CV.String(dtData.Rows(0).Item("UnitCode"))
            Else
                UnitPrice = 0
                UnitCode = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetUnitProfile_byPackSize")
        End Try
    End Function

    ''' <summary>
    ''' Lists the units of an item whose factor is at most iUnitFactor, largest first; for factors
    ''' 1, 6 and 24 and iUnitFactor 12 the rows are 6 then 1.
    ''' </summary>
    Public Function GetUnitOfItemByUnitFactor(ByVal iItemCode As String, ByVal iUnitFactor As Double) As DataSet
        Try
            strSQL = "SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost, u.UnitName"
            strSQL += " FROM UnitOfITem ui INNER JOIN Unit u ON ui.UnitCode = u.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            strSQL += " AND ui.UnitFactor <= " & iUnitFactor
            strSQL += " ORDER BY ui.UnitFactor DESC"

            Dim ds As New DataSet
            Fill_DataSet(ds, "UnitOfItem")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns unit code, factor and name for an item, largest factor first and unit code second to
    ''' order units that share a factor.
    ''' </summary>
    Public Function GetUnit(ByVal iItemCode As String) As DataSet
        Try
            strSQL = " SELECT UI.UnitCode,UI.UnitFactor"
            strSQL += " ,U.UnitName"
            strSQL += " FROM UnitOfItem UI"
            strSQL += " INNER JOIN Unit U ON UI.UnitCode = U.UnitCode"
            ' Both sides are trimmed, so a stored code with trailing spaces still matches the
            ' input, and input spaces on either end are ignored.
            strSQL += " WHERE RTRIM(UI.ItemCode) = " & CSQ(iItemCode.Trim)
            strSQL += " ORDER BY UI.UnitFactor DESC,UI.UnitCode"

            Dim ds As New DataSet
            Fill_DataSet(ds, "UnitOfItem")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up a unit code by its display name in the Unit table alone; returns an empty string
    ''' after an error.
    ''' </summary>
    Friend Function Get_UnitCode_by_UnitName(ByVal iUnitName As String) As String
        Try
            strSQL = " SELECT UnitCode FROM Unit WHERE UnitName = " & CSQ(iUnitName)

            Return Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Unit data!" & vbNewLine & ex.Message, "Get_UnitCode_by_UnitName", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the code of the largest unit that fits under iUnitFactor; with factors 1, 6 and 24
    ''' and iUnitFactor 10 the ordered rows are 6 then 1, and the 6 unit is the intended answer.
    ''' </summary>
    Friend Function Get_UnitCode(ByVal iItemCode As String, ByVal iUnitFactor As Single) As String
        Try
            strSQL = " SELECT UnitCode FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitFactor <= " & CSQ(iUnitFactor)
            ' Sorting descending puts the best-fitting unit in the first row, which is the row the
            ' scalar result is meant to come from.
            strSQL += " ORDER BY UnitFactor DESC"

            Return Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Unit data!" & vbNewLine & ex.Message, "Get_UnitCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the display name of a unit, but only when that unit is attached to the given item,
    ''' because the join goes through UnitOfItem.
    ''' </summary>
    Friend Function Get_UnitName(ByVal iItemCode As String, ByVal iUnitCode As String) As String
        Try
            strSQL = " SELECT Unit.UnitName"
            strSQL += " FROM UnitOfItem UI"
            strSQL += " INNER JOIN Unit ON UI.UnitCode = Unit.UnitCode"
            strSQL += " WHERE UI.ItemCode = " & CSQ(iItemCode)
            strSQL += " AND Unit.UnitCode = " & CSQ(iUnitCode)

            Return Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read Unit data!" & vbNewLine & ex.Message, "Get_UnitName", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the factor of one item and unit pair as an Integer, or 0 after an error.
    ''' </summary>
    Public Function GetUnitFactor(ByVal iItemCode As String, ByVal iUnitCode As String) As Integer
        Dim UnitFactor As Integer = 0
        Try
            strSQL = " SELECT UnitFactor FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            UnitFactor = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return UnitFactor
    End Function

    ''' <summary>
    ''' Finds the unit whose factor is exactly 1, so an item whose smallest unit has any other
    ''' factor finds no row here; errors go to _ERR and leave the result empty.
    ''' </summary>
    Public Function Get_UnitCode_Smallest_Import(ByVal xItemCode As String) As String
        Dim iUnitCode As String = ""
        Try
            strSQL = " SELECT UnitCode FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(xItemCode)
            strSQL += " AND UnitFactor = 1"

            iUnitCode = Execute_Scalar_String()
        Catch ex As Exception
            _ERR = ex.Message
        End Try
        Return iUnitCode
    End Function

    ''' <summary>
    ''' Import variant of GetUnitFactor that keeps fractional factors by returning Single and
    ''' reports errors through _ERR, returning 0 then.
    ''' </summary>
    Public Function Get_UnitFactor_Import(ByVal iItemCode As String, ByVal iUnitCode As String) As Single
        Dim iUnitFactor As Single = 0
        Try
            strSQL = " SELECT UnitFactor FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            ' The Double from the helper is narrowed into a Single, matching the UnitFactor field
            ' of UnitOfItemType.
            iUnitFactor = Execute_Scalar_Double()
        Catch ex As Exception
            _ERR = ex.Message
        End Try
        Return iUnitFactor
    End Function

    ''' <summary>
    ''' Returns the base unit price as a Single, without any price-list override; 0 after an error,
    ''' with the message in _ERR.
    ''' </summary>
    Public Function Get_UnitPrice_Import(ByVal iItemCode As String, ByVal iUnitCode As String) As Single
        Dim UnitPrice As Single = 0
        Try
            strSQL = " SELECT UnitPrice FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            UnitPrice = Execute_Scalar_Double()
        Catch ex As Exception
            _ERR = ex.Message
        End Try
        Return UnitPrice
    End Function

    ''' <summary>
    ''' Returns the base UnitPrice as a Double, showing a message box and returning 0 after an
    ''' error.
    ''' </summary>
    Public Function GetUnitPrice(ByVal iItemCode As String, ByVal iUnitCode As String) As Double
        Dim UnitPrice As Double = 0
        Try
            strSQL = "SELECT UnitPrice FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            UnitPrice = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return UnitPrice
    End Function

    ''' <summary>
    ''' Scalar form of the price-list lookup in the three-argument GetUnitOfItem: the list price
    ''' when one exists for the pair, otherwise the base price.
    ''' </summary>
    Public Function Get_UnitPrice(ByVal xPriceListNo As String, ByVal xItemCode As String, ByVal xUnitCode As String) As Double
        Try
            strSQL = " select ifnull(pl.unitprice,ui.unitprice) AS unitprice"
            strSQL += " from unitofitem ui inner join unit on ui.unitcode = unit.unitcode"
            strSQL += " left join grouppricelist pl on ui.itemcode = pl.itemcode and ui.unitcode = pl.unitcode"
            strSQL += " and pl.pricelistno = " & CSQ(xPriceListNo)
            strSQL += " where ui.itemcode = " & CSQ(xItemCode)
            strSQL += " and ui.unitcode = " & CSQ(xUnitCode)
            ' Keeps the result to one row in case the left join matches more than one price-list
            ' entry for the pair.
            strSQL += " limit 1"

            Return Execute_Scalar_Double()
        Catch ex As Exception
            ' Errors are swallowed with no message and nothing in _ERR, so a caller sees 0 both
            ' for a failure and for a genuine zero price.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored UnitCost for one item and unit pair, or 0 after an error.
    ''' </summary>
    Public Function GetUnitCost(ByVal iItemCode As String, ByVal iUnitCode As String) As Double
        Dim UnitCost As Double = 0
        Try
            strSQL = "SELECT UnitCost FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)
            strSQL += " AND UnitCode = " & CSQ(iUnitCode)

            UnitCost = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return UnitCost
    End Function

    ''' <summary>
    ''' Returns the unit or units of an item that carry its largest factor, in a table named
    ''' "BiggestUnit"; with factors 1, 6 and 24 only the 24 unit is returned.
    ''' </summary>
    Public Function GetBiggestUnit(ByVal iItemCode As String) As DataTable
        Try
            strSQL = "SELECT ui.UnitCode, ui.UnitFactor, ui.UnitCost, ui.UnitPrice, u.UnitName"
            strSQL += " FROM UnitOfItem ui INNER JOIN Unit u ON (ui.UnitCode = u.UnitCode)"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            ' The subquery computes the item's maximum factor so the outer query can compare each
            ' row to it; two units that both have the top factor both come back.
            strSQL += " AND ui.UnitFactor = (SELECT Max(UnitFactor)As MaxUnitFactor"
            strSQL += " FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode) & ")"

            Dim dt As New DataTable("BiggestUnit")
            Fill_DataTable(dt, "BiggestUnit")

            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns only the number, the highest factor among the item's units, without naming the unit.
    ''' </summary>
    Public Function GetBiggestUnitFactor(ByVal iItemCode As String) As Single
        Dim BiggestUnitFactor As Single = 0
        Try
            strSQL = "SELECT Max(UnitFactor)As MaxUnitFactor"
            strSQL += " FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(iItemCode)

            BiggestUnitFactor = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return BiggestUnitFactor
    End Function

    ''' <summary>
    ''' Returns the name of the item's unit with the smallest factor, or an empty string after an
    ''' error.
    ''' </summary>
    Public Function GetSmallestUnit_UnitName(ByVal iItemCode As String) As String
        Dim UnitName As String = ""
        Try
            strSQL = "select u.UnitName from unit u"
            strSQL += " INNER JOIN UnitOfItem ui"
            strSQL += " ON u.UnitCode = ui.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            ' Ascending order puts the smallest factor first, which is the row the single scalar
            ' value is meant to come from.
            strSQL += " ORDER BY ui.UnitFactor"

            UnitName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return UnitName
    End Function

    ''' <summary>
    ''' Fills the dataset the caller passes in and hands the same object back, so after a failure
    ''' the caller gets its own dataset instead of Nothing.
    ''' </summary>
    Public Function SelectUnitOfItem(ByVal dsUnit As DataSet, ByVal iItemCode As String) As DataSet
        Try
            strSQL = "SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost, u.UnitName"
            strSQL += " FROM UnitOfITem ui INNER JOIN Unit u ON ui.UnitCode = u.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            strSQL += " ORDER BY ui.UnitFactor DESC"

            ' Rows are added to the caller's "UnitOfItem" table, so calling this twice on the same
            ' dataset may stack rows unless the caller clears it first.
            Fill_DataSet(dsUnit, "UnitOfItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SelectUnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsUnit
    End Function

    ''' <summary>
    ''' Reads one item and unit pair into a UnitOfItemType; IsRecord tells the caller whether the
    ''' pair exists.
    ''' </summary>
    Public Function GetUnitOfItemRecord(ByVal iItemCode As String, ByVal iUnitCode As String) As UnitOfItemType
        ' A structure assigned Nothing takes its default values, so IsRecord starts False and the
        ' result is usable even if nothing below fills it.
        GetUnitOfItemRecord = Nothing
        Dim sDataBase As String

        Try
            strSQL = " SELECT UI.ItemCode, UI.UnitCode, UI.UnitFactor, UI.UnitPrice, UI.UnitCost"
            strSQL += ",Unit.UnitName"
            strSQL += " FROM UnitOfItem UI"
            strSQL += " INNER JOIN Unit ON UI.UnitCode = Unit.UnitCode"
            strSQL += " WHERE RTRIM(UI.ItemCode) = " & CSQ(iItemCode.Trim)
            strSQL += " AND RTRIM(UI.UnitCode) = " & CSQ(iUnitCode.Trim)
            strSQL += " ORDER BY UI.ItemCode, UI.UnitCode"

            ' The reader opened here is the base-class field Odbc_Dr, which the ODBC branch below
            ' reads and then closes.
            Execute_Reader()

            ' Only the "ODBC" connection type is handled; any other type skips the Select and
            ' returns the default structure with IsRecord False.
            sDataBase = LANRERO.Use_Connection_Type.ToUpper
            Select Case sDataBase
                Case "ODBC"
                    ' Key fields are copied from the arguments as passed, untrimmed, not from the
                    ' row that matched after trimming.
                    If Odbc_Dr.Read Then
                        GetUnitOfItemRecord.IsRecord = True
                        GetUnitOfItemRecord.ItemCode = iItemCode
                        GetUnitOfItemRecord.UnitCode = iUnitCode
                        GetUnitOfItemRecord.UnitName = Convert.ToString(Odbc_Dr.Item("UnitName"))
                        GetUnitOfItemRecord.UnitFactor = Convert.ToDouble(Odbc_Dr.Item("UnitFactor"))
                        GetUnitOfItemRecord.UnitPrice = Convert.ToDouble(Odbc_Dr.Item("UnitPrice"))
                        GetUnitOfItemRecord.UnitCost = Convert.ToDouble(Odbc_Dr.Item("UnitCost"))
                    Else
                        ' The keys are still filled when no row exists, so callers can report
                        ' which pair was missing.
                        GetUnitOfItemRecord.IsRecord = False
                        GetUnitOfItemRecord.ItemCode = iItemCode
                        GetUnitOfItemRecord.UnitCode = iUnitCode
                    End If
                    ' Closed in both branches so the shared reader is free for the next call on
                    ' this instance.
                    Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            ' Closes the reader if the exception came after it was opened, so a failed read does
            ' not leave it open for the next call.
            If Odbc_Dr IsNot Nothing AndAlso Not Odbc_Dr.IsClosed Then Odbc_Dr.Close()
            MessageBox.Show(ex.Message, "GetUnitOfItemRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Same lookup as GetUnitOfItemRecord, but an error is stored in _ERR instead of being shown,
    ''' and the structure keeps whatever fields were set before the error.
    ''' </summary>
    Public Function Get_UnitOfItem_Import(ByVal iItemCode As String, ByVal iUnitCode As String) As UnitOfItemType

        Get_UnitOfItem_Import = Nothing
        Dim sDataBase As String

        Try
            strSQL = " SELECT UI.ItemCode, UI.UnitCode, UI.UnitFactor, UI.UnitPrice, UI.UnitCost"
            strSQL += ",Unit.UnitName"
            strSQL += " FROM UnitOfItem UI"
            strSQL += " INNER JOIN Unit ON UI.UnitCode = Unit.UnitCode"
            strSQL += " WHERE RTRIM(UI.ItemCode) = " & CSQ(iItemCode.Trim)
            strSQL += " AND RTRIM(UI.UnitCode) = " & CSQ(iUnitCode.Trim)
            strSQL += " ORDER BY UI.ItemCode, UI.UnitCode"

            Execute_Reader()

            sDataBase = LANRERO.Use_Connection_Type.ToUpper
            Select Case sDataBase
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_UnitOfItem_Import.IsRecord = True
                        Get_UnitOfItem_Import.ItemCode = iItemCode
                        Get_UnitOfItem_Import.UnitCode = iUnitCode
                        Get_UnitOfItem_Import.UnitName = Convert.ToString(Odbc_Dr.Item("UnitName"))
                        Get_UnitOfItem_Import.UnitFactor = Convert.ToDouble(Odbc_Dr.Item("UnitFactor"))
                        Get_UnitOfItem_Import.UnitPrice = Convert.ToDouble(Odbc_Dr.Item("UnitPrice"))
                        Get_UnitOfItem_Import.UnitCost = Convert.ToDouble(Odbc_Dr.Item("UnitCost"))
                    Else
                        Get_UnitOfItem_Import.IsRecord = False
                        Get_UnitOfItem_Import.ItemCode = iItemCode
                        Get_UnitOfItem_Import.UnitCode = iUnitCode
                    End If
                    Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            ' The reader is not closed on this path, unlike the catch in GetUnitOfItemRecord.
            _ERR = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Inserts a full unit row including status and barcode, logs it when written, and returns True
    ''' only if at least one row was affected.
    ''' </summary>
    Friend Function Insert_UnitOfItem(ByVal rUnitOfItem As UnitOfItemType) As Boolean
        Try
            ' The column order here lists UnitStatus before Barcode, and the values below follow
            ' the same order; both lists must change together.
            strSQL = " INSERT INTO UnitOfItem(ItemCode, UnitCode, UnitFactor, UnitPrice, UnitCost, UnitStatus, Barcode )"
            strSQL += "VALUES( " & CSQ(rUnitOfItem.ItemCode)
            strSQL += "," & CSQ(rUnitOfItem.UnitCode)
            strSQL += "," & rUnitOfItem.UnitFactor
            strSQL += "," & rUnitOfItem.UnitPrice
            strSQL += "," & rUnitOfItem.UnitCost
            strSQL += "," & CSQ(rUnitOfItem.UnitStatus)
            strSQL += "," & CSQ(rUnitOfItem.Barcode)
            strSQL += ")"

            recordAffect = Execute_NonQuery(False)

            ' The log entry is written only for a successful insert, together with setting the
            ' True result.
            If recordAffect > 0 Then
                Insert_UnitOfItem = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", strSQL, 0, 1, 0, 0, 0)
            Else
                Insert_UnitOfItem = False
            End If

        Catch ex As Exception
            Insert_UnitOfItem = False
            MessageBox.Show("Could not add new record to UnitOfItem table!" & vbNewLine & ex.Message, "Insert_UnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Like SelectUnitOfItem but also fills UnitStatus and Barcode, again returning the caller's
    ''' own dataset even after an error.
    ''' </summary>
    Friend Function Select_UnitOfItem(ByVal dsData As DataSet, ByVal iItemCode As String) As DataSet
        Try
            ' UnitStatus and Barcode come along here because the other list methods leave them
            ' out.
            strSQL = " SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost, u.UnitName ,ui.UnitStatus, ui.Barcode"
            strSQL += " FROM UnitOfITem ui INNER JOIN Unit u ON ui.UnitCode = u.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(iItemCode)
            strSQL += " ORDER BY ui.UnitFactor DESC"

            Fill_DataSet(dsData, "UnitOfItem")
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & vbNewLine & ex.Message, "Select_UnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Counts rows for the item and unit pair and reports whether there is at least one; an error
    ''' yields False with the message in _ERR.
    ''' </summary>
    Friend Function Exist_UnitOfItem(ByVal xItemCode As String, ByVal xUnitCode As String) As Boolean
        Try
            strSQL = " SELECT COUNT(ItemCode) FROM UnitOfItem"
            strSQL += " WHERE ItemCode = " & CSQ(xItemCode)
            strSQL += " AND UnitCode = " & CSQ(xUnitCode)

            recordAffect = Execute_Scalar_Integer(False)

            ' Uses the shared recordAffect for the count, so any earlier row count there is
            ' overwritten.
            If recordAffect >= 1 Then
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
    ''' Picks the largest unit whose factor fits in xQtyFactor, priced from the price list when it
    ''' has an entry; with factors 1, 6 and 24 and xQtyFactor 30 the 24 unit is chosen.
    ''' </summary>
    Friend Function Get_UnitOfItem_byFactor(ByRef rUnitOfItem As UnitOfItemType, ByVal xPriceListNo As String, ByVal xItemCode As String, ByVal xQtyFactor As Integer) As Boolean
        Try
            strSQL = " SELECT UI.UnitCode,UI.UnitFactor,UI.UnitStatus"
            strSQL += " ,ifnull(PL.UnitPrice,UI.UnitPrice) AS UnitPrice"
            strSQL += " ,UI.UnitCost"
            strSQL += " ,Unit.UnitName"
            strSQL += " FROM UnitOfItem UI"
            ' Both join sides are trimmed, so codes stored with trailing spaces in one table still
            ' match the other.
            strSQL += " INNER JOIN Unit ON RTRIM(UI.UnitCode) = RTRIM(Unit.UnitCode)"
            strSQL += " LEFT OUTER JOIN GroupPriceList PL ON RTRIM(UI.ItemCode) = RTRIM(PL.ItemCode)"
            strSQL += " AND RTRIM(UI.UnitCode) = RTRIM(PL.UnitCode)"
            strSQL += " AND RTRIM(PL.PriceListNo) = " & CSQ(xPriceListNo)
            strSQL += " WHERE RTRIM(UI.ItemCode) = " & CSQ(xItemCode)
            ' LIMIT 1 with the descending sort below keeps just the best-fitting unit, so at most
            ' one row reaches the reader.
            strSQL += " AND UI.UnitFactor <= " & xQtyFactor
            strSQL += " ORDER BY UI.UnitFactor DESC LIMIT 1"

            Execute_Reader()

            Dim sDataBase As String = LANRERO.Use_Connection_Type.ToUpper
            Select Case sDataBase
                Case "ODBC"
                    ' The row's own UnitCode is copied because the caller did not know which unit
                    ' would be chosen.
                    If Odbc_Dr.Read Then
                        rUnitOfItem.IsRecord = True
                        rUnitOfItem.ItemCode = xItemCode
                        rUnitOfItem.UnitCode = CV.String(Odbc_Dr.Item("UnitCode"))
                        rUnitOfItem.UnitName = CV.String(Odbc_Dr.Item("UnitName"))
                        rUnitOfItem.UnitFactor = CV.Double(Odbc_Dr.Item("UnitFactor"))
                        rUnitOfItem.UnitPrice = CV.Double(Odbc_Dr.Item("UnitPrice"))
                        rUnitOfItem.UnitCost = CV.Double(Odbc_Dr.Item("UnitCost"))
                    Else
                        ' Only IsRecord and ItemCode are set when nothing fits, so the other
                        ' fields of the ByRef structure keep whatever the caller had in them.
                        rUnitOfItem.IsRecord = False
                        rUnitOfItem.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
            ' True means the query ran, even when no unit was found; callers must check IsRecord.
            Return True
        Catch ex As Exception
            Get_UnitOfItem_byFactor = False
            MessageBox.Show(ex.Message, "Get_UnitOfItem_byFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same fitting rule as the overload above but always with the base UnitPrice, no price list
    ''' and no trimming in the comparisons.
    ''' </summary>
    Friend Function Get_UnitOfItem_byFactor(ByRef rUnitOfItem As UnitOfItemType, ByVal xItemCode As String, ByVal xQtyFactor As Integer) As Boolean
        Try
            strSQL = "SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost, u.UnitName"
            strSQL += " FROM UnitOfITem ui INNER JOIN Unit u ON ui.UnitCode = u.UnitCode"
            strSQL += " WHERE ui.ItemCode = " & CSQ(xItemCode)
            strSQL += " AND ui.UnitFactor <= " & xQtyFactor
            strSQL += " ORDER BY ui.UnitFactor DESC LIMIT 1"

            Execute_Reader()

            Dim sDataBase As String = LANRERO.Use_Connection_Type.ToUpper
            Select Case sDataBase
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rUnitOfItem.IsRecord = True
                        rUnitOfItem.ItemCode = xItemCode
                        rUnitOfItem.UnitCode = CV.String(Odbc_Dr.Item("UnitCode"))
                        rUnitOfItem.UnitName = CV.String(Odbc_Dr.Item("UnitName"))
                        rUnitOfItem.UnitFactor = CV.Double(Odbc_Dr.Item("UnitFactor"))
                        rUnitOfItem.UnitPrice = CV.Double(Odbc_Dr.Item("UnitPrice"))
                        rUnitOfItem.UnitCost = CV.Double(Odbc_Dr.Item("UnitCost"))
                    Else
                        rUnitOfItem.IsRecord = False
                        rUnitOfItem.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
            Return True
        Catch ex As Exception
            Get_UnitOfItem_byFactor = False
            MessageBox.Show(ex.Message, "Get_UnitOfItem_byFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the item's unit with UnitStatus 2, choosing the largest factor when several units
    ''' have that status; True means the query ran and IsRecord says whether a unit was found.
    ''' </summary>
    Friend Function Get_UnitOfItem_Default(ByRef rUnitOfItem As UnitOfItemType, ByVal xItemCode As String) As Boolean
        Try
            strSQL = " SELECT UI.*, Unit.UnitName FROM UnitOfItem UI"
            strSQL += " INNER JOIN Unit ON UI.UnitCode = Unit.UnitCode"
            strSQL += " WHERE UI.ItemCode = " & CSQ(xItemCode)
            ' Only units carrying this status value are candidates; an item with none gets
            ' IsRecord False.
            strSQL += " AND UI.UnitStatus = 2"
            strSQL += " ORDER BY UI.UnitFactor DESC LIMIT 1"

            Execute_Reader()

            Dim sDataBase As String = LANRERO.Use_Connection_Type.ToUpper
            Select Case sDataBase
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rUnitOfItem.IsRecord = True
                        rUnitOfItem.ItemCode = xItemCode
                        rUnitOfItem.UnitCode = CV.String(Odbc_Dr.Item("UnitCode"))
                        rUnitOfItem.UnitName = CV.String(Odbc_Dr.Item("UnitName"))
                        rUnitOfItem.UnitFactor = CV.Double(Odbc_Dr.Item("UnitFactor"))
                        rUnitOfItem.UnitPrice = CV.Double(Odbc_Dr.Item("UnitPrice"))
                        rUnitOfItem.UnitCost = CV.Double(Odbc_Dr.Item("UnitCost"))
                    Else
                        rUnitOfItem.IsRecord = False
                        rUnitOfItem.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
            Return True
        Catch ex As Exception
            Get_UnitOfItem_Default = False
            MessageBox.Show(ex.Message, "Get_UnitOfItem_Default", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads one named unit of an item with its price-list price when the list has one, filling the
    ''' ByRef structure; True means the query ran and IsRecord says whether the unit exists.
    ''' </summary>
    Friend Function Get_UnitOfItem(ByRef rUnitOfItem As UnitOfItemType, ByVal xPriceListNo As String, ByVal xItemCode As String, ByVal xUnitCode As String) As Boolean
        Try
            strSQL = " SELECT UI.UnitCode,UI.UnitFactor,UI.UnitStatus"
            strSQL += " ,ifnull(PL.UnitPrice,UI.UnitPrice) AS UnitPrice"
            strSQL += " ,UI.UnitCost"
            strSQL += " ,Unit.UnitName"
            strSQL += " FROM UnitOfItem UI"
            strSQL += " INNER JOIN Unit ON RTRIM(UI.UnitCode) = RTRIM(Unit.UnitCode)"
            strSQL += " LEFT OUTER JOIN GroupPriceList PL ON RTRIM(UI.ItemCode) = RTRIM(PL.ItemCode)"
            strSQL += " AND RTRIM(UI.UnitCode) = RTRIM(PL.UnitCode)"
            strSQL += " AND RTRIM(PL.PriceListNo) = " & CSQ(xPriceListNo)
            strSQL += " WHERE RTRIM(UI.ItemCode) = " & CSQ(xItemCode)
            ' The unit code is compared untrimmed here, unlike the item code above, so the input
            ' must match the stored code exactly.
            strSQL += " AND UI.UnitCode = " & CSQ(xUnitCode)
            ' The key is already unique per item and unit, so the sort and LIMIT only matter if
            ' the price-list join returns more than one row.
            strSQL += " ORDER BY UI.UnitFactor DESC LIMIT 1"

            Execute_Reader()

            Dim sDataBase As String = LANRERO.Use_Connection_Type.ToUpper
            Select Case sDataBase
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rUnitOfItem.IsRecord = True
                        rUnitOfItem.ItemCode = xItemCode
                        rUnitOfItem.UnitCode = CV.String(Odbc_Dr.Item("UnitCode"))
                        rUnitOfItem.UnitName = CV.String(Odbc_Dr.Item("UnitName"))
                        rUnitOfItem.UnitFactor = CV.Double(Odbc_Dr.Item("UnitFactor"))
                        rUnitOfItem.UnitPrice = CV.Double(Odbc_Dr.Item("UnitPrice"))
                        rUnitOfItem.UnitCost = CV.Double(Odbc_Dr.Item("UnitCost"))
                    Else
                        rUnitOfItem.IsRecord = False
                        rUnitOfItem.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
            Return True
        Catch ex As Exception
            Get_UnitOfItem = False
            MessageBox.Show(ex.Message, "Get_UnitOfItem_byFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Carries one unit row between callers and this class; fields the methods do not read stay at
    ''' their default values.
    ''' </summary>
    Public Structure UnitOfItemType
        ''' <summary>
        ''' Set True only when a reader row was found; the lookups that fill this structure set it
        ''' on every run that reaches the ODBC branch.
        ''' </summary>
        Dim IsRecord As Boolean
        Dim ItemCode As String
        Dim UnitCode As String
        Dim UnitName As String
        ''' <summary>
        ''' Stored as Single, so factors read as Double are narrowed when placed here.
        ''' </summary>
        Dim UnitFactor As Single
        Dim UnitPrice As Double
        Dim UnitCost As Double
        Friend CompanyID As String
        Friend UnitStatus As String
        Friend Approved As Short
        Friend Barcode As String
    End Structure
End Class
