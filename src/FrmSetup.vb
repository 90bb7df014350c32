''' <summary>
''' A settings dialog that copies shared module-level settings into its radio buttons, check boxes
''' and text boxes on load, and writes them back. The radio and check box handlers update the shared
''' variables as soon as the user clicks. Some handlers also act on FrmMain right away, on its
''' timers or its display, so Cancel closes the dialog without undoing those changes. OK reads the
''' text fields and clamps their numbers. It then applies them to FrmMain's timers and calls
''' SaveSettings last, so My.Settings gets the values the dialog just set.
''' </summary>
Public Class FrmSetup
    ''' <summary>
    ''' Setting Checked to True raises the CheckedChanged handlers below, so loading also runs their
    ''' enable and disable rules against the shared values already in memory.
    ''' </summary>
    Private Sub LoadProperties()
        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            Rb_DisplayChar.Checked = True
        Else
            Rb_DisplayHex.Checked = True
        End If
        'End Mark -------------------------------------------
        Select Case nEndMark
            Case CommonParity.EndMark.Add_CR
                Rb_EndCR.Checked = True
            Case CommonParity.EndMark.Add_CRLF
                Rb_EndCRLF.Checked = True
            Case Else
                Rb_EndNone.Checked = True
        End Select
        'Check Mode -------------------------------------------
        Select Case nCheckMode
            Case CommonParity.CheckMode.Chk_Xor
                Rb_GroupXor.Checked = True
            Case CommonParity.CheckMode.Chk_Add
                Rb_GroupAdd.Checked = True
            Case CommonParity.CheckMode.Chk_CRC
                Rb_GroupCRC.Checked = True
            Case CommonParity.CheckMode.Chk_BCS
                Rb_GroupCheckSum.Checked = True
            Case Else
                Rb_GroupNone.Checked = True
        End Select
        '--------------------------------------------------
        If nWorkMode = WorkMode.Master Then
            Rb_WorkMaster.Checked = True
        Else
            Rb_WorkNormal.Checked = True
        End If
        ChkSound.Checked = bSound
        ChkRecordError.Checked = bRecordError
        ChkRecordProtocols.Checked = bRecordProtocol
        ChkDelSpace.Checked = bDelSpace
        ChkCapitalize.Checked = bCapitalize
        ChkPersistent.Checked = bPersistent
        ChkLocal.Checked = bLocal
        ' Numbers go into Text by implicit conversion; OK parses them back with ParseInteger.
        TxtInterval.Text = nInterval
        TxtDelay.Text = nDelay
        TxtRemoteHost.Text = strRemoteHost
        TxtRemotePort.Text = nRemotePort
    End Sub
    ''' <summary>
    ''' Copies the shared variables into My.Settings. The remote host is read from the text box, not
    ''' from strRemoteHost.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.DisplayMode = nDisplayMode
        My.Settings.WorkMode = nWorkMode
        My.Settings.CheckMode = nCheckMode
        My.Settings.EndMark = nEndMark
        My.Settings.Delay = nDelay
        My.Settings.Interval = nInterval
        My.Settings.SoundMark = bSound
        My.Settings.RecordError = bRecordError
        My.Settings.RecordProtocol = bRecordProtocol
        My.Settings.RemoteHost = TxtRemoteHost.Text
        My.Settings.RemotePort = nRemotePort
        My.Settings.DelSpace = bDelSpace
        My.Settings.CapitalizeChars = bCapitalize
        My.Settings.Persistent = bPersistent
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub FrmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.Network
        Me.Location = GetPoint()
        LoadProperties()
        lab_LocalIP.Text = "Local IP: " + GetLocalIPString(System.Net.Sockets.AddressFamily.InterNetwork)
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub Rb_End_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_EndCRLF.CheckedChanged, Rb_EndCR.CheckedChanged, Rb_EndNone.CheckedChanged
        If Rb_EndNone.Checked Then
            nEndMark = CommonParity.EndMark.Add_None
        End If
        If Rb_EndCR.Checked Then
            nEndMark = CommonParity.EndMark.Add_CR
        End If
        If Rb_EndCRLF.Checked Then
            nEndMark = CommonParity.EndMark.Add_CRLF
        End If
        ' Error recording is offered only in Master mode and only when a check mode or end mark is
        ' set. Master with Chk_None and Add_CR enables it. Normal with Chk_Xor disables it and
        ' unchecks it, so a hidden choice cannot stay on.
        If (nCheckMode <> CommonParity.CheckMode.Chk_None Or nEndMark <> CommonParity.EndMark.Add_None) And nWorkMode = WorkMode.Master Then
            ChkRecordError.Enabled = True
        Else
            ChkRecordError.Enabled = False
            ChkRecordError.Checked = False
        End If
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub Rb_Group_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_GroupCheckSum.CheckedChanged, Rb_GroupAdd.CheckedChanged, Rb_GroupCRC.CheckedChanged, Rb_GroupXor.CheckedChanged, Rb_GroupNone.CheckedChanged
        If Rb_GroupNone.Checked Then
            nCheckMode = CommonParity.CheckMode.Chk_None
        End If
        If Rb_GroupXor.Checked Then
            nCheckMode = CommonParity.CheckMode.Chk_Xor
        End If
        If Rb_GroupAdd.Checked Then
            nCheckMode = CommonParity.CheckMode.Chk_Add
        End If
        If Rb_GroupCRC.Checked Then
            nCheckMode = CommonParity.CheckMode.Chk_CRC
        End If
        If Rb_GroupCheckSum.Checked Then
            nCheckMode = CommonParity.CheckMode.Chk_BCS
        End If
        ' This is the same rule as in the end-mark handler, run again because the check mode has
        ' just changed.
        If (nCheckMode <> CommonParity.CheckMode.Chk_None Or nEndMark <> CommonParity.EndMark.Add_None) And nWorkMode = WorkMode.Master Then
            ChkRecordError.Enabled = True
        Else
            ChkRecordError.Enabled = False
            ChkRecordError.Checked = False
        End If
    End Sub
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub Rb_Work_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_WorkNormal.CheckedChanged, Rb_WorkMaster.CheckedChanged
        If Rb_WorkNormal.Checked Then
            nWorkMode = WorkMode.Normal
        End If
        If Rb_WorkMaster.Checked Then
            nWorkMode = WorkMode.Master
        End If
        ' With an empty strDataPath, Master cannot be kept. Checking the Normal button here raises
        ' this handler again, and that run settles on Normal.
        If strDataPath = "" Then
            nWorkMode = WorkMode.Normal
            Rb_WorkNormal.Checked = True
        End If
        '-------------------------------------------------------------------
        If nWorkMode = WorkMode.Normal Then
            ChkRecordProtocols.Enabled = False
        Else
            ChkRecordProtocols.Enabled = True
        End If
        If (nCheckMode <> CommonParity.CheckMode.Chk_None Or nEndMark <> CommonParity.EndMark.Add_None) And nWorkMode = WorkMode.Master Then
            ChkRecordError.Enabled = True
        Else
            ChkRecordError.Enabled = False
            ChkRecordError.Checked = False
        End If
        ' Normal mode turns off and clears protocol recording and locks the interval box. Master
        ' unlocks both.
        Select Case nWorkMode
            Case WorkMode.Normal
                ChkRecordProtocols.Enabled = False
                ChkRecordProtocols.Checked = False
                TxtInterval.Enabled = False
            Case WorkMode.Master
                ChkRecordProtocols.Enabled = True
                TxtInterval.Enabled = True
        End Select
        ' Leaving Master stops FrmMain's master timer at once, without waiting for OK.
        If nWorkMode <> WorkMode.Master Then
            FrmMain.Timer_Master.Enabled = False
        End If
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub BtCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtCancel.Click
        Close()
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub BtOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtOK.Click
        Dim bReceiveEnabled As Boolean
        '------------------------------------------------
        strRemoteHost = TxtRemoteHost.Text
        nRemotePort = ParseInteger(TxtRemotePort.Text)
        ' A port below 1 is replaced by POP3_PORT (110).
        If nRemotePort < 1 Then nRemotePort = POP3_PORT
        '----------------------------------------------------
        If Rb_DisplayChar.Checked Then
            nDisplayMode = CommonParity.DisplayMode.CharMode
        Else
            nDisplayMode = CommonParity.DisplayMode.HexMode
        End If
        With FrmMain
            nDelay = ParseInteger(TxtDelay.Text)
            ' The delay has a floor of 10, so an entry of 5 becomes 10.
            If nDelay < 10 Then nDelay = 10
            'Close Delay Timer and re-open ---------------'
            bReceiveEnabled = .Timer_Receive.Enabled
            .Timer_Receive.Enabled = False
            .Timer_Receive.Interval = nDelay
            .Timer_Receive.Enabled = bReceiveEnabled
            '-----------------------------------------------
            nInterval = ParseInteger(TxtInterval.Text)
            ' Intervals outside 1000 to 6000 reset to 2000. An entry of 500 or 7000 both become
            ' 2000, while 3000 is kept.
            If nInterval < 1000 Or nInterval > 6000 Then nInterval = 2000
            .Timer_Master.Interval = nInterval
            '---------------------------------------------
        End With
        '----------------------------------------------------
        bSound = ChkSound.Checked
        bRecordError = ChkRecordError.Checked
        bRecordProtocol = ChkRecordProtocols.Checked
        '----------------------------------------------------
        SaveSettings()
        Close()
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub Rb_Display_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_DisplayHex.CheckedChanged, Rb_DisplayChar.CheckedChanged
        If Rb_DisplayChar.Checked Then
            nDisplayMode = CommonParity.DisplayMode.CharMode
            ChkDelSpace.Enabled = True
            ChkCapitalize.Enabled = True
        Else
            nDisplayMode = CommonParity.DisplayMode.HexMode
            ChkDelSpace.Enabled = False
            ChkCapitalize.Enabled = False
        End If
        FrmMain.ProcessDisplayMode()
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub ChkDelSpace_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkDelSpace.CheckedChanged
        bDelSpace = ChkDelSpace.Checked
    End Sub
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub ChkCapitalize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkCapitalize.CheckedChanged
        bCapitalize = ChkCapitalize.Checked
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub ChkPersistent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkPersistent.CheckedChanged
        ' Turns FrmMain's auto-connect timer on or off at once, not on OK.
        bPersistent = ChkPersistent.Checked
        FrmMain.Timer_AutoConnect.Enabled = bPersistent
    End Sub
    '/////////////////////////////////////////////////////////////////////////
    Private Sub ChkLocal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLocal.CheckedChanged
        bLocal = ChkLocal.Checked
        If bLocal Then
            TxtRemoteHost.Enabled = False
            TxtRemoteHost.Text = GetLoopbackIPAddress(System.Net.Sockets.AddressFamily.InterNetwork).ToString
            TxtRemotePort.Text = 1024
            ' The previous host and port are remembered only when the current port is not 1024.
            ' For example, port 8080 is stored in nRemotePort_Old, while a setup already on 1024
            ' does not overwrite the stored values.
            If nRemotePort <> 1024 Then
                nRemotePort_Old = nRemotePort
                strRemoteHost_Old = strRemoteHost
            End If
        Else
            TxtRemoteHost.Enabled = True
            ' Unchecking restores the remembered host and port only if a port was ever stored.
            ' Otherwise the loopback values stay in the boxes.
            If nRemotePort_Old > 0 Then
                TxtRemoteHost.Text = strRemoteHost_Old
                TxtRemotePort.Text = nRemotePort_Old
            End If
        End If
    End Sub
End Class
