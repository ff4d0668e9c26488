<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateOrderHist
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllFolder As System.Windows.Forms.CheckBox
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupTripGroup As System.Windows.Forms.Button
    Friend WithEvents NumOrderUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lbGroupName As System.Windows.Forms.Label
    Friend WithEvents LabelSales As System.Windows.Forms.Label
    Friend WithEvents LabelLastOrd As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents xcpName As SteepValley.Windows.Forms.XPCaption

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateOrderHist))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbGroupName = New System.Windows.Forms.Label()
        Me.LabelSales = New System.Windows.Forms.Label()
        Me.LabelLastOrd = New System.Windows.Forms.Label()
        Me.NumOrderUpDown = New System.Windows.Forms.NumericUpDown()
        Me.chkAllFolder = New System.Windows.Forms.CheckBox()
        Me.btnLookupTripGroup = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumOrderUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lbGroupName)
        Me.GroupBox1.Controls.Add(Me.LabelSales)
        Me.GroupBox1.Controls.Add(Me.LabelLastOrd)
        Me.GroupBox1.Controls.Add(Me.NumOrderUpDown)
        Me.GroupBox1.Controls.Add(Me.chkAllFolder)
        Me.GroupBox1.Controls.Add(Me.btnLookupTripGroup)
        Me.GroupBox1.Controls.Add(Me.txtGroupCode)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(11, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(785, 64)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select route "
        '
        'lbGroupName
        '
        Me.lbGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbGroupName.Location = New System.Drawing.Point(215, 21)
        Me.lbGroupName.Name = "lbGroupName"
        Me.lbGroupName.Size = New System.Drawing.Size(256, 20)
        Me.lbGroupName.TabIndex = 3
        Me.lbGroupName.Text = "lbGroupName"
        Me.lbGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSales
        '
        Me.LabelSales.AutoSize = True
        Me.LabelSales.Location = New System.Drawing.Point(17, 24)
        Me.LabelSales.Name = "LabelSales"
        Me.LabelSales.Size = New System.Drawing.Size(86, 13)
        Me.LabelSales.TabIndex = 0
        Me.LabelSales.Text = "Customer Folder"
        '
        'LabelLastOrd
        '
        Me.LabelLastOrd.AutoSize = True
        Me.LabelLastOrd.Location = New System.Drawing.Point(613, 22)
        Me.LabelLastOrd.Name = "LabelLastOrd"
        Me.LabelLastOrd.Size = New System.Drawing.Size(58, 13)
        Me.LabelLastOrd.TabIndex = 9
        Me.LabelLastOrd.Text = "Last Order"
        '
        'NumOrderUpDown
        '
        Me.NumOrderUpDown.BackColor = System.Drawing.Color.AliceBlue
        Me.NumOrderUpDown.Enabled = False
        Me.NumOrderUpDown.Location = New System.Drawing.Point(565, 20)
        Me.NumOrderUpDown.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumOrderUpDown.Name = "NumOrderUpDown"
        Me.NumOrderUpDown.ReadOnly = True
        Me.NumOrderUpDown.Size = New System.Drawing.Size(40, 21)
        Me.NumOrderUpDown.TabIndex = 8
        Me.NumOrderUpDown.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chkAllFolder
        '
        Me.chkAllFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllFolder.Location = New System.Drawing.Point(487, 16)
        Me.chkAllFolder.Name = "chkAllFolder"
        Me.chkAllFolder.Size = New System.Drawing.Size(72, 24)
        Me.chkAllFolder.TabIndex = 7
        Me.chkAllFolder.Text = "All Folder"
        '
        'btnLookupTripGroup
        '
        Me.btnLookupTripGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupTripGroup.ImageIndex = 0
        Me.btnLookupTripGroup.ImageList = Me.ImageList1
        Me.btnLookupTripGroup.Location = New System.Drawing.Point(191, 20)
        Me.btnLookupTripGroup.Name = "btnLookupTripGroup"
        Me.btnLookupTripGroup.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupTripGroup.TabIndex = 2
        Me.btnLookupTripGroup.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtGroupCode
        '
        Me.txtGroupCode.Location = New System.Drawing.Point(115, 21)
        Me.txtGroupCode.MaxLength = 5
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(74, 21)
        Me.txtGroupCode.TabIndex = 1
        Me.txtGroupCode.Text = "txtGroupCode"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnClear)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnUpdate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 430)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(803, 43)
        Me.Panel1.TabIndex = 17
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Location = New System.Drawing.Point(118, 11)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(103, 26)
        Me.btnClear.TabIndex = 24
        Me.btnClear.Text = "Clear"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(306, 11)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(490, 23)
        Me.ProgressBar1.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(238, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "F2 : Lookup"
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Location = New System.Drawing.Point(8, 11)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(105, 26)
        Me.btnUpdate.TabIndex = 21
        Me.btnUpdate.Text = "Update"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.TreeView1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(12, 100)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(209, 328)
        Me.Panel2.TabIndex = 18
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 22)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(209, 306)
        Me.TreeView1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 22)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Customer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 430)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.Location = New System.Drawing.Point(226, 100)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(569, 328)
        Me.ListView1.TabIndex = 20
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'xcpName
        '
        Me.xcpName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(3, 0)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(800, 30)
        Me.xcpName.TabIndex = 36
        Me.xcpName.Text = "  Setup Item Promotion"
        '
        'frmUpdateOrderHist
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(803, 473)
        Me.Controls.Add(Me.xcpName)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateOrderHist"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Update order history"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumOrderUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
