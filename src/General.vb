' Shared helpers for the UI and environment: showing long text in a TextBox with the caret at the
' end, building tick-and-clock stamps for log lines, waiting while the message loop keeps running,
' finding another running copy of this program, and reading the Windows and Excel versions.
' GetTimeStamp wraps GetDebugTimeStamp, which reads GetComputerTick. The other members stand alone
' and keep no state.
Imports Microsoft.Win32
Imports System.Windows.Forms

Module General
    Public Const MAX_RESULT_CHARS As Integer = 16384

    ''' <summary>
    ''' Because strData is ByRef, the trimming below also changes the caller's variable. Text longer
    ''' than MAX_RESULT_CHARS loses its first 4096 characters, so 20000 characters become the last
    ''' 15904. With bCheckNull, everything up to and including the last null character is dropped as
    ''' well.
    ''' </summary>
    Public Sub DisplayString(ByRef txtBox As TextBox, ByRef strData As String, Optional bCheckNull As Boolean = False)
        If strData.Length > MAX_RESULT_CHARS Then strData = strData.Substring(MAX_RESULT_CHARS \ 4)
        If bCheckNull Then
            Dim n As Integer = strData.LastIndexOf(vbNullChar)
            If n >= 0 Then strData = strData.Substring(n + 1)
        End If
        txtBox.Text = strData
        txtBox.SelectionLength = 0
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.ScrollToCaret()
        txtBox.Select()
    End Sub

    Public Function GetComputerTick() As Long
        Return My.Computer.Clock.TickCount
    End Function

    ''' <summary>
    ''' With strHead "RX" the result looks like "【RX】 TickCount:123456 // Time:9:05:07". The "H"
    ''' format gives the hour without a leading zero, and an empty head adds no prefix.
    ''' </summary>
    Public Function GetDebugTimeStamp(Optional strHead As String = "") As String
        Dim strTick As String = "TickCount:" & GetComputerTick.ToString
        Dim strTime As String = "Time:" & Now.ToString("H:mm:ss")
        If strHead.Length > 0 Then strHead = "【" & strHead & "】 "
        Return strHead & strTick & " // " & strTime
    End Function

    ''' <summary>
    ''' Puts the debug stamp on its own line, followed by two spaces and nLine equals signs. A
    ''' negative nLine makes the String constructor throw.
    ''' </summary>
    Public Function GetTimeStamp(Optional nLine As Integer = 10) As String
        Dim strText As String = GetDebugTimeStamp()
        Dim strDelimiter As String = New String("="c, nLine)
        Return Environment.NewLine & strText & "  " & strDelimiter & Environment.NewLine
    End Function


    Public Sub DisplayDebugInfo(ByVal strHead As String, ByVal strData As String, Optional bDebug As Boolean = True)

    End Sub

    ''' <summary>
    ''' Waits nDelay milliseconds by spinning on the tick counter. DoEvents keeps the form
    ''' responsive, but it also lets other event handlers run before this returns. A zero or
    ''' negative delay returns at once.
    ''' </summary>
    Public Sub DelayTime(nDelay As Integer)
        Dim tNow As Integer = Environment.TickCount
        Do While Environment.TickCount - tNow < nDelay
            My.Application.DoEvents()
        Loop
    End Sub

    Public Function GetMyComputerName() As String
        Return My.Computer.Name
    End Function

    Public Function GetAppPath() As String
        Return My.Application.Info.DirectoryPath
    End Function

    ''' <summary>
    ''' Matching is by process name only, so any other process with the same name counts. The first
    ''' one found with a different Id is returned, or Nothing if there is none.
    ''' </summary>
    Public Function GetRunningInstance() As Process
        Dim currentProcess As Process = Process.GetCurrentProcess()
        Dim runningProcesses As Process() = Process.GetProcessesByName(currentProcess.ProcessName)

        'Loop through the running processes in with the same name
        For Each process As Process In runningProcesses
            'Ignore the current process
            If Not (process.Id = currentProcess.Id) Then
                'Return the other process instance.
                Return process
            End If
        Next

        'No other instance was found, return null.
        Return Nothing
    End Function

    Public Function getWindowsVersion() As String
        'System.PlatformID enumerations as an integer PlatformID.Win32NT = 2, PlatformID.Win32Windows = 1
        Dim objOS As OperatingSystem = Environment.OSVersion

        ' Any non-NT platform gets the fixed non-NT label. On NT, a major/minor pair missing from
        ' the table below, such as 10.0, falls through to "Unrecognized System".
        If objOS.Platform <> PlatformID.Win32NT Then 'Win32NT for NT, 2000, XP, 2003, Vista; Win32Windows for 95, 98, Me; Win32S for 3.11
            Return "非 Win32NT 系列"
        End If

        Dim major As Integer = objOS.Version.Major
        Dim minor As Integer = objOS.Version.Minor

        Select Case major
            'Return a major system version
            Case 3
                Return "Windows NT 3.51"
            Case 4
                Return "Windows NT 4.0"
            Case 5
                Select Case minor
                    Case 0 : Return "Windows 2000"
                    Case 1 : Return "Windows XP"
                    Case 2 : Return "Windows Server 2003"
                End Select
            Case 6
                Select Case minor
                    Case 0 : Return "Windows Vista"
                    Case 1 : Return "Windows 7/32"
                    Case 2 : Return "Windows 8"
                End Select
        End Select

        Return "Unrecognized System"
    End Function

    Public Function GetOfficeVersion() As Integer
        '获取本机Office版本号，提示：98--"8"；2000--"9"；xp--"10"；2003--"11"；
        '                            2007--"12"；2010--"14"；2013--"15"；2016--"16"

        Const KEY_NAME As String = "\Excel.Application\CurVer"  'Office版本信息在该子键下的默认值中
        Dim subkey As String, nVer As Integer
        Dim rk As RegistryKey = Nothing

        ' The key is opened read-only. Its default value names the registered Excel class, for
        ' example "Excel.Application.14"; the text after the last dot gives "14", which maps to
        ' 2010. A missing key returns 0, and a suffix not listed returns -1.
        rk = Registry.ClassesRoot.OpenSubKey(KEY_NAME, False)   '"以只读方式"打开指定的子键
        If rk Is Nothing Then '如果没有找到，则返回0
            Return 0
        Else
            subkey = CStr(rk.GetValue(String.Empty))  '获取子键的默认值
            rk.Close()
            subkey = subkey.Substring(subkey.LastIndexOf(".") + 1)
            Select Case subkey
                Case "7" : nVer = 95
                Case "8" : nVer = 97
                Case "9" : nVer = 2000
                Case "10" : nVer = 2002 'XP
                Case "11" : nVer = 2003
                Case "12" : nVer = 2007
                Case "14" : nVer = 2010
                Case Else : nVer = -1
            End Select
            Return nVer
        End If
    End Function

End Module
