Imports System.Data.SqlClient
Imports System.Data.Odbc

''' <summary>
''' Copies master data from one database into another and builds report views over several
''' databases. Each Update_*_All method handles one table for one source and target pair. Every
''' method catches its own exceptions, shows them in a message box, and reports failure through its
''' return value.
''' </summary>
Public Class Cooperate
    Inherits Database

    ''' <summary>
    ''' Wraps the field sSqlCmdText, which is not declared in this class, so every statement text
    ''' passes through here. Execute_NonQuery, Execute_Reader and Fill_DataSet are called in this
    ''' class without any statement argument. Each method therefore assigns _SQL first and makes the
    ''' call only after that.
    ''' </summary>
    Private Property _SQL() As String
        Get
            ' Reading gives back the text assigned most recently. Save_DBName and Delete_DBName
            ' read it back after executing, so their log entries hold exactly the statement that
            ' ran.
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            ' Each assignment replaces the whole text. The view methods begin with a plain
            ' assignment and only then append with +=, so no text from an earlier statement can
            ' reach a view definition.
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Outcome of one sync call. On the stored-procedure path, the fields are read from the
    ''' same-named columns of the first returned row. On the direct-statement path, only
    ''' Return_Value is written, and the other fields keep whatever the caller passed in. A
    ''' Return_Value of 0 means success everywhere in this class.
    ''' </summary>
    Public Structure SP_Result
        ''' <summary>
        ''' The direct-statement path sets this to 0 after each statement whose count is zero or
        ''' more. It never sets a non-zero value there. For example, a good insert followed by a
        ''' failed update leaves 0 here while the method returns False, so on that path the Boolean
        ''' is the only failure signal.
        ''' </summary>
        Friend Return_Value As Integer
        ''' <summary>
        ''' ErrorNumber through ErrorMessage are written only on an ODBC connection: they are read
        ''' from the procedure's row, or cleared together when it returns no row. No other code in
        ''' this class writes them.
        ''' </summary>
        Friend ErrorNumber As Integer
        ''' <summary>
        ''' Held as text, unlike the numeric fields around it, and read through the string
        ''' conversion rather than the integer one.
        ''' </summary>
        Friend ErrorSeverity As String
        Friend ErrorState As Integer
        Friend ErrorProcedure As String
        Friend ErrorLine As Integer
        ''' <summary>
        ''' None of the Catch blocks writes this field; each shows ex.Message in a message box
        ''' instead. After an exception, this field keeps whatever value it had before.
        ''' </summary>
        Friend ErrorMessage As String
    End Structure

#Region "Update Tables for Database Cooperate"

    ''' <summary>
    ''' Syncs Province from xFrom_DBName into xTo_DBName. On the direct-statement path it inserts
    ''' missing codes, overwrites ProvDesc and AreaCode of matching codes, then removes codes listed
    ''' in Province_del. With any other driver it makes one stored-procedure call. An exception
    ''' shows a message box and returns False instead of propagating, so a caller working through
    ''' several tables carries on.
    ''' </summary>
    Friend Function Update_Province_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' One Try covers both branches. An exception from any statement, from Execute_Reader or
        ' from a column lookup lands in the single Catch below. Statements that finished before
        ' the exception stay applied to the target.
        Try
            ' Only this exact driver string takes the direct-statement path; every other value
            ' goes to the stored procedure.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then


                ' NOT EXISTS on ProvCode makes the insert safe to repeat. A second run with an
                ' unchanged source inserts 0 rows, and 0 still passes the >= 0 test below.
                _SQL = " INSERT INTO " + xTo_DBName + ".Province(ProvCode, ProvDesc, AreaCode) " + _
                        "SELECT ProvCode, ProvDesc, AreaCode " + _
                        "FROM " + xFrom_DBName + ".Province AS B " + _
                        "WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Province WHERE ProvCode = B.ProvCode);"
                ' recordAffect is not declared in this class, and every statement overwrites it.
                ' Each test below therefore sees only the count of the statement just run.
                recordAffect = Execute_NonQuery(False)
                ' A negative count ends the method here, so the update and delete are skipped. No
                ' transaction spans the three statements, so rows inserted before a later failure
                ' stay in the target.
                If (recordAffect >= 0) Then
                    ' rSP is ByRef, so this writes straight into the caller's structure. The
                    ' change stays even if a later step fails.
                    rSP.Return_Value = 0
                    ' Assigning the function name sets the result but does not leave the method.
                    ' The update and delete below still run, and each of them assigns the result
                    ' again.
                    Update_Province_All = True
                Else
                    ' Only the Boolean reports this failure. Nothing on the direct-statement path
                    ' reads the database error, so rSP gets no error number or message.
                    Update_Province_All = False
                    ' Leaving here means existing target rows keep their old ProvDesc and
                    ' AreaCode, and no Province_del codes are removed on this call.
                    Exit Function
                End If

                ' This runs after the insert, so it also rewrites the rows just inserted. Those
                ' already equal the source and end unchanged. Target rows with no source match are
                ' left alone.
                _SQL = " UPDATE " + xTo_DBName + ".Province AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".Province AS B ON A.ProvCode = B.ProvCode " + _
                       "SET A.ProvDesc= B.ProvDesc, A.AreaCode= B.AreaCode;"
                ' Worked example: target row P1 holds ProvDesc 'North' with AreaCode 2, and source
                ' row P1 holds 'Northern' with AreaCode 3. After this statement the target row
                ' reads 'Northern', 3. ProvCode itself is never changed, because it is the join
                ' column.
                recordAffect = Execute_NonQuery(False)
                ' A count of 0 passes this test. That happens when the source Province table is
                ' empty or when every matched target row already equals its source row.
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Province_All = True
                Else
                    Update_Province_All = False
                    Exit Function
                End If

                ' This is a multi-table DELETE that removes only target rows joined to a
                ' Province_del row. A code in Province_del with no target row gives a null B and
                ' deletes nothing. Province_del is not emptied here, so the same codes are removed
                ' again on every run. Because this runs after the insert, a code found both in the
                ' source Province table and in Province_del is inserted and then deleted within
                ' the same call.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Province_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Province AS B " + _
                      "ON A.ProvCode = B.ProvCode;"
                ' Province_del is read from the source database, but rows are removed only from
                ' the target's Province. No statement in this method writes to any table in
                ' xFrom_DBName.
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    ' The result is True here only if all three counts were zero or more.
                    ' Return_Value is then 0.
                    Update_Province_All = True
                Else
                    Update_Province_All = False
                    Exit Function
                End If

            Else
                ' The database names are placed in the call unquoted, so each must be a single
                ' name token with no spaces or quotes.
                _SQL = " EXECUTE SP_Update_Province @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                ' The call goes through Execute_Reader so that the procedure's outcome can be read
                ' back as a row through Odbc_Dr below. This path never looks at an affected-row
                ' count.
                Execute_Reader()


                ' Only an ODBC connection reads the result row. For any other connection type, rSP
                ' keeps the values the caller passed in. The True/False result below then depends
                ' on the caller's Return_Value.
                Select Case LANRERO.Use_Connection_Type.ToUpper
                    ' The connection type is upper-cased before the compare, so 'odbc' or 'Odbc'
                    ' also take this case.
                    Case "ODBC"
                        ' Only the first row is read. Any further rows the procedure returns are
                        ' not looked at.
                        If Odbc_Dr.Read Then
                            ' The With block writes through the ByRef parameter, so each field
                            ' changes in the caller's SP_Result as soon as it is assigned. If a
                            ' later column lookup throws, the fields already set stay set.
                            With rSP
                                ' Each column is looked up by name, so the procedure's result set
                                ' must carry all seven names. A missing name throws and ends in
                                ' the catch below with False.
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                ' The six error fields come from the same row as Return_Value, so
                                ' together they describe the one outcome that the procedure
                                ' reported.
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            ' A procedure that returns no row is taken as success: every field is
                            ' reset to zero or empty.
                            With rSP
                                ' Every field is cleared here instead of keeping what the caller
                                ' passed in. So a caller that reuses an SP_Result still holding a
                                ' non-zero code from an earlier call gets True when no row comes
                                ' back.
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        ' The reader is closed here so it does not stay open on the connection for
                        ' the next command.
                        Odbc_Dr.Close()
                End Select

                ' Only a Return_Value of 0 counts as success. Any other value returns False, with
                ' the error fields left in rSP for the caller to show.
                If rSP.Return_Value = 0 Then
                    ' Worked example: on a connection that is not ODBC, a caller passing
                    ' Return_Value 5 gets False here whatever the procedure did, and a caller
                    ' passing 0 gets True.
                    Update_Province_All = True
                Else
                    Update_Province_All = False
                End If
            End If

        Catch ex As Exception
            ' The Catch leaves rSP as it was when the exception was raised. Its fields may
            ' therefore mix values from before and after the failing step.
            Update_Province_All = False
            ' MessageBox.Show is modal, so the calling thread waits for the user to close the box
            ' before False is returned. The caption names the method, which tells the user which
            ' table failed.
            MessageBox.Show(ex.Message, "Update_Province_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs Amphur keyed on the pair ProvCode and AmphurCode. Every statement matches on both
    ''' columns, so an AmphurCode is never joined to a row of another province. It follows the same
    ''' insert, update, delete order and stop-on-negative rule as Update_Province_All.
    ''' </summary>
    Friend Function Update_Amphur_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' The control flow matches Update_Province_All. What differs is the two-column key and the
        ' single column that the update copies.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' INSERT ... SELECT pairs columns by position, so ProvCode, AmphurCode and
                ' AmphurDesc must stay in the same order in both lists. Worked example: the NOT
                ' EXISTS checks both key columns, so source row (20, 01) is inserted even when the
                ' target already holds (10, 01).
                _SQL = " INSERT INTO " + xTo_DBName + ".Amphur(ProvCode, AmphurCode, AmphurDesc) " + _
                        "SELECT ProvCode, AmphurCode, AmphurDesc " + _
                        "FROM " + xFrom_DBName + ".Amphur AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Amphur WHERE ProvCode= B.ProvCode AND AmphurCode= B.AmphurCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Amphur_All = True
                Else
                    Update_Amphur_All = False
                    Exit Function
                End If

                ' Only AmphurDesc is copied. If a row's ProvCode changes in the source, the insert
                ' above adds it as a new pair, and the old pair stays in the target unless
                ' Amphur_del lists it.
                _SQL = " UPDATE " + xTo_DBName + ".Amphur AS A " + _
                        "INNER JOIN " + xFrom_DBName + ".Amphur AS B ON A.ProvCode = B.ProvCode AND A.AmphurCode = B.AmphurCode " + _
                        "SET A.AmphurDesc= B.AmphurDesc;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Amphur_All = True
                Else
                    Update_Amphur_All = False
                    Exit Function
                End If

                ' The delete uses the same two-column key as the insert and the update.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Amphur_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Amphur AS B " + _
                      "ON A.ProvCode = B.ProvCode AND A.AmphurCode = B.AmphurCode;"
                ' An empty Amphur_del gives a count of 0, which still returns True.
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Amphur_All = True
                Else
                    Update_Amphur_All = False
                    Exit Function
                End If

            Else
                ' On the procedure path, the sync methods differ only in the procedure name. Both
                ' database names go in the same way.
                _SQL = " EXECUTE SP_Update_Amphur @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        ' Reading stops after the first row, as in every sync method. The seven
                        ' columns must exist by name in that row.
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            ' With no row, every field is cleared, so the test below returns True.
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                ' A non-zero code from the procedure returns False and leaves the error fields in
                ' rSP for the caller.
                If rSP.Return_Value = 0 Then
                    Update_Amphur_All = True
                Else
                    Update_Amphur_All = False
                End If
            End If

        Catch ex As Exception
            ' The Boolean is False and rSP is left as it was at the exception, with no error
            ' fields filled from ex.
            Update_Amphur_All = False
            MessageBox.Show(ex.Message, "Update_Amphur_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs ShopType keyed on ShopTypeCode. The insert list, the select list and the update SET
    ''' list each name the same twenty discount and promotion columns. A column added to ShopType
    ''' must be added to all three, or it never reaches the target.
    ''' </summary>
    Friend Function Update_ShopType_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' The insert names 21 columns: ShopTypeCode plus the 20 set in the update. The update
        ' leaves out only the key.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Column list and SELECT list are paired by position. The same 21 names appear in
                ' the same order in both, so reordering one list alone would store values in the
                ' wrong columns without raising an error.
                _SQL = " INSERT INTO " + xTo_DBName + ".ShopType(ShopTypeCode, ShopTypeName, DiscSeq, " + _
                            "DiscPromByItem1, DiscPromByItem2, DiscPromByItem3, DiscPromByGroup1, " + _
                            "DiscPromByGroup2, DiscPromByGroup3, FreeItemPromByItem1, " + _
                            "FreeItemPromByItem2, FreeItemPromByItem3, FreeItemPromByGroup1, " + _
                            "FreeItemPromByGroup2, FreeItemPromByGroup3, DirectShipPromByItem1, " + _
                            "DirectShipPromByItem2, DirectShipPromByItem3, DirectShipPromByGroup1, " + _
                            "DirectShipPromByGroup2, DirectShipPromByGroup3) " + _
                        "SELECT ShopTypeCode, ShopTypeName, DiscSeq, DiscPromByItem1, " + _
                            "DiscPromByItem2, DiscPromByItem3, DiscPromByGroup1, DiscPromByGroup2, " + _
                            "DiscPromByGroup3, FreeItemPromByItem1, FreeItemPromByItem2, " + _
                            "FreeItemPromByItem3, FreeItemPromByGroup1, FreeItemPromByGroup2, " + _
                            "FreeItemPromByGroup3, DirectShipPromByItem1, DirectShipPromByItem2, " + _
                            "DirectShipPromByItem3, DirectShipPromByGroup1, DirectShipPromByGroup2, DirectShipPromByGroup3 " + _
                        "FROM " + xFrom_DBName + ".ShopType AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".ShopType WHERE ShopTypeCode= B.ShopTypeCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_ShopType_All = True
                Else
                    Update_ShopType_All = False
                    Exit Function
                End If

                ' Every non-key column is overwritten. Once a ShopTypeCode exists in the source,
                ' the target copy keeps none of its own values after a successful run.
                _SQL = " UPDATE " + xTo_DBName + ".ShopType AS A " + _
                        "INNER JOIN " + xFrom_DBName + ".ShopType AS B ON A.ShopTypeCode = B.ShopTypeCode " + _
                        "SET A.ShopTypeName= B.ShopTypeName, A.DiscSeq= B.DiscSeq, A.DiscPromByItem1= B.DiscPromByItem1, A.DiscPromByItem2= B.DiscPromByItem2, A.DiscPromByItem3= B.DiscPromByItem3, A.DiscPromByGroup1= B.DiscPromByGroup1, A.DiscPromByGroup2= B.DiscPromByGroup2, A.DiscPromByGroup3= B.DiscPromByGroup3, A.FreeItemPromByItem1= B.FreeItemPromByItem1, A.FreeItemPromByItem2= B.FreeItemPromByItem2, A.FreeItemPromByItem3= B.FreeItemPromByItem3, A.FreeItemPromByGroup1= B.FreeItemPromByGroup1, A.FreeItemPromByGroup2= B.FreeItemPromByGroup2, A.FreeItemPromByGroup3= B.FreeItemPromByGroup3, A.DirectShipPromByItem1= B.DirectShipPromByItem1, A.DirectShipPromByItem2= B.DirectShipPromByItem2, A.DirectShipPromByItem3= B.DirectShipPromByItem3, A.DirectShipPromByGroup1= B.DirectShipPromByGroup1, A.DirectShipPromByGroup2= B.DirectShipPromByGroup2, A.DirectShipPromByGroup3= B.DirectShipPromByGroup3;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_ShopType_All = True
                Else
                    Update_ShopType_All = False
                    Exit Function
                End If

                ' Only ShopTypeCode from ShopType_del decides which target rows are removed.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".ShopType_del AS A LEFT OUTER JOIN " + xTo_DBName + ".ShopType AS B " + _
                      "ON A.ShopTypeCode = B.ShopTypeCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_ShopType_All = True
                Else
                    Update_ShopType_All = False
                    Exit Function
                End If

            Else
                ' The two database names go into the procedure call as plain words, exactly as
                ' they go into the direct statements.
                _SQL = " EXECUTE SP_Update_ShopType @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        ' If the result row lacks any of the seven named columns, the lookup
                        ' throws and the method returns False through the Catch.
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                ' Only 0 counts as success here. Any other code, negative or positive, returns
                ' False.
                If rSP.Return_Value = 0 Then
                    Update_ShopType_All = True
                Else
                    Update_ShopType_All = False
                End If
            End If

        Catch ex As Exception
            ' A failure here does not undo statements that already ran for ShopType on this call.
            Update_ShopType_All = False
            MessageBox.Show(ex.Message, "Update_ShopType_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs Class keyed on ClassCode. ClassName and Target are overwritten from the source.
    ''' </summary>
    Friend Function Update_Class_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Class has a single-column key, ClassCode, and every statement below joins on it alone.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Target is copied together with ClassName on insert, and the update below
                ' overwrites the same pair.
                _SQL = " INSERT INTO " + xTo_DBName + ".Class(ClassCode, ClassName, Target) " + _
                        "SELECT ClassCode, ClassName, Target " + _
                        "FROM " + xFrom_DBName + ".Class AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Class WHERE ClassCode= B.ClassCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Class_All = True
                Else
                    Update_Class_All = False
                    Exit Function
                End If

                ' Worked example: if the source renames class C1 from 'Drinks' to 'Beverage', the
                ' target's C1 is renamed too. Category and Item rows that carry ClassCode C1 are
                ' not touched by this method.
                _SQL = " UPDATE " + xTo_DBName + ".Class AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".Class AS B ON A.ClassCode = B.ClassCode " + _
                       "SET A.ClassName= B.ClassName, A.Target= B.Target;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Class_All = True
                Else
                    Update_Class_All = False
                    Exit Function
                End If

                ' Deleting a class here leaves Category and Item rows that still carry its
                ' ClassCode. Query_StockBalance inner-joins Class, so stock for such items drops
                ' out of the stock view.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Class_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Class AS B " + _
                      "ON A.ClassCode = B.ClassCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Class_All = True
                Else
                    Update_Class_All = False
                    Exit Function
                End If

            Else
                ' The procedure receives the same two names as the direct path, in the order
                ' source and then target.
                _SQL = " EXECUTE SP_Update_Class @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                ' The result depends only on Return_Value. The error fields are not looked at
                ' here.
                If rSP.Return_Value = 0 Then
                    Update_Class_All = True
                Else
                    Update_Class_All = False
                End If
            End If

        Catch ex As Exception
            ' Caption and flow match the other sync methods. Only this table's work stops; nothing
            ' is rolled back.
            Update_Class_All = False
            MessageBox.Show(ex.Message, "Update_Class_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs Category keyed on CategoryCode alone. The update also copies ClassCode, so a category
    ''' moved to another class in the source moves in the target too.
    ''' </summary>
    Friend Function Update_Category_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Category has a single key, CategoryCode, but carries ClassCode as data. The update below
        ' copies that ClassCode.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' This statement does not look at the target's Class table, so it inserts a
                ' category's ClassCode whether or not that class has reached the target yet.
                _SQL = " INSERT INTO " + xTo_DBName + ".Category(CategoryCode, CategoryName, ClassCode, Target) " + _
                        "SELECT CategoryCode, CategoryName, ClassCode, Target " + _
                        "FROM " + xFrom_DBName + ".Category AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Category WHERE CategoryCode = B.CategoryCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Category_All = True
                Else
                    Update_Category_All = False
                    Exit Function
                End If

                ' Worked example: source category K1 moves from class C1 to C2, and the target's
                ' K1 now carries C2. Query_StockBalance matches Category on both CategoryCode and
                ' ClassCode. Stock for items that still carry K1 with C1 then drops out of that
                ' view until their Item rows are synced as well.
                _SQL = " UPDATE " + xTo_DBName + ".Category AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".Category AS B ON A.CategoryCode = B.CategoryCode " + _
                       "SET A.CategoryName= B.CategoryName, A.ClassCode= B.ClassCode, A.Target= B.Target;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Category_All = True
                Else
                    Update_Category_All = False
                    Exit Function
                End If

                ' A category removed here leaves Item rows with its CategoryCode in the target.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Category_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Category AS B " + _
                      "ON A.CategoryCode = B.CategoryCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Category_All = True
                Else
                    Update_Category_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same database names and returns its outcome
                ' through the same seven columns.
                _SQL = " EXECUTE SP_Update_Category @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_Category_All = True
                Else
                    Update_Category_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_Category_All = False
            MessageBox.Show(ex.Message, "Update_Category_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs Item keyed on ItemCode. Every column, including Approved, Exported and ExportedDate,
    ''' is taken from the source, so target values for these are overwritten on each run. A new Item
    ''' column must be added to the insert list, the select list and the SET list.
    ''' </summary>
    Friend Function Update_Item_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Item has the widest list of the master tables: 33 columns on insert and 32 in the
        ' update, which leaves out only ItemCode.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Both lists begin with ItemCode and end with SuperSKU in the same order. INSERT
                ' ... SELECT pairs columns by position, so a column added to one list must go in
                ' the same place in the other.
                _SQL = " INSERT INTO " + xTo_DBName + ".Item(ItemCode, ItemDesc, Cost, Price, PackSize, " + _
                            "ClassCode, CategoryCode, IsCancel, MinStock, MaxStock, VatStatus, UnitName, DiscSeq, Target, " + _
                            "Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, " + _
                            "Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc, Approved, " + _
                            " Exported, ExportedDate, SuperSKU) " + _
                        "SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, " + _
                            "IsCancel, MinStock, MaxStock, VatStatus, UnitName, DiscSeq, Target, " + _
                            "Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, " + _
                            "Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc, Approved, " + _
                            " Exported, ExportedDate, SuperSKU " + _
                        "FROM " + xFrom_DBName + ".Item AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Item WHERE ItemCode = B.ItemCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Item_All = True
                Else
                    Update_Item_All = False
                    Exit Function
                End If

                ' ClassCode and CategoryCode are copied too, so the target item follows its source
                ' classification. The stock view's two-column Category join then needs the
                ' matching Category row in the target.
                _SQL = " UPDATE " + xTo_DBName + ".Item AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".Item AS B ON A.ItemCode = B.ItemCode " + _
                       "SET A.ItemDesc= B.ItemDesc, A.Cost= B.Cost, A.Price= B.Price, A.PackSize= B.PackSize, " + _
                           "A.ClassCode= B.ClassCode, A.CategoryCode= B.CategoryCode, A.IsCancel= B.IsCancel, " + _
                           "A.MinStock= B.MinStock, A.MaxStock= B.MaxStock, A.VatStatus= B.VatStatus, " + _
                           "A.UnitName= B.UnitName, A.DiscSeq= B.DiscSeq, A.Target= B.Target, " + _
                           "A.Weight= B.Weight, A.TaxCode= B.TaxCode, A.Factor1= B.Factor1, A.Factor2= B.Factor2, " + _
                           "A.Factor3= B.Factor3, A.Factor4= B.Factor4, A.Factor5= B.Factor5, A.Factor6= B.Factor6, " + _
                           "A.Factor7= B.Factor7, A.Factor8= B.Factor8, A.Factor9= B.Factor9, A.Factor10= B.Factor10, " + _
                           "A.Mix= B.Mix, A.IsCase= B.IsCase, A.NoDisc= B.NoDisc, A.Approved= B.Approved, " + _
                           "A.Exported= B.Exported, A.ExportedDate= B.ExportedDate, A.SuperSKU= B.SuperSKU;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Item_All = True
                Else
                    Update_Item_All = False
                    Exit Function
                End If

                ' Deleting an item here leaves Barcode, UnitOfItem, GroupPriceList and
                ' PromGroupItem rows with the same ItemCode. Those are removed only through their
                ' own _del tables.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Item_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Item AS B " + _
                      "ON A.ItemCode = B.ItemCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Item_All = True
                Else
                    Update_Item_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_Item @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_Item_All = True
                Else
                    Update_Item_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_Item_All = False
            MessageBox.Show(ex.Message, "Update_Item_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs Barcode keyed on the pair ItemCode and ItemBarcode. One item may carry several
    ''' barcodes, and each pair is a separate row.
    ''' </summary>
    Friend Function Update_Barcode_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Barcode rows hold only the two key columns, so the pair is the whole row.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Here ItemBarcode comes before ItemCode, in the same order in both lists. Worked
                ' example: because NOT EXISTS checks the pair, source (B100, I2) is inserted even
                ' when the target holds (B100, I1), and the two rows then sit side by side.
                _SQL = " INSERT INTO " + xTo_DBName + ".Barcode(ItemBarcode, ItemCode) " + _
                        "SELECT ItemBarcode, ItemCode " + _
                        "FROM " + xFrom_DBName + ".Barcode AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Barcode WHERE ItemCode = B.ItemCode AND ItemBarcode = B.ItemBarcode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Barcode_All = True
                Else
                    Update_Barcode_All = False
                    Exit Function
                End If

                _SQL = " UPDATE " + xTo_DBName + ".Barcode AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".Barcode AS B ON A.ItemCode = B.ItemCode AND A.ItemBarcode = B.ItemBarcode " + _
                       "SET A.ItemBarcode= B.ItemBarcode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Barcode_All = True
                Else
                    Update_Barcode_All = False
                    Exit Function
                End If

                ' A barcode is removed only when Barcode_del lists the same barcode with the same
                ' item. Listing B100 under I2 leaves (B100, I1) in place.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Barcode_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Barcode AS B " + _
                      "ON A.ItemCode = B.ItemCode AND A.ItemBarcode = B.ItemBarcode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Barcode_All = True
                Else
                    Update_Barcode_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_Barcode @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_Barcode_All = True
                Else
                    Update_Barcode_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_Barcode_All = False
            MessageBox.Show(ex.Message, "Update_Barcode_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs Unit keyed on UnitCode. Unlike the other tables, the delete phase has two statements:
    ''' one for UnitOfItem and one for Unit.
    ''' </summary>
    Friend Function Update_Unit_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Unit is the only table in this class whose delete phase also removes rows from a second
        ' table.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' UnitCode and UnitName are copied in matching order. Rows whose UnitCode already
                ' exists in the target are skipped.
                _SQL = " INSERT INTO " + xTo_DBName + ".Unit(UnitCode, UnitName) " + _
                        "SELECT UnitCode, UnitName " + _
                        "FROM " + xFrom_DBName + ".Unit AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".Unit WHERE UnitCode = B.UnitCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Unit_All = True
                Else
                    Update_Unit_All = False
                    Exit Function
                End If

                ' Only UnitName changes. Item has its own UnitName column, which Update_Item_All
                ' copies separately, so renaming a unit here does not rename it in Item.
                _SQL = " UPDATE " + xTo_DBName + ".Unit AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".Unit AS B ON A.UnitCode = B.UnitCode " + _
                       "SET A.UnitName= B.UnitName;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Unit_All = True
                Else
                    Update_Unit_All = False
                    Exit Function
                End If

                ' Unit-of-item rows that use a unit listed in Unit_del are removed first, for
                ' every item, before the unit itself is removed. This way no UnitOfItem row is
                ' left pointing at a UnitCode that no longer exists in Unit. Moving this statement
                ' below the next one would remove the unit while its UnitOfItem rows are still in
                ' place.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Unit_del AS A LEFT OUTER JOIN " + xTo_DBName + ".UnitOfItem AS B " + _
                      "ON A.UnitCode = B.UnitCode;"
                ' Worked example: with BOX in Unit_del, this removes the target's UnitOfItem rows
                ' (I1, BOX) and (I2, BOX). GroupPriceList rows for BOX are not removed by this
                ' method.
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Unit_All = True
                Else
                    Update_Unit_All = False
                    Exit Function
                End If

                ' Same Unit_del list, now applied to Unit itself. It runs only if the UnitOfItem
                ' delete above did not return a negative count.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".Unit_del AS A LEFT OUTER JOIN " + xTo_DBName + ".Unit AS B " + _
                      "ON A.UnitCode = B.UnitCode;"
                ' The count here is for Unit rows only. The UnitOfItem count above has already
                ' been tested and overwritten.
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_Unit_All = True
                Else
                    Update_Unit_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_Unit @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_Unit_All = True
                Else
                    Update_Unit_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_Unit_All = False
            MessageBox.Show(ex.Message, "Update_Unit_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs UnitOfItem keyed on the pair ItemCode and UnitCode. Unit rows removed through Unit_del
    ''' are handled in Update_Unit_All, not here.
    ''' </summary>
    Friend Function Update_UnitOfItem_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Keyed on ItemCode and UnitCode, so one item holds one row per unit, for example (I1,
        ' PCS) and (I1, BOX).
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Barcode here is a column of UnitOfItem and moves with its row. The separate
                ' Barcode table is handled by Update_Barcode_All.
                _SQL = " INSERT INTO " + xTo_DBName + ".UnitOfItem(ItemCode, UnitCode, UnitFactor, UnitPrice, " + _
                            "UnitCost, UnitStatus, Barcode) " + _
                        "SELECT ItemCode, UnitCode, UnitFactor, UnitPrice, UnitCost, " + _
                            "UnitStatus, Barcode " + _
                        "FROM " + xFrom_DBName + ".UnitOfItem AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".UnitOfItem WHERE ItemCode= B.ItemCode AND UnitCode= B.UnitCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_UnitOfItem_All = True
                Else
                    Update_UnitOfItem_All = False
                    Exit Function
                End If

                ' UnitFactor, UnitPrice, UnitCost, UnitStatus and Barcode are all overwritten for
                ' every matched pair.
                _SQL = " UPDATE " + xTo_DBName + ".UnitOfItem AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".UnitOfItem AS B ON A.ItemCode= B.ItemCode AND A.UnitCode= B.UnitCode " + _
                       "SET A.UnitFactor= B.UnitFactor, A.UnitPrice= B.UnitPrice, " + _
                           "A.UnitCost= B.UnitCost, A.UnitStatus= B.UnitStatus, A.Barcode= B.Barcode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_UnitOfItem_All = True
                Else
                    Update_UnitOfItem_All = False
                    Exit Function
                End If

                ' UnitOfItem_del works per pair, so (I1, BOX) removes only that item's BOX row.
                ' Unit_del in Update_Unit_All removes BOX for every item.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".UnitOfItem_del AS A LEFT OUTER JOIN " + xTo_DBName + ".UnitOfItem AS B " + _
                      "ON A.ItemCode= B.ItemCode AND A.UnitCode= B.UnitCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_UnitOfItem_All = True
                Else
                    Update_UnitOfItem_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_UnitOfItem @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_UnitOfItem_All = True
                Else
                    Update_UnitOfItem_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_UnitOfItem_All = False
            MessageBox.Show(ex.Message, "Update_UnitOfItem_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs GroupPrice keyed on PriceListNo. Approved and PriceRequest are overwritten from the
    ''' source.
    ''' </summary>
    Friend Function Update_GroupPrice_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' GroupPrice has a single key, PriceListNo. Its lines live in GroupPriceList, which
        ' Update_GroupPriceList_All syncs.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Approved and PriceRequest are copied with the description, so a new list arrives
                ' in the target with the approval state it has in the source.
                _SQL = " INSERT INTO " + xTo_DBName + ".GroupPrice(PriceListNo, PriceListDesc, Approved, PriceRequest) " + _
                        "SELECT PriceListNo, PriceListDesc, Approved, PriceRequest " + _
                        "FROM " + xFrom_DBName + ".GroupPrice AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".GroupPrice WHERE PriceListNo = B.PriceListNo);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_GroupPrice_All = True
                Else
                    Update_GroupPrice_All = False
                    Exit Function
                End If

                ' Approval is overwritten on every run, so a target list follows the source's
                ' Approved value.
                _SQL = " UPDATE " + xTo_DBName + ".GroupPrice AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".GroupPrice AS B ON A.PriceListNo = B.PriceListNo " + _
                       "SET A.PriceListDesc= B.PriceListDesc, A.Approved= B.Approved, " + _
                           "A.PriceRequest= B.PriceRequest;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_GroupPrice_All = True
                Else
                    Update_GroupPrice_All = False
                    Exit Function
                End If

                ' Removing a price list header here leaves its GroupPriceList lines in the target.
                ' Those go only through GroupPriceList_del.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".GroupPrice_del AS A LEFT OUTER JOIN " + xTo_DBName + ".GroupPrice AS B " + _
                      "ON A.PriceListNo = B.PriceListNo;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_GroupPrice_All = True
                Else
                    Update_GroupPrice_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_GroupPrice @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_GroupPrice_All = True
                Else
                    Update_GroupPrice_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_GroupPrice_All = False
            MessageBox.Show(ex.Message, "Update_GroupPrice_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs GroupPriceList keyed on PriceListNo, ItemCode and UnitCode. The same item can carry
    ''' different prices per unit within one list.
    ''' </summary>
    Friend Function Update_GroupPriceList_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Keyed on PriceListNo, ItemCode and UnitCode. All three appear in every join below.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Worked example: the NOT EXISTS checks all three key columns, so (L1, I1, BOX) is
                ' inserted even when the target already holds (L1, I1, PCS).
                _SQL = " INSERT INTO " + xTo_DBName + ".GroupPriceList(PriceListNo, ItemCode, " + _
                            "UnitCode, UnitFactor, UnitPrice, UnitVat) " + _
                        "SELECT PriceListNo, ItemCode, UnitCode, UnitFactor, UnitPrice, " + _
                            "UnitVat " + _
                        "FROM " + xFrom_DBName + ".GroupPriceList AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".GroupPriceList WHERE PriceListNo= B.PriceListNo AND ItemCode= B.ItemCode AND UnitCode= B.UnitCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_GroupPriceList_All = True
                Else
                    Update_GroupPriceList_All = False
                    Exit Function
                End If


                ' UnitFactor, UnitPrice and UnitVat are overwritten. None of the three key columns
                ' can change through this statement.
                _SQL = " UPDATE " + xTo_DBName + ".GroupPriceList AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".GroupPriceList AS B ON A.PriceListNo = B.PriceListNo AND A.ItemCode= B.ItemCode AND A.UnitCode= B.UnitCode " + _
                       "SET A.UnitFactor= B.UnitFactor, A.UnitPrice= B.UnitPrice, " + _
                           "A.UnitVat= B.UnitVat;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_GroupPriceList_All = True
                Else
                    Update_GroupPriceList_All = False
                    Exit Function
                End If

                ' All three key columns must match for a row to go, so a GroupPriceList_del row
                ' (L1, I1, BOX) leaves (L1, I1, PCS) in place.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".GroupPriceList_del AS A LEFT OUTER JOIN " + xTo_DBName + ".GroupPriceList AS B " + _
                      "ON A.PriceListNo = B.PriceListNo AND A.ItemCode= B.ItemCode AND A.UnitCode= B.UnitCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_GroupPriceList_All = True
                Else
                    Update_GroupPriceList_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_GroupPriceList @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_GroupPriceList_All = True
                Else
                    Update_GroupPriceList_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_GroupPriceList_All = False
            MessageBox.Show(ex.Message, "Update_GroupPriceList_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs PromGroup keyed on GroupCode. It follows the stop-on-negative rule of the earlier
    ''' tables.
    ''' </summary>
    Friend Function Update_PromGroup_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' PromGroup has a single key, GroupCode. Its member items are in PromGroupItem.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Six columns are copied in matching order. The update below sets the five that
                ' are not GroupCode.
                _SQL = " INSERT INTO " + xTo_DBName + ".PromGroup(GroupCode, GroupDesc, MinimumSKU, " + _
                            "BigUnit, EqualPackSize, AllItem) " + _
                        "SELECT GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize, " + _
                            "AllItem " + _
                        "FROM " + xFrom_DBName + ".PromGroup AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".PromGroup WHERE GroupCode = B.GroupCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromGroup_All = True
                Else
                    Update_PromGroup_All = False
                    Exit Function
                End If

                ' MinimumSKU, BigUnit, EqualPackSize and AllItem are overwritten together with
                ' GroupDesc.
                _SQL = " UPDATE " + xTo_DBName + ".PromGroup AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".PromGroup AS B ON A.GroupCode = B.GroupCode " + _
                       "SET A.GroupDesc= B.GroupDesc, A.MinimumSKU= B.MinimumSKU, " + _
                           "A.BigUnit= B.BigUnit, A.EqualPackSize= B.EqualPackSize, " + _
                           "A.AllItem= B.AllItem;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromGroup_All = True
                Else
                    Update_PromGroup_All = False
                    Exit Function
                End If

                ' Deleting a group here leaves its PromGroupItem rows and any combosetgroup rows
                ' with the same GroupCode in the target.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".PromGroup_del AS A LEFT OUTER JOIN " + xTo_DBName + ".PromGroup AS B " + _
                      "ON A.GroupCode = B.GroupCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromGroup_All = True
                Else
                    Update_PromGroup_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_PromGroup @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_PromGroup_All = True
                Else
                    Update_PromGroup_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_PromGroup_All = False
            MessageBox.Show(ex.Message, "Update_PromGroup_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs PromGroupItem keyed on the pair GroupCode and ItemCode. It follows the
    ''' stop-on-negative rule of the earlier tables.
    ''' </summary>
    Friend Function Update_PromGroupItem_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Keyed on GroupCode and ItemCode, so one item can belong to several groups, with one row
        ' per group.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' GroupCode, ItemCode and MinimumOrder go in the same order in both lists.
                _SQL = " INSERT INTO " + xTo_DBName + ".PromGroupItem(GroupCode, ItemCode, " + _
                            "MinimumOrder) " + _
                        "SELECT GroupCode, ItemCode, MinimumOrder " + _
                        "FROM " + xFrom_DBName + ".PromGroupItem AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".PromGroupItem WHERE GroupCode= B.GroupCode AND ItemCode= B.ItemCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromGroupItem_All = True
                Else
                    Update_PromGroupItem_All = False
                    Exit Function
                End If

                _SQL = " UPDATE " + xTo_DBName + ".PromGroupItem AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".PromGroupItem AS B ON A.GroupCode= B.GroupCode AND A.ItemCode= B.ItemCode " + _
                       "SET A.ItemCode= B.ItemCode, A.MinimumOrder= B.MinimumOrder;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromGroupItem_All = True
                Else
                    Update_PromGroupItem_All = False
                    Exit Function
                End If

                ' A PromGroupItem_del row takes one item out of one group. The same item stays in
                ' any other group.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".PromGroupItem_del AS A LEFT OUTER JOIN " + xTo_DBName + ".PromGroupItem AS B " + _
                      "ON A.GroupCode= B.GroupCode AND A.ItemCode= B.ItemCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromGroupItem_All = True
                Else
                    Update_PromGroupItem_All = False
                    Exit Function
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_PromGroupItem @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()

                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_PromGroupItem_All = True
                Else
                    Update_PromGroupItem_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_PromGroupItem_All = False
            MessageBox.Show(ex.Message, "Update_PromGroupItem_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs PromHeader keyed on the pair PromType and PromNo; the same PromNo may exist under
    ''' different PromType values. All three statements run regardless of earlier failures, and the
    ''' result comes from the last one.
    ''' </summary>
    Friend Function Update_PromHeader_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' The Try still covers all three statements. An exception from any of them skips the rest
        ' and goes to the Catch, and that is the only way a step is skipped in this method.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' PromType and PromNo form the key in the NOT EXISTS. Twenty-four columns, from
                ' PromType to Ordering, are listed in the same order in both lists.
                _SQL = " INSERT INTO " + xTo_DBName + ".PromHeader(PromType, PromNo, PromDesc, " + _
                        "StartDate, EndDate, Alway, Priority, Note, " + _
                        "Approved, BudgetCode, AccountCode, SubAccountCode, CostCenterCode, " + _
                        "CreatedDate, TargetQty, TargetAmt, ActualQty, ActualAmt, " + _
                        "EndDaily, EndPeriod, UseAlway, UseStartDate, UseEndDate, " + _
                        "Ordering) " + _
                    "SELECT PromType, PromNo, PromDesc, StartDate, EndDate, Alway, Priority, " + _
                        "Note, Approved, BudgetCode, AccountCode, SubAccountCode, CostCenterCode, " + _
                        "CreatedDate, TargetQty, TargetAmt, ActualQty, ActualAmt, EndDaily, " + _
                        "EndPeriod, UseAlway, UseStartDate, UseEndDate, Ordering " + _
                    "FROM " + xFrom_DBName + ".PromHeader AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".PromHeader WHERE PromType = B.PromType AND PromNo = B.PromNo);"
                ' After this, the result is True or False, but the update still runs next in
                ' either case.
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromHeader_All = True
                Else
                    ' There is no Exit Function here, unlike the earlier table methods. The update
                    ' and delete still run after a failed insert, and the value returned reflects
                    ' the last statement only. For example, a failed insert followed by a
                    ' successful update and delete returns True.
                    Update_PromHeader_All = False
                End If

                ' ActualQty and ActualAmt are overwritten as well, so any totals recorded in the
                ' target are replaced by the source values on each run.
                _SQL = " UPDATE " + xTo_DBName + ".PromHeader AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".PromHeader AS B ON A.PromType = B.PromType AND A.PromNo = B.PromNo " + _
                       "SET A.PromDesc= B.PromDesc, A.StartDate= B.StartDate, A.EndDate= B.EndDate, " + _
                           "A.Alway= B.Alway, A.Priority= B.Priority, A.Note= B.Note, " + _
                           "A.Approved= B.Approved, A.BudgetCode= B.BudgetCode, A.AccountCode= B.AccountCode, " + _
                           "A.SubAccountCode= B.SubAccountCode, A.CostCenterCode= B.CostCenterCode, " + _
                           "A.CreatedDate= B.CreatedDate, A.TargetQty= B.TargetQty, A.TargetAmt= B.TargetAmt, " + _
                           "A.ActualQty= B.ActualQty, A.ActualAmt= B.ActualAmt, A.EndDaily= B.EndDaily, " + _
                           "A.EndPeriod= B.EndPeriod, A.UseAlway= B.UseAlway, A.UseStartDate= B.UseStartDate, " + _
                           "A.UseEndDate= B.UseEndDate, A.Ordering= B.Ordering;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromHeader_All = True
                Else
                    ' A failure here does not stop the delete below. If the delete then succeeds,
                    ' it sets the result back to True.
                    Update_PromHeader_All = False
                End If

                ' Removing a header here leaves its PromItem and PromStep rows. Each of those
                ' tables has its own _del table.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".PromHeader_del AS A LEFT OUTER JOIN " + xTo_DBName + ".PromHeader AS B " + _
                      "ON A.PromType = B.PromType AND A.PromNo = B.PromNo;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromHeader_All = True
                Else
                    ' This is the last statement, so its outcome alone decides the value returned
                    ' by the direct-statement path.
                    Update_PromHeader_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_PromHeader @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_PromHeader_All = True
                Else
                    Update_PromHeader_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_PromHeader_All = False
            MessageBox.Show(ex.Message, "Update_PromHeader_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs PromItem keyed on PromType, PromNo and PromCode. Only BreakBy, DiscFor and PerPC are
    ''' updated. All three statements run, and the result comes from the last one.
    ''' </summary>
    Friend Function Update_PromItem_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' PromItem rows sit under a PromHeader and are keyed on PromType, PromNo and PromCode.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then

                ' Worked example: the three-column key lets one promotion (T1, P1) hold several
                ' codes, such as (T1, P1, A) and (T1, P1, B), each with its own BreakBy, DiscFor
                ' and PerPC.
                _SQL = " INSERT INTO " + xTo_DBName + ".PromItem(PromType, PromNo, PromCode, " + _
                            "BreakBy, DiscFor, PerPC) " + _
                        "SELECT PromType, PromNo, PromCode, BreakBy, DiscFor, PerPC " + _
                        "FROM " + xFrom_DBName + ".PromItem AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".PromItem WHERE PromType = B.PromType AND PromNo = B.PromNo AND PromCode = B.PromCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromItem_All = True
                Else
                    ' As in Update_PromHeader_All, a failed insert does not stop the update and
                    ' delete.
                    Update_PromItem_All = False
                End If

                ' The key columns are only matched, never set, so a row cannot move to another
                ' promotion through this statement.
                _SQL = " UPDATE " + xTo_DBName + ".PromItem AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".PromItem AS B ON A.PromType = B.PromType AND A.PromNo = B.PromNo AND A.PromCode = B.PromCode " + _
                       "SET A.BreakBy= B.BreakBy, A.DiscFor= B.DiscFor, A.PerPC= B.PerPC;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromItem_All = True
                Else
                    Update_PromItem_All = False
                End If

                ' Each PromItem_del row must match all three key columns to remove a row.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".PromItem_del AS A LEFT OUTER JOIN " + xTo_DBName + ".PromItem AS B " + _
                      "ON A.PromType = B.PromType AND A.PromNo = B.PromNo AND A.PromCode = B.PromCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromItem_All = True
                Else
                    ' Worked example: the insert fails (False), the update succeeds (True) and the
                    ' delete fails (False). The function returns False, decided by this branch
                    ' alone.
                    Update_PromItem_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_PromItem @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_PromItem_All = True
                Else
                    Update_PromItem_All = False
                End If
            End If

        Catch ex As Exception
            Update_PromItem_All = False
            MessageBox.Show(ex.Message, "Update_PromItem_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs PromStep keyed on four columns: PromType, PromNo, PromCode and Step. The insert column
    ''' list, the select list and the update SET list each name the same 30 value columns. A column
    ''' added to PromStep must be added to all three, or it never reaches the target.
    ''' </summary>
    Friend Function Update_PromStep_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' PromStep adds Step to the PromItem key, giving four key columns in every statement
        ' below.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Worked example: with Step in the key, code (T1, P1, A) can carry steps 1 and 2,
                ' each with its own BreakQty, discounts and up to four free items.
                _SQL = " INSERT INTO " + xTo_DBName + ".PromStep(PromType, PromNo, PromCode, Step, " + _
                        "BreakQty, BreakUnitCode, BreakUnitFactor, BreakAmt, DiscPerLevel1, " + _
                        "DiscPerLevel2, DiscPerLevel3, DiscBaht, FreeItemCode1, FreeQty1, " + _
                        "FreeUnitCode1, FreeUnitFactor1, FreeItemCode2, FreeQty2, FreeUnitCode2, " + _
                        "FreeUnitFactor2, FreeItemCode3, FreeQty3, FreeUnitCode3, FreeUnitFactor3, " + _
                        "FreeItemCode4, FreeQty4, FreeUnitCode4, FreeUnitFactor4, Point, " + _
                        "GLAccount1, GLAccount2, GLAccount3, GLAccount4, FreeGroup) " + _
                        "SELECT PromType, PromNo, PromCode, Step, BreakQty, BreakUnitCode, " + _
                        "BreakUnitFactor, BreakAmt, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht, " + _
                        "FreeItemCode1, FreeQty1, FreeUnitCode1, FreeUnitFactor1, FreeItemCode2, " + _
                        "FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeItemCode3, FreeQty3, " + _
                        "FreeUnitCode3, FreeUnitFactor3, FreeItemCode4, FreeQty4, FreeUnitCode4, " + _
                        "FreeUnitFactor4, Point, GLAccount1, GLAccount2, GLAccount3, " + _
                        "GLAccount4, FreeGroup " + _
                        "FROM " + xFrom_DBName + ".PromStep AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".PromStep WHERE PromType = B.PromType AND PromNo = B.PromNo AND PromCode = B.PromCode AND Step = B.Step);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromStep_All = True
                Else
                    ' As in Update_PromHeader_All, a failed insert does not stop the later
                    ' statements.
                    Update_PromStep_All = False
                End If

                ' All 30 value columns are set from the source. The four key columns appear only
                ' in the join.
                _SQL = " UPDATE " + xTo_DBName + ".PromStep AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".PromStep AS B ON A.PromType = B.PromType AND A.PromNo = B.PromNo AND A.PromCode = B.PromCode AND A.Step = B.Step " + _
                       "SET A.BreakQty= B.BreakQty, A.BreakUnitCode= B.BreakUnitCode, " + _
                           "A.BreakUnitFactor= B.BreakUnitFactor, A.BreakAmt= B.BreakAmt, " + _
                           "A.DiscPerLevel1= B.DiscPerLevel1, A.DiscPerLevel2= B.DiscPerLevel2, " + _
                           "A.DiscPerLevel3= B.DiscPerLevel3, A.DiscBaht= B.DiscBaht, " + _
                           "A.FreeItemCode1= B.FreeItemCode1, A.FreeQty1= B.FreeQty1, " + _
                           "A.FreeUnitCode1= B.FreeUnitCode1, A.FreeUnitFactor1= B.FreeUnitFactor1, " + _
                           "A.FreeItemCode2= B.FreeItemCode2, A.FreeQty2= B.FreeQty2, " + _
                           "A.FreeUnitCode2= B.FreeUnitCode2, A.FreeUnitFactor2= B.FreeUnitFactor2, " + _
                           "A.FreeItemCode3= B.FreeItemCode3, A.FreeQty3= B.FreeQty3, " + _
                           "A.FreeUnitCode3= B.FreeUnitCode3, A.FreeUnitFactor3= B.FreeUnitFactor3, " + _
                           "A.FreeItemCode4= B.FreeItemCode4, A.FreeQty4= B.FreeQty4, " + _
                           "A.FreeUnitCode4= B.FreeUnitCode4, A.FreeUnitFactor4= B.FreeUnitFactor4, " + _
                           "A.Point= B.Point, A.GLAccount1= B.GLAccount1, " + _
                           "A.GLAccount2= B.GLAccount2, A.GLAccount3= B.GLAccount3, " + _
                           "A.GLAccount4= B.GLAccount4, A.FreeGroup= B.FreeGroup;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromStep_All = True
                Else
                    Update_PromStep_All = False
                End If

                ' A row is removed only when PromStep_del matches all four key columns, so
                ' removing step 2 leaves step 1 of the same code.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".PromStep_del AS A LEFT OUTER JOIN " + xTo_DBName + ".PromStep AS B " + _
                      "ON A.PromType = B.PromType AND A.PromNo = B.PromNo AND A.PromCode = B.PromCode AND A.Step = B.Step;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_PromStep_All = True
                Else
                    ' If only the update failed, the delete above still ran, and a count of zero
                    ' or more there returns True with Return_Value 0.
                    Update_PromStep_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_PromStep @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_PromStep_All = True
                Else
                    Update_PromStep_All = False
                End If
            End If

        Catch ex As Exception
            Update_PromStep_All = False
            MessageBox.Show(ex.Message, "Update_PromStep_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs combosetheader keyed on CSetNo. Dates, including CreatedDate and ModifiedDate, are
    ''' overwritten with the source values, so the target keeps no dates of its own. All three
    ''' statements run, and the last one decides the result.
    ''' </summary>
    Friend Function Update_combosetheader_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' combosetheader has a single key, CSetNo. Its groups and steps are in combosetgroup and
        ' combosetdetail.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Thirteen columns, CSetNo through ApprovedDate, are listed in matching order.
                _SQL = " INSERT INTO " + xTo_DBName + ".combosetheader(CSetNo, CSetDesc, Alway, " + _
                "StartDate, EndDate, MaximumSet, MultiGroup, Approved, Ordering, " + _
                "Note, CreatedDate, ModifiedDate, ApprovedDate) " + _
                "SELECT CSetNo, CSetDesc, Alway, StartDate, EndDate, MaximumSet, " + _
                "MultiGroup, Approved, Ordering, Note, CreatedDate, ModifiedDate, " + _
                "ApprovedDate " + _
                "FROM " + xFrom_DBName + ".combosetheader AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".combosetheader WHERE CSetNo = B.CSetNo);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetheader_All = True
                Else
                    ' No Exit Function: the update and delete run even if this insert fails.
                    Update_combosetheader_All = False
                End If

                ' Every column except CSetNo is overwritten, including Approved and ApprovedDate.
                _SQL = " UPDATE " + xTo_DBName + ".combosetheader AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".combosetheader AS B ON A.CSetNo = B.CSetNo " + _
                       "SET A.CSetDesc= B.CSetDesc, A.Alway= B.Alway, A.StartDate= B.StartDate, " + _
                           "A.EndDate= B.EndDate, A.MaximumSet= B.MaximumSet, A.MultiGroup= B.MultiGroup, " + _
                           "A.Approved= B.Approved, A.Ordering= B.Ordering, A.Note= B.Note, A.CreatedDate= B.CreatedDate, " + _
                           "A.ModifiedDate= B.ModifiedDate, A.ApprovedDate= B.ApprovedDate;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetheader_All = True
                Else
                    Update_combosetheader_All = False
                End If

                ' Removing a header here leaves its combosetgroup and combosetdetail rows in the
                ' target.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".combosetheader_del AS A LEFT OUTER JOIN " + xTo_DBName + ".combosetheader AS B " + _
                      "ON A.CSetNo = B.CSetNo;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetheader_All = True
                Else
                    Update_combosetheader_All = False
                End If

            Else
                _SQL = " EXECUTE SP_Update_ComboSetHeader @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_combosetheader_All = True
                Else
                    Update_combosetheader_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_combosetheader_All = False
            MessageBox.Show(ex.Message, "Update_combosetheader_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs combosetgroup keyed on the pair CSetNo and GroupCode. Only QtyPerSet is updated. All
    ''' three statements run, and the last one decides the result.
    ''' </summary>
    Friend Function Update_combosetgroup_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Keyed on CSetNo and GroupCode. Only QtyPerSet is carried as data.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Worked example: one set can need several groups, for example (S1, G1) with
                ' QtyPerSet 2 and (S1, G2) with QtyPerSet 1, stored as two rows.
                _SQL = " INSERT INTO " + xTo_DBName + ".combosetgroup(CSetNo, GroupCode, QtyPerSet) " + _
                "SELECT CSetNo, GroupCode, QtyPerSet " + _
                "FROM " + xFrom_DBName + ".combosetgroup AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".combosetgroup WHERE CSetNo = B.CSetNo AND GroupCode = B.GroupCode);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetgroup_All = True
                Else
                    ' No Exit Function: the update and delete run even if this insert fails.
                    Update_combosetgroup_All = False
                End If

                ' Only QtyPerSet is set, so a changed GroupCode in the source arrives as a new
                ' pair instead of an edit.
                _SQL = " UPDATE " + xTo_DBName + ".combosetgroup AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".combosetgroup AS B ON A.CSetNo = B.CSetNo AND A.GroupCode = B.GroupCode " + _
                       "SET A.QtyPerSet= B.QtyPerSet;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetgroup_All = True
                Else
                    Update_combosetgroup_All = False
                End If

                ' A combosetgroup_del row removes one group from one set.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".combosetgroup_del AS A LEFT OUTER JOIN " + xTo_DBName + ".combosetgroup AS B " + _
                      "ON A.CSetNo = B.CSetNo AND A.GroupCode = B.GroupCode;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetgroup_All = True
                Else
                    Update_combosetgroup_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_ComboSetGroup @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_combosetgroup_All = True
                Else
                    Update_combosetgroup_All = False
                End If
            End If

        Catch ex As Exception
            Update_combosetgroup_All = False
            MessageBox.Show(ex.Message, "Update_combosetheader_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs combosetdetail keyed on the pair CSetNo and StepNo. On the direct-statement path, all
    ''' three statements run and the last one decides the result.
    ''' </summary>
    Friend Function Update_combosetdetail_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Keyed on CSetNo and StepNo, so one set can hold several break steps.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Twenty-five columns are copied: CSetNo, StepNo, BreakByQty, DiscBaht and
                ' FreeGroup, then four blocks of five free-item columns. The first block has no
                ' number suffix.
                _SQL = " INSERT INTO " + xTo_DBName + ".combosetdetail(CSetNo, StepNo, BreakByQty, " + _
                            "DiscBaht, FreeGroup, FreeCode, FreeQty, FreeUnitCode, " + _
                            "FreeUnitFactor, FreeGLAccount, FreeCode2, FreeQty2, " + _
                            "FreeUnitCode2, FreeUnitFactor2, FreeGLAccount2, FreeCode3, " + _
                            "FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeGLAccount3, FreeCode4, " + _
                            "FreeQty4, FreeUnitCode4, FreeUnitFactor4, FreeGLAccount4) " + _
                        "SELECT CSetNo, StepNo, BreakByQty, DiscBaht, FreeGroup, FreeCode, " + _
                            "FreeQty, FreeUnitCode, FreeUnitFactor, FreeGLAccount, FreeCode2, " + _
                            "FreeQty2, FreeUnitCode2, FreeUnitFactor2, FreeGLAccount2, FreeCode3, " + _
                            "FreeQty3, FreeUnitCode3, FreeUnitFactor3, FreeGLAccount3, FreeCode4, " + _
                            "FreeQty4, FreeUnitCode4, FreeUnitFactor4, FreeGLAccount4 " + _
                        "FROM " + xFrom_DBName + ".combosetdetail AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".combosetdetail WHERE CSetNo = B.CSetNo AND StepNo = B.StepNo);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetdetail_All = True
                Else
                    ' No Exit Function: the update and delete run even if this insert fails.
                    Update_combosetdetail_All = False
                End If

                ' All 23 non-key columns are overwritten, so each free-item block in the target
                ' follows the source.
                _SQL = " UPDATE " + xTo_DBName + ".combosetdetail AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".combosetdetail AS B ON A.CSetNo = B.CSetNo AND A.StepNo = B.StepNo " + _
                       "SET A.BreakByQty= B.BreakByQty, A.DiscBaht= B.DiscBaht, A.FreeGroup= B.FreeGroup, " + _
                           "A.FreeCode= B.FreeCode, A.FreeQty= B.FreeQty, " + _
                           "A.FreeUnitCode= B.FreeUnitCode, A.FreeUnitFactor= B.FreeUnitFactor, " + _
                           "A.FreeGLAccount= B.FreeGLAccount, A.FreeCode2= B.FreeCode2, " + _
                           "A.FreeQty2= B.FreeQty2, A.FreeUnitCode2= B.FreeUnitCode2, " + _
                           "A.FreeUnitFactor2= B.FreeUnitFactor2, A.FreeGLAccount2= B.FreeGLAccount2, " + _
                           "A.FreeCode3= B.FreeCode3, A.FreeQty3= B.FreeQty3, " + _
                           "A.FreeUnitCode3= B.FreeUnitCode3, A.FreeUnitFactor3= B.FreeUnitFactor3, " + _
                           "A.FreeGLAccount3= B.FreeGLAccount3, A.FreeCode4= B.FreeCode4, " + _
                           "A.FreeQty4= B.FreeQty4, A.FreeUnitCode4= B.FreeUnitCode4, " + _
                           "A.FreeUnitFactor4= B.FreeUnitFactor4, A.FreeGLAccount4= B.FreeGLAccount4;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetdetail_All = True
                Else
                    Update_combosetdetail_All = False
                End If

                ' A combosetdetail_del row removes one step of one set. The other steps of that
                ' set stay.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".combosetdetail_del AS A LEFT OUTER JOIN " + xTo_DBName + ".combosetdetail AS B " + _
                      "ON A.CSetNo = B.CSetNo AND A.StepNo = B.StepNo;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_combosetdetail_All = True
                Else
                    Update_combosetdetail_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_ComboSetDetail @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_combosetdetail_All = True
                Else
                    Update_combosetdetail_All = False
                End If
            End If

        Catch ex As Exception
            Update_combosetdetail_All = False
            MessageBox.Show(ex.Message, "Update_PromStep_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs the discseqheader table keyed on DiscSeq. All three statements run, and the last one
    ''' decides the result.
    ''' </summary>
    Friend Function Update_billdiscountheader_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' The method name says billdiscount, but every statement here works on discseqheader, and
        ' the procedure called is SP_Update_DiscSeqHeader.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' DiscSeq is the key. The other ten columns are listed in the same order in both
                ' lists.
                _SQL = " INSERT INTO " + xTo_DBName + ".discseqheader(DiscSeq,DiscType,BreakBy,DiscFor,FreeItemCode,IsPromotion,PromoStartDate,PromoEndDate, " + _
                "Approved,Priority,Description) " + _
                "SELECT DiscSeq,DiscType,BreakBy,DiscFor,FreeItemCode,IsPromotion,PromoStartDate,PromoEndDate ," + _
                "Approved,Priority,Description " + _
                "FROM " + xFrom_DBName + ".discseqheader AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".discseqheader WHERE DiscSeq = B.DiscSeq);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_billdiscountheader_All = True
                Else
                    ' No Exit Function: the update and delete run even if this insert fails.
                    Update_billdiscountheader_All = False
                End If

                ' PromoStartDate, PromoEndDate and Approved are overwritten with the other
                ' columns.
                _SQL = " UPDATE " + xTo_DBName + ".discseqheader AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".discseqheader AS B ON A.DiscSeq = B.DiscSeq " + _
                       "SET A.DiscType= B.DiscType, A.BreakBy= B.BreakBy, A.DiscFor= B.DiscFor, " + _
                           "A.FreeItemCode= B.FreeItemCode, A.IsPromotion= B.IsPromotion, " + _
                           "A.PromoStartDate= B.PromoStartDate, A.PromoEndDate= B.PromoEndDate, A.Approved= B.Approved, " + _
                           "A.Priority= B.Priority, A.Description= B.Description;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_billdiscountheader_All = True
                Else
                    Update_billdiscountheader_All = False
                End If

                ' Removing a header here leaves its discseqdetail rows.
                ' Update_billdiscountdetail_All removes those through discseqdetail_del.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".discseqheader_del AS A LEFT OUTER JOIN " + xTo_DBName + ".discseqheader AS B " + _
                      "ON A.DiscSeq = B.DiscSeq;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_billdiscountheader_All = True
                Else
                    Update_billdiscountheader_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_DiscSeqHeader @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_billdiscountheader_All = True
                Else
                    Update_billdiscountheader_All = False
                End If
            End If

        Catch ex As Exception
            Update_billdiscountheader_All = False
            MessageBox.Show(ex.Message, "Update_billdiscountheader_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Syncs discseqdetail keyed on DiscSeq, Promotion and Step. All three statements run, and the
    ''' last one decides the result.
    ''' </summary>
    Friend Function Update_billdiscountdetail_All(ByRef rSP As SP_Result, ByVal xFrom_DBName As String, ByVal xTo_DBName As String) As Boolean
        ' Works on discseqdetail, the lines under each discseqheader row.
        Try
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' Worked example: the key is DiscSeq, Promotion and Step, so sequence D1 can hold
                ' (D1, 1, 1) and (D1, 1, 2) as separate steps, each with its own break and
                ' discount values.
                _SQL = " INSERT INTO " + xTo_DBName + ".discseqdetail(DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer, " + _
                "FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor) " + _
                "SELECT DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer, " + _
                "FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor " + _
                "FROM " + xFrom_DBName + ".discseqdetail AS B WHERE NOT EXISTS (SELECT 1 FROM " + xTo_DBName + ".discseqdetail WHERE DiscSeq = B.DiscSeq AND Promotion = B.Promotion AND Step = B.Step);"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_billdiscountdetail_All = True
                Else
                    ' No Exit Function: the update and delete run even if this insert fails.
                    Update_billdiscountdetail_All = False
                End If

                ' Eight value columns are overwritten. The three key columns are only matched.
                _SQL = " UPDATE " + xTo_DBName + ".discseqdetail AS A " + _
                       "INNER JOIN " + xFrom_DBName + ".discseqdetail AS B ON A.DiscSeq = B.DiscSeq AND A.Promotion = B.Promotion AND A.Step = B.Step " + _
                       "SET A.BreakAmt= B.BreakAmt, A.BreakQty= B.BreakQty, " + _
                           "A.DiscAmt= B.DiscAmt, A.DiscPer= B.DiscPer, A.FreeQty= B.FreeQty, A.FreeItemCode= B.FreeItemCode, " + _
                           "A.FreeUnitCode= B.FreeUnitCode, A.FreeUnitFactor= B.FreeUnitFactor;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_billdiscountdetail_All = True
                Else
                    Update_billdiscountdetail_All = False
                End If

                ' A row is removed only when discseqdetail_del matches all three key columns.
                _SQL = " DELETE B " + _
                      "FROM " + xFrom_DBName + ".discseqdetail_del AS A LEFT OUTER JOIN " + xTo_DBName + ".discseqdetail AS B " + _
                      "ON A.DiscSeq = B.DiscSeq AND A.Promotion = B.Promotion AND A.Step = B.Step;"
                recordAffect = Execute_NonQuery(False)
                If (recordAffect >= 0) Then
                    rSP.Return_Value = 0
                    Update_billdiscountdetail_All = True
                Else
                    Update_billdiscountdetail_All = False
                End If

            Else
                ' The procedure path receives the same two names and decides the result from
                ' Return_Value alone.
                _SQL = " EXECUTE SP_Update_DiscSeqDetail @from_dbname = " + xFrom_DBName + _
                        ", @to_dbname = " + xTo_DBName + ""
                Execute_Reader()


                Select Case LANRERO.Use_Connection_Type.ToUpper
                    Case "ODBC"
                        If Odbc_Dr.Read Then
                            With rSP
                                .Return_Value = CV.Integer(Odbc_Dr("Return_Value"))
                                .ErrorNumber = CV.Integer(Odbc_Dr("ErrorNumber"))
                                .ErrorSeverity = CV.String(Odbc_Dr("ErrorSeverity"))
                                .ErrorState = CV.Integer(Odbc_Dr("ErrorState"))
                                .ErrorProcedure = CV.String(Odbc_Dr("ErrorProcedure"))
                                .ErrorLine = CV.Integer(Odbc_Dr("ErrorLine"))
                                .ErrorMessage = CV.String(Odbc_Dr("ErrorMessage"))
                            End With
                        Else
                            With rSP
                                .Return_Value = 0
                                .ErrorNumber = 0
                                .ErrorSeverity = ""
                                .ErrorState = 0
                                .ErrorProcedure = ""
                                .ErrorLine = 0
                                .ErrorMessage = ""
                            End With
                        End If
                        Odbc_Dr.Close()
                End Select

                If rSP.Return_Value = 0 Then
                    Update_billdiscountdetail_All = True
                Else
                    Update_billdiscountdetail_All = False
                End If
            End If

        Catch ex As Exception
            ' The caption shows this method's name with the exception text.
            Update_billdiscountdetail_All = False
            MessageBox.Show(ex.Message, "Update_billdiscountdetail_All", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


#End Region

#Region "SP_DBName"

    ''' <summary>
    ''' Loads the database list into the SP_DBName table of dsData, ordered by DBNo, then name. On
    ''' error it shows the message and returns False.
    ''' </summary>
    Friend Function Select_SP_DBName(ByRef dsData As DataSet) As Boolean
        Try
            ' Only DBNo and DbName are read. Two entries with the same DBNo come out ordered by
            ' name.
            _SQL = " SELECT DBNo,DbName " + _
                  "FROM SP_DBName " + _
                  "ORDER BY DBNo,DbName"
            ' dsData is ByRef and is filled under the table name SP_DBName, which is where the
            ' caller reads the rows.
            Fill_DataSet(dsData, "SP_DBName")
            ' True means only that no exception was raised. An empty SP_DBName still returns True.
            Select_SP_DBName = True
        Catch ex As Exception
            Select_SP_DBName = False
            MessageBox.Show(ex.Message, "Select_SP_DBName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds one entry to the database list. Success needs at least one affected row, which is
    ''' stricter than the &gt;= 0 test in the sync methods. The statement is logged only on success.
    ''' </summary>
    Friend Function Save_DBName(ByVal xDBNo As Integer, ByVal xDBName As String) As Boolean
        Try

            ' xDBNo is turned into text with CStr and then put through CSQ exactly like the name,
            ' so both values enter the statement the same way.
            _SQL = " INSERT INTO SP_DBName(DBNo,DBName) VALUES( " + CSQ(CStr(xDBNo)) + "," + CSQ(xDBName) + ")"
            recordAffect = Execute_NonQuery(False)

            ' The same statement text is passed to the log, so the log shows the exact values
            ' inserted.
            If recordAffect > 0 Then
                Save_DBName = True
                ' Logging runs after the result is set. An exception from Save_Log goes to the
                ' Catch, which turns the True already set into False even though the row was
                ' inserted.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _SQL, 0, 1, 0, 0, 0)
            Else
                ' A count of 0 returns False with no message box and no log entry, so the caller
                ' sees only the Boolean.
                Save_DBName = False
            End If

        Catch ex As Exception
            Save_DBName = False
            MessageBox.Show(ex.Message, "Save_DBName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Clears the whole database list; there is no filter. An already empty table affects 0 rows
    ''' and returns False, so False alone does not mean the delete failed.
    ''' </summary>
    Friend Function Delete_DBName() As Boolean
        Try
            ' There is no WHERE clause, so every row of SP_DBName goes.
            _SQL = "DELETE FROM SP_DBName"
            recordAffect = Execute_NonQuery(False)
            ' A log entry is written only when at least one row was removed.
            If recordAffect > 0 Then
                Delete_DBName = True
                ' The logged text is the same DELETE statement, read back from _SQL.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", _SQL, 0, 0, 0, 1, 0)
            Else
                ' Worked example: calling this twice in a row returns True the first time and
                ' False the second, because nothing is left to remove.
                Delete_DBName = False
            End If

        Catch ex As Exception
            Delete_DBName = False
            MessageBox.Show(ex.Message, "Delete_DBName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "View StockBalance"

    ''' <summary>
    ''' Appends one SELECT for xDBName to xQuery; nothing is written to the database. No UNION or
    ''' other separator is added, so a caller combining several databases must place one between
    ''' calls. The literal DBName column tags each row with its source database.
    ''' </summary>
    Friend Function Query_StockBalance(ByRef xQuery As String, ByVal xDBName As String) As Boolean
        ' This Try only concatenates strings; nothing reaches the database here. A wrong database
        ' name or a missing table shows up only when Alter_View_StockBalance runs the built text.
        Try
            ' The inner joins drop stock rows whose item, category, class, van or sales row is
            ' missing. Category is matched on CategoryCode and ClassCode together. A van with two
            ' Sales rows returns each stock row twice, once per SalesNo. DISTINCT removes only
            ' rows equal in every column.
            xQuery = xQuery + " SELECT DISTINCT " + CSQ(xDBName) + " AS DBName, STK.VanNo, STK.ItemCode, ITM.ItemDesc, " + _
                    "STK.OnhandQty, STK.DamageQty, STK.OnhandAmt, V.VanDesc, S.SalesNo, " + _
                    "S.SalesName, CAT.CategoryCode, CAT.CategoryName, CAT.ClassCode, " + _
                    "C.ClassName " + _
                    "FROM " + xDBName + ".StockOnVan STK INNER JOIN " + xDBName + ".Item ITM ON STK.ItemCode = ITM.ItemCode " + _
                    "INNER JOIN " + xDBName + ".Category CAT ON ITM.CategoryCode = CAT.CategoryCode AND ITM.ClassCode = CAT.ClassCode " + _
                    "INNER JOIN " + xDBName + ".Class C ON CAT.ClassCode = C.ClassCode " + _
                   "INNER JOIN " + xDBName + ".Van V ON STK.VanNo = V.VanNo " + _
                    "INNER JOIN " + xDBName + ".Sales S ON V.VanNo = S.VanNo"
            ' The appended text ends right after S.VanNo with no trailing space, so whatever the
            ' caller adds next must start with a space. Worked example: appending ' UNION' between
            ' a call for DB1 and a call for DB2 gives one statement whose rows carry DBName DB1 or
            ' DB2.
            Query_StockBalance = True

        Catch ex As Exception
            ' The caption differs from the method name, but the failure is reported the same way.
            Query_StockBalance = False
            MessageBox.Show(ex.Message, "Query_StkBalance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Replaces View_StockBalance with the text built by Query_StockBalance. The affected count is
    ''' not checked, so True only means no exception was raised.
    ''' </summary>
    Friend Function Alter_View_StockBalance(ByVal xQuery As String) As Boolean
        Try
            ' The view name is not qualified by a database, so the view is created in the
            ' connection's current database, while its SELECT reads from each named database. An
            ' empty xQuery leaves nothing after AS, which is not a valid view body.
            _SQL = " CREATE OR REPLACE VIEW View_StockBalance AS " + xQuery
            ' The count is discarded. AlterSummaryCateItem, AlterSummaryRefund and
            ' AlterSummaryRefundCateItem test it instead.
            Execute_NonQuery(False)
            Alter_View_StockBalance = True

        Catch ex As Exception
            Alter_View_StockBalance = False
            MessageBox.Show(ex.Message, "Alter_View_StockBalance", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

#End Region

#Region "VIEW SUMMARYSALES"

    ''' <summary>
    ''' Appends one sales SELECT for xDBName to xQuery, tagged with a literal DBName column. The
    ''' contract is the same as Query_StockBalance: the caller supplies any UNION between calls. All
    ''' joins are inner, so lines whose item, unit, category or class is missing are left out.
    ''' </summary>
    Friend Function Query_SummarySales(ByRef xQuery As String, ByVal xDBName As String) As Boolean
        ' Only text is built here, as in Query_StockBalance. Unlike the stock query, Category is
        ' matched on CategoryCode alone, so an item whose ClassCode differs from its category's
        ' ClassCode still appears, under the category's class.
        Try
            ' The detail rows are joined on both DocNo and TransacType, so documents of different
            ' types that share a DocNo are kept apart. UnitOfItem is joined on ItemCode and
            ' UnitCode to give the factor of the unit actually sold.
            xQuery = xQuery + " SELECT DISTINCT " + CSQ(xDBName) + " AS DBName, TH.DocNo, TH.DocDate, " + _
                    "TH.DocTime, TH.TransacType, TH.DocStatus, TD.ItemCode, TD.AvgShopTypeDisc, " + _
                    "TD.AvgCustDisc, TD.AvgDiscPer, TD.AvgDiscBaht, TD.NetAmount, TD.IsFree, " + _
                    "TD.VatAmount, TD.AvgDiscCoupon, TD.AvgDiscProm, C.ClassCode, C.ClassName, " + _
                    "CAT.CategoryCode, CAT.CategoryName, U.UnitName, UOI.UnitFactor, ITM.itemDesc  ,TD.Qty,TD.RtypeCode FROM " + xDBName + ".Transac_Header AS TH INNER JOIN " + xDBName + ".Transac_Detail AS TD ON TH.DocNo = TD.DocNo AND " + _
                    "TH.TransacType = TD.TransacType INNER JOIN " + xDBName + ".Item ITM ON TD.ItemCode = ITM.ItemCode " + _
                    "INNER JOIN " + xDBName + ".UnitOfItem AS UOI ON TD.ItemCode = UOI.ItemCode AND " + _
                    "TD.UnitCode = UOI.UnitCode INNER JOIN " + xDBName + ".Unit AS U ON TD.UnitCode = U.UnitCode " + _
                    "INNER JOIN " + xDBName + ".Category AS CAT ON ITM.CategoryCode = CAT.CategoryCode " + _
                    "INNER JOIN " + xDBName + ".Class AS C ON CAT.ClassCode = C.ClassCode"
            ' Worked example: a document that lists item I1 twice with the same amounts, Qty, unit
            ' and RtypeCode yields a single view row, because no selected column tells the two
            ' lines apart. The text ends after C.ClassCode with no trailing space.
            Query_SummarySales = True

        Catch ex As Exception
            Query_SummarySales = False
            MessageBox.Show(ex.Message, "Query_SummarySales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Replaces View_SummarySales with xQuery. As with the stock view, True only means no exception
    ''' was raised.
    ''' </summary>
    Friend Function Alter_View_SummarySales(ByVal xQuery As String) As Boolean
        Try
            ' The view name is unqualified, as for the stock view, so it lands in the connection's
            ' current database.
            _SQL = " CREATE OR REPLACE VIEW View_SummarySales AS " + xQuery
            Execute_NonQuery(False)
            ' True is set even when the count from Execute_NonQuery is negative. Only an exception
            ' gives False.
            Alter_View_SummarySales = True

        Catch ex As Exception
            Alter_View_SummarySales = False
            MessageBox.Show(ex.Message, "Alter_View_SummarySales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends a category and item sales SELECT for strDBName to strQuery, using names qualified
    ''' by the database. No DBName column is added. The function never sets its return value, so
    ''' callers get Nothing; the built text is only in strQuery.
    ''' </summary>
    Friend Function QuerySummaryCateItem(ByRef strQuery As String, ByVal strDBName As String)
        Try
            ' The text is built in several appends with &, which joins strings the same way + does
            ' here. Each piece starts with spaces, so no words run together across the joins.
            strQuery = strQuery & " SELECT   DISTINCT " & _
                "    TH.DocNo, TH.DocDate, TH.DocTime, TH.TransacType, TH.DocStatus, " & _
                "TD.ItemCode, TD.AvgShopTypeDisc, TD.AvgCustDisc, TD.AvgDiscPer, " & _
                "TD.AvgDiscBaht, TD.NetAmount, TD.IsFree, TD.VatAmount, "
            ' TD.Qty is selected, but no unit is joined, so quantities are in whatever unit each
            ' detail line recorded.
            strQuery = strQuery & " TD.AvgDiscCoupon, TD.AvgDiscProm, TD.Qty, CAT.CategoryCode, " & _
                "CAT.CategoryName, ITM.itemDesc "
            strQuery = strQuery & " FROM    " & strDBName & ".Transac_Header AS TH INNER JOIN "
            ' DocNo and TransacType together identify the document, as in Query_SummarySales.
            strQuery = strQuery & "      " & strDBName & ".Transac_Detail AS TD ON TH.DocNo = TD.DocNo " & _
                "AND TH.TransacType = TD.TransacType INNER JOIN "
            strQuery = strQuery & "      " & strDBName & ".Item ITM ON  TD.ItemCode = ITM.ItemCode  " & _
                "INNER JOIN "
            ' The text ends after CAT.CategoryCode with no trailing space, so anything the caller
            ' appends next must start with a space.
            strQuery = strQuery & "      " & strDBName & ".Category AS CAT ON ITM.CategoryCode = CAT.CategoryCode"

        Catch ex As Exception
            ' The message is shown and nothing is assigned to the function, so the caller gets no
            ' failure signal apart from strQuery.
            MessageBox.Show("Could not read company data!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Replaces View_SummaryCateItem with strQuery. It returns True when the view is replaced and
    ''' False on failure.
    ''' </summary>
    Friend Function AlterSummaryCateItem(ByVal strQuery As String)
        Try
            ' The plain assignment clears any earlier statement. The AS and the caller's SELECT
            ' are then added.
            _SQL = " CREATE OR REPLACE VIEW View_SummaryCateItem"
            _SQL += " AS "
            _SQL += strQuery
            ' Execute_NonQuery shows a failure itself and returns -1 for it.
            AlterSummaryCateItem = Execute_NonQuery(False) >= 0
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The function is declared without As Boolean, but every value assigned to it is True
            ' or False.
            AlterSummaryCateItem = False
        End Try
    End Function

#End Region

#Region "VIEW SUMMARYREFUND"

    ''' <summary>
    ''' Appends a refund SELECT for strDBName to strQuery, at class and category level. It uses
    ''' names qualified by the database. No DBName column is added, so a combined view cannot
    ''' tell which database a row came from. The function never sets its return value; the result
    ''' lives only in strQuery.
    ''' </summary>
    Friend Function QuerySummaryRefundClassCate(ByRef strQuery As String, ByVal strDBName As String)
        Try
            strQuery = strQuery & " SELECT   DISTINCT " & _
                "    TH.DocNo, TH.DocDate, TH.DocTime, TH.TransacType, TH.DocStatus, " & _
                "TD.ItemCode, TD.AvgShopTypeDisc, TD.AvgCustDisc, TD.AvgDiscPer, " & _
                "TD.AvgDiscBaht, TD.NetAmount, TD.IsFree, TD.VatAmount, "
            ' TD.RTypeCode and RT.RTypeDesc put each line's refund type code next to its
            ' description.
            strQuery = strQuery & " TD.AvgDiscCoupon, TD.AvgDiscProm, TD.RTypeCode, C.ClassCode, " & _
                "C.ClassName, CAT.CategoryCode, CAT.CategoryName, U.UnitName, UOI.UnitFactor, " & _
                "ITM.itemDesc, RT.RTypeDesc "
            ' The FROM starts with Transac_Header. Each later piece adds one join and ends with
            ' the keyword for the next one.
            strQuery = strQuery & " FROM    " & strDBName & ".Transac_Header AS TH INNER JOIN "
            strQuery = strQuery & "      " & strDBName & ".Transac_Detail AS TD ON TH.DocNo = TD.DocNo " & _
                "AND TH.TransacType = TD.TransacType LEFT OUTER JOIN "
            ' RefundType is left-joined so detail lines without a refund type stay in the view,
            ' with a null RTypeDesc.
            strQuery = strQuery & "      " & strDBName & ".RefundType AS RT ON TD.RTypeCode  = RT.RTypeCode " & _
                " LEFT OUTER JOIN  "
            ' Unit is left-joined, but UnitOfItem is then inner-joined on U.UnitCode. A detail
            ' line with no matching Unit row therefore still drops out of the result.
            strQuery = strQuery & "      " & strDBName & ".Unit AS U ON TD.UnitCode = U.UnitCode INNER JOIN "
            ' UnitOfItem is matched on both UnitCode and ItemCode, so the view gets the factor of
            ' that item's unit. This piece ends with INNER JOIN and no space; the next piece's
            ' leading spaces keep Category apart from it.
            strQuery = strQuery & "      " & strDBName & ".UnitOfItem AS UOI ON U.UnitCode = UOI.UnitCode AND " & _
                "TD.ItemCode = UOI.ItemCode INNER JOIN"
            ' This is a nested join. Category, Class and Item are joined together first, and the
            ' inner ON CAT.CategoryCode = ITM.CategoryCode belongs to that group. The trailing ON
            ' TD.ItemCode = ITM.ItemCode then attaches the whole group to the detail line. Keep
            ' both ON clauses in this order when adding tables here.
            strQuery = strQuery & "      " & strDBName & ".Category AS CAT INNER JOIN "
            strQuery = strQuery & "      " & strDBName & ".Class AS C ON CAT.ClassCode = C.ClassCode INNER JOIN"
            ' Item is joined to Category on CategoryCode alone, and the final ON ties the group to
            ' the detail line. The text ends without a trailing space.
            strQuery = strQuery & "      " & strDBName & ".Item ITM ON CAT.CategoryCode = ITM.CategoryCode " & _
                "ON TD.ItemCode = ITM.ItemCode"

        Catch ex As Exception
            ' On an exception only the message is shown. strQuery keeps the pieces appended before
            ' the failure.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Replaces View_SummaryRefund with strQuery. It returns True when the view is replaced and
    ''' False on failure.
    ''' </summary>
    Friend Function AlterSummaryRefund(ByVal strQuery As String)
        Try
            _SQL = " CREATE OR REPLACE VIEW View_SummaryRefund"
            _SQL += " AS "
            _SQL += strQuery
            ' True needs a count of zero or more from Execute_NonQuery. A negative count gives
            ' False without any exception.
            AlterSummaryRefund = Execute_NonQuery(False) >= 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' False here comes only from an exception raised while building or running the
            ' statement.
            AlterSummaryRefund = False
        End Try
    End Function

    ''' <summary>
    ''' Appends a refund SELECT for strDBName to strQuery, at category and item level. Unlike
    ''' QuerySummaryRefundClassCate, it carries TD.Qty but no class or unit columns. The result is
    ''' returned only through strQuery. On error, strQuery keeps whatever was appended before the
    ''' failure.
    ''' </summary>
    Friend Function QuerySummaryRefundCateItem(ByRef strQuery As String, ByVal strDBName As String)
        Try
            strQuery = strQuery & " SELECT   DISTINCT " & _
                "    TH.DocNo, TH.DocDate, TH.DocTime, TH.TransacType, TH.DocStatus, " & _
                "TD.ItemCode, TD.AvgShopTypeDisc, TD.AvgCustDisc, TD.AvgDiscPer, " & _
                "TD.AvgDiscBaht, TD.NetAmount, TD.IsFree, TD.VatAmount, "
            ' Compared with QuerySummaryRefundClassCate, this list drops the class and unit
            ' columns and adds TD.Qty.
            strQuery = strQuery & " TD.AvgDiscCoupon, TD.AvgDiscProm, TD.Qty, TD.RTypeCode, " & _
                "CAT.CategoryCode, CAT.CategoryName, ITM.itemDesc, RT.RTypeDesc "
            strQuery = strQuery & " FROM    " & strDBName & ".Transac_Header AS TH INNER JOIN "
            strQuery = strQuery & "      " & strDBName & ".Transac_Detail AS TD ON TH.DocNo = TD.DocNo " & _
                "AND TH.TransacType = TD.TransacType LEFT OUTER JOIN "
            ' RefundType is left-joined, as in QuerySummaryRefundClassCate, so lines with no
            ' refund type keep a null RTypeDesc.
            strQuery = strQuery & "      " & strDBName & ".RefundType AS RT ON TD.RTypeCode  = RT.RTypeCode " & _
                " LEFT OUTER JOIN  "
            ' Item is left-joined, but Category is then inner-joined on ITM.CategoryCode. A line
            ' with no Item row still drops out.
            strQuery = strQuery & "      " & strDBName & ".Item ITM ON  TD.ItemCode = ITM.ItemCode  INNER JOIN "
            ' The text ends after CAT.CategoryCode with no trailing space, so anything the caller
            ' appends next must start with a space.
            strQuery = strQuery & "      " & strDBName & ".Category AS CAT ON ITM.CategoryCode = CAT.CategoryCode"

        Catch ex As Exception
            ' Nothing is assigned to the function here, so the failure shows only in the message
            ' box.
            MessageBox.Show("Could not read company data!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Replaces View_SummaryRefundCateItem with strQuery. It returns True when the view is replaced
    ''' and False on failure.
    ''' </summary>
    Friend Function AlterSummaryRefundCateItem(ByVal strQuery As String)
        Try
            ' The plain assignment clears any earlier statement before the view definition is
            ' built.
            _SQL = " CREATE OR REPLACE VIEW View_SummaryRefundCateItem"
            _SQL += " AS "
            _SQL += strQuery
            ' The result is True for a count of zero or more and False for a negative one, as in
            ' AlterSummaryRefund.
            AlterSummaryRefundCateItem = Execute_NonQuery(False) >= 0
        Catch ex As Exception
            MessageBox.Show("Could not read company data!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' False here means an exception was raised. A negative count gives False through the
            ' line above instead.
            AlterSummaryRefundCateItem = False
        End Try
    End Function

#End Region


End Class
