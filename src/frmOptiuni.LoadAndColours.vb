' Loads the options window from the private AppSettings file and lets the user pick chart colours.
' On Load, each form-code text box gets its stored code, or a built-in default code when the
' setting is empty. Organisation details are copied in as stored, and the colour swatches
' (PictureBox back colours) and check boxes are set from stored values or defaults. The colour
' buttons go through AlegeCuloarea or AlegeCuloareaPie, which change a swatch's BackColor and then
' run CreateHistPreview or CreatePiePreview, so the swatches are the state shared by loading,
' picking and the previews. ComboBox1 chooses which form-code panel is visible, and Option Strict
' is off so stored text can be assigned straight to Integer and Boolean members.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class frmOptiuni
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so Handles clauses may name them. Of this group,
    ''' TextBox72 and TextBox73 receive form codes on load, and GroupBox13 is the sixth panel (index
    ''' 5) in the ComboBox1 list.
    ''' </summary>
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label

    ''' <summary>
    ''' Close raises FormClosing, and the handler for that event disposes the form as well, so
    ''' nothing may touch the form's controls once this handler has run.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.Close()
        Me.Dispose()
    End Sub

#Region "Buttons"


    ''' <summary>
    ''' Each bar-chart colour button edits one swatch, and Load fills that swatch from one setting:
    ''' Button9 edits PictureBox1 (CuloareBare), Button10 edits PictureBox2 (CuloareAxe), Button11
    ''' edits PictureBox3 (CuloareFundal), Button12 edits PictureBox4 (CuloareGradatie), Button14
    ''' edits PictureBox6 (CuloareTitlu) and Button62 edits PictureBox48 (CuloareInreg).
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        AlegeCuloarea(PictureBox1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        AlegeCuloarea(PictureBox2)
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        AlegeCuloarea(PictureBox3)
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        AlegeCuloarea(PictureBox4)
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        AlegeCuloarea(PictureBox6)
    End Sub
    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button62.Click
        AlegeCuloarea(PictureBox48)
    End Sub

    ''' <summary>
    ''' The picture box passed in acts as the colour store: its BackColor is what the dialog starts
    ''' from and what it writes back to. The histogram preview is then rebuilt from the swatches as
    ''' they now stand.
    ''' </summary>
    Public Sub AlegeCuloarea(ByVal picBox As PictureBox)

        ' A new ColorDialog is made on every call, so no custom colours or other dialog state
        ' carry over between picks.
        Dim tmpCD As New ColorDialog
        ' With full open disabled, the custom-colour section cannot be expanded, so the user picks
        ' from the basic grid.
        tmpCD.AllowFullOpen = False
        tmpCD.ShowHelp = True
        ' The dialog is preset to the swatch's current colour, so pressing OK without choosing
        ' anything keeps the same colour.
        tmpCD.Color = picBox.BackColor
        ' Only OK applies the choice; Cancel or closing the dialog leaves the swatch as it was.
        If tmpCD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            picBox.BackColor = tmpCD.Color
        End If
        ' This runs on both OK and Cancel, so the histogram preview is rebuilt even when no colour
        ' changed.
        CreateHistPreview()
    End Sub
    ''' <summary>
    ''' This is the same flow as AlegeCuloarea, but it ends by rebuilding the pie preview instead of
    ''' the histogram preview. The pie swatches must go through this method so that their preview
    ''' stays current.
    ''' </summary>
    Public Sub AlegeCuloareaPie(ByVal picBox As PictureBox)

        Dim tmpCD As New ColorDialog
        tmpCD.AllowFullOpen = False
        tmpCD.ShowHelp = True
        tmpCD.Color = picBox.BackColor
        If tmpCD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            picBox.BackColor = tmpCD.Color
        End If
        CreatePiePreview()
    End Sub

    ''' <summary>
    ''' Pie-chart colour buttons: Button18 edits PictureBox10 (PieGenFundal on load), Button17 edits
    ''' PictureBox9 (PieGenLegenda) and Button16 edits PictureBox8 (PieGenInreg).
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        AlegeCuloareaPie(PictureBox10)
    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        AlegeCuloareaPie(PictureBox9)
    End Sub
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        AlegeCuloareaPie(PictureBox8)
    End Sub

