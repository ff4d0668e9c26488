' Data access for end-of-day and promotion processing over ODBC, inheriting its connection helpers
' from Database. It reads posted type '3' transactions not yet flagged as end-daily, rebuilds a
' Purchase table of per-customer item totals for a promotion, and reads or updates single Purchase
' rows and customer point balances. Each method first writes the inherited cmdText and then calls
' a base helper that takes no SQL argument, so every call replaces the previous command. Failures
' are caught and turned into a False or empty result, and most methods also show a message box.
Imports System.Data.Odbc

Public Class EndDaily
    Inherits Database

#Region "Private"

    Friend Function Select_Transac(ByRef dsData As DataSet) As Boolean
        Try
            ' The filters sit in the inner join's ON clause, so they act like a WHERE. A posted
            ' header with EndDaily 0 and two detail lines gives two rows, each repeating the
            ' header columns.
            cmdText = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.VatType,H.NetTotal,H.VatTotal,H.DocStatus " + _
                            ",D.ItemCode,D.IsFree,D.Qty,D.NetAmount,D.VatAmount,D.FreeBy,D.FlagFree,D.FreeByPromType,D.FreeByPromNo " + _
                            "FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType AND " + _
                            "H.EndDaily = 0 AND H.TransacType = '3' AND H.DocStatus ='P'"
            ' The rows are loaded into the "Transac" table of the caller's DataSet.
            Fill_DataSet(dsData, "Transac")
            Select_Transac = True
        Catch ex As Exception
            Select_Transac = False
            MessageBox.Show(ex.Message, "Select_Transac", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Save_EndDaily() As Boolean
        Try
            ' The INSERT gives no column list, so EndDaily's columns must match this select in
            ' order and count. The join and filters are the same as in Select_Transac.
            cmdText = " INSERT INTO EndDaily SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.VatType,H.NetTotal,H.VatTotal,H.DocStatus " + _
                            ",D.ItemCode,D.IsFree,D.Qty,D.NetAmount,D.VatAmount,D.FreeBy,D.FlagFree,D.FreeByPromType,D.FreeByPromNo " + _
                            "FROM Transac_Header H INNER JOIN Transac_Detail D ON H.DocNo = D.DocNo AND H.TransacType = D.TransacType AND " + _
                            "H.EndDaily = 0 AND H.TransacType = '3' AND H.DocStatus ='P'"
        Catch ex As Exception
            Save_EndDaily = False
            MessageBox.Show(ex.Message, "Save_EndDaily", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Save_Customer_Point(ByVal xCustNo As String, ByVal xPoint As Single) As Boolean
        Try
            ' The balance is overwritten rather than added to, so xPoint must already be the
            ' customer's full new total.
            cmdText = " UPDATE Customer SET OnhandPoint = " & xPoint & " WHERE CustNo = " & mFunction.CSQ(xCustNo)
            recordAffect = Execute_NonQuery()
            ' False also covers a CustNo that matches no customer, not only errors.
            If (recordAffect > 0) Then
                Save_Customer_Point = True
            Else
                Save_Customer_Point = False
            End If
        Catch ex As Exception
            Save_Customer_Point = False
            MessageBox.Show(ex.Message, "Save_Customer_Point", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Select_Customer_by_Promotion(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            ' DISTINCT gives each customer once for the promotion type, even when they have
            ' Purchase rows under several PromNo values or items.
            cmdText = " SELECT DISTINCT CustNo FROM Purchase WHERE PromType = " & mFunction.CSQ(xPromType) & " ORDER BY CustNo"
            Fill_DataSet(dsData, "Customer")
            Select_Customer_by_Promotion = True
        Catch ex As Exception
            Select_Customer_by_Promotion = False
            MessageBox.Show(ex.Message, "Select_Customer_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Select_Purchase(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount FROM Purchase WHERE PromType = " & mFunction.CSQ(xPromType) & _
                            " AND PromNo = " & mFunction.CSQ(xPromNo) & " AND CustNo = " & mFunction.CSQ(xCustNo) & " ORDER BY PromType,PromNo,CustNo,ItemCode"
            ' On error this method returns False without a message box, unlike its neighbours.
            Fill_DataSet(dsData, "Purchase")
            Select_Purchase = True
        Catch ex As Exception
            Select_Purchase = False
        End Try
    End Function

    ''' <summary>
    ''' Returns "" both when no approved promotion matches and when the query fails. A promotion
    ''' with Alway = 1 matches on any date; otherwise LANRERO.CurrentDate must fall between StartDate
    ''' and EndDate.
    ''' </summary>
    Friend Function Get_Promotion_Point(ByVal xPromType As String) As String
        Get_Promotion_Point = ""
        Try
            cmdText = " SELECT DISTINCT PromNo FROM PromHeader WHERE PromType = " & mFunction.CSQ(xPromType) & " AND (" & mFunction.CSQ(LANRERO.CurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1) AND Approved = 1"
            Get_Promotion_Point = Execute_Scalar_String()
        Catch ex As Exception
            Get_Promotion_Point = ""
        End Try
    End Function

    Friend Function Get_Purchase(ByRef rPurchase As Accumulate.PURCHASE, ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String, ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount ,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3 ,ItemPoint FROM Purchase WHERE PromType = " & mFunction.CSQ(xPromType) & _
                                    " AND PromNo = " & mFunction.CSQ(xPromNo) & " AND CustNo = " & mFunction.CSQ(xCustNo) & " AND ItemCode =" & mFunction.CSQ(xItemCode)
            ' Only the first row read is used. PromType, PromNo, CustNo and ItemCode together
            ' select one Purchase line.
            Execute_Reader()
            If (Me.Odbc_Dr.Read) Then
                rPurchase.IsRecord = True
                ' The key fields are copied from the arguments rather than read from the row.
                rPurchase.PromType = xPromType : rPurchase.PromNo = xPromNo : rPurchase.CustNo = xCustNo : rPurchase.ItemCode = xItemCode : rPurchase.Qty = CV.Integer(Odbc_Dr("Qty")) : rPurchase.Amount = CV.Double(Odbc_Dr("Amount"))
                rPurchase.ItemDisc = CV.Single(Odbc_Dr("ItemDisc")) : rPurchase.DiscPerAmt = CV.Single(Odbc_Dr("DiscPerAmt")) : rPurchase.DiscBaht = CV.Single(Odbc_Dr("DiscBaht"))
                rPurchase.DiscLevel1 = CV.Single(Odbc_Dr("DiscLevel1")) : rPurchase.DiscLevel2 = CV.Single(Odbc_Dr("DiscLevel2")) : rPurchase.DiscLevel3 = CV.Single(Odbc_Dr("DiscLevel3"))
                rPurchase.ItemPoint = CV.Single(Odbc_Dr("ItemPoint"))
            Else
                ' When no row exists, only IsRecord and the key fields are set. Quantity, amount,
                ' discount and point fields keep whatever the passed record already held.
                rPurchase.IsRecord = False
                rPurchase.PromType = xPromType : rPurchase.PromNo = xPromNo : rPurchase.CustNo = xCustNo : rPurchase.ItemCode = xItemCode
            End If
            ' The reader is closed before returning so the next helper call on this instance can
            ' run.
            Odbc_Dr.Close()
            Get_Purchase = True
        Catch ex As Exception
            Get_Purchase = False
            MessageBox.Show(ex.Message, "Get_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Create_Purchase_by_Promotion(ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Try
            ' Non-free detail lines dated between the promotion's StartDate and EndDate
            ' (inclusive) are summed per customer and item for every transaction type. For
            ' example, a customer with item A at qty 2 / 100 and qty 3 / 150 on two in-range
            ' documents gets one row with Qty 5 and Amount 250. The six discount columns start at
            ' 0, and ItemPoint is not listed, so it takes the table default.
            cmdText = " INSERT INTO Purchase(PromType,PromNo,CustNo,ItemCode,Qty,Amount,ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3)" & _
                            " SELECT " & mFunction.CSQ(rPUIH.PromType) & " AS PromType ," & mFunction.CSQ(rPUIH.PromNo) & " AS PromNo ,H.CustNo ,D.ItemCode,SUM(D.Qty) AS Qty,SUM(D.Amount) AS Amount ,0,0,0,0,0,0 " & _
                            "FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType AND D.IsFree = 0 " & _
                            "AND H.DocDate BETWEEN " & mFunction.CSQ(rPUIH.StartDate) & " AND " & mFunction.CSQ(rPUIH.EndDate) & _
                            " GROUP BY H.CustNo,D.ItemCode ORDER BY H.CustNo,D.ItemCode"
            recordAffect = Execute_NonQuery()
            ' False also means no sales fell in the date range and nothing was inserted.
            If (recordAffect > 0) Then
                Create_Purchase_by_Promotion = True
            Else
                Create_Purchase_by_Promotion = False
            End If
        Catch ex As Exception
            Create_Purchase_by_Promotion = False
            MessageBox.Show(ex.Message, "Create_Purchase_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Delete_Purchase() As Boolean
        Try
            ' Every Purchase row for every promotion is removed, not just one promotion's rows.
            cmdText = "DELETE FROM Purchase"
            recordAffect = Execute_NonQuery()
            ' An already empty table returns False, the same result as an error.
            If (recordAffect > 0) Then
                Delete_Purchase = True
            Else
                Delete_Purchase = False
            End If
        Catch ex As Exception
            Delete_Purchase = False
            MessageBox.Show(ex.Message, "Delete_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Update_Purchase_I(ByVal rPurchase As Accumulate.PURCHASE) As Boolean
        Try
            ' Only the discount and ItemPoint columns are written; Qty and Amount stay as
            ' Create_Purchase_by_Promotion summed them. The match uses the same four-part key that
            ' Get_Purchase reads.
            cmdText = " UPDATE Purchase SET ItemDisc = " & rPurchase.ItemDisc & " ,DiscPerAmt = " & rPurchase.DiscPerAmt & _
                            " ,DiscBaht = " & rPurchase.DiscBaht & " ,DiscLevel1 = " & rPurchase.DiscLevel1 & _
                            " ,DiscLevel2 = " & rPurchase.DiscLevel2 & " ,DiscLevel3 = " & rPurchase.DiscLevel3 & " ,ItemPoint = " & rPurchase.ItemPoint & _
                            " WHERE PromType = " & mFunction.CSQ(rPurchase.PromType) & " AND PromNo = " & _
                            mFunction.CSQ(rPurchase.PromNo) & " AND CustNo = " & mFunction.CSQ(rPurchase.CustNo) & " AND ItemCode = " & mFunction.CSQ(rPurchase.ItemCode)
            recordAffect = Execute_NonQuery()
            ' False when no Purchase row has this key, for example a record that Get_Purchase
            ' returned with IsRecord False.
            If (recordAffect > 0) Then
                Update_Purchase_I = True
            Else
                Update_Purchase_I = False
            End If
        Catch ex As Exception
            Update_Purchase_I = False
            MessageBox.Show(ex.Message, "Update_Purchase_I", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Update_Purchase_G(ByVal rPurchase As Accumulate.PURCHASE) As Boolean
        Try
            ' This builds the same statement as Update_Purchase_I, writing discounts and ItemPoint
            ' for one four-part key.
            cmdText = " UPDATE Purchase SET ItemDisc = " & rPurchase.ItemDisc & " ,DiscPerAmt = " & rPurchase.DiscPerAmt & _
                            " ,DiscBaht = " & rPurchase.DiscBaht & " ,DiscLevel1 = " & rPurchase.DiscLevel1 & _
                            " ,DiscLevel2 = " & rPurchase.DiscLevel2 & " ,DiscLevel3 = " & rPurchase.DiscLevel3 & " ,ItemPoint = " & rPurchase.ItemPoint & _
                            " WHERE PromType = " & mFunction.CSQ(rPurchase.PromType) & " AND PromNo = " & _
                            mFunction.CSQ(rPurchase.PromNo) & " AND CustNo = " & mFunction.CSQ(rPurchase.CustNo) & " AND ItemCode = " & mFunction.CSQ(rPurchase.ItemCode)
            recordAffect = Execute_NonQuery()
            ' As in Update_Purchase_I, zero matching rows gives False.
            If (recordAffect > 0) Then
                Update_Purchase_G = True
            Else
                Update_Purchase_G = False
            End If
        Catch ex As Exception
            Update_Purchase_G = False
            MessageBox.Show(ex.Message, "Update_Purchase_G", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
