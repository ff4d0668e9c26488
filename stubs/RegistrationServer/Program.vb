' Stand-in for the registration and version server that QuaveLin's WS class posts to: own code
' written from the callers in this repository (WS.vb and the screens that upload or show images),
' not the vendor's. It is a licence server's stand-in: it refuses every registration, activation,
' verification and device login. It also answers the version check from its own --latest-version
' and keeps uploaded images, serving them back under /smartsales/images/.
'
' Start: mono RegistrationServer.exe [--prefix http://127.0.0.1:8888/] [--data DIR]
'        [--latest-version 7.05.164] [--requests N]
' App.config's ServerURL setting points the program at the prefix. --requests N stops the server
' after N requests (for bounded runs); without it it runs until ended.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

Module Program

    Private _Prefix As String = "http://127.0.0.1:8888/"
    Private _DataDir As String = Path.Combine(Environment.CurrentDirectory, "RegistrationServerData")
    Private _LatestVersion As String = ""

    Function Main(ByVal args() As String) As Integer
        Dim maxRequests As Integer = 0
        For i As Integer = 0 To args.Length - 2
            Select Case args(i)
                Case "--prefix" : _Prefix = args(i + 1)
                Case "--data" : _DataDir = args(i + 1)
                Case "--latest-version" : _LatestVersion = args(i + 1)
                Case "--requests" : maxRequests = CInt(args(i + 1))
            End Select
        Next
        If Not _Prefix.EndsWith("/") Then _Prefix &= "/"

        Dim listener As New HttpListener
        listener.Prefixes.Add(_Prefix)
        listener.Start()
        Console.WriteLine("RegistrationServer (stand-in, refuses all registration) listening on " & _Prefix)
        Dim served As Integer = 0
        While maxRequests = 0 OrElse served < maxRequests
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
                Try
                    Reply(ctx, 500, "text/plain", "false::" & ex.Message)
                Catch
                End Try
            End Try
            served += 1
        End While
        listener.Stop()
        Return 0
    End Function

    Private Sub Handle(ByVal ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        Dim route As String = req.Url.AbsolutePath.ToLowerInvariant()
        Dim body As String = ""
        If req.HasEntityBody Then
            Using sr As New StreamReader(req.InputStream, Encoding.UTF8)
                body = sr.ReadToEnd()
            End Using
        End If
        Console.WriteLine(req.HttpMethod & " " & req.Url.AbsolutePath & " (" & body.Length & " bytes)")

        Select Case route
            Case "/smartsales/backofficeregisterjson.php"
                ' WS.BackOffice_Register: the device and the company ask to be registered.
                Dim j As JObject = JObject.Parse(body)
                Reply(ctx, 200, "application/json", Refusal("", "Registration of device " & Field(j, "deviceid") & " for company " & Field(j, "company") & " refused: this server registers no device."))
            Case "/smartsales/backofficeregisterverifyjson.php"
                ' WS.BackOffice_Register_Verify: is this device licensed for the company? Never.
                ' actived stays empty (not registered), so the register screen still offers Register.
                Dim j As JObject = JObject.Parse(body)
                Reply(ctx, 200, "application/json", Refusal("", "Device " & Field(j, "deviceid") & " is not registered for company " & Field(j, "company") & "."))
            Case "/smartsales/backofficelogin.php"
                ' WS.BackOffice_Login: only "true::..." logs a device in.
                Dim f = Form(body)
                Reply(ctx, 200, "text/plain", "false::Device " & Value(f, "deviceid") & " is not registered.")
            Case "/smartsales/backofficeversion.php"
                Dim f = Form(body)
                Reply(ctx, 200, "text/plain", VersionAnswer(Value(f, "version")))
            Case "/smartsales/uploadimage.php"
                Dim f = Form(body)
                Reply(ctx, 200, "text/plain", SaveImage(Value(f, "company"), Value(f, "type"), Value(f, "fname"), Value(f, "image")))
            Case Else
                If req.HttpMethod = "GET" AndAlso route.StartsWith("/smartsales/images/") Then
                    SendImage(ctx, req.Url.AbsolutePath.Substring("/smartsales/images/".Length))
                Else
                    Reply(ctx, 404, "text/plain", "not found")
                End If
        End Select
    End Sub

    ''' <summary>The JSON form WS parses: status "0" is the only success; this server never sends it.</summary>
    Private Function Refusal(ByVal actived As String, ByVal message As String) As String
        Dim j As New JObject
        j.Add("status", "1")
        j.Add("actived", actived)
        j.Add("message", message)
        Return j.ToString(Newtonsoft.Json.Formatting.None)
    End Function

    ''' <summary>
    ''' "versionupdate::V" when a later version than the one posted is set with --latest-version;
    ''' any other answer tells WS.BackOffice_Version that there is none.
    ''' </summary>
    Private Function VersionAnswer(ByVal posted As String) As String
        If _LatestVersion <> "" AndAlso CompareVersions(_LatestVersion, posted) > 0 Then
            Return "versionupdate::" & _LatestVersion
        End If
        Return "noupdate::" & posted
    End Function

    ''' <summary>Compares dotted versions part by part as numbers ("7.05.163" against "7.05.20").</summary>
    Friend Function CompareVersions(ByVal a As String, ByVal b As String) As Integer
        Dim pa() As String = a.Split("."c), pb() As String = b.Split("."c)
        For i As Integer = 0 To Math.Max(pa.Length, pb.Length) - 1
            Dim na As Integer = 0, nb As Integer = 0
            If i < pa.Length Then Integer.TryParse(pa(i), na)
            If i < pb.Length Then Integer.TryParse(pb(i), nb)
            If na <> nb Then Return na.CompareTo(nb)
        Next
        Return 0
    End Function

    Private Function SaveImage(ByVal company As String, ByVal type As String, ByVal fname As String, ByVal image As String) As String
        If Not SafeName(company) OrElse Not SafeName(type) OrElse Not SafeName(fname) Then Return "false::invalid name"
        Dim bytes() As Byte
        Try
            bytes = Convert.FromBase64String(image)
        Catch ex As FormatException
            Return "false::image is not base64"
        End Try
        Dim dir As String = Path.Combine(_DataDir, "images", company, type)
        Directory.CreateDirectory(dir)
        File.WriteAllBytes(Path.Combine(dir, fname), bytes)
        Return "true::" & company & "/" & type & "/" & fname
    End Function

    Private Sub SendImage(ByVal ctx As HttpListenerContext, ByVal rel As String)
        Dim parts() As String = Uri.UnescapeDataString(rel).Split("/"c)
        If parts.Length = 3 AndAlso SafeName(parts(0)) AndAlso SafeName(parts(1)) AndAlso SafeName(parts(2)) Then
            Dim file As String = Path.Combine(_DataDir, "images", parts(0), parts(1), parts(2))
            If IO.File.Exists(file) Then
                Send(ctx, 200, "application/octet-stream", IO.File.ReadAllBytes(file))
                Return
            End If
        End If
        Reply(ctx, 404, "text/plain", "not found")
    End Sub

    Private Function SafeName(ByVal s As String) As Boolean
        Return s <> "" AndAlso s <> "." AndAlso s <> ".." AndAlso s.IndexOfAny(("/\:" & Path.GetInvalidFileNameChars()).ToCharArray()) < 0
    End Function

    ''' <summary>
    ''' The form bodies WS sends ("&amp;deviceid=...&amp;version=...", not URL-encoded) and those WebClient
    ''' sends (URL-encoded). Unescaping keeps "+" as it is, so base64 survives both; keys are read
    ''' case-insensitively.
    ''' </summary>
    Private Function Form(ByVal body As String) As Dictionary(Of String, String)
        Dim f As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In body.Split("&"c)
            If pair = "" Then Continue For
            Dim k As Integer = pair.IndexOf("="c)
            If k < 0 Then Continue For
            f(Uri.UnescapeDataString(pair.Substring(0, k))) = Uri.UnescapeDataString(pair.Substring(k + 1))
        Next
        Return f
    End Function

    Private Function Value(ByVal f As Dictionary(Of String, String), ByVal key As String) As String
        Dim v As String = ""
        If f.TryGetValue(key, v) Then Return v
        Return ""
    End Function

    Private Function Field(ByVal j As JObject, ByVal key As String) As String
        Dim t As JToken = j(key)
        If t Is Nothing Then Return ""
        Return t.ToString()
    End Function

    Private Sub Reply(ByVal ctx As HttpListenerContext, ByVal code As Integer, ByVal contentType As String, ByVal text As String)
        Send(ctx, code, contentType & "; charset=utf-8", Encoding.UTF8.GetBytes(text))
    End Sub

    Private Sub Send(ByVal ctx As HttpListenerContext, ByVal code As Integer, ByVal contentType As String, ByVal bytes() As Byte)
        ctx.Response.StatusCode = code
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.OutputStream.Close()
    End Sub

End Module
