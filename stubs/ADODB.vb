' Stand-in for the ADODB COM library (not on Mono): a connection to the SQLite file that stands for
' the Jet database, through OleDb.vb, and a recordset that reads a query's field names and row count.
Namespace Global.ADODB
    Public Enum CursorLocationEnum
        adUseClient
    End Enum

    Public Enum ConnectModeEnum
        adModeShareDenyNone
    End Enum

    Public Enum CursorTypeEnum
        adOpenKeyset
    End Enum

    Public Enum LockTypeEnum
        adLockOptimistic
    End Enum

    Public Class Connection
        Friend ReadOnly Inner As New OleDb.OleDbConnection
        ''' <summary>
        ''' Provider, CursorLocation and Mode are stored but unused, unlike ADODB, which opens the
        ''' provider named by Provider.
        ''' </summary>
        Public Property Provider As String
        Public Property CursorLocation As CursorLocationEnum
        Public Property Mode As ConnectModeEnum

        Public Property ConnectionString As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(value As String)
                Inner.ConnectionString = value
            End Set
        End Property

        Public Sub Open(Optional connectionString As String = Nothing)
            If connectionString IsNot Nothing Then Me.ConnectionString = connectionString
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class Field
        Public Property Name As String
    End Class

    Public Class Recordset
        Public Property ActiveConnection As Connection
        Public Property CursorType As CursorTypeEnum
        Public Property LockType As LockTypeEnum
        Public ReadOnly Property Fields As New List(Of Field)
        Public Property RecordCount As Integer

        ''' <summary>
        ''' cursorType, lockType and options are ignored here, whereas ADODB opens the cursor and
        ''' lock they name.
        ''' </summary>
        Public Sub Open(source As String, activeConnection As Connection, cursorType As CursorTypeEnum, lockType As LockTypeEnum, options As Integer)
            Me.ActiveConnection = activeConnection
            Fields.Clear()
            RecordCount = 0
            Using command As New SqliteCommand(Jet.Translate(source), activeConnection.Inner.Inner), reader = command.ExecuteReader()
                For i = 0 To reader.FieldCount - 1
                    Fields.Add(New Field With {.Name = reader.GetName(i)})
                Next
                While reader.Read()
                    RecordCount += 1
                End While
            End Using
        End Sub

        Public Sub Close()
            Fields.Clear()
        End Sub
    End Class
End Namespace
