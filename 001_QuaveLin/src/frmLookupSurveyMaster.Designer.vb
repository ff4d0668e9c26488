<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupSurveyMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookupSurveyMaster))
        Me.SurveyGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        CType(Me.SurveyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SurveyGrid
        '
        Me.SurveyGrid.AllowEditing = False
        Me.SurveyGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.SurveyGrid.BackColor = System.Drawing.Color.LightYellow
        Me.SurveyGrid.ColumnInfo = resources.GetString("SurveyGrid.ColumnInfo")
        Me.SurveyGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.SurveyGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SurveyGrid.Location = New System.Drawing.Point(8, 8)
        Me.SurveyGrid.Name = "SurveyGrid"
        Me.SurveyGrid.Rows.Count = 2
        Me.SurveyGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.SurveyGrid.Size = New System.Drawing.Size(440, 406)
        Me.SurveyGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("SurveyGrid.Styles"))
        Me.SurveyGrid.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(98, 420)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(12, 420)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(80, 30)
        Me.btnSelect.TabIndex = 4
        Me.btnSelect.Text = "Select"
        '
        'frmLookupSurveyMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(456, 462)
        Me.Controls.Add(Me.SurveyGrid)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupSurveyMaster"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lookup Survey Master (Question Set)"
        CType(Me.SurveyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents SurveyGrid As C1.Win.C1FlexGrid.C1FlexGrid
End Class