#End Region

    ''' <summary>
    ''' Shows the form-code panel of the chapter chosen in ComboBox1, by its index: the captions of
    ''' GroupBox25 and GroupBox31 name other chapters.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Position in this array must match the item order of ComboBox1, because the selected
        ' index is compared with the array index. The GroupBox numbers are not in ascending order.
        ' For example, index 3 shows GroupBox19 and index 8 shows GroupBox25, so inserting an item
        ' in the combo box means inserting its panel at the same position here.
        Dim panouri() As GroupBox = {GroupBox2, GroupBox9, GroupBox11, GroupBox19, GroupBox12, GroupBox13, GroupBox20, GroupBox21, GroupBox25, GroupBox22, _
                                     GroupBox23, GroupBox24, GroupBox32, GroupBox26, GroupBox27, GroupBox28, GroupBox33, GroupBox29, GroupBox30, GroupBox31}
        ' Every panel is visited, so the previously shown one is hidden in the same pass that
        ' shows the new one.
        For i As Integer = 0 To panouri.Length - 1
            ' Exactly one panel is visible when the index is 0 to 19. A SelectedIndex of -1 (no
            ' selection) matches no position, so all 20 panels are hidden.
            panouri(i).Visible = (i = ComboBox1.SelectedIndex)
        Next
    End Sub
    Private Sub frmOptiuni_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here also runs after Button1 calls Close; once closed, the form cannot be
        ' shown again and a new instance is needed.
        Me.Dispose()
    End Sub
    Private Sub frmOptiuni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All values below are read through this one AppSettings instance, opened on the private
        ' configuration file.
        Dim tmpAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
        ' Every form code follows the same pattern: an empty setting gets a fixed default,
        ' otherwise the stored text is used unchanged. For example, an unset CFDomeniuDeAplicare
        ' puts "F-1/1.1" in TextBox78. When a value exists, GetSetting is called twice, once for
        ' the test and once for the assignment.
        If tmpAppSettings.GetSetting("CFDomeniuDeAplicare") = "" Then
            TextBox78.Text = "F-1/1.1"
        Else
            TextBox78.Text = tmpAppSettings.GetSetting("CFDomeniuDeAplicare")
        End If

        If tmpAppSettings.GetSetting("CFReferinteNormative") = "" Then
            TextBox1.Text = "F-2/1.1"
        Else
            TextBox1.Text = tmpAppSettings.GetSetting("CFReferinteNormative")
        End If

        If tmpAppSettings.GetSetting("CFTermeniSiDefinitii") = "" Then
            TextBox2.Text = "F-3/1.1"
        Else
            TextBox2.Text = tmpAppSettings.GetSetting("CFTermeniSiDefinitii")
        End If

        ' TextBox numbers do not follow the order of the codes (TextBox72 sits between TextBox2
        ' and TextBox16), so the pairing of key, box and default has to be read from each block.
        If tmpAppSettings.GetSetting("CFLstInregOrg") = "" Then
            TextBox72.Text = "F-4.2.4-01/1.1"
        Else
            TextBox72.Text = tmpAppSettings.GetSetting("CFLstInregOrg")
        End If

        ' The F-4.2.3 family runs 01 to 08 across TextBox16 to TextBox22 and then TextBox59.
        ' Editing one default means changing only that block's literal, since nothing else derives
        ' it.
        If tmpAppSettings.GetSetting("CFRegIntrari") = "" Then
            TextBox16.Text = "F-4.2.3-01/1.1"
        Else
            TextBox16.Text = tmpAppSettings.GetSetting("CFRegIntrari")
        End If

        If tmpAppSettings.GetSetting("CFRegIesiri") = "" Then
            TextBox17.Text = "F-4.2.3-02/1.1"
        Else
            TextBox17.Text = tmpAppSettings.GetSetting("CFRegIesiri")
        End If

        If tmpAppSettings.GetSetting("CFCentProcSMC") = "" Then
            TextBox18.Text = "F-4.2.3-03/1.1"
        Else
            TextBox18.Text = tmpAppSettings.GetSetting("CFCentProcSMC")
        End If

        If tmpAppSettings.GetSetting("CFCentFormSMC") = "" Then
            TextBox19.Text = "F-4.2.3-04/1.1"
        Else
            TextBox19.Text = tmpAppSettings.GetSetting("CFCentFormSMC")
        End If

        If tmpAppSettings.GetSetting("CFCentDocTehnice") = "" Then
            TextBox20.Text = "F-4.2.3-05/1.1"
        Else
            TextBox20.Text = tmpAppSettings.GetSetting("CFCentDocTehnice")
        End If

        If tmpAppSettings.GetSetting("CFRegEvDecInt") = "" Then
            TextBox21.Text = "F-4.2.3-06/1.1"
        Else
            TextBox21.Text = tmpAppSettings.GetSetting("CFRegEvDecInt")
        End If

        If tmpAppSettings.GetSetting("CFListDif") = "" Then
            TextBox22.Text = "F-4.2.3-07/1.1"
        Else
            TextBox22.Text = tmpAppSettings.GetSetting("CFListDif")
        End If

        If tmpAppSettings.GetSetting("CFNotaInterna") = "" Then
            TextBox59.Text = "F-4.2.3-08/1.1"
        Else
            TextBox59.Text = tmpAppSettings.GetSetting("CFNotaInterna")
        End If
        'Pregatirea personalului
        If tmpAppSettings.GetSetting("CFObSpecCal") = "" Then
            ' This default begins the F-5 and F-6 codes. Each setting key in this run still maps
            ' to exactly one text box, and the stored text is never checked against the default's
            ' pattern.
            TextBox73.Text = "F-5.4.1-01/1.1"
        Else
            TextBox73.Text = tmpAppSettings.GetSetting("CFObSpecCal")
        End If

        If tmpAppSettings.GetSetting("CFProgImbun") = "" Then
            TextBox28.Text = "F-5.5.1-01/1.1"
        Else
            TextBox28.Text = tmpAppSettings.GetSetting("CFProgImbun")
        End If

        If tmpAppSettings.GetSetting("CFRegEvPers") = "" Then
            TextBox29.Text = "F-6.2.2-01/1.1"
        Else
            TextBox29.Text = tmpAppSettings.GetSetting("CFRegEvPers")
        End If

        If tmpAppSettings.GetSetting("CFProgAnIns") = "" Then
            TextBox27.Text = "F-6.2.2-02/1.1"
        Else
            TextBox27.Text = tmpAppSettings.GetSetting("CFProgAnIns")
        End If

        If tmpAppSettings.GetSetting("CFFisIns") = "" Then
            TextBox26.Text = "F-6.2.2-03/1.1"
        Else
            TextBox26.Text = tmpAppSettings.GetSetting("CFFisIns")
        End If

        If tmpAppSettings.GetSetting("CFFisPers") = "" Then
            TextBox25.Text = "F-6.2.2-04/1.1"
        Else
            TextBox25.Text = tmpAppSettings.GetSetting("CFFisPers")
        End If

        If tmpAppSettings.GetSetting("CFFisEvPers") = "" Then
            TextBox24.Text = "F-6.2.2-05/1.1"
        Else
            TextBox24.Text = tmpAppSettings.GetSetting("CFFisEvPers")
        End If

        If tmpAppSettings.GetSetting("CFTabCentProp") = "" Then
            TextBox23.Text = "F-6.2.2-06/1.1"
        Else
            TextBox23.Text = tmpAppSettings.GetSetting("CFTabCentProp")
        End If
        'Mentenanta planificata
        If tmpAppSettings.GetSetting("CFListEchp") = "" Then
            ' The codes from here to CFListContServ share the prefix "F-6.3b-" and are numbered 01
            ' to 06 in the order they are loaded.
            TextBox41.Text = "F-6.3b-01/1.1"
        Else
            TextBox41.Text = tmpAppSettings.GetSetting("CFListEchp")
        End If

        If tmpAppSettings.GetSetting("CFFisaTehEchip") = "" Then
            TextBox52.Text = "F-6.3b-02/1.1"
        Else
            TextBox52.Text = tmpAppSettings.GetSetting("CFFisaTehEchip")
        End If

        If tmpAppSettings.GetSetting("CFListEvInt") = "" Then
            TextBox40.Text = "F-6.3b-03/1.1"
        Else
            TextBox40.Text = tmpAppSettings.GetSetting("CFListEvInt")
        End If

        If tmpAppSettings.GetSetting("CFProgAnMent") = "" Then
            TextBox53.Text = "F-6.3b-04/1.1"
        Else
            TextBox53.Text = tmpAppSettings.GetSetting("CFProgAnMent")
        End If

        If tmpAppSettings.GetSetting("CFPlanActIntr") = "" Then
            TextBox54.Text = "F-6.3b-05/1.1"
        Else
            TextBox54.Text = tmpAppSettings.GetSetting("CFPlanActIntr")
        End If

        If tmpAppSettings.GetSetting("CFListContServ") = "" Then
            TextBox55.Text = "F-6.3b-06/1.1"
        Else
            TextBox55.Text = tmpAppSettings.GetSetting("CFListContServ")
        End If
        'Controlul inspectia si testarea
        If tmpAppSettings.GetSetting("CFRegCon") = "" Then
            ' The F-7.2 and F-7.3 defaults below are spread over TextBox30 to TextBox38 and
            ' TextBox56 to TextBox58. A missing key simply falls back to its literal, with no
            ' error.
            TextBox34.Text = "F-7.2-01/1.1"
        Else
            TextBox34.Text = tmpAppSettings.GetSetting("CFRegCon")
        End If

        If tmpAppSettings.GetSetting("CFRegComDLC") = "" Then
            TextBox33.Text = "F-7.2-02/1.1"
        Else
            TextBox33.Text = tmpAppSettings.GetSetting("CFRegComDLC")
        End If

        If tmpAppSettings.GetSetting("CFRegOfTransm") = "" Then
            TextBox32.Text = "F-7.2-03/1.1"
        Else
            TextBox32.Text = tmpAppSettings.GetSetting("CFRegOfTransm")
        End If

        If tmpAppSettings.GetSetting("CFRegCerOfPrim") = "" Then
            TextBox31.Text = "F-7.2-04/1.1"
        Else
            TextBox31.Text = tmpAppSettings.GetSetting("CFRegCerOfPrim")
        End If

        If tmpAppSettings.GetSetting("CFFisaAnlCerCln") = "" Then
            TextBox30.Text = "F-7.2-05/1.1"
        Else
            TextBox30.Text = tmpAppSettings.GetSetting("CFFisaAnlCerCln")
        End If

        If tmpAppSettings.GetSetting("CFCentPro") = "" Then
            TextBox38.Text = "F-7.3-01/1.1"
        Else
            TextBox38.Text = tmpAppSettings.GetSetting("CFCentPro")
        End If

        If tmpAppSettings.GetSetting("CFFLUP") = "" Then
            TextBox56.Text = "F-7.3-02/1.1"
        Else
            TextBox56.Text = tmpAppSettings.GetSetting("CFFLUP")
        End If

        If tmpAppSettings.GetSetting("CFPVCTA") = "" Then
            TextBox57.Text = "F-7.3-03/1.1"
        Else
            TextBox57.Text = tmpAppSettings.GetSetting("CFPVCTA")
        End If

        If tmpAppSettings.GetSetting("CFAvModPro") = "" Then
            TextBox58.Text = "F-7.3-04/1.1"
        Else
            TextBox58.Text = tmpAppSettings.GetSetting("CFAvModPro")
        End If
        'Controlul calitatii furnizorilor
        If tmpAppSettings.GetSetting("CFListFurnAccp") = "" Then
            ' The supplier codes run F-7.4-01 to 06, across TextBox15 and then TextBox60 to
            ' TextBox64.
            TextBox15.Text = "F-7.4-01/1.1"
        Else
            TextBox15.Text = tmpAppSettings.GetSetting("CFListFurnAccp")
        End If

        If tmpAppSettings.GetSetting("CFChestEvCalFurn") = "" Then
            TextBox60.Text = "F-7.4-02/1.1"
        Else
            TextBox60.Text = tmpAppSettings.GetSetting("CFChestEvCalFurn")
        End If

        If tmpAppSettings.GetSetting("CFEvalFurn") = "" Then
            TextBox61.Text = "F-7.4-03/1.1"
        Else
            TextBox61.Text = tmpAppSettings.GetSetting("CFEvalFurn")
        End If

        If tmpAppSettings.GetSetting("CFReEvalFurn") = "" Then
            TextBox62.Text = "F-7.4-04/1.1"
        Else
            TextBox62.Text = tmpAppSettings.GetSetting("CFReEvalFurn")
        End If

        If tmpAppSettings.GetSetting("CFRegComTransFurn") = "" Then
            TextBox63.Text = "F-7.4-05/1.1"
        Else
            TextBox63.Text = tmpAppSettings.GetSetting("CFRegComTransFurn")
        End If

        If tmpAppSettings.GetSetting("CFRegAprovizionare") = "" Then
            TextBox64.Text = "F-7.4-06/1.1"
        Else
            TextBox64.Text = tmpAppSettings.GetSetting("CFRegAprovizionare")
        End If
        'Marcajul de conformitate si verificarea
        If tmpAppSettings.GetSetting("CFDeclConf") = "" Then
            TextBox70.Text = "F-7.5.1-01/1.1"
        Else
            TextBox70.Text = tmpAppSettings.GetSetting("CFDeclConf")
        End If

        If tmpAppSettings.GetSetting("CFRegDeclConf") = "" Then
            TextBox69.Text = "F-7.5.1-02/1.1"
        Else
            TextBox69.Text = tmpAppSettings.GetSetting("CFRegDeclConf")
        End If

        If tmpAppSettings.GetSetting("CFFiseDeUrmLucr") = "" Then
            TextBox65.Text = "F-7.5.1-03/1.1"
        Else
            TextBox65.Text = tmpAppSettings.GetSetting("CFFiseDeUrmLucr")
        End If
        'Identificare urmarire calitate produs
        If tmpAppSettings.GetSetting("CFEvidDMM") = "" Then
            TextBox36.Text = "F-7.6-01/1.1"
        Else
            TextBox36.Text = tmpAppSettings.GetSetting("CFEvidDMM")
        End If
        'Audit
        If tmpAppSettings.GetSetting("CFCentCEGSC") = "" Then
            ' The audit defaults mix several prefixes: 8.2.1 for TextBox35, 8.2.2-01 to 07 for
            ' TextBox37 and TextBox44 to TextBox49, and 8.2.3 for TextBox77.
            TextBox35.Text = "F-8.2.1-01/1.1"
        Else
            TextBox35.Text = tmpAppSettings.GetSetting("CFCentCEGSC")
        End If

        If tmpAppSettings.GetSetting("CFListAudInt") = "" Then
            TextBox37.Text = "F-8.2.2-01/1.1"
        Else
            TextBox37.Text = tmpAppSettings.GetSetting("CFListAudInt")
        End If

        If tmpAppSettings.GetSetting("CFProgAudInt") = "" Then
            TextBox44.Text = "F-8.2.2-02/1.1"
        Else
            TextBox44.Text = tmpAppSettings.GetSetting("CFProgAudInt")
        End If

        If tmpAppSettings.GetSetting("CFPlanAudit") = "" Then
            TextBox45.Text = "F-8.2.2-03/1.1"
        Else
            TextBox45.Text = tmpAppSettings.GetSetting("CFPlanAudit")
        End If

        If tmpAppSettings.GetSetting("CFChestAudit") = "" Then
            TextBox46.Text = "F-8.2.2-04/1.1"
        Else
            TextBox46.Text = tmpAppSettings.GetSetting("CFChestAudit")
        End If

        If tmpAppSettings.GetSetting("CFRapNeconfProc") = "" Then
            TextBox47.Text = "F-8.2.2-05/1.1"
        Else
            TextBox47.Text = tmpAppSettings.GetSetting("CFRapNeconfProc")
        End If

        If tmpAppSettings.GetSetting("CFRapObs") = "" Then
            TextBox48.Text = "F-8.2.2-06/1.1"
        Else
            TextBox48.Text = tmpAppSettings.GetSetting("CFRapObs")
        End If

        If tmpAppSettings.GetSetting("CFRapAudit") = "" Then
            TextBox49.Text = "F-8.2.2-07/1.1"
        Else
            TextBox49.Text = tmpAppSettings.GetSetting("CFRapAudit")
        End If

        If tmpAppSettings.GetSetting("CFMatriceaMP") = "" Then
            TextBox77.Text = "F-8.2.3-01/1.1"
        Else
            TextBox77.Text = tmpAppSettings.GetSetting("CFMatriceaMP")
        End If
        'Neconformitati
        If tmpAppSettings.GetSetting("CFRapNeconf") = "" Then
            TextBox39.Text = "F-8.3-01/1.1"
        Else
            TextBox39.Text = tmpAppSettings.GetSetting("CFRapNeconf")
        End If

        If tmpAppSettings.GetSetting("CFRegEvRNC") = "" Then
            TextBox51.Text = "F-8.3-02/1.1"
        Else
            TextBox51.Text = tmpAppSettings.GetSetting("CFRegEvRNC")
        End If
        'Imbunatatiri - "Analiza datelor"
        If tmpAppSettings.GetSetting("CFRegER") = "" Then
            TextBox42.Text = "F-8.5.2-01/1.1"
        Else
            TextBox42.Text = tmpAppSettings.GetSetting("CFRegER")
        End If

        If tmpAppSettings.GetSetting("CFProgAC") = "" Then
            TextBox50.Text = "F-8.5.2-02/1.1"
        Else
            TextBox50.Text = tmpAppSettings.GetSetting("CFProgAC")
        End If

        If tmpAppSettings.GetSetting("CFProgAP") = "" Then
            TextBox43.Text = "F-8.5.3-01/1.1"
        Else
            TextBox43.Text = tmpAppSettings.GetSetting("CFProgAP")
        End If



        ' Organisation details have no defaults: an unset key is copied in as returned, so the box
        ' shows whatever GetSetting gives for a missing value.
        TextBox6.Text = tmpAppSettings.GetSetting("SediuOrg")
        TextBox67.Text = tmpAppSettings.GetSetting("NrTelOrg")
        TextBox66.Text = tmpAppSettings.GetSetting("NrFaxOrg")
        TextBox71.Text = tmpAppSettings.GetSetting("AdresaEMail")

        TextBox7.Text = tmpAppSettings.GetSetting("NrInregRC")
        TextBox8.Text = tmpAppSettings.GetSetting("CodFiscal")

        ' Counts, capital and founding year are loaded as text with no conversion or range check,
        ' so any stored text appears as is.
        TextBox9.Text = tmpAppSettings.GetSetting("NrAngajatiFull")
        TextBox68.Text = tmpAppSettings.GetSetting("NrAngajatiPart")
        TextBox14.Text = tmpAppSettings.GetSetting("CapitalSocial")
        TextBox10.Text = tmpAppSettings.GetSetting("AnInfiintare")
        TextBox11.Text = tmpAppSettings.GetSetting("DomPrincipal")
        TextBox12.Text = tmpAppSettings.GetSetting("ActivPrincipal")
        TextBox13.Text = tmpAppSettings.GetSetting("ActivSecundare")

        ' A colour is stored as the integer form of a Color, and an empty value falls back to a
        ' named colour. For example, a stored "-65536" gives FromArgb(-65536), an opaque red equal
        ' to Color.Red.
        If tmpAppSettings.GetSetting("CuloareBare") = "" Then
            PictureBox1.BackColor = Color.Red
        Else
            ' The stored text is converted to Integer implicitly, which works only because Option
            ' Strict is off. Non-numeric text throws InvalidCastException, and the rest of Load
            ' does not run.
            PictureBox1.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("CuloareBare"))
        End If

        If tmpAppSettings.GetSetting("CuloareAxe") = "" Then
            PictureBox2.BackColor = Color.Black
        Else
            PictureBox2.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("CuloareAxe"))
        End If

        If tmpAppSettings.GetSetting("CuloareFundal") = "" Then
            PictureBox3.BackColor = Color.White
        Else
            PictureBox3.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("CuloareFundal"))
        End If

        If tmpAppSettings.GetSetting("CuloareGradatie") = "" Then
            PictureBox4.BackColor = Color.Black
        Else
            PictureBox4.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("CuloareGradatie"))
        End If

        If tmpAppSettings.GetSetting("CuloareTitlu") = "" Then
            PictureBox6.BackColor = Color.Black
        Else
            PictureBox6.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("CuloareTitlu"))
        End If

        If tmpAppSettings.GetSetting("CuloareInreg") = "" Then
            PictureBox48.BackColor = Color.Black
        Else
            PictureBox48.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("CuloareInreg"))
        End If
        ' The histogram preview is built only after all six bar-chart swatches are set, so it uses
        ' the loaded colours and not the designer's.
        CreateHistPreview()

        ' The pie swatches use the same stored-integer scheme: the background defaults to white,
        ' and the legend and record colours default to black.
        If tmpAppSettings.GetSetting("PieGenFundal") = "" Then
            PictureBox10.BackColor = Color.White
        Else
            PictureBox10.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("PieGenFundal"))
        End If

        If tmpAppSettings.GetSetting("PieGenLegenda") = "" Then
            PictureBox9.BackColor = Color.Black
        Else
            PictureBox9.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("PieGenLegenda"))
        End If

        If tmpAppSettings.GetSetting("PieGenInreg") = "" Then
            PictureBox8.BackColor = Color.Black
        Else
            PictureBox8.BackColor = Color.FromArgb(tmpAppSettings.GetSetting("PieGenInreg"))
        End If

        ' The pie preview is built once, after its three swatches are loaded.
        CreatePiePreview()

        ' Unset exclusion options load as unchecked; unset grid and numbering options load as
        ' InitVar takes them.
        If tmpAppSettings.GetSetting("AutoSizeCol") = "" Then
            ' An unset AutoSizeCol leaves column auto-sizing checked.
            CheckBox6.Checked = True
        Else
            ' The stored text is converted to Boolean implicitly. Values such as "True" or "False"
            ' work, while text that cannot be converted throws and ends Load at this point.
            CheckBox6.Checked = tmpAppSettings.GetSetting("AutoSizeCol")
        End If

        If tmpAppSettings.GetSetting("SaveColumnSize") = "" Then
            CheckBox5.Checked = False
        Else
            CheckBox5.Checked = tmpAppSettings.GetSetting("SaveColumnSize")
        End If

        ' NrCrtUnice and AutoNumeroteaza also default to checked when unset.
        If tmpAppSettings.GetSetting("NrCrtUnice") = "" Then
            CheckBox10.Checked = True
        Else
            CheckBox10.Checked = tmpAppSettings.GetSetting("NrCrtUnice")
        End If

        If tmpAppSettings.GetSetting("AutoNumeroteaza") = "" Then
            CheckBox12.Checked = True
        Else
            CheckBox12.Checked = tmpAppSettings.GetSetting("AutoNumeroteaza")
        End If

        ' The four Excludere options default to unchecked. Each reads a separate key, so one can
        ' be set without the others.
        If tmpAppSettings.GetSetting("Excludere73") = "" Then
            CheckBox7.Checked = False
        Else
            CheckBox7.Checked = tmpAppSettings.GetSetting("Excludere73")
        End If

        If tmpAppSettings.GetSetting("Excludere752") = "" Then
            CheckBox8.Checked = False
        Else
            CheckBox8.Checked = tmpAppSettings.GetSetting("Excludere752")
        End If

        If tmpAppSettings.GetSetting("Excludere754") = "" Then
            CheckBox9.Checked = False
        Else
            CheckBox9.Checked = tmpAppSettings.GetSetting("Excludere754")
        End If

        If tmpAppSettings.GetSetting("Excludere76") = "" Then
            CheckBox11.Checked = False
        Else
            CheckBox11.Checked = tmpAppSettings.GetSetting("Excludere76")
        End If
        ' The organisation name comes from sDenumireaOrganizatiei rather than from AppSettings,
        ' and it is assigned last, after all settings have loaded.
        TextBox3.Text = sDenumireaOrganizatiei

    End Sub
End Class
