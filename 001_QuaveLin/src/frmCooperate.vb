''' <summary>
''' Copies a fixed series of tables, from Province through billdiscountdetail, from
''' LANRERO.DB_DATABASE into each database the user ticks, and records in a settings row when that
''' last ran. On load the form clears its controls, shows the stored Last_Cooperate_Update value
''' (creating the row when absent) and lists the database names from CooperateObj, all ticked. The
''' Update button opens one transaction on CooperateObj, runs Update_SP for each ticked name in list
''' order and stops at the first failure. Only when every database succeeds does it update the
''' setting and commit; otherwise, or on an exception, it rolls back. Update_SP reports each step on
''' lblWorking and pgbWorking and reads each step's outcome from the shared rSP_Result field.
''' </summary>
Public Class frmCooperate

    ''' <summary>
    ''' BEGIN_TRANS, COMMIT_TRANS, ROLLBACK_TRANS and every Update_*_All call go through this one
    ''' instance, so the transaction opened in btnUpdate_Click spans all the Update_SP calls made
    ''' with it.
    ''' </summary>
    Private CooperateObj As New Cooperate
    Private SysConfObj As New SysConf
    ''' <summary>
    ''' Every Update_*_All call in Update_SP writes into this field, overwriting the previous step's
    ''' result. A nonzero Return_Value marks that step as failed, and ErrorMessage holds the text
    ''' shown to the user.
    ''' </summary>
    Private rSP_Result As Cooperate.SP_Result
    ''' <summary>
    ''' Show_SP_DBName replaces this with a new DataSet on each call, so names from an earlier load
    ''' are not carried over.
    ''' </summary>
    Private dsData As DataSet

    ''' <summary>
    ''' Starts as Nothing and is filled by Get_SystemConf in Show_SystemConf; when no row exists,
    ''' the same record is completed and saved from here.
    ''' </summary>
    Private rSystemConf_Last_Cooperate_Update As SysConf.SystemConf = Nothing
    ''' <summary>
    ''' Key of the settings row whose Value1 is shown in lblLastUpdate and updated after a
    ''' successful run.
    ''' </summary>
    Const Property_Last_Cooperate_Update As String = "Last_Cooperate_Update"

    Private Sub frmCooperate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each called routine catches and reports its own errors, so the load always reaches the
        ' line that restores the default cursor.
        Cursor.Current = Cursors.WaitCursor
        Call Clear_Screen()
        Call Show_SystemConf()
        Call Show_SP_DBName()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        Try
            '-----------------------------------------------------------------------------------------
            clbDatabase.Items.Clear()
            ' Blanked first so the label stays empty if Show_SystemConf fails before it sets any
            ' text.
            lblLastUpdate.Text = ""
            '-----------------------------------------------------------------------------------------
            lblWorking.Text = ""
            '-----------------------------------------------------------------------------------------
            pgbWorking.Value = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_SystemConf()
        Try
            ' IsRecord on the returned record tells whether a stored row for the key was found.
            Call SysConfObj.Get_SystemConf(rSystemConf_Last_Cooperate_Update, Property_Last_Cooperate_Update)
            With rSystemConf_Last_Cooperate_Update
                If .IsRecord = True Then
                    ' A row that exists but has never been updated has a blank Value1, so it shows
                    ' N/A just like a missing row.
                    If .Value1.Trim <> "" Then
                        lblLastUpdate.Text = .Value1
                    Else
                        lblLastUpdate.Text = "N/A"
                    End If
                Else
                    lblLastUpdate.Text = "N/A"

                    ' A missing row is created with the next Seq from Get_MaxSeq and empty values.
                    ' On the next load the row is found, Value1 is blank, and the label still
                    ' reads N/A until an update succeeds.
                    .Seq = SysConfObj.Get_MaxSeq()
                    .Value1 = ""
                    .Value2 = ""
                    .Value3 = ""

                    Call SysConfObj.Save_SystemConf(rSystemConf_Last_Cooperate_Update)
                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SystemConf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_SP_DBName()

        Try
            dsData = New DataSet
            CooperateObj.Select_SP_DBName(dsData)
            '--------------------------
            clbDatabase.Items.Clear()
            '--------------------------
            For Each Row As DataRow In dsData.Tables("SP_DBName").Rows
                ' The True argument adds each name already ticked, so by default every listed
                ' database is updated. A missing SP_DBName table or DBName column throws and is
                ' reported by the Catch below.
                clbDatabase.Items.Add(CV.String(Row("DBName")), True)
                ' Lets the form repaint while the list fills.
                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SP_DBName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Update_SystemConf() As Boolean
        ' Stays False if the call throws, so the caller can tell failure apart from the value the
        ' update returned.
        Dim Result As Boolean = False
        Try
            '-----update------
            Result = SysConfObj.Update_SystemConfig_Value1_GETDATE(Property_Last_Cooperate_Update)

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_SystemConf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim bResult As Boolean = False
        Try
            ' Answering No leaves before the button is disabled or a transaction begins, so
            ' nothing has to be rolled back. Because this exit is inside the Try, the Finally
            ' block still runs and re-enables the button.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to update data cooperate?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            '----begin-----
            btnUpdate.Enabled = False
            ' The transaction is opened before the loop and ended only after it, so all ticked
            ' databases share a single commit or rollback.
            CooperateObj.BEGIN_TRANS()
            Dim ToChar As String = ""

            ' Ticked items run in list order. For example, with A, B and C ticked and B failing, C
            ' is never run, bResult is False and everything is rolled back. With nothing ticked
            ' the loop does not run, bResult stays False, and the rollback branch runs without
            ' touching the setting.
            For i As Integer = 0 To clbDatabase.CheckedItems.Count - 1
                ToChar = clbDatabase.CheckedItems(i).ToString
                ' The source is always LANRERO.DB_DATABASE. Only the target changes per checked
                ' item.
                bResult = Update_SP(LANRERO.DB_DATABASE, ToChar)
                Application.DoEvents()

                '----exit---
                If bResult = False Then
                    Exit For
                End If
                Application.DoEvents()
            Next

            ' The setting is updated before COMMIT_TRANS, while the transaction is still open.
            If bResult = True Then
                '---update SystemConf---
                Call Update_SystemConf()

                '----Commit------
                CooperateObj.COMMIT_TRANS()

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The data have been successfully updated."), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else

                '----Rollback------
                CooperateObj.ROLLBACK_TRANS()

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The transaction data have been successfully exported."), "Export", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            ' An exception from any step or from the commit lands here and rolls back what the
            ' transaction still holds.
            CooperateObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnUpdate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path. It rolls back only when CooperateObj still reports an open
            ' transaction, so a completed commit or rollback is not undone again.
            If CooperateObj.Exist_Transaction Then
                CooperateObj.ROLLBACK_TRANS()
            End If
            ' Re-enabled on every path, including failures, so the user can retry.
            btnUpdate.Enabled = True
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Any error from closing is swallowed silently.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when all 21 steps report a zero Return_Value and no exception occurs. Any
    ''' failing step shows its own message box and returns False, so the caller shows only its
    ''' summary.
    ''' </summary>
    Private Function Update_SP(ByVal from_DBName As String, ByVal to_DBName As String) As Boolean

        Dim Result As Boolean = False
        Try
            '--------------------------------
            lblWorking.Text = ""
            ' Maximum matches the 21 steps below. Each step adds 1 before its call, so after
            ' Province the bar reads 1 and after billdiscountdetail it reads 21.
            pgbWorking.Maximum = 21
            pgbWorking.Value = 0
            '--------------------------------
            lblWorking.Text = to_DBName & " => Province "
            pgbWorking.Value += 1
            CooperateObj.Update_Province_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            ' Exit Function skips every later table for this database and leaves Result False.
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => Amphur "
            pgbWorking.Value += 1
            ' Same pattern as Province: show progress, call, yield to the UI, and stop on a
            ' nonzero Return_Value.
            CooperateObj.Update_Amphur_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => ShopType "
            pgbWorking.Value += 1
            CooperateObj.Update_ShopType_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => Class "
            pgbWorking.Value += 1
            CooperateObj.Update_Class_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => Category "
            pgbWorking.Value += 1
            CooperateObj.Update_Category_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => Item "
            pgbWorking.Value += 1
            ' Item runs after ShopType, Class and Category and before Barcode, Unit and
            ' UnitOfItem. The steps always run in this fixed order.
            CooperateObj.Update_Item_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => Barcode "
            pgbWorking.Value += 1
            CooperateObj.Update_Barcode_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Barcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => Unit "
            pgbWorking.Value += 1
            CooperateObj.Update_Unit_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update Unit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => UnitOfItem "
            pgbWorking.Value += 1
            CooperateObj.Update_UnitOfItem_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update UnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => GroupPrice "
            pgbWorking.Value += 1
            ' GroupPrice runs before GroupPriceList, just as each header table below runs before
            ' its detail tables.
            CooperateObj.Update_GroupPrice_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update GroupPrice", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => GroupPriceList "
            pgbWorking.Value += 1
            CooperateObj.Update_GroupPriceList_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update GroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            '--------------------------------
            lblWorking.Text = to_DBName & " => PromGroup "
            pgbWorking.Value += 1
            ' The promotion steps PromGroup through PromStep run only after all item and price
            ' steps have succeeded for this database.
            CooperateObj.Update_PromGroup_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update PromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => PromGroupItem "
            pgbWorking.Value += 1
            CooperateObj.Update_PromGroupItem_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update PromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            '--------------------------------
            lblWorking.Text = to_DBName & " => PromHeader "
            pgbWorking.Value += 1
            CooperateObj.Update_PromHeader_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update PromHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => PromItem "
            pgbWorking.Value += 1
            CooperateObj.Update_PromItem_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update PromItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => PromStep "
            pgbWorking.Value += 1
            CooperateObj.Update_PromStep_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update PromStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => combosetheader "
            pgbWorking.Value += 1
            ' The comboset steps run header, group and then detail.
            CooperateObj.Update_combosetheader_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update combosetheader", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => combosetgroup "
            pgbWorking.Value += 1
            CooperateObj.Update_combosetgroup_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update combosetgroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => combosetdetail "
            pgbWorking.Value += 1
            CooperateObj.Update_combosetdetail_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update combosetdetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => billdiscountheader "
            pgbWorking.Value += 1
            CooperateObj.Update_billdiscountheader_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update billdiscountheader", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            '--------------------------------
            lblWorking.Text = to_DBName & " => billdiscountdetail "
            pgbWorking.Value += 1
            ' billdiscountdetail is the last step; once it returns zero, the database counts as
            ' done.
            CooperateObj.Update_billdiscountdetail_All(rSP_Result, from_DBName, to_DBName)
            Application.DoEvents()
            If rSP_Result.Return_Value <> 0 Then
                MessageBox.Show(rSP_Result.ErrorMessage, "Update billdiscountdetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            ' Sets the bar to its full value and shows the success text, which stays visible until
            ' the next database resets the label and bar.
            pgbWorking.Value = pgbWorking.Maximum
            lblWorking.Text = LanguageRM.Get_Language("Cooperate success.")
            Application.DoEvents()
            '--------------------------------
            Result = True
        Catch ex As Exception
            ' An exception in any step also returns False, after its message is shown here, and
            ' btnUpdate_Click then rolls the whole run back.
            Result = False
            MessageBox.Show(ex.Message, "Update_SP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

End Class
