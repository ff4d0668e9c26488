' Handles the lifecycle and keyboard of a sales-entry form. NewRow and SalesNo must be set before
' the form loads. Load resets the screen, applies the language, ticks both discount boxes and
' fills product groups. When NewRow is False it also locks the sales number and loads the employee
' and sales data. Key handlers set IsModified, and the closing handler reads it to decide whether
' to ask about saving.
Partial Public Class frmEntrySales_new
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only in Load: False puts the form in edit mode for an existing sale, True leaves the
    ''' sales number editable.
    ''' </summary>
    Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Property SalesNo() As String
        Get
            Return _salesno
        End Get
        Set(ByVal Value As String)
            _salesno = Value
        End Set
    End Property

#Region "Windows Form Designer generated code "
    Private Sub frmEntrySales_new_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim MsgAnswer As DialogResult
        ' Both flags must be True for the prompt; answering No falls through and lets the form
        ' close without saving.
        If Use_Exit_Message_Approved And IsModified Then
            MsgAnswer = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Select Case MsgAnswer
                Case Windows.Forms.DialogResult.Yes
                    ' The save runs through the button's click. If IsModified is still True
                    ' afterwards, the save did not clear it, so closing is cancelled and the form
                    ' stays open.
                    btnSave.PerformClick()
                    If IsModified Then
                        e.Cancel = True
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub frmEntrySales_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            ' Calls the handler directly, so F10 saves even when btnSave is disabled, unlike
            ' PerformClick.
            btnSave_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmEntrySales_new_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter (13) is turned into Tab to move focus, and Escape (27) goes to the close
            ' handler. Any other character marks the form as modified.
            If Asc(e.KeyChar) = 13 Then
                SendKeys.Send("{TAB}")
            ElseIf Asc(e.KeyChar) = 27 Then
                btnClose_Click(Me, EventArgs.Empty)
            Else
                IsModified = True
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub frmEntrySales_new_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Clear_Screen()

        Call LanguageRM.Set_Language(Me)

        chkShopTypeDisc.Checked = True
        chkCustDisc.Checked = True

        Show_ProductGroup()

        If Not _newrow Then

            ' An existing sale keeps its number, so both the text box and the browse button are
            ' locked.
            txtSalesNo.Enabled = False
            btnBrowseSales.Enabled = False

            Call Show_EmployeeData()
            Call Show_SalesData()

        End If

        Load_SystemConf()

        ' Cleared after every load step, so values filled in during loading do not trigger the
        ' save prompt on close.
        IsModified = False
        Loaded = True

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Every number field gets the same format_Default mask, read back from its text box so mask
    ''' and text stay equal. Only order (IV), refund (RT) and request (RQ) get prefixes; the others
    ''' start empty.
    ''' </summary>
    Private Sub New_Format()
        Dim DefaultFormat As String = format_Default

        txtOrderFormat.Text = DefaultFormat
        ctxtOrderNo.EditMask = txtOrderFormat.Text
        ctxtOrderNo.Value = "IV"

        txtRefundFormat.Text = DefaultFormat
        ctxtRefundNo.EditMask = txtRefundFormat.Text
        ctxtRefundNo.Value = "RT"

        txtReqFormat.Text = DefaultFormat
        ctxtReqNo.EditMask = txtReqFormat.Text
        ctxtReqNo.Value = "RQ"

        txtCountFormat.Text = DefaultFormat
        ctxtCountNo.EditMask = txtCountFormat.Text
        ctxtCountNo.Value = ""

        txtRewardFormat.Text = DefaultFormat
        ctxtRewardNo.EditMask = txtRewardFormat.Text
        ctxtRewardNo.Value = ""

        txtPaymentFormat.Text = DefaultFormat
        ctxtPaymentNo.EditMask = txtPaymentFormat.Text
        ctxtPaymentNo.Value = ""

        txtPOrderFormat.Text = DefaultFormat
        ctxtPOrderNo.EditMask = txtPOrderFormat.Text
        ctxtPOrderNo.Value = ""

        txtBuyBottleFormat.Text = DefaultFormat
        ctxtBuyBottleNo.EditMask = txtBuyBottleFormat.Text
        ctxtBuyBottleNo.Value = ""

        txtCaseInsuranceFormat.Text = DefaultFormat
        ctxtCaseInsuranceNo.EditMask = txtCaseInsuranceFormat.Text
        ctxtCaseInsuranceNo.Value = ""

        txtCaseRefundFormat.Text = DefaultFormat
        ctxtCaseRefundNo.EditMask = txtCaseRefundFormat.Text
        ctxtCaseRefundNo.Value = ""

        txtTempInvFormat.Text = DefaultFormat
        ctxtTempInvNo.EditMask = txtTempInvFormat.Text
        ctxtTempInvNo.Value = ""

        txtSalesInvoiceFormat.Text = DefaultFormat
        ctxtSalesInvoiceNo.EditMask = txtSalesInvoiceFormat.Text
        ctxtSalesInvoiceNo.Value = ""

    End Sub

End Class
