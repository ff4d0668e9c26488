''' <summary>
''' One shipping address (branch) of a customer. Set NewRow, CustNo and BranchNo before showing
''' it; frmEntryCustomer's Add and Edit buttons open it. The designer file is lost, so the few
''' controls are laid out in InitializeComponent here.
''' </summary>
Public Class frmEntryCustomerAddress
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CustAddObj reads the branch when the form loads, reads it again on save, and then writes it
    ''' through SaveCustomerAddress or UpdateCustomerAddress.
    ''' </summary>
    Private CustAddObj As New CustomerAddress
    Private ProvObj As New Province
    Private AmphurObj As New Amphur
    ''' <summary>
    ''' dsAddress holds both the "Province" and "Amphur" tables. Each combo is bound to a table's
    ''' DefaultView, so refilling "Amphur" changes cboAmphur's list in place.
    ''' </summary>
    Private dsAddress As New DataSet
    ''' <summary>
    ''' This stays False until the first Show_Amphur finishes and again while Show_Amphur rebinds.
    ''' The two SelectedIndexChanged handlers check it, so binding at load does not reload amphurs
    ''' or overwrite the postcode.
    ''' </summary>
    Private _LoadedAmphur As Boolean = False
    Private IsModified As Boolean

    ''' <summary>
    ''' _newrow chooses between inserting a branch with blank coordinates and updating the stored
    ''' record.
    ''' </summary>
    Private _newrow As Boolean
    Private _custno As String = ""
    Private _branchno As String = ""

    Friend WithEvents txtBranchNo As New TextBox
    Friend WithEvents txtBranchName As New TextBox
    Friend WithEvents txtAddress1 As New TextBox
    Friend WithEvents txtAddress2 As New TextBox
    Friend WithEvents txtTumbol As New TextBox
    Friend WithEvents cboProvince As New ComboBox
    Friend WithEvents cboAmphur As New ComboBox
    Friend WithEvents txtPostcode As New TextBox
    Friend WithEvents txtPhone As New TextBox
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button

    Public WriteOnly Property NewRow() As Boolean
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Public WriteOnly Property CustNo() As String
        Set(ByVal value As String)
            _custno = value
        End Set
    End Property

    Public WriteOnly Property BranchNo() As String
        Set(ByVal value As String)
            _branchno = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim y As Integer = 12
        For Each item As Object() In New Object()() {
                New Object() {"Branch No.", txtBranchNo}, New Object() {"Branch Name", txtBranchName},
                New Object() {"Address 1", txtAddress1}, New Object() {"Address 2", txtAddress2},
                New Object() {"Tumbol", txtTumbol}, New Object() {"Province", cboProvince},
                New Object() {"Amphur", cboAmphur}, New Object() {"Post Code", txtPostcode},
                New Object() {"Phone", txtPhone}}
            Dim lbl As New Label
            lbl.Text = CStr(item(0)) : lbl.Location = New Point(10, y + 3) : lbl.Size = New Size(100, 20)
            Dim ctl As Control = CType(item(1), Control)
            ctl.Name = If(TypeOf ctl Is ComboBox, If(ctl Is cboProvince, "cboProvince", "cboAmphur"), "txt" & CStr(item(0)).Replace(" ", "").Replace(".", ""))
            ctl.Location = New Point(115, y) : ctl.Size = New Size(300, 21)
            Me.Controls.Add(lbl) : Me.Controls.Add(ctl)
            y += 28
        Next
        cboProvince.DropDownStyle = ComboBoxStyle.DropDownList
        cboAmphur.DropDownStyle = ComboBoxStyle.DropDownList
        btnSave.Name = "btnSave" : btnSave.Text = "Save" : btnSave.Location = New Point(235, y + 5) : btnSave.Size = New Size(85, 28)
        btnClose.Name = "btnClose" : btnClose.Text = "Close" : btnClose.Location = New Point(330, y + 5) : btnClose.Size = New Size(85, 28)
        Me.Controls.Add(btnSave) : Me.Controls.Add(btnClose)
        Me.ClientSize = New Size(430, y + 45)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.KeyPreview = True
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmEntryCustomerAddress"
        Me.Text = "Shipping Address"
    End Sub

    ''' <summary>
    ''' Provinces are bound before amphurs because Show_Amphur needs the selected province code. In
    ''' edit mode the stored values then overwrite the defaults.
    ''' </summary>
    Private Sub frmEntryCustomerAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        ProvObj.Select_Province_Combobox_Select(dsAddress)
        cboProvince.DisplayMember = "ProvDesc" : cboProvince.ValueMember = "ProvCode"
        cboProvince.DataSource = dsAddress.Tables("Province").DefaultView
        ' Binding selects the first province, so a new row starts with that province's amphurs
        ' already listed.
        Show_Amphur(CV.String(cboProvince.SelectedValue))
        If Not _newrow Then
            Dim r As CustomerAddress.AddrType = CustAddObj.GetCustomerAddress(_custno, _branchno)
            ' The branch number is locked in edit mode because it is the value the record was
            ' looked up by and is saved back with.
            txtBranchNo.Text = r.BranchNo : txtBranchNo.Enabled = False
            txtBranchName.Text = r.BranchName
            txtAddress1.Text = r.Addr1 : txtAddress2.Text = r.Addr2 : txtTumbol.Text = r.Tumbol
            cboProvince.SelectedValue = CV.String(r.ProvCode)
            ' The explicit reload covers the case where the stored province is already selected,
            ' because then SelectedIndexChanged does not fire.
            Show_Amphur(CV.String(r.ProvCode))
            ' The amphur is set only after its list is loaded. Selecting it copies its value into
            ' the postcode box, and the next line puts the stored postcode back.
            cboAmphur.SelectedValue = CV.String(r.AmphurCode)
            txtPostcode.Text = r.Postcode : txtPhone.Text = r.Phone
        End If
        ' Selecting a province during load sets IsModified, so it is cleared here.
        IsModified = False
    End Sub

    Private Sub Show_Amphur(ByVal iProvCode As String)
        ' On the first call the "Amphur" table does not exist yet, so Clear fails and the
        ' exception is ignored.
        Try
            dsAddress.Tables("Amphur").Clear()
        Catch ex As Exception
        End Try
        _LoadedAmphur = False
        AmphurObj.Select_Amphur_Combobox_Select(dsAddress, iProvCode)
        cboAmphur.DisplayMember = "AmphurDesc" : cboAmphur.ValueMember = "AmphurCode"
        cboAmphur.DataSource = dsAddress.Tables("Amphur").DefaultView
        _LoadedAmphur = True
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        If _LoadedAmphur AndAlso cboProvince.Text <> "" Then Show_Amphur(cboProvince.SelectedValue.ToString)
        IsModified = True
    End Sub

    Private Sub cboAmphur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAmphur.SelectedIndexChanged
        ' An item whose value is the literal " #0Select" leaves the postcode unchanged. Any other
        ' item copies its AmphurCode value into the postcode box.
        If _LoadedAmphur AndAlso cboAmphur.SelectedValue IsNot Nothing AndAlso cboAmphur.SelectedValue.ToString <> " #0Select" Then
            txtPostcode.Text = cboAmphur.SelectedValue.ToString
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only the branch number and the first address line are required.
        If txtBranchNo.Text.Trim = "" OrElse txtAddress1.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Address", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return
        End If
        ' An existing branch keeps the coordinates that the GPS screens stored.
        Dim r As CustomerAddress.AddrType = If(_newrow, New CustomerAddress.AddrType, CustAddObj.GetCustomerAddress(_custno, _branchno))
        r.CustNo = _custno : r.BranchNo = txtBranchNo.Text.Trim : r.BranchName = txtBranchName.Text
        r.Addr1 = txtAddress1.Text.Trim : r.Addr2 = txtAddress2.Text.Trim : r.Tumbol = txtTumbol.Text.Trim
        r.ProvCode = CV.String(cboProvince.SelectedValue) : r.AmphurCode = CV.String(cboAmphur.SelectedValue)
        r.Postcode = txtPostcode.Text.Trim : r.Phone = txtPhone.Text.Trim
        ' This single-line If covers both assignments, so only new branches get blank coordinates.
        If _newrow Then r.Latitude = "" : r.Longitude = ""
        Dim Result As Boolean
        If _newrow Then
            Result = CustAddObj.SaveCustomerAddress(r)
        Else
            Result = CustAddObj.UpdateCustomerAddress(r)
        End If
        ' When the save fails, the dialog stays open and this handler shows no message.
        If Result Then
            IsModified = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
