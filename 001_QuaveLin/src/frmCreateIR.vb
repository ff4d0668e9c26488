' Builds and edits an IR document for one salesman. The user picks a salesman and then reference
' documents through lookup dialogs, and the form fills a header grid and an item grid from that
' selection. Saving runs inside a TransacObj transaction: it writes the header, replaces the
' detail and quantity rows, and for a new document generates a number and advances the counter
' before committing. Existing documents open through LookUp_Document, which resets the form with
' Create_NewDoc before Display_Document loads it. IsLoading blocks re-entry across lookup, save,
' approve and report, and lblLastModified carries the timestamp used to detect saves made from
' another machine.
Imports System.Data.SqlClient

Public Class frmCreateIR
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Private TransacObj As New Transac
    Private VanObj As New Van
    Private SalesObj As New Sales
    Private CustObj As New Customer

    ''' <summary>
    ''' Holds the last record fetched by Show_SalesInfo, whether or not a matching salesman was
    ''' found.
    ''' </summary>
    Private rSales As Sales.SalesType
    Private OrderNo As String = ""
    Private ReportObj As New ReportUtility

    ''' <summary>
    ''' Reference document numbers, kept as the single string returned by the lookup dialog or read
    ''' from the header's RefNos column. The same string feeds both grid queries and is written back
    ''' to RefNos on save.
    ''' </summary>
    Private SelectedDocuments As String = ""

    ''' <summary>
    ''' True from Create_NewDoc until a successful save or a load. It decides whether the header is
    ''' inserted or updated, whether a number is generated, and whether old detail rows are deleted
    ''' first.
    ''' </summary>
    Private NewDocument As Boolean
    ''' <summary>
    ''' View_Report refuses to print while this is True; save and load reset it to False.
    ''' </summary>
    Private IsModified As Boolean
    ''' <summary>
    ''' Re-entry guard set during lookup, save and report. Several entry points exit at once while
    ''' it is True.
    ''' </summary>
    Private IsLoading As Boolean

    ''' <summary>
    ''' Passed through to Display_Document and to the approval-time modification check and timestamp
    ''' query.
    ''' </summary>
    Private varTransacType As String = ""

    ''' <summary>
    ''' Grid auto-generation is turned off so only designer columns exist; the save code reads the
    ''' cells colOrderNo, colItemCode and colQty by name. The form then starts on a blank new
    ''' document.
    ''' </summary>
    Private Sub frmCreateIR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Set_Language(Me)

        dgDocuments.AutoGenerateColumns = False
        dgItems.AutoGenerateColumns = False

        Create_NewDoc()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Looks up the salesman and fills the code box and name label, handing the branch code back
    ''' through iBranchCode. When no record matches, all three are cleared and a warning appears
    ''' only if iShowMSG is set. The result is True whenever the lookup raises no exception,
    ''' including when no record is found.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean, ByRef iBranchCode As String) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord Then
                    txtSalesNo.Text = .SalesNo
                    lblSalesDesc.Text = .SalesName
                    iBranchCode = .BranchCode

                Else
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    iBranchCode = ""
                    If iShowMSG Then
                        MessageAlert.Show_NoHeader(Get_Language("Invalid data."), Get_Language("Salesman Code"), MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
    End Function

    Private Sub Show_Warehouse(ByVal iWhCode As String)
    End Sub

    Private Function DisplayRequestProduct(ByVal iCriteria As String) As Boolean
    End Function

    ''' <summary>
    ''' After confirmation, marks the current document finished by calling UpdateDocStatus_CN with
    ''' "F" and "P". The status label changes only when that call reports a positive row count.
    ''' </summary>
    Private Sub Button_Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An empty document number stops the action before any confirmation is shown.
        If lblDocNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "RefDocNo", MessageBoxButtons.OK, _
                                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            lblDocNo.Focus()
            Exit Sub
        End If

        Try
            If MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to finish the document ?") & vbNewLine & CSQ(lblDocNo.Text), _
                                          "Finish Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' A count of zero means no row was changed, which is reported as a failure rather than
            ' raised as an exception.
            If TransacObj.UpdateDocStatus_CN(lblDocNo.Text, "F", "P") > 0 Then
                lblDocStatus.Text = ShowDocStatusDesc("F"c)
                MessageAlert.Show_NoHeader(Get_Language("This document has been successfully finished."), "Result", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Else
                MessageAlert.Show_NoHeader(Get_Language("Cannot finish the document."), "Result", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Finish", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the item grid's Tag, converted to a string, to Select_Detail_To_IR and stores the
    ''' returned table back in that same Tag.
    ''' </summary>
    Private Sub LoadItems_Selected_Document()
        Try
            Dim dt As DataTable = TransacObj.Select_Detail_To_IR(CStr(dgItems.Tag))
            dgItems.Tag = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadItems_Selected_Document")
        End Try
    End Sub

    ''' <summary>
    ''' Both the code and the resolved name are required. An empty name label means the code never
    ''' matched a salesman record.
    ''' </summary>
    Private Sub Button_SelectOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectOrder.Click
        If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), Get_Language("Salesman"), MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Sub
        End If

        Try
            ' The lookup dialog is given the salesman code, so it lists documents for that
            ' salesman.
            Dim frm As New frmLookUp_OBDocument(txtSalesNo.Text)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor

                ' Both grids are rebuilt from the same selection string, so headers and items
                ' always match. A new selection replaces the earlier one rather than adding to it.
                SelectedDocuments = frm.DocumentNo
                dgDocuments.DataSource = TransacObj.Select_Header_To_IR(SelectedDocuments)
                dgItems.DataSource = TransacObj.Select_Detail_To_IR(SelectedDocuments)

                Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            ' The cursor is reset here because this block has no Finally.
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "Button_SelectOrder")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the saved header row and fills the form from it. The item grid is filled from the
    ''' saved IR quantities (Select_IRDetail_Qty), not recomputed from the reference documents, so
    ''' stored quantities appear exactly as saved.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim ds As New DataSet
            Dim dt As DataTable = TransacObj.GetIRHeaderByDocNo(DocumentNo)
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                If CV.Bit(dr.Item("Export")) = 1 Then
                    lblExportStatus.Text = "Yes"
                Else
                    lblExportStatus.Text = "No"
                End If

                ' Only status "N" leaves the reference and salesman panels editable. Any other
                ' status locks them, in line with Update_Transaction refusing to save non-N
                ' documents.
                If CV.String(dr.Item("IRStatus")) <> "N" Then
                    pnlRef.Enabled = False
                    pnlSales.Enabled = False
                Else
                    pnlRef.Enabled = True
                    pnlSales.Enabled = True
                End If
                ' Kept as the baseline that Update_Transaction compares against to detect a save
                ' from another machine.
                lblLastModified.Text = TransacObj.GetTransac_Modified_IR(DocumentNo)

                lblDocNo.Text = CV.String(dr.Item("IRNo"))
                ' A date that fails to convert is ignored, so the picker keeps its previous value,
                ' which is today's date when the load came through LookUp_Document.
                Try
                    dtDocDate.Value = RevertDateFormat(CStr(dr.Item("IRDate")))
                Catch ex As Exception
                End Try
                txtSalesNo.Text = CV.String(dr.Item("SalesNo"))
                ' The literal passed for the ByRef branch code becomes a temporary, so the branch
                ' code returned here is discarded.
                Show_SalesInfo(txtSalesNo.Text, True, "")

                ' CChar keeps only the first character of the stored status.
                lblDocStatus.Text = ShowDocStatusDesc(CChar(dr.Item("IRStatus")))
                txtNote.Text = CV.String(dr.Item("Note"))

                ' Restoring RefNos into SelectedDocuments means a later save writes the same
                ' reference list back.
                SelectedDocuments = CV.String(dr.Item("RefNos"))
                dgDocuments.DataSource = TransacObj.Select_Header_To_IR(SelectedDocuments)
                dgItems.DataSource = TransacObj.Select_IRDetail_Qty(lblDocNo.Text)

            Else
                MessageAlert.Show_NoHeader(Get_Language("Cannot open the document."), "Error", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an existing IR document and loads it into the form. A cancelled dialog or
    ''' an empty number leaves the current form untouched.
    ''' </summary>
    Public Sub LookUp_Document()
        If IsLoading Then Exit Sub
        IsLoading = True

        Try
            Dim DocNo As String = ""
            Dim frm As New frmLookUp_IRDocument(CStr(True))
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DocNo = frm.DocumentNo
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing

            If DocNo.Trim = "" Then

            Else
                ' The form is cleared first so no grid rows or fields from the previous document
                ' survive. NewDocument is then set False so the next save updates rather than
                ' inserts.
                Create_NewDoc()
                NewDocument = False
                ' Panels are locked before loading; Display_Document re-enables them only when the
                ' status is N.
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                Display_Document(DocNo, varTransacType)
                IsModified = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Opens the salesman lookup with branch selection on and resolves the name with GetSalesName.
    ''' A blank choice clears the name, which Button_SelectOrder then rejects.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        Try
            Dim frm As New frmLookupSales
            frm.Select_Branch = True
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    lblSalesDesc.Text = SalesObj.GetSalesName(txtSalesNo.Text)

                Else
                    lblSalesDesc.Text = ""
                End If

            Else
                txtSalesNo.Focus()
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ClearDetailGrid()
        dgDocuments.DataSource = Nothing
        dgItems.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Resets the form to a blank new document: clears fields using the pattern "lb*", empties both
    ''' grids and sets today's date with status N. The "New Document" label text is the marker
    ''' btnApproved checks to refuse approval of unsaved documents.
    ''' </summary>
    Public Sub Create_NewDoc()
        IsModified = False
        ClearDataInForm(Me, "lb*")

        ClearDetailGrid()
        NewDocument = True
        lblDocNo.Text = "New Document"
        dtDocDate.Value = Today
        lblLastModified.Text = ""
        lblDocStatus.Text = ShowDocStatusDesc("N"c)

        pnlSales.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the form as one transaction and returns True only when the commit happens. The checks
    ''' run in order: status N, no newer save by another machine, at least one reference document,
    ''' then number generation for a new document.
    ''' </summary>
    Public Function Update_Transaction() As Boolean
        ' A re-entrant call returns the Boolean default, False.
        If IsLoading Then Exit Function
        Dim ret As Boolean = False

        ' This reads the first character of the status label text produced by ShowDocStatusDesc,
        ' not the stored status code.
        If Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) <> "N" Then
            MessageAlert.Show_NoHeader(Get_Language_ExactData("Cannot save the data.") & vbNewLine & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Compares the stored modification stamp with the one captured at load or at the last
        ' save.
        If TransacObj.HasIR_Modified(lblDocNo.Text.Trim, lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(Get_Language("can not save data, because it was saved by another machine."), "Modified", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If dgDocuments.Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function

        End If

        Dim DocObj As New DocNumber
        Dim ds As New DataSet
        Dim rHd As New Transac.IRHeaderType

        'Generate DocNo
        Dim DocumentNo As String
        ' The attempt counter rises on each pass and is handed to GenDocNo until DocumentExist_IR
        ' reports a free number. For example, if attempt 1 yields a taken number, attempt 2 is
        ' requested next.
        If NewDocument Then
            Dim iTryGenCode As Short = 0
            Dim BranchCode As String = ""
            BranchCode = TransacObj.Get_BranchCode(txtSalesNo.Text)

            Do
                iTryGenCode = CShort(iTryGenCode + 1)
                DocumentNo = DocObj.GenDocNo(BranchCode, DocNumber.TransactionType.CreateIR, True, iTryGenCode)
            Loop While TransacObj.DocumentExist_IR(DocumentNo)

            lblDocNo.Text = DocumentNo

            ' An empty number is taken to mean no document format is configured for the branch,
            ' and nothing is written.
            If DocumentNo = "" Then
                MessageAlert.Show_NoHeader(Get_Language_ExactData("You must to assign 'Back Office Document Format'."), "Document Format", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If
        End If

        Try
            ' Everything from the header write to the counter update shares this transaction.
            ' IsLoading blocks re-entry while it is open.
            TransacObj.BEGIN_TRANS()
            IsLoading = True
            Cursor.Current = Cursors.WaitCursor

            'Insert Header
            rHd.IRNo = lblDocNo.Text
            rHd.IRDate = CV.StringDateEN(dtDocDate.Value)
            rHd.IRTime = CurrentTime
            rHd.SalesNo = txtSalesNo.Text
            rHd.UserID = FormMDIMain.UserID
            rHd.Note = txtNote.Text
            rHd.RefNos = SelectedDocuments
            ' Every save writes status N, whether the header is inserted or updated.
            rHd.IRStatus = "N"

            If NewDocument Then
                ret = TransacObj.Insert_IRHeader(rHd)
            Else
                ret = TransacObj.UPDATE_IRHeader(rHd)
            End If

            ' If the header write fails, the transaction is rolled back and IsLoading is cleared
            ' before the optional retry. Without that reset, the recursive call would exit at once
            ' on the IsLoading guard. The retry repeats every check and, for a new document,
            ' number generation.
            If ret = False Then
                TransacObj.ROLLBACK_TRANS()
                Cursor.Current = Cursors.Default
                IsLoading = False

                If MessageAlert.Show_NoHeader(Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, _
                                           MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ret = Update_Transaction()
                    Return ret
                End If

                Return False
            End If

            'Delete Detail
            If NewDocument = False Then
                ' Existing documents have their detail and quantity rows replaced wholesale:
                ' everything is deleted here and reinserted from the grids below.
                TransacObj.Delete_IRDetail(lblDocNo.Text)
                TransacObj.Delete_IRDetail_Qty(lblDocNo.Text)
            End If

            'Insert Documents Detail
            Dim iCont As Integer = 0
            ' Each reference document row becomes one detail row. A non-positive insert count
            ' rolls back and stops the loop.
            For i As Integer = 0 To dgDocuments.Rows.Count - 1
                If TransacObj.Insert_IRDetail(lblDocNo.Text, CStr(dgDocuments.Rows(i).Cells("colOrderNo").Value)) <= 0 Then
                    TransacObj.ROLLBACK_TRANS()
                    ret = False
                    Exit For

                Else
                    ret = True
                End If
            Next i

            'Insert Items Qty Detail
            For i As Integer = 0 To dgItems.Rows.Count - 1
                ' iCont counts successful quantity inserts, so it equals the row count only when
                ' every item row was written. For example, with 3 item rows and a failure on the
                ' second, iCont stays at 1 and the commit test below fails.
                If TransacObj.Insert_IRDetail_Qty(lblDocNo.Text, CStr(dgItems.Rows(i).Cells("colItemCode").Value), _
                                                  CInt(dgItems.Rows(i).Cells("colQty").Value)) <= 0 Then
                    TransacObj.ROLLBACK_TRANS()
                    ret = False
                    Exit For
                Else
                    ret = True
                    iCont = iCont + 1
                End If
            Next i

            ' The number counter advances only for a new document whose rows all succeeded, and it
            ' does so inside the same transaction, so a rollback also undoes it.
            If NewDocument And ret And (iCont = dgItems.Rows.Count) Then
                ret = DocObj.UpdateDocNo(TransacObj.Get_BranchCode(txtSalesNo.Text), lblDocNo.Text, DocNumber.TransactionType.CreateIR)
            End If

            Cursor.Current = Cursors.Default

            ' The stamp is re-read after the commit so the next save's concurrency check compares
            ' against this save.
            If ret And (iCont = dgItems.Rows.Count) Then
                TransacObj.COMMIT_TRANS()
                lblLastModified.Text = TransacObj.GetTransac_Modified_IR(lblDocNo.Text)
                IsModified = False
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                NewDocument = False
                pnlRef.Enabled = False
                pnlSales.Enabled = False

                Return True
            Else
                TransacObj.ROLLBACK_TRANS()
                ret = False
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            TransacObj.ROLLBACK_TRANS()
            ret = False
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
            Cursor.Current = Cursors.Default
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Approves a saved document after the "New Document" marker check, a modification check and
    ''' user confirmation. On success the button is hidden so approval cannot be repeated from this
    ''' form.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If IsLoading Then Exit Sub

        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "DocNo", MessageBoxButtons.OK, _
                                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' This check uses HasTransac_Modified with varTransacType, not the HasIR_Modified call
        ' used when saving.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            If MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to approve the data?") & vbNewLine & CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
            If TransacObj.Update_Approved_IRHeader(lblDocNo.Text) Then
                MessageAlert.Show_NoHeader(Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            ' The stamp is refreshed whether or not the approval call succeeded.
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Previews the IR report for the current document. It requires the document to exist in the
    ''' database and to have no unsaved changes.
    ''' </summary>
    Public Sub View_Report()
        If IsLoading Then Exit Sub

        If TransacObj.DocumentExist_IR(lblDocNo.Text) = False Then
            MessageAlert.Show_NoHeader(Get_Language_ExactData("Please save the data before printing."), "Warning", MessageBoxButtons.OK, _
                                         MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If IsModified Then
            MessageAlert.Show_NoHeader(Get_Language_ExactData("Please save the data before printing."), "Warning", MessageBoxButtons.OK, _
                                         MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        IsLoading = True
        Try
            ' The previous report is closed before the template is loaded again from the startup
            ' folder.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\IR\Document_IR.rpt")
            ReportObj.Report.DataDefinition.FormulaFields.Item("DocumentTitle").Text = CSQ(XpCaption1.Text)

            ' From and To receive the same number, which limits the report to this one document.
            ReportObj.Report.DataDefinition.FormulaFields.Item("FromDocNo").Text = CSQ(lblDocNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields.Item("ToDocNo").Text = CSQ(lblDocNo.Text)

            ' The report's database connection is set from the global server, database and login
            ' values before preview.
            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            IsLoading = False
        End Try

    End Sub

    Private Sub btnCreateInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateInvoice.Click

    End Sub
End Class
