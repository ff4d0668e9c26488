' Keeps per-customer promotion balances (accumulated discount, free items and points) and a
' Purchase work table in the database. Every method writes SQL text into the inherited cmdText and
' runs it through Execute_NonQuery, Execute_Reader with Odbc_Dr, or Fill_DataSet. Each balance row
' follows a Get, change, Save cycle: a Get_ method fills a structure and sets IsRecord to whether
' the keyed row exists, and the matching Save_ method sends an UPDATE when IsRecord is True and an
' INSERT otherwise. The Purchase table is filled by Create_Purchase_by_Promotion or Save_Purchase,
' adjusted by the Update_ methods, read by the Select_ methods and emptied by Delete_Purchase.
' Each method catches its own exceptions and reports failure as False; all except the two
' Select_Purchase overloads also show a message box.
Imports System.Data.Odbc
''' <summary>
''' cmdText, recordAffect, Odbc_Dr, Execute_NonQuery, Execute_Reader, Fill_DataSet and CSQ are not
''' declared in this class, so the code relies on reaching them through the Database base. Every
''' method overwrites the single cmdText just before it runs a statement, so the field only ever
''' holds the last statement built.
''' </summary>
Public Class Accumulate
    Inherits Database
#Region "Declare Structure"
    ''' <summary>
    ''' One AccumulateDiscount row, identified by CustNo, PromType and PromNo. Those three fields
    ''' form the WHERE clause of both the UPDATE and the SELECT. IsRecord is not a table column; it
    ''' links Get_AccumulateDiscount to Save_AccumulateDiscount.
    ''' </summary>
    Public Structure AccumulateDiscount
        ''' <summary>
        ''' Set to True by Get_AccumulateDiscount only when the keyed row was found. A newly
        ''' declared structure starts with False, so saving one that was never passed through Get_
        ''' sends an INSERT.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend CustNo As String
        ''' <summary>
        ''' TotalAmount is a Double, while the three discount amounts below are Single, which keeps
        ''' only about seven significant digits.
        ''' </summary>
        Friend TotalAmount As Double
        Friend DiscAmt As Single
        Friend UseDiscAmt As Single
        Friend BalanceDiscAmt As Single
        ''' <summary>
        ''' Written to the table as a plain number and read back through CV.Bit. The query methods
        ''' further down add a StartDate to EndDate filter only when their own Alway argument is 0.
        ''' </summary>
        Friend Alway As Int16
        ''' <summary>
        ''' The dates are kept as text and reach the SQL through CSQ, so the database compares them
        ''' in whatever form the caller supplies.
        ''' </summary>
        Friend StartDate As String
        Friend EndDate As String
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
    End Structure
    ''' <summary>
    ''' One AccumulateFreeItem row. Unlike the discount and point rows, its key also includes
    ''' ItemCode, so one customer can hold several rows under the same promotion, one per free item.
    ''' </summary>
    Public Structure AccumulateFreeItem
        Friend IsRecord As Boolean
        Friend CustNo As String
        Friend PromType As String
        Friend PromNo As String
        Friend ItemCode As String
        ''' <summary>
        ''' Qty, UseQty and BalanceQty are whole-item counts that are saved and loaded as Integer.
        ''' </summary>
        Friend Qty As Integer
        Friend UseQty As Integer
        Friend BalanceQty As Integer
        Friend GLAccount As String
        Friend Alway As Int16
        Friend StartDate As String
        Friend EndDate As String
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
    End Structure
    ''' <summary>
    ''' One AccumulatePoint row, keyed by PromType, PromNo and CustNo. The point counts are Integer
    ''' here, but Get_AccumulatePoint reads them as Single and then rounds them with CInt.
    ''' </summary>
    Public Structure AccumulatePoint
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend CustNo As String
        Friend TotalAmount As Double
        Friend Point As Integer
        Friend UsePoint As Integer
        Friend BalancePoint As Integer
        Friend GLAccount As String
        Friend Alway As Int16
        Friend StartDate As String
        Friend EndDate As String
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
    End Structure
    ''' <summary>
    ''' A Purchase row, keyed by PromType, PromNo, CustNo and ItemCode. IsRecord plays the same role
    ''' for Get_Purchase and Save_Purchase that it plays for the accumulate structures.
    ''' </summary>
    Public Structure PURCHASE
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend CustNo As String
        Friend ItemCode As String
        Friend Qty As Integer
        Friend Amount As Double
        ''' <summary>
        ''' The discount and point figures are Single, while Amount is a Double.
        ''' </summary>
        Friend ItemDisc As Single
        Friend DiscPerAmt As Single
        Friend DiscBaht As Single
        Friend DiscLevel1 As Single
        Friend DiscLevel2 As Single
        Friend DiscLevel3 As Single
        Friend ItemPoint As Single
    End Structure
#End Region

    ''' <summary>
    ''' Saves the structure with an UPDATE when IsRecord is True, otherwise with an INSERT. It
    ''' returns True only when at least one row changed, so an UPDATE whose key row no longer exists
    ''' returns False without showing any message.
    ''' </summary>
    Friend Function Save_AccumulateDiscount(ByVal rDiscount As AccumulateDiscount) As Boolean
        Try
            If rDiscount.IsRecord Then
                ' The key columns appear only in the WHERE clause and never in SET, so this path
                ' can never move a row to a different customer or promotion.
                cmdText = " UPDATE AccumulateDiscount SET " & _
                          "TotalAmount = " & rDiscount.TotalAmount & " ," & _
                          "DiscAmt = " & rDiscount.DiscAmt & " ," & _
                          "UseDiscAmt = " & rDiscount.UseDiscAmt & " ," & _
                          "BalanceDiscAmt = " & rDiscount.BalanceDiscAmt & " ," & _
                          "BudgetCode = " & CSQ(rDiscount.BudgetCode) & " ," & _
                          "AccountCode = " & CSQ(rDiscount.AccountCode) & " ," & _
                          "SubAccountCode = " & CSQ(rDiscount.SubAccountCode) & " ," & _
                          "CostCenterCode = " & CSQ(rDiscount.CostCenterCode) & " ," & _
                          "Alway = " & rDiscount.Alway & " ," & _
                          "StartDate = " & CSQ(rDiscount.StartDate) & " ," & _
                          "EndDate = " & CSQ(rDiscount.EndDate) & _
                          " WHERE CustNo = " & CSQ(rDiscount.CustNo) & _
                          " AND PromType = " & CSQ(rDiscount.PromType) & _
                          " AND PromNo = " & CSQ(rDiscount.PromNo)
            Else
                ' The column list and the VALUES list must stay in the same order. Both hold
                ' fourteen entries, ending with Alway, StartDate and EndDate.
                cmdText = " INSERT INTO AccumulateDiscount(CustNo,PromType,PromNo," & _
                           "TotalAmount,DiscAmt,UseDiscAmt,BalanceDiscAmt " & _
                           ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode " & _
                           ",Alway,StartDate,EndDate) VALUES( " & _
                           CSQ(rDiscount.CustNo) & "," & _
                           CSQ(rDiscount.PromType) & "," & _
                           CSQ(rDiscount.PromNo) & "," & _
                           rDiscount.TotalAmount & "," & _
                           rDiscount.DiscAmt & "," & _
                           rDiscount.UseDiscAmt & "," & _
                           rDiscount.BalanceDiscAmt & "," & _
                           CSQ(rDiscount.BudgetCode) & "," & _
                           CSQ(rDiscount.AccountCode) & "," & _
                           CSQ(rDiscount.SubAccountCode) & "," & _
                           CSQ(rDiscount.CostCenterCode) & "," & _
                           rDiscount.Alway & "," & _
                           CSQ(rDiscount.StartDate) & "," & _
                           CSQ(rDiscount.EndDate) & ")"
            End If
            ' recordAffect is a shared field, so its value is only meaningful straight after this
            ' call.
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' The message box title is the method name, which tells the user which step failed.
            ' The method then returns False.
            Call MessageBox.Show(ex.Message, "Save_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the rows of one promotion for every customer. It returns False both when the
    ''' statement fails and when no customer had a row, so the message box is the only sign that
    ''' separates the two cases.
    ''' </summary>
    Friend Function Delete_AccumulateDiscount(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = "DELETE FROM AccumulateDiscount WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Delete_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This overload narrows the delete to one customer. Note that CustNo comes first here, while
    ''' Get_AccumulateDiscount takes CustNo last.
    ''' </summary>
    Friend Function Delete_AccumulateDiscount(ByVal xCustNo As String, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = "DELETE FROM AccumulateDiscount WHERE CustNo = " & CSQ(xCustNo) & _
                      " AND PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Delete_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True whether or not the row exists; rDiscount.IsRecord carries that answer. It
    ''' returns False only when an exception occurs. Pass the result to Save_AccumulateDiscount so
    ''' that the choice between UPDATE and INSERT is made for you.
    ''' </summary>
    Friend Function Get_AccumulateDiscount(ByRef rDiscount As AccumulateDiscount, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT CustNo,PromType,PromNo," & _
                      "TotalAmount,DiscAmt,UseDiscAmt,BalanceDiscAmt " & _
                      ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode " & _
                      ",Alway,StartDate,EndDate " & _
                      "FROM AccumulateDiscount " & _
                      "WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & _
                      " AND CustNo = " & CSQ(xCustNo)
            Execute_Reader()
            ' Only the first row returned is read.
            If Odbc_Dr.Read Then
                rDiscount.IsRecord = True
                ' The key fields are copied from the arguments rather than from the reader, so
                ' they exactly match what a later Save will put in its WHERE clause.
                rDiscount.PromType = xPromType
                rDiscount.PromNo = xPromNo
                rDiscount.CustNo = xCustNo
                rDiscount.TotalAmount = CV.Double([Odbc_Dr]("TotalAmount"))
                rDiscount.DiscAmt = CV.Single([Odbc_Dr]("DiscAmt"))
                rDiscount.UseDiscAmt = CV.Single([Odbc_Dr]("UseDiscAmt"))
                rDiscount.BalanceDiscAmt = CV.Single([Odbc_Dr]("BalanceDiscAmt"))
                rDiscount.BudgetCode = CV.String([Odbc_Dr]("BudgetCode"))
                rDiscount.AccountCode = CV.String([Odbc_Dr]("AccountCode"))
                rDiscount.SubAccountCode = CV.String([Odbc_Dr]("SubAccountCode"))
                rDiscount.CostCenterCode = CV.String([Odbc_Dr]("CostCenterCode"))
                ' Alway is converted through CV.Bit here, while Save writes the Int16 back
                ' unchanged.
                rDiscount.Alway = CV.Bit([Odbc_Dr]("Alway"))
                rDiscount.StartDate = CV.String([Odbc_Dr]("StartDate"))
                rDiscount.EndDate = CV.String([Odbc_Dr]("EndDate"))
            Else
                ' On a miss every field is reset, so values left over from an earlier use of the
                ' same structure cannot end up in the INSERT that Save will send.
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
            ' The shared reader is closed on the normal path before returning, so the next
            ' Execute_Reader call can reuse Odbc_Dr.
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Get_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like Save_AccumulateDiscount, but the UPDATE also matches ItemCode. For example, a
    ''' customer with free items A and B under one promotion has two rows, and saving the A
    ''' structure changes only the A row.
    ''' </summary>
    Friend Function Save_AccumulateFreeItem(ByVal rFree As AccumulateFreeItem) As Boolean
        Try
            If rFree.IsRecord Then
                cmdText = " UPDATE AccumulateFreeItem SET " & _
                          "Qty = " & rFree.Qty & " ," & _
                          "UseQty = " & rFree.UseQty & " ," & _
                          "BalanceQty = " & rFree.BalanceQty & " ," & _
                          "BudgetCode = " & CSQ(rFree.BudgetCode) & " ," & _
                          "AccountCode = " & CSQ(rFree.AccountCode) & " ," & _
                          "SubAccountCode = " & CSQ(rFree.SubAccountCode) & " ," & _
                          "CostCenterCode = " & CSQ(rFree.CostCenterCode) & " ," & _
                          "Alway = " & rFree.Alway & " ," & _
                          "StartDate = " & CSQ(rFree.StartDate) & " ," & _
                          "EndDate = " & CSQ(rFree.EndDate) & _
                          " WHERE CustNo = " & CSQ(rFree.CustNo) & _
                          " AND PromType = " & CSQ(rFree.PromType) & _
                          " AND PromNo = " & CSQ(rFree.PromNo) & _
                          " AND ItemCode = " & CSQ(rFree.ItemCode)
            Else
                ' Fourteen columns paired with fourteen values. ItemCode sits right after PromNo
                ' in both lists.
                cmdText = " INSERT INTO AccumulateFreeItem(CustNo,PromType,PromNo,ItemCode," & _
                           "Qty,UseQty,BalanceQty " & _
                           ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode " & _
                           ",Alway,StartDate,EndDate) VALUES( " & _
                           CSQ(rFree.CustNo) & "," & _
                           CSQ(rFree.PromType) & "," & _
                           CSQ(rFree.PromNo) & "," & _
                           CSQ(rFree.ItemCode) & "," & _
                           rFree.Qty & "," & _
                           rFree.UseQty & "," & _
                           rFree.BalanceQty & "," & _
                           CSQ(rFree.BudgetCode) & "," & _
                           CSQ(rFree.AccountCode) & "," & _
                           CSQ(rFree.SubAccountCode) & "," & _
                           CSQ(rFree.CostCenterCode) & "," & _
                           rFree.Alway & "," & _
                           CSQ(rFree.StartDate) & "," & _
                           CSQ(rFree.EndDate) & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Save_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Clears the free-item rows of one promotion for every customer and every item. It returns
    ''' False when nothing matched.
    ''' </summary>
    Friend Function Delete_AccumulateFreeItem(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = "DELETE FROM AccumulateFreeItem WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Delete_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Clears every item of one promotion for a single customer.
    ''' </summary>
    Friend Function Delete_AccumulateFreeItem(ByVal xCustNo As String, ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = "DELETE FROM AccumulateFreeItem WHERE CustNo = " & CSQ(xCustNo) & _
                      " AND PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Delete_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Alway, StartDate and EndDate are neither selected nor assigned, so on both the found and the
    ''' not-found path they keep the values already in rFree. Save_AccumulateFreeItem then writes
    ''' those values back.
    ''' </summary>
    Friend Function Get_AccumulateFreeItem(ByRef rFree As AccumulateFreeItem, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String, _
        ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT CustNo,PromType,PromNo,ItemCode," & _
                      "Qty,UseQty,BalanceQty " & _
                      ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode " & _
                      "FROM AccumulateFreeItem WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & _
                      " AND CustNo = " & CSQ(xCustNo) & _
                      " AND ItemCode = " & CSQ(xItemCode)
            Execute_Reader()
            ' Only the first matching row is used. The key fields come from the arguments.
            If Odbc_Dr.Read Then
                rFree.IsRecord = True
                rFree.CustNo = xCustNo
                rFree.PromType = xPromType
                rFree.PromNo = xPromNo
                rFree.ItemCode = xItemCode
                rFree.Qty = CV.Integer([Odbc_Dr]("Qty"))
                rFree.UseQty = CV.Integer([Odbc_Dr]("UseQty"))
                rFree.BalanceQty = CV.Integer([Odbc_Dr]("BalanceQty"))
                rFree.BudgetCode = CV.String([Odbc_Dr]("BudgetCode"))
                rFree.AccountCode = CV.String([Odbc_Dr]("AccountCode"))
                rFree.SubAccountCode = CV.String([Odbc_Dr]("SubAccountCode"))
                rFree.CostCenterCode = CV.String([Odbc_Dr]("CostCenterCode"))
            Else
                ' Resets the counts and codes so a reused structure does not carry stale
                ' quantities into an INSERT.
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
            ' Closes the shared reader before the next statement can use it.
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Get_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the Purchase rows for one promotion with a single INSERT…SELECT. There is one row per
    ''' customer and item, holding the summed Qty and Amount of non-free detail lines; the six
    ''' discount columns are set to 0. For example, item A bought by customer C with Qty 2, Amount
    ''' 100 on one document and Qty 3, Amount 150 on another gives one row with Qty 5 and Amount
    ''' 250. ItemPoint is not in the column list.
    ''' </summary>
    Friend Function Create_Purchase_by_Promotion(ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Try
            ' PromType and PromNo are written into the SELECT as constants, so every inserted row
            ' carries the promotion being processed. D.Amount is summed here, and rows of every
            ' TransacType are counted.
            cmdText = " INSERT INTO Purchase(PromType,PromNo,CustNo,ItemCode," & _
                      "Qty,Amount,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3) " & _
                      "SELECT " & CSQ(rPUIH.PromType) & " AS PromType ," & _
                      CSQ(rPUIH.PromNo) & " AS PromNo ," & _
                      "H.CustNo ," & _
                      "D.ItemCode," & _
                      "SUM(D.Qty) AS Qty," & _
                      "SUM(D.Amount) AS Amount ," & _
                      "0,0,0,0,0,0 " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "AND D.IsFree = 0"
            ' When Alway is 0, the date condition is added to the join, limiting the sums to
            ' documents dated in the promotion window. BETWEEN includes both ends, so a DocDate
            ' equal to EndDate is counted.
            If rPUIH.Alway = 0 Then     '//Except
                cmdText &= " AND H.DocDate BETWEEN " & mFunction.CSQ(rPUIH.StartDate) & " AND " & mFunction.CSQ(rPUIH.EndDate)
            End If
            ' The GROUP BY is what collapses many detail lines into one row per CustNo and
            ' ItemCode.
            cmdText &= " GROUP BY H.CustNo,D.ItemCode ORDER BY H.CustNo,D.ItemCode"

            recordAffect = Execute_NonQuery()
            ' Zero inserted rows still counts as success, since a promotion with no matching sales
            ' is a normal outcome.
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Create_Purchase_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Empties the whole Purchase table, whatever the promotion or customer.
    ''' Create_Purchase_by_Promotion only inserts, so this is how earlier results are cleared before
    ''' a new run.
    ''' </summary>
    Friend Function Delete_Purchase() As Boolean
        Try
            cmdText = "DELETE FROM Purchase" '//Delete All
            recordAffect = Execute_NonQuery()
            ' An already empty table affects zero rows and still returns True.
            If recordAffect >= 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Delete_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Updates only the discount and ItemPoint columns of one existing Purchase row, leaving Qty
    ''' and Amount as they are. It returns False when no row matches the four key fields.
    ''' </summary>
    Friend Function Update_Purchase_I(ByVal rPurchase As PURCHASE) As Boolean
        Try
            cmdText = " UPDATE Purchase SET " & _
                      "ItemDisc = " & rPurchase.ItemDisc & " ," & _
                      "DiscPerAmt = " & rPurchase.DiscPerAmt & " ," & _
                      "DiscBaht = " & rPurchase.DiscBaht & " ," & _
                      "DiscLevel1 = " & rPurchase.DiscLevel1 & " ," & _
                      "DiscLevel2 = " & rPurchase.DiscLevel2 & " ," & _
                      "DiscLevel3 = " & rPurchase.DiscLevel3 & " ," & _
                      "ItemPoint = " & rPurchase.ItemPoint & _
                      " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                      " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                      " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                      " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Update_Purchase_I", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds exactly the same UPDATE as Update_Purchase_I.
    ''' </summary>
    Friend Function Update_Purchase_G(ByVal rPurchase As PURCHASE) As Boolean
        Try
            cmdText = " UPDATE Purchase SET " & _
                           "ItemDisc = " & rPurchase.ItemDisc & " ," & _
                           "DiscPerAmt = " & rPurchase.DiscPerAmt & " ," & _
                           "DiscBaht = " & rPurchase.DiscBaht & " ," & _
                           "DiscLevel1 = " & rPurchase.DiscLevel1 & " ," & _
                           "DiscLevel2 = " & rPurchase.DiscLevel2 & " ," & _
                           "DiscLevel3 = " & rPurchase.DiscLevel3 & " ," & _
                           "ItemPoint = " & rPurchase.ItemPoint & _
                           " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                           " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                           " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                           " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Update_Purchase_G", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Changes only ItemPoint on the row matched by the four key fields. It returns False when that
    ''' row does not exist.
    ''' </summary>
    Friend Function Update_Point_I(ByVal rPurchase As PURCHASE) As Boolean
        Try
            cmdText = " UPDATE Purchase SET " & _
                      "ItemPoint = " & rPurchase.ItemPoint & _
                      " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                      " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                      " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                      " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Update_Point_I", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds the same single-column UPDATE as Update_Point_I.
    ''' </summary>
    Friend Function Update_Point_G(ByVal rPurchase As PURCHASE) As Boolean
        Try
            cmdText = " UPDATE Purchase SET " & _
                      "ItemPoint = " & rPurchase.ItemPoint & _
                      " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                      " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                      " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                      " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Update_Point_G", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the two Update_Purchase methods, the UPDATE here also overwrites Qty and Amount. The
    ''' INSERT pairs thirteen columns with thirteen values, including ItemPoint.
    ''' </summary>
    Friend Function Save_Purchase(ByVal rPurchase As PURCHASE) As Boolean
        Try
            If rPurchase.IsRecord Then
                cmdText = " UPDATE Purchase SET " & _
                          "Qty = " & rPurchase.Qty & "," & _
                          "Amount = " & rPurchase.Amount & "," & _
                          "ItemDisc = " & rPurchase.ItemDisc & "," & _
                          "DiscPerAmt = " & rPurchase.DiscPerAmt & "," & _
                          "DiscBaht = " & rPurchase.DiscBaht & "," & _
                          "DiscLevel1 = " & rPurchase.DiscLevel1 & "," & _
                          "DiscLevel2 = " & rPurchase.DiscLevel2 & "," & _
                          "DiscLevel3 = " & rPurchase.DiscLevel3 & "," & _
                          "ItemPoint = " & rPurchase.ItemPoint & _
                          " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                          " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                          " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                          " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            Else
                cmdText = " INSERT INTO Purchase(PromType,PromNo,CustNo,ItemCode," & _
                           "Qty,Amount,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3," & _
                           "ItemPoint) VALUES( " & _
                           CSQ(rPurchase.PromType) & "," & _
                           CSQ(rPurchase.PromNo) & "," & _
                           CSQ(rPurchase.CustNo) & "," & _
                           CSQ(rPurchase.ItemCode) & "," & _
                           rPurchase.Qty & "," & _
                           rPurchase.Amount & "," & _
                           rPurchase.ItemDisc & "," & _
                           rPurchase.DiscPerAmt & "," & _
                           rPurchase.DiscBaht & "," & _
                           rPurchase.DiscLevel1 & "," & _
                           rPurchase.DiscLevel2 & "," & _
                           rPurchase.DiscLevel3 & "," & _
                           rPurchase.ItemPoint & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Save_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' On a hit, every numeric field is loaded from the row. On a miss, only IsRecord and the four
    ''' key fields are set, so the quantities, amounts and discounts keep whatever rPurchase already
    ''' held, and Save_Purchase inserts those values.
    ''' </summary>
    Friend Function Get_Purchase(ByRef rPurchase As PURCHASE, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String, _
        ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,CustNo,ItemCode," & _
                      "Qty,Amount " & _
                      ",ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3 " & _
                      ",ItemPoint " & _
                      "FROM Purchase WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & _
                      " AND CustNo = " & CSQ(xCustNo) & _
                      " AND ItemCode =" & CSQ(xItemCode)
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPurchase.IsRecord = True
                rPurchase.PromType = xPromType
                rPurchase.PromNo = xPromNo
                rPurchase.CustNo = xCustNo
                rPurchase.ItemCode = xItemCode
                rPurchase.Qty = CV.Integer([Odbc_Dr]("Qty"))
                rPurchase.Amount = CV.Double([Odbc_Dr]("Amount"))
                rPurchase.ItemDisc = CV.Single([Odbc_Dr]("ItemDisc"))
                rPurchase.DiscPerAmt = CV.Single([Odbc_Dr]("DiscPerAmt"))
                rPurchase.DiscBaht = CV.Single([Odbc_Dr]("DiscBaht"))
                rPurchase.DiscLevel1 = CV.Single([Odbc_Dr]("DiscLevel1"))
                rPurchase.DiscLevel2 = CV.Single([Odbc_Dr]("DiscLevel2"))
                rPurchase.DiscLevel3 = CV.Single([Odbc_Dr]("DiscLevel3"))
                rPurchase.ItemPoint = CV.Single([Odbc_Dr]("ItemPoint"))
            Else
                rPurchase.IsRecord = False
                rPurchase.PromType = xPromType
                rPurchase.PromNo = xPromNo
                rPurchase.CustNo = xCustNo
                rPurchase.ItemCode = xItemCode
            End If
            ' Closes the shared reader on the normal path before returning.
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Get_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lists each customer once if they have a header of TransacType 3 or 4; when xAlway is 0, only
    ''' headers dated from xStartDate to xEndDate inclusive count. The result lands in dsData as a
    ''' table named "Customer".
    ''' </summary>
    Friend Function Select_Customer_by_Transac_for_Purchase(ByRef dsData As DataSet, ByVal xAlway As Int16, ByVal xStartDate As String, ByVal xEndDate As String) As Boolean
        Try
            cmdText = " SELECT DISTINCT CustNo FROM Transac_Header " & _
                      "WHERE TransacType IN ('3','4')"
            If xAlway = 0 Then  '//Except
                cmdText &= " AND DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            cmdText &= " ORDER BY CustNo"
            Fill_DataSet(dsData, "Customer")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Customer_by_Transac_for_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gives the same list as the dated overload called with a non-zero Alway, because no date
    ''' filter is applied.
    ''' </summary>
    Friend Function Select_Customer_by_Transac_for_Purchase(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT CustNo FROM Transac_Header " & _
                      "WHERE TransacType IN ('3','4')"
            cmdText &= " ORDER BY CustNo"
            Fill_DataSet(dsData, "Customer")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Customer_by_Transac_for_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lists the customers from CustPromotion instead of from transactions, with no date or type
    ''' filter, into the "Customer" table.
    ''' </summary>
    Friend Function Select_Customer_by_Promotion_for_Purchase(ByRef dsData As DataSet) As Boolean '//CustPromotion
        Try
            cmdText = " SELECT DISTINCT CustNo FROM CustPromotion" & _
                      " ORDER BY CustNo"
            Fill_DataSet(dsData, "Customer")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Customer_by_Promotion_for_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Collects each ItemCode that appears on any transaction detail, of any TransacType; when
    ''' xAlway is 0 this is limited to the date window. The result is placed in a table named
    ''' "Transac".
    ''' </summary>
    Friend Function Select_Item_Purchase(ByRef dsData As DataSet, ByVal xAlway As Int16, ByVal xStartDate As String, ByVal xEndDate As String) As Boolean
        Try
            cmdText = " SELECT DISTINCT D.ItemCode FROM Transac_Detail D INNER JOIN Transac_Header H" & _
                      " ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType"
            If xAlway = 0 Then  '//Except
                cmdText &= " WHERE DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            Fill_DataSet(dsData, "Transac")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Item_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sums one customer's non-free Qty and NetAmount per item and TransacType, for items listed
    ''' directly as PromCode in PromItem for this promotion. For example, item A with Qty 5 on type
    ''' 3 documents and Qty 2 on type 4 documents gives two rows, and the caller has to combine
    ''' them.
    ''' </summary>
    Friend Function Select_Transac_Purchase_I(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, ByVal xAlway As Int16, ByVal xStartDate As String, ByVal xEndDate As String, ByVal xCustNo As String) As Boolean
        Try
            ' The customer, type and IsFree conditions sit in the ON clause. With an INNER JOIN
            ' they drop the same rows a WHERE clause would, which is why the date condition can be
            ' appended with AND.
            cmdText = " SELECT D.ItemCode,H.TransacType,SUM(D.Qty) AS Qty,SUM(D.NetAmount) AS Amount" & _
                      " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType AND H.TransacType IN ('3','4') AND D.IsFree = 0" & _
                      " AND H.CustNo = " & CSQ(xCustNo) & _
                      " AND D.ItemCode IN (" & _
                      "SELECT DISTINCT PromCode FROM PromItem" & _
                      " WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & ")"
            If xAlway = 0 Then  '//Except
                cmdText &= " AND H.DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If
            cmdText &= " GROUP BY D.ItemCode,H.TransacType ORDER BY D.ItemCode,H.TransacType"
            Fill_DataSet(dsData, "Transac")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Transac_Purchase_PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same result shape as Select_Transac_Purchase_I, but the items are found through groups.
    ''' PromItem.PromCode values are treated as GroupCode in PromGroupItem, and the member ItemCodes
    ''' are summed. For example, if the promotion lists group G1 and G1 holds items A and B, the
    ''' result gives rows for A and B.
    ''' </summary>
    Friend Function Select_Transac_Purchase_G(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, ByVal xAlway As Int16, ByVal xStartDate As String, ByVal xEndDate As String, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT D.ItemCode,H.TransacType,SUM(D.Qty) AS Qty,SUM(D.NetAmount) AS Amount" & _
                      " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType AND H.TransacType IN ('3','4') AND D.IsFree = 0" & _
                      " WHERE H.CustNo = " & CSQ(xCustNo) & _
                      " AND D.ItemCode IN (" & _
                      "SELECT DISTINCT ItemCode FROM PromGroupItem WHERE GroupCode IN (" & _
                      "SELECT DISTINCT PromCode FROM PromItem" & _
                      " WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & _
                      "))"
            If xAlway = 0 Then  '//Except
                cmdText &= " AND H.DocDate BETWEEN " & CSQ(xStartDate) & " AND " & CSQ(xEndDate)
            End If

            ' H.CustNo is also in the GROUP BY, but only one customer passes the WHERE clause, so
            ' there is still one row per ItemCode and TransacType.
            cmdText &= " GROUP BY H.CustNo,D.ItemCode,H.TransacType ORDER BY D.ItemCode,H.TransacType"
            Fill_DataSet(dsData, "Transac")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Transac_Purchase_PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns CustNo and CustName for customers that have at least one Purchase row. A CustNo in
    ''' Purchase that has no Customer record does not appear.
    ''' </summary>
    Friend Function Select_Customer_Accumulate(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT CustNo,CustName FROM Customer" & _
                      " WHERE CustNo IN (" & _
                      "SELECT DISTINCT CustNo FROM Purchase" & _
                      ") ORDER BY CustNo"
            Fill_DataSet(dsData, "Customer")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Customer_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Filters only on PromType, so a customer with rows under several promotions of that type is
    ''' still listed once because of DISTINCT.
    ''' </summary>
    Friend Function Select_Customer_by_Promotion(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            cmdText = " SELECT DISTINCT CustNo FROM Purchase" & _
                      " WHERE PromType = " & CSQ(xPromType) & _
                      " ORDER BY CustNo"
            Fill_DataSet(dsData, "Customer")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_Customer_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lists one customer's Purchase rows across all promotions. An exception returns False without
    ''' a message box.
    ''' </summary>
    Friend Function Select_Purchase(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount" & _
                      " FROM Purchase" & _
                      " WHERE CustNo = " & CSQ(xCustNo) & _
                      " ORDER BY PromType,PromNo,CustNo,ItemCode"
            Fill_DataSet(dsData, "Purchase")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Narrows the list to one promotion for one customer. It also returns False on an exception
    ''' without showing a message.
    ''' </summary>
    Friend Function Select_Purchase(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount" & _
                      " FROM Purchase" & _
                      " WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & _
                      " AND CustNo = " & CSQ(xCustNo) & _
                      " ORDER BY PromType,PromNo,CustNo,ItemCode"
            Fill_DataSet(dsData, "Purchase")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The LEFT OUTER JOIN keeps Purchase rows whose ItemCode has no Item record, leaving their
    ''' ItemDesc null. The DisplayQty column always comes back as an empty string. Promotion types
    ''' are sorted descending.
    ''' </summary>
    Friend Function Select_Purchase_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT P.PromType,P.PromNo,P.ItemCode,P.Qty,P.Amount " & _
                      ",Item.ItemDesc " & _
                      ",'' AS DisplayQty " & _
                      "FROM Purchase P LEFT OUTER JOIN Item ON P.ItemCode = Item.ItemCode" & _
                      " WHERE P.CustNo = " & CSQ(xCustNo) & _
                      " ORDER BY P.PromType DESC,P.PromNo,P.ItemCode"
            Fill_DataSet(dsData, "Purchase")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "SA-Select_Purchase_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads one customer's discount balances straight from AccumulateDiscount, with no join, into
    ''' the "AccumulateDiscount" table.
    ''' </summary>
    Friend Function Select_AccumulateDiscount_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT D.PromType,D.PromNo,D.TotalAmount,D.DiscAmt,D.UseDiscAmt,D.BalanceDiscAmt " & _
                      ",D.Alway,D.StartDate,D.EndDate " & _
                      "FROM AccumulateDiscount D " & _
                      "WHERE D.CustNo = " & CSQ(xCustNo) & _
                      " ORDER BY D.PromType DESC,D.PromNo,D.StartDate"
            Fill_DataSet(dsData, "AccumulateDiscount")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_AccumulateDiscount_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This uses an INNER JOIN to Item, unlike the purchase view, so a free-item row whose ItemCode
    ''' is not in Item is left out. The three Display columns come back empty.
    ''' </summary>
    Friend Function Select_AccumulateFreeItem_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT F.PromType,F.PromNo,F.ItemCode,F.Qty,F.UseQty,F.BalanceQty " & _
                      ",'' AS DisplayQty,'' AS DisplayUseQty,'' AS DisplayBalanceQty" & _
                      ",F.Alway,F.StartDate,F.EndDate " & _
                      ",Item.ItemDesc " & _
                      "FROM AccumulateFreeItem F " & _
                      "INNER JOIN Item ON F.ItemCode = Item.ItemCode" & _
                      " WHERE F.CustNo = " & CSQ(xCustNo) & _
                      " ORDER BY F.PromType DESC,F.PromNo,F.StartDate"
            Fill_DataSet(dsData, "AccumulateFreeItem")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_AccumulateFreeItem_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lists one customer's point balances, ordered the same way as the discount and free-item
    ''' views.
    ''' </summary>
    Friend Function Select_AccumulatePoint_View(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,Point,UsePoint,BalancePoint" & _
                      ",Alway,StartDate,EndDate " & _
                      "FROM AccumulatePoint" & _
                      " WHERE CustNo = " & CSQ(xCustNo) & _
                      " ORDER BY PromType DESC,PromNo,StartDate"
            Fill_DataSet(dsData, "AccumulatePoint")
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Select_AccumulatePoint_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like the other Save_ methods: it sends an UPDATE when IsRecord is True, otherwise an
    ''' INSERT, and returns True only if a row was affected. Here Alway and the dates come before
    ''' the budget codes; the INSERT column list and VALUES list both use that order, fourteen
    ''' entries each.
    ''' </summary>
    Friend Function Save_AccumulatePoint(ByVal rPoint As AccumulatePoint) As Boolean
        Try
            If rPoint.IsRecord Then
                cmdText = " UPDATE AccumulatePoint SET " & _
                          "TotalAmount = " & rPoint.TotalAmount & " ," & _
                          "Point = " & rPoint.Point & " ," & _
                          "UsePoint = " & rPoint.UsePoint & " ," & _
                          "BalancePoint = " & rPoint.BalancePoint & " ," & _
                          "Alway = " & rPoint.Alway & " ," & _
                          "StartDate = " & CSQ(rPoint.StartDate) & " ," & _
                          "EndDate = " & CSQ(rPoint.EndDate) & " ," & _
                          "BudgetCode = " & CSQ(rPoint.BudgetCode) & " ," & _
                          "AccountCode = " & CSQ(rPoint.AccountCode) & " ," & _
                          "SubAccountCode = " & CSQ(rPoint.SubAccountCode) & " ," & _
                          "CostCenterCode = " & CSQ(rPoint.CostCenterCode) & _
                          " WHERE PromType = " & CSQ(rPoint.PromType) & _
                          " AND PromNo = " & CSQ(rPoint.PromNo) & _
                          " AND CustNo = " & CSQ(rPoint.CustNo)
            Else
                cmdText = " INSERT INTO AccumulatePoint(PromType,PromNo,CustNo," & _
                           "TotalAmount,Point,UsePoint,BalancePoint " & _
                           ",Alway,StartDate,EndDate " & _
                           ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode) VALUES( " & _
                           CSQ(rPoint.PromType) & "," & _
                           CSQ(rPoint.PromNo) & "," & _
                           CSQ(rPoint.CustNo) & "," & _
                           rPoint.TotalAmount & "," & _
                           rPoint.Point & "," & _
                           rPoint.UsePoint & "," & _
                           rPoint.BalancePoint & "," & _
                           rPoint.Alway & "," & _
                           CSQ(rPoint.StartDate) & "," & _
                           CSQ(rPoint.EndDate) & "," & _
                           CSQ(rPoint.BudgetCode) & "," & _
                           CSQ(rPoint.AccountCode) & "," & _
                           CSQ(rPoint.SubAccountCode) & "," & _
                           CSQ(rPoint.CostCenterCode) & ")"
            End If
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Save_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes the point rows of one promotion for all customers. This class has no per-customer
    ''' overload of this method. It returns False when nothing matched.
    ''' </summary>
    Friend Function Delete_AccumulatePoint(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            cmdText = "DELETE FROM AccumulatePoint WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Delete_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True whether or not the row exists; rPoint.IsRecord tells the caller which case
    ''' applies, so Save_AccumulatePoint can choose between INSERT and UPDATE.
    ''' </summary>
    Friend Function Get_AccumulatePoint(ByRef rPoint As AccumulatePoint, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,CustNo," & _
                      "TotalAmount,Point,UsePoint,BalancePoint " & _
                      ",Alway,StartDate,EndDate " & _
                      ",BudgetCode,AccountCode,SubAccountCode,CostCenterCode" & _
                      " FROM AccumulatePoint WHERE PromType = " & CSQ(xPromType) & _
                      " AND PromNo = " & CSQ(xPromNo) & _
                      " AND CustNo = " & CSQ(xCustNo)
            Execute_Reader()
            If Odbc_Dr.Read Then
                rPoint.IsRecord = True
                rPoint.PromType = xPromType
                rPoint.PromNo = xPromNo
                rPoint.CustNo = xCustNo
                rPoint.TotalAmount = CV.Double([Odbc_Dr]("TotalAmount"))
                ' The stored points go through Single and then CInt, which rounds to the nearest
                ' whole number with ties going to the even one. For example, 7.4 becomes 7, 2.5
                ' becomes 2 and 3.5 becomes 4.
                rPoint.Point = CInt(CV.Single([Odbc_Dr]("Point")))
                rPoint.UsePoint = CInt(CV.Single([Odbc_Dr]("UsePoint")))
                rPoint.BalancePoint = CInt(CV.Single([Odbc_Dr]("BalancePoint")))
                rPoint.Alway = CV.Bit([Odbc_Dr]("Alway"))
                rPoint.StartDate = CV.String([Odbc_Dr]("StartDate"))
                rPoint.EndDate = CV.String([Odbc_Dr]("EndDate"))
                rPoint.BudgetCode = CV.String([Odbc_Dr]("BudgetCode"))
                rPoint.AccountCode = CV.String([Odbc_Dr]("AccountCode"))
                rPoint.SubAccountCode = CV.String([Odbc_Dr]("SubAccountCode"))
                rPoint.CostCenterCode = CV.String([Odbc_Dr]("CostCenterCode"))
            Else
                ' Resets every field on a miss so that a following Save_AccumulatePoint inserts a
                ' clean zero row for this key.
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
            ' Closes the shared reader so that later reads can run.
            Odbc_Dr.Close()
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Get_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
