' Loads text interface files from one folder into the database, with one Shared function per kind
' of record, and reports each run through an ImportData.AffectRow holding counts, a result flag
' and an error text. InterfacePath must be set and Initial_DatabaseText called first, because most
' importers read rows through the shared TextDB built from that folder; the transfer and stock
' importers rebuild TextDB themselves, and the stock-line and purchase-order importers parse their
' files directly. Most importers open a transaction on a business object before their Try, turn
' each row into a record, try an edit and fall back to an insert, and commit only after the last
' row. Their Finally block rolls back whatever transaction is still open and resets the caller's
' progress bar. Import_PO_Header passes its open Transac to Import_PO_Detail, which commits
' headers and lines together, and Backup_File moves processed files into a timestamped folder.
Imports System.IO

Public Class Import

    ''' <summary>
    ''' Shared reader for the interface folder. Initial_DatabaseText builds it from the path held at
    ''' that moment, and Import_Transfer_old, Import_Transfer_, Import_Transfer and Import_Stock
    ''' build a fresh one when they start. Every other TextDB-based importer expects it to exist
    ''' already; while it is still Nothing, the first GetDataText call throws inside the importer's
    ''' Try and that import is rolled back with a message box.
    ''' </summary>
    Private Shared TextDB As DatabaseText
    ''' <summary>
    ''' Shared success flag, written by Initial_DatabaseText and by the employee step of
    ''' Import_Sales. Import_GroupPrice and Import_GroupPriceList declare a local Result that hides
    ''' this field inside those two methods.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Root folder for every path in this class, starts empty. Paths are formed by appending a
    ''' backslash and a name, so with an empty value they begin with a backslash and point at the
    ''' root of the current drive.
    ''' </summary>
    Private Shared _InterfacePath As String = ""
    ''' <summary>
    ''' Write-only, so callers can point the class at a folder but not read it back. Set it before
    ''' Initial_DatabaseText: the reader receives the path string when it is constructed, so a later
    ''' change affects the file-existence checks and Backup_File at once but reaches TextDB only
    ''' after Initial_DatabaseText runs again.
    ''' </summary>
    Friend Shared WriteOnly Property InterfacePath() As String
        Set(ByVal Value As String)
            _InterfacePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the shared TextDB for the current InterfacePath and reports whether construction
    ''' succeeded. On failure the exception text is shown in an error box titled with the method
    ''' name and False is returned; TextDB keeps whatever it held before, so a reader built for an
    ''' earlier folder can still be used by later imports.
    ''' </summary>
    Friend Shared Function Initial_DatabaseText() As Boolean
        Try
            TextDB = New DatabaseText(_InterfacePath)
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Initial_DatabaseText", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Moves every file in the interface folder that matches filetype, a Directory.GetFiles search
    ''' pattern such as *.txt, into a new subfolder Backup\&lt;date&gt;_&lt;time&gt;. Only the top
    ''' level of the folder is searched. ProcessName is set to Backup File so callers can label the
    ''' returned result. When no file matches, no folder is created and AR.Result is never assigned
    ''' here.
    ''' </summary>
    Friend Shared Function Backup_File(ByVal filetype As String) As ImportData.AffectRow
        Dim AR As New ImportData.AffectRow

        Try
            AR.ProcessName = "Backup File"
            Dim FromFilePath As String = ""

            ' The timestamped path is built once per call, so all files moved by one call land in
            ' the same folder even if the clock moves on during the loop. If that folder already
            ' holds a file with the same name, File.Move throws for that file.
            Dim SaveFilePath As New DirectoryInfo(_InterfacePath & "\Backup\" & CV.StringDateEN(Now, "") & "_" & CV.StringTime(Now, ""))
            For Each pfileName As String In Directory.GetFiles(_InterfacePath, filetype)
                ' Creating the folder inside the loop means it appears only when there is at least
                ' one file to move, so calls with no match leave no empty folders behind.
                If Not SaveFilePath.Exists Then
                    SaveFilePath.Create()
                End If
                Dim FI As New FileInfo(pfileName)
                FromFilePath = SaveFilePath.FullName & "\" & FI.Name
                ' Each move has its own Try, so one locked or clashing file does not stop the
                ' others. AR.Result is overwritten for every file and after the loop reports only
                ' the last move attempted, while AR.ERR is written only on failure and keeps the
                ' most recent failure message.
                Try
                    ' The source is rebuilt from the folder and the bare file name, which names
                    ' the same file as pfileName because GetFiles listed only the top level of
                    ' this folder.
                    File.Move(_InterfacePath & "\" & FI.Name, FromFilePath)
                    AR.Result = True
                Catch ex As Exception
                    AR.Result = False
                    AR.ERR = ex.Message
                End Try

            Next
        Catch ex As Exception
            AR.Result = False
            AR.ERR = ex.Message
        End Try
        Return AR
    End Function


#Region " -- Master File -- "

    ''' <summary>
    ''' Loads van master rows into the Van table inside one VAN transaction. The progress bar is
    ''' sized to the row count, stepped once per row and reset to zero on every exit. The returned
    ''' AffectRow carries Total as the row count, Inserted and Updated as the split between the two
    ''' write paths, Result True only when the commit path was reached, and the Van object's error
    ''' text in ERR on failure.
    ''' </summary>
    Friend Shared Function Import_Van(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Van.VanType
        Dim VAN As New Van
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        ' The transaction opens before Try so that every path out of the method, the Exit Function
        ' branches included, passes through the Finally block that checks Exist_Transaction.
        VAN.BEGIN_TRANS()
        Try
            ' A blank name from Read_Use_FileName falls back to Van.txt. When the chosen file is
            ' absent the If body is skipped and the empty transaction is committed, so the caller
            ' gets Result True with Total, Inserted and Updated left at their initial values.
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Van")
            If FileName = "" Then FileName = "Van.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                ' GetDataText returns a DataSet and only its first table is used. Every column
                ' named below must exist in that table, otherwise the row access throws and the
                ' whole file is rolled back through the outer Catch.
                DS = TextDB.GetDataText(FileName)
                ' Maximum equals the row count so the per-row increment ends exactly at Maximum;
                ' an empty file sets Maximum to 0 and the loop never runs.
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count

                ' The company ID is read once and stamped on every van written here, the default
                ' van included, so all rows from one file share it.
                Dim CompID As String = VAN.Get_CompanyID
                ' Van 000 is guaranteed before any file row is processed because Import_Sales maps
                ' blank VanNo values to 000. If the file also lists 000, that row goes through the
                ' same edit-then-add path as any other row.
                If VAN.Exist_Van("000") = False Then
                    Dim HTB2 As New Van.VanType
                    HTB2.VanNo = "000"
                    HTB2.VanDesc = "Van Default"
                    HTB2.CarLicense = "000"
                    HTB2.CompanyID = CompID
                    VAN.AddVan_Import(HTB2)
                End If

                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New Van.VanType
                    HTB.VanNo = CV.String(ROW("VanNo"))
                    HTB.VanDesc = CV.String(ROW("VanDesc"))
                    HTB.CarLicense = CV.String(ROW("CarLicense"))
                    HTB.CompanyID = CompID

                    ' Edit-then-add upsert: a True from EditVan_Import counts the row as updated,
                    ' a False leads to AddVan_Import. If the insert fails too, the file is rolled
                    ' back and the method leaves through Exit Function, which still runs Finally.
                    ' Ten rows of which seven edit successfully end with Updated 7, Inserted 3 and
                    ' Total 10.
                    If VAN.EditVan_Import(HTB) = False Then
                        If VAN.AddVan_Import(HTB) Then
                            AR.Inserted += 1
                        Else
                            VAN.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = VAN.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    ' DoEvents lets the window repaint the bar and handle input between rows while
                    ' the transaction is still open.
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            ' The commit is reached only after every row has gone through the upsert, and Result
            ' is set True only after it.
            VAN.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            VAN.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = VAN.ERR
            MessageBox.Show(ex.Message, "Import_Van", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Safety net for any exit that leaves the transaction open: it is rolled back and
            ' Result is forced to False. The progress bar goes back to 0 whether the import
            ' succeeded or not.
            If VAN.Exist_Transaction = True Then

                VAN.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function


    ''' <summary>
    ''' Loads salespeople: each row produces an employee record keyed by SalesNo and then a sales
    ''' record, in file order. BEGIN, COMMIT and ROLLBACK are called on SLS alone; the BusEmp and
    ''' VAN writes happen while that transaction is open. A failure on either the employee write or
    ''' the sales write ends the import with a rollback.
    ''' </summary>
    Friend Shared Function Import_Sales(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Sales.SalesType
        Dim BusEmp As New Employee
        Dim EmpRec As Employee.EmployeeRecord
        Dim SLS As New Sales
        Dim VAN As New Van
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        SLS.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Sales")
            If FileName = "" Then FileName = "Sales.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText(FileName)
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                ' Same default-van guard as Import_Van, here through the Van object's AddVan. It
                ' runs before the loop because rows with a blank VanNo are given 000 below.
                If VAN.Exist_Van("000") = False Then
                    Dim HTB2 As New Van.VanType
                    HTB2.VanNo = "000"
                    HTB2.VanDesc = "Van Default"
                    HTB2.CarLicense = "000"
                    HTB2.CompanyID = VAN.Get_CompanyID()
                    VAN.AddVan(HTB2)
                End If

                ' CompID comes from the Sales object and is stamped on every sales row and,
                ' through HTB.CompanyID, on every employee record built from it.
                Dim CompID As String = SLS.GetCompanyID
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New Sales.SalesType
                    HTB.SalesNo = CV.String(ROW("SalesNo"))
                    HTB.SalesName = CV.String(ROW("SalesName"))

                    HTB.Passwd = CV.String(ROW("Passwd"))
                    HTB.SupNo = CV.String(ROW("SupNo"))
                    HTB.CompanyID = CompID
                    ' A blank VanNo becomes 000, the default van made sure of above.
                    If CV.String(ROW("VanNo")) <> "" Then
                        HTB.VanNo = CV.String(ROW("VanNo"))
                    Else
                        HTB.VanNo = "000"
                    End If
                    HTB.PaymentCode = CV.String(ROW("PaymentCode"))
                    ' The employee record mirrors the sales row: EmpCode and EmpName copy SalesNo
                    ' and SalesName, status is fixed to N, position to P01, and every address,
                    ' contact and personal field is set to an empty string.
                    EmpRec = New Employee.EmployeeRecord()
                    EmpRec.EmpCode = HTB.SalesNo
                    EmpRec.EmpName = HTB.SalesName


                    EmpRec.EmpStatus = "N"

                    EmpRec.PositionCode = "P01"

                    EmpRec.ManagerNo = ""
                    EmpRec.CompanyID = HTB.CompanyID
                    ' HTB.BranchCode is not read from the file in this method, so the employee
                    ' receives the value a new SalesType starts with.
                    EmpRec.BranchCode = HTB.BranchCode
                    EmpRec.PersonelID = ""
                    EmpRec.Address1 = ""
                    EmpRec.Address2 = ""
                    EmpRec.Tumbol = ""
                    EmpRec.AmphurCode = ""
                    EmpRec.ProvCode = ""
                    EmpRec.Postcode = ""
                    EmpRec.Phone = ""
                    EmpRec.Email = ""
                    EmpRec.Contact1 = ""
                    EmpRec.Contact2 = ""
                    EmpRec.BirthDay = ""

                    ' Exist_Employee chooses between edit and add explicitly, unlike the
                    ' edit-first pattern used for the sales record below. The outcome lands in the
                    ' shared Result field, which is tested right after.
                    If BusEmp.Exist_Employee(EmpRec.EmpCode) Then
                        Result = BusEmp.Edit_Employee_Import(EmpRec)
                    Else

                        Result = BusEmp.Add_Employee_Import(EmpRec)
                    End If
                    ' An employee write failure rolls back the file and sets ERR to Employee :
                    ' followed by the code, for example Employee : S001; the sales record for that
                    ' row is never attempted.
                    If Result = False Then
                        SLS.ROLLBACK_TRANS()
                        AR.Result = False
                        AR.ERR = "Employee : " & EmpRec.EmpCode
                        Exit Function
                    End If

                    ' Sales records use the edit-then-add pattern. Inserted and Updated count
                    ' sales records only; employee writes are not counted.
                    If SLS.EditSales_Import(HTB) = False Then
                        If SLS.AddSales_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            SLS.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = SLS.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            SLS.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            SLS.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = SLS.ERR
            MessageBox.Show(ex.Message, "Import_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If SLS.Exist_Transaction = True Then
                SLS.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads bank code and name pairs with the edit-then-add pattern inside one BNK transaction.
    ''' </summary>
    Friend Shared Function Import_Bank(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Bank.BankType
        Dim BNK As New Bank
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        BNK.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Bank")
            If FileName = "" Then FileName = "Bank.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText(FileName)
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New Bank.BankType
                    ' Both fields are assigned straight from the DataRow by implicit conversion; a
                    ' DBNull or unconvertible value throws, which reaches the outer Catch and
                    ' rolls back the file.
                    HTB.BankCode = ROW("BankCode")
                    HTB.BankName = ROW("BankName")

                    If BNK.EditBank_Import(HTB) = False Then
                        If BNK.AddBank_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            BNK.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = BNK.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            BNK.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            BNK.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = BNK.ERR
            MessageBox.Show(ex.Message, "Import_Bank", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If BNK.Exist_Transaction = True Then
                BNK.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads product classes with the edit-then-add pattern inside one CLS transaction, passing
    ''' over rows whose ClassCode begins with character code 26.
    ''' </summary>
    Friend Shared Function Import_Class(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As ProductClass.ClassType
        Dim CLS As New ProductClass
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        CLS.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Class")
            If FileName = "" Then FileName = "Class.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Class.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    ' Asc looks only at the first character. A passed-over row is counted neither
                    ' as inserted nor as updated. An empty ClassCode makes Asc throw, which sends
                    ' control to the outer Catch and rolls back the whole file.
                    If Asc(ROW("ClassCode")) <> 26 Then
                        HTB = New ProductClass.ClassType
                        HTB.ClassCode = CV.String(ROW("ClassCode"))
                        HTB.ClassName = CV.String(ROW("ClassName"))


                        If CLS.EditClass_Import(HTB) = False Then
                            If CLS.AddClass_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                CLS.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = CLS.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    ' The step sits outside the skip test so Value still reaches Maximum when some
                    ' rows were passed over.
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            CLS.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            CLS.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = CLS.ERR
            MessageBox.Show(ex.Message, "Import_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If CLS.Exist_Transaction = True Then
                CLS.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads product categories with the edit-then-add pattern; each also carries the ClassCode
    ''' from its own row. Rows whose CategoryCode begins with character code 26 are passed over, and
    ''' an empty CategoryCode makes Asc throw and rolls back the file.
    ''' </summary>
    Friend Shared Function Import_Category(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Category.CategoryType
        Dim CAT As New Category
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        CAT.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Category")
            If FileName = "" Then FileName = "Category.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Category.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("CategoryCode")) <> 26 Then
                        HTB = New Category.CategoryType
                        HTB.CategoryCode = CV.String(ROW("CategoryCode"))
                        HTB.CategoryName = CV.String(ROW("CategoryName"))
                        HTB.ClassCode = CV.String(ROW("ClassCode"))


                        If CAT.EditCategory_Import(HTB) = False Then
                            If CAT.AddCategory_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                CAT.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = CAT.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            CAT.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            CAT.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = CAT.ERR
            MessageBox.Show(ex.Message, "Import_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If CAT.Exist_Transaction = True Then
                CAT.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads product master rows. Code, description, class, category, cancel flag, VAT status,
    ''' weight, the five factors and the case flag come from the file; cost, price, pack size and
    ''' unit name are fixed values set here. Rows whose ItemCode begins with character code 26 are
    ''' passed over.
    ''' </summary>
    Friend Shared Function Import_Item(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Product.ProductType
        Dim PROD As New Product
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        PROD.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Item")
            If FileName = "" Then FileName = "Item.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Item.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("ItemCode")) <> 26 Then

                        HTB = New Product.ProductType

                        HTB.ItemCode = CV.String(ROW("ItemCode"))
                        HTB.ItemDesc = CV.String(ROW("ItemDesc"))
                        ' Descriptions longer than 60 characters keep only their first 60, so a
                        ' 75-character text loses its last 15; shorter text is stored unchanged.
                        If HTB.ItemDesc.Length > 60 Then
                            HTB.ItemDesc = HTB.ItemDesc.Substring(0, 60)
                        End If

                        ' Cost and Price are written as 0, PackSize as 1 and UnitName as empty on
                        ' every row, including rows handled by the edit path.
                        HTB.Cost = 0.0
                        HTB.Price = 0.0
                        HTB.PackSize = 1
                        HTB.ClassCode = CV.String(ROW("ClassCode"))
                        HTB.CategoryCode = CV.String(ROW("CategoryCode"))
                        HTB.IsCancel = CV.String(ROW("Cancel"))
                        HTB.VatStatus = CV.String(ROW("VatStatus"))
                        HTB.UnitName = ""
                        HTB.Weight = CV.Double(ROW("Weight"))
                        HTB.Factor1 = CV.Double(ROW("Factor1"))
                        HTB.Factor2 = CV.Double(ROW("Factor2"))
                        HTB.Factor3 = CV.Double(ROW("Factor3"))
                        HTB.Factor4 = CV.Double(ROW("Factor4"))
                        HTB.Factor5 = CV.Double(ROW("Factor5"))
                        HTB.IsCase = CV.Short(ROW("IsCase"))

                        ' A row that fails both the edit and the add rolls back every item already
                        ' written from this file.
                        If PROD.EditProduct_Import(HTB) = False Then
                            If PROD.AddProduct_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                PROD.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = PROD.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            PROD.COMMIT_TRANS()
            AR.Result = True

        Catch ex As Exception
            PROD.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = PROD.ERR
            MessageBox.Show(ex.Message, "Import_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If PROD.Exist_Transaction = True Then
                PROD.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads unit codes and names with the edit-then-add pattern inside one UNIT transaction,
    ''' passing over rows whose UnitCode begins with character code 26.
    ''' </summary>
    Friend Shared Function Import_Unit(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Unit.UnitType
        Dim UNIT As New Unit
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        UNIT.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Unit")
            If FileName = "" Then FileName = "Unit.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Unit.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("UnitCode")) <> 26 Then

                        HTB = New Unit.UnitType
                        HTB.UnitCode = CV.String(ROW("UnitCode"))
                        HTB.UnitName = CV.String(ROW("UnitName"))

                        If UNIT.EditUnit_Import(HTB) = False Then
                            If UNIT.AddUnit_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                UNIT.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = UNIT.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            UNIT.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            UNIT.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = UNIT.ERR
            MessageBox.Show(ex.Message, "Import_Unit", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If UNIT.Exist_Transaction = True Then
                UNIT.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads the per-item unit table: for each item and unit code its factor, price, cost and
    ''' barcode. The UnitOfItem object's EditUnit_Import and AddUnit_Import form the upsert, and the
    ''' first-character skip test is applied to ItemCode.
    ''' </summary>
    Friend Shared Function Import_UnitOfItem(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As UnitOfItem.UnitOfItemType
        Dim UNIT As New UnitOfItem
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        UNIT.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "UnitOfItem")
            If FileName = "" Then FileName = "UnitOfItem.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("UnitOfItem.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("ItemCode")) <> 26 Then

                        HTB = New UnitOfItem.UnitOfItemType
                        HTB.ItemCode = CV.String(ROW("ItemCode"))
                        HTB.UnitCode = CV.String(ROW("UnitCode"))
                        HTB.UnitFactor = CV.Double(ROW("UnitFactor"))
                        HTB.UnitPrice = CV.Double(ROW("UnitPrice"))
                        HTB.UnitCost = CV.Double(ROW("UnitCost"))
                        HTB.Barcode = CV.Double(ROW("Barcode"))

                        If UNIT.EditUnit_Import(HTB) = False Then
                            If UNIT.AddUnit_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                UNIT.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = UNIT.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            UNIT.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            UNIT.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = UNIT.ERR
            MessageBox.Show(ex.Message, "Import_UnitOfItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If UNIT.Exist_Transaction = True Then
                UNIT.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads barcode-to-item pairs. No record type is built: ItemBarcode and ItemCode go straight
    ''' to EditBarcode_Import and, when that returns False, to AddBarcode_Import. No first-character
    ''' skip test is applied to these rows.
    ''' </summary>
    Friend Shared Function Import_Barcode(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim PROD As New Product
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        PROD.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Barcode")
            If FileName = "" Then FileName = "Barcode.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then

                DS = TextDB.GetDataText("Barcode.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    If PROD.EditBarcode_Import(CV.String(ROW("ItemBarcode")), CV.String(ROW("ItemCode"))) = False Then
                        If PROD.AddBarcode_Import(CV.String(ROW("ItemBarcode")), CV.String(ROW("ItemCode"))) = True Then
                            AR.Inserted += 1
                        Else
                            PROD.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = PROD.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            PROD.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            PROD.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = PROD.ERR
            MessageBox.Show(ex.Message, "Import_Barcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If PROD.Exist_Transaction = True Then
                PROD.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Updates descriptions of existing items only. There is no insert fallback: a False from
    ''' Update_ItemDesc_Import rolls back every description already changed from this file. Unlike
    ''' Import_Item, the description is not shortened to 60 characters here.
    ''' </summary>
    Friend Shared Function Import_ItemDesc(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Product.ProductType
        Dim PROD As New Product
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        PROD.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "ItemDesc")
            If FileName = "" Then FileName = "ItemDesc.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("ItemDesc.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    If Asc(ROW("ItemCode")) <> 26 Then
                        HTB = New Product.ProductType
                        HTB.ItemCode = CV.String(ROW("ItemCode"))
                        HTB.ItemDesc = CV.String(ROW("ItemDesc"))

                        ' Each successful row counts as Updated; Inserted stays at its initial
                        ' value for this import.
                        If PROD.Update_ItemDesc_Import(HTB) = True Then
                            AR.Updated += 1
                        Else
                            PROD.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = PROD.ERR
                            Exit Function
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            PROD.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            PROD.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = PROD.ERR
            MessageBox.Show(ex.Message, "Import_ItemDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If PROD.Exist_Transaction = True Then
                PROD.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads region codes and descriptions with the edit-then-add pattern, passing over rows whose
    ''' RegionCode begins with character code 26.
    ''' </summary>
    Friend Shared Function Import_Region(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Region.RegionType
        Dim REG As New Region
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        REG.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Region")
            If FileName = "" Then FileName = "Region.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Region.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("RegionCode")) <> 26 Then

                        HTB = New Region.RegionType
                        HTB.RegionCode = CV.String(ROW("RegionCode"))
                        HTB.RegionDesc = CV.String(ROW("RegionDesc"))

                        If REG.EditRegion_Import(HTB) = False Then
                            If REG.AddRegion_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                REG.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = REG.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            REG.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            REG.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = REG.ERR
            MessageBox.Show(ex.Message, "Import_Region", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If REG.Exist_Transaction = True Then
                REG.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads area codes and descriptions with the edit-then-add pattern inside one ARE transaction,
    ''' with the same first-character skip test on AreaCode.
    ''' </summary>
    Friend Shared Function Import_Area(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Area.AreaType
        Dim ARE As New Area
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        ARE.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Area")
            If FileName = "" Then FileName = "Area.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Area.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("AreaCode")) <> 26 Then

                        HTB = New Area.AreaType
                        HTB.AreaCode = CV.String(ROW("AreaCode"))
                        HTB.AreaDesc = CV.String(ROW("AreaDesc"))

                        If ARE.EditArea_Import(HTB) = False Then
                            If ARE.AddArea_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                ARE.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = ARE.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            ARE.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            ARE.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = ARE.ERR
            MessageBox.Show(ex.Message, "Import_Area", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If ARE.Exist_Transaction = True Then
                ARE.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads province codes and descriptions with the edit-then-add pattern; Import_Customer later
    ''' checks province values against what is stored here.
    ''' </summary>
    Friend Shared Function Import_Province(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Province.ProvinceType
        Dim PROV As New Province
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        PROV.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Province")
            If FileName = "" Then FileName = "Province.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Province.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("ProvCode")) <> 26 Then
                        HTB = New Province.ProvinceType
                        HTB.ProvCode = CV.String(ROW("ProvCode"))
                        HTB.ProvDesc = CV.String(ROW("ProvDesc"))

                        If PROV.EditProvince_Import(HTB) = False Then
                            If PROV.AddProvince_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                PROV.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = PROV.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            PROV.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            PROV.ROLLBACK_TRANS()

            AR.Result = False
            AR.ERR = PROV.ERR
            MessageBox.Show(ex.Message, "Import_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If PROV.Exist_Transaction = True Then
                PROV.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads amphur codes and descriptions, each with the ProvCode from its own row, using the
    ''' edit-then-add pattern and the first-character skip on AmphurCode.
    ''' </summary>
    Friend Shared Function Import_Amphur(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Amphur.AmphurType
        Dim AMP As New Amphur
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        AMP.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Amphur")
            If FileName = "" Then FileName = "Amphur.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Amphur.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("AmphurCode")) <> 26 Then


                        HTB = New Amphur.AmphurType
                        HTB.AmphurCode = CV.String(ROW("AmphurCode"))
                        HTB.AmphurDesc = CV.String(ROW("AmphurDesc"))
                        HTB.ProvCode = CV.String(ROW("ProvCode"))

                        If AMP.EditAmphur_Import(HTB) = False Then
                            If AMP.AddAmphur_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                AMP.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = AMP.ERR

                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            AMP.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            AMP.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = AMP.ERR
            MessageBox.Show(ex.Message, "Import_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If AMP.Exist_Transaction = True Then
                AMP.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads shop type codes and names with the edit-then-add pattern inside one SHTY transaction,
    ''' passing over rows whose ShopTypeCode begins with character code 26.
    ''' </summary>
    Friend Shared Function Import_ShopType(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As ShopType.ShopTypeType
        Dim SHTY As New ShopType
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        SHTY.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "ShopType")
            If FileName = "" Then FileName = "ShopType.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("ShopType.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("ShopTypeCode")) <> 26 Then

                        HTB = New ShopType.ShopTypeType
                        HTB.ShopTypeCode = CV.String(ROW("ShopTypeCode"))
                        HTB.ShopTypeName = CV.String(ROW("ShopTypeName"))

                        If SHTY.EditShopType_Import(HTB) = False Then
                            If SHTY.AddShopType_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                SHTY.ROLLBACK_TRANS()
                                AR.Result = False
                                AR.ERR = SHTY.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            SHTY.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            SHTY.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = SHTY.ERR
            MessageBox.Show(ex.Message, "Import_ShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If SHTY.Exist_Transaction = True Then
                SHTY.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads customers and cleans several fields before writing: length caps, replacement of
    ''' character code 160 by a space, removal of spaces from GroupCode and hyphens from AreaCode,
    ''' and translation of province and amphur names into codes. A price list number on the row is
    ''' written through the customer-promotion calls, and after the loop one call updates promotion
    ''' data for all customers. Everything runs in the CUST transaction.
    ''' </summary>
    Friend Shared Function Import_Customer(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim Inserted As Boolean
        Dim DS As New DataSet
        ' One CustomerType serves every row; the loop reassigns its fields each time and resets
        ' IsRecord to False at the start of each row.
        Dim HTB As New Customer.CustomerType
        Dim CUST As New Customer
        Dim CMP As New Customer.CustomerPromotion
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        CUST.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Customer")
            If FileName = "" Then FileName = "Customer.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Customer.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB.IsRecord = False

                    HTB.CustNo = CV.String(ROW("CustNo"))

                    ' Left keeps at most 80 characters and returns shorter text unchanged, so a
                    ' 95-character name keeps its first 80; character code 160 is then replaced by
                    ' an ordinary space.
                    HTB.CustName = Left(CV.String(ROW("CustName")), 80)
                    HTB.CustName = HTB.CustName.Replace(ChrW(160), " ")
                    ' Spaces are removed anywhere in GroupCode, so G 01 is stored as G01.
                    HTB.GroupCode = CV.String(ROW("GroupCode")).Replace(" ", "")
                    HTB.ShopTypeCode = CV.String(ROW("ShopTypeCode"))
                    HTB.Contact1 = CV.String(ROW("Contact1"))
                    HTB.Contact2 = CV.String(ROW("Contact2"))
                    ' Addr1 is capped at 120 characters and Tumbol at 30, while Addr2 has no cap
                    ' here. Addr1 and Addr2 get the same character-160 replacement as the name.
                    HTB.Addr1 = Left(CV.String(ROW("Addr1")), 120)
                    HTB.Addr1 = HTB.Addr1.Replace(ChrW(160), " ")
                    HTB.Addr2 = CV.String(ROW("Addr2"))
                    HTB.Addr2 = HTB.Addr2.Replace(ChrW(160), " ")
                    HTB.Postcode = CV.String(ROW("Postcode"))
                    HTB.Tumbol = Left(CV.String(ROW("Tumbol")), 30)
                    HTB.AmphurCode = CV.String(ROW("AmphurCode"))
                    HTB.ProvCode = CV.String(ROW("ProvCode"))


                    ' A ProvCode that is not a stored code is treated as a province description
                    ' and replaced by the code Get_ProvCode_by_ProvDesc returns. This runs before
                    ' the amphur step because that check and lookup use the resolved ProvCode.
                    ' Blank values skip their check entirely.
                    If HTB.ProvCode.Trim <> "" Then
                        If CUST.Exist_ProvCode(HTB.ProvCode) = False Then
                            HTB.ProvCode = CUST.Get_ProvCode_by_ProvDesc(HTB.ProvCode)
                        End If
                    End If
                    ' Same translation for the amphur, matched within the province resolved just
                    ' above.
                    If HTB.AmphurCode.Trim <> "" Then
                        If CUST.Exist_AmphurCode(HTB.AmphurCode, HTB.ProvCode) = False Then
                            HTB.AmphurCode = CUST.Get_AmphurCode_by_AmphurDesc(HTB.AmphurCode, HTB.ProvCode)
                        End If
                    End If


                    HTB.Phone = CV.String(ROW("Phone"))
                    HTB.Status = CV.String(ROW("Status"))
                    HTB.PayType = CV.String(ROW("PayType"))

                    ' PayType CA, in any letter case, forces Term and Limit to 0 whatever the file
                    ' holds; any other PayType reads both from the row.
                    If HTB.PayType.ToUpper = "CA" Then
                        HTB.Term = 0
                        HTB.Limit = 0
                    Else
                        HTB.Term = CV.Short(ROW("Term"))
                        HTB.Limit = CV.Single(ROW("Limit"))
                    End If


                    HTB.BusinessType = CV.String(ROW("BusinessType"))
                    HTB.OneTime = CV.Short(ROW("OneTime"))
                    ' Hyphens are removed, so N-01 is stored as N01.
                    HTB.AreaCode = CV.String(ROW("AreaCode")).Replace("-", "")
                    HTB.RegionCode = CV.String(ROW("RegionCode"))
                    HTB.BranchCode = CV.String(ROW("BranchCode"))
                    HTB.Latitude = CV.String(ROW("Latitude"))
                    ' The file column here is Longitude while the record field is spelled
                    ' Longtitude; Import_CustomerGPS reads a column spelled Longtitude.
                    HTB.Longtitude = CV.String(ROW("Longitude"))
                    HTB.TaxID = CV.String(ROW("TaxID"))
                    HTB.TaxBranchID = CV.String(ROW("TaxBranchID"))
                    HTB.TemporaryBill = 0


                    ' The promotion record is fetched by CustNo first so that only PriceListNo is
                    ' replaced and the other fields keep what GetCustomerPromotion returned.
                    CMP = CUST.GetCustomerPromotion(HTB.CustNo)

                    CMP.PriceListNo = CV.String(ROW("PriceListNo"))
                    ' Despite its name, Inserted first holds the edit result: True means the
                    ' customer was handled by the edit path.
                    Inserted = CUST.EditCustomer_Import(HTB)

                    ' With a non-empty PriceListNo the promotion is updated, or saved when the
                    ' update returns False. This happens before the insert fallback below, so for
                    ' a customer that goes through AddCustomer_Import the promotion call comes
                    ' before that insert.
                    If CV.String(ROW("PriceListNo")) <> "" Then
                        If CUST.UpdateCustomerPromotion_Import(CMP) = False Then
                            CUST.SaveCustomerPromotion_Import(CMP)
                        End If
                    End If

                    ' The edit returned False, so the customer is inserted and a failure rolls
                    ' back the file. After a successful insert with a PriceListNo,
                    ' SaveCustomerPromotion_Import is called again; GoTo NextRow jumps past that
                    ' call when the price list is blank.
                    If Inserted = False Then
                        Inserted = CUST.AddCustomer_Import(HTB)
                        If Inserted = True Then
                            AR.Inserted += 1
                            If CV.String(ROW("PriceListNo")) = "" Then GoTo NextRow


                            Inserted = CUST.SaveCustomerPromotion_Import(CMP)
NextRow:
                        Else

                            CUST.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = CUST.ERR

                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
                ' Runs once after the last row, still inside the transaction, and only when the
                ' customer file existed.
                CUST.UpdateCustomerPromotion_Import_All_Customer() ' update Promotion Code
            End If
            CUST.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            CUST.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = CUST.ERR
            MessageBox.Show(ex.Message, "Import_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            If CUST.Exist_Transaction = True Then
                CUST.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads customer branch addresses: an update is tried first and a save follows when it returns
    ''' False; a failed save rolls back the file. Values are stored as the file gives them, without
    ''' the caps and character replacement used in Import_Customer.
    ''' </summary>
    Friend Shared Function Import_CustomerAddress(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim Inserted As Boolean
        Dim DS As New DataSet
        Dim HTB As CustomerAddress.AddrType
        Dim ADD_ As New CustomerAddress

        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        ADD_.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "CustomerAddress")
            If FileName = "" Then FileName = "CustomerAddress.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("CustomerAddress.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    HTB = New CustomerAddress.AddrType
                    HTB.CustNo = CV.String(ROW("CustNo"))
                    HTB.BranchNo = CV.String(ROW("BranchNo"))
                    HTB.BranchName = CV.String(ROW("BranchName"))
                    HTB.Addr1 = CV.String(ROW("Addr1"))
                    HTB.Addr2 = CV.String(ROW("Addr2"))
                    HTB.Tumbol = CV.String(ROW("Tumbol"))
                    HTB.AmphurCode = CV.String(ROW("AmphurCode"))
                    HTB.ProvCode = CV.String(ROW("ProvCode"))
                    HTB.Postcode = CV.String(ROW("Postcode"))
                    HTB.Phone = CV.String(ROW("Phone"))

                    Inserted = ADD_.UpdateCustomerAddress_Import(HTB)

                    If Inserted = False Then
                        Inserted = ADD_.SaveCustomerAddress_Import(HTB)
                        If Inserted = True Then
                            AR.Inserted += 1
                        Else
                            ADD_.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = ADD_.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            ADD_.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            ADD_.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = ADD_.ERR
            MessageBox.Show(ex.Message, "Import_CustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If ADD_.Exist_Transaction = True Then
                ADD_.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Updates latitude and longitude of customers that already exist. A row whose CustNo is
    ''' unknown is not written and its number is appended to ERR with a comma, while a failed update
    ''' rolls back the file.
    ''' </summary>
    Friend Shared Function Import_CustomerGPS(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Customer.CustomerType
        Dim CUST As New Customer
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        CUST.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "CustomerGPS")
            If FileName = "" Then FileName = "CustomerGPS.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("CustomerGPS.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New Customer.CustomerType
                    HTB.CustNo = CV.String(ROW("CustNo"))
                    HTB.Latitude = CV.String(ROW("Latitude"))
                    HTB.Longtitude = CV.String(ROW("Longtitude"))


                    If CUST.Exist_Customer(HTB.CustNo) Then
                        If CUST.UpdateCustomerGPS_Import(HTB) = False Then
                            CUST.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = CUST.ERR
                            Exit Function
                        Else
                            AR.Updated += 1
                        End If
                    Else
                        ' This False is overwritten on the commit path, where Result becomes True.
                        ' After a run in which C010 and C020 were unknown, the caller gets Result
                        ' True, Updated for the other rows and ERR holding C010,C020, .
                        AR.Result = False
                        AR.ERR += HTB.CustNo & ","
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If

            CUST.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            CUST.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = CUST.ERR
            MessageBox.Show(ex.Message, "Import_CustomerGPS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If CUST.Exist_Transaction = True Then
                CUST.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads customer credit balances with the edit-then-add pattern inside the BusCust
    ''' transaction.
    ''' </summary>
    Friend Shared Function Import_CreditBalance(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim BusCust As New Customer
        Dim HTB As Customer.CustomerType
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        BusCust.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "CreditBalance")
            If FileName = "" Then FileName = "CreditBalance.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then
                DS = TextDB.GetDataText("CreditBalance.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New Customer.CustomerType
                    ' CustNo and Balance are assigned straight from the row by implicit
                    ' conversion; a DBNull, empty or non-numeric Balance throws and rolls back the
                    ' file through the outer Catch.
                    HTB.CustNo = ROW("CustNo")
                    HTB.Balance = ROW("Balance")

                    If BusCust.EditCustomerCredit_Import(HTB) = False Then
                        If BusCust.AddCustomerCredit_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            BusCust.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = BusCust.ERR
                            Exit Function
                        End If
                    Else

                        AR.Updated += 1
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            BusCust.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            BusCust.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = BusCust.ERR
            MessageBox.Show(ex.Message, "Import_CreditBalance", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If BusCust.Exist_Transaction = True Then
                BusCust.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Replaces the price-list headers: ImportData.Verified_Import_GroupPrice checks the whole file
    ''' first, then all price-list lines and all headers are deleted and the headers are written
    ''' back from the file. The deletes run inside the PRICE transaction opened at the top, and each
    ''' failure path after them calls ROLLBACK_TRANS on that transaction. Lines are not reloaded
    ''' here; Import_GroupPriceList writes them.
    ''' </summary>
    Friend Shared Function Import_GroupPrice(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim Result As Boolean
        Dim DS As New DataSet
        Dim HTB As PriceList.PriceListType
        Dim PRICE As New PriceList
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        PRICE.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "GroupPrice")
            If FileName = "" Then FileName = "GroupPrice.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then

                DS = TextDB.GetDataText("GroupPrice.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count

                ' Verification sees every row before anything is deleted. On failure the import
                ' stops with a rollback and ERR from PRICE; on success Verified is set equal to
                ' Total.
                Result = ImportData.Verified_Import_GroupPrice("GroupPrice.txt", DS)

                If Result = False Then
                    PRICE.ROLLBACK_TRANS()
                    AR.Result = False
                    AR.ERR = PRICE.ERR
                    Exit Function
                Else
                    AR.Verified = AR.Total
                End If

                ' Lines are deleted before headers, and either delete returning False stops the
                ' import with a rollback.
                Result = PRICE.DeleteGroupPriceList
                If Result = False Then
                    PRICE.ROLLBACK_TRANS()
                    AR.Result = False
                    AR.ERR = PRICE.ERR
                    Exit Function
                End If

                Result = PRICE.DeleteGroupPrice
                If Result = False Then
                    PRICE.ROLLBACK_TRANS()
                    AR.Result = False
                    AR.ERR = PRICE.ERR
                    Exit Function
                End If

                ' Each header row supplies only PriceListNo and PriceListDesc and then goes
                ' through the edit-then-add pattern.
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New PriceList.PriceListType

                    HTB.PriceListNo = CV.String(ROW("PriceListNo"))
                    HTB.PriceListDesc = CV.String(ROW("PriceListDesc"))

                    If PRICE.EditPriceList_Import(HTB) = False Then
                        If PRICE.AddPriceList_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            PRICE.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = PRICE.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            PRICE.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            PRICE.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = PRICE.ERR
            MessageBox.Show(ex.Message, "Import_GroupPrice", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If PRICE.Exist_Transaction = True Then
                PRICE.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Replaces all price-list lines: after ImportData.Verified_Import_GroupPriceList accepts the
    ''' file, every existing line is deleted and the file's lines are written with the edit-then-add
    ''' pattern. Headers are not touched here.
    ''' </summary>
    Friend Shared Function Import_GroupPriceList(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim Result As Boolean
        Dim DS As New DataSet
        Dim HTB As PriceList.PriceListItemType
        Dim PRICE As New PriceList
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        PRICE.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "GroupPriceList")
            If FileName = "" Then FileName = "GroupPriceList.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then

                DS = TextDB.GetDataText("GroupPriceList.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count

                Result = ImportData.Verified_Import_GroupPriceList("GroupPriceList.txt", DS)

                If Result = False Then
                    PRICE.ROLLBACK_TRANS()
                    AR.Result = False
                    AR.ERR = PRICE.ERR
                    Exit Function
                Else
                    AR.Verified = AR.Total
                End If

                ' Unlike Import_GroupPrice, only the line table is cleared before reloading.
                Result = PRICE.DeleteGroupPriceList()
                If Result = False Then
                    PRICE.ROLLBACK_TRANS()
                    AR.Result = False
                    AR.ERR = PRICE.ERR
                    Exit Function
                End If

                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New PriceList.PriceListItemType

                    HTB.PriceListNo = CV.String(ROW("PriceListNo"))
                    HTB.ItemCode = CV.String(ROW("ItemCode"))
                    HTB.UnitCode = CV.String(ROW("UnitCode"))
                    ' Each line holds price list, item and unit plus the unit factor and unit
                    ' price.
                    HTB.UnitFactor = CV.Double(ROW("UnitFactor"))
                    HTB.UnitPrice = CV.Double(ROW("UnitPrice"))

                    If PRICE.EditPriceListItem_Import(HTB) = False Then
                        If PRICE.AddPriceListItem_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            PRICE.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = PRICE.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If


                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            PRICE.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            PRICE.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = PRICE.ERR
            MessageBox.Show(ex.Message, "Import_GroupPriceList", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If PRICE.Exist_Transaction = True Then
                PRICE.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads trip groups with the edit-then-add pattern. One TripGroupType is shared by all rows
    ''' and both of its fields are reassigned each time.
    ''' </summary>
    Friend Shared Function Import_TripGroup(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As New TripGroup.TripGroupType
        Dim TGroup As New TripGroup
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        TGroup.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "TripGroup")
            If FileName = "" Then FileName = "TripGroup.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then

                DS = TextDB.GetDataText("TripGroup.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB.GroupCode = CV.String(ROW("GroupCode"))
                    HTB.GroupName = CV.String(ROW("GroupName"))
                    ' GroupName keeps at most its first 50 characters, so a 64-character name
                    ' loses its last 14.
                    If HTB.GroupName.Length > 50 Then
                        HTB.GroupName = HTB.GroupName.Substring(0, 50)
                    End If

                    If TGroup.EditTripGroup_Import(HTB) = False Then
                        If TGroup.AddTripGroup_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            TGroup.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = TGroup.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            TGroup.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            TGroup.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = TGroup.ERR

            MessageBox.Show(ex.Message, "Import_TripGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If TGroup.Exist_Transaction = True Then
                TGroup.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads which customers belong to which trip group. A pair that Exist_TripGroupMember reports
    ''' as present is counted as Updated without any write; only new pairs are inserted, and an
    ''' insert failure rolls back the file.
    ''' </summary>
    Friend Shared Function Import_TripGroupMember(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As TripGroupMember.TripGroupMemberType
        Dim TGM As New TripGroupMember
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        TGM.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "TripGroupMember")
            If FileName = "" Then FileName = "TripGroupMember.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then

                DS = TextDB.GetDataText("TripGroupMember.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New TripGroupMember.TripGroupMemberType
                    HTB.GroupCode = CV.String(ROW("GroupCode"))
                    HTB.CustNo = CV.String(ROW("CustNo"))

                    If TGM.Exist_TripGroupMember(ROW("GroupCode"), ROW("CustNo")) = False Then
                        If TGM.AddTripGroupMember_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            TGM.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = TGM.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            TGM.COMMIT_TRANS()

            AR.Result = True
        Catch ex As Exception
            TGM.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = TGM.ERR

            MessageBox.Show(ex.Message, "Import_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If TGM.Exist_Transaction = True Then
                TGM.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads visit schedules keyed by salesperson, group and visit date. As with trip-group
    ''' members, an existing combination is counted as Updated without a write and only new
    ''' combinations are inserted.
    ''' </summary>
    Friend Shared Function Import_TripSchedule(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As TripSchedule.TripScheduleType
        Dim TSCHD As New TripSchedule
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        TSCHD.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "TripSchedule")
            If FileName = "" Then FileName = "TripSchedule.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("TripSchedule.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HTB = New TripSchedule.TripScheduleType
                    HTB.SalesNo = CV.String(ROW("SalesNo"))
                    HTB.GroupCode = CV.String(ROW("GroupCode"))
                    HTB.VisitDate = CV.String(ROW("VisitDate"))

                    If TSCHD.IsExistTripSchedule(ROW("SalesNo"), ROW("GroupCode"), ROW("VisitDate")) = False Then
                        If TSCHD.AddTripSchedule_Import(HTB) = True Then
                            AR.Inserted += 1
                        Else
                            TSCHD.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = TSCHD.ERR

                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            TSCHD.COMMIT_TRANS()

            AR.Result = True
        Catch ex As Exception
            TSCHD.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = TSCHD.ERR

            MessageBox.Show(ex.Message, "Import_TripSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If TSCHD.Exist_Transaction = True Then
                TSCHD.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads sales document headers with the edit-then-add pattern. Every field except DocTime is
    ''' assigned straight from the row by implicit conversion, so a DBNull or wrongly typed value
    ''' throws and rolls back the whole file. Totals such as NetTotal are stored as the file states
    ''' them and are not recomputed.
    ''' </summary>
    Friend Shared Function Import_ARHeader(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HType As New Transac.TransacHeaderType

        Dim TRANS As New Transac
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        TRANS.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "ARHeader")
            If FileName = "" Then FileName = "ARHeader.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("ARHeader.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    HType = New Transac.TransacHeaderType

                    HType.DocNo = ROW("DocNo")
                    HType.TransacType = ROW("TransacType")
                    HType.DocDate = ROW("DocDate")
                    HType.DocTime = CV.String(ROW("DocTime"))
                    HType.ShipDate = ROW("ShipDate")
                    HType.SalesNo = ROW("SalesNo")
                    HType.CustNo = ROW("CustNo")

                    HType.RefNo = ROW("RefNo")
                    HType.RefDate = ROW("RefDate")
                    HType.VatType = ROW("VatType")

                    HType.TotalBeforeDisc = ROW("TotalBeforeDisc")
                    HType.CustDisc = ROW("CustDisc")
                    HType.ShopTypeDisc = ROW("ShopTypeDisc")
                    HType.TotalAfterDisc = ROW("TotalAfterDisc")
                    HType.VatTotal = ROW("VatTotal")
                    HType.NetTotal = ROW("NetTotal")

                    HType.DocStatus = ROW("DocStatus")
                    HType.OrderType = ROW("OrderType")
                    If TRANS.EditARHeader_Import(HType) = False Then
                        If TRANS.AddARHeader_Import(HType) = True Then
                            AR.Inserted += 1
                        Else
                            TRANS.ROLLBACK_TRANS()
                            AR.Result = False

                            AR.ERR = TRANS.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            TRANS.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            TRANS.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = TRANS.ERR
            MessageBox.Show(ex.Message, "Import_ARHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TRANS.Exist_Transaction = True Then
                TRANS.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads sales document lines with the edit-then-add pattern. Quantity is stored in base units:
    ''' the file's Qty is multiplied by PackSize, while prices, amounts and discounts are stored as
    ''' the file gives them.
    ''' </summary>
    Friend Shared Function Import_ARDetail(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim DType As New Transac.TransacDetailType

        Dim TRANS As New Transac
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        TRANS.BEGIN_TRANS()
        Try
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "ARDetail")
            If FileName = "" Then FileName = "ARDetail.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("ARDetail.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows
                    DType = New Transac.TransacDetailType
                    DType.DocNo = ROW("DocNo")
                    DType.TransacType = ROW("TransacType")
                    DType.Seq = ROW("Seq")
                    DType.ItemCode = ROW("ItemCode")
                    DType.IsFree = ROW("IsFree")
                    DType.PackSize = CV.Integer(ROW("PackSize"))
                    ' A row with Qty 3 and PackSize 12 stores Qty 36. The product uses
                    ' DType.PackSize, set on the line above, rather than the raw PackSize column.
                    DType.Qty = CV.Integer(ROW("Qty") * DType.PackSize)
                    DType.UnitCode = ROW("UnitCode")
                    DType.UnitFactor = CV.Double(ROW("UnitFactor"))
                    DType.Price = CV.Double(ROW("Price"))
                    DType.Amount = CV.Double(ROW("Amount"))
                    DType.ItemDisc = CV.Double(ROW("ItemDisc"))
                    DType.AvgGroupDisc = CV.Double(ROW("AvgGroupDisc"))
                    DType.AvgCustDisc = CV.Double(ROW("AvgCustDisc"))
                    DType.AvgShopTypeDisc = CV.Double(ROW("AvgShopTypeDisc"))
                    DType.NetAmount = CV.Double(ROW("NetAmount"))
                    DType.VatAmount = CV.Double(ROW("VatAmount"))

                    If TRANS.EditARDetail_Import(DType) = False Then
                        If TRANS.AddARDetail_Import(DType) = True Then
                            AR.Inserted += 1
                        Else
                            TRANS.ROLLBACK_TRANS()
                            AR.Result = False
                            AR.ERR = TRANS.ERR
                            Exit Function
                        End If
                    Else
                        AR.Updated += 1
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            TRANS.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            TRANS.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = TRANS.ERR
            MessageBox.Show(ex.Message, "Import_ARDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TRANS.Exist_Transaction = True Then

                TRANS.ROLLBACK_TRANS()

                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Loads open invoices per customer with the edit-then-add pattern, passing over rows whose
    ''' CustNo begins with character code 26.
    ''' </summary>
    Friend Shared Function Import_Outstanding(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HTB As Outstanding.OutstandingType
        Dim OST As New Outstanding
        Dim FileName As String = ""
        Dim AR As New ImportData.AffectRow
        OST.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Outstanding")
            If FileName = "" Then FileName = "Outstanding.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then
                DS = TextDB.GetDataText("Outstanding.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                AR.Total = DS.Tables(0).Rows.Count
                For Each ROW As DataRow In DS.Tables(0).Rows

                    If Asc(ROW("CustNo")) <> 26 Then


                        HTB = New Outstanding.OutstandingType
                        HTB.CustNo = CV.String(ROW("CustNo"))

                        HTB.InvNumber = CV.String(ROW("InvNumber"))
                        HTB.InvDate = CV.String(ROW("InvDate"))
                        HTB.Balance = CV.Double(ROW("Balance"))
                        HTB.PayTotal = CV.Double(ROW("PayTotal"))
                        ' Completely is set to 1 only when Balance equals PayTotal exactly, for
                        ' example 500 and 500; with 500 and 200 it keeps the value a new
                        ' OutstandingType starts with. The test compares doubles, so values that
                        ' differ only by rounding count as different.
                        If HTB.Balance = HTB.PayTotal Then
                            HTB.Completely = 1
                        End If

                        If OST.EditOutstanding_Import(HTB) = False Then
                            If OST.AddOutstanding_Import(HTB) = True Then
                                AR.Inserted += 1
                            Else
                                OST.ROLLBACK_TRANS()
                                AR.Result = False

                                AR.ERR = OST.ERR
                                Exit Function
                            End If
                        Else
                            AR.Updated += 1
                        End If
                    End If
                    iProgress.Value += 1
                    Application.DoEvents()
                Next
            End If
            OST.COMMIT_TRANS()
            AR.Result = True
        Catch ex As Exception
            OST.ROLLBACK_TRANS()
            AR.Result = False
            AR.ERR = OST.ERR
            MessageBox.Show(ex.Message, "Import_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If OST.Exist_Transaction = True Then
                OST.ROLLBACK_TRANS()
                AR.Result = False
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function
#End Region

#Region " -- Transaction -- "

    ''' <summary>
    ''' Builds transfer documents from the transfer file. Consecutive rows with the same RefDocNo
    ''' and DocType form one document: a header with a new running number is written when either
    ''' value changes, and every row becomes a detail line that also moves stock between the
    ''' warehouses named on it. Any write failure rolls back the whole file, while rows for which
    ''' Exist_Detail_DocNo_Import returns True are passed over and listed in ERR.
    ''' </summary>
    Friend Shared Function Import_Transfer_old(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HType As New Transac.TransacHeaderType
        Dim DType As New Transac.TransacDetailType
        Dim TRANS As New Transac
        Dim UOFITEM As New UnitOfItem
        Dim SONVAN As New StockOnVan
        Dim DNUM As New DocNumber
        Dim SYCONF As New SysConf
        Dim FileName As String = ""

        Dim AR As New ImportData.AffectRow
        Dim DocNo, FromVanNo, RefNo, FromSupNo As String
        Dim RunNo As String
        Dim Seq As Short
        Dim NetTotal As Double = 0.0
        TRANS.BEGIN_TRANS()
        Try

            ' TextDB is rebuilt from the current folder, so this import works without an earlier
            ' Initial_DatabaseText call.
            TextDB = New DatabaseText(_InterfacePath)

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Transfer")
            If FileName = "" Then FileName = "Transfer.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Transfer.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0

                AR.Total = DS.Tables(0).Rows.Count

                ' FromVanNo holds the RefDocNo of the document being built and FromSupNo its
                ' DocType. Both start empty, so the first row opens a document unless its own
                ' RefDocNo and DocType are empty too.
                FromVanNo = ""
                FromSupNo = ""

                Dim DocType As String = ""
                Dim SlsNo As String
                Dim BranchCode As String

                For Each ROW As DataRow In DS.Tables(0).Rows
                    DocNo = CV.String(ROW("DocNo"))
                    RefNo = CV.String(ROW("RefDocNo"))
                    DocType = CV.String(ROW("DocType"))


                    If TRANS.Exist_Detail_DocNo_Import(DocType, DocNo) = False Then

                        If RefNo <> FromVanNo Or DocType <> FromSupNo Then

                            ' Before the next document starts, the finished one receives its
                            ' NetTotal; RunNo still holds the finished document's number at this
                            ' point.
                            If FromVanNo <> "" Then
                                TRANS.Update_NetTotal_Import(RunNo, FromSupNo, NetTotal)
                            End If

                            SlsNo = ""
                            ' The salesperson is looked up from ToWhsCode and the branch from that
                            ' salesperson; the branch is what GenDocNo receives below.
                            SlsNo = TRANS.Get_SalesNo(ROW("ToWhsCode"))
                            BranchCode = ""
                            BranchCode = TRANS.Get_BranchCode(SlsNo)

                            ' DocType picks the running-number type: A, B, 1 and 2 map to
                            ' Received_Supplier, Return_Supplier, ToVanType and ReturnType. The
                            ' match is case-sensitive, and any other value ends the import with a
                            ' rollback and an ERR naming the bad type.
                            Select Case DocType
                                Case "A"  '    Transfer From Supplier
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.Received_Supplier, True, 1)

                                Case "B"  '    Return to Supplier
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.Return_Supplier, True, 1)
                                Case "1"  '    Transfer to Van
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.ToVanType, True, 1)
                                Case "2"
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.ReturnType, True, 1)

                                Case Else
                                    RunNo = ""
                                    AR.ERR = DocType & " : " & "Invalid TransacType Data.!!!"
                                    TRANS.ROLLBACK_TRANS()
                                    Exit Function
                            End Select


                            HType.DocNo = RunNo
                            HType.TransacType = DocType
                            ' The header is dated today; the file's RefDocDate goes into RefDate
                            ' instead.
                            HType.DocDate = ConvertDateToLANREROFormat(Today.Date)
                            HType.RefNo = CV.String(ROW("RefDocNo"))
                            HType.RefDate = CV.String(ROW("RefDocDate"))
                            HType.FromVanNo = CV.String(ROW("FromWhsCode"))
                            HType.VanNo = CV.String(ROW("ToWhsCode"))

                            HType.SalesNo = TRANS.Get_SalesNo(HType.VanNo)
                            HType.CompanyID = TRANS.Get_CompanyID(HType.SalesNo)
                            HType.BranchCode = TRANS.Get_BranchCode(HType.SalesNo)


                            HType.DocStatus = "N"
                            HType.Approved = 1
                            HType.UpdateStk = 1

                            ' AddTransacHeader_Import signals success with the value 1. Inserted
                            ' counts headers, not lines, so a file of 40 rows forming 3 documents
                            ' reports Inserted 3 against Total 40.
                            If TRANS.AddTransacHeader_Import(HType) = 1 Then
                                AR.Inserted += 1
                            Else
                                AR.ERR = TRANS.ERR
                                TRANS.ROLLBACK_TRANS()
                                Exit Function

                            End If
                            ' The running number is recorded through UpdateDocNo_Import only after
                            ' the header insert succeeded.
                            Select Case DocType.ToUpper
                                Case "A"  ' Transfer From Supplier
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Received_Supplier)
                                Case "B"  ' Return To Supplier
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Return_Supplier)
                                Case "1"  'To Van
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.ToVanType)
                                Case "2"
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.ReturnType)

                            End Select

                            ' The new group key is remembered, and line numbering and the running
                            ' total start again for the new document.
                            FromVanNo = RefNo
                            FromSupNo = DocType
                            Seq = 1
                            NetTotal = 0.0
                        End If

                        ' Lines take the current document's RunNo and Seq; the file's own DocNo
                        ' and DocDate are kept on the line as InvNumber and InvDate.
                        DType.DocNo = RunNo
                        DType.TransacType = DocType
                        DType.Seq = Seq
                        DType.ItemCode = ROW("ItemCode")
                        DType.IsFree = 0
                        DType.UnitCode = CV.String(ROW("UnitCode"))
                        DType.UnitFactor = 1.0

                        ' Qty and Amount are used as the file gives them; no pack-size
                        ' multiplication happens here.
                        DType.Qty = CV.Integer(ROW("Qty"))
                        DType.Amount = CV.Double(ROW("Amount"))
                        DType.InvNumber = CV.String(ROW("DocNo"))
                        DType.InvDate = CV.String(ROW("DocDate"))

                        ' UnitFactor is first set to 1.0 and then replaced by the factor
                        ' Get_UnitFactor_Import returns for the item and unit.
                        DType.KeyInQty = DType.Qty
                        DType.NetAmount = DType.Amount
                        DType.UnitFactor = UOFITEM.Get_UnitFactor_Import(DType.ItemCode, DType.UnitCode)

                        ' NetTotal collects the Amount of each line of the current document; lines
                        ' of 100 and 250 leave 350 for the header when the document closes.
                        NetTotal += DType.Amount

                        If TRANS.AddTransacDetail_Import(DType) = 1 Then
                            Dim OS As New StockOnVan.StockOnVanType
                            Dim OS2 As New StockOnVan.StockOnVanType
                            ' Stock movement per line: A adds Qty to the destination warehouse, B
                            ' subtracts it from the source, and 1 and 2 both subtract from the
                            ' source and add to the destination. Each side is read with
                            ' Get_StockOnVan, changed and saved, and a failed save rolls back the
                            ' file. Type 1 moving 10 units from W1 to V5 lowers W1 by 10 and
                            ' raises V5 by 10.
                            Select Case DocType.ToUpper
                                Case "A"               '    Transfer From Supplier
                                    OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)

                                    OS2.OnhandQty += DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                                Case "B"               '    Return To Supplier
                                    OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)

                                    OS.OnhandQty -= DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                                Case "1"  ' Transfer To Van
                                    OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                    OS.OnhandQty -= DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                    If AR.Result = False Then
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If

                                    OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                    OS2.OnhandQty += DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                                Case "2"  ' Return From Van
                                    OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                    OS.OnhandQty -= DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                    If AR.Result = False Then
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If

                                    OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                    OS2.OnhandQty += DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                            End Select

                            ' Seq advances only after the line and all of its stock changes were
                            ' saved.
                            Seq = Seq + 1

                        Else
                            AR.ERR = TRANS.ERR
                            TRANS.ROLLBACK_TRANS()
                            Exit Function
                        End If
                    Else
                        ' A passed-over row only adds its DocNo and a comma to ERR, for example
                        ' D1,D2, , and still advances the progress bar.
                        AR.ERR &= DocNo & ","
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
                ' The last document receives its NetTotal here, since no later row triggers a
                ' group break for it.
                If FromVanNo <> "" Then
                    TRANS.Update_NetTotal_Import(RunNo, FromSupNo, NetTotal)
                End If
            End If
            ' AR.Result is not set on this path; it holds what the last stock save returned, or
            ' its initial value when no line was written.
            TRANS.COMMIT_TRANS()

        Catch ex As Exception
            ' The Transac error text goes to ERR and the exception text to the message box.
            AR.ERR = TRANS.ERR
            TRANS.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If TRANS.Exist_Transaction = True Then
                TRANS.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Builds transfer documents like Import_Transfer_old, but groups neighbouring rows by source
    ''' warehouse, destination warehouse and DocType instead of by RefDocNo. It also stamps the
    ''' header time, picks the salesperson by direction of the move, and gives return lines a reason
    ''' type.
    ''' </summary>
    Friend Shared Function Import_Transfer_(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HType As New Transac.TransacHeaderType
        Dim DType As New Transac.TransacDetailType
        Dim TRANS As New Transac
        Dim UOFITEM As New UnitOfItem
        Dim SONVAN As New StockOnVan
        Dim DNUM As New DocNumber
        Dim SYCONF As New SysConf
        Dim FileName As String = ""

        Dim AR As New ImportData.AffectRow
        Dim DocNo, FromVanNo, VanNo, RefNo, FromSupNo, PrevFromVanNo, PrevVanNo As String
        Dim RunNo As String = ""
        Dim Seq As Short
        Dim NetTotal As Double = 0.0
        TRANS.BEGIN_TRANS()
        Try

            ' TextDB is rebuilt from the current folder, as in Import_Transfer_old.
            TextDB = New DatabaseText(_InterfacePath)

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Transfer")
            If FileName = "" Then FileName = "Transfer.txt"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Transfer.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0

                AR.Total = DS.Tables(0).Rows.Count


                ' The Prev values hold the warehouse pair of the document being built and
                ' FromSupNo its DocType; starting empty makes the first row open a document.
                PrevFromVanNo = ""
                PrevVanNo = ""
                FromSupNo = ""
                Dim DocType As String = ""
                Dim SlsNo As String
                Dim BranchCode As String

                For Each ROW As DataRow In DS.Tables(0).Rows
                    FromVanNo = CV.String(ROW("FromWhsCode"))
                    VanNo = CV.String(ROW("ToWhsCode"))

                    DocNo = CV.String(ROW("DocNo"))
                    RefNo = CV.String(ROW("RefDocNo"))
                    DocType = CV.String(ROW("DocType"))


                    If TRANS.Exist_Detail_DocNo_Import(DocType, DocNo) = False Then

                        ' A new document starts whenever the source warehouse, the destination
                        ' warehouse or DocType differs from the previous row; rows W1>V5/1,
                        ' W1>V5/1, W1>V6/1 form two documents.
                        If FromVanNo <> PrevFromVanNo Or VanNo <> PrevVanNo Or DocType <> FromSupNo Then

                            If PrevVanNo <> "" Then
                                TRANS.Update_NetTotal_Import(RunNo, FromSupNo, NetTotal)
                            End If

                            SlsNo = ""
                            ' The salesperson comes from the destination for A and 1 and from the
                            ' source for every other type. This Select uppercases DocType but the
                            ' numbering Select below does not, so a lowercase a or b passes here
                            ' and is then rejected there, ending the import.
                            Select Case DocType.ToUpper
                                Case "A"  '    Transfer From Supplier
                                    SlsNo = TRANS.Get_SalesNo(VanNo)
                                Case "1"  '    Transfer to Van
                                    SlsNo = TRANS.Get_SalesNo(VanNo)
                                Case Else
                                    SlsNo = TRANS.Get_SalesNo(FromVanNo)
                            End Select


                            BranchCode = ""
                            BranchCode = TRANS.Get_BranchCode(SlsNo)

                            Select Case DocType
                                Case "A"  '    Transfer From Supplier
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.Received_Supplier, True, 1)

                                Case "B"  '    Return to Supplier
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.Return_Supplier, True, 1)
                                Case "1"  '    Transfer to Van
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.ToVanType, True, 1)
                                Case "2"
                                    RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.ReturnType, True, 1)

                                Case Else
                                    RunNo = ""
                                    AR.ERR = DocType & " : " & "Invalid TransacType Data.!!!"
                                    TRANS.ROLLBACK_TRANS()
                                    Exit Function
                            End Select


                            HType.DocNo = RunNo
                            HType.TransacType = DocType
                            HType.DocDate = ConvertDateToLANREROFormat(Today.Date)
                            HType.DocTime = CurrentTime_HHmm
                            HType.RefNo = CV.String(ROW("RefDocNo"))
                            HType.RefDate = CV.String(ROW("RefDocDate"))
                            HType.FromVanNo = FromVanNo
                            HType.VanNo = VanNo
                            ' HType.SalesNo repeats the same choice by direction; a type outside
                            ' A, B, 1 and 2 has already ended the import above.
                            Select Case DocType.ToUpper
                                Case "A", "1"  '    Transfer From Supplier, Transfer to Van
                                    HType.SalesNo = TRANS.Get_SalesNo(HType.VanNo)
                                Case "B", "2"  '    Return to Supplier, Return From Van
                                    HType.SalesNo = TRANS.Get_SalesNo(HType.FromVanNo)
                            End Select
                            HType.CompanyID = TRANS.Get_CompanyID(HType.SalesNo)
                            HType.BranchCode = TRANS.Get_BranchCode(HType.SalesNo)


                            HType.DocStatus = "N"
                            HType.Approved = 1
                            HType.UpdateStk = 1

                            If TRANS.AddTransacHeader_Import(HType) = 1 Then
                                AR.Inserted += 1
                            Else
                                AR.ERR = TRANS.ERR
                                TRANS.ROLLBACK_TRANS()
                                Exit Function

                            End If
                            Select Case DocType.ToUpper
                                Case "A"  ' Transfer From Supplier
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Received_Supplier)
                                Case "B"  ' Return To Supplier
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Return_Supplier)
                                Case "1"  'To Van
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.ToVanType)
                                Case "2"
                                    DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.ReturnType)

                            End Select

                            PrevFromVanNo = FromVanNo
                            PrevVanNo = VanNo
                            FromSupNo = DocType
                            Seq = 1
                            NetTotal = 0.0
                        End If

                        DType.DocNo = RunNo
                        DType.TransacType = DocType
                        DType.Seq = Seq
                        DType.ItemCode = ROW("ItemCode")
                        DType.IsFree = 0
                        DType.UnitCode = CV.String(ROW("UnitCode"))
                        DType.UnitFactor = 1.0

                        DType.Qty = CV.Integer(ROW("Qty"))
                        DType.Amount = CV.Double(ROW("Amount"))
                        DType.InvNumber = CV.String(ROW("DocNo"))
                        DType.InvDate = CV.String(ROW("DocDate"))

                        DType.KeyInQty = DType.Qty
                        DType.NetAmount = DType.Amount
                        DType.UnitFactor = UOFITEM.Get_UnitFactor_Import(DType.ItemCode, DType.UnitCode)
                        ' Lines of types B and 2 get reason type G; all other lines get an empty
                        ' reason type.
                        Select Case DType.TransacType.ToUpper
                            Case "B", "2"
                                DType.RTypeCode = "G"
                            Case Else
                                DType.RTypeCode = ""
                        End Select

                        NetTotal += DType.Amount

                        ' Stock moves as in Import_Transfer_old, always through OnhandQty; a
                        ' failed save rolls back the whole file.
                        If TRANS.AddTransacDetail_Import(DType) = 1 Then
                            Dim OS As New StockOnVan.StockOnVanType
                            Dim OS2 As New StockOnVan.StockOnVanType
                            Select Case DocType.ToUpper
                                Case "A"               '    Transfer From Supplier
                                    OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)

                                    OS2.OnhandQty += DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                                Case "B"               '    Return To Supplier
                                    OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)

                                    OS.OnhandQty -= DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                                Case "1"  ' Transfer To Van
                                    OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                    OS.OnhandQty -= DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                    If AR.Result = False Then
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If

                                    OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                    OS2.OnhandQty += DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                                Case "2"  ' Return From Van
                                    OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                    OS.OnhandQty -= DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                    If AR.Result = False Then
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If

                                    OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                    OS2.OnhandQty += DType.Qty
                                    AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                    If AR.Result = True Then
                                    Else
                                        AR.ERR = SONVAN.ERR
                                        TRANS.ROLLBACK_TRANS()
                                        Exit Function
                                    End If
                            End Select

                            Seq = Seq + 1

                        Else
                            AR.ERR = TRANS.ERR
                            TRANS.ROLLBACK_TRANS()
                            Exit Function
                        End If
                    Else
                        AR.ERR &= DocNo & ","
                    End If

                    iProgress.Value += 1
                    Application.DoEvents()
                Next
                ' The last document receives its NetTotal here, since no later row triggers a
                ' group break for it.
                If PrevVanNo <> "" Then
                    TRANS.Update_NetTotal_Import(RunNo, FromSupNo, NetTotal)
                End If
            End If
            ' As in Import_Transfer_old, AR.Result on this path is whatever the last stock save
            ' left in it.
            TRANS.COMMIT_TRANS()

        Catch ex As Exception
            AR.ERR = TRANS.ERR
            TRANS.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If TRANS.Exist_Transaction = True Then
                TRANS.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Builds transfer documents grouped like Import_Transfer_, but keeps going past bad rows. Each
    ''' failing row is written to an error file beside the input with its row number, a short
    ''' description and the message, and the loop moves on; the transaction is committed at the end,
    ''' so every row that succeeded is kept. The reason code on each row decides whether stock moves
    ''' through OnhandQty or DamageQty.
    ''' </summary>
    Friend Shared Function Import_Transfer(ByRef iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim DS As New DataSet
        Dim HType As New Transac.TransacHeaderType
        Dim DType As New Transac.TransacDetailType
        Dim TRANS As New Transac
        Dim UOFITEM As New UnitOfItem
        Dim SONVAN As New StockOnVan
        Dim DNUM As New DocNumber
        Dim SYCONF As New SysConf
        Dim FileName As String = ""

        Dim AR As New ImportData.AffectRow
        Dim DocNo, FromVanNo, VanNo, RefNo, FromSupNo, PrevFromVanNo, PrevVanNo As String

        Dim ErrorPath As String

        Dim RunNo As String = ""
        Dim Seq As Short
        Dim NetTotal As Double = 0.0
        TRANS.BEGIN_TRANS()
        Try

            ' TextDB is rebuilt from the current folder, so this import does not depend on
            ' Initial_DatabaseText.
            TextDB = New DatabaseText(_InterfacePath)

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Transfer")
            If FileName = "" Then FileName = "Transfer.txt"

            Dim I As New System.IO.FileInfo(_InterfacePath & "\" & FileName)
            ' The error file takes the input's name with its last four characters replaced by
            ' .err, so Transfer.txt gives Transfer.err in the same folder. A name shorter than
            ' four characters gives Mid a negative length and throws, which reaches the outer
            ' Catch.
            ErrorPath = _InterfacePath & "\" & Mid(I.Name, 1, I.Name.Length - 4) & ".err"
            If System.IO.File.Exists(_InterfacePath & "\" & FileName) = True Then


                DS = TextDB.GetDataText("Transfer.txt")
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0

                AR.Total = DS.Tables(0).Rows.Count


                PrevFromVanNo = ""
                PrevVanNo = ""
                FromSupNo = ""
                Dim DocType As String = ""
                Dim SlsNo As String
                Dim BranchCode As String
                ' intLine is the 1-based position of the row in the DataSet and is what
                ' SaveErrorFile records as Line.
                Dim intLine As Integer = 0
                For Each ROW As DataRow In DS.Tables(0).Rows
                    intLine += 1

                    ' Per-row Try: an exception on one row is logged and the loop carries on with
                    ' the transaction still open for the remaining rows.
                    Try

                        FromVanNo = CV.String(ROW("FromWhsCode"))
                        VanNo = CV.String(ROW("ToWhsCode"))

                        DocNo = CV.String(ROW("DocNo"))
                        RefNo = CV.String(ROW("RefDocNo"))
                        DocType = CV.String(ROW("DocType"))


                        ' Rows with both DocType and DocNo blank are passed over without a log
                        ' entry and still advance the progress bar.
                        If DocType.Trim <> "" OrElse DocNo.Trim <> "" Then

                            If TRANS.Exist_Detail_DocNo_Import(DocType, DocNo) = False Then


                                If FromVanNo <> PrevFromVanNo Or VanNo <> PrevVanNo Or DocType <> FromSupNo Then

                                    If PrevVanNo <> "" Then
                                        TRANS.Update_NetTotal_Import(RunNo, FromSupNo, NetTotal)
                                    End If

                                    SlsNo = ""


                                    ' Salesperson by direction: destination warehouse for A and 1,
                                    ' source for B and 2, empty for anything else. The match is
                                    ' case-sensitive.
                                    Select Case DocType
                                        Case "A"  '    Transfer From Supplier
                                            SlsNo = TRANS.Get_SalesNo(VanNo)
                                        Case "1"  '    Transfer to Van
                                            SlsNo = TRANS.Get_SalesNo(VanNo)
                                        Case "B"  ' Return To Supplier
                                            SlsNo = TRANS.Get_SalesNo(FromVanNo)
                                        Case "2"  ' Return From Van
                                            SlsNo = TRANS.Get_SalesNo(FromVanNo)

                                        Case Else
                                            SlsNo = ""
                                    End Select

                                    BranchCode = ""
                                    BranchCode = TRANS.Get_BranchCode(SlsNo)

                                    Select Case DocType
                                        Case "A"  '    Transfer From Supplier
                                            RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.Received_Supplier, True, 1)

                                        Case "B"  '    Return to Supplier
                                            RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.Return_Supplier, True, 1)
                                        Case "1"  '    Transfer to Van
                                            RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.ToVanType, True, 1)
                                        Case "2"
                                            RunNo = DNUM.GenDocNo(BranchCode, DocNumber.TransactionType.ReturnType, True, 1)

                                        ' An unknown type is logged and the row skipped. No header
                                        ' is written and the group key is left as it was, so the
                                        ' next row tries to open a document again.
                                        Case Else
                                            RunNo = ""
                                            AR.ERR = DocType & " : " & "Invalid TransacType Data.!!!"
                                            SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                            Continue For

                                    End Select


                                    HType.DocNo = RunNo
                                    HType.TransacType = DocType
                                    ' Here DocDate comes from the file's RefDocDate and RefDate is
                                    ' set to the current date.
                                    HType.DocDate = CV.String(ROW("RefDocDate"))
                                    HType.DocTime = CurrentTime_HHmm
                                    HType.RefNo = RefNo
                                    HType.RefDate = CurrentDate
                                    HType.FromVanNo = FromVanNo
                                    HType.VanNo = VanNo
                                    Select Case DocType
                                        Case "A"  ' Transfer From Supplier
                                            HType.SalesNo = TRANS.Get_SalesNo(HType.VanNo)
                                        Case "1"  ' Transfer To Van
                                            HType.SalesNo = TRANS.Get_SalesNo(HType.VanNo)
                                        Case "B"  ' Return To Supplier
                                            HType.SalesNo = TRANS.Get_SalesNo(HType.FromVanNo)
                                        Case "2"
                                            HType.SalesNo = TRANS.Get_SalesNo(HType.FromVanNo)
                                    End Select
                                    HType.CompanyID = TRANS.Get_CompanyID(HType.SalesNo)
                                    HType.BranchCode = TRANS.Get_BranchCode(HType.SalesNo)


                                    HType.DocStatus = "N"
                                    HType.Approved = 1
                                    HType.UpdateStk = 1

                                    ' When the header insert fails, the row is logged and skipped
                                    ' without updating the group key, so the next row of the same
                                    ' group attempts a new header. The running number is recorded
                                    ' only after a successful insert.
                                    If TRANS.AddTransacHeader_Import(HType) = 1 Then
                                        AR.Inserted += 1
                                    Else
                                        AR.ERR = TRANS.ERR
                                        SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                        Continue For

                                    End If
                                    Select Case DocType.ToUpper
                                        Case "A"  ' Transfer From Supplier
                                            DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Received_Supplier)
                                        Case "B"  ' Return To Supplier
                                            DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Return_Supplier)
                                        Case "1"  'To Van
                                            DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.ToVanType)
                                        Case "2"
                                            DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.ReturnType)

                                    End Select

                                    PrevFromVanNo = FromVanNo
                                    PrevVanNo = VanNo
                                    FromSupNo = DocType
                                    Seq = 1
                                    NetTotal = 0.0
                                End If

                                DType.DocNo = RunNo
                                DType.TransacType = DocType
                                DType.Seq = Seq
                                DType.ItemCode = ROW("ItemCode")
                                DType.IsFree = 0
                                DType.UnitCode = CV.String(ROW("UnitCode"))
                                DType.UnitFactor = 1.0

                                DType.Qty = CV.Integer(ROW("Qty"))
                                DType.Amount = CV.Double(ROW("Amount"))
                                DType.InvNumber = CV.String(ROW("DocNo"))
                                DType.InvDate = CV.String(ROW("DocDate"))
                                ' ReasonType
                                Select Case DType.TransacType.ToUpper
                                    ' Each known type reads RTypeCode from the file and reduces it
                                    ' to B or G: 02, or B in either case, becomes B; anything
                                    ' else, including an empty value or 01, becomes G.
                                    Case "B", "2", "A", "1"
                                        DType.RTypeCode = CV.String(ROW("RTypeCode"))
                                        If DType.RTypeCode = "02" OrElse DType.RTypeCode.ToUpper = "B" Then
                                            DType.RTypeCode = "B"
                                        Else
                                            DType.RTypeCode = "G"
                                        End If

                                    Case Else
                                        DType.RTypeCode = ""
                                End Select

                                DType.KeyInQty = DType.Qty
                                DType.NetAmount = DType.Amount
                                ' The factor from Get_UnitFactor_Import replaces the 1.0 set above
                                ' before the line is written.
                                DType.UnitFactor = UOFITEM.Get_UnitFactor_Import(DType.ItemCode, DType.UnitCode)

                                ' NetTotal sums Amount over the rows of the current document. It
                                ' is written to that header when the next document opens or the
                                ' file ends.
                                NetTotal += DType.Amount

                                ' Stock movement with reason codes: B lines move DamageQty, all
                                ' others OnhandQty. A adds to the destination, B subtracts from
                                ' the source, and 1 and 2 subtract from the source and add to the
                                ' destination. A failed save is logged and the row skipped, but
                                ' the detail line and any save already made for that row stay in
                                ' the transaction that is committed at the end. Type 2, reason B,
                                ' 4 units from V5 to W1 lowers V5 DamageQty by 4 and raises W1
                                ' DamageQty by 4.
                                If TRANS.AddTransacDetail_Import(DType) = 1 Then
                                    Dim OS As New StockOnVan.StockOnVanType
                                    Dim OS2 As New StockOnVan.StockOnVanType
                                    Select Case DocType.ToUpper
                                        Case "A"               '    Transfer From Supplier
                                            If DType.RTypeCode.ToUpper = "B" Then
                                                OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                                OS2.DamageQty += DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If
                                            Else
                                                OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                                OS2.OnhandQty += DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If
                                            End If

                                        ' Type B lowers only the source warehouse; nothing is
                                        ' added anywhere else.
                                        Case "B"               '    Return To Supplier
                                            If DType.RTypeCode.ToUpper = "B" Then
                                                OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                                OS.DamageQty -= DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If

                                            Else
                                                OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                                OS.OnhandQty -= DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If
                                            End If

                                        ' Type 1 lowers the source before raising the destination;
                                        ' when the source save fails, the destination is left
                                        ' untouched.
                                        Case "1"               '    Transfer To Van
                                            If DType.RTypeCode.ToUpper = "B" Then
                                                OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                                OS.DamageQty -= DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                                If AR.Result = False Then
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If

                                                OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                                OS2.DamageQty += DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If
                                            Else
                                                OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                                OS.OnhandQty -= DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                                If AR.Result = False Then
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If

                                                OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                                OS2.OnhandQty += DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For

                                                End If
                                            End If

                                        Case "2"               '    Return From Van

                                            If DType.RTypeCode.ToUpper = "B" Then
                                                OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                                OS.DamageQty -= DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                                If AR.Result = False Then
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For
                                                End If


                                                OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                                OS2.DamageQty += DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For
                                                End If

                                            Else
                                                OS = SONVAN.Get_StockOnVan(HType.FromVanNo, DType.ItemCode)
                                                OS.OnhandQty -= DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS)
                                                If AR.Result = False Then
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For
                                                End If


                                                OS2 = SONVAN.Get_StockOnVan(HType.VanNo, DType.ItemCode)
                                                OS2.OnhandQty += DType.Qty
                                                AR.Result = SONVAN.Save_StockOnVan_Import(OS2)
                                                If AR.Result = True Then
                                                Else
                                                    AR.ERR = SONVAN.ERR
                                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                                    Continue For
                                                End If
                                            End If

                                    End Select

                                    ' Seq advances only when the line and all of its stock saves
                                    ' succeeded.
                                    Seq = Seq + 1

                                Else
                                    AR.ERR = TRANS.ERR
                                    SaveErrorFile("", ErrorPath, intLine, AR.ERR, "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                    Continue For

                                End If
                            Else
                                ' A duplicate is both appended to ERR and written to the error
                                ' file as Duplicated record.
                                AR.ERR &= DocNo & ","
                                SaveErrorFile("", ErrorPath, intLine, "Duplicated record.", "DocNo=" & DocNo & ",RefNo" & RefNo & ",TransacType=" & HType.TransacType & ",DocDate=" & HType.DocDate)
                                Continue For
                            End If

                        End If

                        ' Rows that ended in Continue For or in the per-row Catch skip this step,
                        ' so the bar can stop short of Maximum.
                        iProgress.Value += 1
                        Application.DoEvents()
                    Catch ex As Exception
                        ' The entry records the row number and exception text with an empty
                        ' description.
                        SaveErrorFile("", ErrorPath, intLine, ex.Message, "")
                    End Try

                Next
                If PrevVanNo <> "" Then
                    TRANS.Update_NetTotal_Import(RunNo, FromSupNo, NetTotal)
                End If
            End If
            ' Committed even when rows were logged as errors; only an exception outside the
            ' per-row Try rolls the file back.
            TRANS.COMMIT_TRANS()


        Catch ex As Exception
            AR.ERR = TRANS.ERR
            TRANS.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If TRANS.Exist_Transaction = True Then
                TRANS.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function


#End Region


    ''' <summary>
    ''' Sets van stock levels from the stock file: for each row, OnhandQty of that van and item is
    ''' replaced by the file's Qty rather than added to it. A failed save does not stop the import;
    ''' the item code is appended to ERR and the transaction is still committed with Result True.
    ''' </summary>
    Friend Shared Function Import_Stock(ByVal iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim AR As New ImportData.AffectRow
        Dim DS As New DataSet
        Dim STOCK As New StockOnVan.StockOnVanType
        Dim BusStock As New StockOnVan

        Dim FileName As String = ""

        BusStock.BEGIN_TRANS()
        Try
            TextDB = New DatabaseText(_InterfacePath)
            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Stock")
            If FileName = "" Then FileName = "Stock.txt"

            If File.Exists(_InterfacePath & "\" & FileName) = True Then
                DS = TextDB.GetDataText("Stock.txt")
                ' Maximum is set from the row count, but Value is not stepped inside the loop.
                iProgress.Maximum = DS.Tables(0).Rows.Count
                iProgress.Value = 0
                For Each ROW As DataRow In DS.Tables(0).Rows
                    Dim VanNo, ItemCode As String
                    Dim Qty As Integer

                    VanNo = CV.String(ROW("VanNo"))
                    ItemCode = CV.String(ROW("ItemCode"))
                    Qty = CV.Integer(ROW("Qty"))

                    ' One StockOnVanType serves every row; IsRecord is reset to False and van,
                    ' item and quantity are reassigned before each save.
                    STOCK.IsRecord = False
                    STOCK.VanNo = VanNo
                    STOCK.ItemCode = ItemCode
                    STOCK.OnhandQty = Qty

                    ' Inserted counts successful saves; failures add the ItemCode and a comma, for
                    ' example I100,I205, .
                    AR.Result = BusStock.Save_StockOnVan_Import(STOCK)
                    If AR.Result = True Then
                        AR.Inserted += 1
                    Else

                        AR.ERR &= STOCK.ItemCode & ","

                    End If

                Next
            End If
            ' Result is set True even when some rows failed, and Total is not set in this method,
            ' so callers see per-row failures only through ERR.
            AR.Result = True
            BusStock.COMMIT_TRANS()
        Catch ex As Exception
            AR.Result = False
            AR.ERR = BusStock.ERR
            BusStock.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If BusStock.Exist_Transaction = True Then
                BusStock.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Sets van stock levels by reading the stock file line by line with a StreamReader instead of
    ''' TextDB. Each line holds van, item and quantity separated by |; quantities of zero or less
    ''' are passed over, and the rest replace OnhandQty for that van and item inside one BusStock
    ''' transaction.
    ''' </summary>
    Friend Shared Function Import_Stock_Line(ByVal iProgress As System.Windows.Forms.ProgressBar) As ImportData.AffectRow
        Dim AR As New ImportData.AffectRow
        Dim STOCK As New StockOnVan.StockOnVanType
        Dim BusStock As New StockOnVan

        Dim FileName As String = ""

        BusStock.BEGIN_TRANS()
        Try

            FileName = ImportData.Read_Use_FileName(_InterfacePath, "Stock")
            If FileName = "" Then FileName = "Stock.txt"

            If File.Exists(_InterfacePath & "\" & FileName) = True Then

                Using reader As New StreamReader(_InterfacePath & "\" & FileName)
                Dim str As String = ""
                While reader.EndOfStream = False
                    str = reader.ReadLine

                    ' Reading stops at the first blank or whitespace-only line, so any lines after
                    ' it are ignored.
                    If str.Trim = "" Then
                        Exit While
                    End If

                    Dim aryData As String()
                    ' For V01|I100|24 the fields are V01, I100 and 24. A line with fewer than
                    ' three fields makes the index access throw, which reaches the outer Catch and
                    ' rolls back every row saved so far.
                    aryData = str.Split("|"c)
                    Dim VanNo As String
                    Dim ItemCode As String
                    Dim Qty As Integer

                    VanNo = CV.String(aryData(0))

                    ItemCode = CV.String(aryData(1))
                    ' CInt accepts numeric text and rounds halves to even, so 2.5 becomes 2;
                    ' non-numeric text throws and rolls back the file.
                    Qty = CInt(aryData(2))
                    ' Zero or negative quantities are neither saved nor counted.
                    If Qty <= 0 Then

                    Else
                        STOCK.IsRecord = False
                        STOCK.VanNo = VanNo
                        STOCK.ItemCode = ItemCode
                        STOCK.OnhandQty = Qty

                        AR.Result = BusStock.Save_StockOnVan_Import(STOCK)
                        If AR.Result = True Then
                            AR.Inserted += 1
                            If AR.Inserted = 420 Then
                                MessageBox.Show(AR.Inserted, "Insert", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            ' ERR is replaced rather than appended, so only the latest failure's
                            ' text remains, and the loop goes on.
                            AR.ERR = BusStock.ERR
                        End If
                    End If
                End While
                End Using

            End If
            ' Result is not set to True on this path.
            BusStock.COMMIT_TRANS()
        Catch ex As Exception
            AR.Result = False
            AR.ERR = BusStock.ERR
            BusStock.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            If BusStock.Exist_Transaction = True Then
                BusStock.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try

        Return AR
    End Function

    ''' <summary>
    ''' Appends one three-line entry to the error file at fileErrorPath, creating the file when
    ''' absent. Each line starts with the current date and time and then carries the row number, the
    ''' description text and the error message, in that order. Failures while writing are shown in a
    ''' message box and not passed on, so logging does not interrupt the import that called it.
    ''' </summary>
    Private Shared Function SaveErrorFile(ByVal fileOriginalPath As String, ByVal fileErrorPath As String, ByVal intLineError As Integer, ByVal ErrorMessage As String, ByVal Text As String) As String
        Try

            Dim fw As FileStream
            Dim sw As StreamWriter
            ' A missing file is created; an existing one is opened for append, so earlier entries
            ' from this run and previous runs are kept.
            If File.Exists(fileErrorPath) = False Then
                fw = New FileStream(fileErrorPath, FileMode.Create)
                sw = New StreamWriter(fw, System.Text.Encoding.Default)
            Else
                fw = New FileStream(fileErrorPath, FileMode.Append)
                sw = New StreamWriter(fw, System.Text.Encoding.Default)

            End If

            ' An entry for row 7 reads date-time Line :7, then date-time Text : with the
            ' description, then date-time Error : with the message.
            sw.WriteLine(CurrentDate & "-" & CurrentTime_HHmmss & " Line :" & intLineError.ToString)
            sw.WriteLine(CurrentDate & "-" & CurrentTime_HHmmss & " Text :" & Text)
            sw.WriteLine(CurrentDate & "-" & CurrentTime_HHmmss & " Error :" & ErrorMessage)
            sw.Close()

            sw.Close()
            fw.Close()
            fw.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveErrorFile")
        End Try
    End Function

    ''' <summary>
    ''' Imports purchase-order headers from xFileName and then the matching detail files. The header
    ''' file is read twice through a | delimited TextFieldParser, first to count records for the
    ''' progress bar and then to write one receiving header per record with a new running number.
    ''' Nothing in this method commits the headers: each detail file found goes to Import_PO_Detail
    ''' on the same Transac, whose commit saves headers and lines together, and the Finally block
    ''' rolls back a transaction that is still open.
    ''' </summary>
    Friend Shared Function Import_PO_Header(ByRef iProgress As System.Windows.Forms.ProgressBar, ByRef iWork As System.Windows.Forms.Label, ByVal xFileName As String) As ImportData.AffectRow
        Dim ErrorPath As String
        Dim ARD As New ImportData.AffectRow
        Dim HType As New Transac.TransacHeaderType
        Dim TRANS As New Transac
        Dim UOFITEM As New UnitOfItem
        Dim SONVAN As New StockOnVan
        Dim DNUM As New DocNumber
        Dim SYCONF As New SysConf

        Dim AR As New ImportData.AffectRow

        Dim RunNo As String = ""
        TRANS.BEGIN_TRANS()
        Try
            ' Errors go to header.err in the interface folder and are appended across runs.
            ErrorPath = _InterfacePath & "\header.err"
            ' Both parsers below read the file named header in the interface folder, the name
            ' passed to ImportData.Create_Temp_File together with xFileName.
            ImportData.Create_Temp_File(_InterfacePath, "header", xFileName)

            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                _InterfacePath & "\header", System.Text.Encoding.UTF8)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters("|")

                ' Counting pass: each ReadFields call consumes one record without using it, so
                ' AR.Total becomes the record count that sets the progress Maximum.
                While Not MyReader.EndOfData
                    MyReader.ReadFields()
                    AR.Total += 1

                    System.Windows.Forms.Application.DoEvents()
                End While
            End Using

            iProgress.Maximum = AR.Total
            iProgress.Value = 0

            ' Second pass over the same file, this time writing a header for each record.
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                _InterfacePath & "\header", System.Text.Encoding.UTF8)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters("|")
                Dim currentRow As String()

                'Loop through all fields in the file. 
                'If any lines are corrupt, report an error and continue parsing. 
                While Not MyReader.EndOfData
                    Try
                        ' AR.Count is the 1-based record number used in error entries.
                        AR.Count += 1
                        currentRow = MyReader.ReadFields

                        ' Every record gets its own document number from the Received_Supplier
                        ' series, using the branch that TRANS.Get_BranchCode returns without
                        ' arguments.
                        RunNo = DNUM.GenDocNo(TRANS.Get_BranchCode, DocNumber.TransactionType.Received_Supplier, True, 1)

                        HType.DocNo = RunNo
                        HType.TransacType = "A"
                        HType.DocDate = CurrentDate
                        HType.DocTime = CurrentTime_HHmm
                        ' Columns are zero-based: 3 reference invoice, 4 its date, 5 VAT flag, 6
                        ' customer, 7 ship date, 10 to 12 discount percent, discount amount and
                        ' total after discount, 13 credit balance, 14 VAT total, 15 net total, 16
                        ' note. A record with fewer than 17 fields throws on the index, and the
                        ' outer Catch rolls back.
                        HType.RefInvNo = currentRow(3)
                        HType.RefInvDate = CV.StringYYYYMMDD(currentRow(4), "/")
                        HType.ShipDate = currentRow(7)
                        ' CreditLimit is the ShipDate text from its second character onwards,
                        ' passed through CV.Integer; for a ShipDate of X30 that is 30. An empty
                        ' ShipDate makes Substring throw.
                        HType.CreditLimit = CV.Integer(HType.ShipDate.Substring(1))
                        HType.CreditBalance = CV.Double(currentRow(13))
                        ' Source is fixed to 1 and destination to the first warehouse code;
                        ' SalesNo is left empty.
                        HType.FromVanNo = "1"   'Supplier vanno
                        HType.CustNo = currentRow(6)
                        HType.VanNo = TRANS.Get_First_WHCode
                        HType.SalesNo = ""
                        HType.CompanyID = TRANS.Get_CompanyID()
                        HType.BranchCode = TRANS.Get_BranchCode()

                        ' Column 5 equal to 2 selects EV; any other value, blank included, selects
                        ' IV.
                        If currentRow(5).Equals("2") Then
                            HType.VatType = "EV"
                        Else
                            HType.VatType = "IV"
                        End If

                        ' A positive discount percent means column 11 is the percent-based amount;
                        ' otherwise column 11 is a fixed discount. Only one of DiscPerAmt and
                        ' DiscBaht is non-zero.
                        HType.DiscPer = CV.Double(currentRow(10))
                        If HType.DiscPer > 0 Then
                            HType.DiscPerAmt = CV.Double(currentRow(11))
                            HType.DiscBaht = 0.0
                        Else
                            HType.DiscBaht = CV.Double(currentRow(11))
                            HType.DiscPerAmt = 0.0
                        End If

                        HType.TotalAfterDisc = CV.Double(currentRow(12))
                        HType.VatTotal = CV.Double(currentRow(14))
                        HType.NetTotal = CV.Double(currentRow(15))

                        HType.DocStatus = "N"
                        HType.Note = currentRow(16)

                        ' TotalBeforeDisc is rebuilt from the after-discount total: 900 after
                        ' discount with DiscPerAmt 100 gives 1000.
                        HType.TotalBeforeDisc = HType.TotalAfterDisc + HType.DiscPerAmt + HType.DiscBaht

                        HType.Approved = 1
                        HType.UpdateStk = 1

                        ' On success the running number is recorded; on failure the error file
                        ' gets the reference invoice, the transaction is rolled back and the
                        ' method ends before any detail file is read.
                        If TRANS.AddTransacHeader_Import(HType) = 1 Then
                            AR.Inserted += 1
                            DNUM.UpdateDocNo_Import(RunNo, DocNumber.TransactionType.Received_Supplier)
                        Else
                            AR.ERR = TRANS.ERR
                            SaveErrorFile("", ErrorPath, AR.Count, AR.ERR, "Ref.Document : " & HType.RefInvNo)
                            TRANS.ROLLBACK_TRANS()
                            Exit Function

                        End If

                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        ' A malformed record shows a message, rolls back every header written so
                        ' far and ends the import.
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        TRANS.ROLLBACK_TRANS()
                        Exit Function
                    End Try
                    System.Windows.Forms.Application.DoEvents()
                End While
            End Using

            ' Detail files are found by the fixed pattern SORD_I_SD*.txt in the interface folder,
            ' independent of xFileName.
            Dim files As String() = System.IO.Directory.GetFiles(_InterfacePath, "SORD_I_SD*.txt")
            If files.Count > 0 Then
                For Each file As String In files
                    iWork.Text = "<PO Detail Data>"
                    ' The first detail import commits the transaction, so each later file gets a
                    ' fresh one begun here.
                    If TRANS.Exist_Transaction = False Then
                        TRANS.BEGIN_TRANS()
                    End If
                    ' TRANS is handed over so the lines join the headers' transaction; the loop
                    ' stops at the first detail file whose import returns Result False.
                    ARD = Import_PO_Detail(iProgress, TRANS, file)
                    AR.Result = ARD.Result
                    If AR.Result = False Then

                        Exit For
                    End If
                Next
            End If


        Catch ex As Exception
            ' Any uncommitted headers are rolled back; ERR takes the Transac error text and the
            ' exception text goes to the message box.
            AR.Result = False
            AR.ERR = TRANS.ERR
            TRANS.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_PO_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' A transaction still open here, such as headers with no detail file, is rolled back
            ' and Result forced to False.
            If TRANS.Exist_Transaction = True Then

                AR.Result = False
                TRANS.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

    ''' <summary>
    ''' Imports purchase-order lines from xFileName into the transaction TransacObj already holds
    ''' open. Each record is tied to its header through the reference in column 2, checked against
    ''' the item's units, turned into a base-unit quantity, amount, VAT and discount, written as a
    ''' detail line and added to stock. Any failing record rolls back the whole transaction, headers
    ''' included; reaching the end commits it.
    ''' </summary>
    Friend Shared Function Import_PO_Detail(ByRef iProgress As System.Windows.Forms.ProgressBar, ByRef TransacObj As Transac, ByVal xFileName As String) As ImportData.AffectRow
        Dim ErrorPath As String
        Dim DType As New Transac.TransacDetailType
        Dim UOFITEM As New UnitOfItem
        Dim SONVAN As New StockOnVan
        Dim DNUM As New DocNumber
        Dim SYCONF As New SysConf

        Dim AR As New ImportData.AffectRow
        Dim DocNo As String = ""

        Dim UpdateStockDocNo As String = ""
        Dim VatRate As Double = 0.0
        ' No BEGIN_TRANS here: the caller supplies TransacObj with a transaction open, as
        ' Import_PO_Header does.
        Try

            ' Errors go to detail.err, and records are read from the file named detail that
            ' Create_Temp_File prepares from xFileName.
            ErrorPath = _InterfacePath & "\detail.err"
            ImportData.Create_Temp_File(_InterfacePath, "detail", xFileName)

            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                _InterfacePath & "\detail", System.Text.Encoding.UTF8)


                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters("|")

                ' Same counting pass as in Import_PO_Header, sizing the progress bar.
                While Not MyReader.EndOfData
                    MyReader.ReadFields()
                    AR.Total += 1

                    System.Windows.Forms.Application.DoEvents()
                End While
            End Using

            iProgress.Maximum = AR.Total
            iProgress.Value = 0

            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                _InterfacePath & "\detail", System.Text.Encoding.UTF8)


                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters("|")
                Dim currentRow As String()

                'Loop through all fields in the file. 
                'If any lines are corrupt, report an error and continue parsing. 
                While Not MyReader.EndOfData
                    Try
                        AR.Count += 1
                        currentRow = MyReader.ReadFields


                        ' Get_Header_by_RefNo fills DocNo, UpdateStockDocNo and VatRate for the
                        ' reference in column 2. These variables are declared outside the loop, so
                        ' each call starts with the previous record's values in them.
                        TransacObj.Get_Header_by_RefNo(DocNo, UpdateStockDocNo, VatRate, currentRow(2))

                        ' An empty DocNo means no header was found for the reference; the record
                        ' is logged and everything, headers included, is rolled back.
                        If DocNo.Equals("") Then
                            SaveErrorFile("", ErrorPath, AR.Count, "Header document not found.", "Ref.Document : " & currentRow(2))
                            TransacObj.ROLLBACK_TRANS()
                            Exit Function
                        End If

                        DType.DocNo = DocNo
                        DType.TransacType = "A"
                        ' Line number and item code come from the file, and column 13 equal to Y
                        ' marks the line as free.
                        DType.Seq = CV.Integer(currentRow(3))
                        DType.ItemCode = currentRow(0)

                        If currentRow(13).Equals("Y") Then
                            DType.IsFree = 1
                        Else
                            DType.IsFree = 0
                        End If
                        DType.InvNumber = currentRow(2)
                        DType.InvDate = CV.StringYYYYMMDD(currentRow(4), "/")
                        ' KeyInQty is rounded by CInt, which rounds halves to even, so 2.5 becomes
                        ' 2 and 3.5 becomes 4.
                        DType.KeyInQty = CInt(CV.Double(currentRow(6)))
                        DType.UnitCode = currentRow(7)
                        DType.UnitFactor = CV.Double(currentRow(8))

                        ' An item-unit pair missing from the unit table stops the import: the
                        ' error file and a message box both name the unit, stock reference and
                        ' item, and the transaction is rolled back.
                        If Not UOFITEM.Exist_UnitOfItem(DType.ItemCode, DType.UnitCode) = True Then
                            AR.ERR = "Invalid the unitcode>>'" & DType.UnitCode & "'"
                            SaveErrorFile("", ErrorPath, AR.Count, AR.ERR, "Update Stock : " & UpdateStockDocNo & " ,ItemCode : " & DType.ItemCode)
                            TransacObj.ROLLBACK_TRANS()
                            MessageBox.Show(AR.ERR & vbNewLine & "Update Stock : " & UpdateStockDocNo & " ,Ref.Document : " & DType.InvNumber & " ,ItemCode : " & DType.ItemCode, "Unit Code", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If
                        ' A zero factor from the file is replaced by the stored factor for the
                        ' item and unit. An EA unit code is first swapped for a fixed unit code,
                        ' so the lookup and the saved line both use the swapped code.
                        If DType.UnitFactor.Equals(0.0F) Then
                            If DType.UnitCode.Trim.Equals("EA") Then
                                DType.UnitCode = "ª¹"
                            End If
                            DType.UnitFactor = UOFITEM.Get_UnitFactor_Import(DType.ItemCode, DType.UnitCode)
                        End If


                        DType.Price = CV.Double(currentRow(9))
                        DType.NetAmount = CV.Double(currentRow(12))
                        ' VAT is the net amount times the header's rate taken as a percentage:
                        ' NetAmount 1000 at VatRate 7 gives 70.
                        DType.VatAmount = DType.NetAmount * (VatRate / 100)
                        ' Quantity is converted to base units: KeyInQty 3 with UnitFactor 12 gives
                        ' Qty 36, and with Price 10 the Amount is 360.
                        DType.Qty = CInt(DType.KeyInQty * DType.UnitFactor)
                        DType.Amount = DType.Qty * DType.Price


                        DType.RTypeCode = "G"

                        ' The line discount is the gap between the gross amount and the file's
                        ' net: Amount 360 and NetAmount 330 give ItemDisc 30, stored wholly as
                        ' ItemDiscBaht with the percent fields at 0.
                        DType.ItemDisc = DType.Amount - DType.NetAmount
                        DType.DiscLevel1 = 0.0
                        DType.ItemDiscPerAmt = 0.0
                        DType.ItemDiscBaht = DType.ItemDisc

                        ' After the line is written, stock for the item rises by Qty at the
                        ' location named by UpdateStockDocNo from the header lookup; a failed save
                        ' logs, rolls back and ends the import.
                        If TransacObj.AddTransacDetail_Import(DType) = 1 Then

                            Dim oStock As New StockOnVan.StockOnVanType
                            oStock = SONVAN.Get_StockOnVan(UpdateStockDocNo, DType.ItemCode)
                            oStock.OnhandQty += DType.Qty
                            AR.Result = SONVAN.Save_StockOnVan_Import(oStock)
                            If AR.Result = True Then
                            Else
                                AR.ERR = SONVAN.ERR
                                SaveErrorFile("", ErrorPath, AR.Count, AR.ERR, "Update Stock : " & UpdateStockDocNo & " ,ItemCode : " & DType.ItemCode)
                                TransacObj.ROLLBACK_TRANS()
                                Exit Function
                            End If

                        Else
                            AR.ERR = TransacObj.ERR
                            SaveErrorFile("", ErrorPath, AR.Count, AR.ERR, "Ref.Document : " & DocNo & " ,ItemCode : " & DType.ItemCode)
                            TransacObj.ROLLBACK_TRANS()
                            Exit Function
                        End If

                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        MessageBox.Show("Line " & ex.Message & " is not valid and will be skipped.")
                        TransacObj.ROLLBACK_TRANS()
                        Exit Function
                    End Try
                    System.Windows.Forms.Application.DoEvents()
                End While
            End Using
            ' This commit saves the headers from Import_PO_Header together with every line of this
            ' file.
            TransacObj.COMMIT_TRANS()
            AR.Result = True

        Catch ex As Exception
            ' The exception text is shown in a message box while ERR holds the Transac error text.
            AR.Result = False
            AR.ERR = TransacObj.ERR
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Import_PO_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Whatever the commit did not close is rolled back and Result reported as False.
            If TransacObj.Exist_Transaction = True Then
                AR.Result = False
                TransacObj.ROLLBACK_TRANS()
            End If
            iProgress.Value = 0
        End Try
        Return AR
    End Function

End Class
