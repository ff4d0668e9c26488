' Loads the stored system settings into this form's controls and lets the user pick promotions
' from a lookup dialog. ShowSysConfData reads the first configuration row and maps its code
' letters to radio buttons. It gives defaults for null numbers and text, and for each of eighteen
' promotion slots copies the stored number into a text box, then calls ShowPromInfo to fill that
' slot's description, dates and always box. LookupProm sends a number picked in the dialog through
' the same ShowPromInfo. The Show_SystemConf_* routines with bodies each load one named setting
' into a SysConf.SystemConf field, set controls from it or fall back to defaults when no record
' exists, and show any exception in a message box.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmSysConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' There is no getter, so the value can only be read back through the _GroupID field.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Like GroupID, the value is only stored, here in the _TaskID field.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Queries the promotion header for this type and the number now in the text box, and fills the
    ''' slot's label, date labels and check box from the first matching row. If nothing matches, the
    ''' controls keep whatever they showed before.
    ''' </summary>
    Private Sub ShowPromInfo(ByRef refTxtPromNo As System.Windows.Forms.TextBox, _
                                ByRef refLabelDesc As System.Windows.Forms.Label, _
                                ByRef reflbStartDate As System.Windows.Forms.Label, _
                                ByRef reflbEndDate As System.Windows.Forms.Label, _
                                ByRef refChkAlway As System.Windows.Forms.CheckBox, _
                                ByVal iPromType As String)
        Dim ds As New DataSet
        ds = PromObj.GetPromHeaderByTypeByPromNo(iPromType, refTxtPromNo.Text)
        ' Only row 0 is used; if the query returns more rows, the rest are ignored.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dr As DataRow = ds.Tables(0).Rows(0)
            refLabelDesc.Text = dr("PromDesc")
            ' Both dates pass through FormatDateToDDMMYY before they are shown, so the labels hold
            ' formatted text, not raw date values.
            reflbStartDate.Text = FormatDateToDDMMYY(dr("StartDate"))
            reflbEndDate.Text = FormatDateToDDMMYY(dr("EndDate"))
            ' The Alway column is converted implicitly to the check box's Boolean state.
            refChkAlway.Checked = dr("Alway")
        End If
    End Sub
    ''' <summary>
    ''' Opens the lookup dialog filtered by promotion type. When the user confirms, the dialog's
    ''' current grid row supplies the number, and ShowPromInfo fills the rest of the slot.
    ''' Cancelling leaves the slot unchanged.
    ''' </summary>
    Private Sub LookupProm(ByRef refTxtPromNo As System.Windows.Forms.TextBox, _
                                ByRef refLabelDesc As System.Windows.Forms.Label, _
                                ByRef reflbStartDate As System.Windows.Forms.Label, _
                                ByRef reflbEndDate As System.Windows.Forms.Label, _
                                ByRef refChkAlway As System.Windows.Forms.CheckBox, _
                                ByVal iPromType As String)
        Dim f As New frmLookupProm
        f.PromotionType = iPromType
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then

            With f
                ' The number must be written before ShowPromInfo runs, because that method reads
                ' it back from refTxtPromNo.Text to query the header.
                refTxtPromNo.Text = .PromGrid.Item(.PromGrid.Row, "colPromNo")
                ShowPromInfo(refTxtPromNo, refLabelDesc, reflbStartDate, reflbEndDate, refChkAlway, iPromType)

                ' Focus goes back to the number box so the user can continue from the slot just
                ' filled.
                refTxtPromNo.Focus()
            End With
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
        ' both the OK and cancel paths.
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Returns True after filling the controls from the first configuration row, and False without
    ''' touching any control when the table is empty. The result is kept in the dt field.
    ''' </summary>
    Private Function ShowSysConfData() As Boolean
        dt = SysConfObj.GetSysConf()
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)
            ' Any VAT type other than EV selects IV, and _old_vattype records the same code so
            ' later code can compare against the value loaded here.
            If dr("VATType") = "EV" Then
                radioEV.Checked = True
                _old_vattype = "EV"
            Else
                radioIV.Checked = True
                _old_vattype = "IV"
            End If
            ' A null TargetType leaves the three target radios in their current state. Q selects
            ' quantity, A selects amount, and any other code, for example P, selects points.
            If Not IsDBNull(dr("TargetType")) Then
                If dr("TargetType") = "Q" Then
                    RadioQty.Checked = True
                ElseIf dr("TargetType") = "A" Then
                    RadioAmt.Checked = True
                Else
                    RadioPoint.Checked = True
                End If
            End If
            ' PromBy follows the same pattern: S selects shop type, C selects customer, any other
            ' non-null code selects all, and null changes nothing.
            If Not IsDBNull(dr("PromBy")) Then
                If dr("PromBy") = "S" Then
                    rdoPromByShopType.Checked = True
                ElseIf dr("PromBy") = "C" Then
                    rdoPromByCustmer.Checked = True
                Else
                    rdoPromByAll.Checked = True
                End If
            End If
            ' IsHeadOffice is read as a Boolean; exactly one of the two radios is checked.
            If dr("IsHeadOffice") Then RadioHeadOffice.Checked = True Else RadioBranch.Checked = True
            ' IIf evaluates both branches, which is harmless here because reading a DBNull column
            ' does not throw. A null tax rate shows as 0.
            txtTaxRate.Text = IIf(IsDBNull(dr("TaxRate")), 0, dr("TaxRate"))
            txtSaftyFactor.Text = IIf(IsDBNull(dr("SaftyFactor")), 0, dr("SaftyFactor"))
            ' A null password shows as an empty box rather than failing.
            txtPassword.Text = IIf(IsDBNull(dr("Password")), "", dr("Password"))

            ' Each of the eighteen slots follows the same steps: a null column skips the slot,
            ' leaving it blank; otherwise the number is set first and ShowPromInfo then looks it
            ' up. The type code must match the column family, here DCI for item discounts.
            If Not IsDBNull(dr("DiscPromByItem1")) Then
                txtDiscPromByItemNo1.Text = dr("DiscPromByItem1")
                ShowPromInfo(txtDiscPromByItemNo1, lbDiscPromByItemDesc1, lbDiscPromByItemStartDate1, lbDiscPromByItemEndDate1, chkDiscPromByItemAlway1, "DCI")
            End If
            If Not IsDBNull(dr("DiscPromByItem2")) Then
                txtDiscPromByItemNo2.Text = dr("DiscPromByItem2")
                ShowPromInfo(txtDiscPromByItemNo2, lbDiscPromByItemDesc2, lbDiscPromByItemStartDate2, lbDiscPromByItemEndDate2, chkDiscPromByItemAlway2, "DCI")
            End If
            If Not IsDBNull(dr("DiscPromByItem3")) Then
                txtDiscPromByItemNo3.Text = dr("DiscPromByItem3")
                ShowPromInfo(txtDiscPromByItemNo3, lbDiscPromByItemDesc3, lbDiscPromByItemStartDate3, lbDiscPromByItemEndDate3, chkDiscPromByItemAlway3, "DCI")
            End If

            ' Group discount slots use type DCG, so a number is looked up only among that type's
            ' headers.
            If Not IsDBNull(dr("DiscPromByGroup1")) Then
                txtDiscPromByGroupNo1.Text = dr("DiscPromByGroup1")
                ShowPromInfo(txtDiscPromByGroupNo1, lbDiscPromByGroupDesc1, lbDiscPromByGroupStartDate1, lbDiscPromByGroupEndDate1, chkDiscPromByGroupAlway1, "DCG")
            End If
            If Not IsDBNull(dr("DiscPromByGroup2")) Then
                txtDiscPromByGroupNo2.Text = dr("DiscPromByGroup2")
                ShowPromInfo(txtDiscPromByGroupNo2, lbDiscPromByGroupDesc2, lbDiscPromByGroupStartDate2, lbDiscPromByGroupEndDate2, chkDiscPromByGroupAlway2, "DCG")
            End If
            If Not IsDBNull(dr("DiscPromByGroup3")) Then
                txtDiscPromByGroupNo3.Text = dr("DiscPromByGroup3")
                ShowPromInfo(txtDiscPromByGroupNo3, lbDiscPromByGroupDesc3, lbDiscPromByGroupStartDate3, lbDiscPromByGroupEndDate3, chkDiscPromByGroupAlway3, "DCG")
            End If

            ' Free-item slots by item use type FRI.
            If Not IsDBNull(dr("FreeItemPromByItem1")) Then
                txtFreePromByItemNo1.Text = dr("FreeItemPromByItem1")
                ShowPromInfo(txtFreePromByItemNo1, lbFreePromByItemDesc1, lbFreePromByItemStartDate1, lbFreePromByItemEndDate1, chkFreePromByItemAlway1, "FRI")
            End If
            If Not IsDBNull(dr("FreeItemPromByItem2")) Then
                txtFreePromByItemNo2.Text = dr("FreeItemPromByItem2")
                ShowPromInfo(txtFreePromByItemNo2, lbFreePromByItemDesc2, lbFreePromByItemStartDate2, lbFreePromByItemEndDate2, chkFreePromByItemAlway2, "FRI")
            End If
            If Not IsDBNull(dr("FreeItemPromByItem3")) Then
                txtFreePromByItemNo3.Text = dr("FreeItemPromByItem3")
                ShowPromInfo(txtFreePromByItemNo3, lbFreePromByItemDesc3, lbFreePromByItemStartDate3, lbFreePromByItemEndDate3, chkFreePromByItemAlway3, "FRI")
            End If

            ' Free-item slots by group use type FRG.
            If Not IsDBNull(dr("FreeItemPromByGroup1")) Then
                txtFreePromByGroupNo1.Text = dr("FreeItemPromByGroup1")
                ShowPromInfo(txtFreePromByGroupNo1, lbFreePromByGroupDesc1, lbFreePromByGroupStartDate1, lbFreePromByGroupEndDate1, chkFreePromByGroupAlway1, "FRG")
            End If
            If Not IsDBNull(dr("FreeItemPromByGroup2")) Then
                txtFreePromByGroupNo2.Text = dr("FreeItemPromByGroup2")
                ShowPromInfo(txtFreePromByGroupNo2, lbFreePromByGroupDesc2, lbFreePromByGroupStartDate2, lbFreePromByGroupEndDate2, chkFreePromByGroupAlway2, "FRG")
            End If
            If Not IsDBNull(dr("FreeItemPromByGroup3")) Then
                txtFreePromByGroupNo3.Text = dr("FreeItemPromByGroup3")
                ShowPromInfo(txtFreePromByGroupNo3, lbFreePromByGroupDesc3, lbFreePromByGroupStartDate3, lbFreePromByGroupEndDate3, chkFreePromByGroupAlway3, "FRG")
            End If


            ' Direct-ship slots by item use DSI, and the next three, by group, use DSG.
            If Not IsDBNull(dr("DirectShipPromByItem1")) Then
                txtDirectShipPromByItemNo1.Text = dr("DirectShipPromByItem1")
                ShowPromInfo(txtDirectShipPromByItemNo1, lbDirectShipPromByItemDesc1, lbDirectShipPromByItemStartDate1, lbDirectShipPromByItemEndDate1, chkDirectShipPromByItemAlway1, "DSI")
            End If
            If Not IsDBNull(dr("DirectShipPromByItem2")) Then
                txtDirectShipPromByItemNo2.Text = dr("DirectShipPromByItem2")
                ShowPromInfo(txtDirectShipPromByItemNo2, lbDirectShipPromByItemDesc2, lbDirectShipPromByItemStartDate2, lbDirectShipPromByItemEndDate2, chkDirectShipPromByItemAlway2, "DSI")
            End If
            If Not IsDBNull(dr("DirectShipPromByItem3")) Then
                txtDirectShipPromByItemNo3.Text = dr("DirectShipPromByItem3")
                ShowPromInfo(txtDirectShipPromByItemNo3, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemStartDate3, lbDirectShipPromByItemEndDate3, chkDirectShipPromByItemAlway3, "DSI")
            End If

            If Not IsDBNull(dr("DirectShipPromByGroup1")) Then
                txtDirectShipPromByGroupNo1.Text = dr("DirectShipPromByGroup1")
                ShowPromInfo(txtDirectShipPromByGroupNo1, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupStartDate1, lbDirectShipPromByGroupEndDate1, chkDirectShipPromByGroupAlway1, "DSG")
            End If
            If Not IsDBNull(dr("DirectShipPromByGroup2")) Then
                txtDirectShipPromByGroupNo2.Text = dr("DirectShipPromByGroup2")
                ShowPromInfo(txtDirectShipPromByGroupNo2, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupStartDate2, lbDirectShipPromByGroupEndDate2, chkDirectShipPromByGroupAlway2, "DSG")
            End If
            If Not IsDBNull(dr("DirectShipPromByGroup3")) Then
                txtDirectShipPromByGroupNo3.Text = dr("DirectShipPromByGroup3")
                ShowPromInfo(txtDirectShipPromByGroupNo3, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupStartDate3, lbDirectShipPromByGroupEndDate3, chkDirectShipPromByGroupAlway3, "DSG")
            End If

            ' A null NumOrder shows as 1. A stored value outside the control's Minimum to Maximum
            ' range makes NumericUpDown throw ArgumentOutOfRangeException, which this function
            ' does not catch.
            NumOrderUpDown.Value = IIf(IsDBNull(dr("NumOrder")), 1, dr("NumOrder"))
            Return True
        Else
            Return False
        End If
    End Function
