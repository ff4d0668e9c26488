' Reads, checks, inserts and updates rows of the CustomerPromotion table for the Customer class,
' moving them to and from a CustomerPromotion object. Every method builds its SQL text in msSQL
' and then calls an Execute_ helper with no SQL argument, so each call must finish its text before
' running it, and the next method overwrites it. Rows are keyed by the customer number plus the
' DiscPromByItem1 column, which also acts as the promotion type, for example 'PRL'. The
' interactive methods show errors in a message box, while the _Import variants fail silently and
' return only a Boolean.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc 'Use for connect to MySQL Server
Imports System.Data.SqlClient 'Use for connect to SQL Server
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Wraps the shared sSqlCmdText field, so the text set here is what Execute_Reader,
    ''' Execute_Scalar_Integer and Execute_NonQuery receive, because none of them takes the SQL as
    ''' an argument.
    ''' </summary>
    Private Property msSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the first promotion row for a customer, whatever its promotion type. The row is copied
    ''' into the result only when the connection type is "ODBC"; for any other type the object keeps
    ''' its defaults, apart from PriceListNo, which is set afterwards in every case.
    ''' </summary>
    Public Function GetCustomerPromotion(ByVal iCustNo As String) As CustomerPromotion
        Dim rCustomerProm As New CustomerPromotion
        Try
            msSQL = " SELECT CustNo,DiscSeq,PriceListNo,DiscPromByItem1,DiscPromByItem2,DiscPromByItem3,DiscPromByGroup1,DiscPromByGroup2,DiscPromByGroup3"
            msSQL = msSQL & " ,FreeItemPromByItem1,FreeItemPromByItem2,FreeItemPromByItem3,FreeItemPromByGroup1,FreeItemPromByGroup2,FreeItemPromByGroup3"
            msSQL = msSQL & " ,DirectShipPromByItem1,DirectShipPromByItem2,DirectShipPromByItem3,DirectShipPromByGroup1,DirectShipPromByGroup2,DirectShipPromByGroup3"
            msSQL = msSQL & " FROM CustomerPromotion"
            ' Both sides are trimmed before comparing, so an input of "C001  " matches a stored
            ' "C001   ", because the input becomes "C001" and RTRIM strips the stored padding.
            msSQL = msSQL & " WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo.Trim)
            Me.Execute_Reader()

            ' The reader is read and closed only in this branch. Another connection type falls
            ' through without touching Odbc_Dr.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first matching row is read. If a customer has several promotion
                    ' rows, the one returned depends on the order the database gives back.
                    If Me.Odbc_Dr.Read Then
                        rCustomerProm.IsRecord = True
                        ' CustNo comes back as the caller passed it, untrimmed, not as stored.
                        rCustomerProm.CustNo = iCustNo
                        rCustomerProm.DiscSeq = CV.String(Me.Odbc_Dr.Item("DiscSeq"))
                        rCustomerProm.PriceListNo = CV.String(Me.Odbc_Dr.Item("PriceListNo"))
                        rCustomerProm.DiscItem1 = CV.String(Me.Odbc_Dr.Item("DiscPromByItem1"))
                        rCustomerProm.DiscItem2 = CV.String(Me.Odbc_Dr.Item("DiscPromByItem2"))
                        rCustomerProm.DiscItem3 = CV.String(Me.Odbc_Dr.Item("DiscPromByItem3"))
                        rCustomerProm.DiscGroup1 = CV.String(Me.Odbc_Dr.Item("DiscPromByGroup1"))
                        rCustomerProm.DiscGroup2 = CV.String(Me.Odbc_Dr.Item("DiscPromByGroup2"))
                        rCustomerProm.DiscGroup3 = CV.String(Me.Odbc_Dr.Item("DiscPromByGroup3"))
                        rCustomerProm.FreeItem1 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByItem1"))
                        rCustomerProm.FreeItem2 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByItem2"))
                        rCustomerProm.FreeItem3 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByItem3"))
                        rCustomerProm.FreeGroup1 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByGroup1"))
                        rCustomerProm.FreeGroup2 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByGroup2"))
                        rCustomerProm.FreeGroup3 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByGroup3"))
                        rCustomerProm.DirectShipItem1 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByItem1"))
                        rCustomerProm.DirectShipItem2 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByItem2"))
                        rCustomerProm.DirectShipItem3 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByItem3"))
                        rCustomerProm.DirectShipGroup1 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByGroup1"))
                        rCustomerProm.DirectShipGroup2 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByGroup2"))
                        rCustomerProm.DirectShipGroup3 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByGroup3"))
                    Else
                        ' When no row exists, the object still carries the customer number, so
                        ' callers can tell from IsRecord whether to insert or update.
                        rCustomerProm.IsRecord = False
                        rCustomerProm.CustNo = iCustNo
                    End If
                    Me.Odbc_Dr.Close()
            End Select

            ' Replaces the PriceListNo just read from the row with the value from GetPriceListNo.
            ' This runs even when IsRecord is False, so a customer with no promotion row still
            ' gets a price list number.
            rCustomerProm.PriceListNo = GetPriceListNo(iCustNo)

        Catch ex As Exception
            ' On an error the message is shown and the partly filled object is still returned.
            ' IsRecord then reflects only what was set before the failure.
            MessageBox.Show(ex.Message, "GetCustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rCustomerProm
    End Function
    ''' <summary>
    ''' Counts the customer's rows whose promotion type is 'PRL' and returns True when at least one
    ''' exists. If the query throws, the message is shown and the function ends without a Return, so
    ''' Visual Basic gives back False.
    ''' </summary>
    Public Function IsExistCustomerPromotion_IN_PriceList(ByVal iCustNo As String) As Boolean
        Try
            msSQL = "SELECT COUNT(*) FROM CustomerPromotion"
            msSQL = msSQL & " WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo.Trim)
            msSQL = msSQL & " AND DiscPromByItem1 = 'PRL'"
            ' Passing False to Execute_Scalar_Integer matches the other calls in this file that
            ' pass False to the Execute_ helpers.
            If Me.Execute_Scalar_Integer(False) > 0 Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExistCustomer_IN_PriceList")
        End Try
    End Function
    ''' <summary>
    ''' Points the customer's 'PRL' promotion row at a new price list and sets its DiscSeq to
    ''' 'PriceList'. No return type is declared, which Option Strict Off allows, so the result is an
    ''' Object that is never assigned. Callers get Nothing back and cannot tell from it whether any
    ''' row changed.
    ''' </summary>
    Public Function UpdateCustomerPromotion_PriceList(ByVal iCustNo As String, ByVal iPriceListNo As String)
        Try
            msSQL = "Update CustomerPromotion SET PriceListNo =" & mFunction.CSQ(iPriceListNo)
            msSQL = msSQL & " ,DiscSeq = 'PriceList' "
            ' Unlike the other lookups here, CustNo is compared without RTRIM and iCustNo is not
            ' trimmed, so padded values match only if their padding is identical.
            msSQL = msSQL & " WHERE (CustNo) = " & mFunction.CSQ(iCustNo)
            msSQL = msSQL & " AND DiscPromByItem1 = 'PRL'"
            Me.Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "UpdateCustomer_PriceList")
        End Try
    End Function

    ''' <summary>
    ''' Same load as the single-argument overload, but limited to the row whose DiscPromByItem1
    ''' equals PromotionType. For example, "PRL" returns only the price-list row. This overload does
    ''' not call GetPriceListNo, so PriceListNo is exactly what the row stores.
    ''' </summary>
    Public Function GetCustomerPromotion(ByVal iCustNo As String, ByVal PromotionType As String) As CustomerPromotion
        Dim rCustomerProm As New CustomerPromotion
        Try
            msSQL = " SELECT CustNo,DiscSeq,PriceListNo,DiscPromByItem1,DiscPromByItem2,DiscPromByItem3,DiscPromByGroup1,DiscPromByGroup2,DiscPromByGroup3"
            msSQL = msSQL & " ,FreeItemPromByItem1,FreeItemPromByItem2,FreeItemPromByItem3,FreeItemPromByGroup1,FreeItemPromByGroup2,FreeItemPromByGroup3"
            msSQL = msSQL & " ,DirectShipPromByItem1,DirectShipPromByItem2,DirectShipPromByItem3,DirectShipPromByGroup1,DirectShipPromByGroup2,DirectShipPromByGroup3"
            msSQL = msSQL & " FROM CustomerPromotion"
            msSQL = msSQL & " WHERE RTRIM(CustNo) = " & mFunction.CSQ(iCustNo.Trim)
            ' The promotion type is compared as given, with no trimming on either side.
            msSQL = msSQL & " AND DiscPromByItem1 = " & mFunction.CSQ(PromotionType)
            Me.Execute_Reader()

            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Me.Odbc_Dr.Read Then
                        rCustomerProm.IsRecord = True
                        rCustomerProm.CustNo = iCustNo
                        rCustomerProm.DiscSeq = CV.String(Me.Odbc_Dr.Item("DiscSeq"))
                        rCustomerProm.PriceListNo = CV.String(Me.Odbc_Dr.Item("PriceListNo"))
                        rCustomerProm.DiscItem1 = CV.String(Me.Odbc_Dr.Item("DiscPromByItem1"))
                        rCustomerProm.DiscItem2 = CV.String(Me.Odbc_Dr.Item("DiscPromByItem2"))
                        rCustomerProm.DiscItem3 = CV.String(Me.Odbc_Dr.Item("DiscPromByItem3"))
                        rCustomerProm.DiscGroup1 = CV.String(Me.Odbc_Dr.Item("DiscPromByGroup1"))
                        rCustomerProm.DiscGroup2 = CV.String(Me.Odbc_Dr.Item("DiscPromByGroup2"))
                        rCustomerProm.DiscGroup3 = CV.String(Me.Odbc_Dr.Item("DiscPromByGroup3"))
                        rCustomerProm.FreeItem1 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByItem1"))
                        rCustomerProm.FreeItem2 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByItem2"))
                        rCustomerProm.FreeItem3 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByItem3"))
                        rCustomerProm.FreeGroup1 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByGroup1"))
                        rCustomerProm.FreeGroup2 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByGroup2"))
                        rCustomerProm.FreeGroup3 = CV.String(Me.Odbc_Dr.Item("FreeItemPromByGroup3"))
                        rCustomerProm.DirectShipItem1 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByItem1"))
                        rCustomerProm.DirectShipItem2 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByItem2"))
                        rCustomerProm.DirectShipItem3 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByItem3"))
                        rCustomerProm.DirectShipGroup1 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByGroup1"))
                        rCustomerProm.DirectShipGroup2 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByGroup2"))
                        rCustomerProm.DirectShipGroup3 = CV.String(Me.Odbc_Dr.Item("DirectShipPromByGroup3"))
                    Else
                        rCustomerProm.IsRecord = False
                        rCustomerProm.CustNo = iCustNo
                    End If
                    ' The reader is closed on both the found and not-found paths. If Read throws,
                    ' the Catch runs and the close is skipped.
                    Me.Odbc_Dr.Close()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rCustomerProm
    End Function

    ''' <summary>
    ''' Inserts one promotion row built from rCustProm. It returns True whenever no exception
    ''' occurs, even if the database reports zero rows affected, and returns False after showing the
    ''' error.
    ''' </summary>
    Public Function SaveCustomerPromotion(ByVal rCustProm As CustomerPromotion) As Boolean
        Try
            msSQL = " INSERT INTO CustomerPromotion(CustNo,DiscSeq,PriceListNo"
            msSQL = msSQL & " ,DiscPromByItem1,DiscPromByItem2,DiscPromByItem3,DiscPromByGroup1,DiscPromByGroup2,DiscPromByGroup3"
            msSQL = msSQL & " ,FreeItemPromByItem1,FreeItemPromByItem2,FreeItemPromByItem3,FreeItemPromByGroup1,FreeItemPromByGroup2,FreeItemPromByGroup3"
            msSQL = msSQL & " ,DirectShipPromByItem1,DirectShipPromByItem2,DirectShipPromByItem3,DirectShipPromByGroup1,DirectShipPromByGroup2,DirectShipPromByGroup3"
            msSQL = msSQL & ")"
            msSQL = msSQL & " VALUES("
            ' Only CustNo is trimmed before insert, so the trimmed lookups elsewhere find it. The
            ' values below must stay in the same order as the column list above, because the
            ' insert matches them by position.
            msSQL = msSQL & " " & mFunction.CSQ(rCustProm.CustNo.Trim)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscSeq)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.PriceListNo)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscItem1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscItem2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscItem3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscGroup1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscGroup2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscGroup3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeItem1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeItem2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeItem3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeGroup1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeGroup2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeGroup3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipItem1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipItem2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipItem3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipGroup1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipGroup2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipGroup3)
            msSQL = msSQL & ")"
            ' The affected-row count is kept in the shared recordAffect field, so it remains
            ' readable after the call returns.
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect > 0 Then
                ' The log entry is written only when a row was actually inserted. It records the
                ' full SQL text and passes 1 in the fifth position of the trailing counters, where
                ' the update below passes 1 in the sixth.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", msSQL, 0, 1, 0, 0, 0)
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveCustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the same INSERT as SaveCustomerPromotion but writes no log and shows no message. It
    ''' returns True only when at least one row was affected, and any exception, such as a duplicate
    ''' key, simply yields False so an import loop can carry on.
    ''' </summary>
    Public Function SaveCustomerPromotion_Import(ByVal rCustProm As CustomerPromotion) As Boolean
        Try
            msSQL = " INSERT INTO CustomerPromotion(CustNo,DiscSeq,PriceListNo"
            msSQL = msSQL & " ,DiscPromByItem1,DiscPromByItem2,DiscPromByItem3,DiscPromByGroup1,DiscPromByGroup2,DiscPromByGroup3"
            msSQL = msSQL & " ,FreeItemPromByItem1,FreeItemPromByItem2,FreeItemPromByItem3,FreeItemPromByGroup1,FreeItemPromByGroup2,FreeItemPromByGroup3"
            msSQL = msSQL & " ,DirectShipPromByItem1,DirectShipPromByItem2,DirectShipPromByItem3,DirectShipPromByGroup1,DirectShipPromByGroup2,DirectShipPromByGroup3"
            msSQL = msSQL & ")"
            msSQL = msSQL & " VALUES("
            msSQL = msSQL & " " & mFunction.CSQ(rCustProm.CustNo.Trim)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscSeq)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.PriceListNo)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscItem1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscItem2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscItem3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscGroup1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscGroup2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DiscGroup3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeItem1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeItem2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeItem3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeGroup1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeGroup2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.FreeGroup3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipItem1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipItem2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipItem3)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipGroup1)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipGroup2)
            msSQL = msSQL & "," & mFunction.CSQ(rCustProm.DirectShipGroup3)
            msSQL = msSQL & ")"
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every promotion column of one existing row. The WHERE clause matches
    ''' DiscPromByItem1 against the new DiscItem1 value, so this can change only the row that
    ''' already has that promotion type, never move a row to a different type. If none matches,
    ''' nothing changes.
    ''' </summary>
    Public Function UpdateCustomerPromotion(ByVal rCustProm As CustomerPromotion) As Boolean
        Try
            msSQL = " UPDATE CustomerPromotion SET"
            msSQL = msSQL & " DiscSeq = " & mFunction.CSQ(rCustProm.DiscSeq)
            msSQL = msSQL & ",PriceListNo = " & mFunction.CSQ(rCustProm.PriceListNo)
            msSQL = msSQL & ",DiscPromByItem1 = " & mFunction.CSQ(rCustProm.DiscItem1)
            msSQL = msSQL & ",DiscPromByItem2 = " & mFunction.CSQ(rCustProm.DiscItem2)
            msSQL = msSQL & ",DiscPromByItem3 = " & mFunction.CSQ(rCustProm.DiscItem3)
            msSQL = msSQL & ",DiscPromByGroup1 = " & mFunction.CSQ(rCustProm.DiscGroup1)
            msSQL = msSQL & ",DiscPromByGroup2 = " & mFunction.CSQ(rCustProm.DiscGroup2)
            msSQL = msSQL & ",DiscPromByGroup3 = " & mFunction.CSQ(rCustProm.DiscGroup3)
            msSQL = msSQL & ",FreeItemPromByItem1 = " & mFunction.CSQ(rCustProm.FreeItem1)
            msSQL = msSQL & ",FreeItemPromByItem2 = " & mFunction.CSQ(rCustProm.FreeItem2)
            msSQL = msSQL & ",FreeItemPromByItem3 = " & mFunction.CSQ(rCustProm.FreeItem3)
            msSQL = msSQL & ",FreeItemPromByGroup1 = " & mFunction.CSQ(rCustProm.FreeGroup1)
            msSQL = msSQL & ",FreeItemPromByGroup2 = " & mFunction.CSQ(rCustProm.FreeGroup2)
            msSQL = msSQL & ",FreeItemPromByGroup3 = " & mFunction.CSQ(rCustProm.FreeGroup3)
            msSQL = msSQL & ",DirectShipPromByItem1 = " & mFunction.CSQ(rCustProm.DirectShipItem1)
            msSQL = msSQL & ",DirectShipPromByItem2 = " & mFunction.CSQ(rCustProm.DirectShipItem2)
            msSQL = msSQL & ",DirectShipPromByItem3 = " & mFunction.CSQ(rCustProm.DirectShipItem3)
            msSQL = msSQL & ",DirectShipPromByGroup1 = " & mFunction.CSQ(rCustProm.DirectShipGroup1)
            msSQL = msSQL & ",DirectShipPromByGroup2 = " & mFunction.CSQ(rCustProm.DirectShipGroup2)
            msSQL = msSQL & ",DirectShipPromByGroup3 = " & mFunction.CSQ(rCustProm.DirectShipGroup3)
            ' The row is found by trimmed customer number together with promotion type. For
            ' example, with CustNo "C001" and DiscItem1 "PRL", only C001's 'PRL' row is rewritten.
            msSQL = msSQL & " WHERE RTRIM(CustNo) = " & mFunction.CSQ(rCustProm.CustNo.Trim)
            msSQL = msSQL & " AND DiscPromByItem1 = " & mFunction.CSQ(rCustProm.DiscItem1)
            Me.recordAffect = Me.Execute_NonQuery(False)
            ' As with the insert, the log is written only when a row was updated. It returns True
            ' either way unless an exception occurs.
            If Me.recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", msSQL, 0, 0, 1, 0, 0)
            End If
            Return True
        Catch ex As Exception
            ' The dialog caption reads "SaveCustomerPromotion" even though this is the update
            ' path.
            MessageBox.Show(ex.Message, "SaveCustomerPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the same UPDATE as UpdateCustomerPromotion without logging or message boxes. It returns
    ''' True only when a row changed, so an import can treat False as no matching row, or as an
    ''' error, and fall back to inserting.
    ''' </summary>
    Public Function UpdateCustomerPromotion_Import(ByVal rCustProm As CustomerPromotion) As Boolean
        Try
            msSQL = " UPDATE CustomerPromotion SET"
            msSQL = msSQL & " DiscSeq = " & mFunction.CSQ(rCustProm.DiscSeq)
            msSQL = msSQL & ",PriceListNo = " & mFunction.CSQ(rCustProm.PriceListNo)
            msSQL = msSQL & ",DiscPromByItem1 = " & mFunction.CSQ(rCustProm.DiscItem1)
            msSQL = msSQL & ",DiscPromByItem2 = " & mFunction.CSQ(rCustProm.DiscItem2)
            msSQL = msSQL & ",DiscPromByItem3 = " & mFunction.CSQ(rCustProm.DiscItem3)
            msSQL = msSQL & ",DiscPromByGroup1 = " & mFunction.CSQ(rCustProm.DiscGroup1)
            msSQL = msSQL & ",DiscPromByGroup2 = " & mFunction.CSQ(rCustProm.DiscGroup2)
            msSQL = msSQL & ",DiscPromByGroup3 = " & mFunction.CSQ(rCustProm.DiscGroup3)
            msSQL = msSQL & ",FreeItemPromByItem1 = " & mFunction.CSQ(rCustProm.FreeItem1)
            msSQL = msSQL & ",FreeItemPromByItem2 = " & mFunction.CSQ(rCustProm.FreeItem2)
            msSQL = msSQL & ",FreeItemPromByItem3 = " & mFunction.CSQ(rCustProm.FreeItem3)
            msSQL = msSQL & ",FreeItemPromByGroup1 = " & mFunction.CSQ(rCustProm.FreeGroup1)
            msSQL = msSQL & ",FreeItemPromByGroup2 = " & mFunction.CSQ(rCustProm.FreeGroup2)
            msSQL = msSQL & ",FreeItemPromByGroup3 = " & mFunction.CSQ(rCustProm.FreeGroup3)
            msSQL = msSQL & ",DirectShipPromByItem1 = " & mFunction.CSQ(rCustProm.DirectShipItem1)
            msSQL = msSQL & ",DirectShipPromByItem2 = " & mFunction.CSQ(rCustProm.DirectShipItem2)
            msSQL = msSQL & ",DirectShipPromByItem3 = " & mFunction.CSQ(rCustProm.DirectShipItem3)
            msSQL = msSQL & ",DirectShipPromByGroup1 = " & mFunction.CSQ(rCustProm.DirectShipGroup1)
            msSQL = msSQL & ",DirectShipPromByGroup2 = " & mFunction.CSQ(rCustProm.DirectShipGroup2)
            msSQL = msSQL & ",DirectShipPromByGroup3 = " & mFunction.CSQ(rCustProm.DirectShipGroup3)
            ' This matches on CustNo and DiscPromByItem1, so only the customer's row of that
            ' promotion type gets these values.
            msSQL = msSQL & " WHERE RTRIM(CustNo) = " & mFunction.CSQ(rCustProm.CustNo.Trim)
            msSQL = msSQL & " AND DiscPromByItem1 = " & mFunction.CSQ(rCustProm.DiscItem1)
            ' Zero affected rows and an exception both come back as False, so the caller cannot
            ' tell them apart.
            Me.recordAffect = Me.Execute_NonQuery(False)
            If Me.recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
