' Stand-in for the C1Command classes C1Command, C1CommandLink and C1CommandHolder: own code written
' from the callers in this repository (frmMDIMain's designer and the code using it), not the
' vendor's.
' A command is an action with a text, an image and an Enabled state; links place it on a tool bar,
' and clicking a link raises the command's Click event. A holder keeps a form's commands.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Command

    Public Class C1Command
        Inherits Component

        Private _Name As String = ""
        Private _Text As String = ""
        Private _Image As Image
        Private _Enabled As Boolean = True

        ''' <summary>Raised when the command is invoked through one of its links.</summary>
        Public Event Click As EventHandler

        ''' <summary>Raised for the links showing this command when its look or state changes.</summary>
        Friend Event Changed As EventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _Text = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return _Image
            End Get
            Set(ByVal value As Image)
                _Image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return _Enabled
            End Get
            Set(ByVal value As Boolean)
                _Enabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Runs the command: raises Click when it is enabled.</summary>
        Friend Sub Invoke()
            If _Enabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Public Overrides Function ToString() As String
            Return If(_Name <> "", _Name, _Text)
        End Function

    End Class

    ''' <summary>Places a command on a tool bar. Its own Text, when set, is shown instead of the command's.</summary>
    Public Class C1CommandLink
        Inherits Component

        Private _Command As C1Command
        Private _Text As String = ""
        Private _Delimiter As Boolean
        Friend Owner As C1ToolBar

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Command() As C1Command
            Get
                Return _Command
            End Get
            Set(ByVal value As C1Command)
                If _Command IsNot Nothing Then RemoveHandler _Command.Changed, AddressOf Command_Changed
                _Command = value
                If _Command IsNot Nothing Then AddHandler _Command.Changed, AddressOf Command_Changed
                Changed()
            End Set
        End Property

        Public Property Text() As String
            Get
                If _Text = "" AndAlso _Command IsNot Nothing Then Return _Command.Text
                Return _Text
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _Text = value
                Changed()
            End Set
        End Property

        ''' <summary>True draws a separator line before this link.</summary>
        Public Property Delimiter() As Boolean
            Get
                Return _Delimiter
            End Get
            Set(ByVal value As Boolean)
                _Delimiter = value
                Changed()
            End Set
        End Property

        Private Sub Command_Changed(ByVal sender As Object, ByVal e As EventArgs)
            Changed()
        End Sub

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.LinksChanged()
        End Sub

    End Class

    ''' <summary>The links of a tool bar, in the order they are shown.</summary>
    Public Class C1CommandLinks
        Inherits Collection(Of C1CommandLink)

        Private ReadOnly _Owner As C1ToolBar

        Friend Sub New(ByVal owner As C1ToolBar)
            _Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1CommandLink)
            MyBase.InsertItem(index, item)
            item.Owner = _Owner
            _Owner.LinksChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C1CommandLink)
            Me(index).Owner = Nothing
            MyBase.SetItem(index, item)
            item.Owner = _Owner
            _Owner.LinksChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            _Owner.LinksChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each l As C1CommandLink In Me
                l.Owner = Nothing
            Next
            MyBase.ClearItems()
            _Owner.LinksChanged()
        End Sub

    End Class

    ''' <summary>Keeps the commands of a form (its Owner); disposing the holder disposes them.</summary>
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _Commands As New Collection(Of C1Command)
        Private _Owner As Form

        Public Sub New()
            MyBase.New()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Commands() As Collection(Of C1Command)
            Get
                Return _Commands
            End Get
        End Property

        Public Property Owner() As Form
            Get
                Return _Owner
            End Get
            Set(ByVal value As Form)
                If _Owner IsNot Nothing Then RemoveHandler _Owner.Disposed, AddressOf Owner_Disposed
                _Owner = value
                If _Owner IsNot Nothing Then AddHandler _Owner.Disposed, AddressOf Owner_Disposed
            End Set
        End Property

        Private Sub Owner_Disposed(ByVal sender As Object, ByVal e As EventArgs)
            Me.Dispose()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                For Each c As C1Command In _Commands
                    c.Dispose()
                Next
                _Commands.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
