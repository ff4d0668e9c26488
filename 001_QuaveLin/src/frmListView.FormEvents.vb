' Sets up a list-view form whose behaviour depends on the global gListViewName and reacts to its
' two filter combo boxes. On load it fills the list, applies language, records the current task
' (taken from the form caption), writes an open-form log entry, reads group permission, and only
' then sets _LoadView. The ComboBox2 handler does nothing until _LoadView is set.
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    Friend WithEvents xpcListName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents btnVerifyImage As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

#Region "Class Variables"
    Private _GroupID, _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' Stays False until the end of frmListView_Load, so ComboBox2 selection changes raised while
    ''' the form is filling are ignored.
    ''' </summary>
    Private _LoadView As Boolean
    Private _parent_menu As String

#End Region

#Region "Class Properties"

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

#End Region

#Region " Form Event Handlers "

    Private Sub frmListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim oText As String()

        Cursor.Current = Cursors.WaitCursor

        Me.xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  0  " & LanguageRM.Get_Language("Record(s).")

        SysConfObj = New SysConf
        Use_PriceList_From = SysConfObj.Get_SystemConfig_Value1_NoEncypt("Use_PriceList_From")

        Call Show_ListView_Name()
        Call DisplayListView()

        Call LanguageRM.Set_Language(Me)

        ' These first assignments from Tag are overwritten by the inner With below, so the
        ' caption-derived values are the ones that get logged.
        With CurrentTask
            If Me.Tag = "Group of Product" Then
                .MainMenu = "03"
            Else
                .MainMenu = "02"
            End If
            .TaskID = Me._TaskID

            If _parent_menu = "" Then
                .ScreenName = Me.Tag
            Else
                .ScreenName = _parent_menu & "\" & Me.Tag
            End If

            .ChangeData = ""

            ' For a caption like "0203.Customer List", oText(0) is "0203", giving MainMenu "0" and
            ' TaskID "0203". An empty caption makes Substring throw.
            oText = Me.Text.Split(".")
            With CurrentTask
                .MainMenu = oText(0).Substring(0, 1)
                .TaskID = oText(0)
                ' Copied back into _TaskID, replacing any value set through the TaskID property,
                ' so the permission lookup below uses the caption's task code.
                _TaskID = .TaskID
                .ScreenName = Me.Text
                .ChangeData = ""
            End With

            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        End With

        'Check Permission
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        ' From here on ComboBox2_SelectedIndexChanged is allowed to filter.
        _LoadView = True

        ' Every list except Customer starts with CheckBoxAll ticked.
        If gListViewName <> "Customer" Then
            CheckBoxAll.Checked = True
        End If

        ' Only these lists show the load button. The other lists get their data from
        ' DisplayListView without it.
        If gListViewName = "Product" OrElse gListViewName = "Item" OrElse gListViewName = "Customer" Then
            btnLoadData.Visible = True

        Else
            btnLoadData.Visible = False
        End If
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Show_ListView_Name()

        Dim ListName As String
        ' Any exception, such as a Nothing gListViewName or Login_Account, is swallowed and leaves
        ' the layout unchanged.
        Try
            ' The name is trimmed and lowercased, so matching here ignores case, unlike
            ' DisplayListView.
            ListName = gListViewName.Trim.ToLower

            Select Case ListName

                Case "group of product"

                    xpcListName.Size = New System.Drawing.Size(300, 30)


                Case "customer"


                    Dim LoginUser As String

                    LoginUser = Login_Account.UserID.ToLower().Trim

                    ' The user ID is lowercased and trimmed, so only the supportadmin account, in
                    ' any case, sees the verify-image button and the progress bar.
                    Select Case LoginUser
                        Case "supportadmin"

                            btnVerifyImage.Enabled = True
                            btnVerifyImage.Visible = True
                            ProgressBar1.Enabled = True
                            ProgressBar1.Visible = True

                    End Select


            End Select


        Catch ex As Exception

        End Try

    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Matching here is case-sensitive. A list name not in these cases leaves the list
        ' unfiltered.
        Select Case gListViewName
            Case "Customer"
                If gListViewName = "Customer" Then
                    ' If the Customer table has not been loaded into ds yet, there is nothing to
                    ' filter, so the handler exits.
                    If ds.Tables.Item("Customer") Is Nothing Then
                        Exit Sub
                    End If
                End If

                ' Both branches call the same FilterListView, so the Holding checkbox does not
                ' change what runs here.
                If chkbHolding.Checked = True Then

                    Call FilterListView()

                Else
                    Call FilterListView()

                End If
                Exit Select
            Case "Category"
                Call FilterListView()
            Case "Product"
                Call FilterListView()
            Case "Amphur"
                Call FilterListView()

        End Select
    End Sub
    Private Sub frmListView_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If _LoadView = True Then

            Try
                If gListViewName = "Product" Then
                    ' For Product, ComboBox1's categories are narrowed to those whose ClassCode
                    ' equals the class chosen in ComboBox2.
                    Call FilterComboBox(Me.ComboBox1, "Category", "CategoryName", "CategoryCode", _
                                       "ClassCode", ComboBox2.SelectedValue)
                ElseIf gListViewName = "Customer" Then
                    ' For Customer, amphur data is reloaded only when ComboBox2's label shows the
                    ' translated "Province" text.
                    Select Case lbCombo2.Text
                        Case LanguageRM.Get_Language("Province")
                            Call LoadDataAmphurToCombo()


                    End Select
                End If
            Catch ex As InvalidCastException
                'IgnoreError
            End Try


        End If
    End Sub

#End Region
End Class
