' Declares the control fields of a Windows Forms dialog's reward section (code and quantity boxes,
' a lookup button, a unit combo box and labels) and the domain objects the form works with. The
' constructor builds the controls, and Dispose releases the component container before the base
' form.
Imports C1.Win.C1FlexGrid
Imports System.Math
Partial Public Class frmPromStep
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupReward As System.Windows.Forms.GroupBox
    Friend WithEvents ComboRewardUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lbRewardName As System.Windows.Forms.Label
    Friend WithEvents btnLookupReward As System.Windows.Forms.Button
    Friend WithEvents txtRewardCode As System.Windows.Forms.TextBox
    Friend WithEvents txtRewardQty As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbFactor As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label

    ' Permission , =True if permit, =False if else
    Private _percs As Boolean
    Private _rGroupPermission As GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' These public objects are created by field initializers, which run before the constructor
    ''' body, so they already exist when InitializeComponent is called.
    ''' </summary>
    Public RewardObj As New Reward
    Public ProdObj As New Product
    Public PromObj As New Promotion
    Public GroupItemViewObj As New PromGroupItemView
    Public UnitObj As New Unit
    Public UnitItemObj As New UnitOfItem
    Public UnitGroupObj As New UnitOfGroup
    Private _promtype As String
    Private LoadedFinish As Boolean
    Public PriceListObj As New PriceList

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from finalization and managed components must
        ' not be touched. The Nothing check covers a container that was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own resources are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
