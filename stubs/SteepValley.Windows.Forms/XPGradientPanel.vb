' Stand-in for the SteepValley XPGradientPanel control: own code written from the callers in this
' repository (their designer property sets), not the vendor's.
' A panel that paints its background as a gradient from StartColor to EndColor.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace SteepValley.Windows.Forms

    Public Class XPGradientPanel
        Inherits Panel

        Private _StartColor As Color = SystemColors.Control
        Private _EndColor As Color = SystemColors.ControlLightLight
        Private _Gradient As LinearGradientMode = LinearGradientMode.Vertical

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property StartColor() As Color
            Get
                Return _StartColor
            End Get
            Set(ByVal value As Color)
                _StartColor = value
                Me.Invalidate()
            End Set
        End Property

        Public Property EndColor() As Color
            Get
                Return _EndColor
            End Get
            Set(ByVal value As Color)
                _EndColor = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>Direction of the gradient.</summary>
        Public Property Gradient() As LinearGradientMode
            Get
                Return _Gradient
            End Get
            Set(ByVal value As LinearGradientMode)
                _Gradient = value
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            Dim rc As Rectangle = Me.ClientRectangle
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Exit Sub
            Using br As New LinearGradientBrush(rc, _StartColor, _EndColor, _Gradient)
                e.Graphics.FillRectangle(br, rc)
            End Using
        End Sub

    End Class

End Namespace
