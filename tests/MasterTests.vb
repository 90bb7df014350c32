''' <summary>Master mode, Record Error and the report, on a database made from the shipped schema.</summary>
Public Class MasterTests

    ''' <summary>
    ''' Hex mode with XOR, Master work mode, a one-second interval, and three protocol rows, the last
    ''' with no Master, which is skipped.
    ''' </summary>
    Private Shared Function StartMaster(ByRef db As String, ByRef s As Socket, Optional bRecordError As Boolean = False) As FrmMain
        Dim fm = MainWindowTests.OpenMain()
        ' bRecordError is set before connecting, so even the first reply goes through Record
        ' Error.
        Main.bRecordError = bRecordError
        db = DatabaseFile()
        ' Row 1 holds an asterisk, which bAsteriskHex turns into a hex digit. Row 3 has no Master
        ' and is skipped, so the rows are sent in the order 1, 2, 1.
        Sql(db, "INSERT INTO Protocols_Hex VALUES (1, '01*2', NULL, NULL), (2, '0304', 'old', NULL), (3, NULL, NULL, NULL)")
        MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_Xor, EndMark.Add_None)
        Main.nWorkMode = Main.WorkMode.Master
        Main.bAsteriskHex = True
        ' A one-second Master interval lets the three-second wait in Exchange see each packet.
        fm.Timer_Master.Interval = 1000
        s = MainWindowTests.Connect(fm, StartPeer())
        Return fm
    End Function

    ''' <summary>Waits for the next packet while the window runs, and answers it.</summary>
    Private Shared Function Exchange(s As Socket, reply As Byte()) As Byte()
        Dim got As Byte() = Nothing
        ' Each packet is two data bytes plus one XOR byte, with no end mark, so three bytes are
        ' awaited.
        WaitFor(Function() s.Available >= 3, 3000)
        got = MainWindowTests.Receive(s, 3)
        s.Send(reply)
        ' Pump keeps the window running for 200 ms, so it handles the reply before the next packet
        ' is read.
        Pump(200)
        Return got
    End Function

    <Fact>
    Sub SendsRowsInTurnAndRecordsReplies()
        Dim db As String = "", s As Socket = Nothing
        RunUI(Sub()
                  Dim fm = StartMaster(db, s)
                  Main.bRecordProtocol = True
                  Dim p1 = Exchange(s, New Byte() {&HAA, &HBB, &H11})
                  Assert.Equal(1, p1(0))
                  ' Only the low digit of the second byte is fixed at 2, because the asterisk in
                  ' 01*2 stands for the high digit.
                  Assert.Equal(2, p1(1) And &HF)
                  Assert.Equal(p1(0) Xor p1(1), p1(2))
                  ' Row 2, 03 04, gets the XOR 07. Its reply CC DD 00 fails the check, since CC
                  ' xor DD is 11.
                  Assert.Equal(New Byte() {3, 4, 7}, Exchange(s, New Byte() {&HCC, &HDD, 0}))
                  ' Row 3 has no Master, so the third packet is row 1 again.
                  Assert.Equal(1, Exchange(s, New Byte() {&HAA, &HBB, &H11})(0))
                  Dim dt = Sql(db, "SELECT Slave FROM Protocols_Hex ORDER BY ID")
                  ' Row 1's reply AA BB 11 passes (AA xor BB = 11), so its data AABB is stored in
                  ' Slave. Row 2's failed reply replaces 'old' with an empty string.
                  Assert.Equal("AABB", dt.Rows(0)(0))
                  Assert.Equal("", dt.Rows(1)(0))
                  Assert.Contains(">01", fm.TxtResult.Text)
                  fm.Item_Close.PerformClick()
                  s.Close()
              End Sub)
    End Sub

    <Fact>
    Sub RecordErrorAddsFailedRepliesAndCountsRightOnes()
        Dim db As String = "", s As Socket = Nothing
        RunUI(Sub()
                  Dim fm = StartMaster(db, s, True)
                  Exchange(s, New Byte() {&HAA, &HBB, &H11})
                  ' A stored row with the same ID makes the first save fail; the next error takes
                  ' its place once it is gone.
                  Sql(db, "INSERT INTO RecordError VALUES (1, '0', '00:00:00', 'old')")
                  ' EE FF 00 fails the XOR check, and saving it under ID 1 clashes with the stored
                  ' row, so a box shows the SQLite UNIQUE error and is answered OK.
                  Assert.Contains("UNIQUE", AnswerBox(Sub() Exchange(s, New Byte() {&HEE, &HFF, 0}), DialogResult.OK))
                  Sql(db, "DELETE FROM RecordError")
                  ' CC DD 00 also fails the check and is now saved under ID 1, together with its
                  ' tick count and time.
                  Exchange(s, New Byte() {&HCC, &HDD, 0})
                  fm.Item_Close.PerformClick()
                  Dim dt = Sql(db, "SELECT * FROM RecordError")
                  Assert.Equal(1, dt.Rows.Count)
                  Assert.Equal(1L, dt.Rows(0)("ID"))
                  Assert.Equal("CCDD00", dt.Rows(0)("Data1"))
                  Assert.Matches("^\d+$", dt.Rows(0)("TickCount1").ToString)
                  Assert.Matches("^\d\d:\d\d:\d\d$", dt.Rows(0)("Time1").ToString)
                  Assert.Equal(1, Main.nRecordRight)
                  Assert.Equal(1, Main.nRecordError)
                  ' Total counts all three exchanges, and right counts only the AA BB 11 reply.
                  Assert.Equal(3, Main.nRecordTotal)
                  s.Close()
              End Sub)
    End Sub

    <Fact>
    Sub ReportSumsUpAndClears()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  Dim db = DatabaseFile()
                  Sql(db, "INSERT INTO RecordError VALUES (1, '100', '09:00:00', '0102'), (2, '200', '09:00:01', '0304')")
                  ' With 4 total, 2 right and 1 wrong, the report gives 4 - 2 - 1 = 1 with no
                  ' response and a ratio of 2 / 4 = 50%, formatted with P2 in the current culture.
                  Main.nRecordTotal = 4
                  Main.nRecordRight = 2
                  Main.nRecordError = 1
                  Main.strStartTime = "9:00:00"
                  Main.strEndTime = "9:00:09"
                  OnModal(Sub() fm.Item_Report.PerformClick(), "FrmReport",
                          Sub(f)
                              Dim fr = CType(f, FrmReport)
                              Assert.Equal(2, fr.Dgv_Error.Rows.Count)
                              ' The report title is built from strStartTime and strEndTime.
                              Assert.Equal("Error Records (test from 9:00:00 to 9:00:09)", fr.Text)
                              ' Opening the report writes the sums into TestReport, which is read
                              ' back while the form is still open.
                              Dim r = Sql(db, "SELECT * FROM TestReport").Rows(0)
                              Assert.Equal("4 2 1 1 " & (0.5D).ToString("P2"), String.Join(" ", r("nTotal"), r("nRight"), r("nWrong"), r("nNoResponse"), r("Ratio")))
                              ' Delete All, answered Yes, empties both the grid and the
                              ' RecordError table.
                              AnswerBox(Sub() fr.BtDeleteAll.PerformClick(), DialogResult.Yes)
                              Assert.Equal(0, fr.Dgv_Error.Rows.Count)
                              Assert.Equal(0, Sql(db, "SELECT * FROM RecordError").Rows.Count)
                              AnswerBox(Sub() fr.BtClearReport.PerformClick(), DialogResult.Yes)
                              r = Sql(db, "SELECT * FROM TestReport").Rows(0)
                              ' Clear Report writes zeros, and the empty ratio leaves only the
                              ' percent sign.
                              Assert.Equal("0 0 0 0 %", String.Join(" ", r("nTotal"), r("nRight"), r("nWrong"), r("nNoResponse"), r("Ratio")))
                              fr.BtOK.PerformClick()
                          End Sub)
              End Sub)
    End Sub

    <Fact>
    Sub WithoutDatabaseRepliesAreShownAndNotRecorded()
        RunUI(Sub()
                  ' OpenMain(False) deletes the database, so replies must still be shown even
                  ' though Record Protocol and Record Error are on.
                  Dim fm = MainWindowTests.OpenMain(False)
                  MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  Main.nWorkMode = Main.WorkMode.Master
                  Main.bRecordProtocol = True
                  Main.bRecordError = True
                  Dim s = MainWindowTests.Connect(fm, StartPeer())
                  s.Send(New Byte() {&H12, &HAB})
                  Assert.True(WaitFor(Function() fm.TxtData.Text = "12AB"))
                  ' The short pump lets the window handle the reply before the connection is
                  ' closed.
                  Pump(100)
                  fm.Item_Close.PerformClick()
                  s.Close()
              End Sub)
    End Sub

    <Fact>
    Sub WithoutDatabaseProtocolsReportAndMasterAreOff()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain(False)
                  Assert.False(fm.Item_Protocols.Enabled)
                  Assert.False(fm.Item_Report.Enabled)
                  OnModal(Sub() fm.Item_Setup.PerformClick(), "FrmSetup",
                          Sub(f)
                              Dim fs = CType(f, FrmSetup)
                              ' Without a database Master can't be chosen: checking it flips the
                              ' choice back to Normal, and nWorkMode stays Normal.
                              fs.Rb_WorkMaster.Checked = True
                              Assert.True(fs.Rb_WorkNormal.Checked)
                              Assert.Equal(Main.WorkMode.Normal, Main.nWorkMode)
                              fs.BtCancel.PerformClick()
                          End Sub)
              End Sub)
    End Sub
End Class
