' Manages rows of the Coupon table for a Windows Forms application through query helpers inherited
' from Database. Each method first writes its SQL text into the shared Sql property and then calls
' an inherited Execute_ or Fill_ helper. Those helpers take no query argument, so every method
' must set Sql first. Single-row results travel in the CouponType structure, and lists come back
' as DataSet or DataTable objects. The interactive Save, Update and Delete calls write a Save_Log
' entry after they succeed. The _Import variants skip the log and keep any error text in ERR
' instead of showing a message box.
Imports System.Data.Odbc
Public Class Coupon
    Inherits Database
    ''' <summary>
    ''' This property is backed by the inherited sSqlCmdText field. Setting it defines the statement
    ''' that the next Execute_ or Fill_ call will run.
    ''' </summary>
    Private Property Sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' This result flag is shared by the Boolean methods and overwritten on every call. Each method
    ''' copies it into its return value before it returns.
    ''' </summary>
    Private Found As Boolean

    ''' <summary>
    ''' Only the _Import methods and the company-less Delete_Coupon write this field. Nothing here
    ''' clears it, so it keeps the message of the last failure even after later calls succeed.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Holds one coupon row. The dates stay as strings, exactly as stored or read. IsRecord is set
    ''' by Get_Coupon to tell a found row from an empty lookup.
    ''' </summary>
    Public Structure CouponType
        Friend CompanyID As String
        Friend CouponCode As String
        Friend CouponDesc As String
        Friend Value As Double
        Friend StartDate As String
        Friend EndDate As String
        Friend IsRecord As Boolean
    End Structure

    ''' <summary>
    ''' The key values are inserted exactly as given, without trimming. Returns True only when the
    ''' insert reports at least one affected row. Any exception is swallowed and gives False.
    ''' </summary>
    Friend Function Save_Coupon(ByVal rCoupon As CouponType) As Boolean
        Try
            Sql = " INSERT INTO Coupon(CompanyID,CouponCode,CouponDesc,Value,StartDate,EndDate)"
            Sql += " VALUES("
            Sql += CSQ(rCoupon.CompanyID)
            Sql += "," & CSQ(rCoupon.CouponCode)
            Sql += "," & CSQ(rCoupon.CouponDesc)
            ' Value is formatted with the invariant culture so the SQL always uses a dot as the
            ' decimal separator. For example, 12.5 becomes "12.5" even under a culture that would
            ' write "12,5".
            Sql += "," & rCoupon.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Sql += "," & CSQ(rCoupon.StartDate)
            Sql += "," & CSQ(rCoupon.EndDate)
            Sql += ")"

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Found = True
                ' In each Save_Log call in this class, the position of the single 1 marks the
                ' operation: the second position for insert, the third for update and the fourth
                ' for delete.
                Save_Log(CurrentTask, "", Sql, 0, 1, 0, 0, 0)
            Else
                Found = False
            End If
        Catch Ex As Exception
            Found = False
        End Try
        Save_Coupon = Found
    End Function

    ''' <summary>
    ''' Only the description, value and dates change; the two key columns are never updated. Zero
    ''' matched rows gives False rather than an error.
    ''' </summary>
    Public Function Update_Coupon(ByVal rCoupon As CouponType) As Boolean
        Try
            Sql = " UPDATE Coupon SET CouponDesc = " & CSQ(rCoupon.CouponDesc)
            Sql += " ,Value = " & rCoupon.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Sql += " ,StartDate = " & CSQ(rCoupon.StartDate)
            Sql += " ,EndDate = " & CSQ(rCoupon.EndDate)
            ' RTRIM on the column and Trim on the argument let the keys match despite padding. For
            ' example, a stored "C01  " matches an argument of " C01".
            Sql += " WHERE RTRIM(CompanyID) = " & CSQ(rCoupon.CompanyID.Trim)
            Sql += " AND RTRIM(CouponCode) = " & CSQ(rCoupon.CouponCode.Trim)

            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                Found = True
                Save_Log(CurrentTask, "", Sql, 0, 0, 1, 0, 0)
            Else
                Found = False
            End If
        Catch ex As Exception
            Found = False
        End Try
        Update_Coupon = Found
    End Function

    ''' <summary>
    ''' Works like Save_Coupon, but it trims both keys, writes no log entry and stores the exception
    ''' message in ERR.
    ''' </summary>
    Friend Function Save_Coupon_Import(ByVal rCoupon As CouponType) As Boolean
        Try
            Sql = " INSERT INTO Coupon(CompanyID,CouponCode,CouponDesc,Value,StartDate,EndDate)"
            Sql += " VALUES("
            Sql += " " & CSQ(rCoupon.CompanyID.Trim)
            Sql += "," & CSQ(rCoupon.CouponCode.Trim)
            Sql += "," & CSQ(rCoupon.CouponDesc)
            Sql += "," & rCoupon.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Sql += "," & CSQ(rCoupon.StartDate)
            Sql += "," & CSQ(rCoupon.EndDate)
            Sql += ")"

            RecordAffect = Execute_NonQuery(False)
            If RecordAffect > 0 Then
                Found = True
            Else
                Found = False
            End If
        Catch Ex As Exception
            _ERR = Ex.Message
            Found = False
        End Try
        Save_Coupon_Import = Found
    End Function

    ''' <summary>
    ''' Builds the same UPDATE as Update_Coupon. It writes no log entry and records failures in ERR.
    ''' </summary>
    Public Function Update_Coupon_Import(ByVal rCoupon As CouponType) As Boolean
        Try
            Sql = " UPDATE Coupon SET CouponDesc = " & CSQ(rCoupon.CouponDesc)
            Sql += " ,Value = " & rCoupon.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Sql += " ,StartDate = " & CSQ(rCoupon.StartDate)
            Sql += " ,EndDate = " & CSQ(rCoupon.EndDate)
            Sql += " WHERE RTRIM(CompanyID) = " & CSQ(rCoupon.CompanyID.Trim)
            Sql += " AND RTRIM(CouponCode) = " & CSQ(rCoupon.CouponCode.Trim)

            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                Found = True
            Else
                Found = False
            End If
        Catch Ex As Exception
            _ERR = Ex.Message
            Found = False
        End Try
        Update_Coupon_Import = Found
    End Function

    ''' <summary>
    ''' Deletes a coupon for one company. It logs only when a row was removed, and it reports
    ''' exceptions in a message box.
    ''' </summary>
    Public Function Delete_Coupon(ByVal iCompanyID As String, ByVal iCouponCode As String) As Boolean
        Try

            Sql = "DELETE FROM Coupon WHERE RTRIM(CompanyID) = " & CSQ(iCompanyID.Trim) & " AND RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)
            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                Found = True
                Save_Log(CurrentTask, "", Sql, 0, 0, 0, 1, 0)
            Else
                Found = False
            End If
        Catch Ex As Exception
            Found = False
            MessageBox.Show(Ex.Message, "Delete_Coupon", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Delete_Coupon = Found
    End Function

    Public Function Delete_Coupon_Import(ByVal iCompanyID As String, ByVal iCouponCode As String) As Boolean

        Try

            Sql = "DELETE FROM Coupon WHERE RTRIM(CompanyID) = " & CSQ(iCompanyID.Trim) & " AND RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)
            RecordAffect = Execute_NonQuery(False)

            If RecordAffect > 0 Then
                Found = True
            Else
                Found = False
            End If
        Catch Ex As Exception
            _ERR = Ex.Message
            Found = False
        End Try
        Delete_Coupon_Import = Found
    End Function

    ''' <summary>
    ''' Matches on the coupon code alone, so one call removes that code for every company that has
    ''' it. The call counts as successful if it deletes one row or more.
    ''' </summary>
    Friend Function Delete_Coupon(ByVal iCouponCode As String) As Boolean

        Try
            Sql = "DELETE FROM Coupon WHERE RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)
            RecordAffect = Execute_NonQuery(False)
            If RecordAffect >= 1 Then
                Found = True
                Save_Log(CurrentTask, "", Sql, 0, 0, 0, 1, 0)
            Else
                Found = False
            End If
        Catch Ex As Exception
            _ERR = Ex.Message
            Found = False
            MessageBox.Show(Ex.Message, "Delete_Coupon", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Delete_Coupon = Found
    End Function

    ''' <summary>
    ''' If the connection type is not "ODBC", no branch runs, and the structure comes back with
    ''' IsRecord False and every field at its default.
    ''' </summary>
    Friend Function Get_Coupon(ByVal iCompanyID As String, ByVal iCouponCode As String) As CouponType
        Dim rCustomer As New CouponType
        Try
            Sql = " SELECT CompanyID,CouponCode,CouponDesc,Value,StartDate,EndDate FROM Coupon"
            Sql += " WHERE RTRIM(CompanyID) = " & CSQ(iCompanyID.Trim)
            Sql += " AND RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)

            Execute_Reader()

            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rCustomer.IsRecord = True

                        ' The key fields echo the arguments as passed, untrimmed, rather than the
                        ' stored column values.
                        rCustomer.CompanyID = iCompanyID
                        rCustomer.CouponCode = iCouponCode
                        rCustomer.CouponDesc = CV.String(Odbc_Dr("CouponDesc"))
                        rCustomer.Value = CV.Double(Odbc_Dr("Value"))
                        rCustomer.StartDate = CV.String(Odbc_Dr("StartDate"))
                        rCustomer.EndDate = CV.String(Odbc_Dr("EndDate"))
                    Else
                        ' On a miss, the caller still gets the requested keys back, so it can fill
                        ' in the other fields and pass the structure to Save_Coupon.
                        rCustomer.IsRecord = False
                        rCustomer.CompanyID = iCompanyID
                        rCustomer.CouponCode = iCouponCode
                    End If
                    Odbc_Dr.Close()


            End Select
        Catch Ex As Exception
            MessageBox.Show("Could not read Coupon data!" & vbNewLine & Ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rCustomer
    End Function

    ''' <summary>
    ''' There is no company filter and no ORDER BY. If several companies share the code, the first
    ''' row the reader returns fills the structure.
    ''' </summary>
    Friend Function Get_Coupon(ByVal iCouponCode As String) As CouponType
        Dim rCustomer As New CouponType
        Try
            Sql = " SELECT CompanyID,CouponCode,CouponDesc,Value,StartDate,EndDate FROM Coupon"
            Sql += " WHERE RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)

            Execute_Reader()

            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rCustomer.IsRecord = True

                        rCustomer.CompanyID = CV.String(Odbc_Dr("CompanyID"))
                        rCustomer.CouponCode = iCouponCode
                        rCustomer.CouponDesc = CV.String(Odbc_Dr("CouponDesc"))
                        rCustomer.Value = CV.Double(Odbc_Dr("Value"))
                        rCustomer.StartDate = CV.String(Odbc_Dr("StartDate"))
                        rCustomer.EndDate = CV.String(Odbc_Dr("EndDate"))
                    Else
                        rCustomer.IsRecord = False
                        ' An empty CompanyID, together with IsRecord False, marks that no row
                        ' matched the code.
                        rCustomer.CompanyID = ""
                        rCustomer.CouponCode = iCouponCode
                    End If
                    Odbc_Dr.Close()


            End Select
        Catch Ex As Exception
            MessageBox.Show("Could not read Coupon data!" & vbNewLine & Ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rCustomer
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this one compares CouponCode without RTRIM or Trim. The match is
    ''' exact, and it counts the code across all companies.
    ''' </summary>
    Friend Function Exist_Coupon(ByVal iCouponCode As String) As Boolean
        Try
            Sql = " SELECT COUNT(CouponCode) FROM Coupon WHERE CouponCode = " & CSQ(iCouponCode)
            RecordAffect = Execute_Scalar_Integer(False)

            If RecordAffect > 0 Then
                Found = True
            Else
                Found = False
            End If
        Catch Ex As Exception
            Found = False
        End Try
        Exist_Coupon = Found
    End Function

    ''' <summary>
    ''' Returns every coupon sorted by company and then by code, or Nothing if the fill fails.
    ''' </summary>
    Friend Function Select_Coupon_All() As DataSet
        Try
            Sql = " SELECT CompanyID,CouponCode,CouponDesc,Value ,StartDate,EndDate FROM Coupon"
            Sql += " ORDER BY CompanyID,CouponCode"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Coupon")
            Select_Coupon_All = ds
        Catch Ex As Exception
            MessageBox.Show("Could not read Coupon data!" & vbNewLine & Ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_Coupon_All = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the DataSet supplied by the caller and returns that same object. If the fill fails,
    ''' the DataSet is returned as it was passed in.
    ''' </summary>
    Friend Function Select_Coupon_ListView(ByRef dsData As DataSet) As DataSet
        Try

            Select Case DB_DRIVER

                Case "MySQL ODBC"


                    ' The substrings assume the date is stored as text in yyyy-mm-dd form.
                    ' Characters 9–10 give the day, 6–7 the month and 1–4 the year, producing
                    ' dd/mm/yyyy.
                    Sql = " SELECT DISTINCT CouponCode,CouponDesc,Value" _
                    & " ,concat(substring(startDate,9,2) ,'/' , substring(startDate,6,2) ,'/', substring(startDate,1,4)) AS StartDate" _
                    & " ,concat(substring(EndDate,9,2) ,'/' , substring(EndDate,6,2) ,'/', substring(EndDate,1,4)) AS EndDate" _
                    & " FROM Coupon" _
                    & " ORDER BY CouponCode"

                ' CONVERT style 103 produces the same dd/mm/yyyy text on servers that support it.
                ' DISTINCT leaves out CompanyID, so coupons that are identical across companies
                ' show as one row.
                Case Else

                    Sql = " SELECT DISTINCT CouponCode,CouponDesc,Value" _
                   & " ,CONVERT( VARCHAR(10), CAST(StartDate AS DATETIME), 103 ) AS StartDate" _
                   & " ,CONVERT( VARCHAR(10), CAST(EndDate AS DATETIME), 103 ) AS EndDate" _
                   & " FROM Coupon" _
                   & " ORDER BY CouponCode"

            End Select

            Fill_DataSet(dsData, "Coupon")
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Select_Coupon_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Coupon_ListView = dsData
    End Function

    Friend Function Select_Coupon(ByVal iCompanyID As String) As DataSet
        Try
            Sql = " SELECT CompanyID,CouponCode,CouponDesc,Value,StartDate,EndDate FROM Coupon"
            Sql += " WHERE RTRIM(CompanyID) = " & CSQ(iCompanyID.Trim)
            Dim ds As New DataSet
            Fill_DataSet(ds, "Coupon")
            Select_Coupon = ds
        Catch Ex As Exception
            MessageBox.Show("Could not read Coupon data!" & vbNewLine & Ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_Coupon = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Always uses the CONVERT style 103 date formatting, whatever DB_DRIVER is set to. The result
    ''' is a DataTable named "Coupon", or Nothing on failure.
    ''' </summary>
    Friend Function Select_Coupon(ByVal iCompanyID As String, ByVal iCouponCode As String) As DataTable
        Try
            Sql = " SELECT CompanyID,CouponCode,CouponDesc,Value" _
                    & " ,CONVERT( VARCHAR(10), CAST(StartDate AS DATETIME), 103 ) AS StartDate" _
                    & " ,CONVERT( VARCHAR(10), CAST(EndDate AS DATETIME), 103 ) AS EndDate" _
                    & " FROM Coupon"
            Sql += " WHERE RTRIM(CompanyID) = " & CSQ(iCompanyID.Trim)
            Sql += " AND RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)
            Dim dt As New DataTable("Coupon")
            Fill_DataTable(dt, "Coupon")
            Select_Coupon = dt
        Catch Ex As Exception
            MessageBox.Show("Could not read Coupon data!" & vbNewLine & Ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_Coupon = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the raw stored dates and uses no DISTINCT, so each company's row for the code
    ''' appears separately.
    ''' </summary>
    Friend Function Select_Coupon_ListView(ByRef dsData As DataSet, ByVal iCouponCode As String) As DataSet
        Try
            Sql = " SELECT CouponCode,CouponDesc,Value,StartDate,EndDate FROM Coupon"
            Sql += " WHERE RTRIM(CouponCode) = " & CSQ(iCouponCode.Trim)
            Fill_DataSet(dsData, "Coupon")
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Select_Coupon_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Select_Coupon_ListView = dsData
    End Function


End Class
