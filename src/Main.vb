' Holds the program-wide settings and counters that the forms read and write, plus a few helpers
' built on them. SendData frames text through GetEntirePackage with the given check mode, end mark
' and display mode. It then sends the result over a connected TCP_Client, as raw bytes in hex mode
' or as text otherwise. The grid helpers share one convention: GetValidRowsOfDataGridView yields
' the index of the last data row, which DisplayFirstRow and DisplayLastRow test before selecting.
Option Strict On
Imports System

Module Main
    Enum WorkMode
        Normal = 0
        Master = 1
        SlaveOnDemand = 2
    End Enum

    Public strDataPath As String = ""
    Public strProtocolsName As String = ""
    Public bLocal As Boolean = False
    Public nDisplayMode As DisplayMode
    Public bCapitalize As Boolean = True
    Public nWorkMode As WorkMode
    Public nCheckMode As CheckMode
    Public nEndMark As EndMark
    Public nInterval As Integer
    Public nDelay As Integer
    Public strRemoteHost As String
    Public nRemotePort As Integer
    Public strRemoteHost_Old As String
    Public nRemotePort_Old As Integer
    Public bRecordError As Boolean
    Public bRecordProtocol As Boolean
    Public bSound As Boolean
    Public bDelSpace As Boolean
    Public bPersistent As Boolean
    Public bAsteriskHex As Boolean
    Public nRecordTotal As Long
    Public nRecordError As Long
    Public nRecordRight As Long
    Public strStartTime As String
    Public strEndTime As String

    Public pForm As New Point(0, 0)

    ''' <summary>
    ''' Moves the shared pForm to a fixed offset from the main form's top-left corner and returns a
    ''' copy, since Point is a structure.
    ''' </summary>
    Public Function GetPoint() As Point
        pForm.X = FrmMain.Location.X + 23
        pForm.Y = FrmMain.Location.Y + 80
        Return pForm
    End Function

    ''' <summary>
    ''' Returns an empty string without sending when the client is not connected. Otherwise it
    ''' returns the framed package as built, which in hex mode is hex text rather than the bytes
    ''' sent.
    ''' </summary>
    Public Function SendData(ByRef oClient As TCP_Client, strData As String, nCheckMode As CheckMode, nEndMark As EndMark, nDisplayMode As DisplayMode) As String
        With oClient
            If oClient.Status <> TCP_Client.TcpStatus.Connected Then Return ""
            Dim strPkg As String = GetEntirePackage(strData, nCheckMode, nEndMark, nDisplayMode)

            If nDisplayMode = DisplayMode.HexMode Then
                Dim bData() As Byte = HexCharsToBytes(strPkg)
                .SendBytes(bData)
            Else
                .SendText(strPkg)
            End If
            Return strPkg
        End With
    End Function

    ''' <summary>
    ''' Returns an index, not a count. With the new-record row shown, 5 rows give 3, and a grid with
    ''' no data rows gives -1.
    ''' </summary>
    Public Function GetValidRowsOfDataGridView(ByRef dgv As DataGridView) As Integer
        If (dgv.AllowUserToAddRows) Then '调整添加记录选择逻辑
            Return dgv.RowCount - 2
        Else
            Return dgv.RowCount - 1
        End If
    End Function

    ''' <summary>
    ''' The row is scrolled to the top before it is made current, so the selection is visible. An
    ''' nRow at or past RowCount shows an error box and changes nothing.
    ''' </summary>
    Public Sub SelectCurrentRow(ByRef dgv As DataGridView, nRow As Integer, Optional nColumn As Integer = 0)
        If nRow >= dgv.RowCount Then
            MessageBox.Show("nRow is more than Rows of DataGridView", "SelectCurrentRow", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        dgv.FirstDisplayedScrollingRowIndex = nRow   '关键代码：注意DataGridView页数和总记录数
        dgv.CurrentCell = dgv.Rows(nRow).Cells(nColumn)
        dgv.Rows(nRow).Selected = True
    End Sub

    Public Sub DisplayFirstRow(ByRef dgv As DataGridView)
        If GetValidRowsOfDataGridView(dgv) < 0 Then Return
        SelectCurrentRow(dgv, 0)
    End Sub

    Public Sub DisplayLastRow(ByRef dgv As DataGridView)
        Dim nRows As Integer = GetValidRowsOfDataGridView(dgv)
        If nRows < 0 Then Return
        SelectCurrentRow(dgv, nRows)
    End Sub
End Module
