''' <summary>Rules of the number, connection and database helpers that the forms call.</summary>
Public Class ModuleTests

    <Fact>
    Sub NumbersParseOrGiveZeroAndCharSetsKeepEscapes()
        ' A string that isn't a plain number, such as 12a5, gives 0 rather than an error.
        ' 99999999999 is beyond the Integer range, so ParseInteger gives 0 as well.
        Assert.Equal(12D, ParseDecimal("12"))
        Assert.Equal(0D, ParseDecimal("12a5"))
        Assert.Equal(0, ParseInteger("99999999999"))
        ' \d is passed as a regex escape, so digits pass and letters such as ab fail.
        Assert.True(CheckLegalChars("12", "\d", True))
        Assert.False(CheckLegalChars("ab", "\d", True))
    End Sub

    <Fact>
    Sub ClientBeforeConnectSendsAndReadsNothing()
        ' Nothing has connected to port 1 before these calls, so SendText gives -1 and ReadText
        ' gives an empty string.
        Dim c As New TCP_Client("127.0.0.1", 1)
        Assert.Equal(-1, c.SendText("x"))
        Assert.Equal("", c.ReadText())
    End Sub

    ''' <summary>More pages from one host than its connection limit (2) each come back.</summary>
    <Fact>
    Sub HttpPagesGiveTheirConnectionsBack()
        ' Port 0 asks the system for a free port, which is read back and released so the
        ' HttpListener can take it.
        Dim free As New TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim strUrl As String = "http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & "/"
        free.Stop()
        Dim web As New Net.HttpListener()
        web.Prefixes.Add(strUrl)
        web.Start()
        Dim server As New Threading.Thread(Sub()
                                               ' The server loop ends once web.Stop clears
                                               ' IsListening. GetContext then throws, and the catch
                                               ' swallows that.
                                               Do While web.IsListening
                                                   Try
                                                       Dim rsp = web.GetContext().Response
                                                       rsp.Close(Text.Encoding.ASCII.GetBytes("page"), False)
                                                   Catch ex As Exception
                                                   End Try
                                               Loop
                                           End Sub) With {.IsBackground = True}
        server.Start()
        Try
            ' Three fetches, one more than the limit of 2, show that each page gives back its
            ' connection. A connection kept open would hold the third fetch past the 5000 ms Join.
            For i As Integer = 1 To 3
                Dim strPage As String = ""
                Dim client As New Threading.Thread(Sub() strPage = GetHttpPage(strUrl, "us-ascii")) With {.IsBackground = True}
                client.Start()
                Assert.True(client.Join(5000), "Page " & i & " did not come.")
                Assert.Equal("page", strPage)
            Next
        Finally
            web.Stop()
        End Try
    End Sub

    <Fact>
    Sub WriteWithoutKeyColumnFailsWithMessage()
        ' Reading TestReport by nTotal alone leaves no key column for the command builder, so
        ' WriteData gives -1 and fills ErrorWrite.
        Dim d As New ADO_NET_ACCESS(NewDatabase(), "SELECT nTotal FROM TestReport")
        Assert.Equal(-1, d.WriteData())
        Assert.NotEqual("", d.ErrorWrite)
    End Sub
End Class
