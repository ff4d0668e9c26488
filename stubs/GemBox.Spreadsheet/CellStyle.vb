' Stand-in for GemBox.Spreadsheet: own code written from the callers in 001_QuaveLin/src, not the vendor's.
' A CellStyle made with New keeps what is set on it and is copied onto the cells it is given to; a cell's or
' range's own Style hands each change straight on to the ClosedXML style of those cells.
Imports System.Drawing
Imports ClosedXML.Excel

Namespace GemBox.Spreadsheet

    Public Enum HorizontalAlignmentStyle
        General
        Left
        Center
        Right
    End Enum

    Public Enum VerticalAlignmentStyle
        Top
        Center
        Bottom
    End Enum

    Public Enum FillPatternStyle
        Solid = 1
    End Enum

    Public Enum LineStyle
        Thin = 1
    End Enum

    <Flags()> Public Enum MultipleBorders
        None = 0
        Empty = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
        Outside = Top Or Bottom Or Left Or Right
        Around = Outside
        Inside = 16
        AllThickBorders = Outside Or Inside
    End Enum

    Public Class CellStyle
        ' Where a cell's or range's own style hands its changes; Nothing for a style made with New.
        Private ReadOnly _targets As Func(Of IXLStyle())
        Private _numberFormat As String
        Private _hAlign As HorizontalAlignmentStyle?
        Private _vAlign As VerticalAlignmentStyle?
        Private _wrapText As Boolean?
        Private _rotation As Integer?
        Private ReadOnly _font As ExcelFont
        Private ReadOnly _borders As CellBorders
        Private ReadOnly _fill As FillPattern

        Public Sub New()
            Me.New(Nothing)
        End Sub

        ''' <summary>
        ''' A style handed out by a cell or range starts with nothing set, so its getters give the
        ''' defaults (General, Bottom, black, 220) rather than what the cell already holds, unlike
        ''' GemBox, whose cell style reads back the cell's current formatting.
        ''' </summary>
        Friend Sub New(ByVal targets As Func(Of IXLStyle()))
            _targets = targets
            _font = New ExcelFont(Me)
            _borders = New CellBorders(Me)
            _fill = New FillPattern(Me)
        End Sub

        Public Property NumberFormat() As String
            Get
                Return _numberFormat
            End Get
            Set(ByVal value As String)
                _numberFormat = value
                Changed()
            End Set
        End Property

        Public Property HorizontalAlignment() As HorizontalAlignmentStyle
            Get
                Return _hAlign.GetValueOrDefault()
            End Get
            Set(ByVal value As HorizontalAlignmentStyle)
                _hAlign = value
                Changed()
            End Set
        End Property

        Public Property VerticalAlignment() As VerticalAlignmentStyle
            Get
                Return _vAlign.GetValueOrDefault(VerticalAlignmentStyle.Bottom)
            End Get
            Set(ByVal value As VerticalAlignmentStyle)
                _vAlign = value
                Changed()
            End Set
        End Property

        Public Property WrapText() As Boolean
            Get
                Return _wrapText.GetValueOrDefault()
            End Get
            Set(ByVal value As Boolean)
                _wrapText = value
                Changed()
            End Set
        End Property

        ''' <summary>Text rotation in degrees.</summary>
        Public Property Rotation() As Integer
            Get
                Return _rotation.GetValueOrDefault()
            End Get
            Set(ByVal value As Integer)
                _rotation = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Font() As ExcelFont
            Get
                Return _font
            End Get
        End Property

        Public ReadOnly Property Borders() As CellBorders
            Get
                Return _borders
            End Get
        End Property

        Public ReadOnly Property FillPattern() As FillPattern
            Get
                Return _fill
            End Get
        End Property

        ' A cell's own style writes each change through at once.
        Friend Sub Changed()
            If _targets Is Nothing Then Exit Sub
            For Each s As IXLStyle In _targets()
                ApplyTo(s)
            Next
        End Sub

        ''' <summary>Writes what was set on this style onto a ClosedXML style.</summary>
        Friend Sub ApplyTo(ByVal s As IXLStyle)
            If _numberFormat IsNot Nothing Then s.NumberFormat.Format = _numberFormat
            If _hAlign.HasValue Then s.Alignment.Horizontal = ToXL(_hAlign.Value)
            If _vAlign.HasValue Then s.Alignment.Vertical = ToXL(_vAlign.Value)
            If _wrapText.HasValue Then s.Alignment.WrapText = _wrapText.Value
            If _rotation.HasValue Then s.Alignment.TextRotation = _rotation.Value
            _font.ApplyTo(s.Font)
            _borders.ApplyTo(s.Border)
            _fill.ApplyTo(s.Fill)
        End Sub

        Private Shared Function ToXL(ByVal h As HorizontalAlignmentStyle) As XLAlignmentHorizontalValues
            Select Case h
                Case HorizontalAlignmentStyle.Left : Return XLAlignmentHorizontalValues.Left
                Case HorizontalAlignmentStyle.Center : Return XLAlignmentHorizontalValues.Center
                Case HorizontalAlignmentStyle.Right : Return XLAlignmentHorizontalValues.Right
                Case Else : Return XLAlignmentHorizontalValues.General
            End Select
        End Function

        Private Shared Function ToXL(ByVal v As VerticalAlignmentStyle) As XLAlignmentVerticalValues
            Select Case v
                Case VerticalAlignmentStyle.Top : Return XLAlignmentVerticalValues.Top
                Case VerticalAlignmentStyle.Center : Return XLAlignmentVerticalValues.Center
                Case Else : Return XLAlignmentVerticalValues.Bottom
            End Select
        End Function

        Friend Shared Function ToXL(ByVal c As Color) As XLColor
            Return XLColor.FromArgb(c.A, c.R, c.G, c.B)
        End Function
    End Class

    Public Class ExcelFont
        Public Const NormalWeight As Integer = 400
        Public Const BoldWeight As Integer = 700
        Public Const LightWeight As Integer = 300

        Private ReadOnly _owner As CellStyle
        Private _weight As Integer?
        Private _color As Color?
        Private _size As Integer?

        Friend Sub New(ByVal owner As CellStyle)
            _owner = owner
        End Sub

        Public Property Weight() As Integer
            Get
                Return _weight.GetValueOrDefault(NormalWeight)
            End Get
            Set(ByVal value As Integer)
                _weight = value
                _owner.Changed()
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return _color.GetValueOrDefault(System.Drawing.Color.Black)
            End Get
            Set(ByVal value As Color)
                _color = value
                _owner.Changed()
            End Set
        End Property

        ''' <summary>Size in twentieths of a point.</summary>
        Public Property Size() As Integer
            Get
                Return _size.GetValueOrDefault(220)
            End Get
            Set(ByVal value As Integer)
                _size = value
                _owner.Changed()
            End Set
        End Property

        Friend Sub ApplyTo(ByVal f As IXLFont)
            If _weight.HasValue Then f.Bold = _weight.Value >= BoldWeight
            If _color.HasValue Then f.FontColor = CellStyle.ToXL(_color.Value)
            If _size.HasValue Then f.FontSize = _size.Value / 20.0
        End Sub
    End Class

    Public Class CellBorders
        Private ReadOnly _owner As CellStyle
        Private ReadOnly _sides As New Dictionary(Of MultipleBorders, KeyValuePair(Of Color, LineStyle))

        Friend Sub New(ByVal owner As CellStyle)
            _owner = owner
        End Sub

        Public Sub SetBorders(ByVal multipleBorders As MultipleBorders, ByVal lineColor As Color, ByVal lineStyle As LineStyle)
            For Each side As MultipleBorders In New MultipleBorders() {MultipleBorders.Top, MultipleBorders.Bottom, MultipleBorders.Left, MultipleBorders.Right, MultipleBorders.Inside}
                If (multipleBorders And side) = side Then _sides(side) = New KeyValuePair(Of Color, LineStyle)(lineColor, lineStyle)
            Next
            _owner.Changed()
        End Sub

        Friend Sub ApplyTo(ByVal b As IXLBorder)
            For Each kv As KeyValuePair(Of MultipleBorders, KeyValuePair(Of Color, LineStyle)) In _sides
                Dim st As XLBorderStyleValues = ToXL(kv.Value.Value)
                Dim col As XLColor = CellStyle.ToXL(kv.Value.Key)
                Select Case kv.Key
                    Case MultipleBorders.Top : b.TopBorder = st : b.TopBorderColor = col
                    Case MultipleBorders.Bottom : b.BottomBorder = st : b.BottomBorderColor = col
                    Case MultipleBorders.Left : b.LeftBorder = st : b.LeftBorderColor = col
                    Case MultipleBorders.Right : b.RightBorder = st : b.RightBorderColor = col
                    Case MultipleBorders.Inside : b.InsideBorder = st : b.InsideBorderColor = col
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Any line style but Thin writes no border here, while GemBox draws its medium, thick,
        ''' dashed and other line styles.
        ''' </summary>
        Private Shared Function ToXL(ByVal l As LineStyle) As XLBorderStyleValues
            If l = LineStyle.Thin Then Return XLBorderStyleValues.Thin
            Return XLBorderStyleValues.None
        End Function
    End Class

    Public Class FillPattern
        Private ReadOnly _owner As CellStyle
        Private _pattern As FillPatternStyle?
        Private _foreColor As Color?
        Private _backColor As Color?

        Friend Sub New(ByVal owner As CellStyle)
            _owner = owner
        End Sub

        Public Sub SetPattern(ByVal patternStyle As FillPatternStyle, ByVal patternForegroundColor As Color, ByVal patternBackgroundColor As Color)
            _pattern = patternStyle
            _foreColor = patternForegroundColor
            _backColor = patternBackgroundColor
            _owner.Changed()
        End Sub

        Public Property PatternBackgroundColor() As Color
            Get
                Return _backColor.GetValueOrDefault(Color.White)
            End Get
            Set(ByVal value As Color)
                _backColor = value
                _owner.Changed()
            End Set
        End Property

        Friend Sub ApplyTo(ByVal f As IXLFill)
            ' A solid fill shows one colour: the pattern's foreground one where given, else the background one.
            If _foreColor.HasValue Then
                f.BackgroundColor = CellStyle.ToXL(_foreColor.Value)
            ElseIf _backColor.HasValue Then
                f.BackgroundColor = CellStyle.ToXL(_backColor.Value)
            End If
        End Sub
    End Class

End Namespace
