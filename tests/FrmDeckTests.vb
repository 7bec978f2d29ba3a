''' <summary>
''' Drives the entry window FrmDeck through its default instance on the form thread, and checks both
''' its controls and the database behind it. Each test builds a fresh database with NewDatabase,
''' usually from Entries. It then opens the form with Open so its load code runs, and works the
''' buttons with PerformClick and the grid and boxes with ClickOn, Fill and SelectEntry. Replies to
''' message and input boxes are queued with AnswerNext before the click that raises them, and the
''' prompts shown are read back from Answered. Database state is checked with Query, whose expected
''' rows are the selected columns joined by |; the second class checks what closing the form does to
''' files.
''' </summary>
Public Class FrmDeckTests
    ''' <summary>
    ''' Dates stored with an entry are expected in this day.month.four-digit-year form with leading
    ''' zeros.
    ''' </summary>
    Private Shared ReadOnly Today As String = Date.Now.ToString("dd.MM.yyyy")

    Private Shared Function Open() As FrmDeck
        ' Show runs the form's load code, which reads the database, so each test calls NewDatabase
        ' before Open.
        Dim deck = Global.ixtarex.My.MyProject.Forms.FrmDeck
        deck.Show()
        Return deck
    End Function

    Private Shared Function Visible(deck As FrmDeck) As String()
        ' Rows the form has hidden are left out; column 1 holds the entry's name.
        Return deck.DGV1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    Private Shared Function Fields(deck As FrmDeck) As String()
        ' The five boxes in the order of the kennw columns anwendung, benutznam, kennw, sonst and
        ' kdnr, as Change_UpdatesTheEntrysRow pairs them; Fill takes the same order and needs at
        ' least five texts.
        Return {deck.tbAnw.Text, deck.tbBenutz.Text, deck.tbKennw.Text, deck.tbSonst.Text, deck.tbKdnr.Text}
    End Function

    Private Shared Sub Fill(deck As FrmDeck, ParamArray texts As String())
        deck.tbAnw.Text = texts(0)
        deck.tbBenutz.Text = texts(1)
        deck.tbKennw.Text = texts(2)
        deck.tbSonst.Text = texts(3)
        deck.tbKdnr.Text = texts(4)
    End Sub

    Private Shared Sub SelectEntry(deck As FrmDeck, name As String)
        ' Moves the current cell to the name of the first row that has it, then clicks the grid so
        ' the form's click handling runs for that row as for a user's click; First throws if no
        ' row has the name.
        deck.DGV1.CurrentCell = deck.DGV1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = name).Cells(1)
        ClickOn(deck.DGV1)
    End Sub

    <Fact>
    Sub Start_ShowsTheCurrentListInOrderAndSelectsTheRememberedEntry()
        OnFormThread(Sub()
                         ' As the assertions expect, Entries holds Amazon and bank in the current
                         ' list and Alt in the archive; lastkw names the entry to reselect, so
                         ' bank is current and loaded although Amazon sorts first.
                         NewDatabase(Entries & "update nutzer set lastkw = 'bank';")
                         Dim deck = Open()
                         Assert.Equal({"Amazon", "bank"}, Visible(deck))
                         Assert.Equal("bank", deck.DGV1.CurrentRow.Cells(1).Value)
                         Assert.Equal({"bank", "max", "geheim", "pin 1", "4711"}, Fields(deck))
                         Assert.Equal("Archiv", deck.CMDWeitere.Text)
                     End Sub)
    End Sub

    <Fact>
    Sub Start_WithoutARememberedEntrySelectsTheFirstAndStoresNothing()
        OnFormThread(Sub()
                         ' With an empty lastkw the first row, Amazon, is loaded, and the single
                         ' nutzer row must still show three empty columns, so loading alone writes
                         ' nothing back.
                         NewDatabase(Entries)
                         Dim deck = Open()
                         Assert.Equal({"Amazon", "moritz", "pw", "", ""}, Fields(deck))
                         Assert.Equal({"||"}, Query("select lastkw, lastliste, nutzer from nutzer"))
                     End Sub)
    End Sub

    <Fact>
    Sub Start_WithNoEntriesGoesIntoNewEntryMode_AndAClickIntoTheEmptyListLeavesDeleteWorking()
        OnFormThread(Sub()
                         NewDatabase()
                         Dim deck = Open()
                         ' No rows disable cmdNeu and set Neu. The click into the empty grid comes
                         ' before saving Post, and the empty kennw table afterwards shows the
                         ' delete still removed it.
                         Assert.Empty(deck.DGV1.Rows)
                         Assert.False(deck.cmdNeu.Enabled)
                         Assert.True(Neu)
                         ClickOn(deck.DGV1)
                         Fill(deck, "Post", "", "", "", "")
                         deck.cmdOK.PerformClick()
                         ' The Yes is queued before the delete click, whose confirmation box takes
                         ' it.
                         AnswerNext("Yes")
                         deck.cmdLösch.PerformClick()
                         Assert.Empty(Query("select * from kennw"))
                     End Sub)
    End Sub

    <Fact>
    Sub Start_WithEveryEntryArchivedGoesIntoNewEntryMode()
        OnFormThread(Sub()
                         ' The only row is archived ('n'), so the current list is empty; a save in
                         ' that mode inserts into the current list as 'j', leaves Alt alone, and
                         ' shows and selects the new row.
                         NewDatabase("insert into kennw (anwendung, häufig) values ('Alt', 'n');")
                         Dim deck = Open()
                         Assert.True(Neu)
                         Fill(deck, "Post", "", "", "", "")
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"Alt|n", "Post|j"}, Query("select anwendung, häufig from kennw order by anwendung"))
                         Assert.Equal({"Post"}, Visible(deck))
                         Assert.Equal("Post", deck.DGV1.CurrentRow.Cells(1).Value)
                     End Sub)
    End Sub

    <Fact>
    Sub Select_ShowsTheEntryAndStoresItAndTheList()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         ' The click on bank loads its fields and stores the entry and its list,
                         ' Grundliste for the current one, in the nutzer row.
                         SelectEntry(deck, "bank")
                         Assert.Equal({"bank", "max", "geheim", "pin 1", "4711"}, Fields(deck))
                         Assert.Equal({"bank|Grundliste"}, Query("select lastkw, lastliste from nutzer"))
                     End Sub)
    End Sub

    <Fact>
    Sub NewEntry_IsStoredWithTodaysDateListedInOrderAndSelected_AndCanBeChangedAtOnce()
        OnFormThread(Sub()
                         NewDatabase("insert into kennw (anwendung, häufig) values ('bank', 'j');")
                         Dim deck = Open()
                         deck.cmdNeu.PerformClick()
                         Fill(deck, "Auto", "ich", "kw", "mehr", "12")
                         deck.cmdOK.PerformClick()
                         ' The new row gets häufig 'j' and aktdatum Today; Auto sorts before bank
                         ' and becomes current.
                         Assert.Equal({"Auto|ich|kw|mehr|12|j|" & Today}, Query("select anwendung, benutznam, kennw, sonst, kdnr, häufig, aktdatum from kennw where anwendung = 'Auto'"))
                         Assert.Equal({"Auto", "bank"}, Visible(deck))
                         Assert.Equal("Auto", deck.DGV1.CurrentRow.Cells(1).Value)
                         deck.tbKennw.Text = "neu"
                         ' This second OK must update the row just inserted rather than insert
                         ' again, so the query finds a single Auto with the new password.
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"neu"}, Query("select kennw from kennw where anwendung = 'Auto'"))
                     End Sub)
    End Sub

    <Fact>
    Sub SeveralNewEntries_EmptyTheFieldsAfterEachSave()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         ' cmdMehrneu keeps the form in new-entry mode across saves: each OK
                         ' stores a row and empties all five boxes for the next.
                         deck.cmdMehrneu.PerformClick()
                         Fill(deck, "Erste", "a", "b", "c", "d")
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"", "", "", "", ""}, Fields(deck))
                         Fill(deck, "Zweite", "e", "f", "g", "h")
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"", "", "", "", ""}, Fields(deck))
                         Assert.Equal({"Erste", "Zweite"}, Query("select anwendung from kennw where anwendung in ('Erste', 'Zweite') order by anwendung"))
                     End Sub)
    End Sub

    <Fact>
    Sub Change_UpdatesTheEntrysRow()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         SelectEntry(deck, "bank")
                         Fill(deck, "bank", "maxi", "neu", "pin 2", "4712")
                         ' An OK on a selected entry updates its row, date included, and the
                         ' grid's column 2 cell follows.
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"bank|maxi|neu|pin 2|4712|j|" & Today}, Query("select anwendung, benutznam, kennw, sonst, kdnr, häufig, aktdatum from kennw where anwendung = 'bank'"))
                         Assert.Equal("maxi", deck.DGV1.CurrentRow.Cells(2).Value)
                         ' Renaming to Ab re-sorts it ahead of Amazon, keeps it current and
                         ' rewrites lastkw to the new name.
                         deck.tbAnw.Text = "Ab"
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"Ab", "Amazon"}, Visible(deck))
                         Assert.Equal("Ab", deck.DGV1.CurrentRow.Cells(1).Value)
                         Assert.Equal({"Ab"}, Query("select lastkw from nutzer"))
                     End Sub)
    End Sub

    <Fact>
    Sub Delete_AsksAndDeletesOnlyOnYes()
        OnFormThread(Sub()
                         ' An archived row also named bank checks that delete removes only the
                         ' current list's row.
                         NewDatabase(Entries & "insert into kennw (anwendung, benutznam, häufig) values ('bank', 'alt', 'n');")
                         Dim deck = Open()
                         SelectEntry(deck, "bank")
                         AnswerNext("No")
                         deck.cmdLösch.PerformClick()
                         Assert.Equal("Wollen Sie 'bank' wirklich löschen?", Answered.Last())
                         Assert.Equal({"Amazon", "bank"}, Visible(deck))
                         AnswerNext("Yes")
                         ' Yes removes the current bank but keeps the archived one; the grid then
                         ' holds only Amazon, which the next Yes deletes.
                         deck.cmdLösch.PerformClick()
                         Assert.Equal({"Amazon"}, Visible(deck))
                         Assert.Equal({"Alt|ute", "Amazon|moritz", "bank|alt"}, Query("select anwendung, benutznam from kennw order by anwendung"))
                         AnswerNext("Yes")
                         deck.cmdLösch.PerformClick()
                         Assert.Equal({"Alt", "bank"}, Query("select anwendung from kennw order by anwendung"))
                         ' With the current list empty Neu is set, and the archive still lists Alt
                         ' and bank, with Alt loaded.
                         Assert.True(Neu)
                         deck.CMDWeitere.PerformClick()
                         Assert.Equal({"Alt", "bank"}, Visible(deck))
                         Assert.Equal("Alt", deck.tbAnw.Text)
                     End Sub)
    End Sub

    <Fact>
    Sub DeleteAll_EmptiesTheTableAndTheList()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         AnswerNext("Yes")
                         ' One Yes empties all of kennw, archived Alt included, and the grid, and
                         ' disables cmdNeu as at a start with no entries.
                         deck.cmdAllLösch.PerformClick()
                         Assert.Empty(Query("select * from kennw"))
                         Assert.Empty(deck.DGV1.Rows)
                         Assert.False(deck.cmdNeu.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Sub Copy_PutsTheClickedFieldOnTheClipboard()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         ' At start Amazon is loaded, so the password box holds pw; the click
                         ' makes it the field that cmdKop copies.
                         ClickOn(deck.tbKennw)
                         deck.cmdKop.PerformClick()
                         Assert.Equal("pw", Clipboard.GetText())
                     End Sub)
    End Sub

    <Fact>
    Sub SwitchLists_ShowsTheArchiveAndTheCurrentListAgain()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         ' CMDWeitere toggles between the lists, and its caption names the other
                         ' one: aktuelle while the archive shows, Archiv while the current list
                         ' shows.
                         deck.CMDWeitere.PerformClick()
                         Assert.Equal({"Alt"}, Visible(deck))
                         Assert.Equal("Alt", deck.tbAnw.Text)
                         Assert.Equal("aktuelle", deck.CMDWeitere.Text)
                         deck.CMDWeitere.PerformClick()
                         Assert.Equal({"Amazon", "bank"}, Visible(deck))
                         Assert.Equal("Archiv", deck.CMDWeitere.Text)
                         ' Back in the current list the first entry is reloaded, and saving an
                         ' edit keeps its häufig at 'j' and leaves Alt untouched.
                         Assert.Equal({"Amazon", "moritz", "pw", "", ""}, Fields(deck))
                         deck.tbBenutz.Text = "anna"
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"Alt|ute|n", "Amazon|anna|j"}, Query("select anwendung, benutznam, häufig from kennw where anwendung like 'A%' order by anwendung"))
                     End Sub)
    End Sub

    <Fact>
    Sub SwitchLists_ToAnEmptyArchiveGoesIntoNewEntryMode()
        OnFormThread(Sub()
                         NewDatabase("insert into kennw (anwendung, häufig) values ('Amazon', 'j');")
                         Dim deck = Open()
                         ' With only Amazon the archive is empty; after the switch and a click
                         ' into the empty grid the boxes are blank, and the saved Post goes into
                         ' the list shown, so it gets 'n'.
                         deck.CMDWeitere.PerformClick()
                         ClickOn(deck.DGV1)
                         Assert.Equal({"", "", "", "", ""}, Fields(deck))
                         Fill(deck, "Post", "", "", "", "")
                         deck.cmdOK.PerformClick()
                         Assert.Equal({"Amazon|j", "Post|n"}, Query("select anwendung, häufig from kennw order by anwendung"))
                         Assert.Equal({"Post"}, Visible(deck))
                     End Sub)
    End Sub

    <Fact>
    Sub Move_TakesAnEntryToTheArchiveAndBack()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         SelectEntry(deck, "bank")
                         ' CMDverschieb flips häufig of the current entry, drops it from the shown
                         ' list and loads the first remaining row.
                         deck.CMDverschieb.PerformClick()
                         Assert.Equal({"Amazon"}, Visible(deck))
                         Assert.Equal("Amazon", deck.tbAnw.Text)
                         Assert.Equal({"n"}, Query("select häufig from kennw where anwendung = 'bank'"))
                         deck.CMDWeitere.PerformClick()
                         SelectEntry(deck, "bank")
                         deck.CMDverschieb.PerformClick()
                         Assert.Equal({"Alt"}, Visible(deck))
                         Assert.Equal({"j"}, Query("select häufig from kennw where anwendung = 'bank'"))
                         AnswerNext("OK")
                         ' Moving Alt, the archive's last row, empties the list and the boxes;
                         ' Answered stays empty, so no message box comes up although an OK was
                         ' queued.
                         deck.CMDverschieb.PerformClick()
                         Assert.Empty(Answered)
                         Assert.Equal({"j"}, Query("select häufig from kennw where anwendung = 'Alt'"))
                         Assert.Equal({"", "", "", "", ""}, Fields(deck))
                     End Sub)
    End Sub

    <Fact>
    Sub Version_ShowsTheVersionFromNutzer()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         ' The message box that shows the version from the nutzer row takes the
                         ' queued OK.
                         AnswerNext("OK")
                         deck.ToolStripButtonInfo.PerformClick()
                         Assert.Equal("Version vom 14.12.2026", Answered.Last())
                     End Sub)
    End Sub

    <Fact>
    Sub Administration_IgnoresAnEmptyAnswerRefusesAWrongOneAndShowsThePasswordForTheRightOne()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         ' An empty reply leads to no further box, so Answered holds the one
                         ' prompt.
                         AnswerNext("OK", "")
                         deck.ToolStripButtonAdmin.PerformClick()
                         Assert.Equal(1, Answered.Count)
                         ' A wrong or right reply is followed by a message box, which the extra OK
                         ' is queued for, showing the error or the database password.
                         AnswerNext("OK", "falsch")
                         AnswerNext("OK")
                         deck.ToolStripButtonAdmin.PerformClick()
                         Assert.Equal("Falsches Kennwort", Answered.Last())
                         AnswerNext("OK", "<ADMIN_PASSWORD>")
                         AnswerNext("OK")
                         deck.ToolStripButtonAdmin.PerformClick()
                         Assert.Equal("<DB_PASSWORD>", Answered.Last())
                     End Sub)
    End Sub

    <Fact>
    Sub EnterUser_UpdatesNutzerOrInsertsIntoAnEmptyTable()
        OnFormThread(Sub()
                         NewDatabase(Entries)
                         Dim deck = Open()
                         AnswerNext("OK", "Erika")
                         ' The name goes into the existing nutzer row with its version kept.
                         deck.BenutzerEingebenToolStripMenuItem.PerformClick()
                         Assert.Equal({"Erika|14.12.2026"}, Query("select nutzer, version from nutzer"))
                         ' Query runs statements too; with nutzer emptied, the same menu inserts a
                         ' row instead, and the Nutzer variable follows the name entered.
                         Query("delete from nutzer")
                         AnswerNext("OK", "Hans")
                         deck.BenutzerEingebenToolStripMenuItem.PerformClick()
                         Assert.Equal({"Hans"}, Query("select nutzer from nutzer"))
                         Assert.Equal("Hans", Nutzer)
                     End Sub)
    End Sub
