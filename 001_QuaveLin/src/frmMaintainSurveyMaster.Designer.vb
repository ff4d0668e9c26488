<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainSurveyMaster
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintainSurveyMaster))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.xpcListName = New SteepValley.Windows.Forms.XPCaption()
        Me.PanelQuestionDetail = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtChoice10 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtChoice9 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtChoice8 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtChoice7 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtChoice6 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtChoice5 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtChoice4 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtChoice3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtChoice2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtChoice1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboAnstype = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtQuesDesc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GridQuestionDetail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxQuestionSet = New System.Windows.Forms.GroupBox()
        Me.txtSetDesc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSetNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.PanelQuestionDetail.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GridQuestionDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxQuestionSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.Controls.Add(Me.xpcListName)
        Me.Panel1.Controls.Add(Me.PanelQuestionDetail)
        Me.Panel1.Controls.Add(Me.GridQuestionDetail)
        Me.Panel1.Controls.Add(Me.GroupBoxQuestionSet)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 548)
        Me.Panel1.TabIndex = 0
        '
        'xpcListName
        '
        Me.xpcListName.AutoSize = True
        Me.xpcListName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcListName.Location = New System.Drawing.Point(5, 3)
        Me.xpcListName.Name = "xpcListName"
        Me.xpcListName.Size = New System.Drawing.Size(332, 30)
        Me.xpcListName.TabIndex = 10
        Me.xpcListName.Text = "Listview"
        '
        'PanelQuestionDetail
        '
        Me.PanelQuestionDetail.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.PanelQuestionDetail.BackColor = System.Drawing.Color.PeachPuff
        Me.PanelQuestionDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelQuestionDetail.Controls.Add(Me.Panel2)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice10)
        Me.PanelQuestionDetail.Controls.Add(Me.Label10)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice9)
        Me.PanelQuestionDetail.Controls.Add(Me.Label11)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice8)
        Me.PanelQuestionDetail.Controls.Add(Me.Label12)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice7)
        Me.PanelQuestionDetail.Controls.Add(Me.Label13)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice6)
        Me.PanelQuestionDetail.Controls.Add(Me.Label14)
        Me.PanelQuestionDetail.Controls.Add(Me.btnDelete)
        Me.PanelQuestionDetail.Controls.Add(Me.btnEdit)
        Me.PanelQuestionDetail.Controls.Add(Me.btnAdd)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice5)
        Me.PanelQuestionDetail.Controls.Add(Me.Label9)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice4)
        Me.PanelQuestionDetail.Controls.Add(Me.Label8)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice3)
        Me.PanelQuestionDetail.Controls.Add(Me.Label7)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice2)
        Me.PanelQuestionDetail.Controls.Add(Me.Label6)
        Me.PanelQuestionDetail.Controls.Add(Me.txtChoice1)
        Me.PanelQuestionDetail.Controls.Add(Me.Label5)
        Me.PanelQuestionDetail.Controls.Add(Me.ComboAnstype)
        Me.PanelQuestionDetail.Controls.Add(Me.Label4)
        Me.PanelQuestionDetail.Controls.Add(Me.txtQuesDesc)
        Me.PanelQuestionDetail.Controls.Add(Me.Label3)
        Me.PanelQuestionDetail.Location = New System.Drawing.Point(8, 95)
        Me.PanelQuestionDetail.Name = "PanelQuestionDetail"
        Me.PanelQuestionDetail.Size = New System.Drawing.Size(752, 317)
        Me.PanelQuestionDetail.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(568, 217)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(179, 95)
        Me.Panel2.TabIndex = 27
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(11, 70)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(27, 18)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "3 ="
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(11, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(27, 18)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "2 ="
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(11, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(27, 18)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "1 ="
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(11, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(27, 18)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "0 ="
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(36, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(130, 18)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Multiple-choice Answer"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(36, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(130, 18)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Single Answer"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(36, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 18)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Logical Answer"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(36, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(130, 18)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Write The Answer"
        '
        'txtChoice10
        '
        Me.txtChoice10.Location = New System.Drawing.Point(96, 274)
        Me.txtChoice10.MaxLength = 100
        Me.txtChoice10.Name = "txtChoice10"
        Me.txtChoice10.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice10.TabIndex = 23
        Me.txtChoice10.Text = "txtChoice10"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(74, 277)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "J"
        '
        'txtChoice9
        '
        Me.txtChoice9.Location = New System.Drawing.Point(96, 250)
        Me.txtChoice9.MaxLength = 100
        Me.txtChoice9.Name = "txtChoice9"
        Me.txtChoice9.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice9.TabIndex = 21
        Me.txtChoice9.Text = "txtChoice9"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(74, 253)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(11, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "I"
        '
        'txtChoice8
        '
        Me.txtChoice8.Location = New System.Drawing.Point(96, 226)
        Me.txtChoice8.MaxLength = 100
        Me.txtChoice8.Name = "txtChoice8"
        Me.txtChoice8.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice8.TabIndex = 19
        Me.txtChoice8.Text = "txtChoice8"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(74, 229)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "H"
        '
        'txtChoice7
        '
        Me.txtChoice7.Location = New System.Drawing.Point(96, 202)
        Me.txtChoice7.MaxLength = 100
        Me.txtChoice7.Name = "txtChoice7"
        Me.txtChoice7.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice7.TabIndex = 17
        Me.txtChoice7.Text = "txtChoice7"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(74, 205)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "G"
        '
        'txtChoice6
        '
        Me.txtChoice6.Location = New System.Drawing.Point(96, 178)
        Me.txtChoice6.MaxLength = 100
        Me.txtChoice6.Name = "txtChoice6"
        Me.txtChoice6.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice6.TabIndex = 15
        Me.txtChoice6.Text = "txtChoice6"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(74, 181)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "F"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Location = New System.Drawing.Point(472, 120)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 26)
        Me.btnDelete.TabIndex = 26
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Location = New System.Drawing.Point(472, 88)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(96, 26)
        Me.btnEdit.TabIndex = 25
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Location = New System.Drawing.Point(472, 56)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 26)
        Me.btnAdd.TabIndex = 24
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'txtChoice5
        '
        Me.txtChoice5.Location = New System.Drawing.Point(96, 152)
        Me.txtChoice5.MaxLength = 100
        Me.txtChoice5.Name = "txtChoice5"
        Me.txtChoice5.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice5.TabIndex = 13
        Me.txtChoice5.Text = "txtChoice5"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(74, 155)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "E"
        '
        'txtChoice4
        '
        Me.txtChoice4.Location = New System.Drawing.Point(96, 128)
        Me.txtChoice4.MaxLength = 100
        Me.txtChoice4.Name = "txtChoice4"
        Me.txtChoice4.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice4.TabIndex = 11
        Me.txtChoice4.Text = "txtChoice4"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(74, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "D"
        '
        'txtChoice3
        '
        Me.txtChoice3.Location = New System.Drawing.Point(96, 104)
        Me.txtChoice3.MaxLength = 100
        Me.txtChoice3.Name = "txtChoice3"
        Me.txtChoice3.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice3.TabIndex = 9
        Me.txtChoice3.Text = "txtChoice3"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(74, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "C"
        '
        'txtChoice2
        '
        Me.txtChoice2.Location = New System.Drawing.Point(96, 80)
        Me.txtChoice2.MaxLength = 100
        Me.txtChoice2.Name = "txtChoice2"
        Me.txtChoice2.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice2.TabIndex = 7
        Me.txtChoice2.Text = "txtChoice2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(74, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "B"
        '
        'txtChoice1
        '
        Me.txtChoice1.Location = New System.Drawing.Point(96, 56)
        Me.txtChoice1.MaxLength = 100
        Me.txtChoice1.Name = "txtChoice1"
        Me.txtChoice1.Size = New System.Drawing.Size(360, 21)
        Me.txtChoice1.TabIndex = 5
        Me.txtChoice1.Text = "txtChoice1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(74, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "A"
        '
        'ComboAnstype
        '
        Me.ComboAnstype.BackColor = System.Drawing.Color.Pink
        Me.ComboAnstype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAnstype.Items.AddRange(New Object() {"0 = Write The Answer", "1 = Logical Answer", "2 = Single Choice Answer", "3 = Multiple-choice Answer"})
        Me.ComboAnstype.Location = New System.Drawing.Point(96, 32)
        Me.ComboAnstype.Name = "ComboAnstype"
        Me.ComboAnstype.Size = New System.Drawing.Size(248, 21)
        Me.ComboAnstype.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Answer Type :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuesDesc
        '
        Me.txtQuesDesc.BackColor = System.Drawing.Color.Pink
        Me.txtQuesDesc.Location = New System.Drawing.Point(96, 8)
        Me.txtQuesDesc.MaxLength = 100
        Me.txtQuesDesc.Name = "txtQuesDesc"
        Me.txtQuesDesc.Size = New System.Drawing.Size(552, 21)
        Me.txtQuesDesc.TabIndex = 1
        Me.txtQuesDesc.Text = "txtQuesDesc"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Question :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GridQuestionDetail
        '
        Me.GridQuestionDetail.AllowEditing = False
        Me.GridQuestionDetail.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GridQuestionDetail.BackColor = System.Drawing.SystemColors.Window
        Me.GridQuestionDetail.ColumnInfo = resources.GetString("GridQuestionDetail.ColumnInfo")
        Me.GridQuestionDetail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GridQuestionDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GridQuestionDetail.Location = New System.Drawing.Point(8, 414)
        Me.GridQuestionDetail.Name = "GridQuestionDetail"
        Me.GridQuestionDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridQuestionDetail.Size = New System.Drawing.Size(752, 126)
        Me.GridQuestionDetail.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("GridQuestionDetail.Styles"))
        Me.GridQuestionDetail.TabIndex = 1
        '
        'GroupBoxQuestionSet
        '
        Me.GroupBoxQuestionSet.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBoxQuestionSet.Controls.Add(Me.txtSetDesc)
        Me.GroupBoxQuestionSet.Controls.Add(Me.Label2)
        Me.GroupBoxQuestionSet.Controls.Add(Me.txtSetNo)
        Me.GroupBoxQuestionSet.Controls.Add(Me.Label1)
        Me.GroupBoxQuestionSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxQuestionSet.Location = New System.Drawing.Point(8, 38)
        Me.GroupBoxQuestionSet.Name = "GroupBoxQuestionSet"
        Me.GroupBoxQuestionSet.Size = New System.Drawing.Size(752, 56)
        Me.GroupBoxQuestionSet.TabIndex = 0
        Me.GroupBoxQuestionSet.TabStop = False
        Me.GroupBoxQuestionSet.Text = "Question Set"
        '
        'txtSetDesc
        '
        Me.txtSetDesc.BackColor = System.Drawing.Color.Pink
        Me.txtSetDesc.Location = New System.Drawing.Point(216, 21)
        Me.txtSetDesc.MaxLength = 50
        Me.txtSetDesc.Name = "txtSetDesc"
        Me.txtSetDesc.Size = New System.Drawing.Size(320, 21)
        Me.txtSetDesc.TabIndex = 3
        Me.txtSetDesc.Text = "txtSetDesc"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(132, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSetNo
        '
        Me.txtSetNo.BackColor = System.Drawing.Color.Pink
        Me.txtSetNo.Location = New System.Drawing.Point(70, 21)
        Me.txtSetNo.MaxLength = 5
        Me.txtSetNo.Name = "txtSetNo"
        Me.txtSetNo.Size = New System.Drawing.Size(56, 21)
        Me.txtSetNo.TabIndex = 1
        Me.txtSetNo.Text = "txtSetNo"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Set No. :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMaintainSurveyMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainSurveyMaster"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Survey Master"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelQuestionDetail.ResumeLayout(False)
        Me.PanelQuestionDetail.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridQuestionDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxQuestionSet.ResumeLayout(False)
        Me.GroupBoxQuestionSet.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtQuesDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboAnstype As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtChoice1 As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtChoice3 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtChoice4 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtChoice5 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSetDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtSetNo As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents PanelQuestionDetail As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxQuestionSet As System.Windows.Forms.GroupBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents GridQuestionDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtChoice10 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtChoice9 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtChoice8 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtChoice7 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtChoice6 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents xpcListName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
