' Reads and adjusts sales transaction data in Transac_Header and Transac_Detail. It covers header
' lists for stock use, invoiced and returned quantities per document and item, free-goods totals,
' refund type lookups, and per-line averaged discounts. Every method first writes its SQL text
' through mStrSql and then calls an inherited executor (Fill_DataSet, Execute_Scalar_*,
' Execute_NonQuery) that receives no statement argument, so the text must be assigned before each
' call and is replaced by the next method. Select_Transac_Diff lists posted invoices whose header
' discounts differ from their detail sums, the Get_Detail_Avg* functions return per-document sums
' of those detail columns, and the Update_Diff_Avg* functions add an amount to one line's column.
' On failure some methods show a message box, while others quietly return 0 or an empty string.
Imports QuaveLin.mFunction

Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' Private wrapper over sSqlCmdText. The executor calls below take no SQL text, so the
    ''' statement they run has to be placed here first.
    ''' </summary>
    Private Property mStrSql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
#Region " Select Function "

    ''' <summary>
    ''' Fills dsData's "Transac_Header" table with headers of the given transaction types that are
    ''' not in status 'C' and have UpdateStk = 1, sorted by DocNo. The same DataSet is returned, and
    ''' it is returned unchanged if the query fails after a message box is shown.
    ''' </summary>
    Friend Function Select_Transac_Header_Stock(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try

            ' HeaderDiscount adds up the four header discount columns. For example, CustDisc 10 +
            ' ShopTypeDisc 5 + DiscPerAmt 20 + DiscBaht 3 gives 38.
            mStrSql = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate " & _
                      ",H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht " & _
                      ",(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount " & _
                      ",H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note " & _
                      ",H.FromVanNo,H.UpdateStk " & _
                      "FROM Transac_Header H " & _
                      "INNER JOIN Sales S ON H.SalesNo = S.SalesNo " & _
                      "WHERE H.TransacType IN (" & iStringTransacType & ") AND H.DocStatus <> 'C' AND H.UpdateStk = 1"

            ' When true, only rows with Export 0 or NULL are kept. This overload has no date
            ' filter, so every matching header, however old, can come back.
            If iModifiedOnly Then
                mStrSql &= " AND (H.Export = 0 Or H.Export IS NULL)"
            End If

            ' Runs after the WHERE conditions and before ORDER BY is appended, so any condition it
            ' adds stays ahead of the ordering clause. The "H." prefix matches the header alias.
            Filter_Security_Branch(mStrSql, False, "H.")

            mStrSql &= " ORDER BY H.DocNo"

            Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Same header list as the overload above, but uses LEFT JOIN on Sales, so headers whose
    ''' SalesNo has no Sales row are kept instead of dropped.
    ''' </summary>
    Friend Function Select_Transac_Header_Stock(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iModifiedOnly As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As DataSet

        Try

            mStrSql = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate " & _
                      ",H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht " & _
                      ",(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount " & _
                      ",H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note " & _
                      ",H.FromVanNo,H.UpdateStk " & _
                      "FROM Transac_Header H " & _
                      "LEFT JOIN Sales S ON H.SalesNo = S.SalesNo " & _
                      "WHERE H.TransacType IN (" & iStringTransacType & ") AND H.DocStatus <> 'C' AND H.UpdateStk = 1"

            ' The two filters exclude each other: in modified-only mode xFromDate and xToDate are
            ' ignored, and otherwise exported rows are included as long as DocDate falls in the
            ' range. BETWEEN includes both end dates.
            If iModifiedOnly Then
                mStrSql &= " AND (H.Export = 0 Or H.Export IS NULL)"
            Else
                mStrSql &= " AND (H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            End If

            Filter_Security_Branch(mStrSql, False, "H.")

            mStrSql &= " ORDER BY H.DocNo"

            Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Same selection as the dated Select_Transac_Header_Stock overload, with ShipDate, VatType,
    ''' CreditLimit and CreditBalance added to the columns. The error caption still reads
    ''' "Select_Transac_Header".
    ''' </summary>
    Friend Function Select_Transac_Header_A(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iModifiedOnly As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As DataSet

        Try

            mStrSql = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate " & _
                      ",H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht " & _
                      ",(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount " & _
                      ",H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note " & _
                      ",H.FromVanNo,H.UpdateStk " & _
                      ",H.ShipDate,H.VatType,H.CreditLimit,H.CreditBalance " & _
                      "FROM Transac_Header H " & _
                      "LEFT JOIN Sales S ON H.SalesNo = S.SalesNo " & _
                      "WHERE H.TransacType IN (" & iStringTransacType & ") AND H.DocStatus <> 'C' AND H.UpdateStk = 1"

            If iModifiedOnly Then
                mStrSql &= " AND (H.Export = 0 Or H.Export IS NULL)"
            Else
                mStrSql &= " AND (H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            End If

            Filter_Security_Branch(mStrSql, False, "H.")

            mStrSql &= " ORDER BY H.DocNo"

            Fill_DataSet(dsData, "Transac_Header")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Sums Qty of non-free detail lines for one item on one document, counting only headers of
    ''' TransacType '3' in status 'P'. The join also matches on TransacType, so lines of other types
    ''' that share the DocNo are not counted. Any exception returns 0.
    ''' </summary>
    Friend Function Get_Invoice_Qty(ByVal xDocNo As String, ByVal xItemCode As String) As Integer

        Try
            mStrSql = " SELECT SUM(D.Qty) " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND D.IsFree = 0 " & _
                      "AND H.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode)

            ' If no line matches, SUM yields NULL. What comes back in that case depends on
            ' Execute_Scalar_Integer.
            Return Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Variant of Get_Invoice_Qty where the caller chooses whether IsFree lines count. Passing True
    ''' sums both paid and free quantities for the item.
    ''' </summary>
    Friend Function Get_Invoice_Qty(ByVal xDocNo As String, ByVal xItemCode As String, ByVal xIncludeFreeQty As Boolean) As Integer

        Try
            mStrSql = " SELECT SUM(D.Qty) " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "WHERE H.TransacType = '3' AND H.DocStatus = 'P' " & _
                      "AND H.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode)

            If Not xIncludeFreeQty Then
                mStrSql &= "AND D.IsFree = 0"
            End If

            Return Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Loads every refundtype row into dsData's "ReturnType" table, ordered by rtypecode. Returns
    ''' True on success and False after showing the error.
    ''' </summary>
    Friend Function Select_ReturnType(ByRef dsData As DataSet) As Boolean

        Try
            mStrSql = "select * from refundtype order by rtypecode"

            Fill_DataSet(dsData, "ReturnType")

            Select_ReturnType = True

        Catch ex As Exception

            Select_ReturnType = False

            MessageBox.Show(ex.Message, "Select_ReturnType")

        End Try

    End Function

    ''' <summary>
    ''' Looks up the rtypecode whose isincrement equals xIncrement. There is no ORDER BY, so if
    ''' several codes share the same flag, the one returned depends on row order. Any failure gives
    ''' an empty string.
    ''' </summary>
    Friend Function Get_ReturnType_Code(ByVal xIncrement As Integer) As String

        Dim _Code As String = ""

        Try
            mStrSql = "select rtypecode from refundtype WHERE isincrement = " & xIncrement
            _Code = Execute_Scalar_String()

        Catch ex As Exception
            _Code = ""
        End Try

        Get_ReturnType_Code = _Code

    End Function

    ''' <summary>
    ''' Returns the IsIncrement value for a refund type code. On an exception it shows a message and
    ''' falls through, so the function returns the Integer default of 0.
    ''' </summary>
    Friend Function Get_ReturnType(ByVal _RTypeCode As String) As Integer

        Try

            mStrSql = "select IsIncrement from refundtype WHERE RTypeCode = " & CSQ(_RTypeCode)

            Get_ReturnType = Execute_Scalar_Integer(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_ReturnType")
        End Try

    End Function

    ''' <summary>
    ''' Returns RTypeDesc for a refund type code. The result is an empty string when the lookup
    ''' throws, after a message box is shown.
    ''' </summary>
    Public Function Get_ReturnType_Description(ByVal _RTypeCode As String) As String

        Dim _Description As String = ""

        Try

            mStrSql = "select RTypeDesc from refundtype WHERE RTypeCode = " & CSQ(_RTypeCode)
            _Description = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_ReturnType_Description")
        End Try

        Get_ReturnType_Description = _Description

    End Function

    ''' <summary>
    ''' Sums Qty on posted TransacType '4' documents for one item. When free quantity is excluded,
    ''' this overload keeps lines with a non-zero Amount rather than testing IsFree, so it can count
    ''' differently from the two-argument overload.
    ''' </summary>
    Friend Function Get_Return_Qty(ByVal xDocNo As String, ByVal xItemCode As String, ByVal xIncludeFreeQty As Boolean) As Integer

        Try
            mStrSql = " SELECT SUM(D.Qty) " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "WHERE H.TransacType = '4' AND H.DocStatus = 'P' " & _
                      "AND H.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode)

            If Not xIncludeFreeQty Then
                mStrSql &= "AND D.Amount <> 0"
            End If

            Return Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Return-side counterpart of the two-argument Get_Invoice_Qty: only non-free lines, only
    ''' TransacType '4' in status 'P', with 0 on any exception.
    ''' </summary>
    Friend Function Get_Return_Qty(ByVal xDocNo As String, ByVal xItemCode As String) As Integer

        Try
            mStrSql = " SELECT SUM(D.Qty) " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "WHERE H.TransacType = '4' AND H.DocStatus = 'P' AND D.IsFree = 0 " & _
                      "AND H.DocNo = " & CSQ(xDocNo) & " AND D.ItemCode = " & CSQ(xItemCode)

            Return Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Values the 'SP' free lines given for iTargetCode on one item, restricted to posted type '3'
    ''' documents of one salesperson within an inclusive date range. Each line contributes Price *
    ''' (Qty / UnitFactor). For example, Price 120, Qty 24 and UnitFactor 12 give 120 * 2 = 240.
    ''' </summary>
    Friend Function Get_FreeSpecial_Amount(ByVal iTargetCode As String, ByVal iFromDate As String, ByVal iCurrentDate As String, _
                                           ByVal iSalesNo As String, ByVal iItemCode As String) As Double

        Try
            mStrSql = " SELECT SUM(Price * (Qty / UnitFactor)) FROM Transac_Detail" & _
                      " WHERE FlagFree = 'SP' AND IsFree = 1 " & _
                      " AND FreeBy = " & CSQ(iTargetCode) & _
                      " AND ItemCode = " & CSQ(iItemCode) & _
                      " AND DocNo IN (SELECT DISTINCT DocNo FROM Transac_Header WHERE TransacType = '3' AND DocStatus = 'P'" & _
                      " AND DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iCurrentDate) & _
                      " AND SalesNo = " & CSQ(iSalesNo) & ")"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same selection as Get_FreeSpecial_Amount, but returns the raw Qty total instead of a priced
    ''' amount, so Qty is not divided by UnitFactor here.
    ''' </summary>
    Friend Function Get_FreeSpecial_Qty(ByVal iTargetCode As String, ByVal iFromDate As String, ByVal iCurrentDate As String, _
                                        ByVal iSalesNo As String, ByVal iItemCode As String) As Integer

        Try
            mStrSql = " SELECT SUM(Qty) FROM Transac_Detail" & _
                      " WHERE FlagFree = 'SP' AND IsFree = 1 " & _
                      " AND FreeBy = " & CSQ(iTargetCode) & _
                      " AND ItemCode = " & CSQ(iItemCode) & _
                      " AND DocNo IN (SELECT DISTINCT DocNo FROM Transac_Header WHERE TransacType = '3' AND DocStatus = 'P'" & _
                      " AND DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iCurrentDate) & _
                      " AND SalesNo = " & CSQ(iSalesNo) & ")"

            Return Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Sums free quantity given under one promotion type and number on posted type '3' documents
    ''' with EndDaily = 0. Every filter sits in the join's ON clause, which for an INNER JOIN
    ''' selects the same rows a WHERE would.
    ''' </summary>
    Friend Function Get_Free_ActualQty(ByVal iPromType As String, ByVal iPromNo As String) As Integer

        Try

            mStrSql = " SELECT SUM(D.Qty) " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "AND H.TransacType = '3' AND H.DocStatus = 'P' AND H.EndDaily = 0 " & _
                      "AND D.IsFree = 1 AND D.FreeByPromType = " & CSQ(iPromType) & " AND D.FreeByPromNo = " & CSQ(iPromNo)

            Return Execute_Scalar_Integer(False)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Priced counterpart of Get_Free_ActualQty. Each matching free line adds Price * (Qty /
    ''' UnitFactor), in the same way as Get_FreeSpecial_Amount.
    ''' </summary>
    Friend Function Get_Free_ActualAmt(ByVal iPromType As String, ByVal iPromNo As String) As Double

        Try
            mStrSql = " SELECT SUM(D.Price * (D.Qty / D.UnitFactor)) " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType " & _
                      "AND H.TransacType = '3' AND H.DocStatus = 'P' AND H.EndDaily = 0 " & _
                      "AND D.IsFree = 1 AND D.FreeByPromType = " & CSQ(iPromType) & " AND D.FreeByPromNo = " & CSQ(iPromNo)

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Lists posted type '3' headers dated on or after xFromDocDate where any header discount
    ''' differs from the sum of the matching Avg* column over the document's detail lines, ordered
    ''' by SalesNo and then DocNo. For example, CustDisc 50 against a Detail_CustDisc of 49.99 puts
    ''' the document on the list.
    ''' </summary>
    Friend Function Select_Transac_Diff(ByRef dsData As DataSet, ByVal xFromDocDate As String) As DataSet

        Try

            mStrSql = " SELECT * FROM (SELECT H.DocNo,H.SalesNo,H.TotalAfterDisc " & _
                      ",H.CustDisc,H.ShopTypeDisc,H.DiscPerAmt,H.DiscBaht,H.TotalCoupon " & _
                      ",(SELECT SUM(AvgCustDisc) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_CustDisc " & _
                      ",(SELECT SUM(AvgShopTypeDisc) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_ShopTypeDisc " & _
                      ",(SELECT SUM(AvgDiscPer) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_DiscPerAmt " & _
                      ",(SELECT SUM(AvgDiscBaht) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_DiscBaht " & _
                      ",(SELECT SUM(AvgDiscCoupon) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_DiscCoupon " & _
                      "FROM Transac_Header H " & _
                      "WHERE H.TransacType = '3' AND H.DocStatus = 'P' " & _
                      "AND H.DocDate >= " & CSQ(xFromDocDate) & ") H " & _
                      "WHERE (H.CustDisc <> Detail_CustDisc OR H.ShopTypeDisc <> Detail_ShopTypeDisc " & _
                      "OR H.DiscPerAmt <> Detail_DiscPerAmt OR H.DiscBaht <> Detail_DiscBaht " & _
                      "OR H.TotalCoupon <> Detail_DiscCoupon) " & _
                      "ORDER BY H.SalesNo,H.DocNo"

            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Diff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Sums AvgCustDisc over the non-free lines of one document. The INNER JOIN to Item drops lines
    ''' whose ItemCode has no Item row, so this total can differ from Detail_CustDisc in
    ''' Select_Transac_Diff, which counts all lines. Any exception returns 0.
    ''' </summary>
    Friend Function Get_Detail_AvgCustDisc(ByVal xDocNo As String) As Double
        Try

            mStrSql = " SELECT SUM(D.AvgCustDisc) as sumAvgDisc " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                      "WHERE D.DocNo = " & CSQ(xDocNo) & " " & _
                      "AND D.IsFree = 0"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as Get_Detail_AvgCustDisc, applied to AvgShopTypeDisc. Only non-free lines with
    ''' a matching Item row are counted.
    ''' </summary>
    Friend Function Get_Detail_AvgShopTypeDisc(ByVal xDocNo As String) As Double
        Try

            mStrSql = " SELECT SUM(D.AvgShopTypeDisc) as sumAvgDisc " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                      "WHERE D.DocNo = " & CSQ(xDocNo) & " " & _
                      "AND D.IsFree = 0"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same pattern applied to AvgDiscPer, which Select_Transac_Diff compares with the header's
    ''' DiscPerAmt.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscPer(ByVal xDocNo As String) As Double
        Try

            mStrSql = " SELECT SUM(D.AvgDiscPer) as sumAvgDisc " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                      "WHERE D.DocNo = " & CSQ(xDocNo) & " " & _
                      "AND D.IsFree = 0"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same pattern applied to AvgDiscBaht, which is compared with the header's DiscBaht.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscBaht(ByVal xDocNo As String) As Double
        Try

            mStrSql = " SELECT SUM(D.AvgDiscBaht) as sumAvgDisc " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                      "WHERE D.DocNo = " & CSQ(xDocNo) & " " & _
                      "AND D.IsFree = 0"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same pattern applied to AvgDiscCoupon, which Select_Transac_Diff compares with the header's
    ''' TotalCoupon.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscCoupon(ByVal xDocNo As String) As Double
        Try

            mStrSql = " SELECT SUM(D.AvgDiscCoupon) as sumAvgDisc " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                      "WHERE D.DocNo = " & CSQ(xDocNo) & " " & _
                      "AND D.IsFree = 0"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same pattern applied to AvgDiscProm. Select_Transac_Diff does not check this column.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscProm(ByVal xDocNo As String) As Double
        Try

            mStrSql = " SELECT SUM(D.AvgDiscProm) as sumAvgDisc " & _
                      "FROM Transac_Detail D " & _
                      "INNER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                      "WHERE D.DocNo = " & CSQ(xDocNo) & " " & _
                      "AND D.IsFree = 0"

            Return Execute_Scalar_Double()

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Adds xAvgDiff to AvgCustDisc on exactly one line of the document, the non-free line that TOP
    ''' 1 picks with the smallest AvgCustDisc. For example, a difference of 0.03 on a line holding
    ''' 4.10 leaves 4.13, so the document's detail sum moves by exactly 0.03. A negative xAvgDiff
    ''' lowers it.
    ''' </summary>
    Friend Function Update_Diff_AvgCustDisc(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean


        Try
            mStrSql = " UPDATE Transac_Detail" & _
                      " SET AvgCustDisc = AvgCustDisc + " & xAvgDiff & " " & _
                      ",last_modified = last_modified" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(xDocNo.Trim) & _
                      " AND Seq =  (" & _
                      " SELECT TOP 1 Seq FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(xDocNo.Trim) & _
                      " AND IsFree = 0" & _
                      " ORDER BY AvgCustDisc )"

            recordAffect = Execute_NonQuery(False)

            ' If the document has no non-free lines, the subquery yields no Seq, nothing is
            ' updated, and the method returns False without a message.
            If recordAffect > 0 Then
                Update_Diff_AvgCustDisc = True
            Else
                Update_Diff_AvgCustDisc = False
            End If
        Catch ex As Exception
            Update_Diff_AvgCustDisc = False
            MessageBox.Show(ex.Message, "Update_Diff_CustDisc", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Same one-line adjustment as Update_Diff_AvgCustDisc, applied to AvgShopTypeDisc. The target
    ''' is the non-free line with the smallest AvgShopTypeDisc.
    ''' </summary>
    Friend Function Update_Diff_AvgShopTypeDisc(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean


        Try
            mStrSql = " UPDATE Transac_Detail" & _
                      " SET AvgShopTypeDisc = AvgShopTypeDisc + " & xAvgDiff & " " & _
                      ",last_modified = last_modified" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(xDocNo.Trim) & _
                      " AND Seq =  (" & _
                      " SELECT TOP 1 Seq FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(xDocNo.Trim) & _
                      " AND IsFree = 0" & _
                      " ORDER BY AvgShopTypeDisc )"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Diff_AvgShopTypeDisc = True
            Else
                Update_Diff_AvgShopTypeDisc = False
            End If
        Catch ex As Exception
            Update_Diff_AvgShopTypeDisc = False
            MessageBox.Show(ex.Message, "Update_Diff_AvgShopTypeDisc", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Same one-line adjustment applied to AvgDiscPer. The line is chosen by its own AvgDiscPer
    ''' value, so it may differ from the one the other Update_Diff methods pick.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscPer(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean


        Try
            mStrSql = " UPDATE Transac_Detail" & _
                      " SET AvgDiscPer = AvgDiscPer + " & xAvgDiff & " " & _
                      ",last_modified = last_modified" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(xDocNo.Trim) & _
                      " AND Seq =  (" & _
                      " SELECT TOP 1 Seq FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(xDocNo.Trim) & _
                      " AND IsFree = 0" & _
                      " ORDER BY AvgDiscPer )"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Diff_AvgDiscPer = True
            Else
                Update_Diff_AvgDiscPer = False
            End If
        Catch ex As Exception
            Update_Diff_AvgDiscPer = False
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscPer", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Same one-line adjustment applied to AvgDiscBaht. The method returns True only when a row was
    ''' actually changed.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscBaht(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean


        Try
            mStrSql = " UPDATE Transac_Detail" & _
                      " SET AvgDiscBaht = AvgDiscBaht + " & xAvgDiff & " " & _
                      ",last_modified = last_modified" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(xDocNo.Trim) & _
                      " AND Seq =  (" & _
                      " SELECT TOP 1 Seq FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(xDocNo.Trim) & _
                      " AND IsFree = 0" & _
                      " ORDER BY AvgDiscBaht )"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Diff_AvgDiscBaht = True
            Else
                Update_Diff_AvgDiscBaht = False
            End If
        Catch ex As Exception
            Update_Diff_AvgDiscBaht = False
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscBaht", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Same one-line adjustment applied to AvgDiscCoupon, the detail counterpart of the header's
    ''' TotalCoupon.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscCoupon(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean


        Try
            mStrSql = " UPDATE Transac_Detail" & _
                      " SET AvgDiscCoupon = AvgDiscCoupon + " & xAvgDiff & " " & _
                      ",last_modified = last_modified" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(xDocNo.Trim) & _
                      " AND Seq =  (" & _
                      " SELECT TOP 1 Seq FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(xDocNo.Trim) & _
                      " AND IsFree = 0" & _
                      " ORDER BY AvgDiscCoupon )"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Diff_AvgDiscCoupon = True
            Else
                Update_Diff_AvgDiscCoupon = False
            End If
        Catch ex As Exception
            Update_Diff_AvgDiscCoupon = False
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscCoupon", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Same one-line adjustment applied to AvgDiscProm. An exception shows a warning box and
    ''' returns False.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscProm(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean


        Try
            mStrSql = " UPDATE Transac_Detail" & _
                      " SET AvgDiscProm = AvgDiscProm + " & xAvgDiff & " " & _
                      ",last_modified = last_modified" & _
                      " WHERE RTRIM(DocNo) = " & CSQ(xDocNo.Trim) & _
                      " AND Seq =  (" & _
                      " SELECT TOP 1 Seq FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(xDocNo.Trim) & _
                      " AND IsFree = 0" & _
                      " ORDER BY AvgDiscProm )"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Diff_AvgDiscProm = True
            Else
                Update_Diff_AvgDiscProm = False
            End If
        Catch ex As Exception
            Update_Diff_AvgDiscProm = False
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscProm", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Counts distinct customers in one branch who bought one item on type '3' documents not in
    ''' status 'C' between the two dates, inclusive. ItemCode is fixed by the filter, so the
    ''' distinct ItemCode+CustNo pairs vary only by CustNo. For example, sales to C1, C1 and C2
    ''' count 2.
    ''' </summary>
    Friend Function Get_Distribution_Branch_Item(ByVal xBranchCode As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer

        Dim _CountNumber As Integer = 0

        Try

            mStrSql = " SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo))" & _
                      " FROM Transac_Detail d" & _
                      " INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
                      " WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
                      " AND h.BranchCode = " & CSQ(xBranchCode) & _
                      " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                      " AND d.ItemCode = " & CSQ(xItemCode)

            _CountNumber = Execute_Scalar_Integer(False)

        Catch ex As Exception
            ' Any exception gives a count of 0, so a failed query can't be told apart from a
            ' branch with no buyers.
            _CountNumber = 0
        End Try

        Return _CountNumber
    End Function

#End Region

End Class
