' Decides which active promotions apply to one customer, with at most one promotion for each
' promotion type. Get_Promotion walks four fixed types in turn. For each type it reads the
' approved, in-date headers through Select_Promotion_Header and asks Exist_Customer about each
' header until one matches. Exist_Customer turns the promotion's PromProperty rows into filters on
' a count query over the customer table, and it uses Exist_PromProperty and
' Exist_CustomerAttribute to decide which filters to add. Every query goes through the shared
' Command text, so each helper sets Command and runs it before the next helper overwrites it.
Imports System.Collections.ObjectModel
Public Class Customer_Promotion_Attribute : Inherits Database
    ''' <summary>
    ''' Each query below is built by assigning this property just before its Execute_Scalar_Integer
    ''' or Fill_DataTable call, so a helper called between the assignment and the run would replace
    ''' the text.
    ''' </summary>
    Private Property Command() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Dim DS As New DataSet
    ''' <summary>
    ''' Set once by the constructor, and used by Get_Promotion as the customer for every check.
    ''' </summary>
    Dim CustNo As String
    Structure Customer_PromotionX
        Dim PromType As String
        Dim PromNo As String
    End Structure
    ''' <summary>
    ''' Get_Promotion fills this field and returns it, so a second call adds its matches after the
    ''' entries left by the first.
    ''' </summary>
    Public Customer_Promotion As New Collection(Of Customer_PromotionX)
    Public Sub New(ByVal _CustNo As String)
        CustNo = _CustNo
    End Sub
    ''' <summary>
    ''' The result holds at most four entries, in the order DCI, DCG, FRI, FRG. For example, if the
    ''' DCI headers come back as P1 then P2 and the customer qualifies for both, only P1 is added
    ''' for DCI.
    ''' </summary>
    Public Function Get_Promotion() As Collection(Of Customer_PromotionX)
        Dim PromNo As String
        Dim PromType As String
        Try
            Dim dtHeader As New DataTable
            Dim CustPromotion As New Customer_PromotionX

            ' The four blocks that follow differ only in the type code. Each one reuses dtHeader
            ' and CustPromotion.
            PromType = "DCI"
            dtHeader = Select_Promotion_Header(PromType)
            For Each DR As DataRow In dtHeader.Rows
                PromNo = CV.String(DR("PromNo"))
                If Exist_Customer(PromType, PromNo, CustNo) Then
                    ' A new structure is made for each match before it is added, so the values
                    ' stored in the collection are set from this match.
                    CustPromotion = New Customer_PromotionX
                    CustPromotion.PromNo = PromNo
                    CustPromotion.PromType = PromType
                    Customer_Promotion.Add(CustPromotion)
                    ' Stopping at the first qualifying header means the header with the lowest
                    ' Ordering, as sorted by Select_Promotion_Header, wins for this type.
                    Exit For
                End If
            Next
            PromType = "DCG"
            dtHeader = Select_Promotion_Header(PromType)
            For Each DR As DataRow In dtHeader.Rows
                PromNo = CV.String(DR("PromNo"))
                If Exist_Customer(PromType, PromNo, CustNo) Then
                    CustPromotion = New Customer_PromotionX
                    CustPromotion.PromNo = PromNo
                    CustPromotion.PromType = PromType
                    Customer_Promotion.Add(CustPromotion)
                    Exit For
                End If
            Next
            PromType = "FRI"
            dtHeader = Select_Promotion_Header(PromType)
            For Each DR As DataRow In dtHeader.Rows
                PromNo = CV.String(DR("PromNo"))
                If Exist_Customer(PromType, PromNo, CustNo) Then
                    CustPromotion = New Customer_PromotionX
                    CustPromotion.PromNo = PromNo
                    CustPromotion.PromType = PromType
                    Customer_Promotion.Add(CustPromotion)
                    Exit For
                End If
            Next
            PromType = "FRG"
            dtHeader = Select_Promotion_Header(PromType)
            For Each DR As DataRow In dtHeader.Rows
                PromNo = CV.String(DR("PromNo"))
                If Exist_Customer(PromType, PromNo, CustNo) Then
                    CustPromotion = New Customer_PromotionX
                    CustPromotion.PromNo = PromNo
                    CustPromotion.PromType = PromType
                    Customer_Promotion.Add(CustPromotion)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' An error in one block skips the blocks after it, and the collection is still
            ' returned with whatever was added before the error.
            MessageBox.Show(ex.Message, "Get_Promotion")
        End Try
        Return Customer_Promotion
    End Function
    Private Function SqlText(ByVal Value As String) As String
        ' Doubles single quotes so a value can sit inside a quoted SQL literal. For example,
        ' O'Neil becomes O''Neil.
        Return Replace(Value, "'", "''")
    End Function
    ''' <summary>
    ''' The function's own return variable is used as a scratch flag for each property test along
    ''' the way. Only the final count at the end decides the result.
    ''' </summary>
    Function Exist_Customer(ByVal xPromType As String, ByVal xPromNo As String, ByVal xCustNo As String) As Boolean
        Exist_Customer = False
        Try
            Dim SQL As String = ""

            ' The base query counts only the one customer row. Each added clause ANDs a condition
            ' onto it, so a count above zero means the customer passed every filter.
            SQL = " SELECT COUNT(CustNo) " & _
                    "FROM customer " & _
                    "WHERE CustNo = '" & SqlText(xCustNo) & "'"

            ' When the promotion has SPC rows, only the explicit CustPromotion list decides. The
            ' branch, region, area, province, shop type, pay type, attribute and PromExclude
            ' filters are all skipped.
            Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "SPC")
            If Exist_Customer Then
                SQL &= " AND CustNo IN (SELECT DISTINCT CustNo " & _
                                        "FROM CustPromotion " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "')"
            Else
                'Branch
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "BR")
                ' Each location or type code adds its filter only when the promotion has rows with
                ' that TableCode, and a code with no rows leaves that column unrestricted. For
                ' example, a promotion with only BR and PT rows restricts BranchCode and PayType
                ' and nothing else.
                If Exist_Customer Then
                    SQL &= " AND BranchCode IN (SELECT DISTINCT DataCode " & _
                                        "FROM PromProperty " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                                        "AND TableCode = 'BR')"
                End If
                'Region
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "RE")
                If Exist_Customer Then
                    SQL &= " AND RegionCode IN (SELECT DISTINCT DataCode " & _
                                        "FROM PromProperty " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                                        "AND TableCode = 'RE')"
                End If
                'Area
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "AR")
                If Exist_Customer Then
                    SQL &= " AND AreaCode IN (SELECT DISTINCT DataCode " & _
                                        "FROM PromProperty " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                                        "AND TableCode = 'AR')"
                End If
                'Province
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "PR")
                If Exist_Customer Then
                    SQL &= " AND ProvCode IN (SELECT DISTINCT DataCode " & _
                                        "FROM PromProperty " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                                        "AND TableCode = 'PR')"
                End If
                'ShopType
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "SH")
                If Exist_Customer Then
                    SQL &= " AND ShopTypeCode IN (SELECT DISTINCT DataCode " & _
                                        "FROM PromProperty " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                                        "AND TableCode = 'SH')"
                End If
                'PayType
                Exist_Customer = Exist_PromProperty(xPromType, xPromNo, "PT")
                If Exist_Customer Then
                    SQL &= " AND PayType IN (SELECT DISTINCT DataCode " & _
                                        "FROM PromProperty " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                                        "AND TableCode = 'PT')"
                End If
                'CustomerAttribute
                Exist_Customer = Exist_CustomerAttribute(xCustNo)
                ' This filter is added only when the customer has attribute rows, so a customer
                ' without attributes is never checked here. It restricts only a promotion that has
                ' property rows of an attribute table (AttributeTable), and then compares TableCode
                ' joined to DataCode against every PromProperty row of the promotion, whatever its
                ' TableCode; for example "SH" and "01" both become "SH01".
                If Exist_Customer Then
                    ' The two ? markers are positional ODBC parameters, while every other value in
                    ' the query is inlined through SqlText.
                    SQL &= " AND (NOT EXISTS (SELECT 1 FROM PromProperty WHERE PromType = ? AND PromNo = ?" & _
                                        " AND TableCode IN (SELECT TableCode FROM AttributeTable))" & _
                                        " OR CustNo IN (SELECT DISTINCT CustNo " & _
                                        "FROM CustomerAttribute " & _
                                        "WHERE CustNo = '" & SqlText(xCustNo) & "' " & _
                                        "AND concat(TableCode , DataCode) IN (" & _
                                                                                "SELECT DISTINCT(concat(TableCode , DataCode)) " & _
                                                                                "FROM PromProperty " & _
                                                                                "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                                                                "AND PromNo = '" & SqlText(xPromNo) & "'" & _
                                                                                ")))"
                    ' This call comes after the last helper query of this method, so only the
                    ' final count runs with these two values bound.
                    Set_Parameters(xPromType, xPromNo)
                End If
                ' The exclusion applies to every promotion without SPC rows, whatever other
                ' filters were added.
                SQL &= " AND CustNo NOT IN (SELECT DISTINCT CustNo " & _
                                        "FROM PromExclude " & _
                                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                                        "AND PromNo = '" & SqlText(xPromNo) & "')"
            End If
            Command = SQL

            ' Any count above zero means the customer row survived all the clauses.
            If Execute_Scalar_Integer(False) > 0 Then
                Exist_Customer = True
            Else
                Exist_Customer = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_Customer")
            ' A failed query reports the error and treats the customer as not qualifying, so
            ' Get_Promotion moves on to the next header.
            Exist_Customer = False
        Finally
            ' This runs on both success and error, so the values bound for the attribute filter
            ' never reach the next query this object runs.
            ODBC_Command.Parameters.Clear()
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the promotion has at least one PromProperty row with the given TableCode.
    ''' If the query fails, Count keeps its default of zero, so the result is False after the
    ''' message.
    ''' </summary>
    Private Function Exist_PromProperty(ByVal xPromType As String, ByVal xPromNo As String, ByVal xTableCode As String) As Boolean
        Dim Count As Integer

        Try
            Command = " SELECT count(*) " & _
                        "FROM PromProperty " & _
                        "WHERE PromType = '" & SqlText(xPromType) & "' " & _
                        "AND PromNo = '" & SqlText(xPromNo) & "' " & _
                        "AND TableCode = '" & SqlText(xTableCode) & "'"
            Count = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_PromProperty")
        End Try
        If Count > 0 Then
            Exist_PromProperty = True
        Else
            Exist_PromProperty = False
        End If

    End Function
    ''' <summary>
    ''' Works the same way as Exist_PromProperty, but for the customer's rows in CustomerAttribute.
    ''' A failed query likewise yields False.
    ''' </summary>
    Public Function Exist_CustomerAttribute(ByVal xCustNo As String) As Boolean
        Dim Count As Integer

        Try
            Command = " SELECT count(CustNo) " & _
                        "FROM CustomerAttribute " & _
                        "WHERE CustNo = '" & SqlText(xCustNo) & "'"
            Count = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exist_CustomerAttribute")
        End Try
        If Count > 0 Then
            Exist_CustomerAttribute = True
        Else
            Exist_CustomerAttribute = False
        End If

    End Function
    ''' <summary>
    ''' Declared without a return type, so callers receive the DataTable typed as Object.
    ''' </summary>
    Private Function Select_Promotion_Header(ByVal xPromType As String)

        Dim FillTable As New DataTable
        Try
            ' A header counts as active when it is approved, has Ordering above zero, and either
            ' LANRERO.CurrentDate falls between StartDate and EndDate or Alway is 1. The date is
            ' inserted as a quoted literal, so the comparison relies on the database converting
            ' that text. The ORDER BY sets the order in which Get_Promotion tries the headers.
            Command = " SELECT P.PromType,P.PromNo,P.PromDesc,P.StartDate,P.EndDate,P.Alway,P.Priority,P.Note " & _
                        ",P.Approved,P.CreatedDate " & _
                        ",P.BudgetCode,P.AccountCode,P.SubAccountCode,P.CostCenterCode " & _
                        ",P.Ordering " & _
                        "FROM PromHeader P " & _
                        "WHERE P.PromType = '" & SqlText(xPromType) & "' " & _
                        "AND P.Approved = 1 " & _
                        "AND ('" & LANRERO.CurrentDate & "' BETWEEN P.StartDate AND P.EndDate " & _
                            "OR P.Alway = 1) " & _
                        "AND P.Ordering > 0 " & _
                        "ORDER BY P.Ordering,P.PromType,P.PromNo"
            Fill_DataTable(FillTable, "Promotion_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Promotion_Header")
        End Try
        ' FillTable is returned even after an error, so the caller's For Each gets a table rather
        ' than Nothing.
        Return FillTable

    End Function
End Class
