''' <summary>
''' A dialog that gathers warehouse, item-range and period choices and previews either a stock card
''' or a stock movement report. On load it hides the option groups the caller turned off, fills the
''' warehouse list with every row checked, and fills both year combos from the transaction years.
''' Preview builds a comma-separated list of the checked warehouse codes into _Select_WHCode, and
''' Print_Report reads that list and passes it to the report as a formula field. The "all
''' warehouses" checkbox and the list's checked items keep each other in step, with two flags
''' stopping each handler from setting off the other.
''' </summary>
Public Class frmStockCardByWarehouse

#Region " Private & Friend & Public & Structure Variable ( Module Zone ) "
    Private _rptname As String
    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
    ''' <summary>
    ''' Set before the form loads; when False, Set_Condition hides the item-range group and shrinks
    ''' the form to match.
    ''' </summary>
    Private _use_select_item As Boolean = True
    Friend WriteOnly Property Use_Select_Item() As Boolean
        Set(ByVal value As Boolean)
            _use_select_item = value
        End Set
    End Property
    ''' <summary>
    ''' Set before the form loads; when False, Set_Condition hides the warehouse group and shrinks
    ''' the form to match.
    ''' </summary>
    Private _use_select_branch As Boolean = True
    Friend WriteOnly Property Use_Select_Branch() As Boolean
        Set(ByVal value As Boolean)
            _use_select_branch = value
        End Set
    End Property

    Private _use_select_date As Boolean = True
    Friend WriteOnly Property Use_Select_Date() As Boolean
        Set(ByVal value As Boolean)
            _use_select_date = value
        End Set
    End Property

    Private ReportUTLObj As New ReportUtility
    Private ReportObj As New Report
    Private BranchObj As New Branch
    Private VanObj As New Van
    Private ProductObj As New Product
    Private _StringWHCode As String = ""
    Private _StringSalesNo As String = ""
    ''' <summary>
    ''' Written by Select_WHCode and read by Print_Report, so Select_WHCode must run first; it is
    ''' empty when no warehouse is checked.
    ''' </summary>
    Private _Select_WHCode As String = ""
    ''' <summary>
    ''' Stays False until Load has filled the controls, so the check-sync handlers ignore the events
    ''' raised while the list and checkbox are first set up.
    ''' </summary>
    Private FirstLoaded As Boolean
#End Region

#Region " Button Zone "

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Disabling the button at the start stops a second click from starting another preview
        ' while one is running; Finally re-enables it, and any exception is silently dropped.
        If btnPreview.Enabled = True Then

            btnPreview.Enabled = False

            Try

                ' Clears the previous selection before Select_WHCode rebuilds it from the current
                ' checks; its return value is not used.
                _Select_WHCode = ""
                Select_WHCode()

                Print_Report(False)

            Catch ex As Exception

            Finally
                btnPreview.Enabled = True
            End Try
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Form Function Zone "
    Private Sub frmStockCardByWarehouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        DataModule.ClearDataInForm(Me, "lb*")
        LanguageRM.Set_Language(Me)

        pnlWork.Visible = False

        ' Runs before the lists are filled, so the Use_Select_* properties must already be set
        ' when the form is shown.
        Set_Condition()
        Show_Warehouse()
        ' FirstLoaded is still False here, so this does not loop over the items; they are already
        ' checked by Show_Warehouse.
        chbAllWarehouse.Checked = True

        ' Each row's DocYear is added to both year combos, and the table is cleared and disposed
        ' once they are filled.
        Dim objtrans As New Transac
        Dim dtYear As DataTable = objtrans.GetYear
        For Each drYear As Object In dtYear.Rows
            cmbFromYear.Items.Add(drYear("DocYear"))
            cmbToYear.Items.Add(drYear("DocYear"))
        Next
        dtYear.Clear()
        dtYear.Dispose()

        FirstLoaded = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub Set_Condition()
        Try
            If _use_select_item = False Then
                GroupItem.Enabled = False
                GroupItem.Visible = False
                ' Shrinking the form by the group's height keeps the hidden group from leaving
                ' empty space; the same is done for the warehouse group below.
                Me.Height = Me.Height - GroupItem.Height
            End If

            If _use_select_branch = False Then
                GroupWarehouse.Enabled = False
                GroupWarehouse.Visible = False
                Me.Height = Me.Height - GroupWarehouse.Height
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Condition", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub Show_Warehouse()
        Try
            Dim DS As New DataSet
            ' Reads the "Van" table; each row becomes a checked item with VanNo as its text and
            ' VanDesc as its subitem.
            VanObj.Select_Warehouse(DS)
            lsvWarehouse.Items.Clear()
            For Each DR As DataRow In DS.Tables("Van").Rows
                Dim lstItems As New ListViewItem
                lstItems.Checked = True
                lstItems.Text = CV.String(DR.Item("VanNo")) : lstItems.SubItems.Add(CV.String(DR.Item("VanDesc")))
                lsvWarehouse.Items.Add(lstItems)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Joins each checked item's code, passed through CSQ, with commas and trims the trailing
    ''' comma; for example, checked W1 and W3 give CSQ("W1") &amp; "," &amp; CSQ("W3"). It returns
    ''' True on success and False after showing any error.
    ''' </summary>
    Private Function Select_WHCode() As Boolean
        Try
            _Select_WHCode = ""
            For Each LV As ListViewItem In lsvWarehouse.Items
                If LV.Checked = True Then
                    _Select_WHCode &= CSQ(LV.Text) : _Select_WHCode &= ","
                End If
            Next
            If _Select_WHCode.EndsWith(",") Then _Select_WHCode = _Select_WHCode.Substring(0, _Select_WHCode.Length - 1)

            Return True
        Catch ex As Exception
            Select_WHCode = False
            MessageBox.Show(ex.Message, "Select_WHCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        Try
            btnPreview.Enabled = False
            pnlWork.Visible = True

            With ReportUTLObj
                ' Closes any previously loaded report before the next one is loaded into the same
                ' object.
                .Report.Close()
                Dim FromPeriod As String, BFPeriod As String
                ' The report file is picked by the name set through RptName; any other name
                ' returns False without previewing, and Finally still restores the panel and
                ' button.
                Select Case _rptname.ToLower
                    Case "stockcardbywarehouse"
                        .Report.Load(Application.StartupPath & "\Report_New\Stock\StkCardByVanItem_New.rpt")
                    Case "stockmovementbywarehouse"
                        .Report.Load(Application.StartupPath & "\Report_New\Stock\StkMovementByVanItem_New.rpt")
                    Case Else
                        Return False
                End Select

                .Report.DataDefinition.FormulaFields("IsWarehouse").Text = CStr(True)
                ' Strips every single quote from the warehouse list and passes the result through
                ' CSQ once more as the VanNo formula value.
                .Report.DataDefinition.FormulaFields("VanNo").Text = CSQ(_Select_WHCode.Replace("'", ""))
                If txtFromItemCode.Text <> "" Then .Report.DataDefinition.FormulaFields("FromItemCode").Text = CSQ(txtFromItemCode.Text)
                If txtToItemCode.Text <> "" Then .Report.DataDefinition.FormulaFields("ToItemCode").Text = CSQ(txtToItemCode.Text)

                ' With a year chosen, the period is built as year/MM; for example, year 2023 and
                ' month 4 give "2023/04". With no year chosen, it falls back to today's date.
                If cmbFromYear.Text <> "" Then
                    FromPeriod = cmbFromYear.SelectedItem & "/" & Format(NumFromMonth.Value, "00")
                Else
                    FromPeriod = CV.StringYYYYMM(CV.StringDateEN(Today))
                End If
                .Report.DataDefinition.FormulaFields("FromPeriod").Text = CSQ(FromPeriod)
                ' ToPeriod gets the same value as FromPeriod, so the report covers a single
                ' period.
                .Report.DataDefinition.FormulaFields("ToPeriod").Text = CSQ(FromPeriod)

                ' The brought-forward period comes from ReportObj.Get_BF_Period when a year is
                ' chosen; otherwise it is based on today's date moved back one month.
                If cmbFromYear.Text <> "" Then
                    BFPeriod = ReportObj.Get_BF_Period(FromPeriod)
                Else
                    BFPeriod = CV.StringYYYYMM(CV.StringDateEN(Today.AddMonths(-1)))
                End If
                .Report.DataDefinition.FormulaFields("BF-Period").Text = CSQ(BFPeriod)

                ' The connection is set only after every formula field is filled and just before
                ' the preview.
                .SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
                .PreviewReport()
            End With

        Catch ex As Exception
            Print_Report = False
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including the early Return and any exception, so the work panel
            ' is always hidden and the button re-enabled.
            pnlWork.Visible = False
            btnPreview.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' True while ItemChecked is updating the checkbox, so the checkbox handler does not push its
    ''' new state back onto every item.
    ''' </summary>
    Private ActiveItemChecked As Boolean = False
    ''' <summary>
    ''' True while the checkbox handler sets every item, so ItemChecked does not recompute the
    ''' checkbox after each item changes.
    ''' </summary>
    Private ActiveAll As Boolean = False
    ''' <summary>
    ''' Copies the checkbox state to every item. Without ActiveAll, checking the first item while
    ''' others are still unchecked would fire ItemChecked and reset the checkbox partway through the
    ''' loop.
    ''' </summary>
    Private Sub chbAllBranch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllWarehouse.CheckedChanged
        If FirstLoaded = True And ActiveItemChecked = False Then
            Try
                ActiveAll = True
                For Each LV As ListViewItem In lsvWarehouse.Items
                    LV.Checked = chbAllWarehouse.Checked
                Next
            Catch ex As Exception

            Finally
                ActiveAll = False
            End Try
        End If
    End Sub

    Private Sub ListView1_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lsvWarehouse.ItemCheck

    End Sub
    Private Sub ListView1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvWarehouse.ItemChecked
        ' The checkbox ends up checked only when every item is checked; one unchecked item stops
        ' the scan, and an empty list leaves it checked.
        If FirstLoaded = True And ActiveAll = False Then
            Try
                ActiveItemChecked = True
                Dim Checked As Boolean = True

                For Each LV As ListViewItem In lsvWarehouse.Items
                    If LV.Checked = False Then Checked = False : Exit For
                Next
                chbAllWarehouse.Checked = Checked

            Catch ex As Exception

            Finally
                ActiveItemChecked = False
            End Try
        End If
    End Sub


    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvWarehouse.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Opens the product lookup seeded with the current code; on OK it copies the selection and
    ''' shows that product's name, or puts the focus back on the box if nothing was picked.
    ''' </summary>
    Private Sub btnFromItemLookup_Click(sender As System.Object, e As System.EventArgs) Handles btnFromItemLookup.Click
        Try
            Dim objfrm As New frmLookupProduct
            objfrm.Tag = "Product"
            objfrm.LookupFor = txtFromItemCode.Text
            If objfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFromItemCode.Text = objfrm.LookupSelected
                If txtFromItemCode.TextLength > 0 Then
                    lblFromItemDesc.Text = ProductObj.GetProductName(txtFromItemCode.Text)
                Else
                    txtFromItemCode.Focus()
                End If
            End If
            objfrm.Dispose() : objfrm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFromItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the From lookup, filling the upper bound of the item range.
    ''' </summary>
    Private Sub btnToItemLookup_Click(sender As System.Object, e As System.EventArgs) Handles btnToItemLookup.Click
        Try
            Dim objfrm As New frmLookupProduct
            objfrm.Tag = "Product"
            objfrm.LookupFor = txtToItemCode.Text
            If objfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtToItemCode.Text = objfrm.LookupSelected
                If txtToItemCode.TextLength > 0 Then
                    lblToItemDesc.Text = ProductObj.GetProductName(txtToItemCode.Text)
                Else
                    txtToItemCode.Focus()
                End If
            End If
            objfrm.Dispose() : objfrm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnToItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " General Function Zone "
    ''' <summary>
    ''' Sets the wait cursor and returns True; Finally puts back the default cursor on every path.
    ''' </summary>
    Private Function EndPeriod() As Boolean
        EndPeriod = False
        Cursor.Current = Cursors.WaitCursor
        Try
            EndPeriod = True
            Exit Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EndPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function


#End Region

End Class
