' Data access for end-of-day processing and promotion accumulation, built on the Database base
' class. Each method writes its SQL into sSqlCmdText through the private sSql property, then runs
' it with one of the inherited helpers: Fill_DataSet, Execute_NonQuery, Execute_Scalar_String or
' Execute_Reader. The Purchase table serves as a work table. Create_Purchase_by_Promotion fills it
' from transactions, Select_Purchase and Get_Purchase read it per customer and item, the
' Update_Purchase methods write discounts and points back, and Delete_Purchase empties it. Most
' methods catch their own exceptions, show the message in a dialog titled with the method name,
' and return False.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Public Class EndDaily
    Inherits Database
    ''' <summary>
    ''' Routes every query through the inherited command-text field, so the next base-class execute
    ''' call runs whatever was assigned last.
    ''' </summary>
    Private Property sSql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared by all methods as their result. Because it is a field, it keeps its value between
    ''' calls.
    ''' </summary>
    Private bReturn As Boolean
    ''' <summary>
    ''' Fills table "Transac" with one row per detail line, repeating the header columns on each.
    ''' Only headers with EndDaily = 0, TransacType '3' and DocStatus 'P' qualify. These filters sit
    ''' in the INNER JOIN's ON clause, which for an inner join has the same effect as a WHERE
    ''' clause.
    ''' </summary>
    Friend Function Select_Transac(ByRef dsData As DataSet) As Boolean
        Try
            sSql = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime" & _
                    ",H.SalesNo,H.VanNo,H.CustNo,H.VatType,H.NetTotal,H.VatTotal,H.DocStatus " & _
                    ",D.ItemCode,D.IsFree,D.Qty,D.NetAmount,D.VatAmount,D.FreeBy,D.FlagFree,D.FreeByPromType,D.FreeByPromNo" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON " & _
                    "H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " AND H.EndDaily = 0 AND H.TransacType = '3' AND H.DocStatus ='P'"
            Me.Fill_DataSet(dsData, "Transac")
            bReturn = True
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Select_Transac", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    Friend Function Save_EndDaily() As Boolean
        Try
            sSql = " INSERT INTO EndDaily SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime" & _
                    ",H.SalesNo,H.VanNo,H.CustNo,H.VatType,H.NetTotal,H.VatTotal,H.DocStatus " & _
                    ",D.ItemCode,D.IsFree,D.Qty,D.NetAmount,D.VatAmount,D.FreeBy,D.FlagFree,D.FreeByPromType,D.FreeByPromNo" & _
                    " FROM Transac_Header H INNER JOIN Transac_Detail D ON " & _
                    "H.DocNo = D.DocNo AND H.TransacType = D.TransacType" & _
                    " AND H.EndDaily = 0 AND H.TransacType = '3' AND H.DocStatus ='P'"

        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Save_EndDaily", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Overwrites OnhandPoint with xPoint rather than adding to it. The value is concatenated into
    ''' the SQL unquoted, and the customer number is quoted with CSQ.
    ''' </summary>
    Friend Function Save_Customer_Point(ByVal xCustNo As String, ByVal xPoint As Single) As Boolean
        Try
            sSql = " UPDATE Customer SET OnhandPoint = " & xPoint & " WHERE CustNo = " & CSQ(xCustNo)
            recordAffect = Me.Execute_NonQuery(False)
            ' An unknown customer number updates zero rows, so the method returns False without
            ' showing a message.
            If recordAffect > 0 Then
                bReturn = True
            Else
                bReturn = False
            End If
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Save_Customer_Point", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Lists each customer appearing in Purchase for the promotion type once, in CustNo order, into
    ''' table "Customer".
    ''' </summary>
    Friend Function Select_Customer_by_Promotion(ByRef dsData As DataSet, ByVal xPromType As String) As Boolean
        Try
            sSql = " SELECT DISTINCT CustNo FROM Purchase WHERE PromType = " & CSQ(xPromType) & " ORDER BY CustNo"
            Me.Fill_DataSet(dsData, "Customer")
            bReturn = True
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Select_Customer_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    Friend Function Select_Purchase(ByRef dsData As DataSet, ByVal xPromType As String _
    , ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Try
            sSql = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount FROM Purchase WHERE PromType = " & CSQ(xPromType) & " AND PromNo = " & CSQ(xPromNo) & " AND CustNo = " & CSQ(xCustNo) & " ORDER BY PromType,PromNo,CustNo,ItemCode"
            Me.Fill_DataSet(dsData, "Purchase")
            bReturn = True
        Catch
            bReturn = False
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Returns the promotion number of an approved promotion of the given type that is either
    ''' always on (Alway = 1) or whose date range contains the current date. Returns an empty string
    ''' when the query throws.
    ''' </summary>
    Friend Function Get_Promotion_Point(ByVal xPromType As String) As String
        Dim sReturn As String = ""
        Try
            sSql = " SELECT DISTINCT PromNo FROM PromHeader WHERE PromType = " & _
                    CSQ(xPromType) & " AND (" & CSQ(LANRERO.CurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1) AND Approved = 1"
            sReturn = Me.Execute_Scalar_String()
        Catch
            sReturn = ""
        End Try
        Return sReturn
    End Function
    ''' <summary>
    ''' Looks up one Purchase row by its four key values and copies it into rPurchase. The key
    ''' fields are copied in both outcomes, so the caller can pass the record straight to an update
    ''' even when IsRecord is False.
    ''' </summary>
    Friend Function Get_Purchase(ByRef rPurchase As Accumulate.PURCHASE _
    , ByVal xPromType As String, ByVal xPromNo As String _
    , ByVal xCustNo As String, ByVal xItemCode As String) As Boolean
        Try
            sSql = " SELECT PromType,PromNo,CustNo,ItemCode,Qty,Amount " & _
                   ",ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3 " & _
                   ",ItemPoint FROM Purchase WHERE PromType = " & CSQ(xPromType) & _
                   " AND PromNo = " & CSQ(xPromNo) & _
                   " AND CustNo = " & CSQ(xCustNo) & _
                   " AND ItemCode =" & CSQ(xItemCode)
            Me.Execute_Reader()
            ' The reader is only read and closed in the ODBC case. For any other connection type,
            ' rPurchase is left unchanged and the function still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rPurchase.IsRecord = True
                        rPurchase.PromType = xPromType
                        rPurchase.PromNo = xPromNo
                        rPurchase.CustNo = xCustNo
                        rPurchase.ItemCode = xItemCode
                        ' CV converts each column to the field's numeric type before assignment.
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
                        rPurchase.IsRecord = False
                        rPurchase.PromType = xPromType
                        rPurchase.PromNo = xPromNo
                        rPurchase.CustNo = xCustNo
                        rPurchase.ItemCode = xItemCode

                    End If
                    Odbc_Dr.Close()
            End Select
            bReturn = True
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Get_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Builds Purchase rows for one promotion by totalling detail lines per customer and item. Free
    ''' lines (IsFree = 0 excludes them) and headers dated outside StartDate..EndDate are skipped.
    ''' No transaction type or status filter is applied. For example, customer C1 buying item A
    ''' twice in range, qty 2 for 100 and qty 3 for 150, yields one row with Qty 5 and Amount 250.
    ''' </summary>
    Friend Function Create_Purchase_by_Promotion(ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Try
            sSql = " INSERT INTO Purchase(PromType,PromNo,CustNo,ItemCode,Qty,Amount" & _
                    ",ItemDisc,DiscPerAmt,DiscBaht,DiscLevel1,DiscLevel2,DiscLevel3)" & _
                    " SELECT " & CSQ(rPUIH.PromType) & " AS PromType "
            sSql &= ("," & CSQ(rPUIH.PromNo) & " AS PromNo ")
            sSql &= ",H.CustNo "
            sSql &= ",D.ItemCode,SUM(D.Qty) AS Qty,SUM(D.Amount) AS Amount "
            ' The six zeros start the discount columns at zero. ItemPoint is not in the insert
            ' column list, so it gets the table's default.
            sSql &= (",0,0,0,0,0,0" & _
                    " FROM Transac_Detail D INNER JOIN Transac_Header H ON" & _
                    " D.DocNo = H.DocNo AND D.TransacType = H.TransacType" & _
                    " AND D.IsFree = 0" & _
                    " AND H.DocDate BETWEEN " & CSQ(rPUIH.StartDate) & _
                    " AND " & CSQ(rPUIH.EndDate) & _
                    " GROUP BY H.CustNo,D.ItemCode" & _
                    " ORDER BY H.CustNo,D.ItemCode")
            recordAffect = Me.Execute_NonQuery(False)
            ' False means no rows were inserted, which happens when no transactions fall in the
            ' date range, as well as on error.
            If recordAffect > 0 Then
                bReturn = True
            Else
                bReturn = False
            End If
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Create_Purchase_by_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Removes every Purchase row for all promotions and customers. An already empty table returns
    ''' False because zero rows are affected.
    ''' </summary>
    Friend Function Delete_Purchase() As Boolean
        Try
            sSql = "DELETE FROM Purchase"
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                bReturn = True
            Else
                bReturn = False
            End If
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Delete_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Writes the discount and point fields back to the single Purchase row matching the record's
    ''' key. Numbers are concatenated unquoted and keys are quoted with CSQ.
    ''' </summary>
    Friend Function Update_Purchase_I(ByVal rPurchase As Accumulate.PURCHASE) As Boolean
        Try
            sSql = " UPDATE Purchase SET ItemDisc = " & rPurchase.ItemDisc & _
                    " ,DiscPerAmt = " & rPurchase.DiscPerAmt & _
                    " ,DiscBaht = " & rPurchase.DiscBaht & _
                    " ,DiscLevel1 = " & rPurchase.DiscLevel1 & _
                    " ,DiscLevel2 = " & rPurchase.DiscLevel2 & _
                    " ,DiscLevel3 = " & rPurchase.DiscLevel3 & _
                    " ,ItemPoint = " & rPurchase.ItemPoint & _
                    " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                    " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                    " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                    " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            recordAffect = Me.Execute_NonQuery(False)
            ' Returns False when no row matches the key, for example when Get_Purchase reported
            ' IsRecord False.
            If recordAffect > 0 Then
                bReturn = True
            Else
                bReturn = False
            End If
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Update_Purchase_I", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Builds exactly the same UPDATE statement as Update_Purchase_I, differing only in the title
    ''' shown in the error dialog.
    ''' </summary>
    Friend Function Update_Purchase_G(ByVal rPurchase As Accumulate.PURCHASE) As Boolean
        Try
            sSql = " UPDATE Purchase SET ItemDisc = " & rPurchase.ItemDisc & _
                    " ,DiscPerAmt = " & rPurchase.DiscPerAmt & _
                    " ,DiscBaht = " & rPurchase.DiscBaht & _
                    " ,DiscLevel1 = " & rPurchase.DiscLevel1 & _
                    " ,DiscLevel2 = " & rPurchase.DiscLevel2 & _
                    " ,DiscLevel3 = " & rPurchase.DiscLevel3 & _
                    " ,ItemPoint = " & rPurchase.ItemPoint & _
                    " WHERE PromType = " & CSQ(rPurchase.PromType) & _
                    " AND PromNo = " & CSQ(rPurchase.PromNo) & _
                    " AND CustNo = " & CSQ(rPurchase.CustNo) & _
                    " AND ItemCode = " & CSQ(rPurchase.ItemCode)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then
                bReturn = True
            Else
                bReturn = False
            End If
        Catch ex As Exception
            bReturn = False
            MessageBox.Show(ex.Message, "Update_Purchase_G", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
End Class
