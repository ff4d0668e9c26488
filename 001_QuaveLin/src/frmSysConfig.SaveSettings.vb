' Handles the system configuration form: it loads the settings, tracks unsaved edits and writes
' every setting back in one database transaction. On load, ShowSysConfData and the Show_ routines
' fill the controls, and _newrow records whether the main row already exists. The group permission
' then decides whether btnSave is enabled. btnSave_Click builds the main record from the controls,
' then calls each Save_ function in turn; a False result throws, so the shared Finally rolls the
' transaction back. The rSystemConf_ records are shared form state whose IsRecord flag selects
' update or insert, and IsModified ties typing, saving and closing together.
Imports System.Windows.Forms
Partial Public Class frmSysConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills txtPWDAndroid with a five-digit code computed from today's local date, then unmasks it
    ''' for one particular user ID or the Admin group. The code stays the same for a whole day and
    ''' changes when the date changes.
    ''' </summary>
    Private Sub Show_Password_delete_Android()
        Try
            Dim _NowPass As Integer
            Dim _NewPass As String

            ' Year plus month plus day, times 5435. For present-day years the sum is above 1840,
            ' so the product has at least eight digits and the Substring below stays in range.
            ' Different dates with the same sum, such as month 1 day 2 and month 2 day 1, give the
            ' same code.
            _NowPass = ((Now.Year + Now.Month) + Now.Day) * 5435
            _NewPass = _NowPass.ToString()

            ' Five characters starting at index 2, that is the third through seventh digits of the
            ' product.
            Me.txtPWDAndroid.Text = _NewPass.Substring(2, 5)
        Catch ex As Exception
            ' On any failure the box is left empty rather than holding a partial value.
            Me.txtPWDAndroid.Text = ""
            MessageBox.Show(ex.Message, "Show_Password_delete_Android", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an exception, so privileged users always get the field unmasked. The
            ' user ID check is case-insensitive because of ToLower, but the group name must match
            ' "Admin" exactly.
            If mDeclaration.Login_Account.UserID.ToLower.Equals("melvero") OrElse mDeclaration.Login_Account.GroupID.Equals("Admin") Then
                Me.txtPWDAndroid.PasswordChar = ""
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Prompts only when Use_Exit_Message_Approved is on and IsModified is set; answering No lets
    ''' the form close without saving.
    ''' </summary>
    Private Sub frmSysConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim res As DialogResult

        If Use_Exit_Message_Approved And Me.IsModified Then
            res = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If res = Windows.Forms.DialogResult.Cancel Then
                ' Cancel keeps the form open with the edits intact.
                e.Cancel = True
            ElseIf res = Windows.Forms.DialogResult.Yes Then
                ' PerformClick runs btnSave_Click synchronously, and that handler clears
                ' IsModified only after a successful commit.
                btnSave.PerformClick()
                ' A failed save leaves the flag set, so closing is cancelled rather than
                ' discarding the edits. The same happens when btnSave is disabled, because
                ' PerformClick does not raise Click on a disabled button.
                If Me.IsModified Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter acts like Tab, with SendKeys moving focus to the next control. Every other key except
    ''' Escape, Backspace included, marks the form as modified.
    ''' </summary>
    Private Sub frmSysConfig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Comparing Asc of the character with Keys.Enter works because Keys.Enter is 13, the
        ' carriage-return code; Keys.Escape is likewise 27, the escape character.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = False
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) <> Keys.Escape Then
            Me.IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. Labels are cleared and the language is set before data fills the
    ''' controls. The task identity must exist before Save_Log and the permission lookup that uses
    ''' _TaskID. IsModified is cleared last.
    ''' </summary>
    Private Sub frmSysConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim TextArray() As String
        ' Clears the controls matching "lb*" so lookup descriptions and dates start blank.
        ClearDataInForm(Me, "lb*")

        LanguageRM.Set_Language(Me)

        ' ShowSysConfData returns True when the main configuration row was found. _newrow is its
        ' negation and later makes btnSave_Click call AddSysConf instead of EditSysConf.
        _newrow = Not ShowSysConfData()
        Show_SystemConf_Online_Tracking()
        Show_SystemConf_Password()
        Show_SystemConf_Message()
        Show_SystemConf_Use_MultipleVatRate()
        Show_SystemConf_OnlineTrackingURL_BackOffice()
        Show_SystemConf_AutoResetDeviceTime()
        Show_SystemConf_Use_Salesman_Schedule()
        Show_SystemConf_PhotoPath_BackOffice()
        Show_SystemConf_Use_Printer_INCH()

        Show_Password_delete_Android()

        ' The title is split on '.', its first segment becomes the task ID and the first character
        ' of that segment becomes the main menu. For a title "A12.Settings", TaskID is "A12" and
        ' MainMenu "A". A title with no '.' makes the whole title the task ID, and an empty title
        ' makes Substring throw.
        TextArray = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = TextArray(0).Substring(0, 1)
            .TaskID = TextArray(0)
            _TaskID = .TaskID

            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' Relies on _TaskID, which is set just above.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Any one of create, modify or delete permission is enough to enable btnSave.
            If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Or .Deleted = RecordPermission.Allow Then
                Me.btnSave.Enabled = True
            Else
                Me.btnSave.Enabled = False
            End If
        End With

        'Hide Tabs 
        Me.tabSystemConf.TabPages.RemoveAt(1)
        ' Cleared after all loading so the form opens as unchanged, whatever the steps above did;
        ' LoadedForm then marks loading as finished.
        Me.IsModified = False
        LoadedForm = True
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps the radio buttons to one-letter codes and copies the text boxes into a SysConfType
    ''' record. It then writes that record and every extra setting inside one transaction.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rSysConf As SysConf.SysConfType
        Dim vattype As String
        Dim TargetType As String
        Dim PromBy As String
        Dim IsHeadOffice As Short

        ' Any state other than radioEV checked is saved as "IV".
        If Me.radioEV.Checked Then
            vattype = "EV"
        Else
            vattype = "IV"
        End If

        ' Q for RadioQty, A for RadioAmt, otherwise P, so P is the fallback when neither of the
        ' first two is checked.
        If Me.RadioQty.Checked Then
            TargetType = "Q"
        ElseIf Me.RadioAmt.Checked Then
            TargetType = "A"
        Else
            TargetType = "P"
        End If

        ' S for shop type, C for customer, otherwise A.
        If Me.rdoPromByShopType.Checked Then
            PromBy = "S"
        ElseIf Me.rdoPromByCustmer.Checked Then
            PromBy = "C"
        Else
            PromBy = "A"
        End If

        ' Stored as 0 for a branch and 1 in every other case.
        If Me.RadioBranch.Checked Then
            IsHeadOffice = 0
        Else
            IsHeadOffice = 1
        End If

        Try
        With rSysConf
            .VATTYPE = vattype
            .TargetType = TargetType
            .PromBy = PromBy
            ' CDbl throws on empty or non-numeric text. This happens before BEGIN_TRANS, so the
            ' error is shown and nothing is written.
            .TaxRate = CDbl(Me.txtTaxRate.Text)
            .SaftyFactor = CDbl(Me.txtSaftyFactor.Text)
            .Password = Me.txtPassword.Text
            .DiscPromByItem1 = Me.txtDiscPromByItemNo1.Text
            .DiscPromByItem2 = Me.txtDiscPromByItemNo2.Text
            .DiscPromByItem3 = Me.txtDiscPromByItemNo3.Text
            .DiscPromByGroup1 = Me.txtDiscPromByGroupNo1.Text
            .DiscPromByGroup2 = Me.txtDiscPromByGroupNo2.Text
            .DiscPromByGroup3 = Me.txtDiscPromByGroupNo3.Text
            .FreeItemPromByItem1 = Me.txtFreePromByItemNo1.Text
            .FreeItemPromByItem2 = Me.txtFreePromByItemNo2.Text
            .FreeItemPromByItem3 = Me.txtFreePromByItemNo3.Text
            .FreeItemPromByGroup1 = Me.txtFreePromByGroupNo1.Text
            .FreeItemPromByGroup2 = Me.txtFreePromByGroupNo2.Text
            .FreeItemPromByGroup3 = Me.txtFreePromByGroupNo3.Text
            .DirectShipPromByItem1 = Me.txtDirectShipPromByItemNo1.Text
            .DirectShipPromByItem2 = Me.txtDirectShipPromByItemNo2.Text
            .DirectShipPromByItem3 = Me.txtDirectShipPromByItemNo3.Text
            .DirectShipPromByGroup1 = Me.txtDirectShipPromByGroupNo1.Text
            .DirectShipPromByGroup2 = Me.txtDirectShipPromByGroupNo2.Text
            .DirectShipPromByGroup3 = Me.txtDirectShipPromByGroupNo3.Text
            ' Convert.ToInt16 throws if the up-down value lies outside the Int16 range.
            .NumOrder = Convert.ToInt16(Me.NumOrderUpDown.Value)
            .IsHeadOffice = IsHeadOffice
        End With

            Call SysConfObj.BEGIN_TRANS()
            ' A changed VAT type, compared case-insensitively, deletes the main row and inserts
            ' the new record instead of editing it. Otherwise _newrow chooses between insert and
            ' update.
            If vattype.ToUpper <> _old_vattype.ToUpper Then
                Call SysConfObj.Delete_SysConf()
                Call SysConfObj.AddSysConf(rSysConf)
            Else
                If _newrow Then
                    Call SysConfObj.AddSysConf(rSysConf)
                Else
                    Call SysConfObj.EditSysConf(rSysConf)
                End If
            End If
            ' Each Save_ function shows its own error and returns False. Throwing here skips the
            ' commit and jumps to Catch, so the user sees that message and then a second one
            ' naming the step.
            If Not Save_SystemConf_Online_Tracking() Then Throw New Exception("Save_SystemConf_Online_Tracking")
            If Not Save_SystemConf_Password() Then Throw New Exception("Save_SystemConf_Password")
            If Not Save_SystemConf_Message() Then Throw New Exception("Save_SystemConf_Message")
            If Not Save_Use_MultipleVatRate() Then Throw New Exception("Save_Use_MultipleVatRate")
            If Not Save_SystemConf_Use_Salesman_Schedule() Then Throw New Exception("Save_SystemConf_Use_Salesman_Schedule")
            If Not Save_SystemConf_Use_Printer_INCH() Then Throw New Exception("Save_SystemConf_Use_Printer_INCH")
            ' Reached only when the main record and all six extra settings were written.
            Call SysConfObj.COMMIT_TRANS()
            ' The rows this save inserted now exist, so the next save edits them.
            _newrow = False
            ' Set only after the commit, so a rolled-back save leaves these flags unchanged and
            ' the next attempt inserts again.
            rSystemConf_Online_Tracking.IsRecord = True
            rSystemConf_FirstTripPWD.IsRecord = True
            rSystemConf_ExitPWD.IsRecord = True
            rSystemConf_CountStockPWD.IsRecord = True
            rSystemConf_MessageSalesToSales.IsRecord = True
            rSystemConf_Use_MultipleVatRate.IsRecord = True
            rSystemConf_Use_Salesman_Schedule.IsRecord = True
            rSystemConf_Use_Printer_INCH.IsRecord = True
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The configuration has been successfully updated."), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' The only place IsModified is cleared on save; FormClosing depends on this to tell
            ' success from failure.
            Me.IsModified = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Config", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure, so any transaction still open, such as one left by a
            ' thrown step, is rolled back.
            If SysConfObj.Exist_Transaction Then SysConfObj.ROLLBACK_TRANS()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the online-tracking switch and interval as one record, both values encrypted. When
    ''' IsRecord is False it first takes a Seq from Get_MaxSeq and sets PropertyName, so
    ''' Save_SystemConf inserts; otherwise only the values change. Value3 is left untouched here,
    ''' unlike in the other savers.
    ''' </summary>
    Private Function Save_SystemConf_Online_Tracking() As Boolean
        Dim bResult As Boolean = False
        Try
            With rSystemConf_Online_Tracking
                If .IsRecord Then
                    ' The switch is stored as an encrypted "1" or "0".
                    .Value1 = S3DES.EncryptData(IIf(Me.chbUseOnlineTracking.Checked, "1", "0"))
                    ' The interval is the up-down value's ToString, encrypted.
                    .Value2 = S3DES.EncryptData(Me.nudOnlineTrackingTime.Value.ToString)
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_Online_Tracking
                    .Value1 = S3DES.EncryptData(IIf(Me.chbUseOnlineTracking.Checked, "1", "0"))
                    .Value2 = S3DES.EncryptData(Me.nudOnlineTrackingTime.Value.ToString)
                End If
                bResult = SysConfObj.Save_SystemConf(rSystemConf_Online_Tracking)
            End With
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_SystemConf_Online_Tracking", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Saves the first-trip, exit and count-stock passwords as three separate records. bResult
    ''' is False if any of the three saves fails.
    ''' </summary>
    Private Function Save_SystemConf_Password() As Boolean
        Dim bResult As Boolean = False
        Try

            With rSystemConf_FirstTripPWD
                If .IsRecord Then
                    ' Stored trimmed and not encrypted, unlike the other settings; Value2 and
                    ' Value3 are blanked.
                    .Value1 = Me.txtFirstTripPWD.Text.Trim
                    .Value2 = ""
                    .Value3 = ""
                Else
                    ' A new record gets the next sequence number and its property name before
                    ' being saved.
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_FirstTripPWD
                    .Value1 = Me.txtFirstTripPWD.Text.Trim
                    .Value2 = ""
                    .Value3 = ""
                End If
                bResult = SysConfObj.Save_SystemConf(rSystemConf_FirstTripPWD)
            End With

            With rSystemConf_ExitPWD
                If .IsRecord Then
                    .Value1 = Me.txtExitPWD.Text.Trim
                    .Value2 = ""
                    .Value3 = ""
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_ExitPWD
                    .Value1 = Me.txtExitPWD.Text.Trim
                    .Value2 = ""
                    .Value3 = ""
                End If
                ' Save_SystemConf is placed before AndAlso, so it runs even when the first save
                ' failed; with False then True the result is True AndAlso False, which is False.
                bResult = SysConfObj.Save_SystemConf(rSystemConf_ExitPWD) AndAlso bResult
            End With
            'add new Password Stock'
            With rSystemConf_CountStockPWD
                If .IsRecord Then
                    .Value1 = Me.txtCountStockPWD.Text.Trim
                    .Value2 = ""
                    .Value3 = ""
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_CountStockPWD
                    .Value1 = Me.txtCountStockPWD.Text.Trim
                    .Value2 = ""
                    .Value3 = ""
                End If
                ' Same pattern, so the function returns True only when all three saves returned
                ' True.
                bResult = SysConfObj.Save_SystemConf(rSystemConf_CountStockPWD) AndAlso bResult
            End With

        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_SystemConf_Password", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Stores the sales-to-sales messaging checkbox as an encrypted 1 or 0 with Value2 and Value3
    ''' cleared. IsRecord picks update or insert as in the other savers.
    ''' </summary>
    Private Function Save_SystemConf_Message() As Boolean
        Dim bResult As Boolean = False
        Try

            With rSystemConf_MessageSalesToSales
                If .IsRecord Then
                    .Value1 = S3DES.EncryptData(IIf(Me.chbUseMessageSalestoSales.Checked, 1, 0))
                    .Value2 = ""
                    .Value3 = ""
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_UseMessageSalesToSales
                    .Value1 = S3DES.EncryptData(IIf(Me.chbUseMessageSalestoSales.Checked, 1, 0))
                    .Value2 = ""
                    .Value3 = ""
                End If
                ' The result of this single save becomes the function's result.
                bResult = SysConfObj.Save_SystemConf(rSystemConf_MessageSalesToSales)
            End With

        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_SystemConf_Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Same pattern for the salesman-schedule checkbox: an encrypted 1 or 0, inserted with a new
    ''' Seq when no record exists yet.
    ''' </summary>
    Private Function Save_SystemConf_Use_Salesman_Schedule() As Boolean
        Dim bResult As Boolean = False
        Try


            With rSystemConf_Use_Salesman_Schedule
                If .IsRecord Then
                    .Value1 = S3DES.EncryptData(IIf(Me.chbUseSalemanbySchedule.Checked, 1, 0))
                    .Value2 = ""
                    .Value3 = ""
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_Use_Salesman_Schedule
                    .Value1 = S3DES.EncryptData(IIf(Me.chbUseSalemanbySchedule.Checked, 1, 0))
                    .Value2 = ""
                    .Value3 = ""
                End If
                bResult = SysConfObj.Save_SystemConf(rSystemConf_Use_Salesman_Schedule)
            End With

        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_SystemConf_Use_Salesman_Schedule", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Same pattern for the multiple VAT rate checkbox, saved as an encrypted 1 or 0.
    ''' </summary>
    Private Function Save_Use_MultipleVatRate() As Boolean
        Dim bResult As Boolean = False
        Try


            With rSystemConf_Use_MultipleVatRate
                If .IsRecord Then
                    .Value1 = S3DES.EncryptData(IIf(ChkUse_MultipleVatRate.Checked, 1, 0))
                    .Value2 = ""
                    .Value3 = ""
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_Use_MultipleVatRate
                    .Value1 = S3DES.EncryptData(IIf(ChkUse_MultipleVatRate.Checked, 1, 0))
                    .Value2 = ""
                    .Value3 = ""
                End If
                bResult = SysConfObj.Save_SystemConf(rSystemConf_Use_MultipleVatRate)
            End With

        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_SystemConf_Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return bResult
    End Function

    Private Function Save_OnlineTrackingURL_BackOffice() As Boolean
        Return False
    End Function

    Private Function Save_AutoResetDeviceTime() As Boolean
        Return False
    End Function

    Private Function Save_PhotoPath_BackOffice() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Stores the printer width as an encrypted "4" when rdoUse4Inch is checked and "3" in every
    ''' other case.
    ''' </summary>
    Private Function Save_SystemConf_Use_Printer_INCH() As Boolean
        Dim bResult As Boolean = False
        Try
            With rSystemConf_Use_Printer_INCH
                If .IsRecord Then
                    If rdoUse4Inch.Checked Then
                        .Value1 = S3DES.EncryptData("4")
                    Else
                        .Value1 = S3DES.EncryptData("3")
                    End If
                    .Value2 = ""
                    .Value3 = ""
                Else
                    .Seq = SysConfObj.Get_MaxSeq
                    .PropertyName = PropertyName_Use_Printer_INCH
                    If rdoUse4Inch.Checked Then
                        .Value1 = S3DES.EncryptData("4")
                    Else
                        .Value1 = S3DES.EncryptData("3")
                    End If
                    .Value2 = ""
                    .Value3 = ""
                End If
                ' Both branches reach this one save; IsRecord decides whether it updates or
                ' inserts.
                bResult = SysConfObj.Save_SystemConf(rSystemConf_Use_Printer_INCH)
            End With

        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Save_SystemConf_Use_Printer_INCH", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Rejects a key when the current text with that key appended would not be numeric, and always
    ''' lets Backspace (Chr(8)) through. For text "12", "5" gives "125" and is accepted, while "a"
    ''' gives "12a" and is dropped. The test appends at the end, whatever the caret position.
    ''' </summary>
    Private Sub txtTaxRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxRate.KeyPress
        If IsNumeric(Me.txtTaxRate.Text & e.KeyChar) = False And e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the tax rate box.
    ''' </summary>
    Private Sub txtSaftyFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSaftyFactor.KeyPress
        If IsNumeric(Me.txtSaftyFactor.Text & e.KeyChar) = False And e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each lookup button passes its row's number box, description label, start and end date labels
    ''' and checkbox to LookupProm, with a three-letter type code. The three discount item rows use
    ''' "DCI".
    ''' </summary>
    Private Sub btnLookupDiscPromByItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByItem1.Click
        Call LookupProm(Me.txtDiscPromByItemNo1, Me.lbDiscPromByItemDesc1, Me.lbDiscPromByItemStartDate1, Me.lbDiscPromByItemEndDate1, Me.chkDiscPromByItemAlway1, "DCI")
    End Sub

    Private Sub btnLookupDiscPromByItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByItem2.Click
        Call LookupProm(Me.txtDiscPromByItemNo2, Me.lbDiscPromByItemDesc2, Me.lbDiscPromByItemStartDate2, Me.lbDiscPromByItemEndDate2, Me.chkDiscPromByItemAlway2, "DCI")
    End Sub

    Private Sub btnLookupDiscPromByItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByItem3.Click
        Call LookupProm(Me.txtDiscPromByItemNo3, Me.lbDiscPromByItemDesc3, Me.lbDiscPromByItemStartDate3, Me.lbDiscPromByItemEndDate3, Me.chkDiscPromByItemAlway3, "DCI")
    End Sub

    ''' <summary>
    ''' The discount group rows use "DCG" with the matching row controls.
    ''' </summary>
    Private Sub btnLookupDiscPromByGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByGroup1.Click
        Call LookupProm(Me.txtDiscPromByGroupNo1, Me.lbDiscPromByGroupDesc1, Me.lbDiscPromByGroupStartDate1, Me.lbDiscPromByGroupEndDate1, Me.chkDiscPromByGroupAlway1, "DCG")
    End Sub

    Private Sub btnLookupDiscPromByGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByGroup2.Click
        Call LookupProm(Me.txtDiscPromByGroupNo2, Me.lbDiscPromByGroupDesc2, Me.lbDiscPromByGroupStartDate2, Me.lbDiscPromByGroupEndDate2, Me.chkDiscPromByGroupAlway2, "DCG")
    End Sub

    Private Sub btnLookupDiscPromByGroup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDiscPromByGroup3.Click
        Call LookupProm(Me.txtDiscPromByGroupNo3, Me.lbDiscPromByGroupDesc3, Me.lbDiscPromByGroupStartDate3, Me.lbDiscPromByGroupEndDate3, Me.chkDiscPromByGroupAlway3, "DCG")
    End Sub

    ''' <summary>
    ''' The free item rows use "FRI".
    ''' </summary>
    Private Sub btnLookupFreePromByItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByItem1.Click
        Call LookupProm(Me.txtFreePromByItemNo1, Me.lbFreePromByItemDesc1, Me.lbFreePromByItemStartDate1, Me.lbFreePromByItemEndDate1, Me.chkFreePromByItemAlway1, "FRI")
    End Sub

    Private Sub btnLookupFreePromByItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByItem2.Click
        Call LookupProm(Me.txtFreePromByItemNo2, Me.lbFreePromByItemDesc2, Me.lbFreePromByItemStartDate2, Me.lbFreePromByItemEndDate2, Me.chkFreePromByItemAlway2, "FRI")
    End Sub

    Private Sub btnLookupFreePromByItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByItem3.Click
        Call LookupProm(Me.txtFreePromByItemNo3, Me.lbFreePromByItemDesc3, Me.lbFreePromByItemStartDate3, Me.lbFreePromByItemEndDate3, Me.chkFreePromByItemAlway3, "FRI")
    End Sub

    ''' <summary>
    ''' The free group rows use "FRG".
    ''' </summary>
    Private Sub btnLookupFreePromByGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByGroup1.Click
        Call LookupProm(Me.txtFreePromByGroupNo1, Me.lbFreePromByGroupDesc1, Me.lbFreePromByGroupStartDate1, Me.lbFreePromByGroupEndDate1, Me.chkFreePromByGroupAlway1, "FRG")
    End Sub

    Private Sub btnLookupFreePromByGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByGroup2.Click
        Call LookupProm(Me.txtFreePromByGroupNo2, Me.lbFreePromByGroupDesc2, Me.lbFreePromByGroupStartDate2, Me.lbFreePromByGroupEndDate2, Me.chkFreePromByGroupAlway2, "FRG")
    End Sub

    Private Sub btnLookupFreePromByGroup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByGroup3.Click
        Call LookupProm(Me.txtFreePromByGroupNo3, Me.lbFreePromByGroupDesc3, Me.lbFreePromByGroupStartDate3, Me.lbFreePromByGroupEndDate3, Me.chkFreePromByGroupAlway3, "FRG")
    End Sub

    ''' <summary>
    ''' The direct-ship item rows use "DSI".
    ''' </summary>
    Private Sub btnLookupDirectShipPromByItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByItem1.Click
        Call LookupProm(Me.txtDirectShipPromByItemNo1, Me.lbDirectShipPromByItemDesc1, Me.lbDirectShipPromByItemStartDate1, Me.lbDirectShipPromByItemEndDate1, Me.chkDirectShipPromByItemAlway1, "DSI")
    End Sub

    ''' <summary>
    ''' Row 2 follows the same pattern as row 1 with its own controls.
    ''' </summary>
    Private Sub btnLookupDirectShipPromByItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByItem2.Click
        Call LookupProm(Me.txtDirectShipPromByItemNo2, Me.lbDirectShipPromByItemDesc2, Me.lbDirectShipPromByItemStartDate2, Me.lbDirectShipPromByItemEndDate2, Me.chkDirectShipPromByItemAlway2, "DSI")
    End Sub

End Class