#Region "System Config Online Tracking"
    ''' <summary>
    ''' Loads the online tracking setting: Value1 drives the check box and Value2 the time. With no
    ''' record, the defaults are unchecked and 60.
    ''' </summary>
    Private Sub Show_SystemConf_Online_Tracking()
        Try
            ' A new object is created on each call, so the field holds only what Get_SystemConf
            ' loads for this property name and no values left from an earlier load.
            rSystemConf_Online_Tracking = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_Online_Tracking, PropertyName_Online_Tracking)
            With rSystemConf_Online_Tracking
                If .IsRecord Then
                    chbUseOnlineTracking.Checked = CV.Boolean(.Value1)
                    ' A Value2 outside the up-down control's range throws, and the Catch below
                    ' reports it.
                    nudOnlineTrackingTime.Value = CV.Integer(.Value2)
                Else
                    chbUseOnlineTracking.Checked = False
                    nudOnlineTrackingTime.Value = 60
                End If
            End With

        Catch ex As Exception
            ' The caption names the routine, so the user can tell which loader failed.
            MessageBox.Show(ex.Message, "Show_SystemConf_Online_Tracking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "SystemConf Passoword"
    ''' <summary>
    ''' Loads three password settings in a fixed order under one Try. An exception in an earlier one
    ''' skips the ones after it, which then keep their previous text.
    ''' </summary>
    Private Sub Show_SystemConf_Password()
        Try
            rSystemConf_FirstTripPWD = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_FirstTripPWD, PropertyName_FirstTripPWD)
            With rSystemConf_FirstTripPWD
                If .IsRecord Then
                    txtFirstTripPWD.Text = CV.String(.Value1)
                Else
                    txtFirstTripPWD.Text = ""
                End If
            End With

            ' Each setting gets its own SysConf.SystemConf field, so the exit password is held
            ' apart from the first trip password.
            rSystemConf_ExitPWD = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_ExitPWD, PropertyName_ExitPWD)
            With rSystemConf_ExitPWD
                If .IsRecord Then
                    txtExitPWD.Text = CV.String(.Value1)
                Else
                    txtExitPWD.Text = ""
                End If
            End With

            rSystemConf_CountStockPWD = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_CountStockPWD, PropertyName_CountStockPWD)
            With rSystemConf_CountStockPWD
                If .IsRecord Then
                    txtCountStockPWD.Text = CV.String(.Value1)
                Else
                    txtCountStockPWD.Text = ""
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConf_Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "System Conf use Multiple Vat Rate"
    ''' <summary>
    ''' Sets the multiple VAT rate box from Value1 through CV.Bit, and leaves it unchecked when no
    ''' record exists.
    ''' </summary>
    Private Sub Show_SystemConf_Use_MultipleVatRate()
        Try
            rSystemConf_Use_MultipleVatRate = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_Use_MultipleVatRate, PropertyName_Use_MultipleVatRate)
            With rSystemConf_Use_MultipleVatRate
                If .IsRecord Then
                    ChkUse_MultipleVatRate.Checked = CV.Bit(.Value1)
                Else
                    ChkUse_MultipleVatRate.Checked = False
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConf_Use_MultipleVatRate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "System Conf Online Tracking Url"
    ''' <summary>
    ''' The body is empty, so calling it leaves the form unchanged.
    ''' </summary>
    Private Sub Show_SystemConf_OnlineTrackingURL_BackOffice()
    End Sub
#End Region

#Region "System Conf use Auto Reset Device time"
    ''' <summary>
    ''' The body is empty; calling it has no effect.
    ''' </summary>
    Private Sub Show_SystemConf_AutoResetDeviceTime()
    End Sub
