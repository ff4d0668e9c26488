Option Strict Off
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's images. Each one is an embedded file of the Resources folder, read once and kept.
    ''' </summary>
    Friend Module Resources

        Private _loading_Impage As System.Drawing.Bitmap

        Friend ReadOnly Property loading_Impage() As System.Drawing.Bitmap
            Get
                If _loading_Impage Is Nothing Then
                    _loading_Impage = New System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("SmartGenerateDATA_EndPeriod.loading_Impage.gif"))
                End If
                Return _loading_Impage
            End Get
        End Property
    End Module
End Namespace