End Class

Public Class FrmDeckClosingTests
    ''' <summary>
    ''' The Shell32 used here saves a link as plain text, so the tests read its Path= line back.
    ''' </summary>
    Private Shared ReadOnly Link As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\zendedor-Zahlen.lnk"

    <Fact>
    Sub Closing_ReplacesZahlenStartWithTheNewOneAndMakesTheDesktopLink()
        OnFormThread(Sub()
                         NewDatabase()
                         ' A ZahlenStart.exe waiting in Temp must replace the one beside it and
                         ' leave Temp, and the old desktop link is rewritten to point at zendedor
                         ' - Zahlen.exe.
                         IO.File.WriteAllText("C:\zendedor - Zahlen\ZahlenStart.exe", "alt")
                         IO.File.WriteAllText("C:\zendedor - Zahlen\Temp\ZahlenStart.exe", "neu")
                         IO.File.WriteAllText(Link, "alter Link")
                         Global.ixtarex.My.MyProject.Forms.FrmDeck.Show()
                         Global.ixtarex.My.MyProject.Forms.FrmDeck.Close()
                         Assert.Equal("neu", IO.File.ReadAllText("C:\zendedor - Zahlen\ZahlenStart.exe"))
                         Assert.False(IO.File.Exists("C:\zendedor - Zahlen\Temp\ZahlenStart.exe"))
                         Assert.Contains("Path=C:\zendedor - Zahlen\zendedor - Zahlen.exe", IO.File.ReadAllLines(Link))
                         ' Deleting the link keeps it from reaching a later test.
                         IO.File.Delete(Link)
                     End Sub)
    End Sub

    <Fact>
    Sub Closing_WithoutANewZahlenStartChangesNothing()
        OnFormThread(Sub()
                         NewDatabase()
                         ' The link is deleted first, which does not fail when it is missing; with
                         ' no copy in Temp, closing must leave ZahlenStart.exe as it was and
                         ' create no link.
                         IO.File.Delete(Link)
                         IO.File.WriteAllText("C:\zendedor - Zahlen\ZahlenStart.exe", "alt")
                         Global.ixtarex.My.MyProject.Forms.FrmDeck.Show()
                         Global.ixtarex.My.MyProject.Forms.FrmDeck.Close()
                         Assert.Equal("alt", IO.File.ReadAllText("C:\zendedor - Zahlen\ZahlenStart.exe"))
                         Assert.False(IO.File.Exists(Link))
                     End Sub)
    End Sub
End Class
