' Collects stateless network helpers: fetching a web page as text, sending one mail message
' through an SMTP server on port 25, and turning host names into addresses. HostNameToIPAddress
' does the lookup and picks the first address of the wanted family. The string and local host
' helpers build on it, so they give Nothing or an empty string rather than an exception when the
' lookup fails or finds no match. The loopback helper needs no lookup.
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Sockets

Module TCP_Module
#Region "Constant Definition"
    ''' <summary>
    ''' Well-known default ports for POP3, SMTP and HTTP.
    ''' </summary>
    Public Const POP3_PORT As Integer = 110
    Public Const SMTP_PORT As Integer = 25
    Public Const HTTP_PORT As Integer = 80
#End Region

#Region "——Http Methods"
    ''' <summary>
    ''' Has no Try, so request and decoding errors reach the caller. strEncode must be a name that
    ''' Encoding.GetEncoding accepts, and the whole body is read as one string. The response and
    ''' its reader are closed on return, so the connection goes back to the pool.
    ''' </summary>
    Public Function GetHttpPage(ByVal strHttpPage As String, Optional ByVal strEncode As String = "GB2312") As String
        ' WebRequest.Create chooses the request type from the URL scheme, so an http address gives
        ' an HTTP request.
        Dim req As WebRequest = WebRequest.Create(strHttpPage)
        Using rsp As WebResponse = req.GetResponse
            Dim rspStream As IO.Stream = rsp.GetResponseStream

            Using sr As New IO.StreamReader(rspStream, System.Text.Encoding.GetEncoding(strEncode))
                Return sr.ReadToEnd
            End Using
        End Using

    End Function
#End Region

#Region "——Mail Methods"
    ''' <summary>
    ''' Gives only "OK" or "ERR"; the exception text is dropped, so the result does not say why
    ''' sending failed.
    ''' </summary>
    Public Function SendMail(ByVal strFrom As String, ByVal strTo As String, ByVal strTitle As String,
                             ByVal strBody As String, ByVal strServer As String, ByVal strUser As String,
                             ByVal strPass As String) As String
        Dim client As New SmtpClient(strServer, SMTP_PORT)
        client.UseDefaultCredentials = True
        ' Because Credentials is set after UseDefaultCredentials, the given user name and password
        ' are the ones sent.
        client.Credentials = New NetworkCredential(strUser, strPass)

        Try
            client.Send(strFrom, strTo, strTitle, strBody)
            Return "OK"
        Catch ex As Exception
            Return "ERR"
        Finally
            ' The client is disposed on both the success and the failure path.
            client.Dispose()
        End Try
    End Function
#End Region

#Region "——HostName Conversion"
    '-----------------------------------------------------------------
    '函数功能：将主机解析为ipV4类型的ip地址
    '-----------------------------------------------------------------
    Public Function HostNameToIPAddress(ByVal strHost As String, Optional ByVal ipVersion As AddressFamily = Sockets.AddressFamily.InterNetwork) As IPAddress
        ' Nothing is returned both when the lookup throws and when no address matches; with the
        ' default InterNetwork, a host that resolves only to IPv6 addresses gives Nothing.
        Dim iphostInfo As IPHostEntry
        Dim iptmp As IPAddress

        Try
            iphostInfo = Dns.GetHostEntry(strHost)
        Catch ex As Exception
            Return Nothing
        End Try

        ' The order of AddressList decides the result, since the first address of the wanted
        ' family wins.
        For i As Integer = 0 To iphostInfo.AddressList.Length - 1
            iptmp = iphostInfo.AddressList(i)

            If iptmp.AddressFamily = ipVersion Then
                Return iptmp
            End If
        Next

        Return Nothing
    End Function

    Public Function HostNameToIPString(ByVal strHost As String, Optional ByVal ipVersion As AddressFamily = Sockets.AddressFamily.InterNetwork) As String
        Dim ipaddr As IPAddress = HostNameToIPAddress(strHost, ipVersion)

        ' An empty string stands for no address.
        If IsNothing(ipaddr) Then
            Return ""
        Else
            Return ipaddr.ToString
        End If
    End Function

    '-----------------------------------------------------------------
    '函数功能：获取本地主机的名称
    '-----------------------------------------------------------------
    Public Function GetLocalHostName() As String
        Return Dns.GetHostName
    End Function
#End Region

#Region "——IPAddress Conversion"
    ''' <summary>
    ''' Looks up this machine's own name, so the result is whichever address of that family the
    ''' lookup lists first.
    ''' </summary>
    Public Function GetLocalIPAddress(Optional ByVal ipVersion As AddressFamily = Sockets.AddressFamily.InterNetwork) As IPAddress
        Return HostNameToIPAddress(GetLocalHostName, ipVersion)
    End Function

    ''' <summary>
    ''' Returns an empty string when this machine's name has no address of that family.
    ''' </summary>
    Public Function GetLocalIPString(Optional ByVal ipVersion As AddressFamily = Sockets.AddressFamily.InterNetwork) As String
        Return HostNameToIPString(GetLocalHostName, ipVersion)
    End Function

    Public Function GetLoopbackIPAddress(Optional ByVal ipVersion As AddressFamily = Sockets.AddressFamily.InterNetwork) As IPAddress
        ' Any family other than InterNetwork, not only InterNetworkV6, gives the IPv6 loopback.
        If ipVersion = Sockets.AddressFamily.InterNetwork Then
            Return IPAddress.Loopback
        Else
            Return IPAddress.IPv6Loopback
        End If
    End Function
#End Region

End Module
