' Shows a print preview of the entries in frmRegIN.ListView1 as a ruled register table, and prints
' it with page navigation, zoom presets and a page-range print dialog. PrintDocument1_PrintPage
' draws every page: a header block, a 31-row grid, and up to 31 list items starting at index
' pageCount * 31. The page counters are form fields shared by PrintPage, BeginPrint and the
' toolbar handlers. The preview pass fills nNrOfPages, which the navigation buttons and the print
' dialog then use as their upper bound. For a printer run, bStartPrinting is set before Print so
' that BeginPrint can move pageCount to the first requested page.
Imports System.Drawing.Printing

Public Class frmRegINTip

    ''' <summary>
    ''' Zero-based index of the page PrintPage draws next; reset to 0 when a run ends.
    ''' </summary>
    Dim pageCount As Integer = 0
    ''' <summary>
    ''' Page total for the current run; 0 means not yet computed, and PrintPage treats that as the
    ''' start of a run.
    ''' </summary>
    Dim pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based page shown by the preview; the status label adds 1.
    ''' </summary>
    Dim DisplayPage As Integer = 0
    ''' <summary>
    ''' Page count copied from pageTotal in the first PrintPage of a run and kept after pageTotal
    ''' resets, so navigation and the print dialog can use it as a bound; 0 until the preview has
    ''' been rendered.
    ''' </summary>
    Dim nNrOfPages As Integer
    ''' <summary>
    ''' Highest row offset on a page; a page holds linesPerPage + 1 items.
    ''' </summary>
    Dim linesPerPage As Integer
    ''' <summary>
    ''' True during a printer run started from ToolStripButton1, so the pages follow the dialog's
    ''' FromPage and ToPage instead of pageTotal.
    ''' </summary>
    Dim bStartPrinting As Boolean = False

    Private Sub frmRegINTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Releases the form and its components as it closes.
        Dispose()
    End Sub

    Private Sub frmRegINTip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the preview at actual size on the first page, matching the status texts set
        ' below.
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' This sets the document name to the page count at 31 items a page. For example, 63 items
        ' give "3".
        PrintDocument1.DocumentName = CInt(Math.Ceiling(frmRegIN.ListView1.Items.Count / 31))
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Only a page range can be chosen, from 1 to the page count found while rendering the
        ' preview.
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        PrintDocument1.PrinterSettings.MinimumPage = 1
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages
        ' Set before the dialog so that BeginPrint, which Print triggers, starts from FromPage.
        bStartPrinting = True
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.PrintController = New ControlerTiparire
            ' Print raises BeginPrint, then PrintPage once per page until HasMorePages is False.
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' StartPage is zero-based, so page index 0 is shown as page 1.
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Already on the first page; going lower would give a negative StartPage.
        If DisplayPage = 0 Then
            Exit Sub
        End If
        DisplayPage -= 1
        PrintPreviewControl1.StartPage = DisplayPage
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Stops at the last page index, nNrOfPages - 1; for example, with 3 pages DisplayPage
        ' stays at most 2.
        If DisplayPage >= nNrOfPages - 1 Then
            Exit Sub
        End If
        DisplayPage += 1
        PrintPreviewControl1.StartPage = DisplayPage
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Jumps to the last page by its zero-based index.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub
    
    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' AutoZoom scales the page to fit the control; the fixed-zoom items switch it off again
        ' because setting Zoom clears AutoZoom.
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Zoom is a scale factor, so 4 shows the page at 400 percent.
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
        ' Opens the help file named by the HelpProvider's HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.Close()
    End Sub

    Private Sub frmRegINTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each label takes 205/640 of the form width: at 640 pixels each is 205, and at 800 the
        ' result 256.25 is rounded to 256 on assignment.
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Only a printer run jumps to the dialog's first page. For example, FromPage 3 gives
        ' pageCount 2, so the first item drawn is index 62. The preview pass keeps pageCount at
        ' the 0 left by the previous run's reset.
        If bStartPrinting Then
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Coordinates are in the printer graphics' default unit, hundredths of an inch; the table
        ' spans x 35 to 785.
        Dim dLeft As Single = 35
        Dim dTop As Single = 35
        Dim sString As String = ""
        ' Offset of a row within the page, 1 to linesPerPage; offset 0 is drawn separately before
        ' the loop.
        Dim i As Integer = 1
        Dim nRow As Integer

        ' Fonts are created for each page and released in the Finally block.
        Dim padTitleFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim padSubTitleFont As New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        Dim padHeaderFont As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim padBodyFont As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)

        ' A pageTotal of zero marks the start of a run, so the total is computed once per run. Each
        ' page holds linesPerPage + 1 items: for example, 62 items give Ceiling(62 / 31) = 2.
        If pageTotal = 0 Then
            linesPerPage = 30
            pageTotal = Math.Ceiling(frmRegIN.ListView1.Items.Count / (linesPerPage + 1))
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal
        End If

        ' Left header cell, 275 by 60, holding the organisation name from sDenumireaOrganizatiei.
        Dim padRectf As New RectangleF(dLeft, dTop, 275, 60)

        ' NoClip lets text that does not fit its cell spill past the rectangle instead of being
        ' cut. Alignment below centres the text horizontally, while it stays at the top
        ' vertically.
        Dim padFormat As New StringFormat(StringFormatFlags.NoClip)
        Try
            ' Settings read from the private configuration file; only CFRegIntrari is used, for
            ' the form code.
            Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)

            padFormat.Alignment = StringAlignment.Center
            padFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None

            e.Graphics.DrawString(sDenumireaOrganizatiei, padSubTitleFont, Brushes.Black, padRectf, padFormat)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

            ' Shifts to the title cell on the right; the gray fill is drawn before the text and
            ' border so both stay visible.
            padRectf.Offset(275, 0)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("REGISTRU DE INTRÃRI", padTitleFont, Brushes.Black, padRectf, padFormat)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

            ' Right header cell spans x 585 to 785; its upper half shows the page number and the
            ' lower half, drawn next, the form code.
            padRectf = New RectangleF(dLeft + 550, dTop, 200, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Pagina " & pageCount + 1 & " din " & pageTotal, padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 550, dTop + 30, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            ' An empty CFRegIntrari value falls back to the built-in form code text.
            If mySettings.GetSetting("CFRegIntrari") = "" Then
                e.Graphics.DrawString("Formular Cod: F-4.2.3-01/1.1", padHeaderFont, Brushes.Black, padRectf, padFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & mySettings.GetSetting("CFRegIntrari"), padHeaderFont, Brushes.Black, padRectf, padFormat)
            End If

            ' Column header band at y 95, filled gray first so the column borders and captions
            ' draw over it.
            padRectf = New RectangleF(dLeft, dTop + 60, 750, 30)
            e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(padRectf))
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

            ' Column widths 50, 80, 120, 100, 100, 100, 100 and 100 add up to the 750 header
            ' width; the body grid and item cells reuse these offsets.
            padRectf = New RectangleF(dLeft, dTop + 60, 50, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Nr. crt.", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 50, dTop + 60, 80, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Data", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 130, dTop + 60, 120, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Numãr si datã document", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 250, dTop + 60, 100, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Emitentul documentului", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 350, dTop + 60, 100, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Continutul pe scurt al doc.", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 450, dTop + 60, 100, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Completat de", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 550, dTop + 60, 100, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Locatia documentului", padHeaderFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 650, dTop + 60, 100, 30)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))
            e.Graphics.DrawString("Observatii", padHeaderFont, Brushes.Black, padRectf, padFormat)


            ' Draws the grid of linesPerPage + 1 rows on every page, whether filled or not. Row
            ' nRow starts at y = 125 + 30 * nRow, so the 31st row ends at 1055.
            For nRow = 0 To linesPerPage
                Dim z As Integer = dTop + nRow * 30 + 90
                padRectf = New RectangleF(dLeft, z, 750, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft, z, 50, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 50, z, 80, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 130, z, 120, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 250, z, 100, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 350, z, 100, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 450, z, 100, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 550, z, 100, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

                padRectf = New RectangleF(dLeft + 650, z, 100, 30)
                e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(padRectf))

            Next

            ' No items are left for this page when pageCount * 31 equals the item count, for
            ' example an empty list on the first page. The page stays an empty grid and the run
            ' ends.
            If pageCount * (linesPerPage + 1) + i = frmRegIN.ListView1.Items.Count + 1 Then
                pageCount = 0
                pageTotal = 0
                i = 1
                e.HasMorePages = False
                Exit Sub
            End If

            ' The first row of the page holds item pageCount * (linesPerPage + 1), for example
            ' item 31 on the second page. Each item needs at least eight subitems, since
            ' SubItems(1) to SubItems(7) are read.
            Dim y As Integer = dTop + 90

            padRectf = New RectangleF(dLeft, y, 50, 30)
            sString = CType(frmRegIN.ListView1.Items.Item(pageCount * (linesPerPage + 1)).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 50, y, 80, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(1).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 130, y, 120, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(2).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 250, y, 100, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(3).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 350, y, 100, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(4).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 450, y, 100, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(5).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 550, y, 100, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(6).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            padRectf = New RectangleF(dLeft + 650, y, 100, 30)
            sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(7).Text, String)
            e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

            While i <= linesPerPage
                ' An index pageCount * 31 + i equal to the item count means the last item is
                ' already drawn. For example, with 40 items the second page draws items 31 to 39
                ' and stops at i = 9, and all run state resets.
                If pageCount * (linesPerPage + 1) + i = frmRegIN.ListView1.Items.Count Then
                    pageCount = 0
                    bStartPrinting = False
                    pageTotal = 0
                    i = 1
                    e.HasMorePages = False
                    Exit Sub
                End If

                ' Row i sits 30 units below the previous one, matching the grid spacing.
                y = dTop + i * 30 + 90

                padRectf = New RectangleF(dLeft, y, 50, 30)
                sString = CType(frmRegIN.ListView1.Items.Item(pageCount * (linesPerPage + 1) + i).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 50, y, 80, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(1).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 130, y, 120, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(2).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 250, y, 100, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(3).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 350, y, 100, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(4).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 450, y, 100, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(5).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 550, y, 100, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(6).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                padRectf = New RectangleF(dLeft + 650, y, 100, 30)
                sString = CType(frmRegIN.ListView1.Items(pageCount * (linesPerPage + 1) + i).SubItems(7).Text, String)
                e.Graphics.DrawString(sString, padBodyFont, Brushes.Black, padRectf, padFormat)

                i += 1
            End While

            ' A full page has been drawn; the steps below decide whether another page follows.
            pageCount += 1

            If bStartPrinting Then
                ' pageCount now counts the pages finished so far. With FromPage 2 and ToPage 3,
                ' the run prints pages 2 and 3 and stops when pageCount reaches 3.
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    i = 1
                    bStartPrinting = False
                    e.HasMorePages = False
                End If
            Else
                ' The preview renders all pages. For example, 62 items give pageTotal 2; after the
                ' second page pageCount is 2, so the run ends and the counters reset for the next
                ' run.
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
            ' Also runs on the early Exit Sub returns, so the fonts and format are released on
            ' every page.
            padTitleFont.Dispose()
            padSubTitleFont.Dispose()
            padHeaderFont.Dispose()
            padBodyFont.Dispose()
            padFormat.Dispose()
        End Try

    End Sub
End Class
