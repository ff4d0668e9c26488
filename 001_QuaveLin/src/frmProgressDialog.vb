''' <summary>
''' Declares a BackgroundWorker field, private because Dim in a class defaults to Private.
''' </summary>
Public Class frmProgressDialog
    Dim _worker As System.ComponentModel.BackgroundWorker

    Private Sub FrmProgressDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
