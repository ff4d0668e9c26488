' Stand-in for the SteepValley XPButton control and its ButtonImages: own code written from the
' callers in this repository (their designer property sets and the code using them), not the
' vendor's.
' A button that can show its own image for each state (normal, hot, pressed, disabled, default).
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace SteepValley.Windows.Forms

    ''' <summary>The images an XPButton shows in its states. An image left Nothing falls back to Normal,
    ''' and with Normal Nothing the button keeps its own Image.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class ButtonImages

        Public Enum ImageAlignment
            [Default] = 0
        End Enum

        Private _Owner As XPButton
        Private _Alignment As ImageAlignment = ImageAlignment.Default
        Private _Normal, _Hot, _Pressed, _Disabled, _Defaulted, _StylusHot As Image
        Private _ImageSize As Size = New Size(16, 16)
        Private _Margin As Rectangle = Rectangle.Empty

        Friend Sub New(ByVal owner As XPButton)
            _Owner = owner
        End Sub

        Public Property Alignment() As ImageAlignment
            Get
                Return _Alignment
            End Get
            Set(ByVal value As ImageAlignment)
                _Alignment = value
                Changed()
            End Set
        End Property

        Public Property Normal() As Image
            Get
                Return _Normal
            End Get
            Set(ByVal value As Image)
                _Normal = value
                Changed()
            End Set
        End Property

        Public Property Hot() As Image
            Get
                Return _Hot
            End Get
            Set(ByVal value As Image)
                _Hot = value
                Changed()
            End Set
        End Property

        Public Property Pressed() As Image
            Get
                Return _Pressed
            End Get
            Set(ByVal value As Image)
                _Pressed = value
                Changed()
            End Set
        End Property

        Public Property Disabled() As Image
            Get
                Return _Disabled
            End Get
            Set(ByVal value As Image)
                _Disabled = value
                Changed()
            End Set
        End Property

        Public Property Defaulted() As Image
            Get
                Return _Defaulted
            End Get
            Set(ByVal value As Image)
                _Defaulted = value
                Changed()
            End Set
        End Property

        Public Property StylusHot() As Image
            Get
                Return _StylusHot
            End Get
            Set(ByVal value As Image)
                _StylusHot = value
                Changed()
            End Set
        End Property

        ''' <summary>Size the state images are drawn at.</summary>
        Public Property ImageSize() As Size
            Get
                Return _ImageSize
            End Get
            Set(ByVal value As Size)
                _ImageSize = value
                Changed()
            End Set
        End Property

        ''' <summary>Space kept free around the state image (Left, Top, Width = right, Height = bottom).</summary>
        Public Property Margin() As Rectangle
            Get
                Return _Margin
            End Get
            Set(ByVal value As Rectangle)
                _Margin = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If _Owner IsNot Nothing Then _Owner.Invalidate()
        End Sub

        ''' <summary>The image for the button's present state, or Nothing when no state image is set.</summary>
        Friend Function ImageFor(ByVal enabled As Boolean, ByVal hot As Boolean, ByVal pressed As Boolean, _
                                 ByVal isDefault As Boolean) As Image
            Dim img As Image = Nothing
            If Not enabled Then
                img = _Disabled
            ElseIf pressed Then
                img = _Pressed
            ElseIf hot Then
                img = If(_Hot, _StylusHot)
            ElseIf isDefault Then
                img = _Defaulted
            End If
            If img Is Nothing Then img = _Normal
            Return img
        End Function

    End Class

    Public Class XPButton
        Inherits Button

        Private ReadOnly _Images As ButtonImages
        Private _Hot As Boolean
        Private _Pressed As Boolean

        Public Sub New()
            MyBase.New()
            _Images = New ButtonImages(Me)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property XPStyleImages() As ButtonImages
            Get
                Return _Images
            End Get
        End Property

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            _Hot = True
            MyBase.OnMouseEnter(e)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            _Hot = False
            _Pressed = False
            MyBase.OnMouseLeave(e)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then _Pressed = True
            MyBase.OnMouseDown(e)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            _Pressed = False
            MyBase.OnMouseUp(e)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim img As Image = _Images.ImageFor(Me.Enabled, _Hot, _Pressed, Me.IsDefault)
            If img Is Nothing Then Exit Sub
            ' The state image is drawn at ImageSize inside the margin, placed by ImageAlign.
            Dim m As Rectangle = _Images.Margin
            Dim area As New Rectangle(m.Left + 2, m.Top + 2, _
                                      Me.Width - m.Left - m.Width - 4, Me.Height - m.Top - m.Height - 4)
            Dim sz As Size = _Images.ImageSize
            Dim x As Integer, y As Integer
            Select Case Me.ImageAlign
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    x = area.Left
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x = area.Right - sz.Width
                Case Else
                    x = area.Left + (area.Width - sz.Width) \ 2
            End Select
            Select Case Me.ImageAlign
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    y = area.Top
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    y = area.Bottom - sz.Height
                Case Else
                    y = area.Top + (area.Height - sz.Height) \ 2
            End Select
            e.Graphics.DrawImage(img, New Rectangle(x, y, sz.Width, sz.Height))
        End Sub

    End Class

End Namespace
