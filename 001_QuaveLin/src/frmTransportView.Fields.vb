' Holds the form's shared state, backend objects, two datasets and string and flag fields that
' start empty or False, and sets up its designer controls in the constructor. Dispose releases the
' designer's component container before the base form.
Partial Public Class frmTransportView
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'BackEnd
    Private GroupPermissionObj As New GroupPermission
    Private TransportObj As New Transport
    Private BranchObj As New Branch

    Private dsBranch As New DataSet
    Private dsData As New DataSet

    Private _CompanyID As String = ""
    Private Selected_TransportCode As String = ""

    Private Loaded_ComboBox As Boolean = False


    Private SysConfObj As New SysConf
    Private Use_Print_Amphur_Province As String = ""
    Private Use_PrintPrefixAddress As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose, not from the finalizer, and
            ' it may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base dispose still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
