' Prepares import files on disk and checks loaded import data before it is used. Read_Use_FileName
' finds a file matching "<name>_*.txt" in the import folder, copies it to "<name>.txt" and returns
' the found file's name. Create_Temp_File copies a given file into the import folder under a
' schema file name. Each Verified_Import_ function takes a DataSet and checks, row by row, that
' key columns of its first table are filled. Each returns True only when every row passes. Any
' exception shows a message box or turns into False, so callers see a Boolean or a file name
' rather than an exception.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices


Public Class ImportData

    ''' <summary>
    ''' Shared by every caller of Create_Temp_File, which stores its outcome here, so the field
    ''' keeps the last call's result. The Verified_ functions declare their own local result, which
    ''' hides this field.
    ''' </summary>
    Private Shared result As Boolean = False
    ''' <summary>
    ''' Same fields as ExportData.AffectRow. In this file only Total and Count are used, as a tally
    ''' inside the Verified_ functions.
    ''' </summary>
    Public Structure AffectRow
        Friend Result As Boolean
        Friend ProcessName As String
        Friend Total As Integer
        Friend Inserted As Integer
        Friend Updated As Integer
        Friend Deleted As Integer
        Friend Count As Integer
        Friend Verified As Integer
        Friend ERR As String
    End Structure

    ''' <summary>
    ''' Returns the bare file name of the first match, an empty string when nothing matches, or
    ''' iFileName itself when any step throws.
    ''' </summary>
    Friend Shared Function Read_Use_FileName(ByVal ImportPath As String, ByVal iFileName As String) As String
        Dim fn As String = ""

        Try

            ' For example, iFileName "Item" matches "Item_01.txt" and "Item_A.txt" in ImportPath
            ' but not in its subfolders.
            Dim arr As String() = System.IO.Directory.GetFiles(ImportPath, iFileName & "_*.txt")
            Dim s As String
            ' Only the first entry in the order GetFiles returns is kept, so when several files
            ' match, the others are ignored.
            For Each s In arr
                fn = s
                Exit For
            Next

            If fn <> "" Then
                ' Copy the found file under the fixed import file name
                Dim fi As System.IO.FileInfo = New System.IO.FileInfo(fn)
                ' From here fn holds the name without its folder, which is what the caller gets
                ' back, e.g. "Item_01.txt".
                fn = fi.Name
                ' CopyTo without overwrite throws if "<iFileName>.txt" already exists, which sends
                ' control to the Catch and makes the function return iFileName instead of the
                ' found name.
                fi.CopyTo(ImportPath & "\" & iFileName & ".txt")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_Use_FileName", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error the caller gets back the name it passed in, not an empty string, after the
            ' user has dismissed the message box.
            Return iFileName
        End Try
        Return fn
    End Function
    ''' <summary>
    ''' Copies xFileName to ImportPath\xSchemaFileName, replacing any existing file, and returns
    ''' True on success or False after showing the error.
    ''' </summary>
    Public Shared Function Create_Temp_File(ByVal ImportPath As String, ByVal xSchemaFileName As String, ByVal xFileName As String) As Boolean
        Try
            ' An empty xFileName skips the copy, yet the function still reports True.
            If xFileName <> "" Then
                ' Copy the file under the schema file name
                Dim fi As System.IO.FileInfo = New System.IO.FileInfo(xFileName)
                fi.CopyTo(ImportPath & "\" & xSchemaFileName, True)
            End If
            ' Written to the shared field rather than a local, so the outcome stays visible to any
            ' later reader of that field.
            result = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_Temp_File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Total is the row count and Count the number of rows whose DiscSeq is non-empty. For example,
    ''' 5 rows with one blank DiscSeq give Count 4, which is not 5, so the result is False.
    ''' </summary>
    Friend Shared Function Verified_Import_DiscSeqHeader(ByVal SchemaName As String, ByVal dsHeader As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsHeader.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsHeader.Tables(0).Rows
                If CV.String(dr.Item("DiscSeq")) <> "" Then xRow.Count += 1
                ' Runs once per row so the window can repaint and handle input while a large table
                ' is scanned.
                System.Windows.Forms.Application.DoEvents()
            Next
            ' An empty table gives Total 0 and Count 0, so it passes.
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    ''' <summary>
    ''' Works like Verified_Import_DiscSeqHeader over the detail data. Count is never set
    ''' explicitly, but a newly created AffectRow starts every Integer at 0.
    ''' </summary>
    Friend Shared Function Verified_Import_DiscSeqDetail(ByVal SchemaName As String, ByVal dsDetail As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsDetail.Tables(0).Rows.Count
            For Each dr As DataRow In dsDetail.Tables(0).Rows
                If CV.String(dr.Item("DiscSeq")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_CustomerPromotion(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' A row counts only when CustNo is non-empty.
                If CV.String(dr("CustNo")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_GroupPrice(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                If CV.String(dr("PriceListNo")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_GroupPriceList(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' OrElse means a row passes when any one of PriceListNo, ItemCode or UnitCode is
                ' set. A row with only UnitCode filled still counts, and only a row with all three
                ' blank fails.
                If CV.String(dr("PriceListNo")) <> "" OrElse CV.String(dr("ItemCode")) <> "" OrElse CV.String(dr("UnitCode")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_PromHeader(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' A row passes if either PromType or PromNo is non-empty, so only rows missing
                ' both fail.
                If CV.String(dr("PromType")) <> "" OrElse CV.String(dr("PromNo")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_PromItem(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' A row fails only when PromType, PromNo and PromCode are all blank.
                If CV.String(dr("PromType")) <> "" OrElse CV.String(dr("PromNo")) <> "" OrElse CV.String(dr("PromCode")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_PromStep(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' Step is tested as a number: a row with all three text keys blank still passes if
                ' Step is not 0.
                If CV.String(dr("PromType")) <> "" OrElse CV.String(dr("PromNo")) <> "" OrElse CV.String(dr("PromCode")) <> "" _
                    OrElse CV.Integer(dr("Step")) <> 0 Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_PromGroup(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' A row counts only when GroupCode is non-empty.
                If CV.String(dr("GroupCode")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function
    Friend Shared Function Verified_Import_PromGroupItem(ByVal SchemaName As String, ByVal dsData As DataSet) As Boolean
        Dim result As Boolean = False
        Dim xRow As New ImportData.AffectRow
        Try
            xRow.Total = dsData.Tables(0).Rows.Count
            xRow.Count = 0
            For Each dr As DataRow In dsData.Tables(0).Rows
                ' A row fails only when both GroupCode and ItemCode are blank.
                If CV.String(dr("GroupCode")) <> "" OrElse CV.String(dr("ItemCode")) <> "" Then xRow.Count += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            If xRow.Total = xRow.Count Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception : result = False : End Try
        Return result
    End Function

End Class
