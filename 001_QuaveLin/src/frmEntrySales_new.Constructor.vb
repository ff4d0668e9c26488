' Creates the form's controls and disposes its component container, and gives each form instance
' its own new helper objects and records.
Imports System.Data.SqlClient
Partial Public Class frmEntrySales_new
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private EmployeeObj As New Employee
    Private CompanyObj As New Company
    Private BranchObj As New Branch
    Private SalesObj As New Sales
    Private VanObj As New Van
    Private ProductGroupObj As New ProductGroup

    Private EmpRec As New Employee.EmployeeRecord
    Private SalesRec As New Sales.SalesType
    Dim Loaded As Boolean = False

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the helper objects exist while the
    ''' controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if component disposal throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
