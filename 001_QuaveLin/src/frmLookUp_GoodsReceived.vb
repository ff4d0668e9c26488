''' <summary>
''' A lookup dialog that lists goods-received documents for a chosen date range and returns the
''' document number the user picks. On load it applies the language, sets both date pickers to
''' today, fills the branch list and then loads the documents; closing either date picker's
''' drop-down reloads them. Choosing a branch filters the rows already loaded through the view's
''' RowFilter instead of querying again. The caller's Tag picks the query, and the caller reads
''' DocumentNo once the dialog returns OK.
''' </summary>
Public Class frmLookUp_GoodsReceived

    Private TransObj As New Transac
    Private BranchObj As New Branch
    Private dsDoc As DataSet
    Private dsData As DataSet
    ''' <summary>
    ''' Gate for cboBranch_SelectedIndexChanged: filtering runs only while this is True, so index
    ''' changes made during a reload are ignored.
    ''' </summary>
    Private Loaded As Boolean = False
    Private _DocumentNo As String = ""
    Private _TransacType As String = ""
    Private _Approved As Boolean = False

    Private Sub frmLookUp_GoodsReceived_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call Set_Language(Me)

        DTPFromDate.Value = Now
        DTPToDate.Value = Now

        Call Show_Branch()

        Call ShowGoodsReceiveDocList()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Try
            dsData = New DataSet
            Call BranchObj.Select_Branch_Combobox_Select_All(dsData)

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                ' Binding the data source raises SelectedIndexChanged while Loaded is still False,
                ' so no filter is applied before dsDoc holds a table.
                .DataSource = dsData.Tables("Branch").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub ShowGoodsReceiveDocList()
        ' Cleared first so the branch index changes made in the Finally block below do not filter
        ' until the new list is bound.
        Loaded = False

        Dim DateFrom As String = CV.StringDateEN(DTPFromDate.Value)
        Dim DateTo As String = CV.StringDateEN(DTPToDate.Value)

        Try
            dsDoc = New DataSet

            Dim ForFrom As String = Me.Tag.ToString.Trim

            ' Only the Tag "View Goods Received Supplier" runs a query; with any other Tag no
            ' Transac_Header table is created and the binding below raises the error shown by the
            ' handler.
            Select Case ForFrom
                Case "View Goods Received Supplier"
                    Call TransObj.Lookup_ViewDocument(dsDoc, DateFrom, DateTo)
            End Select

            dgDocument.DataSource = dsDoc.Tables("Transac_Header").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowGoodsReceiveDocList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The index goes to -1 and back to 0 after Loaded is True so SelectedIndexChanged
            ' fires and filters the fresh view; setting 0 when it is already 0 would raise no
            ' event.
            cboBranch.SelectedIndex = -1
            Loaded = True
            cboBranch.SelectedIndex = 0
        End Try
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

    Friend WriteOnly Property Approved() As Boolean
        Set(ByVal Value As Boolean)
            _Approved = Value
        End Set
    End Property

    Private Function Filter_Document() As Boolean
        Try
            Dim RowFilter As String = ""

            ' An empty combo text or the " #1ALL" entry leaves RowFilter empty, which shows every
            ' loaded row; any other branch keeps only rows whose BranchCode matches the selected
            ' value.
            If cboBranch.Text.Trim <> "" AndAlso cboBranch.SelectedValue <> " #1ALL" Then
                RowFilter &= " BranchCode = " & CSQ(cboBranch.SelectedValue.ToString)
            End If

            dsDoc.Tables("Transac_Header").DefaultView.RowFilter = RowFilter

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgDocument
                If .RowCount > 0 Then
                    ' Takes the CGDocNo column of the grid's current row.
                    _DocumentNo = CStr(.Item("CGDocNo", .CurrentRow.Index).Value)
                Else
                    ' With an empty grid the fields are cleared and the method returns without
                    ' setting DialogResult, so the dialog stays open.
                    _DocumentNo = ""
                    _TransacType = ""
                    Exit Sub
                End If
            End With
            ' Under ShowDialog, setting DialogResult to OK closes the form and hands that result
            ' to the caller.
            DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Sub dgDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocument.DoubleClick
        ' Double-clicking the grid follows the same path as the Select button.
        Call btnSelect_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DTPFromDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFromDate.ValueChanged

    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        If Loaded = True Then
            Try
                Filter_Document()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try
        End If
    End Sub

    Private Sub DTPToDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPToDate.ValueChanged

    End Sub

    Private Sub DTPToDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPToDate.CloseUp
        Try
            ' The list reloads when the drop-down closes rather than on ValueChanged, whose
            ' handlers are empty.
            Call ShowGoodsReceiveDocList()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DTPFromDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFromDate.CloseUp
        Try
            Call ShowGoodsReceiveDocList()
        Catch ex As Exception

        End Try
    End Sub
End Class
