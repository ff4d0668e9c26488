' Validates and saves a goods-return-to-supplier document. AddItemToDetailGrid puts keyed items
' into DetailGrid and works out each row's stock quantity, amount, volume and weight. On save,
' Update_Transaction runs a chain of checks. One of them is QtyOverStock, which totals each item's
' base quantity with SumQty and compares it with the warehouse's on-hand or damaged stock through
' IsEnoughStock. The header and detail rows are then written as transaction type "B" between
' BEGIN_TRANS and COMMIT_TRANS or ROLLBACK_TRANS. Loops over DetailGrid skip its first and last
' rows, running from row 1 to Rows.Count - 2, and a row's index is also its sequence number.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Reporting.WinForms
Imports System.Drawing


Partial Public Class frmGoodsReturnSupplier
    Inherits System.Windows.Forms.Form

#Region "Variable"


#End Region

    ''' <summary>
    ''' Returns True once the keyed item is written to DetailGrid, either as a new row or over the
    ''' row being edited. A failed check beeps or warns, moves focus to the box at fault and returns
    ''' False. The early exit when no unit is picked returns the Boolean default, False.
    ''' </summary>
    Private Function AddItemToDetailGrid() As Boolean
        'Add item code and quantity to the detail grid.
        If ComboUnit.SelectedIndex = -1 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus() : Exit Function
        End If

        Dim iUnitCode, iUnitName As String
        Dim UnitFactor As Integer
        Dim RPrice As Double
        Dim Cost As Double

        Try

            iUnitCode = CStr(ComboUnit.SelectedValue) 'Unit
            iUnitName = ComboUnit.Text                'Unit

            ' The unit factor, price and cost used below come from this lookup for the item and
            ' chosen unit. A factor of 0 means the unit gives no conversion for this item, so the
            ' row is refused.
            UnitBO_Obj.GetItemUnitInfo(iUnitCode, txtItemCode.Text, UnitFactor, RPrice, Cost)

            If UnitFactor = 0 Then
                Beep()
                txtItemCode.Focus() : Return False
            End If

            'Check Qty
            If txtQty.Text = "" Then
                Beep()
                txtQty.Focus() : Return False
            End If

            ' CInt throws on non-numeric text; the Catch below shows the message and returns
            ' False.
            If CInt(txtQty.Text) = 0 Then
                Beep()
                txtQty.Focus() : Return False
            End If

            Dim Qty As Integer
            Qty = txtQty.Text
            Dim iSeq As Int16

            Dim RequisVolume, CurStkVol, TotalVolume, KeyInVolume As Double
            Dim RequisWeight, CurStkWeight, TotalWeight, KeyInWeight As Double

            ' Line volume and weight are the per-item figure times the keyed quantity, then added
            ' to the current stock figure. Example: item volume 0.5 and Qty 4 give KeyInVolume 2;
            ' with current volume 10, TotalVolume is 12.
            KeyInVolume = CV.Double(lbItemVolume.Text)
            KeyInVolume = KeyInVolume * Qty
            CurStkVol = CV.Double(lbCurrentVolume.Text)
            TotalVolume = KeyInVolume + CurStkVol

            KeyInWeight = CV.Double(lbItemWeight.Text)
            KeyInWeight = KeyInWeight * Qty
            CurStkWeight = CV.Double(lbCurrentWeight.Text)
            TotalWeight = KeyInWeight + CurStkWeight


            ' When editing, lblSeq holds the row index of the line being changed, which is also
            ' the value stored in ColSeq.
            iSeq = CV.Integer(lblSeq.Text)

            'Check duplicate ItemCode
            With DetailGrid
                ' A duplicate is the same item code, compared trimmed and case-insensitive, with
                ' the same unit code; the same item in another unit may be added as a separate
                ' line. For a new record any match is refused, and when editing a match is allowed
                ' only on the row being edited.
                For i As Integer = 1 To .Rows.Count - 2
                    If UCase(Trim(txtItemCode.Text)) = UCase(Trim(.Item(i, 1))) And .Item(i, "ColUnitCode") = iUnitCode Then
                        If NewRecord Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQty.Text = "" : txtQty.Focus()
                            txtQty.SelectAll()
                            Return False
                        Else
                            If iSeq <> i Then
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                txtQty.Text = "" : txtQty.Focus()
                                txtQty.SelectAll()
                                Return False
                            End If
                        End If
                    End If
                Next


            End With

            Dim iAmountForByFactoryQty As Double

            With DetailGrid
                'Check Update or New record
                If NewRecord Then
                    ' A new row is inserted just above the last grid row, so that final row keeps
                    ' its place at the end. Example: with Rows.Count 5 (header, three lines, final
                    ' row), iSeq becomes 4 and the old row 4 moves to 5. If the code equals
                    ' _Edit_ItemCode, iSeq keeps the lblSeq value and that row is overwritten.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        iSeq = Convert.ToString(.Rows.Count - 1)
                        .Rows.Insert(iSeq)
                        .Item(iSeq, "ColSuggestQty") = 0
                    End If
                End If


                ' Amount is the keyed quantity in the chosen unit times that unit's price.
                ' ColStockQty converts to base units instead: 3 units with factor 12 store 36.
                iAmountForByFactoryQty = Qty * RPrice

                .Item(iSeq, "ColSeq") = iSeq
                .Item(iSeq, "ColItemCode") = txtItemCode.Text
                .Item(iSeq, "ColDescription") = lbItemDesc.Text
                .Item(iSeq, "ColCurrentStock") = lbCurrentStock.Text
                .Item(iSeq, "ColCurrentStockVolume") = CurStkVol
                .Item(iSeq, "ColCurrentStockWeight") = CurStkWeight
                .Item(iSeq, "ColQty") = Qty
                .Item(iSeq, "ColStockQty") = (Qty * UnitFactor)
                .Item(iSeq, "ColUnitCode") = iUnitCode
                .Item(iSeq, "ColUnitFactor") = UnitFactor
                .Item(iSeq, "ColUnitName") = iUnitName
                .Item(iSeq, "ColCost") = Cost
                .Item(iSeq, "ColPrice") = RPrice
                .Item(iSeq, "ColAmount") = iAmountForByFactoryQty
                .Item(iSeq, "ColRequisVolume") = KeyInVolume
                .Item(iSeq, "ColTotalVolume") = TotalVolume
                .Item(iSeq, "ColRequisWeight") = KeyInWeight
                .Item(iSeq, "ColTotalWeight") = TotalWeight

                ' Moves the grid's current row to the line just added.
                If NewRecord Then .Row = iSeq
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds up ColStockQty (base units) over every line whose item code matches exactly, so an item
    ''' keyed in several units is checked as one total. Example: 2 × 12 plus 5 × 1 gives 29. Any
    ''' error yields 0.
    ''' </summary>
    Private Function SumQty(ByVal iSeq As Integer, ByVal iItemCode As String) As Integer
        Dim TotalQty As Integer = 0
        Try
            With DetailGrid
                For i As Integer = 1 To .Rows.Count - 2
                    If (CV.String(.Item(i, "ColItemCode")) = iItemCode) Then
                        TotalQty = TotalQty + CV.Integer(.Item(i, "ColStockQty"))
                    End If
                    Application.DoEvents()
                Next
            End With
        Catch ex As Exception
            TotalQty = 0
        End Try
        Return TotalQty
    End Function

    ''' <summary>
    ''' Normal returns are measured against the location's on-hand quantity and damage returns
    ''' against its damaged quantity. The check passes when the requested base quantity is at or
    ''' below that figure. A lookup error is shown and counts as not enough.
    ''' </summary>
    Private Function IsEnoughStock(ByVal iVanNo As String, ByVal iItemCode As String, ByVal iQty As Integer) As Boolean

        Dim objStockOnVan As New StockOnVan
        Dim IsEnough As Boolean = True
        Dim StockQty As Integer = 0

        Try
            If rdoReturnNormal.Checked Then
                StockQty = objStockOnVan.GetOnhandQty(iVanNo, iItemCode)
            Else
                StockQty = objStockOnVan.Get_DamageQty(iVanNo, iItemCode)
            End If


            If iQty <= StockQty Then
                IsEnough = True
            Else
                IsEnough = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsEnough = False
        End Try

        Return (IsEnough)

    End Function

    ''' <summary>
    ''' Returns True to block the save on the first item whose summed quantity exceeds what the
    ''' warehouse holds, after naming that item, and also on any exception. If every line passes,
    ''' the function ends without a Return and yields False. An item keyed on several lines is
    ''' checked once per line against the same total.
    ''' </summary>
    Private Function QtyOverStock() As Boolean
        Try
            Dim Seq As Integer
            Dim iItemCode As String
            Dim SumQtyItem As Integer

            With DetailGrid
                For i As Integer = 1 To .Rows.Count - 2
                    Seq = CV.Integer(.Item(i, "ColSeq"))
                    iItemCode = CV.String(.Item(i, "ColItemCode"))
                    SumQtyItem = CV.Integer(.Item(i, "ColStockQty"))
                    Dim factor As Double
                    factor = CV.Double(.Item(i, "ColUnitFactor"))

                    SumQtyItem = SumQty(Seq, iItemCode)

                    If (IsEnoughStock(Me.txtWarehouse.Text.Trim, iItemCode, SumQtyItem) = False) Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The goods are not enough to be returned.") & vbCrLf & _
                        mFunction.CSQ(iItemCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Return True
                    End If
                    Application.DoEvents()
                Next
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QtyOverStock", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns False without saving when any check fails; otherwise returns the combined result of
    ''' the header, detail and document-number writes. IsLoading is set during the save, so this
    ''' guard also stops a second save from starting while one is running.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        Dim Ok As Boolean
        Dim DS As DataSet
        Dim DocNumberBO As DocNumber
        Dim DocNo As String
        If IsLoading Then Exit Function
        Ok = False

        ' New documents need create permission and existing ones need modify permission.
        With rGroupPermission
            If NewDocument Then
                If .Created <> RecordPermission.Allow Then
                    Call LANRERO.Show_MSG_Permission() : Exit Function
                End If
            Else
                If .Modified <> RecordPermission.Allow Then
                    Call LANRERO.Show_MSG_Permission() : Exit Function
                End If
            End If
        End With

        If txtWarehouse.Text.Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Function
        End If

        If txtSupplier.Text.Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtSupplier.Focus()
            Exit Function
        End If

        If rdoReturnNormal.Checked = False AndAlso rdoReturnDamage.Checked = False Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid Return Types data."), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If


        'If status = "Yes" then Don't Update StockOnvan.
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            Exit Function
        Else

            If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "B") Then
                Exit Function
            End If

        End If

        'Check but this transac was modified
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "B", lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Two rows means only the header and final row are present, with no item lines.
        If DetailGrid.Rows.Count = 2 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Only documents whose status starts with "N" may be saved.
        If Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) <> "N" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") & vbCrLf & _
            mFunction.CSQ(Me.lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Function
        End If

        'Check Qty over Stock
        If QtyOverStock() = True Then
            Exit Function
        End If

        DocNumberBO = New DocNumber
        DS = New DataSet
        Dim TransacHeaderRec As Transac.TransacHeaderType
        Dim TransacDetailRec As Transac.TransacDetailType

        ' Document numbers are generated with a counter that rises until one is not already used
        ' by a type "B" transaction, and the branch comes from the warehouse. An empty result
        ' means no document format is set up for that branch, and the save stops.
        If NewDocument Then
            Dim i As Int16 = 0
            Dim VanBranch As String = ""
            VanBranch = VanObj.Get_BranchCode(Me.txtWarehouse.Text)
            Do
                i = i + 1
                DocNo = DocNumberBO.GenDocNo(VanBranch, DocNumber.TransactionType.Return_Supplier, True, i)
            Loop While TransacObj.DocumentExist(DocNo, "B")
            Me.lblDocNo.Text = DocNo
            If DocNo = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("You must to assign 'Back Office Document Format'."), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function 'New Get Docno. 
            End If
        End If

        TransacObj.GetTransacDetailByDocNo(Me.lblDocNo.Text, "B")

        'Begin
        TransacObj.BEGIN_TRANS()
        ' Set before any write, so the IsLoading guard refuses any new call until Finally clears
        ' the flag.
        Me.IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        Try


            TransacHeaderRec.DocNo = Me.lblDocNo.Text
            TransacHeaderRec.TransacType = "B" 'Return to Supplier (Back Office Only)

            TransacHeaderRec.DocDate = CV.StringDateEN(DTPDocDate.Value)
            TransacHeaderRec.DocTime = LANRERO.CurrentTime
            TransacHeaderRec.SalesNo = ""
            ' The supplier code is stored in VanNo and the warehouse in FromVanNo.
            TransacHeaderRec.VanNo = Me.txtSupplier.Text
            TransacHeaderRec.CustNo = ""
            TransacHeaderRec.DocStatus = "N" 'New record
            TransacHeaderRec.RefNo = Me.txtRefDocNo.Text
            TransacHeaderRec.RefDate = CV.StringDateEN(dtRefDocDate.Value)
            TransacHeaderRec.Date1 = ""
            TransacHeaderRec.Date2 = ""
            TransacHeaderRec.OneDay = 0
            TransacHeaderRec.TotalCurrentStockVolume = Convert.ToDouble(Me.lbTotalCurrentVolume.Text)
            TransacHeaderRec.TotalRequisVolume = Convert.ToDouble(Me.lbTotalRequisVolume.Text)
            TransacHeaderRec.TotalVolume = Convert.ToDouble(Me.lbTotalVolume.Text)
            TransacHeaderRec.TotalCurrentStockWeight = Convert.ToDouble(Me.lbTotalCurrentWeight.Text)
            TransacHeaderRec.TotalRequisWeight = Convert.ToDouble(Me.lbTotalRequisWeight.Text)
            TransacHeaderRec.GrandTotalWeight = Convert.ToDouble(Me.lbTotalWeight.Text)
            ' Only values other than "Yes" and blank get past the earlier check; "No" stores 0 and
            ' anything else stores 1.
            TransacHeaderRec.UpdateStk = IIf(Me.lblUpdateStk.Text = "No", 0, 1)
            TransacHeaderRec.Note = Me.txtNote.Text
            TransacHeaderRec.TotalCoupon = 0
            TransacHeaderRec.Export = 0
            TransacHeaderRec.EndPeriod = 0
            TransacHeaderRec.Approved = 0

            'Location : Head Office or Mobile or Equipment in Mini Warehouse.
            TransacHeaderRec.FromVanNo = Me.txtWarehouse.Text


            ' SalesNo is set to blank above, so company and branch are taken from the warehouse
            ' record through VanObj.
            If TransacHeaderRec.SalesNo.Trim <> "" Then

                TransacHeaderRec.CompanyID = TransacObj.Get_CompanyID(TransacHeaderRec.FromVanNo)
                TransacHeaderRec.BranchCode = TransacObj.Get_BranchCode(TransacHeaderRec.FromVanNo)

            Else

                TransacHeaderRec.CompanyID = VanObj.Get_CompanyID(TransacHeaderRec.FromVanNo)
                TransacHeaderRec.BranchCode = VanObj.Get_BranchCode(TransacHeaderRec.FromVanNo)

            End If

            TransacHeaderRec.UniversalDateTime = LANRERO.UniversalDateTime 'Gen By System
            TransacHeaderRec.TimeZone = LANRERO.TimeZone 'Gen By System

            If NewDocument Then

                Ok = TransacObj.Insert_TransacHeader(TransacHeaderRec)
            Else

                Ok = TransacObj.Update_TransacHeader(TransacHeaderRec)
            End If

            ' After a failed header write, the transaction is rolled back and IsLoading cleared
            ' before a retry is offered. Clearing the flag is required, because the recursive call
            ' would otherwise stop at the IsLoading guard. The retry reruns every check and, for a
            ' new document, generates a fresh number.
            If Not Ok Then
                TransacObj.ROLLBACK_TRANS() : Me.IsLoading = False : Cursor.Current = Cursors.Default
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), _
                "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Ok = Update_Transaction() : Return Ok
                Else
                    Return False
                End If
            End If

            ' Existing detail rows are deleted and every grid line written again, so edited,
            ' removed and added lines are all reflected. This happens after the header write and
            ' before the commit, so a rollback also undoes the delete.
            If Not NewDocument Then 'Delete Old Detail... Because May be User Update Stock Waste Qty or its Item..
                Call TransacObj.Delete_TransacDetail(Me.lblDocNo.Text, "B")
            End If

            With DetailGrid

                ' Ok carries over from the header write. The first detail insert that reports 0 or
                ' fewer rows sets it to False and stops the loop.
                For i As Integer = 1 To .Rows.Count - 2

                    TransacDetailRec.DocNo = Me.lblDocNo.Text
                    TransacDetailRec.TransacType = "B"

                    TransacDetailRec.Seq = .Item(i, "ColSeq")
                    TransacDetailRec.ItemCode = .Item(i, "ColItemCode")
                    TransacDetailRec.IsFree = 0 'No Free Goods in BO.
                    TransacDetailRec.CurrentStock = .Item(i, "ColCurrentStock")
                    TransacDetailRec.SuggestQty = .Item(i, "ColSuggestQty")
                    TransacDetailRec.KeyInQty = .Item(i, "ColQty")
                    TransacDetailRec.Qty = .Item(i, "ColStockQty")
                    TransacDetailRec.UnitCode = .Item(i, "ColUnitCode")
                    TransacDetailRec.UnitFactor = .Item(i, "ColUnitFactor")
                    TransacDetailRec.Cost = .Item(i, "ColCost")
                    TransacDetailRec.Price = .Item(i, "ColPrice")
                    TransacDetailRec.Amount = .Item(i, "ColAmount")

                    TransacDetailRec.CurrentStock = .Item(i, "ColCurrentStock")
                    TransacDetailRec.CurrentStockVolume = .Item(i, "ColCurrentStockVolume")
                    TransacDetailRec.RequisVolume = .Item(i, "ColRequisVolume")
                    TransacDetailRec.TotalVolume = .Item(i, "ColTotalVolume")

                    TransacDetailRec.CurrentStockWeight = .Item(i, "ColCurrentStockWeight")
                    TransacDetailRec.RequisWeight = .Item(i, "ColRequisWeight")
                    TransacDetailRec.TotalWeight = .Item(i, "ColTotalWeight")

                    ' "G" marks a normal return and "B" a damage return; one of the two was
                    ' required earlier.
                    If rdoReturnNormal.Checked Then
                        TransacDetailRec.RTypeCode = "G"
                    Else
                        If rdoReturnDamage.Checked Then
                            TransacDetailRec.RTypeCode = "B"
                        End If
                    End If

                    If TransacObj.AddTransacDetail(TransacDetailRec) <= 0 Then
                        Ok = False
                        Exit For
                    Else
                        Ok = True
                    End If
                Next

            End With


            ' The branch's document counter is advanced only for new documents, only when every
            ' write succeeded, and before the commit.
            If NewDocument And Ok Then
                Ok = DocNumberBO.UpdateDocNo(TransacHeaderRec.BranchCode, Me.lblDocNo.Text, DocNumber.TransactionType.Return_Supplier) 'New Update DocNo. 
            End If

            Cursor.Current = Cursors.Default

            ' After the commit, the fresh last-modified stamp is read back so the next save's
            ' concurrency check compares against it. The reference, supplier and warehouse panels
            ' are locked because the document now exists.
            If Ok Then
                TransacObj.COMMIT_TRANS()
                Me.lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "B")
                IsModified = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                NewDocument = False
                pnlRef.Enabled = False
                pnlSupplier.Enabled = False
                pnlWarehouse.Enabled = False
                txtItemCode.Focus()
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                End If
                Ok = True
            Else
                TransacObj.ROLLBACK_TRANS()
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Any exception rolls back everything written since BEGIN_TRANS and makes the function
            ' return False.
            Ok = False
            Me.IsLoading = False
            Cursor.Current = Cursors.Default
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including after the recursive retry returns.
            Me.IsLoading = False
            Cursor.Current = Cursors.Default
        End Try

        Return (Ok)
    End Function

End Class
