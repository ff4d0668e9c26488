Partial Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPromotion2 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupProm1 As System.Windows.Forms.Button
    Friend WithEvents txtPromotion1 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tabFreePromotion As System.Windows.Forms.TabPage
    Friend WithEvents lbFreePromByGroupDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreePromByGroup3 As System.Windows.Forms.Button
    Friend WithEvents txtFreePromByGroupNo3 As System.Windows.Forms.TextBox
    Friend WithEvents lbFreePromByGroupDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreePromByGroup2 As System.Windows.Forms.Button
    Friend WithEvents txtFreePromByGroupNo2 As System.Windows.Forms.TextBox
    Friend WithEvents lbFreePromByGroupDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreePromByGroup1 As System.Windows.Forms.Button
    Friend WithEvents txtFreePromByGroupNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lbFreePromByItemDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreePromByItem3 As System.Windows.Forms.Button
    Friend WithEvents txtFreePromByItemNo3 As System.Windows.Forms.TextBox
    Friend WithEvents lbFreePromByItemDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreePromByItem2 As System.Windows.Forms.Button
    Friend WithEvents txtFreePromByItemNo2 As System.Windows.Forms.TextBox
    Friend WithEvents lbFreePromByItemDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupFreePromByItem1 As System.Windows.Forms.Button
    Friend WithEvents txtFreePromByItemNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents tabDirectShipPromotion As System.Windows.Forms.TabPage
    Friend WithEvents lbDirectShipPromByGroupDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByGroup3 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByGroupNo3 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByGroupDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByGroup2 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByGroupNo2 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByGroupDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByGroup1 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByGroupNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents lbDirectShipPromByItemDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDirectShipPromByItem3 As System.Windows.Forms.Button
    Friend WithEvents txtDirectShipPromByItemNo3 As System.Windows.Forms.TextBox
End Class
