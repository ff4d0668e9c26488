<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportCoupon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportCoupon))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupDate = New System.Windows.Forms.GroupBox
        Me.dtToDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupSales = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbToSalesName = New System.Windows.Forms.Label
        Me.btnToSalesLookup = New System.Windows.Forms.Button
        Me.txtToSalesNo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbFromSalesName = New System.Windows.Forms.Label
        Me.btnFromSalesLookup = New System.Windows.Forms.Button
        Me.txtFromSalesNo = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupDate.SuspendLayout()
        Me.GroupSales.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 234)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(434, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(70, 54)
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
        Me.Cancel_Button.Location = New System.Drawing.Point(361, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 54)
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
        Me.btnPrint.Location = New System.Drawing.Point(79, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 54)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(434, 30)
        Me.XpCaption1.TabIndex = 5
        Me.XpCaption1.Text = "Report - Coupon"
        '
        'GroupDate
        '
        Me.GroupDate.Controls.Add(Me.dtToDate)
        Me.GroupDate.Controls.Add(Me.Label2)
        Me.GroupDate.Controls.Add(Me.dtFromDate)
        Me.GroupDate.Controls.Add(Me.Label1)
        Me.GroupDate.Location = New System.Drawing.Point(12, 36)
        Me.GroupDate.Name = "GroupDate"
        Me.GroupDate.Size = New System.Drawing.Size(410, 80)
        Me.GroupDate.TabIndex = 6
        Me.GroupDate.TabStop = False
        Me.GroupDate.Text = "Date"
        '
        'dtToDate
        '
        Me.dtToDate.CustomFormat = "dd MMMM yyyy"
        Me.dtToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtToDate.Location = New System.Drawing.Point(70, 47)
        Me.dtToDate.Name = "dtToDate"
        Me.dtToDate.Size = New System.Drawing.Size(200, 21)
        Me.dtToDate.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtFromDate
        '
        Me.dtFromDate.CustomFormat = "dd MMMM yyyy"
        Me.dtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromDate.Location = New System.Drawing.Point(70, 20)
        Me.dtFromDate.Name = "dtFromDate"
        Me.dtFromDate.Size = New System.Drawing.Size(200, 21)
        Me.dtFromDate.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(19, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'GroupSales
        '
        Me.GroupSales.Controls.Add(Me.Label3)
        Me.GroupSales.Controls.Add(Me.lbToSalesName)
        Me.GroupSales.Controls.Add(Me.btnToSalesLookup)
        Me.GroupSales.Controls.Add(Me.txtToSalesNo)
        Me.GroupSales.Controls.Add(Me.Label5)
        Me.GroupSales.Controls.Add(Me.lbFromSalesName)
        Me.GroupSales.Controls.Add(Me.btnFromSalesLookup)
        Me.GroupSales.Controls.Add(Me.txtFromSalesNo)
        Me.GroupSales.Location = New System.Drawing.Point(12, 122)
        Me.GroupSales.Name = "GroupSales"
        Me.GroupSales.Size = New System.Drawing.Size(410, 80)
        Me.GroupSales.TabIndex = 8
        Me.GroupSales.TabStop = False
        Me.GroupSales.Text = "Sales"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(39, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "To :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToSalesName
        '
        Me.lbToSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToSalesName.Location = New System.Drawing.Point(157, 44)
        Me.lbToSalesName.Name = "lbToSalesName"
        Me.lbToSalesName.Size = New System.Drawing.Size(200, 20)
        Me.lbToSalesName.TabIndex = 15
        Me.lbToSalesName.Text = "lbToSalesName"
        Me.lbToSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToSalesLookup
        '
        Me.btnToSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToSalesLookup.ImageIndex = 0
        Me.btnToSalesLookup.ImageList = Me.ImageList1
        Me.btnToSalesLookup.Location = New System.Drawing.Point(363, 43)
        Me.btnToSalesLookup.Name = "btnToSalesLookup"
        Me.btnToSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToSalesLookup.TabIndex = 14
        Me.btnToSalesLookup.TabStop = False
        '
        'txtToSalesNo
        '
        Me.txtToSalesNo.Location = New System.Drawing.Point(71, 44)
        Me.txtToSalesNo.MaxLength = 6
        Me.txtToSalesNo.Name = "txtToSalesNo"
        Me.txtToSalesNo.Size = New System.Drawing.Size(80, 21)
        Me.txtToSalesNo.TabIndex = 13
        Me.txtToSalesNo.Text = "txtToSalesNo"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromSalesName
        '
        Me.lbFromSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromSalesName.Location = New System.Drawing.Point(157, 20)
        Me.lbFromSalesName.Name = "lbFromSalesName"
        Me.lbFromSalesName.Size = New System.Drawing.Size(200, 20)
        Me.lbFromSalesName.TabIndex = 11
        Me.lbFromSalesName.Text = "lbFromSalesName"
        Me.lbFromSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromSalesLookup
        '
        Me.btnFromSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromSalesLookup.ImageIndex = 0
        Me.btnFromSalesLookup.ImageList = Me.ImageList1
        Me.btnFromSalesLookup.Location = New System.Drawing.Point(363, 18)
        Me.btnFromSalesLookup.Name = "btnFromSalesLookup"
        Me.btnFromSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromSalesLookup.TabIndex = 10
        Me.btnFromSalesLookup.TabStop = False
        '
        'txtFromSalesNo
        '
        Me.txtFromSalesNo.Location = New System.Drawing.Point(71, 20)
        Me.txtFromSalesNo.MaxLength = 6
        Me.txtFromSalesNo.Name = "txtFromSalesNo"
        Me.txtFromSalesNo.Size = New System.Drawing.Size(80, 21)
        Me.txtFromSalesNo.TabIndex = 9
        Me.txtFromSalesNo.Text = "txtFromSalesNo"
        '
        'frmReportCoupon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(434, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupSales)
        Me.Controls.Add(Me.GroupDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportCoupon"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupDate.ResumeLayout(False)
        Me.GroupSales.ResumeLayout(False)
        Me.GroupSales.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupSales As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbToSalesName As System.Windows.Forms.Label
    Friend WithEvents btnToSalesLookup As System.Windows.Forms.Button
    Friend WithEvents txtToSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbFromSalesName As System.Windows.Forms.Label
    Friend WithEvents btnFromSalesLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
