Partial Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColEndDate As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
