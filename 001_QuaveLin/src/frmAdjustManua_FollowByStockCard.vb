' Compares on-hand stock with the stock card for the chosen vans and pushes the quantity
' differences back into on-hand stock. Loading fills the branch list and starts Timer1, whose one
' tick runs EndPeriod behind a status label and only then enables Panel1. Picking a branch reloads
' the van list, Search fills the shared dt for the checked vans and the current year-month, and
' Update walks dt inside one transaction. Update relies on dt from a Search that returned rows,
' since it reads no other source.
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.OleDb

Public Class frmAdjustManua_FollowByStockCard
    Private Const varTransacType As String = "5"

    Dim TransacObj As New Transac
    Dim SalesObj As New Sales
    Dim StockOnVanObj As New StockOnVan
    Dim BranchObj As New Branch
    ''' <summary>
    ''' Filled by Button_Search_Click and read by UpdateStockCardsFollow, so the rows applied are
    ''' exactly the rows shown in the grid.
    ''' </summary>
    Dim dt As DataTable

    Private Sub frmAdjustManual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel1.Enabled = False

        Dim ds As New DataSet
        BranchObj.Select_Branch_Combobox_All(ds)
        With cmbBranch
            .DisplayMember = "BranchName"
            .ValueMember = "BranchCode"
            .DataSource = ds.Tables(0)
        End With
        ' With a single branch it is preselected; otherwise -1 leaves the choice to the user.
        ' Setting the index raises SelectedIndexChanged, which fills the van list.
        If cmbBranch.Items.Count = 1 Then
            cmbBranch.SelectedIndex = 0
        Else
            cmbBranch.SelectedIndex = -1
        End If

        Timer1.Enabled = True

    End Sub

    Private Sub Button_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Search.Click
        Dim VanNoStr As String = ""
        For Each x As ListViewItem In lv.Items
            If x.Checked = True Then
                ' Each checked van is wrapped by CSQ and followed by a comma, building one list
                ' for the query.
                VanNoStr &= CSQ(x.Text) & ","
            End If
        Next

        If VanNoStr.ToString.Length > 0 Then
            ' Drops the trailing comma, so "A,B," becomes "A,B".
            VanNoStr = VanNoStr.Substring(0, VanNoStr.Length - 1)
        Else
            MessageBox.Show("กรุณาป้อน VanNo")
            Exit Sub
        End If


        Cursor.Current = Cursors.WaitCursor

        ' The first seven characters of the current date serve as the year-month key for the
        ' comparison.
        Dim YearMonth As String = LANRERO.CurrentDate.Substring(0, 7)
        dt = TransacObj.GetQtyDifferentStockOnhandAndStockCard(VanNoStr, YearMonth)

        Cursor.Current = Cursors.Default

        If dt.Rows.Count > 0 Then
            Button_Update.Enabled = True
        Else
            Button_Update.Enabled = False
            MessageBox.Show("Not found.")
        End If

        txtDocNo.Enabled = False
        DataGridView1.DataSource = dt
    End Sub

    Private Sub UpdateStockCardsFollow()
        Try
            TransacObj.BEGIN_TRANS()

            Dim TotalUpdated As Int16 = 0

            For Each dr As DataRow In dt.Rows
                ' A False result counts as not updated but does not stop the loop; only an
                ' exception rolls back every row.
                Dim Updated As Integer = If(StockOnVanObj.Update_OnhandQty(dr.Item("VanNo"), CV.String(dr.Item("ItemCode")), CV.Integer(dr.Item("DiffQty")), False, True) = True, 1, 0)
                TotalUpdated = TotalUpdated + Updated
            Next

            TransacObj.COMMIT_TRANS()

            MessageBox.Show("Update เสร็จเรียบร้อย จำนวนที่ปรับปรุง / ทั้งหมด : " + TotalUpdated.ToString + " / " + dt.Rows.Count.ToString, "Finished")
            DataGridView1.DataSource = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "UpdateStockCardsFollow")
            ' The message is shown first, then the whole batch is undone, so a failure leaves
            ' on-hand stock unchanged.
            TransacObj.ROLLBACK_TRANS()
        End Try
    End Sub

    Private Sub Button_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Update.Click
        If MessageBox.Show("คุณตรวจเช็คดูข้อมูลเรียบร้อยหรือยัง", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Stays disabled after one run, so the same differences cannot be applied twice; a new
        ' Search returning rows enables it again.
        Button_Update.Enabled = False

        UpdateStockCardsFollow()

    End Sub

    Private Function EndPeriod() As Boolean
        Dim result As Boolean = False
        Dim dsStock As New DataSet

        Cursor.Current = Cursors.WaitCursor

        Try

        Finally
            Cursor.Current = Cursors.Default
        End Try

        Return result
    End Function

    Private Sub Show_Van()
        Dim dtVan As DataTable
        dtVan = BranchObj.GetVan_FromBranchCode(cmbBranch.SelectedValue, False)
        lv.Items.Clear()

        For Each drow As DataRow In dtVan.Rows
            Dim item As New ListViewItem
            item.Text = CV.String(drow("VanNo"))
            item.SubItems.Add(CV.String(drow("VanDesc")))
            lv.Items.Add(item)
        Next
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Turned off at once so the tick body runs only one time after load.
        Timer1.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        lblStatus.Visible = True
        lblStatus.Update()
        EndPeriod()
        lblStatus.Visible = False
        lblStatus.Update()
        Cursor.Current = Cursors.Default
        Panel1.Enabled = True
    End Sub

    Private Sub cmbBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBranch.SelectedIndexChanged
        Show_Van()
        ' Unchecking here raises CheckedChanged, which unchecks every van in the freshly loaded
        ' list.
        chkAllVanNO.Checked = False
    End Sub

    Private Sub chkAllVanNO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllVanNO.CheckedChanged
        For i As Integer = 0 To lv.Items.Count - 1
            ' Applies the check-all state to every listed van, in both directions.
            lv.Items(i).Checked = chkAllVanNO.Checked
        Next
    End Sub
End Class
