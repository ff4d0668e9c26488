Imports Newtonsoft.Json

Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

    Private GroupPermissionObj As New GroupPermission 'Add for Group Permission

    Private _logoff As Boolean = False
    Dim IsWaittingUpdateBackOfficeEXE As Boolean = False
    Dim Result As Boolean = False
    Dim _Use_Reward As String = "0"
    Dim _Use_Accumulate As String = "0"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, not from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
