''' <summary>
''' Business layer for units of measure. It keeps a Unit table for a maintenance screen, fills combo
''' boxes with an item's or a group's units, and looks up per-item factor, price and cost. The
''' maintenance path works like this: GetUnitData loads the table and keys it on UnitCode, and
''' UnitEntry runs the dialog and calls UpdateDataset to copy the saved row back. DeleteUnitData
''' removes the unit from the database and then from the local table, and FilterData narrows the
''' view. The single-value getters forward to UnitOfItem or UnitOfGroup. The GetItemUnitInfo family
''' reads the first matching UnitOfItem row into ByRef outputs.
''' </summary>
Public Class UnitBO
    Dim UnitObj As Unit
    Dim UnitItemObj As UnitOfItem
    Dim UnitGroupObj As UnitOfGroup
    ''' <summary>
    ''' Holds whatever DataSet the most recent load or lookup returned. It is reassigned, not
    ''' merged, by GetUnitData, both combo loaders and every GetItemUnitInfo variant.
    ''' </summary>
    Dim ds As DataSet

    Public Sub New()
        MyBase.New()

        UnitItemObj = New UnitOfItem
        UnitGroupObj = New UnitOfGroup
        ds = New DataSet
        ds = New DataSet
        UnitObj = New Unit

    End Sub

    ''' <summary>
    ''' The primary key is set only when the returned set contains a table named "Unit".
    ''' </summary>
    Public Function GetUnitData() As DataSet
        'Load data from database
        ds = UnitObj.GetUnit

        'Define the primary key
        If ds IsNot Nothing AndAlso ds.Tables.Contains("Unit") Then
            Dim pk(1) As DataColumn
            pk(0) = ds.Tables("Unit").Columns("UnitCode")
            ds.Tables("Unit").PrimaryKey = pk
        End If

        Return ds
    End Function

    Public Sub DeleteUnitData(ByRef dsRef As DataSet, ByVal iUnitCode As String)
        '-- Delete data at database
        Dim rowseffect As Integer = UnitObj.DeleteUnit(iUnitCode)

        ' Database first, then local table: the DataSet row is marked deleted only when the
        ' database delete affected a row.
        If rowseffect > 0 Then
            '-- Delete data at dataset 
            dsRef.Tables("Unit").Rows.Find(iUnitCode).Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iUnitCode As String, ByVal NewRecord As Boolean) As Boolean
        ' This local ds shadows the class field, so rereading one unit here leaves the field's
        ' DataSet untouched.
        Dim ds As New DataSet
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = True

        '-- Get a unit row from database
        ds = UnitObj.GetUnit(iUnitCode)

        '-- Copy a unit row from database to dataset
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            Try
                rowThis = ds.Tables(0).Rows(0)

                Dim rowUnit As DataRow
                ' An edit relies on the UnitCode primary key that GetUnitData sets, because
                ' Rows.Find needs it. A code not found there gives a Nothing row, and the
                ' assignment then throws into the Catch.
                If NewRecord Then
                    '-- Adding new unit code
                    rowUnit = dsRef.Tables("Unit").NewRow()

                    rowUnit("UnitCode") = rowThis("UnitCode")
                    rowUnit("UnitName") = rowThis("UnitName")

                    dsRef.Tables("Unit").Rows.Add(rowUnit)
                Else
                    '-- Editing existing unit code
                    rowUnit = dsRef.Tables("Unit").Rows.Find(iUnitCode)

                    rowUnit("UnitCode") = rowThis("UnitCode")
                    rowUnit("UnitName") = rowThis("UnitName")

                End If

            Catch ex As Exception
                blnSuccess = False      '-- Error
                MessageBox.Show("Could not update unit row!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            '-- Can't update the dataset
            blnSuccess = False
        End If

        Return blnSuccess
    End Function

    Public Sub UnitEntry(ByRef dsRef As DataSet, _
                             ByVal NewRecord As Boolean, _
                             ByRef RefCode As String)

        Dim oEntryUnitForm As New frmEntryUnit

        oEntryUnitForm.NewRow = NewRecord
        oEntryUnitForm.UnitCode = RefCode

        If oEntryUnitForm.ShowDialog() = DialogResult.OK Then
            RefCode = oEntryUnitForm.UnitCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        oEntryUnitForm.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        '-- Filter data
        '-- Search by code
        dsRef.Tables("Unit").DefaultView.RowFilter = "UnitCode Like '" & EscapeLikeValue(Keyword) & "*'"
        ' Example: keyword 'KG' first filters UnitCode on 'KG*'. If no code starts that way, it
        ' filters UnitName on '*KG*' instead.
        If dsRef.Tables("Unit").DefaultView.Count = 0 Then
            '-- Search by name
            dsRef.Tables("Unit").DefaultView.RowFilter = "UnitName Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

    Public Sub LoadItemUnitToCombo(ByRef ComboObj As ComboBox, ByVal iItemCode As String)
        ds = UnitItemObj.GetUnit(iItemCode)

        '-- Load to the combo box.
        ComboObj.DataSource = ds.Tables(0)
        ComboObj.DisplayMember = "UnitName"
        ComboObj.ValueMember = "UnitCode"
    End Sub

    Public Sub LoadGroupUnitToCombo(ByRef ComboObj As ComboBox, ByVal iGroupCode As String)
        ds = UnitGroupObj.GetUnit(iGroupCode)

        '-- Load to the combo box.
        ComboObj.DataSource = ds.Tables(0)
        ComboObj.DisplayMember = "UnitName"
        ComboObj.ValueMember = "UnitCode"
    End Sub

    Friend Function Get_UnitName(ByVal iUnitCode As String, ByVal iItemCode As String) As String

        ' The arguments are swapped on the way through: this method takes unit then item, while
        ' UnitOfItem.Get_UnitName receives item then unit. The factor, price and cost getters
        ' below do the same.
        Return UnitItemObj.Get_UnitName(iItemCode, iUnitCode)

    End Function

    Public Function GetItemUnitFactor(ByVal iUnitCode As String, ByVal iItemCode As String) As Integer

        Return UnitItemObj.GetUnitFactor(iItemCode, iUnitCode)

    End Function

    Public Function GetGroupUnitFactor(ByVal iUnitCode As String, ByVal iGroupCode As String) As Integer

        Return UnitGroupObj.GetUnitFactor(iGroupCode, iUnitCode)

    End Function

    Public Function GetItemUnitPrice(ByVal iUnitCode As String, ByVal iItemCode As String) As Double

        Return UnitItemObj.GetUnitPrice(iItemCode, iUnitCode)

    End Function

    ''' <summary>
    ''' Unlike the two-argument overload, this overload takes item first, then unit, then price
    ''' list. It forwards to Get_UnitPrice with the price list number first.
    ''' </summary>
    Public Function GetItemUnitPrice(ByVal iItemCode As String, ByVal iUnitCode As String, ByVal iPriceListNo As String) As Double

        Return UnitItemObj.Get_UnitPrice(iPriceListNo, iItemCode, iUnitCode)

    End Function

    Public Function GetItemUnitCost(ByVal iUnitCode As String, ByVal iItemCode As String) As Double

        Return UnitItemObj.GetUnitCost(iItemCode, iUnitCode)

    End Function

    ''' <summary>
    ''' On a matching row, returns True with factor, price and cost from that row. With no row,
    ''' returns False and sets factor 1, price 0 and cost 0.
    ''' </summary>
    Public Function GetItemUnitInfo(ByVal iUnitCode As String, ByVal iItemCode As String, ByRef rUnitFactor As Integer, ByRef rUnitPrice As Double, ByRef rUnitCost As Double) As Boolean
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = False

        Try
            ds = UnitItemObj.GetUnitOfItem(iItemCode, iUnitCode)

            If ds.Tables("UnitOfItem").Rows.Count > 0 Then
                rowThis = ds.Tables("UnitOfItem").Rows(0)

                ' Column values convert implicitly from Object, so a DBNull throws into the Catch,
                ' and any outputs already assigned keep their new values. The same Catch handles a
                ' missing UnitOfItem table; it leaves outputs as passed in and returns False.
                rUnitFactor = rowThis("UnitFactor")
                rUnitPrice = rowThis("UnitPrice")
                rUnitCost = rowThis("UnitCost")
                blnSuccess = True
            Else
                rUnitFactor = 1
                rUnitPrice = 0.0#
                rUnitCost = 0.0#
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot get the unit information.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnSuccess
    End Function

    ''' <summary>
    ''' Reverse lookup that finds the item's unit whose factor equals iUnitFactor. For example,
    ''' factor 12 yields that unit's code, price, cost and name. With no match, code and name come
    ''' back empty and price and cost 0.
    ''' </summary>
    Public Function GetItemUnitInfo_byUnitFactor(ByVal iUnitFactor As Integer, ByVal iItemCode As String, ByRef rUnitCode As String, ByRef rUnitPrice As Double, ByRef rUnitCost As Double, ByRef rUnitName As String) As Boolean
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = False

        Try
            ds = UnitItemObj.GetUnitOfItemByUnitFactor(iItemCode, iUnitFactor)

            If ds.Tables("UnitOfItem").Rows.Count > 0 Then
                rowThis = ds.Tables("UnitOfItem").Rows(0)

                rUnitCode = rowThis("UnitCode")
                rUnitPrice = rowThis("UnitPrice")
                rUnitCost = rowThis("UnitCost")
                rUnitName = rowThis("UnitName")
                blnSuccess = True
            Else
                rUnitCode = ""
                rUnitPrice = 0.0#
                rUnitCost = 0.0#
                rUnitName = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot get the unit information.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnSuccess
    End Function

    ''' <summary>
    ''' Same lookup as the first overload, but also returns UnitName, which is set to an empty
    ''' string when no row matches.
    ''' </summary>
    Public Function GetItemUnitInfo(ByVal iUnitCode As String, ByVal iItemCode As String, ByRef rUnitName As String, ByRef rUnitFactor As Integer, ByRef rUnitPrice As Double, ByRef rUnitCost As Double) As Boolean
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = False

        Try
            ds = UnitItemObj.GetUnitOfItem(iItemCode, iUnitCode)

            If ds.Tables("UnitOfItem").Rows.Count > 0 Then
                rowThis = ds.Tables("UnitOfItem").Rows(0)

                rUnitFactor = rowThis("UnitFactor")
                rUnitPrice = rowThis("UnitPrice")
                rUnitCost = rowThis("UnitCost")
                rUnitName = rowThis("UnitName")
                blnSuccess = True
            Else
                rUnitFactor = 1
                rUnitPrice = 0.0#
                rUnitCost = 0.0#
                rUnitName = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot get the unit information.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnSuccess
    End Function

    ''' <summary>
    ''' The UnitOfItem query here also takes iPriceListNo.
    ''' </summary>
    Public Function GetItemUnitInfo(ByVal iPriceListNo As String, ByVal iUnitCode As String, ByVal iItemCode As String, ByRef rUnitName As String, ByRef rUnitFactor As Integer, ByRef rUnitPrice As Double, ByRef rUnitCost As Double) As Boolean
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = False

        Try
            ds = UnitItemObj.GetUnitOfItem(iPriceListNo, iItemCode, iUnitCode)

            If ds.Tables("UnitOfItem").Rows.Count > 0 Then
                rowThis = ds.Tables("UnitOfItem").Rows(0)

                ' The lowercase names still resolve, because DataRow column lookup falls back to a
                ' case-insensitive match when no exact name exists.
                rUnitFactor = rowThis("unitfactor")
                rUnitPrice = rowThis("unitprice")
                rUnitCost = rowThis("unitcost")
                rUnitName = rowThis("unitname")
                blnSuccess = True
            Else
                rUnitFactor = 1
                rUnitPrice = 0.0#
                rUnitCost = 0.0#
                rUnitName = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot get the unit information.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return blnSuccess
    End Function
End Class
