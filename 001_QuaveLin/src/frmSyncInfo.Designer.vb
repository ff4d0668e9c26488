<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyncInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents XpGradientPanel1 As SteepValley.Windows.Forms.XPGradientPanel
    Friend WithEvents lbVanDesc As System.Windows.Forms.Label
    Friend WithEvents lbVanNo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkAllSales As System.Windows.Forms.CheckBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtpDateSync As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelDownload As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DownloadGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PanelUpload As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UploadGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents RadioMoreThanZero As System.Windows.Forms.RadioButton
    Friend WithEvents RadiokWarningError As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSyncInfo))
        Me.XpGradientPanel1 = New SteepValley.Windows.Forms.XPGradientPanel
        Me.RadioAll = New System.Windows.Forms.RadioButton
        Me.RadiokWarningError = New System.Windows.Forms.RadioButton
        Me.RadioMoreThanZero = New System.Windows.Forms.RadioButton
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtpDateSync = New System.Windows.Forms.DateTimePicker
        Me.lbVanDesc = New System.Windows.Forms.Label
        Me.lbVanNo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkAllSales = New System.Windows.Forms.CheckBox
        Me.lbSalesName = New System.Windows.Forms.Label
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelUpload = New System.Windows.Forms.Panel
        Me.UploadGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelDownload = New System.Windows.Forms.Panel
        Me.DownloadGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.btnLoadData = New System.Windows.Forms.Button
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelUpload.SuspendLayout()
        CType(Me.UploadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDownload.SuspendLayout()
        CType(Me.DownloadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.Controls.Add(Me.btnLoadData)
        Me.XpGradientPanel1.Controls.Add(Me.RadioAll)
        Me.XpGradientPanel1.Controls.Add(Me.RadiokWarningError)
        Me.XpGradientPanel1.Controls.Add(Me.RadioMoreThanZero)
        Me.XpGradientPanel1.Controls.Add(Me.txtSalesNo)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanDesc)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.chkAllSales)
        Me.XpGradientPanel1.Controls.Add(Me.lbSalesName)
        Me.XpGradientPanel1.Controls.Add(Me.btnLookupSales)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.RoyalBlue
        Me.XpGradientPanel1.Location = New System.Drawing.Point(8, 34)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(869, 108)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.Snow
        Me.XpGradientPanel1.TabIndex = 0
        '
        'RadioAll
        '
        Me.RadioAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioAll.BackColor = System.Drawing.Color.Transparent
        Me.RadioAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioAll.Location = New System.Drawing.Point(491, 80)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(40, 16)
        Me.RadioAll.TabIndex = 12
        Me.RadioAll.Text = "ALL"
        Me.RadioAll.UseVisualStyleBackColor = False
        '
        'RadiokWarningError
        '
        Me.RadiokWarningError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadiokWarningError.BackColor = System.Drawing.Color.Transparent
        Me.RadiokWarningError.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadiokWarningError.Location = New System.Drawing.Point(635, 80)
        Me.RadiokWarningError.Name = "RadiokWarningError"
        Me.RadiokWarningError.Size = New System.Drawing.Size(112, 16)
        Me.RadiokWarningError.TabIndex = 14
        Me.RadiokWarningError.Text = "Warning && Errors"
        Me.RadiokWarningError.UseVisualStyleBackColor = False
        '
        'RadioMoreThanZero
        '
        Me.RadioMoreThanZero.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioMoreThanZero.BackColor = System.Drawing.Color.Transparent
        Me.RadioMoreThanZero.Checked = True
        Me.RadioMoreThanZero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioMoreThanZero.Location = New System.Drawing.Point(555, 80)
        Me.RadioMoreThanZero.Name = "RadioMoreThanZero"
        Me.RadioMoreThanZero.Size = New System.Drawing.Size(72, 16)
        Me.RadioMoreThanZero.TabIndex = 13
        Me.RadioMoreThanZero.TabStop = True
        Me.RadioMoreThanZero.Text = "Rows > 0"
        Me.RadioMoreThanZero.UseVisualStyleBackColor = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(90, 20)
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(70, 21)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dtpDateSync)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(491, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(236, 48)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Synchronized Date"
        '
        'dtpDateSync
        '
        Me.dtpDateSync.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateSync.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dtpDateSync.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateSync.Location = New System.Drawing.Point(56, 16)
        Me.dtpDateSync.Name = "dtpDateSync"
        Me.dtpDateSync.Size = New System.Drawing.Size(144, 20)
        Me.dtpDateSync.TabIndex = 0
        Me.dtpDateSync.Value = New Date(2007, 2, 27, 15, 20, 38, 765)
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanDesc.Location = New System.Drawing.Point(189, 44)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(200, 20)
        Me.lbVanDesc.TabIndex = 9
        Me.lbVanDesc.Text = "lbVanDesc"
        Me.lbVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVanNo
        '
        Me.lbVanNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanNo.Location = New System.Drawing.Point(90, 44)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(93, 20)
        Me.lbVanNo.TabIndex = 8
        Me.lbVanNo.Text = "lbVanNo"
        Me.lbVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(16, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Van :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAllSales
        '
        Me.chkAllSales.BackColor = System.Drawing.Color.Transparent
        Me.chkAllSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAllSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAllSales.Location = New System.Drawing.Point(403, 20)
        Me.chkAllSales.Name = "chkAllSales"
        Me.chkAllSales.Size = New System.Drawing.Size(87, 20)
        Me.chkAllSales.TabIndex = 10
        Me.chkAllSales.Text = "All Salesman"
        Me.chkAllSales.UseVisualStyleBackColor = False
        Me.chkAllSales.Visible = False
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesName.Location = New System.Drawing.Point(189, 20)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(200, 20)
        Me.lbSalesName.TabIndex = 6
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupSales
        '
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLookupSales.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLookupSales.ImageIndex = 0
        Me.btnLookupSales.ImageList = Me.ImageList1
        Me.btnLookupSales.Location = New System.Drawing.Point(163, 19)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 2
        Me.btnLookupSales.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(17, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Salesman :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.PanelUpload)
        Me.Panel1.Controls.Add(Me.PanelDownload)
        Me.Panel1.Location = New System.Drawing.Point(8, 136)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(869, 420)
        Me.Panel1.TabIndex = 3
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 229)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(869, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'PanelUpload
        '
        Me.PanelUpload.Controls.Add(Me.UploadGrid)
        Me.PanelUpload.Controls.Add(Me.Label2)
        Me.PanelUpload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelUpload.Location = New System.Drawing.Point(0, 229)
        Me.PanelUpload.Name = "PanelUpload"
        Me.PanelUpload.Size = New System.Drawing.Size(869, 191)
        Me.PanelUpload.TabIndex = 3
        '
        'UploadGrid
        '
        Me.UploadGrid.AllowEditing = False
        Me.UploadGrid.BackColor = System.Drawing.SystemColors.Window
        Me.UploadGrid.ColumnInfo = resources.GetString("UploadGrid.ColumnInfo")
        Me.UploadGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UploadGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.UploadGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UploadGrid.Location = New System.Drawing.Point(0, 23)
        Me.UploadGrid.Name = "UploadGrid"
        Me.UploadGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.UploadGrid.Size = New System.Drawing.Size(869, 168)
        Me.UploadGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("UploadGrid.Styles"))
        Me.UploadGrid.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Ivory
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(869, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Upload"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelDownload
        '
        Me.PanelDownload.Controls.Add(Me.DownloadGrid)
        Me.PanelDownload.Controls.Add(Me.Label1)
        Me.PanelDownload.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDownload.Location = New System.Drawing.Point(0, 0)
        Me.PanelDownload.Name = "PanelDownload"
        Me.PanelDownload.Size = New System.Drawing.Size(869, 229)
        Me.PanelDownload.TabIndex = 2
        '
        'DownloadGrid
        '
        Me.DownloadGrid.AllowEditing = False
        Me.DownloadGrid.BackColor = System.Drawing.SystemColors.Window
        Me.DownloadGrid.ColumnInfo = resources.GetString("DownloadGrid.ColumnInfo")
        Me.DownloadGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DownloadGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DownloadGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DownloadGrid.Location = New System.Drawing.Point(0, 23)
        Me.DownloadGrid.Name = "DownloadGrid"
        Me.DownloadGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DownloadGrid.Size = New System.Drawing.Size(869, 206)
        Me.DownloadGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("DownloadGrid.Styles"))
        Me.DownloadGrid.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Ivory
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(869, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Download"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(885, 30)
        Me.XpCaption1.TabIndex = 4
        Me.XpCaption1.Text = "  รายงานสินค้าคงเหลือ Warehouse"
        '
        'btnLoadData
        '
        Me.btnLoadData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadData.BackColor = System.Drawing.Color.Green
        Me.btnLoadData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLoadData.ForeColor = System.Drawing.Color.White
        Me.btnLoadData.Location = New System.Drawing.Point(754, 4)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(112, 95)
        Me.btnLoadData.TabIndex = 15
        Me.btnLoadData.Text = "Load Data"
        Me.btnLoadData.UseVisualStyleBackColor = False
        '
        'frmSyncInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(885, 562)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSyncInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sync Info"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelUpload.ResumeLayout(False)
        CType(Me.UploadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDownload.ResumeLayout(False)
        CType(Me.DownloadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
