' Previews and prints the client order register held in frmRegCom.ListView1 as pages of 31 rows,
' each page with a header band and a six-column grid. PrintDocument1_PrintPage does all the
' drawing. It keeps its position across calls in pageCount, pageTotal and linesPerPage and resets
' them when a run ends, so the next preview or print starts over. The page total it computes is
' copied into nNrOfPages, which the navigation buttons and the print dialog's page range read;
' these stay at zero until a page has been rendered. The Print button sets bStartPrinting, which
' makes BeginPrint start at the chosen first page and PrintPage stop at the chosen last page,
' while preview runs to pageTotal.
Imports System.Drawing.Printing

Public Class frmRegComTip

    ''' <summary>
    ''' Zero-based index of the page PrintPage is drawing; it also picks that page's first list
    ''' item, pageCount * 31.
    ''' </summary>
    Private pageCount As Integer = 0
    ''' <summary>
    ''' Page total for the current run; 0 means not yet computed, which makes PrintPage recount from
    ''' the list.
    ''' </summary>
    Private pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based page shown in the preview; the status label shows this value plus one.
    ''' </summary>
    Private DisplayPage As Integer = 0
    ''' <summary>
    ''' Copy of pageTotal that survives the end-of-run reset, read by the navigation buttons and the
    ''' print dialog's page range.
    ''' </summary>
    Private nNrOfPages As Integer
    ''' <summary>
    ''' Set to 30 inside PrintPage; each page holds linesPerPage + 1 items, a first row plus 30
    ''' more.
    ''' </summary>
    Private linesPerPage As Integer
    ''' <summary>
    ''' True from the Print button until a print run ends; it switches BeginPrint and the
    ''' end-of-page test to the dialog's page range.
    ''' </summary>
    Private bStartPrinting As Boolean = False


    Private Sub frmRegComTip_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the form and its components when it closes, including when ToolStripButton3
        ' calls Close.
        Call Dispose()
    End Sub

    Private Sub frmRegComTip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintPreviewControl1.Zoom = 1.0
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' The document name is the page count, using the same 31 items per page as PrintPage, so
        ' 62 items give "2".
        PrintDocument1.DocumentName = CInt(Math.Ceiling(frmRegCom.ListView1.Items.Count / 31))
    End Sub

    Private Sub frmRegComTip_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Each label gets 205/640 of the form width: a 640-wide form gives 205, and an 800-wide
        ' form gives 256.25, stored as 256 in the Integer width.
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        ' The selectable range is 1 to nNrOfPages, which is still 0 if PrintPage has not yet
        ' computed a total.
        PrintDocument1.PrinterSettings.MinimumPage = 1
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages
        ' Set before the dialog opens so that the print run's BeginPrint and PrintPage use
        ' FromPage and ToPage.
        bStartPrinting = True

        If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Copies the user's choices, including the page range, back into the document, where
            ' BeginPrint and PrintPage read them.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' Printing goes through a ControlerTiparire instance instead of the document's default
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
        ' Page 0 is the first page, so going back stops there.
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' The upper bound is nNrOfPages - 1, the last zero-based page; while nNrOfPages is 0 the
        ' test fails and nothing moves.
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Jumps to the last page, which depends on nNrOfPages having been set by an earlier
        ' PrintPage run.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' AutoZoom fits the page to the control; the fixed zoom items below turn it off, because
        ' setting Zoom clears AutoZoom.
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Zoom is a scale factor, so 4.0 shows the page at 400%.
        PrintPreviewControl1.Zoom = 4.0
        ToolStripStatusLabel3.Text = "Zoom: 400%"
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        PrintPreviewControl1.Zoom = 2.0
        ToolStripStatusLabel3.Text = "Zoom: 200%"
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        PrintPreviewControl1.Zoom = 1.0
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
        ' Opens the help file named by HelpProvider1's namespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Call Me.Close()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Only a print run starts at the page chosen in the dialog, converted to zero-based:
        ' FromPage 2 gives pageCount 1. Preview keeps pageCount, which the previous run left at 0.
        If bStartPrinting = True Then
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If
    End Sub

    'Scrie efectiv pagina in coada de printare/preview
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        'Declarari generale
        Dim leftMargin As Single = 35
        ' The whole form is laid out from this corner and is 750 wide; every cell below is offset
        ' from leftMargin and topMargin.
        Dim topMargin As Single = 35

        Dim strCurrent As String = ""
        ' i is the row offset within the page; starting it at 1 lets the check before the first
        ' row reuse the loop's formula.
        Dim i As Integer = 1

        ' The fonts are created again for every page and released in the Finally block.
        Dim printFontBold14 As Font = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim printFontBold11 As Font = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        Dim printFont As Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim printFont9 As Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)

        'Calcul numar de pagini

        If pageTotal = 0 Then
            linesPerPage = 30
            ' Pages advance by linesPerPage + 1 (31) items. For example, 62 items give 2 pages.
            ' This runs only while pageTotal is 0, and every finished run resets it to 0, so each
            ' preview or print run recounts from the list.
            pageTotal = Math.Ceiling(frmRegCom.ListView1.Items.Count / (linesPerPage + 1))
            ' nNrOfPages keeps this total after pageTotal is reset at the end of the run.
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal
        End If

        'Talon mare
        Dim myRectangleF As New RectangleF(leftMargin, topMargin, 275, 60)
        Dim format As New StringFormat(StringFormatFlags.NoClip)
        Try
            Dim currentSettings = New AppSettings(AppSettings.Config.PrivateFile)

            format.Alignment = StringAlignment.Center
            format.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None

            'Denumirea organizatiei
            e.Graphics.DrawString(GeneralProc.sDenumireaOrganizatiei, printFontBold11, Brushes.Black, myRectangleF, format)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

            'Subtalon FS
            myRectangleF = New RectangleF(leftMargin + 275, topMargin, 275, 60)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

            'Scriere FS
            myRectangleF = New RectangleF(leftMargin + 275, topMargin + 8, 275, 60)
            e.Graphics.DrawString("REGISTRU COMENZI DE LA CLIENTI", printFontBold14, Brushes.Black, myRectangleF, format)


            'Subtalon Pagina
            myRectangleF = New RectangleF(leftMargin + 550, topMargin, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

            'Pagina din
            myRectangleF = New RectangleF(leftMargin + 550, topMargin + 8, 200, 22)
            ' pageCount is zero-based, so 1 is added for display.
            e.Graphics.DrawString("Pagina " & pageCount + 1 & " din " & pageTotal, printFont, Brushes.Black, myRectangleF, format)

            'Subtalon Cod Formular
            myRectangleF = New RectangleF(leftMargin + 550, topMargin + 30, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

            'Cod Formular
            myRectangleF = New RectangleF(leftMargin + 550, topMargin + 38, 200, 22)
            ' An empty CFRegComDLC setting falls back to a built-in form code; otherwise the
            ' stored code is shown.
            If currentSettings.GetSetting("CFRegComDLC") = "" Then
                e.Graphics.DrawString("Formular Cod: F-7.2-02/1.1", printFont, Brushes.Black, myRectangleF, format)
            Else
                e.Graphics.DrawString("Formular Cod: " & currentSettings.GetSetting("CFRegComDLC"), printFont, Brushes.Black, myRectangleF, format)
            End If


            'Detalii client mare
            myRectangleF = New RectangleF(leftMargin, topMargin + 60, 750, 30)
            ' The column header row sits at topMargin + 60. Its cell widths of 50, 80, 120, 180,
            ' 200 and 120 add up to 750 and match the data cells drawn below.
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

            'Detalii client - dreptunghi mic nr crt
            myRectangleF = New RectangleF(leftMargin, topMargin + 60, 50, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawString("Nr. crt.", printFont, Brushes.Black, myRectangleF, format)

            'Detalii client - dreptunghi mic data
            myRectangleF = New RectangleF(leftMargin + 50, topMargin + 60, 80, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawString("Data", printFont, Brushes.Black, myRectangleF, format)

            'Detalii client - dreptunghi mic nr. comanda
            myRectangleF = New RectangleF(leftMargin + 130, topMargin + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawString("Nr. / data comandã", printFont, Brushes.Black, myRectangleF, format)

            'Detalii client - dreptunghi mic client
            myRectangleF = New RectangleF(leftMargin + 250, topMargin + 60, 180, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawString("Client", printFont, Brushes.Black, myRectangleF, format)

            'Detalii client - dreptunghi mic descriere comanda
            myRectangleF = New RectangleF(leftMargin + 430, topMargin + 60, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawString("Descriere comandã", printFont, Brushes.Black, myRectangleF, format)

            'Detalii client - dreptunghi mic observatii
            myRectangleF = New RectangleF(leftMargin + 630, topMargin + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))
            e.Graphics.DrawString("Observatii", printFont, Brushes.Black, myRectangleF, format)

            ' The empty grid is drawn first, 31 rows for j = 0 to 30, so every page shows the full
            ' grid even when fewer items remain. Row j sits at topMargin + 90 + j * 30, so row 0
            ' is at 125 and row 30 at 1025.
            For j As Integer = 0 To linesPerPage
                Dim lineindex As Integer = CInt(topMargin + j * 30 + 90)

                myRectangleF = New RectangleF(leftMargin, lineindex, 750, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

                'Detalii client - dreptunghi mic nr crt
                myRectangleF = New RectangleF(leftMargin, lineindex, 50, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

                'Detalii client - dreptunghi mic data
                myRectangleF = New RectangleF(leftMargin + 50, lineindex, 80, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

                'Detalii client - dreptunghi mic nr. comanda
                myRectangleF = New RectangleF(leftMargin + 130, lineindex, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

                'Detalii client - dreptunghi mic client
                myRectangleF = New RectangleF(leftMargin + 250, lineindex, 180, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

                'Detalii client - dreptunghi mic descriere comanda
                myRectangleF = New RectangleF(leftMargin + 430, lineindex, 200, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

                'Detalii client - dreptunghi mic observatii
                myRectangleF = New RectangleF(leftMargin + 630, lineindex, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(myRectangleF))

            Next j


            'Verificare pagina curenta
            If pageCount * (linesPerPage + 1) + i = frmRegCom.ListView1.Items.Count + 1 Then
                pageCount = 0
                pageTotal = 0

                i = 1

                e.HasMorePages = False
                Exit Sub
            End If

            ' Row 0 is filled outside the loop from item pageCount * 31, with its first three
            ' columns centered.
            Dim lineindexCurrent As Integer = CInt(topMargin + 90)

            myRectangleF = New RectangleF(leftMargin, lineindexCurrent, 50, 30)
            strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1)).Text
            e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)             'nr crt

            myRectangleF = New RectangleF(leftMargin + 50, lineindexCurrent, 80, 30)
            strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(1).Text
            e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)              'data

            myRectangleF = New RectangleF(leftMargin + 130, lineindexCurrent, 120, 30)
            strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(2).Text
            e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)              'nr/data comanda

            ' The client, description and observation columns are left-aligned, so the format is
            ' replaced with a Near one and set back to Center after them.
            format.Dispose()
            format = New StringFormat(StringFormatFlags.NoClip)
            format.Alignment = StringAlignment.Near

            myRectangleF = New RectangleF(leftMargin + 250, lineindexCurrent, 180, 30)
            strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(3).Text
            e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)               'client

            myRectangleF = New RectangleF(leftMargin + 430, lineindexCurrent, 200, 30)
            strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(4).Text
            e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)                'descriere comanda

            myRectangleF = New RectangleF(leftMargin + 630, lineindexCurrent, 120, 30)
            strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(5).Text
            e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)                'observatii


            format.Dispose()
            format = New StringFormat(StringFormatFlags.NoClip)
            format.Alignment = StringAlignment.Center


            ' Rows 1 to 30 take items pageCount * 31 + i, with i ending at linesPerPage.
            For i = 1 To linesPerPage

                'Verificare pagina curenta
                If pageCount * (linesPerPage + 1) + i = frmRegCom.ListView1.Items.Count Then
                    pageCount = 0
                    bStartPrinting = False
                    pageTotal = 0

                    i = 1

                    e.HasMorePages = False
                    Exit Sub

                End If

                Dim lineindex As Integer = CInt(topMargin + i * 30 + 90)

                myRectangleF = New RectangleF(leftMargin, lineindex, 50, 30)
                strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1) + i).Text
                e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)

                myRectangleF = New RectangleF(leftMargin + 50, lineindex, 80, 30)
                strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(1).Text
                e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)

                myRectangleF = New RectangleF(leftMargin + 130, lineindex, 120, 30)
                strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(2).Text
                e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)

                ' Each row repeats the same Near and Center alignment switch as row 0.
                format.Dispose()
                format = New StringFormat(StringFormatFlags.NoClip)
                format.Alignment = StringAlignment.Near

                myRectangleF = New RectangleF(leftMargin + 250, lineindex, 180, 30)
                strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(3).Text
                e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)

                myRectangleF = New RectangleF(leftMargin + 430, lineindex, 200, 30)
                strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(4).Text
                e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)

                myRectangleF = New RectangleF(leftMargin + 630, lineindex, 120, 30)
                strCurrent = frmRegCom.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(5).Text
                e.Graphics.DrawString(strCurrent, printFont9, Brushes.Black, myRectangleF, format)

                format.Dispose()
                format = New StringFormat(StringFormatFlags.NoClip)
                format.Alignment = StringAlignment.Center

            Next i

            ' pageCount advances only after a page with all 31 items; a partial page has already
            ' left through the checks above.
            pageCount = pageCount + 1

            ' A print run ends at the dialog's ToPage. With FromPage 2 and ToPage 3, pageCount
            ' runs 1, 2, 3, and the run stops after the third page. A preview ends at pageTotal.
            If bStartPrinting = True Then
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                Else
                    ' The reset lets the next preview or print recount from the first page.
                    pageCount = 0
                    pageTotal = 0
                    i = 1
                    bStartPrinting = False
                    e.HasMorePages = False
                End If
            Else
                If pageCount < pageTotal Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    i = 1
                    e.HasMorePages = False
                End If

            End If
        Finally
            ' Runs on every exit, including the Exit Sub returns above, so the fonts and the
            ' current format are released each time.
            printFontBold14.Dispose()
            printFontBold11.Dispose()
            printFont.Dispose()
            printFont9.Dispose()
            format.Dispose()
        End Try

    End Sub
End Class
