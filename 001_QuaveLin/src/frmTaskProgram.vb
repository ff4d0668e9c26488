' Designer-side partial class of a Windows Forms form that declares its controls and its working
' state. It disposes the component container and calls InitializeComponent when constructed.
' Checkbox and update-button fields share numeric suffixes, pairing each button with the
' checkboxes of its set. Private fields hold a group permission record, a group account record and
' the current tree node, together with task, parent task and group identifiers.
Imports System
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's disposal run even if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit Dispose, not when called from
            ' finalization, and only if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; set 03 declares the fullest set of
    ''' checkboxes.
    ''' </summary>
    Friend WithEvents chbApproved08 As System.Windows.Forms.CheckBox
    Friend WithEvents chbActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdate10 As System.Windows.Forms.Button
    Friend WithEvents btnUpdate01 As System.Windows.Forms.Button
    Friend WithEvents btnUpdate02 As System.Windows.Forms.Button
    Friend WithEvents btnUpdate04 As System.Windows.Forms.Button
    Friend WithEvents btnUpdate05 As System.Windows.Forms.Button
    Friend WithEvents btnUpdate08 As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents chbViewed10 As System.Windows.Forms.CheckBox
    Friend WithEvents chbViewed01 As System.Windows.Forms.CheckBox
    Friend WithEvents chbViewed02 As System.Windows.Forms.CheckBox
    Friend WithEvents chbViewed04 As System.Windows.Forms.CheckBox
    Friend WithEvents chbViewed05 As System.Windows.Forms.CheckBox
    Friend WithEvents chbViewed08 As System.Windows.Forms.CheckBox
    Friend WithEvents pageGenerateData As System.Windows.Forms.TabPage
    Friend WithEvents treeGenerateData As System.Windows.Forms.TreeView
    Friend WithEvents chbPrinted04 As System.Windows.Forms.CheckBox
    Friend WithEvents chbPrinted01 As System.Windows.Forms.CheckBox
    Friend WithEvents chbPrinted02 As System.Windows.Forms.CheckBox
    Friend WithEvents chbPrinted05 As System.Windows.Forms.CheckBox
    Friend WithEvents chbPrinted10 As System.Windows.Forms.CheckBox
    Friend WithEvents chbPrinted08 As System.Windows.Forms.CheckBox
    Friend WithEvents chbPrinted03 As System.Windows.Forms.CheckBox
    Friend WithEvents chbViewed03 As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdate03 As System.Windows.Forms.Button
    Friend WithEvents chbApproved03 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDeleted03 As System.Windows.Forms.CheckBox
    Friend WithEvents chbModified03 As System.Windows.Forms.CheckBox
    Friend WithEvents chbCreated03 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Holds one permission record for the login group; it is private, unlike the Dim fields below.
    ''' </summary>
    Private _LoginGroupPermission As GroupPermission.GroupPermissionRecord

    Dim MenuObj As New Menu
    Dim blnLoaded As Boolean = False
    Dim UseCheckedNode As Boolean = False

    Dim GroupAccountObj As New GroupAccount
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Starts as Nothing, so its members cannot be read until a record is assigned.
    ''' </summary>
    Dim rGroupAccount As GroupAccount.GroupAccountRecord = Nothing

    Private _CurrentNode As TreeNode
    Private _TaskID As String = ""
    Private _Parent_TaskID As String = ""
    Private _Current_Update As Boolean = False
    Dim IsModified As Boolean
    Private _GroupID As String

    ''' <summary>
    ''' InitializeComponent must run first, because every control field stays Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
