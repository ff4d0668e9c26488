' Declares, for a Windows Forms form, a set of text-box grid columns and a few private fields
' holding two string identifiers and three records typed from GroupPermission and Transport. The
' columns are declared WithEvents so event handlers can bind to them through Handles clauses, and
' the fields get no initial values here, so each stays Nothing until assigned.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO.Stream
Imports CrystalDecisions.ReportSource

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransportView
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope exposes each column to any code in the same assembly, and WithEvents means that
    ''' assigning a new column to the variable moves any Handles-bound handlers to the new instance.
    ''' </summary>
    Friend WithEvents ColShipDate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColShipTime2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocNo2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocDate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRefNo2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustNo2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNote2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Both identifiers start as Nothing, so code that reads them before assignment gets a null
    ''' string rather than an empty one.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the two String fields above.
    ''' </summary>
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord
    Dim rHeader As Transport.Header
    Dim rDetail As Transport.Detail

End Class
