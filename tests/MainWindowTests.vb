''' <summary>
''' Drives the main window through its menu items and toolbar buttons against a loopback TCP peer,
''' then checks what the window shows and what it sends. OpenMain, SetModes, Connect and Receive are
''' shared helpers that the other test classes call too. A typical flow opens the window on a new
''' database or none, sets the shared Main modes, and has the window connect to a listener whose
''' accepted socket plays the remote side. Display, check and end-mark modes live in shared Main
''' fields, so they carry over between steps and from one test to the next unless they are set
''' again.
''' </summary>
Public Class MainWindowTests

    ''' <summary>Shows the main window as the program does, with a fresh database beside it.</summary>
    Friend Shared Function OpenMain(Optional bDatabase As Boolean = True) As FrmMain
        ' With bDatabase False the database file is deleted instead, so the window opens without a
        ' database, as the Master tests that expect features turned off need.
        If bDatabase Then NewDatabase() Else IO.File.Delete(DatabaseFile())
        ' This is the My.Forms default instance, so later calls through TestTCP.My.MyProject.Forms
        ' reach this same window.
        Dim fm = TestTCP.My.MyProject.Forms.FrmMain
        fm.Show()
        Return fm
    End Function

    ''' <summary>Sets the display, check and end mark as Setup's OK does.</summary>
    Friend Shared Sub SetModes(fm As FrmMain, nDisplay As DisplayMode, nCheck As CheckMode, nEnd As EndMark)
        Main.nDisplayMode = nDisplay
        Main.nCheckMode = nCheck
        Main.nEndMark = nEnd
        ' ProcessDisplayMode runs only after all three fields are set, so it sees the new display
        ' mode.
        fm.ProcessDisplayMode()
    End Sub

    Friend Shared Function Connect(fm As FrmMain, peer As TcpListener) As Socket
        fm.TsBt_Connect.PerformClick()
        ' AcceptSocket blocks until the window's connect attempt reaches the listener. The status
        ' text is awaited afterwards because it can change after the socket is accepted.
        Dim s As Socket = peer.AcceptSocket()
        Assert.True(WaitFor(Function() fm.Ts_Status.Text = "Connected"))
        Return s
    End Function

    Friend Shared Function Receive(s As Socket, n As Integer) As Byte()
        ' Dim b(n - 1) gives n bytes, because a Visual Basic array bound is its last index. got
        ' starts at zero.
        Dim b(n - 1) As Byte, got As Integer
        ' With a five-second timeout, Receive throws instead of hanging when the window sends
        ' fewer than n bytes.
        s.ReceiveTimeout = 5000
        Do While got < n
            ' Socket.Receive may return only part of the bytes, so the loop keeps reading from
            ' offset got until all n have arrived. For n = 5 the reads might bring 3 bytes and
            ' then 2.
            got += s.Receive(b, got, n - got, SocketFlags.None)
        Loop
        Return b
    End Function

    <Fact>
    Sub StartShowsSettingsAndExitCloses()
        Dim strRemote As String = "", strStatus As String = "", bChar As Boolean
        RunApp(Sub(fm)
                   strRemote = fm.Ts_Remote.Text
                   strStatus = fm.Ts_Status.Text
                   bChar = fm.lblChar.Visible AndAlso Not fm.lblHex.Visible
                   ' Exit is clicked last, so the window closes only after the values have been
                   ' read.
                   fm.Item_Exit.PerformClick()
               End Sub)
        ' At startup the remote box holds the saved RemoteHost setting and the status shows
        ' Closed. Char mode shows lblChar and hides lblHex.
        Assert.Equal(TestTCP.My.Settings.RemoteHost, strRemote)
        Assert.Equal("Closed", strStatus)
        Assert.True(bChar)
    End Sub

    <Fact>
    Sub ConnectCloseAndRefused()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  Dim peer = StartPeer()
                  Dim s = Connect(fm, peer)
                  Assert.Equal("127.0.0.1", fm.Ts_Remote.Text)
                  ' While connected, Connect is disabled, so a second connection can't be started.
                  Assert.False(fm.TsBt_Connect.Enabled)
                  fm.Item_Close.PerformClick()
                  Assert.Equal("Closed", fm.Ts_Status.Text)
                  Assert.True(fm.Item_Connect.Enabled)
                  ' The peer socket and the listener are shut before reconnecting, so the port
                  ' refuses. The window then logs :ConnectError-> and enables Connect again.
                  s.Close()
                  peer.Stop()
                  fm.Item_Connect.PerformClick()
                  Assert.True(WaitFor(Function() fm.Ts_Status.Text = "ConnectError"))
                  Assert.Contains(":ConnectError->", fm.TxtResult.Text)
                  Assert.True(fm.Item_Connect.Enabled)
              End Sub)
    End Sub

    <Fact>
    Sub SendFramesCharAndHex()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  Dim peer = StartPeer()
                  Dim s = Connect(fm, peer)
                  SetModes(fm, DisplayMode.CharMode, CheckMode.Chk_Xor, EndMark.Add_CR)
                  fm.TxtData.Text = "AB"
                  fm.TsBt_Send.PerformClick()
                  ' The XOR of 'A' (41) and 'B' (42) is 03, which is sent as the two characters 0
                  ' and 3, followed by CR: five bytes, AB03 then CR.
                  Assert.Equal("AB03" & vbCr, Text.Encoding.ASCII.GetString(Receive(s, 5)))
                  Assert.Contains(">AB03", fm.TxtResult.Text)
                  ' Enter in the data box sends too.
                  SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_CRC, EndMark.Add_CRLF)
                  fm.TxtData.Text = "01 03 00 00 00 01"
                  ' Raise calls the protected OnKeyUp directly, standing in for releasing the
                  ' Enter key.
                  Raise(fm.TxtData, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                  ' The CRC of 01 03 00 00 00 01 goes out as 84 0A, followed by CR LF (0D 0A): ten
                  ' bytes in all.
                  Assert.Equal(New Byte() {1, 3, 0, 0, 0, 1, &H84, &HA, &HD, &HA}, Receive(s, 10))
                  Assert.Contains(">010300000001840A0D0A", fm.TxtResult.Text)
                  s.Close()
              End Sub)
    End Sub

    <Fact>
    Sub ReceiveShowsCharAndHex()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  Dim peer = StartPeer()
                  Dim s = Connect(fm, peer)
                  SetModes(fm, DisplayMode.CharMode, CheckMode.Chk_None, EndMark.Add_None)
                  Main.bSound = True
                  s.Send(Text.Encoding.ASCII.GetBytes("HELLO"))
                  Assert.True(WaitFor(Function() fm.TxtData.Text = "HELLO"))
                  ' Received text replaces TxtData and is logged with a < prefix, while sent data
                  ' is logged with >.
                  Assert.Contains("<HELLO", fm.TxtResult.Text)
                  SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  s.Send(New Byte() {&H12, &HAB})
                  ' In hex mode the bytes 12 AB are shown as 12AB, with no spaces.
                  Assert.True(WaitFor(Function() fm.TxtData.Text = "12AB"))
                  Assert.Contains("<12AB", fm.TxtResult.Text)
                  s.Close()
              End Sub)
    End Sub

    <Fact>
    Sub PersistentRetriesUntilPeerListens()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  Dim peer = StartPeer()
                  ' The listener is stopped at once, so the first connect is refused. The window
                  ' keeps Main.nRemotePort, which a new listener reopens below.
                  peer.Stop()
                  OnModal(Sub() fm.Item_Setup.PerformClick(), "FrmSetup",
                          Sub(f)
                              Dim fs = CType(f, FrmSetup)
                              ' Persistent is turned on in Setup before connecting, so a refused
                              ' connect is tried again.
                              fs.ChkPersistent.Checked = True
                              fs.BtOK.PerformClick()
                          End Sub)
                  fm.Item_Connect.PerformClick()
                  Assert.True(WaitFor(Function() fm.Ts_Status.Text = "ConnectError"))
                  peer = New TcpListener(Net.IPAddress.Loopback, Main.nRemotePort)
                  peer.Start()
                  ' The longer wait of 4000 leaves time for a retry to happen after the listener
                  ' has started.
                  Assert.True(WaitFor(Function() fm.Ts_Status.Text = "Connected", 4000))
                  peer.AcceptSocket().Close()
              End Sub)
    End Sub

    <Fact>
    Sub ViewMenuSpacesAndTopMost()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  SetModes(fm, DisplayMode.CharMode, CheckMode.Chk_None, EndMark.Add_None)
                  fm.TxtData.Text = "ab c"
                  ' In char mode DeleteSpace removes every space and InsertSpace puts one between
                  ' each pair of characters: ab c becomes abc, then a b c.
                  fm.Item_DeleteSpace.PerformClick()
                  Assert.Equal("abc", fm.TxtData.Text)
                  fm.Item_InsertSpace.PerformClick()
                  Assert.Equal("a b c", fm.TxtData.Text)
                  SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  fm.TxtData.Text = "0a1b2c"
                  ' In hex mode InsertSpace also upper-cases the digits and groups them in pairs:
                  ' 0a1b2c becomes 0A 1B 2C.
                  fm.Item_InsertSpace.PerformClick()
                  Assert.Equal("0A 1B 2C", fm.TxtData.Text)
                  fm.Item_DeleteSpace.PerformClick()
                  Assert.Equal("0A1B2C", fm.TxtData.Text)
                  fm.TxtData.Text = "0G"
                  ' G is not a hex digit, so InsertSpace shows the error box, which is answered
                  ' OK, and leaves the text unchanged.
                  Assert.Equal("Illegal HexChar(s) in Hex TextBox!", AnswerBox(Sub() fm.Item_InsertSpace.PerformClick(), DialogResult.OK))
                  Assert.Equal("0G", fm.TxtData.Text)
                  ' Topmost toggles the form's TopMost and the menu check mark together, and a
                  ' second click turns TopMost off again.
                  fm.Item_Topmost.PerformClick()
                  Assert.True(fm.TopMost AndAlso fm.Item_Topmost.Checked)
                  fm.Item_Topmost.PerformClick()
                  Assert.False(fm.TopMost)
              End Sub)
    End Sub

    <Fact>
    Sub ClearEmptiesTheFocusedBox()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  fm.TxtData.Text = "data"
                  fm.TxtResult.Text = "log"
                  ' Focus is awaited first because Clear empties whichever box has focus, while
                  ' TxtData must keep its text.
                  fm.TxtResult.Focus()
                  Assert.True(WaitFor(Function() fm.TxtResult.Focused))
                  fm.TsBt_Clear.PerformClick()
                  Assert.Equal("", fm.TxtResult.Text)
                  Assert.Equal("data", fm.TxtData.Text)
              End Sub)
    End Sub

    <Fact>
    Sub AboutShowsAssemblyInfoAndLogo()
        RunUI(Sub()
                  Dim fm = OpenMain()
                  OnModal(Sub() fm.Item_About.PerformClick(), "FrmAbout",
                          Sub(f)
                              Dim fa = CType(f, FrmAbout)
                              Assert.Equal("About TestTCP", fa.Text)
                              Assert.Equal("TestTCP", fa.LabelProductName.Text)
                              Assert.Equal("Version 1.0.0.0", fa.LabelVersion.Text)
                              Assert.Contains("Copyright", fa.LabelCopyright.Text)
                              Assert.NotEqual("", fa.LabelCompanyName.Text)
                              Assert.Contains("E-mail", fa.TextBoxDescription.Text)
                              Assert.NotNull(fa.LogoPictureBox.Image)
                              fa.OKButton.PerformClick()
                          End Sub)
                  ' Pressing OK must hide the default FrmAbout instance.
                  Assert.False(TestTCP.My.MyProject.Forms.FrmAbout.Visible)
              End Sub)
    End Sub
End Class
