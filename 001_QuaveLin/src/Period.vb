''' <summary>
''' Inserts, updates, deletes and reads rows of the Period table, each a numbered period with start
''' and end dates stored as text. Each method writes SQL to the inherited command text through ssql
''' and then runs a Database helper. Failures are reported in a message box captioned with the
''' method's name.
''' </summary>
Public Class Period
  Inherits Database
    Private Property ssql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

  Public Structure PeriodType
    Public PeriodNo As Integer
    Public StartDate As String
    Public EndDate As String
  End Structure

  Public Function AddPeriod(ByVal record As PeriodType) As Short
    Try
      ' PeriodNo is an Integer and is inserted unquoted. DeletePeriod and GetPeriodByPeriodNo take
      ' it as a String and pass it through CSQ.
      ssql = "INSERT INTO Period(PeriodNo, StartDate, EndDate) " &
            "VALUES(" & record.PeriodNo & ", " & CSQ(record.StartDate) & ", " & CSQ(record.EndDate) & ")"
      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not add new record to Period table!" & vbNewLine & ex.Message, "AddPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function EditPeriod(ByVal record As PeriodType) As Short
    Try
      ' PeriodNo serves only as the key, so editing cannot change a period's number; only its two
      ' dates are replaced.
      ssql = "UPDATE Period SET StartDate = " & CSQ(record.StartDate) & ", EndDate = " & CSQ(record.EndDate) & _
                " WHERE PeriodNo = " & record.PeriodNo
      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not edit record to Period table!" & vbNewLine & ex.Message, "EditPeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function DeletePeriod(ByVal iPeriodNo As String) As Short
    Try
      ssql = "DELETE Period WHERE PeriodNo = " & CSQ(iPeriodNo)
      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not delete record out of Period table!" & vbNewLine & ex.Message, "DeletePeriod", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function GetPeriodAll_() As DataSet

  End Function

  Public Function GetPeriodByPeriodNo(ByVal iPeriodNo As String) As DataSet
    ' The DataSet is created before the Try. On failure the caller gets an empty DataSet rather
    ' than Nothing, unlike GetPaymentHeaderByDate.
    Dim result As New DataSet
    Try
      ssql = "SELECT PeriodNo, StartDate, EndDate FROM Period WHERE PeriodNo = " & CSQ(iPeriodNo)

      Fill_DataSet(result, "Period")
    Catch ex As Exception
      MessageBox.Show("Could not read Period data!" & vbNewLine & ex.Message, "GetPeriodByPeriodNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return result
  End Function

  Public Function SavePeriod_() As Short

  End Function

End Class
