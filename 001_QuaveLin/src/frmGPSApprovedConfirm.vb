''' <summary>
''' Shows the stored GPS approval for one sales number, customer, date and time, and produces an
''' approval password when the record is not yet approved. The caller sets SalesNo, CustNo,
''' DateYYYYMMDD and TimeHHMM before showing the form. Load clears the labels, then fills them from
''' GPSOBJ.Get_GPSApproved only when a sales number was given. The approve button checks the labels,
''' asks for confirmation, and shows the result of GPSOBJ.HEX_PWD in lblPassword. The lookup buttons
''' change the sales and customer labels, with the customer list filtered by the chosen sales
''' number. Close returns OK in every case.
''' </summary>
Public Class frmGPSApprovedConfirm
    ''' <summary>
    ''' Set to True only after HEX_PWD returns without throwing; it decides whether the password
    ''' label is updated.
    ''' </summary>
    Dim Result As Boolean = False
    ''' <summary>
    ''' The four fields below are filled only through the write-only properties and are read once,
    ''' in Show_GPSApproved.
    ''' </summary>
    Dim _salesno As String
    Dim _custno As String
    Dim _date As String
    Dim _time As String

    Dim GPSOBJ As New GPS
    Dim SalesObj As New Sales
    Dim CustObj As New Customer

    ''' <summary>
    ''' Set this before showing the form, because Load uses an empty or null value here to skip
    ''' loading any record.
    ''' </summary>
    Friend WriteOnly Property SalesNo() As String
        Set(ByVal value As String)
            _salesno = value
        End Set
    End Property
    Friend WriteOnly Property CustNo() As String
        Set(ByVal value As String)
            _custno = value
        End Set
    End Property

    Friend WriteOnly Property DateYYYYMMDD() As String
        Set(ByVal value As String)
            _date = value
        End Set
    End Property
    Friend WriteOnly Property TimeHHMM() As String
        Set(ByVal value As String)
            _time = value
        End Set
    End Property

    Private Sub frmGPSApprovedConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        ' Clearing runs before loading, so the labels keep their defaults when no sales number was
        ' given or when the load throws.
        Call Set_Language(Me)
        Call Clear_Screen()
        If Not String.IsNullOrEmpty(_salesno) Then
            Call Show_GPSApproved()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        lblSalesNo.Text = ""
        lblSalesDesc.Text = ""
        lblCustNo.Text = ""
        lblCustName.Text = ""
        ' Defaults to today's date, so the date check in btnApproved_Click passes even when no
        ' record was loaded.
        lblDate.Text = CV.StringDDMMYYYY(CV.StringDateEN(Today.Date, "/"), "/")
        lblTime.Text = ""
        lblLocation.Text = ""
        lblDistance.Text = ""
        chbApproved.Checked = False
    End Sub

    Private Sub Show_GPSApproved()
        Try

            ' Fills the GPSOBJ properties read below, and IsRecord reports whether a stored record
            ' was found.
            Call GPSOBJ.Get_GPSApproved(_salesno, _custno, _date, _time)

            If GPSOBJ.IsRecord = True Then

                lblSalesNo.Text = GPSOBJ.SalesNo
                lblSalesDesc.Text = SalesObj.GetSalesName(lblSalesNo.Text.Trim())
                lblCustNo.Text = GPSOBJ.CustNo
                lblCustName.Text = CustObj.GetCustomerName(lblCustNo.Text.Trim())
                lblDate.Text = GPSOBJ.sDate
                lblTime.Text = GPSOBJ.sTime
                lblLocation.Text = GPSOBJ.Latitude & "," & GPSOBJ.Longitude
                lblDistance.Text = CStr(GPSOBJ.Distance_Meters)
                ' Any non-zero Approved value counts as approved; the button is then hidden so an
                ' approved record gets no new password.
                chbApproved.Checked = (GPSOBJ.Approved <> 0)
                lblPassword.Text = GPSOBJ.Passwd
                btnApproved.Visible = Not (chbApproved.Checked)

            Else
                ' With no stored record, the key values still come from GPSOBJ, while location,
                ' distance and password are blanked and the approve button stays visible.
                lblSalesNo.Text = GPSOBJ.SalesNo
                lblSalesDesc.Text = SalesObj.GetSalesName(lblSalesNo.Text.Trim())
                lblCustNo.Text = GPSOBJ.CustNo
                lblCustName.Text = CustObj.GetCustomerName(lblCustNo.Text.Trim())
                lblDate.Text = GPSOBJ.sDate
                lblTime.Text = GPSOBJ.sTime
                lblLocation.Text = ""
                lblDistance.Text = ""
                chbApproved.Checked = False
                lblPassword.Text = ""
                btnApproved.Visible = Not (chbApproved.Checked)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_GPSApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        Dim _result As String = ""

        ' Checks the labels rather than the fields, so a number whose name lookup returned empty
        ' still blocks approval.
        If lblSalesNo.Text.Trim() = "" OrElse _
           lblSalesDesc.Text.Trim() = "" Then
            MessageBox.Show(Get_Language("Invalid data."), Get_Language("Sales"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If lblCustNo.Text.Trim() = "" OrElse _
           lblCustName.Text.Trim() = "" Then
            MessageBox.Show(Get_Language("Invalid data."), Get_Language("Customer"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If lblDate.Text.Trim() = "" Then
            MessageBox.Show(Get_Language("Invalid data."), Get_Language("DateTime"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show(Get_Language_ExactData("Do you want to approve the data?"), "Approved", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        _result = ""
        Try

            ' The first input joins the sales and customer numbers, for example "S01" and "C100"
            ' give "S01C100". The second input is today's date, a space, then the time from
            ' dtTimeFrom, not the loaded _date and _time.
            _result = GPSOBJ.HEX_PWD(lblSalesNo.Text & lblCustNo.Text, CV.StringDateEN(Today.Date, "/") + " " + CV.StringTimeHHMM(dtTimeFrom.Value, ":"))
            Result = True

            If Result = True Then
                lblPassword.Text = _result
                btnApproved.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Setting DialogResult closes the modal form and returns OK whether or not anything
            ' was approved.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim Lookup As New frmLookupSales

            If Lookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblSalesNo.Text = Lookup.SalesNo
                ' The name is refreshed only for a non-empty number, and the customer already
                ' shown is left unchanged.
                If lblSalesNo.Text.Length > 0 Then
                    lblSalesDesc.Text = SalesObj.GetSalesName(lblSalesNo.Text.Trim())
                End If
            End If

            Lookup.Dispose()
            Lookup.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomer.Click
        Try
            Dim Lookup As New frmLookupCustomer
            ' The customer list is limited to the sales number currently shown, which may still be
            ' empty.
            Lookup.View_By_Salesman = True
            Lookup.SalesmanNo = lblSalesNo.Text.Trim()

            If Lookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblCustNo.Text = Lookup.CustNo
                If lblCustNo.Text.Length > 0 Then
                    lblCustName.Text = CustObj.GetCustomerName(lblCustNo.Text.Trim())
                End If
            End If

            Lookup.Dispose()
            Lookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
