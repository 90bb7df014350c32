' Wraps TcpClient so that connecting and watching for incoming data run on background threads and
' report through events. Connect starts a thread running TryConnect, which on success keeps the
' network stream, sets the status to Connected, raises Connected and starts a second thread
' running ReadData. ReadData loops while the status stays Connected and raises DataReceived
' whenever bytes are waiting; handlers then pull them with ReadBytes or ReadText. Each failure
' writes an error status and raises ErrorReceived, and any status other than Connected ends the
' polling loop.
Imports System.Threading
Imports System.Net.Sockets
Imports System.Text


Public Class TCP_Client
    Inherits TcpClient
#Region "Enumerator and Delegate"
    ''' <summary>
    ''' Held in _tcpStatus; only Connected keeps the reading thread polling, and each other value
    ''' ends it.
    ''' </summary>
    Public Enum TcpStatus
        Closed
        Connected
        ConnectError
        WriteError
        ReadError
        AvailableError
    End Enum


    ''' <summary>
    ''' Sent with ErrorReceived to tell which operation failed; the values match the error values of
    ''' TcpStatus.
    ''' </summary>
    Public Enum ErrorEventType
        ConnectError
        WriteError
        ReadError
        AvailableError
    End Enum


    ''' <summary>
    ''' Handlers get only the sender, so the data itself must be pulled from it with ReadBytes or
    ''' ReadText.
    ''' </summary>
    Public Delegate Sub DataReceivedEventHandler(ByVal sender As Object)
    Public Delegate Sub ConnectedEventHandler(ByVal sender As Object)
    Public Delegate Sub ErrorReceivedEventHandler(ByVal sender As Object, ByVal e As ErrorEventType, ByVal strMessage As String)

#End Region

#Region "Declaration of Variable"
    ' 声明通信状态变量
    Private _tcpStatus As TcpStatus = TcpStatus.Closed

    ' 声明远程主机信息变量
    Private _remoteHost As String                   ' 远程主机域名或者IP地址
    Private _remotePort As Integer                  ' 远程主机端口


    ' 声明网络流变量
    Private _ns As NetworkStream

    ' 声明线程变量
    Private _threadReadData As Thread       ' 读取Stream中的数据
    ''' <summary>
    ''' Kept so that Close can abort a connection attempt that is still running.
    ''' </summary>
    Private _threadTryConnect As Thread     ' 连接远程主机的线程

#End Region

#Region "Declaration of Event"
    ''' <summary>
    ''' Connected and DataReceived are raised on worker threads, while ErrorReceived can also come
    ''' from the caller's thread when SendBytes or ReadBytes fails.
    ''' </summary>
    Public Event DataReceived As DataReceivedEventHandler
    Public Event Connected As ConnectedEventHandler
    Public Event ErrorReceived As ErrorReceivedEventHandler
#End Region

#Region "Methods of Property Get"
    ReadOnly Property Status() As TcpStatus
        Get
            Return _tcpStatus
        End Get
    End Property
    ReadOnly Property RemoteHost() As String
        Get
            Return _remoteHost
        End Get
    End Property
    ReadOnly Property RemotePort() As Integer
        Get
            Return _remotePort
        End Get
    End Property
#End Region

#Region "Methods of Receiving Data"
    '-----------------------------------------------------------------
    ' 【过程名】：Private Sub ReadData()
    ' 【功 能】：接收远程主机发送的数据
    ' 【创建日期】：2017/07/04
    '-----------------------------------------------------------------
    Private Sub ReadData()
        ' Polls without waiting, so the loop spins while connected, and DataReceived is raised
        ' again on each pass until a handler reads the waiting bytes.
        Do While _tcpStatus = TcpStatus.Connected
            Try
                ' Available is the count of bytes waiting, and any nonzero count is taken as True.
                If Available Then
                    RaiseEvent DataReceived(Me)
                End If
            Catch ex As Exception
                ' The error status also ends the loop at its next check.
                _tcpStatus = TcpStatus.AvailableError
                RaiseEvent ErrorReceived(Me, ErrorEventType.AvailableError, ex.Message)
            End Try
        Loop
    End Sub
#End Region

#Region "Methods of Constructor"
    ''' <summary>
    ''' Only stores the target; no connection is made until Connect is called.
    ''' </summary>
    Public Sub New(ByVal strRemoteHost As String, ByVal nRemotePort As Integer)
        _remoteHost = strRemoteHost
        _remotePort = nRemotePort
    End Sub
#End Region

