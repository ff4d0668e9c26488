''' <summary>
''' Lets a user filter GPS visit rows by salesman, customer, start date and time, and approval
''' state, list them in a grid, open a row's location in Google Maps, and approve visits. Load
''' applies the language and reads the group's permissions, and the two approve buttons check those
''' permissions before acting. Clicking the grid copies the current row into the Selected_ fields,
''' which the map button reads, and toggles that row's ColAll tick box. Approve-all works only on
''' ticked rows. After approving, the grid is reloaded through View_Data from the current filter
''' controls.
''' </summary>
Public Class frmGPSApproved
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Dim _GroupID, _TaskID As String

    Private GPSOBJ As New GPS
    Private SalesObj As New Sales
    Private CustObj As New Customer
    Private rSales As Sales.SalesType
    Private dsData As DataSet

    Private Selected_Row As Boolean = False
    Private Selected_Date As String = ""
    Private Selected_Time As String = ""
    Private Selected_Approved As Boolean = False
    Private Selected_Passwd As String = "XXXXXX"
    Private Selected_Latitude As String = ""
    Private Selected_Longitude As String = ""
    Private Const URL_Map As String = "https://www.google.co.th/maps/place/"

    ''' <summary>
    ''' Shared by the approve-all click handler and GPS_Approved_All, which both overwrite it, so it
    ''' only holds the latest outcome.
    ''' </summary>
    Dim Result As Boolean = False
    ''' <summary>
    ''' Set_Permission reads _GroupID during Load, so the caller must assign this before the form is
    ''' shown.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Set_Permission overwrites _TaskID with the code parsed from the form title at load, so a
    ''' value set here does not reach the permission lookup.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Private Sub frmGPSApproved_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmGPSApproved_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        ' Runs after the language pass, so a translated title would change the task code parsed
        ' from Me.Text.
        Call Set_Permission()

        ' The grid keeps only its designer columns, and every cell lookup by name (colSalesNo,
        ' ColAll and the rest) depends on those columns being bound to the query's fields.
        dgDetail.AutoGenerateColumns = False

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Set_Permission()
        Try
            ' Example: a title of "G12.GPS Approved" gives TaskID "G12" and MainMenu "G". A title
            ' with an empty first segment makes Substring throw, and the catch shows the message.
            Dim aryTaskID() As String = Me.Text.Split(".")
            With CurrentTask
                .MainMenu = aryTaskID(0).Substring(0, 1)
                .TaskID = aryTaskID(0)
                _TaskID = .TaskID
                .ScreenName = Me.Text
                .ChangeData = ""
                Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
            End With

            ' Permissions are looked up for the group and the parsed task. The approve buttons
            ' test the Modified, Created and Approved flags of this record.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnViewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewData.Click
        ' A typed number alone is not enough. The description label is filled only by the lookup
        ' dialog, so both must be non-empty unless the "all" box is ticked.
        If chbAllSales.Checked = False Then
            If txtSalesNo.Text.Trim = "" OrElse lblSalesDesc.Text.Trim = "" Then
                Dim msg As String = "Invalid data."
                MessageBox.Show(LanguageRM.Get_Language(msg), LanguageRM.Get_Language("Sales"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtSalesNo.Focus()
                Exit Sub
            End If
        End If
        If chbAllCustomer.Checked = False Then
            If txtCustNo.Text.Trim = "" OrElse lblCustName.Text.Trim = "" Then
                Dim msg As String = "Invalid data."
                MessageBox.Show(LanguageRM.Get_Language(msg), LanguageRM.Get_Language("Customer"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCustNo.Focus()
                Exit Sub
            End If
        End If

        Call View_Data()
    End Sub

    Private Sub btnViewMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewMap.Click
        ' Both values are set only by a grid click, so they stay empty until a row has been
        ' clicked.
        If Selected_Latitude = "" Or Selected_Longitude = "" Then
            Dim msg As String = "The latitude and longitude are invalid."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Location", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Call View_Map()
        End If
    End Sub

    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        ' Any one of modify, create or approve rights allows the manual approval dialog.
        If Not (rGroupPermission.Modified = RecordPermission.Allow Or rGroupPermission.Created = RecordPermission.Allow Or rGroupPermission.Approved = RecordPermission.Allow) Then
            Call Show_MSG_Permission()
            Exit Sub
        End If

        Try
            Call GPS_Approved_Confirm()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "3. Approved Manual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnApprovedAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApprovedAll.Click
        If Not (rGroupPermission.Modified = RecordPermission.Allow Or rGroupPermission.Created = RecordPermission.Allow Or rGroupPermission.Approved = RecordPermission.Allow) Then
            Call Show_MSG_Permission()
            Exit Sub
        End If

        ' An empty grid is rejected before any scan or question.
        If dgDetail.Rows.Count = 0 Then
            Dim msg As String = "Invalid data."
            MessageBox.Show(LanguageRM.Get_Language(msg), LanguageRM.Get_Language("Data"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dgDetail.Focus()
            Exit Sub
        End If

        ' The scan stops at the first ticked row. It only decides whether approve-all has anything
        ' to do.
        Dim IsSelect As Boolean = False
        For Each dgr As DataGridViewRow In dgDetail.Rows
            If CBool(dgr.Cells("ColAll").Value) Then
                IsSelect = True
                Exit For
            End If
            Application.DoEvents()
        Next

        Dim msgSure As String = "Do you want to approve the data?"
        ' The question is asked before the selection result is used, so with nothing ticked the
        ' user answers Yes and then sees the error. Any answer other than No counts as consent.
        If MessageBox.Show(LanguageRM.Get_Language_ExactData(msgSure), "2. Approved All", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            If IsSelect = True Then
                Result = GPS_Approved_All()
                If Result = True Then
                    Call View_Data()
                End If
            Else
                Dim msg As String = "Invalid data."
                MessageBox.Show(LanguageRM.Get_Language(msg), "2. Approved All", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim frm As New frmLookupSales

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    ' The label is filled only when the dialog returned a non-empty number. A
                    ' cancel leaves both fields as they were and selects the text.
                    lblSalesDesc.Text = SalesObj.GetSalesName(txtSalesNo.Text.Trim)
                End If
            Else
                txtSalesNo.Focus()
                txtSalesNo.SelectAll()
            End If

            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomer.Click
        Try
            Dim frm As New frmLookupCustomer
            ' The customer list is filtered by the salesman number in the text box, which is empty
            ' when all salesmen are chosen.
            frm.View_By_Salesman = True
            frm.SalesmanNo = txtSalesNo.Text.Trim
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtCustNo.Text = frm.CustNo
                If txtCustNo.TextLength > 0 Then
                    lblCustName.Text = CustObj.GetCustomerName(txtCustNo.Text.Trim)

                End If
            Else
                txtCustNo.Focus()
                txtCustNo.SelectAll()
            End If

            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDetail.CellContentClick

    End Sub

    Private Sub dgDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.Click
        Try
            With Me.dgDetail
                ' Copies the clicked row into the Selected_ fields before toggling its tick. A
                ' failure here, such as no current row, is swallowed by the empty catch.
                Selected_Time = .Item("colTime", .CurrentRow.Index).Value
                Selected_Approved = .Item("colApproved", .CurrentRow.Index).Value
                Selected_Passwd = .Item("colPasswd", .CurrentRow.Index).Value
                Selected_Latitude = .Item("ColLatitude", .CurrentRow.Index).Value
                Selected_Longitude = .Item("ColLongtitude", .CurrentRow.Index).Value
                Selected_Row = .Item("ColAll", .CurrentRow.Index).Value

                ' Each click on a row flips its ColAll tick box.
                .Item("ColAll", .CurrentRow.Index).Value = Not Selected_Row

            End With

            ' The select-all box ends up ticked only if every row is ticked. The loop clears it
            ' and stops at the first unticked row.
            chbSelectAll.Checked = Not Selected_Row
            For Each dgr As DataGridViewRow In dgDetail.Rows
                If CBool(dgr.Cells("ColAll").Value) Then
                    chbSelectAll.Checked = True
                Else
                    chbSelectAll.Checked = False
                    Exit For
                End If
                Application.DoEvents()
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.DoubleClick

    End Sub

    Private Sub chbAllSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllSales.CheckedChanged

    End Sub

    Private Sub chbAllCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllCustomer.CheckedChanged

    End Sub

    Private Sub chbAllSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllSales.Click
        If chbAllSales.Checked Then
            txtSalesNo.Text = ""
            lblSalesDesc.Text = ""
        End If
        ' Ticking "all" clears the salesman and disables manual entry. Unticking enables entry
        ' again, with the fields left empty.
        txtSalesNo.Enabled = Not chbAllSales.Checked
        btnLookupSales.Enabled = Not chbAllSales.Checked
    End Sub

    Private Sub chbAllCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllCustomer.Click
        If chbAllCustomer.Checked Then
            txtCustNo.Text = ""
            lblCustName.Text = ""
        End If
        txtCustNo.Enabled = Not chbAllCustomer.Checked
        btnLookupCustomer.Enabled = Not chbAllCustomer.Checked
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Handled on Click, not CheckedChanged, so when dgDetail_Click sets Checked in code the rows
    ''' are not all re-ticked or cleared.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        For Each dgr As DataGridViewRow In dgDetail.Rows
            dgr.Cells("ColAll").Value = chbSelectAll.Checked
            Application.DoEvents()
        Next
    End Sub

    Private Sub View_Data()
        Dim i As Integer
        Try
            ' Status filter: -1 means both approved and not approved, 1 means approved only, and 0
            ' means not approved only. If neither box is ticked, i keeps its default of 0 and
            ' behaves like "not approved".
            If chbApproved.Checked = True AndAlso chbNotApproved.Checked = True Then
                i = -1
            ElseIf chbApproved.Checked = True Then
                i = 1
            ElseIf chbNotApproved.Checked = True Then
                i = 0
            End If

            dsData = New DataSet
            GPSOBJ.Select_GPSApproved(dsData, chbAllSales.Checked, txtSalesNo.Text.Trim, chbAllCustomer.Checked, txtCustNo.Text.Trim, CV.StringDateEN(dtDateFrom.Value, "/"), CV.StringTimeHHMM(dtTimeFrom.Value, ":"), i)
            ' The fill must create a table named "GPSApproved", or this line throws and View_Data
            ' shows the message.
            dgDetail.DataSource = dsData.Tables("GPSApproved").DefaultView


        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub View_Map()
        Try
            ' The coordinates are appended as "latitude,longitude". For example, 13.75 and 100.5
            ' give ".../place/13.75,100.5", which is opened with the system's default handler.
            System.Diagnostics.Process.Start(URL_Map & Selected_Latitude & "," & Selected_Longitude)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Map", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function GPS_Approved_All() As Boolean
        Try
            Dim SalesNo, CustNo, VisitedDate, Time, PwdHEX As String
            PwdHEX = ""
            Dim AllUpdated As Boolean = True

            For Each dgr As DataGridViewRow In dgDetail.Rows
                ' Only ticked rows are handled. Ticked rows that are already approved are skipped
                ' and do not affect AllUpdated.
                If CBool(dgr.Cells("ColAll").Value) Then
                    SalesNo = dgr.Cells("colSalesNo").Value
                    CustNo = dgr.Cells("colCustNo").Value
                    VisitedDate = dgr.Cells("colDate").Value
                    Time = dgr.Cells("colTime").Value

                    If Not dgr.Cells("colApproved").Value Then 'ถ้ายัง Approved ให้ทำการ Approved ต่อ

                        ' The first argument joins salesman and customer numbers with no separator
                        ' ("S01" and "C100" give "S01C100"). The second joins the visit date and
                        ' time with one space.
                        PwdHEX = GPSOBJ.HEX_PWD(SalesNo & CustNo, VisitedDate & " " & Time)
                        ' The visit is identified by salesman, customer, date and time. A False
                        ' result marks the batch as partly failed, but the loop still goes on to
                        ' later rows.
                        Result = GPSOBJ.Update_Approved_Password(SalesNo, CustNo, VisitedDate, Time, PwdHEX)
                        If Not Result Then AllUpdated = False
                    End If
                End If

                ' Keeps the UI responsive during long batches, which also lets other clicks run
                ' while the loop is still working.
                Application.DoEvents()
            Next

            ' Completing the loop returns True only when every update succeeded; otherwise the user
            ' is told and False is returned. An exception stops the loop part-way, returns
            ' False, and rows updated before it stay approved.
            Result = AllUpdated
            If Not Result Then
                Dim msg As String = "Some data could not be approved."
                MessageBox.Show(LanguageRM.Get_Language(msg), "GPS_Approved_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "GPS_Approved_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    Private Sub GPS_Approved_Confirm()
        Try
            Dim frm As New frmGPSApprovedConfirm

            ' The dialog's result is not read. Any approval happens inside that dialog.
            frm.ShowDialog()

            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GPS_Approved_Confirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block reloads the grid, even after an error, so changes made in the
            ' dialog appear. It does this only if the grid already had rows, and it uses the
            ' current filter controls.
            If dgDetail.Rows.Count <> 0 Then
                Me.View_Data()
            End If
        End Try

    End Sub
End Class
