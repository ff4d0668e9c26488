''' <summary>
''' Shows message boxes, passing text, caption, buttons, icon and default button to MessageBox.Show
''' and returning the user's choice. Show_NoHeader first checks
''' LANRERO.MyAppSetting.MessageAlertDisplayCaption and may blank the caption, while Show_Error
''' always keeps it. If showing fails, both fall back to a plain box with the error and the detail.
''' </summary>
Friend Class MessageAlert
    Public Shared Function Show_NoHeader(ByVal _MessageDetail As String _
                            , Optional ByVal _CaptionHeader As String = "" _
                            , Optional ByVal _Buttons As MessageBoxButtons = MessageBoxButtons.OK _
                            , Optional ByVal _Icon As MessageBoxIcon = MessageBoxIcon.None _
                            , Optional ByVal _defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1 _
                                    ) As DialogResult
        Try
            ' The setting is upper-cased before comparison, so "False" also hides the caption; any
            ' value other than "FALSE" leaves it as passed.
            Dim Proc As String = LANRERO.MyAppSetting.MessageAlertDisplayCaption.ToString.ToUpper
            Select Case Proc
                Case "TRUE"

                Case "FALSE"
                    _CaptionHeader = ""
            End Select
            ' The requested default button is passed through to the box.
            Return MessageBox.Show(_MessageDetail, _CaptionHeader, _Buttons, _Icon, _defaultButton)
        Catch ex As Exception
            ' After this fallback box the function ends without Return, so the caller receives
            ' DialogResult.None.
            MessageBox.Show(ex.Message & vbNewLine & "MessageDetail>>" & vbNewLine & _MessageDetail, "Verify_NoHeader")
        End Try
    End Function

    Public Shared Function Show_Error(ByVal _MessageDetail As String _
                           , Optional ByVal _CaptionHeader As String = "" _
                           , Optional ByVal _Buttons As MessageBoxButtons = MessageBoxButtons.OK _
                           , Optional ByVal _Icon As MessageBoxIcon = MessageBoxIcon.None _
                           , Optional ByVal _defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1 _
                                   ) As DialogResult
        Try
            Return MessageBox.Show(_MessageDetail, _CaptionHeader, _Buttons, _Icon, _defaultButton)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "MessageDetail>>" & vbNewLine & _MessageDetail, "Verify_NoHeader")
        End Try
    End Function

End Class
