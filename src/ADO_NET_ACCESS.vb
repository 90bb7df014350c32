Imports System.Data.OleDb

''' <summary>
''' 用於連接access資料庫
''' </summary>
Public Class ADO_NET_ACCESS

    '變數
    Private _strQuery As String
    Private _strConnection As String
    Private _adapter As OleDbDataAdapter
    Private _ds As DataSet
    Private _dt As DataTable

    '內部變數
    Private _nTables As Integer         'DataTable的數目
    Private _strTableName As String = ""       'DataTable的名稱，供讀/寫資料用
    Private _nColumns As Integer         '欄位數
    Private _nRecords As Integer         '筆數
    Private _strErrorAdapter As String = ""       '儲存Adapter的Exception訊息
    Private _strErrorWrite As String = ""       '儲存Write的Exception訊息

    '唯讀屬性
    '資料集(整個DB)
    Public ReadOnly Property ds() As DataSet
        Get
            Return _ds
        End Get
    End Property

    '資料表(單一的Table)
    Public ReadOnly Property dt() As DataTable
        Get
            Return _dt
        End Get
    End Property

    'Table的數目
    Public ReadOnly Property nTables() As Integer
        Get
            Return _nTables
        End Get
    End Property

    'Table的名稱
    Public ReadOnly Property TableName() As String
        Get
            If _nTables = 0 Then
                Return ""
            Else
                Return _strTableName
            End If
        End Get
    End Property

    '欄位數的數目
    Public ReadOnly Property nColumns() As Integer
        Get
            If _nTables = 0 Then
                Return 0
            Else
                _nColumns = _dt.Columns.Count '欄位數的數目
                Return _nColumns
            End If
        End Get
    End Property

    '某個欄位名稱
    Default Public ReadOnly Property ColumnName(ByVal nIndex As Integer) As String
        Get
            If _nTables = 0 Then
                Return ""
            Else
                If nIndex >= 0 And nIndex < _dt.Columns.Count Then
                    Return _dt.Columns(nIndex).ColumnName
                Else
                    Return ""
                End If
            End If
        End Get
    End Property

    '筆數的數目
    Public ReadOnly Property nRecords() As Integer
        Get
            If _nTables = 0 Then
                Return 0
            Else
                _nRecords = _dt.Rows.Count '筆數的數目
                Return _nRecords
            End If
        End Get
    End Property

    'Adapter發生的Exception訊息
    Public ReadOnly Property ErrorAdapter() As String
        Get
            Return _strErrorAdapter
        End Get
    End Property

    'Write資料時發生的Exception訊息
    Public ReadOnly Property ErrorWrite() As String
        Get
            Return _strErrorWrite
        End Get
    End Property

    Private Function GetTableName() As String
        Dim chDelimiter() As Char = New Char() {" "c, ";"c}  '根據空格 或分號來分隔strQuery
        Dim strItems() As String = _strQuery.Split(chDelimiter, StringSplitOptions.RemoveEmptyEntries) '以空白來分隔再從各項item中找"FROM"

        For n As Integer = 0 To strItems.Length - 1
            If strItems(n).ToUpper = "FROM" Then '掃瞄SQL敘述中是否有FROM
                Try
                    ' A query ending in FROM makes n + 1 run past the array, and that case returns
                    ' "".
                    Return strItems(n + 1) 'FROM後面緊接著TABLE的名稱
                Catch ex As Exception
                    Return "" '若得到意外就回傳""
                End Try
            End If
        Next

        Return "" '沒有FROM就回傳"空字串"
    End Function
    Private Function GetAccessConnection(ByVal strDB As String, ByVal nVersion As AccessVersion) As String
        Dim cn As New OleDbConnectionStringBuilder()
        ' An empty path gives an empty connection string, so the fill fails and the message lands
        ' in ErrorAdapter.
        If strDB = "" Then
            Return ""
        End If

        Select Case nVersion
            Case AccessVersion.Version_97
                cn.Provider = "Microsoft.Jet.OLEDB.4.0" 'for access 97 (mdb)
            ' Version_2000 shares the ACE provider with Version_2010.
            Case AccessVersion.Version_2000, AccessVersion.Version_2010
                cn.Provider = "Microsoft.ACE.OLEDB.12.0"    'For access 2000 以上(accdb)
        End Select
        cn.DataSource = strDB
        Return cn.ConnectionString
    End Function
    Public Sub New(ByVal strDB As String, ByVal strQuery As String, Optional ByVal nVersion As AccessVersion = AccessVersion.Version_2010)
        _strConnection = GetAccessConnection(strDB, nVersion) '聯結字串
        _strQuery = strQuery '查詢指令
        _strTableName = GetTableName()  '獲得Table的名稱

        _adapter = New OleDbDataAdapter(_strQuery, _strConnection)
        ' Fill names its first result "Table". Mapping it to the parsed name gives _dt that name,
        ' which the Update call in WriteData relies on.
        _adapter.TableMappings.Add("Table", _strTableName) '寫入資料用Table名稱
        _ds = New DataSet
        Try
            _adapter.Fill(_ds)
            _dt = _ds.Tables(0)
            ' _nTables becomes 1 only after a successful fill. Otherwise _dt stays Nothing, which
            ' is why the properties check _nTables first.
            _nTables = 1
            _strErrorAdapter = ""
        Catch ex As Exception
            _nTables = 0
            _strErrorAdapter = ex.Message
        End Try

    End Sub

    Public Function WriteData() As Integer
        ' The builder derives these commands from the SELECT, so the query must return a key
        ' column; without one, or without a table, the write fails like any other.
        Try
            Dim builder As New OleDbCommandBuilder(_adapter)
            _adapter.UpdateCommand = builder.GetUpdateCommand()
            _adapter.DeleteCommand = builder.GetDeleteCommand()
            _adapter.InsertCommand = builder.GetInsertCommand()
            _adapter.Update(_ds, _dt.TableName)
            _strErrorWrite = ""
            ' Returns 0 on success and -1 on failure, with the message in ErrorWrite.
            Return 0
        Catch ex As Exception
            _strErrorWrite = ex.Message
            Return -1
        End Try
    End Function

    '若欄位值是數值型的，則作擴增
    Public Sub EnlargeID(Optional ByVal nColumn As Integer = 0)
        Dim nValue As Integer
        Dim nMin As Integer = Integer.MaxValue, nMax As Integer = Integer.MinValue

        _nRecords = _dt.Rows.Count '筆數的數目
        ' Only the first row's value is tested. An empty table skips the test, and the loop then
        ' does nothing. A deleted row is left as it is.
        If _nRecords >= 1 AndAlso _dt.Rows(0).RowState <> DataRowState.Deleted AndAlso IsNumeric(_dt.Rows(0)(nColumn)) = False Then Return
        ' The range takes in the values still stored for deleted and edited rows until the write.
        For Each row As DataRow In _dt.Rows
            For Each nVersion As DataRowVersion In {DataRowVersion.Original, DataRowVersion.Current}
                If Not row.HasVersion(nVersion) Then Continue For
                nValue = CInt(row(nColumn, nVersion))
                nMin = Math.Min(nMin, nValue)
                nMax = Math.Max(nMax, nValue)
            Next
        Next

        For n As Integer = 0 To _nRecords - 1
            If _dt.Rows(n).RowState = DataRowState.Deleted Then Continue For
            nValue = CInt(_dt.Rows(n)(nColumn))
            ' Doubling keeps distinct values distinct and in order, and the offset, at least the
            ' row count, moves the smallest past the largest old value, so no new value clashes
            ' with an old one. For example, IDs 1, 2, 3 in 3 rows become 5, 7, 9, and IDs 1, 4 in 2
            ' rows become 5, 11.
            _dt.Rows(n)(nColumn) = nValue * 2 + Math.Max(_nRecords, nMax - nMin * 2 + 1)
        Next

    End Sub

    '所有紀錄依順序重編
    Public Sub NormalID(Optional ByVal nColumn As Integer = 0)
        _nRecords = _dt.Rows.Count
        If _nRecords >= 1 AndAlso IsNumeric(_dt.Rows(0).Item(nColumn)) = False Then Return

        For n As Integer = 0 To _nRecords - 1
            _dt.Rows(n)(nColumn) = n + 1
        Next
    End Sub

    '刪除紀錄
    Public Sub DeleteRow(ByVal nRow As Integer)
        Try
            ' This only marks the row. The database changes when WriteData runs.
            _dt.Rows(nRow).Delete()
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "DeleteRow")
        End Try
    End Sub

    '刪除全部紀錄
    Public Sub DeleteAll()
        If _dt.Rows.Count < 1 Then Return

        ' Deleting a row added since the fill removes it from the collection and shifts later
        ' indexes. Walking backward keeps the indexes still to visit valid.
        For n As Integer = _dt.Rows.Count - 1 To 0 Step -1
            Try
                _dt.Rows(n).Delete()
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "DeleteAll")
            End Try
        Next
    End Sub
    Private Sub ClearData()
        _ds.Dispose()
        _adapter.Dispose()
    End Sub
    Public Sub Dispose()
        Finalize()
    End Sub
End Class
