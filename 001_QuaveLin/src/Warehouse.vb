Imports System.Data.SqlClient

''' <summary>
''' Wraps the Warehouse table: each method builds a SQL statement into sql and then runs it through
''' an inherited Execute_ or Fill_ helper that takes no command text, so the statement must be
''' complete before that call.
''' </summary>
Public Class Warehouse
    Inherits QuaveLin.Database
    ''' <summary>
    ''' Reads and writes the inherited sSqlCmdText field, which every method in this class
    ''' overwrites before running its query.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Structure WarehouseType
        Public WhsCode As String
        Public WhsDesc As String
    End Structure

    ''' <summary>
    ''' Returns the RecordAffect value that Execute_NonQuery reports for the insert. If anything
    ''' throws, it shows a message box and returns 0. Both fields are passed through CSQ before
    ''' being joined into the statement.
    ''' </summary>
    Public Function AddWarehouse(ByVal record As WarehouseType) As Short
        Try
            sql = "INSERT INTO Warehouse(WhsCode, WhsDesc)"
            sql &= " VALUES("
            sql &= CSQ(record.WhsCode)
            sql &= ", " & CSQ(record.WhsDesc)
            sql &= ")"
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            RecordAffect = 0
            MessageBox.Show("Could not add new record to warehouse!" & vbNewLine & ex.Message, "AddWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function

    ''' <summary>
    ''' Only WhsDesc is updated, and WhsCode picks the row, so a warehouse's code cannot be changed
    ''' here. The result is whatever RecordAffect holds after the call.
    ''' </summary>
    Public Function EditWarehouse(record As WarehouseType) As Short
        Try
            sql = "UPDATE Warehouse SET"
            sql &= " WhsDesc = " & CSQ(record.WhsDesc)
            sql &= " WHERE WhsCode = " & CSQ(record.WhsCode)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to warehouse!" & vbNewLine & ex.Message, "EditWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function

    ''' <summary>
    ''' Deletes the row whose WhsCode matches. If the delete throws, it shows a message and returns
    ''' 0.
    ''' </summary>
    Public Function DeleteWarehouse(ByVal iWhsCode As String) As Short
        Try
            sql = "DELETE FROM Warehouse"
            sql &= " WHERE WhsCode = " & CSQ(iWhsCode)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from warehouse!" & vbNewLine & ex.Message, "DeleteWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RecordAffect = 0
        End Try
        Return RecordAffect
    End Function

    ''' <summary>
    ''' Starts from an empty string, so an exception leaves the result as "" after the message is
    ''' shown.
    ''' </summary>
    Public Function GetWarehouseDesc(ByVal iWhsCode As String) As String
        Dim strTmp As String = ""
        Try
            sql = "SELECT WhsDesc FROM Warehouse"
            sql &= " WHERE WhsCode = " & CSQ(iWhsCode)
            strTmp = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read warehouse data!" & vbNewLine & ex.Message, "GetWarehouseDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strTmp
    End Function


    ''' <summary>
    ''' The rows land in a table named "Warehouse" in a new DataSet, sorted by WhsCode. The DataSet
    ''' is returned even after an error, so callers get an object rather than Nothing.
    ''' </summary>
    Public Function GetWarehouseAll() As DataSet
        Dim ds As New DataSet
        Try
            sql = "SELECT WhsCode, WhsDesc"
            sql &= " FROM Warehouse"
            sql &= " ORDER BY WhsCode"
            Fill_DataSet(ds, "Warehouse")
        Catch ex As Exception
            MessageBox.Show("Could not read warehouse data!" & vbNewLine & ex.Message, "GetWarehouseAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Keeps only the warehouses whose code does not appear in any RouteInfo row. The result has
    ''' the same table name and order as GetWarehouseAll.
    ''' </summary>
    Public Function GetWarehouseNotInRoute() As DataSet
        Dim ds As New DataSet
        Try
            sql = "SELECT WhsCode, WhsDesc"
            sql &= " FROM Warehouse"
            sql &= " WHERE WhsCode Not In (SELECT r.WhsCode FROM RouteInfo r)"
            sql &= " ORDER BY WhsCode"
            Fill_DataSet(ds, "Warehouse")
        Catch ex As Exception
            MessageBox.Show("Could not read warehouse data!" & vbNewLine & ex.Message, "GetWarehouseNotInRoute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
End Class
