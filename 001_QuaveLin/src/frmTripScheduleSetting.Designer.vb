<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTripScheduleSetting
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTripScheduleSetting))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupSales = New System.Windows.Forms.GroupBox()
        Me.lbSalesName = New System.Windows.Forms.Label()
        Me.btnSalesLookup = New System.Windows.Forms.Button()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.gbTripGroup = New System.Windows.Forms.GroupBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.btnTripGroupLookup = New System.Windows.Forms.Button()
        Me.lbName = New System.Windows.Forms.Label()
        Me.chkVisitEveryDays = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ScheduleGrid = New System.Windows.Forms.DataGridView()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGroupName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNonVisit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupVisitDate = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBoxVisitDate = New System.Windows.Forms.ListBox()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.GroupSales.SuspendLayout()
        Me.gbTripGroup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ScheduleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupVisitDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(784, 32)
        Me.XpCaption1.TabIndex = 8
        Me.XpCaption1.Text = "TRIP SCHEDULE   SETTING"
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
        Me.GroupSales.Controls.Add(Me.lbSalesName)
        Me.GroupSales.Controls.Add(Me.btnSalesLookup)
        Me.GroupSales.Controls.Add(Me.txtSalesNo)
        Me.GroupSales.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupSales.Location = New System.Drawing.Point(0, 32)
        Me.GroupSales.Name = "GroupSales"
        Me.GroupSales.Size = New System.Drawing.Size(784, 65)
        Me.GroupSales.TabIndex = 9
        Me.GroupSales.TabStop = False
        Me.GroupSales.Text = "Salesman :"
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSalesName.Location = New System.Drawing.Point(191, 19)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(348, 22)
        Me.lbSalesName.TabIndex = 3
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalesLookup.ImageIndex = 0
        Me.btnSalesLookup.ImageList = Me.ImageList1
        Me.btnSalesLookup.Location = New System.Drawing.Point(159, 18)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(26, 24)
        Me.btnSalesLookup.TabIndex = 2
        Me.btnSalesLookup.TabStop = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(35, 20)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(116, 22)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'gbTripGroup
        '
        Me.gbTripGroup.Controls.Add(Me.btnAdd)
        Me.gbTripGroup.Controls.Add(Me.txtGroupCode)
        Me.gbTripGroup.Controls.Add(Me.btnTripGroupLookup)
        Me.gbTripGroup.Controls.Add(Me.lbName)
        Me.gbTripGroup.Controls.Add(Me.chkVisitEveryDays)
        Me.gbTripGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbTripGroup.Location = New System.Drawing.Point(0, 97)
        Me.gbTripGroup.Name = "gbTripGroup"
        Me.gbTripGroup.Size = New System.Drawing.Size(784, 65)
        Me.gbTripGroup.TabIndex = 10
        Me.gbTripGroup.TabStop = False
        Me.gbTripGroup.Text = "Trip Group :"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(672, 21)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 30)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.Color.Pink
        Me.txtGroupCode.Location = New System.Drawing.Point(35, 20)
        Me.txtGroupCode.MaxLength = 5
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(116, 22)
        Me.txtGroupCode.TabIndex = 5
        Me.txtGroupCode.Text = "txtCode"
        '
        'btnTripGroupLookup
        '
        Me.btnTripGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTripGroupLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnTripGroupLookup.Location = New System.Drawing.Point(159, 19)
        Me.btnTripGroupLookup.Name = "btnTripGroupLookup"
        Me.btnTripGroupLookup.Size = New System.Drawing.Size(26, 24)
        Me.btnTripGroupLookup.TabIndex = 6
        Me.btnTripGroupLookup.TabStop = False
        '
        'lbName
        '
        Me.lbName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbName.Location = New System.Drawing.Point(191, 20)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(276, 22)
        Me.lbName.TabIndex = 7
        Me.lbName.Text = "lbName"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVisitEveryDays
        '
        Me.chkVisitEveryDays.AutoSize = True
        Me.chkVisitEveryDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVisitEveryDays.ForeColor = System.Drawing.Color.Red
        Me.chkVisitEveryDays.Location = New System.Drawing.Point(473, 21)
        Me.chkVisitEveryDays.Name = "chkVisitEveryDays"
        Me.chkVisitEveryDays.Size = New System.Drawing.Size(144, 20)
        Me.chkVisitEveryDays.TabIndex = 8
        Me.chkVisitEveryDays.Text = "No scheduled date."
        Me.chkVisitEveryDays.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.ScheduleGrid)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 299)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Trip Schedule :"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 257)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 30)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Delete"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ScheduleGrid
        '
        Me.ScheduleGrid.AllowUserToAddRows = False
        Me.ScheduleGrid.AllowUserToDeleteRows = False
        Me.ScheduleGrid.AllowUserToResizeRows = False
        Me.ScheduleGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ScheduleGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ScheduleGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColGroupCode, Me.ColGroupName, Me.ColNonVisit})
        Me.ScheduleGrid.Location = New System.Drawing.Point(6, 21)
        Me.ScheduleGrid.MultiSelect = False
        Me.ScheduleGrid.Name = "ScheduleGrid"
        Me.ScheduleGrid.ReadOnly = True
        Me.ScheduleGrid.RowHeadersVisible = False
        Me.ScheduleGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ScheduleGrid.ShowEditingIcon = False
        Me.ScheduleGrid.Size = New System.Drawing.Size(374, 230)
        Me.ScheduleGrid.TabIndex = 9
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "SalesNo"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Visible = False
        '
        'ColGroupCode
        '
        Me.ColGroupCode.DataPropertyName = "GroupCode"
        Me.ColGroupCode.HeaderText = "Code"
        Me.ColGroupCode.Name = "ColGroupCode"
        Me.ColGroupCode.ReadOnly = True
        '
        'ColGroupName
        '
        Me.ColGroupName.DataPropertyName = "GroupName"
        Me.ColGroupName.HeaderText = "Description"
        Me.ColGroupName.Name = "ColGroupName"
        Me.ColGroupName.ReadOnly = True
        Me.ColGroupName.Width = 200
        '
        'ColNonVisit
        '
        Me.ColNonVisit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColNonVisit.HeaderText = "No Date"
        Me.ColNonVisit.Name = "ColNonVisit"
        Me.ColNonVisit.ReadOnly = True
        Me.ColNonVisit.Width = 58
        '
        'GroupVisitDate
        '
        Me.GroupVisitDate.Controls.Add(Me.btnRemove)
        Me.GroupVisitDate.Controls.Add(Me.Button3)
        Me.GroupVisitDate.Controls.Add(Me.Button1)
        Me.GroupVisitDate.Controls.Add(Me.ListBoxVisitDate)
        Me.GroupVisitDate.Controls.Add(Me.MonthCalendar1)
        Me.GroupVisitDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupVisitDate.Location = New System.Drawing.Point(389, 162)
        Me.GroupVisitDate.Name = "GroupVisitDate"
        Me.GroupVisitDate.Size = New System.Drawing.Size(395, 299)
        Me.GroupVisitDate.TabIndex = 14
        Me.GroupVisitDate.TabStop = False
        Me.GroupVisitDate.Text = "Schedule Date :"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(12, 197)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Test"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBoxVisitDate
        '
        Me.ListBoxVisitDate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxVisitDate.FormattingEnabled = True
        Me.ListBoxVisitDate.ItemHeight = 14
        Me.ListBoxVisitDate.Location = New System.Drawing.Point(202, 23)
        Me.ListBoxVisitDate.Name = "ListBoxVisitDate"
        Me.ListBoxVisitDate.Size = New System.Drawing.Size(181, 256)
        Me.ListBoxVisitDate.TabIndex = 12
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.MonthCalendar1.Location = New System.Drawing.Point(12, 23)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowTodayCircle = False
        Me.MonthCalendar1.TabIndex = 11
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(90, 197)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 30)
        Me.Button3.TabIndex = 10
        Me.Button3.Text = "Add"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(90, 233)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(100, 30)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'frmTripScheduleSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.GroupVisitDate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbTripGroup)
        Me.Controls.Add(Me.GroupSales)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTripScheduleSetting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupSales.ResumeLayout(False)
        Me.GroupSales.PerformLayout()
        Me.gbTripGroup.ResumeLayout(False)
        Me.gbTripGroup.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ScheduleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupVisitDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupSales As System.Windows.Forms.GroupBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents gbTripGroup As System.Windows.Forms.GroupBox
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents chkVisitEveryDays As System.Windows.Forms.CheckBox
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents btnTripGroupLookup As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupVisitDate As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListBoxVisitDate As System.Windows.Forms.ListBox
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents ScheduleGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNonVisit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
End Class
