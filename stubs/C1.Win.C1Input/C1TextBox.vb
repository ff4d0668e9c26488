' Stand-in for the C1Input C1TextBox control: own code written from the callers in this repository
' (their designer property sets and the code using them), not the vendor's.
' A text box with a Value and an edit mask. The mask is the document-number layout the screens keep
' in their format boxes (e.g. "CCCC-0000000"): each mask character says what may be typed at that
' place, "0" or "9" a digit, "L" a letter, "A" a letter or digit, "C" any character; any other
' mask character is a literal that is put in by itself while typing.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace C1.Win.C1Input

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Private _EditMask As String = ""

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>The value shown. Setting it shows the value as text; Nothing or DBNull shows nothing.</summary>
        <Bindable(True)> _
        Public Property Value() As Object
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    MyBase.Text = ""
                Else
                    MyBase.Text = Convert.ToString(value)
                End If
            End Set
        End Property

        ''' <summary>The layout typed text must follow; empty means any text.</summary>
        Public Property EditMask() As String
            Get
                Return _EditMask
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _EditMask = value
            End Set
        End Property

        Private Shared Function IsMaskPlace(ByVal m As Char) As Boolean
            Select Case m
                Case "0"c, "9"c, "L"c, "A"c, "C"c
                    Return True
            End Select
            Return False
        End Function

        Private Shared Function Fits(ByVal m As Char, ByVal c As Char) As Boolean
            Select Case m
                Case "0"c, "9"c
                    Return Char.IsDigit(c)
                Case "L"c
                    Return Char.IsLetter(c)
                Case "A"c
                    Return Char.IsLetterOrDigit(c)
                Case "C"c
                    Return Not Char.IsControl(c)
            End Select
            Return c = m
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _EditMask = "" OrElse Me.ReadOnly Then Exit Sub
            If Char.IsControl(e.KeyChar) Then Exit Sub
            ' Typing replaces the selection; the text left before the caret is checked against the
            ' mask from its start, and literals of the mask are put in ahead of the typed character.
            Dim sStart As Integer = Me.SelectionStart
            Dim head As String = MyBase.Text.Substring(0, sStart)
            Dim tail As String = MyBase.Text.Substring(sStart + Me.SelectionLength)
            Dim pos As Integer = head.Length
            Do While pos < _EditMask.Length AndAlso Not IsMaskPlace(_EditMask(pos)) AndAlso e.KeyChar <> _EditMask(pos)
                head &= _EditMask(pos)
                pos += 1
            Loop
            e.Handled = True
            If pos >= _EditMask.Length OrElse Not Fits(_EditMask(pos), e.KeyChar) Then Exit Sub
            ' Overtype: the character typed takes the place of the next one.
            If tail.Length > 0 Then tail = tail.Substring(1)
            Dim newText As String = head & e.KeyChar & tail
            Dim limit As Integer = Math.Min(_EditMask.Length, Me.MaxLength)
            If head.Length >= limit Then Exit Sub
            If newText.Length > limit Then newText = newText.Substring(0, limit)
            MyBase.Text = newText
            Me.SelectionStart = Math.Min(head.Length + 1, newText.Length)
            Me.SelectionLength = 0
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
