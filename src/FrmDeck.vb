''' <summary>
''' Keeps records of application logins (name, user, password, other info, customer number) in a Jet
''' database file and lets the user browse, add, edit, archive and delete them on one grid form. All
''' kennw rows are loaded into DGV1 at once, and the häufig column ('j' or 'n') decides which rows
''' are visible, so the current list and the archive are the same grid with rows shown or hidden,
''' while lastListe records which view is active. Clicking a row copies it into the text boxes and
''' stores its grid index and auto id in rowmerker and merkIndex, which the save, move and delete
''' handlers then use, so DGV1_Click must run before those. The shared flags Neu, Mehrneu and Start
''' decide whether OK inserts or updates, whether a blank entry follows a save, and whether a
''' selection is written back to the nutzer table. Each database step sets the connection string,
''' opens the shared con, runs cmd and closes con again.
''' </summary>
Public Class FrmDeck
    Private Sub FrmDeck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Fenster jetzt korrekt platzieren'
        Me.Left = 0
        Me.Top = 0
        Me.BringToFront()
        'Verzeichnis ermitteln'
        Anwendungspfad = "C:\zendedor - Zahlen\"
        ' The fixed folder above is the default; only when the executable sits under a \Debug\
        ' folder is the path replaced with the executable's own directory.
        row = Application.ExecutablePath
        If row.Contains("\Debug\") Then
            ' Scans backwards for the last backslash and keeps everything up to and including it,
            ' so "C:\p\bin\Debug\app.exe" gives "C:\p\bin\Debug\" and the "daten\zhl.mdb" suffix
            ' can be appended directly.
            For i = row.Length - 1 To 1 Step -1
                If row.Substring(i, 1) = "\" Then
                    Anwendungspfad = row.Substring(0, i + 1)
                    Exit For
                End If
            Next
        End If

        '############ Admin-Daten lesen #####################
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb; Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con
        ' Open sits outside the Try, so a missing or locked database file raises an exception here
        ' that this handler does not catch.
        con.Open()
        cmd.CommandText = "Select * from nutzer"
        Dim c As Exception
        Try
            reader = cmd.ExecuteReader
            ' Each row overwrites the three values, so if nutzer holds several rows the last one
            ' read wins; with no rows they keep their previous values.
            While reader.Read
                Nutzer = reader("nutzer").ToString
                lastKw = reader("lastkw").ToString
                Version = reader("version").ToString
            End While
            reader.Close()
            con.Close()
        Catch c
            MessageBox.Show(c.Message)
            con.Close()
        End Try
        ' Must be set before Kennwörter_einlesen, because DGV1_Click uses lastListe for the move
        ' button's tooltip and writes it back to nutzer.
        lastListe = "Grundliste"
        Call Kennwörter_einlesen()
        CMDWeitere.Text = "Archiv"
        'abschliessende Initialisierungen'
        DGV1.Columns(1).Width = 180
    End Sub

    ''' <summary>
    ''' Reloads every kennw record into the grid, resets the edit flags and text boxes, shows only
    ''' rows with häufig "j", and then selects the entry named in lastKw, the first visible entry,
    ''' or switches to new-entry mode when nothing is visible.
    ''' </summary>
    Private Sub Kennwörter_einlesen()
        '################ bisherige Kennwörter einlesen ##################################
        DGV1.Rows.Clear()
        DGV1.Refresh()
        tbAnw.Text = ""
        tbBenutz.Text = ""
        tbKdnr.Text = ""
        tbKennw.Text = ""
        tbSonst.Text = ""
        Neu = False
        Mehrneu = False
        ' Mehrneu is reset here, so switching back to the current list ends a run of consecutive
        ' new entries.
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb; Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con
        con.Open()
        cmd.CommandText = "Select * from kennw order by anwendung asc"
        Dim c As Exception
        Try
            reader = cmd.ExecuteReader
            While reader.Read
                Index = CType(reader("auto"), Integer)
                Anw = reader("anwendung").ToString
                Nutznam = reader("benutznam").ToString
                KW = reader("kennw").ToString
                Sonst = reader("sonst").ToString
                Kdnr = reader("kdnr").ToString
                häufig = reader("häufig").ToString
                AktDatum = reader("aktdatum").ToString
                ' Column order in the grid is fixed by this call: 0 auto id, 1 name, 2 user, 3
                ' password, 4 other, 5 customer number, 6 häufig, 7 date; every other method reads
                ' cells by these indexes.
                DGV1.Rows.Add(Index, Anw, Nutznam, KW, Sonst, Kdnr, häufig, AktDatum)
                ' Only "j" rows are visible after loading; every other value, including an empty
                ' häufig, is hidden and shows up only in the archive view.
                If häufig = "j" Then
                    DGV1.Rows(DGV1.Rows.Count - 1).Visible = True
                Else
                    DGV1.Rows(DGV1.Rows.Count - 1).Visible = False
                End If
            End While
            reader.Close()
            con.Close()
        Catch c
            MessageBox.Show(c.Message)
            con.Close()
            Exit Sub
        End Try
        'eigentliche Anzeige vorbereiten
        If DGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) > 0 Then
            If lastKw IsNot Nothing Then
                If lastKw.Length > 0 Then
                    For i = 0 To DGV1.RowCount - 1
                        ' A row is chosen only if its name equals lastKw and it is visible, so a
                        ' remembered entry that now sits in the archive is skipped.
                        If DGV1.Item(1, i).Value.ToString = lastKw And DGV1.Rows(i).Visible = True Then
                            DGV1.CurrentCell = DGV1.Rows(i).Cells(1)
                            Call DGV1_Click(sender, e)
                            Exit For
                        End If
                    Next
                End If
                ' tbAnw was cleared above, so it stays empty only when no matching row was
                ' clicked; the first visible row is then used instead.
                If tbAnw.Text = "" Then 'lastKw nicht sichtbar: ersten sichtbaren Eintrag wählen
                    For i = 0 To DGV1.RowCount - 1
                        If DGV1.Rows(i).Visible = True Then
                            DGV1.CurrentCell = DGV1.Rows(i).Cells(1)
                            ' Start makes the next DGV1_Click skip writing lastkw and lastliste
                            ' back to nutzer; DGV1_Click resets it afterwards.
                            Start = True
                            Call DGV1_Click(sender, e)
                            Exit For
                        End If
                    Next
                End If
            End If
        Else
            Call CmdNeu_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Switches the grid to the archive view by showing only rows whose column 6 is "n" and
    ''' selecting the first of them, or by entering new-entry mode when none exist.
    ''' </summary>
    Private Sub WeitereKennw()
        If DGV1.RowCount > 0 Then
            'alle Rows bis auf die sichtbar haltenden unsichtbar machen'
            For i = 0 To DGV1.RowCount - 1
                If DGV1.Item(6, i).Value.ToString = "n" Then
                    DGV1.Rows(i).Visible = True
                Else
                    DGV1.Rows(i).Visible = False
                End If
            Next
            For i = 0 To DGV1.RowCount - 1
                If DGV1.Rows(i).Visible = True Then
                    DGV1.CurrentCell = DGV1.Rows(i).Cells(1)
                    ' Clearing lastListe before the click gives the move button the "in aktuelle
                    ' verschieben" tooltip and stores an empty lastliste; the caller sets
                    ' "weitere" only after this method returns.
                    lastListe = ""
                    Call DGV1_Click(sender, e)
                    Exit For
                End If
            Next
            If DGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) = 0 Then Call CmdNeu_Click(sender, e)
        Else
            Call CmdNeu_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies the current row into the text boxes, remembers its index and id, enables move and
    ''' delete, and stores the selected name and list in nutzer unless Start is set.
    ''' </summary>
    Private Sub DGV1_Click(sender As Object, e As EventArgs) Handles DGV1.Click
        ' With no visible rows there is nothing to edit, so delete and move are disabled and the
        ' stored row index is left as it was.
        If DGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) = 0 Then
            cmdLösch.Enabled = False
            CMDverschieb.Enabled = False
            Exit Sub
        End If
        rowmerker = DGV1.CurrentRow.Index
        ' merkIndex is the database key (auto) that save, move and delete use in their where
        ' clauses; rowmerker is only the grid position and changes after sorting.
        merkIndex = CType(DGV1.Item(0, rowmerker).Value, Integer)
        tbAnw.Text = DGV1.Item(1, rowmerker).Value.ToString
        merkAnw = tbAnw.Text
        lastKw = tbAnw.Text
        tbBenutz.Text = DGV1.Item(2, rowmerker).Value.ToString
        tbKennw.Text = DGV1.Item(3, rowmerker).Value.ToString
        tbSonst.Text = DGV1.Item(4, rowmerker).Value.ToString
        tbKdnr.Text = DGV1.Item(5, rowmerker).Value.ToString

        If lastListe = "Grundliste" Then
            ToolTip1.SetToolTip(CMDverschieb, "in Archiv verschieben")
        Else
            ToolTip1.SetToolTip(CMDverschieb, "in aktuelle verschieben")
        End If
        CMDverschieb.Enabled = True
        cmdLösch.Enabled = True

        If Start = False Then
            con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb; Jet OLEDB:Database Password=<DB_PASSWORD>;"
            cmd.Connection = con
            Dim c As Exception
            Try
                con.Open()
                cmd.Parameters.Clear()
                ' Neither update has a where clause, so every row of nutzer gets the same lastkw
                ' and lastliste.
                cmd.CommandText = "update nutzer set lastkw = ?"
                cmd.Parameters.AddWithValue("?", lastKw)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                cmd.CommandText = "update nutzer set lastliste = '" & lastListe & "'"
                cmd.ExecuteNonQuery()
                con.Close()
            Catch c
                MessageBox.Show(c.Message)
                con.Close()
            End Try
        End If
        cmdNeu.Enabled = True
        cmdMehrneu.Enabled = True
        ' Start suppresses only this one write; resetting it makes later clicks persist the
        ' selection again.
        Start = False
    End Sub

    ''' <summary>
    ''' Saves the text boxes as a new or changed kennw record, mirrors the change in the grid, keeps
    ''' the grid sorted by name and reselects the saved row, or opens another blank entry when
    ''' Mehrneu is set.
    ''' </summary>
    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        'zunächst speichern'
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con
        Dim c As Exception
        Try
            con.Open()
            ' The list flag of a saved record follows the active view: "j" for the current list,
            ' "n" for the archive.
            If lastListe = "Grundliste" Then
                häufig = "j"
            Else
                häufig = "n"
            End If
            cmd.Parameters.Clear()
            If Neu = True Then
                cmd.CommandText = "insert into kennw(anwendung, benutznam, kennw, sonst, kdnr, häufig, aktdatum) values (?, ?, ?, ?, ?, '" & häufig & "', '" & Format(Now, "dd.MM.yyyy") & "')"
                cmd.Parameters.AddWithValue("?", tbAnw.Text)
                cmd.Parameters.AddWithValue("?", tbBenutz.Text)
                cmd.Parameters.AddWithValue("?", tbKennw.Text)
                cmd.Parameters.AddWithValue("?", tbSonst.Text)
                cmd.Parameters.AddWithValue("?", tbKdnr.Text)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                ' @@identity returns the auto value created by the insert on this same open
                ' connection, so the query must run before con is closed.
                cmd.CommandText = "select @@identity"
                merkIndex = cmd.ExecuteScalar
            Else
                ' Updates the row whose id was stored by the last DGV1_Click; the date is saved as
                ' text in "dd.MM.yyyy" form.
                cmd.CommandText = "update kennw set anwendung = ?, benutznam = ?, kennw = ?, sonst = ?, kdnr = ?, häufig = '" & häufig & "', aktdatum = '" & Format(Now, "dd.MM.yyyy") & "' where auto = " & merkIndex
                cmd.Parameters.AddWithValue("?", tbAnw.Text)
                cmd.Parameters.AddWithValue("?", tbBenutz.Text)
                cmd.Parameters.AddWithValue("?", tbKennw.Text)
                cmd.Parameters.AddWithValue("?", tbSonst.Text)
                cmd.Parameters.AddWithValue("?", tbKdnr.Text)
                cmd.ExecuteNonQuery()
            End If
            cmd.Parameters.Clear()
        Catch c
            MessageBox.Show(c.Message)
            con.Close()
            Exit Sub
        End Try
        con.Close()
        'dann im Data-Grid darstellen'
        If Neu = False Then
            DGV1.Item(1, DGV1.CurrentRow.Index).Value = tbAnw.Text
            DGV1.Item(2, DGV1.CurrentRow.Index).Value = tbBenutz.Text
            DGV1.Item(3, DGV1.CurrentRow.Index).Value = tbKennw.Text
            DGV1.Item(4, DGV1.CurrentRow.Index).Value = tbSonst.Text
            DGV1.Item(5, DGV1.CurrentRow.Index).Value = tbKdnr.Text
            DGV1.Item(6, DGV1.CurrentRow.Index).Value = häufig
            DGV1.Item(7, DGV1.CurrentRow.Index).Value = Format(Now, "dd.MM.yyyy")
        Else
            DGV1.Rows.Add(merkIndex, tbAnw.Text, tbBenutz.Text, tbKennw.Text, tbSonst.Text, tbKdnr.Text, häufig, Format(Now, "dd.MM.yyyy"))
            merkAnw = tbAnw.Text
        End If
        ' Sorting can move the saved row, so its position is looked up again by matching column 0
        ' against merkIndex, e.g. id 42 landing at index 3 sets rowmerker to 3.
        If DGV1.RowCount > 1 Then
            Call DGV1.Sort(DGV1.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        End If
        'gespeicherten Datensatz komfortabel veschieben:'
        For i = 0 To DGV1.RowCount - 1
            If CType(DGV1.Item(0, i).Value, Integer) = merkIndex Then
                rowmerker = i
                Exit For
            End If
        Next
        Neu = False

        ' With Mehrneu set, each save goes straight into another blank entry instead of
        ' reselecting the saved one.
        If Mehrneu = True Then
            Call CmdNeu_Click(sender, e)
        Else
            DGV1.CurrentCell = DGV1.Rows(rowmerker).Cells(1)
            Call DGV1_Click(sender, e)
            cmdNeu.Enabled = True
            cmdMehrneu.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enters new-entry mode: Neu makes the next OK insert, the fields are emptied and focus goes
    ''' to the name box; the New button stays disabled until a row is clicked or saved.
    ''' </summary>
    Private Sub CmdNeu_Click(sender As Object, e As EventArgs) Handles cmdNeu.Click
        Neu = True
        tbAnw.Text = ""
        tbBenutz.Text = ""
        tbKennw.Text = ""
        tbSonst.Text = ""
        tbKdnr.Text = ""
        cmdOK.Enabled = True
        cmdNeu.Enabled = False
        tbAnw.Select()
    End Sub

    Private Sub CmdMehrneu_Click(sender As Object, e As EventArgs) Handles cmdMehrneu.Click
        ' Mehrneu stays True across saves until Kennwörter_einlesen resets it, so the user can
        ' enter several records in a row.
        Mehrneu = True
        cmdMehrneu.Enabled = False
        Call CmdNeu_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Deletes the record selected by the last DGV1_Click after asking the user, using merkIndex
    ''' for the database row and rowmerker for the grid row.
    ''' </summary>
    Private Sub CmdLösch_Click(sender As Object, e As EventArgs) Handles cmdLösch.Click
        DialogResult = MessageBox.Show("Wollen Sie " & Chr(39) & DGV1.Item(1, rowmerker).Value.ToString & Chr(39) & " wirklich löschen?", "Eintrag löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con
        Dim c As Exception
        Try
            con.Open()
            cmd.Parameters.Clear()
            cmd.CommandText = "delete from kennw where auto = ?"
            cmd.Parameters.AddWithValue("?", merkIndex)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            con.Close()
        Catch c
            MessageBox.Show(c.Message & Environment.NewLine & "Löschen fehlgeschlagen!")
            con.Close()
            Exit Sub
        End Try
        'Mono behielte sonst die gelöschte letzte Zeile als aktuelle Zelle'
        If DGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) = 1 Then DGV1.CurrentCell = Nothing
        ' The grid row is removed only after the database delete succeeded; afterwards the first
        ' visible row is selected, or new-entry mode starts if none is left.
        DGV1.Rows.RemoveAt(rowmerker)
        If DGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) >= 1 Then
            For i = 0 To DGV1.Rows.Count - 1
                If DGV1.Rows(i).Visible = True Then
                    DGV1.CurrentCell = DGV1.Rows(i).Cells(1)
                    Call DGV1_Click(sender, e)
                    Exit For
                End If
            Next
        Else
            Call CmdNeu_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Asks once and then removes all kennw records and empties the grid.
    ''' </summary>
    Private Sub CmdAllLösch_Click(sender As Object, e As EventArgs) Handles cmdAllLösch.Click
        'datagridview clear'
        DialogResult = MessageBox.Show("Wollen Sie wirklich sämtliche Einträge dieser Liste löschen?", "Einträge löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con
        Dim c As Exception
        Try
            con.Open()
            ' The statement has no where clause, so rows of both the current list and the archive
            ' are removed, not only the visible ones.
            cmd.CommandText = "delete * from kennw"
            cmd.ExecuteNonQuery()
            con.Close()
        Catch c
            MessageBox.Show(c.Message & Environment.NewLine & "Löschen fehlgeschlagen!")
            con.Close()
            Exit Sub
        End Try
        DGV1.Rows.Clear()
        Call CmdNeu_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the text of the text box last clicked, which one of the five click handlers below
    ''' stores in TBs; cmdKop is enabled only by those handlers.
    ''' </summary>
    Private Sub CmdKop_Click(sender As Object, e As EventArgs) Handles cmdKop.Click
        Clipboard.Clear()
        Clipboard.SetText(TBs.Text)
    End Sub


    Private Sub TbAnw_Click(sender As Object, e As EventArgs) Handles tbAnw.Click
        TBs = tbAnw
        cmdKop.Enabled = True
    End Sub

    Private Sub Tbbenutz_Click(sender As Object, e As EventArgs) Handles tbBenutz.Click
        TBs = tbBenutz
        cmdKop.Enabled = True
    End Sub

    Private Sub Tbkennw_Click(sender As Object, e As EventArgs) Handles tbKennw.Click
        TBs = tbKennw
        cmdKop.Enabled = True
    End Sub

    Private Sub Tbsonst_Click(sender As Object, e As EventArgs) Handles tbSonst.Click
        TBs = tbSonst
        cmdKop.Enabled = True
    End Sub

    Private Sub Tbkdnr_Click(sender As Object, e As EventArgs) Handles tbKdnr.Click
        TBs = tbKdnr
        cmdKop.Enabled = True
    End Sub

    ''' <summary>
    ''' Toggles between the current list and the archive; the button caption names the view a click
    ''' would switch to.
    ''' </summary>
    Private Sub CMDWeitere_Click(sender As Object, e As EventArgs) Handles CMDWeitere.Click
        If lastListe = "Grundliste" Then
            Call WeitereKennw()
            CMDWeitere.Text = "aktuelle"
            lastListe = "weitere"
            häufig = "j"
        Else
            lastListe = "Grundliste"
            ' Returning to the current list reloads all records from the database instead of only
            ' changing row visibility.
            Call Kennwörter_einlesen()
            CMDWeitere.Text = "Archiv"
            häufig = "n"

        End If
    End Sub

    ''' <summary>
    ''' When an updated ZahlenStart.exe waits in the Temp folder, it replaces the one in the
    ''' application folder on closing, and the desktop shortcut is deleted and recreated.
    ''' </summary>
    Private Sub FrmDeck_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'wenn ZahlenStart.exe existiert, ersetzen'
        Dim c As Exception
        If IO.File.Exists(Anwendungspfad & "Temp\ZahlenStart.exe") Then
            If IO.File.Exists(Anwendungspfad & "ZahlenStart.exe") Then
                IO.File.Delete(Anwendungspfad & "ZahlenStart.exe")
                ' Pauses one second after deleting and again after copying before the next file
                ' step.
                System.Threading.Thread.Sleep(1000)
            End If
            ' Errors while deleting the old shortcut are ignored; errors from the copy and delete
            ' below are not caught.
            Try
                If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\zendedor-Zahlen.lnk") Then
                    IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\zendedor-Zahlen.lnk")
                End If
            Catch c
            End Try
            IO.File.Copy(Anwendungspfad & "Temp\ZahlenStart.exe", Anwendungspfad & "ZahlenStart.exe")
            System.Threading.Thread.Sleep(1000)
            IO.File.Delete(Anwendungspfad & "Temp\ZahlenStart.exe")
            If Not IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\zendedor-Zahlen.lnk") Then
                ' CreateShortcut receives the link path on the desktop and the main executable in
                ' the application folder as target.
                CreateShortcut(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\zendedor-Zahlen.lnk", Anwendungspfad & "zendedor - Zahlen.exe", "", "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the print selection form placed directly to the right of this form.
    ''' </summary>
    Private Sub ToolStripButtonDruck_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDruck.Click
        FrmDruckauswahl.Show()
        FrmDruckauswahl.Left = Me.Left + Me.Width
        FrmDruckauswahl.BringToFront()
    End Sub

    Private Sub ToolStripButtonInfo_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInfo.Click
        ' Version is the value read from the nutzer table when the form loaded.
        MessageBox.Show("Version vom " & Version)
    End Sub

    Private Sub ToolStripButtonAdmin_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdmin.Click
        Dim r As String
        ' InputBox returns an empty string on Cancel as well as on an empty entry, so both simply
        ' leave.
        r = InputBox("Geben Sie das Administrationskennwort ein!", "Kennwort")
        If r = "" Then
            Exit Sub
        End If
        If r <> "<ADMIN_PASSWORD>" Then
            MessageBox.Show("Falsches Kennwort", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' On a matching password the message box shows the same text that is used as the database
        ' password in the connection strings.
        MessageBox.Show("<DB_PASSWORD>", "Login erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub


    ''' <summary>
    ''' Moves the selected record between the lists by flipping its häufig value in the database and
    ''' in the grid, hides the row in the current view and selects the first visible row, or starts
    ''' a new entry when none remain.
    ''' </summary>
    Private Sub CMDverschieb_Click(sender As Object, e As EventArgs) Handles CMDverschieb.Click
        'zunächst speichern'
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con

        Dim c As Exception
        Try
            con.Open()
            If lastListe = "Grundliste" Then
                ' In the current list the record goes to the archive ("n"); in the archive view it
                ' goes back ("j").
                cmd.CommandText = "update kennw set häufig = 'n' where auto = " & merkIndex
                'anschliessend im Datagrid darstellen'
                DGV1.Item(6, DGV1.CurrentRow.Index).Value = "n"
            Else
                cmd.CommandText = "update kennw set häufig = 'j' where auto = " & merkIndex
                DGV1.Item(6, DGV1.CurrentRow.Index).Value = "j"
            End If
            cmd.ExecuteNonQuery()
            con.Close()
            ' Hiding the row is enough because the grid already holds both lists; CMDWeitere_Click
            ' later shows or hides rows by column 6.
            DGV1.Rows(rowmerker).Visible = False
            If DGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) > 0 Then
                DGV1.CurrentCell = DGV1.Rows(DGV1.Rows.GetFirstRow(DataGridViewElementStates.Visible)).Cells(1)
                Call DGV1_Click(sender, e)
            Else
                Call CmdNeu_Click(sender, e)
            End If
        Catch c
            MessageBox.Show(c.Message & Environment.NewLine & "Löschen fehlgeschlagen!")
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a user name, prefilled with the current one, and stores it in nutzer by updating
    ''' all rows or by inserting the first one.
    ''' </summary>
    Private Sub BenutzerEingebenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BenutzerEingebenToolStripMenuItem.Click
        Dim r As String
        Dim c As Exception
        r = InputBox("Benutzer eingeben", "Anmeldung", Nutzer)
        If r = "" Then
            Exit Sub
        End If
        con.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Anwendungspfad & "daten\zhl.mdb;Jet OLEDB:Database Password=<DB_PASSWORD>;"
        cmd.Connection = con
        ' The connection is opened and the existence check runs outside the Try, so a failure
        ' there is not caught by this handler.
        con.Open()
        cmd.CommandText = "Select * from nutzer"
        reader = cmd.ExecuteReader
        ' Neu is the same flag CmdOK_Click reads to choose insert over update, so after this
        ' handler it reflects whether nutzer had rows.
        If reader.HasRows Then
            Neu = False
        Else
            Neu = True
        End If
        reader.Close()
        Try
            cmd.Parameters.Clear()
            If Not Neu Then
                cmd.CommandText = "update nutzer set nutzer = ?"
            End If
            If Neu Then
                cmd.CommandText = "insert into nutzer (nutzer) values (?)"
            End If
            cmd.Parameters.AddWithValue("?", r)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            con.Close()
            ' The in-memory user name changes only after the database write succeeded.
            Nutzer = r
        Catch c
            MessageBox.Show(c.Message & Environment.NewLine & "Löschen fehlgeschlagen!")
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' End stops the program at once, without closing the form normally.
    ''' </summary>
    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        End
    End Sub
End Class
