' Manages RouteProduct rows, each linking a route number to a product class and category. Methods
' build their SQL piece by piece with += into the inherited command text via the SQL property.
' They then hand off to a base Execute_NonQuery or Fill_DataSet call that takes no SQL argument.
' Reads return a DataSet filled with "RouteProduct" as the table name, or Nothing after an error.
' No update method exists, so changing a link means deleting it and adding a new one.
Imports System.Data.Odbc

Public Class RouteProduct
    Inherits Database
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' All three codes are strings passed through CSQ; together they identify a row in every filter
    ''' below.
    ''' </summary>
    Structure RouteProductType
        Dim RouteNo As String
        Dim ClassCode As String
        Dim CategoryCode As String

    End Structure

    Public Function AddRouteProduct(ByVal record As RouteProductType) As Int16
        Try
            ' Each appended piece brings its own leading space or comma, so the order of the +=
            ' lines is the order of the SQL text.
            SQL = "INSERT INTO RouteProduct(RouteNo, ClassCode, CategoryCode)"
            SQL += " VALUES("
            SQL += CSQ(record.RouteNo)
            SQL += ", " & CSQ(record.ClassCode)
            SQL += ", " & CSQ(record.CategoryCode)
            SQL += ")"

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to RouteProduct!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every link of one route, whatever its class or category, and returns how many rows
    ''' went.
    ''' </summary>
    Public Function DeleteRouteProductByRoute(ByVal iRouteNo As String) As Int16
        Try
            SQL = "DELETE RouteProduct"
            SQL += " WHERE RouteNo = " & CSQ(iRouteNo)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RouteProduct!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes a class from all routes at once, not from a single route.
    ''' </summary>
    Public Function DeleteRouteProductByClass(ByVal iClassCode As String) As Int16
        Try
            SQL = "DELETE RouteProduct"
            SQL += " WHERE ClassCode = " & CSQ(iClassCode)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RouteProduct!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Still spans every route, because the route number is not part of this filter.
    ''' </summary>
    Public Function DeleteRouteProductByClassByCategory(ByVal iClassCode As String, ByVal iCategoryCode As String) As Int16
        Try
            SQL = "DELETE RouteProduct"
            SQL += " WHERE ClassCode = " & CSQ(iClassCode)
            SQL += " AND CategoryCode = " & CSQ(iCategoryCode)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of RouteProduct!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Whole table, ordered by route, then class, then category.
    ''' </summary>
    Public Function GetRouteProduct() As DataSet
        Try
            SQL = "SELECT RouteNo, ClassCode, CategoryCode FROM RouteProduct"
            SQL += " ORDER BY RouteNo, ClassCode, CategoryCode"

            Dim ds As New DataSet

            Fill_DataSet(ds, "RouteProduct")

            Return ds

        Catch ex As Exception
            MessageBox.Show("Could not read RouteProduct data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Each overload adds one more equality filter, and the ORDER BY drops the columns the WHERE
    ''' has fixed; with a route given, rows sort by ClassCode then CategoryCode.
    ''' </summary>
    Public Function GetRouteProduct(ByVal iRouteNo As String) As DataSet
        Try
            SQL = "SELECT RouteNo, ClassCode, CategoryCode FROM RouteProduct"
            SQL += " WHERE RouteNo = " & CSQ(iRouteNo)
            SQL += " ORDER BY ClassCode, CategoryCode"

            Dim ds As New DataSet

            Fill_DataSet(ds, "RouteProduct")

            Return ds

        Catch ex As Exception
            MessageBox.Show("Could not read RouteProduct data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Route and class are fixed, so only CategoryCode is left to order by.
    ''' </summary>
    Public Function GetRouteProduct(ByVal iRouteNo As String, ByVal iClassCode As String) As DataSet
        Try
            SQL = "SELECT RouteNo, ClassCode, CategoryCode FROM RouteProduct"
            SQL += " WHERE RouteNo = " & CSQ(iRouteNo)
            SQL += " AND ClassCode = " & CSQ(iClassCode)
            SQL += " ORDER BY CategoryCode"

            Dim ds As New DataSet

            Fill_DataSet(ds, "RouteProduct")

            Return ds

        Catch ex As Exception
            MessageBox.Show("Could not read RouteProduct data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' With all three columns fixed, every returned row has the same values, so no ORDER BY is
    ''' needed; a non-empty table means the link exists.
    ''' </summary>
    Public Function GetRouteProduct(ByVal iRouteNo As String, ByVal iClassCode As String, ByVal iCategoryCode As String) As DataSet
        Try
            SQL = "SELECT RouteNo, ClassCode, CategoryCode FROM RouteProduct"
            SQL += " WHERE RouteNo = " & CSQ(iRouteNo)
            SQL += " AND ClassCode = " & CSQ(iClassCode)
            SQL += " AND CategoryCode = " & CSQ(iCategoryCode)

            Dim ds As New DataSet

            Fill_DataSet(ds, "RouteProduct")

            Return ds

        Catch ex As Exception
            MessageBox.Show("Could not read RouteProduct data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

End Class
