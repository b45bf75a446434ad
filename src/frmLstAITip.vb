' Lays out and paginates a printable list from frmLstAI's ListView, fourteen rows per page, shows
' it in a print preview control with page navigation and zoom, and prints it on request. PrintPage
' draws one page per call, reading rows by index from frmLstAI.ListView1 and header and footer
' texts from frmLstAITipOpt. It keeps its place across calls in the fields pageCount and
' pageTotal, which it sets back to 0 after the last page so the next preview or print run starts
' over. nNrOfPages holds the page count found while rendering, and the navigation buttons and the
' print dialog take their bounds from it, so it stays 0 until the preview has rendered once. The
' Print button sets bStartPrinting before the dialog so that BeginPrint starts at the chosen
' FromPage and PrintPage stops at ToPage.
Imports System.Drawing.Printing


Public Class frmLstAITip

#Region "Declaratii"
    ''' <summary>
    ''' Zero-based index of the page PrintPage draws next; the first list item on that page is
    ''' pageCount * (linesPerPage + 1). It is set back to 0 at the end of each run.
    ''' </summary>
    Dim pageCount As Integer = 0
    ''' <summary>
    ''' Page count for the current rendering run; 0 means not computed yet, so the first PrintPage
    ''' call of a run computes it, and the end of a run sets it back to 0.
    ''' </summary>
    Dim pageTotal As Integer = 0
    ''' <summary>
    ''' Zero-based page shown in the preview; the status bar shows it plus one.
    ''' </summary>
    Dim DisplayPage As Integer = 0
    ''' <summary>
    ''' Copy of the page total that outlives the end-of-run reset of pageTotal, used as the upper
    ''' bound for navigation and for the print dialog's page range. It stays 0 until PrintPage has
    ''' run once.
    ''' </summary>
    Dim nNrOfPages As Integer
    ''' <summary>
    ''' Index of the last grid row on a page, so a page holds linesPerPage + 1 = 14 rows; it is set
    ''' in PrintPage.
    ''' </summary>
    Dim linesPerPage As Integer
    ''' <summary>
    ''' True from the Print button click to the end of the print run; it makes BeginPrint use
    ''' FromPage and makes PrintPage stop at ToPage instead of pageTotal.
    ''' </summary>
    Dim bStartPrinting As Boolean = False
#End Region

#Region "Events"

    ''' <summary>
    ''' Closing also closes frmLstAITipOpt, whose controls supply the year and the signature texts
    ''' drawn on each page.
    ''' </summary>
    Private Sub frmLstAITip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        frmLstAITipOpt.Close()

    End Sub
