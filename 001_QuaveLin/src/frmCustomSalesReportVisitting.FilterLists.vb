' Sets up the sales report filter form when it loads. It resets the filter labels to an "all" word
' in the current language and builds comma-joined code lists for branches, general managers,
' managers, supervisors and sales staff. It also fills the year combo, reads the company, makes
' sure an Excel output folder exists and shows the group boxes that fit OptionSelected. Each
' Load*Show method reads a lookup into the shared dt field, passes each code through CSQ and joins
' them with commas into an Lp_ field. The branch and sales lists are also copied to
' _StringBranchCode and _StringSalesNo.
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports QuaveLin.ClassConnectionDb
Imports QuaveLin.mFunction
Imports System.IO

Imports System.Linq
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports GemBox.Spreadsheet
Imports Newtonsoft.Json

Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    ' Object From Another Form

    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            ' The property can only be set; the value goes into _rptname for use elsewhere in the
            ' class.
            _rptname = value
        End Set
    End Property

    Private Sub frmCustomSalesReportVisitting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        ' Labels matching "lb*" are cleared first, so the sALL assignments below must come after
        ' this call or they would be wiped.
        Call ClearDataInForm(Me, "lb*")
        
        Call Set_Language(Me)

        If LANRERO.Use_Language = "TH" Then

            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL


        ' Each loader overwrites the shared dt field, so every list is built from its own lookup
        ' before the next call replaces dt.
        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()

        Call LoadYear()

        Call LoadCompnay()

        ' The REPORT_EXCEL folder under the startup path is created only when it is missing.
        If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
        End If


        ' A value of 0 shows gbCondition, while 7 and 8 show gbItem. A value of 46 hides the
        ' sales, supervisor, manager, GM and item boxes and shows pnlCN, leaving gbCondition
        ' unchanged. Any other value hides both gbCondition and gbItem.
        If OptionSelected = 0 Then
            gbCondition.Visible = True
            gbItem.Visible = False

        ElseIf OptionSelected = 7 Then
            gbCondition.Visible = False
            gbItem.Visible = True
        ElseIf OptionSelected = 46 Then
            'ข้อมูลลูกหนี้ค้างชำระแยกตามพื้นที่
            gbSales.Visible = False
            gbSupervisor.Visible = False
            gbManager.Visible = False
            gbGM.Visible = False
            gbItem.Visible = False
            pnlCN.Enabled = True
            pnlCN.Visible = True
        ElseIf OptionSelected = 8 Then
            gbCondition.Visible = False
            gbItem.Visible = True
        Else
            gbCondition.Visible = False
            gbItem.Visible = False
        End If

        pgbWork.Value = 0
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub LoadCompnay()
        Dim Company As New Company
        Try
            ' The ID is read first because the name lookup needs it.
            CompanyID = Company.Get_CompanyID
            CompanyName = Company.Get_CompanyName(CompanyID)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadCompnay")
        End Try
    End Sub

    ''' <summary>
    ''' Load  Year to Combo box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadYear()
        Try
            ' Adds six years, from five years before the current year through the current year,
            ' oldest first; the last item, the current year, is then selected.
            For i As Integer = Now.Year - 5 To Now.Year
                cmbYear.Items.Add(i)
            Next

            If cmbYear.Items.Count > 0 Then
                cmbYear.SelectedIndex = cmbYear.Items.Count - 1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadYear")
        End Try


    End Sub

    Private Sub LoadBranchShow()

        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim str As String = dt.Rows(i).Item("BranchCode")
            ' Each code gets a trailing comma, so codes A and B give CSQ(A),CSQ(B), plus one comma
            ' that is trimmed below.
            Lp_BranchCode += CSQ(str) & ","
        Next

        ' An empty lookup leaves the string empty, and Substring with length -1 would throw, so
        ' trimming is skipped.
        If Not Lp_BranchCode = "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
        _StringBranchCode = Lp_BranchCode

    End Sub
    ''' <summary>
    ''' Load Gm Code With no condition
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadGMShowShow()


        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim str As String = dt.Rows(i).Item("EmpCode")
            Lp_GMCode += CSQ(str) & ","
        Next

        If Not Lp_GMCode = "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)

        End If


    End Sub
    Private Sub LoadMGRShow()


        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim str As String = dt.Rows(i).Item("EmpCode")
            Lp_MGRCode += CSQ(str) & ","
        Next
        ' One extra entry built from an empty code is appended after the lookup codes, so the
        ' string is never empty and the trim below always runs.
        Lp_MGRCode += CSQ("") & ","


        If Not Lp_MGRCode = "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)

        End If


    End Sub
    Private Sub LoadSupervisorShow()


        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim str As String = dt.Rows(i).Item("EmpCode")
            Lp_SupCode += CSQ(str) & ","
        Next

        If Not Lp_SupCode = "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)

        End If


    End Sub

    Private Sub LoadSalesShow()


        Lp_SalesCode = ""
        ' The sales lookup is called with False, and the result also feeds _StringSalesNo below.
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim str As String = dt.Rows(i).Item("EmpCode")
            Lp_SalesCode += CSQ(str) & ","
        Next

        If Not Lp_SalesCode = "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)

        End If
        _StringSalesNo = Lp_SalesCode

    End Sub

End Class
