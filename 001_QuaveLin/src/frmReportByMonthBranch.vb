Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports SnapBackOfficeBusinessObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

    ' Class Member Variables
    Private _rptname As String
    Private CompanyObj As New Company
    Private BranchObj As New Branch
    ''' <summary>
    ''' Starts as an empty DataSet rather than Nothing, so reading it before it is filled finds no
    ''' tables instead of a null reference.
    ''' </summary>
    Private dsBranch As DataSet = New DataSet()
    ''' <summary>
    ''' Starts False until other code sets it.
    ''' </summary>
    Private result As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first so every control field below exists before any other code
    ''' touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally runs the base dispose even if disposing the components throws. When disposing is
        ' False the call comes from the finalizer, so managed objects are left alone.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.GroupMonth = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtFromDate = New System.Windows.Forms.DateTimePicker()
        Me.GroupBoxBranch = New System.Windows.Forms.GroupBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.pgbWork = New System.Windows.Forms.ProgressBar()
        Me.GroupBoxOption = New System.Windows.Forms.GroupBox()
        Me.rdoAllInvoice = New System.Windows.Forms.RadioButton()
        Me.rdoInvoiceAndroid = New System.Windows.Forms.RadioButton()
        Me.rdoInvoicePC = New System.Windows.Forms.RadioButton()
        Me.GroupBoxFormat = New System.Windows.Forms.GroupBox()
        Me.rdoFormat2 = New System.Windows.Forms.RadioButton()
        Me.rdoFormat1 = New System.Windows.Forms.RadioButton()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.chbSmallestUnit = New System.Windows.Forms.CheckBox()
        Me.chbNoSheetSummary = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupMonth.SuspendLayout()
        Me.GroupBoxBranch.SuspendLayout()
        Me.GroupBoxOption.SuspendLayout()
        Me.GroupBoxFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcReportName
        '
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.InactiveGradientHighColor = System.Drawing.Color.Green
        Me.xpcReportName.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(494, 33)
        Me.xpcReportName.TabIndex = 5
        Me.xpcReportName.Text = "Report By Month Branch"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 408)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(494, 64)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(82, 58)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(409, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(82, 58)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(91, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(82, 58)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'GroupMonth
        '
        Me.GroupMonth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupMonth.Controls.Add(Me.Label2)
        Me.GroupMonth.Controls.Add(Me.Label1)
        Me.GroupMonth.Controls.Add(Me.dtToDate)
        Me.GroupMonth.Controls.Add(Me.dtFromDate)
        Me.GroupMonth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupMonth.Location = New System.Drawing.Point(12, 38)
        Me.GroupMonth.Name = "GroupMonth"
        Me.GroupMonth.Size = New System.Drawing.Size(470, 56)
        Me.GroupMonth.TabIndex = 7
        Me.GroupMonth.TabStop = False
        Me.GroupMonth.Text = "Month"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(259, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "To :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(49, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 14)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "From :"
        '
        'dtToDate
        '
        Me.dtToDate.CustomFormat = "dd MMMM yyyy"
        Me.dtToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtToDate.Location = New System.Drawing.Point(295, 21)
        Me.dtToDate.Name = "dtToDate"
        Me.dtToDate.Size = New System.Drawing.Size(150, 22)
        Me.dtToDate.TabIndex = 6
        '
        'dtFromDate
        '
        Me.dtFromDate.CustomFormat = "dd MMMM yyyy"
        Me.dtFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromDate.Location = New System.Drawing.Point(100, 21)
        Me.dtFromDate.Name = "dtFromDate"
        Me.dtFromDate.Size = New System.Drawing.Size(150, 22)
        Me.dtFromDate.TabIndex = 5
        '
        'GroupBoxBranch
        '
        Me.GroupBoxBranch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxBranch.Controls.Add(Me.lblCompany)
        Me.GroupBoxBranch.Controls.Add(Me.cboBranch)
        Me.GroupBoxBranch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxBranch.Location = New System.Drawing.Point(12, 100)
        Me.GroupBoxBranch.Name = "GroupBoxBranch"
        Me.GroupBoxBranch.Size = New System.Drawing.Size(470, 80)
        Me.GroupBoxBranch.TabIndex = 8
        Me.GroupBoxBranch.TabStop = False
        Me.GroupBoxBranch.Text = "Branch"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(97, 18)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(250, 22)
        Me.lblCompany.TabIndex = 48
        Me.lblCompany.Text = "Company"
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.SystemColors.Window
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(100, 43)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 22)
        Me.cboBranch.TabIndex = 47
        '
        'pgbWork
        '
        Me.pgbWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbWork.ForeColor = System.Drawing.Color.LimeGreen
        Me.pgbWork.Location = New System.Drawing.Point(12, 382)
        Me.pgbWork.Name = "pgbWork"
        Me.pgbWork.Size = New System.Drawing.Size(470, 20)
        Me.pgbWork.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgbWork.TabIndex = 26
        '
        'GroupBoxOption
        '
        Me.GroupBoxOption.Controls.Add(Me.rdoAllInvoice)
        Me.GroupBoxOption.Controls.Add(Me.rdoInvoiceAndroid)
        Me.GroupBoxOption.Controls.Add(Me.rdoInvoicePC)
        Me.GroupBoxOption.Location = New System.Drawing.Point(12, 186)
        Me.GroupBoxOption.Name = "GroupBoxOption"
        Me.GroupBoxOption.Size = New System.Drawing.Size(470, 100)
        Me.GroupBoxOption.TabIndex = 27
        Me.GroupBoxOption.TabStop = False
        '
        'rdoAllInvoice
        '
        Me.rdoAllInvoice.AutoSize = True
        Me.rdoAllInvoice.Checked = True
        Me.rdoAllInvoice.Location = New System.Drawing.Point(100, 21)
        Me.rdoAllInvoice.Name = "rdoAllInvoice"
        Me.rdoAllInvoice.Size = New System.Drawing.Size(80, 18)
        Me.rdoAllInvoice.TabIndex = 28
        Me.rdoAllInvoice.TabStop = True
        Me.rdoAllInvoice.Text = "All Invoice"
        Me.rdoAllInvoice.UseVisualStyleBackColor = True
        '
        'rdoInvoiceAndroid
        '
        Me.rdoInvoiceAndroid.AutoSize = True
        Me.rdoInvoiceAndroid.Location = New System.Drawing.Point(100, 69)
        Me.rdoInvoiceAndroid.Name = "rdoInvoiceAndroid"
        Me.rdoInvoiceAndroid.Size = New System.Drawing.Size(199, 18)
        Me.rdoInvoiceAndroid.TabIndex = 30
        Me.rdoInvoiceAndroid.Text = "Invoice From Smart Device Only"
        Me.rdoInvoiceAndroid.UseVisualStyleBackColor = True
        '
        'rdoInvoicePC
        '
        Me.rdoInvoicePC.AutoSize = True
        Me.rdoInvoicePC.Location = New System.Drawing.Point(100, 45)
        Me.rdoInvoicePC.Name = "rdoInvoicePC"
        Me.rdoInvoicePC.Size = New System.Drawing.Size(188, 18)
        Me.rdoInvoicePC.TabIndex = 29
        Me.rdoInvoicePC.Text = "Invoice From Back Office Only"
        Me.rdoInvoicePC.UseVisualStyleBackColor = True
        '
        'GroupBoxFormat
        '
        Me.GroupBoxFormat.Controls.Add(Me.rdoFormat2)
        Me.GroupBoxFormat.Controls.Add(Me.rdoFormat1)
        Me.GroupBoxFormat.Enabled = False
        Me.GroupBoxFormat.Location = New System.Drawing.Point(387, 292)
        Me.GroupBoxFormat.Name = "GroupBoxFormat"
        Me.GroupBoxFormat.Size = New System.Drawing.Size(470, 58)
        Me.GroupBoxFormat.TabIndex = 28
        Me.GroupBoxFormat.TabStop = False
        Me.GroupBoxFormat.Text = "Report Format"
        Me.GroupBoxFormat.Visible = False
        '
        'rdoFormat2
        '
        Me.rdoFormat2.AutoSize = True
        Me.rdoFormat2.Location = New System.Drawing.Point(100, 21)
        Me.rdoFormat2.Name = "rdoFormat2"
        Me.rdoFormat2.Size = New System.Drawing.Size(74, 18)
        Me.rdoFormat2.TabIndex = 32
        Me.rdoFormat2.Text = "Format 2"
        Me.rdoFormat2.UseVisualStyleBackColor = True
        '
        'rdoFormat1
        '
        Me.rdoFormat1.AutoSize = True
        Me.rdoFormat1.Checked = True
        Me.rdoFormat1.Location = New System.Drawing.Point(6, 21)
        Me.rdoFormat1.Name = "rdoFormat1"
        Me.rdoFormat1.Size = New System.Drawing.Size(74, 18)
        Me.rdoFormat1.TabIndex = 31
        Me.rdoFormat1.TabStop = True
        Me.rdoFormat1.Text = "Format 1"
        Me.rdoFormat1.UseVisualStyleBackColor = True
        '
        'lblWork
        '
        Me.lblWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWork.Location = New System.Drawing.Point(12, 359)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(470, 20)
        Me.lblWork.TabIndex = 29
        '
        'chbSmallestUnit
        '
        Me.chbSmallestUnit.AutoSize = True
        Me.chbSmallestUnit.Location = New System.Drawing.Point(112, 304)
        Me.chbSmallestUnit.Name = "chbSmallestUnit"
        Me.chbSmallestUnit.Size = New System.Drawing.Size(96, 18)
        Me.chbSmallestUnit.TabIndex = 3
        Me.chbSmallestUnit.Text = "Smallest Unit"
        Me.chbSmallestUnit.UseVisualStyleBackColor = True
        '
        'chbNoSheetSummary
        '
        Me.chbNoSheetSummary.AutoSize = True
        Me.chbNoSheetSummary.Location = New System.Drawing.Point(112, 328)
        Me.chbNoSheetSummary.Name = "chbNoSheetSummary"
        Me.chbNoSheetSummary.Size = New System.Drawing.Size(132, 18)
        Me.chbNoSheetSummary.TabIndex = 30
        Me.chbNoSheetSummary.Text = "No Sheet Summary"
        Me.chbNoSheetSummary.UseVisualStyleBackColor = True
        '
        'frmReportByMonthBranch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 472)
        Me.ControlBox = False
        Me.Controls.Add(Me.chbNoSheetSummary)
        Me.Controls.Add(Me.lblWork)
        Me.Controls.Add(Me.GroupBoxFormat)
        Me.Controls.Add(Me.GroupBoxOption)
        Me.Controls.Add(Me.chbSmallestUnit)
        Me.Controls.Add(Me.pgbWork)
        Me.Controls.Add(Me.GroupBoxBranch)
        Me.Controls.Add(Me.GroupMonth)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.xpcReportName)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportByMonthBranch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupMonth.ResumeLayout(False)
        Me.GroupMonth.PerformLayout()
        Me.GroupBoxBranch.ResumeLayout(False)
        Me.GroupBoxOption.ResumeLayout(False)
        Me.GroupBoxOption.PerformLayout()
        Me.GroupBoxFormat.ResumeLayout(False)
        Me.GroupBoxFormat.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnPreview As Button
    ''' <summary>
    ''' With ControlBox off and btnPrint hidden, this is the form's visible way to close, returning
    ''' DialogResult.Cancel when shown modally.
    ''' </summary>
    Friend WithEvents Cancel_Button As Button
    ''' <summary>
    ''' Starts hidden. Its Cancel DialogResult closes a modal dialog on click, just as Cancel_Button
    ''' does.
    ''' </summary>
    Friend WithEvents btnPrint As Button
    Friend WithEvents GroupMonth As GroupBox
    ''' <summary>
    ''' Custom format dd MMMM yyyy shows a two-digit day, the full month name and a four-digit year;
    ''' dtToDate uses the same format.
    ''' </summary>
    Friend WithEvents dtFromDate As DateTimePicker
    Friend WithEvents GroupBoxBranch As GroupBox
    ''' <summary>
    ''' DropDownList style lets the user pick only listed items, with no free text.
    ''' </summary>
    Friend WithEvents cboBranch As ComboBox
    Friend WithEvents lblCompany As Label
    ''' <summary>
    ''' Anchored to the bottom, left and right, so it widens with the form and stays above the
    ''' button panel.
    ''' </summary>
    Friend WithEvents pgbWork As ProgressBar
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents dtToDate As DateTimePicker
    Friend WithEvents GroupBoxOption As GroupBox
    ''' <summary>
    ''' Checked by default. The three invoice radios share GroupBoxOption, so only one is selected
    ''' at a time.
    ''' </summary>
    Friend WithEvents rdoAllInvoice As RadioButton
    Friend WithEvents rdoInvoiceAndroid As RadioButton
    ''' <summary>
    ''' Sits between rdoAllInvoice and rdoInvoiceAndroid in both position and tab order.
    ''' </summary>
    Friend WithEvents rdoInvoicePC As RadioButton
    ''' <summary>
    ''' Starts disabled and hidden, so rdoFormat1 stays checked unless code changes it.
    ''' </summary>
    Friend WithEvents GroupBoxFormat As GroupBox
    Friend WithEvents rdoFormat2 As RadioButton
    Friend WithEvents rdoFormat1 As RadioButton
    Friend WithEvents lblWork As Label
    Friend WithEvents chbSmallestUnit As CheckBox
    ''' <summary>
    ''' Tab index 30 places it after the invoice radios, while chbSmallestUnit has tab index 3.
    ''' </summary>
    Friend WithEvents chbNoSheetSummary As CheckBox
End Class
