''' <summary>
''' Lets the user pick a branch and some of its vans, fetch per-item quantity differences between
''' on-hand stock and the stock card for the current month, and post those differences as manual
''' adjustment documents. Loading binds the branch list and starts Timer1, and Panel1 stays locked
''' until its tick. Choosing a branch fills the van ListView through Show_Van, and Button_Search
''' stores the difference rows in the shared dt field and binds them to the grid. Button_Update then
''' walks the checked vans, builds the next document number for each and calls
''' UpdateStockOnVanFollow. That method filters dt to one van and writes a header plus one detail
''' per item inside a transaction.
''' </summary>
Public Class frmAdjustManual_FollowByStockOnVan
    Dim TransacObj As New Transac
    Dim SalesObj As New Sales
    Dim StockOnVanObj As New StockOnVan
    Dim BranchObj As New Branch
    Dim UnitOfIemObj As New UnitOfItem
    Dim vanObj As New Van
    ''' <summary>
    ''' Difference rows from the last search; UpdateStockOnVanFollow filters this same table per
    ''' van, so Search must run before Update.
    ''' </summary>
    Dim dt As DataTable

    Private Sub frmAdjustManual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Panel1.Enabled = False

        Dim ds As New DataSet
        BranchObj.Select_Branch_Combobox_All(ds)
        With Me.cmbBranch
            .DisplayMember = "BranchName"
            .ValueMember = "BranchCode"
            .DataSource = ds.Tables(0)
        End With

        ' With exactly one branch it is preselected, which raises SelectedIndexChanged and fills
        ' the van list; otherwise the user must choose.
        If Me.cmbBranch.Items.Count = 1 Then
            Me.cmbBranch.SelectedIndex = 0
        Else
            Me.cmbBranch.SelectedIndex = -1
        End If

        ' Timer1_Tick runs after loading finishes and only then unlocks Panel1.
        Timer1.Enabled = True
    End Sub

    Private Sub Button_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Search.Click
        Dim VanNo As String = ""
        Dim DocMonth As String
        ' Joins every checked van, each passed through CSQ, into one comma-separated list; the
        ' trailing comma is cut below, and an empty list stops the search.
        For Each grd As ListViewItem In lv.Items
            If grd.Checked = True Then
                VanNo = VanNo & CSQ(grd.Text) & ","
            End If
        Next

        If VanNo.ToString.Length > 0 Then
            VanNo = VanNo.Substring(0, VanNo.Length - 1)
        Else
            MessageBox.Show("กรุณาป้อน VanNo")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Only the first seven characters of CurrentDate are sent as the month key for the
        ' comparison query.
        DocMonth = CurrentDate.Substring(0, 7)
        dt = TransacObj.GetQtyDifferentStockOnhandAndStockCard(VanNo, DocMonth)

        Cursor.Current = Cursors.Default

        ' Update is enabled only when the search returned rows, so dt is filled before
        ' UpdateStockOnVanFollow reads it.
        If dt.Rows.Count > 0 Then
            Me.Button_Update.Enabled = True
        Else
            Me.Button_Update.Enabled = False
            MessageBox.Show("Not found.")
        End If

        ' txtDocNo is locked because Button_Update fills it with a generated number.
        Me.txtDocNo.Enabled = False
        Me.DataGridView1.DataSource = dt

    End Sub

    ''' <summary>
    ''' Posts one adjustment document for a single van; the header and every detail share the number
    ''' in txtDocNo, and detail Seq counts up from 1.
    ''' </summary>
    Private Sub UpdateStockOnVanFollow(ByVal iVanNo As String, ByVal iSalesNo As String, ByVal iTransacType As String)
        Dim Seq As Short = 1

        Try
            Dim view As New DataView
            view = dt.DefaultView
            ' This sets the filter on dt's DefaultView, which the grid also shows, until the grid
            ' is unbound at the end.
            view.RowFilter = " VanNo = " & CSQ(iVanNo)

            ' A van with no difference rows gets no document and no transaction, and the message
            ' below then reports 0 / 0.
            If view.Count > 0 Then
                Call TransacObj.BEGIN_TRANS()

                Dim TransacHeaderObj As New Transac.TransacHeaderType
                Dim TransacDetailObj As New Transac.TransacDetailType

                TransacHeaderObj.DocNo = Me.txtDocNo.Text
                TransacHeaderObj.TransacType = iTransacType
                TransacHeaderObj.DocDate = CurrentDate
                TransacHeaderObj.DocTime = CurrentTime
                TransacHeaderObj.SalesNo = iSalesNo
                TransacHeaderObj.VanNo = iVanNo
                TransacHeaderObj.CustNo = ""
                TransacHeaderObj.DocStatus = "P"
                TransacHeaderObj.RefNo = ""
                TransacHeaderObj.RefDate = CurrentDate
                TransacHeaderObj.Date1 = ""
                TransacHeaderObj.Date2 = ""
                TransacHeaderObj.OneDay = 0
                TransacHeaderObj.UpdateStk = 1
                TransacHeaderObj.Note = "Update stock card manual"

                ' CompanyID and BranchCode are looked up only when a sales number is present;
                ' otherwise they are not set here.
                If TransacHeaderObj.SalesNo.Trim <> "" Then
                    TransacHeaderObj.CompanyID = TransacObj.Get_CompanyID(TransacHeaderObj.SalesNo)
                    TransacHeaderObj.BranchCode = TransacObj.Get_BranchCode(TransacHeaderObj.SalesNo)
                End If
                TransacHeaderObj.TotalCoupon = 0
                TransacHeaderObj.Export = 0
                TransacHeaderObj.EndPeriod = 0
                TransacHeaderObj.Approved = 1

                Call TransacObj.Insert_TransacHeader(TransacHeaderObj)

                'Insert TransDetail
                For Each item As DataRowView In view
                    TransacDetailObj.DocNo = Me.txtDocNo.Text
                    TransacDetailObj.TransacType = iTransacType
                    TransacDetailObj.Seq = Seq
                    TransacDetailObj.ItemCode = CV.String(item("ItemCode"))
                    TransacDetailObj.IsFree = 0
                    TransacDetailObj.KeyInQty = CV.Integer(item("DiffQty"))
                    TransacDetailObj.Qty = CV.Integer(item("DiffQty"))
                    TransacDetailObj.UnitCode = UnitOfIemObj.Get_UnitCode_Smallest_Import(TransacDetailObj.ItemCode)
                    TransacDetailObj.UnitFactor = 1
                    TransacDetailObj.Cost = 0
                    TransacDetailObj.Price = 0
                    TransacDetailObj.Amount = 0
                    TransacDetailObj.CurrentStock = CStr(0)
                    TransacDetailObj.RefInvNo = ""
                    TransacDetailObj.RefInvDate = ""
                    TransacDetailObj.RTypeCode = "G"
                    TransacDetailObj.RefQty = 0
                    TransacDetailObj.RefUnitCode = ""
                    TransacDetailObj.RefUnitFactor = 1

                    Call TransacObj.Insert_TransacDetail(TransacDetailObj)

                    Seq += 1
                Next

                Call TransacObj.COMMIT_TRANS()
            End If

            ' Seq - 1 is the number of inserted details; three matching rows leave Seq at 4 and
            ' show 3 / 3.
            MessageBox.Show("Update เสร็จเรียบร้อย(VanNo : " & iVanNo & ") จำนวนที่ปรับปรุง / ทั้งหมด : " & (Seq - 1).ToString & " / " & view.Count.ToString, "Finished")

            Me.DataGridView1.DataSource = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Button_Update_Click")
            Call TransacObj.ROLLBACK_TRANS()
        End Try
    End Sub

    Private Sub Button_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Update.Click
        ' The default button is No, so pressing Enter cancels.
        If MessageBox.Show("คุณตรวจเช็คดูข้อมูลเรียบร้อยหรือยัง", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Disabled to block a second posting; only a new search that returns rows enables it
        ' again.
        Me.Button_Update.Enabled = False

        Dim VanNo As String = ""
        Dim SalesNo As String = ""
        Dim TransacType As String = ""

        For Each grd As ListViewItem In lv.Items
            If grd.Checked = True Then
                VanNo = grd.Text
                ' SubItems(2) is the sales number, because SubItems(0) holds the van text and
                ' Show_Van adds the description and then the sales number.
                SalesNo = grd.SubItems(2).Text
                Dim ssql As String = "ADJM-" + VanNo.ToUpper
                ' The latest existing number for this van's prefix decides the next one: ADJM-V1-7
                ' splits into three parts, so the new number is ADJM-V1-8. An empty result, or a
                ' van number with its own dash that gives more than three parts, restarts at -1.
                ssql = TransacObj.GetMaxDoc_Adjust(ssql)
                Try
                    If ssql = "" Then
                        Me.txtDocNo.Text = "ADJM-" + VanNo.ToUpper + "-1"
                    Else
                        Dim strs() As String = ssql.Split(New Char() {"-"c})
                        If strs.Length = 3 Then
                            Dim col As Integer = CV.Integer(strs(2)) + 1
                            Me.txtDocNo.Text = "ADJM-" + VanNo.ToUpper + "-" + col.ToString
                        Else
                            Me.txtDocNo.Text = "ADJM-" + VanNo.ToUpper + "-1"
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Gen DocNo")
                    Me.txtDocNo.Text = "ADJM-" + VanNo.ToUpper + "-1"
                End Try
                ' Repaints the box so the number shows before posting, which reads it from
                ' txtDocNo.
                Me.txtDocNo.Update()

                ' Warehouse vans post transaction type 9, other vans type 5.
                If vanObj.IsWarehouse(VanNo) = True Then
                    TransacType = "9"
                Else
                    TransacType = "5"
                End If

                Call UpdateStockOnVanFollow(VanNo, SalesNo, TransacType)
            End If
        Next

    End Sub
    Private Function EndPeriod() As Boolean
        Dim out As Boolean = False
        Dim typeDs As New DataSet

        Cursor.Current = Cursors.WaitCursor
        Try
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return out
    End Function

    ''' <summary>
    ''' Rebuilds the van list for the selected branch; Button_Update relies on the column order
    ''' VanNo, VanDesc, SalesNo.
    ''' </summary>
    Private Sub Show_Van()
        Dim dt As DataTable = BranchObj.GetVan_FromBranchCode(Me.cmbBranch.SelectedValue, False)
        Dim item As ListViewItem

        lv.Items.Clear()

        For Each row As DataRow In dt.Rows
            item = New ListViewItem()
            item.Text = CV.String(row("VanNo"))
            With item
                .SubItems.Add(CV.String(row("VanDesc")))
                .SubItems.Add(CV.String(row("SalesNo")))
            End With
            lv.Items.Add(item)
        Next
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the tick's work runs only once.
        Timer1.Enabled = False

        Cursor.Current = Cursors.WaitCursor
        Me.lblStatus.Visible = True
        lblStatus.Update()
        EndPeriod()
        Me.lblStatus.Visible = False
        lblStatus.Update()
        Cursor.Current = Cursors.Default

        Me.Panel1.Enabled = True
    End Sub

    Private Sub cmbBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBranch.SelectedIndexChanged
        Me.Show_Van()
        ' If the box was checked, clearing it raises CheckedChanged, which unchecks every newly
        ' listed van.
        Me.chkAllVanNO.Checked = False
    End Sub

    Private Sub chkAllVanNO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllVanNO.CheckedChanged
        Dim I As Integer

        ' Copies the box state onto every van item, checking or unchecking all of them.
        For I = 0 To lv.Items.Count - 1
            lv.Items(I).Checked = chkAllVanNO.Checked
        Next
    End Sub

    Private Sub lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged

    End Sub
End Class
