''' <summary>
''' Reads and writes PaymentDetail rows, each tied to a payment number, an invoice and a payment
''' type. Every method puts its SQL into the inherited command text through ssql and then calls a
''' Database helper that takes no SQL argument, so the text has to be set right before each call.
''' Errors go to a message box instead of being thrown. The write methods return the inherited
''' recordAffect count, and the read returns Nothing on failure.
''' </summary>
Public Class PaymentDetail
  Inherits Database
    ''' <summary>
    ''' This routes the class's SQL into sSqlCmdText, which is inherited from Database. Because it
    ''' is Private, callers cannot read or replace the statement.
    ''' </summary>
    Private Property ssql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
  Public Structure PaymentDetailType
    Public PaymentNo As String
    Public InvNo As String
    Public PaymentType As String
    Public PaymentAmt As Double
    Public CheqNo As String
    Public CheqDate As String
    Public BankCode As String
  End Structure

  Public Function AddPaymentDetail(ByVal record As PaymentDetailType) As Short
    Try
      ' PaymentAmt is formatted with the invariant culture so the decimal separator is always a
      ' dot. Under a comma locale, 1234.5 would become 1234,5 and split into two SQL values.
      ssql = "INSERT INTO PaymentDetail(PaymentNo, InvNo, PaymentType, PaymentAmt, CheqNo, CheqDate, BankCode) " & _
                "VALUES(" & CSQ(record.PaymentNo) & ", " & CSQ(record.InvNo) & ", " & CSQ(record.PaymentType) & ", " & _
                record.PaymentAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & CSQ(record.CheqNo) & ", " & CSQ(record.CheqDate) & ", " & CSQ(record.BankCode) & ")"

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not add new record to PaymentDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function EditPaymentDetail(ByVal record As PaymentDetailType) As Short
    Try
      ' The row is matched on PaymentNo, InvNo and PaymentType together, so these act as the key
      ' and cannot be changed here. Only the amount, cheque and bank fields are replaced.
      ssql = "UPDATE PaymentDetail SET PaymentAmt = " & record.PaymentAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", CheqNo = " & CSQ(record.CheqNo) & ", CheqDate = " & CSQ(record.CheqDate) & ", BankCode = " & CSQ(record.BankCode) & _
                " WHERE PaymentNo = " & CSQ(record.PaymentNo) & " AND InvNo = " & CSQ(record.InvNo) & " AND PaymentType = " & CSQ(record.PaymentType)

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not edit record to PaymentDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function DeletePaymentDetail(ByVal iPaymentNo As String) As Short
    Try
      ' This removes every detail row of the payment, across all its invoices and payment types.
      ssql = "DELETE FROM PaymentDetail WHERE PaymentNo = " & CSQ(iPaymentNo)

      recordAffect = Execute_NonQuery(False)
    Catch ex As Exception
      MessageBox.Show("Could not delete record out of PaymentDetail!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
    End Try

    Return recordAffect
  End Function

  Public Function GetPaymentDetail(ByVal iPaymentNo As String) As DataTable
    Try
      ssql = "SELECT PaymentNo, InvNo, PaymentType, PaymentAmt, CheqNo, CheqDate, PayInBank  , BankCode FROM PaymentDetail WHERE PaymentNo = " & CSQ(iPaymentNo) & " ORDER BY InvNo, PaymentType"

      Dim result As New DataTable
      Fill_DataTable(result, "PaymentDetail")

      Return result
    Catch ex As Exception
      MessageBox.Show("Could not read PaymentDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
    End Try

  End Function

End Class
