''' <summary>
''' Lays out the contract register held in frmRegCon.ListView1 as pages of a grid, shows them in a
''' preview with page navigation and zoom, and sends a chosen page range to the printer.
''' PrintDocument1_PrintPage renders one page per call, and the class fields carry the page
''' position, the page total and the print mode from one call to the next. Those fields are reset to
''' zero when a pass ends, so the next pass starts over. The print button sets bStartPrinting,
''' BeginPrint then moves the start page to the dialog's FromPage, and the end-of-page test stops at
''' ToPage. The navigation buttons and the dialog bounds read nNrOfPages, which is only filled in
''' once a page has been rendered.
''' </summary>
Public Class frmRegConTip
    ''' <summary>
    ''' pageCount is the zero-based index of the page to render next. pageTotal is the page count
    ''' for the current pass, where 0 means not yet computed. PrintPage fills pageTotal on its first
    ''' call and sets both fields back to 0 when the pass ends.
    ''' </summary>
    Dim pageCount, pageTotal As Integer
    ''' <summary>
    ''' Zero-based page shown in the preview. The status label shows this value plus one.
    ''' </summary>
    Dim DisplayPage As Integer = 0
    ''' <summary>
    ''' Copy of pageTotal that survives the end-of-pass reset. It stays 0 until PrintPage has run
    ''' once.
    ''' </summary>
    Dim nNrOfPages As Integer
    ''' <summary>
    ''' PrintPage sets this to 30. A page holds linesPerPage + 1 rows: row 0 is drawn before the
    ''' loop and rows 1 to 30 inside it.
    ''' </summary>
    Dim linesPerPage As Integer
    ''' <summary>
    ''' True from the print button until the printer pass ends. It makes BeginPrint and the
    ''' end-of-page test follow the dialog's page range instead of pageTotal.
    ''' </summary>
    Dim bStartPrinting As Boolean = False


    ''' <summary>
    ''' Jumps to the first page, keeping DisplayPage and the preview's StartPage in step.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Keeps DisplayPage at or below the last zero-based index. With 3 pages it stops at 2, and
        ' the label then reads 3.
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " + CStr(DisplayPage + 1)
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Stops at page index 0, so Previous on the first page does nothing.
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " + CStr(DisplayPage + 1)
        End If
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Jumps to the last zero-based index. With 3 pages StartPage becomes 2 and the label shows
        ' 3.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " + CStr(DisplayPage + 1)
    End Sub


    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ' Each zoom item sets a fixed factor, where 1 is 100%, and mirrors it in the third status
        ' label.
        PrintPreviewControl1.Zoom = 0.25
        ToolStripStatusLabel3.Text = "Zoom: 25%"
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        PrintPreviewControl1.Zoom = 2
        ToolStripStatusLabel3.Text = "Zoom: 200%"
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        PrintPreviewControl1.Zoom = 0.5
        ToolStripStatusLabel3.Text = "Zoom: 50%"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        PrintPreviewControl1.Zoom = 4
        ToolStripStatusLabel3.Text = "Zoom: 400%"
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' Lets the control choose the scale instead of using a fixed factor.
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub frmRapRegCon_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmRapRegCon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' Gives the document the page count as its name, using 31 rows per page as PrintPage does.
        ' With 65 items, Ceiling(65 / 31) = Ceiling(2.10) = 3, so the name is "3".
        PrintDocument1.DocumentName = CStr(CInt(Math.Ceiling(frmRegCon.ListView1.Items.Count / 31)))

    End Sub

    ''' <summary>
    ''' Renders the page at index pageCount: the header band, the column titles, a 31-row grid, and
    ''' then the items that belong to that page. It sets HasMorePages and either advances pageCount
    ''' or resets the pass state.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim sCurLine As String = ""
        Dim nLineNr As Integer = 1
        Dim fontTitle, fontText, FontTextMic As Font
        Dim fontSubTitle As Font
        Dim rectSquareTitlePage, rectSquareSubTitlePage, rectSquare As RectangleF
        Dim strFormat As StringFormat
        Dim nLeftMargin As Single = 35
        Dim nTopMargin As Single = 35
        Dim I, nLine As Integer
        Dim sConfigKey As AppSettings


        ' pregatirea fonturilor
        fontTitle = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        fontSubTitle = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        fontText = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        FontTextMic = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)


        ' Runs only on the first call of a pass. Later calls reuse linesPerPage and pageTotal
        ' until the end-of-pass reset sets pageTotal back to 0.
        If pageTotal = 0 Then
            ' se calculeaza numarul de pagini
            linesPerPage = 30
            ' Each page holds linesPerPage + 1 rows; Math.Ceiling rounds a partial page up, so 65
            ' items give 3. The Double result is stored in an Integer.
            pageTotal = Math.Ceiling(frmRegCon.ListView1.Items.Count / (linesPerPage + 1))
            ' Kept separately because pageTotal is cleared at the end of every pass.
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " + CStr(pageTotal)
        End If

        ' pregatirea patrulaterelor pentru scriere

        ' Titlul organizatiei
        rectSquareTitlePage = New RectangleF(nLeftMargin, nTopMargin, 275, 60)
        ' Centered, unclipped format used for headers and centered cells. It is replaced whenever
        ' the alignment changes, and whichever instance is current at exit is disposed in Finally.
        strFormat = New StringFormat(StringFormatFlags.NoClip)
        Try
            ' Settings object read on every page. Its CFRegCon value supplies the form code
            ' printed in the header.
            sConfigKey = New AppSettings(AppSettings.Config.PrivateFile)

            strFormat.Alignment = StringAlignment.Center
            strFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
            ' The header band has three blocks across 750 units: the organization name (275 wide),
            ' a gray title box (275), and a 200-wide box split into page number and form code. 275
            ' + 275 + 200 = 750, the same width as the grid.
            e.Graphics.DrawString(sDenumireaOrganizatiei, fontSubTitle, Brushes.Black, rectSquareTitlePage, strFormat)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquareTitlePage))

            rectSquareSubTitlePage = New RectangleF(nLeftMargin + 275, nTopMargin, 275, 60)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectSquareSubTitlePage))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquareSubTitlePage))

            ' The title rectangle starts 20 units lower and is 40 tall, so the title sits in the
            ' lower part of the gray box.
            rectSquareSubTitlePage = New RectangleF(nLeftMargin + 275, nTopMargin + 20, 275, 40)
            e.Graphics.DrawString("REGISTRU CONTRACTE", fontTitle, Brushes.Black, rectSquareSubTitlePage, strFormat)
            ' Cod document
            rectSquareTitlePage = New RectangleF(nLeftMargin + 550, nTopMargin, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquareTitlePage))
            rectSquareTitlePage = New RectangleF(nLeftMargin + 550, nTopMargin + 8, 200, 22)
            ' pageCount + 1 turns the zero-based index into a 1-based page number. pageTotal was
            ' set on the first call of the pass.
            e.Graphics.DrawString("Pagina " & (pageCount + 1) & " din " & pageTotal, fontText, Brushes.Black, rectSquareTitlePage, strFormat)

            rectSquareTitlePage = New RectangleF(nLeftMargin + 550, nTopMargin + 30, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquareTitlePage))
            rectSquareTitlePage = New RectangleF(nLeftMargin + 550, nTopMargin + 38, 200, 22)
            ' An empty setting falls back to the built-in form code. Otherwise the configured code
            ' is printed.
            If sConfigKey.GetSetting("CFRegCon") = "" Then
                e.Graphics.DrawString("Formular Cod: F-7.2-01/1.1", fontText, Brushes.Black, rectSquareTitlePage, strFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & sConfigKey.GetSetting("CFRegCon"), fontText, Brushes.Black, rectSquareTitlePage, strFormat)
            End If

            ' Anteturile
            rectSquare = New RectangleF(nLeftMargin, nTopMargin + 60, 750, 30)
            ' The title row sits 60 units below the top margin and spans 750 units. Column widths
            ' are 60, 80, 130, 130, 120, 120 and 110 at x offsets 0, 60, 140, 270, 400, 520 and
            ' 640, and the same offsets are reused for the grid and the item text.
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            rectSquare = New RectangleF(nLeftMargin, nTopMargin + 60, 60, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Nr. contract", fontText, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 60, nTopMargin + 60, 80, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Data", fontText, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 140, nTopMargin + 60, 130, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Societate", fontText, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 270, nTopMargin + 60, 130, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Descriere contract", fontText, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 400, nTopMargin + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Faza de finalizare a contractului", fontText, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 520, nTopMargin + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Termene", fontText, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 640, nTopMargin + 60, 110, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            e.Graphics.DrawString("Observatii", fontText, Brushes.Black, rectSquare, strFormat)

            ' Liniile
            For I = 0 To linesPerPage
                nLine = nTopMargin + I * 30 + 90
                rectSquare = New RectangleF(nLeftMargin, nLine, 750, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin, nLine, 60, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin + 60, nLine, 80, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin + 140, nLine, 130, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin + 270, nLine, 130, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin + 400, nLine, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin + 520, nLine, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
                rectSquare = New RectangleF(nLeftMargin + 640, nLine, 110, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectSquare))
            Next

            ' True when the first row's index, pageCount*31, equals the item count, so no item is
            ' left for this page. For an empty list on page 0 this is 0 + 1 = 0 + 1. The pass then
            ' ends with only the grid drawn, and Exit Sub inside Try still runs the Finally block.
            If (pageCount * (linesPerPage + 1) + nLineNr = frmRegCon.ListView1.Items.Count + 1) Then
                pageCount = 0
                pageTotal = 0
                nLineNr = 1
                e.HasMorePages = False
                Exit Sub
            End If
            nLine = nTopMargin + 90
            rectSquare = New RectangleF(nLeftMargin, nLine, 60, 30)
            ' The page's first item, index pageCount*31, is drawn at y = 125 before the loop.
            ' SubItems 1 to 6 fill the other six columns, so each item must carry at least six
            ' subitems.
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 60, nLine, 80, 30)
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(1).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
            ' Contract number and date are centered. The five remaining columns are drawn
            ' left-aligned with a new Near format.
            strFormat.Dispose()
            strFormat = New StringFormat(StringFormatFlags.NoClip)
            strFormat.Alignment = StringAlignment.Near
            rectSquare = New RectangleF(nLeftMargin + 140, nLine, 130, 30)
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(2).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 270, nLine, 130, 30)
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(3).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 400, nLine, 120, 30)
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(4).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 520, nLine, 120, 30)
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(5).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
            rectSquare = New RectangleF(nLeftMargin + 640, nLine, 110, 30)
            sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(6).Text
            e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)

            ' Restores centered alignment so the next row starts the same way as the first.
            strFormat.Dispose()
            strFormat = New StringFormat(StringFormatFlags.NoClip)
            strFormat.Alignment = StringAlignment.Center

            ' Draws rows 1 to linesPerPage. Each row's item index is pageCount*31 + nLineNr.
            While nLineNr <= linesPerPage
                ' Ends the pass as soon as the index reaches the item count, one past the last
                ' item. With 65 items, page 0 shows items 0 to 30, page 1 shows 31 to 61, and page
                ' 2 shows 62 to 64; at nLineNr 3 the index is 62 + 3 = 65, so the pass stops.
                If pageCount * (linesPerPage + 1) + nLineNr = frmRegCon.ListView1.Items.Count Then
                    pageCount = 0
                    bStartPrinting = False
                    pageTotal = 0
                    nLineNr = 1
                    e.HasMorePages = False
                    Exit Sub
                End If

                ' Uses the same y formula as the grid, so each item's text lands inside its row's
                ' boxes.
                nLine = nTopMargin + nLineNr * 30 + 90
                rectSquare = New RectangleF(nLeftMargin, nLine, 60, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
                rectSquare = New RectangleF(nLeftMargin + 60, nLine, 80, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).SubItems(1).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
                strFormat.Dispose()
                strFormat = New StringFormat(StringFormatFlags.NoClip)
                strFormat.Alignment = StringAlignment.Near
                rectSquare = New RectangleF(nLeftMargin + 140, nLine, 130, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).SubItems(2).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
                rectSquare = New RectangleF(nLeftMargin + 270, nLine, 130, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).SubItems(3).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
                rectSquare = New RectangleF(nLeftMargin + 400, nLine, 120, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).SubItems(4).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
                rectSquare = New RectangleF(nLeftMargin + 520, nLine, 120, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).SubItems(5).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)
                rectSquare = New RectangleF(nLeftMargin + 640, nLine, 110, 30)
                sCurLine = frmRegCon.ListView1.Items(pageCount * (linesPerPage + 1) + nLineNr).SubItems(6).Text
                e.Graphics.DrawString(sCurLine, FontTextMic, Brushes.Black, rectSquare, strFormat)

                strFormat.Dispose()
                strFormat = New StringFormat(StringFormatFlags.NoClip)
                strFormat.Alignment = StringAlignment.Center
                nLineNr = nLineNr + 1
            End While

            ' After the increment, pageCount equals the 1-based number of the page just rendered.
            pageCount = pageCount + 1

            If bStartPrinting = True Then
                ' Printer pass: continue until the 1-based page number reaches ToPage. With From=2
                ' and To=3, BeginPrint sets pageCount to 1, so page 2 is rendered and 2 < 3
                ' continues; page 3 is rendered and 3 is not less than 3, so the pass stops.
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    nLineNr = 1
                    bStartPrinting = False
                    e.HasMorePages = False
                End If
            Else
                ' Other passes run until every computed page has been rendered, then reset the
                ' state for the next pass.
                If pageCount < pageTotal Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    nLineNr = 1
                    e.HasMorePages = False
                End If
            End If
            Exit Sub
        Finally
            ' Runs on every exit, including the Exit Sub paths and exceptions, disposing the four
            ' fonts and the current StringFormat.
            fontTitle.Dispose()
            fontSubTitle.Dispose()
            fontText.Dispose()
            FontTextMic.Dispose()
            strFormat.Dispose()
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' The dialog offers only a page range: no print to file, no selection and no current-page
        ' option.
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        PrintDocument1.PrinterSettings.MinimumPage = 1
        ' The range is bounded by nNrOfPages, so a page count must already exist from an earlier
        ' render.
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages
        ' Set before the dialog opens so that BeginPrint and PrintPage treat the next pass as a
        ' printer pass.
        bStartPrinting = True

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Copies the dialog's settings so that the chosen FromPage and ToPage reach BeginPrint
            ' and PrintPage.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.PrintController = New ControlerTiparire
            ' Print raises BeginPrint once, then PrintPage repeatedly until a call sets
            ' HasMorePages to False.
            PrintDocument1.Print()
        End If

    End Sub


    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        If (bStartPrinting = True) Then
            ' Converts the dialog's 1-based FromPage into the zero-based pageCount that PrintPage
            ' renders first.
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If
    End Sub

    Private Sub frmRapRegCon_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each of the three labels takes 205/640 of the form width. A width of 640 gives 205, and
        ' 1000 gives 320.3125, which becomes 320 when stored as an Integer.
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub
End Class
