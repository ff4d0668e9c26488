' Module-wide state shared across the program: the database object, the Excel OleDb connection
' with its transaction and flags, the logged-in user, selected combo and lookup codes, the date
' range text and the report export choice. The Excel members are driven by mFunction:
' OpenExcelConnection builds p_xlsConnection from p_xlsstrConnection, and BeginXlsTrans,
' CommitXls, RollbackXls and cmdExecute read and reset p_xlsTransaction and p_xlsTrans together.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.DateAndTime

Module mDeclaration
#Region "Database Type and Connection Declaration"
    Friend DBObj As Database
    Public p_xlsConnection As OleDbConnection
    Public p_xlsTransaction As OleDbTransaction
    Public p_Trans As Boolean = False
    ''' <summary>
    ''' True only between BeginXlsTrans and the next CommitXls or RollbackXls; cmdExecute attaches
    ''' p_xlsTransaction only while this is set.
    ''' </summary>
    Public p_xlsTrans As Boolean = False

    ''' <summary>
    ''' Ends with "Data Source=", so OpenExcelConnection appends the workbook path directly to form
    ''' the full Jet connection string.
    ''' </summary>
    Public Const p_xlsstrConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Excel 8.0;Data Source="
    Friend Use_Exit_Message As Boolean = True
    Friend Use_Exit_Message_Approved As Boolean = False
#End Region

#Region "Logger/Message Declaration"
    Public Status_X As String
#End Region

#Region "Log in Declaration"
    Friend UserLOGObj As UserLog
    Friend Login_Account As UserAccount.UserAccountRecord
#End Region

#Region "Combo Code Declaration"
    Friend _BrancCode As String
    Friend _GMCode As String
    Friend _MGRCode As String
    Friend _SupCode As String
    Friend _SalesCode As String
    Friend _ClassCode As String
    Friend _CatCode As String
    Friend _DocNo As String
    Friend _VanNo As String
    ''' <summary>
    ''' Holds a single character, unlike the other codes in this region.
    ''' </summary>
    Public _CustCode As Char
    Public _RTypeCode As String
#End Region

#Region "LookUp Declaration"
    Friend Lp_BranchCode As String
    Friend Lp_GMCode As String
    Friend Lp_MGRCode As String
    Friend Lp_SupCode As String
    Friend Lp_SalesCode As String
    Friend Lp_ClassCode As String
    Friend Lp_CatCode As String
    Friend Lp_DocNo As String
    Friend Lp_VanNo As String
    Friend Lp_CustCode As String
    Friend Lp_Refund As String
    Friend FDate As String
    Friend TDate As String
#End Region

#Region "Export Excel Type "
    Public ChooseRpt_Excel As Boolean
    Public ChooseRpt_PDF As Boolean
#End Region

End Module
