Partial Class frmLookup_Customer
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoBtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBtnNotSet As System.Windows.Forms.RadioButton
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents rdoBtnSet As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookup))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rdoBtnAll = New System.Windows.Forms.RadioButton()
        Me.rdoBtnNotSet = New System.Windows.Forms.RadioButton()
        Me.rdoBtnSet = New System.Windows.Forms.RadioButton()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 40)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(392, 212)
        Me.ListBox1.TabIndex = 4
        '
        'btnSelect
        '
        Me.btnSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(8, 261)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 28)
        Me.btnSelect.TabIndex = 5
        Me.btnSelect.Text = "Select"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(90, 261)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 28)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'rdoBtnAll
        '
        Me.rdoBtnAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBtnAll.Location = New System.Drawing.Point(184, 264)
        Me.rdoBtnAll.Name = "rdoBtnAll"
        Me.rdoBtnAll.Size = New System.Drawing.Size(40, 24)
        Me.rdoBtnAll.TabIndex = 7
        Me.rdoBtnAll.Text = "ALL"
        Me.rdoBtnAll.Visible = False
        '
        'rdoBtnNotSet
        '
        Me.rdoBtnNotSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBtnNotSet.Location = New System.Drawing.Point(248, 264)
        Me.rdoBtnNotSet.Name = "rdoBtnNotSet"
        Me.rdoBtnNotSet.Size = New System.Drawing.Size(88, 24)
        Me.rdoBtnNotSet.TabIndex = 8
        Me.rdoBtnNotSet.Text = "Not Set Only"
        Me.rdoBtnNotSet.Visible = False
        '
        'rdoBtnSet
        '
        Me.rdoBtnSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBtnSet.Location = New System.Drawing.Point(344, 264)
        Me.rdoBtnSet.Name = "rdoBtnSet"
        Me.rdoBtnSet.Size = New System.Drawing.Size(64, 24)
        Me.rdoBtnSet.TabIndex = 9
        Me.rdoBtnSet.Text = "Set Only"
        Me.rdoBtnSet.Visible = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(410, 30)
        Me.XpCaption1.TabIndex = 62
        Me.XpCaption1.Text = "Lookup"
        '
        'frmLookup
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(410, 295)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.rdoBtnSet)
        Me.Controls.Add(Me.rdoBtnNotSet)
        Me.Controls.Add(Me.rdoBtnAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.ListBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
