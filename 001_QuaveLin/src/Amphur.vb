' Reads and maintains the Amphur table and builds lookup lists of Amphur rows and of the Tumbol
' values stored on Customer rows. Each method puts one SQL statement into the inherited command
' text, through Sql_i or sSqlCmdText directly, then runs it with an inherited Execute_ or Fill_
' helper. The interactive methods show failures in a message box and log successful changes
' through LANRERO.Save_Log, while the _Import variants show nothing, log nothing and leave the
' failure text in ERR for the caller. The combobox and view methods fill the DataSet the caller
' passes in and return it, and the three that use command parameters clear them in Finally.
Imports System.Data.SqlClient

Public Class Amphur
    Inherits Database
    Private Property Sql_i() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' One Amphur row as the insert and update statements use it; the _Import methods and the
    ''' two-argument DeleteAmphur match on AmphurCode and ProvCode together, EditAmphur and the
    ''' one-argument DeleteAmphur on AmphurCode alone.
    ''' </summary>
    Public Structure AmphurType
        Public AmphurCode As String
        Public AmphurDesc As String
        Public ProvCode As String
        Friend CompanyID As String
    End Structure

    ''' <summary>
    ''' Holds the message of the latest failed _Import call; a successful call leaves the old text
    ''' in place, so read it only after a False result.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns the ProvDesc of one Province, or the empty default when the read throws.
    ''' </summary>
    Public Function GetProvinceDesc(ByVal iProvCode As String) As String
        Dim desc As String = ""

        Try
            Sql_i = "SELECT ProvDesc FROM Province"
            Sql_i &= " WHERE ProvCode = " & CSQ(iProvCode)

            desc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & ControlChars.NewLine & ex.Message, "GetProvinceDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return desc
    End Function

    ''' <summary>
    ''' Same pattern as GetProvinceDesc, on the Amphur table; the empty default comes back when the
    ''' read throws.
    ''' </summary>
    Public Function GetAmphurDesc(ByVal iAmphurCode As String) As String
        Dim desc As String = ""

        Try
            Sql_i = "SELECT AmphurDesc FROM Amphur"
            Sql_i &= " WHERE AmphurCode = " & CSQ(iAmphurCode)

            desc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read amphur data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return desc
    End Function

    Public Function GetAmphurAll() As DataSet
        Try
            ' The inner join leaves out Amphur rows whose ProvCode has no Province row; results
            ' are grouped by province name, then by code.
            Sql_i = " SELECT a.AmphurCode, a.AmphurDesc, a.ProvCode"
            Sql_i &= " ,p.ProvDesc"
            Sql_i &= " FROM Amphur a"
            Sql_i &= " INNER JOIN Province p ON a.ProvCode = p.ProvCode"
            Sql_i &= " ORDER BY  p.ProvDesc,a.AmphurCode"

            Dim ds As New DataSet

            Fill_DataSet(ds, "Amphur")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read amphur data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Matches on AmphurCode alone, so if the same code exists in several provinces all of those
    ''' rows come back.
    ''' </summary>
    Public Function GetAmphur(ByVal iAmphurCode As String) As DataSet
        Try
            Sql_i = "SELECT AmphurCode, AmphurDesc, ProvCode FROM Amphur"
            Sql_i &= " WHERE AmphurCode = " & CSQ(iAmphurCode)

            Dim ds As New DataSet

            Fill_DataSet(ds, "Amphur")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read amphur data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Narrows to one AmphurCode within one province and adds ProvDesc; the inner join returns no
    ''' row when that Province is missing.
    ''' </summary>
    Public Function GetAmphur(ByVal iAmphurCode As String, ByVal iProvinceCode As String) As DataSet
        Try
            Sql_i = " SELECT a.AmphurCode, a.AmphurDesc, a.ProvCode"
            Sql_i &= " ,p.ProvDesc"
            Sql_i &= " FROM Amphur a"
            Sql_i &= " INNER JOIN Province p ON a.ProvCode = p.ProvCode"
            Sql_i &= " WHERE a.AmphurCode = " & CSQ(iAmphurCode)
            Sql_i &= " AND a.ProvCode = " & CSQ(iProvinceCode)
            Sql_i &= " ORDER BY  a.ProvCode,a.AmphurCode"

            Dim ds As New DataSet

            Fill_DataSet(ds, "Amphur")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read amphur data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Lists the Amphur rows of one province by code; GetAmphurByProvince_SortByName is the same
    ''' query ordered by AmphurDesc.
    ''' </summary>
    Public Function GetAmphurByProvince(ByVal iProvCode As String) As DataSet
        Try
            Sql_i = "SELECT AmphurCode, AmphurDesc, ProvCode"
            Sql_i &= " FROM Amphur"
            Sql_i &= " WHERE ProvCode = " & CSQ(iProvCode)
            Sql_i &= " ORDER BY AmphurCode"

            Dim ds As New DataSet

            Fill_DataSet(ds, "Amphur")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read amphur data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetAmphurByProvince_SortByName(ByVal iProvCode As String) As DataSet
        Try
            Sql_i = "SELECT AmphurCode, AmphurDesc, ProvCode"
            Sql_i &= " FROM Amphur"
            Sql_i &= " WHERE ProvCode = " & CSQ(iProvCode)
            Sql_i &= " ORDER BY AmphurDesc"

            Dim ds As New DataSet

            Fill_DataSet(ds, "Amphur")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read amphur data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counts by AmphurCode across all provinces, so a code used in any province gives a count
    ''' above zero.
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Int16
        Try
            Sql_i = "select count(*) from Amphur where AmphurCode =" & CSQ(id)

            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Function

    Public Function AddAmphur(ByVal [record] As AmphurType) As Boolean
        Try
            Sql_i = " INSERT INTO Amphur(AmphurCode, AmphurDesc, ProvCode)"
            Sql_i &= " VALUES("
            Sql_i &= CSQ([record].AmphurCode)
            Sql_i &= ", " & CSQ([record].AmphurDesc)
            Sql_i &= ", " & CSQ([record].ProvCode)
            Sql_i &= ")"

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                ' The function name carries the return value: True only when the insert changed a
                ' row, which is also the only case that is logged.
                AddAmphur = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Sql_i, 0, 1, 0, 0, 0)
            Else
                AddAmphur = False
            End If
        Catch ex As Exception
            AddAmphur = False
            MessageBox.Show("Could not add new record to amphur!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same insert as AddAmphur for bulk loading, but with no message box and no log entry; the
    ''' error text goes to ERR instead.
    ''' </summary>
    Public Function AddAmphur_Import(ByVal [record] As AmphurType) As Boolean
        Try
            Sql_i = " INSERT INTO Amphur(AmphurCode, AmphurDesc, ProvCode)"
            Sql_i &= " VALUES("
            Sql_i &= CSQ([record].AmphurCode)
            Sql_i &= "," & CSQ([record].AmphurDesc)
            Sql_i &= "," & CSQ([record].ProvCode)
            Sql_i &= ")"

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                AddAmphur_Import = True
            Else
                AddAmphur_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            AddAmphur_Import = False
        End Try
    End Function

    Public Function EditAmphur(ByVal [record] As AmphurType) As Boolean
        Try
            ' Matches by AmphurCode only and rewrites ProvCode, so this call can move an Amphur to
            ' another province.
            Sql_i = " UPDATE Amphur SET"
            Sql_i &= " AmphurDesc = " & CSQ([record].AmphurDesc)
            Sql_i &= ", ProvCode = " & CSQ([record].ProvCode)
            Sql_i &= " WHERE AmphurCode = " & CSQ([record].AmphurCode)

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                EditAmphur = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Sql_i, 0, 0, 1, 0, 0)
            Else
                EditAmphur = False
            End If
        Catch ex As Exception
            EditAmphur = False
            MessageBox.Show("Could not edit record to amphur!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function EditAmphur_Import(ByVal [record] As AmphurType) As Boolean
        Try
            ' Unlike EditAmphur, ProvCode is part of the match and is not changed, so only the
            ' description of the Amphur in that province is updated; when no row matches the
            ' result is False.
            Sql_i = " UPDATE Amphur SET"
            Sql_i &= " AmphurDesc = " & CSQ([record].AmphurDesc)
            Sql_i &= " WHERE AmphurCode = " & CSQ([record].AmphurCode)
            Sql_i &= " AND ProvCode = " & CSQ([record].ProvCode)

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                EditAmphur_Import = True
            Else
                EditAmphur_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            EditAmphur_Import = False
        End Try
    End Function

    Public Function DeleteAmphur_Import(ByVal iAmphurCode As String, ByVal iProvCode As String) As Boolean
        Try
            Sql_i = "DELETE FROM Amphur"
            Sql_i &= " WHERE AmphurCode = " & CSQ(iAmphurCode)
            Sql_i &= " AND ProvCode = " & CSQ(iProvCode)

            recordAffect = Execute_NonQuery(False)

            ' True means the statement ran without an exception, even when it matched no row.
            DeleteAmphur_Import = True
        Catch ex As Exception
            _ERR = ex.Message
            DeleteAmphur_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes by AmphurCode across all provinces and writes no log entry; a failure returns 0.
    ''' </summary>
    Public Function DeleteAmphur(ByVal iAmphurCode As String) As Int16
        Try
            Sql_i = "DELETE FROM Amphur"
            Sql_i &= " WHERE AmphurCode = " & CSQ(iAmphurCode)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record from amphur!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Restricted to one province, and logged only when a row was removed.
    ''' </summary>
    Public Function DeleteAmphur(ByVal iAmphurCode As String, ByVal iProvCode As String) As Int16
        Try
            Sql_i = "DELETE FROM Amphur"
            Sql_i &= " WHERE AmphurCode = " & CSQ(iAmphurCode)
            Sql_i &= " AND ProvCode = " & CSQ(iProvCode)

            recordAffect = Execute_NonQuery(False)

            If (recordAffect > 0) Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", Sql_i, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record from amphur!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Builds a combobox list: the ' #0Select' placeholder with Seq 0, optionally ' #1ALL' with Seq
    ''' 1, then the province's Amphur rows with Seq 2, so ordering by Seq keeps the placeholder rows
    ''' on top and sorts the real ones by name; UNION also drops duplicate rows.
    ''' </summary>
    Friend Function Select_Amphur_Combobox_Select(ByRef dsData As DataSet, ByVal iProvCode As String, ByVal HaveAllSelect As Boolean) As DataSet
        Try
            Sql_i = " SELECT ' #0Select' AS AmphurCode,'== Select Amphur==' AS AmphurDesc, 0 AS Seq"
            Sql_i &= " UNION "
            If HaveAllSelect = True Then
                Sql_i &= " SELECT ' #1ALL' AS AmphurCode,'== Select All ==' AS AmphurDesc, 1 AS Seq"
                Sql_i &= " UNION "
            End If
            Sql_i &= " SELECT AmphurCode,AmphurDesc, 2 AS Seq"
            Sql_i &= " FROM Amphur"
            Sql_i &= " WHERE ProvCode = " & CSQ(iProvCode)
            Sql_i &= " ORDER BY Seq,AmphurDesc"

            ' dsData is filled in place and also returned; when the read fails it comes back as it
            ' was passed in.
            Fill_DataSet(dsData, "Amphur")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & ControlChars.NewLine & ex.Message, "Select_Amphur_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Same list as the HaveAllSelect = True case of the overload above, without the ' #0Select'
    ''' row.
    ''' </summary>
    Friend Function Select_Amphur_Combobox_SelectALL(ByRef dsData As DataSet, ByVal iProvCode As String) As DataSet
        Try
            Sql_i = " SELECT ' #1ALL' AS AmphurCode,'== Select All ==' AS AmphurDesc, 1 AS Seq"
            Sql_i &= " UNION "
            Sql_i &= " SELECT AmphurCode,AmphurDesc, 2 AS Seq"
            Sql_i &= " FROM Amphur"
            Sql_i &= " WHERE ProvCode = " & CSQ(iProvCode)
            Sql_i &= " ORDER BY Seq,AmphurDesc"

            Fill_DataSet(dsData, "Amphur")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & ControlChars.NewLine & ex.Message, "Select_Amphur_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Like the three-argument overload with HaveAllSelect False, except the real rows get Seq 1;
    ''' the order is the same because only the placeholder has a lower Seq.
    ''' </summary>
    Friend Function Select_Amphur_Combobox_Select(ByRef dsData As DataSet, ByVal iProvCode As String) As DataSet
        Try
            Sql_i = " SELECT ' #0Select' AS AmphurCode,'== Select Amphur==' AS AmphurDesc, 0 AS Seq UNION"
            Sql_i &= " SELECT AmphurCode,AmphurDesc, 1 AS Seq FROM Amphur WHERE ProvCode = " & CSQ(iProvCode) & " ORDER BY Seq,AmphurDesc"

            Fill_DataSet(dsData, "Amphur")
        Catch ex As Exception
            MessageBox.Show("Could not read province data!" & ControlChars.NewLine & ex.Message, "Select_Amphur_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Districts of the provinces in iProvCodes (a comma list of CSQ-quoted codes, as the province
    ''' lookup hands it on), with a UseChecked column for the lookup grid. An empty list shows all.
    ''' </summary>
    Friend Function Select_Amphur_View(ByRef dsData As DataSet, ByVal iProvCodes As String) As DataSet
        Try
            ' The left join keeps Amphur rows that have no Province, with a null ProvDesc;
            ' UseChecked is 0 on every row, so every row starts unchecked.
            sSqlCmdText = " SELECT 0 AS UseChecked, a.AmphurCode, a.AmphurDesc, p.ProvDesc" & _
                          " FROM Amphur a LEFT JOIN Province p ON a.ProvCode = p.ProvCode"
            ' Where_In_Parameters adds the filter on a.ProvCode; as the summary says, an empty
            ' list adds no filter.
            sSqlCmdText &= Where_In_Parameters("a.ProvCode", iProvCodes)
            sSqlCmdText &= " ORDER BY p.ProvDesc, a.AmphurDesc"
            Fill_DataSet(dsData, "Amphur")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Amphur_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when filling fails, so no parameter left on the shared ODBC_Command
            ' reaches the next statement this object runs.
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Sub-districts (the Tumbol of the customers) of the districts in iAmphurCodes, a comma list
    ''' of CSQ-quoted codes as the district lookup hands it on. An empty list shows all.
    ''' </summary>
    Friend Function Select_Tumbol_View(ByRef dsData As DataSet, ByVal iAmphurCodes As String) As DataSet
        Try
            ' DISTINCT turns many customers with the same Tumbol into one row; joining on both
            ' AmphurCode and ProvCode gives each customer only the Amphur description of its own
            ' province.
            sSqlCmdText = " SELECT DISTINCT 0 AS UseChecked, c.Tumbol, a.AmphurDesc, p.ProvDesc" & _
                          " FROM Customer c LEFT JOIN Amphur a ON c.AmphurCode = a.AmphurCode AND c.ProvCode = a.ProvCode" & _
                          " LEFT JOIN Province p ON c.ProvCode = p.ProvCode"
            sSqlCmdText &= Where_In_Parameters("c.AmphurCode", iAmphurCodes)
            ' The base text has no WHERE, so the test only sees one added by Where_In_Parameters:
            ' the blank-Tumbol filter then joins with AND, or starts the clause itself, as in "
            ' WHERE IFNULL(c.Tumbol,'') <> ''" for an empty list; both null and empty Tumbol
            ' values are dropped.
            sSqlCmdText &= IIf(sSqlCmdText.Contains(" WHERE "), " AND", " WHERE") & " IFNULL(c.Tumbol,'') <> ''"
            sSqlCmdText &= " ORDER BY p.ProvDesc, a.AmphurDesc, c.Tumbol"
            Fill_DataSet(dsData, "Tumbol")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Tumbol_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' The sub-districts the customers of a district use, after a first " #0Select" row.
    ''' </summary>
    Friend Function Select_Tumbol_Combobox_Select(ByRef dsData As DataSet, ByVal iAmphurCode As String) As DataSet
        Try
            ' The placeholder row is added by UNION, which also removes duplicates; customers with
            ' a null or empty Tumbol are left out.
            sSqlCmdText = " SELECT ' #0Select' AS Tumbol UNION SELECT DISTINCT Tumbol FROM Customer WHERE AmphurCode = ? AND IFNULL(Tumbol,'') <> '' ORDER BY Tumbol"
            ' Cleared before adding so that parameters left from an earlier statement cannot shift
            ' what fills the single ? placeholder.
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("@a", iAmphurCode)
            Fill_DataSet(dsData, "Tumbol")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Tumbol_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleared again so this parameter does not stay on the shared command for the next
            ' statement.
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

End Class
