' Recomputes each salesperson's monthly target actuals from order totals and writes them back,
' with roll-ups to coarser levels. Generate walks the salesperson lookup. For each salesperson it
' loads that month's target rows into MyDS, zeroes their actuals, fills them from order totals at
' the salesperson's target level, then calls SaveTarget. SaveTarget deletes the month's rows and
' re-adds them in one transaction. Through the UpdateTargetBy functions it adds each row's figures
' into parent rows: SKU rows feed category, class and sales rows; category rows feed class and
' sales; class rows feed sales. MyDS, TargetType and MyProgress carry state between these steps,
' so the fill and save steps depend on Generate having set them for the current salesperson first.
Imports System.Data
Imports System.Data.SqlClient


Namespace JALNOREX.Generate
''' <summary>
''' Generate overwrites the fields below for each salesperson in turn, so two overlapping calls on
''' one instance would mix their data.
''' </summary>
Public Class TargetBO
    Dim ProdObj As New Product
    Dim TargetObj As New Target
    Dim YearMonth As String
    Dim TargetType As String
    Dim _VatType As String = ""
    ''' <summary>
    ''' Holds the current salesperson's target rows for the month. The fill functions change its
    ''' rows in memory, and SaveTarget writes all of them back.
    ''' </summary>
    Dim MyDS As New DataSet
    ''' <summary>
    ''' Set by Generate. Each fill step and SaveTarget resets its Maximum and Value, so the bar
    ''' shows only the current stage for the current salesperson. It must be set before those steps
    ''' run.
    ''' </summary>
    Dim MyProgress As ProgressBar

    ''' <summary>
    ''' The month is fixed for the instance and is passed unchanged to every lookup, delete and
    ''' roll-up.
    ''' </summary>
    Public Sub New(ByVal _YearMonth As String)
        YearMonth = _YearMonth
    End Sub

    ''' <summary>
    ''' Returns True only if every salesperson's save returned 0. A failed save does not stop the
    ''' loop. An exception thrown outside SaveTarget's own handler, for example in a fill step, ends
    ''' the whole run at the catch below, and the remaining salespeople are not processed.
    ''' </summary>
    Public Function Generate(ByRef _progress As ProgressBar) As Boolean
        Try
            Dim SalesNo As String
            Dim dt As DataTable
            Dim AllSaved As Boolean = True
            MyProgress = _progress

            'Sales
            dt = TargetObj.GetSalesLookup()
            For Each SalesRow As DataRow In dt.Rows
                ' This number keys every lookup, delete and roll-up in this pass.
                SalesNo = CV.String(SalesRow("SalesNo"))
                ''''''''''''''''''''''''''''''''''''''''
                TargetType = TargetObj.GetTargetType_Of_Salesman(SalesNo)
                ' Replaces MyDS with this salesperson's rows of their own target type only; the
                ' fill and save steps below all work on this set.
                MyDS = TargetObj.GetTargetBySalesNoByYearMonthByType(SalesNo, YearMonth, TargetType)
                For Each TargetRow As DataRow In MyDS.Tables(0).Rows
                    ' Actuals are reset in memory first, so a target with no matching order total
                    ' is saved with zero actuals instead of the values it was loaded with.
                    TargetRow.Item("ActualQty") = 0
                    TargetRow.Item("ActualAmt") = 0
                    TargetRow.Item("ActualPoint") = 0
                Next
                Select Case TargetType
                    ' The type is matched by either its two-digit code or its name. SaveTarget
                    ' rolls up on either form as well.
                    Case "00", "Sales"
                        ' Sales-level targets have no parent, so SaveTarget re-adds them without
                        ' any roll-up. A type matching no case skips the fill and is re-saved with
                        ' zeroed actuals.
                        GenerateSalesOrdHistBySales(SalesNo, YearMonth)
                    Case "01", "Class"
                        GenerateSalesOrdHistByClass(SalesNo, YearMonth)
                    Case "02", "Category"
                        GenerateSalesOrdHistByCategory(SalesNo, YearMonth)
                    Case "03", "SKU"
                        GenerateSalesOrdHistByItem(SalesNo, YearMonth)
                End Select
                ''''''''''''''''''''''''''''''''''''''''
                If SaveTarget(SalesNo) <> 0 Then AllSaved = False
            Next

            Return AllSaved
        Catch ex As Exception
            ' False is returned after the message; saves already committed for earlier salespeople
            ' stay committed, since each SaveTarget commits on its own.
            MessageBox.Show(ex.Message, "Generate")
            Return False
        End Try

    End Function


