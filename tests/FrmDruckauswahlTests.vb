Imports System.Drawing.Printing

''' <summary>
''' Opens FrmDruckauswahl through FrmDeck's print button on a database holding Entries and the user
''' Erika, then checks the grid that each list choice fills and the pages that the print document
''' draws, read back as preview bitmaps.
''' </summary>
Public Class FrmDruckauswahlTests
    ' FrmDruckauswahl as the main window's printer button opens it, with the printable area of an A4
    ' page, which Mono leaves empty.
    Private Shared Function Open(Optional statements As String = "") As FrmDruckauswahl
        ' Erika is set so the printed user can be found in the PDF text; statements run after
        ' Entries and can add rows.
        NewDatabase(Entries & "update nutzer set nutzer = 'Erika';" & statements)
        Global.ixtarex.My.MyProject.Forms.FrmDeck.Show()
        Global.ixtarex.My.MyProject.Forms.FrmDeck.ToolStripButtonDruck.PerformClick()
        Dim choice = Global.ixtarex.My.MyProject.Forms.FrmDruckauswahl
        ' 827 by 1169 is A4 in the hundredths of an inch that PageSettings uses; the private field
        ' is set because PrintableArea has no setter.
        GetType(PageSettings).GetField("printableArea", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(choice.PrintDocument1.DefaultPageSettings, New RectangleF(0, 0, 827, 1169))
        Return choice
    End Function

    Private Shared Function Rows(choice As FrmDruckauswahl) As String()
        ' Each row's cell values are joined by |, and an empty cell adds nothing between its bars.
        Return choice.DGVDruck.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray()
    End Function

    ' The pages of a print of the chosen list, as the preview draws them.
    Private Shared Function Preview(choice As FrmDruckauswahl) As Bitmap()
        ' The preview controller keeps each page that Print draws as an image instead of sending
        ' it to a printer; every call prints anew with the current choice.
        Dim controller As New PreviewPrintController
        choice.PrintDocument1.PrintController = controller
        choice.PrintDocument1.Print()
        Return controller.GetPreviewPageInfo().Select(Function(info) CType(info.Image, Bitmap)).ToArray()
    End Function

    ' Whether the page has black ink, such as text, between the lines top and bottom.
    Private Shared Function Inked(page As Bitmap, top As Integer, bottom As Integer) As Boolean
        ' A pixel with red below 100 counts as ink; both bounds are included, so 62 to 88 scans 27
        ' lines across the whole width.
        Return Enumerable.Range(top, bottom - top + 1).Any(Function(y) Enumerable.Range(0, page.Width).Any(Function(x) page.GetPixel(x, y).R < 100))
    End Function

    <Fact>
    Sub Choices_FillTheGridFromTheMainListAndChooseTheTitle()
        OnFormThread(Sub()
                         Dim choice = Open()
                         ' Each radio button refills the grid and sets häufig: j for the current
                         ' list, n for the archive, a for both, with an empty row between the two;
                         ' archived rows show Archiv where the date stands.
                         choice.RBHäufig.Checked = True
                         Assert.Equal({"Amazon|moritz|pw|||02.12.2026", "bank|max|geheim|pin 1|4711|01.12.2026"}, Rows(choice))
                         Assert.Equal("j", häufig)
                         choice.RBWeitere.Checked = True
                         Assert.Equal({"Alt|ute|alt|||Archiv"}, Rows(choice))
                         Assert.Equal("n", häufig)
                         choice.RBAlle.Checked = True
                         Assert.Equal({"Amazon|moritz|pw|||02.12.2026", "bank|max|geheim|pin 1|4711|01.12.2026", "|||||", "Alt|ute|alt|||Archiv"}, Rows(choice))
                         Assert.Equal("a", häufig)
                     End Sub)
    End Sub

    ' The rows start at 91, 25 high.
    <Fact>
    Sub Printing_PutsTheChosenRowsOnThePagesAndWithoutAChoiceOnlyTheHeaders()
        OnFormThread(Sub()
                         Dim choice = Open()
                         ' With no list chosen, the single page has ink in the header band from 62
                         ' to 88 but none from 93 to 140, the first two row bands; with the
                         ' archive chosen, each page has ink in the first row's band.
                         Dim page = Preview(choice).Single()
                         Assert.True(Inked(page, 62, 88))
                         Assert.False(Inked(page, 93, 140))
                         choice.RBWeitere.Checked = True
                         For Each archived In Preview(choice)
                             Assert.True(Inked(archived, 93, 114))
                         Next
                     End Sub)
    End Sub

    ' An A4 page holds 28 rows; the footer's band below them stays free.
    <Fact>
    Sub Printing_BreaksALongListIntoPagesThatHoldEachRowOnce()
        OnFormThread(Sub()
                         ' Adds Eintrag 1 to Eintrag 60 to the current list, so with Amazon and
                         ' bank it holds 62 rows: 28, 28 and 6 on three pages.
                         Dim choice = Open("with recursive n(i) as (select 1 union all select i + 1 from n where i < 60)
                             insert into kennw (anwendung, häufig) select 'Eintrag ' || i, 'j' from n;")
                         choice.RBHäufig.Checked = True
                         Dim pages = Preview(choice)
                         Assert.Equal(3, pages.Length)
                         ' Row 28 spans 91 + 27 times 25 = 766 to 791, so 768 to 788 is inked,
                         ' while 793 to 813 lies where a 29th row would be and must be blank.
                         For Each page In pages.Take(2)
                             Assert.True(Inked(page, 768, 788))
                             Assert.False(Inked(page, 793, 813))
                         Next
                         ' The third page's sixth and last row spans 91 + 5 times 25 = 216 to 241;
                         ' the band of a seventh, from 243, stays empty, so no row is printed
                         ' twice.
                         Assert.True(Inked(pages(2), 218, 238))
                         Assert.False(Inked(pages(2), 243, 263))
                     End Sub)
    End Sub

    <Fact>
    Sub Ansehen_ShowsThePreviewAndClosesTheForm()
        OnFormThread(Sub()
                         Dim choice = Open()
                         choice.RBHäufig.Checked = True
                         ' The preview dialog takes Nothing as its answer, and Answered then holds
                         ' the dialog's type name.
                         AnswerNext(Nothing)
                         choice.CMDAnsehen.PerformClick()
                         Assert.Equal("PrintPreviewDialog", Answered.Single())
                         Assert.True(choice.IsDisposed)
                     End Sub)
    End Sub

    ' The stand-in printer writes the PDF into ~/PDF. Mono's PostScript output loses text drawn in
    ' the table's cells, so the title and the user are what can be read back from it.
    <Fact>
    Sub Drucken_PrintsThroughThePrintDialogAndClosesTheForm()
        OnFormThread(Sub()
                         Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
                         IO.Directory.CreateDirectory(folder)
                         Dim before = IO.Directory.GetFiles(folder)
                         Dim choice = Open()
                         choice.RBHäufig.Checked = True
                         AnswerNext("OK")
                         choice.CMDDrucken.PerformClick()
                         Assert.True(choice.IsDisposed)
                         Dim text = ""
                         ' Waits up to 300 passes of 100 ms, 30 seconds, for a new PDF whose text
                         ' holds the title; pdftotext with - writes to standard output, and each
                         ' pass reads every new file again.
                         For wait = 1 To 300
                             For Each pdf In IO.Directory.GetFiles(folder).Except(before)
                                 text = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
                             Next
                             If text.Contains("Kennwortliste - aktuelle") Then Exit For
                             Threading.Thread.Sleep(100)
                         Next
                         Assert.Contains("Kennwortliste - aktuelle", text)
                         Assert.Contains("Erika", text)
                     End Sub)
    End Sub
End Class
