Imports ECatUserUtilities
Imports System.Web.Script.Serialization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Web
Module Utilities
    ''' <summary>
    ''' Base address for the service; CheckLogin appends "/api/login" to it.
    ''' </summary>
    Dim apiAddress As String = "https://service.example/ecatuserapi"


    ''' <summary>
    ''' Posts the suffix, email and password as a form body and returns True only when the JSON
    ''' reply's LogInResult is LoggedOk; every other result or failure gives False.
    ''' </summary>
    Public Function CheckLogin(databaseTableSuffix As String, email As String, password As String) As Boolean
        Try
            ' The login goes in the request body, so the password stays out of the URL.
            Dim parameters = "tableSuffix=" & HttpUtility.UrlEncode(databaseTableSuffix) & "&userName=" & HttpUtility.UrlEncode(email) + "&password=" + HttpUtility.UrlEncode(password)
            Dim url As New Uri(apiAddress & "/api/login")
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim dataStream As Stream = Nothing
            Dim reader As StreamReader = Nothing

            Try
                ' Disposing the writer closes the request stream, completing the body before
                ' GetResponse is called.
                Using body As New StreamWriter(request.GetRequestStream())
                    body.Write(parameters)
                End Using
                Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Dim js As New JavaScriptSerializer()
                Dim loginResponse As LogInResponse = js.Deserialize(Of LogInResponse)(responseFromServer)

                ' The empty cases leave the other named results to reach the Return False below,
                ' the same as any unlisted value.
                Select Case loginResponse.LogInResult
                    Case LogInResponses.LoggedOk
                        Return True
                    Case LogInResponses.BadUser
                    Case LogInResponses.NoRoles
                    Case LogInResponses.BadPassword
                    Case LogInResponses.PasswordRechange
                    Case LogInResponses.LimitExceeded
                End Select
                Return False
            Catch ex As Exception
                ' Connection, HTTP status and JSON errors end here; the user sees a message and
                ' the login counts as failed.
                MessageBox.Show("Error launching.  Please check your connection and try again.")
                Return False
            Finally
                ' Finally runs on every return path, so the stream and reader are released even
                ' after Return True.
                If dataStream IsNot Nothing Then
                    dataStream.Close()
                    dataStream.Dispose()
                End If

                If reader IsNot Nothing Then
                    reader.Close()
                    reader.Dispose()
                End If
            End Try
        Catch ex As Exception
            ' Catches errors raised outside the inner Try, returning False without a message.
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Returns False when a listener binds on the first localhost address; a SocketException gives
    ''' True unless its code is AccessDenied.
    ''' </summary>
    Function IsPortBlocked(port As Integer) As Boolean
        Dim hostname As String = "localhost"
        ' This lookup sits outside the Try, so a DNS failure reaches the caller instead of
        ' producing a result.
        Dim ipAddress As IPAddress = Dns.GetHostAddresses(hostname)(0)

        Try
            Dim tcpListener As New TcpListener(ipAddress, port)
            tcpListener.Start()
            ' Stopping at once frees the port again, so the check leaves nothing listening.
            tcpListener.Stop()
            Return False
        Catch ex As SocketException
            If ex.SocketErrorCode = SocketError.AccessDenied Then
                Return False
            Else
                Return True
            End If
        End Try
    End Function

End Module
