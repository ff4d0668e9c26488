<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustManua_FollowByStockCard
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.Button_Search = New System.Windows.Forms.Button
        Me.lblSalesName = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkAllVanNO = New System.Windows.Forms.CheckBox
        Me.txtDocNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button_Update = New System.Windows.Forms.Button
        Me.cmbBranch = New System.Windows.Forms.ComboBox
        Me.lv = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.Label4 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblStatus = New System.Windows.Forms.Label
        Me.rdoStockCardsFollow = New System.Windows.Forms.RadioButton
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 3)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(231, 30)
        Me.XpCaption1.TabIndex = 42
        Me.XpCaption1.Text = "  Adjust Stock : Stock card"
        '
        'Button_Search
        '
        Me.Button_Search.BackColor = System.Drawing.Color.Green
        Me.Button_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_Search.ForeColor = System.Drawing.Color.White
        Me.Button_Search.Location = New System.Drawing.Point(581, 19)
        Me.Button_Search.Name = "Button_Search"
        Me.Button_Search.Size = New System.Drawing.Size(102, 45)
        Me.Button_Search.TabIndex = 45
        Me.Button_Search.Text = "Load Data"
        Me.Button_Search.UseVisualStyleBackColor = False
        '
        'lblSalesName
        '
        Me.lblSalesName.AutoSize = True
        Me.lblSalesName.Location = New System.Drawing.Point(833, 121)
        Me.lblSalesName.Name = "lblSalesName"
        Me.lblSalesName.Size = New System.Drawing.Size(0, 13)
        Me.lblSalesName.TabIndex = 46
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(21, 147)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(924, 399)
        Me.DataGridView1.TabIndex = 47
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.PaleVioletRed
        Me.Panel1.Controls.Add(Me.chkAllVanNO)
        Me.Panel1.Controls.Add(Me.txtDocNo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button_Update)
        Me.Panel1.Controls.Add(Me.cmbBranch)
        Me.Panel1.Controls.Add(Me.lv)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Button_Search)
        Me.Panel1.Location = New System.Drawing.Point(249, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(696, 133)
        Me.Panel1.TabIndex = 48
        '
        'chkAllVanNO
        '
        Me.chkAllVanNO.AutoSize = True
        Me.chkAllVanNO.Location = New System.Drawing.Point(201, 110)
        Me.chkAllVanNO.Name = "chkAllVanNO"
        Me.chkAllVanNO.Size = New System.Drawing.Size(59, 17)
        Me.chkAllVanNO.TabIndex = 55
        Me.chkAllVanNO.Text = "All Van"
        Me.chkAllVanNO.UseVisualStyleBackColor = True
        '
        'txtDocNo
        '
        Me.txtDocNo.Location = New System.Drawing.Point(79, 34)
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.Size = New System.Drawing.Size(120, 20)
        Me.txtDocNo.TabIndex = 2
        Me.txtDocNo.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "เลขที่เอกสาร"
        Me.Label2.Visible = False
        '
        'Button_Update
        '
        Me.Button_Update.BackColor = System.Drawing.Color.Blue
        Me.Button_Update.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_Update.ForeColor = System.Drawing.Color.White
        Me.Button_Update.Location = New System.Drawing.Point(581, 72)
        Me.Button_Update.Name = "Button_Update"
        Me.Button_Update.Size = New System.Drawing.Size(102, 43)
        Me.Button_Update.TabIndex = 0
        Me.Button_Update.Text = "Update"
        Me.Button_Update.UseVisualStyleBackColor = False
        '
        'cmbBranch
        '
        Me.cmbBranch.FormattingEnabled = True
        Me.cmbBranch.Location = New System.Drawing.Point(79, 5)
        Me.cmbBranch.Name = "cmbBranch"
        Me.cmbBranch.Size = New System.Drawing.Size(174, 21)
        Me.cmbBranch.TabIndex = 52
        '
        'lv
        '
        Me.lv.CheckBoxes = True
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lv.FullRowSelect = True
        Me.lv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv.Location = New System.Drawing.Point(265, 4)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(307, 127)
        Me.lv.TabIndex = 54
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "VanNo"
        Me.ColumnHeader3.Width = 102
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Description"
        Me.ColumnHeader4.Width = 200
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "เลือกสาขา"
        '
        'Timer1
        '
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(320, 217)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(414, 73)
        Me.lblStatus.TabIndex = 53
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'rdoStockCardsFollow
        '
        Me.rdoStockCardsFollow.AutoSize = True
        Me.rdoStockCardsFollow.Checked = True
        Me.rdoStockCardsFollow.Location = New System.Drawing.Point(12, 53)
        Me.rdoStockCardsFollow.Name = "rdoStockCardsFollow"
        Me.rdoStockCardsFollow.Size = New System.Drawing.Size(138, 17)
        Me.rdoStockCardsFollow.TabIndex = 56
        Me.rdoStockCardsFollow.TabStop = True
        Me.rdoStockCardsFollow.Text = "ปรับให้ตาม Stock Cards"
        Me.rdoStockCardsFollow.UseVisualStyleBackColor = True
        Me.rdoStockCardsFollow.Visible = False
        '
        'frmAdjustManua_FollowByStockCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 558)
        Me.Controls.Add(Me.rdoStockCardsFollow)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblSalesName)
        Me.Controls.Add(Me.XpCaption1)
        Me.Name = "frmAdjustManua_FollowByStockCard"
        Me.Text = "Adjust Manual Follow by Stock card"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Button_Search As System.Windows.Forms.Button
    Friend WithEvents lblSalesName As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button_Update As System.Windows.Forms.Button
    Friend WithEvents txtDocNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents rdoStockCardsFollow As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllVanNO As System.Windows.Forms.CheckBox
End Class
