''' <summary>
''' Lets the user name a new price list and choose whether it starts blank or copies an existing
''' list picked in a grid. On load, the grid is filled from PriceList's lookup and its enabled state
''' follows the template option. The select button checks the name and records the mode, the new
''' number and the chosen row's number. It then sets DialogResult to OK so the caller can read the
''' three read-only properties.
''' </summary>
Public Class frmNewPriceList

    Dim PriceListObj As New PriceList
    Dim dsData As DataSet
    Dim _exist_mode As Boolean = False
    Dim _new_pricelistno As String = ""
    Dim _exist_pricelistno As String = ""

    Friend ReadOnly Property Exist_Mode() As Boolean
        Get
            Return _exist_mode
        End Get
    End Property

    Friend ReadOnly Property New_PriceListNo() As String
        Get
            Return _new_pricelistno
        End Get
    End Property

    Friend ReadOnly Property Exist_PriceListNo() As String
        Get
            Return _exist_pricelistno
        End Get
    End Property

    Private Sub frmNewPriceList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Call Set_Language(Me)

        rdoBlank.Checked = True
        ' Enablement follows the template option, so the grid can only be used when copying from
        ' an existing list.
        gbPriceList.Enabled = rdoTemplate.Checked
        dgPriceList.Enabled = gbPriceList.Enabled
        txtPriceListNo.Text = ""

        Call Show_GroupPriceList()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Show_GroupPriceList()
        Try
            dsData = New DataSet
            ' Lookup_PriceList fills the new DataSet. If it holds no "GroupPrice" table, the next
            ' line throws, the error is shown in a message box and the grid stays unbound.
            PriceListObj.Lookup_PriceList(dsData)

            dgPriceList.DataSource = dsData.Tables("GroupPrice").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Lookup_GroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoBlank_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBlank.CheckedChanged

    End Sub

    Private Sub rdoBlank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBlank.Click

    End Sub

    Private Sub rdoTemplate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTemplate.CheckedChanged

    End Sub

    Private Sub rdoTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTemplate.Click
        ' Only this click handler updates the enabled state; the CheckedChanged handlers are
        ' empty.
        gbPriceList.Enabled = rdoTemplate.Checked
        dgPriceList.Enabled = gbPriceList.Enabled
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' A blank or all-space number keeps the dialog open, because DialogResult is left unset.
        If txtPriceListNo.Text.Trim = "" Then
            Call MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Price List No.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPriceListNo.Focus()
            Exit Sub
        End If

        _exist_mode = rdoTemplate.Checked

        With dgPriceList
            If .RowCount > 0 Then
                ' Column1 of the current row holds the source list number. It is read whenever
                ' rows exist, even in blank mode, so it only means something when Exist_Mode is
                ' True.
                _exist_pricelistno = .Item("Column1", .CurrentRow.Index).Value
            Else
                _exist_pricelistno = ""
                ' With no rows there is no list to copy; a blank list needs none.
                If rdoTemplate.Checked Then Exit Sub
            End If
        End With

        _new_pricelistno = txtPriceListNo.Text.Trim
        ' Setting DialogResult closes a form shown modally and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
