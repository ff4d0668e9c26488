''' <summary>
''' Document lookup of the stock and sales screens (transfer to van, return from van, transfer
''' between vans, adjust stock, invoice, credit note). The caller sets TransacType and Tag (the caption); the
''' documents of that type between the two dates are listed, narrowed by branch, and the chosen
''' number is handed back in DocumentNo.
''' </summary>
Public Class frmLookupDocument

    Private TransObj As New Transac
    Private BranchObj As New Branch
    Private dsDoc As DataSet
    Private dsData As DataSet
    ''' <summary>
    ''' While False, branch and date changes are ignored so that no filter runs against a dsDoc
    ''' that is missing or being rebuilt.
    ''' </summary>
    Private Loaded As Boolean = False
    Private _DocumentNo As String = ""
    Private _TransacType As String = ""
    ''' <summary>
    ''' Passed to Transac.Lookup_Document: True also limits the list to the user's salesmen.
    ''' </summary>
    Private _DisplaySales As Boolean = False

    Public Sub New(ByVal xDisplaySales As Boolean)
        MyBase.New()
        InitializeComponent()
        _DisplaySales = xDisplaySales
    End Sub

    Friend ReadOnly Property DocumentNo() As String
        Get
            Return _DocumentNo
        End Get
    End Property

    Friend WriteOnly Property TransacType() As String
        Set(ByVal Value As String)
            _TransacType = Value
        End Set
    End Property

    Private Sub frmLookupDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        If Me.Tag IsNot Nothing Then XpCaption1.Text = "Lookup - " & Me.Tag.ToString
        Call Set_Language(Me)

        DTPFromDate.Value = Now
        DTPToDate.Value = Now

        Call Show_Branch()

        Call ShowDocumentList()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Try
            dsData = New DataSet
            Call BranchObj.Select_Branch_Combobox_Select_All(dsData)

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsData.Tables("Branch").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowDocumentList()
        Loaded = False

        Dim DateFrom As String = CV.StringDateEN(DTPFromDate.Value)
        Dim DateTo As String = CV.StringDateEN(DTPToDate.Value)

        Try
            dsDoc = New DataSet
            Call TransObj.Lookup_Document(dsDoc, _TransacType, DateFrom, DateTo, _DisplaySales)
            dgDocument.AutoGenerateColumns = False
            dgDocument.DataSource = dsDoc.Tables("Transac_Header").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowDocumentList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' -1 while Loaded is False and then 0 makes SelectedIndexChanged run the branch filter
            ' on the fresh rows.
            cboBranch.SelectedIndex = -1
            Loaded = True
            If cboBranch.Items.Count > 0 Then cboBranch.SelectedIndex = 0
        End Try
    End Sub

    Private Function Filter_Document() As Boolean
        Try
            Dim RowFilter As String = ""

            ' The value " #1ALL" or no branch text clears the filter, so every row is shown.
            If cboBranch.Text.Trim <> "" AndAlso cboBranch.SelectedValue IsNot Nothing AndAlso cboBranch.SelectedValue <> " #1ALL" Then
                RowFilter &= " BranchCode = " & CSQ(cboBranch.SelectedValue.ToString)
            End If

            dsDoc.Tables("Transac_Header").DefaultView.RowFilter = RowFilter
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgDocument
                If .RowCount > 0 AndAlso .CurrentRow IsNot Nothing Then
                    _DocumentNo = CStr(.Item("CGDocNo", .CurrentRow.Index).Value)
                Else
                    ' With an empty grid the dialog stays open and nothing is returned.
                    _DocumentNo = ""
                    Exit Sub
                End If
            End With
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocument.DoubleClick
        Call btnSelect_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        If Loaded = True Then
            Filter_Document()
        End If
    End Sub

    ''' <summary>
    ''' A new date, typed or picked, reloads the list.
    ''' </summary>
    Private Sub DTPDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFromDate.ValueChanged, DTPToDate.ValueChanged
        If Loaded = True Then
            Call ShowDocumentList()
        End If
    End Sub
End Class
