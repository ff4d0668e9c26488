' Opens the stock, purchasing, invoicing and payment child windows of this MDI main form, chosen
' by a key string, and holds the user and group identifiers those windows are given.
' CreateAndShowVanStockEntryForm builds a new form for the key and stores it in a form-level
' field. It then docks the form maximized under this window, passes in _GroupID and the task ID,
' and shows it. New_Request finds the current user's branch code and asks a Request object whether
' a request exists for that branch. The GroupID property wraps the same _GroupID field the create
' method hands to the child forms.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports QuaveLin.ProcessClass
Imports QuaveLin.ResearchControls
Imports GemBox.Spreadsheet
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms.Application
Imports C1.Win.C1Input

Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OpenFor picks the form to open and is only read, never reassigned, despite being ByRef.
    ''' senderTxt becomes both the caption bar text and the window title. A key that matches no case
    ''' opens nothing, but still reaches the reset of gListViewName below.
    ''' </summary>
    Private Sub CreateAndShowVanStockEntryForm(ByRef OpenFor As String, ByVal iTaskID As String, ByVal senderTxt As String)

        Try
            ' Each case assigns a brand-new instance to its field. Calling again with the same key
            ' leaves the earlier form open, but the field then refers only to the newest one.
            Select Case OpenFor
                Case "CreatePayment"
                    FormCreatePayment = New frmCreatePayment
                    With FormCreatePayment
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        ' MdiParent is set before Show so the form opens inside the main window
                        ' rather than as a separate top-level window.
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        ' GroupID and TaskID are assigned before Show so they are already set when
                        ' the child form's Load event runs on first display.
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "CreateTransport"
                    FormTransportList = New frmTransportList
                    With FormTransportList
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "CreateInvoice"
                    FormCreateInvoice = New frmCreateInvoice
                    With FormCreateInvoice
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                ' Unlike every other case here, CreateIR is given neither GroupID nor TaskID, so
                ' that form keeps whatever defaults it has for them.
                Case "CreateIR"
                    FormCreateIR = New frmCreateIR
                    With FormCreateIR
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .Show()
                    End With
                Case "PurchaseOrder"
                    FormPurchaseOrder = New frmPurchaseOrder
                    With FormPurchaseOrder
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "CreateFromCN"
                    FormCreateFromCN = New frmCreateFromCN
                    With FormCreateFromCN
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "CreateFromOrderBooking"
                    FormCreateFromOrderBooking = New frmCreateFromOrderBooking
                    With FormCreateFromOrderBooking
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "ReceivedSupplier"
                    FormGoodsReceivedSupplier = New frmGoodsReceivedSupplier
                    With FormGoodsReceivedSupplier
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "ReturnSupplier"
                    FormGoodsReturnSupplier = New frmGoodsReturnSupplier
                    With FormGoodsReturnSupplier
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "TransferToVan"
                    FormTransferToVan = New frmTransferToVan
                    With FormTransferToVan
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "ReturnFromVan"   'Stock return
                    FormReturnFromVan = New frmReturnFromVan
                    With FormReturnFromVan
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "TransferBetweenVan"
                    FormTransferBetweenVan = New frmTransferBetweenVan
                    With FormTransferBetweenVan
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "AdjustStock"
                    FormAdjustStock = New frmAdjustStock
                    With FormAdjustStock
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
                Case "AdjustStockWarehouse"
                    FormAdjustStockWarehouse = New frmAdjustStockWarehouse
                    With FormAdjustStockWarehouse
                        .XpCaption1.Text = senderTxt
                        .Text = senderTxt
                        .MdiParent = Me
                        .WindowState = FormWindowState.Maximized
                        .GroupID = _GroupID
                        .TaskID = iTaskID
                        .Show()
                    End With
            End Select

            ' Runs after any key, matched or not, so the shared list view name is always empty
            ' once a form has been requested.
            gListViewName = ""
            With StatusMain
            End With

        Catch ex As Exception
            ' Any failure while constructing or showing a form is reported in a message box titled
            ' with this method's name. If Show itself throws, the field may already hold the new,
            ' unshown instance.
            MessageBox.Show(ex.Message, "CreateAndShowVanStockEntryForm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whatever Request.Exist_Request gives for the user's branch, narrowed to Short, or 0
    ''' on any exception.
    ''' </summary>
    Private Function New_Request() As Short
        Try
            Dim Employee As New Employee
            Dim BranchCode As String

            BranchCode = Employee.Get_Employee_BranchCode(Login_Account.UserID)
            ' A missing branch code is signalled here by an empty string, which triggers the
            ' second lookup. If the first lookup returns Nothing instead, calling Equals throws
            ' and the Catch returns 0.
            If BranchCode.Equals("") Then BranchCode = Employee.Get_EmpOfBranch_BranchCode(Login_Account.UserID)
            ' RequestObj is a form-level field, so each call replaces the Request object other
            ' code in this form may be using.
            RequestObj = New Request
            New_Request = RequestObj.Exist_Request(BranchCode)
        Catch ex As Exception
            ' Callers cannot tell a failure apart from a genuine result of 0, apart from the
            ' message box shown to the user.
            New_Request = 0
            MessageBox.Show(ex.Message, "New_Request", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function ClearTransac(ByVal FromDate As String, ByVal ToDate As String) As Short
    End Function

    ''' <summary>
    ''' UserID only reads and writes _UserID; nothing in this code checks or normalizes the value.
    ''' </summary>
    Public Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing GroupID affects only child forms opened afterwards. Forms already shown keep the
    ''' string they were given at creation.
    ''' </summary>
    Public Property GroupID() As String
        Get
            Return _GroupID
        End Get
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
End Class
