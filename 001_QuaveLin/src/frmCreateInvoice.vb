' Declares part of a designer-managed Windows Forms form, holding its text columns for a data grid
' (discounts, amounts, VAT, quantity with unit and factor, and several free-item and promotion
' fields), a panel with a checkbox, a lookup button and a price text box, plus private working
' state for the form. Only declarations appear here, so no data path or call order is set by this
' code.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through a Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents ColItemDiscPer2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDiscPer3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDiscBaht As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOtherDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVatAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This checkbox column is the only non-text column in this list, so its cells show a check box
    ''' instead of an editable text box.
    ''' </summary>
    Friend WithEvents ColIsFree As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColVatStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAvgBillDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAvgDiscPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAvgDiscBaht As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeBy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFlagFree As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeByPromType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeByPromNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeByPromCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeByStepNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeGroupQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOBSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlDirectShip As System.Windows.Forms.Panel
    Friend WithEvents chbShipByCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents btnLookupShipAddress As System.Windows.Forms.Button
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox

    Private _GroupID As String
    Private _TaskID As String

    ''' <summary>
    ''' At class level, Dim declares private fields, visible only inside this form.
    ''' </summary>
    Dim rSales As Sales.SalesType
    Dim rVan As Van.VanType
    Dim rProduct As Product.ProductType

    ''' <summary>
    ''' Public, unlike the other state fields, so code outside the form can read or set it.
    ''' </summary>
    Public NewDocument As Boolean

    Private Const varTransacType As String = "3"

    Private NewRecord As Boolean

    Private Pnt01 As String
    Private Pnt02 As String

    Private BranchCode_OB As String
    Private CompanyID_OB As String

    ''' <summary>
    ''' DataGridViewRow is a reference type, so changes made through this field change the grid's
    ''' own row.
    ''' </summary>
    Private Current_Row_Edit As DataGridViewRow

End Class
