''' <summary>
''' Draws contract statistics with GDI+ through shared module state. GetGraphics sizes bmap to a
''' PictureBox and returns a Graphics over it; Draw3DBars, WriteTheNames and both pie routines draw
''' through the field g, so g must hold such a Graphics first. For the histogram, DrawVerticalAxis
''' must run before Draw3DBars, because it sets NrMaxContracte and LungimeLinieVert from
''' ContracteHistData. Draw3DBars must run before WriteTheNames, because it sets LatimeBara. The pie
''' routines draw ContractePie as slices with a legend, and the remaining routines copy, save or
''' remove finished charts.
''' </summary>
Module Grafice

    ''' <summary>
    ''' One pie slice: Amount sets its share of the circle, Clr fills both the slice and its legend
    ''' dot, and Description labels the legend line. The constructor takes an Integer, so amounts
    ''' set through it are whole numbers.
    ''' </summary>
    Structure PieGraphData
        Dim Amount As Single
        Dim Clr As Color
        Dim Description As String
        Public Sub New(ByVal amt As Integer, ByVal col As Color, ByVal desc As String)
            Amount = amt
            Clr = col
            Description = desc
        End Sub
    End Structure

    Structure HistGraphData
        Dim Luna As String
        Dim Contracte As Integer
        Public Sub New(ByVal Luna As String, ByVal Contracte As Integer)
            Me.Luna = Luna
            Me.Contracte = Contracte
        End Sub
    End Structure

    Public bGraphType As Boolean

    ''' <summary>
    ''' Untyped lists: each For Each below converts every element to PieGraphData or HistGraphData,
    ''' so an element of another type throws InvalidCastException.
    ''' </summary>
    Public ContractePie As New ArrayList()
    Public ContracteHistData As New ArrayList()
    Public NrMaxContracte As Double
    Public ScaraVerticala As Double
    Public g As System.Drawing.Graphics
    Public bmap As System.Drawing.Bitmap
    ''' <summary>
    ''' Axis length in pixels: the box height minus the top and bottom margins.
    ''' </summary>
    Public LungimeLinieVert As Integer
    Public MargineStanga As Integer = 35
    Public MargineDreapta As Integer = 15
    Public MargineJos As Integer = 35
    Public MargineSus As Integer = 35
    Public DistIntreBare As Integer = 12
    ''' <summary>
    ''' Bar width in pixels, set by Draw3DBars and reused by WriteTheNames as its label stride.
    ''' </summary>
    Public LatimeBara As Integer
    Public LungimeLinieBaza As Integer
    Public Sub DrawVerticalAxis(ByVal g As Graphics, ByVal PBBarChart As PictureBox, ByVal colLineColor As Color, ByVal colGradatie As Brush)
        ' Y grows downward in GDI+, so zero sits MargineJos above the bottom edge and the axis
        ' rises to MargineSus from the top.
        Dim ZeroPt As New Point(MargineStanga, (PBBarChart.Height - MargineJos))
        Dim VerticalPt As New Point(MargineStanga, MargineSus)
        Dim LinePen As New Pen(colLineColor, 2.0F)
        g.DrawLine(LinePen, ZeroPt, VerticalPt)
        LinePen.Dispose()

        ' A 300 px box with the default margins gives 300 - 70 = 230 px.
        LungimeLinieVert = PBBarChart.Height - (MargineJos + MargineSus)

        ' Reset before the scan so a previous chart's maximum does not carry over; an empty list
        ' leaves it at 0.
        NrMaxContracte = 0
        ' Verificã dacæ{ contractele valoreazã{ mai mult decât prima val;i,
        ' dacæ{ DA, atunci prima val;oare devine valoarea maximã{.
        Dim objHist As HistGraphData
        For Each objHist In ContracteHistData
            If objHist.Contracte > NrMaxContracte Then
                NrMaxContracte = objHist.Contracte
            End If
        Next
        
        'NrMaxContracte se rotun;e;te pânæ{ la un numær divizibil cu 5 sau cu 10 
        'Dupæ{ ce am gæ{sit valoarea maximæ{, o rotunjim la un numær divizibil. Dacæ{ valoarea maximæ{ 
        'este sub 10, rotunjim la un numær divizibil cu 1, iar dacæ{ depæ;e;te 10, rotunjim la 
        'un numær divizibtil cu 5 sau 10. 

        Dim MaxRounded As Integer
        ' Worked cases: 7 stays 7, as every integer divides by 1; 37 rounds up to 40; 237 rounds
        ' up to 300; exactly 100 matches no branch and stays 100.
        MaxRounded = CInt(NrMaxContracte)
        If NrMaxContracte < 10 Then
            Do While MaxRounded Mod 1 <> 0
                MaxRounded += 1
            Loop
        ElseIf NrMaxContracte < 100 Then
            Do While MaxRounded Mod 5 <> 0
                MaxRounded += 1
            Loop
        ElseIf NrMaxContracte > 100 Then
            Do While MaxRounded Mod 100 <> 0
                MaxRounded += 1
            Loop
        End If

        ' Acum, linia verticalã{ trebuie divizatã{ în 5 segmente sau în 10
        Dim Segments As Integer
        Dim LineDist As Integer
        ' Later If statements overwrite earlier ones for smaller maxima, giving 300 three ticks of
        ' 100, 40 eight ticks of 5 and 7 seven ticks of 1. From 1000 up no band applies, so
        ' Segments stays 0 and no ticks are drawn.
        If NrMaxContracte < 1000 Then
            Segments = CInt(MaxRounded / 100)
        End If
        If NrMaxContracte < 100 Then
            Segments = CInt(MaxRounded / 5)
        End If
        If NrMaxContracte < 10 Then
            Segments = CInt(MaxRounded / 1)
        End If
        ' The guard is needed because dividing by 0 here is a floating division that gives
        ' Infinity, and CInt of Infinity throws OverflowException.
        If Segments = 0 Then
            LineDist = LungimeLinieVert
        Else
            ' 230 px over 8 segments is 28.75, which CInt rounds to 29.
            LineDist = CInt(LungimeLinieVert / Segments)
        End If

        Dim StartPt As Point = New Point(MargineStanga - 5, ZeroPt.Y - LineDist)
        ' Ultimul punct la care trebuie trasatã{ o liniu;ærã{ orizontalã{
        Dim EndPt As Point = New Point(MargineStanga, (ZeroPt.Y - LineDist))
        Dim GradatieFont As New Font("Arial", 8, FontStyle.Regular)
        Dim i As Integer
        For i = 1 To Segments ' Traseazã{ 5 sau 10 liniu;e orizontale, deasupra axei 0
            Using TickPen As New Pen(colLineColor)
                g.DrawLine(TickPen, StartPt, EndPt) ' Traseazã{ o liniu;ã
            End Using
            ' Labels repeat the band choice, so a maximum of 37 labels its ticks 5, 10 and so on
            ' up to 40, printed at x 2.
            If NrMaxContracte < 10 Then
                g.DrawString(CStr(i * 1), GradatieFont, colGradatie, 2, (StartPt.Y - 5))
            ElseIf NrMaxContracte < 100 Then
                g.DrawString(CStr(i * 5), GradatieFont, colGradatie, 2, (StartPt.Y - 5))
            ElseIf NrMaxContracte < 1000 Then
                g.DrawString(CStr(i * 100), GradatieFont, colGradatie, 2, (StartPt.Y - 5))
            End If
            ' Schimbæ{ coordonatele de la care sæ{ porneascæ{ liniuþã{:
            StartPt.Y = CInt(StartPt.Y - LungimeLinieVert / Segments)
            ' Schimbæ{ coordonatele la care sæ{ se terminæ{ liniuþã{:
            EndPt.Y = EndPt.Y - CInt(LungimeLinieVert / Segments)
        Next
        GradatieFont.Dispose()
    End Sub

    ''' <summary>
    ''' Deseneazã barele histogramei prin g, între DrawVerticalAxis si WriteTheNames: latimea lor
    ''' (LatimeBara) vine din lungimea liniei de bazã, iar înãltimea din maximul rotunjit al axei.
    ''' </summary>
    Public Sub Draw3DBars(ByVal PBBarChart As PictureBox, ByVal BarColor As Color)
        Dim ZeroY As Integer = PBBarChart.Height - MargineJos
        ' The baseline spans the box minus both side margins: a 400 px box gives 350 px.
        LungimeLinieBaza = PBBarChart.Width - MargineStanga - MargineDreapta
        g.DrawLine(New Pen(Color.Black, 2.0F), MargineStanga, ZeroY, MargineStanga + LungimeLinieBaza, ZeroY)
        Dim n As Integer = ContracteHistData.Count
        If n = 0 Then Exit Sub
        ' Each bar gets an equal share of what the n + 1 gaps leave: 350 px and 5 bars give (350 -
        ' 72) \ 5 = 55 px, with the integer division dropping the remainder.
        LatimeBara = (LungimeLinieBaza - (n + 1) * DistIntreBare) \ n
        ' Aceeasi rotunjire ca în DrawVerticalAxis, ca barele sã se potriveascã cu gradatiile.
        Dim MaxRounded As Integer = CInt(NrMaxContracte)
        If NrMaxContracte >= 10 And NrMaxContracte < 100 Then
            Do While MaxRounded Mod 5 <> 0
                MaxRounded += 1
            Loop
        ElseIf NrMaxContracte > 100 Then
            Do While MaxRounded Mod 100 <> 0
                MaxRounded += 1
            Loop
        End If
        ' Pixels per contract: 230 px over a rounded maximum of 40 gives 5.75, so 37 contracts
        ' make CInt(212.75) = 213 px. A zero maximum gives zero scale, so no bar is drawn.
        If MaxRounded = 0 Then ScaraVerticala = 0 Else ScaraVerticala = LungimeLinieVert / MaxRounded
        ' The depth of the 3D offset is a third of the bar width, capped at 8 px: 55 px bars give
        ' min(8, 18) = 8.
        Dim Adancime As Integer = Math.Min(8, LatimeBara \ 3)
        Dim x As Integer = MargineStanga + DistIntreBare
        Dim objHist As HistGraphData
        For Each objHist In ContracteHistData
            Dim h As Integer = CInt(objHist.Contracte * ScaraVerticala)
            ' Bars that scale to 0 px draw nothing but keep their slot, since x advances either
            ' way.
            If h > 0 Then
                Dim top As Integer = ZeroY - h
                Dim fata As New SolidBrush(BarColor)
                Dim sus As New SolidBrush(ControlPaint.Light(BarColor))
                Dim lateral As New SolidBrush(ControlPaint.Dark(BarColor))
                ' The top face is a parallelogram shifted up and right by Adancime in a lighter
                ' shade, and the right side face uses a darker one. The front is filled last, so
                ' it is drawn over them where they meet.
                g.FillPolygon(sus, New Point() {New Point(x, top), New Point(x + Adancime, top - Adancime), New Point(x + LatimeBara + Adancime, top - Adancime), New Point(x + LatimeBara, top)})
                g.FillPolygon(lateral, New Point() {New Point(x + LatimeBara, top), New Point(x + LatimeBara + Adancime, top - Adancime), New Point(x + LatimeBara + Adancime, ZeroY - Adancime), New Point(x + LatimeBara, ZeroY)})
                g.FillRectangle(fata, x, top, LatimeBara, h)
                fata.Dispose()
                sus.Dispose()
                lateral.Dispose()
            End If
            x = x + LatimeBara + DistIntreBare
        Next
    End Sub

    ''' <summary>
    ''' The bitmap takes the PictureBox size and the resolution of its screen Graphics, which is
    ''' disposed at once. Each call replaces bmap, and the returned Graphics draws into the new
    ''' bitmap.
    ''' </summary>
    Public Function GetGraphics(ByVal PBBarChart As PictureBox) As System.Drawing.Graphics
        Using BoxGraphics As Graphics = PBBarChart.CreateGraphics()
            bmap = New Bitmap(PBBarChart.Width, PBBarChart.Height, BoxGraphics)
        End Using
        Return Graphics.FromImage(bmap)
    End Function

    ''' <summary>
    ''' Scoate de pe formularul unei statistici controlul "TabControl1" desenat de DeseneazaTaburile
    ''' si elibereazã graficele din el, înainte ca alt control cu acelasi nume sã-i ia locul.
    ''' </summary>
    Public Sub StergeTaburile(ByVal oForma As Form)
        Dim oTaburi As Control = oForma.Controls("TabControl1")
        If oTaburi Is Nothing Then Exit Sub
        oForma.Controls.Remove(oTaburi)
        For Each oPagina As Control In oTaburi.Controls
            ' Each image is detached before it is disposed, so no PictureBox keeps a disposed
            ' image; only PictureBoxes placed directly on a page are visited.
            For Each oGrafic As PictureBox In oPagina.Controls.OfType(Of PictureBox)()
                Dim oImagine As Image = oGrafic.Image
                oGrafic.Image = Nothing
                If oImagine IsNot Nothing Then oImagine.Dispose()
            Next
        Next
        oTaburi.Dispose()
    End Sub

    ''' <summary>
    ''' Pune graficul în clipboard, singur. Dacã alt program tine clipboardul, spune asta în loc sã
    ''' lase eroarea sã opreascã formularul de statistici.
    ''' </summary>
    Public Sub CopiazaGraficul(ByVal bmp As Bitmap)
        Try
            Clipboard.Clear()
            Clipboard.SetImage(bmp)
        Catch ex As System.Runtime.InteropServices.ExternalException
            MessageBox.Show("A apãrut o eroare în timp ce încercam sã copiez graficul." & vbNewLine & ex.Message, "Eroare la copiere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Scrie graficul exportat. GDI+ nu are encoder pentru EMF sau WMF si ar scrie PNG sub acel nume,
    ''' asa cã un format fãrã encoder aruncã, iar exportul spune asta.
    ''' </summary>
    Public Sub SalveazaGraficul(ByVal bmp As Bitmap, ByVal cale As String, ByVal format As System.Drawing.Imaging.ImageFormat)
        ' Checks whether any GDI+ encoder's FormatID equals the format's Guid. The message takes
        ' the extension from the path, not from format, so saving "grafic.emf" reports EMF.
        If Not Array.Exists(System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID = format.Guid) Then
            Throw New ArgumentException("Formatul " & UCase(IO.Path.GetExtension(cale).TrimStart("."c)) & " nu poate fi scris.")
        End If
        bmp.Save(cale, format)
    End Sub

    ''' <summary>
    ''' Labels start 5 px right of the first bar and step by LatimeBara + DistIntreBare, the stride
    ''' Draw3DBars uses, so each name sits under its bar. Their y position, Height - (MargineJos -
    ''' 4), is 4 px below the baseline.
    ''' </summary>
    Public Sub WriteTheNames(ByVal PBBarChart As PictureBox, ByVal TextBrsh As Brush)
        Dim StartDrawX As Integer = MargineStanga + DistIntreBare + 5
        Dim FontSize As Integer = 10
        Dim NameFont As New Font("Arial", CSng(FontSize), FontStyle.Bold)
        Dim objHist As HistGraphData
        For Each objHist In ContracteHistData
            g.DrawString(objHist.Luna, NameFont, TextBrsh, StartDrawX, PBBarChart.Height - (MargineJos - 4))
            StartDrawX = StartDrawX + (LatimeBara + DistIntreBare)
        Next
        NameFont.Dispose()
    End Sub

    Public Sub DrawThePie()
        Dim AppInfo As New AppSettings(AppSettings.Config.PrivateFile)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim PieRect As New Rectangle(10, 10, 350, 350)
        Dim TotalData As Single = 0.0
        Dim objPie As PieGraphData
        For Each objPie In ContractePie
            TotalData += objPie.Amount
        Next

        Dim StartAngle As Single = 0.0
        Dim SweepAngle As Single = 0.0
        For Each objPie In ContractePie
            ' Each sweep is the slice's share of 360 degrees, drawn clockwise from the 3 o'clock
            ' direction: amounts 30 and 10 give 270 and 90.
            SweepAngle = 360.0F * objPie.Amount / TotalData
            Using SliceBrush As New SolidBrush(objPie.Clr), SlicePen As New Pen(Color.Black)
                g.FillPie(SliceBrush, PieRect, StartAngle, SweepAngle)
                g.DrawPie(SlicePen, PieRect, StartAngle, SweepAngle)
            End Using
            StartAngle += SweepAngle
        Next

        ' Colours are ARGB integers stored as text in the private settings, with black used when a
        ' value is empty. NumberColor paints the legend entries, and LegendColor paints only the
        ' heading.
        Dim NumberColor As Color
        If AppInfo.GetSetting("PieGenInreg") = "" Then
            NumberColor = Color.Black
        Else
            NumberColor = Color.FromArgb(CInt(AppInfo.GetSetting("PieGenInreg")))
        End If
        Dim NumberBrush As New SolidBrush(NumberColor)
        Dim LegendFont As New Font("Arial", 11, FontStyle.Bold)

        Dim LegendColor As Color
        If AppInfo.GetSetting("PieGenLegenda") = "" Then
            LegendColor = Color.Black
        Else
            LegendColor = Color.FromArgb(CInt(AppInfo.GetSetting("PieGenLegenda")))
        End If
        Dim LegendBrush As New SolidBrush(LegendColor)
        g.DrawString("Legendã", LegendFont, LegendBrush, 420, 15)
        ' Legend rows start at y 45 and are 25 px apart, each with a 15 px dot at x 420 and its
        ' text at x 440.
        Dim YCoord As Integer = 45
        For Each objPie In ContractePie
            Using MarkBrush As New SolidBrush(objPie.Clr), MarkPen As New Pen(objPie.Clr)
                g.FillEllipse(MarkBrush, 420, YCoord, 15, 15)
                g.DrawEllipse(MarkPen, 420, YCoord, 15, 15)
            End Using
            g.DrawString(objPie.Description & " (" & CStr(objPie.Amount) & ")", LegendFont, NumberBrush, 440, YCoord)
            YCoord = YCoord + 25
        Next

        NumberBrush.Dispose()
        LegendBrush.Dispose()
        LegendFont.Dispose()
    End Sub

    ''' <summary>
    ''' Same drawing as DrawThePie on a smaller layout: a 200 px pie, an 8 pt font and 18 px rows,
    ''' with the legend at x 220. It takes both text colours as arguments instead of reading the
    ''' settings.
    ''' </summary>
    Public Sub DrawThePreviewPie(ByVal colLegenda As Color, ByVal colInregistrari As Color)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim PieRect As New Rectangle(10, 10, 200, 200)
        Dim TotalData As Single = 0.0
        Dim objPie As PieGraphData
        For Each objPie In ContractePie
            TotalData += objPie.Amount
        Next

        Dim StartAngle As Single = 0.0
        Dim SweepAngle As Single = 0.0
        For Each objPie In ContractePie
            SweepAngle = 360.0F * objPie.Amount / TotalData
            Using SliceBrush As New SolidBrush(objPie.Clr), SlicePen As New Pen(Color.Black)
                g.FillPie(SliceBrush, PieRect, StartAngle, SweepAngle)
                g.DrawPie(SlicePen, PieRect, StartAngle, SweepAngle)
            End Using
            StartAngle += SweepAngle
        Next

        Dim NumberBrush As Brush = New SolidBrush(colInregistrari)
        Dim LegendFont As New Font("Arial", 8, FontStyle.Bold)
        Dim LegendBrush As Brush = New SolidBrush(colLegenda)
        g.DrawString("Legendã", LegendFont, LegendBrush, 220, 15)
        Dim YCoord As Integer = 45
        For Each objPie In ContractePie
            Using MarkBrush As New SolidBrush(objPie.Clr), MarkPen As New Pen(objPie.Clr)
                g.FillEllipse(MarkBrush, 220, YCoord, 15, 15)
                g.DrawEllipse(MarkPen, 220, YCoord, 15, 15)
            End Using
            g.DrawString(objPie.Description & " (" & CStr(objPie.Amount) & ")", LegendFont, NumberBrush, 240, YCoord)
            YCoord = YCoord + 18
        Next

        NumberBrush.Dispose()
        LegendBrush.Dispose()
        LegendFont.Dispose()
    End Sub

End Module
