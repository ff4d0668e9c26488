''' <summary>
''' A lookup dialog lists reserve documents and returns either one chosen document number or a
''' comma-joined list of checked ones. The caller sets the filter properties before showing the
''' form, because Load reads them to choose between single-pick mode and date-range multi-pick mode.
''' Show_DocumentList fills the grid from Reserve.Lookup_Document and rewrites ShipDate for rows not
''' marked OutPlan, and it runs again whenever a date picker closes. The select and cancel buttons
''' set the result fields and DialogResult, which the caller reads through DocumentNo or
''' DocumentNo_List.
''' </summary>
Public Class frmLookupReserveOrder

    ''' <summary>
    ''' Setting this to True turns on multi-select mode with the date range; it must be set before
    ''' the form loads to have any effect.
    ''' </summary>
    Friend WriteOnly Property Filter_Date() As Boolean
        Set(ByVal value As Boolean)
            _Filter_Date = value
        End Set
    End Property

    Friend WriteOnly Property Filter_SalesNo() As String
        Set(ByVal value As String)
            _Filter_SalesNo = value
        End Set
    End Property
    Friend WriteOnly Property Filter_CustNo() As String
        Set(ByVal value As String)
            _Filter_CustNo = value
        End Set
    End Property
    Friend ReadOnly Property DocumentNo() As String
        Get
            Return _DocumentNo
        End Get
    End Property
    Friend ReadOnly Property DocumentNo_List() As String
        Get
            Return _DocumentNo_List
        End Get
    End Property

    Private _Filter_Date As Boolean = False
    Private _Filter_SalesNo As String = ""
    Private _Filter_CustNo As String = ""
    Private _DocumentNo As String = ""
    Private _DocumentNo_List As String = ""

    Private ReserveObj As New Reserve
    Private dsData As DataSet

    Private Sub frmLookupReserveOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)

        ' The date group, the check column and select-all appear only in date mode, so single-pick
        ' mode shows just the document list.
        gbDate.Enabled = _Filter_Date
        gbDate.Visible = _Filter_Date

        If _Filter_Date Then
            dgDocument.Columns(0).Visible = True
            chbSelectAll.Visible = True
        Else
            dgDocument.Columns(0).Visible = False
            chbSelectAll.Visible = False
        End If

        ' Both pickers start at today, so the first date-mode query covers only the current day.
        DTPFromDate.Value = Now()
        DTPToDate.Value = Now()

        Call Show_DocumentList()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Show_DocumentList()

        Try
            ' A new DataSet is created on each call, so a refresh replaces the grid contents
            ' instead of adding to them.
            dsData = New DataSet
            ' In date mode the picker values are passed to the query as strings produced by
            ' CV.StringDateEN.
            If _Filter_Date Then
                ReserveObj.Lookup_Document(dsData, _Filter_SalesNo, _Filter_CustNo,
                    CV.StringDateEN(DTPFromDate.Value), CV.StringDateEN(DTPToDate.Value))
            Else
                ReserveObj.Lookup_Document(dsData, _Filter_SalesNo, _Filter_CustNo)
            End If

            For Each dr As DataRow In dsData.Tables("ReserveHeader").Rows
                ' Rows flagged OutPlan keep their stored ShipDate. Other rows show a weekday name
                ' built from ShipDayOfWeek.
                If CV.Boolean(dr("OutPlan")) Then
                    dr("ShipDate") = dr("ShipDate")
                Else
                    dr("ShipDate") = GetDayName(CShort(dr("ShipDayOfWeek")))
                End If
                Application.DoEvents()
            Next

            dgDocument.DataSource = dsData.Tables("ReserveHeader").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DocumentList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function GetDayName(ByVal iDay As Short) As String

        Dim rVal As String = ""

        ' Day names are in English only when the UI culture is exactly en-US; any other culture
        ' gets the fixed strings in the second Select.
        If Threading.Thread.CurrentThread.CurrentUICulture.ToString = "en-US" Then
            Select Case iDay
                Case 0 : rVal = "Sunday"
                Case 1 : rVal = "Monday"
                Case 2 : rVal = "Tuesday"
                Case 3 : rVal = "Wednesday"
                Case 4 : rVal = "Thursday"
                Case 5 : rVal = "Friday"
                Case 6 : rVal = "Saturday"
            End Select
        Else
            Select Case iDay
                Case 0 : rVal = "º¾êò©"
                Case 1 : rVal = "¥ñ" & ChrW(&HAD)
                Case 2 : rVal = "ºñ¤£¾" & ChrW(&HAD)
                Case 3 : rVal = "²÷©"
                Case 4 : rVal = "²½¹ñ©"
                Case 5 : rVal = "¦÷¡"
                Case 6 : rVal = "À¦ö¾"
            End Select
        End If

        ' Values outside 0 to 6 match no case, so the number itself is returned as text. For
        ' example, 9 gives "9".
        If rVal.Length = 0 Then rVal = iDay

        Return rVal

    End Function

    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click

        Try
            ' Both results are cleared first, so a failed or empty selection never returns a value
            ' left over from an earlier click.
            _DocumentNo = ""
            _DocumentNo_List = ""
            If _Filter_Date Then
                For Each dr As DataGridViewRow In dgDocument.Rows
                    If CBool(dr.Cells("ColCheck").Value) Then
                        If _DocumentNo_List.Length > 0 Then _DocumentNo_List &= ","
                        ' Each checked row's document number is passed through CSQ and joined with
                        ' commas. For example, checked A and B give CSQ(A) followed by a comma and
                        ' CSQ(B).
                        _DocumentNo_List &= CSQ(CStr(dr.Cells("ColDocNo").Value))
                    End If
                    Application.DoEvents()
                Next
                ' When nothing is checked, DialogResult is left unset and the dialog stays open.
                If _DocumentNo_List.Length = 0 Then Exit Sub
            Else
                With dgDocument
                    If .RowCount > 0 Then
                        ' Single-pick mode returns the document number of the grid's current row.
                        _DocumentNo = CStr(.Item("ColDocNo", .CurrentRow.Index).Value)
                    Else
                        _DocumentNo = ""
                        Exit Sub
                    End If
                End With
            End If

            ' Setting DialogResult closes the modal dialog and tells the caller to read the result
            ' properties.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        _DocumentNo = ""
        _DocumentNo_List = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub DTPFromDate_CloseUp(sender As Object, e As System.EventArgs) Handles DTPFromDate.CloseUp
        Call Show_DocumentList()
    End Sub
    Private Sub DTPFromDate_ValueChanged(sender As Object, e As System.EventArgs) Handles DTPFromDate.ValueChanged

    End Sub

    Private Sub DTPToDate_CloseUp(sender As Object, e As System.EventArgs) Handles DTPToDate.CloseUp
        Call Show_DocumentList()
    End Sub
    Private Sub DTPToDate_ValueChanged(sender As Object, e As System.EventArgs) Handles DTPToDate.ValueChanged

    End Sub

    Private Sub dgDocument_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocument.CellClick
        Try
            ' A click toggles the check cell only in date mode with a sales number filter. A
            ' header click, whose RowIndex is -1, throws here, and the empty Catch absorbs it.
            If _Filter_Date AndAlso _Filter_SalesNo.Length > 0 Then
                dgDocument.Item(0, e.RowIndex).Value = Not dgDocument.Item(0, e.RowIndex).Value
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgDocument_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocument.CellContentClick

    End Sub

    Private Sub dgDocument_DoubleClick(sender As Object, e As System.EventArgs) Handles dgDocument.DoubleClick
        ' Double-click confirms only in single-pick mode. In date mode, clicks are used for
        ' checking rows.
        If Not _Filter_Date Then
            btnSelect.PerformClick()
        End If
    End Sub

    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    Private Sub chbSelectAll_Click(sender As Object, e As System.EventArgs) Handles chbSelectAll.Click

        Try

            For Each dr As DataGridViewRow In dgDocument.Rows
                ' Every row's check cell is set to the select-all box's new state, so it can
                ' either check all rows or clear them.
                dr.Cells("ColCheck").Value = chbSelectAll.Checked
                Application.DoEvents()
            Next

        Catch ex As Exception
        End Try

    End Sub
End Class
