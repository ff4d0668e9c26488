''' <summary>
''' Reads and writes StockOnVan rows, one per van number and item code, by assigning SQL text to
''' mySQL and running it through helpers inherited from Database. A typical write loads a
''' StockOnVanType with Get_StockOnVan, whose IsRecord field then makes Save_StockOnVan or an import
''' variant either UPDATE the found row or INSERT a new one. Update_OnhandQty, Update_DamageQty and
''' the UpdateOnhandQty methods instead adjust a quantity relative to its stored value. All methods
''' share mySQL, RecordAffect and flag, so each holds only until the next call on the instance. Most
''' failures show a dialog, while the import methods store the message in ERR.
''' </summary>
Public Class StockOnVan
    Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText, the command text the inherited Execute_ and Fill_ helpers run; those
    ''' helpers are called without any SQL argument, so every method assigns this immediately before
    ''' calling them, and the text stays in place until the next method on this instance overwrites
    ''' it.
    ''' </summary>
    Private Property mySQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Result holder reused by every Boolean-returning method; each of them sets it on all of its
    ''' paths before returning it, so outside a call its value only reflects the most recent such
    ''' call.
    ''' </summary>
    Private flag As Boolean
#Region "StockOnVan Record"
    ''' <summary>
    ''' One StockOnVan row keyed by VanNo plus ItemCode. IsRecord is not a table column:
    ''' Get_StockOnVan sets it True when the row was found, and Save_StockOnVan and both
    ''' Save_StockOnVan_Import variants read it to choose UPDATE over INSERT.
    ''' </summary>
    Structure StockOnVanType
        Friend IsRecord As Boolean
        Friend VanNo As String
        Friend ItemCode As String
        ''' <summary>
        ''' Short here, so Get_StockOnVan narrows the value it reads with CShort; a stored pack size
        ''' above 32767 makes that conversion throw, which lands in that method's catch block.
        ''' </summary>
        Friend PackSize As Short
        Friend OnhandQty As Integer
        Friend OnhandAmt As Double
        Friend BFQty As Integer
        Friend BFAmt As Double
        Friend NetCost As Double
        Friend MinStock As Integer
        Friend MaxStock As Integer
        Friend DamageQty As Integer
    End Structure
#End Region

#Region "Field"
    ''' <summary>
    ''' Last error text from the silent import paths, exposed through ERR; only catch blocks assign
    ''' it, so it keeps the previous message until another failure replaces it.
    ''' </summary>
    Dim _ERR As String
#End Region

    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property

    ''' <summary>
    ''' Inserts all eleven table columns from the record (IsRecord is not written) and returns the
    ''' affected-row count, or 0 after a caught error that is shown in a dialog.
    ''' </summary>
    Public Function AddStockOnVan(ByVal record As StockOnVanType) As Short

        Try
            ' The column list must stay in the same order as the values appended below; numeric
            ' fields are concatenated unquoted, while the two key fields pass through CSQ.
            mySQL = " INSERT INTO StockOnVan(VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock ,DamageQty)"
            mySQL &= " VALUES(" & CSQ(record.VanNo)
            mySQL &= ", " & CSQ(record.ItemCode)
            mySQL &= ", " & record.PackSize
            mySQL &= ", " & record.OnhandQty
            mySQL &= ", " & record.OnhandAmt
            mySQL &= ", " & record.BFQty
            mySQL &= ", " & record.BFAmt
            mySQL &= ", " & record.NetCost
            mySQL &= ", " & record.MinStock
            mySQL &= ", " & record.MaxStock
            mySQL &= ", " & record.DamageQty
            mySQL &= ")"

            RecordAffect = Execute_NonQuery(False)

            ' Only a write that actually touched a row is logged, with the exact statement text;
            ' insert paths in this class pass a different argument pattern to Save_Log than update
            ' paths do.
            If RecordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not add new record to StockOnVan!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            ' Resetting to 0 keeps a failed call from returning a count left in RecordAffect by an
            ' earlier call, since the exception may occur before Execute_NonQuery assigns it.
            RecordAffect = 0
        End Try
        AddStockOnVan = RecordAffect

    End Function

    ''' <summary>
    ''' Overwrites every quantity and cost field of the row matched by VanNo and ItemCode, but not
    ''' PackSize; 0 rows affected means no such row, and no insert is attempted. Unlike
    ''' AddStockOnVan, it writes no log entry.
    ''' </summary>
    Public Function EditStockOnVan(ByVal record As StockOnVanType) As Short
        Try
            mySQL = "UPDATE StockOnVan SET OnhandQty = " & record.OnhandQty
            mySQL &= ", OnhandAmt = " & record.OnhandAmt
            mySQL &= ", BFQty = " & record.BFQty
            mySQL &= ", BFAmt = " & record.BFAmt
            mySQL &= ", NetCost = " & record.NetCost
            mySQL &= ", MinStock = " & record.MinStock
            mySQL &= ", MaxStock = " & record.MaxStock
            mySQL &= ", DamageQty = " & record.DamageQty
            mySQL &= " WHERE VanNo = " & CSQ(record.VanNo)
            mySQL &= " AND ItemCode = " & CSQ(record.ItemCode)

            RecordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to StockOnVan!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            RecordAffect = 0
        End Try
        EditStockOnVan = RecordAffect

    End Function

    ''' <summary>
    ''' Sets OnhandQty to the absolute value in the record and leaves every other column alone;
    ''' compare UpdateOnhandQty, which adds to or subtracts from the stored value instead.
    ''' </summary>
    Public Function AdjustStockOnVan(ByVal record As StockOnVanType) As Short
        Try
            mySQL = "UPDATE StockOnVan SET OnhandQty = " & record.OnhandQty
            mySQL &= " WHERE VanNo = " & CSQ(record.VanNo)
            mySQL &= " AND ItemCode = " & CSQ(record.ItemCode)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to StockOnVan!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            RecordAffect = 0
        End Try
        AdjustStockOnVan = RecordAffect
    End Function

    ''' <summary>
    ''' Removes the row for this van and item. It returns 0 when nothing matched as well as after a
    ''' caught error; only the error case also shows a dialog. No log entry is written.
    ''' </summary>
    Public Function DeleteStockOnVan(ByVal iVanNo As String,
                                     ByVal iItemCode As String) As Short
        Try
            mySQL = "DELETE FROM StockOnVan"
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)

            RecordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of StockOnVan!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            RecordAffect = 0
        End Try
        DeleteStockOnVan = RecordAffect
    End Function

    ''' <summary>
    ''' Changes OnhandQty relative to its stored value: Inc True adds iQty, False subtracts it.
    ''' Example: stored 10, iQty 4, Inc False gives 6; a negative iQty reverses the direction, so
    ''' Inc True with -4 also gives 6. A missing van/item pair is left missing; Update_OnhandQty can
    ''' create it.
    ''' </summary>
    Public Function UpdateOnhandQty(ByVal iVanNo As String,
                                    ByVal iItemCode As String,
                                    ByVal iQty As Integer,
                                    ByVal Inc As Boolean) As Short
        Try
            If Inc Then
                ' IFNULL turns a NULL quantity into 0 first, so adding 3 to a NULL column stores 3
                ' instead of leaving the column NULL.
                mySQL = "UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) + " & iQty
            Else
                mySQL = "UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) - " & iQty
            End If
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to StockOnVan!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            RecordAffect = 0
        End Try
        UpdateOnhandQty = RecordAffect
    End Function

    ''' <summary>
    ''' Boolean counterpart of AddStockOnVan with the same eleven columns; it returns True only when
    ''' the insert affected a row, and logs the statement only in that case.
    ''' </summary>
    Friend Function Insert_StockOnVan(ByVal record As StockOnVanType) As Boolean
        Try
            mySQL = " INSERT INTO StockOnVan(VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock, DamageQty) VALUES( " &
                CSQ(record.VanNo) & "," &
                CSQ(record.ItemCode) & "," &
                record.PackSize & "," &
                record.OnhandQty & "," &
                record.OnhandAmt & "," &
                record.BFQty & "," &
                record.BFAmt & "," &
                record.NetCost & "," &
                record.MinStock & "," &
                record.MaxStock & "," &
                record.DamageQty & ")"
            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                flag = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 1, 0, 0, 0)
            Else
                flag = False
            End If

        Catch ex As Exception
            flag = False
            MessageBox.Show(ex.Message,
                            "Insert_StockOnVan",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Insert_StockOnVan = flag
    End Function

    ''' <summary>
    ''' Overwrites all non-key columns of the matching row, PackSize included; it returns False when
    ''' no row matched and never falls back to inserting.
    ''' </summary>
    Friend Function Update_StockOnVan(ByVal record As StockOnVanType) As Boolean
        Try
            mySQL = " UPDATE StockOnVan SET " &
                "PackSize = " & record.PackSize & "," &
                "OnhandQty = " & record.OnhandQty & "," &
                "OnhandAmt = " & record.OnhandAmt & "," &
                "BFQty = " & record.BFQty & "," &
                "BFAmt = " & record.BFAmt & "," &
                "NetCost = " & record.NetCost & "," &
                "MinStock = " & record.MinStock & "," &
                "MaxStock = " & record.MaxStock & "," &
                "DamageQty = " & record.DamageQty &
                " WHERE VanNo = " & CSQ(record.VanNo) &
                " AND ItemCode = " & CSQ(record.ItemCode)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                flag = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
            Else
                flag = False
            End If

        Catch ex As Exception
            flag = False
            MessageBox.Show(ex.Message,
                            "Update_StockOnVan",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Update_StockOnVan = flag
    End Function

    ''' <summary>
    ''' Same UPDATE-or-INSERT choice as Save_StockOnVan, driven by IsRecord, but with no log entry
    ''' and no dialog: a failure leaves its message in ERR and returns False.
    ''' </summary>
    Friend Function Save_StockOnVan_Import__(ByVal rStockOnVan As StockOnVanType) As Boolean
        Try
            ' IsRecord alone decides the statement, with no fresh check of the table: a record
            ' marked True whose row is gone updates nothing and returns False, and one marked
            ' False for an existing key attempts an INSERT whose outcome depends on the table's
            ' own constraints.
            If rStockOnVan.IsRecord = True Then
                mySQL = " UPDATE StockOnVan SET " &
                    "PackSize = " & rStockOnVan.PackSize & "," &
                    "OnhandQty = " & rStockOnVan.OnhandQty & "," &
                    "OnhandAmt = " & rStockOnVan.OnhandAmt & "," &
                    "BFQty = " & rStockOnVan.BFQty & "," &
                    "BFAmt = " & rStockOnVan.BFAmt & "," &
                    "NetCost = " & rStockOnVan.NetCost & "," &
                    "MinStock = " & rStockOnVan.MinStock & "," &
                    "MaxStock = " & rStockOnVan.MaxStock & "," &
                    "DamageQty = " & rStockOnVan.DamageQty &
                    " WHERE VanNo = " & CSQ(rStockOnVan.VanNo) &
                    " AND ItemCode = " & CSQ(rStockOnVan.ItemCode)
            Else
                mySQL = " INSERT INTO StockOnVan(VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock, DamageQty) VALUES( " &
                CSQ(rStockOnVan.VanNo) & "," &
                CSQ(rStockOnVan.ItemCode) & "," &
                rStockOnVan.PackSize & "," &
                rStockOnVan.OnhandQty & "," &
                rStockOnVan.OnhandAmt & "," &
                rStockOnVan.BFQty & "," &
                rStockOnVan.BFAmt & "," &
                rStockOnVan.NetCost & "," &
                rStockOnVan.MinStock & "," &
                rStockOnVan.MaxStock & "," &
                rStockOnVan.DamageQty & ")"
            End If

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                flag = True
            Else
                flag = False
            End If
        Catch ex As Exception
            flag = False
            _ERR = ex.Message
        End Try
        Save_StockOnVan_Import__ = flag
    End Function

    ''' <summary>
    ''' Writes a record loaded by Get_StockOnVan back to the table: UPDATE of the keyed row when
    ''' IsRecord is True, INSERT of all eleven columns otherwise. It returns True when a row was
    ''' affected, and shows a dialog on error.
    ''' </summary>
    Friend Function Save_StockOnVan(ByVal rStockOnVan As StockOnVanType) As Boolean
        Try
            If rStockOnVan.IsRecord = True Then
                mySQL = " UPDATE StockOnVan SET " &
                    "PackSize = " & rStockOnVan.PackSize & "," &
                    "OnhandQty = " & rStockOnVan.OnhandQty & "," &
                    "OnhandAmt = " & rStockOnVan.OnhandAmt & "," &
                    "BFQty = " & rStockOnVan.BFQty & "," &
                    "BFAmt = " & rStockOnVan.BFAmt & "," &
                    "NetCost = " & rStockOnVan.NetCost & "," &
                    "MinStock = " & rStockOnVan.MinStock & "," &
                    "MaxStock = " & rStockOnVan.MaxStock & "," &
                    "DamageQty = " & rStockOnVan.DamageQty &
                    " WHERE VanNo = " & CSQ(rStockOnVan.VanNo) &
                    " AND ItemCode = " & CSQ(rStockOnVan.ItemCode)
            Else
                mySQL = " INSERT INTO StockOnVan(VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock, DamageQty) VALUES( " &
                CSQ(rStockOnVan.VanNo) & "," &
                CSQ(rStockOnVan.ItemCode) & "," &
                rStockOnVan.PackSize & "," &
                rStockOnVan.OnhandQty & "," &
                rStockOnVan.OnhandAmt & "," &
                rStockOnVan.BFQty & "," &
                rStockOnVan.BFAmt & "," &
                rStockOnVan.NetCost & "," &
                rStockOnVan.MinStock & "," &
                rStockOnVan.MaxStock & "," &
                rStockOnVan.DamageQty & ")"
            End If

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                flag = True
                ' The log call is chosen by the same IsRecord test that chose the statement, so an
                ' insert and an update are each logged with their own Save_Log argument pattern.
                If rStockOnVan.IsRecord = True Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 1, 0, 0, 0)
                End If
            Else
                flag = False
            End If
        Catch ex As Exception
            flag = False
            MessageBox.Show(ex.Message,
                            "Save_StockOnVan",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Save_StockOnVan = flag
    End Function

    ''' <summary>
    ''' Inserts without DamageQty, so that column gets whatever the table supplies by itself; an
    ''' error goes to ERR rather than a dialog, and nothing is logged.
    ''' </summary>
    Public Function AddStockOnVan_Import(ByVal record As StockOnVanType) As Short

        Try
            mySQL = "INSERT INTO StockOnVan(VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock)"
            mySQL &= " VALUES(" & CSQ(record.VanNo)
            mySQL &= ", " & CSQ(record.ItemCode)
            mySQL &= ", " & record.PackSize
            mySQL &= ", " & record.OnhandQty
            mySQL &= ", " & record.OnhandAmt
            mySQL &= ", " & record.BFQty
            mySQL &= ", " & record.BFAmt
            mySQL &= ", " & record.NetCost
            mySQL &= ", " & record.MinStock
            mySQL &= ", " & record.MaxStock
            mySQL &= ")"

            RecordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            _ERR = ex.Message
            RecordAffect = 0
        End Try
        AddStockOnVan_Import = RecordAffect

    End Function

    ''' <summary>
    ''' Same relative OnhandQty change as UpdateOnhandQty, with IFNULL treating NULL as 0, but
    ''' silent: no log entry and no dialog, with the error text kept in ERR.
    ''' </summary>
    Public Function UpdateOnhandQty_Import(ByVal iVanNo As String,
                                    ByVal iItemCode As String,
                                    ByVal iQty As Integer,
                                    ByVal Inc As Boolean) As Short
        Try
            If Inc Then
                mySQL = "UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) + " & iQty
            Else
                mySQL = "UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) - " & iQty
            End If
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            _ERR = ex.Message
            RecordAffect = 0
        End Try
        UpdateOnhandQty_Import = RecordAffect
    End Function
    ''' <summary>
    ''' Returns every row for every van, ordered by van and then item, in a new DataSet under the
    ''' table name StockOnVan; DamageQty is not among the selected columns. It returns Nothing after
    ''' a caught error.
    ''' </summary>
    Public Function GetStockOnVan() As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock"
            mySQL &= " FROM StockOnVan"
            mySQL &= " ORDER By VanNo, ItemCode"

            Dim ds = New DataSet
            Fill_DataSet(ds, "StockOnVan")
            GetStockOnVan = ds
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            GetStockOnVan = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Overload for one van: the inner join adds ItemDesc from Item, and also drops any stock row
    ''' whose ItemCode has no matching Item entry.
    ''' </summary>
    Public Function GetStockOnVan(ByVal iVanNo As String) As DataSet
        Try
            mySQL = "SELECT s.VanNo, s.ItemCode, i.ItemDesc, s.PackSize, s.OnhandQty, s.OnhandAmt, s.BFQty, s.BFAmt, s.NetCost, s.MinStock, s.MaxStock"
            mySQL &= " FROM StockOnVan s"
            mySQL &= " INNER JOIN Item i ON s.ItemCode = i.ItemCode"
            mySQL &= " WHERE s.VanNo = " & CSQ(iVanNo)
            mySQL &= " ORDER By s.ItemCode"

            Dim ds = New DataSet
            Fill_DataSet(ds, "StockOnVan")
            GetStockOnVan = ds
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            GetStockOnVan = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Overload for one van and item, with no Item join; the DataSet holds the rows matching both
    ''' keys and is empty when none match.
    ''' </summary>
    Public Function GetStockOnVan(ByVal iVanNo As String,
                                  ByVal iItemCode As String) As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock"
            mySQL &= " FROM StockOnVan"
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)

            Dim ds = New DataSet
            Fill_DataSet(ds, "StockOnVan")
            GetStockOnVan = ds
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            GetStockOnVan = Nothing
        End Try
    End Function

    ''' <summary>
    ''' BETWEEN includes both ends and compares van numbers as text, so under ordinary text ordering
    ''' a range of V1 to V3 also takes in V10, which sorts after V1 and before V3.
    ''' </summary>
    Public Function GetStockOnVanByVanRange(ByVal iFromVanNo As String,
                                            ByVal iToVanNo As String) As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock"
            mySQL &= " FROM StockOnVan"
            mySQL &= " WHERE VanNo Between " & CSQ(iFromVanNo) & " AND " & CSQ(iToVanNo)
            mySQL &= " ORDER BY VanNo, ItemCode"

            Dim ds = New DataSet
            Fill_DataSet(ds, "StockOnVan")
            GetStockOnVanByVanRange = ds
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            GetStockOnVanByVanRange = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Keeps only items flagged IsCase = 1 in Item, and returns a DataTable named StockOnVanIsCase
    ''' rather than a DataSet, or Nothing after a caught error.
    ''' </summary>
    Public Function GetStockOnVanIsCase() As DataTable
        Try
            mySQL = "SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock" &
                " FROM StockOnVan WHERE ItemCode in (SELECT ItemCode FROM Item WHERE IsCase = 1)" &
                " ORDER By VanNo, ItemCode"

            Dim dt = New DataTable("StockOnVanIsCase")

            Fill_DataTable(dt, "StockOnVanIsCase")

            GetStockOnVanIsCase = dt
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVanIsCase data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            GetStockOnVanIsCase = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The result is preset to 0, which is what the caller gets back if the query throws.
    ''' </summary>
    Public Function GetOnhandQty(ByVal iVanNo As String,
                                 ByVal iItemCode As String) As Integer
        GetOnhandQty = 0
        Try
            mySQL = "SELECT OnhandQty"
            mySQL &= " FROM StockOnVan"
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)
            GetOnhandQty = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetOnhandQty but for the amount column, returning 0 after a caught error.
    ''' </summary>
    Public Function GetOnhandAmt(ByVal iVanNo As String,
                                 ByVal iItemCode As String) As Double
        GetOnhandAmt = 0
        Try
            mySQL = "SELECT OnhandAmt"
            mySQL &= " FROM StockOnVan"
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)
            GetOnhandAmt = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads DamageQty for one van and item; it returns 0 if the query throws.
    ''' </summary>
    Friend Function Get_DamageQty(ByVal iVanNo As String,
                                  ByVal iItemCode As String) As Integer
        Get_DamageQty = 0
        Try
            mySQL = " SELECT DamageQty"
            mySQL &= " FROM StockOnVan"
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)
            Get_DamageQty = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Function


#Region "+++ Version 4.11a ++++"

    ''' <summary>
    ''' Counts the rows for the van and item, and reports True when the count is above zero.
    ''' RecordAffect is reused here to hold that count, not an affected-row number.
    ''' </summary>
    Friend Function Exist_StockOnVan(ByVal iVanNo As String,
                                     ByVal iItemCode As String) As Boolean
        Try
            mySQL = " SELECT COUNT(ItemCode) FROM StockOnVan" &
                " WHERE VanNo = " & CSQ(iVanNo) &
                " AND ItemCode = " & CSQ(iItemCode)

            RecordAffect = Execute_Scalar_Integer(False)

            If RecordAffect > 0 Then
                flag = True
            Else
                flag = False
            End If
        Catch ex As Exception
            ' The error is swallowed here, with no dialog and no ERR text; the caller gets False,
            ' the same result as a missing row.
            flag = False
        End Try

        Exist_StockOnVan = flag
    End Function

    ''' <summary>
    ''' Returns the row as a StockOnVanType. When no row matches, it returns a default record with
    ''' IsRecord False, the requested keys, PackSize 1 and every quantity and amount 0, which
    ''' Save_StockOnVan then inserts as a new row.
    ''' </summary>
    Friend Function Get_StockOnVan(ByVal iVanNo As String,
                                   ByVal iItemCode As String) As StockOnVan.StockOnVanType
        ' Starting from the default structure leaves IsRecord False and the keys empty whenever
        ' the ODBC branch below is not taken or an error occurs before it fills the record.
        Get_StockOnVan = Nothing
        Try
            mySQL = " SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock ,DamageQty" &
                " FROM StockOnVan" &
                " WHERE VanNo = " & CSQ(iVanNo) &
                " AND ItemCode = " & CSQ(iItemCode)

            Execute_Reader()

            ' Only the ODBC connection type has a branch, read through Odbc_Dr; for any other
            ' value of Use_Connection_Type the Select Case does nothing and the default record is
            ' returned.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        Get_StockOnVan.IsRecord = True
                        Get_StockOnVan.VanNo = iVanNo
                        Get_StockOnVan.ItemCode = iItemCode
                        ' CShort narrows the value to fit the Short field; a value above 32767
                        ' throws and is reported by the catch block.
                        Get_StockOnVan.PackSize = CShort(CV.Integer(Odbc_Dr.Item("PackSize")))
                        Get_StockOnVan.OnhandQty = CV.Integer(Odbc_Dr.Item("OnhandQty"))
                        Get_StockOnVan.OnhandAmt = CV.Double(Odbc_Dr.Item("OnhandAmt"))
                        Get_StockOnVan.BFQty = CV.Integer(Odbc_Dr.Item("BFQty"))
                        Get_StockOnVan.BFAmt = CV.Double(Odbc_Dr.Item("BFAmt"))
                        Get_StockOnVan.NetCost = CV.Double(Odbc_Dr.Item("NetCost"))
                        Get_StockOnVan.MinStock = CV.Integer(Odbc_Dr.Item("MinStock"))
                        Get_StockOnVan.MaxStock = CV.Integer(Odbc_Dr.Item("MaxStock"))
                        Get_StockOnVan.DamageQty = CV.Integer(Odbc_Dr.Item("DamageQty"))
                    Else
                        ' For a missing row, the keys are copied from the arguments so that a
                        ' later Save_StockOnVan inserts under the right van and item.
                        Get_StockOnVan.IsRecord = False
                        Get_StockOnVan.VanNo = iVanNo
                        Get_StockOnVan.ItemCode = iItemCode
                        ' PackSize defaults to 1, not 0, the same value that the create-new paths
                        ' of Update_OnhandQty and Update_DamageQty insert.
                        Get_StockOnVan.PackSize = 1
                        Get_StockOnVan.OnhandQty = 0
                        Get_StockOnVan.OnhandAmt = 0
                        Get_StockOnVan.BFQty = 0
                        Get_StockOnVan.BFAmt = 0
                        Get_StockOnVan.NetCost = 0
                        Get_StockOnVan.MinStock = 0
                        Get_StockOnVan.MaxStock = 0
                        Get_StockOnVan.DamageQty = 0
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' ByRef overload that fills the caller's record in place with the same found and not-found
    ''' values. It returns True unless an exception was caught, so True means the query ran, not
    ''' that the row exists; rStockOnVan.IsRecord tells the caller that.
    ''' </summary>
    Friend Function Get_StockOnVan(ByRef rStockOnVan As StockOnVanType,
                                   ByVal iVanNo As String,
                                   ByVal iItemCode As String) As Boolean
        Try
            mySQL = " SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock ,DamageQty" &
                " FROM StockOnVan" &
                " WHERE VanNo = " & CSQ(iVanNo) &
                " AND ItemCode = " & CSQ(iItemCode)

            Execute_Reader()

            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rStockOnVan.IsRecord = True
                        rStockOnVan.VanNo = iVanNo
                        rStockOnVan.ItemCode = iItemCode
                        rStockOnVan.PackSize = CShort(CV.Integer(Odbc_Dr.Item("PackSize")))
                        rStockOnVan.OnhandQty = CV.Integer(Odbc_Dr.Item("OnhandQty"))
                        rStockOnVan.OnhandAmt = CV.Double(Odbc_Dr.Item("OnhandAmt"))
                        rStockOnVan.BFQty = CV.Integer(Odbc_Dr.Item("BFQty"))
                        rStockOnVan.BFAmt = CV.Double(Odbc_Dr.Item("BFAmt"))
                        rStockOnVan.NetCost = CV.Double(Odbc_Dr.Item("NetCost"))
                        rStockOnVan.MinStock = CV.Integer(Odbc_Dr.Item("MinStock"))
                        rStockOnVan.MaxStock = CV.Integer(Odbc_Dr.Item("MaxStock"))
                        rStockOnVan.DamageQty = CV.Integer(Odbc_Dr.Item("DamageQty"))
                    Else
                        rStockOnVan.IsRecord = False
                        rStockOnVan.VanNo = iVanNo
                        rStockOnVan.ItemCode = iItemCode
                        rStockOnVan.PackSize = 1
                        rStockOnVan.OnhandQty = 0
                        rStockOnVan.OnhandAmt = 0
                        rStockOnVan.BFQty = 0
                        rStockOnVan.BFAmt = 0
                        rStockOnVan.NetCost = 0
                        rStockOnVan.MinStock = 0
                        rStockOnVan.MaxStock = 0
                        rStockOnVan.DamageQty = 0
                    End If
                    Odbc_Dr.Close()
            End Select

            ' This is set after the Select Case, so a connection type other than ODBC also returns
            ' True, leaving rStockOnVan as it was passed in.
            flag = True
        Catch ex As Exception
            flag = False
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)

        End Try
        Get_StockOnVan = flag
    End Function


    ''' <summary>
    ''' Import variant that writes every column except DamageQty: the UPDATE leaves the stored
    ''' DamageQty unchanged, and the INSERT lets the table supply it. It writes no log entry and
    ''' shows no dialog.
    ''' </summary>
    Friend Function Save_StockOnVan_Import(ByVal rStockOnVan As StockOnVanType) As Boolean
        Try
            If rStockOnVan.IsRecord = True Then
                mySQL = " UPDATE StockOnVan SET " &
                    "PackSize = " & rStockOnVan.PackSize & "," &
                    "OnhandQty = " & rStockOnVan.OnhandQty & "," &
                    "OnhandAmt = " & rStockOnVan.OnhandAmt & "," &
                    "BFQty = " & rStockOnVan.BFQty & "," &
                    "BFAmt = " & rStockOnVan.BFAmt & "," &
                    "NetCost = " & rStockOnVan.NetCost & "," &
                    "MinStock = " & rStockOnVan.MinStock & "," &
                    "MaxStock = " & rStockOnVan.MaxStock &
                    " WHERE VanNo = " & CSQ(rStockOnVan.VanNo) &
                    " AND ItemCode =" & CSQ(rStockOnVan.ItemCode)
            Else
                mySQL = " INSERT INTO StockOnVan(VanNo,ItemCode,PackSize,OnhandQty,OnhandAmt,BFQty,BFAmt,NetCost,MinStock,MaxStock)" &
                " VALUES( " &
                CSQ(rStockOnVan.VanNo) & "," &
                CSQ(rStockOnVan.ItemCode) & "," &
                rStockOnVan.PackSize & "," &
                rStockOnVan.OnhandQty & "," &
                rStockOnVan.OnhandAmt & "," &
                rStockOnVan.BFQty & "," &
                rStockOnVan.BFAmt & "," &
                rStockOnVan.NetCost & "," &
                rStockOnVan.MinStock & "," &
                rStockOnVan.MaxStock & ")"
            End If


            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                flag = True
            Else
                flag = False
            End If
        Catch ex As Exception
            ' ERR gets the item code, passed through CSQ as in the SQL, ahead of the exception
            ' text.
            _ERR = CSQ(rStockOnVan.ItemCode) & " : " & ex.Message
            flag = False
        End Try
        Save_StockOnVan_Import = flag
    End Function

    ''' <summary>
    ''' Fills the DataSet passed in with one van's items, their OnhandQty and the Item columns
    ''' ItemDesc, Weight and Factor4, then returns the same object, so the caller's own reference
    ''' already holds the new table.
    ''' </summary>
    Public Function Select_StockOnVan(ByVal dsStock As DataSet,
                                      ByVal iVanNo As String) As DataSet
        Try
            ' iVanNo.Trim runs inside the Try, so a Nothing van number throws there and is
            ' reported in the dialog, leaving dsStock unfilled.
            mySQL = " SELECT S.VanNo,S.ItemCode,S.OnhandQty ,Item.ItemDesc,Item.Weight,Item.Factor4" &
                    " FROM StockOnVan S" &
                    " INNER JOIN Item ON S.ItemCode = Item.ItemCode" &
                    " WHERE S.VanNo =" & CSQ(iVanNo.Trim)

            Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Select_StockOnVan = dsStock
    End Function
    ''' <summary>
    ''' Display query for one van that lists only items with a non-zero OnhandQty; DamageQty is a
    ''' constant 0 column, so the result carries that field whatever the stored damage values are.
    ''' </summary>
    Friend Function Select_StockOnVan_View(ByRef dsStock As DataSet, ByVal iVanNo As String) As DataSet
        Try
            mySQL = " SELECT S.ItemCode, Item.ItemDesc, S.OnhandQty, 0 AS DamageQty" &
                    " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode" &
                    " WHERE S.VanNo = " & CSQ(iVanNo) &
                    " AND (S.OnhandQty <> 0)" &
                    " ORDER BY S.ItemCode"

            Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Select_StockOnVan_View",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Select_StockOnVan_View = dsStock
    End Function

    ''' <summary>
    ''' Looks up the van number of a warehouse van in the given branch: the subquery picks vans with
    ''' IsWarehouse = 1, and the outer query only returns those that already have StockOnVan rows.
    ''' An error yields an empty string without any dialog.
    ''' </summary>
    Friend Function Get_Warehouse_VanNo(ByVal iBranchCode As String) As String
        Try
            ' Every stock row of a matching van qualifies, so the outer query can return many
            ' identical rows; only one value is read back, and if the branch has several warehouse
            ' vans, which one comes first is up to the database.
            mySQL = " SELECT VanNo FROM StockOnVan WHERE VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE BranchCode = " & CSQ(iBranchCode) & " AND IsWarehouse = 1)"
            Get_Warehouse_VanNo = Execute_Scalar_String()
        Catch ex As Exception
            Get_Warehouse_VanNo = ""
        End Try
    End Function

    ''' <summary>
    ''' Relative OnhandQty change like UpdateOnhandQty, with the option to create the row when the
    ''' UPDATE matched nothing. It returns True only when exactly one row was affected, by either
    ''' the update or the insert, and logs whichever statement ran last.
    ''' </summary>
    Friend Function Update_OnhandQty(ByVal iVanNo As String,
                                    ByVal iItemCode As String,
                                    ByVal iQty As Integer,
                                    ByVal Increase As Boolean,
                                     ByVal Is_Allow_To_CreateNew As Boolean) As Boolean
        Try
            ' Holds +1 or -1, used only to sign the quantity stored in a newly created row.
            Dim iFactor As Integer
            If Increase Then
                iFactor = 1
                mySQL = " UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) + " & iQty
            Else
                iFactor = -1
                mySQL = " UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) - " & iQty
            End If
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)

            RecordAffect = Execute_NonQuery(False)

            ' A new row is created only when the update matched no row; a row that exists, even
            ' with OnhandQty NULL, is handled by the UPDATE alone.
            If RecordAffect = 0 And Is_Allow_To_CreateNew Then
                mySQL = " INSERT INTO StockOnVan(VanNo,ItemCode,PackSize,OnhandQty,OnhandAmt,BFQty,BFAmt,NetCost,MinStock,MaxStock"
                mySQL &= ",DamageQty"
                mySQL &= ")"

                mySQL &= " VALUES("

                mySQL &= " " & CSQ(iVanNo)
                mySQL &= "," & CSQ(iItemCode)
                mySQL &= "," & 1
                ' Example: Increase False, iQty 5 and no existing row give OnhandQty -5 in the new
                ' row, the same result the UPDATE would give starting from 0; PackSize is 1, and
                ' the seven remaining numeric columns are 0.
                mySQL &= "," & iQty * iFactor
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"

                mySQL &= ")"

                RecordAffect = Execute_NonQuery(False)
            End If

            ' The test is = 1 rather than > 0, so if the keys matched more than one row the UPDATE
            ' still applies, but the method returns False and logs nothing.
            If RecordAffect = 1 Then
                flag = True
                ' mySQL holds the INSERT when a row was created, so the log receives that
                ' statement rather than the UPDATE.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
            Else
                flag = False
            End If
        Catch ex As Exception
            flag = False
            MessageBox.Show(ex.Message,
                            "Update_OnhandQty",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Update_OnhandQty = flag
    End Function

    ''' <summary>
    ''' Same relative update, but without the create-new option and with a &gt; 0 success test; a
    ''' missing row returns False. Its error dialog carries the caption Update_OnhandQty.
    ''' </summary>
    Friend Function Update_OnhandQty1(ByVal iVanNo As String,
                                    ByVal iItemCode As String,
                                    ByVal iQty As Integer,
                                    ByVal Increase As Boolean) As Boolean
        Try

            If Increase Then
                mySQL = " UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) + " & iQty
            Else
                mySQL = " UPDATE StockOnVan SET OnhandQty = IFNULL(OnhandQty,0) - " & iQty
            End If
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                flag = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
            Else
                flag = False
            End If
        Catch ex As Exception
            flag = False
            MessageBox.Show(ex.Message,
                            "Update_OnhandQty",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Update_OnhandQty1 = flag
    End Function

    ''' <summary>
    ''' Mirror of Update_OnhandQty for DamageQty: the relative update runs first, and the insert
    ''' only when it matched no row and creation is allowed. Success here is any affected count
    ''' above zero.
    ''' </summary>
    Friend Function Update_DamageQty(ByVal iVanNo As String,
                                    ByVal iItemCode As String,
                                    ByVal iQty As Integer,
                                    ByVal Increase As Boolean,
                                     ByVal Is_Allow_To_CreateNew As Boolean) As Boolean
        Try
            Dim iFactor As Integer
            If Increase Then
                iFactor = 1
                mySQL = " UPDATE StockOnVan SET DamageQty = IFNULL(DamageQty,0) + " & iQty
            Else
                iFactor = -1
                mySQL = " UPDATE StockOnVan SET DamageQty = IFNULL(DamageQty,0) - " & iQty
            End If
            mySQL &= " WHERE VanNo = " & CSQ(iVanNo)
            mySQL &= " AND ItemCode = " & CSQ(iItemCode)

            RecordAffect = Execute_NonQuery(False)

            ' Creation is skipped when the update matched a row or when Is_Allow_To_CreateNew is
            ' False; in the second case a missing row simply returns False.
            If RecordAffect = 0 And Is_Allow_To_CreateNew Then
                mySQL = " INSERT INTO StockOnVan(VanNo,ItemCode,PackSize,OnhandQty,OnhandAmt,BFQty,BFAmt,NetCost,MinStock,MaxStock"
                mySQL &= ",DamageQty"
                mySQL &= ")"

                mySQL &= " VALUES("

                mySQL &= " " & CSQ(iVanNo)
                mySQL &= "," & CSQ(iItemCode)
                mySQL &= "," & 1
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                mySQL &= ",0"
                ' DamageQty is the last column, so the signed quantity goes here while OnhandQty
                ' and the six other numeric columns get 0; Increase True with iQty 2 creates a row
                ' with DamageQty 2.
                mySQL &= "," & iQty * iFactor

                mySQL &= ")"

                RecordAffect = Execute_NonQuery(False)
            End If

            If RecordAffect > 0 Then
                flag = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mySQL, 0, 0, 1, 0, 0)
            Else
                flag = False
            End If
        Catch ex As Exception
            flag = False
            MessageBox.Show(ex.Message,
                            "Update_DamageQty",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Update_DamageQty = flag
    End Function

    ''' <summary>
    ''' Per-item summary for a warehouse code and its vans, one row per ItemCode and ItemDesc. Each
    ''' quantity column is a correlated subquery: the WH columns sum rows whose VanNo equals the
    ''' warehouse code, and the Van columns sum rows of vans whose Van.WHCode is that code and
    ''' IsWarehouse is 0. A subquery that matches no rows yields NULL rather than 0.
    ''' </summary>
    Friend Function Select_StockOnWarehouse_View(ByRef dsStock As DataSet, ByVal iWarehouseCode As String) As DataSet
        Try
            ' Example: warehouse W1 holds 10 of item A, and vans V1 and V2 under W1 hold 3 and 4,
            ' so the row for A shows WHOnhandQty 10 and VanOnhandQty 7. The outer WHERE keeps an
            ' item only if some van listed under W1 has it with OnhandQty or DamageQty non-zero.
            ' BuyBackQty is read from the table here, though StockOnVanType has no such field.
            mySQL = " SELECT S.ItemCode, Item.ItemDesc" &
                " ,(SELECT SUM(StockOnVan.OnhandQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iWarehouseCode) & " GROUP BY StockOnVan.ItemCode ) AS WHOnhandQty" &
                " ,(SELECT SUM(StockOnVan.DamageQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iWarehouseCode) & " GROUP BY StockOnVan.ItemCode ) AS WHDamageQty" &
                " ,(SELECT SUM(StockOnVan.OnhandQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWarehouseCode) & " AND IsWarehouse = 0) GROUP BY StockOnVan.ItemCode ) AS VanOnhandQty" &
                " ,(SELECT SUM(StockOnVan.DamageQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWarehouseCode) & " AND IsWarehouse = 0) GROUP BY StockOnVan.ItemCode ) AS VanDamageQty" &
                " ,(SELECT SUM(StockOnVan.BuyBackQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWarehouseCode) & " AND IsWarehouse = 0) GROUP BY StockOnVan.ItemCode ) AS VanBuyBackQty" &
                    " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode" &
                    " INNER JOIN Van ON S.VanNo = Van.VanNo" &
                    " WHERE S.VanNo IN (SELECT DISTINCT VanNo FROM Van WHERE WHCode = " & CSQ(iWarehouseCode) & ") AND (S.OnhandQty <> 0 OR S.DamageQty <> 0)" &
                    " GROUP BY S.ItemCode, Item.ItemDesc ORDER BY S.ItemCode"

            Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Select_StockOnWarehouse_View",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Select_StockOnWarehouse_View = dsStock
    End Function
    ''' <summary>
    ''' Overload that compares the warehouse with a single van: the Van columns sum only iVanNo's
    ''' rows, and the outer filter is limited to those two van numbers rather than every van under
    ''' the warehouse code.
    ''' </summary>
    Friend Function Select_StockOnWarehouse_View(ByRef dsStock As DataSet, ByVal iWarehouseCode As String, ByVal iVanNo As String) As DataSet
        Try
            mySQL = " SELECT S.ItemCode, Item.ItemDesc" &
                " ,(SELECT SUM(StockOnVan.OnhandQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iWarehouseCode) & " GROUP BY StockOnVan.ItemCode ) AS WHOnhandQty" &
                " ,(SELECT SUM(StockOnVan.DamageQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iWarehouseCode) & " GROUP BY StockOnVan.ItemCode ) AS WHDamageQty" &
                " ,(SELECT SUM(StockOnVan.OnhandQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iVanNo) & " GROUP BY StockOnVan.ItemCode ) AS VanOnhandQty" &
                " ,(SELECT SUM(StockOnVan.DamageQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iVanNo) & " GROUP BY StockOnVan.ItemCode ) AS VanDamageQty" &
                " ,(SELECT SUM(StockOnVan.BuyBackQty) FROM StockOnVan WHERE StockOnVan.ItemCode = S.ItemCode AND StockOnVan.VanNo = " & CSQ(iVanNo) & " GROUP BY StockOnVan.ItemCode ) AS VanBuyBackQty" &
                    " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode" &
                    " INNER JOIN Van ON S.VanNo = Van.VanNo" &
                    " WHERE S.VanNo IN (" & CSQ(iWarehouseCode) & "," & CSQ(iVanNo) & ") AND (S.OnhandQty <> 0 OR S.DamageQty <> 0)" &
                    " GROUP BY S.ItemCode, Item.ItemDesc ORDER BY S.ItemCode"

            Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Select_StockOnWarehouse_View",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
        Select_StockOnWarehouse_View = dsStock
    End Function

    ' Reads stock of the given vans for display on the adjustment form
    Public Function GetStockOnVanByVanRange_New(ByVal iVanNo As String) As DataSet
        ' Takes a comma-separated list in one string and hands it to VanNoList, which rebuilds it
        ' as the IN list; results are ordered by van and then item.
        Try
            mySQL = "SELECT VanNo, ItemCode, PackSize, OnhandQty, OnhandAmt, BFQty, BFAmt, NetCost, MinStock, MaxStock"
            mySQL &= " FROM StockOnVan"
            ' An input that yields no items leaves the text as IN (); any exception the database
            ' raises for that lands in the catch block and returns Nothing.
            mySQL &= " WHERE VanNo IN (" & VanNoList(iVanNo) & ")"
            mySQL &= " ORDER BY VanNo, ItemCode"

            Dim ds = New DataSet
            Fill_DataSet(ds, "StockOnVan")
            GetStockOnVanByVanRange_New = ds
        Catch ex As Exception
            MessageBox.Show("Could not read StockOnVan data!" & vbNewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            GetStockOnVanByVanRange_New = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated van list into an IN list. Each part is trimmed, and one surrounding
    ''' pair of single quotes is removed with doubled quotes inside collapsed, so quoted and plain
    ''' input end up the same before CSQ is applied. Example: 'V01', V02,, becomes two items, V01
    ''' and V02, each passed through CSQ and joined by a comma. A Nothing input gives an empty list.
    ''' </summary>
    Private Function VanNoList(ByVal iVanNo As String) As String
        Dim items As New List(Of String)
        If iVanNo IsNot Nothing Then
            For Each part As String In iVanNo.Split(","c)
                Dim v As String = part.Trim
                ' The length test stops a lone quote character from counting as both the opening
                ' and the closing quote, which would ask Substring for a length of -1 and throw.
                If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                    v = v.Substring(1, v.Length - 2).Replace("''", "'")
                End If
                ' Parts that are empty after trimming or unquoting are skipped, such as the gap
                ' between two adjacent commas or a bare pair of quotes.
                If v.Length > 0 Then items.Add(CSQ(v))
            Next
        End If
        ' With no items, the result is an empty string.
        Return String.Join(",", items)
    End Function

#End Region

End Class