#Region "PrivateSub"
    ''' <summary>
    ''' Adds one child row's target and actual figures into the salesperson's category-level (type
    ''' "02") row for the month. It inserts the row when missing; otherwise it stores the existing
    ''' values plus the new ones. SaveTarget deletes the month first, so the first SKU of a category
    ''' creates the row and later SKUs add into it; for example, SKU target quantities 10 and 5 give
    ''' a category TargetQty of 15. Errors are shown in a box and returned as -1 so SaveTarget can
    ''' roll back.
    ''' </summary>
    Private Function UpdateTargetByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iCategory As String _
                                             , ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer _
                                             , ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Int16
        Dim ErrorCode As Int16 = 0
        Dim _targetrow As Target.TargetType
        Dim _dt As New DataSet
        Try
            With _targetrow
                .SalesNo = iSalesNo
                .TargetTypeCode = "02"
                .TargetCode = iCategory
                .YearMonth = iYearMonth
            End With

            ' Only the first row returned for this salesperson, month, type and code is used for
            ' the sum.
            _dt = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "02", iCategory)
            If _dt.Tables(0).Rows.Count = 0 Then
                '--Add new row--
                With _targetrow
                    .TargetQty = iTargetQty
                    .TargetAmt = iTargetAmt
                    .TargetPoint = iTargetPoint
                    .ActualQty = iActualQty
                    .ActualAmt = iActualAmt
                    .ActualPoint = iActualPoint
                End With
                Call TargetObj.AddTarget(_targetrow)
            Else
                '--Edit Row--
                With _targetrow
                    ' TargetUnit, ActualUnit and their factors are never assigned in this
                    ' function, only quantities, amounts and points.
                    .TargetQty = CType(_dt.Tables(0).Rows(0).Item("TargetQty") + iTargetQty, Int32)
                    .TargetAmt = CType(_dt.Tables(0).Rows(0).Item("TargetAmt") + iTargetAmt, Double)
                    .TargetPoint = CType(_dt.Tables(0).Rows(0).Item("TargetPoint") + iTargetPoint, Int32)
                    .ActualQty = CType(_dt.Tables(0).Rows(0).Item("ActualQty") + iActualQty, Int32)
                    .ActualAmt = CType(_dt.Tables(0).Rows(0).Item("ActualAmt") + iActualAmt, Double)
                    .ActualPoint = CType(_dt.Tables(0).Rows(0).Item("ActualPoint") + iActualPoint, Int32)
                End With
                Call TargetObj.EditTarget(_targetrow)
            End If
        Catch ex As Exception
            ErrorCode = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        Return ErrorCode
    End Function

    ''' <summary>
    ''' Same add-or-accumulate as the category version, but for the class-level row (type "01")
    ''' keyed by class code. It is called for category rows, and for SKU rows after their category
    ''' roll-up.
    ''' </summary>
    Private Function UpdateTargetByClass(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iClass As String _
                                             , ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer _
                                             , ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Int16
        Dim ErrorCode As Int16 = 0
        Dim _targetrow As Target.TargetType
        Dim _dt As New DataSet
        Try
            With _targetrow
                .SalesNo = iSalesNo
                .TargetTypeCode = "01"
                .TargetCode = iClass
                .YearMonth = iYearMonth
            End With

            _dt = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "01", iClass)
            If _dt.Tables(0).Rows.Count = 0 Then
                '--Add new row--
                With _targetrow
                    .TargetQty = iTargetQty
                    .TargetAmt = iTargetAmt
                    .TargetPoint = iTargetPoint
                    .ActualQty = iActualQty
                    .ActualAmt = iActualAmt
                    .ActualPoint = iActualPoint
                End With
                Call TargetObj.AddTarget(_targetrow)
            Else
                '--Edit Row--
                With _targetrow
                    .TargetQty = CType(_dt.Tables(0).Rows(0).Item("TargetQty") + iTargetQty, Int32)
                    .TargetAmt = CType(_dt.Tables(0).Rows(0).Item("TargetAmt") + iTargetAmt, Double)
                    .TargetPoint = CType(_dt.Tables(0).Rows(0).Item("TargetPoint") + iTargetPoint, Int32)
                    .ActualQty = CType(_dt.Tables(0).Rows(0).Item("ActualQty") + iActualQty, Int32)
                    .ActualAmt = CType(_dt.Tables(0).Rows(0).Item("ActualAmt") + iActualAmt, Double)
                    .ActualPoint = CType(_dt.Tables(0).Rows(0).Item("ActualPoint") + iActualPoint, Int32)
                End With
                Call TargetObj.EditTarget(_targetrow)
            End If
        Catch ex As Exception
            ErrorCode = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        Return ErrorCode
    End Function

    ''' <summary>
    ''' Same add-or-accumulate for the salesperson-level row (type "00"). SaveTarget always passes
    ''' the salesperson number as the target code, so all lower rows of that salesperson collect
    ''' into one total row.
    ''' </summary>
    Private Function UpdateTargetBySales(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetCode As String _
                                             , ByVal iTargetQty As Integer, ByVal iTargetAmt As Double, ByVal iTargetPoint As Integer _
                                             , ByVal iActualQty As Integer, ByVal iActualAmt As Double, ByVal iActualPoint As Integer) As Int16
        Dim ErrorCode As Int16 = 0
        Dim _targetrow As Target.TargetType
        Dim _dt As New DataSet
        Try
            With _targetrow
                .SalesNo = iSalesNo
                .TargetTypeCode = "00"
                .TargetCode = iTargetCode
                .YearMonth = iYearMonth
            End With

            _dt = TargetObj.GetTargetBySalesNoByYearMonthByTypeByCode(iSalesNo, iYearMonth, "00", iTargetCode)
            If _dt.Tables(0).Rows.Count = 0 Then
                '--Add new row--
                With _targetrow
                    .TargetQty = iTargetQty
                    .TargetAmt = iTargetAmt
                    .TargetPoint = iTargetPoint
                    .ActualQty = iActualQty
                    .ActualAmt = iActualAmt
                    .ActualPoint = iActualPoint
                End With
                Call TargetObj.AddTarget(_targetrow)
            Else
                '--Edit Row--
                With _targetrow
                    .TargetQty = CType(_dt.Tables(0).Rows(0).Item("TargetQty") + iTargetQty, Int32)
                    .TargetAmt = CType(_dt.Tables(0).Rows(0).Item("TargetAmt") + iTargetAmt, Double)
                    .TargetPoint = CType(_dt.Tables(0).Rows(0).Item("TargetPoint") + iTargetPoint, Int32)
                    .ActualQty = CType(_dt.Tables(0).Rows(0).Item("ActualQty") + iActualQty, Int32)
                    .ActualAmt = CType(_dt.Tables(0).Rows(0).Item("ActualAmt") + iActualAmt, Double)
                    .ActualPoint = CType(_dt.Tables(0).Rows(0).Item("ActualPoint") + iActualPoint, Int32)
                End With
                Call TargetObj.EditTarget(_targetrow)
            End If
        Catch ex As Exception
            ErrorCode = -1
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        Return ErrorCode
    End Function

    ''' <summary>
    ''' Fills actuals for SKU targets. For each item total in the month, the first MyDS row whose
    ''' target code equals the item code gets quantity and amount, plus unit and points when a
    ''' biggest unit exists. Item totals with no target row are skipped.
    ''' </summary>
    Private Function GenerateSalesOrdHistByItem(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim dt As New DataSet : Dim RowReplace As DataRow : Dim RowA67 As DataRow : Dim RowTargets() As DataRow : Dim RowOrd As DataRow
        Dim _ErrorCode As Boolean
        Dim MoTran As New Transac
        Dim BigestUnitTable As New DataTable

        dt = MoTran.GetSumOrderBySalesByItem(iSalesNo, iYearMonth)

        MyProgress.Maximum = dt.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each RowOrd In dt.Tables(0).Rows
            RowTargets = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(CType(RowOrd.Item("ItemCode"), String)))
            If RowTargets.Length > 0 Then ' มีให้แก้้ไขในTarget
                RowA67 = RowTargets(0)
                RowA67.Item("ActualQty") = CV.Integer(RowOrd.Item("SumQty"))

                ' When found, the biggest unit's name and factor replace the actual unit MyDS was
                ' loaded with.
                BigestUnitTable = TargetObj.GetBiggestUnit(CType(RowOrd.Item("ItemCode"), String))
                ' If no biggest unit is found, ActualUnit and ActualUnitFactor keep their loaded
                ' values and ActualPoint stays 0.
                If BigestUnitTable.Rows.Count > 0 Then
                    RowReplace = BigestUnitTable.Rows(0)
                    RowA67.Item("ActualUnit") = RowReplace.Item("UnitName")
                    RowA67.Item("ActualUnitFactor") = RowReplace.Item("UnitFactor")
                    ' Points are whole biggest-unit packs times the product's Factor5 value. For
                    ' example, SumQty 25 with UnitFactor 12 gives 25 \ 12 = 2 packs, and a factor
                    ' of 3 makes 6 points. A UnitFactor of 0 would throw here and end Generate's
                    ' whole run.
                    RowA67.Item("ActualPoint") = (RowOrd.Item("SumQty") \ RowReplace.Item("UnitFactor")) * ProdObj.GetProductFactor(CType(RowOrd.Item("ItemCode"), String), "Factor5")
                End If


                ' Both branches store SumNetAmount unchanged, so the amount does not depend on the
                ' VAT type.
                If _VatType.ToUpper = "EV" Then ' Exclude Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                Else 'Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                End If
            End If
            ' Advanced once per order-total row, matched or not, so the bar ends at its Maximum.
            MyProgress.Value += 1
        Next

        Return _ErrorCode

    End Function

    ''' <summary>
    ''' Only quantity and amount are filled for categories. Points stay 0 and units keep their
    ''' loaded values.
    ''' </summary>
    Private Function GenerateSalesOrdHistByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim dt As New DataSet : Dim RowA67 As DataRow : Dim RowTargets() As DataRow : Dim RowOrd As DataRow
        Dim _ErrorCode As Boolean
        Dim MoTran As New Transac

        ' Order totals per category for the month, matched on CategoryCode against the target
        ' codes in MyDS.
        dt = MoTran.GetSumOrderBySalesByCategory(iSalesNo, iYearMonth)
        MyProgress.Maximum = dt.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each RowOrd In dt.Tables(0).Rows
            ' Only the first target row with this code is filled; a second row with the same code
            ' keeps zero actuals.
            RowTargets = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(CType(RowOrd.Item("CategoryCode"), String)))
            If RowTargets.Length > 0 Then ' มีให้แก้้ไขในTarget
                RowA67 = RowTargets(0)
                RowA67.Item("ActualQty") = CV.Integer(RowOrd.Item("SumQty"))

                If _VatType.ToUpper = "EV" Then ' Exclude Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                Else 'Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                End If
            End If
            MyProgress.Value += 1
        Next

        Return _ErrorCode

    End Function

    ''' <summary>
    ''' Only quantity and amount are filled for classes. Points stay 0 and units keep their loaded
    ''' values.
    ''' </summary>
    Private Function GenerateSalesOrdHistByClass(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim dt As New DataSet : Dim RowA67 As DataRow : Dim RowTargets() As DataRow : Dim RowOrd As DataRow
        Dim _ErrorCode As Boolean
        Dim MoTran As New Transac

        ' Order totals per class for the month, matched on ClassCode against the target codes in
        ' MyDS.
        dt = MoTran.GetSumOrderBySalesByClass(iSalesNo, iYearMonth)
        MyProgress.Maximum = dt.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each RowOrd In dt.Tables(0).Rows
            RowTargets = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(CType(RowOrd.Item("ClassCode"), String)))
            If RowTargets.Length > 0 Then ' มีให้แก้้ไขในTarget
                RowA67 = RowTargets(0)
                RowA67.Item("ActualQty") = CV.Integer(RowOrd.Item("SumQty"))

                If _VatType.ToUpper = "EV" Then ' Exclude Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                Else 'Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                End If
            End If
            MyProgress.Value += 1
        Next

        Return _ErrorCode

    End Function

    ''' <summary>
    ''' Fills the salesperson-level target. Order totals are matched on SalesNo, so a target row
    ''' gets actuals only if its code is the salesperson number.
    ''' </summary>
    Private Function GenerateSalesOrdHistBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As Boolean
        Dim dt As New DataSet : Dim RowA67 As DataRow : Dim RowTargets() As DataRow : Dim RowOrd As DataRow
        Dim _ErrorCode As Boolean
        Dim MoTran As New Transac

        dt = MoTran.GetSumOrderBySales(iSalesNo, iYearMonth)
        MyProgress.Maximum = dt.Tables(0).Rows.Count
        MyProgress.Value = 0
        For Each RowOrd In dt.Tables(0).Rows
            RowTargets = MyDS.Tables(0).Select(" targetcode = " & mFunction.CSQ(CType(RowOrd.Item("SalesNo"), String)))
            If RowTargets.Length > 0 Then ' มีให้แก้้ไขในTarget
                RowA67 = RowTargets(0)
                RowA67.Item("ActualQty") = CV.Integer(RowOrd.Item("SumQty"))

                If _VatType.ToUpper = "EV" Then ' Exclude Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                Else 'Vat
                    RowA67.Item("ActualAmt") = CV.Double(RowOrd.Item("SumNetAmount"))
                End If
            End If
            MyProgress.Value += 1
        Next

        Return _ErrorCode

    End Function

    ''' <summary>
    ''' Rewrites one salesperson's month from MyDS in a single transaction. Returns 0 on success, or
    ''' -1 after rolling back. It relies on MyDS, TargetType and MyProgress being set for this
    ''' salesperson, as Generate does. The first failed roll-up stops the loop and discards every
    ''' change of this call.
    ''' </summary>
    Public Function SaveTarget(ByVal _SalesNo As String) As Int16
        Dim ErrorCode As Int16 = 0
        Dim _targetrow As Target.TargetType
        Dim _ClasssCode As String
        Dim _CategoryCode As String
        ' Started before the Try, so a failure to begin the transaction goes to the caller's
        ' handler, not the one below.
        TargetObj.BEGIN_TRANS()
        Try
            ' The delete is keyed by salesperson and month only, then every row in MyDS is
            ' re-added. Actual quantity, amount and points that were never matched are saved as
            ' zero; the actual unit keeps the value MyDS was loaded with.
            Call TargetObj.DeleteTargetBySalesNoByYearMonth(_SalesNo, YearMonth)
            MyProgress.Maximum = MyDS.Tables(0).Rows.Count
            MyProgress.Value = 0
            For Each RowA67 As DataRow In MyDS.Tables(0).Rows
                With _targetrow
                    .SalesNo = _SalesNo
                    ' Each re-added row takes the salesperson's current type in whatever form,
                    ' code or name, the lookup returned.
                    .TargetTypeCode = TargetType
                    .TargetCode = CV.String(RowA67.Item("TargetCode"))
                    .YearMonth = YearMonth
                    .TargetQty = CV.Integer(RowA67.Item("TargetQty"))
                    .TargetUnit = CV.String(RowA67.Item("TargetUnit"))
                    .TargetUnitFactor = CV.Integer(RowA67.Item("TargetUnitFactor"))
                    .TargetAmt = CV.Double(RowA67.Item("TargetAmt"))
                    ' Points are saved as Double here but passed to the roll-ups through CType to
                    ' Integer, so a fractional point value is rounded in the parent rows only.
                    .TargetPoint = CV.Double(RowA67.Item("TargetPoint"))
                    .ActualQty = CV.Integer(RowA67.Item("ActualQty"))
                    .ActualUnit = CV.String(RowA67.Item("ActualUnit"))
                    .ActualUnitFactor = CV.Integer(RowA67.Item("ActualUnitFactor"))
                    .ActualAmt = CV.Double(RowA67.Item("ActualAmt"))
                    .ActualPoint = CV.Double(RowA67.Item("ActualPoint"))
                End With

                Call TargetObj.AddTarget(_targetrow)

                ' Class rows add into the sales row only. That row is inserted by the first class
                ' row and accumulated by later ones, because the delete above cleared it.
                If TargetType = "01" OrElse TargetType = "Class" Then
                    ErrorCode = UpdateTargetBySales(_SalesNo, YearMonth, _SalesNo, CType(RowA67.Item("TargetQty"), Integer) _
                                              , CType(RowA67.Item("TargetAmt"), Double), CType(RowA67.Item("TargetPoint"), Integer) _
                                              , CType(RowA67.Item("ActualQty"), Integer), CType(RowA67.Item("ActualAmt"), Double), CType(RowA67.Item("ActualPoint"), Integer))
                    If ErrorCode <> 0 Then
                        Exit For
                    End If
                ElseIf TargetType = "02" OrElse TargetType = "Category" Then
                    ' The class code for this category comes from a lookup and names the class row
                    ' to accumulate into.
                    GetClass(CType(RowA67.Item("TargetCode"), String), _ClasssCode)
                    ErrorCode = UpdateTargetByClass(_SalesNo, YearMonth, _ClasssCode, CType(RowA67.Item("TargetQty"), Integer) _
                                              , CType(RowA67.Item("TargetAmt"), Double), CType(RowA67.Item("TargetPoint"), Integer) _
                                              , CType(RowA67.Item("ActualQty"), Integer), CType(RowA67.Item("ActualAmt"), Double), CType(RowA67.Item("ActualPoint"), Integer))
                    If ErrorCode = 0 Then
                        ErrorCode = UpdateTargetBySales(_SalesNo, YearMonth, _SalesNo, CType(RowA67.Item("TargetQty"), Integer) _
                                                  , CType(RowA67.Item("TargetAmt"), Double), CType(RowA67.Item("TargetPoint"), Integer) _
                                                  , CType(RowA67.Item("ActualQty"), Integer), CType(RowA67.Item("ActualAmt"), Double), CType(RowA67.Item("ActualPoint"), Integer))
                        If ErrorCode <> 0 Then
                            Exit For
                        End If
                    Else
                        Exit For
                    End If
                ElseIf TargetType = "03" OrElse TargetType = "SKU" Then
                    ' If the item is not found, GetClassCate leaves both codes as they were.
                    ' Because they are declared outside the loop, they still hold the previous
                    ' row's codes, or Nothing on the first row.
                    GetClassCate(CType(RowA67.Item("TargetCode"), String), _ClasssCode, _CategoryCode)
                    ' Roll-up order is category, then class, then sales; each step runs only when
                    ' the one before returned 0.
                    ErrorCode = UpdateTargetByCategory(_SalesNo, YearMonth, _CategoryCode, CType(RowA67.Item("TargetQty"), Integer) _
                                              , CType(RowA67.Item("TargetAmt"), Double), CType(RowA67.Item("TargetPoint"), Integer) _
                                              , CType(RowA67.Item("ActualQty"), Integer), CType(RowA67.Item("ActualAmt"), Double), CType(RowA67.Item("ActualPoint"), Integer))
                    If ErrorCode = 0 Then
                        ErrorCode = UpdateTargetByClass(_SalesNo, YearMonth, _ClasssCode, CType(RowA67.Item("TargetQty"), Integer) _
                                              , CType(RowA67.Item("TargetAmt"), Double), CType(RowA67.Item("TargetPoint"), Integer) _
                                              , CType(RowA67.Item("ActualQty"), Integer), CType(RowA67.Item("ActualAmt"), Double), CType(RowA67.Item("ActualPoint"), Integer))
                        If ErrorCode = 0 Then
                            ErrorCode = UpdateTargetBySales(_SalesNo, YearMonth, _SalesNo, CType(RowA67.Item("TargetQty"), Integer) _
                                                      , CType(RowA67.Item("TargetAmt"), Double), CType(RowA67.Item("TargetPoint"), Integer) _
                                                      , CType(RowA67.Item("ActualQty"), Integer), CType(RowA67.Item("ActualAmt"), Double), CType(RowA67.Item("ActualPoint"), Integer))
                            If ErrorCode <> 0 Then
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    Else
                        Exit For
                    End If
                End If
                MyProgress.Value += 1

            Next
            ' ErrorCode is non-zero here only after an Exit For from a failed roll-up.
            If ErrorCode = 0 Then
                TargetObj.COMMIT_TRANS()
            Else
                TargetObj.ROLLBACK_TRANS()
            End If

        Catch ex As Exception
            ErrorCode = -1
            ' Any exception, including one from the delete or AddTarget, undoes this salesperson's
            ' whole rewrite.
            TargetObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return ErrorCode

    End Function

    ''' <summary>
    ''' Returns the class code through the ByRef argument, overwriting it with whatever the lookup
    ''' returns.
    ''' </summary>
    Private Sub GetClass(ByVal iCategory As String, ByRef ClassCode As String)
        ClassCode = TargetObj.GetClassCodeByCategory(iCategory)
    End Sub

    ''' <summary>
    ''' Reads the item's product row and sets both codes from the first row; when no row comes back,
    ''' neither argument is touched.
    ''' </summary>
    Private Sub GetClassCate(ByVal iItemCode As String, ByRef ClassCode As String, ByRef CategoryCode As String)
        Dim _dt As New DataSet
        Dim _row As DataRow
        _dt = ProdObj.GetProductByItemCode(iItemCode)
        If _dt.Tables(0).Rows.Count > 0 Then
            _row = _dt.Tables(0).Rows(0)
            CategoryCode = CType(_row.Item("CategoryCode"), String)
            ClassCode = CType(_row.Item("ClassCode"), String)
        End If
        _dt.Dispose()
    End Sub

#End Region

End Class
End Namespace
