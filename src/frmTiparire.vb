Imports System.Drawing.Printing

''' <summary>
''' Previzualizarea si tipãrirea unui registru, ca frmRegConTip: în antet organizatia, titlul,
''' "Pagina n din N" si codul formularului din Optiuni; apoi tabelul rândurilor (sau, pentru o
''' fisã, câte o paginã pentru fiecare înregistrare selectatã). Formularele de tipãrire ale
''' registrelor (frmRegOTTip, ...) si frmStatTip îl mostenesc.
''' </summary>
Public Class frmTiparire

    ''' <summary>
    ''' Read in two ways: BeginPrint copies its rows into randuri, while every page reads column
    ''' headers and widths from it live.
    ''' </summary>
    Protected lvSursa As ListView
    Protected sTitlu As String = ""
    Protected sCheieCod As String = ""
    Protected sCodImplicit As String = ""
    ''' <summary>
    ''' True prints one sheet per record instead of the table.
    ''' </summary>
    Protected bFisa As Boolean
    ''' <summary>Anul din antet si semnãturile din subsol, când le dã un dialog de optiuni (frmTipOpt).</summary>
    Friend sAnul, sElaborat, sData, sAprobat As String

    ''' <summary>
    ''' Page coordinates are in the print graphics' default hundredths of an inch. The header boxes
    ''' (275 + 275 + 200), the table and the footer (3 × 250) all span nLatime.
    ''' </summary>
    Protected Const nLeftMargin As Single = 35
    Protected Const nTopMargin As Single = 35
    Protected Const nLatime As Single = 750
    ''' <summary>
    ''' Height of the table header and of every table row.
    ''' </summary>
    Private Const nRand As Single = 30
    ''' <summary>
    ''' pageCount is the index of the next page to draw, nNrOfPages is the total fixed at
    ''' BeginPrint, and DisplayPage is the index shown in the preview.
    ''' </summary>
    Private pageCount, nNrOfPages, DisplayPage, linesPerPage As Integer
    ''' <summary>
    ''' Set only for a real print from the dialog, so that BeginPrint and PrintPage honour the
    ''' chosen page range. Preview passes leave it False.
    ''' </summary>
    Private bStartPrinting As Boolean
    ''' <summary>
    ''' A snapshot of the rows taken at each BeginPrint, so edits made to the list between passes
    ''' appear in the next one.
    ''' </summary>
    Private randuri As New List(Of ListViewItem)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <param name="fisa">True: câte o paginã pentru fiecare înregistrare selectatã (toate, fãrã selectie)</param>
    Public Sub New(ByVal lv As ListView, ByVal titlu As String, ByVal cheieCod As String, ByVal codImplicit As String, Optional ByVal fisa As Boolean = False)
        ' Me.New runs InitializeComponent first, so the designer controls exist before the fields
        ' are filled.
        Me.New()
        Configureaza(lv, titlu, cheieCod, codImplicit, fisa)
    End Sub

    ''' <summary>
    ''' Protected, so derived forms built with the parameterless New can set the source themselves.
    ''' </summary>
    Protected Sub Configureaza(ByVal lv As ListView, ByVal titlu As String, ByVal cheieCod As String, ByVal codImplicit As String, Optional ByVal fisa As Boolean = False)
        lvSursa = lv
        sTitlu = titlu
        sCheieCod = cheieCod
        sCodImplicit = codImplicit
        bFisa = fisa
    End Sub