#End Region

#Region "System Conf Message Sales to Sales"
    ''' <summary>
    ''' Loads the sales-to-sales message setting into its check box, which stays unchecked when
    ''' there is no record.
    ''' </summary>
    Private Sub Show_SystemConf_Message()
        Try
            rSystemConf_MessageSalesToSales = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_MessageSalesToSales, PropertyName_UseMessageSalesToSales)
            With rSystemConf_MessageSalesToSales
                If .IsRecord Then
                    chbUseMessageSalestoSales.Checked = CV.Bit(.Value1)
                Else
                    chbUseMessageSalestoSales.Checked = False
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConf_Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "System COnf Use Salesman by Schedule"
    ''' <summary>
    ''' Loads the salesman schedule setting. It works the same way as the message setting, with its
    ''' own field and property name.
    ''' </summary>
    Private Sub Show_SystemConf_Use_Salesman_Schedule()
        Try
            rSystemConf_Use_Salesman_Schedule = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_Use_Salesman_Schedule, PropertyName_Use_Salesman_Schedule)
            With rSystemConf_Use_Salesman_Schedule
                If .IsRecord Then
                    chbUseSalemanbySchedule.Checked = CV.Bit(.Value1)
                Else
                    chbUseSalemanbySchedule.Checked = False
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConf_Use_Salesman_Schedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


#Region "SystemConf Photo path"
    ''' <summary>
    ''' The body is empty; calling it has no effect.
    ''' </summary>
    Private Sub Show_SystemConf_PhotoPath_BackOffice()
    End Sub

#End Region

#Region "System Config Use Printter 3 Inch or 4 Inch Salesman"
    ''' <summary>
    ''' Picks the printer width radio button. A record whose Value1 equals "4" selects 4 inch, while
    ''' any other value, or no record at all, selects 3 inch, so one of the two is always checked
    ''' unless an exception occurs.
    ''' </summary>
    Private Sub Show_SystemConf_Use_Printer_INCH()
        Try
            rSystemConf_Use_Printer_INCH = New SysConf.SystemConf
            SysConfObj.Get_SystemConf(rSystemConf_Use_Printer_INCH, PropertyName_Use_Printer_INCH)
            With rSystemConf_Use_Printer_INCH
                If .IsRecord Then
                    ' Equals compares exactly, so a value such as "4 " falls through to 3 inch.
                    If .Value1.Equals("4") Then
                        rdoUse4Inch.Checked = True
                    Else
                        rdoUse3Inch.Checked = True
                    End If
                Else
                    rdoUse3Inch.Checked = True
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConf_Use_Printer_INCH", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
