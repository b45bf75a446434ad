''' <summary>
''' Renders and prints a three-page paper form for every row of frmFLUP.ListView1, drawing each page
''' with GDI+ in the PrintPage handler from that row's subitems. PrintPage draws one page per call:
''' nCurFLUPPage (1 to 3) picks the page layout and pageCount picks the row, and both advance after
''' every page until HasMorePages is cleared. The same handler serves the preview control and real
''' printing, and bStartPrinting tells them apart. For a real print, the Print button sets the flag
''' and BeginPrint maps the dialog's FromPage onto row and page counters. The toolbar buttons move
''' PrintPreviewControl1.StartPage within nNrOfPages, which PrintPage fills in the first time it
''' runs in a pass.
''' </summary>
Public Class frmFLUPTip
    ''' <summary>
    ''' Zero-based index of the ListView row being drawn; it moves on after that row's third page
    ''' and goes back to 0 when a pass ends.
    ''' </summary>
    Private pageCount As Integer = 0
    ''' <summary>
    ''' Row count captured on the first page of a pass; 0 means it has not been captured yet, and
    ''' PrintPage uses that to recount the rows.
    ''' </summary>
    Private pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based preview page currently shown, kept equal to PrintPreviewControl1.StartPage; the
    ''' status label shows it plus one.
    ''' </summary>
    Private DisplayPage As Integer = 0
    ''' <summary>
    ''' Total page count (rows times 3), set only inside PrintPage; it bounds preview navigation and
    ''' the print dialog's page range.
    ''' </summary>
    Private nNrOfPages As Integer
    ''' <summary>
    ''' Which of the three form pages the next PrintPage call draws, always cycling 1, 2, 3.
    ''' </summary>
    Private nCurFLUPPage As Integer = 1
    ''' <summary>
    ''' True from the Print button until the last requested page is printed; it switches
    ''' BeginPrint's offset and PrintPage's end test from preview mode to the dialog's page range.
    ''' </summary>
    Private bStartPrinting As Boolean = False

    Private Sub frmFLUPTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub frmFLUPTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' The Integer product is converted implicitly to text, so the document name is the page
        ' count, for example 4 rows give "12".
        PrintDocument1.DocumentName = frmFLUP.ListView1.Items.Count * 3
    End Sub

    Private Sub frmFLUPTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each of the three labels gets 205/640 of the form width, for example 205 px on a 640 px
        ' form; the Double result is rounded when assigned to Width.
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        ' Only an explicit page range can be chosen; whole-document, selection, current page and
        ' file output are disabled or hidden.
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1

        PrintDocument1.PrinterSettings.MinimumPage = 1
        ' The range is 1 to nNrOfPages, which holds the count from the most recent PrintPage pass.
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages

        ' Set before the dialog opens so that BeginPrint, which runs when Print is called, starts
        ' from the chosen FromPage.
        bStartPrinting = True
        If (PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
            ' Copies the user's printer and From/To choice back onto the document; BeginPrint and
            ' PrintPage read FromPage and ToPage from here.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' The default print controller is replaced with a ControlerTiparire instance before
            ' printing starts.
            PrintDocument1.PrintController = New ControlerTiparire
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Already on the first page: nothing changes, so StartPage never goes below 0.
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage
            ' The + binds tighter than &, so DisplayPage 2 shows "Pagina curentã: 3".
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' The last valid index is nNrOfPages - 1, for example 2 rows give 6 pages with indexes 0
        ' to 5.
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Jumps to the last page index, for example index 5 when there are 2 rows.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' AutoZoom sizes the page to fit the control; the fixed menu items below set Zoom
        ' directly, where 1 means 100%.
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        PrintPreviewControl1.Zoom = 4
        ToolStripStatusLabel3.Text = "Zoom: 400%"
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

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        PrintPreviewControl1.Zoom = 0.25
        ToolStripStatusLabel3.Text = "Zoom: 25%"
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' A preview pass skips this and starts from row 0 page 1, the state left by the reset at
        ' the end of the previous pass.
        If bStartPrinting Then
            ' Each record takes three printed pages.
            pageCount = (PrintDocument1.PrinterSettings.FromPage - 1) \ 3
            nCurFLUPPage = (PrintDocument1.PrinterSettings.FromPage - 1) Mod 3 + 1
        End If
    End Sub

    ''' <summary>
    ''' Draws exactly one page per call from row pageCount of frmFLUP.ListView1: page 1 has the
    ''' header and sections 1 to 8, page 2 the activity table, and page 3 sections 10 to 12.
    ''' Pipe-separated subitems are split into text and date parts. The method then advances the
    ''' counters and sets HasMorePages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Font               ''    Font class with Arial as the font type name
        Dim oFontTitle As Font
        Dim sFontHead As Font
        Dim sFont As Font
        Dim sFontB As Font

        Dim nIndex As Integer
        Dim i As Integer
        Dim x As Single = 35        ''    X coordinate of the rectangle area to print
        Dim y As Single = 35        ''    Y coordinate of the rectangle area to print
        Dim oCustomRect As RectangleF   ''    Rectangle area to use for printing
        Dim oStringFormat As StringFormat   ''    String format class object to format the text
        Dim strString As String             ''    String value variable
        Dim oFont As Font                   ''    Font class object variable
        Dim nTempRowIndex As Integer
        Dim sLines As String

        Dim aTempNout As String()
        Dim aTempDeliv As String()
        Dim nTempCountNr As Integer
        Dim nCountI As Integer
        Dim nCountJ As Integer
        Dim xmax As Single
        Dim ymax As Single

        Dim aTempAnal As String()
        Dim aTempAprob As String()
        Dim aTempVerif As String()

        strString = ""
        nTempRowIndex = 1

        ''variabile....
        g = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        ' Fonts are created on every call and disposed before the method returns.
        oFontTitle = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        sFontHead = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        sFont = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        sFontB = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)

        ' Runs on the first page of each pass, because the end-of-pass reset sets pageTotal back
        ' to 0.
        If pageTotal = 0 Then
            pageTotal = frmFLUP.ListView1.Items.Count
            nNrOfPages = pageTotal * 3
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal * 3
        End If

        ' Left header cell, 275 x 60, at the 35,35 margin; the grey title cell takes the remaining
        ' 475 of the 750-wide page body.
        oCustomRect = New RectangleF(x, y, 275, 60)
        oStringFormat = New StringFormat(StringFormatFlags.NoClip)
        ' GetSetting("CFFLUP") supplies the form code printed in every footer; an empty value
        ' falls back to the default code text.
        Dim sKeySettings As New AppSettings(AppSettings.Config.PrivateFile)


        If nCurFLUPPage = 1 Then
            ''antet...
            oStringFormat.Alignment = StringAlignment.Center
            oStringFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
            ' Draws sDenumireaOrganizatiei centred in the left header cell and then outlines the
            ' cell.
            e.Graphics.DrawString(sDenumireaOrganizatiei, oFontTitle, Brushes.Black, oCustomRect, oStringFormat)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))

            oCustomRect = New RectangleF(x + 275, y, 475, 60)
            ' The grey fill comes first so the black border drawn after it stays visible.
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))

            ' Shifted 10 down inside the grey cell; the centred two-line title uses subitem 0 (the
            ' row text) and subitem 1.
            oCustomRect = New RectangleF(x + 275, y + 10, 475, 60)
            e.Graphics.DrawString("FISÃ DE LANSARE SI URMÃRIRE PROIECTARE" _
                                  & vbCrLf & "FLUP nr. " & frmFLUP.ListView1.Items(pageCount).Text & " din " & frmFLUP.ListView1.Items(pageCount).SubItems(1).Text, g, Brushes.Black, _
                                  oCustomRect, oStringFormat)

            oStringFormat.Dispose()
            ' Section text is left-aligned, so a new format replaces the centred one.
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Near


            ''tabel...

            oCustomRect = New RectangleF(x, y + 60, 750, 90)
            ' Sections 1 to 8 are stacked so that each box starts where the last ends: 60 + 90 =
            ' 150, + 90 = 240, + 180 = 420, + 120 = 540, + 180 = 720, + 90 = 810, + 105 = 915, and
            ' + 55 = 970, just above the footer at 978.
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("1. Denumire/cod proiect:" & vbCrLf & frmFLUP.ListView1.Items(pageCount).SubItems(2).Text, sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x, y + 150, 750, 90)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("2. Client/comandã/contract:" & vbCrLf & frmFLUP.ListView1.Items(pageCount).SubItems(3).Text, sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x, y + 240, 750, 180)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("3. Date de intrare:" & vbCrLf & frmFLUP.ListView1.Items(pageCount).SubItems(4).Text, sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x, y + 420, 750, 120)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("4. Documente în care sunt continute datele de intrare:" & vbCrLf & frmFLUP.ListView1.Items(pageCount).SubItems(5).Text, sFont, Brushes.Black, oCustomRect, oStringFormat)

            ' Subitem 6 must hold at least three "|" parts (text, a second line, a date); fewer
            ' parts throw IndexOutOfRangeException on the indexing below.
            aTempAnal = Split(frmFLUP.ListView1.Items(pageCount).SubItems(6).Text, "|")
            oCustomRect = New RectangleF(x, y + 540, 750, 180)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            ' The text area is 150 high inside the 180 box; the strip from y+675 holds part 1 in
            ' the left 650 and the date in the right 100.
            oCustomRect = New RectangleF(x, y + 540, 750, 150)
            e.Graphics.DrawString("5. Concluzii ale analizei datelor de intrare:" & vbCrLf & aTempAnal(0), sFont, Brushes.Black, oCustomRect, oStringFormat)
            oCustomRect = New RectangleF(x, y + 675, 650, 45)
            e.Graphics.DrawString(aTempAnal(1), sFont, Brushes.Black, oCustomRect, oStringFormat)
            oCustomRect = New RectangleF(x + 650, y + 675, 100, 45)
            e.Graphics.DrawString("Data," & vbCrLf & aTempAnal(2), sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x, y + 720, 750, 90)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("6. Echipa de proiectare:" & vbCrLf & frmFLUP.ListView1.Items(pageCount).SubItems(7).Text, sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x, y + 810, 750, 105)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("7. Datele de iesire ale proiectãrii:" & vbCrLf & frmFLUP.ListView1.Items(pageCount).SubItems(8).Text, sFont, Brushes.Black, oCustomRect, oStringFormat)

            ' Subitem 9 needs two parts, approval text and date, split between a 650-wide and a
            ' 100-wide area of the same box.
            aTempAprob = Split(frmFLUP.ListView1.Items(pageCount).SubItems(9).Text, "|")
            oCustomRect = New RectangleF(x, y + 915, 750, 55)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            oCustomRect = New RectangleF(x, y + 915, 650, 55)
            e.Graphics.DrawString("8. Aprobat:" & vbCrLf & aTempAprob(0), sFont, Brushes.Black, oCustomRect, oStringFormat)
            oCustomRect = New RectangleF(x + 650, y + 915, 100, 55)
            e.Graphics.DrawString("Data," & vbCrLf & aTempAprob(1), sFont, Brushes.Black, oCustomRect, oStringFormat)

            ''subsol...
            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Near
            ' The footer sits at y+978 and is split into two 375-wide halves: form code on the
            ' left, page number right-aligned on the right.
            oCustomRect = New RectangleF(x, y + 978, 375, 30)

            If sKeySettings.GetSetting("CFFLUP") = "" Then
                e.Graphics.DrawString("Formular Cod: F-7.3-02/1.1", sFont, Brushes.Black, oCustomRect, oStringFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & sKeySettings.GetSetting("CFFLUP"), sFont, Brushes.Black, oCustomRect, oStringFormat)
            End If

            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Far
            oCustomRect = New RectangleF(x + 375, y + 978, 375, 30)
            ' The page number counts within the current row's form, so it always reads "din 3"
            ' whatever the total page count.
            e.Graphics.DrawString("Pagina " & nCurFLUPPage & " din 3", sFont, Brushes.Black, oCustomRect, oStringFormat)
        End If

        ' Page 2: a section title strip 15 high, a grey header row from y+15 to y+60, then the
        ' grid.
        If nCurFLUPPage = 2 Then
            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Near
            oCustomRect = New RectangleF(x, y, 750, 15)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("9. Activitãti de proiectare:", sFont, Brushes.Black, oCustomRect, oStringFormat)

            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Center
            ' Column offsets are 0, 50, 400, 500 and 630, with widths 50, 350, 100, 130 and 120,
            ' adding up to 750; the header ends at y+60, where grid row 1 begins.
            oCustomRect = New RectangleF(x, y + 15, 50, 45)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("Nr. crt.", sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x + 50, y + 15, 350, 45)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("Activitate", sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x + 400, y + 15, 100, 45)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("Termen planificat", sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x + 500, y + 15, 130, 45)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("Responsabil", sFont, Brushes.Black, oCustomRect, oStringFormat)

            oCustomRect = New RectangleF(x + 630, y + 15, 120, 45)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            e.Graphics.DrawString("Termen realizat" & vbCrLf & "Rezultat" & vbCrLf & "(data, semnãturã)", sFont, Brushes.Black, oCustomRect, oStringFormat)


            ' Fifteen empty rows, 60 high each, at y + i*60; the last ends at y+960, above the
            ' footer.
            For i = 1 To 15
                oCustomRect = New RectangleF(x, y + (i * 60), 50, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
                oCustomRect = New RectangleF(x + 50, y + (i * 60), 350, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
                oCustomRect = New RectangleF(x + 400, y + (i * 60), 100, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
                oCustomRect = New RectangleF(x + 500, y + (i * 60), 130, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
                oCustomRect = New RectangleF(x + 630, y + (i * 60), 120, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            Next

            ' Subitem 10 holds the activity cells as "|"-separated text, five cells per activity
            ' in column order.
            aTempDeliv = Split(frmFLUP.ListView1.Items(pageCount).SubItems(10).Text, "|")

            nTempCountNr = 0
            nTempRowIndex = 0

            ' Counts the "|" characters to find how many activities there are.
            For nCountJ = 1 To Len(frmFLUP.ListView1.Items(pageCount).SubItems(10).Text)
                If Mid(frmFLUP.ListView1.Items(pageCount).SubItems(10).Text, nCountJ, 1) = "|" Then
                    nTempCountNr = nTempCountNr + 1
                End If
            Next

            ' "/" yields a Double that is rounded on assignment to Integer; with 3 activities,
            ' either 15 pipes (trailing pipe) or 14 pipes (no trailing pipe, 2.8) gives 3 rows.
            nTempCountNr = nTempCountNr / 5

            ' Each activity takes the next five split entries through nTempRowIndex, and its text
            ' lands in grid row nCountI so it lines up with the boxes drawn above.
            For nCountI = 1 To nTempCountNr
                oStringFormat.Dispose()
                oStringFormat = New StringFormat(StringFormatFlags.NoClip)
                oStringFormat.Alignment = StringAlignment.Center
                oCustomRect = New RectangleF(x, y + (nCountI * 60), 50, 60)
                e.Graphics.DrawString(aTempDeliv(nTempRowIndex), sFont, Brushes.Black, oCustomRect, oStringFormat)
                nTempRowIndex = nTempRowIndex + 1
                oStringFormat.Dispose()
                oStringFormat = New StringFormat(StringFormatFlags.NoClip)
                oStringFormat.Alignment = StringAlignment.Near
                oCustomRect = New RectangleF(x + 50, y + (nCountI * 60), 350, 60)
                e.Graphics.DrawString(aTempDeliv(nTempRowIndex), sFont, Brushes.Black, oCustomRect, oStringFormat)
                nTempRowIndex = nTempRowIndex + 1
                oStringFormat.Dispose()
                oStringFormat = New StringFormat(StringFormatFlags.NoClip)
                oStringFormat.Alignment = StringAlignment.Center
                ' The centred format set here also serves the last two columns.
                oCustomRect = New RectangleF(x + 400, y + (nCountI * 60), 100, 60)
                e.Graphics.DrawString(aTempDeliv(nTempRowIndex), sFont, Brushes.Black, oCustomRect, oStringFormat)
                nTempRowIndex = nTempRowIndex + 1
                oCustomRect = New RectangleF(x + 500, y + (nCountI * 60), 130, 60)
                e.Graphics.DrawString(aTempDeliv(nTempRowIndex), sFont, Brushes.Black, oCustomRect, oStringFormat)
                nTempRowIndex = nTempRowIndex + 1
                oCustomRect = New RectangleF(x + 630, y + (nCountI * 60), 120, 60)
                e.Graphics.DrawString(aTempDeliv(nTempRowIndex), sFont, Brushes.Black, oCustomRect, oStringFormat)
                nTempRowIndex = nTempRowIndex + 1
            Next



            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Near
            oCustomRect = New RectangleF(x, y + 978, 375, 30)

            If sKeySettings.GetSetting("CFFLUP") = "" Then
                e.Graphics.DrawString("Formular Cod: F-7.3-02/1.1", sFont, Brushes.Black, oCustomRect, oStringFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & sKeySettings.GetSetting("CFFLUP"), sFont, Brushes.Black, oCustomRect, oStringFormat)
            End If

            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Far
            oCustomRect = New RectangleF(x + 375, y + 978, 375, 30)
            e.Graphics.DrawString("Pagina " & nCurFLUPPage & " din 3", sFont, Brushes.Black, oCustomRect, oStringFormat)
        End If

        ' Page 3: three equal 323-high boxes at y, y+323 and y+646, ending at y+969 just above the
        ' footer.
        If nCurFLUPPage = 3 Then
            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Near

            ' Subitem 11 supplies the section 10 text and date; subitems 12 and 13 feed sections
            ' 11 and 12 the same way, each needing two "|" parts.
            aTempVerif = Split(frmFLUP.ListView1.Items(pageCount).SubItems(11).Text, "|")
            oCustomRect = New RectangleF(x, y, 750, 323)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            oCustomRect = New RectangleF(x, y, 650, 323)
            e.Graphics.DrawString("10. Analizã proiectare:" & vbCrLf & aTempVerif(0), sFont, Brushes.Black, oCustomRect, oStringFormat)
            oCustomRect = New RectangleF(x + 650, y, 100, 323)
            e.Graphics.DrawString("Data," & vbCrLf & aTempVerif(1), sFont, Brushes.Black, oCustomRect, oStringFormat)

            aTempNout = Split(frmFLUP.ListView1.Items(pageCount).SubItems(12).Text, "|")
            oCustomRect = New RectangleF(x, y + 323, 750, 323)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            oCustomRect = New RectangleF(x, y + 323, 650, 323)
            e.Graphics.DrawString("11. Verificare proiectare:" & vbCrLf & aTempNout(0), sFont, Brushes.Black, oCustomRect, oStringFormat)
            oCustomRect = New RectangleF(x + 650, y + 323, 100, 323)
            e.Graphics.DrawString("Data," & vbCrLf & aTempNout(1), sFont, Brushes.Black, oCustomRect, oStringFormat)

            ' aTempAprob is reused here for subitem 13.
            aTempAprob = Split(frmFLUP.ListView1.Items(pageCount).SubItems(13).Text, "|")
            oCustomRect = New RectangleF(x, y + 646, 750, 323)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(oCustomRect))
            oCustomRect = New RectangleF(x, y + 646, 650, 323)
            e.Graphics.DrawString("12. Validare proiectare:" & vbCrLf & aTempAprob(0), sFont, Brushes.Black, oCustomRect, oStringFormat)
            oCustomRect = New RectangleF(x + 650, y + 646, 100, 323)
            e.Graphics.DrawString("Data," & vbCrLf & aTempAprob(1), sFont, Brushes.Black, oCustomRect, oStringFormat)


            ' The left-aligned format from the start of page 3 is still current, so the footer's
            ' left half reuses it.
            oCustomRect = New RectangleF(x, y + 978, 375, 30)

            If sKeySettings.GetSetting("CFFLUP") = "" Then
                e.Graphics.DrawString("Formular Cod: F-7.3-02/1.1", sFont, Brushes.Black, oCustomRect, oStringFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & sKeySettings.GetSetting("CFFLUP"), sFont, Brushes.Black, oCustomRect, oStringFormat)
            End If

            oStringFormat.Dispose()
            oStringFormat = New StringFormat(StringFormatFlags.NoClip)
            oStringFormat.Alignment = StringAlignment.Far
            oCustomRect = New RectangleF(x + 375, y + 978, 375, 30)
            e.Graphics.DrawString("Pagina " & nCurFLUPPage & " din 3", sFont, Brushes.Black, oCustomRect, oStringFormat)
        End If

        oStringFormat.Dispose()
        g.Dispose()
        oFontTitle.Dispose()
        sFontHead.Dispose()
        sFont.Dispose()
        sFontB.Dispose()

        ' After the third page the next row starts at page 1; otherwise the next page of the same
        ' row follows.
        If nCurFLUPPage = 3 Then
            pageCount = pageCount + 1
            nCurFLUPPage = 1
        Else
            nCurFLUPPage = nCurFLUPPage + 1
        End If

        If bStartPrinting Then
            ' Compares the next page's 1-based number with ToPage; for example, after page 6,
            ' pageCount 2 and page 1 give 7, which is past a ToPage of 6, so printing stops.
            If (pageCount * 3 + nCurFLUPPage <= PrintDocument1.PrinterSettings.ToPage) Then
                e.HasMorePages = True
            Else
                ' Resets all counters and the flag so that the next preview or print starts at row
                ' 0, page 1, with a fresh row count.
                pageCount = 0
                pageTotal = 0
                i = 1
                nCurFLUPPage = 1
                bStartPrinting = False
                e.HasMorePages = False
            End If
        Else
            ' A preview continues until every row is drawn; for example, 2 rows stop after the 6th
            ' page, when pageCount reaches 2.
            If (pageCount < pageTotal) Then
                e.HasMorePages = True
            Else
                pageCount = 0
                pageTotal = 0
                nCurFLUPPage = 1
                i = 1
                e.HasMorePages = False
            End If
        End If

    End Sub


End Class
