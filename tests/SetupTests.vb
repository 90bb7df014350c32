''' <summary>
''' Tests the setup dialog. One test opens it from the running program, changes every option and
''' confirms with OK, then checks the main window's timers and hex label before exiting. It then
''' saves settings and reopens the main window on a new UI thread to confirm the choices persisted;
''' the finally block resets and saves settings for later tests. The other test shows that checking
''' the local box fills a loopback host and port and locks the host box, and unchecking it restores
''' the earlier values.
''' </summary>
Public Class SetupTests

    <Fact>
    Sub OkSavesSettingsThatHoldAfterRestart()
        Try
            ' Gives the program a freshly built database, so the run starts from the shipped
            ' schema.
            NewDatabase()
            RunApp(Sub(fm)
                   OnModal(Sub() fm.TsBt_Setup.PerformClick(), "FrmSetup",
                           Sub(f)
                               Dim fs = CType(f, FrmSetup)
                               Assert.True(fs.Rb_DisplayChar.Checked AndAlso fs.Rb_GroupNone.Checked AndAlso fs.Rb_WorkNormal.Checked)
                               Assert.Equal(TestTCP.My.Settings.RemotePort.ToString, fs.TxtRemotePort.Text)
                               Assert.False(fs.ChkRecordError.Enabled)
                               fs.Rb_DisplayHex.Checked = True
                               fs.Rb_GroupCRC.Checked = True
                               fs.Rb_EndCRLF.Checked = True
                               fs.Rb_WorkMaster.Checked = True
                               fs.ChkRecordError.Checked = True
                               fs.ChkRecordProtocols.Checked = True
                               fs.ChkSound.Checked = True
                               fs.TxtRemoteHost.Text = "peer.test"
                               ' Non-numeric port text; after restart the check expects port 110,
                               ' not this text.
                               fs.TxtRemotePort.Text = "x"
                               ' Typed delay 5 and interval 800 are later expected as 10 and 2000.
                               fs.TxtDelay.Text = "5"
                               fs.TxtInterval.Text = "800"
                               fs.BtOK.PerformClick()
                           End Sub)
                   ' OK applies the values to the live window at once: the receive timer takes the
                   ' stored delay of 10.
                   Assert.Equal(10, fm.Timer_Receive.Interval)
                   Assert.Equal(2000, fm.Timer_Master.Interval)
                   Assert.True(fm.lblHex.Visible)
                   fm.Item_Exit.PerformClick()
               End Sub)
            ' MySettings hooks its save to the first application object in the process, which may be
            ' another test's; save as that hook does on exit.
            TestTCP.My.Settings.Save()
            ' A new STA thread gets fresh default forms, so these checks read what reopening loads
            ' from saved settings.
            RunUI(Sub()
                      MainWindowTests.OpenMain()
                      Assert.Equal(DisplayMode.HexMode, Main.nDisplayMode)
                      Assert.Equal(CheckMode.Chk_CRC, Main.nCheckMode)
                      Assert.Equal(EndMark.Add_CRLF, Main.nEndMark)
                      Assert.Equal(Main.WorkMode.Master, Main.nWorkMode)
                      Assert.True(Main.bRecordError AndAlso Main.bRecordProtocol AndAlso Main.bSound)
                      Assert.Equal("peer.test", Main.strRemoteHost)
                      Assert.Equal(110, Main.nRemotePort)
                      Assert.Equal(10, Main.nDelay)
                      Assert.Equal(2000, Main.nInterval)
                  End Sub)
        Finally
            TestTCP.My.Settings.Reset()
            TestTCP.My.Settings.Save()
        End Try
    End Sub

    <Fact>
    Sub LocalFillsLoopbackAndGivesOldHostBack()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  ' Set before opening the dialog, so unchecking the local box can be compared
                  ' against these values.
                  Main.strRemoteHost = "peer.test"
                  Main.nRemotePort = 2000
                  OnModal(Sub() fm.Item_Setup.PerformClick(), "FrmSetup",
                          Sub(f)
                              Dim fs = CType(f, FrmSetup)
                              fs.ChkLocal.Checked = True
                              Assert.Equal("127.0.0.1", fs.TxtRemoteHost.Text)
                              Assert.Equal("1024", fs.TxtRemotePort.Text)
                              Assert.False(fs.TxtRemoteHost.Enabled)
                              fs.ChkLocal.Checked = False
                              Assert.Equal("peer.test", fs.TxtRemoteHost.Text)
                              Assert.Equal("2000", fs.TxtRemotePort.Text)
                              ' Leaves through Cancel, so the loopback values are never confirmed
                              ' with OK.
                              fs.BtCancel.PerformClick()
                          End Sub)
              End Sub)
    End Sub
End Class
