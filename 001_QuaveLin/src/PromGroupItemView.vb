' Reads a summed BigUnit for one group from PromGroupItemView.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class PromGroupItemView
    Inherits Database
    Private Property commandString() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Adds BigUnit across every view row of the group. If the query throws, the message is shown
    ''' and the Integer result stays 0 because it was never assigned.
    ''' </summary>
    Public Function GetTotalUnitFactor(ByVal iGroupCode As String) As Integer
        Try
            commandString = "SELECT Sum(BigUnit) As SumUnit FROM PromGroupItemView WHERE GroupCode = " & csq(iGroupCode)
            GetTotalUnitFactor = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read PromGroupItem data!" & VB.vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