#Region "Fereastra"
    Private Sub frmTiparire_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmTiparire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintPreviewControl1.Zoom = 1
        ToolStripStatusLabel3.Text = "Zoom: 100%"
        ToolStripStatusLabel1.Text = "Pagina curentã: 1"
    End Sub

    ''' <summary>
    ''' Each status label takes 205/640 of the form width, for example 205 pixels each at a width of
    ''' 640.
    ''' </summary>
    Private Sub frmTiparire_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ToolStripStatusLabel1.Width = CInt(Me.Width * 205 / 640)
        ToolStripStatusLabel2.Width = CInt(Me.Width * 205 / 640)
        ToolStripStatusLabel3.Width = CInt(Me.Width * 205 / 640)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ArataPagina(0)
    End Sub
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ArataPagina(DisplayPage - 1)
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ArataPagina(DisplayPage + 1)
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ArataPagina(nNrOfPages - 1)
    End Sub
    ''' <summary>
    ''' Out-of-range requests are ignored. Before the first BeginPrint, nNrOfPages is 0, so every
    ''' request is dropped.
    ''' </summary>
    Private Sub ArataPagina(ByVal n As Integer)
        If n < 0 Or n > nNrOfPages - 1 Then Exit Sub
        DisplayPage = n
        PrintPreviewControl1.StartPage = n
        ToolStripStatusLabel1.Text = "Pagina curentã: " + CStr(n + 1)
    End Sub

    Private Sub Zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click, ToolStripMenuItem3.Click, ToolStripMenuItem4.Click, ToolStripMenuItem5.Click, ToolStripMenuItem6.Click
        Dim s As String = CType(sender, ToolStripMenuItem).Text
        ' The menu text must be a whole number followed by %; for example, "150%" gives 1.5.
        PrintPreviewControl1.Zoom = CInt(s.TrimEnd("%"c)) / 100
        ToolStripStatusLabel3.Text = "Zoom: " & s
    End Sub
    Private Sub LãtimeaPaginiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LãtimeaPaginiiToolStripMenuItem.Click
        PrintPreviewControl1.AutoZoom = True
        ToolStripStatusLabel3.Text = "Zoom: Auto"
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    ' Tipãreste, cu intervalul de pagini ales
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowSomePages = True
        PrintDialog1.Document = PrintDocument1
        PrintDocument1.PrinterSettings.MinimumPage = 1
        ' The selectable range runs from 1 to the page count of the last layout pass, and starts
        ' as the full range.
        PrintDocument1.PrinterSettings.MaximumPage = nNrOfPages
        PrintDocument1.PrinterSettings.FromPage = 1
        PrintDocument1.PrinterSettings.ToPage = nNrOfPages
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Set before Print so that BeginPrint starts at FromPage and PrintPage stops at
            ' ToPage.
            bStartPrinting = True
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.PrintController = New ControlerTiparire
            PrintDocument1.Print()
        End If
    End Sub
#End Region

