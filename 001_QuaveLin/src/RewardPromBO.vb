''' <summary>
''' Loads, saves and deletes a reward promotion made of one header record and its detail lines.
''' LoadPromotionData puts the header and detail tables into a new DataSet. SavePromotionData writes
''' the header and rewrites all lines inside one transaction begun on the header object.
''' DeleteRewardPromotionData removes lines and header the same way. NewDoc must be set before
''' saving, since it chooses between adding and editing the header.
''' </summary>
Public Class RewardPromBO

    Private ds As New DataSet
    Dim RewardHeaderObj As New RewardPromHeader
    Dim RewardDetailObj As New RewardPromDetail
    Dim RewardObj As New Reward
    Dim _newdoc As Boolean

    Public Property NewDoc() As Boolean
        Get
            Return _newdoc
        End Get
        Set(ByVal value As Boolean)
            _newdoc = value
        End Set
    End Property

    Function LoadPromotionData(ByVal iPromNo As String) As DataSet
        Try
            ' A fresh DataSet on each call leaves datasets handed out earlier untouched.
            ds = New DataSet
            'Load Header
            ds.Tables.Add(RewardHeaderObj.GetRewardPromHeader(iPromNo))
            'Detail
            ds.Tables.Add(RewardDetailObj.GetRewardPromDetail(iPromNo))

        Catch ex As Exception
            MessageBox.Show("Could not load promotion data!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The message has already been shown, so the caller only needs to check for Nothing.
            LoadPromotionData = Nothing
            Return Nothing
        End Try

        LoadPromotionData = ds

    End Function

    Function GetRewardName(ByVal iRewardCode As String) As String
        ' Passes straight through to Reward.Get_RewardName.
        GetRewardName = RewardObj.Get_RewardName(iRewardCode)
    End Function


    Function SavePromotionData(ByVal iPromNo As String, ByVal iPromName As String, ByRef dtDetail As DataTable) As Boolean
        ' True unless a step throws; dtDetail is only read here.
        SavePromotionData = True
        RewardHeaderObj.BEGIN_TRANS()

        Try
            With RewardHeaderObj
                Dim rewardPromInfo As RewardPromHeader.RewardPromHeaderType
                rewardPromInfo.PromotionNo = iPromNo
                rewardPromInfo.PromotionDesc = iPromName

                ' The header and detail methods show their own error and return the rows written,
                ' -1 on failure. A header or line left unwritten throws, so the Catch rolls back.
                If _newdoc Then ' New Document
                    If .AddRewardPromHeader(rewardPromInfo) <= 0 Then Throw New Exception("Could not add new record to RewardPromHeader!")
                Else 'Edit Document
                    If .EditRewardPromHeader(rewardPromInfo) <= 0 Then Throw New Exception("Could not edit record to RewardPromHeader!")
                End If
            End With
            ' The stored lines are removed and written again from dtDetail, so lines removed from
            ' the table are removed from the database too.
            If RewardDetailObj.DeleteRewardPromDetail(iPromNo) < 0 Then Throw New Exception("Could not delete record out of RewardPromDetail!")
            For Each dr As DataRow In dtDetail.Rows
                ' Rows marked Deleted are skipped, since reading their values throws; with three
                ' rows and one deleted, two lines are written.
                If dr.RowState <> DataRowState.Deleted Then
                    Dim rewardDetailInfo As RewardPromDetail.RewardPromDetailType
                    rewardDetailInfo.PromotionNo = iPromNo
                    rewardDetailInfo.RewardCode = CV.String(dr("RewardCode"))
                    rewardDetailInfo.Point = CV.Integer(dr("Point"))
                    rewardDetailInfo.Qty = CV.Integer(dr("Qty"))
                    rewardDetailInfo.UnitName = CV.String(dr("UnitName"))
                    If RewardDetailObj.AddRewardPromDetail(rewardDetailInfo) <= 0 Then Throw New Exception("Could not add new record to RewardPromDetail!")
                End If
            Next
            ' Commit comes only after the header and each remaining line were written.
            RewardHeaderObj.COMMIT_TRANS()
        Catch ex As Exception
            ' Rolled back before the message is shown, and the method returns False.
            RewardHeaderObj.ROLLBACK_TRANS()
            SavePromotionData = False
            MessageBox.Show(ex.Message, "SavePromotionData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function DeleteRewardPromotionData(ByVal iPromNo As String) As Boolean
        DeleteRewardPromotionData = True
        ' Uses its own header and detail objects rather than the class fields; the transaction
        ' begins and ends on the header object.
        Dim rewardHeader As New RewardPromHeader
        Dim rewardDetail As New RewardPromDetail

        rewardHeader.BEGIN_TRANS()

        Try
            ' Lines go before their header; if either call throws, the Catch rolls back and
            ' returns False.
            rewardDetail.DeleteRewardPromDetail(iPromNo)
            rewardHeader.DeleteRewardPromHeader(iPromNo)

            rewardHeader.COMMIT_TRANS()

        Catch ex As Exception
            DeleteRewardPromotionData = False
            rewardHeader.ROLLBACK_TRANS()
            MessageBox.Show("Cannot delete the reward promotion!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK)
        End Try
    End Function

End Class
