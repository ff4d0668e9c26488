' Shows one transport document in a Windows form and lets the user create, edit, cancel, print or
' finish it, depending on the user's group permissions and the document's status. On load, the
' form sets the buttons and panels from permissions, resets the fields, reads two address-print
' settings, fills the branch, transport, car-type and factory combo boxes, and then loads the
' header for DocumentNo. This order matters: Clear_Screen can hide buttons that Set_Permission
' enabled, and Show_TransportHeader runs last so its status rules override both. The lookup
' tables, the detail grids and the invoice grid all share the dataset dsData; rHeader holds the
' loaded header. Show_Invoice_Info turns one invoice grid row into the customer address, contact
' and tax-ID text.
Partial Public Class frmTransportView
    Inherits System.Windows.Forms.Form

#Region "Constants Varible"

    ''' <summary>
    ''' Load reads this flag, so set it before the form is shown. True means Save is checked against
    ''' create permission, and detail rows come from the lookup query. False means Save is checked
    ''' against modify permission, and detail rows come from the stored document.
    ''' </summary>
    Friend Property New_Document As Boolean
    ''' <summary>
    ''' Key passed to Get_Header and to the detail query when the header loads.
    ''' </summary>
    Friend Property DocumentNo As String

    'Security
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored in _TaskID and paired with _GroupID in the permission lookup, so it must also be
    ''' assigned before Load runs.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

#End Region

#Region "Methods Varible"

    ''' <summary>
    ''' Set_Permission comes before Clear_Screen so that a new document ends with Cancel, Print and
    ''' the finish panel hidden whatever its permissions say. The combo boxes are filled before
    ''' Show_TransportHeader so that its SelectedValue assignments can find their codes.
    ''' </summary>
    Private Sub frmTransportView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Set_Permission()
        Clear_Screen()

        ' Both values are later compared with "1" in Show_Invoice_Info to choose how the customer
        ' address is built.
        Use_Print_Amphur_Province = SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province")
        Use_PrintPrefixAddress = SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress")

        LanguageRM.Set_Language(Me)
        ' Used to fill the branch list; Show_TransportHeader replaces it with the header's
        ' CompanyID when the document exists.
        _CompanyID = BranchObj.Get_CompanyID()
        Show_Branch(_CompanyID)
        Load_Transport()
        Load_CarType()
        Load_Factory()
        ' Set only after all combo sources are bound and before the header values are pushed into
        ' the combo boxes.
        Loaded_ComboBox = True
        Show_TransportHeader()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Resets the visible fields to a blank new document; the header load then overwrites them when
    ''' a stored record exists.
    ''' </summary>
    Private Sub Clear_Screen()

        'General
        txtDocNo.Text = "New Document"
        txtDocStatus.Text = "N"
        dtDocDate.Value = Today

        ' A new document cannot yet be cancelled, printed or finished, so those controls are
        ' hidden. An existing document keeps its branch, so the branch list and both lookup
        ' buttons are locked.
        If New_Document Then
            cboBranch.Enabled = True
            btnCancel.Enabled = False
            btnCancel.Visible = False
            btnPrint.Enabled = False
            btnPrint.Visible = False
            pnlFinish.Enabled = False
            pnlFinish.Visible = False
        Else
            cboBranch.Enabled = False
            btnLookup.Enabled = False
            btnLookupTransfer.Enabled = False
        End If
        ' The panels are re-enabled here; Show_TransportHeader locks them again for finished,
        ' printed or cancelled documents.
        pnlTransport.Enabled = True
        pnlCustomer.Enabled = True
        pnlFactory.Enabled = True

        'Transport
        txtTransportAddress.Text = ""
        txtTransportContact.Text = ""
        txtTransportTel.Text = ""
        txtQty1.Text = ""
        txtQty2.Text = ""
        txtQty3.Text = ""
        txtPrice1.Text = ""
        txtPrice2.Text = ""
        txtPrice3.Text = ""
        txtAmount1.Text = ""
        txtAmount2.Text = ""
        txtAmount3.Text = ""
        txtDriver.Text = ""
        txtPorter.Text = ""
        'Customer
        txtCustNo.Text = ""
        txtAddress.Text = ""
        txtContact.Text = ""
        txtTaxID.Text = ""
        txtDetailNote.Text = ""
        'Factory
        txtFactoryAddress.Text = ""
        txtFactoryContact.Text = ""
        txtNote.Text = ""

    End Sub

    ''' <summary>
    ''' Save, Cancel, Print and the finish panel all stay visible and only their Enabled state
    ''' follows the permission. Save checks Created for a new document and Modified for an existing
    ''' one.
    ''' </summary>
    Private Sub Set_Permission()

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        With rGroupPermission
            If New_Document Then
                If .Created = RecordPermission.Allow Then
                    btnSave.Enabled = True
                    btnSave.Visible = True
                Else
                    btnSave.Enabled = False
                    btnSave.Visible = True
                End If
            Else
                If .Modified = RecordPermission.Allow Then
                    btnSave.Enabled = True
                    btnSave.Visible = True
                Else
                    btnSave.Enabled = False
                    btnSave.Visible = True
                End If
            End If

            If .Deleted = RecordPermission.Allow Then
                btnCancel.Enabled = True
                btnCancel.Visible = True
            Else
                btnCancel.Enabled = False
                btnCancel.Visible = True
            End If

            If .Printed = RecordPermission.Allow Then
                btnPrint.Enabled = True
                btnPrint.Visible = True
            Else
                btnPrint.Enabled = False
                btnPrint.Visible = True
            End If

            If .Approved = RecordPermission.Allow Then
                pnlFinish.Enabled = True
                pnlFinish.Visible = True
            Else
                pnlFinish.Enabled = False
                pnlFinish.Visible = True
            End If
        End With

    End Sub

#End Region

#Region "Events Varible"

    Private Sub Show_Branch(ByVal xCompanyID As String)

        ' Errors from clearing are ignored, for example when the Branch table does not exist yet
        ' on the first call.
        Try
            dsBranch.Tables("Branch").Clear()
        Catch ex As Exception
        End Try

        Try
            BranchObj.Select_Branch_Combobox_Select(dsBranch, xCompanyID)

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' Resetting to -1 and then setting 0 selects the first branch. If the list is
                ' empty, setting 0 throws, and the Catch shows that as a message.
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Load_Transport()

        Try
            ' The Transport table is rebound straight from the fill call without being cleared
            ' first, unlike the branch and detail tables.
            TransportObj.Select_Transport(dsData)

            With cboTransport
                .DisplayMember = "Description"
                .ValueMember = "Code"
                .DataSource = dsData.Tables("Transport").DefaultView
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_Transport")
        End Try

    End Sub

    Private Sub Load_CarType()

        Try
            ' Each call passes "1", "2" or "3" and is bound from the table CarType1, CarType2 or
            ' CarType3, one for each of the three vehicle rows (quantity, price, amount).
            TransportObj.Select_CarType(dsData, "1")

            With cboCarType1
                .DisplayMember = "Description"
                .ValueMember = "Code"
                .DataSource = dsData.Tables("CarType1").DefaultView
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

            TransportObj.Select_CarType(dsData, "2")

            With cboCarType2
                .DisplayMember = "Description"
                .ValueMember = "Code"
                .DataSource = dsData.Tables("CarType2").DefaultView
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

            TransportObj.Select_CarType(dsData, "3")

            With cboCarType3
                .DisplayMember = "Description"
                .ValueMember = "Code"
                .DataSource = dsData.Tables("CarType3").DefaultView
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_CarType")
        End Try

    End Sub

    Private Sub Load_Factory()

        Try
            ' Same binding pattern as the other lookups: bound to the table's DefaultView, with
            ' the first entry selected.
            TransportObj.Select_Factory(dsData)

            With cboFactory
                .DisplayMember = "Description"
                .ValueMember = "Code"
                .DataSource = dsData.Tables("Factory").DefaultView
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_Factory")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the form only when the header exists, but the status rules below always run, so a
    ''' missing record still gets the Else branch that hides the finish panel.
    ''' </summary>
    Private Sub Show_TransportHeader()

        Cursor.Current = Cursors.WaitCursor

        Try
            TransportObj.Get_Header(rHeader, DocumentNo)

            With rHeader

                If .IsRecord Then

                    _CompanyID = .CompanyID

                    cboBranch.SelectedValue = .BranchCode
                    txtDocNo.Text = .DocNo
                    ' Dates are stored as strings and converted by CV.DateStringEN before they go
                    ' into the pickers.
                    dtDocDate.Value = CV.DateStringEN(.DocDate)
                    txtDocStatus.Text = .DocStatus

                    cboTransport.SelectedValue = .TransportCode
                    cboCarType1.SelectedValue = .CarType1
                    cboCarType2.SelectedValue = .CarType2
                    cboCarType3.SelectedValue = .CarType3
                    txtQty1.Text = .Qty1
                    txtQty2.Text = .Qty2
                    txtQty3.Text = .Qty3
                    txtPrice1.Text = .Price1
                    txtPrice2.Text = .Price2
                    txtPrice3.Text = .Price3
                    txtAmount1.Text = .Amount1
                    txtAmount2.Text = .Amount2
                    txtAmount3.Text = .Amount3
                    txtDriver.Text = .Driver
                    txtPorter.Text = .Porter

                    cboFactory.SelectedValue = .FactoryCode
                    txtNote.Text = .Note

                    dtPickupDate.Value = CV.DateStringEN(.PickupDate)
                    txtPickupTime.Text = .PickupTime

                    ' The finish date and time are set only when a finish date is stored;
                    ' otherwise the pickers keep their current values.
                    If Not String.IsNullOrEmpty(.FinishDate) Then
                        dtFinishDate.Value = CV.DateStringEN(.FinishDate)
                        txtFinishTime.Text = .FinishTime
                    End If

                    ' An empty transaction type is passed because, for an existing document,
                    ' Show_TransportDetail ignores it and queries by document number.
                    Show_TransportDetail("", DocumentNo)
                    Show_InvoiceDetail_Summary(DocumentNo)

                    Show_Transport_Info(.TransportCode)
                    Show_Factory_Info(.FactoryCode)

                End If

                ' Show_DocStatus uses the raw status code; the first letter then picks the lock
                ' rules. F (finished) and C (cancelled) lock everything. P (printed) leaves Cancel
                ' and Print as permissions set them. Any other status keeps editing open but hides
                ' the finish panel.
                Show_DocStatus(txtDocStatus, .DocStatus)

                ' Finished Document
                If .DocStatus.StartsWith("F") Then

                    btnSave.Enabled = False
                    btnSave.Visible = False
                    btnCancel.Enabled = False
                    btnCancel.Visible = False
                    btnUpdate.Enabled = False
                    btnUpdate.Visible = False

                    ' A finished document still shows its finish panel, read-only, so the stored
                    ' finish date and time stay visible.
                    pnlFinish.Enabled = False
                    pnlFinish.Visible = True

                    pnlTransport.Enabled = False
                    pnlCustomer.Enabled = False
                    pnlFactory.Enabled = False

                    ' Printed Document
                ElseIf .DocStatus.StartsWith("P") Then

                    ' Cancel and Print are left untouched here, so a printed document can still be
                    ' cancelled or reprinted if the group allows it.
                    btnSave.Enabled = False
                    btnSave.Visible = False
                    btnUpdate.Enabled = False
                    btnUpdate.Visible = False

                    pnlTransport.Enabled = False
                    pnlCustomer.Enabled = False
                    pnlFactory.Enabled = False

                ElseIf .DocStatus.StartsWith("C") Then

                    ' A cancelled document hides every action button and the finish panel, leaving
                    ' a read-only view.
                    btnSave.Enabled = False
                    btnSave.Visible = False
                    btnCancel.Enabled = False
                    btnCancel.Visible = False
                    btnUpdate.Enabled = False
                    btnUpdate.Visible = False
                    btnPrint.Enabled = False
                    btnPrint.Visible = False

                    pnlFinish.Enabled = False
                    pnlFinish.Visible = False

                    pnlTransport.Enabled = False
                    pnlCustomer.Enabled = False
                    pnlFactory.Enabled = False

                Else
                    ' For new or open documents this hides the finish panel even when Approved
                    ' permission enabled it in Set_Permission.
                    pnlFinish.Enabled = False
                    pnlFinish.Visible = False
                End If

            End With

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Show_TransportHeader")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' xTransacType is used only by the lookup query for a new document; an existing document is
    ''' read by its number alone.
    ''' </summary>
    Private Sub Show_TransportDetail(ByVal xTransacType As String, ByVal xSelected_DocNo As String)

        Cursor.Current = Cursors.WaitCursor

        Try
            ' Clearing fails on the first call because the table does not exist yet. Any other
            ' error in this method is shown in a message.
            Try
                dsData.Tables("TransportDetail").Clear()
            Catch ex As Exception
            End Try

            If New_Document Then
                TransportObj.Select_Detail_Lookup(dsData, xTransacType, xSelected_DocNo)
            Else
                TransportObj.Select_Detail(dsData, xSelected_DocNo)
            End If

            ' Both grids bind to the same DataView, so a sort applied in one grid also reorders
            ' the other.
            dgvDetail.DataSource = dsData.Tables("TransportDetail").DefaultView
            dgvDetailSummary.DataSource = dsData.Tables("TransportDetail").DefaultView

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Show_TransportDetail")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Print"

#Region "Print InvoiceDetail"

    ''' <summary>
    ''' Clears and refills the InvoiceDetail table for xDocNo, ignoring errors from the first clear
    ''' the same way Show_TransportDetail does.
    ''' </summary>
    Private Sub Show_InvoiceDetail(ByVal xDocNo As String)

        Cursor.Current = Cursors.WaitCursor

        Try
            Try
                dsData.Tables("InvoiceDetail").Clear()
            Catch ex As Exception
            End Try

            TransportObj.Select_InvoiceDetail(dsData, xDocNo)
            dgvInvoiceDetail.DataSource = dsData.Tables("InvoiceDetail").DefaultView

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Show_InvoiceDetail")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Reads named cells from one invoice grid row, so the grid must contain every column used
    ''' below. CV.String turns the cell values into text for the checks and concatenation.
    ''' </summary>
    Private Sub Show_Invoice_Info(ByVal xRow As DataGridViewRow)

        Cursor.Current = Cursors.WaitCursor

        Try

            txtCustNo.Text = CV.String(xRow.Cells("ColCustNo").Value) & "     " & CV.String(xRow.Cells("ColCustName").Value)
            txtDetailNote.Text = CV.String(xRow.Cells("ColNote").Value)
            dtShipDate.Value = CV.DateStringEN(xRow.Cells("ColShipDate").Value)
            txtShipTime.Text = CV.String(xRow.Cells("ColShipTime").Value)

            ' Rows with sales number "WH" always use the address plus address2. Otherwise a
            ' non-blank ship address wins. If the ship address is blank, the address is built from
            ' its parts according to the two settings read at load.
            If CV.String(xRow.Cells("ColSalesNo").Value).Equals("WH") Then

                txtAddress.Text = CV.String(xRow.Cells("ColAddress").Value) & " " & CV.String(xRow.Cells("ColAddress2").Value)

            ElseIf CV.String(xRow.Cells("ColShipAddr").Value).Trim.Length = 0 Then

                If Use_Print_Amphur_Province.Equals("1") Then
                    ' With both settings "1", the sub-district, district and province get their
                    ' Thai prefixes before the postcode; with only the first set, the same parts
                    ' are joined by spaces without prefixes.
                    If Use_PrintPrefixAddress.Equals("1") Then
                        txtAddress.Text = CV.String(xRow.Cells("ColAddress").Value) & " " & CV.String(xRow.Cells("ColAddress2").Value) & " ต." & CV.String(xRow.Cells("ColTumbol").Value)
                        txtAddress.Text += " อ." & CV.String(xRow.Cells("ColAmphur").Value) & " จ." & CV.String(xRow.Cells("ColProvince").Value) & " " & CV.String(xRow.Cells("ColPostcode").Value)
                    Else
                        txtAddress.Text = CV.String(xRow.Cells("ColAddress").Value) & " " & CV.String(xRow.Cells("ColAddress2").Value) & " " & CV.String(xRow.Cells("ColTumbol").Value)
                        txtAddress.Text += " " & CV.String(xRow.Cells("ColAmphur").Value) & " " & CV.String(xRow.Cells("ColProvince").Value) & " " & CV.String(xRow.Cells("ColPostcode").Value)
                    End If
                Else
                    txtAddress.Text = CV.String(xRow.Cells("ColAddress").Value) & " " & CV.String(xRow.Cells("ColAddress2").Value)
                End If

            Else

                txtAddress.Text = CV.String(xRow.Cells("ColShipAddr").Value)

            End If

            txtContact.Text = CV.String(xRow.Cells("ColContact").Value)
            ' The phone number is appended only when the Tel cell is non-empty. Five spaces
            ' separate it from a contact name; with no contact name, the field holds just the
            ' phone prefix and number, and with neither it stays empty.
            If txtContact.Text.Length > 0 Then
                txtContact.Text &= "     " & IIf(CV.String(xRow.Cells("ColTel").Value).Equals(""), "", "โทร. " & CV.String(xRow.Cells("ColTel").Value))
            Else
                txtContact.Text &= IIf(CV.String(xRow.Cells("ColTel").Value).Equals(""), "", "โทร. " & CV.String(xRow.Cells("ColTel").Value))
            End If

            txtTaxID.Text = CV.String(xRow.Cells("ColTaxID").Value)
            ' The branch label is added only when a tax ID exists. Branch ID "00000" gives the
            ' head-office label; for example, "00001" gives the branch prefix followed by 00001.
            If txtTaxID.Text.Length > 0 Then
                txtTaxID.Text &= "     " & IIf(CV.String(xRow.Cells("ColTaxBranchID").Value).Equals("00000"), "สำนักงานใหญ่", "สาขา " & CV.String(xRow.Cells("ColTaxBranchID").Value))
            End If

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Show_Invoice_Info")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

#End Region

End Class
