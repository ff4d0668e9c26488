' Reacts to option changes on the system configuration form. Lookup buttons pass one promotion's
' number box, description and date labels, "always" check box and a type code to LookupProm. The
' promotion-scope radio buttons set whether the promotion tab is enabled, and only after
' LoadedForm is set. Setting and numeric handlers raise the shared IsModified flag. Toggling
' online tracking enables the interval box and resets it, which in turn fires the numeric handler.
Partial Public Class frmSysConfig
    Inherits System.Windows.Forms.Form


#Region "Promotion"


    ''' <summary>
    ''' Each lookup button is wired to its own numbered set of controls, so one button only fills
    ''' the labels in its own row.
    ''' </summary>
    Private Sub btnLookupDirectShipPromByItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByItem3.Click
        LookupProm(txtDirectShipPromByItemNo3, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemStartDate3, lbDirectShipPromByItemEndDate3, chkDirectShipPromByItemAlway3, "DSI")
    End Sub
    Private Sub btnLookupDirectShipPromByGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByGroup1.Click
        LookupProm(txtDirectShipPromByGroupNo1, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupStartDate1, lbDirectShipPromByGroupEndDate1, chkDirectShipPromByGroupAlway1, "DSG")
    End Sub
    Private Sub btnLookupDirectShipPromByGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByGroup2.Click
        LookupProm(txtDirectShipPromByGroupNo2, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupStartDate2, lbDirectShipPromByGroupEndDate2, chkDirectShipPromByGroupAlway2, "DSG")
    End Sub
    Private Sub btnLookupDirectShipPromByGroup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByGroup3.Click
        LookupProm(txtDirectShipPromByGroupNo3, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupStartDate3, lbDirectShipPromByGroupEndDate3, chkDirectShipPromByGroupAlway3, "DSG")
    End Sub
    Private Sub rdoPromByAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPromByAll.CheckedChanged
        ' Skipping this while LoadedForm is false keeps the initial radio state from switching
        ' tabs during form setup.
        If LoadedForm Then
            Try
                TabPromotion.Enabled = rdoPromByAll.Checked
                ' When the all-customers scope is chosen, the view jumps to tab index 1; otherwise
                ' it returns to tab index 0.
                If rdoPromByAll.Checked Then
                    tabSystemConf.SelectedIndex = 1
                Else
                    tabSystemConf.SelectedIndex = 0
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub rdoPromByCustmer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPromByCustmer.CheckedChanged
        If LoadedForm Then
            Try
                ' Reads rdoPromByAll rather than this button, so all three scope handlers leave
                ' the promotion tab with the same enabled state.
                TabPromotion.Enabled = rdoPromByAll.Checked
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub rdoPromByShopType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPromByShopType.CheckedChanged
        If LoadedForm Then
            Try
                TabPromotion.Enabled = rdoPromByAll.Checked
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

    Private Sub chbUseOnlineTracking_CheckedChanged(sender As Object, e As EventArgs) Handles chbUseOnlineTracking.CheckedChanged

        Try
            ' The interval box is editable only while tracking is on.
            nudOnlineTrackingTime.Enabled = chbUseOnlineTracking.Checked
            ' Resets to 60 on both check and uncheck. If 60 lay outside the box's range, the
            ' exception would be caught and the reset skipped.
            nudOnlineTrackingTime.Value = 60
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Setting_CheckedChanged(sender As Object, e As EventArgs) Handles radioIV.CheckedChanged, _
                                                                RadioBranch.CheckedChanged, _
                                                                RadioHeadOffice.CheckedChanged, _
                                                                RadioPoint.CheckedChanged, _
                                                                RadioQty.CheckedChanged, _
                                                                RadioAmt.CheckedChanged, _
                                                                ChkUse_MultipleVatRate.CheckedChanged, _
                                                                chbUseMessageSalestoSales.CheckedChanged, chbUseOnlineTracking.CheckedChanged, radioEV.CheckedChanged
        ' Unlike the promotion handlers, this has no LoadedForm check, so any change to these
        ' controls marks the settings as modified.
        IsModified = True
    End Sub

    ''' <summary>
    ''' Setting a NumericUpDown to its current value does not raise ValueChanged, so the reset to 60
    ''' only marks the form modified when the value actually differs.
    ''' </summary>
    Private Sub nudOnlineTrackingTime_ValueChanged(sender As Object, e As EventArgs) Handles nudOnlineTrackingTime.ValueChanged, NumOrderUpDown.ValueChanged
        IsModified = True
    End Sub


    Private Sub btnBrowsePhotoPath_Click(sender As Object, e As EventArgs)

    End Sub
End Class
