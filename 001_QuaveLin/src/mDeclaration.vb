' Holds the module-level state that the rest of the program shares. It keeps the database,
' configuration, request, SQL and logging helper objects, a resource manager, and the Excel OLE DB
' connection with its transaction flags. It also keeps the logged-in account record, two sets of
' filter and date strings, report-format flags and the main form references. The only members
' given values here are the connection constant, the Boolean flags, the account record and the Lp_
' strings; every other object and string stays Nothing until code elsewhere assigns it.
Imports System.Data.OleDb
Imports QuaveLin.mFunction

Module mDeclaration
    '#################################################################################
    '## Database Class
    '#################################################################################
    Friend DBObj As Database
    Friend DBMObj As DBM
    Friend SysConfObj As SysConf
    Friend RequestObj As Request
    Friend RM As System.Resources.ResourceManager

    '#################################################################################
    '## p_xlsConnection is for Excel Connection
    '#################################################################################
    Public Const p_xlsstrConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;" _
          & "Extended Properties=Excel 8.0;" & "Data Source="
    Public p_xlsConnection As OleDbConnection
    Public p_xlsTransaction As OleDbTransaction
    ''' <summary>
    ''' Both transaction flags start False, meaning no transaction is open.
    ''' </summary>
    Public p_xlsTrans As Boolean = False
    Public p_Trans As Boolean = False
    Public Status_X As String

    Friend Use_Exit_Message As Boolean = True
    Friend Use_Exit_Message_Approved As Boolean = True
    ''' <summary>
    ''' Created eagerly so the filter functions in mdlFunction can read GroupID, EmpCode and UserID
    ''' from it before any login fills it.
    ''' </summary>
    Friend Login_Account As UserAccount.UserAccountRecord = New UserAccount.UserAccountRecord
    Friend SQLServerObj As SQLServer
    Friend InterfaceObj As SQLInterface
    Friend UserLOGObj As UserLog
    '-----------------------------------------------------------------------------
    Friend Lp_BranchCode As String = ""
    Friend Lp_GMCode As String = ""
    Friend Lp_MGRCode As String = ""
    Friend Lp_SupCode As String = ""
    Friend Lp_SalesCode As String = ""
    Friend Lp_ClassCode As String = ""
    Friend Lp_CatCode As String = ""
    Friend Lp_DocNo As String = ""
    Friend Lp_VanNo As String = ""
    Friend Lp_CustCode As String = ""
    Friend Lp_Refund As String = ""
    Friend Lp_WHCode As String = ""
    Friend Lp_ShopTypeCode As String = ""
    '-----------------------------------------------------------------------------
    Friend _BrancCode As String
    Friend _GMCode As String
    Friend _MGRCode As String
    Friend _SupCode As String
    Friend _SalesCode As String
    Friend _ClassCode As String
    Friend _CatCode As String
    Friend _DocNo As String
    Friend _VanNo As String
    Public _CustCode As String
    Public _RTypeCode As String
    Friend IsFilterSearchByCode As Boolean
    Friend isAll As Boolean
    Friend FDate As String
    Friend TDate As String
    '-----------------------------------------------------------------------------
    Public ChooseRpt_Excel As Boolean
    Public ChooseRpt_PDF As Boolean

    '#################################################################################
    '## Regis Files
    '#################################################################################
    Public FormLogin As frmLogin
    Public FormMDIMain As frmMDIMain
    Public fRegister As frmRegister

End Module
