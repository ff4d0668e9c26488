' Declares the objects and flags shared across the frmSysConfig form, builds its controls in the
' constructor, and releases its component container when disposed.
Imports System.Data.DataTable

Partial Public Class frmSysConfig
    Inherits System.Windows.Forms.Form

#Region "Declare variable"

    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim PromObj As New Promotion
    Dim SysConfObj As New SysConf
    Dim dt As New DataTable
    Dim _old_vattype As String = "IV"
    Dim LoadedForm As Boolean = False
    Dim S3DES As New SimpleTripleDES
#End Region

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it runs before anything else touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True; the base Dispose runs
        ' either way.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
