' Fills in each salesperson's monthly sales-target actuals and writes them back with rollups to
' the higher levels. Generate goes through the salesperson list. For each person it loads that
' person's target rows for the month into the shared MyDS and zeroes their actuals. One
' GenerateSalesOrdHist routine, chosen by the person's target type, then copies order totals onto
' matching rows. SaveTarget rewrites the rows in one transaction and adds each row's figures into
' higher-level rows through the UpdateTargetBy functions. MyDS, TargetType and MyProgress are set
' by Generate and read by every routine it calls, so those routines depend on Generate having run
' first.
Option Strict Off
Imports System.Math

Namespace JALNOREX.Generate
Public Class TargetBO
    Private ClassObj As New ProductClass
    ''' <summary>
    ''' Used only by GetClass to map a category code to its class code.
    ''' </summary>
    Private CategoryObj As New Category
    ''' <summary>
    ''' Supplies the Factor5 product factor for SKU points and the class and category of an item
    ''' during SKU rollups.
    ''' </summary>
    Private ProdObj As New Product
    ''' <summary>
    ''' Data access for target rows, and also the source of the BEGIN, COMMIT and ROLLBACK calls
    ''' that SaveTarget wraps its writes in.
    ''' </summary>
    Private TargetObj As New Target
    ''' <summary>
    ''' YearMonth is fixed for the object's life by the constructor. TargetType is reloaded for each
    ''' salesperson and decides both which actuals routine runs and which rollups SaveTarget
    ''' performs.
    ''' </summary>
    Private YearMonth, TargetType As String
    Private _VatType As String = ""
    ''' <summary>
    ''' Holds only the current salesperson's target rows. Generate replaces it for each salesperson,
    ''' one GenerateSalesOrdHist routine fills in actuals, and SaveTarget writes it out. It starts
    ''' with no tables, so the routines fail if called before Generate loads it.
    ''' </summary>
    Private MyDS As New DataSet
    ''' <summary>
    ''' Shared progress bar. Each routine resets Maximum to its own row count and adds one to Value
    ''' per row, so Value ends exactly at Maximum.
    ''' </summary>
    Private MyProgress As ProgressBar

    Public Sub New(ByVal _YearMonth As String)

        YearMonth = _YearMonth

    End Sub

    ''' <summary>
    ''' Processes every salesperson in turn and returns False on the first exception, which ends the
    ''' run, or when a salesperson's month could not be saved. Salespeople saved stay saved.
    ''' </summary>
    Public Function Generate(ByRef _progress As ProgressBar) As Boolean

        Dim AllSaved As Boolean = True
        Try
            ' Stored first because every routine called below reports to this bar and would fail
            ' on a null reference otherwise.
            MyProgress = _progress

            Dim TargetTb As DataTable = TargetObj.GetSalesLookup()
            For Each drSales As DataRow In TargetTb.Rows
                MyProgress.Value = 0
                Dim SalesNo As String = CV.String(drSales("SalesNo"))
                TargetType = TargetObj.GetTargetType_Of_Salesman(SalesNo)
                ' Overwrites the previous salesperson's rows. Both the actuals routine and
                ' SaveTarget work only on this set.
                MyDS = TargetObj.GetTargetBySalesNoByYearMonthByType(SalesNo, YearMonth, TargetType)
                ' Actuals are zeroed before matching, so a target with no matching order this
                ' month is saved with 0 rather than the values loaded from storage.
                For Each TargetRow As DataRow In MyDS.Tables(0).Rows
                    TargetRow("ActualQty") = 0
                    TargetRow("ActualAmt") = 0
                    TargetRow("ActualPoint") = 0
                Next

                ' Both the two-digit code and the word form are accepted. Any other type value
                ' skips this step, and the rows are still saved with zero actuals.
                Select Case TargetType
                    Case "00", "Sales"
                        GenerateSalesOrdHistBySales(SalesNo, YearMonth)
                    Case "01", "Class"
                        GenerateSalesOrdHistByClass(SalesNo, YearMonth)
                    Case "02", "Category"
                        GenerateSalesOrdHistByCategory(SalesNo, YearMonth)
                    Case "03", "SKU"
                        GenerateSalesOrdHistByItem(SalesNo, YearMonth)
                End Select

                ' A failed save does not stop the loop. Later salespeople are still processed, and
                ' only the returned flag records the failure.
                If SaveTarget(SalesNo) <> 0 Then AllSaved = False

            Next
            Return AllSaved
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Generate")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Adds one target row's figures into the type 02 row for a category. If no such row exists, it
    ''' is created with exactly these figures. Otherwise the figures are added onto the stored ones
    ''' and the row is edited. For example, a stored ActualQty of 5 plus an iActualQty of 3 gives 8.
    ''' Returns 0, or -1 after showing the error, so that SaveTarget can stop and roll back.
    ''' </summary>
    Private Function UpdateTargetByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iCategory As String, ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer, ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Short
        Dim MyRet As Short = 0
        Dim TargetDs As New DataSet, MyRow As DataRow
        Dim vTargetData As Target.TargetType

        Try
            vTargetData.SalesNo = iSalesNo
            vTargetData.TargetType = "02"
            vTargetData.TargetCode = iCategory
            vTargetData.YearMonth = iYearMonth

            ' The row is looked up on every call, so rows rolling into the same code accumulate:
            ' the first call creates the row and later calls add onto it.
            TargetDs = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "02", iCategory)
            If TargetDs.Tables(0).Rows.Count = 0 Then
                vTargetData.TargetQty = iTargetQty
                vTargetData.TargetAmt = iTargetAmt
                vTargetData.TargetPoint = iTargetPoint
                vTargetData.ActualQty = iActualQty
                vTargetData.ActualAmt = iActualAmt
                vTargetData.ActualPoint = iActualPoint
                TargetObj.AddTarget(vTargetData)
            Else
                ' The addition is late-bound under Option Strict Off. Only the first matching
                ' stored row is read and edited.
                vTargetData.TargetQty = TargetDs.Tables(0).Rows(0)("TargetQty") + iTargetQty
                vTargetData.TargetAmt = TargetDs.Tables(0).Rows(0)("TargetAmt") + iTargetAmt
                vTargetData.TargetPoint = TargetDs.Tables(0).Rows(0)("TargetPoint") + iTargetPoint
                vTargetData.ActualQty = TargetDs.Tables(0).Rows(0)("ActualQty") + iActualQty
                vTargetData.ActualAmt = TargetDs.Tables(0).Rows(0)("ActualAmt") + iActualAmt
                vTargetData.ActualPoint = TargetDs.Tables(0).Rows(0)("ActualPoint") + iActualPoint
                TargetObj.EditTarget(vTargetData)
            End If
        Catch ex As Exception
            MyRet = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        Return MyRet
    End Function

    ''' <summary>
    ''' Same add-or-accumulate pattern as UpdateTargetByCategory, applied to the type 01 row keyed
    ''' by class code.
    ''' </summary>
    Private Function UpdateTargetByClass(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iClass As String, ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer, ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Short
        Dim MyRet As Short = 0
        Dim TargetDs As New DataSet, MyRow As DataRow
        Dim vTargetData As Target.TargetType

        Try
            vTargetData.SalesNo = iSalesNo
            vTargetData.TargetType = "01"
            vTargetData.TargetCode = iClass
            vTargetData.YearMonth = iYearMonth

            TargetDs = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "01", iClass)
            If TargetDs.Tables(0).Rows.Count = 0 Then
                vTargetData.TargetQty = iTargetQty
                vTargetData.TargetAmt = iTargetAmt
                vTargetData.TargetPoint = iTargetPoint
                vTargetData.ActualQty = iActualQty
                vTargetData.ActualAmt = iActualAmt
                vTargetData.ActualPoint = iActualPoint
                TargetObj.AddTarget(vTargetData)
            Else
                vTargetData.TargetQty = TargetDs.Tables(0).Rows(0)("TargetQty") + iTargetQty
                vTargetData.TargetAmt = TargetDs.Tables(0).Rows(0)("TargetAmt") + iTargetAmt
                vTargetData.TargetPoint = TargetDs.Tables(0).Rows(0)("TargetPoint") + iTargetPoint
                vTargetData.ActualQty = TargetDs.Tables(0).Rows(0)("ActualQty") + iActualQty
                vTargetData.ActualAmt = TargetDs.Tables(0).Rows(0)("ActualAmt") + iActualAmt
                vTargetData.ActualPoint = TargetDs.Tables(0).Rows(0)("ActualPoint") + iActualPoint
                TargetObj.EditTarget(vTargetData)
            End If
        Catch ex As Exception
            MyRet = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        Return MyRet
    End Function

    ''' <summary>
    ''' Same pattern applied to the type 00 row. SaveTarget passes the salesperson number as the
    ''' code, so a single total row per salesperson collects every rolled-up row.
    ''' </summary>
    Private Function UpdateTargetBySales(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetCode As String, ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer, ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Short
        Dim MyRet As Short = 0
        Dim TargetDs As New DataSet, MyRow As DataRow
        Dim vTargetData As Target.TargetType

        Try
            vTargetData.SalesNo = iSalesNo
            vTargetData.TargetType = "00"
            vTargetData.TargetCode = iTargetCode
            vTargetData.YearMonth = iYearMonth

            TargetDs = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "00", iTargetCode)
            If TargetDs.Tables(0).Rows.Count = 0 Then
                vTargetData.TargetQty = iTargetQty
                vTargetData.TargetAmt = iTargetAmt
                vTargetData.TargetPoint = iTargetPoint
                vTargetData.ActualQty = iActualQty
                vTargetData.ActualAmt = iActualAmt
                vTargetData.ActualPoint = iActualPoint
                TargetObj.AddTarget(vTargetData)
            Else
                vTargetData.TargetQty = TargetDs.Tables(0).Rows(0)("TargetQty") + iTargetQty
                vTargetData.TargetAmt = TargetDs.Tables(0).Rows(0)("TargetAmt") + iTargetAmt
                vTargetData.TargetPoint = TargetDs.Tables(0).Rows(0)("TargetPoint") + iTargetPoint
                vTargetData.ActualQty = TargetDs.Tables(0).Rows(0)("ActualQty") + iActualQty
                vTargetData.ActualAmt = TargetDs.Tables(0).Rows(0)("ActualAmt") + iActualAmt
                vTargetData.ActualPoint = TargetDs.Tables(0).Rows(0)("ActualPoint") + iActualPoint
                TargetObj.EditTarget(vTargetData)
            End If
        Catch ex As Exception
            MyRet = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        Return MyRet
    End Function

    ''' <summary>
    ''' Copies item-level order totals for the month onto the loaded SKU target rows. It also
    ''' records each item's biggest unit and derives points from it. Exceptions are not caught here,
    ''' so any failure propagates to Generate's handler and ends the run.
    ''' </summary>
    Private Function GenerateSalesOrdHistByItem(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean

        Dim OrderDs As New DataSet, SalesObj As New SalesTransac, MyRow As DataRow, TargetRow As DataRow, MyS As DataRow()
        Dim MySubTb As New DataTable, MySubRow As DataRow
        Dim UnitObj As New UnitOfItem


        OrderDs = SalesObj.GetSumOrderBySalesByItem(iSalesNo, iYearMonth)
        ' Maximum follows the number of order rows, not target rows, because the bar advances once
        ' per order row.
        MyProgress.Maximum = OrderDs.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each MyRow In OrderDs.Tables(0).Rows
            ' Only targets that already exist get actuals; order totals for codes with no target
            ' row are ignored. Targets with no matching order keep the zero actuals Generate
            ' gave them. Only the first matching row is updated.
            MyS = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(MyRow("ItemCode")))
            If MyS.Length > 0 Then
                TargetRow = MyS(0)
                TargetRow("ActualQty") = CV.Integer(MyRow("SumQty"))
                ' Quantity is set before the unit lookup, so an item without a biggest unit still
                ' receives its quantity and amount.
                MySubTb = UnitObj.GetBiggestUnit(MyRow("ItemCode"))
                ' Unit and points are set only when the item has a biggest unit; otherwise the
                ' unit keeps its loaded value and points stay 0.
                If MySubTb.Rows.Count > 0 Then
                    MySubRow = MySubTb.Rows(0)
                    TargetRow("ActualUnit") = MySubRow("UnitName")
                    TargetRow("ActualUnitFactor") = MySubRow("UnitFactor")
                    ' Points count only whole biggest units. For example, a SumQty of 25 with a
                    ' UnitFactor of 12 gives 25 \ 12 = 2, and with a Factor5 of 3 that yields 6
                    ' points. A UnitFactor of 0 makes the integer division throw.
                    TargetRow("ActualPoint") = (MyRow("SumQty") \ MySubRow("UnitFactor")) * ProdObj.GetProductFactor(MyRow("ItemCode"), "Factor5")
                End If

                If _VatType.ToUpper = "EV" Then
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                Else
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                End If
            End If

            MyProgress.Value += 1

        Next

    End Function

    ''' <summary>
    ''' Category form of the item routine. It matches order rows to target rows on CategoryCode and
    ''' sets only quantity and amount, so points keep the zero that Generate set.
    ''' </summary>
    Private Function GenerateSalesOrdHistByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean

        Dim OrderDs As New DataSet, SalesObj As New SalesTransac, MyRow As DataRow, TargetRow As DataRow, MyS As DataRow()

        OrderDs = SalesObj.GetSumOrderBySalesByCategory(iSalesNo, iYearMonth)
        MyProgress.Maximum = OrderDs.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each MyRow In OrderDs.Tables(0).Rows
            ' Unmatched categories are dropped, and only the first target row with the code is
            ' updated, as in the item routine.
            MyS = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(MyRow("CategoryCode")))
            If MyS.Length > 0 Then
                TargetRow = MyS(0)
                TargetRow("ActualQty") = CV.Integer(MyRow("SumQty"))
                If _VatType.ToUpper = "EV" Then
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                Else
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                End If
            End If

            MyProgress.Value += 1

        Next
    End Function

    ''' <summary>
    ''' Class form of the same routine. It matches on ClassCode and sets quantity and amount only.
    ''' </summary>
    Private Function GenerateSalesOrdHistByClass(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim OrderDs As New DataSet, SalesObj As New SalesTransac, MyRow As DataRow, TargetRow As DataRow, MyS As DataRow()

        OrderDs = SalesObj.GetSumOrderBySalesByClass(iSalesNo, iYearMonth)
        MyProgress.Maximum = OrderDs.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each MyRow In OrderDs.Tables(0).Rows
            MyS = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(MyRow("ClassCode")))
            If MyS.Length > 0 Then
                TargetRow = MyS(0)
                TargetRow("ActualQty") = CV.Integer(MyRow("SumQty"))
                If _VatType.ToUpper = "EV" Then
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                Else
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                End If
            End If

            MyProgress.Value += 1

        Next
    End Function

    ''' <summary>
    ''' Matches on the order row's SalesNo, so only a target row whose code equals the salesperson
    ''' number receives the totals.
    ''' </summary>
    Private Function GenerateSalesOrdHistBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim OrderDs As New DataSet, SalesObj As New SalesTransac, MyRow As DataRow, TargetRow As DataRow, MyS As DataRow()

        OrderDs = SalesObj.GetSumOrderBySales(iSalesNo, iYearMonth)
        MyProgress.Maximum = OrderDs.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each MyRow In OrderDs.Tables(0).Rows
            MyS = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(MyRow("SalesNo")))
            If MyS.Length > 0 Then
                TargetRow = MyS(0)
                TargetRow("ActualQty") = CV.Integer(MyRow("SumQty"))
                If _VatType.ToUpper = "EV" Then
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                Else
                    TargetRow("ActualAmt") = CV.Double(MyRow("SumNetAmount"))
                End If
            End If

            MyProgress.Value += 1
        Next

    End Function

    ''' <summary>
    ''' Rewrites every target row of one salesperson for the month and rolls each row up to the
    ''' levels above it. Returns 0 on success or -1 when a rollup or write failed, in which case
    ''' nothing is kept.
    ''' </summary>
    Function SaveTarget(ByVal _SalesNo As String) As Short
        Dim ClassCode, CategoryCode As String
        Dim MyRet As Short = 0

        ' The transaction opens before the delete, so a rollback restores the old rows along with
        ' undoing every add and rollup.
        TargetObj.BEGIN_TRANS()
        Try
            TargetObj.DeleteTargetBySalesNoByYearMonth(_SalesNo, YearMonth)  'Clear Old Data
            ' Relies on Generate having set MyProgress and loaded MyDS for this same salesperson.
            ' Otherwise the failure lands in the handler below and -1 is returned.
            MyProgress.Maximum = MyDS.Tables(0).Rows.Count
            MyProgress.Value = 0
            ' Every loaded row is written back, whether or not it received actuals.
            For Each MyRow As DataRow In MyDS.Tables(0).Rows
                Dim vTargetData As Target.TargetType
                vTargetData.SalesNo = _SalesNo
                ' Stored exactly as returned for the salesperson, which may be either the code or
                ' the word form. The rollup rows always use the two-digit codes.
                vTargetData.TargetType = TargetType
                vTargetData.TargetCode = CV.String(MyRow("TargetCode"))
                vTargetData.YearMonth = YearMonth
                vTargetData.TargetQty = CV.Integer(MyRow("TargetQty"))
                vTargetData.TargetUnit = CV.String(MyRow("TargetUnit"))
                vTargetData.TargetUnitFactor = CV.Integer(MyRow("TargetUnitFactor"))
                vTargetData.TargetAmt = CV.Double(MyRow("TargetAmt"))
                ' Points are read as Double here, but they pass to the rollups through Integer
                ' parameters, so the rolled-up points are whole numbers.
                vTargetData.TargetPoint = CV.Double(MyRow("TargetPoint"))
                vTargetData.ActualQty = CV.Integer(MyRow("ActualQty"))
                vTargetData.ActualUnit = CV.String(MyRow("ActualUnit"))
                vTargetData.ActualUnitFactor = CV.Integer(MyRow("ActualUnitFactor"))
                vTargetData.ActualAmt = CV.Double(MyRow("ActualAmt"))
                vTargetData.ActualPoint = CV.Double(MyRow("ActualPoint"))
                TargetObj.AddTarget(vTargetData)

                ' Each row is rolled up to every level above it: Class goes to the salesperson
                ' total; Category goes to its class and the total; SKU goes to its category, its
                ' class and the total. Type 00 rows and unrecognised types get no rollup.
                If TargetType = "01" OrElse TargetType = "Class" Then   'Class
                    ' The rollups pass the raw DataRow values rather than the converted ones
                    ' above, relying on Option Strict Off to convert them.
                    MyRet = UpdateTargetBySales(_SalesNo, YearMonth, _SalesNo, MyRow("TargetQty"), MyRow("TargetAmt"), MyRow("TargetPoint"), MyRow("ActualQty"), MyRow("ActualAmt"), MyRow("ActualPoint"))
                    ' The first failing rollup leaves the loop with MyRet at -1, which leads to
                    ' the rollback below instead of a commit.
                    If MyRet <> 0 Then Exit For

                ElseIf TargetType = "02" OrElse TargetType = "Category" Then   'Category
                    ' The class is looked up again for every category row. The ByRef argument
                    ' always receives the lookup result.
                    GetClass(MyRow("TargetCode"), ClassCode)
                    MyRet = UpdateTargetByClass(_SalesNo, YearMonth, ClassCode, MyRow("TargetQty"), MyRow("TargetAmt"), MyRow("TargetPoint"), MyRow("ActualQty"), MyRow("ActualAmt"), MyRow("ActualPoint"))
                    If MyRet <> 0 Then Exit For

                    MyRet = UpdateTargetBySales(_SalesNo, YearMonth, _SalesNo, MyRow("TargetQty"), MyRow("TargetAmt"), MyRow("TargetPoint"), MyRow("ActualQty"), MyRow("ActualAmt"), MyRow("ActualPoint"))
                    If MyRet <> 0 Then Exit For

                ElseIf TargetType = "03" OrElse TargetType = "SKU" Then   'SKU
                    ' Cleared so that an item with no product row rolls up under Nothing codes
                    ' instead of the previous row's class and category.
                    ClassCode = Nothing : CategoryCode = Nothing
                    GetClassCate(MyRow("TargetCode"), ClassCode, CategoryCode)
                    MyRet = UpdateTargetByCategory(_SalesNo, YearMonth, CategoryCode, MyRow("TargetQty"), MyRow("TargetAmt"), MyRow("TargetPoint"), MyRow("ActualQty"), MyRow("ActualAmt"), MyRow("ActualPoint"))
                    If MyRet <> 0 Then Exit For

                    MyRet = UpdateTargetByClass(_SalesNo, YearMonth, ClassCode, MyRow("TargetQty"), MyRow("TargetAmt"), MyRow("TargetPoint"), MyRow("ActualQty"), MyRow("ActualAmt"), MyRow("ActualPoint"))
                    If MyRet <> 0 Then Exit For

                    MyRet = UpdateTargetBySales(_SalesNo, YearMonth, _SalesNo, MyRow("TargetQty"), MyRow("TargetAmt"), MyRow("TargetPoint"), MyRow("ActualQty"), MyRow("ActualAmt"), MyRow("ActualPoint"))
                    If MyRet <> 0 Then Exit For

                End If
                MyProgress.Value += 1
            Next
            ' Commits only when every row and rollup returned 0, so a salesperson's month is saved
            ' either whole or not at all.
            If MyRet = 0 Then
                TargetObj.COMMIT_TRANS()
            Else
                TargetObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            ' Handles exceptions that the rollups do not catch themselves, such as a failing
            ' delete or AddTarget, and undoes all writes for this salesperson.
            MyRet = -1
            TargetObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return MyRet

    End Function

    ''' <summary>
    ''' Always overwrites ClassCode with the value returned for the category.
    ''' </summary>
    Private Sub GetClass(ByVal iCategory As String, ByRef ClassCode As String)

        ClassCode = CategoryObj.GetClassCodeByCategory(iCategory)

    End Sub

    ''' <summary>
    ''' Reads class and category from the item's first product row. When the item has no product
    ''' row, both ByRef codes are left as the caller passed them.
    ''' </summary>
    Private Sub GetClassCate(ByVal iItemCode As String, ByRef ClassCode As String, ByRef CategoryCode As String)
        Dim ProdDs As New DataSet, MyRow As DataRow

        ProdDs = ProdObj.GetProductByItemCode(iItemCode)
        If ProdDs.Tables(0).Rows.Count > 0 Then
            MyRow = ProdDs.Tables(0).Rows(0)
            CategoryCode = MyRow("CategoryCode")
            ClassCode = MyRow("ClassCode")
        End If
        ProdDs.Dispose()

    End Sub

End Class
End Namespace
