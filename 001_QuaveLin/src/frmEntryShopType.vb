' A Windows Forms entry screen for shop types, derived from frmEntryMaster. It holds two private
' state fields, text boxes for a shop type code and name, and a tab control with
' discount-promotion and free-promotion pages. On each page, controls are grouped into numbered
' slots 1 to 3, in a by-group and a by-item variant. Each slot pairs a number text box, a lookup
' button, a description label, start and end date labels and a checkbox, all sharing the same
' numeric suffix.
Partial Public Class frmEntryShopType
    Inherits frmEntryMaster
    ''' <summary>
    ''' Private, so only this class and its other partial parts can read or set it. It stays False
    ''' until assigned.
    ''' </summary>
    Private _newrow As Boolean
    ''' <summary>
    ''' Holds Nothing rather than an empty string until it is first assigned.
    ''' </summary>
    Private _shoptypecode As String
    ''' <summary>
    ''' Declaring the controls Friend WithEvents lets handler methods attach through Handles
    ''' clauses. Assigning a new control to the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Paired with txtShopTypeName below, these are the only free-text inputs outside the promotion
    ''' tabs.
    ''' </summary>
    Friend WithEvents txtShopTypeCode As System.Windows.Forms.TextBox
    Friend WithEvents txtShopTypeName As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Hosts the two promotion tab pages declared below. Each page repeats the same slot layout, so
    ''' code that reads one slot can be reused for the others by changing the suffix.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDiscProm As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Alway checkbox of each slot sits beside that slot's start and end date labels, and all
    ''' of them share the slot number 3, 2 or 1.
    ''' </summary>
    Friend WithEvents chkDiscPromByGroupAlway3 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByGroupEndDate3 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupStartDate3 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByGroupAlway2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByGroupEndDate2 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupStartDate2 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByGroupAlway1 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByGroupEndDate1 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupStartDate1 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByItemAlway3 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByItemEndDate3 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemStartDate3 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByItemAlway2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDiscPromByItemEndDate2 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemStartDate2 As System.Windows.Forms.Label
    Friend WithEvents chkDiscPromByItemAlway1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemEndDate1 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemStartDate1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByGroupDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDiscPromByGroup3 As System.Windows.Forms.Button
    ''' <summary>
    ''' Group slots 3, 2 and 1 each pair this number box with a lookup button and a description
    ''' label of the same suffix. A change to one slot usually needs the same change to its
    ''' siblings.
    ''' </summary>
    Friend WithEvents txtDiscPromByGroupNo3 As System.Windows.Forms.TextBox
    Friend WithEvents lbDiscPromByGroupDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDiscPromByGroup2 As System.Windows.Forms.Button
    Friend WithEvents txtDiscPromByGroupNo2 As System.Windows.Forms.TextBox
    Friend WithEvents lbDiscPromByGroupDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDiscPromByGroup1 As System.Windows.Forms.Button
    Friend WithEvents txtDiscPromByGroupNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbDiscPromByItemDesc3 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDiscPromByItem3 As System.Windows.Forms.Button
    ''' <summary>
    ''' Item slots follow the group-slot pattern exactly, with ByItem in place of ByGroup in every
    ''' control name.
    ''' </summary>
    Friend WithEvents txtDiscPromByItemNo3 As System.Windows.Forms.TextBox
    Friend WithEvents lbDiscPromByItemDesc2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDiscPromByItem2 As System.Windows.Forms.Button
    Friend WithEvents txtDiscPromByItemNo2 As System.Windows.Forms.TextBox
    Friend WithEvents lbDiscPromByItemDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupDiscPromByItem1 As System.Windows.Forms.Button
    Friend WithEvents txtDiscPromByItemNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' The free-promotion page reuses the discount page's naming with FreeProm in place of
    ''' DiscProm, so the same slot rules apply to its controls.
    ''' </summary>
    Friend WithEvents TabPageFreeProm As System.Windows.Forms.TabPage
    Friend WithEvents chkFreePromByGroupAlway3 As System.Windows.Forms.CheckBox
    Friend WithEvents lbFreePromByGroupEndDate3 As System.Windows.Forms.Label
    Friend WithEvents lbFreePromByGroupStartDate3 As System.Windows.Forms.Label
    Friend WithEvents chkFreePromByGroupAlway2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbFreePromByGroupEndDate2 As System.Windows.Forms.Label
    Friend WithEvents lbFreePromByGroupStartDate2 As System.Windows.Forms.Label
    Friend WithEvents chkFreePromByGroupAlway1 As System.Windows.Forms.CheckBox
    Friend WithEvents lbFreePromByGroupEndDate1 As System.Windows.Forms.Label
    Friend WithEvents lbFreePromByGroupStartDate1 As System.Windows.Forms.Label
    Friend WithEvents chkFreePromByItemAlway3 As System.Windows.Forms.CheckBox
    Friend WithEvents lbFreePromByItemEndDate3 As System.Windows.Forms.Label
#End Region

End Class
