' Stand-in for the C1Command C1ToolBar control and ButtonLookFlags: own code written from the
' callers in this repository (frmMDIMain's designer), not the vendor's.
' A bar of buttons, one for each command link, stacked top to bottom (Horizontal = False) or left
' to right. Clicking an enabled button invokes the link's command, which raises its Click event.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Command

    ''' <summary>What a tool bar button shows.</summary>
    <Flags()> _
    Public Enum ButtonLookFlags
        Text = 1
        Image = 2
    End Enum

    Public Class C1ToolBar
        Inherits Control

        Private Const DelimiterSpace As Integer = 7
        Private ReadOnly _Links As C1CommandLinks
        Private _Look As ButtonLookFlags = ButtonLookFlags.Text Or ButtonLookFlags.Image
        Private _Horizontal As Boolean = True
        Private _MinButtonSize As Integer = 22
        Private _CommandHolder As C1CommandHolder
        Private _HotIndex As Integer = -1
        Private _PressedIndex As Integer = -1

        Public Sub New()
            MyBase.New()
            _Links = New C1CommandLinks(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property CommandLinks() As C1CommandLinks
            Get
                Return _Links
            End Get
        End Property

        ''' <summary>What the buttons show when the bar is vertical.</summary>
        Public Property ButtonLookVert() As ButtonLookFlags
            Get
                Return _Look
            End Get
            Set(ByVal value As ButtonLookFlags)
                _Look = value
                Me.Invalidate()
            End Set
        End Property

        Public Property Horizontal() As Boolean
            Get
                Return _Horizontal
            End Get
            Set(ByVal value As Boolean)
                _Horizontal = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>Smallest height (vertical bar) or width (horizontal bar) of a button.</summary>
        Public Property MinButtonSize() As Integer
            Get
                Return _MinButtonSize
            End Get
            Set(ByVal value As Integer)
                _MinButtonSize = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>The holder whose commands the links show; may be Nothing.</summary>
        Public Property CommandHolder() As C1CommandHolder
            Get
                Return _CommandHolder
            End Get
            Set(ByVal value As C1CommandHolder)
                _CommandHolder = value
            End Set
        End Property

        Friend Sub LinksChanged()
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' When the bar is horizontal, this stub ignores ButtonLookVert and always shows both text
        ''' and image. C1Command's C1ToolBar instead takes the look for that case from its separate
        ''' ButtonLookHorz property, which this stub does not have.
        ''' </summary>
        Private Function Look() As ButtonLookFlags
            If _Horizontal Then Return ButtonLookFlags.Text Or ButtonLookFlags.Image
            Return _Look
        End Function

        Private Function LinkImage(ByVal l As C1CommandLink) As Image
            If l.Command Is Nothing OrElse (Look() And ButtonLookFlags.Image) = 0 Then Return Nothing
            Return l.Command.Image
        End Function

        Private Function LinkText(ByVal l As C1CommandLink) As String
            If (Look() And ButtonLookFlags.Text) = 0 AndAlso LinkImage(l) IsNot Nothing Then Return ""
            Return l.Text
        End Function

        ''' <summary>The place of each link's button on the bar.</summary>
        Private Function ButtonBounds() As Rectangle()
            Dim r(_Links.Count - 1) As Rectangle
            Dim pos As Integer = 0
            Using g As Graphics = Me.CreateGraphics()
                For i As Integer = 0 To _Links.Count - 1
                    Dim l As C1CommandLink = _Links(i)
                    If l.Delimiter AndAlso i > 0 Then pos += DelimiterSpace
                    Dim img As Image = LinkImage(l)
                    Dim txt As Size = Size.Empty
                    If LinkText(l) <> "" Then
                        txt = TextRenderer.MeasureText(g, LinkText(l), Me.Font)
                    End If
                    If _Horizontal Then
                        Dim w As Integer = txt.Width + 8
                        If img IsNot Nothing Then w += img.Width + 4
                        w = Math.Max(w, _MinButtonSize)
                        r(i) = New Rectangle(pos, 0, w, Me.ClientSize.Height)
                        pos += w
                    Else
                        Dim h As Integer = txt.Height + 8
                        If img IsNot Nothing Then h += img.Height + 4
                        h = Math.Max(h, _MinButtonSize)
                        r(i) = New Rectangle(0, pos, Me.ClientSize.Width, h)
                        pos += h
                    End If
                Next
            End Using
            Return r
        End Function

        Private Function HitTest(ByVal p As Point) As Integer
            Dim r() As Rectangle = ButtonBounds()
            For i As Integer = 0 To r.Length - 1
                If r(i).Contains(p) Then Return i
            Next
            Return -1
        End Function

        Private Function LinkEnabled(ByVal i As Integer) As Boolean
            Dim l As C1CommandLink = _Links(i)
            Return l.Command IsNot Nothing AndAlso l.Command.Enabled
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim i As Integer = HitTest(e.Location)
            If i <> _HotIndex Then
                _HotIndex = i
                Me.Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            _HotIndex = -1
            _PressedIndex = -1
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            _PressedIndex = HitTest(e.Location)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim i As Integer = HitTest(e.Location)
            Dim pressed As Integer = _PressedIndex
            _PressedIndex = -1
            Me.Invalidate()
            If i >= 0 AndAlso i = pressed AndAlso LinkEnabled(i) Then
                Me.Update()
                _Links(i).Command.Invoke()
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.Clear(Me.BackColor)
            Dim r() As Rectangle = ButtonBounds()
            For i As Integer = 0 To _Links.Count - 1
                Dim l As C1CommandLink = _Links(i)
                Dim rc As Rectangle = r(i)
                If l.Delimiter AndAlso i > 0 Then
                    If _Horizontal Then
                        Dim x As Integer = rc.Left - DelimiterSpace \ 2 - 1
                        g.DrawLine(SystemPens.ControlDark, x, rc.Top + 2, x, rc.Bottom - 3)
                    Else
                        Dim y As Integer = rc.Top - DelimiterSpace \ 2 - 1
                        g.DrawLine(SystemPens.ControlDark, rc.Left + 4, y, rc.Right - 5, y)
                    End If
                End If
                Dim enabled As Boolean = LinkEnabled(i)
                If enabled AndAlso i = _HotIndex Then
                    Dim face As Rectangle = rc
                    face.Inflate(-1, -1)
                    Using br As New SolidBrush(If(i = _PressedIndex, SystemColors.ControlDark, SystemColors.ControlLight))
                        g.FillRectangle(br, face)
                    End Using
                    g.DrawRectangle(SystemPens.Highlight, face.Left, face.Top, face.Width - 1, face.Height - 1)
                End If
                Dim img As Image = LinkImage(l)
                Dim txt As String = LinkText(l)
                Dim color As Color = If(enabled, Me.ForeColor, SystemColors.GrayText)
                If Not _Horizontal Then
                    ' Image above, text below, both centred.
                    Dim top As Integer = rc.Top + 4
                    If img IsNot Nothing Then
                        Dim ip As New Point(rc.Left + (rc.Width - img.Width) \ 2, top)
                        If enabled Then
                            g.DrawImage(img, ip)
                        Else
                            ControlPaint.DrawImageDisabled(g, img, ip.X, ip.Y, Me.BackColor)
                        End If
                        top += img.Height + 4
                    End If
                    If txt <> "" Then
                        Dim tr As New Rectangle(rc.Left + 2, top, rc.Width - 4, rc.Bottom - top - 2)
                        TextRenderer.DrawText(g, txt, Me.Font, tr, color, TextFormatFlags.HorizontalCenter Or _
                                              If(img Is Nothing, TextFormatFlags.VerticalCenter, TextFormatFlags.Top) Or _
                                              TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
                    End If
                Else
                    ' Image left, text right of it.
                    Dim left As Integer = rc.Left + 4
                    If img IsNot Nothing Then
                        Dim ip As New Point(left, rc.Top + (rc.Height - img.Height) \ 2)
                        If enabled Then
                            g.DrawImage(img, ip)
                        Else
                            ControlPaint.DrawImageDisabled(g, img, ip.X, ip.Y, Me.BackColor)
                        End If
                        left += img.Width + 4
                    End If
                    If txt <> "" Then
                        Dim tr As New Rectangle(left, rc.Top, rc.Right - left - 2, rc.Height)
                        TextRenderer.DrawText(g, txt, Me.Font, tr, color, TextFormatFlags.Left Or _
                                              TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                    End If
                End If
            Next
        End Sub

    End Class

End Namespace
