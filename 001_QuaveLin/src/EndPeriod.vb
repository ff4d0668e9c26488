''' <summary>
''' Runs the SQL for an end-of-period stock close: it records the close time in SystemConf, lists
''' open year/month periods and documents from Transac_Header and Transac_Detail, and reads, deletes
''' and saves per-van, per-item rows in MonthlyStkBal. Each method writes its statement into the
''' shared cmdText before calling an inherited execute or fill helper, so that order must hold. Date
''' text is built per driver, date_format for MySQL ODBC and CONVERT style 111 otherwise, and cutoff
''' strings are compared against it as text. A MonthlyStkBal value moves from the Get methods into
''' Save_MonthlyStkBal. Most errors are shown in a message box and end as False, empty text or the
''' dataset as it stands.
''' </summary>
Public Class EndPeriod
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field. The execute and fill helpers take no SQL argument, so
    ''' they run whatever was last assigned here. Every method below starts with a plain assignment
    ''' and then appends with &amp;=, so no text from an earlier call carries over.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Private _ERR As String
    ''' <summary>
    ''' Result and RecordAffect are instance fields shared by all methods. Each method overwrites
    ''' them before reading them, so their values only mean something right after the call that set
    ''' them. Result is the usual return value, and RecordAffect holds a row count or scalar from
    ''' the last helper call.
    ''' </summary>
    Dim Result As Boolean
    Dim RecordAffect As Integer
    ''' <summary>
    ''' Totals for damaged stock, kept apart from the main totals and mapped to the MonthlyStkBal
    ''' columns that carry the Damage suffix. Quantities are whole numbers and values are Double,
    ''' each as brought-forward, received, issued and balance figures.
    ''' </summary>
    Structure Damage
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
    ''' One MonthlyStkBal row keyed by VanNo, ItemCode and Period, as read by Get_MonthlyStkBal and
    ''' written back by Save_MonthlyStkBal.
    ''' </summary>
    Structure MonthlyStkBal
        ''' <summary>
        ''' True when the row was found in the table. Save_MonthlyStkBal then updates that row;
        ''' otherwise it inserts a new row under the three keys.
        ''' </summary>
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
        ''' <summary>
        ''' Damage-stock figures for the same van, item and period, stored in the same table row as
        ''' the main figures.
        ''' </summary>
        Friend Damage As Damage
    End Structure

    Friend ReadOnly Property [ERR]() As String
        Get
            Return _ERR
        End Get
    End Property
    ''' <summary>
    ''' Reports whether a LastEndPeriod row exists in SystemConf. A count of 1 or more gives True,
    ''' and 0 gives False. A failed query also gives False with no message, so the caller cannot
    ''' tell a missing row from a database error. Pairs with Update_LastEndPeriod, which changes an
    ''' existing row, and Add_LastEndPeriod, which inserts one.
    ''' </summary>
    Friend Function Exist_LastEndPeriod() As Boolean
        Try
            cmdText = " SELECT COUNT(PropertyName) FROM SystemConf WHERE PropertyName = 'LastEndPeriod'"
            RecordAffect = Execute_Scalar_Integer(False)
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
    ''' <summary>
    ''' Returns the stored close time as text, to be used as the xLastEndPeriod cutoff in the select
    ''' methods. Under MySQL ODBC it keeps the time, giving yyyy/mm/dd hh:mm:ss. Otherwise CONVERT
    ''' style 111 gives yyyy/mm/dd only, so a cutoff keeps the format of the driver it came from. On
    ''' error it shows a message and returns an empty string.
    ''' </summary>
    Friend Function Get_SystemConf_LastEndPeriod() As String
        Dim xResult As String = ""
        Try

            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(value1,'%Y/%m/%d %T') AS LastEndPeriod"
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), CAST(Value1 AS DATE) , 111 ) AS LastEndPeriod"
            End If
            cmdText &= " FROM SystemConf WHERE PropertyName = 'LastEndPeriod'"
            xResult = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_SystemConf_LastEndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return xResult
    End Function
    ''' <summary>
    ''' Overwrites the LastEndPeriod row with the client's current date and time in Value1 and the
    ''' database server's time in Value2. It returns True only when exactly one row changes. No rows
    ''' (the row is missing) or several rows (duplicates) both give False. A thrown error also gives
    ''' False, after a message.
    ''' </summary>
    Friend Function Update_LastEndPeriod() As Boolean
        Try
            'ทำการ Execute เสร็จสิ้นแล้ว Update SystemConf
            'Update PropertyName to LastEndPeriod
            Dim str_value As String = ""

            ' Value1 is the text of LANRERO.CurrentDate and CurrentTime_HHmmss joined by a space.
            ' Get_SystemConf_LastEndPeriod later formats this value into the cutoff string.
            str_value = LANRERO.CurrentDate & " " & LANRERO.CurrentTime_HHmmss
            cmdText = " UPDATE SystemConf SET Value1 = " & CSQ(str_value) & " ,Value2 = GETDATE() WHERE PropertyName = 'LastEndPeriod'"
            RecordAffect = Execute_NonQuery(False)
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
    ''' <summary>
    ''' Inserts the LastEndPeriod row for the case where none exists, with the same Value1 and
    ''' Value2 as Update_LastEndPeriod. Success again means exactly one affected row.
    ''' </summary>
    Friend Function Add_LastEndPeriod() As Boolean
        Try
            'ทำการ Execute เสร็จสิ้นแล้ว Update SystemConf
            'Update PropertyName to LastEndPeriod
            Dim xSeq As Integer = 0
            ' Seq is taken as the highest existing Seq plus one, e.g. a maximum of 7 gives 8.
            ' Reading the maximum and inserting the row are two separate statements.
            cmdText = " select max(seq) from SystemConf"
            xSeq = Execute_Scalar_Integer(False)
            xSeq += 1
            Dim str_value As String = ""

            str_value = LANRERO.CurrentDate & " " & LANRERO.CurrentTime_HHmmss
            ' Value2 takes GETDATE() from the server while Value1 holds the client-built text. Seq
            ' goes in unquoted, as a number.
            cmdText = " INSERT INTO SystemConf (PropertyName,Value2,Value1,Seq) values  ('LastEndPeriod' ,GETDATE() ," & CSQ(str_value) & "," & xSeq & " )"
            RecordAffect = Execute_NonQuery(False)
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
    ''' <summary>
    ''' Lists each distinct year/month that has open documents: DocStatus not C, UpdateStk = 1 and
    ''' EndPeriod 0 or NULL. Cutting the yyyy/mm/dd text to 7 characters with LEFT keeps yyyy/mm, so
    ''' all documents in a month collapse into one row, in ascending order. Rows go into the
    ''' Document_Period table of dsData. True means no exception, not that rows were found.
    ''' </summary>
    Friend Function Select_Period_Transaction(ByRef dsData As DataSet) As Boolean
        Try
            'Select Transaction Between LastEndPeriod Until Current
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DISTINCT LEFT(date_format(Document_Modified,'%Y/%m/%d %T'),7) AS Document_Period"
            Else
                cmdText = " SELECT DISTINCT LEFT(CONVERT( VARCHAR(10), Document_Modified , 111 ),7) AS Document_Period"
            End If
            cmdText &= " FROM Transac_Header WHERE DocStatus NOT IN ('C') AND UpdateStk = 1 AND (EndPeriod = 0 OR EndPeriod IS NULL) ORDER BY Document_Period"
            Fill_DataSet(dsData, "Document_Period")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Period_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Same period list, but only for documents whose Document_Modified text is at or after the
    ''' cutoff. Both sides are zero-padded, year-first strings (yyyy/mm/dd hh:mm:ss under MySQL,
    ''' yyyy/mm/dd otherwise). Because of that, comparing them character by character orders them
    ''' like the dates they hold.
    ''' </summary>
    Friend Function Select_Period_Transaction(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim SQLnSTR As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DISTINCT LEFT(date_format(Document_Modified,'%Y/%m/%d %T'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d %T') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT DISTINCT LEFT(CONVERT( VARCHAR(10), Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText &= " FROM Transac_Header WHERE DocStatus NOT IN ('C') AND UpdateStk = 1 AND (EndPeriod = 0 OR EndPeriod IS NULL) AND" & SQLnSTR
            cmdText &= " ORDER BY Document_Period"
            Fill_DataSet(dsData, "Document_Period")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Period_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Manual variant that drops the EndPeriod test. Documents already marked closed at or after
    ''' the cutoff are therefore listed again alongside open ones.
    ''' </summary>
    Friend Function Select_Period_Transaction_Manual(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim SQLnSTR As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DISTINCT LEFT(date_format(Document_Modified,'%Y/%m/%d %T'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d %T') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT DISTINCT LEFT(CONVERT( VARCHAR(10), Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText &= " FROM Transac_Header WHERE DocStatus NOT IN ('C') AND UpdateStk = 1 AND" & SQLnSTR
            cmdText &= " ORDER BY Document_Period"
            Fill_DataSet(dsData, "Document_Period")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Period_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Returns one row per open, stock-counting header at or after the cutoff into the
    ''' TransacHeader table. Rows are ordered by modification time, then van fields, type and
    ''' number. Under MySQL DocumentModified keeps the time of day; under the other driver it is the
    ''' date only. Document_Period is yyyy/mm under both.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim SQLnSTR As String = ""
        Try
            'Select Transaction Between LastEndPeriod Until Current
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d %T') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d %T') >= " & CSQ(xLastEndPeriod)
            Else
                ' The H alias appears in this branch's select list, but the cutoff condition names
                ' Document_Modified without it. Both resolve to the same column because
                ' Transac_Header is the only table in the query.
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText &= " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk"
            cmdText &= " FROM Transac_Header H"
            cmdText &= " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND (H.EndPeriod = 0 OR H.EndPeriod IS NULL) AND " & SQLnSTR
            cmdText &= " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,H.TransacType,H.DocNo"
            Fill_DataSet(dsData, "TransacHeader")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Manual variant of the header list without the EndPeriod test, so closed and open documents
    ''' after the cutoff both come back. Order and table name stay the same.
    ''' </summary>
    Friend Function Select_Transac_Header_Manual(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim SQLnSTR As String = ""
        Try
            'Select Transaction Between LastEndPeriod Until Current
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d %T') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d %T') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText &= " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk"
            cmdText &= " FROM Transac_Header H"
            cmdText &= " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND " & SQLnSTR
            cmdText &= " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,H.TransacType,H.DocNo"
            Fill_DataSet(dsData, "TransacHeader")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Narrows the header list to one yyyy/mm period as well as the cutoff. For example, passing a
    ''' Document_Period value from Select_Period_Transaction returns just that month's open
    ''' documents. Under MySQL, both the cutoff test and DocumentModified use the date without the
    ''' time here.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet, ByVal xLastEndPeriod As String, ByVal xDocument_Period As String) As Boolean
        Dim SQLnSTR As String = ""
        Dim SQLnPeriod As String = ""
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
                SQLnPeriod = " LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) = " & CSQ(xDocument_Period)
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
                SQLnPeriod = " LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) = " & CSQ(xDocument_Period)
            End If
            cmdText &= " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk"
            cmdText &= " FROM Transac_Header H"
            cmdText &= " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND (H.EndPeriod = 0 OR H.EndPeriod IS NULL) AND " & SQLnSTR & " AND " & SQLnPeriod
            cmdText &= " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,H.TransacType,H.DocNo"
            Fill_DataSet(dsData, "TransacHeader")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Fetches the item lines of one document into the TransacDetail table, sorted by item code.
    ''' Lines are matched on both DocNo and TransacType because that pair is what links detail to
    ''' header elsewhere. It hands back the same dataset it was given. On error the message is shown
    ''' and the dataset is returned as it stands.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet, ByVal xDocNo As String, ByVal xTransacType As String) As DataSet
        Try
            cmdText = " SELECT D.ItemCode,D.Cost,D.Qty,D.RTypeCode,D.AdjIncrease"
            cmdText &= " FROM Transac_Detail D"
            cmdText &= " WHERE D.DocNo = " & CSQ(xDocNo) & " AND D.TransacType = " & CSQ(xTransacType)
            cmdText &= " ORDER BY D.ItemCode"
            Fill_DataSet(dsData, "TransacDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Joins headers to their detail lines, so each row is one item line carrying its document's
    ''' fields, for open, stock-counting documents at or after the cutoff. Rows are sorted by
    ''' Document_Modified, then FromVanNo, VanNo and ItemCode, ahead of type and number. Lines for
    ''' the same van and item that share a modification time therefore sit together.
    ''' </summary>
    Friend Function Select_Transaction_New(ByRef dsData As DataSet, ByVal xLastEndPeriod As String) As Boolean
        Dim SQLnSTR As String = ""
        Try
            'Select Transaction Between LastEndPeriod Until Current
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT date_format(Document_Modified,'%Y/%m/%d') AS DocumentModified ,LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT CONVERT( VARCHAR(10), H.Document_Modified , 111 ) AS DocumentModified ,LEFT(CONVERT( VARCHAR(10), H.Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText &= " ,H.DocDate,H.FromVanNo,H.VanNo ,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk"
            cmdText &= " ,D.ItemCode,D.Cost,D.Qty,D.RTypeCode,D.AdjIncrease"
            cmdText &= " FROM Transac_Header H"
            ' An inner join, so headers without any detail line do not appear.
            cmdText &= " INNER JOIN Transac_Detail D ON H.TransacType = D.TransacType AND H.DocNo = D.DocNo"
            cmdText &= " WHERE H.DocStatus NOT IN ('C') AND H.UpdateStk = 1 AND (H.EndPeriod = 0 OR H.EndPeriod IS NULL) AND " & SQLnSTR
            cmdText &= " ORDER BY H.Document_Modified,H.FromVanNo,H.VanNo,D.ItemCode,H.TransacType,H.DocNo"
            Fill_DataSet(dsData, "Transaction")
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Loads the MonthlyStkBal row for one period, van and item into rMonthlyStkBal, reading each
    ''' column by name. If a row is found, IsRecord becomes True and every field is replaced. If
    ''' not, only IsRecord and the three keys are set, and every other field keeps what the caller
    ''' passed in. A reused structure therefore carries its old figures into Save_MonthlyStkBal
    ''' unless it was reset first.
    ''' </summary>
    Friend Function Get_MonthlyStkBal(ByRef rMonthlyStkBal As MonthlyStkBal, ByVal xPeriod As String, ByVal xVanNo As String, ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT VanNo,ItemCode,Period,PackSize,Cost "
            cmdText &= " ,BFQty,BFVal,ReceivedQty,ReceivedVal,IssuedQty,IssuedVal,BalanceQty,BalanceVal "
            cmdText &= " ,BFQtyDamage,BFValDamage,ReceivedQtyDamage,ReceivedValDamage,IssuedQtyDamage,IssuedValDamage,BalanceQtyDamage,BalanceValDamage"
            cmdText &= " FROM MonthlyStkBal"
            cmdText &= " WHERE Period = " & CSQ(xPeriod) & " AND VanNo = " & CSQ(xVanNo) & " AND ItemCode = " & CSQ(xItemCode)
            Execute_Reader()
            ' Only the ODBC connection type reads a row here. With any other type nothing is read
            ' or closed, the structure stays as passed in, and True is returned.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first returned row is used.
                    If Odbc_Dr.Read Then
                        rMonthlyStkBal.IsRecord = True
                        rMonthlyStkBal.VanNo = CV.String(Odbc_Dr.Item("VanNo"))
                        rMonthlyStkBal.ItemCode = CV.String(Odbc_Dr.Item("ItemCode"))
                        rMonthlyStkBal.Period = CV.String(Odbc_Dr.Item("Period"))
                        rMonthlyStkBal.PackSize = CV.Integer(Odbc_Dr.Item("PackSize"))
                        rMonthlyStkBal.Cost = CV.Double(Odbc_Dr.Item("Cost"))
                        rMonthlyStkBal.BFQty = CV.Integer(Odbc_Dr.Item("BFQty"))
                        rMonthlyStkBal.BFVal = CV.Double(Odbc_Dr.Item("BFVal"))
                        rMonthlyStkBal.ReceivedQty = CV.Integer(Odbc_Dr.Item("ReceivedQty"))
                        rMonthlyStkBal.ReceivedVal = CV.Double(Odbc_Dr.Item("ReceivedVal"))
                        rMonthlyStkBal.IssuedQty = CV.Integer(Odbc_Dr.Item("IssuedQty"))
                        rMonthlyStkBal.IssuedVal = CV.Double(Odbc_Dr.Item("IssuedVal"))
                        rMonthlyStkBal.BalanceQty = CV.Integer(Odbc_Dr.Item("BalanceQty"))
                        rMonthlyStkBal.BalanceVal = CV.Double(Odbc_Dr.Item("BalanceVal"))
                        rMonthlyStkBal.Damage.BFQty = CV.Integer(Odbc_Dr.Item("BFQtyDamage"))
                        rMonthlyStkBal.Damage.BFVal = CV.Double(Odbc_Dr.Item("BFValDamage"))
                        rMonthlyStkBal.Damage.ReceivedQty = CV.Integer(Odbc_Dr.Item("ReceivedQtyDamage"))
                        rMonthlyStkBal.Damage.ReceivedVal = CV.Double(Odbc_Dr.Item("ReceivedValDamage"))
                        rMonthlyStkBal.Damage.IssuedQty = CV.Integer(Odbc_Dr.Item("IssuedQtyDamage"))
                        rMonthlyStkBal.Damage.IssuedVal = CV.Double(Odbc_Dr.Item("IssuedValDamage"))
                        rMonthlyStkBal.Damage.BalanceQty = CV.Integer(Odbc_Dr.Item("BalanceQtyDamage"))
                        rMonthlyStkBal.Damage.BalanceVal = CV.Double(Odbc_Dr.Item("BalanceValDamage"))
                    Else
                        rMonthlyStkBal.IsRecord = False
                        rMonthlyStkBal.VanNo = xVanNo
                        rMonthlyStkBal.ItemCode = xItemCode
                        rMonthlyStkBal.Period = xPeriod
                    End If
                    ' The reader is closed on both the found and not-found paths before the method
                    ' returns.
                    Odbc_Dr.Close()
            End Select
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Fills only the brought-forward fields, taking the latest balance row for the same van and
    ''' item from any earlier period. Period &lt; xPeriod with ORDER BY Period DESC picks the
    ''' nearest earlier period in text order. For example, an earlier row with BalanceQty 40 and
    ''' BalanceVal 1200 gives BFQty 40 and BFVal 1200, and the damage balances are copied the same
    ''' way. With no earlier row, all four brought-forward fields are set to 0.
    ''' </summary>
    Friend Function Get_MonthlyStkBal_BF(ByRef rMonthlyStkBal As MonthlyStkBal, ByVal xPeriod As String, ByVal xVanNo As String, ByVal xItemCode As String) As Boolean
        Try
            cmdText = " SELECT VanNo,ItemCode,Period,PackSize,Cost "
            cmdText &= " ,BFQty,BFVal,ReceivedQty,ReceivedVal,IssuedQty,IssuedVal,BalanceQty,BalanceVal "
            cmdText &= " ,BFQtyDamage,BFValDamage,ReceivedQtyDamage,ReceivedValDamage,IssuedQtyDamage,IssuedValDamage,BalanceQtyDamage,BalanceValDamage"
            cmdText &= " FROM MonthlyStkBal"
            cmdText &= " WHERE Period < " & CSQ(xPeriod) & " AND VanNo = " & CSQ(xVanNo) & " AND ItemCode = " & CSQ(xItemCode)
            cmdText &= " ORDER BY Period DESC"
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rMonthlyStkBal.BFQty = CV.Integer(Odbc_Dr.Item("BalanceQty"))
                        rMonthlyStkBal.BFVal = CV.Double(Odbc_Dr.Item("BalanceVal"))
                        rMonthlyStkBal.Damage.BFQty = CV.Integer(Odbc_Dr.Item("BalanceQtyDamage"))
                        rMonthlyStkBal.Damage.BFVal = CV.Double(Odbc_Dr.Item("BalanceValDamage"))
                    Else
                        rMonthlyStkBal.BFQty = 0
                        rMonthlyStkBal.BFVal = 0.0
                        rMonthlyStkBal.Damage.BFQty = 0
                        rMonthlyStkBal.Damage.BFVal = 0.0
                    End If
                    Odbc_Dr.Close()
            End Select
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Get_MonthlyStkBal_BF", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Lists the closing balances of every van and item for exactly one period into the
    ''' MonthlyStkBal table. Unlike the other select methods, success is whatever Fill_DataSet
    ''' returns, not True whenever no exception occurs.
    ''' </summary>
    Friend Function Select_MonthlyStkBal(ByRef dsData As DataSet, ByVal xLast_EndPeriod As String) As Boolean
        Try
            cmdText = " SELECT Period,VanNo,ItemCode"
            cmdText &= " ,BalanceQty,BalanceVal"
            cmdText &= " ,BalanceQtyDamage,BalanceValDamage"
            cmdText &= " FROM MonthlyStkBal"
            cmdText &= " WHERE Period = " & CSQ(xLast_EndPeriod)
            cmdText &= " ORDER BY Period,VanNo,ItemCode"
            Result = Fill_DataSet(dsData, "MonthlyStkBal")
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Select_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Returns the highest Period text in MonthlyStkBal. DISTINCT with ORDER BY DESC puts that
    ''' value first, and the scalar read takes it. An error gives an empty string, with no message.
    ''' </summary>
    Friend Function Get_Current_Period_MonthlyStkBal() As String
        Dim xResult As String = ""
        Try
            cmdText = " SELECT DISTINCT Period FROM MonthlyStkBal ORDER BY Period DESC"
            xResult = Execute_Scalar_String()
        Catch ex As Exception
            xResult = ""
        End Try
        Return xResult
    End Function
    ''' <summary>
    ''' Returns the latest yyyy/mm period among open, stock-counting documents at or after the
    ''' cutoff, taken as the first row of a descending distinct list. Errors return an empty string
    ''' without a message.
    ''' </summary>
    Friend Function Get_Current_Period_Transaction(ByVal xLastEndPeriod As String) As String
        Dim xResult As String = ""
        Dim SQLnSTR As String = ""
        Try
            cmdText = ""
            'Select Transaction Between LastEndPeriod Until Current
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DISTINCT LEFT(date_format(Document_Modified,'%Y/%m/%d'),7) AS Document_Period"
                SQLnSTR = " date_format(Document_Modified,'%Y/%m/%d') >= " & CSQ(xLastEndPeriod)
            Else
                cmdText = " SELECT DISTINCT LEFT(CONVERT( VARCHAR(10), Document_Modified , 111 ),7) AS Document_Period"
                SQLnSTR = " CONVERT( VARCHAR(10), Document_Modified , 111 ) >= " & CSQ(xLastEndPeriod)
            End If
            cmdText &= " FROM Transac_Header WHERE DocStatus NOT IN ('C') AND UpdateStk = 1 AND (EndPeriod = 0 OR EndPeriod IS NULL) AND " & SQLnSTR
            cmdText &= " ORDER BY Document_Period DESC"
            xResult = Execute_Scalar_String()
        Catch ex As Exception
            xResult = ""
        End Try
        Return xResult
    End Function

    ''' <summary>
    ''' Reads current stock per van and item, together with the van's IsWarehouse flag and WHCode.
    ''' Both joins are inner, so stock rows whose item is missing from Item, or whose van is missing
    ''' from Van, are left out. The dataset passed in is returned; on error the message is shown
    ''' first.
    ''' </summary>
    Friend Function Select_StockOnVan(ByRef dsStock As DataSet) As DataSet
        Try
            cmdText = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty, S.BFQty"
            cmdText &= " ,Van.IsWarehouse,Van.WHCode"
            cmdText &= " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode INNER JOIN Van ON S.VanNo = Van.VanNo"
            cmdText &= " ORDER BY S.VanNo, S.ItemCode"
            Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_StockOnVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsStock
    End Function
    ''' <summary>
    ''' Same stock list, restricted to branches. iFilterBranchs is placed inside IN ( ) exactly as
    ''' given, so it must already be a comma-separated list of SQL literals. For example, 'B1','B2'
    ''' gives IN ('B1','B2'). An empty string removes the filter. A Nothing argument fails on
    ''' .Length and ends in the catch with a message.
    ''' </summary>
    Friend Function Select_StockOnVan_byFilterBranchs(ByRef dsStock As DataSet, ByVal iFilterBranchs As String) As DataSet
        Try
            cmdText = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty, S.BFQty"
            cmdText &= " ,Van.IsWarehouse,Van.WHCode"
            cmdText &= " FROM Item INNER JOIN StockOnVan S ON Item.ItemCode = S.ItemCode INNER JOIN Van ON S.VanNo = Van.VanNo"
            If iFilterBranchs.Length > 0 Then
                cmdText &= " WHERE S.BranchCode IN (" & iFilterBranchs & ")"
            End If
            ' Van.VanNo equals S.VanNo through the join, so this order matches Select_StockOnVan.
            cmdText &= " ORDER BY Van.VanNo, S.ItemCode"
            Fill_DataSet(dsStock, "StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_StockOnVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsStock
    End Function

    ''' <summary>
    ''' Lists the item lines of one period, chosen by the first seven characters of DocDate as text.
    ''' When DocDate text begins with year and month, an iPeriod in that same seven-character form
    ''' selects the whole month. Unlike the cutoff queries, it selects on DocDate rather than
    ''' Document_Modified and ignores UpdateStk and EndPeriod. DocStatus and UpdateStk come back
    ''' with each row.
    ''' </summary>
    Friend Function Select_Transaction(ByRef dsData As DataSet, ByVal iPeriod As String) As DataSet
        Try
            cmdText = " SELECT H.DocDate,H.FromVanNo,H.VanNo,LEFT(H.DocDate,7) AS DocPeriod,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk"
            cmdText &= " ,D.ItemCode,D.Cost,D.Qty,D.RTypeCode ,D.AdjIncrease"
            cmdText &= " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.TransacType = D.TransacType AND H.DocNo = D.DocNo"
            cmdText &= " WHERE LEFT(H.DocDate,7) = " & CSQ(iPeriod) & " AND H.DocStatus <> 'C'"
            cmdText &= " ORDER BY H.DocDate,H.FromVanNo,H.VanNo,D.ItemCode,H.TransacType,H.DocNo"
            Fill_DataSet(dsData, "Transaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Branch-filtered version. The list is joined to the WHERE clause with AND against the
    ''' header's BranchCode, under the same rules for iFilterBranchs as
    ''' Select_StockOnVan_byFilterBranchs.
    ''' </summary>
    Friend Function Select_Transaction_byFilterBranchs(ByRef dsData As DataSet, ByVal iPeriod As String, ByVal iFilterBranchs As String) As DataSet
        Try
            cmdText = " SELECT H.DocDate,H.FromVanNo,H.VanNo,LEFT(H.DocDate,7) AS DocPeriod,H.TransacType,H.DocNo,H.DocStatus,H.UpdateStk"
            cmdText &= " ,D.ItemCode,D.Cost,D.Qty,D.RTypeCode ,D.AdjIncrease"
            cmdText &= " FROM Transac_Header H INNER JOIN Transac_Detail D ON H.TransacType = D.TransacType AND H.DocNo = D.DocNo"
            cmdText &= " WHERE LEFT(H.DocDate,7) = " & CSQ(iPeriod) & " AND H.DocStatus <> 'C'"
            If iFilterBranchs.Length > 0 Then
                cmdText &= " AND H.BranchCode IN (" & iFilterBranchs & ")"
            End If
            cmdText &= " ORDER BY H.DocDate,H.FromVanNo,H.VanNo,D.ItemCode,H.TransacType,H.DocNo"
            Fill_DataSet(dsData, "Transaction")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Returns the IsIncrement value of one refund type as an integer. An error returns 0, the same
    ''' value as a stored 0, so callers see a failed lookup as a 0.
    ''' </summary>
    Friend Function Get_Refund_IsIncrement(ByVal iRTypeCode As String) As Integer
        Dim IsIncrease As Integer
        Try
            cmdText = " SELECT IsIncrement FROM RefundType WHERE RTypeCode = " & CSQ(iRTypeCode)
            IsIncrease = Execute_Scalar_Integer(False)
        Catch ex As Exception
            IsIncrease = 0
        End Try
        Return IsIncrease
    End Function

    ''' <summary>
    ''' Deletes the balances of the given period and of every period that sorts after it as text,
    ''' for all vans and items. For example, iPeriod P removes P and all later periods. It returns
    ''' True and writes a log entry with the statement only when at least one row was removed.
    ''' Removing nothing returns False silently. An error returns False after showing a message.
    ''' </summary>
    Friend Function Delete_MonthlyStkBal_Over(ByVal iPeriod As String) As Boolean
        Try
            cmdText = "DELETE FROM MonthlyStkBal WHERE Period >= " & CSQ(iPeriod)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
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
    ''' Deletes the single balance row for one van, item and period. It follows the same rule as
    ''' Delete_MonthlyStkBal_Over: True and a log entry only when rows were removed.
    ''' </summary>
    Friend Function Delete_MonthlyStkBal(ByVal iVanNo As String, ByVal iItemCode As String, ByVal iPeriod As String) As Boolean
        Try
            cmdText = "DELETE FROM MonthlyStkBal"
            cmdText &= " WHERE VanNo = " & CSQ(iVanNo) & " AND ItemCode = " & CSQ(iItemCode)
            cmdText &= " AND Period = " & CSQ(iPeriod)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_MonthlyStkBal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Writes one balance row. IsRecord True issues an UPDATE keyed on VanNo, ItemCode and Period;
    ''' otherwise it issues an INSERT of all keys and figures. True means exactly one row was
    ''' affected. For example, an UPDATE for a row deleted since it was read affects 0 rows and
    ''' returns False.
    ''' </summary>
    Friend Function Save_MonthlyStkBal(ByVal rMonthlyStkBal As MonthlyStkBal) As Boolean
        Try
            If rMonthlyStkBal.IsRecord = True Then
                cmdText = " UPDATE MonthlyStkBal SET"
                cmdText &= " PackSize = " & rMonthlyStkBal.PackSize
                cmdText &= ",Cost = " & rMonthlyStkBal.Cost
                cmdText &= ",BFQty = " & rMonthlyStkBal.BFQty
                cmdText &= ",BFVal = " & rMonthlyStkBal.BFVal
                cmdText &= ",ReceivedQty = " & rMonthlyStkBal.ReceivedQty
                cmdText &= ",ReceivedVal = " & rMonthlyStkBal.ReceivedVal
                cmdText &= ",IssuedQty = " & rMonthlyStkBal.IssuedQty
                cmdText &= ",IssuedVal = " & rMonthlyStkBal.IssuedVal
                cmdText &= ",BalanceQty = " & rMonthlyStkBal.BalanceQty
                cmdText &= ",BalanceVal = " & rMonthlyStkBal.BalanceVal
                cmdText &= ",BFQtyDamage = " & rMonthlyStkBal.Damage.BFQty
                cmdText &= ",BFValDamage = " & rMonthlyStkBal.Damage.BFVal
                cmdText &= ",ReceivedQtyDamage = " & rMonthlyStkBal.Damage.ReceivedQty
                cmdText &= ",ReceivedValDamage = " & rMonthlyStkBal.Damage.ReceivedVal
                cmdText &= ",IssuedQtyDamage = " & rMonthlyStkBal.Damage.IssuedQty
                cmdText &= ",IssuedValDamage = " & rMonthlyStkBal.Damage.IssuedVal
                cmdText &= ",BalanceQtyDamage = " & rMonthlyStkBal.Damage.BalanceQty
                cmdText &= ",BalanceValDamage = " & rMonthlyStkBal.Damage.BalanceVal
                cmdText &= " WHERE VanNo = " & CSQ(rMonthlyStkBal.VanNo) & " AND ItemCode = " & CSQ(rMonthlyStkBal.ItemCode) & " AND Period = " & CSQ(rMonthlyStkBal.Period)
            Else
                ' INSERT path for a row Get_MonthlyStkBal did not find. The keys it set on that
                ' path supply VanNo, ItemCode and Period here.
                cmdText = " INSERT INTO MonthlyStkBal ("
                cmdText &= "VanNo,ItemCode,Period"
                cmdText &= ",PackSize,Cost,BFQty,BFVal"
                cmdText &= ",ReceivedQty,ReceivedVal,IssuedQty,IssuedVal"
                cmdText &= ",BalanceQty,BalanceVal"
                cmdText &= ",BFQtyDamage,BFValDamage,ReceivedQtyDamage,ReceivedValDamage"
                cmdText &= ",IssuedQtyDamage,IssuedValDamage,BalanceQtyDamage,BalanceValDamage"
                cmdText &= ") VALUES("
                cmdText &= " " & CSQ(rMonthlyStkBal.VanNo)
                cmdText &= "," & CSQ(rMonthlyStkBal.ItemCode)
                cmdText &= "," & CSQ(rMonthlyStkBal.Period)
                cmdText &= "," & rMonthlyStkBal.PackSize
                cmdText &= "," & rMonthlyStkBal.Cost
                cmdText &= "," & rMonthlyStkBal.BFQty
                cmdText &= "," & rMonthlyStkBal.BFVal
                cmdText &= "," & rMonthlyStkBal.ReceivedQty
                cmdText &= "," & rMonthlyStkBal.ReceivedVal
                cmdText &= "," & rMonthlyStkBal.IssuedQty
                cmdText &= "," & rMonthlyStkBal.IssuedVal
                cmdText &= "," & rMonthlyStkBal.BalanceQty
                cmdText &= "," & rMonthlyStkBal.BalanceVal
                cmdText &= "," & rMonthlyStkBal.Damage.BFQty
                cmdText &= "," & rMonthlyStkBal.Damage.BFVal
                cmdText &= "," & rMonthlyStkBal.Damage.ReceivedQty
                cmdText &= "," & rMonthlyStkBal.Damage.ReceivedVal
                cmdText &= "," & rMonthlyStkBal.Damage.IssuedQty
                cmdText &= "," & rMonthlyStkBal.Damage.IssuedVal
                cmdText &= "," & rMonthlyStkBal.Damage.BalanceQty
                cmdText &= "," & rMonthlyStkBal.Damage.BalanceVal
                cmdText &= ")"
            End If
            RecordAffect = Execute_NonQuery(False)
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
    ''' <summary>
    ''' Marks every document with DocStatus not C whose DocDate text starts with the given yyyy/mm
    ''' as closed (EndPeriod = 1). It selects by DocDate, while the listing queries above select by
    ''' Document_Modified, and it does not test UpdateStk. It returns True and logs the statement
    ''' only when at least one row changed.
    ''' </summary>
    Friend Function Update_Transac_EndPeriod(ByVal iPeriod_yyyymm As String) As Boolean
        Try
            ' last_modified is assigned its own value, so its stored value stays as it was while
            ' EndPeriod changes.
            cmdText = " UPDATE Transac_Header SET EndPeriod = 1,last_modified = last_modified"
            cmdText &= " WHERE Left(DocDate,7) = " & CSQ(iPeriod_yyyymm) & " AND DocStatus <> 'C'"
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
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
    ''' Single-document version that adds a DocNo test to the same period and status filter. There
    ''' is no TransacType test, so every type sharing that number in the period is marked.
    ''' </summary>
    Friend Function Update_Transac_EndPeriod(ByVal iPeriod_yyyymm As String, ByVal byDocNo As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET EndPeriod = 1,last_modified = last_modified"
            cmdText &= " WHERE Left(DocDate,7) = " & CSQ(iPeriod_yyyymm) & " AND DocStatus <> 'C' AND DocNo = " & CSQ(byDocNo)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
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
    ''' Closes one document identified by DocNo and TransacType and stamps EndPeriodDate with the
    ''' server's GETDATE(). Unlike Update_Transac_EndPeriod, it checks neither period nor DocStatus,
    ''' leaves last_modified out of the statement and writes no log. True means at least one row
    ''' matched.
    ''' </summary>
    Friend Function EndPeriod_Document(ByVal xDocNo As String, ByVal xTransacType As String) As Boolean
        Try
            cmdText = " UPDATE Transac_Header SET EndPeriod = 1,EndPeriodDate = GETDATE()"
            cmdText &= " WHERE DocNo = " & CSQ(xDocNo) & " AND TransacType = " & CSQ(xTransacType)
            RecordAffect = Execute_NonQuery(False)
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
End Class
