Partial Class frmEntryShopType
    Inherits QuaveLin.frmEntryMaster

    Friend WithEvents txtDirectShipPromByGroupNo2 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByGroupDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByGroup1 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByGroupNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByItemDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByItem3 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByItemNo3 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByItemDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByItem2 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByItemNo2 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByItemDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByItem1 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByItemNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
End Class
