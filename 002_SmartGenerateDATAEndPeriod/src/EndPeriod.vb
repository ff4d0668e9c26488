' Data access for closing stock periods. It reads the last end-period date from SystemConf and
' finds transactions since that date that update stock and are not yet closed, grouping them by
' their yyyy/mm month. It then reads and writes per-van, per-item, per-month rows in MonthlyStkBal
' and marks transactions as closed. Each method writes its SQL into the inherited cmdText and then
' calls an inherited executor, so each call replaces the previous statement, and calls have to run
' one after another. Most failures show a message box and return False, an empty string, or the
' DataSet as it was passed in.
Option Explicit On 

Imports System.Data.Odbc

Public Class EndPeriod
    Inherits Database

    ''' <summary>
    ''' Backing field for the ERR property; nothing shown here assigns it.
    ''' </summary>
    Private _ERR As String
    ''' <summary>
    ''' Shared outcome flag that the Boolean methods set and return. Methods that return a String or
    ''' Integer declare a local Result that hides this field.
    ''' </summary>
    Private Result As Boolean
    ''' <summary>
    ''' Row count or scalar count from the last executed statement. Callers compare it against 1 or
    ''' 0 to decide success.
    ''' </summary>
    Private RecordAffect As Integer

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

#Region "SystemConf"
    ''' <summary>
    ''' Reports whether a LastEndPeriod row exists in SystemConf. A count of 1 or more gives True.
    ''' Any exception gives False with no message shown, so a database error looks the same as a
    ''' missing row.
    ''' </summary>
    Friend Function Exist_LastEndPeriod() As Boolean
        Try
            cmdText = " SELECT COUNT(PropertyName) FROM SystemConf WHERE PropertyName = 'LastEndPeriod'"
            RecordAffect = Execute_Scalar_Integer()
            If RecordAffect >= 1 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function

    'Lastest EndPeriod
    Friend Function Get_SystemConf_LastEndPeriod() As String
        ' Returns the stored LastEndPeriod as yyyy/mm/dd text on both drivers, because SQL Server
        ' style 111 and the MySQL '%Y/%m/%d' mask produce the same shape. On error it shows a
        ' message and returns an empty string.
        Dim Result As String = ""
        Try
            ' The driver name decides the date-formatting SQL. Any value other than "MySQL ODBC"
            ' takes the SQL Server branch.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(value1,'%Y/%m/%d') AS LastEndPeriod"
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), CAST(Value1 AS DATE) , 111 ) AS LastEndPeriod"
            End If
            cmdText = cmdText & " FROM SystemConf WHERE PropertyName = 'LastEndPeriod'"
            Result = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_SystemConf_LastEndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Stamps LastEndPeriod with the server's current date and time. It succeeds only when exactly
    ''' one row changes, so it returns False when the row is missing and also when the property name
    ''' appears more than once.
    ''' </summary>
    Friend Function Update_LastEndPeriod() As Boolean
        Try
            cmdText = " UPDATE SystemConf SET Value1 = GETDATE() WHERE PropertyName = 'LastEndPeriod'"
            RecordAffect = Execute_NonQuery()
            If RecordAffect = 1 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_LastEndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
#End Region

    ''' <summary>
    ''' Fills the "Document_Period" table with the distinct yyyy/mm months that contain open,
    ''' stock-updating, non-cancelled transactions. The months are sorted ascending so that they can
    ''' be processed oldest first.
    ''' </summary>
    Friend Function Select_Period_Transaction(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim W As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DISTINCT LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                ' The date is compared as text, which orders correctly only because both sides are
                ' zero-padded yyyy/mm/dd. For example, a Document_Modified formatted as yyyy/05/17
                ' passes when xLastEndPeriod is yyyy/05/01. xLastEndPeriod therefore has to keep
                ' that exact format, as returned by Get_SystemConf_LastEndPeriod.
                W = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
            Else
                ' LEFT(...,7) keeps the "yyyy/mm" part of the "yyyy/mm/dd" string, which gives the
                ' month key used as Period throughout.
                cmdText = " SELECT DISTINCT LEFT(CONVERT( VARCHAR(10), Document_Modified , 111 ),7) AS Document_Period"
                W = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            ' A transaction counts as open when EndPeriod is 0 or NULL. Both are checked, so rows
            ' where EndPeriod was never set are still included.
            cmdText = cmdText & " FROM Transac_Header" _
                            & " WHERE DocStatus NOT IN ('C') AND UpdateStk = 1 AND (EndPeriod = 0 OR EndPeriod IS NULL) AND" & W _
                            & " ORDER BY Document_Period"
            ' The return value of Fill_DataSet is ignored here, so Result is True whenever no
            ' exception occurs.
            Call Fill_DataSet(dsData, "Document_Period")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Period_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Fills "TransacHeader" with every open, stock-updating header since the last end period,
    ''' across all months. Each row carries its formatted date, its month key, and the van, type and
    ''' document identifiers needed to fetch detail lines.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim W As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                W = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
            Else
                ' This branch aliases the table as H in SELECT but not in the WHERE filter. That
                ' works because Transac_Header is the only table in the FROM clause.
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                W = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText = cmdText _
                            & " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk" _
                            & " FROM Transac_Header H" _
                            & " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND (H.EndPeriod = 0 OR H.EndPeriod IS NULL) AND " & W _
                            & " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,H.TransacType,H.DocNo"
            Call Fill_DataSet(dsData, "TransacHeader")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Same as the two-argument overload, with a second filter W2 that limits rows to one yyyy/mm
    ''' month. The caller can therefore step through the months listed by Select_Period_Transaction
    ''' one at a time.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xLastEndPeriod As String, ByVal xDocument_Period As String) As Boolean
        Dim W1 As String = ""
        Dim W2 As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                W1 = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
                ' xDocument_Period must be a seven-character "yyyy/mm" value, because it is
                ' compared for equality against LEFT(...,7) of the formatted date.
                W2 = " LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) = " & CSQ(xDocument_Period)
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                W1 = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
                W2 = " LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) = " & CSQ(xDocument_Period)
            End If
            cmdText = cmdText _
                            & " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk" _
                            & " FROM Transac_Header H" _
                            & " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND (H.EndPeriod = 0 OR H.EndPeriod IS NULL) AND " & W1 & " AND " & W2 _
                            & " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,H.TransacType,H.DocNo"
            Call Fill_DataSet(dsData, "TransacHeader")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Fills "TransacDetail" with the item lines of one document. A document is identified by DocNo
    ''' plus TransacType, the same pair the joined queries use, because DocNo alone can repeat
    ''' across types. On error it shows a message and returns the DataSet as passed in.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xTransacType As String) As DataSet
        Try
            cmdText = " SELECT D.ItemCode,D.Cost,D.Qty,D.RTypeCode,D.AdjIncrease" _
                            & " FROM Transac_Detail D" _
                            & " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.TransacType = " & CSQ(xTransacType) _
                            & " ORDER BY D.ItemCode"
            Call Fill_DataSet(dsData, "TransacDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Joined form of Select_Transac_Header: one row per detail line, with the header columns
    ''' repeated on each line. The ORDER BY puts ItemCode before TransacType and DocNo, so all
    ''' movements of one item for a van on one modified date come together.
    ''' </summary>
    Friend Function Select_Transaction_New(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim W As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                W = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                W = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText = cmdText _
                            & " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk" _
                            & " ,D.ItemCode,D.Cost,D.Qty,D.RTypeCode,D.AdjIncrease" _
                            & " FROM Transac_Header H INNER JOIN Transac_Detail D" _
                            & " ON H.TransacType = D.TransacType AND H.DocNo = D.DocNo" _
                            & " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND (H.EndPeriod = 0 OR H.EndPeriod IS NULL) AND " & W _
                            & " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,D.ItemCode,H.TransacType,H.DocNo"
            Call Fill_DataSet(dsData, "Transaction")
            Result = True
        Catch ex As Exception
            Result = False
            ' The message caption reads "Select_Transaction" although the method is
            ' Select_Transaction_New, so the caption alone cannot tell the two apart.
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

#Region "MonthlyStkBal"


    ''' <summary>
    ''' One MonthlyStkBal row held in memory. VanNo, ItemCode and Period are its key. The BF,
    ''' Received, Issued and Balance pairs hold the quantity and value of good stock, and the nested
    ''' Damage holds the same figures from the *Damage columns. IsRecord is not a column; it records
    ''' whether the row was found in the table.
    ''' </summary>
    Public Structure MonthlyStkBal
        Friend IsRecord As Boolean
        Friend VanNo As String
        Friend ItemCode As String
        Friend Period As String
        Friend PackSize As Integer
        Friend Cost As Double
        Friend BFQty As Integer
        Friend BFVal As Double
        Friend ReceivedQty As Integer
        Friend ReceivedVal As Double
        Friend IssuedQty As Integer
        Friend IssuedVal As Double
        Friend BalanceQty As Integer
        Friend BalanceVal As Double
        Friend Damage As Damage
    End Structure
    ''' <summary>
    ''' Damaged-stock figures for a MonthlyStkBal row. Each field maps to the same-named column with
    ''' the suffix "Damage" added.
    ''' </summary>
    Public Structure Damage
        Friend BFQty As Integer
        Friend BFVal As Double
        Friend ReceivedQty As Integer
        Friend ReceivedVal As Double
        Friend IssuedQty As Integer
        Friend IssuedVal As Double
        Friend BalanceQty As Integer
        Friend BalanceVal As Double
    End Structure

    ''' <summary>
    ''' Loads one van/item/month row into rMonthlyStkBal and returns True whether or not the row
    ''' exists. Only an exception gives False.
    ''' </summary>
    Friend Function Get_MonthlyStkBal(ByRef rMonthlyStkBal As MonthlyStkBal, ByVal xPeriod As String, ByVal xVanNo As String, ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT VanNo,ItemCode,Period,PackSize,Cost" _
                            & " ,BFQty,BFVal,ReceivedQty,ReceivedVal,IssuedQty,IssuedVal,BalanceQty,BalanceVal" _
                            & " ,BFQtyDamage,BFValDamage,ReceivedQtyDamage,ReceivedValDamage,IssuedQtyDamage,IssuedValDamage,BalanceQtyDamage,BalanceValDamage" _
                            & " FROM MonthlyStkBal WHERE Period = " & CSQ(xPeriod) & " AND VanNo = " & CSQ(xVanNo) & " AND ItemCode = " & CSQ(xItemCode)
            Call Execute_Reader()
            ' At most one row is read. If several matched, only the first is used.
            If Odbc_Dr.Read Then
                rMonthlyStkBal.IsRecord = True
                ' Every column is read through CV before it is assigned, which keeps the
                ' conversion to the field types in one place.
                rMonthlyStkBal.VanNo = CV.String(Odbc_Dr("VanNo"))
                rMonthlyStkBal.ItemCode = CV.String(Odbc_Dr("ItemCode"))
                rMonthlyStkBal.Period = CV.String(Odbc_Dr("Period"))
                rMonthlyStkBal.PackSize = CV.Integer(Odbc_Dr("PackSize"))
                rMonthlyStkBal.Cost = CV.Double(Odbc_Dr("Cost"))
                rMonthlyStkBal.BFQty = CV.Integer(Odbc_Dr("BFQty"))
                rMonthlyStkBal.BFVal = CV.Double(Odbc_Dr("BFVal"))
                rMonthlyStkBal.ReceivedQty = CV.Integer(Odbc_Dr("ReceivedQty"))
                rMonthlyStkBal.ReceivedVal = CV.Double(Odbc_Dr("ReceivedVal"))
                rMonthlyStkBal.IssuedQty = CV.Integer(Odbc_Dr("IssuedQty"))
                rMonthlyStkBal.IssuedVal = CV.Double(Odbc_Dr("IssuedVal"))
                rMonthlyStkBal.BalanceQty = CV.Integer(Odbc_Dr("BalanceQty"))
                rMonthlyStkBal.BalanceVal = CV.Double(Odbc_Dr("BalanceVal"))
                rMonthlyStkBal.Damage.BFQty = CV.Integer(Odbc_Dr("BFQtyDamage"))
                rMonthlyStkBal.Damage.BFVal = CV.Double(Odbc_Dr("BFValDamage"))
                rMonthlyStkBal.Damage.ReceivedQty = CV.Integer(Odbc_Dr("ReceivedQtyDamage"))
                rMonthlyStkBal.Damage.ReceivedVal = CV.Double(Odbc_Dr("ReceivedValDamage"))
                rMonthlyStkBal.Damage.IssuedQty = CV.Integer(Odbc_Dr("IssuedQtyDamage"))
                rMonthlyStkBal.Damage.IssuedVal = CV.Double(Odbc_Dr("IssuedValDamage"))
                rMonthlyStkBal.Damage.BalanceQty = CV.Integer(Odbc_Dr("BalanceQtyDamage"))
                rMonthlyStkBal.Damage.BalanceVal = CV.Double(Odbc_Dr("BalanceValDamage"))
            Else
                ' When no row exists, only the key fields and IsRecord are set, and every other
                ' field keeps whatever the caller passed in. The caller should start from a fresh
                ' structure. IsRecord = False later makes Save_MonthlyStkBal insert rather than
                ' update.
                rMonthlyStkBal.IsRecord = False
                rMonthlyStkBal.VanNo = xVanNo
                rMonthlyStkBal.ItemCode = xItemCode
                rMonthlyStkBal.Period = xPeriod
            End If
            ' The reader is closed on both paths because the class shares Odbc_Dr. If an exception
            ' occurs before this line, the reader is not closed here.
            Odbc_Dr.Close()
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Sets only the brought-forward fields from the closing balance of the nearest earlier month
    ''' for the same van and item. All other fields of rMonthlyStkBal are left untouched.
    ''' </summary>
    Friend Function Get_MonthlyStkBal_BF(ByRef rMonthlyStkBal As MonthlyStkBal, ByVal xPeriod As String, ByVal xVanNo As String, ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT VanNo,ItemCode,Period,PackSize,Cost" _
                            & " ,BFQty,BFVal,ReceivedQty,ReceivedVal,IssuedQty,IssuedVal,BalanceQty,BalanceVal" _
                            & " ,BFQtyDamage,BFValDamage,ReceivedQtyDamage,ReceivedValDamage,IssuedQtyDamage,IssuedValDamage,BalanceQtyDamage,BalanceValDamage" _
                            & " FROM MonthlyStkBal WHERE Period < " & CSQ(xPeriod) & " AND VanNo = " & CSQ(xVanNo) & " AND ItemCode = " & CSQ(xItemCode) _
                            & " ORDER BY Period DESC"
            Call Execute_Reader()
            If Odbc_Dr.Read Then
                rMonthlyStkBal.BFQty = CV.Integer(Odbc_Dr("BalanceQty"))
                rMonthlyStkBal.BFVal = CV.Double(Odbc_Dr("BalanceVal"))
                rMonthlyStkBal.Damage.BFQty = CV.Integer(Odbc_Dr("BalanceQtyDamage"))
                rMonthlyStkBal.Damage.BFVal = CV.Double(Odbc_Dr("BalanceValDamage"))
            Else
                ' With no earlier month on record, the item starts the period with zero quantity
                ' and value, both good and damaged.
                rMonthlyStkBal.BFQty = 0
                rMonthlyStkBal.BFVal = 0
                rMonthlyStkBal.Damage.BFQty = 0
                rMonthlyStkBal.Damage.BFVal = 0
            End If
            Odbc_Dr.Close()
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_MonthlyStkBal_BF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Fills "MonthlyStkBal" with the closing balances of every van and item for one period. Unlike
    ''' the other Select methods, it returns Fill_DataSet's own result instead of forcing True.
    ''' </summary>
    Friend Function Select_MonthlyStkBal(ByRef dsData As DataSet, ByVal xLast_EndPeriod As String) As Boolean
        Try
            cmdText = " SELECT Period,VanNo,ItemCode" _
                    & " ,BalanceQty,BalanceVal" _
                    & " ,BalanceQtyDamage,BalanceValDamage" _
                    & " FROM MonthlyStkBal WHERE Period = " & CSQ(xLast_EndPeriod) _
                    & " ORDER BY Period,VanNo,ItemCode"
            Result = Fill_DataSet(dsData, "MonthlyStkBal")
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    'Current_Period_Monthly
    Friend Function Get_Current_Period_MonthlyStkBal() As String
        ' Returns the latest period stored in MonthlyStkBal. The query sorts periods descending
        ' and a scalar read takes the first value, so the result is the highest yyyy/mm text.
        ' Returns an empty string on error or when the table is empty.
        Dim Result As String = ""
        Try
            cmdText = " SELECT DISTINCT Period" _
                            & " FROM MonthlyStkBal ORDER BY Period DESC"
            Result = Execute_Scalar_String()
        Catch ex As Exception
            Result = ""
        End Try
        Return Result
    End Function

    'For EndPeriod
    Friend Function Get_Current_Period_Transaction(ByVal xLastEndPeriod As String) As String
        ' Returns the latest yyyy/mm month among open, stock-updating transactions since
        ' xLastEndPeriod, or an empty string when there are none or on error. It uses the same
        ' filter as Select_Period_Transaction but sorts descending so that the scalar read picks
        ' the newest month.
        Dim Result As String = ""
        Dim W As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DISTINCT LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                W = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT DISTINCT LEFT(CONVERT( VARCHAR(10), Document_Modified , 111 ),7) AS Document_Period"
                W = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText = cmdText & " FROM Transac_Header" _
                            & " WHERE DocStatus NOT IN ('C') AND UpdateStk = 1 AND (EndPeriod = 0 OR EndPeriod IS NULL) AND " & W _
                            & " ORDER BY Document_Period DESC"
            Result = Execute_Scalar_String()

        Catch ex As Exception
            Result = ""
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Fills "StockOnVan" with on-hand, damaged and brought-forward quantities per van and item,
    ''' plus each van's warehouse flags.
    ''' </summary>
    Friend Function Select_StockOnVan(ByRef dsStock As DataSet) As DataSet
        Try
            ' Both joins are inner joins, so a stock row whose item is missing from Item, or whose
            ' van is missing from Van, is left out.
            cmdText = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty, S.BFQty" _
                            & " ,Van.IsWarehouse,Van.WHCode" _
                            & " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode" _
                            & " INNER JOIN Van ON S.VanNo = Van.VanNo" _
                            & " ORDER BY S.VanNo, S.ItemCode"
            Call Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_StockOnVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsStock
    End Function

    ''' <summary>
    ''' Same as Select_StockOnVan but optionally limited to the branches in a comma-separated list.
    ''' </summary>
    Friend Function Select_StockOnVan_byFilterBranchs(ByRef dsStock As DataSet, ByVal iFilterBranchs As String) As DataSet
        Try
            cmdText = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty, S.BFQty" _
                            & " ,Van.IsWarehouse,Van.WHCode" _
                            & " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode" _
                            & " INNER JOIN Van ON S.VanNo = Van.VanNo"
            ' An empty filter adds no WHERE clause and returns every branch. A Nothing argument
            ' would throw on .Length and be reported through the message box.
            If iFilterBranchs.Length > 0 Then
                cmdText = cmdText & " WHERE S.BranchCode IN (" & Quote_List(iFilterBranchs) & ")"
            End If
            ' Sorting on Van.VanNo gives the same order as S.VanNo, because the join makes the two
            ' equal.
            cmdText = cmdText & " ORDER BY Van.VanNo, S.ItemCode"
            Call Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_StockOnVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsStock
    End Function

    ''' <summary>
    ''' Fills "Transaction" with header and detail lines for one month, chosen by the first seven
    ''' characters of DocDate rather than by Document_Modified. Unlike the end-period selects, it
    ''' does not check UpdateStk or EndPeriod, so closed documents are included.
    ''' </summary>
    Friend Function Select_Transaction(ByRef dsData As DataSet, ByVal iPeriod As String) As DataSet
        Try
            cmdText = " SELECT H.DocDate,H.FromVanNo,H.VanNo,LEFT(H.DocDate,7) AS DocPeriod,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk" _
                            & " ,D.ItemCode,D.Cost,D.Qty,D.RTypeCode ,D.AdjIncrease" _
                            & " FROM Transac_Header H INNER JOIN Transac_Detail D" _
                            & " ON H.TransacType = D.TransacType AND H.DocNo = D.DocNo" _
                            & " WHERE LEFT(H.DocDate,7) = " & CSQ(iPeriod) & " AND H.DocStatus <> 'C'" _
                            & " ORDER BY H.DocDate,H.FromVanNo,H.VanNo,D.ItemCode,H.TransacType,H.DocNo"
            Call Fill_DataSet(dsData, "Transaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Month selection as in Select_Transaction, optionally restricted to the given branches
    ''' through the header's BranchCode.
    ''' </summary>
    Friend Function Select_Transaction_byFilterBranchs(ByRef dsData As DataSet, ByVal iPeriod As String, ByVal iFilterBranchs As String) As DataSet
        Try
            cmdText = " SELECT H.DocDate,H.FromVanNo,H.VanNo,LEFT(H.DocDate,7) AS DocPeriod,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk" _
                            & " ,D.ItemCode,D.Cost,D.Qty,D.RTypeCode ,D.AdjIncrease" _
                            & " FROM Transac_Header H INNER JOIN Transac_Detail D" _
                            & " ON H.TransacType = D.TransacType AND H.DocNo = D.DocNo" _
                            & " WHERE LEFT(H.DocDate,7) = " & CSQ(iPeriod) & " AND H.DocStatus <> 'C'"
            ' The branch condition is added with AND because the WHERE clause already exists at
            ' this point. An empty list leaves all branches in.
            If iFilterBranchs.Length > 0 Then
                cmdText = cmdText & " AND H.BranchCode IN (" & Quote_List(iFilterBranchs) & ")"
            End If
            cmdText = cmdText & " ORDER BY H.DocDate,H.FromVanNo,H.VanNo,D.ItemCode,H.TransacType,H.DocNo"
            Call Fill_DataSet(dsData, "Transaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Normalises a comma-separated list for an SQL IN clause. Each item is trimmed, one pair of
    ''' surrounding single quotes is removed with doubled quotes inside it undone, and the item is
    ''' passed through CSQ. For example, "'A01', B02" is split into "A01" and "B02" before CSQ is
    ''' applied to each. A comma inside a value always splits it in two.
    ''' </summary>
    Private Function Quote_List(ByVal xList As String) As String
        Dim Items As String() = xList.Split(","c)
        For i As Integer = 0 To Items.Length - 1
            Dim Value As String = Items(i).Trim()
            ' The length check of 2 or more keeps a lone "'" from being treated as an
            ' opening-and-closing pair and cut to an invalid substring.
            If Value.Length >= 2 AndAlso Value.StartsWith("'") AndAlso Value.EndsWith("'") Then
                Value = Value.Substring(1, Value.Length - 2).Replace("''", "'")
            End If
            Items(i) = CSQ(Value)
        Next
        Return String.Join(",", Items)
    End Function

    ''' <summary>
    ''' Returns IsIncrement for a refund type as an integer. Any error, including an unknown code,
    ''' gives 0, so callers cannot tell a failed lookup from a stored 0.
    ''' </summary>
    Friend Function Get_Refund_IsIncrement(ByVal iRTypeCode As String) As Integer
        Dim Result As Integer
        Try
            cmdText = " SELECT IsIncrement FROM RefundType WHERE RTypeCode = " & CSQ(iRTypeCode)
            Result = Execute_Scalar_Integer()
        Catch ex As Exception
            Result = 0
        End Try
        Return Result
    End Function

#Region "Delete MonthlyStkBal"

    ''' <summary>
    ''' Deletes the month iPeriod and every later month for all vans and items, using the same text
    ''' comparison as the other period filters. It returns False when nothing was deleted, which is
    ''' not an error, and logs the statement only when rows were removed.
    ''' </summary>
    Friend Function Delete_MonthlyStkBal_Over(ByVal iPeriod As String) As Boolean
        Try
            cmdText = "DELETE FROM MonthlyStkBal WHERE Period >= " & CSQ(iPeriod)
            RecordAffect = Execute_NonQuery()
            If RecordAffect > 0 Then
                Result = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_MonthlyStkBal_Over", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Deletes the single row for one van, item and month. It returns False when the row did not
    ''' exist and logs only a successful delete.
    ''' </summary>
    Friend Function Delete_MonthlyStkBal(ByVal iVanNo As String, ByVal iItemCode As String, ByVal iPeriod As String) As Boolean
        Try
            cmdText = "DELETE FROM MonthlyStkBal WHERE VanNo = " & CSQ(iVanNo) _
                    & " AND ItemCode = " & CSQ(iItemCode) _
                    & " AND Period = " & CSQ(iPeriod)
            RecordAffect = Execute_NonQuery()
            If RecordAffect > 0 Then
                Result = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

#End Region

    ''' <summary>
    ''' Writes rMonthlyStkBal back, choosing by IsRecord: UPDATE on the key when the row was found
    ''' by Get_MonthlyStkBal, and INSERT otherwise. Success means exactly one row was affected, so
    ''' an UPDATE whose key no longer exists returns False.
    ''' </summary>
    Friend Function Save_MonthlyStkBal(ByVal rMonthlyStkBal As MonthlyStkBal) As Boolean
        Try
            If rMonthlyStkBal.IsRecord Then
                cmdText = " UPDATE MonthlyStkBal" _
                            & " SET PackSize = " & rMonthlyStkBal.PackSize _
                            & ",Cost = " & rMonthlyStkBal.Cost _
                            & ",BFQty = " & rMonthlyStkBal.BFQty _
                            & ",BFVal = " & rMonthlyStkBal.BFVal _
                            & ",ReceivedQty = " & rMonthlyStkBal.ReceivedQty _
                            & ",ReceivedVal = " & rMonthlyStkBal.ReceivedVal _
                            & ",IssuedQty = " & rMonthlyStkBal.IssuedQty _
                            & ",IssuedVal = " & rMonthlyStkBal.IssuedVal _
                            & ",BalanceQty = " & rMonthlyStkBal.BalanceQty _
                            & ",BalanceVal = " & rMonthlyStkBal.BalanceVal _
                            & ",BFQtyDamage = " & rMonthlyStkBal.Damage.BFQty _
                            & ",BFValDamage = " & rMonthlyStkBal.Damage.BFVal _
                            & ",ReceivedQtyDamage = " & rMonthlyStkBal.Damage.ReceivedQty _
                            & ",ReceivedValDamage = " & rMonthlyStkBal.Damage.ReceivedVal _
                            & ",IssuedQtyDamage = " & rMonthlyStkBal.Damage.IssuedQty _
                            & ",IssuedValDamage = " & rMonthlyStkBal.Damage.IssuedVal _
                            & ",BalanceQtyDamage = " & rMonthlyStkBal.Damage.BalanceQty _
                            & ",BalanceValDamage = " & rMonthlyStkBal.Damage.BalanceVal _
                            & " WHERE VanNo = " & CSQ(rMonthlyStkBal.VanNo) _
                            & " AND ItemCode = " & CSQ(rMonthlyStkBal.ItemCode) _
                            & " AND Period = " & CSQ(rMonthlyStkBal.Period)
            Else
                ' The column list and VALUES list must stay in the same order. Adding a field
                ' means editing both lists, and the UPDATE branch as well.
                cmdText = " INSERT INTO MonthlyStkBal" _
                            & " (VanNo,ItemCode,Period,PackSize,Cost" _
                            & ",BFQty,BFVal,ReceivedQty,ReceivedVal,IssuedQty,IssuedVal,BalanceQty,BalanceVal" _
                            & ",BFQtyDamage,BFValDamage,ReceivedQtyDamage,ReceivedValDamage,IssuedQtyDamage,IssuedValDamage,BalanceQtyDamage,BalanceValDamage" _
                            & ") VALUES( " _
                            & CSQ(rMonthlyStkBal.VanNo) & "," & CSQ(rMonthlyStkBal.ItemCode) & "," & CSQ(rMonthlyStkBal.Period) & "," _
                            & rMonthlyStkBal.PackSize & "," & rMonthlyStkBal.Cost & "," _
                            & rMonthlyStkBal.BFQty & "," & rMonthlyStkBal.BFVal & "," _
                            & rMonthlyStkBal.ReceivedQty & "," & rMonthlyStkBal.ReceivedVal & "," _
                            & rMonthlyStkBal.IssuedQty & "," & rMonthlyStkBal.IssuedVal & "," _
                            & rMonthlyStkBal.BalanceQty & "," & rMonthlyStkBal.BalanceVal & "," _
                            & rMonthlyStkBal.Damage.BFQty & "," & rMonthlyStkBal.Damage.BFVal & "," _
                            & rMonthlyStkBal.Damage.ReceivedQty & "," & rMonthlyStkBal.Damage.ReceivedVal & "," _
                            & rMonthlyStkBal.Damage.IssuedQty & "," & rMonthlyStkBal.Damage.IssuedVal & "," _
                            & rMonthlyStkBal.Damage.BalanceQty & "," & rMonthlyStkBal.Damage.BalanceVal _
                            & ")"
            End If
            RecordAffect = Execute_NonQuery()
            If RecordAffect = 1 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Save_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

#End Region

#Region "Transaction"

    ''' <summary>
    ''' Marks every non-cancelled header whose DocDate starts with the given yyyy/mm as closed.
    ''' Success requires at least one changed row, and only a successful update is logged.
    ''' </summary>
    Friend Function Update_Transac_EndPeriod(ByVal iPeriod_yyyymm As String) As Boolean
        Try
            ' last_modified is assigned to itself, so the statement names that column while
            ' leaving its stored value unchanged.
            cmdText = " UPDATE Transac_Header SET EndPeriod = 1,last_modified = last_modified" _
                    & " WHERE Left(DocDate,7) = " & CSQ(iPeriod_yyyymm) & " AND DocStatus <> 'C'"
            RecordAffect = Execute_NonQuery()
            If RecordAffect > 0 Then
                Result = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_Transac_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Same as the one-argument overload but for a single DocNo within the month. TransacType is
    ''' not checked, so every type sharing that DocNo in the month is marked.
    ''' </summary>
    Friend Function Update_Transac_EndPeriod(ByVal iPeriod_yyyymm As String, ByVal byDocNo As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET EndPeriod = 1,last_modified = last_modified" _
                    & " WHERE Left(DocDate,7) = " & CSQ(iPeriod_yyyymm) & " AND DocStatus <> 'C' AND DocNo = " & CSQ(byDocNo)
            RecordAffect = Execute_NonQuery()
            If RecordAffect > 0 Then
                Result = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_Transac_EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Closes one document identified by DocNo and TransacType, and stamps EndPeriodDate with the
    ''' server time. Unlike Update_Transac_EndPeriod, it ignores DocStatus and the month and writes
    ''' no log entry.
    ''' </summary>
    Friend Function EndPeriod_Document(ByVal xDocNo As String, ByVal xTransacType As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET EndPeriod = 1,EndPeriodDate = GETDATE()" _
                    & " WHERE DocNo = " & CSQ(xDocNo) & " AND TransacType = " & CSQ(xTransacType)
            RecordAffect = Execute_NonQuery()
            If RecordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "EndPeriod_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

#End Region

End Class
