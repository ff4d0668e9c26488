Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmSetupProm
    Inherits System.Windows.Forms.Form

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Friend WriteOnly Property Parent_Menu() As String
        Set(ByVal Value As String)
            _parent_menu = Value
        End Set
    End Property

    ''' <summary>
    ''' The value set here decides the branching in every method below, including lookups, grid
    ''' descriptions, the priority controls and the unit column. Set it before any of them run.
    ''' </summary>
    Public Property PromotionType() As String
        Get
            Return _promtype
        End Get
        Set(ByVal Value As String)
            _promtype = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets the item entry area without touching the grid. SelectedIndex -1 leaves each combo
    ''' with no selection, and the code box stays disabled until a lookup or another handler enables
    ''' it again.
    ''' </summary>
    Private Sub ClearPromItem()
        txtItemCode.Enabled = False
        txtItemCode.Text = ""
        lbItemDesc.Text = ""
        cmbBreakBy.SelectedIndex = -1
        cmbDiscFor.SelectedIndex = -1
        chkPerPC.Checked = False
    End Sub

    ''' <summary>
    ''' Keeps the first row and the last row and drops everything between them. For example, a grid
    ''' of 5 rows (header, 3 items, trailing row) becomes 2 rows after RemoveRange(1, 3).
    ''' ShowPromData depends on that trailing row, because it inserts each item just above it.
    ''' </summary>
    Private Sub ClearItemGrid()
        ItemGrid.Rows.RemoveRange(1, ItemGrid.Rows.Count - 2)
    End Sub

    ''' <summary>
    ''' Sets up six unfixed columns. The PackSize column exists but is hidden.
    ''' </summary>
    Private Sub FormatItemGrid()

        With ItemGrid

            .Cols.Fixed = 0
            .Cols.Count = 6


            With .Cols(0)
                .Caption = "Prom. Code"
                .Width = 120
            End With

            With .Cols(1)
                .Caption = "Description"
                .Width = 200
            End With

            With .Cols(2)
                .Caption = "PackSize"
                .Width = 50
                .Visible = False
            End With

            With .Cols(3)
                .Caption = "Break By"
                .Width = 50
            End With

            With .Cols(4)
                .Caption = "Disc For"
                .Width = 50
            End With


            With .Cols(5)
                .Caption = "Per PC"
                .Width = 40
            End With

        End With

    End Sub

    Private Function GenPromNo() As Integer
    End Function

    ''' <summary>
    ''' Any unsaved change is offered for saving first. Cancel aborts. Yes triggers the Save button,
    ''' and if the form is still marked modified afterwards, the save is treated as failed and
    ''' nothing new is started.
    ''' </summary>
    Private Sub NewPromotion()

        If Use_Exit_Message_Approved And Me.IsModified Then
            Dim iResult As DialogResult
            iResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, _
                                        System.Windows.Forms.MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)

            If iResult = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf iResult = System.Windows.Forms.DialogResult.Yes Then
                Me.btnSave.PerformClick()
                If Me.IsModified Then Exit Sub
            End If
        End If

        txtPromDesc.Enabled = True
        dtStartDate.Enabled = True
        dtEndDate.Enabled = True
        chkAlway.Enabled = True
        GroupPromItem.Enabled = True
        txtNote.Enabled = True

        ' Only DCI and DCG reset the priority to 0 for a new promotion. EditPromotion also enables
        ' it for FRI and FRG.
        If _promtype = "DCI" Or _promtype = "DCG" Then
            LabelPriority.Enabled = True
            NumericPriority.Enabled = True
            NumericPriority.Value = 0

        End If



        txtPromDesc.Text = ""
        dtStartDate.Value = Now
        dtEndDate.Value = Now

        ClearPromItem()
        ClearItemGrid()
        frmLookupProduct.ProdCategory = ""
        NewDoc = True

        ClearItemGrid()
        FormatItemGrid()

        ' A transaction left open by earlier work is rolled back first, so the header insert
        ' starts in a transaction of its own.
        If PromObj.Exist_Transaction Then
            PromObj.ROLLBACK_TRANS()
        End If
        PromObj.BEGIN_TRANS()
        Try
            Dim header As New Promotion.PromHeaderType
            header.PromType = _promtype
            ' The promotion number is taken from txtPromNo as it stands, because this method does
            ' not clear that box. The description was just blanked, so the header is stored with
            ' an empty description.
            header.PromNo = txtPromNo.Text
            header.PromDesc = txtPromDesc.Text
            header.CreatedDate = LANRERO.CurrentDate
            ' The ordering value for the new header comes from PromObj.Get_Max_Ordering for this
            ' promotion type.
            header.Ordering = PromObj.Get_Max_Ordering(_promtype)
            ' A return of 0 or less means the header was not added. The transaction is rolled back
            ' and nothing is committed.
            If PromObj.AddPromHeader(header) <= 0 Then
                PromObj.ROLLBACK_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The new promotion cannot be created."), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                PromObj.COMMIT_TRANS()

            End If

        Catch ex As Exception
            PromObj.ROLLBACK_TRANS()

            MessageBox.Show(ex.Message, "NewPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Whichever branch ran, any transaction still open at this point is rolled back, so
            ' none outlives this method.
            If PromObj.Exist_Transaction Then
                PromObj.ROLLBACK_TRANS()
            End If
        End Try

        ' The modified flag is cleared even when the insert failed, so the next New or Close
        ' raises no save prompt for this attempt.
        Me.IsModified = False
        Prom_Show = False
    End Sub

    ''' <summary>
    ''' Without a promotion number there is nothing to edit, so focus goes back to the number box.
    ''' Otherwise the header controls are unlocked and NewDoc is set to False. No data is loaded
    ''' here; ShowPromData fills the fields.
    ''' </summary>
    Private Sub EditPromotion()

        If txtPromNo.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If

        txtPromDesc.Enabled = True
        dtStartDate.Enabled = True
        dtEndDate.Enabled = True
        chkAlway.Enabled = True
        GroupPromItem.Enabled = True
        txtNote.Enabled = True

        NewDoc = False

        ' Priority is editable for the discount and free types (DCI, DCG, FRI, FRG), but its value
        ' is left as ShowPromData set it.
        If _promtype = "DCI" Or _promtype = "DCG" Or _promtype = "FRI" Or _promtype = "FRG" Then
            LabelPriority.Enabled = True
            NumericPriority.Enabled = True

        End If

        frmLookupProduct.ProdCategory = ""

    End Sub
    ''' <summary>
    ''' Opens the product lookup with the typed code as its starting search. On OK it copies the
    ''' chosen code and its product name and presets both combos to their default indexes (0 and 1).
    ''' Focus then moves to Break By, so the user can go straight on to the item settings.
    ''' </summary>
    Private Sub LookupItem()
        Dim frmLookupProd As New frmLookupProduct()
        frmLookupProd.Tag = "Product"
        frmLookupProd.LookupFor = txtItemCode.Text
        frmLookupProd.CallBy = "Promotion"
        If frmLookupProd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtItemCode.Text = frmLookupProd.LookupSelected
            lbItemDesc.Text = ProdObj.GetProductName(txtItemCode.Text)
            cmbBreakBy.SelectedIndex = 0
            cmbDiscFor.SelectedIndex = 1
            cmbBreakBy.Enabled = True
            cmbDiscFor.Enabled = True
            cmbBreakBy.Focus()
        Else
            ' On cancel the code box keeps whatever it held, and focus returns there.
            txtItemCode.Focus()
        End If
        frmLookupProd.Dispose()
        frmLookupProd.Close()

    End Sub

    ''' <summary>
    ''' Does the same as LookupItem, but for group-based promotions: the code and description come
    ''' from the group lookup and GroupObj.
    ''' </summary>
    Private Sub LookupGroup()
        Dim frmLookupGroup As New frmLookupGroup
        If frmLookupGroup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtItemCode.Text = frmLookupGroup.GroupCode
            lbItemDesc.Text = GroupObj.GetGroupDesc(txtItemCode.Text)
            cmbBreakBy.SelectedIndex = 0
            cmbDiscFor.SelectedIndex = 1
            cmbBreakBy.Enabled = True
            cmbDiscFor.Enabled = True
            cmbBreakBy.Focus()
        Else
            txtItemCode.Focus()
        End If
        frmLookupGroup.Dispose()
        frmLookupGroup.Close()

    End Sub
    ''' <summary>
    ''' Both the number and the description must be non-blank after trimming before an item can be
    ''' chosen, so items are never added to a header without those values.
    ''' </summary>
    Private Sub btnItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemLookup.Click
        If txtPromNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPromNo.Focus()
            Exit Sub
        End If
        If txtPromDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Header", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPromDesc.Focus()
            Exit Sub
        End If
        Select Case _promtype
            Case "DCI", "FRI", "DSI", "POI", "PUI"
                LookupItem()
            Case "DCG", "FRG", "DSG", "POG", "PUG"
                LookupGroup()
            Case "PPL"
                LookupGroup()

        End Select
        _Edit_Mode = False
    End Sub

    ''' <summary>
    ''' Returns True only when a header row was found and every step up to the permission block
    ''' finished without an exception. Both queries use txtPromNo.Text.
    ''' </summary>
    Private Function ShowPromData(ByVal iPromNo As String) As Boolean

        Dim ds As New DataSet
        Dim pds As New DataSet
        Dim r As DataRow

        Dim irow As Integer
        ShowPromData = False
        Dim tmpProduct As New Product
        Try

            ds = PromObj.GetPromHeaderByTypeByPromNo(_promtype, txtPromNo.Text)


            If ds.Tables(0).Rows.Count > 0 Then
                r = ds.Tables(0).Rows(0)
                txtPromDesc.Text = CV.String(r.Item("PromDesc"))
                ' An empty stored date falls back to the current time. Any other value is
                ' converted from the stored format by mFunction.RevertDateFromLANREROFormat. The
                ' same rule is used for the end date and for both use dates below.
                If CV.String(r.Item("StartDate")) = "" Then
                    dtStartDate.Value = Now
                Else
                    dtStartDate.Value = mFunction.RevertDateFromLANREROFormat(r.Item("StartDate"))
                End If

                If CV.String(r.Item("EndDate")) = "" Then
                    dtEndDate.Value = Now
                Else
                    dtEndDate.Value = mFunction.RevertDateFromLANREROFormat(r.Item("EndDate"))
                End If
                If CV.Bit(r.Item("Alway")) = 0 Then
                    chkAlway.Checked = False
                Else
                    chkAlway.Checked = True
                End If

                If _promtype = "DCI" Or _promtype = "DCG" Or _promtype = "FRI" Or _promtype = "FRG" Then
                    ' A null priority shows as 0. IIf evaluates both branches, but reading a
                    ' DBNull item does not throw, so this is safe to leave as is.
                    NumericPriority.Value = IIf(IsDBNull(r.Item("Priority")), 0, r.Item("Priority"))

                End If

                txtNote.Text = IIf(IsDBNull(r.Item("Note")), "", r.Item("Note"))

                If CV.String(r.Item("UseStartDate")) = "" Then
                    dtUseStartDate.Value = Now
                Else
                    dtUseStartDate.Value = mFunction.RevertDateFromLANREROFormat(r.Item("UseStartDate"))
                End If

                If CV.String(r.Item("UseEndDate")) = "" Then
                    dtUseEndDate.Value = Now
                Else
                    dtUseEndDate.Value = mFunction.RevertDateFromLANREROFormat(r.Item("UseEndDate"))
                End If

                If CV.Bit(r.Item("UseAlway")) = 0 Then
                    chbUseAlway.Checked = False
                Else
                    chbUseAlway.Checked = True
                End If

                ' The button caption shows the stored ordering number. For example, an ordering of
                ' 3 displays as the translated label followed by " < 3 >".
                btnPromOrdering.Text = LanguageRM.Get_Language("Promotion Ordering") & " < " & CV.Integer(r.Item("Ordering")) & " >"

                txtBudgetCode.Text = CV.String(r.Item("BudgetCode"))
                lblBudgetDesc.Text = PromObj.Get_BudgetDesc(txtBudgetCode.Text)
                lblAccCode.Text = CV.String(r.Item("AccountCode"))
                lblSubAccCode.Text = CV.String(r.Item("SubAccountCode"))
                lblCostCenterCode.Text = CV.String(r.Item("CostCenterCode"))
                ' "##0" shows at least one digit, so 0 appears as "0". "##0.00" shows 12.5 as
                ' "12.50".
                txtTargetQty.Text = CV.Integer(r.Item("TargetQty")).ToString("##0")
                txtTargetAmt.Text = CV.Double(r.Item("TargetAmt")).ToString("##0.00")
                ClearItemGrid()
                pds = PromObj.GetPromItemByTypeByPromNo(_promtype, txtPromNo.Text)
                Select Case _promtype
                    Case "DCG", "FRG", "DSG", "POG", "PUG"
                        ' The unit-default column is shown only for group types that end in G. PPL
                        ' and the item types hide it.
                        ItemGrid.Cols("ColUnitDefault").Visible = True
                    Case Else
                        ItemGrid.Cols("ColUnitDefault").Visible = False
                End Select
                For Each r In pds.Tables(0).Rows
                    ' Each item is inserted just above the trailing row kept by ClearItemGrid, so
                    ' items appear in query order.
                    irow = ItemGrid.Rows.Count - 1
                    ItemGrid.Rows.Insert(irow)
                    ItemGrid.Item(irow, "colPromCode") = r.Item("PromCode")
                    Select Case _promtype
                        Case "DCI", "FRI", "DSI", "POI", "PUI"
                            ItemGrid.Item(irow, "colDesc") = tmpProduct.GetProductName(r.Item("PromCode"))
                        Case "DCG", "FRG", "DSG", "POG", "PUG"
                            ItemGrid.Item(irow, "colDesc") = GroupObj.GetGroupDesc(r.Item("PromCode"))
                            ItemGrid.Item(irow, "ColUnitDefault") = GroupObj.GetGroup_UnitDefault(r.Item("PromCode"))
                        Case "PPL"
                            ItemGrid.Item(irow, "colDesc") = GroupObj.GetGroupDesc(r.Item("PromCode"))
                    End Select
                    ' Only the first letter decides the label, in any case. For example, "qty"
                    ' becomes "QTY", which gives Quantity, while "A" or an empty value gives
                    ' Amount. Likewise, a DiscFor value starting with P gives Percent and anything
                    ' else gives Baht.
                    ItemGrid.Item(irow, "colBreakBy") = IIf(r.Item("BreakBy").ToString.ToUpper.StartsWith("Q"), "Quantity", "Amount")
                    ItemGrid.Item(irow, "colDiscFor") = IIf(r.Item("DiscFor").ToString.ToUpper.StartsWith("P"), "Percent", "Baht")
                    ItemGrid.Item(irow, "colPerPC") = r.Item("PerPC")

                Next
                ' The item entry group starts disabled, and only a create or modify permission
                ' below enables it again.
                GroupPromItem.Enabled = False

                ShowPromData = True
                With rGroupPermission
                    btnPrint.Enabled = False
                    btnPrint.Visible = False
                    If .Viewed = RecordPermission.Allow Then
                        ItemGrid.Enabled = True
                        btnViewStep.Enabled = True
                        If _Use_Promotion_View_SetAttribute = "1" Then btnAttribute.Enabled = True

                    End If
                    ' Either a create or a modify permission unlocks editing of the items, the
                    ' account and target boxes, and the attribute and step buttons, whatever the
                    ' view setting is.
                    If .Created <> 0 OrElse .Modified <> 0 Then
                        GroupPromItem.Enabled = True
                        ItemGrid.Enabled = True
                        gboxAccount.Enabled = True
                        gboxTarget.Enabled = True
                        btnAttribute.Enabled = True
                        btnViewStep.Enabled = True

                    End If
                    ' Delete permission switches both the delete button and the remove-item button
                    ' on or off together.
                    If .Deleted = RecordPermission.Allow Then
                        btnDelete.Enabled = True
                        btnRemoveItem.Enabled = True
                    Else
                        btnDelete.Enabled = False
                        btnRemoveItem.Enabled = False
                    End If
                    If .Approved = RecordPermission.Allow Then
                        ' With approve permission, the approve button appears only when the
                        ' promotion has a description and is not yet approved. If the description
                        ' is blank, the button keeps its earlier state.
                        If txtPromDesc.Text.Trim <> "" Then
                            If PromObj.Get_Approved(_promtype, txtPromNo.Text) Then
                                btnApproved.Enabled = False
                                btnApproved.Visible = False
                            Else
                                btnApproved.Enabled = True
                                btnApproved.Visible = True
                            End If
                        End If
                        btnPromOrdering.Enabled = True
                        btnPromOrdering.Visible = True
                    Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False

                        btnPromOrdering.Enabled = False
                        btnPromOrdering.Visible = False
                    End If
                End With
            Else
                ' When no header is found, the item area and grid are cleared and the approve and
                ' ordering buttons are hidden, so nothing from a previous promotion can be acted
                ' on.
                ClearPromItem()
                ClearItemGrid()

                btnApproved.Enabled = False
                btnApproved.Visible = False

                btnPromOrdering.Enabled = False
                btnPromOrdering.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowPromData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Both datasets were created up front, so they can be disposed here even when a query
            ' failed. _Exit_Mode is cleared on every path.
            ds.Dispose()
            pds.Dispose()
            _Exit_Mode = False

        End Try
    End Function

End Class
