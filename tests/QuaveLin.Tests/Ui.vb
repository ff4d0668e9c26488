Imports System.Reflection

''' <summary>
''' The tests' hand on the program's windows: a press raised as the user's does (also on a window
''' not shown, where PerformClick does nothing).
''' </summary>
Public Module Ui
    ''' <summary>Raises a control's Click as a press does.</summary>
    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Raises a tool strip item's Click as a press does.</summary>
    Public Sub Click(ByVal item As ToolStripItem)
        GetType(ToolStripItem).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item, {EventArgs.Empty})
    End Sub
End Module
