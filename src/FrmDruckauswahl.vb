' Lets the user pick which rows of FrmDeck.DGV1 to list, copies them into DGVDruck, and prints or
' previews that grid as a landscape table. A radio-button handler fills DGVDruck and sets the
' shared häufig flag, which PrintPage later reads to choose the title line. When printing starts,
' BeginPrint walks DGVDruck once, adding up row heights to split the rows into pages stored in the
' pages dictionary. PrintPage then draws one of those pages per call, tracking its place in a
' static counter. Both handlers must apply the same row-height rules, because PrintPage draws
' exactly the row ranges BeginPrint worked out.
Imports System.Globalization
Imports System.Drawing.Printing

Public Class FrmDruckauswahl

    Private rect As Rectangle
    ''' <summary>
    ''' One printed page: rows is how many grid rows it holds and startRow is the DGVDruck index of
    ''' its first row.
    ''' </summary>
    Private Structure PageDetails

        Public columns, rows, startCol, startRow As Integer

    End Structure
    ''' <summary>
    ''' Keyed by zero-based page number and rebuilt in every BeginPrint, so its Count is the total
    ''' shown in the page footer.
    ''' </summary>
    Private pages As Dictionary(Of Integer, PageDetails)
    ''' <summary>
    ''' maxWidth and maxHeight are the usable page size set in BeginPrint; ZeilHöhe is the current
    ''' row height and is reused by both print handlers.
    ''' </summary>
    Private maxPagesWide, maxWidth, maxHeight, RowSum, pageCounter, ZeilHöhe As Integer

    Private Sub CMDDrucken_Click(sender As Object, e As EventArgs) Handles CMDDrucken.Click

        ' The form closes at the end whether the dialog is confirmed or cancelled, so the button
        ' is never enabled again.
        CMDDrucken.Enabled = False
        Dim objPrintDialog As New PrintDialog With {.Document = PrintDocument1, .AllowSomePages = False, .AllowPrintToFile = True}
        If objPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            PrintDocument1.DocumentName = "Zahlen " & Date.Today.Year
            PrintDocument1.PrinterSettings.Copies = objPrintDialog.PrinterSettings.Copies
            ' Print raises BeginPrint, then PrintPage once per page until HasMorePages is False.
            objPrintDialog.Document.Print()

        End If
        Cursor = Cursors.Default
        Close()

    End Sub

    Private Sub CMDAnsehen_Click(sender As Object, e As EventArgs) Handles CMDAnsehen.Click

        Dim previewDialog As New PrintPreviewDialog With {.Document = PrintDocument1, .WindowState = FormWindowState.Maximized}

        ' Showing the preview renders the document, which runs BeginPrint and every PrintPage call
        ' just as real printing does.
        previewDialog.ShowDialog()
        previewDialog.Dispose()

        Close()

    End Sub

    Private Sub RBHäufig_CheckedChanged(sender As Object, e As EventArgs) Handles RBHäufig.CheckedChanged


        ' CheckedChanged also fires on the button that becomes unchecked, so only the newly
        ' checked button rebuilds the grid.
        If RBHäufig.Checked Then

            DGVDruck.Rows.Clear()

            ' PrintPage reads this flag to choose the title line.
            häufig = "j"

            For x = 0 To FrmDeck.DGV1.Rows.Count - 1

                ' Column 6 of the source grid holds the j/n flag; source columns 1 to 5 and 7 fill
                ' the six print columns in that order.
                If FrmDeck.DGV1.Item(6, x).Value.ToString = "j" Then
                    DGVDruck.Rows.Add(FrmDeck.DGV1.Item(1, x).Value.ToString, FrmDeck.DGV1.Item(2, x).Value.ToString, FrmDeck.DGV1.Item(3, x).Value.ToString, FrmDeck.DGV1.Item(4, x).Value.ToString, FrmDeck.DGV1.Item(5, x).Value.ToString, FrmDeck.DGV1.Item(7, x).Value.ToString)
                End If
            Next x

        End If

    End Sub

    Private Sub RBWeitere_CheckedChanged(sender As Object, e As EventArgs) Handles RBWeitere.CheckedChanged

        If RBWeitere.Checked Then

            DGVDruck.Rows.Clear()

            häufig = "n"

            For x = 0 To FrmDeck.DGV1.Rows.Count - 1

                If FrmDeck.DGV1.Item(6, x).Value.ToString = "n" Then

                    ' Archived rows get the fixed text Archiv in the sixth column instead of
                    ' source column 7.
                    DGVDruck.Rows.Add(FrmDeck.DGV1.Item(1, x).Value.ToString, FrmDeck.DGV1.Item(2, x).Value.ToString, FrmDeck.DGV1.Item(3, x).Value.ToString, FrmDeck.DGV1.Item(4, x).Value.ToString, FrmDeck.DGV1.Item(5, x).Value.ToString, "Archiv")

                End If
            Next x

        End If

    End Sub

    Private Sub RBAlle_CheckedChanged(sender As Object, e As EventArgs) Handles RBAlle.CheckedChanged

        If RBAlle.Checked Then

            DGVDruck.Rows.Clear()

            häufig = "a"

            For x = 0 To FrmDeck.DGV1.Rows.Count - 1

                If FrmDeck.DGV1.Item(6, x).Value.ToString = "j" Then
                    DGVDruck.Rows.Add(FrmDeck.DGV1.Item(1, x).Value.ToString, FrmDeck.DGV1.Item(2, x).Value.ToString, FrmDeck.DGV1.Item(3, x).Value.ToString, FrmDeck.DGV1.Item(4, x).Value.ToString, FrmDeck.DGV1.Item(5, x).Value.ToString, FrmDeck.DGV1.Item(7, x).Value.ToString)
                End If
            Next x

            ' Adds an empty separator row between current and archived entries; its first cell is
            ' Nothing, which both print handlers treat as a 10-high gray bar.
            DGVDruck.Rows.Add()

            For x = 0 To FrmDeck.DGV1.Rows.Count - 1

                If FrmDeck.DGV1.Item(6, x).Value.ToString = "n" Then

                    DGVDruck.Rows.Add(FrmDeck.DGV1.Item(1, x).Value.ToString, FrmDeck.DGV1.Item(2, x).Value.ToString, FrmDeck.DGV1.Item(3, x).Value.ToString, FrmDeck.DGV1.Item(4, x).Value.ToString, FrmDeck.DGV1.Item(5, x).Value.ToString, "Archiv")

                End If
            Next x

        End If

    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDocument1.BeginPrint

        Dim currentRow As Integer

        ' With OriginAtMargins the drawing origin sits at the 60/20 left/top margin set below, so
        ' PrintPage coordinates start from zero there.
        PrintDocument1.OriginAtMargins = True
        PrintDocument1.DocumentName = "Liste Kennwörter"
        PrintDocument1.DefaultPageSettings.Landscape = True
        PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True

        PrintDocument1.DefaultPageSettings.Margins = New Margins(60, 0, 20, 0)

        ' The printable area's Height serves as the usable width, and its Width less 40 as the
        ' usable height, matching the sideways page; the 40 leaves room for the footer drawn at
        ' maxHeight + 30.
        maxWidth = CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Height)
        maxHeight = CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Width) - 40

        pages = New Dictionary(Of Integer, PageDetails)

        pageCounter = 0
        pages.Add(pageCounter, New PageDetails)
        ' Only key 0 exists at this point, so this is 1: each band of rows fits one page across,
        ' and the loops over extra pages across do nothing.
        maxPagesWide = pages.Keys.Max + 1

        currentRow = 0
        ' 85 is the height reserved for the title and header area at the top of each page.
        RowSum = 85

        For x = 0 To DGVDruck.Rows.Count - 1

            ' A row is 25 high, 40 if any of its six cells has more than 30 characters, and 10 for
            ' the separator row; PrintPage repeats these exact rules.
            ZeilHöhe = 25

            If Not DGVDruck.Item(0, x).Value Is Nothing Then

                For y = 0 To 5

                    If DGVDruck.Item(y, x).Value.ToString().Length > 30 Then ZeilHöhe = 40

                Next

            Else

                ZeilHöhe = 10

            End If
            ' The test is strictly less-than. With a maxHeight of 200, rows of 25, 25 and 40 take
            ' RowSum from 85 to 175. A following 25-high row would reach exactly 200, so it opens
            ' a new page with RowSum 110.
            If RowSum + ZeilHöhe < maxHeight Then

                RowSum += ZeilHöhe
                currentRow += 1

            Else

                ' Dictionary values of a structure type come back as copies, so the page is
                ' replaced by a new PageDetails carrying the final row count instead of being
                ' edited in place.
                pages(pageCounter) = New PageDetails With {.columns = pages(pageCounter).columns, .rows = currentRow, .startCol = pages(pageCounter).startCol, .startRow = pages(pageCounter).startRow}

                For i = 1 To maxPagesWide - 1

                    pages(pageCounter + i) = New PageDetails With {.columns = pages(pageCounter + i).columns, .rows = currentRow, .startCol = pages(pageCounter + i).startCol, .startRow = pages(pageCounter).startRow}

                Next

                pageCounter += 1

                For i = 0 To maxPagesWide - 1

                    ' The new page begins at row x, the row that did not fit on the previous one.
                    pages.Add(pageCounter + i, New PageDetails With {.columns = pages(i).columns, .rows = 0, .startCol = pages(i).startCol, .startRow = x})

                Next
                ' Row x opens the new page, so it counts there.
                RowSum = 85 + ZeilHöhe
                currentRow = 1

            End If

            ' Row counts are only written when a page closes, so the still-open last page has rows
            ' 0 until it gets the running count here.
            If x = DGVDruck.Rows.Count - 1 Then

                For i = 0 To maxPagesWide - 1

                    If pages(pageCounter + i).rows = 0 Then

                        pages(pageCounter + i) = New PageDetails With {.columns = pages(pageCounter + i).columns, .rows = currentRow, .startCol = pages(pageCounter + i).startCol, .startRow = pages(pageCounter + i).startRow}

                    End If

                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Each call draws one page: StartSeite gives its index, the loop body returns after that page,
    ''' and HasMorePages requests the next call.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Using stringFormat As StringFormat = New StringFormat()
            Using StrichFarbe As Pen = New Pen(Color.Gray, 0.2)
                Using blackBrush As SolidBrush = New SolidBrush(Color.Black)
                    Using grayBrush As SolidBrush = New SolidBrush(Color.LightGray)
                        Using TextFont As Font = New Font("Arial", 9, FontStyle.Regular)
                            Using NameFont As Font = New Font("Arial", 11, FontStyle.Bold)
                                Using SeitenFont As Font = New Font("Arial", 8, FontStyle.Regular)
                                    ' Alpha 116 makes the alternate-row stripe a light,
                                    ' translucent gray.
                                    Using stripeBrush As SolidBrush = New SolidBrush(Color.FromArgb(116, 229, 229, 229))

                                        rect = New Rectangle(0, 20, 300, 20)
                                        stringFormat.Alignment = StringAlignment.Near
                                        ' Nutzer appears at the top left and again in the footer.
                                        e.Graphics.DrawString(Nutzer, TextFont, Brushes.Black, rect, stringFormat)

                                        rect = New Rectangle(0, 20, 1000, 30)
                                        stringFormat.Alignment = StringAlignment.Center

                                        ' Each of the three titles matches one flag value set by
                                        ' the radio handlers; any other value leaves the title
                                        ' blank.
                                        If häufig = "j" Then
                                            e.Graphics.DrawString("Kennwortliste  -  aktuelle", NameFont, Brushes.Black, rect, stringFormat)
                                        End If

                                        If häufig = "n" Then
                                            e.Graphics.DrawString("Kennwortliste  -  Archiv", NameFont, Brushes.Black, rect, stringFormat)
                                        End If

                                        If häufig = "a" Then
                                            e.Graphics.DrawString("Kennwortliste  -  aktuelle und Archiv", NameFont, Brushes.Black, rect, stringFormat)
                                        End If

                                        Dim y As Integer = 60

                                        ' Static keeps the next page index between PrintPage
                                        ' calls. It is reset to 0 after the last page, so a later
                                        ' preview or print starts again at page one.
                                        Static StartSeite As Integer = 0

                                        For p As Integer = StartSeite To pages.Count - 1

                                            Dim x As Integer = 0
                                            Dim r As Rectangle
                                            Dim W As Integer

                                            ' Print the column headers
                                            For c As Integer = 0 To 5
                                                ' Five 200-wide columns plus an 80-wide centered
                                                ' last column make the table 1080 wide.
                                                W = 200
                                                If c = 5 Then
                                                    W = 80
                                                End If
                                                stringFormat.Alignment = StringAlignment.Near
                                                If c = 5 Then stringFormat.Alignment = StringAlignment.Center
                                                stringFormat.LineAlignment = StringAlignment.Center
                                                r = New Rectangle(x, y, W, 30)
                                                e.Graphics.FillRectangle(grayBrush, r)
                                                e.Graphics.DrawRectangle(StrichFarbe, r)
                                                e.Graphics.DrawString(DGVDruck.Columns(c).HeaderText, NameFont, Brushes.Black, r, stringFormat)
                                                x += W
                                            Next

                                            ' Data rows start one unit below the 30-high header
                                            ' row drawn at 60.
                                            y = 91
                                            ' An empty grid ends up printing headers only.
                                            For rowCounter As Integer = pages(p).startRow To pages(p).startRow + pages(p).rows - 1

                                                ' Set initial column X draw position
                                                x = 0

                                                ZeilHöhe = 25

                                                ' Print each cell in row N
                                                Try

                                                    ' Recomputes the row height with the BeginPrint
                                                    ' rules, so the rows land where the pagination
                                                    ' expected them.
                                                    If Not DGVDruck.Item(0, rowCounter).Value Is Nothing Then

                                                        For i = 0 To 5

                                                            If DGVDruck.Item(i, rowCounter).Value.ToString().Length > 30 Then ZeilHöhe = 40

                                                        Next

                                                    Else

                                                        ZeilHöhe = 10

                                                    End If

                                                    For c As Integer = 0 To 5
                                                        W = 200
                                                        If c = 5 Then
                                                            W = 80
                                                        End If
                                                        stringFormat.Alignment = StringAlignment.Near
                                                        If c = 5 Then stringFormat.Alignment = StringAlignment.Center
                                                        stringFormat.LineAlignment = StringAlignment.Center
                                                        r = New Rectangle(x, y, W, ZeilHöhe)

                                                        If Not DGVDruck.Item(0, rowCounter).Value Is Nothing Then

                                                            ' Stripes follow the row's index in DGVDruck, not
                                                            ' its position on the page, so the shading stays
                                                            ' continuous across pages.
                                                            If rowCounter Mod 2 = 0 Then

                                                                e.Graphics.FillRectangle(stripeBrush, r)

                                                            End If

                                                            e.Graphics.DrawString(DGVDruck.Item(c, rowCounter).Value.ToString(), TextFont, Brushes.Black, r, stringFormat)

                                                        Else

                                                            ' The separator row becomes a solid gray bar across
                                                            ' all six columns.
                                                            e.Graphics.FillRectangle(grayBrush, r)

                                                        End If


                                                        x += W

                                                    Next
                                                    ' Because y advances inside the Try block, a row
                                                    ' that throws takes up no vertical space.
                                                    y += ZeilHöhe

                                                Catch ex As Exception

                                                End Try

                                            Next

                                            ' Print Footer
                                            y = maxHeight + 30

                                            ' Print the page number
                                            rect = New Rectangle(0, y, 180, 15)
                                            stringFormat.Alignment = StringAlignment.Near
                                            e.Graphics.DrawString(Nutzer, SeitenFont, Brushes.Black, rect, stringFormat)

                                            rect = New Rectangle(450, y, 180, 15)
                                            stringFormat.Alignment = StringAlignment.Center
                                            ' The total comes from pages.Count; for example, the
                                            ' second of three pages reads "Seite 2 von 3".
                                            e.Graphics.DrawString("Seite " & p + 1 & " von " & pages.Count, SeitenFont, Brushes.Black, rect, stringFormat)

                                            ' Print the date and time
                                            rect = New Rectangle(maxWidth - 230, y, 160, 15)
                                            stringFormat.Alignment = StringAlignment.Near
                                            ' The date box sits 230 in from the usable width
                                            ' computed in BeginPrint.
                                            e.Graphics.DrawString("Ausdruck am " & Date.Now.ToString("dd.MM.yyyy", CultureInfo.CurrentCulture), SeitenFont, Brushes.Black, rect, stringFormat)


                                            ' Every pass through the loop returns here, so the For
                                            ' only serves to start drawing at StartSeite.
                                            If p <> pages.Count - 1 Then
                                                StartSeite = p + 1
                                                e.HasMorePages = True
                                                Return
                                            Else
                                                ' Resetting the counter after the last page makes
                                                ' the next print run begin at the first page.
                                                StartSeite = 0
                                                e.HasMorePages = False
                                                Return
                                            End If

                                        Next

                                    End Using
                                End Using
                            End Using
                        End Using
                    End Using
                End Using
            End Using
        End Using

    End Sub
End Class
