<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesMsg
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.XpGradientPanel1 = New SteepValley.Windows.Forms.XPGradientPanel
        Me.btnLoadData = New System.Windows.Forms.Button
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoDocument = New System.Windows.Forms.RadioButton
        Me.rdoLastModified = New System.Windows.Forms.RadioButton
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbVanDesc = New System.Windows.Forms.Label
        Me.lbVanNo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkAllSales = New System.Windows.Forms.CheckBox
        Me.lbSalesName = New System.Windows.Forms.Label
        Me.btnSalesLookup = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.MsgHeaderGrid = New System.Windows.Forms.DataGridView
        Me.ColMsgID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCreatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCreatedTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColRefCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColRefDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColMsgText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColLatitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColLongitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.MsgDetailGrid = New System.Windows.Forms.DataGridView
        Me.ColSentTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColEmpName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIsRead = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColReadDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlMessage = New System.Windows.Forms.Panel
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.MsgHeaderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsgDetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "View Salesman Message"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpGradientPanel1.Controls.Add(Me.btnLoadData)
        Me.XpGradientPanel1.Controls.Add(Me.txtSalesNo)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanDesc)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.chkAllSales)
        Me.XpGradientPanel1.Controls.Add(Me.lbSalesName)
        Me.XpGradientPanel1.Controls.Add(Me.btnSalesLookup)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.AliceBlue
        Me.XpGradientPanel1.Gradient = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.XpGradientPanel1.Location = New System.Drawing.Point(7, 34)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(777, 110)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.CornflowerBlue
        Me.XpGradientPanel1.TabIndex = 6
        '
        'btnLoadData
        '
        Me.btnLoadData.Location = New System.Drawing.Point(660, 70)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(100, 28)
        Me.btnLoadData.TabIndex = 10
        Me.btnLoadData.Text = "Load Data"
        Me.btnLoadData.UseVisualStyleBackColor = True
        '
        'txtSalesNo
        '
        Me.txtSalesNo.Location = New System.Drawing.Point(100, 10)
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(90, 21)
        Me.txtSalesNo.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.rdoDocument)
        Me.GroupBox2.Controls.Add(Me.rdoLastModified)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 62)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Date"
        '
        'rdoDocument
        '
        Me.rdoDocument.Checked = True
        Me.rdoDocument.Location = New System.Drawing.Point(10, 16)
        Me.rdoDocument.Name = "rdoDocument"
        Me.rdoDocument.Size = New System.Drawing.Size(110, 20)
        Me.rdoDocument.TabIndex = 0
        Me.rdoDocument.TabStop = True
        Me.rdoDocument.Text = "Created Date"
        '
        'rdoLastModified
        '
        Me.rdoLastModified.Location = New System.Drawing.Point(10, 38)
        Me.rdoLastModified.Name = "rdoLastModified"
        Me.rdoLastModified.Size = New System.Drawing.Size(110, 20)
        Me.rdoLastModified.TabIndex = 1
        Me.rdoLastModified.Text = "Last Modified"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd/MM/yyyy"
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(370, 24)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(110, 21)
        Me.dtpDateTo.TabIndex = 3
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd/MM/yyyy"
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(190, 24)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.dtpDateFrom.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(130, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.Text = "From"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(310, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.Text = "To"
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BackColor = System.Drawing.Color.Transparent
        Me.lbVanDesc.Location = New System.Drawing.Point(560, 40)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(200, 16)
        '
        'lbVanNo
        '
        Me.lbVanNo.BackColor = System.Drawing.Color.Transparent
        Me.lbVanNo.Location = New System.Drawing.Point(500, 12)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(80, 16)
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(440, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 16)
        Me.Label8.Text = "Van No"
        '
        'chkAllSales
        '
        Me.chkAllSales.BackColor = System.Drawing.Color.Transparent
        Me.chkAllSales.Location = New System.Drawing.Point(600, 10)
        Me.chkAllSales.Name = "chkAllSales"
        Me.chkAllSales.Size = New System.Drawing.Size(150, 20)
        Me.chkAllSales.TabIndex = 3
        Me.chkAllSales.Text = "All Salesman"
        Me.chkAllSales.UseVisualStyleBackColor = False
        '
        'lbSalesName
        '
        Me.lbSalesName.BackColor = System.Drawing.Color.Transparent
        Me.lbSalesName.Location = New System.Drawing.Point(225, 12)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(210, 16)
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.Location = New System.Drawing.Point(192, 9)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(26, 23)
        Me.btnSalesLookup.TabIndex = 1
        Me.btnSalesLookup.Text = "..."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(10, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 16)
        Me.Label6.Text = "Salesman No"
        '
        'MsgHeaderGrid
        '
        Me.MsgHeaderGrid.AllowUserToAddRows = False
        Me.MsgHeaderGrid.AllowUserToDeleteRows = False
        Me.MsgHeaderGrid.AutoGenerateColumns = False
        Me.MsgHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColMsgID, Me.ColCreatedDate, Me.ColCreatedTime, Me.ColSalesNo, Me.ColRefCustNo, Me.ColRefDocNo, Me.ColMsgText, Me.ColLatitude, Me.ColLongitude})
        Me.MsgHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.MsgHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.MsgHeaderGrid.MultiSelect = False
        Me.MsgHeaderGrid.Name = "MsgHeaderGrid"
        Me.MsgHeaderGrid.ReadOnly = True
        Me.MsgHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MsgHeaderGrid.Size = New System.Drawing.Size(777, 250)
        Me.MsgHeaderGrid.TabIndex = 0
        '
        'ColMsgID
        '
        Me.ColMsgID.DataPropertyName = "MsgID"
        Me.ColMsgID.HeaderText = "Message ID"
        Me.ColMsgID.Name = "ColMsgID"
        Me.ColMsgID.ReadOnly = True
        '
        'ColCreatedDate
        '
        Me.ColCreatedDate.DataPropertyName = "CreatedDate"
        Me.ColCreatedDate.HeaderText = "Date"
        Me.ColCreatedDate.Name = "ColCreatedDate"
        Me.ColCreatedDate.ReadOnly = True
        Me.ColCreatedDate.Width = 80
        '
        'ColCreatedTime
        '
        Me.ColCreatedTime.DataPropertyName = "CreatedTime"
        Me.ColCreatedTime.HeaderText = "Time"
        Me.ColCreatedTime.Name = "ColCreatedTime"
        Me.ColCreatedTime.ReadOnly = True
        Me.ColCreatedTime.Width = 60
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman No"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Width = 80
        '
        'ColRefCustNo
        '
        Me.ColRefCustNo.DataPropertyName = "RefCustNo"
        Me.ColRefCustNo.HeaderText = "Customer No"
        Me.ColRefCustNo.Name = "ColRefCustNo"
        Me.ColRefCustNo.ReadOnly = True
        Me.ColRefCustNo.Width = 80
        '
        'ColRefDocNo
        '
        Me.ColRefDocNo.DataPropertyName = "RefDocNo"
        Me.ColRefDocNo.HeaderText = "Document No"
        Me.ColRefDocNo.Name = "ColRefDocNo"
        Me.ColRefDocNo.ReadOnly = True
        '
        'ColMsgText
        '
        Me.ColMsgText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColMsgText.DataPropertyName = "MsgText"
        Me.ColMsgText.HeaderText = "Message"
        Me.ColMsgText.Name = "ColMsgText"
        Me.ColMsgText.ReadOnly = True
        '
        'ColLatitude
        '
        Me.ColLatitude.DataPropertyName = "Latitude"
        Me.ColLatitude.HeaderText = "Latitude"
        Me.ColLatitude.Name = "ColLatitude"
        Me.ColLatitude.ReadOnly = True
        Me.ColLatitude.Width = 80
        '
        'ColLongitude
        '
        Me.ColLongitude.DataPropertyName = "Longitude"
        Me.ColLongitude.HeaderText = "Longitude"
        Me.ColLongitude.Name = "ColLongitude"
        Me.ColLongitude.ReadOnly = True
        Me.ColLongitude.Width = 80
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 250)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(777, 4)
        Me.Splitter1.TabStop = False
        '
        'MsgDetailGrid
        '
        Me.MsgDetailGrid.AllowUserToAddRows = False
        Me.MsgDetailGrid.AllowUserToDeleteRows = False
        Me.MsgDetailGrid.AutoGenerateColumns = False
        Me.MsgDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSentTo, Me.ColEmpName, Me.ColIsRead, Me.ColReadDate})
        Me.MsgDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MsgDetailGrid.Location = New System.Drawing.Point(0, 254)
        Me.MsgDetailGrid.Name = "MsgDetailGrid"
        Me.MsgDetailGrid.ReadOnly = True
        Me.MsgDetailGrid.Size = New System.Drawing.Size(777, 160)
        Me.MsgDetailGrid.TabIndex = 2
        '
        'ColSentTo
        '
        Me.ColSentTo.DataPropertyName = "SentTo"
        Me.ColSentTo.HeaderText = "Sent To"
        Me.ColSentTo.Name = "ColSentTo"
        Me.ColSentTo.ReadOnly = True
        '
        'ColEmpName
        '
        Me.ColEmpName.DataPropertyName = "EmpName"
        Me.ColEmpName.HeaderText = "Name"
        Me.ColEmpName.Name = "ColEmpName"
        Me.ColEmpName.ReadOnly = True
        Me.ColEmpName.Width = 200
        '
        'ColIsRead
        '
        Me.ColIsRead.DataPropertyName = "IsRead"
        Me.ColIsRead.FalseValue = "0"
        Me.ColIsRead.HeaderText = "Read"
        Me.ColIsRead.Name = "ColIsRead"
        Me.ColIsRead.ReadOnly = True
        Me.ColIsRead.TrueValue = "1"
        Me.ColIsRead.Width = 50
        '
        'ColReadDate
        '
        Me.ColReadDate.DataPropertyName = "ReadDate"
        Me.ColReadDate.HeaderText = "Read Date"
        Me.ColReadDate.Name = "ColReadDate"
        Me.ColReadDate.ReadOnly = True
        '
        'pnlMessage
        '
        Me.pnlMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMessage.Controls.Add(Me.MsgDetailGrid)
        Me.pnlMessage.Controls.Add(Me.Splitter1)
        Me.pnlMessage.Controls.Add(Me.MsgHeaderGrid)
        Me.pnlMessage.Location = New System.Drawing.Point(7, 150)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(777, 414)
        Me.pnlMessage.TabIndex = 7
        '
        'frmSalesMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 571)
        Me.Controls.Add(Me.pnlMessage)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmSalesMsg"
        Me.Text = "View Salesman Message"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.MsgHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsgDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMessage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents XpGradientPanel1 As SteepValley.Windows.Forms.XPGradientPanel
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDocument As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLastModified As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbVanDesc As System.Windows.Forms.Label
    Friend WithEvents lbVanNo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkAllSales As System.Windows.Forms.CheckBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MsgHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColMsgID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCreatedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCreatedTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRefCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRefDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColMsgText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColLatitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColLongitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MsgDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColSentTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColEmpName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIsRead As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColReadDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
End Class
