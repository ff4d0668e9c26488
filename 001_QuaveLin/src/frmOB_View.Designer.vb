<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOB_View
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOB_View))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.lbShipDate = New System.Windows.Forms.Label
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlSales = New System.Windows.Forms.Panel
        Me.lblCustNo = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlWarehouse = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtWarehouse = New System.Windows.Forms.TextBox
        Me.lblWarehouse = New System.Windows.Forms.Label
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblBillDisc = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblNetTotal = New System.Windows.Forms.Label
        Me.lblNetPay = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblCustDiscount = New System.Windows.Forms.Label
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Button_Finish = New System.Windows.Forms.Button
        Me.txtShipTo = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.gbxDocument.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(367, 30)
        Me.XpCaption1.TabIndex = 3
        Me.XpCaption1.Text = "Order Booking Document View"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.txtShipTo)
        Me.gbxDocument.Controls.Add(Me.Label17)
        Me.gbxDocument.Controls.Add(Me.lbShipDate)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.Label27)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.pnlSales)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Location = New System.Drawing.Point(8, 49)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(874, 118)
        Me.gbxDocument.TabIndex = 4
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'lbShipDate
        '
        Me.lbShipDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbShipDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbShipDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbShipDate.ForeColor = System.Drawing.Color.Black
        Me.lbShipDate.Location = New System.Drawing.Point(678, 38)
        Me.lbShipDate.Name = "lbShipDate"
        Me.lbShipDate.Size = New System.Drawing.Size(189, 20)
        Me.lbShipDate.TabIndex = 27
        Me.lbShipDate.Text = "lbShipDate"
        Me.lbShipDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.dtDocDate)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(440, 28)
        Me.pnlRef.TabIndex = 0
        '
        'dtDocDate
        '
        Me.dtDocDate.CustomFormat = "dd MMM yyyy"
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDocDate.Location = New System.Drawing.Point(311, 3)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(126, 20)
        Me.dtDocDate.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(216, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(90, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(120, 20)
        Me.lblDocNo.TabIndex = 27
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(1, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(562, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Document Status :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDocStatus
        '
        Me.lblDocStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDocStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDocStatus.Location = New System.Drawing.Point(678, 14)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(189, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.Text = "lblDocStatus"
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(494, 91)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(373, 23)
        Me.txtNote.TabIndex = 3
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(571, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 16)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Shipped Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(452, 93)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(36, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlSales
        '
        Me.pnlSales.Controls.Add(Me.lblCustNo)
        Me.pnlSales.Controls.Add(Me.Label3)
        Me.pnlSales.Controls.Add(Me.txtSalesNo)
        Me.pnlSales.Controls.Add(Me.lblSalesDesc)
        Me.pnlSales.Controls.Add(Me.Label4)
        Me.pnlSales.Location = New System.Drawing.Point(6, 65)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(440, 50)
        Me.pnlSales.TabIndex = 2
        '
        'lblCustNo
        '
        Me.lblCustNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustNo.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lblCustNo.ForeColor = System.Drawing.Color.Black
        Me.lblCustNo.Location = New System.Drawing.Point(90, 26)
        Me.lblCustNo.Name = "lblCustNo"
        Me.lblCustNo.Size = New System.Drawing.Size(347, 19)
        Me.lblCustNo.TabIndex = 3
        Me.lblCustNo.Text = "100000"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Customer :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.SystemColors.Control
        Me.txtSalesNo.Location = New System.Drawing.Point(90, 3)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.ReadOnly = True
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 20)
        Me.txtSalesNo.TabIndex = 0
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(216, 3)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(221, 20)
        Me.lblSalesDesc.TabIndex = 28
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Salesman :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlWarehouse
        '
        Me.pnlWarehouse.Controls.Add(Me.Label7)
        Me.pnlWarehouse.Controls.Add(Me.txtWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.lblWarehouse)
        Me.pnlWarehouse.Location = New System.Drawing.Point(6, 40)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(440, 26)
        Me.pnlWarehouse.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Warehouse :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.txtWarehouse.Location = New System.Drawing.Point(90, 3)
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.ReadOnly = True
        Me.txtWarehouse.Size = New System.Drawing.Size(100, 20)
        Me.txtWarehouse.TabIndex = 0
        Me.txtWarehouse.Text = "txtWarehouse"
        '
        'lblWarehouse
        '
        Me.lblWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblWarehouse.Location = New System.Drawing.Point(216, 3)
        Me.lblWarehouse.Name = "lblWarehouse"
        Me.lblWarehouse.Size = New System.Drawing.Size(221, 20)
        Me.lblWarehouse.TabIndex = 41
        Me.lblWarehouse.Text = "lblWarehouse"
        Me.lblWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.BackColor = System.Drawing.Color.Red
        Me.Button_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_Cancel.ForeColor = System.Drawing.Color.White
        Me.Button_Cancel.Location = New System.Drawing.Point(682, 12)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(200, 30)
        Me.Button_Cancel.TabIndex = 6
        Me.Button_Cancel.Text = "Cancel Document"
        Me.Button_Cancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.lblSubTotal)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.lblBillDisc)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.lblNetTotal)
        Me.Panel2.Controls.Add(Me.lblNetPay)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.lblCustDiscount)
        Me.Panel2.Location = New System.Drawing.Point(607, 460)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(275, 104)
        Me.Panel2.TabIndex = 59
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(144, 18)
        Me.Label30.TabIndex = 77
        Me.Label30.Text = "Total Including VAT :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.Black
        Me.lblSubTotal.Location = New System.Drawing.Point(160, 2)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblSubTotal.TabIndex = 69
        Me.lblSubTotal.Text = "0,000,000.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.Location = New System.Drawing.Point(26, 38)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(121, 18)
        Me.Label29.TabIndex = 76
        Me.Label29.Text = "Manual discount :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBillDisc
        '
        Me.lblBillDisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBillDisc.ForeColor = System.Drawing.Color.Black
        Me.lblBillDisc.Location = New System.Drawing.Point(160, 38)
        Me.lblBillDisc.Name = "lblBillDisc"
        Me.lblBillDisc.Size = New System.Drawing.Size(96, 18)
        Me.lblBillDisc.TabIndex = 74
        Me.lblBillDisc.Text = "0.00"
        Me.lblBillDisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(26, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(121, 18)
        Me.Label28.TabIndex = 75
        Me.Label28.Text = "Bill Discount :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetTotal
        '
        Me.lblNetTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblNetTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblNetTotal.ForeColor = System.Drawing.Color.Black
        Me.lblNetTotal.Location = New System.Drawing.Point(160, 56)
        Me.lblNetTotal.Name = "lblNetTotal"
        Me.lblNetTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblNetTotal.TabIndex = 71
        Me.lblNetTotal.Text = "0,000,000.00"
        Me.lblNetTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetPay
        '
        Me.lblNetPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblNetPay.ForeColor = System.Drawing.Color.Red
        Me.lblNetPay.Location = New System.Drawing.Point(160, 80)
        Me.lblNetPay.Name = "lblNetPay"
        Me.lblNetPay.Size = New System.Drawing.Size(96, 16)
        Me.lblNetPay.TabIndex = 66
        Me.lblNetPay.Text = "0,000,000.00"
        Me.lblNetPay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNetPay.Visible = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(28, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(119, 18)
        Me.Label23.TabIndex = 70
        Me.Label23.Text = "Sub Total :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(23, 79)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(124, 18)
        Me.Label19.TabIndex = 67
        Me.Label19.Text = "Net To Pay :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.Visible = False
        '
        'lblCustDiscount
        '
        Me.lblCustDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCustDiscount.ForeColor = System.Drawing.Color.Black
        Me.lblCustDiscount.Location = New System.Drawing.Point(160, 20)
        Me.lblCustDiscount.Name = "lblCustDiscount"
        Me.lblCustDiscount.Size = New System.Drawing.Size(96, 18)
        Me.lblCustDiscount.TabIndex = 68
        Me.lblCustDiscount.Text = "0.00"
        Me.lblCustDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.BackColor = System.Drawing.SystemColors.Info
        Me.DetailGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.DetailGrid.ColumnInfo = resources.GetString("DetailGrid.ColumnInfo")
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DetailGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DetailGrid.Location = New System.Drawing.Point(8, 170)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DetailGrid.Size = New System.Drawing.Size(874, 284)
        Me.DetailGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("DetailGrid.Styles"))
        Me.DetailGrid.TabIndex = 61
        '
        'Button_Finish
        '
        Me.Button_Finish.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Finish.BackColor = System.Drawing.Color.Green
        Me.Button_Finish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_Finish.ForeColor = System.Drawing.Color.White
        Me.Button_Finish.Location = New System.Drawing.Point(476, 12)
        Me.Button_Finish.Name = "Button_Finish"
        Me.Button_Finish.Size = New System.Drawing.Size(200, 30)
        Me.Button_Finish.TabIndex = 62
        Me.Button_Finish.Text = "Finish Document"
        Me.Button_Finish.UseVisualStyleBackColor = False
        '
        'txtShipTo
        '
        Me.txtShipTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShipTo.Location = New System.Drawing.Point(508, 65)
        Me.txtShipTo.MaxLength = 300
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(359, 23)
        Me.txtShipTo.TabIndex = 54
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(452, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(50, 13)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "Ship To :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmOB_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 571)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Button_Finish)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOB_View"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbxDocument As System.Windows.Forms.GroupBox
    Friend WithEvents lbShipDate As System.Windows.Forms.Label
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents dtDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDocNo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pnlSales As System.Windows.Forms.Panel
    Friend WithEvents lblCustNo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlWarehouse As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtWarehouse As System.Windows.Forms.TextBox
    Friend WithEvents lblWarehouse As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblBillDisc As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblNetTotal As System.Windows.Forms.Label
    Friend WithEvents lblNetPay As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblCustDiscount As System.Windows.Forms.Label
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button_Finish As System.Windows.Forms.Button
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label

End Class
