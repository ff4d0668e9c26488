''' <summary>
''' Lets the user pick a sales number and year/month pair from a list loaded from Target or
''' SalesOrderHistory, as chosen by CallBy. The caller sets CallBy before showing the form. On Load,
''' ShowLookupData fetches that source's year/month list and binds its first table to the grid, and
''' FormatGrid names the columns SalesNo and YearMonth. OK or a double-click copies those named
''' cells of the current row into the read-only properties and closes with OK. Cancel closes with
''' Cancel.
''' </summary>
Public Class frmLookupTarget
    Public ReadOnly Property YearMonth() As String
        Get
            Return _yearmonth
        End Get
    End Property

    Public ReadOnly Property SalesNo() As String
        Get
            Return _salesno
        End Get
    End Property

    ''' <summary>
    ''' Read by ShowLookupData on Load, so it must be set before the form is shown; it must match
    ''' "Target" or "SalesOrderHistory" exactly, case included.
    ''' </summary>
    Public Property CallBy() As String
        Get
            Return _callby
        End Get
        Set(ByVal Value As String)
            _callby = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub ShowLookupData()
        Dim ds As New DataSet
        If _callby = "Target" Then
            Me.Text = "Lookup Target"
            Dim obj As New Target
            ds = obj.GetYearMonthAll
        ElseIf _callby = "SalesOrderHistory" Then
            Me.Text = "Lookup Salesman order history"
            Dim obj As New SalesOrderHistory
            ds = obj.GetYearMonthAll
        End If

        LookupGrid.DataSource = ds.Tables(0)

        Me.FormatGrid()
    End Sub

    Private Sub FormatGrid()
        With LookupGrid
            ' Count = 2 keeps only the first two bound columns, and Fixed = 0 drops the row-header
            ' column so index 0 is the first data column.
            .Cols.Count = 2
            .Cols.Fixed = 0

            'column 0
            With .Cols(0)
                .Caption = "Sales No."
                ' btnOK_Click reads cells by this name and by YearMonth, so renaming either breaks
                ' the selection.
                .Name = "SalesNo"
                .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Width = 80
            End With

            'column 1
            With .Cols(1)
                .Caption = "Year/Month"
                .Name = "YearMonth"
                .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Width = 90
            End With
        End With
    End Sub

    Private Sub frmLookupTarget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowLookupData()
        LanguageRM.Set_Language(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Rows.Count includes the grid's fixed header row, so more than one means at least one
        ' data row; with none, OK leaves the form open.
        If LookupGrid.Rows.Count > 1 Then
            With LookupGrid
                Dim row As Int16 = CType(.Row, Int16)
                _salesno = .Item(.Row, "SalesNo")
                _yearmonth = .Item(.Row, "YearMonth")
            End With
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub LookupGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupGrid.DoubleClick
        Me.btnOK_Click(Me, EventArgs.Empty)
    End Sub


#Region "Declare attribute"
    Private _yearmonth As String
    Private _salesno As String
    Private _callby As String
#End Region

End Class
