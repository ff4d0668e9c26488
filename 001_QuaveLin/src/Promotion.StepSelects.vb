' Reads promotion setup for the Promotion class from the PromStep, PromItem, PromGroup,
' PromGroupItem, Purchase, PromHeader and DiscSeqHeader tables. Each method builds its SQL text in
' the shared sSQL field and then runs it. The result comes back in one of two ways: Execute_Reader
' and the shared Odbc_Dr reader fill a PromotionStep passed ByRef, or Fill_DataSet loads a named
' table into the caller's DataSet. Step queries find the break levels that a quantity or amount
' has reached, group queries give the item sets behind a promotion code, and header queries list
' promotions in their Ordering sequence. Every method returns True unless an exception is raised,
' in which case it shows the message and returns False.
Partial Public Class Promotion
    Inherits Database

    ''' <summary>
    ''' Finds the highest step of one promotion code whose break level has been reached, and copies
    ''' that one row into rPromStep. For a quantity break, the caller's quantity is measured in big
    ''' units, not in base units.
    ''' </summary>
    Friend Function Get_PromotionStep_BigUnit(ByRef rPromStep As PromotionStep _
                                    , ByVal rPromotionItem As PromotionItem _
                                    , ByVal QtyBigUnit As Integer, ByVal Amount As Double) As Boolean
        Try
            ' Execute_Reader takes no argument, so the whole query must be built in sSQL before
            ' that call. Any earlier text is replaced by this first assignment.
            sSQL = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            sSQL &= " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            sSQL &= " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            sSQL &= " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            sSQL &= " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            sSQL &= " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            sSQL &= " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            sSQL &= " FROM PromStep"
            ' The three key columns come from the promotion item. They are also copied into
            ' rPromStep below, whether or not a step is found.
            sSQL &= " WHERE PromType = " & CSQ(rPromotionItem.PromType)
            sSQL &= " AND PromNo = " & CSQ(rPromotionItem.PromNo)
            sSQL &= " AND PromCode = " & CSQ(rPromotionItem.PromCode)
            ' BreakBy is compared case-insensitively. If it is neither Q nor A, no break condition
            ' is added, so the highest step of the code is returned whatever the quantity or
            ' amount.
            Select Case rPromotionItem.BreakBy.ToUpper
                Case "Q"
                    ' BreakQty is turned into big units here before it is compared. Example: take
                    ' steps with BreakQty 24 and 60, each with BreakUnitFactor 12, which gives 2
                    ' and 5 big units. With QtyBigUnit 3, only the first step qualifies.
                    sSQL &= " AND (BreakQty / BreakUnitFactor) <= " & QtyBigUnit
                Case "A"
                    sSQL &= " AND BreakAmt <= " & Amount
            End Select
            ' Steps are sorted highest first, so the single row read below is the highest step
            ' whose threshold does not exceed the input.
            sSQL &= " ORDER BY Step DESC "
            Execute_Reader()
            ' rPromStep is filled only when the connection type is ODBC. For any other type it is
            ' left as it was, and the method still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first row is read. Lower qualifying steps are ignored.
                    If Odbc_Dr.Read Then
                        rPromStep.IsRecord = True
                        rPromStep.PromType = rPromotionItem.PromType
                        rPromStep.PromNo = rPromotionItem.PromNo
                        rPromStep.PromCode = rPromotionItem.PromCode
                        rPromStep.Step = CV.Integer(Odbc_Dr("Step"))
                        rPromStep.BreakQty = CV.Integer(Odbc_Dr("BreakQty"))
                        rPromStep.BreakUnitCode = CV.String(Odbc_Dr("BreakUnitCode"))
                        rPromStep.BreakUnitFactor = CV.Double(Odbc_Dr("BreakUnitFactor"))
                        rPromStep.BreakAmt = CV.Double(Odbc_Dr("BreakAmt"))
                        rPromStep.DiscPerLevel1 = CV.Double(Odbc_Dr("DiscPerLevel1"))
                        rPromStep.DiscPerLevel2 = CV.Double(Odbc_Dr("DiscPerLevel2"))
                        rPromStep.DiscPerLevel3 = CV.Double(Odbc_Dr("DiscPerLevel3"))
                        rPromStep.DiscBaht = CV.Double(Odbc_Dr("DiscBaht"))

                        rPromStep.FreeItemCode1 = CV.String(Odbc_Dr("FreeItemCode1"))
                        rPromStep.FreeQty1 = CV.Integer(Odbc_Dr("FreeQty1"))
                        rPromStep.FreeUnitCode1 = CV.String(Odbc_Dr("FreeUnitCode1"))
                        rPromStep.FreeUnitFactor1 = CV.Double(Odbc_Dr("FreeUnitFactor1"))

                        rPromStep.FreeItemCode2 = CV.String(Odbc_Dr("FreeItemCode2"))
                        rPromStep.FreeQty2 = CV.Integer(Odbc_Dr("FreeQty2"))
                        rPromStep.FreeUnitCode2 = CV.String(Odbc_Dr("FreeUnitCode2"))
                        rPromStep.FreeUnitFactor2 = CV.Double(Odbc_Dr("FreeUnitFactor2"))

                        rPromStep.FreeItemCode3 = CV.String(Odbc_Dr("FreeItemCode3"))
                        rPromStep.FreeQty3 = CV.Integer(Odbc_Dr("FreeQty3"))
                        rPromStep.FreeUnitCode3 = CV.String(Odbc_Dr("FreeUnitCode3"))
                        rPromStep.FreeUnitFactor3 = CV.Double(Odbc_Dr("FreeUnitFactor3"))

                        rPromStep.FreeItemCode4 = CV.String(Odbc_Dr("FreeItemCode4"))
                        rPromStep.FreeQty4 = CV.Integer(Odbc_Dr("FreeQty4"))
                        rPromStep.FreeUnitCode4 = CV.String(Odbc_Dr("FreeUnitCode4"))
                        rPromStep.FreeUnitFactor4 = CV.Double(Odbc_Dr("FreeUnitFactor4"))

                        rPromStep.Point = CV.Double(Odbc_Dr("Point"))

                        rPromStep.GLAccount1 = CV.String(Odbc_Dr("GLAccount1"))
                        rPromStep.GLAccount2 = CV.String(Odbc_Dr("GLAccount2"))
                        rPromStep.GLAccount3 = CV.String(Odbc_Dr("GLAccount3"))
                        rPromStep.GLAccount4 = CV.String(Odbc_Dr("GLAccount4"))

                    Else
                        ' No step has been reached yet. IsRecord False tells the caller this, and
                        ' the keys are still set so the record stays identifiable. The other
                        ' fields keep whatever values rPromStep held before.
                        rPromStep.IsRecord = False
                        rPromStep.PromType = rPromotionItem.PromType
                        rPromStep.PromNo = rPromotionItem.PromNo
                        rPromStep.PromCode = rPromotionItem.PromCode
                    End If
                    ' The reader is closed inside the ODBC branch, on both the found and not-found
                    ' paths. If an exception is thrown before this line, it is not reached.
                    Odbc_Dr.Close()
            End Select

            Return True
        Catch ex As Exception
            ' Setting the function name to False and then leaving the Try block makes False the
            ' return value after the message box is dismissed.
            Get_PromotionStep_BigUnit = False
            MessageBox.Show(ex.Message, "Get_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Loads one exact step, chosen by type, number, code and step number, into rPromStep. It does
    ''' not compare against any quantity or amount.
    ''' </summary>
    Friend Function Get_PromotionStep(ByRef rPromStep As PromotionStep _
                                    , ByVal xPromType As String, ByVal xPromNo As String _
                                    , ByVal xPromCode As String, ByVal xStepNo As Integer) As Boolean
        Try
            sSQL = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            sSQL &= " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            sSQL &= " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            sSQL &= " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            sSQL &= " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            sSQL &= " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            sSQL &= " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            sSQL &= " FROM PromStep"
            sSQL &= " WHERE PromType = " & CSQ(xPromType)
            sSQL &= " AND PromNo = " & CSQ(xPromNo)
            sSQL &= " AND PromCode = " & CSQ(xPromCode)
            ' The step number is concatenated as an integer, so it is not passed through CSQ the
            ' way the string keys are.
            sSQL &= " AND Step = " & xStepNo
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' At most one row is read. If several rows share these keys, only the first is
                    ' used.
                    If Odbc_Dr.Read Then
                        rPromStep.IsRecord = True
                        rPromStep.PromType = xPromType
                        rPromStep.PromNo = xPromNo
                        rPromStep.PromCode = xPromCode
                        rPromStep.Step = CV.Integer(Odbc_Dr("Step"))
                        rPromStep.BreakQty = CV.Integer(Odbc_Dr("BreakQty"))
                        rPromStep.BreakUnitCode = CV.String(Odbc_Dr("BreakUnitCode"))
                        rPromStep.BreakUnitFactor = CV.Double(Odbc_Dr("BreakUnitFactor"))
                        rPromStep.BreakAmt = CV.Double(Odbc_Dr("BreakAmt"))
                        rPromStep.DiscPerLevel1 = CV.Double(Odbc_Dr("DiscPerLevel1"))
                        rPromStep.DiscPerLevel2 = CV.Double(Odbc_Dr("DiscPerLevel2"))
                        rPromStep.DiscPerLevel3 = CV.Double(Odbc_Dr("DiscPerLevel3"))
                        rPromStep.DiscBaht = CV.Double(Odbc_Dr("DiscBaht"))

                        rPromStep.FreeItemCode1 = CV.String(Odbc_Dr("FreeItemCode1"))
                        rPromStep.FreeQty1 = CV.Integer(Odbc_Dr("FreeQty1"))
                        rPromStep.FreeUnitCode1 = CV.String(Odbc_Dr("FreeUnitCode1"))
                        rPromStep.FreeUnitFactor1 = CV.Double(Odbc_Dr("FreeUnitFactor1"))

                        rPromStep.FreeItemCode2 = CV.String(Odbc_Dr("FreeItemCode2"))
                        rPromStep.FreeQty2 = CV.Integer(Odbc_Dr("FreeQty2"))
                        rPromStep.FreeUnitCode2 = CV.String(Odbc_Dr("FreeUnitCode2"))
                        rPromStep.FreeUnitFactor2 = CV.Double(Odbc_Dr("FreeUnitFactor2"))

                        rPromStep.FreeItemCode3 = CV.String(Odbc_Dr("FreeItemCode3"))
                        rPromStep.FreeQty3 = CV.Integer(Odbc_Dr("FreeQty3"))
                        rPromStep.FreeUnitCode3 = CV.String(Odbc_Dr("FreeUnitCode3"))
                        rPromStep.FreeUnitFactor3 = CV.Double(Odbc_Dr("FreeUnitFactor3"))

                        rPromStep.FreeItemCode4 = CV.String(Odbc_Dr("FreeItemCode4"))
                        rPromStep.FreeQty4 = CV.Integer(Odbc_Dr("FreeQty4"))
                        rPromStep.FreeUnitCode4 = CV.String(Odbc_Dr("FreeUnitCode4"))
                        rPromStep.FreeUnitFactor4 = CV.Double(Odbc_Dr("FreeUnitFactor4"))

                        rPromStep.Point = CV.Double(Odbc_Dr("Point"))

                        rPromStep.GLAccount1 = CV.String(Odbc_Dr("GLAccount1"))
                        rPromStep.GLAccount2 = CV.String(Odbc_Dr("GLAccount2"))
                        rPromStep.GLAccount3 = CV.String(Odbc_Dr("GLAccount3"))
                        rPromStep.GLAccount4 = CV.String(Odbc_Dr("GLAccount4"))

                    Else
                        ' When the step is missing, Step is also set to the requested number,
                        ' unlike the break-level lookup. The caller can then see which step was
                        ' asked for.
                        rPromStep.IsRecord = False
                        rPromStep.PromType = xPromType
                        rPromStep.PromNo = xPromNo
                        rPromStep.PromCode = xPromCode
                        rPromStep.Step = xStepNo
                    End If
                    Odbc_Dr.Close()
            End Select

            Return True
        Catch ex As Exception
            Get_PromotionStep = False
            MessageBox.Show(ex.Message, "Get_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns every qualifying step of a promotion code, highest first, in the PromotionStep table
    ''' of dsData. The caller can then walk down the levels instead of taking only the top one.
    ''' </summary>
    Friend Function Select_PromotionStep(ByRef dsData As DataSet, ByVal rPromItem As PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Boolean
        Try
            sSQL = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            sSQL &= " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            sSQL &= " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            sSQL &= " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            sSQL &= " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            sSQL &= " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            sSQL &= " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            ' FreeGroup is selected only here; the two single-record lookups do not read it.
            sSQL &= " ,FreeGroup"
            sSQL &= " FROM PromStep"
            sSQL &= " WHERE PromType = " & CSQ(rPromItem.PromType)
            sSQL &= " AND PromNo = " & CSQ(rPromItem.PromNo)
            sSQL &= " AND PromCode = " & CSQ(rPromItem.PromCode)
            Select Case rPromItem.BreakBy.ToUpper
                Case "Q"
                    ' Here BreakQty is compared directly with Qty, with no BreakUnitFactor
                    ' division. Qty must therefore be in the same units that BreakQty is stored
                    ' in. Example: BreakQty 24 qualifies for Qty 24 but not for Qty 2.
                    sSQL &= " AND BreakQty <= " & Qty
                Case "A"
                    sSQL &= " AND BreakAmt <= " & Amount
            End Select
            sSQL &= " ORDER BY Step DESC"
            Fill_DataSet(dsData, "PromotionStep")
            Return True
        Catch ex As Exception
            Select_PromotionStep = False
            MessageBox.Show(ex.Message, "Select_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists the group codes used by a promotion, with each group's description and its MinimumSKU,
    ''' BigUnit and EqualPackSize settings. These come from joining promotion items to their group
    ''' rows.
    ''' </summary>
    Public Function Select_PromotionGroup(ByRef dsData As DataSet _
                                , ByVal xPromType As String _
                                , ByVal xPromNo As String) As Boolean
        Try
            ' In SQL, DISTINCT applies to the whole selected row, not just PromCode. A code
            ' appears more than once only if its joined group columns differ.
            sSQL = " SELECT DISTINCT(PromCode)"
            sSQL &= " ,GroupDesc,MinimumSKU,BigUnit,EqualPackSize"
            sSQL &= " FROM PromItem"
            ' The join is inner, so promotion items whose PromCode has no matching GroupCode are
            ' left out.
            sSQL &= " INNER JOIN PromGroup ON PromCode = GroupCode"
            sSQL &= " WHERE PromType = " & CSQ(xPromType)
            sSQL &= " AND PromNo = " & CSQ(xPromNo)
            sSQL &= " ORDER BY PromCode"
            Fill_DataSet(dsData, "PromGroup")
            Return True
        Catch ex As Exception
            Select_PromotionGroup = False
            MessageBox.Show(ex.Message, "Select_PromotionGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds a group-item list that covers every item in the Item table. Each row gets the given
    ''' code as GroupCode and a MinimumOrder of 0. The result has the same shape and table name as
    ''' Select_PromotionGroupItem, so callers can treat every item as one group.
    ''' </summary>
    Public Function Select_PromotionGroupItem_AllItem(ByRef dsData As DataSet, ByVal PromCode As String) As Boolean
        Try
            ' GROUP BY ItemCode gives one row per item code, even if the Item table holds several
            ' rows for the same code.
            sSQL = " SELECT " & CSQ(PromCode) & " AS GroupCode,Item.ItemCode,0 AS MinimumOrder FROM Item GROUP BY Item.ItemCode ORDER BY Item.ItemCode"
            Fill_DataSet(dsData, "PromGroupItem")
            Return True
        Catch ex As Exception
            Select_PromotionGroupItem_AllItem = False
            MessageBox.Show(ex.Message, "Select_PromotionGroupItem_AllItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the items explicitly assigned to one group code, with each item's MinimumOrder, into
    ''' the PromGroupItem table of dsData.
    ''' </summary>
    Public Function Select_PromotionGroupItem(ByRef dsData As DataSet, ByVal PromCode As String) As Boolean
        Try
            sSQL = " SELECT GroupCode,ItemCode,MinimumOrder"
            sSQL &= " FROM PromGroupItem"
            sSQL &= " WHERE GroupCode = " & CSQ(PromCode)
            sSQL &= " ORDER BY GroupCode,ItemCode"
            Fill_DataSet(dsData, "PromGroupItem")
            Return True
        Catch ex As Exception
            Select_PromotionGroupItem = False
            MessageBox.Show(ex.Message, "Select_PromotionGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' For each item in one group, sums the quantity and amount a customer has bought. This gives
    ''' the totals that accumulation is measured against.
    ''' </summary>
    Friend Function Select_PromGroupItem_for_Accumulate(ByRef dsData As DataSet _
                                    , ByVal xCustNo As String _
                                    , ByVal xPromCode As String) As Boolean
        Try
            sSQL = " SELECT PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder"
            sSQL &= " ,SUM(P.Qty) AS SumQty"
            sSQL &= " ,SUM(P.Amount) AS SumAmount"
            sSQL &= " FROM PromGroupItem PGI"
            ' The join is a left outer join, so group items with no purchases still appear. For
            ' those items, SumQty and SumAmount come back as NULL, not 0.
            sSQL &= " LEFT OUTER JOIN Purchase P ON PGI.ItemCode = P.ItemCode"
            ' The customer filter sits in the join condition, not in WHERE. Moving it to WHERE
            ' would drop items the customer never bought.
            sSQL &= " AND P.CustNo = " & CSQ(xCustNo)
            sSQL &= " GROUP BY PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder"
            ' The group code is filtered in HAVING, after grouping. The code is a grouped column,
            ' so the result is the same rows a WHERE filter would give.
            sSQL &= " HAVING PGI.GroupCode = " & CSQ(xPromCode)
            sSQL &= " ORDER BY PGI.GroupCode,PGI.ItemCode"
            Fill_DataSet(dsData, "PromGroupItem")
            Return True
        Catch ex As Exception
            Select_PromGroupItem_for_Accumulate = False
            MessageBox.Show(ex.Message, "Select_PromGroupItem_For_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists every header of one promotion type, active or not. They are sorted by Ordering, then
    ''' start date, then number, which is the order in which headers are tried.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_All(ByRef dsData As DataSet _
                                    , ByVal xPromType As String) As Boolean
        Try
            sSQL = " SELECT Ordering,PromType,PromNo,PromDesc, Alway,StartDate,EndDate"
            sSQL &= " FROM PromHeader"
            sSQL &= " WHERE PromType = " & CSQ(xPromType)
            sSQL &= " ORDER BY Ordering,StartDate,PromNo"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            Select_PromHeader_Ordering_All = False
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same columns and sort as the full list, but keeps only headers that are active now or will
    ''' start later.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_Active(ByRef dsData As DataSet _
                                    , ByVal xPromType As String) As Boolean
        Try
            sSQL = " SELECT Ordering,PromType,PromNo,PromDesc, Alway,StartDate,EndDate"
            sSQL &= " FROM PromHeader"
            sSQL &= " WHERE PromType = " & CSQ(xPromType)
            ' A header is kept if it has Alway set to 1, if the current date falls within its
            ' start and end dates, or if its start date is today or later. Only headers whose end
            ' date is already past, with Alway not set, are dropped.
            sSQL &= " AND (Alway = 1 OR " & CSQ(LANRERO.CurrentDate) & " BETWEEN StartDate AND EndDate OR StartDate >= " & CSQ(LANRERO.CurrentDate) & ")"
            sSQL &= " ORDER BY Ordering,StartDate,PromNo"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            Select_PromHeader_Ordering_Active = False
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads DiscSeqHeader rows but renames the columns to match the PromHeader queries: Ordering,
    ''' PromType, PromNo, PromDesc, Alway, StartDate and EndDate. They are filled into a table also
    ''' called PromHeader, so callers can handle both sources the same way.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_Active_BLL(ByRef dsData As DataSet _
                                    , ByVal xPromType As String) As Boolean
        Try
            ' The integer conversion syntax depends on the driver. MySQL ODBC uses CAST AS signed,
            ' and any other driver gets the CONVERT(Integer, ...) form.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                sSQL = " SELECT Cast(DiscType as signed) AS Ordering"
                ' PromType is always the literal BLL. PromDesc carries FreeItemCode, not a
                ' description.
                sSQL &= ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc"
                sSQL &= ",Cast(IsPromotion as signed) AS Alway"
            Else
                sSQL = " SELECT Convert(Integer,DiscType) AS Ordering"
                sSQL &= ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc"
                sSQL &= ",Convert(Integer,IsPromotion) AS Alway"
            End If
            sSQL &= " ,PromoStartDate AS StartDate,PromoEndDate AS EndDate"
            sSQL &= " FROM DiscSeqHeader"
            ' Unlike the PromHeader active query, future-dated rows are not included. A row is
            ' kept only if IsPromotion is 1 or the current date lies within its promotion dates.
            sSQL &= " WHERE (IsPromotion = 1 OR (" & CSQ(LANRERO.CurrentDate) & " BETWEEN PromoStartDate AND PromoEndDate))"
            ' The sort uses the raw DiscType column, not the converted Ordering alias.
            sSQL &= " ORDER BY DiscType,PromoStartDate,DiscSeq"
            Fill_DataSet(dsData, "PromHeader")
            Return True
        Catch ex As Exception
            Select_PromHeader_Ordering_Active_BLL = False
            MessageBox.Show(ex.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
