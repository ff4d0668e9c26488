<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewUserLog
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.UserLogGrid = New System.Windows.Forms.DataGridView()
        Me.gbFilter.SuspendLayout()
        CType(Me.UserLogGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(800, 24)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "View User Log"
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.lblUserID)
        Me.gbFilter.Controls.Add(Me.txtUserID)
        Me.gbFilter.Controls.Add(Me.Label1)
        Me.gbFilter.Controls.Add(Me.DTPFromDate)
        Me.gbFilter.Controls.Add(Me.Label2)
        Me.gbFilter.Controls.Add(Me.DTPToDate)
        Me.gbFilter.Controls.Add(Me.btnPreview)
        Me.gbFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbFilter.Location = New System.Drawing.Point(0, 24)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(800, 56)
        Me.gbFilter.TabIndex = 1
        Me.gbFilter.TabStop = False
        '
        'lblUserID
        '
        Me.lblUserID.AutoSize = True
        Me.lblUserID.Location = New System.Drawing.Point(12, 24)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Text = "User ID"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(70, 20)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(120, 20)
        Me.txtUserID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(210, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "From Date"
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd/MM/yyyy"
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(280, 20)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(100, 20)
        Me.DTPFromDate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(395, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "To Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd/MM/yyyy"
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(450, 20)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(100, 20)
        Me.DTPToDate.TabIndex = 2
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(570, 18)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 24)
        Me.btnPreview.TabIndex = 3
        Me.btnPreview.Text = "Preview"
        '
        'UserLogGrid
        '
        Me.UserLogGrid.AllowUserToAddRows = False
        Me.UserLogGrid.AllowUserToDeleteRows = False
        Me.UserLogGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.UserLogGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserLogGrid.Location = New System.Drawing.Point(0, 80)
        Me.UserLogGrid.Name = "UserLogGrid"
        Me.UserLogGrid.ReadOnly = True
        Me.UserLogGrid.Size = New System.Drawing.Size(800, 420)
        Me.UserLogGrid.TabIndex = 4
        '
        'frmViewUserLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.UserLogGrid)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.XpCaption1)
        Me.Name = "frmViewUserLog"
        Me.Text = "View User Log"
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        CType(Me.UserLogGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents UserLogGrid As System.Windows.Forms.DataGridView
End Class
