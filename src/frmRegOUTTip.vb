''' <summary>
''' Draws the rows of frmRegOUT.ListView1 as a paged, ruled table on PrintDocument1, which is shown
''' in PrintPreviewControl1 and can also be sent to a printer. PrintPage draws one page per call and
''' tracks its position in the pageCount field. On its first call of a run it computes pageTotal and
''' nNrOfPages, and it resets them when the run ends so the next preview or print starts again. The
''' toolbar buttons page through the preview with DisplayPage and depend on nNrOfPages, which only a
''' PrintPage run sets. The print button sets bStartPrinting, which makes BeginPrint start at the
''' chosen first page and PrintPage stop at the chosen last page.
''' </summary>
Public Class frmRegOUTTip
    ''' <summary>
    ''' Zero-based index of the page PrintPage draws next; the first row of that page is item
    ''' pageCount * 16.
    ''' </summary>
    Dim pageCount As Integer = 0
    ''' <summary>
    ''' Zero means not yet computed for the current run; PrintPage fills it on its first call and
    ''' clears it when the run ends.
    ''' </summary>
    Dim pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based page shown in the preview; the status label shows it plus one.
    ''' </summary>
    Dim DisplayPage As Integer = 0
    ''' <summary>
    ''' Copy of pageTotal that survives the end-of-run reset, used for navigation limits and the
    ''' print dialog's page range.
    ''' </summary>
    Dim nNrOfPages As Integer
    ''' <summary>
    ''' Set to 15, but PrintPage fills rows 0 to 15, so each page holds 16 items.
    ''' </summary>
    Dim linesPerPage As Integer
    ''' <summary>
    ''' Chooses which stopping rule PrintPage uses: the printer's ToPage when True, pageTotal when
    ''' False.
    ''' </summary>
    Dim bStartPrinting As Boolean = False

    Private Sub frmRegOUTTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmRegOUTTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' Uses the same 16-rows-per-page division as PrintPage; for example, 20 rows give
        ' Ceiling(1.25) = 2, stored as the text "2".
        PrintDocument1.DocumentName = CStr(CInt(Math.Ceiling(frmRegOUT.ListView1.Items.Count / 16)))
    End Sub

    Private Sub frmRegOUTTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each of the three labels gets 205/640 of the form width, for example 205 on a 640-wide
        ' form, so together they span 615/640 of it.
        ToolStripStatusLabel1.Width = CInt(Me.Width * 205 / 640)
        ToolStripStatusLabel2.Width = CInt(Me.Width * 205 / 640)
        ToolStripStatusLabel3.Width = CInt(Me.Width * 205 / 640)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        With PrintDialog1
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowCurrentPage = False
            .AllowSomePages = True
            .Document = PrintDocument1
            ' Both the allowed range and the default range cover every page counted by the last
            ' PrintPage run, since only PrintPage sets nNrOfPages.
            PrintDocument1.PrinterSettings.MinimumPage = 1
            PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
            PrintDocument1.PrinterSettings.FromPage = 1
            PrintDocument1.PrinterSettings.ToPage = nNrOfPages

            ' Set before the dialog so that BeginPrint and PrintPage follow the printer page range
            ' for this run.
            bStartPrinting = True

            If .ShowDialog = DialogResult.OK Then
                ' Copies back the chosen settings, including FromPage and ToPage, which BeginPrint
                ' and PrintPage read.
                PrintDocument1.PrinterSettings = .PrinterSettings
                PrintDocument1.PrintController = New ControlerTiparire
                PrintDocument1.Print()
            End If
        End With
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Stops at page index 0.
        If DisplayPage <> 0 Then
            DisplayPage -= 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' The upper bound is the last zero-based page, nNrOfPages - 1.
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage += 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Jumps to the last zero-based page, taken from nNrOfPages.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' AutoZoom scales the page to fit the control, so no fixed percentage is shown.
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Zoom is a scale factor where 1 means 100%; each menu item updates the label text by hand
        ' to match.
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
        Me.Close()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        If bStartPrinting = True Then
            ' When printing, the run starts at the chosen first page, made zero-based; for
            ' example, FromPage 3 gives pageCount 2, so the first printed rows begin at item 32.
            ' In preview, pageCount keeps the 0 left by the previous run's reset.
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim colLeft As Single = 35
        Dim RowTop As Single = 35
        Dim strText As String = ""
        Dim nvoli As Integer = 1
        Dim FontHdr As Font
        Dim FontHdr1 As Font
        Dim FontLine As Font
        Dim FontLine1 As Font
        Dim rectLayout As RectangleF
        Dim myFormat As StringFormat

        ' The fonts are created on every page call and released in the Finally block.
        FontHdr = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        FontHdr1 = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        FontLine = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        FontLine1 = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)

        If pageTotal = 0 Then
            linesPerPage = 15
            ' Each page holds linesPerPage + 1 = 16 rows, so 20 items give Ceiling(20 / 16) = 2
            ' pages, and 0 items give 0.
            pageTotal = CInt(Math.Ceiling(frmRegOUT.ListView1.Items.Count / (linesPerPage + 1)))
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal.ToString
        End If

        ' Header layout: a 275x60 box for sDenumireaOrganizatiei at (35, 35), a grey title box to
        ' its right, then a 200-wide box at x 585 for the page number and form code.
        rectLayout = New RectangleF(colLeft, RowTop, 275, 60)
        myFormat = New StringFormat(StringFormatFlags.NoClip)
        Try
            ' Opens the settings that supply the form code shown in the header.
            Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
            myFormat.Alignment = StringAlignment.Center
            myFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
            e.Graphics.DrawString(sDenumireaOrganizatiei, FontHdr1, Brushes.Black, rectLayout, myFormat)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            rectLayout.Offset(275, 0)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("REGISTRU DE IESIRI", FontHdr, Brushes.Black, rectLayout, myFormat)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            rectLayout = New RectangleF(colLeft + 550, RowTop, 200, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            ' Shows the one-based pageCount + 1 against pageTotal at the top of the 60-tall box;
            ' the form code goes in its lower 30-tall half.
            e.Graphics.DrawString("Pagina " & pageCount + 1 & " din " & pageTotal, FontLine, _
            Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 550, RowTop + 30, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            ' An empty CFRegIesiri setting falls back to a fixed form code; otherwise the stored
            ' code is shown.
            If mySettings.GetSetting("CFRegIesiri") = "" Then
                e.Graphics.DrawString("Formular Cod: F-4.2.3-02/1.1", FontLine, _
                Brushes.Black, rectLayout, myFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & mySettings.GetSetting("CFRegIesiri"), FontLine, _
                Brushes.Black, rectLayout, myFormat)
            End If
            ' The column header band sits at y 95 and is 30 tall. The six columns are 50, 90, 140,
            ' 140, 200 and 130 wide, which add up to the band's 750, and the data rows reuse the
            ' same x offsets.
            rectLayout = New RectangleF(colLeft, RowTop + 60, 750, 30)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            rectLayout = New RectangleF(colLeft, RowTop + 60, 50, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("Nr. curent", FontLine, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 50, RowTop + 60, 90, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("Data", FontLine, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 140, RowTop + 60, 140, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("Destinatar" & vbCrLf & _
                "Date de contact", FontLine, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 280, RowTop + 60, 140, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("Expeditor", FontLine, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 420, RowTop + 60, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("Continutul pe scurt al documentului", FontLine, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 620, RowTop + 60, 130, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            e.Graphics.DrawString("Observatii", FontLine, Brushes.Black, rectLayout, myFormat)

            Dim y As Integer
            Dim z As Integer
            Dim li As Integer
            ' Draws the empty grid for all 16 rows before any text, so a short last page still
            ' shows a fully ruled page. Row li starts at y = 35 + 60 * li + 90, for example 125
            ' for li 0 and 1025 for li 15.
            For li = 0 To linesPerPage
                y = CInt(RowTop + (li * 60) + 90)
                rectLayout = New RectangleF(colLeft, y, 750, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
                rectLayout = New RectangleF(colLeft, y, 50, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
                rectLayout = New RectangleF(colLeft + 50, y, 90, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
                rectLayout = New RectangleF(colLeft + 140, y, 140, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
                rectLayout = New RectangleF(colLeft + 280, y, 140, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
                rectLayout = New RectangleF(colLeft + 420, y, 200, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
                rectLayout = New RectangleF(colLeft + 620, y, 130, 60)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectLayout))
            Next

            ' True when no item is left for this page, that is, when pageCount * 16 = Count; with
            ' an empty list this ends the run after one blank ruled page. This branch leaves
            ' bStartPrinting as it is.
            If pageCount * (linesPerPage + 1) + nvoli = frmRegOUT.ListView1.Items.Count + 1 Then
                pageCount = 0
                pageTotal = 0
                nvoli = 1
                e.HasMorePages = False
                Exit Sub
            End If

            'primul rid de date
            z = CInt(RowTop + 90)
            ' The page's first row, item pageCount * 16, is drawn outside the loop because the
            ' loop and its end check begin at nvoli 1.
            rectLayout = New RectangleF(colLeft, z, 50, 60) 'primul rid: Nr.crt.
            strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1)).Text
            e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 50, z, 90, 60) 'primul rid: Data
            strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1)).SubItems(1).Text
            e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)

            ' The number and date columns are centred while the four text columns use near
            ' alignment, so the format is replaced here and switched back after them.
            myFormat.Dispose()
            myFormat = New StringFormat(StringFormatFlags.NoClip)
            myFormat.Alignment = StringAlignment.Near

            rectLayout = New RectangleF(colLeft + 140, z, 140, 60) 'primul rid: Destinatar/date de contact
            strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1)).SubItems(2).Text
            e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 280, z, 140, 60) 'primul rid: Expeditor
            strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1)).SubItems(3).Text
            e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 420, z, 200, 60) 'primul rid: Continutul documentului pe scurt
            strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1)).SubItems(4).Text
            e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
            rectLayout = New RectangleF(colLeft + 620, z, 130, 60) 'primul rid: Observatii
            strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1)).SubItems(5).Text
            e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)

            myFormat.Dispose()
            myFormat = New StringFormat(StringFormatFlags.NoClip)
            myFormat.Alignment = StringAlignment.Center

            ' Rows 1 to 15 show items pageCount * 16 + nvoli.
            While nvoli <= linesPerPage
                ' Stops at the first index past the last item. For example, with 20 items on page
                ' index 1, rows for items 17, 18 and 19 are drawn; then nvoli 4 gives 16 + 4 = 20
                ' = Count and the run ends.
                If pageCount * (linesPerPage + 1) + nvoli = frmRegOUT.ListView1.Items.Count Then
                    pageCount = 0
                    bStartPrinting = False
                    pageTotal = 0
                    nvoli = 1
                    e.HasMorePages = False
                    Exit Sub
                End If

                'Randul de date
                y = CInt(RowTop + (nvoli * 60) + 90)
                rectLayout = New RectangleF(colLeft, y, 50, 60) 'Nr.crt.
                strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1) + nvoli).Text
                e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
                rectLayout = New RectangleF(colLeft + 50, y, 90, 60) 'Data
                strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1) + nvoli).SubItems(1).Text
                e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)

                myFormat.Dispose()
                myFormat = New StringFormat(StringFormatFlags.NoClip)
                myFormat.Alignment = StringAlignment.Near

                rectLayout = New RectangleF(colLeft + 140, y, 140, 60) 'Destinatar/date de contact
                strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1) + nvoli).SubItems(2).Text
                e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
                rectLayout = New RectangleF(colLeft + 280, y, 140, 60) 'Expeditor
                strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1) + nvoli).SubItems(3).Text
                e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
                rectLayout = New RectangleF(colLeft + 420, y, 200, 60) 'Continutul documentului pe scurt
                strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1) + nvoli).SubItems(4).Text
                e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)
                rectLayout = New RectangleF(colLeft + 620, y, 130, 60) 'Observatii
                strText = frmRegOUT.ListView1.Items.Item(pageCount * (linesPerPage + 1) + nvoli).SubItems(5).Text
                e.Graphics.DrawString(strText, FontLine1, Brushes.Black, rectLayout, myFormat)

                myFormat.Dispose()
                myFormat = New StringFormat(StringFormatFlags.NoClip)
                myFormat.Alignment = StringAlignment.Center

                nvoli = nvoli + 1
            End While

            ' Reached only after a full page of 16 rows; pageCount now counts the pages done and
            ' is compared, one-based, against ToPage or pageTotal.
            pageCount += 1
            If bStartPrinting = True Then
                ' For example, with FromPage 2 and ToPage 3, BeginPrint sets pageCount to 1. Page
                ' index 1 prints and 2 < 3 asks for more; then page index 2 prints, 3 is not below
                ' 3, and printing stops.
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    nvoli = 1
                    ' bStartPrinting is cleared here and at the early end of a short last page, so
                    ' later preview renders go back to using pageTotal.
                    bStartPrinting = False
                    e.HasMorePages = False
                End If
            Else
                ' In preview, a list of exactly 32 items finishes page index 1 with pageCount 2,
                ' equal to pageTotal, so the run ends here rather than in the loop.
                If pageCount < pageTotal Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    nvoli = 1
                    e.HasMorePages = False
                End If
            End If
        Finally
            ' Finally also runs on the Exit Sub paths, so the fonts and the current StringFormat
            ' are released on every call.
            FontHdr.Dispose()
            FontHdr1.Dispose()
            FontLine.Dispose()
            FontLine1.Dispose()
            myFormat.Dispose()
        End Try
    End Sub
End Class
