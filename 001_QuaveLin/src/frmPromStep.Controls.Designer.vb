Partial Public Class frmPromStep
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtBreakQty As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StepGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents LabelDiscForDesc As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbPromNo As System.Windows.Forms.Label
    Friend WithEvents lbPromDesc As System.Windows.Forms.Label
    Friend WithEvents lbItemCode As System.Windows.Forms.Label
    Friend WithEvents txtDiscPerLevel1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDiscPerLevel2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDiscPerLevel3 As System.Windows.Forms.TextBox
    Friend WithEvents LabelPromCode As System.Windows.Forms.Label
    Friend WithEvents chbFreeGroup As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxFreeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents txtFreeGroupGLAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblFreeGroupDesc As System.Windows.Forms.Label
    Friend WithEvents btnFreeGroupLookup As System.Windows.Forms.Button
    Friend WithEvents txtFreeGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFreeGroupQty As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnEditGroup As System.Windows.Forms.Button
    Friend WithEvents btnNewGroup As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBoxPriceList As System.Windows.Forms.GroupBox
    Friend WithEvents lblPriceListDesc As System.Windows.Forms.Label
    Friend WithEvents btnLookupPriceList As System.Windows.Forms.Button
    Friend WithEvents txtPriceListNo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPriceListGLAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFreeItem1 As System.Windows.Forms.TextBox
    Friend WithEvents pnl_FreeGroup As System.Windows.Forms.Panel
    Friend WithEvents chbFreeAllItem As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiscPerPC As System.Windows.Forms.CheckBox

End Class
