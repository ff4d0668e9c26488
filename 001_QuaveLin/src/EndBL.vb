Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

''' <summary>
''' Reconciles discount totals for transaction documents picked by a start date. Each document
''' header's five discount amounts (customer, shop type, percent, baht, coupon) are compared with
''' the matching detail-level amounts. Any nonzero difference is passed to the matching Transac
''' update method for that document. The shared Result flag gathers the outcome of every update, and
''' a wait cursor is shown while the work runs.
''' </summary>
Public Class EndBL

#Region "Avg ShopType Discount"

    ''' <summary>
    ''' Shared across calls; each call resets it to True before it is combined with update results
    ''' and returned.
    ''' </summary>
    Private Shared Result As Boolean
    Public Shared Function Update_Avg_Discount_Diff(ByVal FromDate As String) As Boolean
        Dim Trans As New Transac
        Dim ds As New DataSet
        Cursor.Current = Cursors.WaitCursor
        Try

            Result = True
            ' Fills ds with a "Transac_Header" table that holds, per document, the header discount
            ' columns beside their "Detail_" counterparts.
            Trans.Select_Transac_Diff(ds, FromDate)
            For Each row As DataRow In ds.Tables("Transac_Header").Rows
                Dim DocNo As String
                Dim HeaderCustDisc, HeaderShopTypeDisc, HeaderDiscPer, HeaderDiscBaht, HeaderTotalCoupon As Double
                Dim DetailCustDisc, DetailShopTypeDisc, DetailDiscPer, DetailDiscBaht, DetailTotalCoupon As Double
                Dim DiffDisc As Double

                DocNo = CV.String(row("DocNo"))
                HeaderCustDisc = CV.Double(row("CustDisc"))
                HeaderShopTypeDisc = CV.Double(row("ShopTypeDisc"))
                HeaderDiscPer = CV.Double(row("DiscPerAmt"))
                HeaderDiscBaht = CV.Double(row("DiscBaht"))
                HeaderTotalCoupon = CV.Double(row("TotalCoupon"))

                DetailCustDisc = CV.Double(row("Detail_CustDisc"))
                DetailShopTypeDisc = CV.Double(row("Detail_ShopTypeDisc"))
                DetailDiscPer = CV.Double(row("Detail_DiscPerAmt"))
                DetailDiscBaht = CV.Double(row("Detail_DiscBaht"))
                DetailTotalCoupon = CV.Double(row("Detail_DiscCoupon"))

                ' Cust Discount
                If HeaderCustDisc <> DetailCustDisc Then
                    ' For example, header 100 and detail 99.5 give DiffDisc 0.5, and that
                    ' difference is sent to the update.
                    DiffDisc = HeaderCustDisc - DetailCustDisc
                    If Math.Abs(DiffDisc) > 0 Then
                        ' VB's And does not short-circuit, so the update still runs after an
                        ' earlier failure. Once any update returns False, Result stays False for
                        ' the rest of the call.
                        Result = Trans.Update_Diff_AvgCustDisc(DocNo, DiffDisc) And Result
                    End If
                End If

                ' ShopTypeDisc Discount
                If HeaderShopTypeDisc <> DetailShopTypeDisc Then
                    DiffDisc = HeaderShopTypeDisc - DetailShopTypeDisc
                    If Math.Abs(DiffDisc) > 0 Then
                        Result = Trans.Update_Diff_AvgShopTypeDisc(DocNo, DiffDisc) And Result
                    End If
                End If

                ' Percent Discount
                If HeaderDiscPer <> DetailDiscPer Then
                    DiffDisc = HeaderDiscPer - DetailDiscPer
                    If Math.Abs(DiffDisc) > 0 Then
                        Result = Trans.Update_Diff_AvgDiscPer(DocNo, DiffDisc) And Result
                    End If
                End If

                ' Baht Discount
                If HeaderDiscBaht <> DetailDiscBaht Then
                    DiffDisc = HeaderDiscBaht - DetailDiscBaht
                    If Math.Abs(DiffDisc) > 0 Then
                        Result = Trans.Update_Diff_AvgDiscBaht(DocNo, DiffDisc) And Result
                    End If
                End If

                ' Coupon Discount
                If HeaderTotalCoupon <> DetailTotalCoupon Then
                    DiffDisc = HeaderTotalCoupon - DetailTotalCoupon
                    If Math.Abs(DiffDisc) > 0 Then
                        Result = Trans.Update_Diff_AvgDiscCoupon(DocNo, DiffDisc) And Result
                    End If
                End If

                ' Lets the UI process messages between documents during a long loop.
                Application.DoEvents()
            Next

        Catch ex As Exception
            ' An exception ends the loop early, and this method does not undo updates that already
            ' ran.
            Result = False
            MessageBox.Show(ex.Message, "ShopType_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Runs on both success and error, so the wait cursor is always cleared.
            Cursor.Current = Cursors.Default

        End Try
        Return Result
    End Function

#End Region


End Class
