' Stand-in for the C1Input C1DateEdit control and its FormatTypeEnum: own code written from the
' callers in this repository (their designer property sets and the code using them), not the
' vendor's.
' A date box: a text box whose Value is a date or DBNull (empty), with a calendar that drops down
' from its button or on F4 / Alt+Down. Typed text is read as a date when the box is left.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace C1.Win.C1Input

    ''' <summary>How a C1DateEdit shows its date.</summary>
    Public Enum FormatTypeEnum
        ''' <summary>The culture's short date pattern.</summary>
        ShortDate = 18
    End Enum

    Public Class C1DateEdit
        Inherits TextBox
        Implements ISupportInitialize

        Private ReadOnly _Calendar As MonthCalendar
        Private ReadOnly _DropButton As Button
        Private _DropDown As ToolStripDropDown
        Private _Value As Object = DBNull.Value
        Private _FormatType As FormatTypeEnum = FormatTypeEnum.ShortDate
        Private _CustomFormat As String = ""
        Private _Setting As Boolean

        Public Sub New()
            MyBase.New()
            _Calendar = New MonthCalendar()
            _Calendar.MaxSelectionCount = 1
            AddHandler _Calendar.DateSelected, AddressOf Calendar_DateSelected
            _DropButton = New Button()
            _DropButton.Text = ChrW(&H25BC)
            _DropButton.Font = New Font(FontFamily.GenericSansSerif, 6.0!)
            _DropButton.FlatStyle = FlatStyle.Flat
            _DropButton.FlatAppearance.BorderSize = 0
            _DropButton.Width = 16
            _DropButton.Dock = DockStyle.Right
            _DropButton.TabStop = False
            _DropButton.Cursor = Cursors.Default
            AddHandler _DropButton.Click, AddressOf DropButton_Click
            Me.Controls.Add(_DropButton)
        End Sub

        ''' <summary>The drop-down calendar.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Calendar() As MonthCalendar
            Get
                Return _Calendar
            End Get
        End Property

        Public Property FormatType() As FormatTypeEnum
            Get
                Return _FormatType
            End Get
            Set(ByVal value As FormatTypeEnum)
                _FormatType = value
                ShowValue()
            End Set
        End Property

        ''' <summary>A .NET date format used when FormatType is none of the named formats.</summary>
        Public Property CustomFormat() As String
            Get
                Return _CustomFormat
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _CustomFormat = value
                ShowValue()
            End Set
        End Property

        ''' <summary>The date held, or DBNull.Value when the box is empty. Nothing, DBNull or an
        ''' empty string empties it; a string is read as a date.</summary>
        <Bindable(True)> _
        Public Property Value() As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    _Value = DBNull.Value
                ElseIf TypeOf value Is Date Then
                    _Value = CDate(value)
                ElseIf TypeOf value Is String AndAlso CStr(value).Trim = "" Then
                    _Value = DBNull.Value
                Else
                    _Value = Convert.ToDateTime(value, CultureInfo.CurrentCulture)
                End If
                ShowValue()
            End Set
        End Property

        Private Function FormatString() As String
            If _FormatType = FormatTypeEnum.ShortDate OrElse _CustomFormat = "" Then Return "d"
            Return _CustomFormat
        End Function

        Private Sub ShowValue()
            Dim txt As String = ""
            If TypeOf _Value Is Date Then txt = CDate(_Value).ToString(FormatString(), CultureInfo.CurrentCulture)
            If MyBase.Text <> txt Then
                _Setting = True
                Try
                    MyBase.Text = txt
                Finally
                    _Setting = False
                End Try
            End If
        End Sub

        ''' <summary>Reads the typed text back into Value; text that is no date is put back as it was.</summary>
        Private Sub ParseText()
            Dim txt As String = MyBase.Text.Trim
            If txt = "" Then
                _Value = DBNull.Value
            Else
                Dim d As Date
                If Date.TryParseExact(txt, FormatString(), CultureInfo.CurrentCulture, DateTimeStyles.None, d) _
                   OrElse Date.TryParse(txt, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                    _Value = d
                End If
            End If
            ShowValue()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' Typed text that reads as a date is taken at once, so Value follows the box while typing.
            If Not _Setting Then
                Dim txt As String = MyBase.Text.Trim
                Dim d As Date
                If txt = "" Then
                    _Value = DBNull.Value
                ElseIf Date.TryParseExact(txt, FormatString(), CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                    _Value = d
                End If
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            ParseText()
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F4 OrElse (e.KeyCode = Keys.Down AndAlso e.Alt) Then
                e.Handled = True
                ShowCalendar()
                Exit Sub
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Private Sub DropButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            ShowCalendar()
        End Sub

        Private Sub ShowCalendar()
            If Me.ReadOnly OrElse Not Me.Enabled Then Exit Sub
            ParseText()
            If TypeOf _Value Is Date Then _Calendar.SetDate(CDate(_Value))
            If _DropDown Is Nothing Then
                _DropDown = New ToolStripDropDown()
                _DropDown.Padding = Padding.Empty
                Dim host As New ToolStripControlHost(_Calendar)
                host.Margin = Padding.Empty
                host.Padding = Padding.Empty
                _DropDown.Items.Add(host)
            End If
            ' The drop-down is sized to the calendar as hosted (the host gives it the drop-down's font).
            _Calendar.Size = _Calendar.PreferredSize
            _DropDown.Items(0).Size = _Calendar.Size
            _DropDown.Show(Me, New Point(0, Me.Height))
            _Calendar.Focus()
        End Sub

        Private Sub Calendar_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs)
            Me.Value = e.Start.Date
            If _DropDown IsNot Nothing Then _DropDown.Close()
            Me.Focus()
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If _DropDown IsNot Nothing Then _DropDown.Dispose()
                _Calendar.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
