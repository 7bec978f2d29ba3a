' Stand-in for System.Data.OleDb with the Jet provider (Mono has no OleDb): the calls go to the
' SQLite file that stands for the Jet database, through Jet.vb.
Namespace Global.OleDb
    Public Class OleDbConnection
        Friend Inner As SqliteConnection
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Inner = Jet.Open(ConnectionString)
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Dispose()
            Inner = Nothing
        End Sub

        ' The "Tables" collection: the database's own tables as TABLE, SQLite's own as SYSTEM TABLE.
        Public Function GetSchema(collectionName As String) As DataTable
            ' Any collectionName gives the tables list, unlike OleDb, which returns the schema
            ' collection of that name.
            Dim tables As New DataTable(collectionName)
            tables.Columns.Add("TABLE_NAME")
            tables.Columns.Add("TABLE_TYPE")
            Using command As New SqliteCommand("select name from sqlite_master where type = 'table'", Inner), reader = command.ExecuteReader()
                While reader.Read()
                    Dim name = reader.GetString(0)
                    tables.Rows.Add(name, If(name.StartsWith("sqlite_"), "SYSTEM TABLE", "TABLE"))
                End While
            End Using
            Return tables
        End Function
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using command = Prepare()
                Return command.ExecuteScalar()
            End Using
        End Function

        ' The values are bound to the ? marks in the order they were added, as OleDb does.
        Private Function Prepare() As SqliteCommand
            Dim command As New SqliteCommand(Jet.Translate(CommandText), Connection.Inner)
            For Each value In Parameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>
        ''' The name is dropped and nothing is returned, unlike OleDb, whose AddWithValue returns
        ''' the parameter it adds.
        ''' </summary>
        Public Sub AddWithValue(parameterName As String, value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Inner As SqliteDataReader

        Friend Sub New(inner As SqliteDataReader)
            Me.Inner = inner
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Inner(name)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Inner.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class
End Namespace
