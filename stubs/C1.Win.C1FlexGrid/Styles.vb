' Stand-in for the C1.Win.C1FlexGrid library: cell styles.
' Written from how this program's screens call the grid (their designers and code), not from
' the vendor's code; it holds only the members those callers use.

Imports System.Drawing
Imports System.Collections.Generic

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Colours and alignment for a group of cells. A colour left Empty, or an alignment left
    ''' unset, falls back to the grid's own.
    ''' </summary>
    Public Class CellStyle

        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _textAlign As TextAlignEnum
        Private _hasTextAlign As Boolean
        Friend Changed As EventHandler

        Public Property BackColor() As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                OnChanged()
            End Set
        End Property

        Friend Property ForeColor() As Color
            Get
                Return _foreColor
            End Get
            Set(ByVal value As Color)
                _foreColor = value
                OnChanged()
            End Set
        End Property

        Public Property TextAlign() As TextAlignEnum
            Get
                Return _textAlign
            End Get
            Set(ByVal value As TextAlignEnum)
                _textAlign = value
                _hasTextAlign = True
                OnChanged()
            End Set
        End Property

        Friend ReadOnly Property HasTextAlign() As Boolean
            Get
                Return _hasTextAlign
            End Get
        End Property

        Private Sub OnChanged()
            If Changed IsNot Nothing Then Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Reads "Key:Value;" pairs (BackColor, ForeColor, TextAlign); unknown keys are skipped.</summary>
        Friend Sub Parse(ByVal text As String)
            For Each pair As String In text.Split(";"c)
                Dim p As Integer = pair.IndexOf(":"c)
                If p <= 0 Then Continue For
                Dim key As String = pair.Substring(0, p).Trim()
                Dim value As String = pair.Substring(p + 1).Trim()
                Try
                    Select Case key
                        Case "BackColor"
                            _backColor = ColorTranslator.FromHtml(value)
                        Case "ForeColor"
                            _foreColor = ColorTranslator.FromHtml(value)
                        Case "TextAlign"
                            _textAlign = CType([Enum].Parse(GetType(TextAlignEnum), value), TextAlignEnum)
                            _hasTextAlign = True
                    End Select
                Catch ex As Exception
                End Try
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The grid's named styles. The designers build it from a resource string, which may be
    ''' Nothing. The string holds entries "Name{Key:Value;...}" (keys as in CellStyle.Parse);
    ''' Normal, Alternate, Fixed and Highlight are the styles the grid draws with.
    ''' </summary>
    Public Class CellStyleCollection

        Private ReadOnly _styles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend Changed As EventHandler

        Friend Sub New()
        End Sub

        Public Sub New(ByVal styleInfo As String)
            If String.IsNullOrEmpty(styleInfo) Then Exit Sub
            Dim rest As String = styleInfo
            Do
                Dim open As Integer = rest.IndexOf("{"c)
                If open < 0 Then Exit Do
                Dim close As Integer = rest.IndexOf("}"c, open)
                If close < 0 Then Exit Do
                Dim name As String = rest.Substring(0, open).Trim()
                If name.Length > 0 Then GetStyle(name).Parse(rest.Substring(open + 1, close - open - 1))
                rest = rest.Substring(close + 1)
            Loop
        End Sub

        Friend Function GetStyle(ByVal name As String) As CellStyle
            Dim s As CellStyle = Nothing
            If Not _styles.TryGetValue(name, s) Then
                s = New CellStyle()
                s.Changed = AddressOf OnStyleChanged
                _styles(name) = s
            End If
            Return s
        End Function

        Private Sub OnStyleChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Changed IsNot Nothing Then Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Style of the selected cells.</summary>
        Public ReadOnly Property Highlight() As CellStyle
            Get
                Return GetStyle("Highlight")
            End Get
        End Property
    End Class

End Namespace
