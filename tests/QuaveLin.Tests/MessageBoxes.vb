Imports System.Reflection

' The program's windows, message boxes and shared connection are used by one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Closes (or answers) the message boxes that the code under test shows (each runs its own modal loop, in
''' which this timer ticks) and keeps their texts.
''' </summary>
Public Class MessageBoxes
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private WithEvents _Timer As New Timer With {.Interval = 50}

    Private ReadOnly _Answer As DialogResult

    ''' <param name="answer">The button pressed on each box; by default the box is closed.</param>
    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.None)
        _Answer = answer
        _Timer.Start()
    End Sub

    Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.GetType().Name = "MessageBoxForm" Then
                Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Texts.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                If _Answer = DialogResult.None Then f.Close() Else f.DialogResult = _Answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        _Timer.Dispose()
    End Sub
End Class
