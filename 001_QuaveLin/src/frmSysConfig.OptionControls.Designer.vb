Partial Class frmSysConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtExitPWD As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFirstTripPWD As System.Windows.Forms.TextBox
    Friend WithEvents chbUseMessageSalestoSales As System.Windows.Forms.CheckBox
    Friend WithEvents ChkUse_MultipleVatRate As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chbUseSalemanbySchedule As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents gbPrinter As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUse3Inch As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUse4Inch As System.Windows.Forms.RadioButton
    Friend WithEvents gbPWD_android As System.Windows.Forms.GroupBox
    Friend WithEvents txtPWDAndroid As System.Windows.Forms.TextBox
    Friend WithEvents RadioAmt As System.Windows.Forms.RadioButton
End Class
