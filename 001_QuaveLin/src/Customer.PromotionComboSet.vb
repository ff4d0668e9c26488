Option Strict Off
Imports System.Data.SqlClient

Partial Public Class Customer
    Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText. The fill and execute helpers called below take no query argument, so each
    ''' method must assign mSQL before calling them; the statement reaches them only through this
    ''' shared field.
    ''' </summary>
    Private Property mSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag reused by every method here. Each method sets it on every path before
    ''' returning it, so its value means something only right after a call.
    ''' </summary>
    Private mComplete As Boolean

#Region "Customer - Promotion / Combo Set"

#Region "Function"

    ''' <summary>
    ''' Builds one SELECT per supplied filter and joins them with INTERSECT, so a customer is
    ''' returned only if it matches every filter given. UseChecked counts the customer's
    ''' CustomerPromotion rows for this promotion type and number, and a nonzero count marks it as
    ''' already assigned. The IN lists are pasted in as given, so callers pass ready-quoted comma
    ''' lists such as 'B01','B02'. An empty string or '' means no filter. xDefaultChecked is not
    ''' read.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_ForPriceList_2016_01_20(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, ByVal xFilter_AttrTable As String, ByVal xFilter_AttrData As String, ByVal xBranchCode As String, ByVal xRegionCode As String, ByVal xAreaCode As String, ByVal xProvCode As String, ByVal xShopTypeCode As String, ByVal xPayType As String, ByVal xDefaultChecked As Boolean) As Boolean
        Try
            mSQL = ""

            ' The first segment needs no INTERSECT because mSQL was cleared just above.
            If xBranchCode.Trim <> "" AndAlso xBranchCode.Trim <> "''" Then
                ' Every segment has the same select list. INTERSECT compares all columns, and
                ' UseChecked is the same for one customer in every segment, so rows still match. A
                ' select list changed in only one branch would drop rows from the result.
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE BranchCode IN (" & xBranchCode & ")"
            End If

            If xRegionCode.Trim <> "" AndAlso xRegionCode.Trim <> "''" Then
                ' INTERSECT is added only after an earlier segment. For example, with only region
                ' 'R1' and pay type 'C' given, the result is SELECT ... WHERE RegionCode IN ('R1')
                ' INTERSECT SELECT ... WHERE PayType IN ('C').
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE RegionCode IN (" & xRegionCode & ")"
            End If

            If xAreaCode.Trim <> "" AndAlso xAreaCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE AreaCode IN (" & xAreaCode & ")"
            End If

            If xProvCode.Trim <> "" AndAlso xProvCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE ProvCode IN (" & xProvCode & ")"
            End If

            If xShopTypeCode.Trim <> "" AndAlso xShopTypeCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE ShopTypeCode IN (" & xShopTypeCode & ")"
            End If

            If xPayType.Trim <> "" AndAlso xPayType.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE PayType IN (" & xPayType & ")"
            End If

            ' Only the table list is tested, but the data list goes into DataCode IN as well, so
            ' callers must supply both together. This segment comes last and carries ORDER BY
            ' CustNo, which then sorts the whole intersected result. Without an attribute filter,
            ' no ORDER BY is added.
            If xFilter_AttrTable.Trim <> "" AndAlso xFilter_AttrTable.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName ,(SELECT COUNT(CustNo) FROM CustomerPromotion WHERE DiscPrombyItem1 =" & mFunction.CSQ(xPromType) & " AND PriceListNo =" & mFunction.CSQ(xPromNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                     " FROM Customer C" & _
                     " WHERE C.CustNo IN (SELECT DISTINCT CustNo" & _
                                         " FROM CustomerAttribute" & _
                                         " WHERE TableCode IN (" & xFilter_AttrTable & ")" & _
                                         " AND DataCode IN (" & xFilter_AttrData & "))" & _
                     " ORDER BY CustNo"
            End If

            ' With no filter at all, the query is delegated to
            ' Select_Customer_Attribute_ForPriceList. The attribute arguments are passed on
            ' unchanged, and that method fills dsData itself.
            If mSQL.Trim = "" Then
                Select_Customer_Attribute_ForPriceList(dsData, xPromType, xPromNo, xFilter_AttrTable, xFilter_AttrData)
            Else
                ' Loads the result into the "Customer" table of dsData.
                Fill_DataSet(dsData, "Customer")
            End If

            mComplete = True
        Catch ex As Exception
            ' Any exception, including a null filter argument hitting Trim, is shown in a message
            ' box and reported as False. It is not rethrown.
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Combo-set variant that builds a single SELECT with AND-joined WHERE conditions instead of
    ''' INTERSECT segments. xAttribute_obj is late-bound under Option Strict Off. It must expose
    ''' Count and be enumerable, and each item is a string of the form tables==data.
    ''' xFilter_AttrData and xDefaultChecked are not read.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_ForComboSet(ByRef dsData As DataSet, ByVal xCSetNo As String, _
                                                                    ByVal xAttribute_obj As Object _
                                                                    , ByVal xFilter_AttrData As String _
                                                                    , ByVal xBranchCode As String, ByVal xRegionCode As String, ByVal xAreaCode As String _
                                                                    , ByVal xProvCode As String, ByVal xShopTypeCode As String, ByVal xPayType As String _
                                                                    , ByVal xDefaultChecked As Boolean) As Boolean
        Dim strData As String = ""
        Dim strSQL As String = ""

        Try
            mSQL = ""

            ' UseChecked counts CustomerComboSet rows linking this customer to the combo set, so a
            ' nonzero value marks an existing member.
            strSQL = " SELECT C.CustNo,C.CustName" & _
                            " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                     " FROM Customer C"


            '--------------------------------------------- Add 2016.01.20 ---------------------------------------------------------
            'Check Branch Code
            If xBranchCode.Trim <> "" AndAlso xBranchCode.Trim <> "''" Then
                ' Each condition ends in " AND" so any subset can be appended in any order. The
                ' last " AND" is cut off after all conditions are added.
                strData += " BranchCode IN (" & xBranchCode & ") AND"
            End If

            'Check Region Code
            If xRegionCode.Trim <> "" AndAlso xRegionCode.Trim <> "''" Then
                strData += " RegionCode IN (" & xRegionCode & ") AND"
            End If

            'Check Area Code
            If xAreaCode.Trim <> "" AndAlso xAreaCode.Trim <> "''" Then
                strData += " AreaCode IN (" & xAreaCode & ") AND"
            End If

            'Check ProvCode Code
            If xProvCode.Trim <> "" AndAlso xProvCode.Trim <> "''" Then
                strData += " ProvCode IN (" & xProvCode & ") AND"
            End If

            'Check Shop Type Code
            If xShopTypeCode.Trim <> "" AndAlso xShopTypeCode.Trim <> "''" Then
                strData += " ShopTypeCode IN (" & xShopTypeCode & ") AND"
            End If

            'Check Pay Type
            If xPayType.Trim <> "" AndAlso xPayType.Trim <> "''" Then
                strData += " PayType IN (" & xPayType & ") AND"
            End If
            '--------------------------------------------- End Add 2016.01.20 ---------------------------------------------------------

            'Check Attribute
            If xAttribute_obj.Count > 0 Then
                For Each item As Object In xAttribute_obj
                    ' An item without "==" makes index 1 out of range on the next line. That
                    ' exception is caught below and the method returns False.
                    Dim xAttTable As String = Split(item, "==")(0)
                    Dim xAttData As String = Split(item, "==")(1)
                    strData += " C.CustNo IN (SELECT DISTINCT CustNo" & _
                                       " FROM CustomerAttribute" & _
                                       " WHERE TableCode IN (" & xAttTable & ")" & _
                                       " AND DataCode IN (" & xAttData & "))" & " AND"
                Next
            End If

            ' Substring drops the final three characters "AND" and keeps the space before them.
            ' For example, " PayType IN ('C') AND" becomes " PayType IN ('C') ", followed by ORDER
            ' BY.
            If strData.Length > 0 Then
                'Remove the trailing AND
                strData = strData.Substring(0, strData.Length - 3)

                'Add Where
                strSQL = strSQL & " WHERE " & strData

                'Add Order By
                strSQL += " ORDER BY CustNo"

                ' mSQL is set only when at least one condition exists. Otherwise it stays empty
                ' from the start of the method, which selects the fallback below.
                mSQL = strSQL
            End If

            If mSQL.Trim = "" Then
                ' With no conditions, both attribute arguments are passed as '', the same marker
                ' the filters treat as absent.
                Select_Customer_Attribute_ForComboSet(dsData, xCSetNo, "''", "''")
            Else
                Fill_DataSet(dsData, "Customer")
            End If

            mComplete = True
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Same INTERSECT pattern as the price-list method. Here UseChecked is counted from
    ''' CustomerComboSet by combo set number, and the single attribute table and data lists form the
    ''' last, ordered segment. xDefaultChecked is not read.
    ''' </summary>
    Friend Function Select_Customer_Attribute_All_Fixed_ForComboSet_2016_01_20(ByRef dsData As DataSet, ByVal xCSetNo As String _
                                                   , ByVal xFilter_AttrTable As String, ByVal xFilter_AttrData As String, ByVal xBranchCode As String, ByVal xRegionCode As String _
                                                   , ByVal xAreaCode As String, ByVal xProvCode As String, ByVal xShopTypeCode As String, ByVal xPayType As String _
                                                   , ByVal xDefaultChecked As Boolean) As Boolean
        Try
            mSQL = ""

            '--------------------------------------------- Add 2016.01.20 ---------------------------------------------------------
            If xBranchCode.Trim <> "" AndAlso xBranchCode.Trim <> "''" Then
                ' Each segment must keep the same three columns as the others for INTERSECT to
                ' line up the rows.
                mSQL += " SELECT C.CustNo,C.CustName" & _
                            " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE BranchCode IN (" & xBranchCode & ")"
            End If

            If xRegionCode.Trim <> "" AndAlso xRegionCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName" & _
                            " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE RegionCode IN (" & xRegionCode & ")"
            End If

            If xAreaCode.Trim <> "" AndAlso xAreaCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName" & _
                             " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE AreaCode IN (" & xAreaCode & ")"
            End If

            If xProvCode.Trim <> "" AndAlso xProvCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName" & _
                            " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                     " FROM Customer C" & _
                     " WHERE ProvCode IN (" & xProvCode & ")"
            End If

            If xShopTypeCode.Trim <> "" AndAlso xShopTypeCode.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName" & _
                            " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE ShopTypeCode IN (" & xShopTypeCode & ")"
            End If

            If xPayType.Trim <> "" AndAlso xPayType.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName" & _
                             " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                         " FROM Customer C" & _
                         " WHERE PayType IN (" & xPayType & ")"
            End If
            '--------------------------------------------- End Add 2016.01.20 ---------------------------------------------------------

            If xFilter_AttrTable.Trim <> "" AndAlso xFilter_AttrTable.Trim <> "''" Then
                If mSQL.Trim <> "" Then
                    mSQL += " INTERSECT"
                End If
                mSQL += " SELECT C.CustNo,C.CustName" & _
                            " ,(SELECT COUNT(CustNo) FROM CustomerComboSet WHERE CSetNo = " & mFunction.CSQ(xCSetNo) & " AND CustNo = C.CustNo) AS UseChecked" & _
                     " FROM Customer C" & _
                     " WHERE C.CustNo IN (SELECT DISTINCT CustNo" & _
                                         " FROM CustomerAttribute" & _
                                         " WHERE TableCode IN (" & xFilter_AttrTable & ")" & _
                                         " AND DataCode IN (" & xFilter_AttrData & "))" & _
                     " ORDER BY CustNo"
            End If

            If mSQL.Trim = "" Then
                ' Unlike the list-based combo method, the fallback receives the caller's attribute
                ' strings rather than ''.
                Select_Customer_Attribute_ForComboSet(dsData, xCSetNo, xFilter_AttrTable, xFilter_AttrData)
            Else
                Fill_DataSet(dsData, "Customer")
            End If

            mComplete = True
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Select_Customer_Attribute_All_Fixed", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Returns customers already linked to the promotion in CustPromotion. UseChecked is the
    ''' constant 0, so every row starts unchecked whatever xDefaultChecked holds, and that argument
    ''' is not read.
    ''' </summary>
    Friend Function Select_Customer_Specified(ByRef dsData As DataSet, ByVal xPromType As String, ByVal xPromNo As String, ByVal xDefaultChecked As Boolean) As Boolean
        Try
            mSQL = " SELECT C.CustNo,C.CustName ,0 AS UseChecked" & _
                   " FROM Customer C" & _
                   " WHERE CustNo IN (SELECT DISTINCT CustNo FROM CustPromotion WHERE PromType =" & mFunction.CSQ(xPromType) & " AND PromNo =" & mFunction.CSQ(xPromNo) & ")"

            Fill_DataSet(dsData, "Customer")
            mComplete = True
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Select_Customer_Specified", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

        Return mComplete
    End Function

    ''' <summary>
    ''' The caller's IsRecord flag alone decides between UPDATE and INSERT; no existence check is
    ''' made here. The key is CustNo, PromType and PromNo, and an update changes only the created
    ''' date, created time and priority. Priority is concatenated without CSQ, so it is written as a
    ''' bare numeric literal.
    ''' </summary>
    Friend Function Save_CustPromotion(ByVal rCustProm As CustPromotion) As Boolean
        Try
            If rCustProm.IsRecord Then
                mSQL = " UPDATE CustPromotion SET " & _
                            "CreatedDate = " & mFunction.CSQ(rCustProm.CreatedDate) & "," & _
                            "CreatedTime = " & mFunction.CSQ(rCustProm.CreatedTime) & "," & _
                            "Priority = " & rCustProm.Priority & _
                       " WHERE CustNo = " & mFunction.CSQ(rCustProm.CustNo) & _
                        " AND PromType = " & mFunction.CSQ(rCustProm.PromType) & _
                        " AND PromNo = " & mFunction.CSQ(rCustProm.PromNo)
            Else
                mSQL = " INSERT INTO CustPromotion(CustNo,PromType,PromNo,CreatedDate,CreatedTime,Priority)" & _
                       " VALUES( " & mFunction.CSQ(rCustProm.CustNo) & _
                             "," & mFunction.CSQ(rCustProm.PromType) & _
                             "," & mFunction.CSQ(rCustProm.PromNo) & _
                             "," & mFunction.CSQ(rCustProm.CreatedDate) & _
                             "," & mFunction.CSQ(rCustProm.CreatedTime) & _
                             "," & rCustProm.Priority & ")"
            End If

            ' Success requires at least one affected row. An UPDATE whose key matches nothing
            ' returns False without showing a message.
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                ' The 1 appears in a different argument position per operation: the sixth for
                ' updates, the fifth for inserts, and the seventh for deletes in the methods
                ' below. The full SQL text is logged with it.
                If rCustProm.IsRecord Then
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 1, 0, 0)
                Else
                    LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 1, 0, 0, 0)
                End If
            Else
                mComplete = False
            End If

        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Save_CustPromotion", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Removes every customer link for one promotion. If no rows matched, it returns False with no
    ''' message box, so a promotion without customers reads as a failure to the caller.
    ''' </summary>
    Friend Function Delete_CustPromotion_ByPromotion(ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            mSQL = "DELETE FROM CustPromotion" & _
                    " WHERE PromType = " & mFunction.CSQ(iPromType) & _
                     " AND PromNo = " & mFunction.CSQ(iPromNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 0, 1, 0)
            Else
                mComplete = False
            End If

        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Delete_CustPromotion_ByPromotion", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

        Return mComplete
    End Function

    ''' <summary>
    ''' Removes all promotion links of one customer. Like the other deletes, it logs only when at
    ''' least one row was removed.
    ''' </summary>
    Friend Function Delete_CustPromotion(ByVal iCustNo As String) As Boolean
        Try
            mSQL = "DELETE FROM CustPromotion" & _
                    " WHERE CustNo = " & mFunction.CSQ(iCustNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 0, 1, 0)
            Else
                mComplete = False
            End If
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Delete_CustPromotion", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Narrower overload that removes one customer's links for a single promotion type only.
    ''' </summary>
    Friend Function Delete_CustPromotion(ByVal iCustNo As String, ByVal iPromType As String) As Boolean
        Try
            mSQL = "DELETE FROM CustPromotion" & _
                    " WHERE CustNo = " & mFunction.CSQ(iCustNo) & _
                     " AND PromType = " & mFunction.CSQ(iPromType)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 0, 1, 0)
            Else
                mComplete = False
            End If
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Delete_CustPromotion", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Narrowest overload, removing the single link identified by the full key.
    ''' </summary>
    Friend Function Delete_CustPromotion(ByVal iCustNo As String, ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            mSQL = "DELETE FROM CustPromotion" & _
                    " WHERE CustNo = " & mFunction.CSQ(iCustNo) & _
                     " AND PromType = " & mFunction.CSQ(iPromType) & _
                      " AND PromNo = " & mFunction.CSQ(iPromNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 0, 1, 0)
            Else
                mComplete = False
            End If
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Delete_CustPromotion", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    ''' <summary>
    ''' Restamps CreatedDate and CreatedTime on every customer link of the promotion with the
    ''' current date and the HHmm-formatted current time. It is logged with the update flag
    ''' position. It returns False when the promotion has no linked customers.
    ''' </summary>
    Friend Function Update_CustPromotion_Modified(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            mSQL = " UPDATE CustPromotion SET " & _
                        " CreatedDate = " & mFunction.CSQ(LANRERO.CurrentDate) & _
                        ",CreatedTime = " & mFunction.CSQ(LANRERO.CurrentTime_HHmm) & _
                    " WHERE PromType = " & mFunction.CSQ(xPromType) & _
                     " AND PromNo = " & mFunction.CSQ(xPromNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 1, 0, 0)
            Else
                mComplete = False
            End If
        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Update_CustPromotion_Modified", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

    Friend Function Exist_CustPromotion_By_Promotion(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            mSQL = " SELECT COUNT(CustNo)" & _
                   " FROM CustPromotion" & _
                   " WHERE PromType = " & mFunction.CSQ(xPromType) & _
                     " AND PromNo = " & mFunction.CSQ(xPromNo)
            ' The count is stored in the shared recordAffect field. Any value above zero means at
            ' least one customer is linked to the promotion.
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                mComplete = True
            Else
                mComplete = False
            End If
        Catch ex As Exception
            mComplete = False
            Windows.Forms.MessageBox.Show(ex.Message, "Exist_CustPromotion_By_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return mComplete
    End Function

    ''' <summary>
    ''' Despite the name, this returns True whenever the query runs, even with zero rows. Callers
    ''' check existence by the row count of the "CustPromotion" table in dsData, which is ordered by
    ''' promotion type and number.
    ''' </summary>
    Friend Function Exist_CustPromotion(ByRef dsData As DataSet, ByVal xCustNo As String) As Boolean
        Try
            mSQL = " SELECT CustNo,PromType,PromNo,CreatedDate,Priority" & _
                   " FROM CustPromotion" & _
                   " WHERE CustNo = " & mFunction.CSQ(xCustNo) & _
                   " ORDER BY CustNo,PromType,PromNo"

            Fill_DataSet(dsData, "CustPromotion")
            mComplete = True
        Catch ex As Exception
            mComplete = False
            Windows.Forms.MessageBox.Show(ex.Message, "Exist_CustPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return mComplete
    End Function

    ''' <summary>
    ''' Issues the same DELETE as Delete_CustPromotion_ByPromotion and shows errors under that
    ''' method's title. It removes all customer links of the promotion and returns False when none
    ''' existed.
    ''' </summary>
    Friend Function Delete_Promotion_Exclude(ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            mSQL = "DELETE FROM CustPromotion" & _
                     " WHERE PromType = " & mFunction.CSQ(iPromType) & _
                         " AND PromNo = " & mFunction.CSQ(iPromNo)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                mComplete = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", mSQL, 0, 0, 0, 1, 0)
            Else
                mComplete = False
            End If

        Catch ex As Exception
            mComplete = False
            System.Windows.Forms.MessageBox.Show(ex.Message, "Delete_CustPromotion_ByPromotion", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return mComplete
    End Function

#End Region

#End Region

End Class
