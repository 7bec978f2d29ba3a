' Stand-in for the ADOX COM library (not on Mono): the catalog of the SQLite file that stands for
' the Jet database, reached through an ADODB.Connection of ADODB.vb and the commands of OleDb.vb.
Namespace Global.ADOX
    Public Enum DataTypeEnum
        adVarWChar
    End Enum

    Public Class Catalog
        Public Property ActiveConnection As ADODB.Connection

        ' A name that is not among the database's tables is an error, as with Jet.
        Public ReadOnly Property Tables(name As String) As Table
            Get
                Dim command As New OleDb.OleDbCommand With {.Connection = ActiveConnection.Inner, .CommandText = "select count(*) from sqlite_master where type = 'table' and name = ?"}
                command.Parameters.AddWithValue("?", name)
                If CLng(command.ExecuteScalar()) = 0 Then Throw New ArgumentException("Die Tabelle '" & name & "' ist nicht in der Auflistung.")
                Return New Table With {.Name = name, .Catalog = Me}
            End Get
        End Property
    End Class

    Public Class Table
        Friend Catalog As Catalog
        Public Property Name As String

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns With {.Table = Me}
            End Get
        End Property
    End Class

    Public Class Columns
        Friend Table As Table

        ' Adds the column to the table in the database file; text compares without regard to case,
        ' as in Jet.
        Public Sub Append(column As Column, type As DataTypeEnum)
            Dim sql = "alter table [" & Table.Name.Replace("]", "]]") & "] add column [" & column.Name.Replace("]", "]]") & "] varchar(" & column.DefinedSize & ") collate nocase"
            If Equals(column.Properties("Nullable").Value, False) Then sql &= " not null"
            Dim command As New OleDb.OleDbCommand With {.Connection = Table.Catalog.ActiveConnection.Inner, .CommandText = sql}
            command.ExecuteNonQuery()
        End Sub
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Column
        Private ReadOnly PropertyList As New Dictionary(Of String, [Property])
        Public Property ParentCatalog As Catalog
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property DefinedSize As Integer

        Public ReadOnly Property Properties(name As String) As [Property]
            Get
                If Not PropertyList.ContainsKey(name) Then PropertyList(name) = New [Property]
                Return PropertyList(name)
            End Get
        End Property
    End Class

    ' Module1 declares these and uses them no further.
    Public Class Index
    End Class

    Public Class Key
    End Class
End Namespace
