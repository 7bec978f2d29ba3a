''' <summary>
''' Shared state and helpers for working on an Access (Jet) database whose path is in aktDB, plus a
''' shell-link helper. Tableprüf fills Tabs and tabAnz with the database's table names. Table_exists
''' then looks up aktTab in Tabs, so Tableprüf must run first. Spaltennamen_auslesen reads the
''' column names of aktTab into SpaNam and sets spaltanz and rowanz. NeueSpalte adds a text column
''' aktCol to aktTab, so aktDB, aktTab and aktCol must be set before these calls. The loop counter i
''' is the public module field, so every routine here overwrites it.
''' </summary>
Module Module1
    Public i As Integer
    Public reader As OleDb.OleDbDataReader
    Public findpath As String
    Public Tabname As String
    Public Meldung As String
    Public Neu As Boolean
    Public Start As Boolean
    Public smaktdb As String
    Public row As String
    Public zielpfad As String
    Public bSkipSystemTables As Boolean 'soll Table MSys... übersprungen werden oder nicht?
    Public sender As Object
    Public e As System.EventArgs
    Public rowanz As Integer 'gesamtzahl reihen
    Public lastKw As String
    Public lastListe As String
    Public dbhandle As String
    Public TBs As System.Windows.Forms.TextBox
    Public oTablelist As Object
    Public Nutzer As String
    Public Anwendungspfad As String
    Public Anzahl As Integer
    Public Anw As String
    Public Nutznam As String
    Public KW As String
    Public Sonst As String
    Public Kdnr As String
    Public rowmerker As Int32
    Public tableexists As Boolean
    Public Index As Integer
    Public merkIndex As Integer
    Public merkAnw As String
    Public Mehrneu As Boolean
    Public häufig As String
    Public AktDatum As String
    Public Version As String
    Public con As New OleDb.OleDbConnection
    Public cmd As New OleDb.OleDbCommand
    Public tabAnz As Integer
    Public spaltanz As Integer 'im laufen der Routine 0 bis 255!
    ''' <summary>
    ''' Spaltennamen_auslesen replaces this array with 256 slots, so its size here only holds until
    ''' that first call.
    ''' </summary>
    Public SpaNam(100) As String
    Public Tabs(99) As String 'in neuer Tabelle gefundene tabellennamen
    Public aktDB As String 'Pfad/Name einer existierenden DB, dessen Struktur comprimiert werden soll
    Public aktTab As String
    Public aktCol As String
    Public db As ADOX.Catalog
    Public table As ADOX.Table
    Public column As ADOX.Column
    Public idx As ADOX.Index
    Public relation As ADOX.Key
    Public oConn As ADODB.Connection
    Public oTable As ADOX.Table
    Public Sub NeueSpalte()
        Dim oADOXCat As ADOX.Catalog
        Dim sConnStr As String
        ' The Jet 4.0 provider opens the database file named by aktDB.
        sConnStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & aktDB
        oConn = New ADODB.Connection()
        oConn.Open(sConnStr)
        Try
            oADOXCat = New ADOX.Catalog()
            oADOXCat.ActiveConnection = oConn
            ' If aktTab is not in the catalog, this throws; Finally still closes the connection,
            ' and the exception goes to the caller.
            oTable = oADOXCat.Tables(aktTab)
            column = New ADOX.Column
            With column
                .ParentCatalog = oADOXCat
                .Name = aktCol
                ' The column is Unicode text of up to 255 characters and nullable, so existing
                ' rows can take it without a value.
                .Type = ADOX.DataTypeEnum.adVarWChar
                .DefinedSize = 255
                .Properties("Nullable").Value = True
            End With 'columnm
            oTable.Columns.Append(column, ADOX.DataTypeEnum.adVarWChar)
        Finally
            oConn.Close()
        End Try

        ' The references are released only after a successful append, because an exception skips
        ' these lines.
        oTable = Nothing
        oADOXCat = Nothing
    End Sub
    Friend Sub Tableprüf() 'Namen der gefundenen Tabellen einlesen
        bSkipSystemTables = True 'System-tabellen "MSys" überspringen?
        Dim tabNam As New ArrayList
        Dim con As OleDb.OleDbConnection = Nothing
        ' All 100 slots are cleared so names from an earlier database do not remain, since
        ' Table_exists scans every slot.
        For i = 0 To 99
            Tabs(i) = ""
        Next
        i = 0
        tabAnz = 0 'gefundene anzahl der verwendbaren Tabellen
        Try
            Dim sConnStr As String
            sConnStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & aktDB
            con = New OleDb.OleDbConnection(sConnStr)
            con.Open()
            Dim tbl As System.Data.DataTable = con.GetSchema("Tables")
            For Each row As System.Data.DataRow In tbl.Rows
                ' bSkipSystemTables is set True above, so only rows whose TABLE_TYPE is "TABLE"
                ' are kept, and views and system tables are dropped.
                If (Not bSkipSystemTables) OrElse row("TABLE_TYPE").ToString() = "TABLE" Then
                    ' Tabs holds 100 names (0 to 99). A 101st matching table throws, which ends in
                    ' the Catch message with the first 100 names kept.
                    Tabs(i) = row("TABLE_NAME").ToString() 'ewm Tabellenname eintragen
                    i = i + 1
                    tabAnz = tabAnz + 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Fehler beim Ermitteln der Access-Tabellen!" & Environment.NewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If con IsNot Nothing Then con.Close()
        End Try
    End Sub
    Friend Sub Table_exists()
        tableexists = False
        For i = 0 To 99
            ' The match uses =, so with the default binary compare the name must match exactly,
            ' including case.
            If aktTab = Tabs(i) Then
                tableexists = True
                Exit For
            End If
        Next
    End Sub
    Public Sub Spaltennamen_auslesen()
        Dim oConnection As New ADODB.Connection
        Dim oRs As New ADODB.Recordset
        ' 256 slots (0 to 255) cover Jet's limit of 255 fields per table.
        SpaNam = New String(255) {}  'internes speicherfeld neu dimmen (Jet: bis 255 Felder)
        spaltanz = 0
        Dim ConnString As String
        Dim SQLString As String
        ConnString = "Data Source=" & aktDB
        oConnection.Provider = "Microsoft.Jet.OLEDB.4.0;"
        oConnection.ConnectionString = ConnString
        ' A client-side cursor lets RecordCount return the real number of rows instead of -1.
        oConnection.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        oConnection.Mode = ADODB.ConnectModeEnum.adModeShareDenyNone
        ' Closing brackets in the name are doubled for the bracketed identifier, so "a]b" becomes
        ' "[a]]b]".
        SQLString = "SELECT * FROM [" & Replace(aktTab, "]", "]]") & "]"
        oConnection.Open()
        oRs.ActiveConnection = oConnection
        oRs.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        oRs.LockType = ADODB.LockTypeEnum.adLockOptimistic
        Try
            oRs.Open(SQLString, oConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
        Catch ex As Exception
            ' After the message, End stops the whole application, not just this routine.
            MessageBox.Show(ex.Message)
            End
        End Try
        'Anzahl der Felder feststellen für counting oRs.size
        For i = 0 To oRs.Fields.Count - 1
            SpaNam(i) = oRs.Fields(i).Name 'eine der Eigenschaften eines Fields-Objekts
        Next
        spaltanz = oRs.Fields.Count
        rowanz = oRs.RecordCount
        oRs.Close()
        oConnection.Close()
    End Sub
    Function CreateShortcut(sLinkFile As String, sTargetFile As String, Optional sArguments As String = "",
                        Optional sDescription As String = "", Optional sWorkingDir As String = "") As Boolean
        Try
            Dim oShell As New Shell32.Shell, sDir As String, sLink As String, oLink As Shell32.ShellLinkObject
            ' The path is split at its last backslash, so "C:\x\app.lnk" gives folder "C:\x" and
            ' name "app.lnk". A path without a backslash makes Substring throw, and the function
            ' returns False.
            sDir = sLinkFile.Substring(0, sLinkFile.LastIndexOf("\"))
            sLink = sLinkFile.Substring(sLinkFile.LastIndexOf("\") + 1)
            ' An empty file is created first so the shell folder can find the item and open it as
            ' a link.
            IO.File.Create(sLinkFile).Close()
            oLink = oShell.NameSpace(sDir).Items.Item(sLink).GetLink

            If sArguments.Length > 0 Then oLink.Arguments = sArguments
            If sDescription.Length > 0 Then oLink.Description = sDescription
            If sWorkingDir.Length > 0 Then oLink.WorkingDirectory = sWorkingDir

            oLink.Path = sTargetFile
            oLink.Save()
            oLink = Nothing
            Return True
        Catch ex As Exception
            ' On any failure the partly created link file is removed before returning False.
            If IO.File.Exists(sLinkFile) Then IO.File.Delete(sLinkFile)
            Return False
        End Try
    End Function
End Module
