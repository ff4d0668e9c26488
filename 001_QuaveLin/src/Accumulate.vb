''' <summary>
''' Stores and reads per-customer promotion balances (accumulated discount amounts, free-item
''' quantities and points) and keeps a Purchase work table of each customer's per-item quantities
''' and amounts taken from transaction lines. Every method writes its SQL into the inherited command
''' text through the str property, then runs it with one of three base calls: Execute_NonQuery for
''' changes, Execute_Reader followed by Odbc_Dr for single rows, or Fill_DataSet for lists. The Get_
''' methods fill a ByRef structure and set IsRecord, and the matching Save_ methods use that flag to
''' choose UPDATE or INSERT, so a Get_ call should come before a Save_ call for the same key. The
''' Purchase table is typically cleared by Delete_Purchase, filled by Create_Purchase_by_Promotion
''' or Save_Purchase, and then given discount and point values by the Update_ methods. Errors are
''' caught in each method, most of them shown in a message box, and reported to the caller as False.
''' </summary>
Public Class Accumulate
    Inherits Database
    ''' <summary>
    ''' Shared SQL text: reads and writes the base class's sSqlCmdText, so whatever is assigned here
    ''' is the statement the next Execute_NonQuery, Execute_Reader or Fill_DataSet call uses. Each
    ''' method overwrites it completely before executing, so no text carries over between calls.
    ''' </summary>
    Private Property str() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region "Table"
    ''' <summary>
    ''' One AccumulateDiscount row, keyed by CustNo, PromType and PromNo; Get_AccumulateDiscount
    ''' fills it and Save_AccumulateDiscount writes it back.
    ''' </summary>
    Structure AccumulateDiscount
        ''' <summary>
        ''' True when the row was found by the last Get_ call; Save_ then issues an UPDATE instead
        ''' of an INSERT.
        ''' </summary>
        Friend IsRecord As Boolean

        Friend PromType, PromNo, CustNo As String
        Friend TotalAmount As Double
        ''' <summary>
        ''' Monetary discount fields are Single while TotalAmount is Double, so values read back
        ''' through Get_AccumulateDiscount are narrowed to Single precision.
        ''' </summary>
        Friend DiscAmt, UseDiscAmt, BalanceDiscAmt As Single
        ''' <summary>
        ''' Written and read as given here; in the purchase queries further down, a value of 0 is
        ''' what adds the StartDate to EndDate filter, and any other value drops it.
        ''' </summary>
        Friend Alway As Short
        ''' <summary>
        ''' Dates are kept as text and go into SQL through CSQ like any other string, so their
        ''' format must be one the database accepts in a comparison.
        ''' </summary>
        Friend StartDate, EndDate As String
        Friend BudgetCode, AccountCode, SubAccountCode, CostCenterCode As String
    End Structure
    ''' <summary>
    ''' One AccumulateFreeItem row; its key adds ItemCode to the customer and promotion, so a
    ''' customer can hold several free-item balances under one promotion.
    ''' </summary>
    Structure AccumulateFreeItem
        Friend IsRecord As Boolean

        Friend CustNo, PromType, PromNo, ItemCode As String
        Friend Qty, UseQty, BalanceQty As Integer
        Friend GLAccount As String
        Friend Alway As Short
        Friend StartDate, EndDate As String
        Friend BudgetCode, AccountCode, SubAccountCode, CostCenterCode As String
    End Structure
    ''' <summary>
    ''' One AccumulatePoint row, keyed by PromType, PromNo and CustNo like the discount row.
    ''' </summary>
    Structure AccumulatePoint
        Friend IsRecord As Boolean

        Friend PromType, PromNo, CustNo As String
        Friend TotalAmount As Double
        ''' <summary>
        ''' Integer fields, but Get_AccumulatePoint reads them as Single and rounds with CInt, so a
        ''' stored fraction does not survive a round trip.
        ''' </summary>
        Friend Point, UsePoint, BalancePoint As Integer
        Friend GLAccount As String
        Friend Alway As Short
        Friend StartDate, EndDate As String
        Friend BudgetCode, AccountCode, SubAccountCode, CostCenterCode As String
    End Structure
#End Region
#Region "Discount"
    ''' <summary>
    ''' Upsert for AccumulateDiscount chosen by rDiscount.IsRecord; returns True only when the
    ''' statement reports at least one row affected.
    ''' </summary>
    Friend Function Save_AccumulateDiscount(ByVal rDiscount As AccumulateDiscount) As Boolean
        Try
            If rDiscount.IsRecord = True Then
                ' Updates every non-key column; the WHERE uses the three key fields, so the key
                ' itself cannot be changed by this call.
                str = " UPDATE AccumulateDiscount SET TotalAmount = " & rDiscount.TotalAmount & " ,DiscAmt = " & rDiscount.DiscAmt & " " & _
                 ",UseDiscAmt = " & rDiscount.UseDiscAmt & " ,BalanceDiscAmt = " & rDiscount.BalanceDiscAmt & " ,BudgetCode = " & CSQ(rDiscount.BudgetCode) & " ,AccountCode = " & _
                 CSQ(rDiscount.AccountCode) & " ,SubAccountCode = " & CSQ(rDiscount.SubAccountCode) & " ,CostCenterCode = " & CSQ(rDiscount.CostCenterCode) & _
                 " ,Alway = " & rDiscount.Alway & " ,StartDate = " & CSQ(rDiscount.StartDate) & " ,EndDate = " & CSQ(rDiscount.EndDate) & " WHERE CustNo = " & _
                 CSQ(rDiscount.CustNo) & " AND PromType = " & CSQ(rDiscount.PromType) & " AND PromNo = " & CSQ(rDiscount.PromNo)
            Else
                ' Insert path used when Get_AccumulateDiscount found no row; all fourteen columns
                ' are supplied, numeric ones concatenated unquoted and text ones through CSQ.
                str = " INSERT INTO AccumulateDiscount(CustNo,PromType,PromNo,TotalAmount,DiscAmt,UseDiscAmt,BalanceDiscAmt " & _
                      ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode ,Alway,StartDate,EndDate) VALUES( " & CSQ(rDiscount.CustNo) & _
                      "," & CSQ(rDiscount.PromType) & "," & CSQ(rDiscount.PromNo) & "," & rDiscount.TotalAmount & "," & rDiscount.DiscAmt & "," & rDiscount.UseDiscAmt & _
                      "," & rDiscount.BalanceDiscAmt & "," & CSQ(rDiscount.BudgetCode) & "," & CSQ(rDiscount.AccountCode) & "," & CSQ(rDiscount.SubAccountCode) & _
                      "," & CSQ(rDiscount.CostCenterCode) & "," & rDiscount.Alway & "," & CSQ(rDiscount.StartDate) & "," & CSQ(rDiscount.EndDate) & ")"
            End If

            ' The base call's result is kept in recordAffect, which is the field every method in
            ' this class reads right after executing.
            Me.recordAffect = Me.Execute_NonQuery(False)
            ' An UPDATE that matches nothing (for example a row deleted after the Get_) gives 0
            ' here and makes the method return False without a message.
            If recordAffect > 0 Then
                Save_AccumulateDiscount = True
            Else
                Save_AccumulateDiscount = False
            End If
        Catch ex As Exception
            ' A database error lands here: the caller gets False and the user sees the exception
            ' text with the method name as caption.
            Save_AccumulateDiscount = False
            MessageBox.Show(ex.Message, "Save_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Removes the promotion's discount rows for every customer; returns False when there was
    ''' nothing to delete, which the caller cannot tell apart from a failure.
    ''' </summary>
    Friend Function Delete_AccumulateDiscount(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            str = "DELETE FROM AccumulateDiscount WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_AccumulateDiscount = True
            Else
                Delete_AccumulateDiscount = False
            End If
        Catch ex As Exception
            Delete_AccumulateDiscount = False
            MessageBox.Show(ex.Message, "Delete_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as the two-argument overload but limited to one customer, so it removes at most the
    ''' single row that Get_AccumulateDiscount would load.
    ''' </summary>
    Friend Function Delete_AccumulateDiscount(ByVal xCustNo As String, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            str = "DELETE FROM AccumulateDiscount WHERE CustNo = " & CSQ(xCustNo) & " AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_AccumulateDiscount = True
            Else
                Delete_AccumulateDiscount = False
            End If
        Catch ex As Exception
            Delete_AccumulateDiscount = False
            MessageBox.Show(ex.Message, "Delete_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads one discount row into rDiscount; the return value says whether the query ran, and
    ''' rDiscount.IsRecord says whether a row existed.
    ''' </summary>
    Friend Function Get_AccumulateDiscount(ByRef rDiscount As AccumulateDiscount, ByVal xPromType As String, _
                                           ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            ' Filters on all three key columns, so at most one row is expected and only the first
            ' is read.
            str = " SELECT CustNo,PromType,PromNo,TotalAmount,DiscAmt,UseDiscAmt,BalanceDiscAmt " & _
                  ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode " & _
                  ",Alway,StartDate,EndDate FROM AccumulateDiscount" & _
                  " WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & _
                  " AND CustNo = " & CSQ(xCustNo)
            ' Runs the query; the results are then read from Odbc_Dr, which the base class exposes
            ' for the ODBC connection type.
            Me.Execute_Reader()
            ' Only the "ODBC" connection type is handled; with any other value rDiscount is left
            ' exactly as the caller passed it, yet the method still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read() Then
                        rDiscount.IsRecord = True
                        ' Key fields come from the arguments, not from the row, so they are set
                        ' the same way in both branches.
                        rDiscount.PromType = xPromType
                        rDiscount.PromNo = xPromNo
                        rDiscount.CustNo = xCustNo
                        rDiscount.TotalAmount = CV.Double(Odbc_Dr.Item("TotalAmount"))
                        rDiscount.DiscAmt = CV.Single(Odbc_Dr.Item("DiscAmt"))
                        rDiscount.UseDiscAmt = CV.Single(Odbc_Dr.Item("UseDiscAmt"))
                        rDiscount.BalanceDiscAmt = CV.Single(Odbc_Dr.Item("BalanceDiscAmt"))
                        rDiscount.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                        rDiscount.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                        rDiscount.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                        rDiscount.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                        rDiscount.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                        rDiscount.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                        rDiscount.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                    Else
                        ' No row: fields are reset to zeros and empty strings with the keys kept,
                        ' so a following Save_AccumulateDiscount inserts a fresh row for this key.
                        rDiscount.IsRecord = False
                        rDiscount.PromType = xPromType
                        rDiscount.PromNo = xPromNo
                        rDiscount.CustNo = xCustNo
                        rDiscount.TotalAmount = 0
                        rDiscount.DiscAmt = 0
                        rDiscount.UseDiscAmt = 0
                        rDiscount.BalanceDiscAmt = 0
                        rDiscount.BudgetCode = ""
                        rDiscount.AccountCode = ""
                        rDiscount.SubAccountCode = ""
                        rDiscount.CostCenterCode = ""
                        rDiscount.Alway = 0
                        rDiscount.StartDate = ""
                        rDiscount.EndDate = ""
                    End If
                    ' The reader is closed in both branches; an exception before this line skips
                    ' the close.
                    Odbc_Dr.Close()
            End Select
            ' True means the query ran, not that a row was found; callers must check IsRecord.
            Get_AccumulateDiscount = True
        Catch ex As Exception
            Get_AccumulateDiscount = False
            MessageBox.Show(ex.Message, "Get_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Free Item"
    ''' <summary>
    ''' Upsert for AccumulateFreeItem chosen by rFree.IsRecord, with the same at-least-one-row
    ''' success rule as Save_AccumulateDiscount.
    ''' </summary>
    Friend Function Save_AccumulateFreeItem(ByVal rFree As AccumulateFreeItem) As Boolean
        Try
            If rFree.IsRecord = True Then
                ' The WHERE includes ItemCode, so only the one item's balance under this customer
                ' and promotion is updated.
                str = " UPDATE AccumulateFreeItem SET Qty = " & rFree.Qty & " ,UseQty = " & rFree.UseQty & " ,BalanceQty = " & rFree.BalanceQty & _
                 " ,BudgetCode = " & CSQ(rFree.BudgetCode) & " ,AccountCode = " & CSQ(rFree.AccountCode) & " ,SubAccountCode = " & CSQ(rFree.SubAccountCode) & _
                 " ,CostCenterCode = " & CSQ(rFree.CostCenterCode) & " ,Alway = " & rFree.Alway & " ,StartDate = " & CSQ(rFree.StartDate) & " ,EndDate = " & _
                 CSQ(rFree.EndDate) & " WHERE CustNo = " & CSQ(rFree.CustNo) & " AND PromType = " & CSQ(rFree.PromType) & " AND PromNo = " & CSQ(rFree.PromNo) & _
                 " AND ItemCode = " & CSQ(rFree.ItemCode)
            Else
                ' Insert path; Qty, UseQty and BalanceQty are Integers concatenated as plain
                ' numbers.
                str = " INSERT INTO AccumulateFreeItem(CustNo,PromType,PromNo,ItemCode,Qty,UseQty,BalanceQty " & _
                      ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode ,Alway,StartDate,EndDate) VALUES( " & CSQ(rFree.CustNo) & _
                      "," & CSQ(rFree.PromType) & "," & CSQ(rFree.PromNo) & "," & CSQ(rFree.ItemCode) & "," & rFree.Qty & "," & rFree.UseQty & _
                      "," & rFree.BalanceQty & "," & CSQ(rFree.BudgetCode) & "," & CSQ(rFree.AccountCode) & "," & CSQ(rFree.SubAccountCode) & _
                      "," & CSQ(rFree.CostCenterCode) & "," & rFree.Alway & "," & CSQ(rFree.StartDate) & "," & CSQ(rFree.EndDate) & ")"
            End If

            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_AccumulateFreeItem = True
            Else
                Save_AccumulateFreeItem = False
            End If
        Catch ex As Exception
            Save_AccumulateFreeItem = False
            MessageBox.Show(ex.Message, "Save_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Removes every customer's free-item rows for the promotion, all items included.
    ''' </summary>
    Friend Function Delete_AccumulateFreeItem(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            str = "DELETE FROM AccumulateFreeItem WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_AccumulateFreeItem = True
            Else
                Delete_AccumulateFreeItem = False
            End If
        Catch ex As Exception
            Delete_AccumulateFreeItem = False
            MessageBox.Show(ex.Message, "Delete_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Limited to one customer but still covers every ItemCode that customer holds under the
    ''' promotion.
    ''' </summary>
    Friend Function Delete_AccumulateFreeItem(ByVal xCustNo As String, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            str = "DELETE FROM AccumulateFreeItem WHERE CustNo = " & CSQ(xCustNo) & " AND PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_AccumulateFreeItem = True
            Else
                Delete_AccumulateFreeItem = False
            End If
        Catch ex As Exception
            Delete_AccumulateFreeItem = False
            MessageBox.Show(ex.Message, "Delete_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads one free-item row into rFree using the four-part key; IsRecord reports whether it
    ''' existed.
    ''' </summary>
    Friend Function Get_AccumulateFreeItem(ByRef rFree As AccumulateFreeItem, ByVal xPromType As String, ByVal xPromNo As String, _
                                           ByVal xCustNo As String, ByVal xItemCode As String) As Boolean
        Try
            ' This SELECT reads quantities and the four account codes only; Alway, StartDate and
            ' EndDate in rFree are not assigned in either branch and keep the caller's values.
            str = " SELECT CustNo,PromType,PromNo,ItemCode,Qty,UseQty,BalanceQty" & _
                  " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode FROM AccumulateFreeItem" & _
                  " WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & _
                  " AND CustNo = " & CSQ(xCustNo) & " AND ItemCode = " & CSQ(xItemCode)
            Me.Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read() Then
                        rFree.IsRecord = True
                        rFree.CustNo = xCustNo
                        rFree.PromType = xPromType
                        rFree.PromNo = xPromNo
                        rFree.ItemCode = xItemCode
                        rFree.Qty = CV.Integer(Odbc_Dr.Item("Qty"))
                        rFree.UseQty = CV.Integer(Odbc_Dr.Item("UseQty"))
                        rFree.BalanceQty = CV.Integer(Odbc_Dr.Item("BalanceQty"))
                        rFree.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                        rFree.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                        rFree.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                        rFree.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                    Else
                        ' No row: quantities go to 0 and codes to empty strings with the keys
                        ' kept, so a later Save_AccumulateFreeItem inserts.
                        rFree.IsRecord = False
                        rFree.CustNo = xCustNo
                        rFree.PromType = xPromType
                        rFree.PromNo = xPromNo
                        rFree.ItemCode = xItemCode
                        rFree.Qty = 0
                        rFree.UseQty = 0
                        rFree.BalanceQty = 0
                        rFree.BudgetCode = ""
                        rFree.AccountCode = ""
                        rFree.SubAccountCode = ""
                        rFree.CostCenterCode = ""
                    End If
                    Odbc_Dr.Close()
            End Select
            Get_AccumulateFreeItem = True
        Catch ex As Exception
            Get_AccumulateFreeItem = False
            MessageBox.Show(ex.Message, "Get_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region
#Region "Purchase"
    ''' <summary>
    ''' One Purchase row keyed by PromType, PromNo, CustNo and ItemCode; Qty and Amount are the
    ''' totals, the remaining fields hold discount and point values written later.
    ''' </summary>
    Structure PURCHASE
        Friend IsRecord As Boolean
        Friend PromType, PromNo, CustNo, ItemCode As String
        Friend Qty As Integer
        Friend Amount As Double
        Friend ItemDisc, DiscPerAmt, DiscBaht, DiscLevel1, DiscLevel2, DiscLevel3 As Single
        ''' <summary>
        ''' Points per item are Single here, unlike the Integer points in AccumulatePoint.
        ''' </summary>
        Friend ItemPoint As Single
    End Structure
    ''' <summary>
    ''' Fills Purchase with one row per customer and item for the given promotion, summing non-free
    ''' transaction lines; the discount columns start at 0 for later Update_ calls.
    ''' </summary>
    Friend Function Create_Purchase_by_Promotion(ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Try
            ' INSERT ... SELECT stamps the promotion's PromType and PromNo as constants on every
            ' row, so all customers in the transaction tables are included, with no customer or
            ' item filter.
            str = " INSERT INTO Purchase(PromType,PromNo,CustNo,ItemCode,Qty,Amount,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3) " & _
                  "SELECT " & CSQ(rPUIH.PromType) & " AS PromType " & _
                  "," & CSQ(rPUIH.PromNo) & " AS PromNo " & _
                  ",H.CustNo ,D.ItemCode,SUM(D.Qty) AS Qty,SUM(D.Amount) AS Amount ,0,0,0,0,0,0 " & _
                  "FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType AND D.IsFree = 0"
            ' Alway = 0 restricts to the promotion's date range; for example StartDate and EndDate
            ' produce "AND H.DocDate BETWEEN ...", while Alway = 1 takes all history.
            If rPUIH.Alway = 0 Then
                ' Appended to the ON clause because the statement has no WHERE; it still filters
                ' rows because the join is inner.
                str &= " AND H.DocDate BETWEEN " & CSQ(rPUIH.StartDate) & " AND " & CSQ(rPUIH.EndDate)
            End If
            ' Grouping by customer and item gives one row per pair; the ORDER BY only affects the
            ' order the rows are produced in.
            str &= " GROUP BY H.CustNo,D.ItemCode ORDER BY H.CustNo,D.ItemCode"


            Me.recordAffect = Me.Execute_NonQuery(False)
            ' Uses >= 0 rather than > 0, so a range with no matching transactions still counts as
            ' success.
            If recordAffect >= 0 Then
                Create_Purchase_by_Promotion = True
            Else
                Create_Purchase_by_Promotion = False
            End If
        Catch ex As Exception
            Create_Purchase_by_Promotion = False
            MessageBox.Show(ex.Message, "Create_Purchase_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Empties the whole Purchase table for every promotion and customer, typically before
    ''' Create_Purchase_by_Promotion rebuilds it.
    ''' </summary>
    Friend Function Delete_Purchase() As Boolean
        Try
            str = "DELETE FROM Purchase"
            Me.recordAffect = Me.Execute_NonQuery(False)
            ' Deleting from an already empty table is treated as success, unlike the
            ' promotion-level deletes above.
            If recordAffect >= 0 Then
                Delete_Purchase = True
            Else
                Delete_Purchase = False
            End If
        Catch ex As Exception
            Delete_Purchase = False
            MessageBox.Show(ex.Message, "Delete_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Writes the discount columns and ItemPoint of one existing Purchase row; Qty and Amount are
    ''' left as they are. Returns False when no row has this key yet.
    ''' </summary>
    Friend Function Update_Purchase_I(ByVal rPurchase As PURCHASE) As Boolean
        Try
            str = " UPDATE Purchase SET ItemDisc = " & rPurchase.ItemDisc & " ,DiscPerAmt = " & rPurchase.DiscPerAmt & " ,DiscBaht = " & rPurchase.DiscBaht & _
             " ,DiscLevel1 = " & rPurchase.DiscLevel1 & " ,DiscLevel2 = " & rPurchase.DiscLevel2 & " ,DiscLevel3 = " & rPurchase.DiscLevel3 & " ,ItemPoint = " & rPurchase.ItemPoint & _
             " WHERE PromType = " & CSQ(rPurchase.PromType) & " AND PromNo = " & CSQ(rPurchase.PromNo) & " AND CustNo = " & CSQ(rPurchase.CustNo) & " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Purchase_I = True
            Else
                Update_Purchase_I = False
            End If
        Catch ex As Exception
            Update_Purchase_I = False
            MessageBox.Show(ex.Message, "Update_Purchase_I", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Issues exactly the same UPDATE as Update_Purchase_I, so the two can be used interchangeably.
    ''' </summary>
    Friend Function Update_Purchase_G(ByVal rPurchase As PURCHASE) As Boolean
        Try
            str = " UPDATE Purchase SET ItemDisc = " & rPurchase.ItemDisc & " ,DiscPerAmt = " & rPurchase.DiscPerAmt & " ,DiscBaht = " & rPurchase.DiscBaht & _
             " ,DiscLevel1 = " & rPurchase.DiscLevel1 & " ,DiscLevel2 = " & rPurchase.DiscLevel2 & " ,DiscLevel3 = " & rPurchase.DiscLevel3 & " ,ItemPoint = " & rPurchase.ItemPoint & _
             " WHERE PromType = " & CSQ(rPurchase.PromType) & " AND PromNo = " & CSQ(rPurchase.PromNo) & " AND CustNo = " & CSQ(rPurchase.CustNo) & " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Purchase_G = True
            Else
                Update_Purchase_G = False
            End If
        Catch ex As Exception
            Update_Purchase_G = False
            MessageBox.Show(ex.Message, "Update_Purchase_G", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Changes only ItemPoint on the four-part key, keeping any discounts already written by the
    ''' Update_Purchase_ calls.
    ''' </summary>
    Friend Function Update_Point_I(ByVal rPurchase As PURCHASE) As Boolean
        Try
            str = " UPDATE Purchase SET ItemPoint = " & rPurchase.ItemPoint & _
             " WHERE PromType = " & CSQ(rPurchase.PromType) & " AND PromNo = " & CSQ(rPurchase.PromNo) & " AND CustNo = " & CSQ(rPurchase.CustNo) & " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Point_I = True
            Else
                Update_Point_I = False
            End If
        Catch ex As Exception
            Update_Point_I = False
            MessageBox.Show(ex.Message, "Update_Point_I", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same statement as Update_Point_I.
    ''' </summary>
    Friend Function Update_Point_G(ByVal rPurchase As PURCHASE) As Boolean
        Try
            str = " UPDATE Purchase SET ItemPoint = " & rPurchase.ItemPoint & _
             " WHERE PromType = " & CSQ(rPurchase.PromType) & " AND PromNo = " & CSQ(rPurchase.PromNo) & " AND CustNo = " & CSQ(rPurchase.CustNo) & " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Point_G = True
            Else
                Update_Point_G = False
            End If
        Catch ex As Exception
            Update_Point_G = False
            MessageBox.Show(ex.Message, "Update_Point_G", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Upsert for one Purchase row chosen by rPurchase.IsRecord; unlike the Update_ calls it also
    ''' overwrites Qty and Amount.
    ''' </summary>
    Friend Function Save_Purchase(ByVal rPurchase As PURCHASE) As Boolean
        Try
            ' IsRecord comes from a prior Get_Purchase; with a stale True and no matching row the
            ' UPDATE affects 0 rows and the method returns False.
            If rPurchase.IsRecord = True Then
                str = " UPDATE Purchase SET Qty = " & rPurchase.Qty & _
                      ",Amount = " & rPurchase.Amount & _
                      ",ItemDisc = " & rPurchase.ItemDisc & _
                      ",DiscPerAmt = " & rPurchase.DiscPerAmt & _
                      ",DiscBaht = " & rPurchase.DiscBaht & _
                      ",DiscLevel1 = " & rPurchase.DiscLevel1 & _
                      ",DiscLevel2 = " & rPurchase.DiscLevel2 & _
                      ",DiscLevel3 = " & rPurchase.DiscLevel3 & _
                      ",ItemPoint = " & rPurchase.ItemPoint & _
                      " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                      " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                      " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                      " AND ItemCode = " & CSQ(rPurchase.ItemCode)

            Else
                ' The insert names ItemPoint explicitly, whereas Create_Purchase_by_Promotion
                ' leaves that column out of its column list.
                str = " INSERT INTO Purchase(PromType,PromNo,CustNo,ItemCode,Qty,Amount,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3,ItemPoint) " & _
                      "VALUES( " & CSQ(rPurchase.PromType) & _
                      "," & CSQ(rPurchase.PromNo) & _
                      "," & CSQ(rPurchase.CustNo) & _
                              "," & CSQ(rPurchase.ItemCode) & _
                              "," & rPurchase.Qty & _
                              "," & rPurchase.Amount & _
                              "," & rPurchase.ItemDisc & _
                              "," & rPurchase.DiscPerAmt & _
                              "," & rPurchase.DiscBaht & _
                              "," & rPurchase.DiscLevel1 & _
                              "," & rPurchase.DiscLevel2 & _
                              "," & rPurchase.DiscLevel3 & _
                              "," & rPurchase.ItemPoint & ")"
            End If

            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Purchase = True
            Else
                Save_Purchase = False
            End If
        Catch ex As Exception
            Save_Purchase = False
            MessageBox.Show(ex.Message, "Save_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads one Purchase row by the four-part key; IsRecord reports whether it existed.
    ''' </summary>
    Friend Function Get_Purchase(ByRef rPurchase As PURCHASE, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String, ByVal xItemCode As String) As Boolean
        Try
            str = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount ,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3 ,ItemPoint " & _
                  "FROM Purchase WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & _
                  " AND CustNo = " & CSQ(xCustNo) & " AND ItemCode =" & CSQ(xItemCode)
            Me.Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Numeric columns are read through CV conversions into the structure's
                    ' Integer, Double and Single fields.
                    If Odbc_Dr.Read() Then
                        rPurchase.IsRecord = True
                        rPurchase.PromType = xPromType
                        rPurchase.PromNo = xPromNo
                        rPurchase.CustNo = xCustNo
                        rPurchase.ItemCode = xItemCode
                        rPurchase.Qty = CV.Integer(Odbc_Dr.Item("Qty"))
                        rPurchase.Amount = CV.Double(Odbc_Dr.Item("Amount"))
                        rPurchase.ItemDisc = CV.Single(Odbc_Dr.Item("ItemDisc"))
                        rPurchase.DiscPerAmt = CV.Single(Odbc_Dr.Item("DiscPerAmt"))
                        rPurchase.DiscBaht = CV.Single(Odbc_Dr.Item("DiscBaht"))
                        rPurchase.DiscLevel1 = CV.Single(Odbc_Dr.Item("DiscLevel1"))
                        rPurchase.DiscLevel2 = CV.Single(Odbc_Dr.Item("DiscLevel2"))
                        rPurchase.DiscLevel3 = CV.Single(Odbc_Dr.Item("DiscLevel3"))
                        rPurchase.ItemPoint = CV.Single(Odbc_Dr.Item("ItemPoint"))
                    Else
                        ' No row: only IsRecord and the key fields are set, so Qty, Amount and the
                        ' discount fields keep whatever the caller's structure already held.
                        rPurchase.IsRecord = False
                        rPurchase.PromType = xPromType
                        rPurchase.PromNo = xPromNo
                        rPurchase.CustNo = xCustNo
                        rPurchase.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
            Get_Purchase = True
        Catch ex As Exception
            Get_Purchase = False
            MessageBox.Show(ex.Message, "Get_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists distinct customers having header rows of TransacType '3' or '4', into table "Customer"
    ''' of dsData.
    ''' </summary>
    Friend Function Select_Customer_by_Transac_for_Purchase(ByRef dsData As DataSet, _
                                                            ByVal xAlway As Short, ByVal xStartDate As String, _
                                                            ByVal xEndDate As String) As Boolean
        Try
            ' The type filter uses the codes '3' and '4' as they appear in the transaction header.
            str = " SELECT DISTINCT CustNo FROM Transac_Header WHERE TransacType IN ('3','4')"
            ' Same Alway rule as elsewhere: 0 adds the DocDate range, any other value takes all
            ' dates.
            If xAlway = 0 Then
                str &= " AND DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            str &= " ORDER BY CustNo"
            Me.Fill_DataSet(dsData, "Customer")
            Select_Customer_by_Transac_for_Purchase = True
        Catch ex As Exception
            Select_Customer_by_Transac_for_Purchase = False
            MessageBox.Show(ex.Message, "Select_Customer_by_Transac_for_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same customer list without any date limit, equal to calling the other overload with a
    ''' non-zero Alway.
    ''' </summary>
    Friend Function Select_Customer_by_Transac_for_Purchase(ByRef dsData As DataSet) As Boolean
        Try
            str = " SELECT DISTINCT CustNo FROM Transac_Header WHERE TransacType IN ('3','4') ORDER BY CustNo"
            Me.Fill_DataSet(dsData, "Customer")
            Select_Customer_by_Transac_for_Purchase = True
        Catch ex As Exception
            Select_Customer_by_Transac_for_Purchase = False
            MessageBox.Show(ex.Message, "Select_Customer_by_Transac_for_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Customers come from CustPromotion rather than from transactions, so a customer can appear
    ''' here with no sales at all.
    ''' </summary>
    Friend Function Select_Customer_by_Promotion_for_Purchase(ByRef dsData As DataSet) As Boolean
        Try
            str = " SELECT DISTINCT CustNo FROM CustPromotion ORDER BY CustNo"
            Me.Fill_DataSet(dsData, "Customer")
            Select_Customer_by_Promotion_for_Purchase = True
        Catch ex As Exception
            Select_Customer_by_Promotion_for_Purchase = False
            MessageBox.Show(ex.Message, "Select_Customer_by_Promotion_for_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Distinct items sold, into table "Transac"; this query does not filter on TransacType or
    ''' IsFree.
    ''' </summary>
    Friend Function Select_Item_Purchase(ByRef dsData As DataSet, _
                                         ByVal xAlway As Short, ByVal xStartDate As String, _
                                         ByVal xEndDate As String) As Boolean
        Try
            str = " SELECT DISTINCT D.ItemCode FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType"
            If xAlway = 0 Then
                ' Uses WHERE here because this query has no other WHERE, and DocDate is
                ' unqualified; of the two joined tables, only H's DocDate is referenced anywhere
                ' else in this class.
                str &= " WHERE DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            Me.Fill_DataSet(dsData, "Transac")
            Select_Item_Purchase = True
        Catch ex As Exception
            Select_Item_Purchase = False
            MessageBox.Show(ex.Message, "Select_Item_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Per-item totals for one customer over the items listed directly in PromItem for the
    ''' promotion, into table "Transac".
    ''' </summary>
    Friend Function Select_Transac_Purchase_I(ByRef dsData As DataSet, _
                                            ByVal xPromType As String, ByVal xPromNo As String, _
                                            ByVal xAlway As Short, ByVal xStartDate As String, _
                                            ByVal xEndDate As String, ByVal xCustNo As String) As Boolean
        Try
            ' Grouping by item and TransacType gives up to two rows per item, one for '3' and one
            ' for '4', which the caller must combine.
            str = " SELECT D.ItemCode,H.TransacType,SUM(D.Qty) AS Qty,SUM(D.NetAmount) AS Amount" & _
                  " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType AND H.TransacType IN ('3','4') AND D.IsFree = 0" & _
                  " AND H.CustNo = " & CSQ(xCustNo) & " AND D.ItemCode IN (SELECT DISTINCT PromCode" & _
                  " FROM PromItem" & _
                  " WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & ")"
            ' Date filter appended after the subquery's closing parenthesis, so it applies to the
            ' join, not to PromItem.
            If xAlway = 0 Then
                str &= " AND H.DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            str &= " GROUP BY D.ItemCode,H.TransacType ORDER BY D.ItemCode,H.TransacType"
            Me.Fill_DataSet(dsData, "Transac")
            Select_Transac_Purchase_I = True
        Catch ex As Exception
            Select_Transac_Purchase_I = False
            MessageBox.Show(ex.Message, "Select_Transac_Purchase_PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Like Select_Transac_Purchase_I but the promotion's PromItem codes are treated as GroupCode
    ''' values and expanded to their items through PromGroupItem.
    ''' </summary>
    Friend Function Select_Transac_Purchase_G(ByRef dsData As DataSet, _
                                           ByVal xPromType As String, ByVal xPromNo As String, _
                                           ByVal xAlway As Short, ByVal xStartDate As String, _
                                           ByVal xEndDate As String, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT D.ItemCode,H.TransacType,SUM(D.Qty) AS Qty,SUM(D.NetAmount) AS Amount" & _
                  " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType AND H.TransacType IN ('3','4') AND D.IsFree = 0" & _
                  " WHERE H.CustNo = " & CSQ(xCustNo) & " AND D.ItemCode IN (SELECT DISTINCT ItemCode" & _
                  " FROM PromGroupItem" & _
                  " WHERE GroupCode IN (SELECT DISTINCT PromCode FROM PromItem WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & "))"
            If xAlway = 0 Then
                str &= " AND H.DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            str &= " GROUP BY H.CustNo,D.ItemCode,H.TransacType ORDER BY D.ItemCode,H.TransacType"
            Me.Fill_DataSet(dsData, "Transac")
            Select_Transac_Purchase_G = True
        Catch ex As Exception
            Select_Transac_Purchase_G = False
            MessageBox.Show(ex.Message, "Select_Transac_Purchase_PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Customer numbers and names for customers that have at least one Purchase row, into table
    ''' "Customer".
    ''' </summary>
    Friend Function Select_Customer_Accumulate(ByRef dsData As DataSet) As Boolean
        Try
            str = " SELECT CustNo,CustName FROM Customer WHERE CustNo IN (SELECT DISTINCT CustNo FROM Purchase) ORDER BY CustNo"
            Me.Fill_DataSet(dsData, "Customer")
            Select_Customer_Accumulate = True
        Catch ex As Exception
            Select_Customer_Accumulate = False
            MessageBox.Show(ex.Message, "Select_Customer_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Distinct customers in Purchase for one PromType, across all promotion numbers of that type.
    ''' </summary>
    Friend Function Select_Customer_by_Promotion(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            str = " SELECT DISTINCT CustNo FROM Purchase WHERE PromType = " & CSQ(xPromType) & " ORDER BY CustNo"
            Me.Fill_DataSet(dsData, "Customer")
            Select_Customer_by_Promotion = True
        Catch ex As Exception
            Select_Customer_by_Promotion = False
            MessageBox.Show(ex.Message, "Select_Customer_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' All Purchase rows of one customer across promotions; errors return False without showing a
    ''' message.
    ''' </summary>
    Friend Function Select_Purchase(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount FROM Purchase WHERE CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY PromType,PromNo,CustNo,ItemCode"
            Me.Fill_DataSet(dsData, "Purchase")
            Select_Purchase = True
        Catch ex As Exception
            Select_Purchase = False
        End Try
    End Function
    ''' <summary>
    ''' Purchase rows for one customer in one promotion; like the other overload, failures return
    ''' False silently.
    ''' </summary>
    Friend Function Select_Purchase(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, _
                                    ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount FROM Purchase WHERE PromType = " & CSQ(xPromType) & _
                  " AND PromNo = " & CSQ(xPromNo) & _
                  " AND CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY PromType,PromNo,CustNo,ItemCode"
            Me.Fill_DataSet(dsData, "Purchase")
            Select_Purchase = True
        Catch ex As Exception
            Select_Purchase = False
        End Try
    End Function

    ''' <summary>
    ''' Rows for a customer's purchase grid, with the item description attached and sorted by
    ''' PromType descending.
    ''' </summary>
    Friend Function Select_Purchase_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT P.PromType,P.PromNo,P.ItemCode,P.Qty,P.Amount " & _
                  ",Item.ItemDesc " & _
                  ",'' AS DisplayQty " & _
                  "FROM Purchase P" & _
                  " LEFT OUTER JOIN Item ON P.ItemCode = Item.ItemCode" & _
                  " WHERE P.CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY P.PromType DESC,P.PromNo,P.ItemCode"
            Me.Fill_DataSet(dsData, "Purchase")
            Select_Purchase_View = True
        Catch ex As Exception
            Select_Purchase_View = False
            MessageBox.Show(ex.Message, "SA-Select_Purchase_View", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Discount balances of one customer for display, into table "AccumulateDiscount", newest
    ''' promotion type first.
    ''' </summary>
    Friend Function Select_AccumulateDiscount_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT D.PromType,D.PromNo,D.TotalAmount,D.DiscAmt,D.UseDiscAmt,D.BalanceDiscAmt " & _
                  ",D.Alway,D.StartDate,D.EndDate " & _
                  "FROM AccumulateDiscount D" & _
                  " WHERE D.CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY D.PromType DESC,D.PromNo,D.StartDate"
            Me.Fill_DataSet(dsData, "AccumulateDiscount")
            Select_AccumulateDiscount_View = True
        Catch ex As Exception
            Select_AccumulateDiscount_View = False
            MessageBox.Show(ex.Message, "Select_AccumulateDiscount_View", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Free-item balances of one customer for display, with three empty Display columns for the
    ''' caller to fill.
    ''' </summary>
    Friend Function Select_AccumulateFreeItem_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT F.PromType,F.PromNo,F.ItemCode,F.Qty,F.UseQty,F.BalanceQty " & _
                  ",'' AS DisplayQty,'' AS DisplayUseQty,'' AS DisplayBalanceQty " & _
                  ",F.Alway,F.StartDate,F.EndDate " & _
                  ",Item.ItemDesc" & _
                  " FROM AccumulateFreeItem F INNER JOIN Item ON F.ItemCode = Item.ItemCode" & _
                  " WHERE F.CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY F.PromType DESC,F.PromNo,F.StartDate"
            Me.Fill_DataSet(dsData, "AccumulateFreeItem")
            Select_AccumulateFreeItem_View = True
        Catch ex As Exception
            Select_AccumulateFreeItem_View = False
            MessageBox.Show(ex.Message, "Select_AccumulateFreeItem_View", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Point balances of one customer for display, into table "AccumulatePoint".
    ''' </summary>
    Friend Function Select_AccumulatePoint_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT PromType,PromNo,Point,UsePoint,BalancePoint" & _
                  " ,Alway,StartDate,EndDate" & _
                  " FROM AccumulatePoint" & _
                  " WHERE CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY PromType DESC,PromNo,StartDate"
            Me.Fill_DataSet(dsData, "AccumulatePoint")
            Select_AccumulatePoint_View = True
        Catch ex As Exception
            Select_AccumulatePoint_View = False
            MessageBox.Show(ex.Message, "Select_AccumulatePoint_View", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Upsert for AccumulatePoint chosen by rPoint.IsRecord, with the same at-least-one-row success
    ''' rule as the other Save_ methods.
    ''' </summary>
    Friend Function Save_AccumulatePoint(ByVal rPoint As AccumulatePoint) As Boolean
        Try
            If rPoint.IsRecord = True Then
                ' Updates all non-key columns including the account codes; the key is PromType,
                ' PromNo and CustNo.
                str = " UPDATE AccumulatePoint SET TotalAmount = " & rPoint.TotalAmount & " ,Point = " & rPoint.Point & _
                 " ,UsePoint = " & rPoint.UsePoint & " ,BalancePoint = " & rPoint.BalancePoint & " ,Alway = " & rPoint.Alway & " ,StartDate = " & CSQ(rPoint.StartDate) & _
                 " ,EndDate = " & CSQ(rPoint.EndDate) & " ,BudgetCode = " & CSQ(rPoint.BudgetCode) & " ,AccountCode = " & CSQ(rPoint.AccountCode) & " ,SubAccountCode = " & CSQ(rPoint.SubAccountCode) & " ,CostCenterCode = " & CSQ(rPoint.CostCenterCode) & _
                 " WHERE PromType = " & CSQ(rPoint.PromType) & " AND PromNo = " & CSQ(rPoint.PromNo) & " AND CustNo = " & CSQ(rPoint.CustNo)
            Else
                ' Insert path used when Get_AccumulatePoint found no row for the key.
                str = " INSERT INTO AccumulatePoint(PromType,PromNo,CustNo,TotalAmount,Point,UsePoint,BalancePoint " & _
                      ",Alway,StartDate,EndDate " & _
                      ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode) VALUES( " & CSQ(rPoint.PromType) & "," & CSQ(rPoint.PromNo) & _
                      "," & CSQ(rPoint.CustNo) & "," & rPoint.TotalAmount & "," & rPoint.Point & "," & rPoint.UsePoint & "," & rPoint.BalancePoint & "," & rPoint.Alway & "," & CSQ(rPoint.StartDate) & _
                      "," & CSQ(rPoint.EndDate) & "," & CSQ(rPoint.BudgetCode) & "," & CSQ(rPoint.AccountCode) & "," & CSQ(rPoint.SubAccountCode) & _
                      "," & CSQ(rPoint.CostCenterCode) & ")"
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then Save_AccumulatePoint = True Else Save_AccumulatePoint = False
        Catch ex As Exception
            Save_AccumulatePoint = False
            MessageBox.Show(ex.Message, "Save_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Removes every customer's point rows for the promotion; there is no single-customer overload
    ''' for points.
    ''' </summary>
    Friend Function Delete_AccumulatePoint(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            str = "DELETE FROM AccumulatePoint WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo)
            Me.recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                Delete_AccumulatePoint = True
            Else
                Delete_AccumulatePoint = False
            End If
        Catch ex As Exception
            Delete_AccumulatePoint = False
            MessageBox.Show(ex.Message, "Delete_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads one point row into rPoint; IsRecord reports whether it existed, and only the "ODBC"
    ''' connection type fills anything.
    ''' </summary>
    Friend Function Get_AccumulatePoint(ByRef rPoint As AccumulatePoint, ByVal xPromType As String, _
                                        ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            str = " SELECT PromType,PromNo,CustNo,TotalAmount,Point,UsePoint,BalancePoint" & _
                  " ,Alway,StartDate,EndDate" & _
                  " ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                  " FROM AccumulatePoint" & _
                  " WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & _
                  " AND CustNo = " & CSQ(xCustNo)
            Me.Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read() Then
                        rPoint.IsRecord = True
                        rPoint.PromType = xPromType
                        rPoint.PromNo = xPromNo
                        rPoint.CustNo = xCustNo
                        rPoint.TotalAmount = CV.Double(Odbc_Dr.Item("TotalAmount"))
                        ' Read as Single then rounded by CInt, which rounds halves to even: 2.5
                        ' becomes 2 and 3.5 becomes 4.
                        rPoint.Point = CInt(CV.Single(Odbc_Dr.Item("Point")))
                        rPoint.UsePoint = CInt(CV.Single(Odbc_Dr.Item("UsePoint")))
                        rPoint.BalancePoint = CInt(CV.Single(Odbc_Dr.Item("BalancePoint")))
                        rPoint.Alway = CV.Bit(Odbc_Dr.Item("Alway"))
                        rPoint.StartDate = CV.String(Odbc_Dr.Item("StartDate"))
                        rPoint.EndDate = CV.String(Odbc_Dr.Item("EndDate"))
                        rPoint.BudgetCode = CV.String(Odbc_Dr.Item("BudgetCode"))
                        rPoint.AccountCode = CV.String(Odbc_Dr.Item("AccountCode"))
                        rPoint.SubAccountCode = CV.String(Odbc_Dr.Item("SubAccountCode"))
                        rPoint.CostCenterCode = CV.String(Odbc_Dr.Item("CostCenterCode"))
                    Else
                        ' No row: every field is reset and the keys kept, so a following
                        ' Save_AccumulatePoint inserts a new row.
                        rPoint.IsRecord = False
                        rPoint.PromType = xPromType
                        rPoint.PromNo = xPromNo
                        rPoint.CustNo = xCustNo
                        rPoint.TotalAmount = 0
                        rPoint.Point = 0
                        rPoint.UsePoint = 0
                        rPoint.BalancePoint = 0
                        rPoint.Alway = 0
                        rPoint.StartDate = ""
                        rPoint.EndDate = ""
                        rPoint.BudgetCode = ""
                        rPoint.AccountCode = ""
                        rPoint.SubAccountCode = ""
                        rPoint.CostCenterCode = ""
                    End If
                    Odbc_Dr.Close()
            End Select
            ' True only means the query ran; IsRecord carries whether the row exists.
            Get_AccumulatePoint = True
        Catch ex As Exception
            Get_AccumulatePoint = False
            MessageBox.Show(ex.Message, "Get_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class