#End Region

    Private Sub frmLstAITip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting up the information in the status bar of the Print Preview Window
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
        ' The page count at 14 rows per page becomes the document name as text; e.g. 30 items give
        ' Math.Ceiling(30 / 14) = 3, so the name is "3".
        PrintDocument1.DocumentName = CInt(Math.Ceiling(frmLstAI.ListView1.Items.Count / 14))
    End Sub

    Private Sub frmLstAITip_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resizing the widht of the labels in the status bar
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Printing the document
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        ' Setting up the pages we allow the priter to print
        PrintDocument1.PrinterSettings.MinimumPage = 1
        ' nNrOfPages comes from the preview rendering, so the allowed range matches the pages the
        ' preview counted.
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages
        ' Set before the dialog so that the BeginPrint and PrintPage handlers of the coming print
        ' run use the dialog's page range.
        bStartPrinting = True
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Copying the dialog's settings back carries the user's FromPage and ToPage into the
            ' document.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.PrintController = New ControlerTiparire
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Viewing the firstpage of the document
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Viewing the previos page
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & (DisplayPage + 1)
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Viewing the nest page
        If DisplayPage < (nNrOfPages - 1) Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage
            ToolStripStatusLabel1.Text = "Pagina curentã: " & (DisplayPage + 1)
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Viewing the last page
        PrintPreviewControl1.StartPage = nNrOfPages - 1
        DisplayPage = nNrOfPages - 1
        ToolStripStatusLabel1.Text = "Pagina curentã: " & (DisplayPage + 1)
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' Setting the zoom to Auto
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Setting the zoom to 400%
        PrintPreviewControl1.Zoom = 4
        ToolStripStatusLabel3.Text = "Zoom: 400%"
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' Setting the zoom to 200%
        PrintPreviewControl1.Zoom = 2
        ToolStripStatusLabel3.Text = "Zoom: 200%"
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' Setting the zoom to 100%
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' Setting the zoom to 50%
        PrintPreviewControl1.Zoom = 0.5
        ToolStripStatusLabel3.Text = "Zoom: 50%"
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ' Setting the zoom to 25%
        PrintPreviewControl1.Zoom = 0.25
        ToolStripStatusLabel3.Text = "Zoom: 25%"
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Help is dysplayed for Print Preview
        ' For this option we make use of the Windows Help
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.Close()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        If (bStartPrinting) Then
            ' Printing starts at the page chosen in the dialog: e.g. FromPage 2 gives pageCount 1,
            ' so the first row drawn is item 14. Preview runs keep the 0 left by the previous
            ' run's reset.
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Fonts are created on every call and disposed in the Finally block.
        Dim fontTitle As Font
        Dim Font1 As Font
        Dim Font2 As Font
        Dim Font3 As Font
        Dim x As Single = 35
        Dim y As Single = 35
        Dim p As Integer
        Dim RecF As RectangleF
        Dim s As String = ""
        p = 1
        Dim i As Integer
        Dim yPos As Integer
        Dim yPos1 As Integer
        Dim atr_format As StringFormat
        Dim app_set As AppSettings
        fontTitle = New Font("Arial", 14, Drawing.FontStyle.Bold, GraphicsUnit.Point)
        Font1 = New Font("Arial", 11, Drawing.FontStyle.Bold, GraphicsUnit.Point)
        Font2 = New Font("Arial", 10, Drawing.FontStyle.Regular, GraphicsUnit.Point)
        Font3 = New Font("Arial", 9, Drawing.FontStyle.Regular, GraphicsUnit.Point)
        Try
            ' Only the first page of a run computes the total; later pages reuse it until the run
            ' resets it to 0.
            If pageTotal = 0 Then
                linesPerPage = 13
                ' At 14 rows per page, 30 items give Math.Ceiling(30 / 14) = 3 pages and 28 items
                ' give exactly 2.
                pageTotal = Math.Ceiling(frmLstAI.ListView1.Items.Count / (linesPerPage + 1))
                nNrOfPages = pageTotal
                ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal
            End If

            ' The header band is 60 high: the organisation name on the left (275 wide), the shaded
            ' title in the middle (275 wide), and a 200-wide column on the right split into year
            ' and page boxes of 30 each, for 750 in all.
            RecF = New RectangleF(x, y, 275, 60)
            atr_format = New StringFormat(StringFormatFlags.NoClip)
            app_set = New AppSettings(AppSettings.Config.PrivateFile)
            atr_format.Alignment = StringAlignment.Center
            atr_format.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
            ev.Graphics.DrawString(sDenumireaOrganizatiei, Font1, Brushes.Black, RecF, atr_format)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))

            RecF = New RectangleF(x + 275, y, 275, 60)
            ev.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(RecF))
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ' The text rectangle starts 8 below its box so the title sits lower inside the shaded
            ' cell.
            RecF = New RectangleF(x + 275, y + 8, 275, 52)
            ev.Graphics.DrawString("LISTA DE AUDITORI INTERNI", fontTitle, Brushes.Black, RecF, atr_format)


            RecF = New RectangleF(x + 550, y, 200, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            RecF = New RectangleF(x + 550, y + 8, 200, 22)
            ' The year comes from TextBox2 of frmLstAITipOpt.
            ev.Graphics.DrawString("Anul: " & frmLstAITipOpt.TextBox2.Text, Font2, Brushes.Black, RecF, atr_format)

            RecF = New RectangleF(x + 550, y + 30, 200, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            RecF = New RectangleF(x + 550, y + 38, 200, 22)
            ' pageCount is zero-based, hence the + 1.
            ev.Graphics.DrawString("Pagina " & pageCount + 1 & " din " & pageTotal, Font2, Brushes.Black, RecF, atr_format)

            ' The column header row sits at y + 60 and is 30 high; the widths 50, 140, 190, 220
            ' and 150 add up to 750 and are repeated for every data row below.
            RecF = New RectangleF(x, y + 60, 750, 30)
            ev.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(RecF))
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))

            RecF = New RectangleF(x, y + 60, 50, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Nr. crt.", Font2, Brushes.Black, RecF, atr_format)
            RecF = New RectangleF(x + 50, y + 60, 140, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Numele auditorului", Font2, Brushes.Black, RecF, atr_format)
            RecF = New RectangleF(x + 190, y + 60, 190, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Pregãtirea/instruirea auditorului", Font2, Brushes.Black, RecF, atr_format)
            RecF = New RectangleF(x + 380, y + 60, 220, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Zone de auditare", Font2, Brushes.Black, RecF, atr_format)
            RecF = New RectangleF(x + 600, y + 60, 150, 30)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Observatii", Font2, Brushes.Black, RecF, atr_format)

            ' i runs from 0 to linesPerPage, drawing 14 empty 60-high rows whether or not they get
            ' data; the last row ends at y + 13 * 60 + 150 = y + 930, where the footer starts.
            For i = 0 To linesPerPage
                ' Draw rectangles for putting the records
                yPos1 = y + i * 60 + 90
                RecF = New RectangleF(x, yPos1, 750, 60)
                ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
                RecF = New RectangleF(x, yPos1, 50, 60)
                ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
                RecF = New RectangleF(x + 50, yPos1, 140, 60)
                ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
                RecF = New RectangleF(x + 190, yPos1, 190, 60)
                ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
                RecF = New RectangleF(x + 380, yPos1, 220, 60)
                ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
                RecF = New RectangleF(x + 600, yPos1, 150, 60)
                ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))

            Next

            ' With p = 1 this holds when pageCount * 14 equals the item count, so no item exists
            ' for this page's first row, as with an empty list on page 0. The page then ends with
            ' its header and empty grid but no footer, and the run state is reset.
            If ((pageCount * (linesPerPage + 1) + p) = (frmLstAI.ListView1.Items.Count + 1)) Then
                pageCount = 0
                pageTotal = 0
                p = 1
                ev.HasMorePages = False
                Exit Sub
            End If

            ' The page's first item is drawn in the first grid row here; the loop below fills rows
            ' 1 to 13.
            yPos = y + 90
            RecF = New RectangleF(x, yPos, 50, 60)
            s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1)).Text
            ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

            ' The number column was drawn centred; the four text columns use a new left-aligned
            ' format.
            atr_format.Dispose()
            atr_format = New StringFormat(StringFormatFlags.NoClip)
            atr_format.Alignment = StringAlignment.Near

            RecF = New RectangleF(x + 50, yPos, 140, 60)
            s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(1).Text
            ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

            RecF = New RectangleF(x + 190, yPos, 190, 60)
            s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(2).Text
            ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

            RecF = New RectangleF(x + 380, yPos, 220, 60)
            s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(3).Text
            ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

            RecF = New RectangleF(x + 600, yPos, 150, 60)
            s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1)).SubItems(4).Text
            ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

            ' The footer band sits at y + 930 and is 70 high: signature boxes of 225, 100 and 225
            ' plus the 200-wide form code box, again 750 wide. It is drawn with the first row, so
            ' every page that has at least one item gets it.
            RecF = New RectangleF(x, y + (16 - 1) * 60 + 30, 225, 70)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Elaborat," & vbCrLf & frmLstAITipOpt.TextBox3.Text, Font2, Brushes.Black, RecF, atr_format)

            atr_format.Dispose()
            atr_format = New StringFormat(StringFormatFlags.NoClip)
            atr_format.Alignment = StringAlignment.Center
            ' The date box is centred; the boxes on either side are left-aligned.
            RecF = New RectangleF(x + 225, y + (16 - 1) * 60 + 30, 100, 70)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Data," & vbCrLf & frmLstAITipOpt.Label4.Text, Font2, Brushes.Black, RecF, atr_format)

            atr_format.Dispose()
            atr_format = New StringFormat(StringFormatFlags.NoClip)
            atr_format.Alignment = StringAlignment.Near
            RecF = New RectangleF(x + 325, y + (16 - 1) * 60 + 30, 225, 70)
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            ev.Graphics.DrawString("Aprobat," & vbCrLf & frmLstAITipOpt.TextBox4.Text, Font2, Brushes.Black, RecF, atr_format)

            atr_format.Dispose()
            atr_format = New StringFormat(StringFormatFlags.NoClip)
            atr_format.Alignment = StringAlignment.Center
            RecF = New RectangleF(x + 550, y + (16 - 1) * 60 + 30, 200, 70)
            ev.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(RecF))
            ev.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(RecF))
            RecF = New RectangleF(x + 550, y + (16 - 1) * 60 + 56, 200, 20)
            ' If the CFListAudInt setting is empty, a fixed form code is printed instead.
            If app_set.GetSetting("CFListAudInt") = "" Then
                ev.Graphics.DrawString("Formular Cod: F-8.2.2-01/1.1", Font2, Brushes.Black, RecF, atr_format)
            Else
                ev.Graphics.DrawString("Formular Cod: " & app_set.GetSetting("CFListAudInt"), Font2, Brushes.Black, RecF, atr_format)
            End If


            ' p runs from 1 to linesPerPage, and each row's item index is pageCount * 14 + p. The
            ' format is centred on entry because the footer code left it centred for the number
            ' column.
            While (p <= linesPerPage)
                ' Stops when the index would pass the last item. E.g. with 30 items, page 2 starts
                ' at item 28, draws item 29 at p = 1, and at p = 2 the sum 28 + 2 = 30 ends the
                ' run without incrementing pageCount. When the count is a multiple of 14 this
                ' never fires, and the page-count checks below end the run.
                If ((pageCount * (linesPerPage + 1) + p) = frmLstAI.ListView1.Items.Count) Then
                    pageCount = 0
                    bStartPrinting = False
                    pageTotal = 0
                    p = 1
                    ev.HasMorePages = False
                    Exit Sub
                End If

                ' Row p lies p * 60 below the first data row at y + 90.
                yPos = y + p * 60 + 90
                RecF = New RectangleF(x, yPos, 50, 60)
                s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1) + p).Text
                ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

                atr_format.Dispose()
                atr_format = New StringFormat(StringFormatFlags.NoClip)
                atr_format.Alignment = StringAlignment.Near

                RecF = New RectangleF(x + 50, yPos, 140, 60)
                s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1) + p).SubItems(1).Text
                ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

                RecF = New RectangleF(x + 190, yPos, 190, 60)
                s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1) + p).SubItems(2).Text
                ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

                RecF = New RectangleF(x + 380, yPos, 220, 60)
                s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1) + p).SubItems(3).Text
                ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

                RecF = New RectangleF(x + 600, yPos, 150, 60)
                s = frmLstAI.ListView1.Items(pageCount * (linesPerPage + 1) + p).SubItems(4).Text
                ev.Graphics.DrawString(s, Font3, Brushes.Black, RecF, atr_format)

                ' Switches back to centred for the next row's number column.
                atr_format.Dispose()
                atr_format = New StringFormat(StringFormatFlags.NoClip)
                atr_format.Alignment = StringAlignment.Center
                p = p + 1
            End While
            ' Reached only when all 14 rows were filled, so the next call starts on the following
            ' page.
            pageCount = pageCount + 1

            If bStartPrinting Then
                ' ToPage is one-based and pageCount now counts the pages done: e.g. FromPage 2,
                ' ToPage 2 starts at 1 and becomes 2 after the page, so 2 < 2 ends printing.
                If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                    ev.HasMorePages = True
                    Exit Sub
                Else
                    ' Resetting the fields lets the next preview or print run start from page 0
                    ' and recompute pageTotal.
                    pageCount = 0
                    pageTotal = 0
                    p = 1
                    bStartPrinting = False
                    ev.HasMorePages = False
                End If
            Else
                ' The preview renders every page: with 28 items pageCount reaches 2 after the
                ' second page, and 2 < 2 ends the run.
                If pageCount < pageTotal Then
                    ev.HasMorePages = True
                    Exit Sub
                Else
                    pageCount = 0
                    pageTotal = 0
                    p = 1
                    ev.HasMorePages = False
                End If
            End If
        Finally
            ' atr_format was replaced several times, and each replacement disposed the one before,
            ' so only the current instance is still undisposed here.
            If atr_format IsNot Nothing Then atr_format.Dispose()
            fontTitle.Dispose()
            Font1.Dispose()
            Font2.Dispose()
            Font3.Dispose()
        End Try
    End Sub

End Class
