''' <summary>
''' Adds and edits a coupon (Coupon): description, value and the dates it is good for;
''' CouponBO.CouponEntry opens it.
''' </summary>
Public Class frmEntryCoupon

#Region " Member "
    Private CouponObj As New Coupon
    Private _newrow As Boolean
    ''' <summary>
    ''' Empty unless the caller sets it. ShowData replaces it with the record's company, and
    ''' btnSave_Click writes it back into the saved coupon.
    ''' </summary>
    Private _companyid As String = ""
    ''' <summary>
    ''' Key of the coupon to edit; replaced by the saved code after a successful save.
    ''' </summary>
    Private _couponcode As String
#End Region

#Region " Property "
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property CompanyID() As String
        Get
            Return _companyid
        End Get
        Set(ByVal Value As String)
            _companyid = Value
        End Set
    End Property

    Public Property CouponCode() As String
        Get
            Return _couponcode
        End Get
        Set(ByVal Value As String)
            _couponcode = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    Private Sub ShowData()
        Dim rCoupon As Coupon.CouponType
        ' With no company set, the coupon is fetched by code alone; otherwise it is fetched by
        ' company and code. Either way, the CompanyID read from the record replaces _companyid, so
        ' a later save carries it.
        If CV.String(_companyid) = "" Then
            rCoupon = CouponObj.Get_Coupon(_couponcode)
        Else
            rCoupon = CouponObj.Get_Coupon(_companyid, _couponcode)
        End If
        ' Nothing is shown when IsRecord is False, leaving the fields as cleared by Load.
        If rCoupon.IsRecord Then
            _companyid = CV.String(rCoupon.CompanyID)
            txtCouponCode.Text = rCoupon.CouponCode
            txtCouponDesc.Text = rCoupon.CouponDesc
            ' Shown with two decimals, for example 5 becomes "5.00" and 12.5 becomes "12.50".
            txtValue.Text = rCoupon.Value.ToString("0.00")
            ' An empty date string keeps the picker at its current value instead of being
            ' converted.
            If rCoupon.StartDate <> "" Then dtStartDate.Value = CV.DateStringEN(rCoupon.StartDate)
            If rCoupon.EndDate <> "" Then dtEndDate.Value = CV.DateStringEN(rCoupon.EndDate)
        End If
    End Sub
#End Region

#Region " Form Event "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmEntryCoupon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmEntryCoupon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmEntryCoupon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        If _newrow = False Then
            txtCouponCode.Enabled = False
            ShowData()
        End If
        ' Cleared after loading so data put in by ShowData is not counted as an edit.
        Me.IsModified = False
    End Sub

    Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue.KeyPress
        ' Each key typed into the value box goes through FilterNumeric; save still checks the
        ' whole text with IsNumeric.
        mFunction.FilterNumeric(txtValue, e, True)
    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Built fresh from the form, so only the fields set below reach Save_Coupon or
        ' Update_Coupon.
        Dim rCoupon As New Coupon.CouponType, bStatus As Boolean

        ' Code, description, numeric value and date order are checked in turn; the first failure
        ' gets the warning and the focus.
        If txtCouponCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCouponCode.Focus()
            Exit Sub
        ElseIf txtCouponDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCouponDesc.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtValue.Text) Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtValue.Focus()
            Exit Sub
        ElseIf dtEndDate.Value.Date < dtStartDate.Value.Date Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            dtEndDate.Focus()
            Exit Sub
        End If

        ' Only new rows are checked, since the code box is locked when editing. Exist_Coupon is
        ' given the code alone, not the company.
        If _newrow AndAlso CouponObj.Exist_Coupon(txtCouponCode.Text.Trim) Then
            MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            txtCouponCode.Focus()
            Exit Sub
        End If

        Try
            ' Carries the company found by ShowData or set by the caller; it is empty for a new
            ' coupon unless the caller set CompanyID.
            rCoupon.CompanyID = CV.String(_companyid)
            rCoupon.CouponCode = txtCouponCode.Text.Trim
            rCoupon.CouponDesc = txtCouponDesc.Text.Trim
            rCoupon.Value = CV.Double(txtValue.Text)
            ' Dates are kept as strings in the record: they are converted here, and ShowData
            ' converts them back when loading.
            rCoupon.StartDate = CV.StringDateEN(dtStartDate.Value)
            rCoupon.EndDate = CV.StringDateEN(dtEndDate.Value)

            If _newrow Then
                bStatus = CouponObj.Save_Coupon(rCoupon)
            Else
                bStatus = CouponObj.Update_Coupon(rCoupon)
            End If

            ' A False result shows a warning and keeps the form open. True stores both keys, marks
            ' the global status COMPLETE and closes with OK.
            If bStatus Then
                _companyid = rCoupon.CompanyID
                _couponcode = rCoupon.CouponCode
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                Me.DialogResult = DialogResult.OK
            Else
                MessageAlert.Show_NoHeader(Get_Language_ExactData("Cannot save the data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtCouponCode.Focus()
            End If
        Catch ex As Exception
            ' An exception marks the global status FAIL, shows the message and keeps the form
            ' open.
            gUpdateStatus = UpdateRecord.FAIL
            MessageAlert.Show_Error("Could not save coupon!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
