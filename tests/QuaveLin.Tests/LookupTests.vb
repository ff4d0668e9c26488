Imports System.Reflection

''' <summary>
''' The lookup dialogs through their own code: each lists the rows it reads, narrows them on what
''' is typed or chosen, and hands the chosen code back to its caller.
''' </summary>
<Collection("Database")>
Public Class LookupTests

    ''' <summary>
    ''' One instance serves every test in this class. Each test first deletes the rows of the tables
    ''' its dialog reads, so rows left behind by another test in the collection do not change the
    ''' row counts asserted.
    ''' </summary>
    Private Shared ReadOnly _Db As New Db

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so these login values are set again
    ''' before every test, whatever an earlier test left in the shared Login_Account.
    ''' </summary>
    Public Sub New(ByVal fixture As DatabaseFixture)
        ' The seeded user's group, as the login leaves it (the lists' branch filter reads it).
        Login_Account.GroupID = "ADMIN"
        Login_Account.UserID = "admin"
    End Sub

    ''' <summary>
    ''' Find with True also searches nested containers, and (0) takes the first match. A name that
    ''' no control has gives an empty array, so the index throws and fails the test at once.
    ''' </summary>
    Private Shared Function Grid(ByVal frm As Form, ByVal name As String) As DataGridView
        Return CType(frm.Controls.Find(name, True)(0), DataGridView)
    End Function

    <Fact>
    Public Sub Class_lookup_hands_back_the_ticked_codes()
        ' The table is emptied first, so the three classes inserted next are the only rows the
        ' dialog can list.
        _Db.Run("DELETE FROM Class")
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('C1','Drinks'),('C2','Snacks'),('C3','Sweets')")
        Using boxes As New MessageBoxes, frm As New frmLookupClass_New
            frm.Show()
            Dim dgv = Grid(frm, "dgvLookUp")
            ' One grid row for each seeded class, and no header row is counted here.
            Assert.Equal(3, dgv.RowCount)
            ' Untick all, then tick C1 and C3 by clicking their rows.
            Click(frm.chkbAll)
            ' This confirms that the click turned the box off. Had it started unticked, the same
            ' click would have ticked every row instead of clearing them.
            Assert.False(frm.chkbAll.Checked)
            ' Row indices 0 and 2 are the first and third seeded classes, C1 and C3. The expected
            ' result assumes the grid lists them in that order.
            For Each r In {0, 2}
                ' The event carries column 1, the row index, and a single left-button click, as a
                ' real mouse click on that cell would.
                Raise(dgv, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, r, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            Next
            Click(frm.btnSelect)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' ClassCode joins the ticked codes with commas. Lp_ClassCode holds the same codes,
            ' each wrapped in single quotes.
            Assert.Equal("C1,C3", frm.ClassCode)
            Assert.Equal("'C1','C3'", Lp_ClassCode)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Reference_document_lookup_filters_on_typed_text_and_hands_back_the_invoice()
        _Db.Run("DELETE FROM RefundHeader")
        ' Only these four document numbers are removed, so other Transac_Header rows stay. The
        ' counts below assume none of those rows qualify for the lookup.
        _Db.Run("DELETE FROM Transac_Header WHERE DocNo IN ('INV9','INV8','INV7','CN1')")
        _Db.Run("INSERT INTO RefundHeader(RefundNo,RefundDate,SalesNo,CustNo,RefundStatus) VALUES('RF1','2026/12/01','S01','C001','P'),('RF2','2026/12/01','S01','C001','F')")
        ' A posted invoice each for S02 and S03, one not posted, and one that a credit note already returns.
        _Db.Run("INSERT INTO Transac_Header(DocNo,TransacType,DocDate,DocStatus,SalesNo,CustNo,UpdateStk,Flag1,RefNo) VALUES" &
                "('INV9','3','2026/12/02','P','S02','C001',1,'PC',''),('INV8','3','2026/12/02','P','S03','C001',1,'PC','')," &
                "('INV7','3','2026/12/02','P','S02','C001',0,'PC',''),('CN1','4','2026/12/03','N','S02','C001',0,'PC','INV8')")
        ' Opened with "CN". The single row shown before the invoice option is picked comes from
        ' what the dialog lists first for that mode.
        Using boxes As New MessageBoxes, frm As New frmLookupDoc("CN")
            frm.Show()
            Dim dgv = Grid(frm, "dgDocument")
            Assert.Equal(1, dgv.RowCount)
            frm.rdoInvoice.Checked = True
            ' With invoices chosen, one row remains out of INV9, INV8 and INV7, and the search
            ' below shows it is INV9.
            Assert.Equal(1, dgv.RowCount)
            frm.txtSearch.Text = "s03"
            ' No row for s03: INV8, the only invoice of S03, is the one CN1 already returns, so
            ' the search cannot bring it back.
            Assert.Equal(0, dgv.RowCount)
            frm.txtSearch.Text = "inv"
            ' Typed in lower case, "inv" still finds INV9.
            Assert.Equal(1, dgv.RowCount)
            ' Only one row is listed, and Select hands it back without a cell being clicked first.
            Click(frm.btnSelect)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal("INV9", frm.DocNo)
            ' CN_Invoice reports that the document handed back came from the invoice option chosen
            ' above.
            Assert.True(frm.CN_Invoice)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub District_lookup_lists_the_chosen_provinces_and_hands_back_quoted_codes()
        _Db.Run("DELETE FROM Amphur")
        _Db.Run("DELETE FROM Province")
        ' The doubled quote in the SQL literal stores the code 3'0, so the filter's quoting of a
        ' quote character is exercised.
        _Db.Run("INSERT INTO Province(ProvCode,ProvDesc) VALUES('10','Bangkok'),('20','Chonburi'),('3''0','Quote')")
        ' Amphur 1001 (province 10) and 4001 (province 40) lie outside the filter set below, so
        ' they must not be listed.
        _Db.Run("INSERT INTO Amphur(ProvCode,AmphurCode,AmphurDesc) VALUES('10','1001','Phra Nakhon'),('20','2001','Mueang'),('3''0','3001','Q'),('40','4001','Other')")
        Using boxes As New MessageBoxes, frm As New frmLookupAmphur
            ' As the province lookup hands its choice on: CSQ-quoted codes, a quote doubled.
            frm.Filter = "'20','3''0'"
            frm.Show()
            Dim dgv = Grid(frm, "dgData")
            ' Two rows, 2001 and 3001. 3001 matches only if the doubled quote in Filter is read as
            ' the single quote stored in 3'0.
            Assert.Equal(2, dgv.RowCount)
            ' Clicking row 0 picks 2001, Mueang, which is assumed to be listed first.
            Raise(dgv, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
            Click(frm.btnSelect)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' The chosen code comes back quoted, in the same form as Filter, and its name comes
            ' back plain.
            Assert.Equal("'2001'", frm.Selected_Data)
            Assert.Equal("Mueang", frm.Selected_Data_Display)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Outstanding_lookup_unticking_one_invoice_keeps_the_others()
        ' Only LK1's rows are deleted, so other customers' outstanding rows stay.
        _Db.Run("DELETE FROM Outstanding WHERE CustNo = 'LK1'")
        ' Three invoices with balances of 100, 200 and 300, none of them completed or temporary,
        ' so all three are listed.
        _Db.Run("INSERT INTO Outstanding(CustNo,invdate,invnumber,Balance,PayTotal,Completely,IsTemporary) VALUES" &
                "('LK1','2026/12/01','INV1',100,0,0,0),('LK1','2026/12/02','INV2',200,0,0,0),('LK1','2026/12/03','INV3',300,0,0,0)")
        Using boxes As New MessageBoxes, frm As New frmLookupOutstanding With {.CustNo = "LK1"}
            frm.Show()
            ' Ticks all three invoices.
            Click(frm.chbSelectAll)
            ' This click on column 1 of row 1 unticks INV2, the middle invoice by date, and INV1
            ' and INV3 stay ticked.
            Raise(Grid(frm, "dgvLookup"), "OnCellClick", New DataGridViewCellEventArgs(1, 1))
            Click(frm.btnSelect)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' The remaining invoices are joined with commas, each quoted.
            Assert.Equal("'INV1','INV3'", frm.Selected_DocNo)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Branch_lookup_ticked_again_after_the_empty_warning_hands_back_all()
        _Db.Run("DELETE FROM Branch")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName) VALUES('B01','North'),('B02','South')")
        Using boxes As New MessageBoxes, frm As New frmLookupBranch_New
            frm.Show()
            ' The click unticks every branch, so the Select that follows has nothing chosen.
            Click(frm.chkbAll)
            Click(frm.btnSelect)
            ' One box, the warning. The dialog stays open, which lets the box be ticked again and
            ' Select pressed a second time.
            Assert.Single(boxes.Texts)
            Click(frm.chkbAll)
            Click(frm.btnSelect)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' With every branch ticked, a single word for all is handed back rather than a list of
            ' codes, and which word follows LANRERO.Use_Language.
            Assert.Equal(If(LANRERO.Use_Language = "TH", "ทั้งหมด", "ALL"), frm.BranchCode)
        End Using
    End Sub

    <Fact>
    Public Sub Target_lookup_with_no_targets_stays_open_on_OK()
        ' No Target rows at all, so the dialog opens with an empty list.
        _Db.Run("DELETE FROM Target")
        Using boxes As New MessageBoxes, frm As New frmLookupTarget With {.CallBy = "Target"}
            frm.Show()
            Click(frm.btnOK)
            ' DialogResult stays None, so OK does not close the dialog on an empty list, and no
            ' message box is shown either.
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Product_lookup_select_all_under_a_keyword_hands_back_only_the_shown_items()
        _Db.Run("DELETE FROM Item")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc) VALUES('W1','Water'),('W2','Water [Big]'),('S1','Soda')")
        Using boxes As New MessageBoxes, frm As New frmLookupProduct2
            frm.Show()
            ' The keyword "[" finds exactly one row, W2, so a bracket in the keyword is matched as
            ' that character.
            frm.txtKeyword.Text = "["
            Assert.Equal(1, Grid(frm, "ProductGrid").RowCount)
            frm.txtKeyword.Text = "water"
            ' "water" matches both Water rows whatever their case, and not Soda.
            Assert.Equal(2, Grid(frm, "ProductGrid").RowCount)
            ' Select all under the keyword ticks only the two rows shown. S1, hidden by the
            ' keyword, stays unticked.
            Click(frm.chbSelectAll)
            Click(frm.btnOK)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal("W1,W2", frm.NewItemCode)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Purchase_order_lookup_lists_the_orders_up_to_a_later_to_date()
        _Db.Run("DELETE FROM POHeader")
        ' The order is dated three days after today.
        _Db.Run("INSERT INTO POHeader(PONo,PODate,SuppCode,VanNo,DocStatus) VALUES('PO9','" & CV.StringDateEN(Today.AddDays(3)) & "','SP1','W1','N')")
        Using boxes As New MessageBoxes, frm As New frmLookUp_PODocument With {.Tag = "Purchase Order"}
            frm.Show()
            ' Nothing is listed with the dates the form opens with, so the order's later date lies
            ' outside them.
            Assert.Equal(0, Grid(frm, "dgDocument").RowCount)
            ' Moving the to-date past the order refreshes the grid without any button being
            ' pressed.
            frm.DTPToDate.Value = Today.AddDays(5)
            Assert.Equal(1, Grid(frm, "dgDocument").RowCount)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Checked_product_lookup_lists_every_class_once_both_all_boxes_are_ticked()
        _Db.Run("DELETE FROM Item")
        _Db.Run("DELETE FROM Class")
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('C1','Drinks'),('C2','Snacks')")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,ClassCode) VALUES('W1','Water','C1'),('S1','Chips','C2')")
        Using boxes As New MessageBoxes, frm As New frmLookupProductChecked
            frm.Show()
            ' Class C1 picked, then all categories ticked: only W1 belongs to C1.
            frm.cboClass.SelectedValue = "C1"
            frm.chbAllCategory.Checked = True
            Assert.Equal(1, Grid(frm, "ProductGrid").RowCount)
            frm.chbAllClass.Checked = True
            ' Two rows, one for each item: with both all boxes ticked, neither item is listed
            ' twice.
            Assert.Equal(2, Grid(frm, "ProductGrid").RowCount)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Checked_product_lookup_keeps_a_tick_that_a_later_keyword_hides()
        _Db.Run("DELETE FROM Item")
        _Db.Run("INSERT INTO Item(ItemCode,ItemDesc,ClassCode) VALUES('W1','Water','C1'),('S1','Chips','C2')")
        Using boxes As New MessageBoxes, frm As New frmLookupProductChecked
            frm.Show()
            frm.chbAllClass.Checked = True
            Dim dgv = Grid(frm, "ProductGrid")
            ' Tick Water (the second row by code), then find Chips and tick it.
            Raise(dgv, "OnCellClick", New DataGridViewCellEventArgs(3, 1))
            ' The keyword hides Water. The tick made on it before must survive being hidden.
            frm.txtKeyword.Text = "Chips"
            Assert.Equal(1, dgv.RowCount)
            ' Chips is now the only row, index 0. Column 3 is the tick column, used by both
            ' clicks.
            Raise(dgv, "OnCellClick", New DataGridViewCellEventArgs(3, 0))
            Click(frm.btnSelect)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' A count of 2 means Water's tick, made before the keyword hid it, is counted along
            ' with Chips.
            Assert.Equal(2, frm.Count_Itemcode)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub
End Class
