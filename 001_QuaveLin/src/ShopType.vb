''' <summary>
''' Reads and writes rows of the ShopType table. Each row holds a code, a name, a DiscSeq value and
''' eighteen promotion columns, all mirrored as strings by ShopTypeType. Every method builds one SQL
''' text and stores it through the statement property into the inherited sSqlCmdText. It then calls
''' an inherited executor or Fill_DataSet, and row counts come back through the inherited
''' recordAffect field. AddShopType, EditShopType, DeleteShopType and UpdateDiscSeq log the
''' statement through LANRERO.Save_Log when rows change, while the _Import variants neither log nor
''' show a message box and leave the failure text in ERR instead.
''' </summary>
Public Class ShopType
    Inherits Database
    ''' <summary>
    ''' Every query in this class goes through this property. The inherited helpers below receive no
    ''' SQL argument, so the text must be assigned here before each Execute_ or Fill_DataSet call,
    ''' and each assignment replaces the previous one.
    ''' </summary>
    Private Property statement() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the message of the last exception caught by an _Import method. Nothing clears it on
    ''' success, so read it only right after one of those methods returns False.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property
    Private _ERR As String

    ''' <summary>
    ''' One ShopType row as flat strings, one field per column. It is passed ByVal to the methods
    ''' below, so they work on a copy and cannot change the caller's record.
    ''' </summary>
    Public Structure ShopTypeType

        Dim ShopTypeCode As String
        Dim ShopTypeName As String
        Dim DiscSeq As String
        Dim DiscPromByItem1 As String
        Dim DiscPromByItem2 As String
        Dim DiscPromByItem3 As String
        Dim DiscPromByGroup1 As String
        Dim DiscPromByGroup2 As String
        Dim DiscPromByGroup3 As String
        Dim FreeItemPromByItem1 As String
        Dim FreeItemPromByItem2 As String
        Dim FreeItemPromByItem3 As String
        Dim FreeItemPromByGroup1 As String
        Dim FreeItemPromByGroup2 As String
        Dim FreeItemPromByGroup3 As String
        Dim DirectShipPromByItem1 As String
        Dim DirectShipPromByItem2 As String
        Dim DirectShipPromByItem3 As String
        Dim DirectShipPromByGroup1 As String
        Dim DirectShipPromByGroup2 As String
        Dim DirectShipPromByGroup3 As String

        Friend CompanyID As String

    End Structure

    ''' <summary>
    ''' Inserts one row with all 21 columns, listed in the same order as the VALUES. There is no
    ''' existence check here, and Exist_ShopType can be called first. It returns the affected count,
    ''' normally 1, or 0 after any exception, which is shown in a message box rather than rethrown.
    ''' </summary>
    Public Function AddShopType(ByVal record As ShopTypeType) As Int16

        Try

            statement = "INSERT INTO ShopType(" & _
                        "ShopTypeCode, ShopTypeName, DiscSeq, " & _
                        "DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, " & _
                        "DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3, " & _
                        "FreeItemPromByItem1, FreeItemPromByItem2, FreeItemPromByItem3, " & _
                        "FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3, " & _
                        "DirectShipPromByItem1, DirectShipPromByItem2, DirectShipPromByItem3, " & _
                        "DirectShipPromByGroup1, DirectShipPromByGroup2, DirectShipPromByGroup3) " & _
                        "VALUES(" & CSQ(record.ShopTypeCode) & ", " & CSQ(record.ShopTypeName) & ", " & CSQ(record.DiscSeq) & ", " & _
                        CSQ(record.DiscPromByItem1) & ", " & CSQ(record.DiscPromByItem2) & ", " & CSQ(record.DiscPromByItem3) & ", " & _
                        CSQ(record.DiscPromByGroup1) & ", " & CSQ(record.DiscPromByGroup2) & ", " & CSQ(record.DiscPromByGroup3) & ", " & _
                        CSQ(record.FreeItemPromByItem1) & ", " & CSQ(record.FreeItemPromByItem2) & ", " & CSQ(record.FreeItemPromByItem3) & ", " & _
                        CSQ(record.FreeItemPromByGroup1) & ", " & CSQ(record.FreeItemPromByGroup2) & ", " & CSQ(record.FreeItemPromByGroup3) & ", " & _
                        CSQ(record.DirectShipPromByItem1) & ", " & CSQ(record.DirectShipPromByItem2) & ", " & CSQ(record.DirectShipPromByItem3) & ", " & _
                        CSQ(record.DirectShipPromByGroup1) & ", " & CSQ(record.DirectShipPromByGroup2) & ", " & CSQ(record.DirectShipPromByGroup3) & ")"


            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                ' Logs only after a real insert. Here the second numeric flag is 1, while
                ' EditShopType and UpdateDiscSeq set the third and DeleteShopType the fourth.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", statement, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not add new record to shoptype!" & _
                            ControlChars.NewLine & ex.Message, "AddShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try

        Return recordAffect

    End Function
    ''' <summary>
    ''' Runs the same insert as AddShopType but for import. It returns True only when at least one
    ''' row was inserted and writes no log. On an exception it stores the message in _ERR for the
    ''' caller to read through ERR instead of showing a dialog.
    ''' </summary>
    Public Function AddShopType_Import(ByVal record As ShopTypeType) As Boolean

        Try

            statement = "INSERT INTO ShopType(" & _
                        "ShopTypeCode, ShopTypeName, DiscSeq, " & _
                        "DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, " & _
                        "DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3, " & _
                        "FreeItemPromByItem1, FreeItemPromByItem2, FreeItemPromByItem3, " & _
                        "FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3, " & _
                        "DirectShipPromByItem1, DirectShipPromByItem2, DirectShipPromByItem3, " & _
                        "DirectShipPromByGroup1, DirectShipPromByGroup2, DirectShipPromByGroup3) " & _
                        "VALUES(" & CSQ(record.ShopTypeCode) & ", " & CSQ(record.ShopTypeName) & ", " & CSQ(record.DiscSeq) & ", " & _
                        CSQ(record.DiscPromByItem1) & ", " & CSQ(record.DiscPromByItem2) & ", " & CSQ(record.DiscPromByItem3) & ", " & _
                        CSQ(record.DiscPromByGroup1) & ", " & CSQ(record.DiscPromByGroup2) & ", " & CSQ(record.DiscPromByGroup3) & ", " & _
                        CSQ(record.FreeItemPromByItem1) & ", " & CSQ(record.FreeItemPromByItem2) & ", " & CSQ(record.FreeItemPromByItem3) & ", " & _
                        CSQ(record.FreeItemPromByGroup1) & ", " & CSQ(record.FreeItemPromByGroup2) & ", " & CSQ(record.FreeItemPromByGroup3) & ", " & _
                        CSQ(record.DirectShipPromByItem1) & ", " & CSQ(record.DirectShipPromByItem2) & ", " & CSQ(record.DirectShipPromByItem3) & ", " & _
                        CSQ(record.DirectShipPromByGroup1) & ", " & CSQ(record.DirectShipPromByGroup2) & ", " & CSQ(record.DirectShipPromByGroup3) & ")"


            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Rewrites every column except ShopTypeCode, which only selects the row. An unknown code
    ''' updates nothing, so the method returns 0 without logging, the same value a failure returns
    ''' after its message box.
    ''' </summary>
    Public Function EditShopType(ByVal record As ShopTypeType) As Int16

        Try

            statement = "UPDATE ShopType SET " & _
                        "ShopTypeName = " & CSQ(record.ShopTypeName) & ", " & _
                        "DiscSeq = " & CSQ(record.DiscSeq) & ", " & _
                        "DiscPromByItem1 = " & CSQ(record.DiscPromByItem1) & ", " & _
                        "DiscPromByItem2 = " & CSQ(record.DiscPromByItem2) & ", " & _
                        "DiscPromByItem3 = " & CSQ(record.DiscPromByItem3) & ", " & _
                        "DiscPromByGroup1 = " & CSQ(record.DiscPromByGroup1) & ", " & _
                        "DiscPromByGroup2 = " & CSQ(record.DiscPromByGroup2) & ", " & _
                        "DiscPromByGroup3 = " & CSQ(record.DiscPromByGroup3) & ", " & _
                        "FreeItemPromByItem1 = " & CSQ(record.FreeItemPromByItem1) & ", " & _
                        "FreeItemPromByItem2 = " & CSQ(record.FreeItemPromByItem2) & ", " & _
                        "FreeItemPromByItem3 = " & CSQ(record.FreeItemPromByItem3) & ", " & _
                        "FreeItemPromByGroup1 = " & CSQ(record.FreeItemPromByGroup1) & ", " & _
                        "FreeItemPromByGroup2 = " & CSQ(record.FreeItemPromByGroup2) & ", " & _
                        "FreeItemPromByGroup3 = " & CSQ(record.FreeItemPromByGroup3) & ", " & _
                        "DirectShipPromByItem1 = " & CSQ(record.DirectShipPromByItem1) & ", " & _
                        "DirectShipPromByItem2 = " & CSQ(record.DirectShipPromByItem2) & ", " & _
                        "DirectShipPromByItem3 = " & CSQ(record.DirectShipPromByItem3) & ", " & _
                        "DirectShipPromByGroup1 = " & CSQ(record.DirectShipPromByGroup1) & ", " & _
                        "DirectShipPromByGroup2 = " & CSQ(record.DirectShipPromByGroup2) & ", " & _
                        "DirectShipPromByGroup3 = " & CSQ(record.DirectShipPromByGroup3) & " " & _
                        "WHERE ShopTypeCode = " & CSQ(record.ShopTypeCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", statement, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception

            MessageBox.Show("Could not edit record to shoptype!" & _
                            ControlChars.NewLine & ex.Message, "EditShopType", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0

        End Try

        Return recordAffect

    End Function
    ''' <summary>
    ''' Unlike EditShopType, only ShopTypeName changes here, and DiscSeq and the promotion columns
    ''' keep their stored values. True requires that a row with this code exists.
    ''' </summary>
    Public Function EditShopType_Import(ByVal record As ShopTypeType) As Boolean

        Try

            ' Each fragment begins with a space, so SET, the assignment and WHERE stay separated
            ' once the pieces are joined.
            statement = " UPDATE ShopType SET" & _
                        " ShopTypeName = " & CSQ(record.ShopTypeName) & _
                        " WHERE ShopTypeCode = " & CSQ(record.ShopTypeCode)



            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True whenever the DELETE runs without an exception, even when no row had that code.
    ''' Only an exception gives False and fills ERR.
    ''' </summary>
    Public Function DeleteShopType_Import(ByVal iShopTypeCode As String) As Boolean

        Try

            statement = "DELETE FROM ShopType"

            statement += " WHERE ShopTypeCode = " & CSQ(iShopTypeCode)

            recordAffect = Execute_NonQuery(False)

            Return True
        Catch ex As Exception

            _ERR = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Runs the same name-only UPDATE as EditShopType_Import but reports like the interactive
    ''' methods. It returns the affected count, or shows a message box and returns 0 on failure, and
    ''' it writes no log.
    ''' </summary>
    Public Function EditShopTypeForImport(ByVal record As ShopTypeType) As Int16

        Try

            statement = "UPDATE ShopType SET"
            statement += " ShopTypeName = " & CSQ(record.ShopTypeName)
            statement += " WHERE ShopTypeCode = " & CSQ(record.ShopTypeCode)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception

            MessageBox.Show("Could not edit record to shoptype!" & _
                         ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0

        End Try

        Return recordAffect

    End Function
    ''' <summary>
    ''' Removes the row for one code and logs it with the fourth flag set when a row was deleted. It
    ''' returns 0 both when no row matched and after a failure shown in a message box.
    ''' </summary>
    Public Function DeleteShopType(ByVal iShopTypeCode As String) As Int16

        Try

            statement = "DELETE FROM ShopType"
            statement += " WHERE ShopTypeCode = " & CSQ(iShopTypeCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", statement, 0, 0, 0, 1, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of shoptype!" & _
                            ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try

        Return recordAffect

    End Function
    ''' <summary>
    ''' Returns the name for one code. If the query throws, the initial empty string is returned
    ''' after the message box.
    ''' </summary>
    Public Function GetShopTypeName(ByVal iShopTypeCode As String) As String

        Dim ShopTypeName As String = ""

        Try

            statement = "SELECT ShopTypeName FROM ShopType"
            statement += " WHERE ShopTypeCode = " & CSQ(iShopTypeCode)

            ShopTypeName = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ShopTypeName

    End Function
    ''' <summary>
    ''' Returns every column of all rows, sorted by code, in a table named ShopType. After a failure
    ''' the DataSet is returned as Fill_DataSet left it, so it may not contain that table.
    ''' </summary>
    Public Function GetShopTypeAll() As DataSet

        Dim ds As New DataSet

        Try

            statement = "SELECT ShopTypeCode, " & _
                        "ShopTypeName, " & _
                        "DiscSeq, " & _
                        "DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, " & _
                        "DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3, " & _
                        "FreeItemPromByItem1, FreeItemPromByItem2, FreeItemPromByItem3, " & _
                        "FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3, " & _
                        "DirectShipPromByItem1, DirectShipPromByItem2, DirectShipPromByItem3, " & _
                        "DirectShipPromByGroup1, DirectShipPromByGroup2, DirectShipPromByGroup3 " & _
                        "FROM ShopType " & _
                        "ORDER BY ShopTypeCode"

            Fill_DataSet(ds, "ShopType")

        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "GetShopTypeAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds
    End Function
    ''' <summary>
    ''' Uses the same columns as GetShopTypeAll, filtered to one code. The table has no rows when
    ''' the code is absent.
    ''' </summary>
    Public Function GetShopTypeByShopTypeCode(ByVal iShopTypeCode As String) As DataSet

        Dim ds As New DataSet

        Try

            statement = "SELECT ShopTypeCode, " & _
                        "ShopTypeName, " & _
                        "DiscSeq, " & _
                        "DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, " & _
                        "DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3, " & _
                        "FreeItemPromByItem1, FreeItemPromByItem2, FreeItemPromByItem3, " & _
                        "FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3, " & _
                        "DirectShipPromByItem1, DirectShipPromByItem2, DirectShipPromByItem3, " & _
                        "DirectShipPromByGroup1, DirectShipPromByGroup2, DirectShipPromByGroup3 " & _
                        "FROM ShopType " & _
                        "WHERE ShopTypeCode = " & CSQ(iShopTypeCode)

            Fill_DataSet(ds, "ShopType")
        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "GetShopTypeByShopTypeCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds
    End Function
    ''' <summary>
    ''' Returns only code and name, sorted by code, with the same error handling as GetShopTypeAll.
    ''' </summary>
    Public Function GetShopTypeForView() As DataSet

        Dim ds As New DataSet

        Try

            statement = "SELECT ShopTypeCode, " & _
                        "ShopTypeName " & _
                        "FROM ShopType " & _
                        "ORDER BY ShopTypeCode"

            Fill_DataSet(ds, "ShopType")
        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "GetShopTypeForView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds

    End Function
    ''' <summary>
    ''' The scalar is held as Object so the check below can test for DBNull. When a query failure is
    ''' shown in the message box, objResult stays Nothing, so the caller gets an empty string then
    ''' too.
    ''' </summary>
    Public Function GetDiscSeq(ByVal iShopTypeCode As String) As String

        Dim objResult As Object = Nothing

        Try

            statement = "SELECT DiscSeq FROM ShopType" & _
                        " WHERE ShopTypeCode = " & CSQ(iShopTypeCode)

            objResult = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "GetDiscSeq", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' A missing or DBNull result is returned as an empty string.
        If objResult Is Nothing OrElse IsDBNull(objResult) Then
            Return ""
        Else
            Return objResult.ToString
        End If

    End Function
    ''' <summary>
    ''' Sets only DiscSeq for one code and logs it with the edit flag when a row changed. Exceptions
    ''' are swallowed without any message, so 0 means either that the code is unknown or that the
    ''' statement failed.
    ''' </summary>
    Public Function UpdateDiscSeq(ByVal iShopTypeCode As String, ByVal iDiscSeq As String) As Int16

        Try

            statement = "UPDATE ShopType SET DiscSeq = " & CSQ(iDiscSeq) & _
                        " WHERE ShopTypeCode = " & CSQ(iShopTypeCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", statement, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception
            recordAffect = 0
        End Try

        Return recordAffect

    End Function
    ''' <summary>
    ''' Trailing blanks are ignored on both sides because the column is RTRIMmed and the argument
    ''' fully trimmed, so ' A01 ' matches a stored 'A01  '. A Nothing argument throws at Trim inside
    ''' the Try and yields False, as does any query failure.
    ''' </summary>
    Public Function Exist_ShopType(ByVal iShopTypeCode As String) As Boolean

        Try

            statement = " SELECT COUNT(ShopTypeCode)"
            statement += " FROM ShopType"
            statement += " WHERE RTRIM(ShopTypeCode) = " & CSQ(iShopTypeCode.Trim)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Return False
        End Try

    End Function

    'For Discount Promotion
    Friend Function Get_Approved(ByVal iDiscSeq As String) As Boolean
        ' Reads the Approved value of one DiscSeqHeader row and passes it through CV.Bit; a result
        ' above 0 means True. Any exception also gives False, with no message.
        Try

            statement = " SELECT Approved FROM DiscSeqHeader WHERE DiscSeq = " & CSQ(iDiscSeq)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the caller's DataSet, which is also returned, with every shop type joined to
    ''' DiscSeqHeader rows of DiscType 'SH' whose DiscSeq equals the shop type code. The LEFT OUTER
    ''' JOIN keeps shop types without such a header, and ISNULL turns their missing values into ''
    ''' and 0. For example, code R1 with no 'SH' header gives R1, its name, '' and 0. A code with
    ''' several matching headers appears once per header.
    ''' </summary>
    Friend Function Lookup_Shoptype(ByRef dsData As DataSet) As DataSet

        Try

            statement = " SELECT S.ShopTypeCode,S.ShopTypeName ," & _
                        "ISNULL(H.DiscSeq,'') AS DiscSeq ," & _
                        "ISNULL(H.Approved,0) AS Approved" & _
                        " FROM ShopType S LEFT OUTER JOIN DiscSeqHeader H" & _
                        " ON S.ShopTypeCode = H.DiscSeq AND H.DiscType ='SH'" & _
                        " ORDER BY S.ShopTypeCode"

            Fill_DataSet(dsData, "ShopType")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_Shoptype", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Adds the code and name of every shop type, unsorted, as a ShopType table to the caller's
    ''' DataSet and returns that same DataSet.
    ''' </summary>
    Friend Function Select_ShopType_All(ByRef dsData As DataSet) As DataSet

        Try

            statement = " SELECT ShopTypeCode, ShopTypeName FROM ShopType"
            Fill_DataSet(dsData, "ShopType")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ShopType_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function
    ''' <summary>
    ''' Runs the same query with the same handling as Select_ShopType_All.
    ''' </summary>
    Friend Function Select_ShopType_RPT(ByRef dsData As DataSet) As DataSet

        Try

            statement = " SELECT ShopTypeCode, ShopTypeName FROM ShopType"
            Fill_DataSet(dsData, "ShopType")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_ShopType_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Builds combo-box rows: a ' #0Select' / '== Select ==' placeholder, a ' #1ALL' / '== Select
    ''' ALL ==' placeholder, then every real code and name. Each placeholder SELECT reads FROM
    ''' ShopType, so it yields one identical row per table row, and UNION collapses them into one.
    ''' With an empty ShopType table the placeholders disappear as well.
    ''' </summary>
    Public Function GetShopType_Name() As DataSet

        Dim ds As New DataSet

        Try

            statement = " SELECT  ' #0Select' AS ShopTypeCode ,'== Select ==' AS ShopTypeName"
            statement += " FROM ShopType "
            statement += " UNION"
            statement += " SELECT  ' #1ALL' AS ShopTypeCode ,'== Select ALL ==' AS ShopTypeName"
            statement += " FROM ShopType "
            statement += " UNION"
            statement += " SELECT  ShopTypeCode,ShopTypeName "
            statement += " FROM ShopType "
            ' Only this sort positions the placeholders, through their leading space and '#0' and
            ' '#1' prefixes. Where they land therefore depends on how the database collation
            ' orders those characters against the real codes.
            statement += " ORDER BY ShopTypeCode  "

            Fill_DataSet(ds, "ShopType")

        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "GetShopType_Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Works like GetShopType_Name but has only the ALL placeholder. It adds a Seq column, 1 for
    ''' the placeholder and 2 for real rows, so the ORDER BY puts ALL first regardless of how codes
    ''' sort. Real rows show code and name joined by two spaces, so A01 and Retail give 'A01
    ''' Retail'.
    ''' </summary>
    Public Function Select_ShopType_Name_Combobox_SelectALL() As DataSet

        Dim ds As New DataSet

        Try

            statement = " SELECT  ' #1ALL' AS ShopTypeCode ,'== Select ALL ==' AS ShopTypeName, 1 AS Seq"
            statement += " FROM ShopType "
            statement += " UNION"

            ' String concatenation syntax depends on the driver. A LANRERO.DB_DRIVER value of
            ' 'MySQL ODBC' gets CONCAT, and every other value gets the + operator.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    statement += " SELECT ShopTypeCode, CONCAT(ShopTypeCode,'  ',ShopTypeName) AS ShopTypeName, 2 AS Seq"
                Case Else
                    statement += " SELECT ShopTypeCode, (ShopTypeCode+'  '+ShopTypeName) AS ShopTypeName, 2 AS Seq"
            End Select

            statement += " FROM ShopType "
            statement += " ORDER BY Seq,ShopTypeCode  "

            Fill_DataSet(ds, "ShopType")

        Catch ex As Exception
            MessageBox.Show("Could not read shoptype data!" & _
                            ControlChars.NewLine & ex.Message, "GetShopType_Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds
    End Function

End Class
