Imports System.Drawing
Imports System.Math
Imports System.Drawing.Printing

''' <summary>
''' Print-preview window that renders one personal record sheet per row of frmFP.ListView1. It reads
''' the rows directly while drawing, so the list must stay unchanged from preview until printing
''' finishes.
''' </summary>
Public Class frmFPTip

#Region "Definitii variabile"
    ''' <summary>
    ''' pageCount is the 0-based index of the ListView row being drawn. pageTotal is the row count
    ''' for the current render and is 0 between renders. DisplayPage is the 0-based page shown in
    ''' the preview. nNrOfPages keeps the last row count for navigation and the print dialog.
    ''' </summary>
    Dim pageCount As Integer = 0, pageTotal As Integer = 0, DisplayPage As Integer = 0, nNrOfPages As Integer
    ''' <summary>
    ''' True only between the print button and the end of a real print run. It switches BeginPrint
    ''' and PrintPage from "all rows" to the range chosen in the dialog.
    ''' </summary>
    Dim bStartPrinting As Boolean = False
#End Region

#Region "Formular"
    Private Sub frmFPTip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Starts the preview at 100% and matches the status labels to it. Setting Zoom also turns
    ''' AutoZoom off.
    ''' </summary>
    Private Sub frmFPTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Seteaza zoom-ul la 100%
        Me.PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"

        PrintDocument1.DocumentName = frmFP.ListView1.Items.Count

    End Sub

    ''' <summary>
    ''' Keeps the three status labels at equal shares of the window width, scaled from 205 px each
    ''' at a 640 px width. For example, a width of 1280 gives 410 px per label.
    ''' </summary>
    Private Sub frmFPTip_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ToolStripStatusLabel1.Width = Me.Width * 205 / 640
        ToolStripStatusLabel2.Width = Me.Width * 205 / 640
        ToolStripStatusLabel3.Width = Me.Width * 205 / 640
    End Sub

#End Region

#Region "ToolStrip"
    ''' <summary>
    ''' Lets the user print all sheets or a page range. Page numbers map one-to-one to ListView
    ''' rows: page n is row n-1.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False

        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1

        ' Limits the range the dialog accepts to 1..nNrOfPages. nNrOfPages is only known after the
        ' preview has rendered at least once.
        PrintDocument1.PrinterSettings.MinimumPage = 1
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages

        ' Must be set before the print starts, because BeginPrint reads it to choose the first
        ' row.
        bStartPrinting = True

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen FromPage/ToPage must end up in PrintDocument1.PrinterSettings, because
            ' BeginPrint and PrintPage read them there.
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.PrintController = New ControlerTiparire
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' DisplayPage always mirrors PrintPreviewControl1.StartPage. The status label shows it
    ''' 1-based.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintPreviewControl1.StartPage = 0
        DisplayPage = 0

        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    ''' <summary>
    ''' Stops at the first page, so DisplayPage never goes below 0.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If DisplayPage <> 0 Then
            DisplayPage = DisplayPage - 1
            PrintPreviewControl1.StartPage = DisplayPage

            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    ''' <summary>
    ''' Stops at the last page, index nNrOfPages - 1.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If DisplayPage < (nNrOfPages - 1) Then
            DisplayPage = DisplayPage + 1
            PrintPreviewControl1.StartPage = DisplayPage

            ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the last rendered page, using the count stored by the last render.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        PrintPreviewControl1.StartPage = (nNrOfPages - 1)
        DisplayPage = (nNrOfPages - 1)

        ToolStripStatusLabel1.Text = "Pagina curentã: " & DisplayPage + 1
    End Sub

    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        ' Auto fits the whole page in the control. Choosing any fixed percentage afterwards sets
        ' Zoom, which turns AutoZoom off again.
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
        ' Opens the help file named in HelpProvider1.HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.Close()
    End Sub

#End Region

