''' <summary>
''' Reads type '3' rows and related data from Transac_Header, Transac_Detail, Transac_Detail_Coupon,
''' CountStkHeader, OrderHeader and POHeader, and returns them as DataSets, DataTables or single
''' totals. Every query method follows one pattern. It assigns a fresh query to sqlCommandText,
''' appends conditions with &amp;=, then calls an inherited Fill_DataSet, Fill_DataTable or
''' Execute_Scalar helper that is given no SQL of its own, so the text must be complete before that
''' call. Date tests branch on LANRERO.DB_DRIVER so that both drivers compare and display the same
''' yyyy/mm/dd or dd/mm/yyyy strings. All methods share the one command text, so interleaved calls
''' on one instance would overwrite each other's query. Most readers show an error message box and
''' return Nothing, while the scalar totals return zero.
''' </summary>
Public Class SalesTransac

	Inherits Database
    ''' <summary>
    ''' Wraps sSqlCmdText, which is not declared in this class. Every query method first assigns it
    ''' with = so that text left from an earlier call is discarded, then grows it with &amp;=.
    ''' </summary>
    Private Property sqlCommandText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property


	Public Sub New()
		MyBase.New()
	End Sub


	'-----------------------------------------------------------------------------------------------
	'====================================== SalesTransac =============================================
#Region "SalesTransac"

#Region "SalesHeader"
	''' <summary>
	''' Lists all type '3' headers of one salesperson with the customer's name and OneTime flag,
	''' ordered by date and then number, in a table named SalesHeader. The inner join drops any
	''' header whose CustNo has no Customer row.
	''' </summary>
	Public Function GetSalesHeaderBySales(ByVal iSalesNo As String) As DataSet
		Try
			Me.sqlCommandText = "SELECT th.DocNo, th.DocDate, th.DocTime, th.SalesNo, th.VanNo, th.CustNo, c.CustName, c.OneTime, th.RefNo, th.RefDate" & _
			 ", th.PriceListNo, th.VatType, th.VisitDate"
			Me.sqlCommandText &= ", th.TotalBeforeDisc, th.CustDisc, th.ShopTypeDisc, th.DiscPer, th.DiscPerAmt, th.DiscBaht, th.TotalAfterDisc" & _
			 ", th.VatTotal, th.NetTotal, th.DocStatus, th.Note, th.OverCredit"
			Me.sqlCommandText &= " FROM Transac_Header th"
			Me.sqlCommandText &= " INNER JOIN Customer c ON th.CustNo = c.CustNo"
			Me.sqlCommandText &= " WHERE th.TransacType = '3'"
			Me.sqlCommandText &= " AND th.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " ORDER BY th.DocDate, th.DocNo"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesHeader")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	Public Function GetSalesHeaderBetweenByDate_(ByVal iFromDate As String, ByVal iToDate As String) As DataSet
	End Function

	Public Function GetSalesHeaderBetweenByDateBySales_(ByVal iFromDate As String, ByVal iToDate As String _
		, ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
	End Function

	Public Function GetSalesHeaderBetweenByDateBySalesByCust_(ByVal iFromDate As String, ByVal iToDate As String _
		, ByVal iFromSalesNo As String, ByVal iToSalesNo As String, ByVal iFromCustNo As String, ByVal iToCustNo As String) As DataSet
	End Function

	Public Function GetSalesHeaderByShipDate(ByVal iFromDate As String, ByVal iToDate As String) As DataSet
	End Function

	Public Function GetSalesHeaderByShipDateBySales(ByVal iFromDate As String, ByVal iToDate As String _
	 , ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
	End Function

	Public Function GetSalesHeaderByShipDateBySalesByOrderNo(ByVal iFromDate As String, ByVal iToDate As String _
	 , ByVal iFromSalesNo As String, ByVal iToSalesNo As String, ByVal iFromOrderNo As String, ByVal iToOrderNo As String) As DataSet
	End Function

	Public Function GetSalesDetailByOrderNo(ByVal iOrderNo As String) As DataSet
	End Function

	''' <summary>
	''' Totals non-free quantities per item for type '3' lines whose header status is neither N nor
	''' C, over a date range taken from DocDate or from the modification date, and fills the
	''' caller's ds with a TotalSalesQty table. The declaration has no As clause, so it returns
	''' Object. After a caught error it reaches End Function and returns Nothing.
	''' </summary>
	Public Function GetSaelsHeaderByTime_TotalSalesQty(ByVal ds As DataSet, ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String)
		Try
			' Each item's summed Qty is divided by the UnitFactor of its UnitOfItem row with
			' UnitStatus 2; for example, Sum(Qty) 48 with UnitFactor 12 gives 4. The subquery must
			' yield a single value per item, and when no such row exists the division gives NULL
			' for that item.
			Me.sqlCommandText = "  SELECT D.ItemCode," & _
			"(Sum(Qty) / (SELECT UnitFactor From UnitOfItem WHERE UnitStatus = 2 AND ItemCode = D.ItemCode)) AS TotalSalesQty "     '20130221
			' Joining on both DocNo and TransacType keeps a detail line from matching a header of
			' another type that has the same number.
			Me.sqlCommandText &= " FROM Transac_Detail D INNER JOIN Transac_Header H ON " & _
			" D.DocNo = H.DocNo AND D.TransacType = H.TransacType"
			'---สั่งโดย
			Me.sqlCommandText &= " WHERE  D.IsFree = 0 AND D.TransacType = '3' AND not H.DocStatus in ('N','C')"                                                      '20130422
			' When xByDocument is True the stored DocDate is filtered. When it is False the
			' modification timestamp is filtered instead, formatted to text first so that it
			' compares against the same yyyy/mm/dd strings as iFromDate and iToDate.
			If xByDocument Then
				'---สั่งเมื่อ
				Me.sqlCommandText &= " AND H.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				'---แก้ไขล่าสุดเมื่อ
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						' date_format with %Y/%m/%d and SQL Server CONVERT style 111 both render
						' yyyy/mm/dd, so the two branches compare alike. Between on these
						' fixed-width strings is inclusive at both ends and orders like the dates
						' themselves.
						Me.sqlCommandText &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			' The security filters are appended after the WHERE clause already exists and before
			' GROUP BY, which is why False is passed. The H. prefix matches the header alias used
			' in this query.
			Filter_Security_Branch(Me.sqlCommandText, False, "H.")         'เลือกได้เฉพาะสาขาที่ถูกกำหนด
			Filter_Security_Sales(Me.sqlCommandText, False)       'เลือกได้เฉพาะ Sales ที่ถูกกำหนด
			' GROUP BY is appended last because every filter condition has to come before it in
			' the SQL.
			Me.sqlCommandText &= " GROUP by D.ItemCode"

			' The result lands in the caller's DataSet under the name TotalSalesQty, so the same
			' ds can also take the TotalFreeQty table from the companion method.
			Me.Fill_DataSet(ds, "TotalSalesQty")
			Return ds

		Catch ex As Exception
			MessageBox.Show(ex.Message, "GetSaelsHeaderByTime_Total")
		End Try
	End Function

	''' <summary>
	''' Has the same query shape as the TotalSalesQty method but keeps only free lines (IsFree = 1)
	''' and fills a TotalFreeQty table in the caller's ds. It also returns Object and gives Nothing
	''' after an error.
	''' </summary>
	Public Function GetSaelsHeaderByTime_TotalFreeQty(ByVal ds As DataSet, ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String)
		Try
			Me.sqlCommandText = "  SELECT D.ItemCode," & _
			"(Sum(Qty) / (SELECT UnitFactor From UnitOfItem WHERE UnitStatus = 2 AND ItemCode = D.ItemCode)) AS TotalFreeQty "     '20130316
			Me.sqlCommandText &= " FROM Transac_Detail D INNER JOIN Transac_Header H ON " & _
			" D.DocNo = H.DocNo AND D.TransacType = H.TransacType"
			'---สั่งโดย
			Me.sqlCommandText &= " WHERE  D.IsFree = 1 AND D.TransacType = '3' AND not H.DocStatus in ('N','C')"                                                      '20130422
			If xByDocument Then
				'---สั่งเมื่อ
				Me.sqlCommandText &= " AND H.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				'---แก้ไขล่าสุดเมื่อ
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						Me.sqlCommandText &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			Filter_Security_Branch(Me.sqlCommandText, False, "H.")         'เลือกได้เฉพาะสาขาที่ถูกกำหนด
			Filter_Security_Sales(Me.sqlCommandText, False)       'เลือกได้เฉพาะ Sales ที่ถูกกำหนด
			Me.sqlCommandText &= " GROUP by D.ItemCode"

			Me.Fill_DataSet(ds, "TotalFreeQty")
			Return ds

		Catch ex As Exception
			MessageBox.Show(ex.Message, "GetSaelsHeaderByTime_Total")
		End Try
	End Function

	''' <summary>
	''' Lists type '3' headers of every salesperson in the date range, limited by the branch and
	''' sales security filters. Each row carries a combined discount, display dates and a computed
	''' ShopTypeCode column, and rows are ordered by salesperson and then document number.
	''' </summary>
	Public Function GetSalesHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
		Try                                                                                 '20101016
			' Discount adds five discount columns without ISNULL, so in SQL a NULL in any one of
			' them makes Discount NULL for that row. Both the customer's shop type and the
			' one-time customer's shop type are selected under separate aliases so that the
			' expression column added after the fill can choose between them.
			Me.sqlCommandText = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.DocTime, th.ShipDate" & _
			 ", th.CustNo, c.CustName, c.OneTime, th.TotalBeforeDisc, (th.CustDisc + th.ShopTypeDisc + th.DiscPerAmt + th.DiscBaht + th.DiscComboSet) As Discount, th.TotalCoupon" & _
			 ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus, th.Latitude,th.Longtitude,th.SatelliteTime   " & _
			 ", th.SlipNo," & _
			 " th.AccountNo, th.TransferAmt , " & _
			 "th.last_modified, th.Flag1, th.Note, th.VanNo, c.ShoptypeCode as C_shoptypecode, onetime.ShopTypeCode as onetime_shoptypecode " & _
			 ", th.VatType,th.OrderType"


			' The display columns turn stored yyyy/mm/dd text into dd/mm/yyyy. MySQL parses the
			' text with STR_TO_DATE and reformats it, while the other driver casts it to DATETIME
			' and uses CONVERT style 103. The CASE passes an empty ShipDate through as empty text
			' instead of parsing it.
			Select Case LANRERO.DB_DRIVER
				Case "MySQL ODBC"
					Me.sqlCommandText &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
					Me.sqlCommandText &= " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
					Me.sqlCommandText &= " , date_format(STR_TO_DATE(SlipDate,'%Y/%m/%d'),'%d/%m/%Y') AS SlipDateDisplay"
				Case Else
					Me.sqlCommandText &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
					Me.sqlCommandText &= ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
					Me.sqlCommandText &= ", CONVERT(VARCHAR(10), CAST(SlipDate AS DATETIME), 103) AS SlipDateDisplay"
			End Select

			' The left join to CustOneTime matches on salesperson and document number. Each header
			' therefore keeps its row even when no one-time record exists, and
			' onetime_shoptypecode is then NULL.
			Me.sqlCommandText &= " FROM Transac_Header th" & _
			 " INNER JOIN Customer c ON th.CustNo = c.CustNo" & _
			 " LEFT JOIN CustOneTime onetime ON th.SalesNo = onetime.SalesNo AND th.DocNo = onetime.DocNo" & _
			 " WHERE th.TransacType = '3'"
			If xByDocument = True Then
				Me.sqlCommandText &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				'---อ้างอิงจาก document_modified ของ Transac_Header
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						Me.sqlCommandText &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			' Here the branch filter gets the th. prefix to match this query's header alias.
			Filter_Security_Branch(Me.sqlCommandText, False, "th.")         'เลือกได้เฉพาะสาขาที่ถูกกำหนด
			Filter_Security_Sales(Me.sqlCommandText, False)       'เลือกได้เฉพาะ Sales ที่ถูกกำหนด
			Me.sqlCommandText &= " ORDER BY th.SalesNo, th.DocNo"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesHeader")

			' ShopTypeCode is an ADO.NET expression column evaluated per row. It shows the
			' one-time shop type when the left join found one and the customer's otherwise; for
			' example, NULL and 'RT' give 'RT'. It is added after the fill because both source
			' columns must already exist in SalesHeader.
			Dim newdc As New DataColumn
			newdc.ColumnName = "ShopTypeCode"
			newdc.Caption = "ShopTypeCode"
			newdc.Expression = "ISNULL(onetime_shoptypecode,C_shoptypecode)"
			myDs.Tables("SalesHeader").Columns.Add(newdc)

			Return myDs
		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Gives the per-item free quantity for one salesperson's type '3' lines and fills it into the
	''' caller's ds as TotalFreeQty. No security filters are appended because SalesNo is fixed. The
	''' inner Catch shows the error and then falls through, so the method returns Nothing, and the
	''' outer Catch is empty.
	''' </summary>
	Public Function GetSalesHeaderBySalesByTime_TotalFreeQty(ByVal ds As DataSet, ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
		Try
			Try
				Me.sqlCommandText = "  SELECT D.ItemCode," & _
				"(Sum(Qty) / (SELECT UnitFactor From UnitOfItem WHERE UnitStatus = 2 AND ItemCode = D.ItemCode)) AS TotalFreeQty "     '20130316
				Me.sqlCommandText &= " FROM Transac_Detail D INNER JOIN Transac_Header H ON " & _
				" D.DocNo = H.DocNo AND D.TransacType = H.TransacType"
				'---สั่งโดย
				Me.sqlCommandText &= " WHERE  D.IsFree = 1 AND D.TransacType = '3' AND not H.DocStatus in ('N','C')"                                                      '20130422
				' The salesperson condition narrows the totals to this one SalesNo before the date
				' test is added.
				Me.sqlCommandText &= " AND H.SalesNo = " & CSQ(iSalesNo)
				If xByDocument Then
					'---สั่งเมื่อ
					Me.sqlCommandText &= " AND H.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				Else
					'---แก้ไขล่าสุดเมื่อ
					Select Case LANRERO.DB_DRIVER
						Case "MySQL ODBC"
							Me.sqlCommandText &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
						Case Else
							Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), H.document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					End Select
				End If
				Me.sqlCommandText &= " GROUP by D.ItemCode"

				Me.Fill_DataSet(ds, "TotalFreeQty")
				Return ds
			Catch ex As Exception
				MessageBox.Show(ex.Message, "TotalFreeQty")
			End Try

		Catch ex As Exception

		End Try
	End Function

	''' <summary>
	''' This is the non-free counterpart of the method above. It fills TotalSalesQty for one
	''' salesperson with the same unit conversion, status rule and error handling.
	''' </summary>
	Public Function GetSalesHeaderBySalesByTime_TotalSalesQty(ByVal ds As DataSet, ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
		Try
			Try
				Me.sqlCommandText = "  SELECT D.ItemCode," & _
				"(Sum(Qty) / (SELECT UnitFactor From UnitOfItem WHERE UnitStatus = 2 AND ItemCode = D.ItemCode)) AS TotalSalesQty "     '20130221
				Me.sqlCommandText &= " FROM Transac_Detail D INNER JOIN Transac_Header H ON " & _
				" D.DocNo = H.DocNo AND D.TransacType = H.TransacType"
				'---สั่งโดย
				Me.sqlCommandText &= " WHERE  D.IsFree = 0 AND D.TransacType = '3' AND not H.DocStatus in ('N','C')"                                                      '20130422
				Me.sqlCommandText &= " AND H.SalesNo = " & CSQ(iSalesNo)
				If xByDocument Then
					'---สั่งเมื่อ
					Me.sqlCommandText &= " AND H.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				Else
					'---แก้ไขล่าสุดเมื่อ
					Select Case LANRERO.DB_DRIVER
						Case "MySQL ODBC"
							Me.sqlCommandText &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
						Case Else
							Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), H.document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					End Select
				End If
				Me.sqlCommandText &= " GROUP by D.ItemCode"

				Me.Fill_DataSet(ds, "TotalSalesQty")
				Return ds
			Catch ex As Exception
				MessageBox.Show(ex.Message, "TotalSalesQty")
			End Try

		Catch ex As Exception

		End Try
	End Function

	''' <summary>
	''' Lists one salesperson's headers with the same columns and ShopTypeCode expression column as
	''' GetSalesHeaderByTime. Rows are ordered by DocDate and then DocNo, and no security filters
	''' are added because iSalesNo already fixes the salesperson.
	''' </summary>
	Public Function GetSalesHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
		Try
			' Four of the discount columns are wrapped in ISNULL so that a NULL counts as 0. For
			' example, CustDisc NULL, ShopTypeDisc 10, DiscPerAmt 5, DiscBaht 0 and DiscComboSet 0
			' give 15. DiscComboSet is not wrapped, so a NULL there still makes Discount NULL.
			Me.sqlCommandText = "SELECT  th.SalesNo, th.DocNo,  DocDate" & _
			 ", th.DocTime, th.ShipDate, th.CustNo" & _
			 ", c.CustName, c.OneTime, th.TotalBeforeDisc, (ISNULL(th.CustDisc,0) +  ISNULL(th.ShopTypeDisc,0) + ISNULL(th.DiscPerAmt,0) + ISNULL(th.DiscBaht,0) + th.DiscComboSet) As Discount" & _
			 ", th.TotalCoupon, th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus, th.Latitude,th.Longtitude,th.SatelliteTime" & _
			 " , th.SlipNo ," & _
			 " th.AccountNo, th.TransferAmt , " & _
			 "th.last_modified, th.Flag1, th.Note, th.VanNo, c.ShoptypeCode as C_shoptypecode, onetime.ShopTypeCode as onetime_shoptypecode" & _
			 " , th.VatType,th.OrderType"


			' The MySQL branch rebuilds dd/mm/yyyy by slicing the yyyy/mm/dd text: characters 9-10
			' are the day, 6-7 the month and 1-4 the year, joined with slashes. The other driver
			' casts the text and uses CONVERT style 103 to get the same layout.
			Select Case LANRERO.DB_DRIVER
				Case "MySQL ODBC"
					Me.sqlCommandText &= " , concat(substring(DocDate,9,2) ,'/' , substring(DocDate,6,2) ,'/', substring(DocDate,1,4)) AS DocDateDisplay"
					Me.sqlCommandText &= " , concat(substring(SlipDate,9,2) ,'/' , substring(SlipDate,6,2) ,'/', substring(SlipDate,1,4)) AS SlipDateDisplay"
					Me.sqlCommandText &= " , (CASE th.ShipDate WHEN '' then '' ELSE concat(substring(ShipDate,9,2) ,'/' , substring(ShipDate,6,2) ,'/', substring(ShipDate,1,4)) END ) AS ShipDateDisplay"
				Case Else
					Me.sqlCommandText &= " , CONVERT(VARCHAR(10), CAST(th.DocDate AS DATETIME), 103) AS DocDateDisplay"
					Me.sqlCommandText &= " , CONVERT(VARCHAR(10), CAST(th.SlipDate AS DATETIME), 103) AS SlipDateDisplay"
					Me.sqlCommandText &= " , (CASE th.ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
			End Select

			Me.sqlCommandText &= " FROM Transac_Header th" & _
			 " INNER JOIN Customer c ON th.CustNo = c.CustNo" & _
			 " LEFT JOIN CustOneTime onetime ON th.SalesNo = onetime.SalesNo AND th.DocNo = onetime.DocNo" & _
			 " WHERE th.TransacType = '3'" & _
			 " AND th.SalesNo = " & CSQ(iSalesNo)
			If xByDocument = True Then
				Me.sqlCommandText &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				'---แก้ไขล่าสุดเมื่อ
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						Me.sqlCommandText &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), th.document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			Me.sqlCommandText &= " ORDER BY th.DocDate, th.DocNo"


			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesHeader")

			Dim newdc As New DataColumn
			newdc.ColumnName = "ShopTypeCode"
			newdc.Caption = "ShopTypeCode"
			newdc.Expression = "ISNULL(onetime_shoptypecode,C_shoptypecode)"
			myDs.Tables("SalesHeader").Columns.Add(newdc)

			Return myDs
		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Returns the lines of one type '3' document with item and unit names, ordered by Seq, in a
	''' table named SalesDetail. Only Transac_Detail is filtered and no header is read. The inner
	''' joins to Item and Unit drop any line whose code has no matching row.
	''' </summary>
	Public Function GetSalesDetailByDocNo(ByVal iDocNo As String) As DataSet
		Try
			' QtyDisplay divides the stored Qty by the line's UnitFactor; for example, 24 over 12
			' gives 2. Discount sums the line-level discounts and myBillDisc sums the bill-level
			' averaged ones, each treating a NULL as 0. myNetAmount is NetAmount less myBillDisc;
			' for example, 950 minus 50 gives 900.
			Me.sqlCommandText = "SELECT td.DocNo, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, td.Qty, (td.Qty / td.UnitFactor) as QtyDisplay" & _
			 ", td.UnitCode, u.UnitName, td.Price, td.Amount, (ISNULL(td.ItemDisc,0) + ISNULL(td.AvgGroupDisc,0) + ISNULL(td.FreeItemDisc,0) + ISNULL(td.FreeAvgGroupDisc,0) + ISNULL(AvgDiscComboSet,0)) As Discount" & _
			 ",(ISNULL(AvgDiscPer,0) + ISNULL(AvgDiscBaht,0) + ISNULL(AvgDiscCoupon,0) + ISNULL(AvgCustDisc,0) + ISNULL(AvgShopTypeDisc,0)) AS myBillDisc" & _
			 ",(NetAmount - (ISNULL(AvgDiscPer,0) + ISNULL(AvgDiscBaht,0) + ISNULL(AvgDiscCoupon,0) + ISNULL(AvgCustDisc,0) + ISNULL(AvgShopTypeDisc,0))) myNetAmount" & _
			 ", td.Cost, td.VatAmount " & _
			 ",td.BudgetCode,td.AccountCode,td.SubAccountCode,td.CostCenterCode" & _
			 " FROM Transac_Detail td INNER JOIN Item i ON (td.ItemCode = i.ItemCode)" & _
			 " INNER JOIN Unit u ON (td.UnitCode = u.UnitCode)" & _
			 " WHERE td.TransacType = '3' AND td.DocNo = " & CSQ(iDocNo) & _
			 " ORDER BY td.Seq"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesDetail")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read SalesDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Reads the coupon lines of one type '3' document, joined to Coupon for their descriptions and
	''' ordered by Seq. A coupon code that has no Coupon row is left out by the inner join.
	''' </summary>
	Public Function GetSalesDetailCouponByDocNo(ByVal iDocNo As String) As DataSet
		Try
			Me.sqlCommandText = " SELECT D.Seq, D.CouponCode, C.CouponDesc, D.CouponQty, D.Value, D.Amount" & _
			 " FROM Transac_Detail_Coupon D INNER JOIN Coupon C ON (D.CouponCode = C.CouponCode)" & _
			 " WHERE D.TransacType = '3' AND D.DocNo = " & CSQ(iDocNo) & _
			 " ORDER BY D.Seq"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesDetailCoupon")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read SalesDetail data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Gives monthly per-item totals of non-free quantity and net amount for one salesperson's type
	''' '3' documents with status P, in a table named SumOrderByItem.
	''' </summary>
	Public Function GetSumOrderBySalesByItem(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet    '20130212
		Try
			' Left(DocDate,7) keeps the yyyy/mm prefix of a yyyy/mm/dd date. iYearMonth must
			' therefore use the same seven-character form of four-digit year, slash and two-digit
			' month.
			Me.sqlCommandText = "SELECT h.TransacType,h.SalesNo, Left(h.DocDate,7) AS YearMonth" & _
			 ", d.ItemCode" & _
			 ", Sum(d.Qty) AS SumQty " & _
			 ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount" & _
			 " FROM Transac_Header h " & _
			 "INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)" & _
			 " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)" & _
			 " WHERE h.TransacType = '3'" & _
			 " AND h.DocStatus = 'P'" & _
			 " AND d.IsFree = 0" & _
			 " AND Left(h.DocDate,7) = " & CSQ(iYearMonth) & _
			 " GROUP BY h.TransacType, h.SalesNo, d.ItemCode, Left(h.DocDate,7)" & _
			 " HAVING h.SalesNo = " & CSQ(iSalesNo) & _
			 " ORDER BY d.ItemCode ASC;"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SumOrderByItem")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read sales transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Gives the same monthly totals as the per-item query, grouped by the item's CategoryCode
	''' instead. It also returns the gross SumAmount and is ordered by category.
	''' </summary>
	Public Function GetSumOrderBySalesByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
		Try
			Me.sqlCommandText = "SELECT h.TransacType, h.SalesNo, Left(h.DocDate,7) AS YearMonth, i.CategoryCode"
			Me.sqlCommandText &= ", Sum(d.Qty) AS SumQty, Sum(d.Amount) AS SumAmount"
			Me.sqlCommandText &= ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount"
			Me.sqlCommandText &= " FROM Transac_Header h "
			Me.sqlCommandText &= " INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus = 'P'"
			Me.sqlCommandText &= " AND d.IsFree = 0"
			Me.sqlCommandText &= " AND Left(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " GROUP BY h.TransacType, h.SalesNo, Left(h.DocDate,7), i.CategoryCode"
			Me.sqlCommandText &= " HAVING h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " ORDER BY i.CategoryCode ASC;"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SumOrderByCategory")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read sales transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Gives the same monthly totals grouped by the item's ClassCode, ordered by class.
	''' </summary>
	Public Function GetSumOrderBySalesByClass(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
		Try
			Me.sqlCommandText = "SELECT h.TransacType, h.SalesNo, Left(h.DocDate,7) AS YearMonth, i.ClassCode"
			Me.sqlCommandText &= ", Sum(d.Qty) AS SumQty, Sum(d.Amount) AS SumAmount"
			Me.sqlCommandText &= ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount"
			Me.sqlCommandText &= " FROM Transac_Header h "
			Me.sqlCommandText &= " INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus = 'P'"
			Me.sqlCommandText &= " AND d.IsFree = 0"
			Me.sqlCommandText &= " AND Left(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " GROUP BY h.TransacType, h.SalesNo, Left(h.DocDate,7), i.ClassCode"
			Me.sqlCommandText &= " HAVING h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " ORDER BY i.ClassCode ASC;"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SumOrderByClass")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read sales transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Returns one overall row for the salesperson and month, with SumQty, SumAmount and
	''' SumNetAmount. No ORDER BY is needed because the type, salesperson and month filters leave at
	''' most one group.
	''' </summary>
	Public Function GetSumOrderBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
		Try
			Me.sqlCommandText = "SELECT h.TransacType, h.SalesNo, Left(h.DocDate,7) AS YearMonth"
			Me.sqlCommandText &= ", Sum(d.Qty) AS SumQty, Sum(d.Amount) AS SumAmount"
			Me.sqlCommandText &= ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount"
			Me.sqlCommandText &= " FROM Transac_Header h "
			Me.sqlCommandText &= " INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus = 'P'"
			Me.sqlCommandText &= " AND d.IsFree = 0"
			Me.sqlCommandText &= " AND Left(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " GROUP BY h.TransacType, h.SalesNo, Left(h.DocDate,7)"
			Me.sqlCommandText &= " HAVING h.SalesNo = " & CSQ(iSalesNo)

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SumOrderBySales")
			Return myDs

		Catch ex As Exception

			MessageBox.Show("Could not read sales transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

			Return Nothing

		End Try

	End Function
#End Region

#Region "CountStkHeader"
	''' <summary>
	''' Lists stock-count headers in a date range, taken from CountDate or from the modification
	''' date, optionally limited to a set of salespeople. Rows are ordered by date and count number
	''' and returned as a DataTable. CountNo is returned under the name DocNo.
	''' </summary>
	Public Function GetCountStkHeaderBySalesIN_ByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
		Try
			Dim myDt As New DataTable
			Me.sqlCommandText = "SELECT CountNo AS DocNo, CountDate, VanNo, SalesNo, TotalOnhandAmt, TotalCountAmt, TotalDiffAmt, CountStatus"
			Select Case LANRERO.DB_DRIVER
				Case "MySQL ODBC"
					' CountDate_Display turns the stored yyyy/mm/dd text into dd/mm/yyyy, using
					' STR_TO_DATE and date_format on MySQL and CAST with CONVERT style 103
					' otherwise.
					Me.sqlCommandText &= ", date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDate_Display"
				Case Else
					Me.sqlCommandText &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDate_Display"
			End Select
			Me.sqlCommandText &= " FROM CountStkHeader"
			' This query writes its own WHERE here because no earlier condition exists, and the
			' salesperson test below then appends with AND.
			If xByDocument = True Then
				Me.sqlCommandText &= " WHERE CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				'---แก้ไขล่าสุดเมื่อ
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						Me.sqlCommandText &= " WHERE date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " WHERE CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			' iSalesNo is placed inside IN (...) unchanged, so it must already be a
			' comma-separated list of quoted codes such as 'S01','S02'. An empty value or the word
			' ALL leaves salespeople unfiltered.
			If iSalesNo <> "" And iSalesNo <> "ALL" Then
				Me.sqlCommandText &= " AND SalesNo IN (" & iSalesNo & ")"
			End If
			Me.sqlCommandText &= " ORDER BY CountDate, CountNo"
			Me.Fill_DataTable(myDt, "CountStkHeader")
			Return myDt
		Catch ex As Exception
			MessageBox.Show("Could not read CountStkHeader data!" & vbCrLf & ex.Message, "GetCountStkHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

#End Region

	'--- Begin 20100804

	Public Function GetSalesOrderNo(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
		Try

			' Returns the numbers of type '3' documents whose ShipDate and SalesNo fall in
			' inclusive ranges, with the status set chosen by Status_X, ordered by DocNo in a
			' SalesHeader table.
			Me.sqlCommandText = "SELECT DocNo FROM Transac_Header"
			Me.sqlCommandText &= " WHERE (TransacType = '3')"
			' Both ranges are text comparisons, so salesperson codes sort as strings; for example,
			' S10 falls between S1 and S2.
			Me.sqlCommandText &= " AND (ShipDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
			Me.sqlCommandText &= " AND (SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo) & ")"
			'---Begin 20100719
			If Status_X = "P" Then
				' Status_X is read here but not set in this class. A single letter keeps that one
				' status, PN, PC and NC keep the named pair, and PNC keeps all three. Any other
				' value falls to the last branch, which compares DocStatus only with an empty
				' literal.
				Me.sqlCommandText &= " AND (DocStatus = 'P')"
			ElseIf Status_X = "N" Then
				Me.sqlCommandText &= " AND (DocStatus = 'N')"
			ElseIf Status_X = "C" Then
				Me.sqlCommandText &= " AND (DocStatus = 'C')"
			ElseIf Status_X = "PN" Then
				' The outer parentheses keep the OR inside the AND chain. Without them, a row with
				' status N would pass whatever its dates or salesperson.
				Me.sqlCommandText &= " AND ((DocStatus = 'P')"
				Me.sqlCommandText &= " OR (DocStatus = 'N'))"
			ElseIf Status_X = "PC" Then
				Me.sqlCommandText &= " AND ((DocStatus = 'P')"
				Me.sqlCommandText &= " OR (DocStatus = 'C'))"
			ElseIf Status_X = "NC" Then
				Me.sqlCommandText &= " AND ((DocStatus = 'N')"
				Me.sqlCommandText &= " OR (DocStatus = 'C'))"
			ElseIf Status_X = "PNC" Then
				Me.sqlCommandText &= " AND ((DocStatus = 'P')"
				Me.sqlCommandText &= " OR (DocStatus = 'N')"
				Me.sqlCommandText &= " OR (DocStatus = 'C'))"
			Else
				Me.sqlCommandText &= " AND ((DocStatus = '')"
				Me.sqlCommandText &= " OR (DocStatus = '')"
				Me.sqlCommandText &= " OR (DocStatus = ''))"
			End If
			'---End 20100719


			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesHeader")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	'---End 20100804

	Public Function GetActualQtyByItem(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iItemCode As String) As Integer
		Try
			' Returns the non-free quantity for one salesperson, month and item over type '3'
			' headers with status P or U. Each line's Qty is multiplied by the item's Factor4
			' before summing; for example, 3 times 12 gives 36. Any error returns 0, so a 0 result
			' looks the same as having no sales.
			Me.sqlCommandText = "SELECT Sum(d.Qty * i.Factor4) as SumQty FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			' Statuses P and U both count here, whereas the SumOrder queries above keep P only.
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND d.ItemCode = " & CSQ(iItemCode)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Integer(False)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	''' <summary>
	''' Returns the summed Amount of non-free lines for one salesperson, month and item on P or U
	''' headers. Unlike the quantity total it does not join Item, so a line is counted even when its
	''' ItemCode has no Item row. Errors return 0.
	''' </summary>
	Public Function GetActualAmtByItem(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iItemCode As String) As Double
		Try
			Me.sqlCommandText = "SELECT Sum(d.Amount) as SumAmt FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND d.ItemCode = " & CSQ(iItemCode)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Double
		Catch ex As Exception
			Return 0
		End Try
	End Function

	''' <summary>
	''' This is the category version of the quantity total. The Item join supplies both Factor4 and
	''' CategoryCode, so the lines of every item in the category are summed together.
	''' </summary>
	Public Function GetActualQtyByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iCategoryCode As String) As Integer
		Try
			Me.sqlCommandText = "SELECT Sum(d.Qty * i.Factor4) as SumQty FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND i.CategoryCode = " & CSQ(iCategoryCode)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Integer(False)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	''' <summary>
	''' This is the category version of the amount total. The Item join is needed for CategoryCode
	''' and drops lines that have no Item row. Errors return 0.0.
	''' </summary>
	Public Function GetActualAmtByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iCategoryCode As String) As Double
		Try
			Me.sqlCommandText = "SELECT Sum(d.Amount) as SumAmt FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND i.CategoryCode = " & CSQ(iCategoryCode)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Double
		Catch ex As Exception
			Return 0.0
		End Try
	End Function

	''' <summary>
	''' This is the class version of the quantity total, matching the item's ClassCode. Each Qty is
	''' still scaled by Factor4, and errors return 0.
	''' </summary>
	Public Function GetActualQtyByClass(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iClassCode As String) As Integer
		Try
			Me.sqlCommandText = "SELECT Sum(d.Qty * i.Factor4) as SumQty FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND i.ClassCode = " & CSQ(iClassCode)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Integer(False)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	''' <summary>
	''' This is the class version of the amount total, summing raw Amount for items of the given
	''' ClassCode. Errors return 0.0.
	''' </summary>
	Public Function GetActualAmtByClass(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iClassCode As String) As Double
		Try
			Me.sqlCommandText = "SELECT Sum(d.Amount) as SumAmt FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND i.ClassCode = " & CSQ(iClassCode)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Double
		Catch ex As Exception
			Return 0.0
		End Try
	End Function

	''' <summary>
	''' Gives the quantity over all of the salesperson's non-free lines in the month, still joined
	''' to Item for Factor4.
	''' </summary>
	Public Function GetActualQtyBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As Integer
		Try
			Me.sqlCommandText = "SELECT Sum(d.Qty * i.Factor4) as SumQty FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Integer(False)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	''' <summary>
	''' Gives the amount over all of the salesperson's non-free lines in the month. The Item join
	''' leaves out lines whose ItemCode has no Item row.
	''' </summary>
	Public Function GetActualAmtBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As Double
		Try
			Me.sqlCommandText = "SELECT Sum(d.Amount) as SumAmt FROM Transac_Detail d"
			Me.sqlCommandText &= " INNER JOIN Transac_Header h ON (d.DocNo = h.DocNo AND d.TransacType = h.TransacType)"
			Me.sqlCommandText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
			Me.sqlCommandText &= " WHERE h.TransacType = '3'"
			Me.sqlCommandText &= " AND h.DocStatus in ('P', 'U')"
			Me.sqlCommandText &= " AND LEFT(h.DocDate,7) = " & CSQ(iYearMonth)
			Me.sqlCommandText &= " AND h.SalesNo = " & CSQ(iSalesNo)
			Me.sqlCommandText &= " AND d.IsFree = 0"

			Return Me.Execute_Scalar_Double
		Catch ex As Exception
			Return 0.0
		End Try
	End Function

	''' <summary>
	''' Sums quantities per item across the customer's type '3' headers with status P that are dated
	''' on the four most recent distinct dates before iForDate. The result is a SummaryOrder table
	''' ordered by item.
	''' </summary>
	Public Function GetSummaryOrder(ByVal iCustNo As String, ByVal iForDate As String) As DataTable
		Try
			Me.sqlCommandText = "SELECT  d.ItemCode, Sum(d.Qty) as SumQty FROM Transac_Header h" & _
			" INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)" & _
			" WHERE h.TransacType = '3'" & _
			" AND h.CustNo = " & CSQ(iCustNo) & _
			" AND h.DocDate in (SELECT TOP 4 h.DocDate FROM Transac_Header h" & _
			" WHERE CustNo = " & CSQ(iCustNo) & _
			 " AND DocDate < " & CSQ(iForDate) & _
			 " GROUP BY DocDate" & _
			 " ORDER BY h.DocDate DESC)" & _
			" AND h.DocStatus = 'P'" & _
			" GROUP BY d.ItemCode" & _
			" ORDER BY d.ItemCode"

			Dim myDt As New DataTable("SummaryOrder")
			Me.Fill_DataTable(myDt, "SummaryOrder")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read sales transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Totals the non-free quantity and NetAmount of one item for one customer over type '3'
	''' headers with status P and DocDate in the inclusive range. Grouping by customer and item
	''' gives at most one row.
	''' </summary>
	Public Function GetSalesOrderByDateByCustByItem(ByVal iFromDate As String, ByVal iToDate As String, ByVal iCustNo As String, ByVal iItemCode As String) As DataTable
		Try
			Me.sqlCommandText = "SELECT th.CustNo, td.ItemCode, Sum(td.Qty) As SumQty, Sum(td.NetAmount) As SumAmt" & _
			" FROM Transac_Header th" & _
			" INNER JOIN Transac_Detail td ON (th.DocNo = td.DocNo AND th.TransacType = td.TransacType)" & _
			" WHERE th.TransacType = '3'" & _
			" AND (th.DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")" & _
			" AND th.CustNo = " & CSQ(iCustNo) & _
			" AND th.DocStatus = 'P'" & _
			" AND td.ItemCode = " & CSQ(iItemCode) & _
			 " AND td.IsFree = 0" & _
			  " GROUP BY th.CustNo, td.ItemCode"

			Dim myDt As New DataTable("SalesOrder")
			Me.Fill_DataTable(myDt, "SalesOrder")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesOrder data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	' Item พิเศษจากการคำนวณ Pro-Prom
	Public Function GetDirectShipByDate(ByVal iFromDate As String, ByVal iToDate As String) As DataTable
		Try
			Me.sqlCommandText = "SELECT th.CustNo, td.PointByPromType, td.PointByPromNo, td.PointByPromCode" & _
			 ", Sum(td.ItemPoint) As SumItemPoint, Sum(td.GroupPoint) As SumGroupPoint" & _
			 " FROM OrderHeader th" & _
			 " INNER JOIN OrderDetail td ON (th.DocNo = td.DocNo)" & _
			 " WHERE (th.OrderDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")" & _
			 " AND th.OrderStatus = 'P'" & _
			 " AND th.DirectShip = 1" & _
			 " AND td.PointByPromType is not null" & _
			  " GROUP BY th.CustNo, td.PointByPromType, td.PointByPromNo, td.PointByPromCode"

			Dim myDt As New DataTable("DirectShip")
			Me.Fill_DataTable(myDt, "DirectShip")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read DirectShip data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Lists once each customer with at least one type '3' header in the date range, ordered by
	''' CustNo. GROUP BY removes the duplicates.
	''' </summary>
	Public Function GetCustomerOrder(ByVal iFromDate As String, ByVal iToDate As String) As DataTable
		Try
			Me.sqlCommandText = "SELECT CustNo FROM Transac_Header" & _
			" WHERE TransacType = '3'" & _
			" AND (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")" & _
			 " GROUP BY CustNo ORDER BY CustNo"

			Dim myDt As New DataTable("CustomerOrder")
			Me.Fill_DataTable(myDt, "CustomerOrder")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesOrder data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

#End Region


	''' <summary>
	''' Lists one salesperson's type '3' headers flagged PriceRequest = 1 within the date range,
	''' with display dates, ordered by date and number. Its time branch filters on last_modified
	''' rather than document_modified.
	''' </summary>
	Public Function GetSalesPricelistRequestBySalesByTime(ByVal iSalesNo As String _
	  , ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
		Try
			Me.sqlCommandText = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.DocTime, th.ShipDate" & _
			 ", th.PriceListNo, th.CustNo" & _
			 ", c.CustName, c.OneTime, th.TotalBeforeDisc, (th.CustDisc+  th.ShopTypeDisc + th.DiscPerAmt + th.DiscBaht) As Discount, th.TotalCoupon" & _
			 ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus, th.Latitude,th.Longtitude,th.SatelliteTime, th.last_modified"

			Select Case LANRERO.DB_DRIVER
				Case "MySQL ODBC"
					Me.sqlCommandText &= " , date_format(STR_TO_DATE(th.DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
					Me.sqlCommandText &= " , (CASE th.ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(th.ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
				Case Else
					Me.sqlCommandText &= ", CONVERT(VARCHAR(10), CAST(th.DocDate AS DATETIME), 103) As DocDateDisplay"
					Me.sqlCommandText &= ", (CASE th.ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(th.ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
			End Select

			' The left outer join keeps every header whether or not an OrderHeader row shares its
			' SlipNo and PriceRequest. A header that matches several such rows comes back once per
			' match.
			Me.sqlCommandText &= " FROM Transac_Header th" & _
			 " INNER JOIN Customer c ON th.CustNo = c.CustNo " & _
			 " LEFT OUTER JOIN OrderHeader oh ON oh.SlipNo = th.SlipNo " & _
			  "  AND oh.PriceRequest = th.PriceRequest " & _
			" WHERE th.TransacType = '3'" & _
			" AND th.SalesNo = " & CSQ(iSalesNo) & _
			  " AND th.PriceRequest = 1 "
			If xByDocument = True Then
				Me.sqlCommandText &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						Me.sqlCommandText &= " AND date_format(th.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), th.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			Me.sqlCommandText &= " ORDER BY th.DocDate, th.DocNo"          '---End 20100722---

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesHeader")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' This is the all-salespeople version of the price-request listing, limited by the security
	''' filters and ordered by salesperson and then document.
	''' </summary>
	Public Function GetSalesHeader_PricelistRequestByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
		Try
			Me.sqlCommandText = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.DocTime, th.ShipDate" & _
			 ", th.PriceListNo, th.CustNo" & _
			 ", c.CustName, c.OneTime, th.TotalBeforeDisc, (th.CustDisc + th.ShopTypeDisc + th.DiscPerAmt + th.DiscBaht) As Discount, th.TotalCoupon" & _
			 ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus, th.Latitude,th.Longtitude,th.SatelliteTime, th.last_modified"

			Select Case LANRERO.DB_DRIVER
				Case "MySQL ODBC"
					Me.sqlCommandText &= " , date_format(STR_TO_DATE(th.DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
					Me.sqlCommandText &= " , (CASE th.ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(th.ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
				Case Else
					Me.sqlCommandText &= ", CONVERT(VARCHAR(10), CAST(th.DocDate AS DATETIME), 103) As DocDateDisplay"
					Me.sqlCommandText &= ", (CASE th.ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(th.ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
			End Select

			Me.sqlCommandText &= " FROM Transac_Header th" & _
			 " INNER JOIN Customer c ON th.CustNo = c.CustNo " & _
			 " LEFT OUTER JOIN OrderHeader oh ON oh.SlipNo = th.SlipNo " & _
			  "  AND oh.PriceRequest = th.PriceRequest " & _
			" WHERE th.TransacType = '3'" & _
			  " AND th.PriceRequest = 1 "
			If xByDocument = True Then
				Me.sqlCommandText &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
			Else
				Select Case LANRERO.DB_DRIVER
					Case "MySQL ODBC"
						Me.sqlCommandText &= " AND date_format(th.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
					Case Else
						Me.sqlCommandText &= " AND CONVERT(VARCHAR(10), th.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
				End Select
			End If
			' These filter calls pass no column prefix, unlike the calls in GetSalesHeaderByTime.
			Filter_Security_Branch(Me.sqlCommandText, False)         'เลือกได้เฉพาะสาขาที่ถูกกำหนด
			Filter_Security_Sales(Me.sqlCommandText, False)       'เลือกได้เฉพาะ Sales ที่ถูกกำหนด
			Me.sqlCommandText &= " ORDER BY th.SalesNo, th.DocNo"          '---End 20100722---

			Dim myDs As New DataSet
			Me.Fill_DataSet(myDs, "SalesHeader")
			Return myDs

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

#Region "Change Filter_Security_Branch"

	''' <summary>
	''' Appends a branch restriction to icmdtext, which is changed in place through ByRef and also
	''' returned. Group IDs in the admin list are compared trimmed and lower-cased, so ' Admin'
	''' matches, and they add nothing, not even WHERE or AND. Other users get WHERE or AND, chosen
	''' by WHERE_Condition, then a condition. With UserID and EmpCode both set, BranchCode must be
	''' one of that employee's EmpOfBranch rows; otherwise the always-false 1 = 0 returns no rows.
	''' </summary>
	Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
		Try
			Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
				Case "melvero", "admin", "administrator", "administrators"

				Case Else
					If WHERE_Condition = True Then
						icmdtext &= " WHERE"
					Else
						icmdtext &= " AND"
					End If

					If mDeclaration.Login_Account.UserID.Trim <> "" Then
						If mDeclaration.Login_Account.EmpCode.Trim <> "" Then      '---ถ้าเป็น Salesman
							icmdtext &= " BranchCode IN (SELECT DISTINCT BranchCode" & _
							 " FROM EmpOfBranch" & _
							 " WHERE EmpCode = " & CSQ(mDeclaration.Login_Account.EmpCode) & ")"

						Else
							icmdtext &= " 1 = 0"
						End If
					Else
						icmdtext &= " 1 = 0"
					End If
			End Select

		Catch ex As Exception
			' An error shows a message and still returns icmdtext with whatever was appended
			' before the failure, which can be a lone WHERE or AND.
			MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return icmdtext

	End Function

	''' <summary>
	''' Appends a salesperson restriction the same way: admin groups add nothing, and everyone else
	''' gets WHERE or AND plus a SalesNo IN subquery over Employee. The allowed code is EmpCode when
	''' UserID is blank, UserID when EmpCode is blank, and EmpCode when both are set. That code's
	''' own row and rows whose ManagerNo equals it pass, which reaches only one level of management.
	''' </summary>
	Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
		Try
			Select Case mDeclaration.Login_Account.GroupID.ToLower.Trim
				Case "melvero", "admin", "administrator", "administrators"

				Case Else
					If WHERE_Condition = True Then
						icmdtext &= " WHERE"
					Else
						icmdtext &= " AND"
					End If
					If mDeclaration.Login_Account.UserID.Trim = "" Then         '---ถ้าเป็น Admin ให้ User และ Salesman เป็นคนเดียวกัน สำหรับการสร้าง User
						icmdtext &= " SalesNo IN (SELECT DISTINCT EmpCode" & _
						 " FROM Employee" & _
						 " WHERE EmpCode = " & CSQ(mDeclaration.Login_Account.EmpCode) & _
						 " OR ManagerNo = " & CSQ(mDeclaration.Login_Account.EmpCode) & ")"
					Else
						If mDeclaration.Login_Account.EmpCode.Trim = "" Then      '---ถ้าเป็น Salesman
							icmdtext &= " SalesNo IN (SELECT DISTINCT EmpCode" & _
							" FROM Employee" & _
							" WHERE EmpCode = " & CSQ(mDeclaration.Login_Account.UserID) & _
							" OR ManagerNo = " & CSQ(mDeclaration.Login_Account.UserID) & ")"
						Else
							icmdtext &= " SalesNo IN (SELECT DISTINCT EmpCode" & _
							" FROM Employee" & _
							" WHERE EmpCode = " & CSQ(mDeclaration.Login_Account.EmpCode) & _
							" OR ManagerNo = " & CSQ(mDeclaration.Login_Account.EmpCode) & ")"
						End If
					End If
			End Select

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return icmdtext
	End Function

#End Region

	''' <summary>
	''' Returns document numbers of the given TransacType for a set of salespeople, ordered by
	''' DocNo. A non-empty iSalesNo is inserted unchanged into IN (...), so it must be a ready list
	''' of quoted codes. An empty one goes through CSQ instead.
	''' </summary>
	Public Function Sales_LookupOrderNo(ByVal iDocType As Short, ByVal iSalesNo As String) As DataTable
		Try
			Me.sqlCommandText = "SELECT DocNo FROM Transac_Header"
			Me.sqlCommandText &= " WHERE TransacType = " & CSQ(iDocType)
			If iSalesNo = "" Then
				Me.sqlCommandText &= " AND SalesNo  IN (" & CSQ(iSalesNo) & ")"
			Else
				Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			End If
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", _
			   MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Returns document numbers of one TransacType for the salespeople listed unchanged in
	''' iSalesNo. The ship-date parameters are compared against DocDate, inclusive at both ends.
	''' </summary>
	Public Function Sales_LookupDocNo(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As String, ByVal iSalesNo As String) As DataTable
		Try
			Me.sqlCommandText = " SELECT DocNo FROM Transac_Header"
			Me.sqlCommandText &= " WHERE TransacType = " & CSQ(iDocType)
			Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
			Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", _
			   MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function


	''' <summary>
	''' Returns purchase-order numbers, aliased as DocNo, from POHeader in the PODate range for the
	''' warehouses listed unchanged in iWarehouse. iPO_Status is also a quoted list. Its upper-cased
	''' form is compared with the text 'ALL' including the quotes, so only 'all' in quotes skips the
	''' status filter.
	''' </summary>
	Public Function PO_LookupDocNo_byWarehouse(ByVal iFromDate As String, ByVal iToDate As String, ByVal iWarehouse As String, ByVal iPO_Status As String) As DataTable
		Try
			Me.sqlCommandText = " SELECT (PONo) AS DocNo FROM POHeader"
			Me.sqlCommandText &= " WHERE (PODate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
			Me.sqlCommandText &= " AND VanNo IN (" & iWarehouse & ")"
			If iPO_Status.ToUpper <> "'ALL'" Then
				Me.sqlCommandText &= " AND DocStatus IN (" & iPO_Status & ")"
			End If
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "PO_LookupDocNo_byWarehouse", _
			   MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function


	''' <summary>
	''' Returns document numbers of one TransacType in the DocDate range, filtered by warehouse.
	''' Types A, 9 and 2 match the warehouse list against VanNo, and types B and 1 match it against
	''' FromVanNo.
	''' </summary>
	Public Function Sales_LookupDocNo_byWarehouse(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As String, ByVal iWarehouse As String) As DataTable
		Try
			Dim myDt As DataTable
			If iDocType = "A" Or _
			   iDocType = "9" Or iDocType = "2" Then
				Me.sqlCommandText = " SELECT DocNo FROM Transac_Header"
				Me.sqlCommandText &= " WHERE TransacType = " & CSQ(iDocType)
				Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
				Me.sqlCommandText &= " AND VanNo IN (" & iWarehouse & ")"
				Me.sqlCommandText &= " ORDER BY DocNo"

			ElseIf iDocType = "B" Or iDocType = "1" Then
				Me.sqlCommandText = " SELECT DocNo FROM Transac_Header"
				Me.sqlCommandText &= " WHERE TransacType = " & CSQ(iDocType)
				Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
				Me.sqlCommandText &= " AND FromVanNo IN (" & iWarehouse & ")"
				Me.sqlCommandText &= " ORDER BY DocNo"
			End If


			' The table is created after the branch so that both document-type groups share one
			' fill and return path.
			myDt = New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Sales_LookupDocNo_byWarehouse", _
			   MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' This lookup takes iDocType as a single Short passed through CSQ. An iDocStatus of PC keeps
	''' statuses C and P, and any other value is matched exactly.
	''' </summary>
	Public Function Sales_LookupDocNo_OLD(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As Short _
	 , ByVal iSalesNo As String, ByVal iDocStatus As String) As DataTable
		Dim mDocStatus As String = "'C','P' "
		Try

			Me.sqlCommandText = " SELECT DocNo FROM Transac_Header"
			Me.sqlCommandText &= " WHERE TransacType = " & CSQ(iDocType)
			Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
			Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			If iDocStatus = "PC" Then
				Me.sqlCommandText &= " AND DocStatus IN (" & mDocStatus & ")"
			Else
				Me.sqlCommandText &= " AND DocStatus = " & CSQ(iDocStatus)
			End If
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Looks up document numbers by type list, DocDate range, salesperson list, status, Flag1 value
	''' and VAT amount, ordered by DocNo. iSalesNo is a quoted list inserted unchanged.
	''' </summary>
	Public Function Sales_LookupDocNo(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As String _
	 , ByVal iSalesNo As String, ByVal iDocStatus As String, ByVal xStatusTempBill As String, ByVal iFlag1 As String) As DataTable         'Modified 20110905

		' mDocStatus holds the ready SQL list used when iDocStatus is PC.
		Dim mDocStatus As String = "'C','P' "
		Try
			Me.sqlCommandText = " SELECT DocNo FROM Transac_Header"
			' iDocType follows IN with no parentheses added, so the caller must supply them, for
			' example ('3','A').
			Me.sqlCommandText &= " WHERE TransacType IN " & iDocType               'Modefied 20110128 IN (xx,xx)
			Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
			Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			If iDocStatus = "PC" Then
				Me.sqlCommandText &= " AND DocStatus IN (" & mDocStatus & ")"
			Else
				Me.sqlCommandText &= " AND DocStatus = " & CSQ(iDocStatus)
			End If
			' When iFlag1 is PC, headers flagged PC are kept. When it is PDA, the rest are kept;
			' the IS NULL test is needed because Flag1 <> 'PC' is unknown, not true, for a NULL
			' Flag1. Any other value leaves Flag1 unfiltered.
			If iFlag1 = "PC" Then
				Me.sqlCommandText &= " AND (Flag1 = 'PC')"
			ElseIf iFlag1 = "PDA" Then
				Me.sqlCommandText &= " AND (Flag1 IS NULL OR Flag1 <> 'PC') "
			End If
			'xStatusTempBill 20131115
			Select Case xStatusTempBill.ToUpper
				Case "N"       ' ใบกำกับภาษี/สลิป
					Me.sqlCommandText &= " AND VatTotal > 0"
				Case "I"                '---ทั้งหมด
					Me.sqlCommandText &= " AND VatTotal >= 0"
				Case "O"                '---ใบส่งของ
					Me.sqlCommandText &= " AND VatTotal = 0"
			End Select
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Performs the same lookup as Sales_LookupDocNo without the Flag1 filter, and also requires
	''' the customer's BusinessType to be in the iType list.
	''' </summary>
	Public Function Sales_LookupDocNo_byCustomerBusinessType(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As String _
	, ByVal iSalesNo As String, ByVal iDocStatus As String, ByVal xStatusTempBill As String, ByVal iType As String) As DataTable
		Dim mDocStatus As String = "'C','P' "
		Try
			Me.sqlCommandText = " SELECT DocNo FROM Transac_Header H Left Join Customer C On H.CustNo = C.CustNo "
			Me.sqlCommandText &= " WHERE TransacType IN " & iDocType               'Modefied 20110128 IN (xx,xx)
			Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
			Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			If iDocStatus = "PC" Then
				Me.sqlCommandText &= " AND DocStatus IN (" & mDocStatus & ")"
			Else
				Me.sqlCommandText &= " AND DocStatus = " & CSQ(iDocStatus)
			End If
			' Although Customer is left-joined, this WHERE test is unknown for headers with no
			' Customer row, so such headers are dropped. iType is inserted unchanged as a quoted
			' list.
			Me.sqlCommandText &= " and C.BusinessType IN (" & iType & ")"

			'xStatusTempBill 20131115
			Select Case xStatusTempBill.ToUpper
				Case "N"       ' ใบกำกับภาษี/สลิป
					Me.sqlCommandText &= " AND VatTotal > 0"
				Case "I"                '---ทั้งหมด
					Me.sqlCommandText &= " AND VatTotal >= 0"
				Case "O"                '---ใบส่งของ
					Me.sqlCommandText &= " AND VatTotal = 0"
			End Select
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Looks up OrderHeader instead of Transac_Header. OrderNo is returned as DocNo, dates come
	''' from OrderDate and statuses from OrderStatus, and the result table is still named
	''' Transac_Header.
	''' </summary>
	Public Function Sales_LookupDocNo_byCustomerBusinessType_OB(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As String _
	, ByVal iSalesNo As String, ByVal iDocStatus As String, ByVal xStatusTempBill As String, ByVal iType As String) As DataTable           'A-27517
		Dim mDocStatus As String = "'C','P' "
		Try
			Me.sqlCommandText = " SELECT OrderNo AS DocNo FROM OrderHeader H Left Join Customer C On H.CustNo = C.CustNo "
			Me.sqlCommandText &= " WHERE (OrderDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"                  'A-27517
			Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			If iDocStatus = "PC" Then
				Me.sqlCommandText &= " AND OrderStatus IN (" & mDocStatus & ")"
			Else
				Me.sqlCommandText &= " AND OrderStatus = " & CSQ(iDocStatus)
			End If
			' substring(ordertype,1,2) takes the first two characters, so an ordertype of 'CS01'
			' is compared as 'CS' against the quoted iType list.
			Me.sqlCommandText &= " and substring(H.ordertype,1,2) IN (" & iType & ")"

			'xStatusTempBill 20131115
			Select Case xStatusTempBill.ToUpper
				Case "N"       ' ใบกำกับภาษี/สลิป
					Me.sqlCommandText &= " AND VatTotal > 0"
				Case "I"                '---ทั้งหมด
					Me.sqlCommandText &= " AND VatTotal >= 0"
				Case "O"                '---ใบส่งของ
					Me.sqlCommandText &= " AND VatTotal = 0"
			End Select
			Me.sqlCommandText &= " ORDER BY OrderNo"                     'A-27517

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Performs the same lookup as Sales_LookupDocNo, including the Flag1 and VAT filters, and also
	''' requires the customer's PayType to be in the iPayType list.
	''' </summary>
	Public Function Sales_LookupDocNo_byCustomerPayType(ByVal iFromShipDate As String, ByVal iToShipDate As String, ByVal iDocType As String _
	, ByVal iSalesNo As String, ByVal iDocStatus As String, ByVal xStatusTempBill As String, ByVal iPayType As String, ByVal iFlag1 As String) As DataTable
		Dim mDocStatus As String = "'C','P' "
		Try
			Me.sqlCommandText = " SELECT DocNo FROM Transac_Header H Left Join Customer C On H.CustNo = C.CustNo "
			Me.sqlCommandText &= " WHERE TransacType IN " & iDocType               'Modefied 20110128 IN (xx,xx)
			Me.sqlCommandText &= " AND (DocDate Between " & CSQ(iFromShipDate) & " AND " & CSQ(iToShipDate) & ")"
			Me.sqlCommandText &= " AND SalesNo  IN (" & iSalesNo & ")"
			If iDocStatus = "PC" Then
				Me.sqlCommandText &= " AND DocStatus IN (" & mDocStatus & ")"
			Else
				Me.sqlCommandText &= " AND DocStatus = " & CSQ(iDocStatus)
			End If
			' As in the business-type variant, this WHERE test drops headers that have no Customer
			' row even though the join is a left join.
			Me.sqlCommandText &= " and C.PayType IN (" & iPayType & ")"
			If iFlag1 = "PC" Then
				Me.sqlCommandText &= " AND (Flag1 = 'PC')"
			ElseIf iFlag1 = "PDA" Then
				Me.sqlCommandText &= " AND (Flag1 IS NULL OR Flag1 <> 'PC') "
			End If
			'xStatusTempBill 20131115
			Select Case xStatusTempBill.ToUpper
				Case "N"       ' ใบกำกับภาษี/สลิป
					Me.sqlCommandText &= " AND VatTotal > 0"
				Case "I"                '---ทั้งหมด
					Me.sqlCommandText &= " AND VatTotal >= 0"
				Case "O"                '---ใบส่งของ
					Me.sqlCommandText &= " AND VatTotal = 0"
			End Select
			Me.sqlCommandText &= " ORDER BY DocNo"

			Dim myDt As New DataTable("Transac_Header")
			Me.Fill_DataTable(myDt, "Transac_Header")
			Return myDt

		Catch ex As Exception
			MessageBox.Show("Could not read SalesHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function
End Class
