' Stand-in for the SteepValley XPCaption control: own code written from the callers in this
' repository (their designer property sets and the code using them), not the vendor's.
' A caption bar: a user control that paints a horizontal gradient from InactiveGradientLowColor
' (left) to InactiveGradientHighColor (right) and shows its Text in InactiveTextColor.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace SteepValley.Windows.Forms

    Public Class XPCaption
        Inherits UserControl

        ' The callers set these colours on most captions (dark low colour, light high colour); the
        ' defaults follow that look.
        Private _LowColor As Color = SystemColors.ActiveCaption
        Private _HighColor As Color = SystemColors.GradientActiveCaption
        Private _TextColor As Color = Color.White

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.Selectable, False)
            Me.TabStop = False
        End Sub

        ''' <summary>The caption shown on the bar.</summary>
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>Colour at the left end of the gradient.</summary>
        Public Property InactiveGradientLowColor() As Color
            Get
                Return _LowColor
            End Get
            Set(ByVal value As Color)
                _LowColor = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>Colour at the right end of the gradient.</summary>
        Public Property InactiveGradientHighColor() As Color
            Get
                Return _HighColor
            End Get
            Set(ByVal value As Color)
                _HighColor = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>Colour of the caption text.</summary>
        Public Property InactiveTextColor() As Color
            Get
                Return _TextColor
            End Get
            Set(ByVal value As Color)
                _TextColor = value
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            Me.Invalidate()
        End Sub

        ''' <summary>With AutoSize on, the bar is made wide and high enough for its caption.</summary>
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim txt As Size = TextRenderer.MeasureText(If(Me.Text, ""), Me.Font)
            Dim border As Size = Me.Size - Me.ClientSize
            Return New Size(txt.Width + 8 + border.Width, txt.Height + 4 + border.Height)
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Me.AutoSize AndAlso Me.Parent IsNot Nothing Then Me.Parent.PerformLayout(Me, "Text")
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            Dim rc As Rectangle = Me.ClientRectangle
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Exit Sub
            Using br As New LinearGradientBrush(rc, _LowColor, _HighColor, LinearGradientMode.Horizontal)
                e.Graphics.FillRectangle(br, rc)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rc As Rectangle = Me.ClientRectangle
            rc.Inflate(-4, 0)
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Exit Sub
            TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, rc, _TextColor, _
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or _
                                  TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace
