''' <summary>
''' Keeps the Coupon table in memory, keyed on CouponCode alone, and syncs it with the Coupon object
''' after deletes and dialog edits. Delete, update and entry each come in two overloads. One also
''' carries a company ID, reads with Select_Coupon, and copies CompanyID and the dates as stored.
''' The other uses the coupon code only, reads through Select_Coupon_ListView, and passes dates
''' through CV.StringDDMMYYYY. Each CouponEntry overload calls the UpdateDataset overload taking the
''' same keys, and cached rows are always found by coupon code, never by company ID.
''' </summary>
Public Class CouponBO

    Dim ds As New DataSet
    Dim CouponObj As New Coupon

    Public Sub New()

    End Sub

    Public Function Get_CouponData() As DataSet
        ' The class-level DataSet is filled in place and returned after its Coupon table is keyed,
        ' so each call returns that same DataSet object.
        CouponObj.Select_Coupon_ListView(ds)
        'assign primary key
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("Coupon").Columns("CouponCode")
        ds.Tables("Coupon").PrimaryKey = pk
        Return ds
    End Function

    Public Sub Delete_CouponData(ByRef dsRef As DataSet, ByVal iCompanyID As String, ByVal iCouponCode As String)
        ' The cached row goes only when Delete_Coupon reports success. It is looked up by coupon
        ' code alone, even though the company ID reached the data source.
        If CouponObj.Delete_Coupon(iCompanyID, iCouponCode) Then
            Dim pk(0) As String
            pk(0) = iCouponCode
            dsRef.Tables("Coupon").Rows.Find(pk).Delete()
        End If
    End Sub

    Public Sub Delete_CouponData(ByRef dsRef As DataSet, ByVal iCouponCode As String)
        If CouponObj.Delete_Coupon(iCouponCode) Then
            Dim pk(0) As String
            pk(0) = iCouponCode
            dsRef.Tables("Coupon").Rows.Find(pk).Delete()
        End If
    End Sub

    'Overloaded method need to be implement due to the changes on Coupon table
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iCompanyID As String, ByVal iCouponCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim dt2 As New DataTable
        Dim dr As DataRow
        Dim NewRow As DataRow
        Dim blnStatus As Boolean = True

        dt2 = CouponObj.Select_Coupon(iCompanyID, iCouponCode)

        ' Select_Coupon returns a DataTable directly; no rows means False with the cache
        ' untouched.
        If dt2.Rows.Count > 0 Then
            Try
                dr = dt2.Rows(0)
                If NewRecord Then
                    NewRow = dsRef.Tables("Coupon").NewRow()
                    NewRow("CompanyID") = dr("CompanyID")
                    NewRow("CouponCode") = dr("CouponCode")
                    NewRow("CouponDesc") = dr("CouponDesc")
                    NewRow("Value") = dr("Value")
                    NewRow("StartDate") = dr("StartDate")
                    NewRow("EndDate") = dr("EndDate")
                    ' A new coupon whose code is already cached breaks the CouponCode key, so
                    ' Rows.Add throws, and the catch reports it and returns False.
                    dsRef.Tables("Coupon").Rows.Add(NewRow)
                Else
                    Dim pk(0) As String
                    pk(0) = iCouponCode
                    ' The one-element key array matches the single-column CouponCode key; a code
                    ' absent from the cache leaves Find returning Nothing, and the assignments
                    ' throw into the catch.
                    NewRow = dsRef.Tables("Coupon").Rows.Find(pk)
                    NewRow("CompanyID") = dr("CompanyID")
                    NewRow("CouponCode") = dr("CouponCode")
                    NewRow("CouponDesc") = dr("CouponDesc")
                    NewRow("Value") = dr("Value")
                    NewRow("StartDate") = dr("StartDate")
                    NewRow("EndDate") = dr("EndDate")
                End If
            Catch ex As Exception
                blnStatus = False
                MessageBox.Show("Could not update coupon row!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnStatus = False
        End If

        Return blnStatus
    End Function

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iCouponCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim dt2 As New DataSet
        Dim dr As DataRow
        Dim NewRow As DataRow
        Dim blnStatus As Boolean = True

        ' The empty DataSet is filled by the data object and read through its Coupon table; no
        ' rows returns False.
        CouponObj.Select_Coupon_ListView(dt2, iCouponCode)

        If dt2.Tables("Coupon").Rows.Count > 0 Then
            Try
                dr = dt2.Tables("Coupon").Rows(0)
                If NewRecord Then
                    NewRow = dsRef.Tables("Coupon").NewRow()
                    NewRow("CouponCode") = dr("CouponCode")
                    NewRow("CouponDesc") = dr("CouponDesc")
                    NewRow("Value") = dr("Value")
                    NewRow("StartDate") = CV.StringDDMMYYYY(dr("StartDate"))
                    NewRow("EndDate") = CV.StringDDMMYYYY(dr("EndDate"))
                    dsRef.Tables("Coupon").Rows.Add(NewRow)
                Else
                    Dim pk(0) As String
                    pk(0) = iCouponCode
                    NewRow = dsRef.Tables("Coupon").Rows.Find(pk)
                    NewRow("CouponCode") = dr("CouponCode")
                    NewRow("CouponDesc") = dr("CouponDesc")
                    NewRow("Value") = dr("Value")
                    NewRow("StartDate") = CV.StringDDMMYYYY(dr("StartDate"))
                    NewRow("EndDate") = CV.StringDDMMYYYY(dr("EndDate"))
                End If
            Catch ex As Exception
                blnStatus = False
                MessageBox.Show("Could not update coupon row!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnStatus = False
        End If

        Return blnStatus
    End Function

    Public Sub CouponEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        Dim frmDialog As New frmEntryCoupon
        frmDialog.NewRow = NewRecord
        frmDialog.CompanyID = RefCode
        frmDialog.CouponCode = RefCode2

        If frmDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefCode = frmDialog.CompanyID
            RefCode2 = frmDialog.CouponCode
            ' Both keys come back from the dialog through the ByRef parameters before the
            ' four-argument update runs.
            UpdateDataset(dsRef, RefCode, RefCode2, NewRecord)
        End If

        frmDialog.Dispose()
    End Sub

    Public Sub CouponEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim frmDialog As New frmEntryCoupon
        frmDialog.NewRow = NewRecord
        frmDialog.CouponCode = RefCode

        If frmDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefCode = frmDialog.CouponCode
            ' The three-argument update runs, so rows edited here get the CV.StringDDMMYYYY dates
            ' and CompanyID is not copied.
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If

        frmDialog.Dispose()
        frmDialog.Close()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim strKeyword As String = EscapeLikeValue(Keyword)
        dsRef.Tables("Coupon").DefaultView.RowFilter = "CouponCode Like '" + strKeyword + "*'"
        ' The description substring match is the fallback: keyword X1 gives CouponCode Like 'X1*'
        ' and, if nothing matches, CouponDesc Like '*X1*'.
        If dsRef.Tables("Coupon").DefaultView.Count = 0 Then
            dsRef.Tables("Coupon").DefaultView.RowFilter = "CouponDesc Like '*" + strKeyword + "*'"
        End If
    End Sub

End Class