#Region "Pagini"
    ''' <summary>
    ''' Runs for every preview generation and every print. In sheet mode with a selection only the
    ''' selected rows are taken; otherwise all rows are.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        randuri.Clear()
        If lvSursa IsNot Nothing Then
            If bFisa AndAlso lvSursa.SelectedItems.Count > 0 Then
                randuri.AddRange(lvSursa.SelectedItems.Cast(Of ListViewItem))
            Else
                randuri.AddRange(lvSursa.Items.Cast(Of ListViewItem))
            End If
        End If
        ' Rândurile încap între antet (90) si subsol, pe înãltimea paginii.
        Dim h As Single = PrintDocument1.DefaultPageSettings.Bounds.Height
        ' The 90 is the 60-unit header boxes plus the 30-unit column header row. A 1100-unit page
        ' without a footer gives Floor((1100 - 70 - 90) / 30) = 31 rows, 29 with the 50-unit
        ' footer, and never fewer than 1.
        linesPerPage = Math.Max(1, CInt(Math.Floor((h - 2 * nTopMargin - 90 - InaltimeSubsol()) / nRand)))
        ' Must come after linesPerPage is set, since the table page count divides by it.
        nNrOfPages = NumarPagini()
        ToolStripStatusLabel2.Text = "Numãr de pagini: " + CStr(nNrOfPages)
        If bStartPrinting Then
            ' FromPage 3 sets pageCount to 2, so the first printed sheet is index 2 and reads
            ' "Pagina 3 din N".
            pageCount = PrintDocument1.PrinterSettings.FromPage - 1
        Else
            pageCount = 0
        End If
    End Sub

    ''' <summary>
    ''' For a print of pages 2 to 3, index 1 is drawn (count 2 &lt; 3, so more pages follow), then
    ''' index 2 (count 3, so printing stops). The flag is then cleared so the next preview covers
    ''' all pages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        DeseneazaPagina(e, pageCount)
        pageCount = pageCount + 1
        Dim nUltima As Integer = If(bStartPrinting, PrintDocument1.PrinterSettings.ToPage, nNrOfPages)
        e.HasMorePages = pageCount < nUltima
        If Not e.HasMorePages Then bStartPrinting = False
    End Sub

    ''' <summary>
    ''' Sheet mode gives one page per row, and the table gives Ceiling(rows / linesPerPage); for
    ''' example, 65 rows at 31 per page give 3 pages. An empty list still yields one page.
    ''' </summary>
    Protected Overridable Function NumarPagini() As Integer
        If bFisa Then Return Math.Max(1, randuri.Count)
        Return Math.Max(1, CInt(Math.Ceiling(randuri.Count / linesPerPage)))
    End Function

    Protected Overridable Sub DeseneazaPagina(ByVal e As PrintPageEventArgs, ByVal nPagina As Integer)
        Dim g As Graphics = e.Graphics
        Dim titlu As String = sTitlu
        ' In sheet mode the title gains the record's column 0 text, for example " Nr. 12".
        If bFisa AndAlso nPagina < randuri.Count Then titlu = sTitlu & " Nr. " & randuri(nPagina).Text
        ' Header, body and footer are drawn in that order on every page. frmStatTip overrides this
        ' method and draws the chart alone.
        DeseneazaAntet(g, titlu, nPagina)
        If bFisa Then
            If nPagina < randuri.Count Then DeseneazaFisa(g, randuri(nPagina), e.PageBounds.Height)
        Else
            DeseneazaTabel(g, nPagina)
        End If
        DeseneazaSubsol(g, e.PageBounds.Height)
    End Sub

    ''' <summary>Organizatia, titlul (cu anul, dacã e dat), pagina si codul formularului.</summary>
    Protected Sub DeseneazaAntet(ByVal g As Graphics, ByVal titlu As String, ByVal nPagina As Integer)
        Dim fontTitle As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontSubTitle As New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontText As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim strFormat As New StringFormat()
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center
        ' The organization box sits on the left with the shaded title box next to it, both 275 ×
        ' 60 at the top margin.
        Dim rect As New RectangleF(nLeftMargin, nTopMargin, 275, 60)
        g.DrawString(sDenumireaOrganizatiei, fontSubTitle, Brushes.Black, rect, strFormat)
        g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
        rect = New RectangleF(nLeftMargin + 275, nTopMargin, 275, 60)
        ' The fill comes before the border and the title text, which it would otherwise paint
        ' over.
        g.FillRectangle(Brushes.LightGray, Rectangle.Truncate(rect))
        g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
        ' In Visual Basic a Nothing string compares equal to "", so an unset sAnul adds no year
        ' line.
        If sAnul <> "" Then titlu = titlu & vbCrLf & "Anul: " & sAnul
        ' Un titlu lung se scrie mai mic, pânã încape în chenarul lui.
        While fontTitle.Size > 7 AndAlso g.MeasureString(titlu, fontTitle, CInt(rect.Width)).Height >= rect.Height
            Dim fontVechi As Font = fontTitle
            fontTitle = New Font("Arial", fontTitle.Size - 1, FontStyle.Bold, GraphicsUnit.Point)
            fontVechi.Dispose()
        End While
        g.DrawString(titlu, fontTitle, Brushes.Black, rect, strFormat)
        ' The page counter and the form code share the right-hand 200-unit column, in two stacked
        ' 30-unit boxes.
        rect = New RectangleF(nLeftMargin + 550, nTopMargin, 200, 30)
        g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
        g.DrawString("Pagina " & (nPagina + 1) & " din " & nNrOfPages, fontText, Brushes.Black, rect, strFormat)
        rect = New RectangleF(nLeftMargin + 550, nTopMargin + 30, 200, 30)
        g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
        g.DrawString("Formular Cod: " & CodFormular(), fontText, Brushes.Black, rect, strFormat)
        fontTitle.Dispose()
        fontSubTitle.Dispose()
        fontText.Dispose()
        strFormat.Dispose()
    End Sub

    Protected Friend Function CodFormular() As String
        Return CodFormular(sCheieCod, sCodImplicit)
    End Function

    ''' <summary>Codul formularului din Optiuni (cheia cheieCod), sau codul implicit când lipseste.</summary>
    Friend Shared Function CodFormular(ByVal cheieCod As String, ByVal codImplicit As String) As String
        Dim sConfigKey As New AppSettings(AppSettings.Config.PrivateFile)
        Dim sCod As String = If(cheieCod = "", "", sConfigKey.GetSetting(cheieCod))
        If sCod = "" Then Return codImplicit
        Return sCod
    End Function

    ''' <summary>Lãtimile coloanelor registrului, aduse la lãtimea paginii.</summary>
    Private Function LatimiColoane() As Single()
        Dim n As Integer = lvSursa.Columns.Count
        Dim total As Single = 0
        For i As Integer = 0 To n - 1
            total += Math.Max(lvSursa.Columns(i).Width, 20)
        Next
        Dim w(n - 1) As Single
        For i As Integer = 0 To n - 1
            w(i) = nLatime * Math.Max(lvSursa.Columns(i).Width, 20) / total
        Next
        Return w
    End Function

    ''' <summary>
    ''' The column header row sits at nTopMargin + 60 and data rows start at nTopMargin + 90. All
    ''' linesPerPage rows are outlined even past the last record, leaving a blank grid.
    ''' </summary>
    Private Sub DeseneazaTabel(ByVal g As Graphics, ByVal nPagina As Integer)
        Dim fontText As New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontTextMic As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim strFormat As New StringFormat()
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center
        strFormat.Trimming = StringTrimming.EllipsisCharacter
        Dim w() As Single = LatimiColoane()
        Dim y As Single = nTopMargin + 60
        g.FillRectangle(Brushes.LightGray, New RectangleF(nLeftMargin, y, nLatime, nRand))
        Dim x As Single = nLeftMargin
        For j As Integer = 0 To w.Length - 1
            Dim rect As New RectangleF(x, y, w(j), nRand)
            g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
            g.DrawString(lvSursa.Columns(j).Text, fontText, Brushes.Black, rect, strFormat)
            x += w(j)
        Next
        For r As Integer = 0 To linesPerPage - 1
            y = nTopMargin + 90 + r * nRand
            ' Page index 1 at 31 rows per page shows records 31 through 61.
            Dim k As Integer = nPagina * linesPerPage + r
            x = nLeftMargin
            For j As Integer = 0 To w.Length - 1
                Dim rect As New RectangleF(x, y, w(j), nRand)
                g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
                If k < randuri.Count AndAlso j < randuri(k).SubItems.Count Then
                    ' The shared StringFormat is reset for each cell: the first two columns are
                    ' centred and the others left-aligned.
                    strFormat.Alignment = If(j < 2, StringAlignment.Center, StringAlignment.Near)
                    g.DrawString(randuri(k).SubItems(j).Text, fontTextMic, Brushes.Black, rect, strFormat)
                End If
                x += w(j)
            Next
        Next
        fontText.Dispose()
        fontTextMic.Dispose()
        strFormat.Dispose()
    End Sub

    ''' <summary>O înregistrare: pentru fiecare coloanã, numele ei si textul, unul sub altul.</summary>
    Private Sub DeseneazaFisa(ByVal g As Graphics, ByVal itm As ListViewItem, ByVal hPagina As Single)
        Dim fontText As New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontValoare As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim y As Single = nTopMargin + 80
        Dim yMax As Single = hPagina - nTopMargin - InaltimeSubsol()
        For j As Integer = 0 To lvSursa.Columns.Count - 1
            Dim s As String = If(j < itm.SubItems.Count, itm.SubItems(j).Text, "")
            ' The label is measured at 192, the 200-unit label box less its 4-unit padding on each
            ' side.
            Dim h As Single = Math.Max(25, Math.Max(g.MeasureString(s, fontValoare, 540).Height, g.MeasureString(lvSursa.Columns(j).Text, fontText, 192).Height) + 8)
            h = Math.Min(h, yMax - y)
            If h <= 0 Then Exit For
            Dim rect As New RectangleF(nLeftMargin, y, 200, h)
            g.FillRectangle(Brushes.LightGray, rect)
            g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
            g.DrawString(lvSursa.Columns(j).Text, fontText, Brushes.Black, New RectangleF(rect.X + 4, rect.Y + 4, rect.Width - 8, rect.Height - 8))
            rect = New RectangleF(nLeftMargin + 200, y, 550, h)
            g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
            g.DrawString(s, fontValoare, Brushes.Black, New RectangleF(rect.X + 4, rect.Y + 4, rect.Width - 8, rect.Height - 8))
            y += h
        Next
        fontText.Dispose()
        fontValoare.Dispose()
    End Sub

    ''' <summary>
    ''' Uses Is Nothing, so an empty string still counts as given: once an options dialog sets any
    ''' of the three, even to "", every page reserves 50 units for the footer.
    ''' </summary>
    Private Function InaltimeSubsol() As Single
        If sElaborat Is Nothing And sData Is Nothing And sAprobat Is Nothing Then Return 0
        Return 50
    End Function

    ''' <summary>Elaborat / Data / Aprobat, când le dã dialogul de optiuni.</summary>
    Private Sub DeseneazaSubsol(ByVal g As Graphics, ByVal hPagina As Single)
        If InaltimeSubsol() = 0 Then Exit Sub
        Dim fontText As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim strFormat As New StringFormat()
        strFormat.Alignment = StringAlignment.Center
        ' The footer sits 50 units above the bottom margin, in three 250-unit boxes that span
        ' nLatime.
        Dim y As Single = hPagina - nTopMargin - 50
        Dim texte() As String = {"Elaborat," & vbCrLf & sElaborat, "Data," & vbCrLf & sData, "Aprobat," & vbCrLf & sAprobat}
        For i As Integer = 0 To 2
            Dim rect As New RectangleF(nLeftMargin + i * 250, y, 250, 50)
            g.DrawRectangle(Pens.Black, Rectangle.Truncate(rect))
            g.DrawString(texte(i), fontText, Brushes.Black, rect, strFormat)
        Next
        fontText.Dispose()
        strFormat.Dispose()
    End Sub
#End Region

End Class
