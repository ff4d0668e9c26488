Partial Public Class Transac
    Inherits Database

#Region "Methods :: OB IV"

    ''' <summary>
    ''' Groups one document's lines by item, by van pair and by the SuggestQty and RefQty values,
    ''' summing Qty into the "TransacDetail" table of dsData. The inner joins drop lines whose
    ''' ItemCode or UnitCode has no match in Item or Unit. Example: two lines for the same item with
    ''' Qty 3 and 5 and equal SuggestQty and RefQty give one row with Qty 8. If their SuggestQty
    ''' differs, they stay as two rows. SuggestQty comes back under the name OB_Seq.
    ''' </summary>
    Friend Function Select_Detail_Check_Stock(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iTransacType As String) As DataSet
        Try
            ' The SQL is built into the shared cmdText, which Fill_DataSet reads because it takes
            ' no query argument. cmdText must therefore be set before each helper call, and the
            ' next call overwrites it.
            cmdText = " SELECT td.DocNo, td.TransacType, th.FromVanNo, th.VanNo, td.ItemCode, SUM(td.Qty) AS Qty," & _
                      "td.SuggestQty AS OB_Seq,td.RefQty" & _
                      " FROM Transac_Detail td" & _
                      " INNER JOIN Transac_Header th ON td.DocNo = th.DocNo AND td.TransacType = th.TransacType" & _
                      " INNER JOIN Item ON td.ItemCode = Item.ItemCode" & _
                      " INNER JOIN Unit ON td.UnitCode = Unit.UnitCode" & _
                      " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iTransacType)
            ' Every non-aggregated column in the SELECT must also appear in this GROUP BY, so a
            ' newly selected column has to be added here as well.
            cmdText += " GROUP BY td.DocNo, td.TransacType, th.FromVanNo, th.VanNo, td.ItemCode, td.SuggestQty, td.RefQty" & _
                       " ORDER BY td.DocNo, td.TransacType, th.FromVanNo, th.VanNo, td.ItemCode"
            ' On any error a message box is shown and dsData is returned as it was passed in.
            ' Callers see no signal of the failure other than the dialog.
            Me.Fill_DataSet(dsData, "TransacDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Check_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#End Region

#Region "Methods :: Streaming IV"

    ''' <summary>
    ''' Lists headers with DocStatus 'N' and TransacType 1 into the "TransacHeader" table. Style 103
    ''' turns DocDate into dd/mm/yyyy text for display.
    ''' </summary>
    Friend Function Select_Header_Lookup(ByRef dsData As DataSet) As DataSet
        Try
            '2015-01-09, 2558-01-09, 20150109
            cmdText = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay ,DocNo,VanNo,BranchCode,FromVanNo" & _
                      " FROM Transac_Header" & _
                      " WHERE DocStatus = 'N' AND TransacType =1"
            ' Sorting uses the raw DocDate column, not the formatted DateDisplay, so the order
            ' follows the stored value.
            cmdText += " ORDER BY DocDate, DocNo"
            Me.Fill_DataSet(dsData, "TransacHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Same lookup as the overload above, but the type is passed in and only headers with UpdateStk
    ''' = 0 are kept.
    ''' </summary>
    Friend Function Select_Header_Lookup(ByRef dsData As DataSet, ByVal iTransacType As String) As DataSet
        Try
        '2015-01-09, 2558-01-09, 20150109
        cmdText = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay ,DocNo,VanNo,BranchCode,FromVanNo" & _
                  " FROM Transac_Header" & _
                  " WHERE DocStatus = 'N'" & _
                  " AND TransacType = " & CSQ(iTransacType) & _
                  " AND UpdateStk = 0"
        cmdText += " ORDER BY DocDate, DocNo"
        Me.Fill_DataSet(dsData, "TransacHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Returns the refund type code of a document's lines, or an empty string without any message
    ''' if the query fails. When the lines carry more than one distinct code, the query has no ORDER
    ''' BY, so which code comes back is not fixed.
    ''' </summary>
    Friend Function Get_Detail_ReturnType(ByVal iDocNo As String, ByVal iTransacType As String) As String
        Dim r As String
        Try
            cmdText = " SELECT DISTINCT RTypeCode FROM Transac_Detail" & _
                      " WHERE DocNo = " & CSQ(iDocNo) & _
                      " AND TransacType = " & CSQ(iTransacType)
            r = Me.Execute_Scalar_String
        Catch ex As Exception
            r = ""
        End Try

        Return r
    End Function

    'CoverageReport
    Friend Function Get_Coverage(ByVal iVanNo As String, ByVal iFromYM As String, ByVal iToYM As String) As Long
        ' Sums detail Qty for one VanNo over a range of DocDate prefixes. The result is 0, shown
        ' with a message, when the query fails.
        Dim r As Long
        Try
            ' EXISTS ties each detail line to its header by DocNo and TransacType.
            ' LEFT(H.DocDate,7) is compared as text, so iFromYM and iToYM must use the same layout
            ' as the first seven characters of DocDate. Both ends of the range are inclusive.
            cmdText = " SELECT SUM(D.Qty) FROM Transac_Detail D WHERE EXISTS (" & _
                      "SELECT 1 FROM Transac_Header H WHERE H.DocNo = D.DocNo AND H.TransacType = D.TransacType AND H.VanNo = " & CSQ(iVanNo) & _
                      " AND LEFT(H.DocDate,7) BETWEEN " & CSQ(iFromYM) & " AND " & CSQ(iToYM) & ")"
            r = Me.Execute_Scalar_Long
        Catch ex As Exception
            r = 0
            MessageBox.Show(ex.Message, "Get_Coverage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return r
    End Function

    'SmartVisitPopUp
    Friend Function Get_Coverage(ByVal iVanNo As String, ByVal iItemCode As String, ByVal iFromYM As String, ByVal iToYM As String) As Long
        Dim r As Long
        Try
            ' Same sum as the van-only overload, narrowed to one ItemCode. The item filter sits
            ' outside the EXISTS because ItemCode is a detail column.
            cmdText = " SELECT SUM(D.Qty) FROM Transac_Detail D WHERE EXISTS (" & _
                      "SELECT 1 FROM Transac_Header H WHERE H.DocNo = D.DocNo AND H.TransacType = D.TransacType AND H.VanNo = " & CSQ(iVanNo) & _
                      " AND LEFT(H.DocDate,7) BETWEEN " & CSQ(iFromYM) & " AND " & CSQ(iToYM) & _
                      ") AND D.ItemCode = " & CSQ(iItemCode)
            r = Me.Execute_Scalar_Long
        Catch ex As Exception
            r = 0
            MessageBox.Show(ex.Message, "Get_Coverage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Returns the DocNo of TransacType '4' headers in a date range as a new DataTable named
    ''' "RefundHeader". On error it returns Nothing, unlike the DataSet methods, which hand back
    ''' their argument.
    ''' </summary>
    Public Function GetRefundNo_New(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String,
                                    Optional ByVal iCustomerPayType As String = "'CA','CQ','CR'",
                                    Optional ByVal iBusinessType As String = "'VS','OB'",
                                    Optional ByVal iDocStatus As String = "") As DataTable
        '2.	แทรกตรง Where คำว่า AND C.BusinessType in ('VS','OB')  เพื่อให้ filter เฉพาะลูกค้าประเภท Van Sales และ OB Sales
        Try
            cmdText = "SELECT DocNo FROM Transac_Header H INNER JOIN Customer C ON H.CustNo = C.CustNo"
            cmdText &= " WHERE (DocDate Between " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate) & ")"
            ' iSalesNo is inserted as is, so the caller passes an already quoted, comma separated
            ' list such as "'S01','S02'". The list must hold at least one value.
            cmdText &= " AND SalesNo  IN  (" & iSalesNo & ")"
            cmdText &= " AND TransacType = '4'"
            ' Each optional filter is added only when its string is non-empty. Passing "" for
            ' iCustomerPayType or iBusinessType drops that filter, while the defaults limit
            ' results to 'CA','CQ','CR' and 'VS','OB'. iDocStatus defaults to "", so there is no
            ' status filter unless one is given.
            If iCustomerPayType.Length > 0 Then cmdText &= " AND C.Paytype in (" & iCustomerPayType & ")"
            If iBusinessType.Length > 0 Then cmdText &= " AND C.BusinessType in (" & iBusinessType & ")"
            If iDocStatus.Length > 0 Then cmdText &= " AND DocStatus IN (" & iDocStatus & ")"
            cmdText &= " ORDER BY DocNo"

            Dim oDt As New Data.DataTable("RefundHeader")
            Me.Fill_DataTable(oDt, "RefundHeader")
            Return oDt

        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header (RefundHeader) data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Same contract as GetRefundNo_New, but it reads RefundHeader directly and filters on
    ''' RefundDate and RefundStatus. RefundNo is returned under the name DocNo, so callers can treat
    ''' both results alike.
    ''' </summary>
    Public Function GetRefundNo_New_Temporary(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSalesNo As String,
                                    Optional ByVal iCustomerPayType As String = "'CA','CQ','CR'",
                                    Optional ByVal iBusinessType As String = "'VS','OB'",
                                    Optional ByVal iDocStatus As String = "") As DataTable
        Try
            cmdText = "SELECT RefundNo AS DocNo FROM RefundHeader H INNER JOIN Customer C ON H.CustNo = C.CustNo"
            cmdText &= " WHERE (RefundDate Between " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate) & ")"
            cmdText &= " AND SalesNo  IN  (" & iSalesNo & ")"
            If iCustomerPayType.Length > 0 Then cmdText &= " AND C.Paytype in (" & iCustomerPayType & ")"
            If iBusinessType.Length > 0 Then cmdText &= " AND C.BusinessType in (" & iBusinessType & ")"
            If iDocStatus.Length > 0 Then cmdText &= " AND RefundStatus IN (" & iDocStatus & ")"
            cmdText &= " ORDER BY RefundNo"
            Dim oDt As New Data.DataTable("RefundHeader")
            Me.Fill_DataTable(oDt, "RefundHeader")
            Return oDt
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header (RefundHeader) data!" & vbNewLine & ex.Message, "GetRefundNo_New_Temporary", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads headers with their customer address data into the "Transac_Header" table of dsData.
    ''' iStringTransacType and iStringDocStatus are inserted as is inside IN (...), so each must be
    ''' a quoted, comma separated list. The inner joins drop headers whose SalesNo or CustNo has no
    ''' match. The outer joins keep customers that lack an Amphur or Province row, leaving
    ''' AmphurDesc or ProvDesc null.
    ''' </summary>
    Friend Function Select_Transac_Header(ByRef dsData As DataSet,
                                          ByVal iStringTransacType As String,
                                          ByVal iStringDocStatus As String,
                                          ByVal iModifiedOnly As Boolean) As DataSet
        Try

            cmdText = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate" & _
                      " ,H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                      " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                      " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note" & _
                      " ,C.OneTime,C.CustName,C.Addr1,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode" & _
                      " ,C.Term" & _
                      " ,A.AmphurDesc,P.ProvDesc" & _
                      " ,H.OrderType" & _
                      " FROM Transac_Header H" & _
                      " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                      " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                      " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                      " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                      " WHERE H.TransacType IN (" & iStringTransacType & _
                      ") AND H.DocStatus IN (" & iStringDocStatus & ")"
            ' With iModifiedOnly, only headers whose Export is 0 or NULL are returned.
            If iModifiedOnly Then
                cmdText += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            cmdText += " ORDER BY H.DocNo"
            Me.Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Loads a document's lines in Seq order into "Transac_Detail" with two before-VAT figures.
    ''' BeforeVat_IV subtracts VatAmount from NetAmount, while BeforeVat_EV is NetAmount itself.
    ''' Example: NetAmount 107 and VatAmount 7 give 100 and 107. Lines with no matching RefundType
    ''' get null RTypeDesc and IsIncrement. Lines with an unknown ItemCode are dropped by the Item
    ''' join.
    ''' </summary>
    Friend Function Select_Transac_Detail(ByRef dsData As DataSet, ByVal iDocNo As String, ByVal iTransacType As String) As DataSet
        Try
            cmdText = " SELECT D.Seq,D.ItemCode,D.Qty,D.Price,D.Amount,D.UnitCode,D.UnitFactor,D.IsFree" & _
                      " ,(D.NetAmount-D.VatAmount) AS BeforeVat_IV,(D.NetAmount) AS BeforeVat_EV" & _
                      " ,(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount" & _
                      " ,D.ItemDisc,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3" & _
                      " ,D.NetAmount" & _
                      " ,D.InvNumber,D.InvDate" & _
                      " ,D.BudgetCode,D.AccountCode,D.SubAccountCode,D.CostCenterCode" & _
                      " ,D.RTypeCode,RT.RTypeDesc,RT.IsIncrement" & _
                      " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " LEFT OUTER JOIN RefundType RT ON D.RTypeCode=RT.RTypeCode" & _
                      " WHERE D.DocNo = " & CSQ(iDocNo) & " AND D.TransacType = " & CSQ(iTransacType) & _
                      " ORDER BY D.Seq"
            Me.Fill_DataSet(dsData, "Transac_Detail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Counts lines with a non-null Seq. It returns 0 both when there are no lines and when the
    ''' query fails, with no message in either case.
    ''' </summary>
    Friend Function Get_Detail_Count(ByVal xDocNo As String, ByVal xTransacType As String) As Integer
        Dim r As Integer
        Try
            cmdText = " SELECT COUNT(Seq) AS CNT FROM Transac_Detail" & _
                      " WHERE TransacType = " & CSQ(xTransacType) & _
                      " AND DocNo = " & CSQ(xDocNo)
            r = Me.Execute_Scalar_Integer
        Catch ex As Exception
            r = 0
        End Try

        Return r
    End Function

#Region "Methods :: CustOneTime"

    ''' <summary>
    ''' Fills "CustOneTime" for one SalesNo and DocNo. It returns True once the fill call completes
    ''' and False after showing an error, so callers check the Boolean rather than the DataSet.
    ''' </summary>
    Friend Function Select_CustomerOneTime(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Try
            cmdText = " SELECT C.SalesNo,C.DocNo,C.CustName,C.Addr1,C.Addr2,C.Tumbol" & _
                      ",C.AmphurCode,C.ProvCode,C.Postcode" & _
                      " ,A.AmphurDesc,P.ProvDesc" & _
                      " FROM CustOneTime C" & _
                      " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                      " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                      " WHERE C.SalesNo = " & CSQ(xSalesNo) & " AND C.DocNo = " & CSQ(xDocNo)
            Me.Fill_DataSet(dsData, "CustOneTime")

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_CustomerOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#End Region

#Region "Methods :: Export"

    ''' <summary>
    ''' Like Select_Transac_Header, but without customer data and with FromVanNo and UpdateStk added
    ''' to the columns. Fixed filters keep only headers with UpdateStk = 1 and a DocStatus other
    ''' than 'C'. Only Sales is joined, so headers without a matching SalesNo are left out.
    ''' </summary>
    Friend Function Select_Transac_Header_Stock(ByRef dsData As DataSet, ByVal iStringTransacType As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = " SELECT H.DocNo,H.TransacType,H.DocDate,H.DocTime,H.SalesNo,H.VanNo,H.CustNo,H.RefNo,H.RefDate" & _
                      " ,H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                      " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                      " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.DocStatus,H.CompanyID,H.BranchCode,H.Note" & _
                      " ,H.FromVanNo,H.UpdateStk" & _
                      " FROM Transac_Header H INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                      " WHERE H.TransacType IN (" & iStringTransacType & _
                      ") AND H.DocStatus <> 'C' AND H.UpdateStk = 1"
            If iModifiedOnly Then
                cmdText += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            cmdText += " ORDER BY H.DocNo"
            Me.Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#End Region

    ''' <summary>
    ''' Sums Qty of non-free lines for one item on one document, counting only headers with
    ''' TransacType '3' and DocStatus 'P'. It returns 0 without a message on error.
    ''' </summary>
    Friend Function Get_Invoice_Qty(ByVal xDocNo As String, ByVal xItemCode As String) As Integer
        Dim r As Integer
        Try
            cmdText = " SELECT SUM(D.Qty)" & _
                      " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType" & _
                      " WHERE H.TransacType = '3'" & _
                      " AND H.DocStatus = 'P'" & _
                      " AND D.IsFree = 0" & _
                      " AND H.DocNo = " & CSQ(xDocNo) & _
                      " AND D.ItemCode = " & CSQ(xItemCode)
            r = Me.Execute_Scalar_Integer
        Catch ex As Exception
            r = 0
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Reads IsIncrement for a refund type code. On error a message is shown and the function ends
    ''' without a Return, so the caller receives the Integer default of 0.
    ''' </summary>
    Friend Function Get_ReturnType(ByVal _RTypeCode As String) As Integer
        Try
            cmdText = "select IsIncrement from refundtype WHERE RTypeCode = " & CSQ(_RTypeCode)
            Return Me.Execute_Scalar_Integer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_ReturnType")

        End Try
    End Function
    ''' <summary>
    ''' Returns RTypeDesc for a code, or "" after showing a message when the query fails.
    ''' </summary>
    Public Function Get_ReturnType_Description(ByVal _RTypeCode As String) As String
        Dim r As String = ""
        Try
            cmdText = "select RTypeDesc from refundtype WHERE RTypeCode = " & CSQ(_RTypeCode)
            r = Me.Execute_Scalar_String
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_ReturnType_Description")
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Mirror of Get_Invoice_Qty that uses TransacType '4'. The two methods differ only in that
    ''' literal.
    ''' </summary>
    Friend Function Get_Return_Qty(ByVal xDocNo As String, ByVal xItemCode As String) As Integer
        Dim r As Integer
        Try
            cmdText = " SELECT SUM(D.Qty)" & _
                      " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType" & _
                      " WHERE H.TransacType = '4'" & _
                      " AND H.DocStatus = 'P'" & _
                      " AND D.IsFree = 0" & _
                      " AND H.DocNo = " & CSQ(xDocNo) & _
                      " AND D.ItemCode = " & CSQ(xItemCode)
            r = Me.Execute_Scalar_Integer
        Catch ex As Exception
            r = 0
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Sums the value of special free lines (FlagFree 'SP', IsFree 1) given for one target and
    ''' item, as Price times Qty / UnitFactor. Only documents of one SalesNo in the date range with
    ''' TransacType '3' and DocStatus 'P' count. Example: Price 12, Qty 24 and UnitFactor 12 give 12
    ''' × 2 = 24. The result is 0 on error.
    ''' </summary>
    Friend Function Get_FreeSpecial_Amount(ByVal iTargetCode As String, ByVal iFromDate As String, ByVal iCurrentDate As String, ByVal iSalesNo As String, ByVal iItemCode As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(Price * (Qty / UnitFactor))" & _
                      " FROM Transac_Detail" & _
                      " WHERE FlagFree = 'SP' AND IsFree = 1 " & _
                      " AND FreeBy = " & CSQ(iTargetCode) & _
                      " AND ItemCode = " & CSQ(iItemCode) & _
                      " AND DocNo IN (SELECT DISTINCT DocNo FROM Transac_Header" & _
                      " WHERE TransacType = '3' AND DocStatus = 'P'" & _
                      " AND DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iCurrentDate) & _
                      " AND SalesNo = " & CSQ(iSalesNo) & ")"
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Same selection as Get_FreeSpecial_Amount, but it sums raw Qty without dividing by
    ''' UnitFactor.
    ''' </summary>
    Friend Function Get_FreeSpecial_Qty(ByVal iTargetCode As String, ByVal iFromDate As String, ByVal iCurrentDate As String, ByVal iSalesNo As String, ByVal iItemCode As String) As Integer
        Dim r As Integer
        Try
            cmdText = " SELECT SUM(Qty)" & _
                      " FROM Transac_Detail" & _
                      " WHERE FlagFree = 'SP' AND IsFree = 1 " & _
                      " AND FreeBy = " & CSQ(iTargetCode) & _
                      " AND ItemCode = " & CSQ(iItemCode) & _
                      " AND DocNo IN (SELECT DISTINCT DocNo FROM Transac_Header" & _
                      " WHERE TransacType = '3' AND DocStatus = 'P'" & _
                      " AND DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iCurrentDate) & _
                      " AND SalesNo = " & CSQ(iSalesNo) & ")"
            r = Me.Execute_Scalar_Integer
        Catch ex As Exception
            r = 0
        End Try

        Return r
    End Function
    ''' <summary>
    ''' Sums free-line Qty for one promotion type and number over headers with TransacType '3',
    ''' DocStatus 'P' and EndDaily 0. The filters sit in the inner join's ON clause instead of a
    ''' WHERE, which gives the same rows for an inner join.
    ''' </summary>
    Friend Function Get_Free_ActualQty(ByVal iPromType As String, ByVal iPromNo As String) As Integer
        Dim r As Integer
        Try
            cmdText = " SELECT SUM(D.Qty)" & _
                     " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType" & _
                     " AND H.TransacType = '3'" & _
                     " AND H.DocStatus = 'P'" & _
                     " AND H.EndDaily = 0" & _
                     " AND D.IsFree = 1" & _
                     " AND D.FreeByPromType = " & CSQ(iPromType) & _
                     " AND D.FreeByPromNo = " & CSQ(iPromNo)
            r = Me.Execute_Scalar_Integer
        Catch ex As Exception
            r = 0
        End Try

        Return r
    End Function
    ''' <summary>
    ''' Value counterpart of Get_Free_ActualQty. It applies the same filters and computes Price ×
    ''' Qty / UnitFactor per line, returning 0.0 on error.
    ''' </summary>
    Friend Function Get_Free_ActualAmt(ByVal iPromType As String, ByVal iPromNo As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(D.Price * (D.Qty / D.UnitFactor))" & _
                     " FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType" & _
                     " AND H.TransacType = '3'" & _
                     " AND H.DocStatus = 'P'" & _
                     " AND H.EndDaily = 0" & _
                     " AND D.IsFree = 1" & _
                     " AND D.FreeByPromType = " & CSQ(iPromType) & _
                     " AND D.FreeByPromNo = " & CSQ(iPromNo)
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try

        Return r
    End Function


#Region "Methods :: GenPeriod"

    ''' <summary>
    ''' Finds headers dated on or after xFromDocDate (TransacType '3', DocStatus 'P') whose five
    ''' header discount totals differ from the sums of the per-line Avg columns. The inner query
    ''' computes the sums for each header, and the outer WHERE keeps rows where any pair differs.
    ''' Example: CustDisc 10 against line AvgCustDisc values of 3.33, 3.33 and 3.33 (sum 9.99) lists
    ''' the header. A header with no lines gets NULL sums, which compare as not true, so it is not
    ''' listed.
    ''' </summary>
    Friend Function Select_Transac_Diff(ByRef dsData As DataSet, ByVal xFromDocDate As String) As DataSet
        Try
            cmdText = " SELECT * FROM (SELECT H.DocNo,H.SalesNo,H.TotalAfterDisc" & _
                      " ,H.CustDisc,H.ShopTypeDisc,H.DiscPerAmt,H.DiscBaht,H.TotalCoupon" & _
                      " ,(SELECT SUM(AvgCustDisc) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_CustDisc" & _
                      " ,(SELECT SUM(AvgShopTypeDisc) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_ShopTypeDisc" & _
                      " ,(SELECT SUM(AvgDiscPer) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_DiscPerAmt" & _
                      " ,(SELECT SUM(AvgDiscBaht) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_DiscBaht" & _
                      " ,(SELECT SUM(AvgDiscCoupon) FROM Transac_Detail WHERE DocNo = H.DocNo) AS Detail_DiscCoupon" & _
                      " FROM Transac_Header H" & _
                      " WHERE H.TransacType = '3' AND H.DocStatus = 'P' AND H.DocDate >= " & CSQ(xFromDocDate) & ") H WHERE (H.CustDisc <> Detail_CustDisc OR H.ShopTypeDisc <> Detail_ShopTypeDisc OR H.DiscPerAmt <> Detail_DiscPerAmt OR H.DiscBaht <> Detail_DiscBaht OR H.TotalCoupon <> Detail_DiscCoupon)" & _
                      " ORDER BY H.SalesNo,H.DocNo"
            Me.Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Transac_Diff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Sums AvgCustDisc over a document's non-free lines. The Item join also drops lines with an
    ''' unknown ItemCode, so the result can differ from Detail_CustDisc in Select_Transac_Diff. The
    ''' result is 0 on error.
    ''' </summary>
    Friend Function Get_Detail_AvgCustDisc(ByVal xDocNo As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(D.AvgCustDisc) as sumAvgDisc" & _
                      " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " WHERE D.DocNo = " & CSQ(xDocNo) & _
                      " AND D.IsFree = 0"
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Same pattern as Get_Detail_AvgCustDisc for AvgShopTypeDisc: non-free lines with a known item
    ''' only, 0 on error.
    ''' </summary>
    Friend Function Get_Detail_AvgShopTypeDisc(ByVal xDocNo As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(D.AvgShopTypeDisc) as sumAvgDisc" & _
                      " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " WHERE D.DocNo = " & CSQ(xDocNo) & _
                      " AND D.IsFree = 0"
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Same pattern for AvgDiscPer, which Select_Transac_Diff compares with the header's
    ''' DiscPerAmt.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscPer(ByVal xDocNo As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(D.AvgDiscPer) as sumAvgDisc" & _
                      " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " WHERE D.DocNo = " & CSQ(xDocNo) & _
                      " AND D.IsFree = 0"
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Same pattern for AvgDiscBaht, the line share compared with the header's DiscBaht.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscBaht(ByVal xDocNo As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(D.AvgDiscBaht) as sumAvgDisc" & _
                      " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " WHERE D.DocNo = " & CSQ(xDocNo) & _
                      " AND D.IsFree = 0"
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Same pattern for AvgDiscCoupon, which Select_Transac_Diff sets against the header's
    ''' TotalCoupon.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscCoupon(ByVal xDocNo As String) As Double
        Dim r As Double
        Try
            cmdText = " SELECT SUM(D.AvgDiscCoupon) as sumAvgDisc" & _
                      " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                      " WHERE D.DocNo = " & CSQ(xDocNo) & _
                      " AND D.IsFree = 0"
            r = Me.Execute_Scalar_Double
        Catch ex As Exception
            r = 0.0#
        End Try
        Return r
    End Function

#End Region

End Class
