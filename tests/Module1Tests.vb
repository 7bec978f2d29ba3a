''' <summary>
''' Tests the module's table and column routines on a fresh database built from the shipped schema.
''' Each test sets the shared globals the routines read (aktDB, aktTab, aktCol) and then checks the
''' globals and tables they leave behind.
''' </summary>
Public Class Module1Tests
    <Fact>
    Sub NeueSpalte_AddsANullableTextColumnOf255Characters()
        NewDatabase()
        aktDB = DatabaseFile
        aktTab = "kennw"
        aktCol = "bemerkung"
        NeueSpalte()
        ' The new column is taken as the last row of the table info, so it must come after the
        ' existing columns; a notnull value of 0 means nulls are allowed.
        Assert.Equal("bemerkung|varchar(255)|0", Query("select name, lower(type), ""notnull"" from pragma_table_info('kennw')").Last())
    End Sub

    <Fact>
    Sub Tableprüf_ReadsTheOwnTablesAndTableExistsFindsThem()
        NewDatabase()
        aktDB = DatabaseFile
        Tableprüf()
        Assert.Equal(2, tabAnz)
        Assert.Equal({"nutzer", "kennw", ""}, Tabs.Take(3))
        aktTab = "kennw"
        Table_exists()
        Assert.True(tableexists)
        ' This table exists in the file, but Tableprüf did not list it, so Table_exists reports it
        ' missing.
        aktTab = "sqlite_sequence"
        Table_exists()
        Assert.False(tableexists)
    End Sub

    <Fact>
    Sub Tableprüf_OnADatabaseItCannotReadShowsTheErrorAndForgetsTheLastTables()
        OnFormThread(Sub()
                         NewDatabase()
                         aktDB = DatabaseFile
                         Tableprüf()
                         aktDB = "fehlt.mdb"
                         ' The error box is modal and blocks Tableprüf, so the answer must be
                         ' scheduled before the call.
                         AnswerNext("OK")
                         Tableprüf()
                         Assert.StartsWith("Fehler beim Ermitteln der Access-Tabellen!" & Environment.NewLine, Answered.Single())
                         ' The failed read resets the count to zero, so kennw, which was found by
                         ' the first call, is no longer found.
                         Assert.Equal(0, tabAnz)
                         aktTab = "kennw"
                         Table_exists()
                         Assert.False(tableexists)
                     End Sub)
    End Sub

    <Fact>
    Sub Spaltennamen_auslesen_ReadsTheColumnNamesAndTheRowCount()
        NewDatabase("insert into kennw (anwendung) values ('a'), ('b');
            create table breit (" & String.Join(", ", Enumerable.Range(0, 102).Select(Function(n) "f" & n)) & ");")
        aktDB = DatabaseFile
        aktTab = "kennw"
        Spaltennamen_auslesen()
        Assert.Equal(8, spaltanz)
        Assert.Equal({"auto", "anwendung", "benutznam", "kennw", "sonst", "kdnr", "häufig", "aktdatum", Nothing}, SpaNam.Take(9))
        Assert.Equal(2, rowanz)
        aktTab = "breit"
        Spaltennamen_auslesen()
        Assert.Equal(102, spaltanz)
        Assert.Equal("f101", SpaNam(101))
    End Sub

    <Fact>
    Sub CreateShortcut_WritesTheLinkOrGivesFalseWithoutABackslash()
        Dim folder = NewDatabase()
        Assert.True(CreateShortcut(folder & "\ziel.lnk", "C:\ziel.exe", "-a", "Ziel", "C:\"))
        Assert.Equal({"Path=C:\ziel.exe", "Arguments=-a", "Description=Ziel", "WorkingDirectory=C:\"}, IO.File.ReadAllLines(folder & "\ziel.lnk"))
        ' A path without a backslash returns False and writes no file.
        Assert.False(CreateShortcut("ziel.lnk", "C:\ziel.exe"))
        Assert.False(IO.File.Exists("ziel.lnk"))
    End Sub
End Class
