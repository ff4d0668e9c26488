' Declares fields for a Windows Forms form: grid columns, a check box and a button that can raise
' events, plus private state such as a DataSet, flags and temporary values.
Imports System.Data.SqlClient
Imports QuaveLin.SharedClass


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGoodsReceivedSupplier
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these columns' events, and Friend
    ''' makes them reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents ColPending2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColReceiving2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCurrentStock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColStockQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscLevel1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscLevel2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscLevel3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemDiscPerAmtX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemDiscBaht As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemDiscBahtX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chbIsFree As System.Windows.Forms.CheckBox
    Friend WithEvents btnApproved As System.Windows.Forms.Button

    Private _GroupID As String
    Private _TaskID As String

    Private dsData As DataSet
    ''' <summary>
    ''' This is the only Public field here, so code outside the class can set it directly.
    ''' </summary>
    Public NewDocument As Boolean
    ''' <summary>
    ''' This is a compile-time constant, so its value cannot be changed while the program runs.
    ''' </summary>
    Private Const varTransacType As String = "A"

    Private NewRecord As Boolean

    Private tmp_UnitCode As String
    Private tmp_OldPrice As Double
    Private tmpTotalPending As Double
    Private IsAddItem As Boolean

End Class
