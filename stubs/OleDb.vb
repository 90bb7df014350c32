' Stand-in for the Access database engine: only the System.Data.OleDb members that ADO_NET_ACCESS
' calls. Mono has no OleDb provider, so the work is handed on to Mono.Data.Sqlite and the data file
' (PortBytes.accdb) is a SQLite database. Compiled with the program, so its OleDb names bind here.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnectionStringBuilder
        Inherits Common.DbConnectionStringBuilder

        Public WriteOnly Property Provider As String
            Set(value As String)
                Me("Provider") = value
            End Set
        End Property

        Public Property DataSource As String
            Get
                Return If(ContainsKey("Data Source"), CStr(Me("Data Source")), "")
            End Get
            Set(value As String)
                Me("Data Source") = value
            End Set
        End Property
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Inner As SqliteDataAdapter

        ''' <summary>
        ''' The data source arrives with backslashes and is mapped to this machine's separator. A
        ''' missing file is an error, as with Access, and is not made empty.
        ''' </summary>
        Public Sub New(strQuery As String, strConnection As String)
            Dim cn As New OleDbConnectionStringBuilder With {.ConnectionString = strConnection}
            Dim strFile As String = cn.DataSource.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim strSqlite As String = ""
            If strFile <> "" Then strSqlite = "Data Source=" & strFile & ";Version=3;FailIfMissing=True"
            Inner = New SqliteDataAdapter(strQuery, New SqliteConnection(strSqlite))
        End Sub

        Public ReadOnly Property TableMappings As Common.DataTableMappingCollection
            Get
                Return Inner.TableMappings
            End Get
        End Property

        Public Property UpdateCommand As SqliteCommand
            Get
                Return Inner.UpdateCommand
            End Get
            Set(value As SqliteCommand)
                Inner.UpdateCommand = value
            End Set
        End Property

        Public Property DeleteCommand As SqliteCommand
            Get
                Return Inner.DeleteCommand
            End Get
            Set(value As SqliteCommand)
                Inner.DeleteCommand = value
            End Set
        End Property

        Public Property InsertCommand As SqliteCommand
            Get
                Return Inner.InsertCommand
            End Get
            Set(value As SqliteCommand)
                Inner.InsertCommand = value
            End Set
        End Property

        Public Function Fill(ds As DataSet) As Integer
            Return Inner.Fill(ds)
        End Function

        Public Function Update(ds As DataSet, strTable As String) As Integer
            Return Inner.Update(ds, strTable)
        End Function

        Public Sub Dispose()
            Inner.SelectCommand.Connection.Dispose()
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly _builder As SqliteCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            _builder = New SqliteCommandBuilder(adapter.Inner)
        End Sub

        Public Function GetUpdateCommand() As SqliteCommand
            Return _builder.GetUpdateCommand()
        End Function

        Public Function GetDeleteCommand() As SqliteCommand
            Return _builder.GetDeleteCommand()
        End Function

        Public Function GetInsertCommand() As SqliteCommand
            Return _builder.GetInsertCommand()
        End Function
    End Class
End Namespace