#Region "Connect to Remote Host"
    '-----------------------------------------------------------------
    ' 【过程名】：Private Sub TryConnect()
    ' 【功 能】：创建远程主机的TCP连接
    ' 【创建日期】：2017/07/04
    '-----------------------------------------------------------------
    Private Sub TryConnect()
        Try
            ' Blocks until the connection succeeds or fails, which is why Connect runs this on its
            ' own thread.
            MyBase.Connect(_remoteHost, _remotePort)
            _ns = MyBase.GetStream()
            ' The status must be Connected before the reading thread starts, or ReadData would
            ' exit at once.
            _tcpStatus = TcpStatus.Connected
            RaiseEvent Connected(Me)

            _threadReadData = New Thread(AddressOf ReadData)
            _threadReadData.Start()
        Catch ex As Exception
            ' The reading thread is not started on this path, so no DataReceived follows.
            _tcpStatus = TcpStatus.ConnectError
            RaiseEvent ErrorReceived(Me, ErrorEventType.ConnectError, ex.Message)
        End Try
        Return
    End Sub


    ''' <summary>
    ''' Returns at once; the outcome comes later as a Connected or ErrorReceived event.
    ''' </summary>
    Public Sub Connect()
        _threadTryConnect = New Thread(AddressOf TryConnect)
        _threadTryConnect.Start()
    End Sub
#End Region

#Region "Methods of Sending Data"

    ''' <summary>
    ''' Returns 0 once the whole buffer is written, and -1 when there is no writable stream or the
    ''' write throws. The buffer is passed ByRef but left unchanged.
    ''' </summary>
    Public Function SendBytes(ByRef outBuffer() As Byte) As Integer
        If _ns Is Nothing OrElse Not _ns.CanWrite Then
            Return -1
        End If
        Try
            _ns.Write(outBuffer, 0, outBuffer.Length)
            Return 0
        Catch ex As Exception
            _tcpStatus = TcpStatus.WriteError
            RaiseEvent ErrorReceived(Me, ErrorEventType.WriteError, ex.Message)
            Return -1
        End Try
    End Function


    Public Function SendText(ByVal strOutText As String) As Integer
        ' ASCII encoding turns each character outside 0 to 127 into a question mark byte.
        Dim outBuffer() As Byte = Encoding.ASCII.GetBytes(strOutText)
        Return SendBytes(outBuffer)
    End Function

#End Region

#Region "Methods of Reading or Writing tcp data"
    ''' <summary>
    ''' Gives Nothing when there is no readable stream or the read fails, and otherwise the bytes
    ''' waiting at the time of the call, which may be an empty array.
    ''' </summary>
    Public Function ReadBytes() As Byte()
        If _ns Is Nothing OrElse Not _ns.CanRead Then
            Return Nothing
        End If

        ' Sized to the bytes waiting now, and an empty array when none are waiting. Bytes that
        ' arrive later stay for the next read, and the array is cut to the count read.
        Dim InBuffer(0 To Available - 1) As Byte
        Try
            Dim nRead As Integer = _ns.Read(InBuffer, 0, InBuffer.Length)
            ' If Read returns fewer bytes than the buffer holds, say 3 of 5, the array is cut to
            ' indices 0 to 2; a read of 0 leaves an empty array.
            ReDim Preserve InBuffer(nRead - 1)
            Return InBuffer
        Catch ex As Exception
            _tcpStatus = TcpStatus.ReadError
            RaiseEvent ErrorReceived(Me, ErrorEventType.ReadError, ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' An empty string covers both no data and failure, so the result alone cannot tell them apart.
    ''' </summary>
    Public Function ReadText() As String
        Dim ReceivedBytes() As Byte = ReadBytes()
        ' ReadBytes gives Nothing when the stream cannot be read or the read failed.
        If ReceivedBytes Is Nothing Then Return ""
        Return Encoding.ASCII.GetString(ReceivedBytes)
    End Function

    Public Sub Close()
        ' Closed is set first so that the ReadData loop ends at its next check.
        _tcpStatus = TcpStatus.Closed

        If Not (_threadTryConnect Is Nothing) Then
            ' Only a connect attempt still in progress is aborted; the reading thread is left to
            ' exit through the status change.
            If _threadTryConnect.ThreadState = ThreadState.Running Then
                _threadTryConnect.Abort()
            End If
        End If

        'wait for a moment
        Thread.Sleep(15)

        If Not (_ns Is Nothing) Then
            _ns.Close()
        End If

        ' Closing the base client also releases the underlying socket.
        MyBase.Close()
    End Sub

#End Region
End Class


#Region "*** Modification History ***"
' ●2016/03/15-2016/03/16
'   新派生一个类(TCP_Client)，用于解决与远程主机通信的问题。该类可实现的功能有
'   如下：
'   (1).可实现主动向远程主机请求建立TCP连接；
'   (2).可实现向远程主机发送传来的二进制数据；
'   (3).可接收远程主机发回来的二进制数据；
'   (4).特别提示：该类采用了多线程的处理方式，其初衷是为方便TCP通信的编程调试
#End Region
