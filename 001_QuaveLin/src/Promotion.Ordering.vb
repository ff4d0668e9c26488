' Reads and updates promotion header ordering, customer eligibility and per-group order totals by
' building SQL text in CmdText and then calling Fill_DataSet, Execute_NonQuery,
' Execute_Scalar_Integer, Execute_Scalar_Double or Execute_Reader, none of which receives the
' query as an argument. Each method must therefore set CmdText immediately before its call, and
' two methods must not interleave on one instance. Ordering is stored in PromHeader.Ordering for
' ordinary promotions but in DiscSeqHeader.DiscType for bill discounts, so the read and write
' methods for ordering each have a _BLL twin. The selectors for live headers keep only approved
' rows that have PromProperty entries, and most of them also require the current date to fall in
' range or an always flag to be set. Errors are caught inside each method's Try block and come
' back as False or 0, sometimes with a message box.
Partial Public Class Promotion
    Inherits Database
    ''' <summary>
    ''' Private wrapper over the shared sSqlCmdText field, which holds the one pending statement
    ''' that the next parameterless Execute_ or Fill_ call picks up.
    ''' </summary>
    Private Property CmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Reshapes DiscSeqHeader rows into the PromHeader column layout, so bill discounts can be
    ''' listed beside other promotions: DiscType becomes Ordering, DiscSeq becomes PromNo,
    ''' FreeItemCode becomes PromDesc and IsPromotion becomes Alway. The rows land in the
    ''' "PromHeader" table of dsData.
    ''' </summary>
    Friend Function Select_PromHeader_Ordering_All_BLL(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean

        Try

            ' The cast syntax differs between back ends, so only the two integer conversions are
            ' switched on the driver; the remaining select text is shared by both branches.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                CmdText = " SELECT Cast(DiscType as signed) AS Ordering"
                CmdText &= ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc"
                CmdText &= ",Cast(IsPromotion as signed) AS Alway"
            Else
                CmdText = " SELECT Convert(Integer,DiscType) AS Ordering"
                CmdText &= ",'BLL' AS PromType,DiscSeq AS PromNo,FreeItemCode AS PromDesc"
                CmdText &= ",Convert(Integer,IsPromotion) AS Alway"
            End If
            ' Sorting by DiscType first keeps the list in the same order that
            ' Update_PromHeader_Ordering_BLL writes.
            CmdText &= " ,PromoStartDate AS StartDate,PromoEndDate AS EndDate FROM DiscSeqHeader ORDER BY DiscType,PromoStartDate,DiscSeq"
            Fill_DataSet(dsData, "PromHeader")
            Select_PromHeader_Ordering_All_BLL = True

        Catch Exp As Exception
            Select_PromHeader_Ordering_All_BLL = False
            MessageBox.Show(Exp.Message, "Select_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Stores the ordering of a bill discount in DiscSeqHeader.DiscType, keyed by DiscSeq alone;
    ''' Refresh_Ordering_BLL reads the value back.
    ''' </summary>
    Friend Function Update_PromHeader_Ordering_BLL(ByVal xPromType As String, ByVal xPromNo As String, ByVal xOrdering As Integer) As Boolean
        Try
            CmdText = " UPDATE DiscSeqHeader SET DiscType = " & CSQ(xOrdering) & " WHERE DiscSeq = " & CSQ(xPromNo)
            Me.recordAffect = Execute_NonQuery(False)

            ' Returns True only if at least one row changed, so an unknown DiscSeq yields False
            ' without any message.
            If Me.recordAffect > 0 Then
                Update_PromHeader_Ordering_BLL = True
            Else
                Update_PromHeader_Ordering_BLL = False
            End If

        Catch Exp As Exception
            Update_PromHeader_Ordering_BLL = False
            MessageBox.Show(Exp.Message, "Update_DiscSeqHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Stores the ordering of a non-bill promotion in PromHeader, keyed by both PromType and
    ''' PromNo; Refresh_Ordering reads it back.
    ''' </summary>
    Friend Function Update_PromHeader_Ordering(ByVal xPromType As String, ByVal xPromNo As String, ByVal xOrdering As Integer) As Boolean
        Try
            CmdText = " UPDATE PromHeader SET Ordering = " & xOrdering & " WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Me.recordAffect = Execute_NonQuery(False)

            If Me.recordAffect > 0 Then
                Update_PromHeader_Ordering = True
            Else
                Update_PromHeader_Ordering = False
            End If

        Catch Exp As Exception
            Update_PromHeader_Ordering = False
            MessageBox.Show(Exp.Message, "Update_PromHeader_Ordering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Reads the stored Ordering for one promotion, and returns 0 when the query throws.
    ''' </summary>
    Friend Function Refresh_Ordering(ByVal xPromType As String, ByVal xPromNo As String) As Integer

        Try
            CmdText = " SELECT Ordering FROM PromHeader WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Return Execute_Scalar_Integer(False)

        Catch Exp As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Proposes the next free ordering slot for a promotion type: the current maximum plus one.
    ''' With a maximum of 4 it returns 5, and if the query throws it returns 0 + 1 = 1.
    ''' </summary>
    Friend Function Get_Max_Ordering(ByVal xPromType As String) As Integer
        Get_Max_Ordering = 0
        Try
            ' The type is upper-cased and trimmed before the lookup, so " bll " and "BLL" query
            ' the same rows.
            CmdText = " SELECT MAX(Ordering) FROM PromHeader WHERE PromType = " & CSQ(xPromType.ToUpper.Trim)
            Get_Max_Ordering = Execute_Scalar_Integer(False)

        Catch Exp As Exception
            Get_Max_Ordering = 0
        End Try
        ' The increment runs after the Try block, so the error path also yields 1 rather than 0.
        ' Select_Promotion_Header hides rows whose Ordering is 0 or less.
        Get_Max_Ordering += 1
    End Function

    ''' <summary>
    ''' True when the group row has AllItem = 1; the count is parked in recordAffect only long
    ''' enough to be compared.
    ''' </summary>
    Friend Function PromGroup_AllItem(ByVal xGroupCode As String) As Boolean
        Try
            CmdText = " SELECT COUNT(GroupCode) FROM PromGroup WHERE GroupCode = " & CSQ(xGroupCode) & " AND AllItem = 1"
            Me.recordAffect = Execute_Scalar_Integer(False)

            If Me.recordAffect > 0 Then
                PromGroup_AllItem = True
            Else
                PromGroup_AllItem = False
            End If

        Catch Exp As Exception
            PromGroup_AllItem = False
        End Try

    End Function

    ''' <summary>
    ''' Averages UnitFactor across every item unit whose UnitStatus is '2'. For factors 12 and 24
    ''' the result is 18; a failed query gives 0.
    ''' </summary>
    Friend Function Get_AVG_UnitFactor_Default_AllItem() As Double
        Try
            CmdText = " SELECT  AVG(UI.UnitFactor) AS DefaultUnitFactor" &
                      " FROM Item" &
                      " INNER JOIN UnitOfItem UI ON Item.ItemCode = UI.ItemCode" &
                      " WHERE UI.UnitStatus = '2'"

            Get_AVG_UnitFactor_Default_AllItem = Execute_Scalar_Double()

        Catch Exp As Exception
            Get_AVG_UnitFactor_Default_AllItem = 0
        End Try

    End Function

    ''' <summary>
    ''' Same average as Get_AVG_UnitFactor_Default_AllItem, but limited to the items listed in
    ''' PromGroupItem for xGroupCode.
    ''' </summary>
    Friend Function Get_AVG_UnitFactor_Default(ByVal xGroupCode As String) As Double
        Try
            CmdText = " SELECT AVG(UI.UnitFactor) AS DefaultUnitFactor FROM PromGroupItem PGI INNER JOIN UnitOfItem UI ON PGI.ItemCode = UI.ItemCode WHERE PGI.GroupCode = " & CSQ(xGroupCode) & " AND UI.UnitStatus = '2'"
            Get_AVG_UnitFactor_Default = Execute_Scalar_Double()

        Catch Exp As Exception
            Get_AVG_UnitFactor_Default = 0
        End Try

    End Function

    ''' <summary>
    ''' Despite its name, this returns a flag rather than a unit: True when the group row has
    ''' BigUnit = 1.
    ''' </summary>
    Friend Function Get_Default_Unit(ByVal xGroupCode As String) As Boolean
        Try
            CmdText = " SELECT COUNT(GroupCode) FROM PromGroup WHERE GroupCode = " & CSQ(xGroupCode) & " AND BigUnit = 1"
            Me.recordAffect = Execute_Scalar_Integer(False)

            If Me.recordAffect > 0 Then
                Get_Default_Unit = True
            Else
                Get_Default_Unit = False
            End If

        Catch Exp As Exception
            Get_Default_Unit = False
        End Try

    End Function


    ''' <summary>
    ''' A promotion counts as live when its row has Alway = 1 or when CurrentDate is not after
    ''' EndDate. Zero matching rows means expired, so a PromNo that does not exist also reports
    ''' True. On an exception the method reports False, meaning not expired.
    ''' </summary>
    Friend Function Promotion_Expired(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            CmdText = " SELECT COUNT(PromNo) FROM PromHeader WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND (Alway = 1 OR " & CSQ(CurrentDate) & " <= EndDate)"
            Me.recordAffect = Execute_Scalar_Integer(False)

            If Me.recordAffect = 0 Then
                Promotion_Expired = True
            Else
                Promotion_Expired = False
            End If

        Catch Exp As Exception
            Promotion_Expired = False
        End Try

    End Function

    Friend Function Refresh_Ordering_BLL(ByVal xPromType As String, ByVal xPromNo As String) As Integer

        Try
            CmdText = " SELECT DiscType FROM DiscSeqHeader WHERE DiscSeq = " & CSQ(xPromNo)
            Return Execute_Scalar_Integer(False)

        Catch Exp As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Decides whether a customer qualifies by counting that customer in the customer table after
    ''' appending one IN filter per restriction the promotion defines. Exist_Customer serves as a
    ''' scratch flag for each property check, and only the final count sets the real result.
    ''' </summary>
    Friend Function Exist_Customer(ByRef PromotionObj As Promotion, ByVal xPromType As String, _
                                                        ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            Dim SQL As String = ""
            SQL = " SELECT COUNT(DISTINCT CustNo) FROM customer WHERE CustNo = " & CSQ(xCustNo)
            ' An SPC property means an explicit customer list. When it exists, membership in
            ' CustPromotion is the only filter, and none of the attribute or exclusion filters
            ' below are added.
            Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "SPC")

            If Exist_Customer Then
                SQL &= " AND CustNo IN (SELECT DISTINCT CustNo FROM CustPromotion WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ")"
            Else
                ' Each property type found adds an AND clause, so a customer must match every
                ' restriction the promotion has. For example, with BR and SH rows, the customer's
                ' BranchCode and ShopTypeCode must both appear in that promotion's PromProperty
                ' data.
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "BR")
                If Exist_Customer Then
                    SQL &= " AND BranchCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'BR')"
                End If

                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "RE")
                If Exist_Customer Then
                    SQL &= " AND RegionCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'RE')"
                End If

                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "AR")
                If Exist_Customer Then
                    SQL &= " AND AreaCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'AR')"
                End If

                ' This PR check runs through the PromotionObj argument, while the other checks
                ' call this instance's own method.
                Exist_Customer = PromotionObj.Exist_PromProperty(xPromType, xPromNo, "PR")
                If Exist_Customer Then
                    SQL &= " AND ProvCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'PR')"
                End If

                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "SH")
                If Exist_Customer Then
                    SQL &= " AND ShopTypeCode IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'SH')"
                End If

                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "PT")
                If Exist_Customer Then
                    SQL &= " AND PayType IN (SELECT DISTINCT DataCode FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode = 'PT')"
                End If

                ' Property rows whose TableCode is not one of the six handled above are matched
                ' against CustomerAttribute by the combined TableCode || DataCode expression.
                Exist_Customer = Exist_PromProperty_Other(xPromType, xPromNo)

                If Exist_Customer Then
                    SQL &= " AND CustNo IN (SELECT DISTINCT CustNo FROM CustomerAttribute WHERE CustNo = " & CSQ(xCustNo) & " AND (TableCode || DataCode) IN ( SELECT DISTINCT (TableCode || DataCode) FROM PromProperty WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND TableCode NOT IN ('BR','RE','AR','PR','SH','PT') ))"
                End If

                ' Customers listed in PromExclude for this promotion are removed last. This
                ' applies only in the non-SPC path.
                SQL &= " AND CustNo NOT IN (SELECT DISTINCT CustNo FROM PromExclude WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ")"
            End If

            ' This overload receives the query directly as a string, so CmdText is not touched
            ' here.
            Me.recordAffect = Execute_Scalar_Integer(SQL)

            If Me.recordAffect > 0 Then
                Exist_Customer = True
            Else
                Exist_Customer = False
            End If

        Catch Exp As Exception
            Exist_Customer = False
            MessageBox.Show(Exp.Message, "Exist_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the live headers of one promotion type into "Header", sorted by Ordering. Rows with
    ''' Ordering 0 or less are left out, as are promotions that have no PromProperty row of the same
    ''' type.
    ''' </summary>
    Friend Function Select_Promotion_Header(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean

        Try
            CmdText = " SELECT P.PromType,P.PromNo,P.PromDesc,P.StartDate,P.EndDate,P.Alway,P.Priority,P.Note" & _
                        " ,P.Approved,P.CreatedDate" & _
                        " ,P.BudgetCode,P.AccountCode,P.SubAccountCode,P.CostCenterCode" & _
                        " ,P.Ordering" & _
                        " FROM PromHeader P" & _
                        " WHERE P.PromType = " & CSQ(xPromType) & _
                        " AND P.Approved = 1" & _
                        " AND PromNo IN (SELECT DISTINCT PromNo FROM PromProperty WHERE PromType = " & CSQ(xPromType) & ")" & _
                        " AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)" & _
                        " AND P.Ordering > 0" & _
                        " ORDER BY P.Ordering,P.PromType,P.PromNo"
            Fill_DataSet(dsData, "Header")
            Select_Promotion_Header = True

        Catch Exp As Exception
            Select_Promotion_Header = False
            MessageBox.Show(Exp.Message, "Select_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Combo sets are matched to PromProperty rows of type 'CBS' through CSetNo. Unlike
    ''' Select_Promotion_Header, this query has no Ordering &gt; 0 filter.
    ''' </summary>
    Friend Function Select_ComboSet_Header(ByRef dsData As DataSet) As Boolean

        Try
            CmdText = " SELECT H.CSetNo, H.CSetDesc, H.Alway, H.StartDate, H.EndDate, H.MaximumSet, H.MultiGroup" & _
                        " , H.Ordering, H.Approved, H.Note" & _
                        " FROM ComboSetHeader H" & _
                        " WHERE H.Approved = 1" & _
                        " AND CSetNo IN (SELECT DISTINCT PromNo FROM PromProperty WHERE PromType = 'CBS')" & _
                        " AND (H.Alway = 1 OR " & CSQ(CurrentDate) & " BETWEEN H.StartDate AND H.EndDate)" & _
                        " ORDER BY H.Ordering ASC"
            Fill_DataSet(dsData, "Header")
            Select_ComboSet_Header = True
        Catch Exp As Exception
            Select_ComboSet_Header = False
            MessageBox.Show(Exp.Message, "Select_ComboSet_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Bill discounts use PromoStartDate and PromoEndDate for the date window and IsPromotion as
    ''' the always-on flag, and must have PromProperty rows of type 'BLL'.
    ''' </summary>
    Friend Function Select_BillDiscount(ByRef dsData As DataSet) As Boolean

        Try
            CmdText = " SELECT * FROM DiscSeqHeader" &
                        " WHERE Approved = 1" &
                        " AND DiscSeq IN (SELECT DISTINCT PromNo FROM PromProperty WHERE PromType = 'BLL')" &
                        " AND (" & CSQ(CurrentDate) & " BETWEEN PromoStartDate AND PromoEndDate OR IsPromotion = 1)" &
                        " ORDER BY DiscSeq"
            Fill_DataSet(dsData, "Header")
            Select_BillDiscount = True

        Catch Exp As Exception
            Select_BillDiscount = False
            MessageBox.Show(Exp.Message, "Select_BillDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Price lists are filtered only on approval and on having 'GPL' property rows; no date window
    ''' is applied.
    ''' </summary>
    Friend Function Select_PriceList(ByRef dsData As DataSet) As Boolean

        Try

            CmdText = " SELECT * " & _
                        " FROM GroupPrice" & _
                        " WHERE Approved = 1" & _
                        " AND PriceListNo IN (SELECT DISTINCT PromNo FROM PromProperty WHERE PromType = 'GPL')" & _
                        " ORDER BY PriceListNo"

            Fill_DataSet(dsData, "Header")
            Select_PriceList = True

        Catch Exp As Exception
            Select_PriceList = False
            MessageBox.Show(Exp.Message, "Select_PriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Fills rBudget with the budget and account codes of one promotion. The fields are written
    ''' only when the connection type is ODBC; for any other type the method reads nothing from the
    ''' reader and still returns True.
    ''' </summary>
    Friend Function Get_Budget(ByRef rBudget As Budget, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            CmdText = " SELECT PromType,PromNo ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                        " FROM PromHeader" & _
                        " WHERE PromType = " & CSQ(xPromType) & _
                        " AND PromNo = " & CSQ(xPromNo)

            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' When the row is missing, IsRecord is False but PromType and PromNo are still
                    ' set, so callers can tell which key found nothing.
                    If Odbc_Dr.Read Then
                        rBudget.IsRecord = True
                        rBudget.PromType = xPromType
                        rBudget.PromNo = xPromNo
                        rBudget.BudgetCode = CV.String(Odbc_Dr("BudgetCode"))
                        rBudget.AccountCode = CV.String(Odbc_Dr("AccountCode"))
                        rBudget.SubAccountCode = CV.String(Odbc_Dr("SubAccountCode"))
                        rBudget.CostCenterCode = CV.String(Odbc_Dr("CostCenterCode"))
                    Else
                        rBudget.IsRecord = False
                        rBudget.PromType = xPromType
                        rBudget.PromNo = xPromNo
                    End If
                    Odbc_Dr.Close()
            End Select
            ' True here means only that no exception occurred. Whether a row was found is reported
            ' through rBudget.IsRecord.
            Get_Budget = True
        Catch ex As Exception
            Get_Budget = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the Priority column narrowed to Short, and returns 0 on any failure.
    ''' </summary>
    Friend Function Get_Promotion_Piority(ByVal xPromType As String, ByVal xPromNo As String) As Short
        Get_Promotion_Piority = 0
        Try
            CmdText = " SELECT Priority FROM PromHeader WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Get_Promotion_Piority = Execute_Scalar_Integer(False)

        Catch Exp As Exception
            Get_Promotion_Piority = 0
        End Try
    End Function

    ''' <summary>
    ''' Lists every item in group PromCode together with its quantity and net amount on document
    ''' DocNo. The LEFT OUTER JOIN keeps group items that have no matching lines, and their sums
    ''' come back empty.
    ''' </summary>
    Friend Function Select_PromGroupItem_ForDisc(ByRef dsData As DataSet, ByVal PromCode As String, ByVal DocNo As String, ByVal DiscItem As Boolean, ByVal FreeItem As Boolean, ByVal FreeGroup As Boolean) As Boolean
        Try
            ' SumAmount is the line amount minus discounts already applied. For example, Amount
            ' 100, ItemDisc 10, FreeItemDisc 0 and FreeAvgGroupDisc 5 give 85.
            CmdText = " SELECT PGI.GroupCode,PGI.ItemCode, PGI.ItemCode AS PGISuperSKU,PGI.MinimumOrder" & _
                      " ,SUM(D.Qty) AS SumOrderQty ,SUM(D.Amount-D.ItemDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS SumAmount" & _
                      " FROM PromGroupItem PGI" & _
                      " LEFT OUTER JOIN Transac_Detail D" & _
                      " ON PGI.ItemCode = D.ItemCode" & _
                      " AND D.DocNo = " & CSQ(DocNo) & _
                      " AND D.IsFree = 0"

            ' The FreeBy exclusions are added to the ON clause rather than a WHERE clause, so
            ' excluded lines only drop out of the sums and the group item still appears.
            If DiscItem Then
                CmdText &= " AND D.FreeBy <> 'DCI'"
            End If

            ' When both flags are set they are merged into one NOT IN test that skips 'FRI' and
            ' 'FRG' lines; otherwise the single matching code is excluded.
            If FreeItem AndAlso FreeGroup Then
                CmdText &= " AND D.FreeBy NOT IN ('FRI','FRG')"
            ElseIf FreeItem Then
                CmdText &= " AND D.FreeBy <> 'FRI'"
            ElseIf FreeGroup Then
                CmdText &= " AND D.FreeBy <> 'FRG'"
            End If

            ' The HAVING test on GroupCode, a grouping column, limits the result to the requested
            ' group.
            CmdText &= " GROUP BY PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder" & _
                       " HAVING PGI.GroupCode = " & CSQ(PromCode) & _
                       " ORDER BY PGI.GroupCode,PGI.ItemCode"

            Fill_DataSet(dsData, "PromGroupItem")
            Select_PromGroupItem_ForDisc = True
        Catch Exp As Exception
            Select_PromGroupItem_ForDisc = False
        End Try

    End Function
    ''' <summary>
    ''' Like Select_PromGroupItem_ForDisc, but a group entry can name a SuperSKU. Every item whose
    ''' SuperSKU equals the entry, or whose own code equals it when SuperSKU is empty or null, adds
    ''' to the totals. For example, items A1 and A2 with SuperSKU 'A' are both summed under group
    ''' entry 'A'.
    ''' </summary>
    Friend Function Select_PromGroupItem_DiscountGroup_SuperSKU(ByRef dsData As DataSet, ByVal PromCode As String, ByVal DocNo As String, ByVal DiscItem As Boolean, ByVal FreeItem As Boolean, ByVal FreeGroup As Boolean) As Boolean
        Try
            CmdText = " SELECT PGI.GroupCode,PGI.ItemCode AS PGISuperSKU,PGI.MinimumOrder" & _
                      " ,SUM(D.Qty) AS SumOrderQty ,SUM(D.Amount-D.ItemDisc-D.FreeItemDisc-D.FreeAvgGroupDisc) AS SumAmount" & _
                      " FROM PromGroupItem PGI" & _
                      " INNER JOIN Item ON PGI.ItemCode = (CASE WHEN Item.SuperSKU = '' THEN Item.ItemCode ELSE ifnull(Item.SuperSKU,Item.ItemCode) END)" & _
                      " LEFT OUTER JOIN Transac_Detail D ON Item.ItemCode = D.ItemCode" & _
                      " AND D.DocNo = " & CSQ(DocNo) & _
                      " AND D.IsFree = 0"

            If DiscItem Then
                CmdText &= " AND D.FreeBy <> 'DCI'"
            End If

            If FreeItem AndAlso FreeGroup Then
                CmdText &= " AND D.FreeBy NOT IN ('FRI','FRG')"
            ElseIf FreeItem Then
                CmdText &= " AND D.FreeBy <> 'FRI'"
            ElseIf FreeGroup Then
                CmdText &= " AND D.FreeBy <> 'FRG'"
            End If

            CmdText &= " GROUP BY PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder" & _
                       " HAVING PGI.GroupCode = " & CSQ(PromCode) & _
                       " ORDER BY PGI.GroupCode,PGI.ItemCode"

            Fill_DataSet(dsData, "PromGroupItem")
            Select_PromGroupItem_DiscountGroup_SuperSKU = True
        Catch Exp As Exception
            Select_PromGroupItem_DiscountGroup_SuperSKU = False
        End Try

    End Function
    ''' <summary>
    ''' This SuperSKU variant is used for free-group totals. It subtracts AvgGroupDisc instead of
    ''' FreeAvgGroupDisc, and its exclusions for 'DCI', 'DCG' and 'FRI' are separate flags that can
    ''' all apply together.
    ''' </summary>
    Friend Function Select_PromGroupItem_FreeGroup_SuperSKU(ByRef dsData As DataSet, ByVal PromCode As String, ByVal DocNo As String, ByVal DiscItem As Boolean, ByVal DiscGroup As Boolean, ByVal FreeItem As Boolean) As Boolean
        Try
            CmdText = " SELECT PGI.GroupCode,PGI.ItemCode AS PGISuperSKU,PGI.MinimumOrder" & _
                      " ,SUM(D.Qty) AS SumOrderQty ,SUM(D.Amount-D.ItemDisc-D.AvgGroupDisc-D.FreeItemDisc) AS SumAmount" & _
                      " FROM PromGroupItem PGI" & _
                      " INNER JOIN Item ON" & _
                      " PGI.ItemCode = (CASE WHEN Item.SuperSKU = '' THEN Item.ItemCode ELSE ifnull(Item.SuperSKU,Item.ItemCode) END)" & _
                      " LEFT OUTER JOIN Transac_Detail D ON Item.ItemCode = D.ItemCode" & _
                      " AND D.DocNo = " & CSQ(DocNo) & _
                      " AND D.IsFree = 0"

            If DiscItem Then
                CmdText &= " AND D.FreeBy <> 'DCI'"
            End If

            If DiscGroup Then
                CmdText &= " AND D.FreeBy <> 'DCG'"
            End If

            If FreeItem Then
                CmdText &= " AND D.FreeBy <> 'FRI'"
            End If

            CmdText &= " GROUP BY PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder" & _
                       " HAVING PGI.GroupCode = " & CSQ(PromCode) & _
                       " ORDER BY PGI.GroupCode,PGI.ItemCode"

            Fill_DataSet(dsData, "PromGroupItem")
            Select_PromGroupItem_FreeGroup_SuperSKU = True

        Catch Exp As Exception
            Select_PromGroupItem_FreeGroup_SuperSKU = False
        End Try

    End Function


    ''' <summary>
    ''' Same as the ForDisc query in its matching by plain item code, but with the
    ''' FreeGroup_SuperSKU discount arithmetic and independent 'DCI', 'DCG' and 'FRI' exclusions.
    ''' </summary>
    Friend Function Select_PromGroupItem_ForDisc2(ByRef dsData As DataSet, ByVal PromCode As String, ByVal DocNo As String, ByVal DiscItem As Boolean, ByVal DiscGroup As Boolean, ByVal FreeItem As Boolean) As Boolean
        Try
            CmdText = " SELECT PGI.GroupCode,PGI.ItemCode, PGI.ItemCode AS PGISuperSKU,PGI.MinimumOrder" & _
                      " ,SUM(D.Qty) AS SumOrderQty ,SUM(D.Amount-D.ItemDisc-D.AvgGroupDisc-D.FreeItemDisc) AS SumAmount" & _
                      " FROM PromGroupItem PGI" & _
                      " LEFT OUTER JOIN Transac_Detail D" & _
                      " ON PGI.ItemCode = D.ItemCode" & _
                      " AND D.DocNo = " & CSQ(DocNo) & _
                      " AND D.IsFree = 0"

            If DiscItem Then
                CmdText &= " AND D.FreeBy <> 'DCI'"
            End If

            If DiscGroup Then
                CmdText &= " AND D.FreeBy <> 'DCG'"
            End If

            If FreeItem Then
                CmdText &= " AND D.FreeBy <> 'FRI'"
            End If

            CmdText &= " GROUP BY PGI.GroupCode,PGI.ItemCode,PGI.MinimumOrder" & _
                       " HAVING PGI.GroupCode = " & CSQ(PromCode) & _
                       " ORDER BY PGI.GroupCode,PGI.ItemCode"

            Fill_DataSet(dsData, "PromGroupItem")
            Select_PromGroupItem_ForDisc2 = True

        Catch Exp As Exception
            Select_PromGroupItem_ForDisc2 = False
        End Try

    End Function

    ''' <summary>
    ''' Lists each item of a free group with the quantity already given free by one specific
    ''' promotion on the document. A detail line counts only if it is of transaction type '3',
    ''' marked free, and its FreeBy equals the group code; ifnull turns "none given" into 0.
    ''' </summary>
    Friend Function Select_PromGroupItem_byFree(ByRef dsData As DataSet, ByVal xGroupCode As String, ByVal xDocNo As String, ByVal xFreeByPromType As String, ByVal xFreeByPromNo As String) As Boolean

        Try
            ' The detail lines are not grouped, so an item with more than one matching free line
            ' appears once per line.
            CmdText = " select p.groupcode,p.itemcode,i.itemdesc,ifnull(d.qty,0) as qty" & _
                        " from promgroupitem p" & _
                        " inner join item i on p.itemcode = i.itemcode" & _
                        " left join transac_detail d on p.itemcode = d.itemcode and p.groupcode = d.freeby and d.docno = " & CSQ(xDocNo) & " and d.transactype = '3' and d.isfree = true" & _
                        " and d.freebypromtype = " & CSQ(xFreeByPromType) & " and d.freebypromno = " & CSQ(xFreeByPromNo) & _
                        " where p.groupcode = " & CSQ(xGroupCode) & " order by p.groupcode,p.itemcode"

            Fill_DataSet(dsData, "PromGroupItem")
            Select_PromGroupItem_byFree = True

        Catch Exp As Exception
            Select_PromGroupItem_byFree = False
        End Try

    End Function

    ''' <summary>
    ''' Copies Alway, StartDate and EndDate from the header onto every promstep row of the same
    ''' promotion.
    ''' </summary>
    Friend Function Update_PromStep_Alway(ByVal rHeader As PromHeaderType) As Boolean

        Try
            CmdText = " update promstep set alway = " & rHeader.Alway & ", StartDate = " & CSQ(rHeader.StartDate) & ", EndDate = " & CSQ(rHeader.EndDate) &
                      " where promtype = " & CSQ(rHeader.PromType) & " and promno = " & CSQ(rHeader.PromNo)

            Me.recordAffect = Execute_NonQuery(False)

            ' A promotion with no step rows yields False without any message, because only an
            ' exception shows one.
            If Me.recordAffect > 0 Then
                Update_PromStep_Alway = True
            Else
                Update_PromStep_Alway = False
            End If

        Catch Exp As Exception
            Update_PromStep_Alway = False
            MessageBox.Show(Exp.Message, "Update_PromStep_Alway", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
