''' <summary>
''' Previews and prints the rows of frmMMP.ListView1 as a table with six rows per page, under a
''' boxed header that holds the organization name, the title, the page number and a form code. The
''' preview control and the print path both call the same PrintPage handler. It keeps its place
''' across calls in pageCount, pageTotal and linesPerPage, and resets them when it reaches the last
''' row or the last requested page. The first PrintPage pass also fixes nNrOfPages, which the
''' toolbar navigation and the print dialog's page range depend on. bStartPrinting marks a real
''' print started from the print button. In that case BeginPrint starts at the chosen first page and
''' PrintPage stops at the chosen last page instead of at pageTotal.
''' </summary>
Public Class frmMMPTip
    ''' <summary>
    ''' Zero-based index of the page being drawn. It also picks the page's first list item, at index
    ''' pageCount * (linesPerPage + 1).
    ''' </summary>
    Private pageCount As Integer = 0
    ''' <summary>
    ''' Number of pages needed for all list items. 0 means not yet computed, so the next PrintPage
    ''' pass computes it again, and every finished run sets it back to 0.
    ''' </summary>
    Private pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based page shown in the preview, kept in step with PrintPreviewControl1.StartPage. The
    ''' status bar shows it plus one.
    ''' </summary>
    Private DisplayPage As Integer = 0
    ''' <summary>
    ''' Copy of pageTotal that is not reset after a run, so navigation and the print dialog range
    ''' can still use it. It stays 0 until the first PrintPage pass.
    ''' </summary>
    Private nNrOfPages As Integer
    ''' <summary>
    ''' Highest row index on a page. Rows run from 0 to linesPerPage, so a page holds linesPerPage +
    ''' 1 rows.
    ''' </summary>
    Private linesPerPage As Integer
    ''' <summary>
    ''' True from the print button until a print run ends, so the page range comes from the printer
    ''' settings rather than from pageTotal.
    ''' </summary>
    Private bStartPrinting As Boolean = False

    Private Sub frmMMPTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form while it closes, releasing its controls and print components.
        Dispose()
    End Sub

    Private Sub frmMMPTip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' stop autozoom
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ' The preview opens on page index 0, shown to the user as 1.
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' The layout is drawn up to 1035 across and 815 down in hundredths of an inch, which fits
        ' only a landscape page: a sheet wider than it is tall, which Mono's preview follows as its
        ' print does (the preview ignores Landscape). It must be set before the preview first renders.
        PrintDocument1.DefaultPageSettings.PaperSize = New Printing.PaperSize("A4", 1169, 827)
        ' Page count shown as the document name, computed as the item count over 6, rounded up.
        ' For example, 13 items give "3".
        PrintDocument1.DocumentName = CStr(CInt(Math.Ceiling(frmMMP.ListView1.Items.Count / 6)))

    End Sub

    Private Sub frmMMPTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Each of the three labels takes 205/640 of the form width. The division is floating point
        ' and the result is rounded into the Integer width, so a width of 800 gives 256.25, which
        ' becomes 256.
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        ' Only a page range may be chosen, and the lines below bound it by nNrOfPages.
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        PrintDocument1.PrinterSettings.MinimumPage = 1
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages
        ' Set before the dialog opens, so that BeginPrint and PrintPage, which run inside Print,
        ' follow the chosen FromPage and ToPage.
        bStartPrinting = True
        If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Keeps the chosen printer and page range on the document, where BeginPrint and
            ' PrintPage read them.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.PrintController = New ControlerTiparire
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Jumps to the first page. StartPage is zero-based, like DisplayPage.
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Stops at page 0, so this button does nothing while the first page is shown.
        If DisplayPage <> 0 Then
            DisplayPage -= 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & CStr(DisplayPage + 1)
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Stops at the last page. While nNrOfPages is still 0 the test fails and the page does not
        ' move.
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage += 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & CStr(DisplayPage + 1)
        End If
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Shows the last page, at index nNrOfPages - 1, which is 3 for a four-page document.
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & CStr(DisplayPage + 1)
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' Fits the page to the control. The fixed zoom items below turn this off again, because
        ' setting Zoom clears AutoZoom.
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Each fixed zoom item sets a factor and writes the matching percentage to the status bar.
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
        ' Opens the help source set on HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' set start page
        If bStartPrinting Then
            ' FromPage is one-based and pageCount is zero-based, so choosing pages 2 to 3 starts
            ' at pageCount 1, which is the seventh list item. In preview bStartPrinting is False,
            ' and pageCount keeps its reset value of 0.
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If
    End Sub

    ''' <summary>
    ''' Draws one page per call and leaves pageCount pointing at the next page. It draws the header
    ''' and the empty grid first, then fills rows from the list items pageCount * 6 to pageCount * 6
    ''' + 5, stopping early at the end of the list.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Top-left margin of the whole layout. Every box below is placed relative to X and Y.
        Dim X As Single = 35
        Dim Y As Single = 35
        Dim mySettings As AppSettings
        Dim titluFont As System.Drawing.Font
        Dim numeOrgFont As System.Drawing.Font
        Dim bodyFont As System.Drawing.Font
        Dim tableFont As System.Drawing.Font
        Dim Rectangle As RectangleF
        ' These two are declared As Object, so the arithmetic done with them below is late-bound.
        Dim rectangleHOffs As Object
        Dim rectangleHeigth As Object
        Dim stringFormat As StringFormat
        Dim txt As String
        Dim nR As Integer
        Dim posrow As Integer
        Dim countline As Integer

        txt = ""
        ' countline indexes the rows after the first on a page, from 1 to linesPerPage.
        countline = 1
        ' set page title font
        titluFont = New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ' set page organization font
        numeOrgFont = New System.Drawing.Font("Arial", 11, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ' set body font
        bodyFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        ' set table font
        tableFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

        ' if the page total is not set yet, this is the first page
        If pageTotal = 0 Then
            ' determine how many lines per page the report will require
            linesPerPage = 5
            ' set total pages: each page holds linesPerPage + 1 rows
            pageTotal = Math.Ceiling(frmMMP.ListView1.Items.Count / (linesPerPage + 1))
            ' Kept separately because pageTotal is reset to 0 when a run ends.
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & CStr(pageTotal)
        End If

        ' Print page title
        Rectangle = New RectangleF(X, Y, 275, 60)

        ' NoClip lets text run past a box instead of being cut at its edge. The format is replaced
        ' several times below to switch alignment: each replacement disposes the previous one, and
        ' Finally disposes the last.
        stringFormat = New StringFormat(StringFormatFlags.NoClip)
        Try
            ' Read on every page. It supplies the form code shown in the header.
            mySettings = New AppSettings(AppSettings.Config.PrivateFile)

            stringFormat.Alignment = StringAlignment.Center
            stringFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
            e.Graphics.DrawString(GeneralProc.sDenumireaOrganizatiei, numeOrgFont, Brushes.Black, Rectangle, stringFormat)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))

            ' Grey title band to the right of the organization box. It is 525 wide and ends at X +
            ' 800, where the page box and form code box begin.
            Rectangle = New RectangleF(X + 275, Y, 525, 60)
            e.Graphics.FillRectangle(Brushes.LightGray, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))

            ' Print page header info
            Rectangle = New RectangleF(X + 275, Y + 20, 525, 40)
            e.Graphics.DrawString("MATRICEA DE MONITORIZARE A PROCESELOR", titluFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 800, Y, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            Rectangle = New RectangleF(X + 800, Y + 8, 200, 22)
            ' pageCount is zero-based, so the first page reads 1 of pageTotal.
            e.Graphics.DrawString("Pagina " & CStr(pageCount + 1) & " din " & CStr(pageTotal), bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 800, Y + 30, 200, 30)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            Rectangle = New RectangleF(X + 800, Y + 38, 200, 22)
            ' An empty setting falls back to the built-in form code.
            If mySettings.GetSetting("CFMatriceaMP") = "" Then
                e.Graphics.DrawString("Formular Cod: F-8.2.3-01/1.1", bodyFont, Brushes.Black, Rectangle, stringFormat)
            Else
                e.Graphics.DrawString("Formular Cod: " & mySettings.GetSetting("CFMatriceaMP"), bodyFont, Brushes.Black, Rectangle, stringFormat)
            End If


            'draw grid header
            rectangleHOffs = 30
            ' Header row, 30 high at Y + 60, just under the 60-high title band. Its column edges
            ' at 0, 50, 220, 375, 460, 545, 630, 715 and 800 across a width of 1000 are repeated
            ' for the grid rows and the data.
            Rectangle = New RectangleF(X, Y + 60, 1000, rectangleHOffs)
            e.Graphics.FillRectangle(Brushes.LightGray, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))

            Rectangle = New RectangleF(X, Y + 60, 50, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Nr. crt.", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 50, Y + 60, 170, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Denumire proces", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 220, Y + 60, 155, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Tip proces", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 375, Y + 60, 85, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Document SMC", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 460, Y + 60, 85, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Capitol ISO 9001", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 545, Y + 60, 85, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Proprietar proces", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 630, Y + 60, 85, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Colaboratori", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 715, Y + 60, 85, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Client intern/extern", bodyFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 800, Y + 60, 200, rectangleHOffs)
            e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            e.Graphics.DrawString("Indicatori de performantã", bodyFont, Brushes.Black, Rectangle, stringFormat)

            ' draw grid rows
            rectangleHeigth = 115
            ' Draws linesPerPage + 1 empty rows, each 115 high, whether or not there are items for
            ' them. Row 5, for example, starts at 35 + 575 + 90 = 700 and ends at 815.
            For nR = 0 To linesPerPage
                posrow = Y + (nR * rectangleHeigth) + 60 + rectangleHOffs
                Rectangle = New RectangleF(X, posrow, 1000, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X, posrow, 50, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 50, posrow, 170, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 220, posrow, 155, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 375, posrow, 85, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 460, posrow, 85, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 545, posrow, 85, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 630, posrow, 85, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 715, posrow, 85, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
                Rectangle = New RectangleF(X + 800, posrow, 200, rectangleHeigth)
                e.Graphics.DrawRectangle(Pens.Black, Drawing.Rectangle.Truncate(Rectangle))
            Next nR

            ' Stops before drawing any data when the page's first item index, pageCount * 6,
            ' equals the item count, as with an empty list on page 0. The header and the empty
            ' grid are still on the page, and bStartPrinting is not cleared on this path.
            If (pageCount * (linesPerPage + 1)) + countline = frmMMP.ListView1.Items.Count + 1 Then
                pageCount = 0
                pageTotal = 0
                countline = 1
                e.HasMorePages = False
                Return
            End If


            'fill the grid with data
            posrow = Y + 90
            ' first, do the first line
            Rectangle = New RectangleF(X, posrow, 50, rectangleHeigth)
            ' First row of the page, item pageCount * 6. Its number column is centred.
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            stringFormat.Dispose()
            ' The name and type columns are left aligned.
            stringFormat = New StringFormat(StringFormatFlags.NoClip)
            stringFormat.Alignment = StringAlignment.Near

            Rectangle = New RectangleF(X + 50, posrow, 170, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(1).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 220, posrow, 155, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(2).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            stringFormat.Dispose()
            stringFormat = New StringFormat(StringFormatFlags.NoClip)
            ' Columns 3 to 7 are centred.
            stringFormat.Alignment = StringAlignment.Center

            Rectangle = New RectangleF(X + 375, posrow, 85, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(3).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 460, posrow, 85, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(4).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 545, posrow, 85, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(5).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 630, posrow, 85, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(6).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            Rectangle = New RectangleF(X + 715, posrow, 85, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(7).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            stringFormat.Dispose()
            stringFormat = New StringFormat(StringFormatFlags.NoClip)
            ' The last column is left aligned. Every item is read up to SubItems(8), so each one
            ' needs nine columns.
            stringFormat.Alignment = StringAlignment.Near

            Rectangle = New RectangleF(X + 800, posrow, 200, rectangleHeigth)
            txt = frmMMP.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(8).Text
            e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

            stringFormat.Dispose()
            stringFormat = New StringFormat(StringFormatFlags.NoClip)
            stringFormat.Alignment = StringAlignment.Center

            ' Draws the remaining rows, countline 1 to linesPerPage. Each sits at Y + countline *
            ' 115 + 90, the top of grid row countline, so countline 2 lands at 355.
            While countline <= linesPerPage
                ' Ends the run once the next item index reaches the item count. With 14 items,
                ' page 2 starts at item 12 and countline 1 draws item 13. At countline 2 the index
                ' is 12 + 2 = 14, so the run ends and all state is reset for the next preview or
                ' print.
                If (pageCount * (linesPerPage + 1)) + countline = frmMMP.ListView1.Items.Count Then
                    pageCount = 0
                    bStartPrinting = False
                    pageTotal = 0
                    countline = 1
                    e.HasMorePages = False
                    Return
                End If
                posrow = Y + (countline * rectangleHeigth) + 90
                Rectangle = New RectangleF(X, posrow, 50, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

                ' Alignment switches as it does for the first row: near for columns 1 and 2,
                ' centred for 3 to 7, near for 8, then centred again for the next row's number.
                stringFormat.Dispose()
                stringFormat = New StringFormat(StringFormatFlags.NoClip)
                stringFormat.Alignment = StringAlignment.Near
                Rectangle = New RectangleF(X + 50, posrow, 170, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(1).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)
                Rectangle = New RectangleF(X + 220, posrow, 155, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(2).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

                stringFormat.Dispose()
                stringFormat = New StringFormat(StringFormatFlags.NoClip)
                stringFormat.Alignment = StringAlignment.Center
                Rectangle = New RectangleF(X + 375, posrow, 85, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(3).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)
                Rectangle = New RectangleF(X + 460, posrow, 85, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(4).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)
                Rectangle = New RectangleF(X + 545, posrow, 85, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(5).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)
                Rectangle = New RectangleF(X + 630, posrow, 85, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(6).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)
                Rectangle = New RectangleF(X + 715, posrow, 85, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(7).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

                stringFormat.Dispose()
                stringFormat = New StringFormat(StringFormatFlags.NoClip)
                stringFormat.Alignment = StringAlignment.Near
                Rectangle = New RectangleF(X + 800, posrow, 200, rectangleHeigth)
                txt = frmMMP.ListView1.Items((pageCount * (linesPerPage + 1)) + countline).SubItems(8).Text
                e.Graphics.DrawString(txt, tableFont, Brushes.Black, Rectangle, stringFormat)

                stringFormat.Dispose()
                stringFormat = New StringFormat(StringFormatFlags.NoClip)
                stringFormat.Alignment = StringAlignment.Center

                countline += 1
            End While

            ' increase current page index
            pageCount += 1
            ' should check to see if there are more pages to print
            If bStartPrinting Then
                ' When printing, stops after the chosen ToPage. With pages 2 to 3, pageCount
                ' becomes 2 after page 2, which is below 3, so another page follows. After page 3
                ' it is 3 and the run ends.
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    ' print another page
                    e.HasMorePages = True
                Else
                    ' Resets the state so the next preview or print starts from page 0 and
                    ' computes pageTotal again.
                    pageCount = 0
                    pageTotal = 0
                    countline = 1
                    bStartPrinting = False
                    e.HasMorePages = False
                End If
            Else
                ' In preview, pages continue until pageTotal. A list whose count is a multiple of
                ' 6 ends here, so 12 items end once pageCount reaches 2.
                If pageCount < pageTotal Then
                    ' print another page
                    e.HasMorePages = True
                Else
                    pageCount = 0
                    pageTotal = 0
                    countline = 1
                    e.HasMorePages = False
                End If
            End If
        Finally
            ' The fonts and the last StringFormat are disposed even if drawing throws.
            titluFont.Dispose()
            numeOrgFont.Dispose()
            bodyFont.Dispose()
            tableFont.Dispose()
            stringFormat.Dispose()
        End Try
    End Sub


End Class
