' Declares the public ImportText class, which has no members or state.
Imports System.text
Imports system.io
Public Class ImportText
End Class
