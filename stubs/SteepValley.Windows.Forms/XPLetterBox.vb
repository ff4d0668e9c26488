' Stand-in for the SteepValley ThemedControls.XPLetterBox control: own code written from the
' callers in this repository (their designer property sets), not the vendor's.
' A panel with a header band showing HeaderText, a body painted as a vertical gradient and a
' footer band. The header and footer are as high as the panel's top and bottom Padding.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace SteepValley.Windows.Forms.ThemedControls

    ''' <summary>Colours and font of an XPLetterBox.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class LetterBoxFormat

        Private _Owner As XPLetterBox
        Private _HeaderColor As Color = SystemColors.ActiveCaption
        Private _HeaderTextColor As Color = SystemColors.ActiveCaptionText
        Private _HeaderTextFont As Font = SystemFonts.CaptionFont
        Private _TopBodyColor As Color = SystemColors.Control
        Private _BottomBodyColor As Color = SystemColors.ControlLight
        Private _FooterColor As Color = SystemColors.ActiveCaption

        Friend Sub New(ByVal owner As XPLetterBox)
            _Owner = owner
        End Sub

        Public Property HeaderColor() As Color
            Get
                Return _HeaderColor
            End Get
            Set(ByVal value As Color)
                _HeaderColor = value
                Changed()
            End Set
        End Property

        Public Property HeaderTextColor() As Color
            Get
                Return _HeaderTextColor
            End Get
            Set(ByVal value As Color)
                _HeaderTextColor = value
                Changed()
            End Set
        End Property

        Public Property HeaderTextFont() As Font
            Get
                Return _HeaderTextFont
            End Get
            Set(ByVal value As Font)
                _HeaderTextFont = value
                Changed()
            End Set
        End Property

        Public Property TopBodyColor() As Color
            Get
                Return _TopBodyColor
            End Get
            Set(ByVal value As Color)
                _TopBodyColor = value
                Changed()
            End Set
        End Property

        Public Property BottomBodyColor() As Color
            Get
                Return _BottomBodyColor
            End Get
            Set(ByVal value As Color)
                _BottomBodyColor = value
                Changed()
            End Set
        End Property

        Public Property FooterColor() As Color
            Get
                Return _FooterColor
            End Get
            Set(ByVal value As Color)
                _FooterColor = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If _Owner IsNot Nothing Then _Owner.Invalidate()
        End Sub

    End Class

    Public Class XPLetterBox
        Inherits Panel

        Private ReadOnly _Format As LetterBoxFormat
        Private _HeaderText As String = ""

        Public Sub New()
            MyBase.New()
            _Format = New LetterBoxFormat(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property ThemeFormat() As LetterBoxFormat
            Get
                Return _Format
            End Get
        End Property

        Public Property HeaderText() As String
            Get
                Return _HeaderText
            End Get
            Set(ByVal value As String)
                _HeaderText = value
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaddingChanged(ByVal e As EventArgs)
            MyBase.OnPaddingChanged(e)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            Dim rc As Rectangle = Me.ClientRectangle
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Exit Sub
            Dim g As Graphics = e.Graphics
            Dim top As Integer = Math.Min(Me.Padding.Top, rc.Height)
            Dim bottom As Integer = Math.Min(Me.Padding.Bottom, rc.Height - top)
            Dim body As New Rectangle(rc.Left, rc.Top + top, rc.Width, rc.Height - top - bottom)
            If body.Height > 0 Then
                Using br As New LinearGradientBrush(body, _Format.TopBodyColor, _Format.BottomBodyColor, _
                                                   LinearGradientMode.Vertical)
                    g.FillRectangle(br, body)
                End Using
            End If
            If top > 0 Then
                Dim header As New Rectangle(rc.Left, rc.Top, rc.Width, top)
                Using br As New SolidBrush(_Format.HeaderColor)
                    g.FillRectangle(br, header)
                End Using
                header.Inflate(-8, 0)
                TextRenderer.DrawText(g, _HeaderText, If(_Format.HeaderTextFont, Me.Font), header, _
                                      _Format.HeaderTextColor, TextFormatFlags.Left Or _
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            If bottom > 0 Then
                Using br As New SolidBrush(_Format.FooterColor)
                    g.FillRectangle(br, New Rectangle(rc.Left, rc.Bottom - bottom, rc.Width, bottom))
                End Using
            End If
        End Sub

    End Class

End Namespace
