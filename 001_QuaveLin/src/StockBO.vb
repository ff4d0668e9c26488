' Breaks an item's quantity in base units into counts per unit of measure. Each method takes the
' item's unit rows from UnitOfItem and takes whole multiples of each row's UnitFactor in the order
' the rows arrive, passing the remainder on to the next row. GetOnhandByUnit returns that
' breakdown as a table. The GetOnhandTotalUnit overloads and Get_Damage_TotalUnit run it on a
' van's quantity, flatten it to text and report the biggest-unit count through a ByRef argument.
' Show_StringQty writes its own breakdown straight to text and also handles negative quantities.
Imports System.Data

Public Class StockBO

    Private ItemUnitObj As New UnitOfItem

    Public Function Show_StringQty(ByRef StringQty As String, ByVal iItemCode As String, ByVal iQty As Integer) As String
        Dim ds As New DataSet
        Dim UnitOfItemObj As New UnitOfItem
        Dim iQty1 As Integer
        Dim iQty2 As Integer
        Try
            StringQty = ""
            iQty1 = iQty

            ' The lookup receives only the magnitude, so the sign plays no part in which unit rows
            ' come back.
            ds = UnitOfItemObj.GetUnitOfItemByUnitFactor(iItemCode, Math.Abs(iQty))
            For Each row As DataRow In ds.Tables("UnitOfItem").Rows

                If iQty1 <> 0 Then
                    ' Integer division truncates toward zero, so with factors 12 then 1 a quantity
                    ' of -25 gives -2 here and leaves -1 for the next row.
                    iQty2 = iQty1 \ CV.Double(row("UnitFactor"))
                    If Math.Abs(iQty2) > 0 Then
                        ' Only nonzero counts are written, each as magnitude, name and two spaces;
                        ' with factors 12 then 1, 25 becomes "2 name  1 name  ".
                        StringQty = StringQty & Math.Abs(iQty2).ToString & " " & CV.String(row("UnitName")) & "  "
                        iQty1 = iQty1 - (iQty2 * CV.Double(row("UnitFactor")))
                    End If
                End If
            Next

            If iQty < 0 Then
                StringQty = " ( " & StringQty & " ) "
            End If
        Catch ex As Exception
            ' Any failure, such as a zero factor in the integer division, drops the partial text
            ' and returns the plain number, in parentheses when negative.
            If iQty < 0 Then
                StringQty = " ( " & iQty.ToString("###0") & " ) "
            Else
                StringQty = iQty.ToString("###0")
            End If
        End Try

        Return StringQty
    End Function

    ''' <summary>
    ''' Builds the six columns first, so a zero or negative quantity returns an empty table that
    ''' still has the full column set.
    ''' </summary>
    Public Function GetOnhandByUnit(ByVal iItemCode As String, ByVal iOnhandQty As Integer) As DataTable
        Dim ds As New DataSet
        Dim OnhandTotalQty As Integer
        Dim Qty As Integer
        Dim dt As New DataTable
        Dim dr As DataRow
        OnhandTotalQty = iOnhandQty

        Dim col As New DataColumn
        col.DataType = System.Type.GetType("System.String")
        col.ColumnName = "UnitCode"
        dt.Columns.Add(col)

        Dim col8 As New DataColumn
        col8.DataType = System.Type.GetType("System.Single")
        col8.ColumnName = "UnitFactor"
        dt.Columns.Add(col8)

        Dim col1 As New DataColumn
        col1.DataType = System.Type.GetType("System.Int32")
        col1.ColumnName = "UnitQty"
        dt.Columns.Add(col1)

        Dim col2 As New DataColumn
        col2.DataType = System.Type.GetType("System.String")
        col2.ColumnName = "UnitName"
        dt.Columns.Add(col2)

        Dim col3 As New DataColumn
        col3.DataType = System.Type.GetType("System.Double")
        col3.ColumnName = "UnitPrice"
        dt.Columns.Add(col3)

        Dim col4 As New DataColumn
        col4.DataType = System.Type.GetType("System.Double")
        col4.ColumnName = "UnitCost"
        dt.Columns.Add(col4)

        ds = ItemUnitObj.GetUnitOfItem(iItemCode)
        For Each rowU As DataRow In ds.Tables("UnitOfItem").Rows
            ' Once the remainder reaches zero, later units are skipped. For example, 30 with
            ' factors 24, 6, 1 gives one 24-unit, then one 6-unit, and no row for the 1-unit.
            If OnhandTotalQty > 0 Then
                Qty = OnhandTotalQty \ CV.Single(rowU("UnitFactor"))
                OnhandTotalQty = OnhandTotalQty - (Qty * CV.Single(rowU("UnitFactor")))
                If Qty > 0 Then
                    dr = dt.NewRow
                    dr("UnitCode") = CV.String(rowU("UnitCode"))
                    dr("UnitFactor") = CV.Single(rowU("UnitFactor"))
                    dr("UnitQty") = Qty
                    dr("UnitName") = CV.String(rowU("UnitName"))
                    dr("UnitPrice") = CV.Double(rowU("UnitPrice"))
                    dr("UnitCost") = CV.Double(rowU("UnitCost"))
                    dt.Rows.Add(dr)
                End If
            End If
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Returns the van's on-hand quantity as "qty name " pairs. refOnhandBiggestUnit is set only if
    ''' it is 0 on entry and a row's factor equals the item's biggest factor. Otherwise it keeps the
    ''' caller's value, for example when none of the stock fills a whole biggest unit.
    ''' </summary>
    Public Function GetOnhandTotalUnit(ByVal iVanNo As String, ByVal iItemCode As String, ByRef refOnhandBiggestUnit As Integer) As String
        Dim StockOnVanObj As New StockOnVan
        Dim OnhandTotalQty As Integer
        Dim BiggestUnitFactor As Single
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim ListUnitOnhand As String = ""

        OnhandTotalQty = StockOnVanObj.GetOnhandQty(iVanNo, iItemCode)

        BiggestUnitFactor = ItemUnitObj.GetBiggestUnitFactor(iItemCode)

        dt = GetOnhandByUnit(iItemCode, OnhandTotalQty)

        For Each dr In dt.Rows
            '----- Set Onhand Qty of Biggest Unit -----
            If refOnhandBiggestUnit = 0 And dr("UnitFactor") = BiggestUnitFactor Then
                refOnhandBiggestUnit = CV.Integer(dr("UnitQty"))
            End If


            ListUnitOnhand = ListUnitOnhand & CV.Integer(dr("UnitQty")) & " " & CV.String(dr("UnitName")) & " "
        Next

        Return ListUnitOnhand
    End Function

    ''' <summary>
    ''' Same as the overload above, but the base-unit quantity comes from the caller instead of van
    ''' stock.
    ''' </summary>
    Public Function GetOnhandTotalUnit(ByVal iVanNo As String, ByVal iItemCode As String, OnhandQty As Integer, ByRef refOnhandBiggestUnit As Integer) As String
        Dim StockOnVanObj As New StockOnVan
        Dim BiggestUnitFactor As Single
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim ListUnitOnhand As String = ""

        BiggestUnitFactor = ItemUnitObj.GetBiggestUnitFactor(iItemCode)

        dt = GetOnhandByUnit(iItemCode, OnhandQty)

        For Each dr In dt.Rows
            '----- Set Onhand Qty of Biggest Unit -----
            If refOnhandBiggestUnit = 0 And CV.Single(dr("UnitFactor")) = BiggestUnitFactor Then
                refOnhandBiggestUnit = CInt(dr("UnitQty"))
            End If
            ListUnitOnhand = ListUnitOnhand & dr("UnitQty") & " " & dr("UnitName") & " "
        Next

        Return ListUnitOnhand
    End Function

    ''' <summary>
    ''' Same breakdown applied to the van's damage quantity, with the same zero-on-entry rule for
    ''' the ByRef count.
    ''' </summary>
    Friend Function Get_Damage_TotalUnit(ByVal iVanNo As String, ByVal iItemCode As String, ByRef refOnhandBiggestUnit As Integer) As String
        Dim StockOnVanObj As New StockOnVan
        Dim DamageQty As Integer
        Dim BiggestUnitFactor As Single
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim ListUnitOnhand As String = ""

        DamageQty = StockOnVanObj.Get_DamageQty(iVanNo, iItemCode)

        BiggestUnitFactor = ItemUnitObj.GetBiggestUnitFactor(iItemCode)

        dt = GetOnhandByUnit(iItemCode, DamageQty)

        For Each dr In dt.Rows
            '----- Set Onhand Qty of Biggest Unit -----
            If refOnhandBiggestUnit = 0 And dr("UnitFactor") = BiggestUnitFactor Then
                refOnhandBiggestUnit = CV.Integer(dr("UnitQty"))
            End If


            ListUnitOnhand = ListUnitOnhand & CV.Integer(dr("UnitQty")) & " " & CV.String(dr("UnitName")) & " "
        Next

        Return ListUnitOnhand
    End Function
End Class
