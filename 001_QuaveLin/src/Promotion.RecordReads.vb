' Reads promotion setup from the PromHeader, CustPromotion, PromItem and PromStep tables for the
' Promotion class, returning either filled records or single scalar values. Every method follows
' the same order: build the shared Sql text, run it with Execute_Reader or Execute_Scalar_String,
' then, for readers, copy the first row from Odbc_Dr into the ByRef record and close the reader.
' The Boolean functions return True whenever no exception occurs, so callers must check IsRecord
' to learn whether a row was actually found. Header, item and step lookups chain together: a
' header gives PromNo, an item gives BreakBy, and the item drives the step query.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Partial Public Class Promotion
    Inherits Database

#Region " Get Record/Report : Return boolean "
    ''' <summary>
    ''' Returns the first approved promotion of the given type that is active today, meaning
    ''' CurrentDate falls inclusively between StartDate and EndDate or Alway is 1. Because rows are
    ''' ordered by StartDate then EndDate, the promotion with the earliest start wins when several
    ''' are active. On failure it shows the error, returns False and leaves rPromHeader as it was up
    ''' to the failing step.
    ''' </summary>
    Friend Function Get_Promotion_Header( _
    ByRef rPromHeader As PromotionHeader, _
    ByVal iPromType As String) As Boolean
        Try

            Sql = " SELECT PromType,PromNo,PromDesc,StartDate,EndDate,Alway,Priority,Note " & _
                  "       ,Approved,CreatedDate " & _
                  "       ,BudgetCode,AccountCode,SubAccountCode,CostCenterCode " & _
                  "       ,UseAlway,UseStartDate,UseEndDate " & _
                  " FROM PromHeader " & _
                  " WHERE PromType = " & CSQ(iPromType) & _
                  " AND Approved = 1 AND (" & CSQ(CurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1)" & _
                  " ORDER BY StartDate,EndDate,PromType,PromNo"
            Execute_Reader()

            ' Only the ODBC connection type fills the record; for any other value no case matches,
            ' rPromHeader is left untouched and the function still returns True.
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first row is read; further active promotions of the same type are
                    ' ignored.
                    If Odbc_Dr.Read Then
                        rPromHeader.IsRecord = True
                        ' PromType is copied from the parameter rather than the row, so it is set
                        ' identically whether or not a row exists.
                        rPromHeader.PromType = iPromType
                        rPromHeader.PromNo = CV.String(Odbc_Dr("PromNo"))
                        rPromHeader.PromDesc = CV.String(Odbc_Dr("PromDesc"))
                        rPromHeader.StartDate = CV.String(Odbc_Dr("StartDate"))
                        rPromHeader.EndDate = CV.String(Odbc_Dr("EndDate"))
                        rPromHeader.Alway = CV.Bit(Odbc_Dr("Alway"))
                        rPromHeader.Priority = CV.Short(Odbc_Dr("Priority"))
                        rPromHeader.Note = CV.String(Odbc_Dr("Note"))
                        rPromHeader.Approved = CV.Bit(Odbc_Dr("Approved"))
                        rPromHeader.CreatedDate = CV.String(Odbc_Dr("CreatedDate"))
                        rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr("BudgetCode"))
                        rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr("AccountCode"))
                        rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr("SubAccountCode"))
                        rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr("CostCenterCode"))
                        rPromHeader.UseAlway = CV.Bit(Odbc_Dr("UseAlway"))
                        rPromHeader.UseStartDate = CV.String(Odbc_Dr("UseStartDate"))
                        rPromHeader.UseEndDate = CV.String(Odbc_Dr("UseEndDate"))

                    Else
                        rPromHeader.IsRecord = False
                        rPromHeader.PromType = iPromType
                    End If
                    ' The reader is closed here on both branches, but an exception while reading
                    ' fields skips this line.
                    Odbc_Dr.Close()

            End Select

            Get_Promotion_Header = True
        Catch ex As Exception
            Get_Promotion_Header = False
            MessageBox.Show(ex.Message, "Get_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Same as Get_Promotion_Header but limited to promotions linked to one customer through
    ''' CustPromotion on both PromType and PromNo. The type, approval, date and customer filters sit
    ''' in the ON clause of the inner join; for an inner join this gives the same rows as a WHERE
    ''' clause. The earliest-starting matching promotion is returned.
    ''' </summary>
    Friend Function Get_Promotion_Header_by_CustProm( _
    ByRef rPromHeader As PromotionHeader, _
    ByVal xPromType As String, ByVal xCustNo As String) As Boolean
        Try

            Sql = " SELECT P.PromType,P.PromNo,P.PromDesc,P.StartDate,P.EndDate,P.Alway,P.Priority,P.Note " & _
                  "       ,P.Approved,P.CreatedDate " & _
                  "       ,P.BudgetCode,P.AccountCode,P.SubAccountCode,P.CostCenterCode " & _
                  "       ,P.UseAlway,P.UseStartDate,P.UseEndDate " & _
                  " FROM PromHeader P INNER JOIN CustPromotion C" & _
                  " ON P.PromType = C.PromType AND P.PromNo = C.PromNo " & _
                  " AND P.PromType = " & CSQ(xPromType) & _
                  " AND P.Approved = 1 AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)" & _
                  " AND C.CustNo = " & CSQ(xCustNo) & _
                  " ORDER BY P.StartDate,P.EndDate,P.PromType,P.PromNo"
            Execute_Reader()

            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' If the customer has no active approved promotion of this type, IsRecord
                    ' becomes False.
                    If Odbc_Dr.Read Then
                        rPromHeader.IsRecord = True
                        rPromHeader.PromType = xPromType
                        rPromHeader.PromNo = CV.String(Odbc_Dr("PromNo"))
                        rPromHeader.PromDesc = CV.String(Odbc_Dr("PromDesc"))
                        rPromHeader.StartDate = CV.String(Odbc_Dr("StartDate"))
                        rPromHeader.EndDate = CV.String(Odbc_Dr("EndDate"))
                        rPromHeader.Alway = CV.Bit(Odbc_Dr("Alway"))
                        rPromHeader.Priority = CV.Short(Odbc_Dr("Priority"))
                        rPromHeader.Note = CV.String(Odbc_Dr("Note"))
                        rPromHeader.Approved = CV.Bit(Odbc_Dr("Approved"))
                        rPromHeader.CreatedDate = CV.String(Odbc_Dr("CreatedDate"))
                        rPromHeader.Budget.BudgetCode = CV.String(Odbc_Dr("BudgetCode"))
                        rPromHeader.Budget.AccountCode = CV.String(Odbc_Dr("AccountCode"))
                        rPromHeader.Budget.SubAccountCode = CV.String(Odbc_Dr("SubAccountCode"))
                        rPromHeader.Budget.CostCenterCode = CV.String(Odbc_Dr("CostCenterCode"))
                        rPromHeader.UseAlway = CV.Bit(Odbc_Dr("UseAlway"))
                        rPromHeader.UseStartDate = CV.String(Odbc_Dr("UseStartDate"))
                        rPromHeader.UseEndDate = CV.String(Odbc_Dr("UseEndDate"))

                    Else
                        rPromHeader.IsRecord = False
                        rPromHeader.PromType = xPromType
                    End If
                    Odbc_Dr.Close()

            End Select

            Get_Promotion_Header_by_CustProm = True
        Catch ex As Exception
            Get_Promotion_Header_by_CustProm = False
            ' The error caption reuses "Get_Promotion_Header", so a message box titled that way
            ' may come from either header lookup.
            MessageBox.Show(ex.Message, "Get_Promotion_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns the PromNo of a promotion of the given type that is linked to the customer and
    ''' active today, or an empty string on error. Execute_Scalar_String takes the first column of
    ''' the result, which is C.PromNo; the other selected columns play no part in the returned
    ''' value. The query has no ORDER BY, so when several promotions match, the database decides
    ''' which row comes first. Unlike the header lookups, this query does not test Approved.
    ''' </summary>
    Friend Function Get_PromNo_by_Cust(ByVal iCustNo As String, ByVal iPromType As String) As String
        Dim ResultPromo As String = ""
        Try
            Sql = " SELECT C.PromNo,C.CustNo,C.PromType" & _
                  " ,P.Alway,P.StartDate,P.EndDate" & _
                  " FROM CustPromotion C" & _
                  " INNER JOIN PromHeader P ON C.PromType = P.PromType AND C.PromNo = P.PromNo" & _
                  " WHERE C.CustNo =" & CSQ(iCustNo) & _
                  " AND C.PromType =" & CSQ(iPromType) & _
                  " AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)"
            ' When no row matches, the result depends on how Execute_Scalar_String handles an
            ' empty result; the catch path covers only exceptions.
            ResultPromo = Execute_Scalar_String()
        Catch ex As Exception
            ResultPromo = ""
            MessageBox.Show(ex.Message, "Get_PromNo_by_Cust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ResultPromo
    End Function
    ''' <summary>
    ''' Uses the same customer, type and date filter as Get_PromNo_by_Cust, but P.Priority is the
    ''' first column, so the scalar returned is that promotion's priority, as a string. With several
    ''' matches and no ORDER BY, the priority may belong to any of them, not necessarily the one
    ''' Get_PromNo_by_Cust returned.
    ''' </summary>
    Friend Function Get_Piority(ByVal iCustNo As String, ByVal iPromType As String) As String
        Dim ResultPromo As String = ""
        Try
            Sql = " SELECT P.Priority,C.CustNo,C.PromType,C.PromNo" & _
                  " ,P.Alway,P.StartDate,P.EndDate" & _
                  " FROM CustPromotion C" & _
                  " INNER JOIN PromHeader P ON C.PromType = P.PromType AND C.PromNo = P.PromNo" & _
                  " WHERE C.CustNo =" & CSQ(iCustNo) & _
                  " AND C.PromType =" & CSQ(iPromType) & _
                  " AND (" & CSQ(CurrentDate) & " BETWEEN P.StartDate AND P.EndDate OR P.Alway = 1)"
            ResultPromo = Execute_Scalar_String()
        Catch ex As Exception
            ResultPromo = ""
            ' The caption names Get_PromNo_by_Cust even though the error comes from this function.
            MessageBox.Show(ex.Message, "Get_PromNo_by_Cust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ResultPromo
    End Function
    ''' <summary>
    ''' Returns one PromNo of the given type that is active today, with DISTINCT only removing
    ''' repeated numbers before the first is taken. Neither Approved nor any customer link is
    ''' checked.
    ''' </summary>
    Friend Function Get_Promotion_Point(ByVal xPromType As String) As String
        Dim ResultPromo As String
        Try
            Sql = " SELECT DISTINCT PromNo" & _
                  " FROM PromHeader" & _
                  " WHERE PromType = " & CSQ(xPromType) & _
                  " AND (" & CSQ(CurrentDate) & " BETWEEN StartDate AND EndDate OR Alway = 1)"
            ResultPromo = Execute_Scalar_String()

        Catch ex As Exception
            ResultPromo = ""
        End Try
        Return ResultPromo
    End Function


    ''' <summary>
    ''' Looks up a single PromItem row by its full key of type, number and code. BreakBy and PerPC
    ''' are the fields later used by Get_PromotionStep to decide how step thresholds are compared.
    ''' </summary>
    Friend Function Get_PromotionItem( _
    ByRef rPromItem As PromotionItem, _
    ByVal xPromType As String, _
    ByVal xPromNo As String, _
    ByVal xPromCode As String) As Boolean
        Try

            Me.Sql = " SELECT PromType,PromNo,PromCode,BreakBy,DiscFor,PerPC" & _
                     " FROM PromItem" & _
                     " WHERE PromType = " & CSQ(xPromType) & _
                     " AND PromNo = " & CSQ(xPromNo) & _
                     " AND PromCode = " & CSQ(xPromCode)
            Me.Execute_Reader()

            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rPromItem.IsRecord = True
                        ' The three key fields are copied from the parameters on both branches, so
                        ' a caller can pass rPromItem straight to Get_PromotionStep even when
                        ' IsRecord is False.
                        rPromItem.PromType = xPromType
                        rPromItem.PromNo = xPromNo
                        rPromItem.PromCode = xPromCode
                        rPromItem.BreakBy = CV.String(Odbc_Dr("BreakBy"))
                        rPromItem.DiscFor = CV.String(Odbc_Dr("DiscFor"))
                        rPromItem.PerPC = CV.Bit(Odbc_Dr("PerPC"))
                    Else
                        rPromItem.IsRecord = False
                        rPromItem.PromType = xPromType
                        rPromItem.PromNo = xPromNo
                        rPromItem.PromCode = xPromCode
                    End If
                    Odbc_Dr.Close()

            End Select

            Get_PromotionItem = True
        Catch ex As Exception
            Get_PromotionItem = False
            MessageBox.Show(ex.Message, "Get_PromotionItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Picks the highest qualifying step of a promotion item for the given quantity or amount. The
    ''' item's BreakBy chooses the threshold column: "Q" compares BreakQty with Qty, "A" compares
    ''' BreakAmt with Amount, case-insensitively, and any other value adds no threshold filter at
    ''' all. Sorting by Step descending makes the first row the highest step whose threshold is met.
    ''' </summary>
    Friend Function Get_PromotionStep( _
    ByRef rPromStep As PromotionStep, _
    ByVal rPromotionItem As PromotionItem, _
    ByVal Qty As Integer, _
    ByVal Amount As Double) As Boolean
        Try

            Sql = " SELECT PromType,PromNo,PromCode,Step,BreakQty,BreakUnitCode,BreakUnitFactor,BreakAmt"
            Sql &= " ,DiscPerLevel1,DiscPerLevel2,DiscPerLevel3,DiscBaht"
            Sql &= " ,FreeItemCode1,FreeQty1,FreeUnitCode1,FreeUnitFactor1"
            Sql &= " ,FreeItemCode2,FreeQty2,FreeUnitCode2,FreeUnitFactor2"
            Sql &= " ,FreeItemCode3,FreeQty3,FreeUnitCode3,FreeUnitFactor3"
            Sql &= " ,FreeItemCode4,FreeQty4,FreeUnitCode4,FreeUnitFactor4,Point"
            Sql &= " ,GLAccount1,GLAccount2,GLAccount3,GLAccount4"
            Sql &= " FROM PromStep"
            Sql &= " WHERE PromType = " & CSQ(rPromotionItem.PromType)
            Sql &= " AND PromNo = " & CSQ(rPromotionItem.PromNo)
            Sql &= " AND PromCode = " & CSQ(rPromotionItem.PromCode)
            ' A Nothing BreakBy makes ToUpper throw, which is caught below and reported, so the
            ' function returns False.
            Select Case rPromotionItem.BreakBy.ToUpper
                Case "Q"
                    ' Example: steps 1, 2 and 3 with BreakQty 10, 20 and 50 and Qty 25 leave steps
                    ' 1 and 2; sorted descending, step 2 is read. With Qty 5 no step qualifies and
                    ' IsRecord becomes False.
                    Sql &= " AND BreakQty <= " & Qty
                Case "A"
                    ' Amount is joined into the SQL text as a Double, so BreakAmt is compared
                    ' against its string form.
                    Sql &= " AND BreakAmt <= " & Amount
            End Select
            ' The descending order is what selects the best tier; changing it to ascending would
            ' return the lowest qualifying step instead.
            Sql &= " ORDER BY Step DESC "
            Execute_Reader()

            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rPromStep.IsRecord = True
                        rPromStep.PromType = rPromotionItem.PromType
                        rPromStep.PromNo = rPromotionItem.PromNo
                        rPromStep.PromCode = rPromotionItem.PromCode
                        ' Step is read as an Integer and then narrowed with CShort, so a stored
                        ' value outside the Short range raises an overflow that is caught and
                        ' turns the result to False.
                        rPromStep.Step = CShort(CV.Integer(Odbc_Dr("Step")))
                        rPromStep.BreakQty = CV.Integer(Odbc_Dr("BreakQty"))
                        rPromStep.BreakUnitCode = CV.String(Odbc_Dr("BreakUnitCode"))
                        rPromStep.BreakUnitFactor = CV.Double(Odbc_Dr("BreakUnitFactor"))
                        rPromStep.BreakAmt = CV.Double(Odbc_Dr("BreakAmt"))
                        rPromStep.DiscPerLevel1 = CV.Double(Odbc_Dr("DiscPerLevel1"))
                        rPromStep.DiscPerLevel2 = CV.Double(Odbc_Dr("DiscPerLevel2"))
                        rPromStep.DiscPerLevel3 = CV.Double(Odbc_Dr("DiscPerLevel3"))
                        rPromStep.DiscBaht = CV.Double(Odbc_Dr("DiscBaht"))
                        ' Each step can carry up to four free items, each with its own code,
                        ' quantity, unit code and unit factor.
                        rPromStep.FreeItemCode1 = CV.String(Odbc_Dr("FreeItemCode1"))
                        rPromStep.FreeQty1 = CV.Integer(Odbc_Dr("FreeQty1"))
                        rPromStep.FreeUnitCode1 = CV.String(Odbc_Dr("FreeUnitCode1"))
                        ' The unit factors are read as Double and then stored as strings through
                        ' CStr.
                        rPromStep.FreeUnitFactor1 = CStr(CV.Double(Odbc_Dr("FreeUnitFactor1")))
                        rPromStep.FreeItemCode2 = CV.String(Odbc_Dr("FreeItemCode2"))
                        rPromStep.FreeQty2 = CV.Integer(Odbc_Dr("FreeQty2"))
                        rPromStep.FreeUnitCode2 = CV.String(Odbc_Dr("FreeUnitCode2"))
                        rPromStep.FreeUnitFactor2 = CStr(CV.Double(Odbc_Dr("FreeUnitFactor2")))
                        rPromStep.FreeItemCode3 = CV.String(Odbc_Dr("FreeItemCode3"))
                        rPromStep.FreeQty3 = CV.Integer(Odbc_Dr("FreeQty3"))
                        rPromStep.FreeUnitCode3 = CV.String(Odbc_Dr("FreeUnitCode3"))
                        rPromStep.FreeUnitFactor3 = CStr(CV.Double(Odbc_Dr("FreeUnitFactor3")))
                        rPromStep.FreeItemCode4 = CV.String(Odbc_Dr("FreeItemCode4"))
                        rPromStep.FreeQty4 = CV.Integer(Odbc_Dr("FreeQty4"))
                        rPromStep.FreeUnitCode4 = CV.String(Odbc_Dr("FreeUnitCode4"))
                        rPromStep.FreeUnitFactor4 = CStr(CV.Double(Odbc_Dr("FreeUnitFactor4")))
                        ' Point is read as a Double.
                        rPromStep.Point = CV.Double(Odbc_Dr("Point"))
                        ' The four GL accounts are read as strings alongside the free items.
                        rPromStep.GLAccount1 = CV.String(Odbc_Dr("GLAccount1"))
                        rPromStep.GLAccount2 = CV.String(Odbc_Dr("GLAccount2"))
                        rPromStep.GLAccount3 = CV.String(Odbc_Dr("GLAccount3"))
                        rPromStep.GLAccount4 = CV.String(Odbc_Dr("GLAccount4"))
                    Else
                        ' With no qualifying step, only the key fields are set and IsRecord is
                        ' False.
                        rPromStep.IsRecord = False
                        rPromStep.PromType = rPromotionItem.PromType
                        rPromStep.PromNo = rPromotionItem.PromNo
                        rPromStep.PromCode = rPromotionItem.PromCode
                    End If
                    Odbc_Dr.Close()

            End Select

            ' True here only confirms that the query ran; whether a step was found is reported
            ' through rPromStep.IsRecord.
            Get_PromotionStep = True
        Catch ex As Exception
            Get_PromotionStep = False
            MessageBox.Show(ex.Message, "Get_PromotionStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
#End Region

End Class
