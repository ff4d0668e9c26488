''' <summary>
''' Reads customer signature rows from the Signature table, keyed by a SalesNo and DocNo pair, with
''' the signature held as a byte array in SignatureRecord. Each method sets statement into the
''' inherited sSqlCmdText and then calls an inherited executor. Exits_Signature counts the matches,
''' and Get_Signature reads one row through the ODBC data reader into the caller's record.
''' </summary>
Public Class Signature
    Inherits Database
    Private Property statement() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Structure SignatureRecord
        Friend IsRecord As Boolean
        Friend SalesNo As String
        Friend DocNo As String
        Friend CustNo As String
        Friend SignDate As String
        Friend Signature As Byte()
        Friend CompanyID As String
        Friend BranchCode As String
    End Structure

    ''' <summary>
    ''' Fills rSign by reference. IsRecord tells whether a row was found, and SalesNo and DocNo are
    ''' copied from the arguments in both cases. Only the first matching row is read.
    ''' </summary>
    Friend Function Get_Signature(ByRef rSign As SignatureRecord, ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Try

            statement = " SELECT SalesNo,DocNo,CustNo,SignDate,Signature,CompanyID,BranchCode FROM Signature WHERE SalesNo = " & CSQ(xSalesNo) & " AND DocNo = " & CSQ(xDocNo)

            Execute_Reader()

            ' Only the ODBC connection type is handled, compared case-insensitively. For any other
            ' type rSign is left unchanged, yet True is still returned.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read = True Then

                        rSign.IsRecord = True
                        rSign.SalesNo = xSalesNo
                        rSign.DocNo = xDocNo

                        rSign.CustNo = CV.String(Odbc_Dr.Item("CustNo"))
                        rSign.SignDate = CV.String(Odbc_Dr.Item("SignDate"))
                        rSign.Signature = CV.Byte(Odbc_Dr.Item("Signature"))
                        rSign.CompanyID = CV.String(Odbc_Dr.Item("CompanyID"))
                        rSign.BranchCode = CV.String(Odbc_Dr("BranchCode"))
                    Else

                        ' SignDate is not reset in this branch, so it keeps whatever the caller's
                        ' record already held.
                        rSign.IsRecord = False
                        rSign.SalesNo = xSalesNo
                        rSign.DocNo = xDocNo

                        rSign.CustNo = ""
                        rSign.Signature = Nothing
                        rSign.CompanyID = ""
                        rSign.BranchCode = ""
                    End If

                    Odbc_Dr.Close()
            End Select

            Return True

        Catch ex As Exception
            Get_Signature = False
            MessageBox.Show(ex.Message, "Get_Signature", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Returns True when at least one row has this SalesNo and DocNo. It returns False when none
    ''' does and after a failure, which is also shown in a message box.
    ''' </summary>
    Friend Function Exits_Signature(ByVal iSalesNo As String, ByVal iDocNo As String) As Boolean

        Try
            statement = " SELECT COUNT(SalesNo) FROM Signature WHERE SalesNo = " & CSQ(iSalesNo) & " AND DocNo = " & CSQ(iDocNo)

            recordAffect = Execute_Scalar_Integer(False)

            If recordAffect = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Exits_Signature = False
            MessageBox.Show(ex.Message, "Exits_Signature", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

End Class
