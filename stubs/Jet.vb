' Stand-in for the Jet database engine: a Jet database file is an SQLite file here, opened through
' Mono.Data.Sqlite, and the Jet SQL that the program gives is put into SQLite's words.
Imports System.Text.RegularExpressions

Friend Module Jet
    ' Opens the file named by Data Source, as the path stands; the database password is not checked.
    Friend Function Open(connectionString As String) As SqliteConnection
        Dim settings As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
        Dim file = CStr(settings("Data Source"))
        If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Die Datei '" & file & "' wurde nicht gefunden.", file)
        Dim connection As New SqliteConnection("Data Source=" & file)
        connection.Open()
        Return connection
    End Function

    Friend Function Translate(sql As String) As String
        sql = Regex.Replace(sql, "^\s*delete\s+\*\s+from", "delete from", RegexOptions.IgnoreCase)
        Return Regex.Replace(sql, "@@identity", "last_insert_rowid()", RegexOptions.IgnoreCase)
    End Function
End Module
