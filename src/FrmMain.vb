' Runs a TCP client window that sends packets, logs traffic and can store replies and failed
' packets in an Access database. Client events arrive through oClient and are run on the form's
' thread with Invoke, ending in ProcessTCP_Data or ProcessTCP_Event. Received bytes are collected
' as hex text until Timer_Receive fires after a quiet spell, and only then is the whole burst
' checked, saved and judged. In Master mode Timer_Master walks the protocol rows through
' nCurrentRow, which ProcessAutoMasterSaveSlave also advances once a reply is saved.
' Item_Connect_Click loads the tables and sets nRecords, and the Connected event starts Master
' sending only if nRecords is above zero.
Imports System.Diagnostics
Imports System.Net.Sockets

Public Class FrmMain
    Public WithEvents oClient As TCP_Client
    ''' <summary>
    ''' Whole log shown in TxtResult; each DisplayData call appends a line and redraws the full
    ''' text, and it is emptied on connect, or by Clear while TxtResult has focus.
    ''' </summary>
    Dim strResult As String = ""
    ''' <summary>
    ''' Hex text of the current receive burst, built up by ProcessTCP_Data and used by
    ''' Timer_Receive_Tick.
    ''' </summary>
    Dim strReceivedAllData_HEX As String = ""
    ''' <summary>
    ''' Message handed from the oClient handlers to ProcessTCP_Event; it is set just before each
    ''' Invoke.
    ''' </summary>
    Dim strEvent As String
    ''' <summary>
    ''' True while a burst is being collected; the first chunk that arrives while it is False clears
    ''' the burst buffer.
    ''' </summary>
    Dim bStart As Boolean = False

    Dim strQuery As String
    Dim myData As ADO_NET_ACCESS
    Dim dt As DataTable
    Dim nRecords As Integer
    ''' <summary>
    ''' Index of the protocol row that Timer_Master sends next; it wraps to 0 on reaching nRecords.
    ''' </summary>
    Dim nCurrentRow As Integer

    Dim ReadOnly strQuery_Error As String = "SELECT * FROM RecordError ORDER BY [ID]"
    Dim myDataError As ADO_NET_ACCESS
    Dim dtError As DataTable
    ''' <summary>
    ''' Row count of dtError, which is also the index where ProcessRecordError adds the next row.
    ''' </summary>
    Dim nRecordsError As Integer

    Public Delegate Sub DelegateTCP_Data()
    Public Delegate Sub DelegateTCP_Event()
    ''' <summary>
    ''' Delegates for Invoke, so the socket event handlers run their work on the form's thread.
    ''' </summary>
    Dim ReadOnly dTCP_Data As New DelegateTCP_Data(AddressOf ProcessTCP_Data)
    Dim ReadOnly dTCP_Event As New DelegateTCP_Event(AddressOf ProcessTCP_Event)

    Private Sub RefreshData()
        ' Loads the protocol table with strQuery; if no table comes back, the error is shown and
        ' End stops the whole program. The send position is reset to the first row.
        myData = New ADO_NET_ACCESS(strDataPath, strQuery, AccessVersion.Version_2010)
        If myData.nTables = 0 Then
            MessageBox.Show(myData.ErrorAdapter, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        dt = myData.dt
        nRecords = myData.nRecords
        nCurrentRow = 0
    End Sub

    Private Sub RefreshDataError()
        ' Same loading for the error table; its row count is kept so ProcessRecordError can index
        ' the next new row.
        myDataError = New ADO_NET_ACCESS(strDataPath, strQuery_Error, AccessVersion.Version_2010)
        If myDataError.nTables = 0 Then
            MessageBox.Show(myDataError.ErrorAdapter, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        dtError = myDataError.dt
        nRecordsError = myDataError.nRecords
    End Sub

    Public Sub ProcessTCP_Data()
        Dim strReceivedData_HEX As String
        Dim strReceivedData_Display As String

        ' Takes the newly arrived bytes as hex text; only the copy for display is turned back into
        ' characters in CharMode.
        Dim byReceivedData_HEX() As Byte = oClient.ReadBytes
        strReceivedData_HEX = BytesToHexChars(byReceivedData_HEX)
        strReceivedData_Display = strReceivedData_HEX

        '①tick仍然enabled时，说明字节数据未收全，此时重置Timer.Enabled, 从而保证所有字节数据收全后才处理接收事件；
        '②接收许多数据时，相邻的两次接收可能因为间隔太小，可能微软内部检查不出来，故不能处理Receive事件，故用Timer。
        Timer_Receive.Enabled = False
        ' The first chunk of a new burst drops what the last tick already handled.
        If Not bStart Then
            strReceivedAllData_HEX = ""
            bStart = True
        End If
        strReceivedAllData_HEX &= strReceivedData_HEX
        Timer_Receive.Enabled = True

        If nDisplayMode = CommonParity.DisplayMode.CharMode Then strReceivedData_Display = HexCharsToString(strReceivedData_HEX)
        DisplayData("<", strReceivedData_Display)
    End Sub

    Public Sub ProcessTCP_Event()
        ' Shows the state that oClient reports. When connected, the host is shown as an IPv4
        ' address and, in Master mode with protocol rows loaded, periodic sending starts; any
        ' other status stops sending and re-enables Connect.
        DisplayData(":", strEvent)
        Ts_Status.Text = oClient.Status.ToString
        If oClient.Status = TCP_Client.TcpStatus.Connected Then
            Ts_Remote.Text = HostNameToIPString(oClient.RemoteHost, AddressFamily.InterNetwork)
            SetButtonStatus(True, False)
            If nWorkMode = WorkMode.Master AndAlso nRecords > 0 Then Timer_Master.Enabled = True
        Else
            Ts_Remote.Text = oClient.RemoteHost
            SetButtonStatus(False, False)
            Timer_Master.Enabled = False
        End If
    End Sub

    Private Sub DisplayData(ByVal strMark As String, ByVal strData As String)
        ' Each entry is a timestamp, a direction mark (< received, > sent, : event) and the data;
        ' the flag passed to DisplayString follows the display mode.
        strResult &= GetTimeStamp(10) & strMark & strData & vbCrLf
        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            DisplayString(TxtResult, strResult, True)
        Else
            DisplayString(TxtResult, strResult, False)
        End If
        If WindowState <> FormWindowState.Normal Then WindowState = FormWindowState.Normal
        AppActivate(Process.GetCurrentProcess.Id) 'Port tool opens PortBytse but not activated which may check data arrival by barcode. 165.
    End Sub

    Public Sub LoadSettings()
        ' Copies the stored settings into the shared variables the rest of the form reads;
        ' auto-reconnect runs only when Persistent is set.
        My.Settings.Reload()

        strRemoteHost = My.Settings.RemoteHost
        nRemotePort = My.Settings.RemotePort
        nDisplayMode = CType(My.Settings.DisplayMode, CommonParity.DisplayMode)
        nWorkMode = CType(My.Settings.WorkMode, WorkMode)
        nCheckMode = CType(My.Settings.CheckMode, CommonParity.CheckMode)
        nEndMark = CType(My.Settings.EndMark, CommonParity.EndMark)
        nDelay = My.Settings.Delay
        nInterval = My.Settings.Interval
        bSound = My.Settings.SoundMark
        bRecordError = My.Settings.RecordError
        bRecordProtocol = My.Settings.RecordProtocol
        bDelSpace = My.Settings.DelSpace
        bCapitalize = My.Settings.CapitalizeChars
        bAsteriskHex = My.Settings.AsteriskHex
        bPersistent = My.Settings.Persistent
        Timer_AutoConnect.Enabled = bPersistent
    End Sub

    Public Sub ProcessDisplayMode()
        ' Chooses the protocol table name that Item_Connect_Click puts into its query, and shows
        ' the label for the mode.
        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            strProtocolsName = "Protocols_Char"
            lblChar.Show()
            lblHex.Hide()
        Else
            strProtocolsName = "Protocols_Hex"
            lblHex.Show()
            lblChar.Hide()
        End If
    End Sub

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = My.Resources.Network

        LoadSettings()

        ' The database is expected next to the program; if it is missing, strDataPath is emptied,
        ' which disables the protocol and report items and makes Item_Connect_Click skip both
        ' tables.
        strDataPath = GetAppPath() & "\PortBytes.accdb"
        If Not My.Computer.FileSystem.FileExists(strDataPath) Then
            strDataPath = ""
            Item_Protocols.Enabled = False
            Item_Report.Enabled = False
        End If

        Ts_Remote.Text = strRemoteHost
        Ts_Status.Text = "Closed"
        SetButtonStatus(False, False)
        ProcessDisplayMode()
    End Sub

    Private Sub FrmMain_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' When bLocal is set, the host and port held in the _Old variables are written back to the
        ' settings.
        If bLocal Then
            My.Settings.RemotePort = nRemotePort_Old
            My.Settings.RemoteHost = strRemoteHost_Old
        End If
        Timer_Master.Dispose()
        Timer_Receive.Dispose()
        Timer_AutoConnect.Dispose()
        If Not oClient Is Nothing Then oClient.Close()
    End Sub

    Private Sub ProcessAutoMasterSaveSlave(ByVal strData As String)
        ' Stores the reply in the Slave column of the row just sent and writes the table. Only a
        ' successful write moves on, so after a failed write the same Master packet goes out
        ' again; with nRecords = 3, row 2 becomes 3 and wraps to 0.
        dt.Rows(nCurrentRow)("Slave") = strData

        If myData.WriteData() = -1 Then
            MessageBox.Show(myData.ErrorWrite, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            nCurrentRow += 1
            If nCurrentRow = nRecords Then nCurrentRow = 0
        End If
    End Sub

    Private Sub ProcessRecordError(ByVal strData As String, ByVal strOriginHex As String) ' If strdata="" then this recording is an error.
        ' A non-empty result only raises the right-count; an empty one adds an error row.
        If Not strData = "" Then
            nRecordRight += 1
        Else
            With dtError
                .Rows.Add()
                ' The new row sits at index nRecordsError, so dtError is expected to hold exactly
                ' nRecordsError rows; with 5 rows loaded, the row goes to index 5 with ID 6. The
                ' raw burst is stored as hex or as characters to match the display mode.
                .Rows(nRecordsError)("ID") = nRecordsError + 1
                .Rows(nRecordsError)("TickCount1") = My.Computer.Clock.TickCount.ToString
                .Rows(nRecordsError)("Time1") = Now.ToString("HH:mm:ss")
                If nDisplayMode = CommonParity.DisplayMode.HexMode Then
                    .Rows(nRecordsError)("Data1") = strOriginHex
                Else
                    .Rows(nRecordsError)("Data1") = HexCharsToString(strOriginHex)
                End If
            End With

            If myDataError.WriteData() = -1 Then
                ' The row that was not written goes, so the next error takes its place.
                dtError.Rows.RemoveAt(nRecordsError)
                MessageBox.Show(myDataError.ErrorWrite, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                nRecordsError += 1
                nRecordError += 1
            End If
        End If
    End Sub

    Private Sub Timer_Receive_Tick(sender As Object, e As EventArgs) Handles Timer_Receive.Tick
        Dim strParity As String
        ' Keeps the raw burst for the error record; with bStart False the next chunk starts a
        ' fresh buffer.
        Dim strOriginHex As String = strReceivedAllData_HEX

        Timer_Receive.Enabled = False
        bStart = False

        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            TxtData.Text = HexCharsToString(strReceivedAllData_HEX)
            ' The package check runs on character text in CharMode and on hex text in HexMode; its
            ' result is what gets saved or judged.
            strParity = PickPurePackage(TxtData.Text, nCheckMode, nEndMark, CommonParity.DisplayMode.CharMode)
        Else
            TxtData.Text = strReceivedAllData_HEX
            strParity = PickPurePackage(strReceivedAllData_HEX, nCheckMode, nEndMark, CommonParity.DisplayMode.HexMode)
        End If

        If bSound Then My.Computer.Audio.Play(My.Resources.Windows_Ding, AudioPlayMode.Background)

        ' Replies are saved only with protocol rows loaded, and errors only with the error table
        ' loaded; without the database neither is.
        If nWorkMode = WorkMode.Master AndAlso bRecordProtocol AndAlso nRecords > 0 Then
            ProcessAutoMasterSaveSlave(strParity)
        End If

        If bRecordError AndAlso Not dtError Is Nothing Then
            ProcessRecordError(strParity, strOriginHex)
        End If
    End Sub

    ''' <summary>
    ''' Sends one Master packet from the protocol table on each tick, every Interval ms (2000 until
    ''' Setup's OK sets it). This runs only in Master mode with at least one record.
    ''' </summary>
    Private Sub Timer_Master_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Master.Tick
        Dim strData As String
        Dim strParity As String

        ' A row with no Master value sends nothing and is skipped.
        If IsDBNull(dt.Rows(nCurrentRow)("Master")) Then
            nCurrentRow += 1
            If nCurrentRow = nRecords Then nCurrentRow = 0
            Exit Sub
        End If
        ' The stored Master value passes through RandomPackage with bAsteriskHex before it is
        ' sent.
        strData = RandomPackage(CStr(dt.Rows(nCurrentRow)("Master")), bAsteriskHex)

        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            ' In CharMode the same case and space settings as manual sending apply.
            If bCapitalize Then strData = strData.ToUpper
            If bDelSpace Then strData = TrimAllChar(strData, " ", "")
        End If

        ' The string returned by SendData is what gets logged as sent, while TxtData shows the
        ' packet as it was before SendData.
        strParity = SendData(oClient, strData, nCheckMode, nEndMark, nDisplayMode)
        TxtData.Text = strData
        DisplayData(">", strParity)

        'BELOW operator is for master resending the same data which has been sent out before.
        If Not bRecordProtocol Then
            ' When replies are recorded, the row is not advanced here; the next tick resends it
            ' unless ProcessAutoMasterSaveSlave has moved on after saving a reply.
            nCurrentRow += 1
            If nCurrentRow = nRecords Then nCurrentRow = 0
        End If

        'BELOW operator needs timer enable in order to compute nRecordTotal
        If bRecordError Then
            ' Sends are counted only while errors are recorded, and the first counted send sets
            ' strStartTime.
            nRecordTotal += 1
            If nRecordTotal = 1 Then strStartTime = Now.ToString("H:mm:ss")
        End If
    End Sub

    Private Sub Item_Setup_Click(sender As Object, e As EventArgs) Handles Item_Setup.Click
        FrmSetup.TopMost = TopMost
        FrmSetup.ShowDialog()
    End Sub

    Private Sub Item_Protocols_Click(sender As Object, e As EventArgs) Handles Item_Protocols.Click
        FrmProtocols.TopMost = TopMost
        FrmProtocols.Show()
    End Sub

    Private Sub Item_Exit_Click(sender As Object, e As EventArgs) Handles Item_Exit.Click
        Close()
    End Sub

    Private Sub Item_Topmost_Click(sender As Object, e As EventArgs) Handles Item_Topmost.Click
        ' Flips the check mark and the window's TopMost together; the other windows copy TopMost
        ' when they are opened.
        If Item_Topmost.Checked Then
            Item_Topmost.Checked = False
            TopMost = False
        Else
            Item_Topmost.Checked = True
            TopMost = True
        End If
    End Sub

    Private Sub Item_InsertSpace_Click(sender As Object, e As EventArgs) Handles Item_InsertSpace.Click
        Dim strData As String = TxtData.Text

        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            strData = InsertCharToString(strData, " "c)
            If bCapitalize Then strData = strData.ToUpper
        Else
            ' Hex text may hold only 0-9, A-F and spaces; anything else stops here and leaves the
            ' text unchanged.
            If Not CheckLegalChars(strData, "0-9A-F ", True) Then
                MessageBox.Show("Illegal HexChar(s) in Hex TextBox!", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            strData = InsertSpaceToHexChars(strData)
        End If
        TxtData.Text = strData
    End Sub

    Private Sub Item_DeleteSpace_Click(sender As Object, e As EventArgs) Handles Item_DeleteSpace.Click
        Dim strData As String = TxtData.Text

        If nDisplayMode = CommonParity.DisplayMode.CharMode Then
            ' In CharMode every space is removed; in HexMode the text is checked first, as in
            ' Item_InsertSpace_Click.
            strData = TrimAllChar(strData, " ", "")
            If bCapitalize Then strData = strData.ToUpper
        Else
            If Not CheckLegalChars(strData, "0-9A-F ", True) Then
                MessageBox.Show("Illegal HexChar(s) in Hex TextBox!", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            strData = DeleteSpaceFromHexChars(strData)
        End If
        TxtData.Text = strData
    End Sub

    ''' <summary>
    ''' Three states: bAlive means connected (Send and Close on), bBlocked means a connect is under
    ''' way (only Close on), and neither means idle (only Connect on).
    ''' </summary>
    Private Sub SetButtonStatus(ByVal bAlive As Boolean, ByVal bBlocked As Boolean)
        If bAlive Then    'boPopReset时，这个Sub不能执行，否则Reset时CommAlive=False,若bAlive=False则Close和Reset皆为disable.
            TsBt_Connect.Enabled = False
            Item_Connect.Enabled = False
            TsBt_Send.Enabled = True
            Item_Send.Enabled = True
            TsBt_Close.Enabled = True
            Item_Close.Enabled = True
        Else
            If bBlocked Then 'bBlocked=True is to avoid AutoConnect of the function ConnectRemoteHost() by timer_AutoConnect.
                TsBt_Connect.Enabled = False
                Item_Connect.Enabled = False
                TsBt_Close.Enabled = True
                Item_Close.Enabled = True
            Else
                TsBt_Close.Enabled = False
                Item_Close.Enabled = False
                TsBt_Connect.Enabled = True
                Item_Connect.Enabled = True
            End If
            TsBt_Send.Enabled = False
            Item_Send.Enabled = False
        End If
    End Sub

    Private Sub ConnectRemoteHost()
        ' The old client is closed before the WithEvents field is replaced, so the handlers follow
        ' the new client; the buttons stay blocked until ProcessTCP_Event reports a status.
        If Not oClient Is Nothing Then oClient.Close()
        oClient = New TCP_Client(strRemoteHost, nRemotePort)
        SetButtonStatus(False, True)
        oClient.Connect()
    End Sub

    Private Sub Item_Connect_Click(sender As Object, e As EventArgs) Handles Item_Connect.Click
        ' The protocol table is skipped in SlaveOnDemand mode; the error table and the counters
        ' are reset only when errors are recorded.
        strResult = ""
        TxtData.Clear()
        TxtResult.Clear()

        ConnectRemoteHost()

        If strDataPath <> "" Then
            If nWorkMode <> WorkMode.SlaveOnDemand Then
                strQuery = "SELECT * FROM " & strProtocolsName & " ORDER BY [ID]"
                RefreshData()
            End If
            If bRecordError Then
                RefreshDataError()
                nRecordTotal = 0
                nRecordRight = 0
                nRecordError = 0
            End If
        End If
    End Sub
    Private Sub Item_Close_Click(sender As Object, e As EventArgs) Handles Item_Close.Click
        ' Master sending stops before the client is closed; the end time is kept only when errors
        ' are recorded.
        If Timer_Master.Enabled Then Timer_Master.Enabled = False
        oClient.Close()
        Ts_Status.Text = "Closed"
        SetButtonStatus(False, False)
        'ALL BELOW is not necessary:
        If bRecordError Then
            strEndTime = Now.ToString("H:mm:ss")
        Else
            strEndTime = ""
        End If
    End Sub

    Private Sub Item_Send_Click(sender As Object, e As EventArgs) Handles Item_Send.Click
        Dim strData As String = TxtData.Text
        Dim strParity As String

        ' Empty text sends nothing; in CharMode the text is upper-cased and stripped of spaces as
        ' the settings say.
        If strData <> "" Then
            If nDisplayMode = CommonParity.DisplayMode.CharMode Then
                If bCapitalize Then strData = strData.ToUpper
                If bDelSpace Then strData = TrimAllChar(strData, " ", "")
            End If

            strParity = SendData(oClient, strData, nCheckMode, nEndMark, nDisplayMode)
            DisplayData(">", strParity)
        End If
    End Sub

    Private Sub Item_Parity_Click(sender As Object, e As EventArgs) Handles Item_Parity.Click
        FrmParity.TopMost = TopMost
        FrmParity.Show()
    End Sub


    Private Sub Item_Report_Click(sender As Object, e As EventArgs) Handles Item_Report.Click
        FrmReport.TopMost = TopMost
        FrmReport.ShowDialog()
    End Sub

    Private Sub Item_Clear_Click(sender As Object, e As EventArgs) Handles Item_Clear.Click
        ' Clears only the box that has focus; clearing the log also empties strResult so the old
        ' text is not drawn again.
        If TxtData.Focused Then TxtData.Clear()
        If TxtResult.Focused Then
            strResult = ""
            TxtResult.Clear()
        End If
    End Sub

    Private Sub Item_About_Click(sender As Object, e As EventArgs) Handles Item_About.Click
        FrmAbout.TopMost = TopMost
        FrmAbout.ShowDialog()
    End Sub

    Private Sub TsBt_Connect_Click(sender As Object, e As EventArgs) Handles TsBt_Connect.Click
        ' The toolbar buttons reuse the menu handlers through PerformClick.
        Item_Connect.PerformClick()
    End Sub

    Private Sub TsBt_Close_Click(sender As Object, e As EventArgs) Handles TsBt_Close.Click
        Item_Close.PerformClick()
    End Sub

    Private Sub TsBt_Send_Click(sender As Object, e As EventArgs) Handles TsBt_Send.Click
        Item_Send.PerformClick()
    End Sub

    Private Sub TsBt_Clear_Click(sender As Object, e As EventArgs) Handles TsBt_Clear.Click
        Item_Clear.PerformClick()
    End Sub

    Private Sub TsBt_Exit_Click(sender As Object, e As EventArgs) Handles TsBt_Exit.Click
        Item_Exit.PerformClick()
    End Sub

    Private Sub TxtData_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtData.KeyUp ' Key of enter;
        ' Enter in the data box sends its text.
        If e.KeyCode = Keys.Enter Then TsBt_Send.PerformClick()
    End Sub

    Private Sub OClient_Connected(sender As Object) Handles oClient.Connected
        strEvent = "Connected"
        ' Invoke runs the handler on the form's thread and waits for it to finish.
        Invoke(dTCP_Event)
    End Sub

    Private Sub OClient_DataReceived(sender As Object) Handles oClient.DataReceived
        Invoke(dTCP_Data)
    End Sub

    Private Sub OClient_ErrorReceived(sender As Object, e As TCP_Client.ErrorEventType, strMessage As String) Handles oClient.ErrorReceived
        strEvent = e.ToString & "->" & strMessage
        ' Invoke throws when the form's handle no longer exists, for example while the form is
        ' closing; that exception is dropped here.
        Try
            Invoke(dTCP_Event)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer_AutoConnect_Tick(sender As Object, e As EventArgs) Handles Timer_AutoConnect.Tick
        ' Reconnects only when oClient exists and its status name contains Error; a client that is
        ' closed or connected is left alone.
        If Not oClient Is Nothing Then ' odlient may destroy due to its RetryInterval
            If oClient.Status.ToString.Contains("Error") Then
                ConnectRemoteHost()
            End If
        End If
    End Sub

    Private Sub TsBt_Setup_Click(sender As Object, e As EventArgs) Handles TsBt_Setup.Click
        Item_Setup.PerformClick()
    End Sub
End Class
