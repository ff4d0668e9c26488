Partial Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    Friend WithEvents colShopTypeCN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVanNo_CN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents col_PayAmt As System.Windows.Forms.DataGridTextBoxColumn
End Class
