''' <summary>
''' A modal lookup dialog that loads van or warehouse rows from a Van object into a DataSet, shows
''' them in a grid and returns the chosen number through VanNo with DialogResult OK. The Boolean
''' constructor picks which lookup query runs. Select_Warehouse and BranchCodeFilter are read only
''' when the form loads, so callers must set them before showing it. Enter and Escape on the form
''' act as OK and Cancel.
''' </summary>
Public Class frmLookupVan

    Dim dsVan As DataSet = New DataSet
    Public VanObj As Van = New Van
    Public BranchCodeFilter As String

    Sub New(ByVal _IsVanNo_Not_Selected As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IsVanNo_Not_Selected = _IsVanNo_Not_Selected
    End Sub

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private IsVanNo_Not_Selected As Boolean

    Private _vanno As String
    Public Property VanNo() As String
        Get
            Return _vanno
        End Get
        Set(ByVal Value As String)
            _vanno = Value
        End Set
    End Property

    Private _Select_Warehouse As Boolean
    ''' <summary>
    ''' Write-only; it is read only during Load, so setting it afterwards changes neither the query
    ''' nor the labels.
    ''' </summary>
    Friend WriteOnly Property Select_Warehouse() As Boolean
        Set(ByVal Value As Boolean)
            _Select_Warehouse = Value
        End Set
    End Property

    Private Sub ShowVanData()
        If IsVanNo_Not_Selected Then
            ' This flag is set only by the Boolean constructor; the parameterless one leaves it
            ' False and uses the plain lookup.
            VanObj.Select_LookUpVanNo_Not_Selected(dsVan, _Select_Warehouse, BranchCodeFilter)
        Else
            VanObj.Select_LookUpVanNo(dsVan, _Select_Warehouse, BranchCodeFilter)
        End If
        VanGrid.DataSource = dsVan.Tables("Van").DefaultView

        If _Select_Warehouse Then
            ' Appends to the designer caption, so the existing text stays as a prefix.
            XpCaption1.Text &= " Warehouse"
            VanGrid.Columns(0).HeaderText = "Warehouse"
        Else
            XpCaption1.Text &= " Van"
            VanGrid.Columns(0).HeaderText = "Van"
        End If
    End Sub

    Private Sub frmLookupVan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowVanData()
        LanguageRM.Set_Language(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, VanGrid.DoubleClick
        ' On an empty grid nothing is set and the dialog stays open; a grid double-click also
        ' lands here.
        If VanGrid.Rows.Count > 0 Then
            _vanno = CType(VanGrid.SelectedRows(0).Cells("ColVanNo").Value, String)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmLookupVan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Character codes 13 and 27 are Enter and Escape.
        If Asc(e.KeyChar) = 13 Then
            Call btnOK_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = 27 Then
            Call btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub VanGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VanGrid.KeyDown
        ' Marks Enter as handled so the grid does not move the selection to the next row.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

End Class
