''' <summary>
''' Draws one tracking sheet per item of frmFisUL.ListView1 through PrintDocument1, shows it in
''' PrintPreviewControl1, and lets the user page through the preview, zoom, and send it to a
''' printer. PrintPage draws the sheet for the item at index pageCount, advances pageCount, and sets
''' HasMorePages to say whether another page follows. On its first page it takes the page total from
''' the item count and stores it in nNrOfPages, which the navigation buttons and the print dialog
''' use as their upper bound. bStartPrinting marks a real print run: BeginPrint then starts
''' pageCount at the chosen first page, and PrintPage stops at ToPage instead of at the item total.
''' After the last page, both paths reset pageCount and pageTotal to zero, so the next render starts
''' again at the first item.
''' </summary>
Public Class frmFisULTip
    ''' <summary>
    ''' Zero-based index into frmFisUL.ListView1.Items of the sheet being drawn; BeginPrint sets it
    ''' and PrintPage reads and advances it.
    ''' </summary>
    Dim pageCount As Integer = 0
    ''' <summary>
    ''' Zero means the total has not been counted yet; PrintPage fills it on its first page and
    ''' clears it after the last one.
    ''' </summary>
    Dim pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based page shown in the preview; the status label shows it plus one.
    ''' </summary>
    Dim DisplayPage As Integer = 0
    ''' <summary>
    ''' Set only in PrintPage, so it stays 0 until the preview has rendered at least once.
    ''' </summary>
    Dim nNrOfPages As Integer
    ''' <summary>
    ''' True from the print button until the print run ends; it switches BeginPrint and PrintPage to
    ''' the user's page range.
    ''' </summary>
    Dim bStartPrinting As Boolean = False

    'Initializare
    Private Sub frmFisULTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Eliberarea resurselor folosite de acest obiect
        Me.Dispose()
    End Sub
    Private Sub frmFisULTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Initial soseste la 100%
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' Sizes are in hundredths of an inch: 11.69 in wide by 8.27 in high, so the A4 sheet is
        ' laid out in landscape.
        PrintDocument1.DefaultPageSettings.PaperSize = New Printing.PaperSize("A4", 1169, 827)
        ' The item count is converted implicitly to text, so with 12 items the document name is
        ' "12".
        PrintDocument1.DocumentName = frmFisUL.ListView1.Items.Count

    End Sub

    Private Sub frmFisULTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim newWidth As Integer
        ' Each of the three labels gets 205/640 of the form width. For a width of 800, this is 800
        ' * 205 / 640 = 256.25, which is rounded to 256 when stored in the Integer. Together they
        ' use 615/640 of the width.
        newWidth = Me.Width * 205 / 640
        ToolStripStatusLabel1.Width = newWidth
        ToolStripStatusLabel2.Width = newWidth
        ToolStripStatusLabel3.Width = newWidth

    End Sub


    'Bare de instrumente
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'Tipareste fisa


        PrintDialog1.AllowPrintToFile = False
        ' Only a page range can be chosen; selection, current page and print-to-file are turned
        ' off.
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        ' The range the dialog offers runs from 1 to nNrOfPages, the count last computed by
        ' PrintPage.
        PrintDocument1.PrinterSettings.MinimumPage = 1
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages


        ' Set before the dialog opens, because BeginPrint and PrintPage read it during Print.
        bStartPrinting = True
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            ' Copies the printer and the user's FromPage/ToPage into the document, where
            ' BeginPrint and PrintPage read them.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' Replaces the default print controller with ControlerTiparire for this run.
            PrintDocument1.PrintController = New ControlerTiparire
            ' Raises BeginPrint, then PrintPage once per page until HasMorePages is False.
            PrintDocument1.Print()
        End If
        Exit Sub
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        'Prima pagina
        PrintPreviewControl1.StartPage = 0
        ' Kept equal to StartPage, so the Previous and Next buttons count from the first page.
        DisplayPage = 0

        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        'Pagina anterioara
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        'Pagina urmatoare
        If DisplayPage < nNrOfPages - 1 Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        'Ultima pagina
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        ' Index of the last page; with 5 pages this is 4, and the label shows 5.
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    'Zoom Pagina
    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click

        'Auto
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click

        'la 400%
        PrintPreviewControl1.Zoom = 4
        ToolStripStatusLabel3.Text = "Zoom: 400%"
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        'la 200%
        PrintPreviewControl1.Zoom = 2
        ToolStripStatusLabel3.Text = "Zoom: 200%"
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click

        'la 100%
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        'la 50%
        PrintPreviewControl1.Zoom = 0.5
        ToolStripStatusLabel3.Text = "Zoom: 50%"
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        'la 25%
        PrintPreviewControl1.Zoom = 0.25
        ToolStripStatusLabel3.Text = "Zoom: 25%"
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        'Help
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        'Inchidere
        Me.Close()

    End Sub
    'Print document
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        'Calculeaza totalul
        If bStartPrinting Then
            ' FromPage is 1-based and pageCount is 0-based, so FromPage 3 starts at index 2, the
            ' third item. For a preview, pageCount keeps the 0 left by the previous run.
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1

        End If

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim mySettings As AppSettings

        ' Left edge and top of the layout, in hundredths of an inch. The widest row ends at 35 +
        ' 275 + 725 = 1035, inside the 1169 page width.
        Dim iLineXPos As Single = 35
        Dim texttoprint As String = ""
        Dim i As Integer = 1
        Dim rectArea As RectangleF
        Dim drawFormat As StringFormat
        Dim fontTitle As Font = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontHeader As Font = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontItem As Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontItem2 As Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontCapItem As Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
        Dim iLineYStart As Single = 35
        If pageTotal = 0 Then
            ' One sheet per list item: 4 items give 4 pages.
            pageTotal = (frmFisUL.ListView1.Items.Count)
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal

        End If
        'Table0 -1st row:firma / 2nd row: Formular
        rectArea = New RectangleF(iLineXPos, iLineYStart, 275, 60)
        drawFormat = New StringFormat(StringFormatFlags.NoClip)
        mySettings = New AppSettings(AppSettings.Config.PrivateFile)
        drawFormat.Alignment = StringAlignment.Center
        drawFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None

        e.Graphics.DrawString(GeneralProc.sDenumireaOrganizatiei, fontHeader, Brushes.Black, rectArea, drawFormat)
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))

        rectArea = New RectangleF(iLineXPos, iLineYStart + 60, 275, 60)
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        ' The text area covers only the lower 35 units of the 60-unit box (85 to 120), which
        ' pushes the code toward the bottom.
        rectArea = New RectangleF(iLineXPos, iLineYStart + 85, 275, 35)
        ' Falls back to the built-in form code when the setting is empty.
        If mySettings.GetSetting("CFFiseDeUrmLucr") = "" Then
            e.Graphics.DrawString("Formular Cod: F-7.5.1-03/1.1", fontItem, Brushes.Black, rectArea, drawFormat)
        Else
            e.Graphics.DrawString("Formular Cod: " & mySettings.GetSetting("CFFiseDeUrmLucr"), fontItem, Brushes.Black, rectArea, drawFormat)
        End If

        'Table1
        rectArea = New RectangleF(iLineXPos + 275, iLineYStart, 725, 60)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))

        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        rectArea = New RectangleF(iLineXPos + 275, iLineYStart + 10, 725, 50)
        ' The title shows the current item's text and its first subitem.
        e.Graphics.DrawString("FISÃ DE URMÃRIRE LUCRARE" & vbCrLf & "nr. " & frmFisUL.ListView1.Items.Item(pageCount).Text & " / " & frmFisUL.ListView1.Items.Item(pageCount).SubItems(1).Text, fontTitle, Brushes.Black, rectArea, drawFormat)
        drawFormat.Dispose()
        drawFormat = New StringFormat(StringFormatFlags.NoClip)
        ' Detail cells are left-aligned, with no clipping.
        drawFormat.Alignment = StringAlignment.Near
        'Tabel 2
        'Descrierea lucrarii
        rectArea = New RectangleF(iLineXPos + 275, iLineYStart + 60, 725, 30)
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        ' Subitem 2 fills the description band; the client and order boxes below share its width,
        ' 363 + 362 = 725.
        e.Graphics.DrawString("Descrierea lucrãrii: " & frmFisUL.ListView1.Items.Item(pageCount).SubItems(2).Text, fontItem, Brushes.Black, rectArea, drawFormat)
        'Client
        rectArea = New RectangleF(iLineXPos + 275, iLineYStart + 90, 363, 30)
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Client: " & frmFisUL.ListView1.Items.Item(pageCount).SubItems(3).Text, fontItem, Brushes.Black, rectArea, drawFormat)
        'Comanda/contract
        rectArea = New RectangleF(iLineXPos + 275 + 363, iLineYStart + 90, 362, 30)
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Comandã / contract: " & frmFisUL.ListView1.Items.Item(pageCount).SubItems(4).Text, fontItem, Brushes.Black, rectArea, drawFormat)

        'Table3
        drawFormat.Dispose()
        drawFormat = New StringFormat(StringFormatFlags.NoClip)
        drawFormat.Alignment = StringAlignment.Center
        ' Column header row at y = 155. Widths 40, 580, 100, 100, 80 and 100 add up to 1000 = 275
        ' + 725, so the grid is as wide as the header.
        rectArea = New RectangleF(iLineXPos, iLineYStart + 120, 40, 30)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Nr.", fontItem, Brushes.Black, rectArea, drawFormat)
        rectArea = New RectangleF(iLineXPos + 40, iLineYStart + 120, 580, 30)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Operatia", fontItem, Brushes.Black, rectArea, drawFormat)
        rectArea = New RectangleF(iLineXPos + 620, iLineYStart + 120, 100, 30)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Executant", fontItem, Brushes.Black, rectArea, drawFormat)
        rectArea = New RectangleF(iLineXPos + 720, iLineYStart + 120, 100, 30)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Semnãtura", fontItem, Brushes.Black, rectArea, drawFormat)
        rectArea = New RectangleF(iLineXPos + 820, iLineYStart + 120, 80, 30)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Data", fontItem, Brushes.Black, rectArea, drawFormat)
        rectArea = New RectangleF(iLineXPos + 900, iLineYStart + 120, 100, 30)
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rectArea))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        e.Graphics.DrawString("Observatii", fontItem, Brushes.Black, rectArea, drawFormat)

        ' Ten empty rows, each 60 high. Row i starts at 125 + i * 60: row 1 at 185, just under the
        ' header row that ends at 185, and row 10 ends at 785, inside the 827 page height.
        For i = 1 To 10
            rectArea = New RectangleF(iLineXPos, iLineYStart + 90 + i * 60, 40, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))

            rectArea = New RectangleF(iLineXPos + 40, iLineYStart + 90 + i * 60, 580, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
            rectArea = New RectangleF(iLineXPos + 620, iLineYStart + 90 + i * 60, 100, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
            rectArea = New RectangleF(iLineXPos + 720, iLineYStart + 90 + i * 60, 100, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
            rectArea = New RectangleF(iLineXPos + 820, iLineYStart + 90 + i * 60, 80, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
            rectArea = New RectangleF(iLineXPos + 900, iLineYStart + 90 + i * 60, 100, 60)
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(rectArea))
        Next

        'Add the PrintDoc's content here
        Dim sItemList() As String = Split(frmFisUL.ListView1.Items.Item(pageCount).SubItems(5).Text, "|")
        Dim trvaluecount As Integer = 0
        Dim displaycount As Integer = 0
        Dim ncount As Integer = 0
        ' Counts the "|" separators one character at a time.
        For ncount = 1 To Len(frmFisUL.ListView1.Items.Item(pageCount).SubItems(5).Text)
            If Mid(frmFisUL.ListView1.Items.Item(pageCount).SubItems(5).Text, ncount, 1) = "|" Then
                trvaluecount = trvaluecount + 1
            End If
        Next
        ' Integer division with "/" is rounded on storing: 10 separators give 2 operations, 7 give
        ' 1 (1.4), and 8 give 2 (1.6).
        trvaluecount = trvaluecount / 5
        For i = 1 To trvaluecount
            'Nr. operatie
            drawFormat.Dispose()
            drawFormat = New StringFormat(StringFormatFlags.NoClip)
            drawFormat.Alignment = StringAlignment.Center
            ' Same row formula as the empty grid, so operation i is written into row i.
            rectArea = New RectangleF(iLineXPos, iLineYStart + 90 + i * 60, 40, 60)
            e.Graphics.DrawString(sItemList(displaycount), fontItem2, Brushes.Black, rectArea, drawFormat)
            displaycount = displaycount + 1
            'Denumire operatie
            drawFormat.Dispose()
            drawFormat = New StringFormat(StringFormatFlags.NoClip)
            drawFormat.Alignment = StringAlignment.Near
            rectArea = New RectangleF(iLineXPos + 40, iLineYStart + 90 + i * 60, 580, 60)
            e.Graphics.DrawString(sItemList(displaycount), fontItem2, Brushes.Black, rectArea, drawFormat)
            displaycount = displaycount + 1
            'Executant
            rectArea = New RectangleF(iLineXPos + 620, iLineYStart + 90 + i * 60, 100, 60)
            e.Graphics.DrawString(sItemList(displaycount), fontItem2, Brushes.Black, rectArea, drawFormat)
            displaycount = displaycount + 1
            'Data
            drawFormat.Dispose()
            drawFormat = New StringFormat(StringFormatFlags.NoClip)
            drawFormat.Alignment = StringAlignment.Center
            ' Goes from x + 620 straight to x + 820, so the signature column at 720 stays empty.
            rectArea = New RectangleF(iLineXPos + 820, iLineYStart + 90 + i * 60, 80, 60)
            e.Graphics.DrawString(sItemList(displaycount), fontItem2, Brushes.Black, rectArea, drawFormat)
            displaycount = displaycount + 1
            'Observatii
            drawFormat.Dispose()
            drawFormat = New StringFormat(StringFormatFlags.NoClip)
            drawFormat.Alignment = StringAlignment.Near
            rectArea = New RectangleF(iLineXPos + 900, iLineYStart + 90 + i * 60, 100, 60)
            e.Graphics.DrawString(sItemList(displaycount), fontItem2, Brushes.Black, rectArea, drawFormat)
            displaycount = displaycount + 1
        Next
        ' The fonts and formats are created on every page, so they are released before returning.
        drawFormat.Dispose()
        fontTitle.Dispose()
        fontHeader.Dispose()
        fontItem.Dispose()
        fontItem2.Dispose()
        fontCapItem.Dispose()
        ' Moves to the next item; after this, pageCount equals the number of pages finished.
        pageCount = pageCount + 1
        If bStartPrinting Then
            ' ToPage is 1-based. For From 2 To 3, pageCount starts at 1; after the first sheet it
            ' is 2 < 3, so printing continues; after the second it is 3, so printing stops. This
            ' prints indexes 1 and 2.
            If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                e.HasMorePages = True
            Else
                ' Resets the counters so the next preview or print starts at item 0 and recounts.
                ' Clearing the flag sends later renders back to the preview path.
                pageCount = 0
                pageTotal = 0
                i = 1
                bStartPrinting = False
                e.HasMorePages = False
            End If
        Else
            ' The preview path renders every item, from pageCount up to pageTotal.
            If pageCount < pageTotal Then
                e.HasMorePages = True
            Else
                pageCount = 0
                pageTotal = 0
                i = 1
                e.HasMorePages = False
            End If
        End If

    End Sub

End Class
