' Posts requests from this device to the servers listed in LANRERO.ServerURL and reads their
' replies, either as "::"-separated text or as JSON. Each function clears the shared reply buffer,
' builds a form-encoded or JSON body, and tries the base URLs in order. A failed send or receive
' moves on to the next URL, while a reply that does arrive usually ends the loop. Login and
' register-verify record the answering URL in LANRERO.Current_LANRERO_Server, and the version and
' image-upload calls use only that URL once it is set, so one of those two calls is expected to
' run first. The last raw reply stays readable through Response_Data, and parsed JSON fields stay
' in JSON_Result.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Shared HTTP calls to the sales-route server. Each call posts to a fixed path under each
''' configured base URL and records which server answered in LANRERO.Current_LANRERO_Server.
''' </summary>
Public Class WS 
    ''' <summary>
    ''' Working result that the request functions write and then return at their end; it is shared,
    ''' so it holds whatever the most recent call left there.
    ''' </summary>
    Private Shared Result As Boolean = False
    ''' <summary>
    ''' Raw body of the last reply read, cleared at the start of each call; it stays empty when no
    ''' server could be read.
    ''' </summary>
    Private Shared _response_data As String = ""
    ''' <summary>
    ''' Filled from the reply's status, actived and message keys by the two register functions; the
    ''' values persist until the next parsed reply, and a status of "0" is what those functions
    ''' treat as success.
    ''' </summary>
    Public Class JSON_Result
        Friend Shared Status As String
        Friend Shared Actived As String
        Friend Shared Message As String
    End Class
    ''' <summary>
    ''' Read-only access to the last raw reply, so a caller can inspect the server's text after a
    ''' function returns False.
    ''' </summary>
    Friend Shared ReadOnly Property Response_Data() As String
        Get
            Return _response_data
        End Get
    End Property
    ''' <summary>
    ''' Logs the device in and fills LANRERO.DatabaseNameList and LANRERO.DatabaseNameConnectionList from
    ''' the reply. It also sets the new-version flags.
    ''' </summary>
    Friend Shared Function BackOffice_Login() As Boolean
        ' Resetting both shared fields first means a run in which no URL answers returns False
        ' with an empty Response_Data.
        _response_data = ""
        Result = False
        Try
            Dim responseStream As Stream
            Dim ResponseReader As StreamReader
            Dim Response As WebResponse
            Dim str_request As String = ""

            str_request = ""
            ' The body begins with "&", giving "&deviceid=...&version=...". The values are not
            ' URL-encoded, so the device ID is sent exactly as held.
            str_request = str_request & "&deviceid=" & Machine.DEVICE_ID
            str_request = str_request & "&version=" & "7.05.163"

            ' Encoded once outside the loop, so the same bytes and ContentLength serve every URL
            ' tried.
            Dim byte_request() As Byte = System.Text.Encoding.UTF8.GetBytes(str_request)
            For Each tURL As String In LANRERO.ServerURL
                If tURL.Equals("") = False Then
                    Dim HttpWRequest As WebRequest = WebRequest.Create(tURL & "/smartsales/backofficelogin.php")
                    HttpWRequest.Method = "POST"
                    HttpWRequest.ContentType = "application/x-www-form-urlencoded"
                    HttpWRequest.ContentLength = byte_request.Length
                    Try
                        Using requestStream = HttpWRequest.GetRequestStream()
                            ' Send the data.
                            requestStream.Write(byte_request, 0, byte_request.Length)
                        End Using
                    Catch ex As Exception
                        ' A failure to open or write the request stream moves on to the next base
                        ' URL and leaves Current_LANRERO_Server unchanged.
                        Continue For
                    End Try
                    Try
                        ' GetResponse throws for network errors and for HTTP error statuses, so
                        ' both land in this catch and the next URL is tried.
                        Response = HttpWRequest.GetResponse()
                        responseStream = Response.GetResponseStream()
                        ResponseReader = New StreamReader(responseStream)
                        _response_data = ResponseReader.ReadToEnd()
                    Catch ex As Exception
                        If Response IsNot Nothing Then Response.Close()
                        Continue For
                    End Try
                    ResponseReader.Close()
                    responseStream.Close()
                    Response.Close()
                    ' The prefix check ignores case, so "TRUE::..." also counts as success. Any
                    ' other reply from a reachable server ends the loop as a failure but still
                    ' records that server, so later calls go to a server that answered.
                    If _response_data.ToLower.StartsWith("true::") Then
                        LANRERO.Current_LANRERO_Server = tURL
                        ' Example: "true::versionupdate::X::[...]" splits into
                        ' {"true","versionupdate","X","[...]"}, so SP(2) is the offered version
                        ' and SP(3) the table JSON. A plain "true::[...]" puts the JSON in SP(1).
                        Dim SP() As String = Split(_response_data, "::")
                        Dim sdata As String = ""
                        If _response_data.ToLower.StartsWith("true::versionupdate::") Then
                            LANRERO.Update_To_NewVersion = True
                            LANRERO.NewVersion = SP(2).Trim
                            sdata = SP(3).Trim
                        Else
                            LANRERO.Update_To_NewVersion = False
                            LANRERO.NewVersion = ""
                            sdata = SP(1).Trim
                        End If
                        If Not sdata.Equals("") Then
                            Dim t As New DataTable
                            ' The JSON must be an array of objects carrying dbname and
                            ' dbconnection keys; Json.NET builds one DataTable column per
                            ' property.
                            t = JsonConvert.DeserializeObject(sdata, GetType(DataTable))
                            Dim dbname As String = ""
                            Dim dbconnection As String = ""
                            ' row counts every table row, including rows with an empty dbname, so
                            ' entries keep their positions from the reply and blank names leave
                            ' gaps in both lists. Each index up to the row count must already
                            ' exist in the two lists.
                            Dim row As Integer = 0
                            For Each r As DataRow In t.Rows
                                dbname = r("dbname")
                                dbconnection = r("dbconnection")
                                If dbname <> "" Then
                                    LANRERO.DatabaseNameList(row) = dbname
                                    LANRERO.DatabaseNameConnectionList(row) = dbconnection
                                End If
                                row = row + 1
                                ' Pumps pending window messages between rows so the form stays
                                ' responsive while a long table is copied.
                                Application.DoEvents()
                            Next
                        End If
                        Result = True
                        Exit For
                    Else
                        LANRERO.Current_LANRERO_Server = tURL
                        Result = False
                        Exit For
                    End If
                End If
            Next
        Catch ex As System.Exception
            ' Other exceptions, such as a malformed table or a reply with too few "::" parts,
            ' return False. Shared state changed before the failure stays changed.
            Result = False
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Posts the given JSON object to each base URL in turn and parses the JSON reply into
    ''' JSON_Result. A server that replies with a non-zero status does not stop the loop: the next
    ''' URL is tried, and JSON_Result ends up holding the last server's reply. Only status "0" stops
    ''' the loop with True. Send and receive errors are shown in a message box before moving on, and
    ''' Current_LANRERO_Server is not changed.
    ''' </summary>
    Friend Shared Function BackOffice_Register(ByVal request As Newtonsoft.Json.Linq.JObject) As Boolean
        _response_data = ""
        Try
            Dim responseStream As Stream
            Dim ResponseReader As StreamReader
            Dim Response As WebResponse
            ' The body is the JObject's JSON text, sent with a matching application/json content
            ' type.
            Dim byte_request() As Byte = System.Text.Encoding.UTF8.GetBytes(request.ToString())
            For Each tURL As String In LANRERO.ServerURL
                If tURL.Equals("") = False Then
                    Dim HttpWRequest As WebRequest = WebRequest.Create(tURL & "/smartsales/backofficeregisterjson.php")
                    HttpWRequest.Method = "POST"
                    HttpWRequest.ContentType = "application/json"
                    HttpWRequest.ContentLength = byte_request.Length
                    Try
                        Using requestStream = HttpWRequest.GetRequestStream()
                            ' Send the data.
                            requestStream.Write(byte_request, 0, byte_request.Length)
                        End Using
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "WRequest.GetRequestStream()")
                        Continue For
                    End Try
                    Try
                        Response = HttpWRequest.GetResponse()
                        responseStream = Response.GetResponseStream()
                        ResponseReader = New StreamReader(responseStream)
                        _response_data = ResponseReader.ReadToEnd()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "WRequest.GetResponse()")
                        Continue For
                    End Try
                    ResponseReader.Close()
                    responseStream.Close()
                    Response.Close()
                    ' A reply that is not a JSON object, or that lacks any of the three keys,
                    ' throws here and goes to the outer catch, which stops trying further URLs.
                    Dim json As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(_response_data)
                    JSON_Result.Status = json("status").ToString()
                    JSON_Result.Actived = json("actived").ToString()
                    JSON_Result.Message = json("message").ToString()
                    ' Status is compared as text; a numeric 0 in the JSON also matches because the
                    ' token's ToString gives "0".
                    If JSON_Result.Status.Equals("0") Then
                        Result = True
                        Exit For
                    Else
                        Result = False
                    End If
                    Application.DoEvents()
                End If
            Next
        Catch ex As System.Exception
            Result = False
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Asks for a newer program version for this device and company. It sets
    ''' LANRERO.Update_To_NewVersion and LANRERO.NewVersion.
    ''' </summary>
    Friend Shared Function BackOffice_Version() As Boolean
        _response_data = ""
        Result = False
        Try
            Dim responseStream As Stream
            Dim ResponseReader As StreamReader
            Dim Response As WebResponse
            Dim str_request As String = ""

            str_request = ""
            str_request = str_request & "&deviceid=" & Machine.DEVICE_ID
            ' Unlike login, this request also sends LANRERO.DB_DATABASE as the company, so that
            ' value needs to be set before this call.
            str_request = str_request & "&company=" & LANRERO.DB_DATABASE
            str_request = str_request & "&version=" & "7.05.163"

            Dim byte_request() As Byte = System.Text.Encoding.UTF8.GetBytes(str_request)
            ' When no server has been chosen yet, each URL is tried. Once login or verify has set
            ' Current_LANRERO_Server, only that server is asked, with no fallback.
            If LANRERO.Current_LANRERO_Server.Equals("") Then
                For Each tURL As String In LANRERO.ServerURL
                    If tURL.Equals("") Then Continue For
                    Dim HttpWRequest As WebRequest = WebRequest.Create(tURL & "/smartsales/backofficeversion.php")
                    HttpWRequest.Method = "POST"
                    HttpWRequest.ContentType = "application/x-www-form-urlencoded"
                    HttpWRequest.ContentLength = byte_request.Length
                    ' This write has no Try of its own, so a failure here is caught only by the
                    ' outer handler, which ends the whole call with False.
                    Using requestStream = HttpWRequest.GetRequestStream()
                        ' Send the data.
                        requestStream.Write(byte_request, 0, byte_request.Length)
                    End Using
                    Try
                        Response = HttpWRequest.GetResponse()
                        responseStream = Response.GetResponseStream()
                        ResponseReader = New StreamReader(responseStream)
                        _response_data = ResponseReader.ReadToEnd()
                    Catch ex As Exception
                        If Response IsNot Nothing Then Response.Close()
                        Continue For
                    End Try
                    ResponseReader.Close()
                    responseStream.Close()
                    Response.Close()
                    ' The expected reply is "versionupdate::<version>", so SP(1) holds the version
                    ' text.
                    If _response_data.ToLower.StartsWith("versionupdate::") Then
                        LANRERO.Current_LANRERO_Server = tURL
                        Dim SP() As String = Split(_response_data, "::")
                        LANRERO.Update_To_NewVersion = True
                        ' When the server offers the version already held in LANRERO.NewVersion,
                        ' the result is False and the next URL is asked, while
                        ' Update_To_NewVersion stays True. Example: with NewVersion "X", the reply
                        ' "versionupdate::X" gives False, while "versionupdate::Y" stores "Y" and
                        ' returns True.
                        If LANRERO.NewVersion = SP(1).Trim Then
                            Result = False
                            Continue For
                        End If
                        LANRERO.NewVersion = SP(1).Trim
                        Result = True
                        Exit For
                    Else
                        ' Any other reply clears both flags and the loop continues, so a later URL
                        ' can still report an update.
                        LANRERO.Update_To_NewVersion = False
                        LANRERO.NewVersion = ""
                    End If
                    Application.DoEvents()
                Next
            Else
                ' Single-server path: the result reflects only this server's reply and does not
                ' compare it against the stored version.
                Dim HttpWRequest As WebRequest = WebRequest.Create(LANRERO.Current_LANRERO_Server & "/smartsales/backofficeversion.php")
                HttpWRequest.Method = "POST"
                HttpWRequest.ContentType = "application/x-www-form-urlencoded"
                HttpWRequest.ContentLength = byte_request.Length
                Using requestStream = HttpWRequest.GetRequestStream()
                    ' Send the data.
                    requestStream.Write(byte_request, 0, byte_request.Length)
                End Using
                Try
                    Response = HttpWRequest.GetResponse()
                    responseStream = Response.GetResponseStream()
                    ResponseReader = New StreamReader(responseStream)
                    _response_data = ResponseReader.ReadToEnd()
                Catch ex As Exception
                End Try
                ResponseReader.Close()
                responseStream.Close()
                Response.Close()
                If _response_data.ToLower.StartsWith("versionupdate::") Then
                    Dim SP() As String = Split(_response_data, "::")
                    LANRERO.Update_To_NewVersion = True
                    LANRERO.NewVersion = SP(1).Trim
                    Result = True
                Else
                    LANRERO.Update_To_NewVersion = False
                    LANRERO.NewVersion = ""
                    Result = False
                End If
            End If
        Catch ex As System.Exception
            Result = False
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Sends the device ID and Register.CompanyCode as JSON and stops at the first server that
    ''' returns any reply, recording it in Current_LANRERO_Server. True requires status "0" and an
    ''' actived value of "active" or "open". An empty body, any other status or any other activation
    ''' state returns False, and JSON_Result keeps the parsed values so callers can show Message.
    ''' Errors are reported in message boxes.
    ''' </summary>
    Friend Shared Function BackOffice_Register_Verify() As Boolean
        _response_data = ""
        Try
            Dim responseStream As Stream
            Dim ResponseReader As StreamReader
            Dim Response As WebResponse
            Dim jreq As New Newtonsoft.Json.Linq.JObject
            jreq.Add("deviceid", Machine.DEVICE_ID)
            jreq.Add("company", Register.CompanyCode)
            Dim byte_request() As Byte = System.Text.Encoding.UTF8.GetBytes(jreq.ToString())
            For Each tURL As String In LANRERO.ServerURL
                If tURL.Equals("") = False Then
                    Dim HttpWRequest As WebRequest = WebRequest.Create(tURL & "/smartsales/backofficeregisterverifyjson.php")
                    HttpWRequest.Method = "POST"
                    HttpWRequest.ContentType = "application/json"
                    HttpWRequest.ContentLength = byte_request.Length
                    Try
                        Using requestStream = HttpWRequest.GetRequestStream()
                            ' Send the data.
                            requestStream.Write(byte_request, 0, byte_request.Length)
                        End Using
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "WRequest.GetRequestStream()")
                        Continue For
                    End Try
                    Try
                        Response = HttpWRequest.GetResponse()
                        responseStream = Response.GetResponseStream()
                        ResponseReader = New StreamReader(responseStream)
                        _response_data = ResponseReader.ReadToEnd()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "WRequest.GetResponse()")
                        Continue For
                    End Try
                    ResponseReader.Close()
                    responseStream.Close()
                    Response.Close()
                    ' An empty body still counts as an answer: the server is recorded and the loop
                    ' stops with False.
                    If _response_data.Equals("") Then
                        LANRERO.Current_LANRERO_Server = tURL
                        Result = False
                        Exit For
                    Else
                        LANRERO.Current_LANRERO_Server = tURL
                        Dim json As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(_response_data)
                        JSON_Result.Status = json("status").ToString()
                        JSON_Result.Actived = json("actived").ToString()
                        JSON_Result.Message = json("message").ToString()

                        If JSON_Result.Status.Equals("0") Then
                            'check license of this company
                            If JSON_Result.Actived.ToString = "active" OrElse JSON_Result.Actived.ToString = "open" Then
                                Result = True
                            Else
                                Result = False
                            End If
                            Exit For
                        Else
                            Result = False
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As System.Exception
            Result = False
            MessageBox.Show(ex.Message, "BackOffice_Register_Verify")
        End Try
        Return Result
    End Function
    Friend Shared Function Exists_URL() As Boolean
        Exists_URL = False

    End Function
    ''' <summary>
    ''' Sends an image as base64 text for the company in LANRERO.DB_DATABASE, together with a type
    ''' and a file name. A reply starting with "true::", in any case, means success. With no current
    ''' server, it posts to the URLs in turn and stops at the first one that returns a body,
    ''' whatever that reply says. Otherwise it posts only to Current_LANRERO_Server.
    ''' </summary>
    Friend Shared Function BackOffice_Upload_Image(ByVal xtype As String, ByVal xfilename As String, ByVal ximagebase64 As String) As Boolean
        _response_data = ""
        Try
            Dim responseStream As Stream
            Dim ResponseReader As StreamReader
            Dim Response As WebResponse
            Dim str_request As String = ""

            str_request = ""

            str_request = str_request & "&company=" & LANRERO.DB_DATABASE
            str_request = str_request & "&type=" & xtype
            str_request = str_request & "&fname=" & xfilename
            ' Only the image is URL-encoded, because base64 contains "+", "/" and "=", which form
            ' decoding would otherwise change. The type and file name go in unencoded.
            str_request = str_request & "&image=" & WebUtility.UrlEncode(ximagebase64)

            Dim byte_request() As Byte = System.Text.Encoding.UTF8.GetBytes(str_request)
            If LANRERO.Current_LANRERO_Server.Equals("") Then
                For Each tURL As String In LANRERO.ServerURL
                    If tURL.Equals("") Then Continue For
                    Dim HttpWRequest As WebRequest = WebRequest.Create(tURL & "/smartsales/uploadimage.php")
                    HttpWRequest.Method = "POST"
                    HttpWRequest.ContentType = "application/x-www-form-urlencoded"
                    HttpWRequest.ContentLength = byte_request.Length
                    Using requestStream = HttpWRequest.GetRequestStream()
                        ' Send the data.
                        requestStream.Write(byte_request, 0, byte_request.Length)
                    End Using
                    Try
                        Response = HttpWRequest.GetResponse()
                        responseStream = Response.GetResponseStream()
                        ResponseReader = New StreamReader(responseStream)
                        _response_data = ResponseReader.ReadToEnd()
                    Catch ex As Exception
                        If Response IsNot Nothing Then Response.Close()
                        Continue For
                    End Try
                    ResponseReader.Close()
                    responseStream.Close()
                    Response.Close()
                    ' The first server that returns any body decides the result. Unlike login, the
                    ' answering server is not recorded in Current_LANRERO_Server.
                    If _response_data.ToLower.StartsWith("true::") Then
                        Result = True
                        Exit For
                    Else
                        Result = False
                        Exit For
                    End If
                Next
            Else
                Dim HttpWRequest As WebRequest = WebRequest.Create(LANRERO.Current_LANRERO_Server & "/smartsales/uploadimage.php")
                HttpWRequest.Method = "POST"
                HttpWRequest.ContentType = "application/x-www-form-urlencoded"
                HttpWRequest.ContentLength = byte_request.Length
                Using requestStream = HttpWRequest.GetRequestStream()
                    ' Send the data.
                    requestStream.Write(byte_request, 0, byte_request.Length)
                End Using
                Try
                    Response = HttpWRequest.GetResponse()
                    responseStream = Response.GetResponseStream()
                    ResponseReader = New StreamReader(responseStream)
                    _response_data = ResponseReader.ReadToEnd()
                Catch ex As Exception
                End Try
                ResponseReader.Close()
                responseStream.Close()
                Response.Close()
                If _response_data.ToLower.StartsWith("true::") Then
                    Result = True
                Else
                    Result = False
                End If
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
End Class
