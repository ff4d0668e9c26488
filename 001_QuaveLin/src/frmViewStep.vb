' Read-only dialog that lists the break steps of one promotion in a C1FlexGrid, one grid row per
' step. The caller sets PromNo, PromCode, PromotionType, BreakBy and DiscountFor before the form
' is shown. On Load the form sets its caption, applies the language settings, shows or hides
' columns by promotion type, and then calls ShowPromotionStep. That method fetches the step rows
' through PromObj and fills the grid, turning stored quantities into readable text with unit names
' from UnitObj. The OK button closes the dialog with DialogResult.OK.
Imports C1.Win.C1FlexGrid

Public Class frmViewStep

    Private _promno As String
    Private _promcode As String
    Private _packsize As Int16
    Private _promtype As String

    ''' <summary>
    ''' PromObj supplies the step rows in ShowPromotionStep, and UnitObj turns unit codes into the
    ''' unit names shown next to break and free quantities.
    ''' </summary>
    Public PromObj As New Promotion
    Public UnitObj As New Unit
    Public UnitItemObj As New UnitOfItem
    Public UnitGroupObj As New UnitOfGroup
    Public ProdObj As New Product

    Private _breakby As String

    Private _discfor As String

#Region " Windows Form Designer generated code "

    Public Property PromNo() As String
        Get
            Return _promno
        End Get
        Set(ByVal Value As String)
            _promno = Value
        End Set
    End Property

    Public Property PromCode() As String
        Get
            Return _promcode
        End Get
        Set(ByVal Value As String)
            _promcode = Value
        End Set
    End Property

    Public Property PromPackSize() As Int16
        Get
            Return _packsize
        End Get
        Set(ByVal Value As Int16)
            _packsize = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because the Load handler calls ToUpper on it outside any
    ''' error handling.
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
    ''' Only the value "P" matters here: for POI/POG and DSI/DSG promotions it changes the point
    ''' column caption to "Point (%)".
    ''' </summary>
    Public Property DiscountFor() As String
        Get
            Return _discfor
        End Get
        Set(ByVal Value As String)
            _discfor = Value
        End Set
    End Property

    ''' <summary>
    ''' A value starting with "Q" fills the break quantity columns; any other value fills the break
    ''' amount column. ShowPromotionStep calls StartsWith on it inside its Try block, so an unset
    ''' value ends in the error message.
    ''' </summary>
    Public Property BreakBy() As String
        Get
            Return _breakby
        End Get
        Set(ByVal Value As String)
            _breakby = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Private methods "

    Private Sub ClearStepGrid()

        ' Keeps row 0 (the header) and the last row, and removes everything in between. For
        ' example, with 5 rows, rows 1 to 3 are removed. With exactly 2 rows, nothing is removed.
        StepGrid.Rows.RemoveRange(1, StepGrid.Rows.Count() - 2)

    End Sub

    Private Sub FormatStepGrid()
        With StepGrid
            .Cols.Fixed = 0
            .Cols.Count = 8
            .Cols(0).Caption = "Break Qty"
            With .Cols(0)
                .Name = "colBreakQty"
                .Width = 60
            End With
            With .Cols(1)
                .Caption = "Break Amt"
                .Width = 60
            End With
            With .Cols(2)
                .Caption = "Discount By Baht"
                .Width = 60
            End With
            With .Cols(3)
                .Caption = "Disc %"
                .Width = 60
            End With
            With .Cols(4)
                .Caption = "Free ItemCode"
                .Width = 120
            End With
            With .Cols(5)
                .Caption = "Free Qty"
                .Width = 60
            End With
        End With

    End Sub

    Private Sub ShowPromotionStep()
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim i As Integer

        Try
            ' Rows come back in the order the query returns them, and the grid keeps that order
            ' because each row is inserted at the next index.
            ds = PromObj.GetPromStepByTypeByPromNoByPromCode(_promtype, _promno, _promcode)


            ' Clearing first means reloading the form's data replaces the steps instead of adding
            ' duplicates.
            Call ClearStepGrid()

            With StepGrid
                ' Starts at 1 so the first step goes directly under the header. Each insert pushes
                ' the surviving last row further down.
                i = 1
                For Each dr In ds.Tables(0).Rows
                    .Rows.Insert(i)
                    .Item(i, "colStep") = dr.Item("Step")
                    ' Quantity breaks keep the raw quantity, unit code and factor in their own
                    ' cells and build separate display text. For example, BreakQty 24 with
                    ' BreakUnitFactor 12 shows "2" followed by a space and the unit name.
                    If _breakby.StartsWith("Q") Then
                        .Item(i, "colBreakQtyDisplay") = System.Convert.ToString(dr.Item("BreakQty") / dr.Item("BreakUnitFactor")) & " " & UnitObj.GetUnitName(dr.Item("BreakUnitCode"))
                        .Item(i, "colBreakQty") = dr.Item("BreakQty")
                        .Item(i, "colBreakUnit") = dr.Item("BreakUnitCode")
                        .Item(i, "colBreakFactor") = dr.Item("BreakUnitFactor")
                    Else
                        ' Amount breaks store only the amount, so the quantity cells of this row
                        ' stay empty.
                        .Item(i, "colBreakAmt") = dr.Item("BreakAmt")
                    End If
                    .Item(i, "colDiscPerLevel1") = dr.Item("DiscPerLevel1")
                    .Item(i, "colDiscPerLevel2") = dr.Item("DiscPerLevel2")
                    .Item(i, "colDiscPerLevel3") = dr.Item("DiscPerLevel3")
                    .Item(i, "colDiscBaht") = dr.Item("DiscBaht")

                    ' A free item slot is filled only when its code is neither DBNull nor an empty
                    ' string. Otherwise all five cells of that slot stay blank. The same rule is
                    ' repeated for slots 2, 3 and 4.
                    If IsDBNull(dr.Item("FreeItemCode1")) = False Then
                        If dr.Item("FreeItemCode1") <> "" Then
                            .Item(i, "colFreeItemCode1") = dr.Item("FreeItemCode1")
                            ' The display text has the form "code = quantity unit", where quantity
                            ' is FreeQty1 divided by FreeUnitFactor1. For example, FreeQty1 6 with
                            ' factor 6 shows "code = 1 unitname".
                            .Item(i, "colFreeQtyDisplay1") = dr.Item("FreeItemCode1") + " = " + System.Convert.ToString(dr.Item("FreeQty1") / dr.Item("FreeUnitFactor1")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode1"))
                            .Item(i, "colFreeQty1") = dr.Item("FreeQty1")
                            .Item(i, "colFreeUnit1") = dr.Item("FreeUnitCode1")
                            .Item(i, "colFreeFactor1") = dr.Item("FreeUnitFactor1")
                        End If
                    End If

                    ' Slot 2 follows the same rules as slot 1, using its own quantity, unit and
                    ' factor fields.
                    If IsDBNull(dr.Item("FreeItemCode2")) = False Then
                        If dr.Item("FreeItemCode2") <> "" Then
                            .Item(i, "colFreeItemCode2") = dr.Item("FreeItemCode2")
                            .Item(i, "colFreeQtyDisplay2") = dr.Item("FreeItemCode2") + " = " + System.Convert.ToString(dr.Item("FreeQty2") / dr.Item("FreeUnitFactor2")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode2"))
                            .Item(i, "colFreeQty2") = dr.Item("FreeQty2")
                            .Item(i, "colFreeUnit2") = dr.Item("FreeUnitCode2")
                            .Item(i, "colFreeFactor2") = dr.Item("FreeUnitFactor2")
                        End If
                    End If

                    ' Slot 3, handled like slot 1.
                    If IsDBNull(dr.Item("FreeItemCode3")) = False Then
                        If dr.Item("FreeItemCode3") <> "" Then
                            .Item(i, "colFreeItemCode3") = dr.Item("FreeItemCode3")
                            .Item(i, "colFreeQtyDisplay3") = dr.Item("FreeItemCode3") + " = " + System.Convert.ToString(dr.Item("FreeQty3") / dr.Item("FreeUnitFactor3")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode3"))
                            .Item(i, "colFreeQty3") = dr.Item("FreeQty3")
                            .Item(i, "colFreeUnit3") = dr.Item("FreeUnitCode3")
                            .Item(i, "colFreeFactor3") = dr.Item("FreeUnitFactor3")
                        End If
                    End If

                    ' Slot 4, the last free item slot the grid has columns for.
                    If IsDBNull(dr.Item("FreeItemCode4")) = False Then
                        If dr.Item("FreeItemCode4") <> "" Then
                            .Item(i, "colFreeItemCode4") = dr.Item("FreeItemCode4")
                            .Item(i, "colFreeQtyDisplay4") = dr.Item("FreeItemCode4") + " = " + System.Convert.ToString(dr.Item("FreeQty4") / dr.Item("FreeUnitFactor4")) + " " + UnitObj.GetUnitName(dr.Item("FreeUnitCode4"))
                            .Item(i, "colFreeQty4") = dr.Item("FreeQty4")
                            .Item(i, "colFreeUnit4") = dr.Item("FreeUnitCode4")
                            .Item(i, "colFreeFactor4") = dr.Item("FreeUnitFactor4")
                        End If
                    End If

                    ' A DBNull point value is shown as 0, so the point column never shows an empty
                    ' cell for a loaded step.
                    .Item(i, "colPoint") = IIf(IsDBNull(dr.Item("Point")), 0, dr.Item("Point"))
                    ' The cell always gets a plain True or False here, never the raw field value.
                    If CV.Boolean(dr.Item("FreeGroup")) = True Then
                        .Item(i, "colFreeGroup") = True
                    Else
                        .Item(i, "colFreeGroup") = False
                    End If
                    i = i + 1
                Next
            End With
        Catch ex As Exception
            ' Any failure in the fetch, a missing column or a conversion lands here. Rows inserted
            ' before the failure stay in the grid.
            MessageBox.Show("Could not show promotion step!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
        ' caller.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub frmViewStep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only PromCode appears in the title.
        Me.Text = "View Promotion Step : " & _promcode

        Call LanguageRM.Set_Language(Me)

        ' Upper-casing the type makes the match case-insensitive, while DiscountFor is compared
        ' exactly. A type not listed below leaves every column as the designer set it.
        Select Case _promtype.ToUpper
            ' Unit-based promotions keep the discount and free item columns and hide points and
            ' free group.
            Case "PUI", "PUG"
                With StepGrid
                    .Cols("colPoint").Visible = False
                    .Cols("colFreeGroup").Visible = False
                End With
            ' These promotions show only the point column among the reward columns. The DSI/DSG
            ' branch below applies the same column setup.
            Case "POI", "POG"
                If _discfor = "P" Then
                    StepGrid.Cols("colPoint").Caption = "Point (%)"
                End If

                With StepGrid
                    .Cols("colDiscPerLevel1").Visible = False
                    .Cols("colDiscPerLevel2").Visible = False
                    .Cols("colDiscPerLevel3").Visible = False
                    .Cols("colDiscBaht").Visible = False
                    .Cols("colFreeItemCode1").Visible = False
                    .Cols("colFreeQtyDisplay1").Visible = False
                    .Cols("colFreeItemCode2").Visible = False
                    .Cols("colFreeQtyDisplay2").Visible = False
                    .Cols("colFreeItemCode3").Visible = False
                    .Cols("colFreeQtyDisplay3").Visible = False
                    .Cols("colFreeItemCode4").Visible = False
                    .Cols("colFreeQtyDisplay4").Visible = False
                    .Cols("colPoint").Visible = True
                    .Cols("colFreeGroup").Visible = False
                End With
            ' Same column layout and caption rule as POI/POG.
            Case "DSI", "DSG"
                If _discfor = "P" Then
                    StepGrid.Cols("colPoint").Caption = "Point (%)"
                End If

                With StepGrid
                    .Cols("colDiscPerLevel1").Visible = False
                    .Cols("colDiscPerLevel2").Visible = False
                    .Cols("colDiscPerLevel3").Visible = False
                    .Cols("colDiscBaht").Visible = False
                    .Cols("colFreeItemCode1").Visible = False
                    .Cols("colFreeQtyDisplay1").Visible = False
                    .Cols("colFreeItemCode2").Visible = False
                    .Cols("colFreeQtyDisplay2").Visible = False
                    .Cols("colFreeItemCode3").Visible = False
                    .Cols("colFreeQtyDisplay3").Visible = False
                    .Cols("colFreeItemCode4").Visible = False
                    .Cols("colFreeQtyDisplay4").Visible = False
                    .Cols("colPoint").Visible = True
                    .Cols("colFreeGroup").Visible = False
                End With
            ' PPL reuses the first free item code column to show a price list code, and hides
            ' every other reward column, points included.
            Case "PPL"
                With StepGrid
                    .Cols("colDiscPerLevel1").Visible = False
                    .Cols("colDiscPerLevel2").Visible = False
                    .Cols("colDiscPerLevel3").Visible = False
                    .Cols("colDiscBaht").Visible = False
                    .Cols("colFreeItemCode1").Visible = True
                    .Cols("colFreeItemCode1").Caption = "PriceList"
                    .Cols("colFreeQtyDisplay1").Visible = False
                    .Cols("colFreeItemCode2").Visible = False
                    .Cols("colFreeQtyDisplay2").Visible = False
                    .Cols("colFreeItemCode3").Visible = False
                    .Cols("colFreeQtyDisplay3").Visible = False
                    .Cols("colFreeItemCode4").Visible = False
                    .Cols("colFreeQtyDisplay4").Visible = False
                    .Cols("colPoint").Visible = False
                    .Cols("colFreeGroup").Visible = False
                End With


        End Select


        ' Runs after the columns are set up, so hidden columns are still filled but not shown.
        Call ShowPromotionStep()
    End Sub

End Class
