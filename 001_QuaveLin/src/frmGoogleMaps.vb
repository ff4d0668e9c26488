''' <summary>
''' Shows a web page in a WebBrowser control, either by going to a URL or by writing a
''' caller-supplied HTML string with its script into a blank page. The caller sets the write-only
''' properties before the form loads, and Load passes them to Show_GoogleMaps. When the tracking
''' flag is true, only the URL string is used; otherwise only the HTML script is used. The Refresh
''' button goes to a typed address, or repeats the load path when the box is empty.
''' </summary>
Public Class frmGoogleMaps

    ''' <summary>
    ''' These values are set only through the properties below and read only in Show_GoogleMaps.
    ''' </summary>
    Dim _html_script As String = ""
    Dim _gps_tracking As Boolean = False
    Dim _url_string As String = ""

    Friend WriteOnly Property HTML_Script() As String
        Set(ByVal value As String)
            _html_script = value
        End Set
    End Property

    Friend WriteOnly Property GPS_Tracking() As Boolean
        Set(ByVal value As Boolean)
            _gps_tracking = value
        End Set
    End Property
    Friend WriteOnly Property URL_String() As String
        Set(ByVal value As String)
            _url_string = value
        End Set
    End Property

    Private Sub frmGoogleMaps_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        Show_GoogleMaps()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_GoogleMaps()
        Try
            ' Stops script errors in the loaded page from opening dialogs.
            WebBrowser1.ScriptErrorsSuppressed = True

            If _gps_tracking = True Then
                ' New Uri throws for an empty or relative string, such as the default "", and the
                ' Catch below then shows that message.
                WebBrowser1.Navigate(New Uri(_url_string))
            Else
                WebBrowser1.Navigate("about:blank")  'a blank HTML file.
                ' Write goes into the Document that the blank page gives.
                WebBrowser1.Document.Write(_html_script) 'insert our own html string and its script.
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_GoogleMaps")

        Finally

            ' Runs after either branch, even when an exception was caught.
            WebBrowser1.Refresh()
        End Try

    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If txtaddress.Text.Trim <> "" Then
            ' A typed address takes precedence over the stored URL and script, and it must be an
            ' absolute URI.
            WebBrowser1.Navigate(New Uri(txtaddress.Text.Trim))
        Else
            Show_GoogleMaps()
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            WebBrowser1.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        Try
            ' Navigation is switched back on after each finished navigation.
            WebBrowser1.AllowNavigation = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "WebBrowser1_Navigated")
        End Try
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            If e.Url.ToString.Contains("about:blank") Then
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "WebBrowser1_Navigating")

        End Try
    End Sub

End Class
