' Wires each promotion lookup button on this form to the shared LookupProm routine. Each handler
' passes the number text box, description label, start and end date labels and checkbox of its own
' numbered slot, plus a three-letter code shared by every slot in its group. The handlers keep no
' state, so any lookup behavior or change to the passed controls comes from LookupProm.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
Partial Public Class frmEntryShopType
    Inherits QuaveLin.frmEntryMaster

#Region "Buttons"
    ''' <summary>
    ''' Slots 2 and 3 of the "FRG" group differ only in their numbered controls. When adding or
    ''' editing a slot, every control argument must carry the same number as its button, or the
    ''' lookup works on another slot's controls.
    ''' </summary>
    Private Sub btnLookupFreePromByGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByGroup2.Click
        LookupProm(txtFreePromByGroupNo2, lbFreePromByGroupDesc2, lbFreePromByGroupStartDate2, lbFreePromByGroupEndDate2, chkFreePromByGroupAlway2, "FRG")
    End Sub

    Private Sub btnLookupFreePromByGroup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreePromByGroup3.Click
        LookupProm(txtFreePromByGroupNo3, lbFreePromByGroupDesc3, lbFreePromByGroupStartDate3, lbFreePromByGroupEndDate3, chkFreePromByGroupAlway3, "FRG")
    End Sub

    ''' <summary>
    ''' The "DSI" group has slots 1 to 3. The arguments are positional: number box, description,
    ''' start date, end date, checkbox, then code. That order must stay in line with LookupProm's
    ''' parameters.
    ''' </summary>
    Private Sub btnLookupDirectShipPromByItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByItem1.Click
        LookupProm(txtDirectShipPromByItemNo1, lbDirectShipPromByItemDesc1, lbDirectShipPromByItemStartDate1, lbDirectShipPromByItemEndDate1, chkDirectShipPromByItemAlway1, "DSI")
    End Sub

    Private Sub btnLookupDirectShipPromByItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByItem2.Click
        LookupProm(txtDirectShipPromByItemNo2, lbDirectShipPromByItemDesc2, lbDirectShipPromByItemStartDate2, lbDirectShipPromByItemEndDate2, chkDirectShipPromByItemAlway2, "DSI")
    End Sub

    Private Sub btnLookupDirectShipPromByItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByItem3.Click
        LookupProm(txtDirectShipPromByItemNo3, lbDirectShipPromByItemDesc3, lbDirectShipPromByItemStartDate3, lbDirectShipPromByItemEndDate3, chkDirectShipPromByItemAlway3, "DSI")
    End Sub

    ''' <summary>
    ''' The "DSG" group follows the same pattern and argument order as the "DSI" handlers. Only its
    ''' controls and code string differ.
    ''' </summary>
    Private Sub btnLookupDirectShipPromByGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByGroup1.Click
        LookupProm(txtDirectShipPromByGroupNo1, lbDirectShipPromByGroupDesc1, lbDirectShipPromByGroupStartDate1, lbDirectShipPromByGroupEndDate1, chkDirectShipPromByGroupAlway1, "DSG")
    End Sub

    Private Sub btnLookupDirectShipPromByGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByGroup2.Click
        LookupProm(txtDirectShipPromByGroupNo2, lbDirectShipPromByGroupDesc2, lbDirectShipPromByGroupStartDate2, lbDirectShipPromByGroupEndDate2, chkDirectShipPromByGroupAlway2, "DSG")
    End Sub

    Private Sub btnLookupDirectShipPromByGroup3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupDirectShipPromByGroup3.Click
        LookupProm(txtDirectShipPromByGroupNo3, lbDirectShipPromByGroupDesc3, lbDirectShipPromByGroupStartDate3, lbDirectShipPromByGroupEndDate3, chkDirectShipPromByGroupAlway3, "DSG")
    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
    End Sub

#End Region

End Class
