' Saves the transport document shown on the form as a single database transaction and checks the
' detail grid's shipping fields. Update_Transaction refuses an empty grid, opens the transaction
' and, for a new document, generates a document number. It then fills the form-level rHeader from
' the controls, saves it, updates the number counter, rewrites the detail rows from dgvDetail, and
' commits only if every step reported success. On a rollback it can retry itself, and the Finally
' block restores the cursor and re-enables the form. Check_Pass_Shipping independently reports
' whether every grid row has both a ship date and a ship time.
Partial Public Class frmTransportView
    Inherits System.Windows.Forms.Form

    Friend Function Update_Transaction() As Boolean

        ' This check runs before the form is disabled and before the transaction opens, so
        ' returning here leaves nothing to roll back or re-enable.
        If dgvDetail.Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return False
        End If

        Me.Enabled = False

        Dim status As Boolean = False
        Dim DocNo As New DocNumber
        Dim cal_round As Integer = 0

        ' Numbering, header, counter and detail writes all run inside this one transaction, so a
        ' rollback discards every one of them together.
        TransportObj.BEGIN_TRANS()

        Try

            If Me.New_Document = True Then

                Dim cnt As Short = 0
                Dim running As String = ""

                ' The sequence value passed to GenDocNo is therefore always 1.
                cnt += 1S

                running = DocNo.GenDocNo(cboBranch.SelectedValue.ToString, DocNumber.TransactionType.CreateTransport, True, cnt)

                ' If the generated number is already taken, the transaction is rolled back and the
                ' user may retry. Answering Yes calls this method again, which opens a fresh
                ' transaction. This call's Finally still runs once the retry returns.
                If TransportObj.Exist_Document(running) = True Then
                    TransportObj.ROLLBACK_TRANS()

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        Return Update_Transaction()
                    Else
                        Return False
                    End If
                End If

                ' The number is written to the textbox before the blank check, so a blank result
                ' also clears the box.
                txtDocNo.Text = running

                ' A blank generated number is reported as a missing document format for this
                ' transaction type.
                If running = "" Then
                    TransportObj.ROLLBACK_TRANS()
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("You must to assign 'Back Office Document Format'."), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return False
                End If

            End If

            With rHeader
                If Me.New_Document = True Then
                    .IsRecord = False
                Else
                    .IsRecord = True
                End If
                .CompanyID = _CompanyID
                .BranchCode = cboBranch.SelectedValue.ToString
                .DocNo = txtDocNo.Text
                .DocDate = CV.StringDateEN(dtDocDate.Value)
                .DocTime = LANRERO.CurrentTime_HHmmss
                .DocStatus = "N"
                .TransportCode = cboTransport.SelectedValue.ToString
                .CarType1 = cboCarType1.SelectedValue.ToString
                .CarType2 = cboCarType2.SelectedValue.ToString
                .CarType3 = cboCarType3.SelectedValue.ToString
                ' Quantities and money values are converted by CV and then turned back into
                ' strings. The header therefore stores the converted value, not the raw textbox
                ' text.
                .Qty1 = CStr(CV.Integer(txtQty1.Text))
                .Qty2 = CStr(CV.Integer(txtQty2.Text))
                .Qty3 = CStr(CV.Integer(txtQty3.Text))
                .Price1 = CStr(CV.Double(txtPrice1.Text))
                .Price2 = CStr(CV.Double(txtPrice2.Text))
                .Price3 = CStr(CV.Double(txtPrice3.Text))
                .Amount1 = CStr(CV.Double(txtAmount1.Text))
                .Amount2 = CStr(CV.Double(txtAmount2.Text))
                .Amount3 = CStr(CV.Double(txtAmount3.Text))
                .Driver = txtDriver.Text
                .Porter = txtPorter.Text
                .FactoryCode = cboFactory.SelectedValue.ToString
                .PickupDate = CV.StringDateEN(dtPickupDate.Value)
                .PickupTime = txtPickupTime.Text
                .Note = txtNote.Text
                ' Each save resets the status to "N" and blanks the finish date and time,
                ' including when an existing document is saved.
                .FinishDate = ""
                .FinishTime = ""
            End With

            status = TransportObj.Save_Header(rHeader)

            If status = True Then
                ' The counter update also runs for existing documents, and its result becomes the
                ' status carried forward.
                status = DocNo.UpdateDocNo(rHeader.BranchCode, txtDocNo.Text, DocNumber.TransactionType.CreateTransport)
            Else
                TransportObj.ROLLBACK_TRANS()

                System.Windows.Forms.Cursor.Current = Cursors.Default

                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Return Update_Transaction()
                Else
                    Return False
                End If
            End If

            ' For an existing document, all of its detail rows are deleted and then rebuilt from
            ' the grid. The delete result replaces status, which gates the first detail save.
            If Not Me.New_Document Then
                status = TransportObj.Delete_Detail(txtDocNo.Text)
            End If

            For Each row As DataGridViewRow In dgvDetail.Rows

                With rDetail
                    .IsRecord = False
                    .DocNo = txtDocNo.Text
                    .RefDocNo = CV.String(row.Cells("ColDocNo").Value)
                    .ShipDate = CV.String(row.Cells("ColShipDate").Value)
                    .ShipTime = CV.String(row.Cells("ColShipTime").Value)
                    .Note = CV.String(row.Cells("ColNote").Value)
                End With

                ' Because of AndAlso, once status is False, Save_Detail is not called again.
                status = status AndAlso TransportObj.Save_Detail(rDetail)

                ' The first failing row stops the loop, and the rows saved before it are discarded
                ' by the rollback.
                If status = False Then
                    TransportObj.ROLLBACK_TRANS()
                    status = False
                    Exit For
                Else
                    cal_round += 1
                End If

                ' Keeps the window painting during long grids. User input is still blocked because
                ' the form is disabled.
                Application.DoEvents()

            Next

            ' A commit happens only when the header, counter, any delete and every detail row all
            ' succeeded.
            If status = True Then

                TransportObj.COMMIT_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Else
                TransportObj.ROLLBACK_TRANS()
                status = False
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any exception in the save sequence rolls back, shows the message and makes the
            ' method return False.
            TransportObj.ROLLBACK_TRANS()
            status = False
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.Enabled = True
        End Try

        Return status

    End Function

    ''' <summary>
    ''' Returns True only if every row has a non-blank ship date and ship time. An empty grid
    ''' returns True, and any exception while reading cells returns False.
    ''' </summary>
    Private Function Check_Pass_Shipping() As Boolean

        Dim status As Boolean = True

        Try

            For Each row As DataGridViewRow In dgvDetail.Rows

                If CV.String(row.Cells("ColShipDate").Value).Equals("") _
                    OrElse CV.String(row.Cells("ColShipTime").Value).Equals("") _
                Then
                    status = False
                    Exit For
                End If

                Application.DoEvents()

            Next
        Catch ex As Exception
            status = False
        End Try

        Return status

    End Function

End Class
