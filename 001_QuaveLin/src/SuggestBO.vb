' Suggests how much of each item to requisition for a salesperson's van, based on customers' past
' orders. GenAvgOrder and GenAvgOrderLongTime walk the trip groups scheduled for one date or a
' range of dates, and then each group's customers. For each customer, UpdateTemp adds the order
' summary into a table keyed by ItemCode, whose AvgOrderQty is the running total divided by 4.
' GenSuggest combines the averages for the last and new requisition dates with van stock and the
' last requisition. GenSuggestLongTime uses a date range and van stock only.
Imports System.Data

Public Class SuggestBO
    Private GroupObj As New TripGroup
    Private CustObj As New Customer
    Private ScheduleObj As New TripSchedule
    Private SalesTransacObj As New SalesTransac
    Private TransacObj As New Transac
    Private StockObj As New StockOnVan
    Private SysConfObj As New SysConf

    Private _salesno As String
    Private _RequisitionDate As String

    ''' <summary>
    ''' Replaces the caller's table with a new one keyed on ItemCode, so Rows.Find can merge repeat
    ''' orders of an item; both quantities default to 0.
    ''' </summary>
    Private Sub CreateTemp(ByRef refDtTemp As DataTable)
        refDtTemp = New DataTable("CustomerSKU")

        Dim ColRefCode As New DataColumn
        ColRefCode.DataType = GetType(String)
        ColRefCode.AllowDBNull = False
        ColRefCode.ColumnName = "ItemCode"
        refDtTemp.Columns.Add(ColRefCode)

        Dim ColColor As New DataColumn
        ColColor.DataType = GetType(Integer)
        ColColor.AllowDBNull = True
        ColColor.ColumnName = "OrderQty"
        ColColor.DefaultValue = 0
        refDtTemp.Columns.Add(ColColor)

        Dim ColAvgSales As New DataColumn
        ColAvgSales.DataType = GetType(Integer)
        ColAvgSales.AllowDBNull = True
        ColAvgSales.ColumnName = "AvgOrderQty"
        ColAvgSales.DefaultValue = 0
        refDtTemp.Columns.Add(ColAvgSales)

        '----- Promary Key -----
        Dim PrimaryKeyColumn(1) As DataColumn
        PrimaryKeyColumn(0) = refDtTemp.Columns("ItemCode")
        refDtTemp.PrimaryKey = PrimaryKeyColumn

    End Sub

    Private Sub CreateDatatSuggest(ByRef refDtSuggest As DataTable)
        refDtSuggest = New DataTable("Suggest")

        Dim ColRefCode As New DataColumn
        ColRefCode.DataType = GetType(String)
        ColRefCode.AllowDBNull = False
        ColRefCode.ColumnName = "ItemCode"
        refDtSuggest.Columns.Add(ColRefCode)

        Dim ColAvgSales As New DataColumn
        ColAvgSales.DataType = GetType(Integer)
        ColAvgSales.AllowDBNull = True
        ColAvgSales.ColumnName = "SuggestQty"
        ColAvgSales.DefaultValue = 0
        refDtSuggest.Columns.Add(ColAvgSales)

        '----- Promary Key -----
        Dim PrimaryKeyColumn(1) As DataColumn
        PrimaryKeyColumn(0) = refDtSuggest.Columns("ItemCode")
        refDtSuggest.PrimaryKey = PrimaryKeyColumn

    End Sub

    Private Function UpdateTemp(ByRef refDtTemp As DataTable, ByVal iCustNo As String, ByVal iForDate As String) As Boolean
        Dim Status As Boolean = True
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim drFind As DataRow
        dt = SalesTransacObj.GetSummaryOrder(iCustNo, iForDate)
        Try
            For Each dr In dt.Rows
                ' A match by primary key means the same item from another customer or date adds
                ' onto the existing row.
                drFind = refDtTemp.Rows.Find(dr("ItemCode"))

                If Not drFind Is Nothing Then
                    drFind("OrderQty") += dr("SumQty")
                    ' The average is the whole running total over 4, recomputed on every merge and
                    ' rounded into an integer column: totals 10 then 6 give OrderQty 16 and
                    ' AvgOrderQty 4.
                    drFind("AvgOrderQty") = drFind("OrderQty") / 4

                Else
                    drFind = refDtTemp.NewRow
                    drFind("ItemCode") = dr("ItemCode")
                    drFind("OrderQty") = dr("SumQty")
                    drFind("AvgOrderQty") = dr("SumQty") / 4

                    refDtTemp.Rows.Add(drFind)

                End If
            Next
        Catch ex As Exception
            ' On failure the user sees a message and False is returned; rows merged before the
            ' error stay in the table.
            Status = False
            MessageBox.Show("Could not update temp!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Status
    End Function

    Private Function GenAvgOrder(ByVal iSalesNo As String, ByVal iDate As String) As DataTable
        Dim dtTemp As DataTable
        Dim dtGroup As New DataTable
        Dim dtCust As New DataTable
        Dim drGroup As DataRow
        Dim drCust As DataRow

        CreateTemp(dtTemp)
        ' Only groups scheduled for this date are read, and each of their customers' orders for
        ' that same date go into one table.
        dtGroup = ScheduleObj.GetTripScheduleByVisitDate(iSalesNo, iDate)
        For Each drGroup In dtGroup.Rows
            dtCust = CustObj.GetCustomerByTripGroup(drGroup("GroupCode"))
            For Each drCust In dtCust.Rows
                UpdateTemp(dtTemp, drCust("CustNo"), iDate)
            Next
        Next
        Return dtTemp
    End Function

    Public Function GenSuggest(ByVal iSalesNo As String, ByVal iVanNo As String, ByVal iLastRequisitionDate As String, ByVal iRequisitionDate As String) As DataTable
        Dim dtSuggest As New DataTable
        Dim dr As DataRow
        Dim drAverageSales As DataRow
        Dim dtAverageSales As New DataTable
        Dim dtAverageSales2 As New DataTable
        Dim drAverageSales2 As DataRow
        Dim AverageSales As Integer
        Dim AverageSales2 As Integer
        Dim OnhandQty As Integer
        Dim RequisitionQty As Integer
        Dim TotalOnhand As Integer
        Dim Diff As Integer
        Dim SafetyMargin As Integer
        Dim SuggestQty As Integer

        Dim SaftyFactor As Single = SysConfObj.GetSaftyFactor

        CreateDatatSuggest(dtSuggest)

        dtAverageSales = GenAvgOrder(iSalesNo, iLastRequisitionDate)
        dtAverageSales2 = GenAvgOrder(iSalesNo, iRequisitionDate)

        ' Only items ordered for the new date get a suggestion; items found only for the last date
        ' are skipped.
        For Each drAverageSales2 In dtAverageSales2.Rows
            OnhandQty = StockObj.GetOnhandQty(iVanNo, drAverageSales2("ItemCode"))
            drAverageSales = dtAverageSales.Rows.Find(drAverageSales2("ItemCode"))
            If Not drAverageSales Is Nothing Then
                AverageSales = drAverageSales("AvgOrderQty")
                SafetyMargin = AverageSales * SaftyFactor / 100
                RequisitionQty = TransacObj.GetRequisitionQty(iSalesNo, iLastRequisitionDate, drAverageSales2("ItemCode"))
                ' The expected van stock is the current on-hand quantity plus what the last
                ' requisition supplied.
                TotalOnhand = OnhandQty + RequisitionQty
            Else
                AverageSales = 0
                TotalOnhand = OnhandQty
            End If
            ' Diff is the stock left after the previous period's expected sales; with no orders
            ' then, it is just the on-hand quantity.
            Diff = TotalOnhand - AverageSales
            AverageSales2 = drAverageSales2("AvgOrderQty")
            SafetyMargin = AverageSales2 * SaftyFactor / 100
            ' Example with safety factor 10: a new average of 20 gives a margin of 2. On-hand 5,
            ' last requisition 15 and last average 12 give a Diff of 8, so SuggestQty is 20 + 2 -
            ' 8 = 14. The result can be zero or negative.
            SuggestQty = AverageSales2 + SafetyMargin - Diff

            dr = dtSuggest.NewRow
            dr("ItemCode") = drAverageSales2("ItemCode")
            dr("SuggestQty") = SuggestQty
            dtSuggest.Rows.Add(dr)
        Next

        Return dtSuggest
    End Function

    Private Function GenAvgOrderLongTime(ByVal iSalesNo As String, ByVal iStartDate As String, ByVal iEndDate As String) As DataTable
        Dim dtTemp As DataTable
        Dim dtGroup As DataTable
        Dim dtCust As DataTable
        Dim drGroup As DataRow
        Dim drCust As DataRow
        Dim WorkingDate As String = iStartDate
        Dim WorkingDateD As Date = RevertDateFormat(iStartDate)

        CreateTemp(dtTemp)

        ' Dates are compared as strings, so the walk covers the right days only if their string
        ' form sorts in date order; a start after the end returns an empty table.
        Do While WorkingDate >= iStartDate And WorkingDate <= iEndDate
            dtGroup = New DataTable
            dtGroup = ScheduleObj.GetTripScheduleByVisitDate(iSalesNo, WorkingDate)
            dtCust = New DataTable
            For Each drGroup In dtGroup.Rows
                dtCust = CustObj.GetCustomerByTripGroup(drGroup("GroupCode"))
                For Each drCust In dtCust.Rows
                    UpdateTemp(dtTemp, drCust("CustNo"), WorkingDate)
                Next
            Next
            ' The Date copy moves forward one day and is converted back, so the next pass queries
            ' the next calendar day.
            WorkingDateD = DateAdd(DateInterval.Day, 1, WorkingDateD)
            WorkingDate = ConvertDateFormat(WorkingDateD)
        Loop

        Return dtTemp
    End Function

    Public Function GenSuggestLongTime(ByVal iSalesNo As String, ByVal iVanNo As String, ByVal iStartDate As String, ByVal iEndDate As String) As DataTable
        Dim dtSuggest As New DataTable
        Dim dr As DataRow
        Dim drAverageSales2 As DataRow
        Dim dtAverageSales2 As New DataTable
        Dim OnhandQty As Integer
        Dim SuggestQty As Integer
        Dim AverageSales As Integer
        Dim SafetyMargin As Integer
        Dim SaftyFactor As Single = SysConfObj.GetSaftyFactor


        CreateDatatSuggest(dtSuggest)

        ' These averages add up every scheduled day in the range, yet UpdateTemp still divides the
        ' total by 4.
        dtAverageSales2 = GenAvgOrderLongTime(iSalesNo, iStartDate, iEndDate)
        For Each drAverageSales2 In dtAverageSales2.Rows
            OnhandQty = StockObj.GetOnhandQty(iVanNo, drAverageSales2("ItemCode"))
            AverageSales = drAverageSales2("AvgOrderQty")
            SafetyMargin = AverageSales * SaftyFactor / 100
            ' Example with safety factor 10: an average of 30 gives a margin of 3, so with 12 on
            ' hand SuggestQty is 30 + 3 - 12 = 21.
            SuggestQty = AverageSales + SafetyMargin - OnhandQty

            dr = dtSuggest.NewRow
            dr("ItemCode") = drAverageSales2("ItemCode")
            dr("SuggestQty") = SuggestQty
            dtSuggest.Rows.Add(dr)
        Next

        Return dtSuggest


    End Function

End Class
