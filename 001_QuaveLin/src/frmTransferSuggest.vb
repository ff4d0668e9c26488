''' <summary>
''' A dialog that collects the options for a transfer suggestion: one-day or several-day mode, plus
''' two dates. OK copies the radio state and both picker values, formatted by CV.StringDateEN, into
''' private fields that read-only properties expose. Cancel clears them. The caller should read the
''' properties after ShowDialog returns and check Select_OK to tell the two outcomes apart. In
''' several-day mode the two pickers are relabelled as the start and end of a range.
''' </summary>
Public Class frmTransferSuggest
#Region "Variable"
    Private _select_ok As Boolean = False
    Private _use_1_day As Boolean = False
    Private _last_requisition_date As String = ""
    Private _requisition_date As String = ""
#End Region
#Region "Property"
    Friend ReadOnly Property Select_OK() As Boolean
        Get
            Return _select_ok
        End Get
    End Property
    Friend ReadOnly Property Use_1_Day() As Boolean
        Get
            Return _use_1_day
        End Get
    End Property
    Friend ReadOnly Property Last_Requisition_Date() As String
        Get
            Return _last_requisition_date
        End Get
    End Property
    Friend ReadOnly Property Requisition_Date() As String
        Get
            Return _requisition_date
        End Get
    End Property
#End Region

    Private Sub frmTransferSuggest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Select_OK and Use_1_Day are set before the date conversions, so if a conversion
            ' throws they keep these values while the dialog stays open behind the error box.
            _select_ok = True
            _use_1_day = Me.RadioOneDay.Checked
            _last_requisition_date = CV.StringDateEN(Me.DTPLastRequisitionDate.Value)
            _requisition_date = CV.StringDateEN(Me.DTPRequisitionDate.Value)
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnOK", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Clearing here means values from an earlier OK on the same instance are not reported
            ' after a cancel.
            _select_ok = False
            _use_1_day = False
            _last_requisition_date = ""
            _requisition_date = ""
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub RadioOneDay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioOneDay.CheckedChanged
    End Sub

    Private Sub RadioSeveralDay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSeveralDay.CheckedChanged
        ' Only this button's state drives the labels; because the handler fires whenever it is
        ' checked or unchecked, the labels follow a switch in either direction.
        If RadioSeveralDay.Checked Then
            LabelDate1.Text = "Start Date"
            LabelDate2.Text = "End Date"
        Else
            LabelDate1.Text = "Last Requisition Date"
            LabelDate2.Text = "Requisition Date"
        End If
    End Sub
End Class
