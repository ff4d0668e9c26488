<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewStep
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents StepGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOk As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewStep))
        Me.btnOk = New System.Windows.Forms.Button
        Me.StepGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        CType(Me.StepGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOk.Location = New System.Drawing.Point(12, 228)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 32)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "OK"
        '
        'StepGrid
        '
        Me.StepGrid.AllowEditing = False
        Me.StepGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.StepGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StepGrid.BackColor = System.Drawing.Color.Wheat
        Me.StepGrid.ColumnInfo = resources.GetString("StepGrid.ColumnInfo")
        Me.StepGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StepGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StepGrid.Location = New System.Drawing.Point(12, 35)
        Me.StepGrid.Name = "StepGrid"
        Me.StepGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.StepGrid.ShowSort = False
        Me.StepGrid.Size = New System.Drawing.Size(770, 186)
        Me.StepGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("StepGrid.Styles"))
        Me.StepGrid.TabIndex = 11
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 12
        Me.XpCaption1.Text = " View Promotion Step"
        '
        'frmViewStep
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(794, 271)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.StepGrid)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewStep"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.StepGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
