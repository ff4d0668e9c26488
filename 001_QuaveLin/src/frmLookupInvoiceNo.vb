' Modal lookup dialog that lists the invoices for one item, customer and warehouse that still have
' returnable quantity, and lets the user enter a return quantity and return price for each. On
' load, Show_Invoice fetches the rows through RequestObj and binds a filtered view to DetailGrid.
' It then pre-fills the editable columns from the rows of the caller's grid that carry this form's
' OB_Seq. AfterEdit validates each entry and raises isHandle, which AfterRowColChange consumes to
' send the selection back to the rejected cell. btnSelect closes the dialog with OK only when
' every quantity has a price and the total fits the pending quantity.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Public Class frmLookupInvoiceNo
    Inherits System.Windows.Forms.Form
    Dim ForType As String = ""
    Dim ItemCode As String
    Dim Qty As Integer
    Dim CustNo As String
    ''' <summary>
    ''' Passed to the invoice lookup together with ItemCode, Qty and CustNo to narrow the rows
    ''' returned.
    ''' </summary>
    Private WarehouseNo As String
    ''' <summary>
    ''' The caller's grid; Show_Invoice only reads it, copying quantity, price and unit name from
    ''' rows whose ColOB_Seq equals OB_Seq.
    ''' </summary>
    Private Grid_CN As C1.Win.C1FlexGrid.C1FlexGrid
    Private OB_Seq As Integer


    Dim dsData As New DataSet
    Dim dsRequest As New DataSet
    Dim RequestObj As New Request
    Dim BranchObj As New Branch
    Dim SalesObj As New Sales
    Dim Loaded As Boolean
    Dim Loaded_Sales As Boolean

    Dim _docno As String
    Dim _NetAmount As Double
    Dim _UnitFactorRefInvoice As Integer
    Dim _QtyRefInvoice As Integer
    Dim _InvDate As String
    ''' <summary>
    ''' Set by DetailGrid_AfterEdit whenever an entry is rejected and cleared by
    ''' DetailGrid_AfterRowColChange1 once it has moved the selection back to that cell.
    ''' </summary>
    Dim isHandle As Boolean


    ''' <summary>
    ''' InitializeComponent must run first because the labels assigned below are created there. _Qty
    ''' becomes lblPendingQty, the upper bound that the summed Return Qty is checked against.
    ''' </summary>
    Public Sub New(ByVal _ForType As String, ByVal _ItemCode As String, _
                   ByVal _Qty As Integer, ByVal _CustNo As String, ByVal _WarehouseNo As String, _
                   ByVal _ItemDesc As String, ByVal _Grid As C1.Win.C1FlexGrid.C1FlexGrid, _
                   ByVal _OB_Seq As Integer, ByVal _unitName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.ForType = _ForType
        Me.ItemCode = _ItemCode
        Me.Qty = _Qty
        Me.CustNo = _CustNo
        Me.WarehouseNo = _WarehouseNo

        lbItemCode.Text = _ItemCode
        lbItemDesc.Text = _ItemDesc
        lblPendingQty.Text = _Qty
        Me.Grid_CN = _Grid
        Me.OB_Seq = _OB_Seq
        lblUnitName1.Text = _unitName
        lblUnitName2.Text = _unitName
    End Sub
    Public ReadOnly Property DocNo() As String
        Get
            Return _docno
        End Get
    End Property
    Public ReadOnly Property NetAmount() As Double
        Get
            Return _NetAmount
        End Get
    End Property
    Public ReadOnly Property UnitFactorRefInvoice() As Integer
        Get
            Return _UnitFactorRefInvoice
        End Get
    End Property
    Public ReadOnly Property QtyRefInvoice() As Integer
        Get
            Return _QtyRefInvoice
        End Get
    End Property
    Public ReadOnly Property InvDate() As String
        Get
            Return _InvDate
        End Get
    End Property

    ''' <summary>
    ''' Sums column 13 (Return Qty) over data rows, starting at 1 because row 0 is the fixed header,
    ''' and writes the total to lblSelectedQty. With IScheckPrice, the first row that has a quantity
    ''' but a zero column 14 (Return Price) gets its price cell selected, and the function returns
    ''' False without updating the label. An exception also returns False. Example: quantities 3,
    ''' blank and 2 give a label of 5.
    ''' </summary>
    Private Function SumSelectedQty(Optional ByVal IScheckPrice As Boolean = False) As Boolean
        Try
            Dim isblnSelectedQty As Integer
            For i As Integer = 1 To DetailGrid.Rows.Count - 1
                If CV.Integer(DetailGrid.Item(i, 13)) > 0 Then

                    isblnSelectedQty += CV.Integer(DetailGrid.Item(i, 13))

                    If IScheckPrice AndAlso CV.Double(DetailGrid.Item(i, 14)) = 0 Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please check return price."), "Return Price", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        DetailGrid.Select(i, 14, i, 14)
                        ' Exit Function returns the default False, which makes btnSelect_Click
                        ' stop.
                        Exit Function
                    End If

                End If
            Next
            lblSelectedQty.Text = isblnSelectedQty
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SumSelectedQty")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' The checks run in order: price per quantity, total not above pending, total not zero. Only
    ''' when all pass does setting DialogResult close the modal form. Example: pending 10 and
    ''' selected 12 are rejected; selected 0 is rejected as well.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try

            If SumSelectedQty(True) = False Then
                Exit Sub
            End If

            If CV.Integer(lblSelectedQty.Text) > CV.Integer(lblPendingQty.Text) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The selected qty is over than the total pendding qty."), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If CV.Integer(lblSelectedQty.Text) = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please identify selected quantity before confirmation."), "Quantity", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect")
        End Try

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only where attached with AddHandler; it reuses the same
    ''' validation as the Select button.
    ''' </summary>
    Private Sub DocGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSelect_Click(Me, System.EventArgs.Empty)
    End Sub

    Private Sub frmLookupDoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        ' Captions are translated before the grid is filled.
        LanguageRM.Set_Language(Me)
        Show_Invoice()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Two separate Try blocks, so the pre-fill step still runs if binding or column setup throws.
    ''' </summary>
    Private Sub Show_Invoice()
        Loaded = False
        Try

            ' A new DataSet on each call keeps rows from a previous lookup out of the view.
            dsRequest = New DataSet
            RequestObj.Select_INVOICE_Lookup(dsRequest, ItemCode, Qty, CustNo, WarehouseNo)

            Dim dv_DispatchInvoice As New DataView(dsRequest.Tables("ReqHeader"))
            ' Hides invoices with nothing left to return; the lookup must supply table "ReqHeader"
            ' with a ReturnQty1 column.
            dv_DispatchInvoice.RowFilter = " ReturnQty1 > 0"
            DetailGrid.DataSource = dv_DispatchInvoice

            ' Column indexes follow the column order of ReqHeader. The rest of the form addresses
            ' columns by number (2 invoice no., 11 invoice qty, 12 invoice price, 13 and 14 the
            ' only editable ones), so reordering the query breaks validation.
            With DetailGrid
                With .Cols(0)
                    .Caption = "#"
                    .Width = 20
                End With

                With .Cols(1)
                    .Caption = "Invoice Date"
                    .Width = 100
                    .TextAlignFixed = TextAlignEnum.CenterCenter
                    .AllowEditing = False
                End With
                With .Cols(2)
                    .Caption = "Invoice No."
                    .Width = 120
                    .TextAlignFixed = TextAlignEnum.CenterCenter
                    .AllowEditing = False
                End With
                With .Cols(3)
                    .Caption = "NetAmount"
                    .Visible = False
                End With
                With .Cols(4)
                    .Caption = "Unit Name"
                    .Visible = True
                End With

                With .Cols(5)
                    .Caption = "DocDate"
                    .Visible = False
                End With
                With .Cols(6)
                    .Caption = "InvoiceQty"
                    .Visible = False
                End With
                With .Cols(7)
                    .Caption = "ReturnedQty"
                    .Visible = False
                End With
                With .Cols(8)
                    .Caption = "SalesNo"
                    .Visible = False
                End With
                With .Cols(9)
                    .Caption = "UnitFactor"
                    .Visible = False
                End With
                With .Cols(10)
                    .Caption = "UnitCode"
                    .Visible = False
                End With

                With .Cols(11)
                    .Caption = "Invoice Qty"
                    .Width = 100
                    .TextAlign = TextAlignEnum.RightCenter
                    .TextAlignFixed = TextAlignEnum.CenterCenter
                    .AllowEditing = False
                End With

                With .Cols(12)
                    .Caption = "Invoice Price"
                    .Format = "#,##0.00"
                    .Width = 100
                    .TextAlign = TextAlignEnum.RightCenter
                    .TextAlignFixed = TextAlignEnum.CenterCenter
                    .AllowEditing = False
                End With

                With .Cols(13)
                    .Caption = "Return Qty"
                    .Width = 100
                    .TextAlign = TextAlignEnum.RightCenter
                    .TextAlignFixed = TextAlignEnum.CenterCenter
                    .AllowEditing = True
                    .AllowSorting = True
                End With

                With .Cols(14)
                    .Caption = "Return Price"
                    .Width = 100
                    .TextAlign = TextAlignEnum.RightCenter
                    .TextAlignFixed = TextAlignEnum.CenterCenter
                    .AllowEditing = True
                    .AllowSorting = True
                End With

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            Dim r, _seek, _seek2 As Integer

            ' The column of the caller's grid that holds each row's OB_Seq, used as the search
            ' column below.
            Dim g_obseq As Integer = Grid_CN.Cols("ColOB_Seq").Index

            'Search Returned Qty and admit its into the Return DetailGrid

            If DetailGrid.Rows.Count > 1 Then
                ' FindRow searches down from _seek for OB_Seq. On a hit, _seek jumps to the match,
                ' so the loop increment resumes just after it; with no hit the loop ends. Example:
                ' matches at rows 2 and 5 are processed at _seek 1→2, then 3→5, and 6 returns -1
                ' and exits.
                For _seek = 1 To Grid_CN.Rows.Count - 1
                    _seek2 = Grid_CN.FindRow(OB_Seq, _seek, g_obseq, False, True, True)

                    If _seek2 >= 0 And _seek2 >= _seek Then
                        _seek = _seek2

                        ' Pairs the caller's row with an invoice row by invoice number in column
                        ' 2, searching from the first data row.
                        r = DetailGrid.FindRow(CV.String(Grid_CN.Item(_seek, "ColInvoiceNo")), 1, 2, False, False, True)
                        If r >= 0 Then
                            ' A zero quantity is written as an empty string so the cell shows
                            ' blank instead of 0.
                            DetailGrid.Item(r, 13) = IIf(CV.Integer(Grid_CN.Item(_seek, "ColReturnQty")) = 0, "", CV.Integer(Grid_CN.Item(_seek, "ColReturnQty")))
                            ' The caller's price is divided by its unit factor and rounded to 2
                            ' places before display. Example: ColPrice 120 and ColUnitFactor 12
                            ' give 10.00.
                            DetailGrid.Item(r, 14) = IIf(CV.Double(Grid_CN.Item(_seek, "ColPrice")) = 0, "", LANRERO.CRound(CV.Double(Grid_CN.Item(_seek, "ColPrice")) / CV.Double(Grid_CN.Item(_seek, "ColUnitFactor")), 2))

                            DetailGrid.Item(r, 4) = Grid_CN.Item(_seek, "ColUnitName")

                        End If
                    Else
                        Exit For
                    End If
                Next

            End If

            ' Refreshes lblSelectedQty from the pre-filled values without the price check.
            SumSelectedQty()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Invoice-2")
        End Try

    End Sub

    ''' <summary>
    ''' Each rejection clears the cell, refocuses the grid, sets isHandle and exits. For Return Qty,
    ''' a value above the row's invoice quantity is refused, then the total is recomputed against
    ''' the pending quantity. Example: pending 10, other rows 6, entering 7 gives 13, so the label
    ''' drops back to 6 and the cell is emptied.
    ''' </summary>
    Private Sub DetailGrid_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        Try
            If e.Col = 13 Then 'Return Qty
                ' A blank cell passes this check, so a quantity can be removed by clearing it.
                If Not IsNumeric(DetailGrid.Item(e.Row, e.Col)) And DetailGrid.Item(e.Row, e.Col).ToString.Length > 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data must be numeric."), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    DetailGrid.Item(e.Row, e.Col) = ""
                    DetailGrid.Focus()
                    isHandle = True

                    Exit Sub
                End If

                If CV.Integer(DetailGrid.Item(e.Row, e.Col)) > CV.Integer(DetailGrid.Item(e.Row, 11)) Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The return qty is over than the invoice qty"), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    DetailGrid.Item(e.Row, e.Col) = ""
                    DetailGrid.Focus()
                    isHandle = True
                    Exit Sub
                End If

                SumSelectedQty()

                If CV.Integer(lblSelectedQty.Text) > CV.Integer(lblPendingQty.Text) Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The selected qty is over than the total pendding qty."), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    ' Subtracts this row's entry before clearing it, so the label matches the
                    ' remaining values without another sum.
                    lblSelectedQty.Text = CV.Integer(lblSelectedQty.Text) - CV.Integer(DetailGrid.Item(e.Row, e.Col))
                    DetailGrid.Item(e.Row, e.Col) = ""
                    DetailGrid.Focus()
                    isHandle = True
                End If
            End If

            ' A return price is only checked against the invoice price in column 12; totals are
            ' not affected.
            If e.Col = 14 Then 'Return Price
                If Not IsNumeric(DetailGrid.Item(e.Row, e.Col)) And DetailGrid.Item(e.Row, e.Col).ToString.Length > 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data must be numeric."), "Price", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    DetailGrid.Item(e.Row, e.Col) = ""
                    DetailGrid.Focus()
                    isHandle = True
                    Exit Sub
                End If

                If CV.Double(DetailGrid.Item(e.Row, e.Col)) > CV.Double(DetailGrid.Item(e.Row, 12)) Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The return price is over than the invoice price."), "Price", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    DetailGrid.Item(e.Row, e.Col) = ""
                    DetailGrid.Focus()
                    isHandle = True
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DetailGrid_AfterEdit")
        End Try
    End Sub

    ''' <summary>
    ''' When the selection leaves a single Return Qty or Return Price cell just after a rejection,
    ''' the old cell is reselected so the user has to correct it there.
    ''' </summary>
    Private Sub DetailGrid_AfterRowColChange1(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles DetailGrid.AfterRowColChange
        If (e.OldRange.c1 = 14 And e.OldRange.c2 = 14) Or (e.OldRange.c1 = 13 And e.OldRange.c2 = 13) Then
            If isHandle Then
                isHandle = False

                DetailGrid.Select(e.OldRange)
                DetailGrid.Focus()
            End If
        End If 
    End Sub

    ''' <summary>
    ''' Swallows the Enter character (code 13) so the text box does not process it.
    ''' </summary>
    Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click

    End Sub

End Class
