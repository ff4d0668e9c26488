' Fills the goods-received form from either a purchase order (Display_PODocument) or a saved
' goods-received transaction of type "A" (Display_ViewPODocument), sums the volume and weight of
' stock held on a van, and loads one product into the item entry fields. Both display routines
' fill header fields first, then clear the grid and add one row per detail record, so grid row r
' always matches data row r. They share the form-level vatType, which the view routine overwrites
' with the document's own VAT type. Errors are shown in a message box and never passed to the
' caller.
Imports System.Data
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.Drawing.Drawing2D
Imports QuaveLin.Language

Partial Public Class frmGoodsReceivedSupplier
	Inherits System.Windows.Forms.Form

	'================================= Procedure : Display_PODocument
	Private Sub Display_PODocument()

		Dim myDs As DataSet
		Dim mDr As DataRow
		' The VAT rate is read once from system settings and used for every grid row below.
		Dim vatRate As Double = mDeclaration.SysConfObj.GetVatRate()

		Dim qty As Integer
		Dim receivedQty As Integer
		Dim balanceQty As Integer
		Dim amount As Double
		Dim totalVat As Double
		Dim POqty As Integer

		' A new receipt takes its VAT type from system settings, not from the purchase order.
		vatType = mDeclaration.SysConfObj.GetVatType()

		Try
			myDs = New DataSet
			myDs = PoObj.GetPOHeaderByPoNo(txtRefDocNo.Text)

			' Only the first header row is used; if the order has no header, the header fields
			' keep their earlier values while the detail grid still loads.
			If myDs.Tables(0).Rows.Count > 0 Then
				mDr = myDs.Tables("POHeader").Rows(0)

				' A null or empty PO date leaves dtRefDocDate unchanged.
				If Not IsDBNull(mDr("PODate")) AndAlso CV.String(mDr("PODate")) <> "" Then
					dtRefDocDate.Value = RevertDateFormat(mDr("PODate"))
				End If

				txtSupplier.Text = CV.String(mDr("SuppCode"))
				txtWarehouse.Text = CV.String(mDr("VanNo"))
				txtNote.Text = CV.String(mDr("Note"))

				' These lookups run after the text boxes are set because they take the codes just
				' written.
				Call Show_Supplier(txtSupplier.Text)
				Call Show_Warehouse(txtWarehouse.Text)

				Dim Status As String = CV.String(mDr("DocStatus"))

				' vatType And Status
				Select Case vatType.ToUpper()
					' "IV" selects index 0 and "EV" index 1; any other value leaves the current
					' selection as it is.
					Case "IV" : cmbPurchaseVatType.SelectedIndex = 0
					Case "EV" : cmbPurchaseVatType.SelectedIndex = 1
				End Select
				cmbPurchaseVatType.Enabled = False
				pnlSupplier.Enabled = True
				pnlWarehouse.Enabled = True

				' The Double values reach the Text properties through implicit string conversion.
				txtBillDiscPer.Text = CV.Double(mDr("DiscPer"))
				txtBillDiscBaht.Text = CV.Double(mDr("DiscBaht"))
			End If

			myDs = New DataSet
			myDs = PoObj.GetGoodsReceivedPODetailByDocNo(txtRefDocNo.Text)

			' Goods Received Grid
			Dim r As Integer = 0
			ClearDetailGrid()
			With dgvGoodsReceived
				For r = 0 To myDs.Tables(0).Rows.Count - 1
					' Qty is the ordered quantity and ReceivedQty what is already received, both
					' in base units; balance and receivedQty are both ordered minus received, e.g.
					' 24 - 10 = 14.
					POqty = CV.Integer(myDs.Tables(0).Rows(r)("Qty"))
					qty = CV.Integer(myDs.Tables(0).Rows(r)("ReceivedQty"))
					balanceQty = POqty - qty
					receivedQty = POqty - qty

					' Rows are added and then addressed by index r, which holds only because
					' ClearDetailGrid emptied the grid first.
					.Rows.Add()
					.Rows(r).Cells(0).Value = r + 1
					.Rows(r).Cells(1).Value = myDs.Tables(0).Rows(r)("ItemCode")
					.Rows(r).Cells(2).Value = myDs.Tables(0).Rows(r)("ItemDesc")
					.Rows(r).Cells(3).Value = myDs.Tables(0).Rows(r)("IsFree")
					.Rows(r).Cells(22).Value = ""
					.Rows(r).Cells(8).Value = myDs.Tables(0).Rows(r)("UnitCode")
					.Rows(r).Cells(9).Value = myDs.Tables(0).Rows(r)("UnitFactor")
					.Rows(r).Cells(10).Value = myDs.Tables(0).Rows(r)("UnitName")
					.Rows(r).Cells(11).Value = CV.StringMoney(myDs.Tables(0).Rows(r)("Price"), 2)
					.Rows(r).Cells(12).Value = "0.00"
					' Quantities are shown in the line's unit: 24 base units with UnitFactor 12
					' and UnitName "Box" display as "2 Box".
					.Rows(r).Cells(4).Value = (POqty / myDs.Tables(0).Rows(r)("UnitFactor")) & " " & myDs.Tables(0).Rows(r)("UnitName")
					.Rows(r).Cells(5).Value = (qty / myDs.Tables(0).Rows(r)("UnitFactor")) & " " & myDs.Tables(0).Rows(r)("UnitName")
					.Rows(r).Cells(6).Value = (balanceQty / myDs.Tables(0).Rows(r)("UnitFactor")) & " " & myDs.Tables(0).Rows(r)("UnitName")
					' The quantity to receive now starts at zero for every line.
					.Rows(r).Cells(7).Value = 0
					' With amount at zero, cells 13 to 16 are all written as 0.00 when the order
					' is loaded.
					amount = CDbl("0.00")

					If amount > 0 Then
						.Rows(r).Cells(13).Value = CV.StringMoney(myDs.Tables(0).Rows(r)("Discount"), 2)
						.Rows(r).Cells(14).Value = CV.StringMoney((balanceQty / myDs.Tables(0).Rows(r)("UnitFactor")) * myDs.Tables(0).Rows(r)("Price") - myDs.Tables(0).Rows(r)("Discount"), 2)
					Else
						.Rows(r).Cells(13).Value = "0.00"
						.Rows(r).Cells(14).Value = "0.00"
					End If

					' VAT is amount times rate over 100, e.g. 100 at 7 gives 7.00, and cell 16
					' shows their sum, 107.00.
					totalVat = amount * vatRate / 100
					If totalVat > 0 Then
						.Rows(r).Cells(15).Value = CV.StringMoney(totalVat, 2)
					Else
						.Rows(r).Cells(15).Value = "0.00"
					End If

					If (amount + totalVat) > 0 Then
						.Rows(r).Cells(16).Value = CV.StringMoney(amount + totalVat, 2)
					Else
						.Rows(r).Cells(16).Value = "0.00"
					End If

					' The three discount-level percentages are copied from the order line, while
					' the X helper columns start at zero.
					.Rows(r).Cells("colDiscLevel1").Value = CV.StringMoney(myDs.Tables(0).Rows(r)("DiscountPer1"), 2)
					.Rows(r).Cells("colDiscLevel2").Value = CV.StringMoney(myDs.Tables(0).Rows(r)("DiscountPer2"), 2)
					.Rows(r).Cells("colDiscLevel3").Value = CV.StringMoney(myDs.Tables(0).Rows(r)("DiscountPer3"), 2)
					.Rows(r).Cells("colItemDiscPerAmtX").Value = 0
					.Rows(r).Cells("colItemDiscBaht").Value = CV.StringMoney(myDs.Tables(0).Rows(r)("DiscountBaht"), 2)
					.Rows(r).Cells("colItemDiscBahtX").Value = 0

					' DoEvents lets the form repaint while many rows are added.
					Application.DoEvents()
				Next r
			End With

			' lblSerial
			lblSeq.Text = dgvGoodsReceived.RowCount + 1

		Catch ex As Exception
			MessageBox.Show(ex.Message(), "Display_PODocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			' Finally resets the cursor whether loading succeeds or fails.
			Cursor.Current = Cursors.Default

		End Try
	End Sub

	'================================= Procedure : Display_ViewPODocument
	Private Sub Display_ViewPODocument()

		Dim myDs As DataSet
		Dim mDr As DataRow
		Dim vatRate As Double = mDeclaration.SysConfObj.GetVatRate()

		Dim balanceQty As Integer
		Dim totalQty As Integer
		Dim itemDisc As Double
		Dim netAmount As Double
		Dim vatAmount As Double

		Try
			Dim qty As Integer
			Dim receivedQty As Integer

			myDs = New DataSet()
			' Only the transaction header of type "A" is read for the document number in lblDocNo.
			myDs = TransacObj.GetTransacHeaderByDocNo(lblDocNo.Text, "A")

			If myDs.Tables(0).Rows.Count > 0 Then
				mDr = myDs.Tables("TransacHeader").Rows(0)

				' The stored VAT type replaces the system one, so the grid totals below follow
				' this document's setting.
				vatType = CV.String(mDr("VatType"))

				DTPDocDate.Value = RevertDateFormat(mDr("DocDate"))

				txtRefDocNo.Text = CV.String(mDr("RefNo"))

				If Not IsDBNull(mDr("RefDate")) AndAlso CV.String(mDr("RefDate")) <> "" Then
					dtRefDocDate.Value = RevertDateFormat(mDr("RefDate"))
				End If

				txtRefInvNo.Text = CV.String(mDr("RefInvNo"))
				If Not IsDBNull(mDr("RefInvDate")) AndAlso CV.String(mDr("RefInvDate")) <> "" Then
					dtpRefInvDate.Value = RevertDateFormat(mDr("RefInvDate"))
				End If
				' The supplier code is stored in the header's FromVanNo field.
				txtSupplier.Text = CV.String(mDr("FromVanNo"))
				txtWarehouse.Text = CV.String(mDr("VanNo"))
				txtNote.Text = CV.String(mDr("Note"))

				' Summary
				txtBillDiscPer.Text = Format(CV.Double(mDr("DiscPer")), "#,##0.00")
				' Tag keeps the money value of the percentage discount beside the percentage shown
				' in Text.
				txtBillDiscPer.Tag = Format(CV.Double(mDr("DiscPerAmt")), "#,##0.00")
				txtBillDiscBaht.Text = Format(CV.Double(mDr("DiscBaht")), "#,##0.00")
				' The bill discount is the percentage amount plus the fixed amount, e.g. 50 + 20 =
				' 70.00.
				lblBillDiscount.Text = Format(CV.Double(mDr("DiscPerAmt")) + CV.Double(mDr("DiscBaht")), "#,##0.00")
				lbAmtSubTotal1.Text = Format(CV.Double(mDr("TotalBeforeDisc")), "#,##0.00")
				lbBeforeVat.Text = Format(CV.Double(mDr("TotalAfterDisc")), "#,##0.00")
				' The subtotal after discount is TotalBeforeDisc minus that sum, e.g. 1000 - 70 =
				' 930.00.
				lbAmtSubTotal.Text = Format(CV.Double(mDr("TotalBeforeDisc")) - (CV.Double(mDr("DiscPerAmt")) + CV.Double(mDr("DiscBaht"))), "#,##0.00")
				lbVatAmt.Text = Format(CV.Double(mDr("VatTotal")), "#,##0.00")
				lbNetAmt.Text = Format(CV.Double(mDr("NetTotal")), "#,##0.00")

				Call Show_Supplier(txtSupplier.Text)
				Call Show_Warehouse(txtWarehouse.Text)

				Dim Status As String = CV.String(mDr("DocStatus"))
				lblDocStatus.Text = DataModule.ShowDocStatusDesc(CV.String(mDr("DocStatus")))

				' vatType And Status
				Select Case CV.String(mDr("VatType")).ToUpper()
					Case "IV" : cmbPurchaseVatType.SelectedIndex = 0
					Case "EV" : cmbPurchaseVatType.SelectedIndex = 1
					' Unlike the PO routine, an unknown VAT type clears the selection.
					Case Else : cmbPurchaseVatType.SelectedIndex = -1
				End Select
				cmbPurchaseVatType.Enabled = False
				pnlSupplier.Enabled = True
				pnlWarehouse.Enabled = True

				' Update Stock
				If CV.Boolean(mDr("UpdateStk")) Then lblUpdateStk.Text = "Yes" Else lblUpdateStk.Text = "No"
			End If

			' Last modified
			lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "A")

			'===================================================================================================================
			' Tab: Goods Received
			myDs = New DataSet()
			' Select_Detail fills the passed DataSet with this document's detail lines.
			myDs = TransacObj.Select_Detail(myDs, lblDocNo.Text, "A")

			' Goods Received Grid
			Dim r As Integer = 0
			ClearDetailGrid()
			With dgvGoodsReceived
				For r = 0 To myDs.Tables(0).Rows.Count - 1
					' With a reference PO, ordered and received quantities come from the PO per
					' item, unit and free flag; e.g. ordered 24, received 18 leaves balance 6, and
					' totalQty is this document's own Qty.
					If txtRefDocNo.Text.Trim <> "" Then
						qty = PoObj.GetPOQty(txtRefDocNo.Text, myDs.Tables(0).Rows(r)("ItemCode"), myDs.Tables(0).Rows(r)("UnitCode"), CV.Boolean(myDs.Tables(0).Rows(r)("IsFree")))
						receivedQty = PoObj.GetReceivedQty(txtRefDocNo.Text, myDs.Tables(0).Rows(r)("ItemCode"), myDs.Tables(0).Rows(r)("UnitCode"), CV.Boolean(myDs.Tables(0).Rows(r)("IsFree")))
						balanceQty = qty - receivedQty
						totalQty = myDs.Tables(0).Rows(r)("Qty")
					Else
						' Without a reference PO, ordered and balance show zero and received shows
						' this document's quantity.
						qty = 0
						receivedQty = myDs.Tables(0).Rows(r)("Qty")
						balanceQty = 0
						totalQty = receivedQty
					End If

					.Rows.Add()
					.Rows(r).Cells(0).Value = r + 1
					.Rows(r).Cells(1).Value = myDs.Tables(0).Rows(r)("ItemCode")
					.Rows(r).Cells(2).Value = myDs.Tables(0).Rows(r)("ItemDesc")
					.Rows(r).Cells(3).Value = myDs.Tables(0).Rows(r)("IsFree")
					.Rows(r).Cells(22).Value = ""
					.Rows(r).Cells(8).Value = myDs.Tables(0).Rows(r)("UnitCode")
					.Rows(r).Cells(9).Value = myDs.Tables(0).Rows(r)("UnitFactor")
					.Rows(r).Cells(10).Value = myDs.Tables(0).Rows(r)("UnitName")
					.Rows(r).Cells(11).Value = CV.StringMoney(myDs.Tables(0).Rows(r)("Price"), 2)
					.Rows(r).Cells(12).Value = CV.StringMoney(myDs.Tables(0).Rows(r)("Amount"), 2)
					.Rows(r).Cells(4).Value = (qty / myDs.Tables(0).Rows(r)("UnitFactor")) & " " & myDs.Tables(0).Rows(r)("UnitName")
					.Rows(r).Cells(5).Value = (receivedQty / myDs.Tables(0).Rows(r)("UnitFactor")) & " " & myDs.Tables(0).Rows(r)("UnitName")
					.Rows(r).Cells(6).Value = (balanceQty / myDs.Tables(0).Rows(r)("UnitFactor")) & " " & myDs.Tables(0).Rows(r)("UnitName")
					' Column 7 holds the quantity in the line's unit as a bare number, without the
					' unit name.
					.Rows(r).Cells(7).Value = totalQty / myDs.Tables(0).Rows(r)("UnitFactor")

					itemDisc = CDbl(myDs.Tables(0).Rows(r)("ItemDisc"))
					netAmount = CDbl(myDs.Tables(0).Rows(r)("NetAmount"))

					' Discount and net amount are shown only when the net amount is positive;
					' otherwise both show 0.00.
					If netAmount > 0 Then
						.Rows(r).Cells(13).Value = CV.StringMoney(itemDisc, 2)
						.Rows(r).Cells(14).Value = CV.StringMoney(netAmount, 2)
					Else
						.Rows(r).Cells(13).Value = "0.00"
						.Rows(r).Cells(14).Value = "0.00"
					End If

					vatAmount = CDbl(myDs.Tables(0).Rows(r)("VatAmount"))
					If vatAmount > 0 Then
						.Rows(r).Cells(15).Value = CV.StringMoney(vatAmount, 2)
					Else
						.Rows(r).Cells(15).Value = "0.00"
					End If

					' For VAT-inclusive "IV" the line total is the net amount; otherwise VAT is
					' added, e.g. 100 + 7 = 107.00.
					If vatType.ToUpper = "IV" Then
						.Rows(r).Cells(16).Value = CV.StringMoney(netAmount, 2)
					Else
						.Rows(r).Cells(16).Value = CV.StringMoney(netAmount + vatAmount, 2)
					End If

					Application.DoEvents()
				Next r
			End With

			' lblSerial
			lblSeq.Text = dgvGoodsReceived.RowCount + 1

		Catch ex As Exception
			MessageBox.Show(ex.Message(), "Display_PODocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Cursor.Current = Cursors.Default

		End Try
	End Sub

	''' <summary>
	''' Sums the volume and weight of every item on the van and writes them to the labels with four
	''' decimals.
	''' </summary>
	Private Function Show_OnVan_Volume(VanNo As String) As Boolean
		Dim myDs As DataSet
		Dim itemCode As String
		Dim onhandQty As Integer
		Dim itemWeight As Double
		Dim itemVolume As Double
		Dim unitQty As Integer
		Dim totalCurrentVolume As Double = 0
		Dim totalCurrentWeight As Double = 0

		Dim stockOnVanBO As StockOnVan = New StockOnVan

		Try
			myDs = New DataSet
			myDs = stockOnVanBO.Select_StockOnVan(myDs, VanNo)

			For Each row As DataRow In myDs.Tables("StockOnVan").Rows
				itemCode = CV.String(row("ItemCode"))
				' The Double on-hand value is rounded into an Integer by implicit conversion.
				onhandQty = CV.Double(row("OnhandQty"))
				itemWeight = CV.Double(row("Weight"))
				' Factor4 serves as the per-unit volume of the item.
				itemVolume = CV.Double(row("Factor4"))
				' unitQty is reset for each item, so a call that leaves it unchanged adds nothing
				' to the totals.
				unitQty = 0

				StkBO.GetOnhandTotalUnit(VanNo, itemCode, onhandQty, unitQty)
				' Each item adds its per-unit volume and weight times the unit count left in
				' unitQty after the call.
				totalCurrentVolume += CV.Double(itemVolume * unitQty)
				totalCurrentWeight += CV.Double(itemWeight * unitQty)
			Next

			lbTotalCurrentVolume.Text = totalCurrentVolume.ToString("0.0000")
			lbTotalCurrentWeight.Text = totalCurrentWeight.ToString("0.0000")

		Catch ex As Exception
			MessageBox.Show(ex.Message(), "Show_OnVan_Volume")
		End Try
	End Function

	''' <summary>
	''' Performs the same summation as Show_OnVan_Volume but returns the totals through the ByRef
	''' arguments instead of writing labels.
	''' </summary>
	Private Function Get_OnVan_Volume(VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
		Dim myDs As DataSet
		Dim itemCode As String
		Dim onhandQty As Integer
		Dim itemWeight As Double
		Dim itemVolume As Double
		Dim unitQty As Integer
		Dim stockOnVanBO As StockOnVan = New StockOnVan

		Try
			' The totals are zeroed first, so the caller's earlier values are always replaced;
			' after an exception they hold only the partial sums reached so far.
			TotalVolume = 0
			TotalWeight = 0

			myDs = New DataSet
			myDs = stockOnVanBO.Select_StockOnVan(myDs, VanNo)

			For Each row As DataRow In myDs.Tables("StockOnVan").Rows
				itemCode = CV.String(row("ItemCode"))
				onhandQty = CV.Double(row("OnhandQty"))
				itemWeight = CV.Double(row("Weight"))
				itemVolume = CV.Double(row("Factor4"))
				unitQty = 0

				StkBO.GetOnhandTotalUnit(VanNo, itemCode, onhandQty, unitQty)
				TotalVolume += CV.Double(itemVolume * unitQty)
				TotalWeight += CV.Double(itemWeight * unitQty)
			Next

		Catch ex As Exception
			MessageBox.Show(ex.Message(), "Show_OnVan_Volume")
		End Try
	End Function

	''' <summary>
	''' Loads an item by code into the entry fields and returns True only when the item exists and
	''' has IsCancel "0".
	''' </summary>
	Private Function GetProductRecord(iItemCode As String) As Boolean
		Dim mPrdObj As New Product.ProductType
		Dim Onhand As Integer = 0

		Try
			' tmp_OldPrice is cleared so a failed lookup leaves no price from the previous item.
			tmp_OldPrice = 0

			' The unit combo must be loaded before the price lookup, which uses its selected unit.
			Call UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

			mPrdObj = ProdObj.GetProduct(iItemCode)

			If mPrdObj.IsRecord = True Then
				If mPrdObj.IsCancel = "0" Then
					lbItemDesc.Text = mPrdObj.ItemDesc
					txtPrice.Text = UnitBO_Obj.GetItemUnitCost(ComboUnit.SelectedValue, mPrdObj.ItemCode)

					' Current stock is shown for the warehouse code in txtWarehouse.
					lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, mPrdObj.ItemCode, Onhand)

					' The loaded cost is kept in tmp_OldPrice as a number.
					tmp_OldPrice = CV.Double(txtPrice.Text)
					GetProductRecord = True

				Else
					' A cancelled or held item clears the entry fields and shows a translated
					' warning.
					lbItemDesc.Text = ""
					txtQty.Text = "" : txtPrice.Text = ""
					lbCurrentStock.Text = ""
					ComboUnit.Text = ""

					Dim errMsg As String = "The item is invalid or it is hold."
					MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(errMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					GetProductRecord = False
				End If
			Else
				' An unknown item code clears the same fields but shows no message.
				lbItemDesc.Text = ""
				txtQty.Text = "" : txtPrice.Text = ""
				lbCurrentStock.Text = ""
				ComboUnit.Text = ""
				GetProductRecord = False
			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message(), "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

		' NewRecord is set after every call, including failed lookups and caught exceptions.
		NewRecord = True
	End Function

End Class
