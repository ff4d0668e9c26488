Partial Class frmCreateFromCN
    Inherits System.Windows.Forms.Form

End Class
