''' <summary>
''' The customers that use a price list (frmGroupPriceList's View Customer): the caller sets
''' PriceListNo and calls ShowDialog, and the list comes from Customer.Select_CustomerPriceList.
''' </summary>
Public Class frmViewCustomer
    Private CustObj As New Customer
    Private dsCust As New DataSet

    Dim _pricelistno As String = ""
    Public Property PriceListNo() As String
        Get
            Return _pricelistno
        End Get
        Set(ByVal value As String)
            _pricelistno = value
        End Set
    End Property

    Private Sub frmViewCustomer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LanguageRM.Set_Language(Me)
            lblPriceListNo.Text = _pricelistno
            dsCust = CustObj.Select_CustomerPriceList(dsCust, _pricelistno)
            dgCustomer.DataSource = dsCust.Tables("Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmViewCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
