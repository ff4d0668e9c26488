' Translates displayed text in place: a string, or every caption on a form and its nested
' containers, is trimmed and used as a key for RM.GetString, and it is replaced by the returned
' value when CV.String of that value is non-empty. Set_Language walks a control tree. It
' translates caption-bearing controls directly, recurses into containers, and hands ListView,
' DataGridView, C1FlexGrid and XPCaption controls to their own helpers. Every method catches its
' exceptions, so text whose lookup or replacement fails keeps its old value.
Imports ExtensionMethod

Public Class LanguageRM

    ''' <summary>
    ''' Only the trimmed core of the input is replaced, so outer whitespace survives: "  Save "
    ''' whose key "Save" yields "Enregistrer" becomes "  Enregistrer ". Input with no value, empty
    ''' input (String.Replace rejects an empty old value) or Nothing comes back unchanged through
    ''' the Else or Catch branch.
    ''' </summary>
    Friend Shared Function Get_Language(ByRef xRMName As String) As String
        Dim result As String = xRMName, key As String, value As String
        Try
            key = xRMName.Trim()
            value = RM.GetString(key)
            If CV.String(value) <> "" Then
                result = result.Replace(result.Trim(), value.Trim())
                Return result
            Else
                Return xRMName
            End If
        Catch ex As Exception
            Return xRMName
        End Try
    End Function

    ''' <summary>
    ''' Unlike Get_Language, the key is the input exactly as given, so " Save" and "Save" are looked
    ''' up as different keys; the replacement still keeps outer whitespace.
    ''' </summary>
    Friend Shared Function Get_Language_ExactData(ByRef xRMName As String) As String
        Dim result As String = xRMName, key As String, value As String
        Try
            key = xRMName
            value = RM.GetString(key)
            If CV.String(value) <> "" Then
                result = result.Replace(result.Trim(), value.Trim())
                Return result
            Else
                Return xRMName
            End If
        Catch ex As Exception
            Return xRMName
        End Try
    End Function

    ''' <summary>
    ''' The parameter is Object and Text and Controls are late-bound, so a Form or any container
    ''' exposing both can be passed; the recursive calls below depend on this.
    ''' </summary>
    Friend Shared Sub Set_Language(ByRef myForm As Object)
        Try
            Dim Key, Value As String, tmp
            If myForm.Text <> "" Then
                Try
                    Key = myForm.Text.Trim()
                    'Do replace text ending with ":"
                    Key = Key.Replace(":", "")
                    ' Every colon is removed from the key, not only a trailing one, and a colon is
                    ' appended only when the raw text ends with it: "Name:" with value "Nom"
                    ' becomes "Nom:", but "Name: " fails EndsWith and becomes "Nom ".
                    Value = RM.GetString(Key.Trim())
                    If CV.String(Value) <> "" Then
                        If myForm.Text.EndsWith(":") Then
                            myForm.Text = myForm.Text.Replace(myForm.Text.Trim(), Value.Trim() & ":")
                        Else
                            myForm.Text = myForm.Text.Replace(myForm.Text.Trim(), Value.Trim())
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            For Each Ctl As Control In myForm.Controls
                ' Text-entry controls match first and do nothing, so their contents are never
                ' looked up; being an ElseIf chain, each control gets at most one of these
                ' translations.
                If TypeOf Ctl Is TextBox _
                    Or TypeOf Ctl Is ComboBox _
                    OrElse TypeOf Ctl Is C1.Win.C1Input.C1TextBox Then

                ElseIf TypeOf Ctl Is Label Then
                    Try
                        Key = Ctl.Text.Trim()
                        'Do replace text ending with ":"
                        Key = Key.Replace(":", "")
                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            If Ctl.Text.EndsWith(":") Then
                                Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim() & ":")
                            Else
                                Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim())
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf TypeOf Ctl Is Button Then
                    Try
                        Key = Ctl.Text.Trim()
                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf TypeOf Ctl Is TabPage Then
                    Try
                        Key = Ctl.Text.Trim()
                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf Ctl Is CheckBox Then
                    Try
                        Key = Ctl.Text.Trim()
                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf Ctl Is RadioButton Then
                    Try
                        Key = Ctl.Text.Trim()
                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception
                    End Try
                End If

                If TypeOf Ctl Is GroupBox Then
                    Try
                        If Ctl.Text.Trim <> "" Then

                            Key = Ctl.Text.Trim()
                            Value = RM.GetString(Key.Trim())
                            If CV.String(Value) <> "" Then
                                Ctl.Text = Ctl.Text.Replace(Ctl.Text.Trim(), Value.Trim())
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' The recursive call looks up the group's already translated text once more as
                    ' a key, then walks its children; tmp holds the control as Object for the
                    ' ByRef parameter.
                    tmp = Ctl : Set_Language(tmp) : Ctl = tmp
                End If

                If TypeOf Ctl Is SteepValley.Windows.Forms.ThemedControls.XPLetterBox Then
                    tmp = Ctl : Set_Language(tmp) : Ctl = tmp
                End If

                ' A SplitContainer's children are SplitterPanels, which are Panels, so the next
                ' level recurses into them; a TabControl's children are TabPages, handled by the
                ' TabPage branches.
                If TypeOf Ctl Is Panel Or TypeOf Ctl Is TabControl Or TypeOf Ctl Is SplitContainer Then
                    tmp = Ctl : Set_Language(tmp) : Ctl = tmp
                End If
                ' The page's text was translated in the ElseIf chain above; recursing looks up
                ' that translated text again before walking the page's children.
                If TypeOf Ctl Is TabPage Then
                    tmp = Ctl : Set_Language(tmp) : Ctl = tmp
                End If

                ' Column headers are not in Controls, so they need the helpers below.
                If TypeOf Ctl Is ListView Then
                    Set_Language_ListView(Ctl)
                End If
                If TypeOf Ctl Is DataGridView Then
                    Set_Language_DataGridView(Ctl)
                End If

                If TypeOf Ctl Is C1.Win.C1FlexGrid.C1FlexGrid Then
                    Set_Language_C1FlexGrid(Ctl)
                End If

                If TypeOf Ctl Is SteepValley.Windows.Forms.XPCaption Then
                    Set_Language_XPCaption(Ctl)
                End If
                ' Lets pending window messages run after each control so the UI stays responsive
                ' while a large form is walked.
                Application.DoEvents()
            Next

        Catch ex As Exception
        End Try
    End Sub

    Friend Shared Sub Set_Language_C1FlexGrid(ByRef myForm As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            Dim Key, Value As String
            For Each Clm As C1.Win.C1FlexGrid.Column In myForm.Cols
                If TypeOf Clm Is C1.Win.C1FlexGrid.Column Then
                    Try
                        Key = Clm.Caption

                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Clm.Caption = Clm.Caption.Replace(Clm.Caption.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception

                    End Try

                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
        End Try
    End Sub

    Friend Shared Sub Set_Language_DataGridView(ByRef myGrid As DataGridView)
        Try
            Dim Key, Value As String
            For Each Clm As DataGridViewColumn In myGrid.Columns

                ' Only text-box and check-box columns are translated; other column types keep
                ' their header text.
                If TypeOf Clm Is System.Windows.Forms.DataGridViewTextBoxColumn Then
                    Try
                        Key = Clm.HeaderText.Trim

                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Clm.HeaderText = Clm.HeaderText.Replace(Clm.HeaderText.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf Clm Is System.Windows.Forms.DataGridViewCheckBoxColumn Then
                    Try
                        Key = Clm.HeaderText

                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Clm.HeaderText = Clm.HeaderText.Replace(Clm.HeaderText.Trim(), Value.Trim())
                        End If
                    Catch ex As Exception

                    End Try
                End If

                Application.DoEvents()
            Next
        Catch ex As Exception
        End Try
    End Sub
    Friend Shared Sub Set_Language_ListView(ByRef myList As ListView)
        Try
            Dim Key, Value As String
            For Each Clm As ColumnHeader In myList.Columns
                If TypeOf Clm Is System.Windows.Forms.ColumnHeader Then
                    Try
                        Key = Clm.Text.Trim

                        Value = RM.GetString(Key.Trim())
                        If CV.String(Value) <> "" Then
                            Clm.Text = Clm.Text.Replace(Clm.Text.Trim(), Value.Trim())
                        End If

                    Catch ex As Exception

                    End Try
                End If

                Application.DoEvents()
            Next
        Catch ex As Exception
        End Try
    End Sub

    Friend Shared Sub Set_Language_XPCaption(ByRef myXP As SteepValley.Windows.Forms.XPCaption)
        Dim Key As String = "", Value As String = "", ResultAll As String = ""
        Try
            ' A caption without '-' yields one part and takes the Else branch, which keeps outer
            ' whitespace.
            Dim _Split() As String = myXP.Text.Split("-"c)
            'Check Caption multi line?
            If _Split.Count > 1 Then
                For Each _Txt As String In _Split
                    Key = _Txt.Trim
                    Value = RM.GetString(Key.Trim())
                    If CV.String(Value) <> "" Then
                        ' The translated value is appended untrimmed, unlike in the single-part
                        ' branch.
                        ResultAll &= Value & " - "
                    Else
                        ' Untranslated parts are trimmed, and " - " is added after every part.
                        ResultAll &= Key & " - "
                    End If
                    Application.DoEvents()
                Next
                ' Removes the trailing " - ": with "Customer" giving "Client" and "Edit"
                ' untranslated, "Customer-Edit" builds "Client - Edit - " and becomes "Client -
                ' Edit", so bare '-' separators come back as " - ".
                myXP.Text = ResultAll.Substring(0, ResultAll.Length - 3)
            Else
                Key = myXP.Text.Trim
                Value = RM.GetString(Key.Trim())
                If CV.String(Value) <> "" Then
                    myXP.Text = myXP.Text.Replace(myXP.Text.Trim(), Value.Trim())
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