#Region "Printare"
    ''' <summary>
    ''' For a real print, starts at the row for FromPage. For example, FromPage 3 gives row index 2.
    ''' A preview render relies on pageCount already being 0, either from its declaration or from
    ''' the reset after the last page.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        If bStartPrinting = True Then
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        End If
    End Sub

    'Printez fiecare pagina
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim L As Single = 35
        Dim T As Single = 35
        Dim Rect1 As RectangleF
        Dim sf As StringFormat
        Dim i As Integer
        Dim FontTitlu As Font
        Dim FontSubtitlu As Font

        Dim FontText As Font
        Dim FontTextBold As Font
        Dim FontSectiune As Font
        Dim TextContinut As String = ""
        Dim NrCrt As Integer = 1

        Dim x As Integer
        Dim nColoane As Integer
        Dim nPozitie As Integer

        FontTitlu = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        FontSubtitlu = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        FontText = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        FontTextBold = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        FontSectiune = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)

        Dim oSettings As AppSettings

        ' pageTotal is 0 only on the first page of a render, so the row count is taken once per
        ' run. nNrOfPages keeps it after pageTotal is reset.
        If pageTotal = 0 Then
            ' One page per ListView row. Every access below to Items(pageCount) assumes at least
            ' one row.
            pageTotal = frmFP.ListView1.Items.Count()
            nNrOfPages = pageTotal
            ToolStripStatusLabel2.Text = "Numãr de pagini: " & pageTotal
        End If

        ' Organizatia
        Rect1 = New RectangleF(L, T, 275, 60)  ' the rectangle that the text should be drawn within
        ' NoClip lets text run past its box instead of being cut off, so long values stay
        ' readable.
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        oSettings = New AppSettings(AppSettings.Config.PrivateFile)

        sf.Alignment = StringAlignment.Center
        sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None

        ' Inserarea fiecare rand in document
        e.Graphics.DrawString(sDenumireaOrganizatiei, FontSubtitlu, System.Drawing.Brushes.Black, Rect1, sf)

        'desenez chenarul
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))

        'Chenarul cu text
        Rect1 = New RectangleF(L + 275, T, 475, 60)  ' the rectangle that the text should be drawn within
        ' Positions are in the default print unit of 1/100 inch. With L = T = 35, the sheet spans
        ' x 35–785 and y 35–1035, which fits both A4 and Letter.
        e.Graphics.FillRectangle(System.Drawing.Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))

        'Chenarul cu text
        Rect1 = New RectangleF(L + 275, T + 20, 475, 60)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawString("FISÃ PERSONALÃ", FontTitlu, System.Drawing.Brushes.Black, Rect1, sf)

        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Near

        'Date generale
        Rect1 = New RectangleF(L, T + 60, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("1. Date generale:", FontSectiune, Brushes.Black, Rect1, sf)


        Rect1 = New RectangleF(L, T + 75, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        ' The row must carry at least 15 columns. SubItems(1) through SubItems(14) are read below.
        e.Graphics.DrawString("Numele: " & vbCrLf & frmFP.ListView1.Items(pageCount).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)


        Rect1 = New RectangleF(L + 200, T + 75, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Prenumele: " & vbCrLf & frmFP.ListView1.Items(pageCount).SubItems(1).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        Rect1 = New RectangleF(L + 400, T + 75, 150, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Data nasterii: " & vbCrLf & frmFP.ListView1.Items(pageCount).SubItems(2).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        Rect1 = New RectangleF(L + 550, T + 75, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Locul nasterii: " & vbCrLf & frmFP.ListView1.Items(pageCount).SubItems(3).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)


        Rect1 = New RectangleF(L, T + 105, 200, 60)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Domiciliul:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        ' The address column starts with either "Stabil: " (8 characters) or a floating-address
        ' prefix. The branch puts the text in the matching box and leaves the other box empty.
        If Mid(frmFP.ListView1.Items(pageCount).SubItems(4).Text, 1, 6) = "Stabil" Then
            Rect1 = New RectangleF(L + 200, T + 105, 275, 60)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            ' Mid from character 9 skips the 8-character "Stabil: " prefix. For example, "Stabil:
            ' Str. X 1" prints "Str. X 1". A length of Len(text) just means "to the end".
            e.Graphics.DrawString("Stabil:" & vbCrLf & Mid(frmFP.ListView1.Items(pageCount).SubItems(4).Text, 9, Len(frmFP.ListView1.Items(pageCount).SubItems(4).Text)), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            Rect1 = New RectangleF(L + 475, T + 105, 275, 60)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Flotant:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Else
            Rect1 = New RectangleF(L + 200, T + 105, 275, 60)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Stabil:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            Rect1 = New RectangleF(L + 475, T + 105, 275, 60)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            ' Starts at character 10, skipping a 9-character prefix such as "Flotant: ".
            e.Graphics.DrawString("Flotant:" & vbCrLf & Mid(frmFP.ListView1.Items(pageCount).SubItems(4).Text, 10, Len(frmFP.ListView1.Items(pageCount).SubItems(4).Text)), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        End If

        ' The ID-card column is "series|number|issued by|issue date". Fewer than four parts makes
        ' arr(1)–arr(3) throw.
        Dim arr() As String = Split(frmFP.ListView1.Items(pageCount).SubItems(5).Text, "|")
        Rect1 = New RectangleF(L, T + 165, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Carte identitate:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 200, T + 165, 80, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Seria:" & vbCrLf & arr(0), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 280, T + 165, 120, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Numãrul:" & vbCrLf & arr(1), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 400, T + 165, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Eliberat:" & vbCrLf & arr(2), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 600, T + 165, 150, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Data eliberãrii:" & vbCrLf & arr(3), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        Rect1 = New RectangleF(L, T + 195, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Starea civilã:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        ' Exact comparison: any other value, including empty, marks the unmarried box.
        If frmFP.ListView1.Items(pageCount).SubItems(6).Text = "Cãsãtorit(ã)" Then
            Rect1 = New RectangleF(L + 200, T + 195, 275, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Cãsãtorit(ã)" & vbCrLf & "X", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            Rect1 = New RectangleF(L + 475, T + 195, 275, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Necãsãtorit(ã)", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Else
            Rect1 = New RectangleF(L + 200, T + 195, 275, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Cãsãtorit(ã)", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            Rect1 = New RectangleF(L + 475, T + 195, 275, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Necãsãtorit(ã)" & vbCrLf & "X", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        End If

        Rect1 = New RectangleF(L, T + 225, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Permis de conducere:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        ' The licence column starts with "Da" when a licence exists. Anything else, including
        ' empty, marks "Nu X" and leaves category and year blank.
        If Mid(frmFP.ListView1.Items(pageCount).SubItems(7).Text, 1, 2) = "Da" Then
            Rect1 = New RectangleF(L + 200, T + 225, 300, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Da X", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

            ' Expected format is "Da|category|year", so arDPos(1) is the category and arDPos(2)
            ' the year.
            Dim arDPos() As String = Split(frmFP.ListView1.Items(pageCount).SubItems(7).Text, "|")

            Rect1 = New RectangleF(L + 200, T + 240, 150, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Categoria: " & arDPos(1), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

            Rect1 = New RectangleF(L + 350, T + 240, 150, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Anul: " & arDPos(2), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

            Rect1 = New RectangleF(L + 500, T + 225, 250, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Nu", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Else
            Rect1 = New RectangleF(L + 200, T + 225, 300, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Da", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

            Rect1 = New RectangleF(L + 200, T + 240, 150, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Categoria:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

            Rect1 = New RectangleF(L + 350, T + 240, 150, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Anul:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

            Rect1 = New RectangleF(L + 500, T + 225, 250, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            e.Graphics.DrawString("Nu X", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        End If

        Rect1 = New RectangleF(L, T + 255, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Semnãtura:", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        ' Left empty for a handwritten signature.
        Rect1 = New RectangleF(L + 200, T + 255, 550, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))


        'Studii si stagii de instruire: 
        Rect1 = New RectangleF(L, T + 285, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("2. Studii si stagii de instruire:", FontSectiune, System.Drawing.Brushes.Black, Rect1, sf)


        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Center

        ' Column x-positions here (0, 50, 350, 510, 590, width 750) must match the empty grid and
        ' the text loop below, or values land outside their cells.
        Rect1 = New RectangleF(L, T + 300, 50, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Nr. crt.", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 50, T + 300, 300, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Institutia", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 350, T + 300, 160, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Diplomã / certificat", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 510, T + 300, 80, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Anul absolvirii", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 590, T + 300, 160, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Titluri stiintifice", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        ' Four 30-unit rows below the header at T+300 end exactly at T+450, where section 3
        ' begins. A row added here would overlap that section.
        For i = 1 To 4
            Rect1 = New RectangleF(L, T + 300 + i * 30, 50, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 50, T + 300 + i * 30, 300, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 350, T + 300 + i * 30, 160, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 510, T + 300 + i * 30, 80, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 590, T + 300 + i * 30, 160, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        Next i

        ' Determin numarul de spatii
        Dim arrS() As String = Split(frmFP.ListView1.Items(pageCount).SubItems(8).Text, "|")

        ' x is the running index into arrS across all rows and must restart at 0 for each section.
        nColoane = 0
        x = 0

        ' Counts "|" characters. Every field is expected to end with "|", so the count equals the
        ' number of fields.
        For nPozitie = 1 To Len(frmFP.ListView1.Items(pageCount).SubItems(8).Text)
            If (Mid(frmFP.ListView1.Items(pageCount).SubItems(8).Text, nPozitie, 1) = "|") Then
                nColoane = nColoane + 1
            End If
        Next

        ' Five fields per study row. For example, "1|Univ|Dipl|2000|-|" has 5 pipes, giving 1 row.
        ' The Double quotient is rounded when stored in the Integer, so the pipe count should be
        ' an exact multiple of 5.
        nColoane = nColoane / 5

        ' Uses the same row formula as the empty grid, so text lands in the boxes. Only four rows
        ' are boxed, so more than four entries would print into section 3.
        For i = 1 To nColoane
            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L, T + 300 + i * 30, 50, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrS(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Near

            Rect1 = New RectangleF(L + 50, T + 300 + i * 30, 300, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrS(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            Rect1 = New RectangleF(L + 350, T + 300 + i * 30, 160, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrS(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L + 510, T + 300 + i * 30, 80, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrS(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Near

            Rect1 = New RectangleF(L + 590, T + 300 + i * 30, 160, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrS(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

        Next i

        'chenar pana la pozitionarea urmatorului element
        'Experienta profesionala 
        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Near

        ' Section 3 starts exactly where the four study rows end, at T+300 + 5×30 = T+450.
        Rect1 = New RectangleF(L, T + 450, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("3. Experientã profesionalã:", FontSectiune, System.Drawing.Brushes.Black, Rect1, sf)

        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Center

        Rect1 = New RectangleF(L, T + 465, 50, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Nr. crt.", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 50, T + 465, 500, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Domeniul", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 550, T + 465, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Luni", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)


        ' Four rows from T+465 end at T+615, where the languages section starts.
        For i = 1 To 4
            Rect1 = New RectangleF(L, T + 465 + i * 30, 50, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 50, T + 465 + i * 30, 500, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 550, T + 465 + i * 30, 200, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        Next i

        ' Experience column: three "|"-terminated fields per entry, holding number, field and
        ' months.
        Dim arrE() As String = Split(frmFP.ListView1.Items(pageCount).SubItems(9).Text, "|")

        nColoane = 0
        x = 0

        For nPozitie = 1 To Len(frmFP.ListView1.Items(pageCount).SubItems(9).Text)
            If (Mid(frmFP.ListView1.Items(pageCount).SubItems(9).Text, nPozitie, 1) = "|") Then
                nColoane = nColoane + 1
            End If
        Next

        ' For example, "1|Sales|24|2|IT|12|" has 6 pipes, giving 2 rows.
        nColoane = nColoane / 3

        ' Alignment alternates per column: number centered, field left-aligned, months centered.
        For i = 1 To nColoane
            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L, T + 465 + i * 30, 50, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrE(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Near

            Rect1 = New RectangleF(L + 50, T + 465 + i * 30, 500, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrE(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L + 550, T + 465 + i * 30, 200, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrE(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

        Next i

        'chenar pana la pozitionarea urmatorului element
        'Limbi straine
        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Near

        ' Section 4 starts at T+615, the bottom of the fourth experience row.
        Rect1 = New RectangleF(L, T + 615, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("4. Limbi strãine cunoscute¹:", FontSectiune, System.Drawing.Brushes.Black, Rect1, sf)

        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Center

        Rect1 = New RectangleF(L, T + 630, 210, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Limba strãinã", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 210, T + 630, 180, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Vorbit", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 390, T + 630, 180, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Scris", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 570, T + 630, 180, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Citit", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)


        ' Language rows are 15 units high. Six rows from T+630 end at T+735, where section 5
        ' starts.
        For i = 1 To 6
            Rect1 = New RectangleF(L, T + 630 + i * 15, 210, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 210, T + 630 + i * 15, 180, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 390, T + 630 + i * 15, 180, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 570, T + 630 + i * 15, 180, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        Next i

        ' Languages column: four "|"-terminated fields per entry, holding language, spoken,
        ' written and read.
        Dim arrL() As String = Split(frmFP.ListView1.Items(pageCount).SubItems(10).Text, "|")

        nColoane = 0
        x = 0

        For nPozitie = 1 To Len(frmFP.ListView1.Items(pageCount).SubItems(10).Text)
            If (Mid(frmFP.ListView1.Items(pageCount).SubItems(10).Text, nPozitie, 1) = "|") Then
                nColoane = nColoane + 1
            End If
        Next

        ' For example, "EN|FB|B|FB|" has 4 pipes, giving 1 row. At most six rows have boxes.
        nColoane = nColoane / 4

        ' The language name is left-aligned and the three levels are centered, matching the
        ' header.
        For i = 1 To nColoane
            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Near

            Rect1 = New RectangleF(L, T + 630 + i * 15, 210, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrL(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L + 210, T + 630 + i * 15, 180, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrL(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            Rect1 = New RectangleF(L + 390, T + 630 + i * 15, 180, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrL(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            Rect1 = New RectangleF(L + 570, T + 630 + i * 15, 180, 15)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrL(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1
        Next i

        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Near

        Rect1 = New RectangleF(L, T + 735, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("5. Cunostinte în domeniul informaticii:", FontSectiune, System.Drawing.Brushes.Black, Rect1, sf)


        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Center

        Rect1 = New RectangleF(L, T + 750, 50, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Nr. crt.", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 50, T + 750, 500, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Domeniul", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Rect1 = New RectangleF(L + 550, T + 750, 200, 30)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Nivel cunostinte²", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)


        ' Three 30-unit rows from T+750 end at T+870, where section 6 starts.
        For i = 1 To 3
            Rect1 = New RectangleF(L, T + 750 + i * 30, 50, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 50, T + 750 + i * 30, 500, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
            Rect1 = New RectangleF(L + 550, T + 750 + i * 30, 200, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        Next i

        ' IT skills column: three "|"-terminated fields per entry, holding number, field and
        ' level.
        Dim arrI() As String = Split(frmFP.ListView1.Items(pageCount).SubItems(11).Text, "|")

        nColoane = 0
        x = 0

        For nPozitie = 1 To Len(frmFP.ListView1.Items(pageCount).SubItems(11).Text)
            If (Mid(frmFP.ListView1.Items(pageCount).SubItems(11).Text, nPozitie, 1) = "|") Then
                nColoane = nColoane + 1
            End If
        Next

        ' For example, "1|Office|FB|" has 3 pipes, giving 1 row. At most three rows have boxes.
        nColoane = nColoane / 3

        For i = 1 To nColoane
            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L, T + 750 + i * 30, 50, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrI(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Near

            Rect1 = New RectangleF(L + 50, T + 750 + i * 30, 500, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrI(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1

            sf.Dispose()
            sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
            sf.Alignment = StringAlignment.Center

            Rect1 = New RectangleF(L + 550, T + 750 + i * 30, 200, 30)  ' the rectangle that the text should be drawn within
            e.Graphics.DrawString(arrI(x), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
            x = x + 1
        Next i

        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Near

        Rect1 = New RectangleF(L, T + 870, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("6. Diverse:", FontSectiune, System.Drawing.Brushes.Black, Rect1, sf)

        Rect1 = New RectangleF(L, T + 885, 750, 55)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        ' Free text from column 12, wrapped inside the 55-unit box. NoClip lets overflow run onto
        ' the lines below.
        e.Graphics.DrawString(frmFP.ListView1.Items(pageCount).SubItems(12).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        Rect1 = New RectangleF(L, T + 940, 400, 45)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        ' Column 13 holds the "prepared by" name and column 14 the date.
        e.Graphics.DrawString("Întocmit," & vbCrLf & frmFP.ListView1.Items(pageCount).SubItems(13).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        Rect1 = New RectangleF(L + 400, T + 940, 150, 45)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("Data:" & vbCrLf & frmFP.ListView1.Items(pageCount).SubItems(14).Text, FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Center

        Rect1 = New RectangleF(L + 550, T + 940, 200, 45)  ' the rectangle that the text should be drawn within
        e.Graphics.FillRectangle(Brushes.LightGray, Rectangle.Truncate(Rect1))
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        ' Same cell shifted 15 units down, so the form code sits roughly centered in the grey
        ' 45-unit box.
        Rect1 = New RectangleF(L + 550, T + 955, 200, 45)  ' the rectangle that the text should be drawn within
        ' With no CFFisPers value in the private settings file, the built-in form code is printed
        ' instead.
        If oSettings.GetSetting("CFFisPers") = "" Then
            e.Graphics.DrawString("Formular Cod: F-6.2.2-04/1.1", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        Else
            e.Graphics.DrawString("Formular Cod: " & oSettings.GetSetting("CFFisPers"), FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)
        End If
        sf.Dispose()
        sf = New StringFormat(StringFormatFlags.NoClip) ' the string formatting properties and options
        sf.Alignment = StringAlignment.Near

        Rect1 = New RectangleF(L, T + 985, 750, 15)  ' the rectangle that the text should be drawn within
        e.Graphics.DrawRectangle(Pens.Black, Rectangle.Truncate(Rect1))
        e.Graphics.DrawString("¹² În rubricile din tabel se va completa nivelul de cunostinte: FB - Foarte bine; B - Bine; S - Satisfãcãtor;", FontTextBold, System.Drawing.Brushes.Black, Rect1, sf)

        sf.Dispose()
        FontTitlu.Dispose()
        FontSubtitlu.Dispose()
        FontText.Dispose()
        FontTextBold.Dispose()
        FontSectiune.Dispose()

        ' Advances to the next ListView row. This must happen before the HasMorePages test, which
        ' compares the count of rows already drawn.
        pageCount = pageCount + 1

        If bStartPrinting = True Then
            ' ToPage is 1-based and pageCount now equals the pages done. For example, FromPage 2
            ' and ToPage 3 start at row 1, continue after it (2 < 3), and stop after row 2.
            If pageCount < PrintDocument1.PrinterSettings.ToPage Then
                e.HasMorePages = True
            Else
                ' Resetting here makes the next preview render start again at row 0 and re-read
                ' the row count. Clearing bStartPrinting returns BeginPrint to preview behaviour.
                pageCount = 0
                pageTotal = 0
                NrCrt = 1
                bStartPrinting = False
                e.HasMorePages = False
            End If
        Else
            ' Preview renders every row.
            If pageCount < pageTotal Then
                e.HasMorePages = True
            Else
                pageCount = 0
                pageTotal = 0
                NrCrt = 1
                e.HasMorePages = False
            End If
        End If
    End Sub
#End Region

End Class
