' Stand-in for the C1Command C1OutBar and C1OutPage controls: own code written from the callers in
' this repository (frmMDIMain's designer and the code using it), not the vendor's.
' A side bar of pages. Each page has a caption button; the selected page fills the room between the
' caption buttons of the pages above it (at the top) and below it (at the bottom). Clicking a
' caption selects that page.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Command

    ''' <summary>One page of a C1OutBar; its Text is the caption shown on the bar.</summary>
    Public Class C1OutPage
        Inherits Panel

        Public Sub New()
            MyBase.New()
        End Sub

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property

    End Class

    ''' <summary>The pages of a C1OutBar, in the order they are shown.</summary>
    Public Class C1OutPages
        Inherits Collection(Of C1OutPage)

        Private ReadOnly _Owner As C1OutBar

        Friend Sub New(ByVal owner As C1OutBar)
            _Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1OutPage)
            If Me.Contains(item) Then Exit Sub
            MyBase.InsertItem(index, item)
            _Owner.PageAdded(item)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C1OutPage)
            Dim old As C1OutPage = Me(index)
            MyBase.SetItem(index, item)
            _Owner.PageRemoved(old)
            _Owner.PageAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim old As C1OutPage = Me(index)
            MyBase.RemoveItem(index)
            _Owner.PageRemoved(old)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old As New List(Of C1OutPage)(Me)
            MyBase.ClearItems()
            For Each p As C1OutPage In old
                _Owner.PageRemoved(p)
            Next
        End Sub

    End Class

    Public Class C1OutBar
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _Pages As C1OutPages
        Private _SelectedIndex As Integer = -1
        Private _HotIndex As Integer = -1

        Public Sub New()
            MyBase.New()
            _Pages = New C1OutPages(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Pages() As C1OutPages
            Get
                Return _Pages
            End Get
        End Property

        Public Property SelectedIndex() As Integer
            Get
                Return _SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= _Pages.Count Then value = If(_Pages.Count > 0, 0, -1)
                _SelectedIndex = value
                ShowSelected()
            End Set
        End Property

        Public Property SelectedPage() As C1OutPage
            Get
                If _SelectedIndex < 0 OrElse _SelectedIndex >= _Pages.Count Then Return Nothing
                Return _Pages(_SelectedIndex)
            End Get
            Set(ByVal value As C1OutPage)
                Me.SelectedIndex = _Pages.IndexOf(value)
            End Set
        End Property

        Private Function CaptionHeight() As Integer
            Return Me.Font.Height + 8
        End Function

        ''' <summary>Where the caption button of page i is drawn.</summary>
        Private Function CaptionBounds(ByVal i As Integer) As Rectangle
            Dim h As Integer = CaptionHeight()
            If i <= _SelectedIndex OrElse _SelectedIndex < 0 Then
                Return New Rectangle(0, i * h, Me.ClientSize.Width, h)
            End If
            Return New Rectangle(0, Me.ClientSize.Height - (_Pages.Count - i) * h, Me.ClientSize.Width, h)
        End Function

        Friend Sub PageAdded(ByVal page As C1OutPage)
            If Not Me.Controls.Contains(page) Then Me.Controls.Add(page)
            AddHandler page.TextChanged, AddressOf Page_TextChanged
            If _SelectedIndex < 0 Then _SelectedIndex = 0
            ShowSelected()
        End Sub

        Friend Sub PageRemoved(ByVal page As C1OutPage)
            RemoveHandler page.TextChanged, AddressOf Page_TextChanged
            If Me.Controls.Contains(page) Then Me.Controls.Remove(page)
            If _SelectedIndex >= _Pages.Count Then _SelectedIndex = _Pages.Count - 1
            ShowSelected()
        End Sub

        Private Sub Page_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.Invalidate()
        End Sub

        Private Sub ShowSelected()
            For i As Integer = 0 To _Pages.Count - 1
                _Pages(i).Visible = (i = _SelectedIndex)
            Next
            LayoutPages()
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutPages()
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            LayoutPages()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            LayoutPages()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            LayoutPages()
        End Sub

        ''' <summary>Puts the selected page between the captions above and below it.</summary>
        Private Sub LayoutPages()
            Dim page As C1OutPage = Me.SelectedPage
            If page Is Nothing Then Exit Sub
            Dim h As Integer = CaptionHeight()
            page.Bounds = New Rectangle(0, (_SelectedIndex + 1) * h, Me.ClientSize.Width, _
                                        Math.Max(0, Me.ClientSize.Height - _Pages.Count * h))
        End Sub

        Private Function HitCaption(ByVal p As Point) As Integer
            For i As Integer = 0 To _Pages.Count - 1
                If CaptionBounds(i).Contains(p) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim i As Integer = HitCaption(e.Location)
            If i <> _HotIndex Then
                _HotIndex = i
                Me.Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            _HotIndex = -1
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim i As Integer = HitCaption(e.Location)
            If i >= 0 AndAlso i <> _SelectedIndex Then Me.SelectedIndex = i
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.Clear(Me.BackColor)
            For i As Integer = 0 To _Pages.Count - 1
                Dim rc As Rectangle = CaptionBounds(i)
                Dim state As ButtonState = If(i = _SelectedIndex, ButtonState.Pushed, ButtonState.Normal)
                ControlPaint.DrawButton(g, rc, state)
                Dim color As Color = If(i = _HotIndex, SystemColors.HotTrack, Me.ForeColor)
                TextRenderer.DrawText(g, _Pages(i).Text, Me.Font, rc, color, _
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or _
                                      TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
