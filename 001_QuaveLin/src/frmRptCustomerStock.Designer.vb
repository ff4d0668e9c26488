<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCustomerStock
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCustomerStock))
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBoxCust = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbToCustName = New System.Windows.Forms.Label
        Me.btnToCustLookup = New System.Windows.Forms.Button
        Me.txtToCustNo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbFromCustName = New System.Windows.Forms.Label
        Me.btnFromCustLookup = New System.Windows.Forms.Button
        Me.txtFromCustNo = New System.Windows.Forms.TextBox
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.PanelButton.SuspendLayout()
        Me.GroupBoxCust.SuspendLayout()
        Me.GroupBoxDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.Label8)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.btnClose)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 227)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(438, 64)
        Me.PanelButton.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(188, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(93, 5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 56)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(12, 5)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 56)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(351, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 56)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBoxCust
        '
        Me.GroupBoxCust.Controls.Add(Me.Label3)
        Me.GroupBoxCust.Controls.Add(Me.lbToCustName)
        Me.GroupBoxCust.Controls.Add(Me.btnToCustLookup)
        Me.GroupBoxCust.Controls.Add(Me.txtToCustNo)
        Me.GroupBoxCust.Controls.Add(Me.Label5)
        Me.GroupBoxCust.Controls.Add(Me.lbFromCustName)
        Me.GroupBoxCust.Controls.Add(Me.btnFromCustLookup)
        Me.GroupBoxCust.Controls.Add(Me.txtFromCustNo)
        Me.GroupBoxCust.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxCust.Location = New System.Drawing.Point(6, 123)
        Me.GroupBoxCust.Name = "GroupBoxCust"
        Me.GroupBoxCust.Size = New System.Drawing.Size(424, 80)
        Me.GroupBoxCust.TabIndex = 0
        Me.GroupBoxCust.TabStop = False
        Me.GroupBoxCust.Text = "Customer"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "To :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToCustName
        '
        Me.lbToCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbToCustName.Location = New System.Drawing.Point(162, 49)
        Me.lbToCustName.Name = "lbToCustName"
        Me.lbToCustName.Size = New System.Drawing.Size(248, 20)
        Me.lbToCustName.TabIndex = 7
        Me.lbToCustName.Text = "lbToCustName"
        Me.lbToCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToCustLookup
        '
        Me.btnToCustLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToCustLookup.Image = CType(resources.GetObject("btnToCustLookup.Image"), System.Drawing.Image)
        Me.btnToCustLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnToCustLookup.Location = New System.Drawing.Point(138, 48)
        Me.btnToCustLookup.Name = "btnToCustLookup"
        Me.btnToCustLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnToCustLookup.TabIndex = 6
        Me.btnToCustLookup.TabStop = False
        '
        'txtToCustNo
        '
        Me.txtToCustNo.Location = New System.Drawing.Point(56, 49)
        Me.txtToCustNo.MaxLength = 15
        Me.txtToCustNo.Name = "txtToCustNo"
        Me.txtToCustNo.Size = New System.Drawing.Size(80, 21)
        Me.txtToCustNo.TabIndex = 5
        Me.txtToCustNo.Text = "txtToCustNo"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromCustName
        '
        Me.lbFromCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFromCustName.Location = New System.Drawing.Point(162, 22)
        Me.lbFromCustName.Name = "lbFromCustName"
        Me.lbFromCustName.Size = New System.Drawing.Size(248, 20)
        Me.lbFromCustName.TabIndex = 3
        Me.lbFromCustName.Text = "lbFromCustName"
        Me.lbFromCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromCustLookup
        '
        Me.btnFromCustLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromCustLookup.Image = CType(resources.GetObject("btnFromCustLookup.Image"), System.Drawing.Image)
        Me.btnFromCustLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFromCustLookup.Location = New System.Drawing.Point(138, 21)
        Me.btnFromCustLookup.Name = "btnFromCustLookup"
        Me.btnFromCustLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFromCustLookup.TabIndex = 2
        Me.btnFromCustLookup.TabStop = False
        '
        'txtFromCustNo
        '
        Me.txtFromCustNo.Location = New System.Drawing.Point(56, 22)
        Me.txtFromCustNo.MaxLength = 15
        Me.txtFromCustNo.Name = "txtFromCustNo"
        Me.txtFromCustNo.Size = New System.Drawing.Size(80, 21)
        Me.txtFromCustNo.TabIndex = 1
        Me.txtFromCustNo.Text = "txtFromCustNo"
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Location = New System.Drawing.Point(6, 36)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(424, 72)
        Me.GroupBoxDate.TabIndex = 1
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Stock Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(56, 44)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(153, 21)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(56, 17)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(153, 21)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(438, 30)
        Me.XpCaption1.TabIndex = 39
        Me.XpCaption1.Text = "Customer Stock"
        '
        'frmRptCustomerStock
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(438, 291)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GroupBoxCust)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCustomerStock"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.PanelButton.ResumeLayout(False)
        Me.PanelButton.PerformLayout()
        Me.GroupBoxCust.ResumeLayout(False)
        Me.GroupBoxCust.PerformLayout()
        Me.GroupBoxDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBoxCust As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbToCustName As System.Windows.Forms.Label
    Friend WithEvents btnToCustLookup As System.Windows.Forms.Button
    Friend WithEvents txtToCustNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbFromCustName As System.Windows.Forms.Label
    Friend WithEvents btnFromCustLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromCustNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
