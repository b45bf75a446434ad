' Saves this options form's values into the private application settings file and redraws sample
' charts whenever the chart colours are reset to their defaults. Each chart colour is held as the
' BackColor of a small PictureBox swatch. Button2_Click writes these colours as ARGB integers,
' along with the check boxes and text boxes, then closes the form. The two reset buttons recolour
' their swatches and rebuild a preview. Each preview works through the shared Graphics g and
' shared data lists: it gets g for the target box, draws, assigns the shared bmap to the box's
' Image, and only then disposes g.
Imports System.Drawing.Graphics
Imports System.Drawing.Font
Imports System.Drawing.Color
Imports System.Drawing.SolidBrush
Imports System.Drawing.Rectangle
Imports System.Drawing.Drawing2D

Partial Public Class frmOptiuni
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These swatches hold the chart colours in their BackColor; the save routine stores them, and
    ''' the preview routines read them when drawing.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Drawing surfaces for the sample histogram; picPiePreview further down does the same for the
    ''' sample pie chart.
    ''' </summary>
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents picPiePreview As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each value is read straight from its control at click time and stored under a fixed key,
    ''' with no validation, so text is saved exactly as typed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        'into privateFile application settings
        Dim objAS As New AppSettings(AppSettings.Config.PrivateFile)

        'automatic column size
        objAS.SaveSetting("AutoSizeCol", CheckBox6.Checked)
        ' The shared flag is updated along with the stored value, so the running session uses the
        ' new choice at once.
        bAutoSizeCol = CheckBox6.Checked

        'click Si nu
        objAS.SaveSetting("SaveColumnSize", CheckBox5.Checked)
        bSaveColumnSize = CheckBox5.Checked

        ' Like the column options above, both numbering flags are copied into shared fields as
        ' well as saved.
        objAS.SaveSetting("NrCrtUnice", CheckBox10.Checked)
        bNrCrtUnice = CheckBox10.Checked


        objAS.SaveSetting("AutoNumeroteaza", CheckBox12.Checked)
        bAutoNumeroteaza = CheckBox12.Checked

        'Cap.2,3
        objAS.SaveSetting("CFDomeniuDeAplicare", TextBox78.Text)
        ' Text boxes are paired with keys by control number and not by position on screen, so a
        ' renamed box or key here must still match whatever code reads that key back.
        objAS.SaveSetting("CFReferinteNormative", TextBox1.Text)
        objAS.SaveSetting("CFTermeniSiDefinitii", TextBox2.Text)
        objAS.SaveSetting("CFLstInregOrg", TextBox72.Text)

        'Cap. 4 : Analiza de contract
        objAS.SaveSetting("CFRegIntrari", TextBox16.Text)
        objAS.SaveSetting("CFRegIesiri", TextBox17.Text)
        objAS.SaveSetting("CFCentProcSMC", TextBox18.Text)
        objAS.SaveSetting("CFCentFormSMC", TextBox19.Text)
        objAS.SaveSetting("CFCentDocTehnice", TextBox20.Text)
        objAS.SaveSetting("CFRegEvDecInt", TextBox21.Text)
        objAS.SaveSetting("CFListDif", TextBox22.Text)
        objAS.SaveSetting("CFNotaInterna", TextBox59.Text)
        objAS.SaveSetting("CFObSpecCal", TextBox73.Text)

        'Cap. 7.1 : Faza de imbunatire
        objAS.SaveSetting("CFProgImbun", TextBox28.Text)
        objAS.SaveSetting("CFRegEvPers", TextBox29.Text)
        objAS.SaveSetting("CFProgAnIns", TextBox27.Text)
        objAS.SaveSetting("CFFisIns", TextBox26.Text)
        objAS.SaveSetting("CFFisPers", TextBox25.Text)
        objAS.SaveSetting("CFFisEvPers", TextBox24.Text)
        objAS.SaveSetting("CFTabCentProp", TextBox23.Text)
        objAS.SaveSetting("CFListEchp", TextBox41.Text)
        objAS.SaveSetting("CFFisaTehEchip", TextBox52.Text)
        objAS.SaveSetting("CFListEvInt", TextBox40.Text)
        objAS.SaveSetting("CFProgAnMent", TextBox53.Text)
        objAS.SaveSetting("CFPlanActIntr", TextBox54.Text)
        objAS.SaveSetting("CFListContServ", TextBox55.Text)

        'Cap. 7.3 : Controlul inregistrarilor
        objAS.SaveSetting("CFRegCon", TextBox34.Text)
        objAS.SaveSetting("CFRegComDLC", TextBox33.Text)
        objAS.SaveSetting("CFRegOfTransm", TextBox32.Text)
        objAS.SaveSetting("CFRegCerOfPrim", TextBox31.Text)
        objAS.SaveSetting("CFFisaAnlCerCln", TextBox30.Text)

        'Cap. 7.4  Alte proceduri
        objAS.SaveSetting("CFCentPro", TextBox38.Text)

        'Cap. 5 Proiectare
        objAS.SaveSetting("CFFLUP", TextBox56.Text)
        objAS.SaveSetting("CFPVCTA", TextBox57.Text)
        objAS.SaveSetting("CFAvModPro", TextBox58.Text)

        'Cap. 7.2 : Furnizori
        objAS.SaveSetting("CFListFurnAccp", TextBox15.Text)
        objAS.SaveSetting("CFChestEvCalFurn", TextBox60.Text)
        objAS.SaveSetting("CFEvalFurn", TextBox61.Text)
        objAS.SaveSetting("CFReEvalFurn", TextBox62.Text)
        objAS.SaveSetting("CFRegComTransFurn", TextBox63.Text)
        objAS.SaveSetting("CFRegAprovizionare", TextBox64.Text)

        objAS.SaveSetting("CFDeclConf", TextBox70.Text)
        objAS.SaveSetting("CFRegDeclConf", TextBox69.Text)
        objAS.SaveSetting("CFFiseDeUrmLucr", TextBox65.Text)
        objAS.SaveSetting("CFEvidDMM", TextBox36.Text)
        objAS.SaveSetting("CFCentCEGSC", TextBox35.Text)


        objAS.SaveSetting("CFListAudInt", TextBox37.Text)
        'Cap. 7.5 : Audit
        objAS.SaveSetting("CFProgAudInt", TextBox44.Text)
        objAS.SaveSetting("CFPlanAudit", TextBox45.Text)
        objAS.SaveSetting("CFChestAudit", TextBox46.Text)
        objAS.SaveSetting("CFRapNeconfProc", TextBox47.Text)
        objAS.SaveSetting("CFRapObs", TextBox48.Text)
        objAS.SaveSetting("CFRapAudit", TextBox49.Text)
        objAS.SaveSetting("CFMatriceaMP", TextBox77.Text)

        'Cap. 8 : Neconformitati
        objAS.SaveSetting("CFRapNeconf", TextBox39.Text)
        objAS.SaveSetting("CFRegEvRNC", TextBox51.Text)

        'Cap. 9 : Actiuni corective si preventive

        objAS.SaveSetting("CFRegER", TextBox42.Text)
        objAS.SaveSetting("CFProgAC", TextBox50.Text)
        objAS.SaveSetting("CFProgAP", TextBox43.Text)

        ' Organisation details are saved as raw text, numeric fields such as staff counts and
        ' founding year included; no parsing happens here.
        objAS.SaveSetting("SediuOrg", TextBox6.Text)
        objAS.SaveSetting("NrTelOrg", TextBox67.Text)
        objAS.SaveSetting("NrFaxOrg", TextBox66.Text)
        objAS.SaveSetting("AdresaEMail", TextBox71.Text)
        objAS.SaveSetting("NrInregRC", TextBox7.Text)
        objAS.SaveSetting("CodFiscal", TextBox8.Text)
        objAS.SaveSetting("NrAngajatiFull", TextBox9.Text)
        objAS.SaveSetting("NrAngajatiPart", TextBox68.Text)
        objAS.SaveSetting("CapitalSocial", TextBox14.Text)
        objAS.SaveSetting("AnInfiintare", TextBox10.Text)
        objAS.SaveSetting("DomPrincipal", TextBox11.Text)
        objAS.SaveSetting("ActivPrincipal", TextBox12.Text)
        objAS.SaveSetting("ActivSecundare", TextBox13.Text)


        'culorile
        objAS.SaveSetting("CuloareBare", PictureBox1.BackColor.ToArgb)
        objAS.SaveSetting("CuloareAxe", PictureBox2.BackColor.ToArgb)
        objAS.SaveSetting("CuloareFundal", PictureBox3.BackColor.ToArgb)
        objAS.SaveSetting("CuloareGradatie", PictureBox4.BackColor.ToArgb)
        objAS.SaveSetting("CuloareTitlu", PictureBox6.BackColor.ToArgb)
        objAS.SaveSetting("CuloareInreg", PictureBox48.BackColor.ToArgb)

        ' The pie chart colours use separate keys: background from swatch 10, legend from swatch 9
        ' and the third colour from swatch 8.
        objAS.SaveSetting("PieGenFundal", PictureBox10.BackColor.ToArgb)
        objAS.SaveSetting("PieGenLegenda", PictureBox9.BackColor.ToArgb)
        objAS.SaveSetting("PieGenInreg", PictureBox8.BackColor.ToArgb)
        'Daca se exclud zerourile din pied chart

        Dim bExcl73 As Boolean = CheckBox7.Checked
        ' These exclusion choices stay in locals, so the rest of the program sees them only
        ' through the saved settings.
        objAS.SaveSetting("Excludere73", bExcl73)
        Dim bExcl752 As Boolean = CheckBox8.Checked
        objAS.SaveSetting("Excludere752", bExcl752)
        Dim bExcl754 As Boolean = CheckBox9.Checked
        objAS.SaveSetting("Excludere754", bExcl754)
        Dim bExcl76 As Boolean = CheckBox11.Checked
        objAS.SaveSetting("Excludere76", bExcl76)



        ' Close is reached only after every SaveSetting call returns; if one throws, the form
        ' stays open and the later keys are not written.
        Close()

    End Sub


    ''' <summary>
    ''' Restores the default histogram colours, red bars on a white background with black for
    ''' everything else, and redraws the preview; nothing is stored until Button2 is clicked.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        PictureBox1.BackColor = Color.Red
        PictureBox2.BackColor = Color.Black
        PictureBox3.BackColor = Color.White
        PictureBox4.BackColor = Color.Black
        PictureBox6.BackColor = Color.Black
        PictureBox48.BackColor = Color.Black


        CreateHistPreview()

    End Sub

    ''' <summary>
    ''' Builds the sample histogram in a fixed order: background, title, three random bars, axis,
    ''' bar drawing, labels, then the bitmap is shown and g is released.
    ''' </summary>
    Private Sub CreateHistPreview()

        ' The preview background is taken from the background swatch before any drawing starts.
        picPreview.BackColor = PictureBox3.BackColor
        'bitmap is cleared adding 
        g = GetGraphics(picPreview)

        Dim oFontT As New Font("Arial", 16, System.Drawing.FontStyle.Bold)
        ' Left edge of the centred title: half the box width less half the title width.
        Dim iX As Integer = CInt((picPreview.Width - g.MeasureString("Titlu", oFontT).Width) / 2)
        Dim oB2 As New SolidBrush(PictureBox6.BackColor)
        Dim oB As Brush = oB2
        ' The title is drawn one pixel below the top edge in the colour of the title swatch.
        g.DrawString("Titlu", oFontT, oB, iX, 1)
        oFontT.Dispose()
        oB2.Dispose()

        'Create some random data
        Randomize()
        ' Randomize seeds from the system timer, so each preview differs, and the list is cleared
        ' first so repeated previews do not add bars.
        ContracteHistData.Clear()
        With ContracteHistData
            ' Rnd returns a value in [0, 1), so Int(7 * Rnd() + 1) is a whole number from 1 to 7,
            ' and the three bars are labelled with the current year and the next two.
            .Add(New HistGraphData((Year(Now)).ToString, CInt(Int(7 * Rnd() + 1))))
            .Add(New HistGraphData((Year(Now) + 1).ToString, CInt(Int(7 * Rnd() + 1))))
            .Add(New HistGraphData((Year(Now) + 2).ToString, CInt(Int(7 * Rnd() + 1))))
        End With
        'create the vertical line
        Dim oB1 As New SolidBrush(PictureBox4.BackColor)

        ' The axis is drawn before the bars, using the axis swatch for the line and the brush from
        ' the scale-mark swatch.
        DrawVerticalAxis(g, picPreview, PictureBox2.BackColor, oB1)
        oB1.Dispose()

        ' The bars are drawn in the colour of the bar swatch.
        Draw3DBars(picPreview, PictureBox1.BackColor)

        Dim oBframe As New SolidBrush(PictureBox48.BackColor)
        ' The brush for the labels comes from swatch 48, which is saved under CuloareInreg.
        WriteTheNames(picPreview, oBframe)
        'Set the image of the PictureBox control
        oBframe.Dispose()
        ' The image is assigned only after all drawing is done, so the box shows the finished
        ' bitmap.
        picPreview.Image = bmap
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the sample pie with twelve fixed slices, one per month, each with its own colour; the
    ''' values total 199 and are not random, unlike the histogram data.
    ''' </summary>
    Private Sub CreatePiePreview()
        g = GetGraphics(picPiePreview)
        picPiePreview.BackColor = PictureBox10.BackColor
        ' The list is cleared so each reset redraws exactly twelve slices.
        ContractePie.Clear()

        ContractePie.Add(New PieGraphData(10, Color.Blue, "Ianuarie"))
        ContractePie.Add(New PieGraphData(20, Color.Yellow, "Februarie"))
        ContractePie.Add(New PieGraphData(15, Color.LightGreen, "Martie"))
        ContractePie.Add(New PieGraphData(24, Color.Plum, "Aprilie"))
        ContractePie.Add(New PieGraphData(30, Color.Red, "Mai"))
        ContractePie.Add(New PieGraphData(5, Color.RosyBrown, "Iunie"))
        ContractePie.Add(New PieGraphData(28, Color.SeaGreen, "Iulie"))
        ContractePie.Add(New PieGraphData(10, Color.Turquoise, "August"))
        ContractePie.Add(New PieGraphData(15, Color.Tomato, "Septembrie"))
        ContractePie.Add(New PieGraphData(8, Color.DarkOrange, "Octombrie"))
        ContractePie.Add(New PieGraphData(14, Color.SaddleBrown, "Noiembrie"))
        ContractePie.Add(New PieGraphData(20, Color.HotPink, "Decembrie"))
        g.Dispose()
        ' The pie drawing uses Grafice.g, obtained fresh for picPiePreview right before
        ' DrawThePreviewPie runs.
        Grafice.g = GetGraphics(picPiePreview)
        ' The legend colour comes from swatch 9 and the second colour from swatch 8, the same
        ' swatches saved as PieGenLegenda and PieGenInreg.
        DrawThePreviewPie(PictureBox9.BackColor, PictureBox8.BackColor)
        'Set the image of the PictureBox control
        picPiePreview.Image = bmap
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Restores the default pie colours, a white background with black legend and black for swatch
    ''' 8, and redraws the pie preview without saving anything.
    ''' </summary>
    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button61.Click
        PictureBox10.BackColor = Color.White
        PictureBox9.BackColor = Color.Black
        PictureBox8.BackColor = Color.Black
        CreatePiePreview()
    End Sub

End Class
