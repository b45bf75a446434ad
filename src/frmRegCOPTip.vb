' Renders the rows of frmRegCOP.ListView1 as a paginated register table, both in
' PrintPreviewControl1 and on a printer chosen through PrintDialog1. PrintDocument1_PrintPage
' draws one page per call: a three-box header, a grey column-title bar, a ruled grid of 31 rows,
' and then the item texts. It tracks progress in the form-level counters pageCount and pageTotal,
' computing them on the first page and clearing them to zero when a run ends so the next run
' recomputes them. BeginPrint moves pageCount to the first requested page only when bStartPrinting
' marks a printer run started from ToolStripButton2; otherwise a run starts at page zero. The
' toolbar handlers move DisplayPage and the preview zoom, and rely on nNrOfPages, which keeps the
' page count after PrintPage clears pageTotal.
Imports System.Drawing.Printing
Public Class frmRegCOPTip

    ''' <summary>
    ''' Zero-based index of the page PrintPage is drawing. Multiplied by 31, it gives the first
    ''' ListView item of that page, and it is reset to 0 at the end of each run.
    ''' </summary>
    Dim pageCount As Integer = 0        ' Pagina curenta
    ''' <summary>
    ''' Zero means the count is not yet computed. The first PrintPage call of a run fills it, and
    ''' every end-of-run branch clears it again.
    ''' </summary>
    Dim pageTotal As Integer = 0        ' Nr de pagini rezultat
    ''' <summary>
    ''' Zero-based page shown in the preview; the status bar displays DisplayPage + 1.
    ''' </summary>
    Dim DisplayPage As Integer = 0      ' Pagina in lucru
    ''' <summary>
    ''' Copy of pageTotal that survives the end-of-run reset, so navigation and the print dialog
    ''' range still know the page count. It stays 0 until PrintPage has run once.
    ''' </summary>
    Dim nNrOfPages As Integer           ' Nr pagini document

    ''' <summary>
    ''' Set to 30 in PrintPage; rows on a page are indexed 0 through linesPerPage, giving 31.
    ''' </summary>
    Dim linesPerPage As Integer
    ''' <summary>
    ''' Set True by the print button and cleared when a printer run ends normally. While True,
    ''' BeginPrint honours FromPage and the end-of-page test uses ToPage instead of pageTotal.
    ''' </summary>
    Dim bStartPrinting As Boolean = False


    Private Sub frmRegCOPTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmRegCOPTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"

        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' The 31 here matches linesPerPage + 1, so the document name carries the same page count
        ' PrintPage will compute; for example, 65 items give Ceiling(2.10) = 3.
        PrintDocument1.DocumentName = CInt(Math.Ceiling(frmRegCOP.ListView1.Items.Count / 31))
    End Sub

    Private Sub frmRegCOPTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Each of the three status labels takes 205/640 of the form width; for example, a
        ' 1280-wide form gives 410 to each.
        ToolStripStatusLabel1.Width = ((Me.Width * 205) / 640)
        ToolStripStatusLabel2.Width = ((Me.Width * 205) / 640)
        ToolStripStatusLabel3.Width = ((Me.Width * 205) / 640)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1

        PrintDocument1.PrinterSettings.MinimumPage = 1
        ' The range offered in the dialog is 1 to nNrOfPages, which PrintPage filled when the
        ' preview was rendered.
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages


        ' Set before the dialog so that BeginPrint, raised by Print, starts at the chosen
        ' FromPage.
        bStartPrinting = True
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' The job runs through ControlerTiparire instead of the document's default print
            ' controller.
            PrintDocument1.PrintController = New ControlerTiparire
            PrintDocument1.Print()

        End If
    End Sub


    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Stops at page 0, the first page.
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' The upper bound is the last zero-based page, nNrOfPages - 1.
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Jumps to the last zero-based page; the label shows it one-based.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' Lets the control pick the zoom that fits the page into its area, instead of a fixed
        ' factor.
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

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()

    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' FromPage is one-based and pageCount zero-based, so choosing pages 2 to 3 sets pageCount
        ' to 1. A preview run keeps the 0 left by the previous run's reset.
        If bStartPrinting Then pageCount = PrintDocument1.PrinterSettings.FromPage - 1


    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim i As Integer
        Dim ySetup As Single = 35
        Dim xSetup As Single = 35
        Dim ypos As Integer
        Dim strPrint As String = ""
        Dim printLine As Integer = 1
        Dim fontHead As Font = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontHead1 As Font = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontHead2 As Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontTable As Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim printRectF As RectangleF
        Dim sf As StringFormat

        ' Computed only on the first page of a run; for example, 65 items over 31 rows give
        ' Ceiling(2.10) = 3 pages. The result is also copied to nNrOfPages for navigation and the
        ' print dialog.
        If pageTotal = 0 Then
            linesPerPage = 30
            ' Each page holds linesPerPage + 1 rows.
            pageTotal = Math.Ceiling(frmRegCOP.ListView1.Items.Count / (linesPerPage + 1))
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal
        End If


        ' Draw the HEADER
        '================
        ' Ruled rectangle around the DENUMIRE ORGANIZATIE
        printRectF = New RectangleF(xSetup, ySetup, 275, 60)
        ' Created before the Try so the Finally block can dispose whichever StringFormat is
        ' current when the page ends, including after an exception.
        sf = New StringFormat(StringFormatFlags.NoClip)
        Try
            Dim oAppSettings As AppSettings
            oAppSettings = New AppSettings(AppSettings.Config.PrivateFile)
            sf.Alignment = StringAlignment.Center
            ' With HotkeyPrefix None, an ampersand in the organisation name is drawn literally
            ' instead of underlining the next character.
            sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None

            e.Graphics.DrawString(GeneralProc.sDenumireaOrganizatiei, fontHead1, Brushes.Black, printRectF, sf)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))

            ' Ruled rectangle around the Denumire formular
            printRectF = New RectangleF(xSetup + 275, ySetup, 275, 60)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(printRectF))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))


            ' TITLU formular

            printRectF = New RectangleF(xSetup + 275, ySetup + 8, 275, 60)
            e.Graphics.DrawString("REGISTRU CERERI DE OFERTÃ PRIMITE", fontHead, Brushes.Black, printRectF, sf)


            ' Ruled rectangle around PAGINA
            printRectF = New RectangleF(xSetup + 550, ySetup, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' TEXT PAGINA

            ' Draw from position of first cell.
            printRectF = New RectangleF(xSetup + 550, ySetup + 8, 200, 22)
            ' The page label is one-based: pageCount 0 prints "Pagina 1 din 3" in a three-page
            ' run.
            e.Graphics.DrawString("Pagina " & pageCount + 1 & " din " & pageTotal, fontHead2, Brushes.Black, printRectF, sf)

            ' Ruled rectangle around Formular Cod
            printRectF = New RectangleF(xSetup + 550, ySetup + 30, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))

            ' Draw from position of first cell.
            printRectF = New RectangleF(xSetup + 550, ySetup + 30 + 8, 200, 22)
            ' An empty CFRegCerOfPrim setting falls back to the built-in form code; otherwise the
            ' stored value is printed.
            If oAppSettings.GetSetting("CFRegCerOfPrim") = "" Then
                e.Graphics.DrawString("Formular Cod: F-7.2-04/1.1", fontHead2, Brushes.Black, printRectF, sf)
            Else
                e.Graphics.DrawString("Formular Cod: " & oAppSettings.GetSetting("CFRegCerOfPrim"), fontHead2, Brushes.Black, printRectF, sf)
            End If

            'END HEADER



            'DRAW THE TABLE TITLE
            '======================
            printRectF = New RectangleF(xSetup, ySetup + 60, 750, 30)
            ' Coordinates are in the printer page's default unit of hundredths of an inch, so the
            ' bar is 7.5 inches wide. The column widths 50, 80, 130, 250, 120 and 120 add up to
            ' the same 750.
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(printRectF))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))

            ' Nr. crt.
            'draw the first cell
            printRectF = New RectangleF(xSetup, ySetup + 60, 50, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' Draw from position of first cell.
            e.Graphics.DrawString("Nr. crt.", fontHead2, Brushes.Black, printRectF, sf)


            ' Data primire
            'draw the second cell
            printRectF = New RectangleF(xSetup + 50, ySetup + 60, 80, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' Draw from position of second cell.
            e.Graphics.DrawString("Data primire", fontHead2, Brushes.Black, printRectF, sf)


            ' Nr. / data cerere de ofertã
            'draw the third cell
            printRectF = New RectangleF(xSetup + 130, ySetup + 60, 130, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' Draw from position of third cell.
            e.Graphics.DrawString("Nr. / data cerere de ofertã", fontHead2, Brushes.Black, printRectF, sf)

            ' Descriere cerere de ofertã
            'draw the fourth cell
            printRectF = New RectangleF(xSetup + 260, ySetup + 60, 250, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' Draw from position of fourth cell.
            e.Graphics.DrawString("Descriere cerere de ofertã", fontHead2, Brushes.Black, printRectF, sf)

            ' Primita de
            'draw the fifth cell
            printRectF = New RectangleF(xSetup + 510, ySetup + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' Draw from position of fifth cell.
            e.Graphics.DrawString("Primitã de", fontHead2, Brushes.Black, printRectF, sf)

            ' Observatii
            'draw the sixth cell
            printRectF = New RectangleF(xSetup + 630, ySetup + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            ' Draw from position of sixth cell.
            e.Graphics.DrawString("Observatii", fontHead2, Brushes.Black, printRectF, sf)


            ' Draw
            For i = 0 To linesPerPage
                ' All 31 rows are ruled even when fewer items remain, so the last page shows an
                ' empty grid below the data. Row i starts at 35 + 90 + 30·i, which is 125 for the
                ' first row and 1025 for the last.
                ypos = ySetup + i * 30 + 90

                ' Draw from position of first cell.
                printRectF = New RectangleF(xSetup, ypos, 750, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))


                ' Draw the first cell
                printRectF = New RectangleF(xSetup, ypos, 50, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))

                ' Draw the second cell
                printRectF = New RectangleF(xSetup + 50, ypos, 80, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
                ' Draw the third cell
                printRectF = New RectangleF(xSetup + 130, ypos, 130, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
                ' Draw the fourth cell
                printRectF = New RectangleF(xSetup + 260, ypos, 250, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
                ' Draw the fifth cell
                printRectF = New RectangleF(xSetup + 510, ypos, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
                ' Draw the sixth cell
                printRectF = New RectangleF(xSetup + 630, ypos, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(printRectF))
            Next

            ' With printLine still 1, this holds when pageCount * 31 equals the item count,
            ' meaning the page starts past the last item, as with an empty list. The page is then
            ' ended with only the ruled grid.
            If pageCount * (linesPerPage + 1) + printLine = frmRegCOP.ListView1.Items.Count + 1 Then
                ' Print now the last page only with the ruled table
                pageCount = 0
                pageTotal = 0
                printLine = 1
                e.HasMorePages = False
                Exit Sub
            End If

            ' Row 0 of the page is drawn before the loop, because the loop begins at printLine 1
            ' and checks for the end before each row.
            ypos = CInt(ySetup + 90)

            ' Draw the first cell
            printRectF = New RectangleF(xSetup, ypos, 50, 30)
            ' The item index of row 0 is pageCount * 31; for example, 62 on the third page.
            strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1)).Text
            e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

            ' Draw the second cell
            printRectF = New RectangleF(xSetup + 50, ypos, 80, 30)
            strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(1).Text
            e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

            ' Draw the third cell
            printRectF = New RectangleF(xSetup + 130, ypos, 130, 30)
            strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(2).Text
            e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

            ' Draw the fourth cell
            sf.Dispose()
            ' From here the left-aligned format is used for the description, received-by and
            ' remarks columns, while the first three columns stay centred.
            sf = New StringFormat(StringFormatFlags.NoClip)
            sf.Alignment = StringAlignment.Near
            printRectF = New RectangleF(xSetup + 260, ypos, 250, 30)
            strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(3).Text
            e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

            ' Draw the fifth cell
            printRectF = New RectangleF(xSetup + 510, ypos, 120, 30)
            strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(4).Text
            e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

            ' Draw the sixth cell
            printRectF = New RectangleF(xSetup + 630, ypos, 120, 30)
            strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(5).Text
            e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)


            'Printing Body
            'define and display the alignment
            sf.Dispose()
            ' Centred alignment is restored before the loop draws the first three columns of the
            ' following rows.
            sf = New StringFormat(StringFormatFlags.NoClip)
            sf.Alignment = StringAlignment.Center

            ' printLine runs from 1 to 30 for rows 1 to 30; together with row 0, that makes 31
            ' rows per page.
            While printLine <= linesPerPage

                ' Stops as soon as the next index equals the item count. For example, with 65
                ' items on the third page, row 0 is item 62, printLine 1 and 2 print items 63 and
                ' 64, and printLine 3 gives 65 and ends the run.
                If pageCount * (linesPerPage + 1) + printLine = frmRegCOP.ListView1.Items.Count Then
                    ' No more items to print
                    pageCount = 0
                    ' Clearing the flag returns the form to preview mode, so the next render
                    ' starts from page 0 and recomputes pageTotal.
                    bStartPrinting = False
                    pageTotal = 0
                    printLine = 1
                    e.HasMorePages = False
                    Exit Sub
                End If


                ' Row printLine lies 30 units below the previous one, matching the grid drawn
                ' above.
                ypos = CInt(ySetup + printLine * 30 + 90)

                ' Draw the first cell
                printRectF = New RectangleF(xSetup, ypos, 50, 30)
                strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1) + printLine).Text
                e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

                ' Draw the second cell
                printRectF = New RectangleF(xSetup + 50, ypos, 80, 30)
                strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1) + printLine).SubItems(1).Text
                e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

                ' Draw the third cell
                printRectF = New RectangleF(xSetup + 130, ypos, 130, 30)
                strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1) + printLine).SubItems(2).Text
                e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

                ' Draw the fourth cell
                sf.Dispose()
                sf = New StringFormat(StringFormatFlags.NoClip)
                sf.Alignment = StringAlignment.Near
                printRectF = New RectangleF(xSetup + 260, ypos, 250, 30)
                strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1) + printLine).SubItems(3).Text
                e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

                ' Draw the fifth cell
                printRectF = New RectangleF(xSetup + 510, ypos, 120, 30)
                strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1) + printLine).SubItems(4).Text
                e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

                ' Draw the sixth cell
                printRectF = New RectangleF(xSetup + 630, ypos, 120, 30)
                strPrint = frmRegCOP.ListView1.Items(pageCount * (linesPerPage + 1) + printLine).SubItems(5).Text
                e.Graphics.DrawString(strPrint, fontTable, Brushes.Black, printRectF, sf)

                ' Draw the alignment
                sf.Dispose()
                ' Recreated as centred so the next row's first three cells are centred again.
                sf = New StringFormat(StringFormatFlags.NoClip)
                sf.Alignment = StringAlignment.Center

                printLine = printLine + 1

            End While

            ' Reached only after a full page of 31 rows has been drawn, so pageCount now counts
            ' finished pages.
            pageCount = pageCount + 1

            If bStartPrinting Then
                ' ToPage is one-based, so for pages 2 to 3 the run prints two pages. After page 2,
                ' pageCount is 2 (less than 3, so it continues); after page 3, it is 3 and the run
                ' ends.
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    printLine = 1
                    bStartPrinting = False
                    e.HasMorePages = False

                End If
            Else
                ' Reached when the final page was full; for example, 62 items fill pages 0 and 1
                ' exactly, and the run ends here once pageCount reaches pageTotal = 2.
                If pageCount < pageTotal Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    printLine = 1
                    e.HasMorePages = False
                End If
            End If
        Finally
            ' The fonts are created on every page call and released here, whether drawing finished
            ' or threw.
            fontHead.Dispose()
            fontHead1.Dispose()
            fontHead2.Dispose()
            fontTable.Dispose()
            sf.Dispose()
        End Try

    End Sub

End Class
