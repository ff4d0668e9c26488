' Partial form code that fills the ship-to box from a customer branch's stored address, checks
' whether the net total has dropped to zero or below, and closes the progress dialog when the
' background worker finishes. The ship-to box's Tag holds the branch number whose address is
' currently shown.
Partial Public Class frmCreateInvoice

    Inherits System.Windows.Forms.Form


    Private Sub Show_Address(ByVal xCustNo As String, ByVal xBranchNo As String)

        ' Cleared first, so that a failed or empty lookup leaves no branch number from an earlier
        ' call.
        txtShipTo.Tag = ""

        Try

            Dim ObjCustAddr As New CustomerAddress
            Dim Ds_Addr As New DataSet
            ObjCustAddr.Get_CustomerAddress(Ds_Addr, xCustNo, xBranchNo)
            ' Only the first returned row is used.
            If Ds_Addr.Tables("CustomerAddress").Rows.Count > 0 Then
                Dim Objdr As DataRow = Ds_Addr.Tables("CustomerAddress").Rows(0)


                ' With both flags "1", the tumbol, amphur and province values get short prefixes;
                ' with only the first flag, they are space-joined.
                If Use_Print_Amphur_Province.Equals("1") Then
                    If Use_PrintPrefixAddress.Equals("1") Then
                        txtShipTo.Text = CV.String(Objdr("addr1")) & " " & CV.String(Objdr("addr2")) & " ต." & CV.String(Objdr("tumbol"))
                        txtShipTo.Text &= " อ." & CV.String(Objdr("amphurdesc")) & " จ." & CV.String(Objdr("provdesc")) & " " & CV.String(Objdr("postcode"))
                    Else
                        txtShipTo.Text = CV.String(Objdr("addr1")) & " " & CV.String(Objdr("addr2")) & " " & CV.String(Objdr("tumbol"))
                        txtShipTo.Text &= " " & CV.String(Objdr("amphurdesc")) & " " & CV.String(Objdr("provdesc")) & " " & CV.String(Objdr("postcode"))
                    End If
                Else
                    ' Any other flag value keeps just addr1 and addr2.
                    txtShipTo.Text = CV.String(Objdr("addr1")) & " " & CV.String(Objdr("addr2"))
                End If

                ' Set only after an address row was written.
                txtShipTo.Tag = xBranchNo

            End If

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Show_Address", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Function Discount_OVER() As Boolean
        Discount_OVER = False
        Try
            ' Returns True when the net total is zero or negative, for example "0.00" gives True
            ' and "150" gives False.
            If Not CV.Double(lblNetTotal.Text.Trim) > 0 Then
                Discount_OVER = True
            End If
        Catch ex As Exception
            ' A parse error counts as not over.
            Discount_OVER = False
        End Try
    End Function

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs whether the work succeeded or failed.
        frmProgressDialog.Close()
    End Sub
End Class
