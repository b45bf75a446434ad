Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets these controls take Handles clauses in this class.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Each GroupBox is a content panel that TreeView1_AfterSelect shows when its Text equals the
    ''' selected node's text, so a panel caption and its tree node text must stay identical.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Shown in place of the panels whenever no panel caption matches the selected node.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Buttons and labels are declared in pairs sharing a number; Button51, Button54, Button55 and
    ''' Button59 are routed through RegSimplu_Click, the others here have their own handlers.
    ''' </summary>
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Button59 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its HelpNamespace is the path that AjutorToolStripMenuItem1_Click passes to Help.ShowHelp.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' The End statement stops the process at once, so FormClosing handlers, Finally blocks and
    ''' Dispose calls do not run on this path.
    ''' </summary>
    Private Sub IesireToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IesireToolStripMenuItem.Click
        End
    End Sub


    ''' <summary>
    ''' Runs on every size change, so the tree and panels are resized in code each time; the fixed
    ''' offsets assume the tree column and the frame keep their designer sizes.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Me.Height and Me.Width are the outer form size including border and title bar, so the
        ' offsets cover the frame as well as the fixed areas. For a 1024 by 768 form this gives a
        ' tree height of 687 and panels of 738 by 687.
        TreeView1.Height = Me.Height - 81
        ' Every content panel gets the same size, so whichever one is visible fills the same area;
        ' a new panel must also be added here or it keeps its designer size.
        GroupBox1.Width = Me.Width - 286
        GroupBox1.Height = Me.Height - 81
        GroupBox2.Width = Me.Width - 286
        GroupBox2.Height = Me.Height - 81
        GroupBox3.Width = Me.Width - 286
        GroupBox3.Height = Me.Height - 81
        GroupBox4.Width = Me.Width - 286
        GroupBox4.Height = Me.Height - 81
        GroupBox6.Width = Me.Width - 286
        GroupBox6.Height = Me.Height - 81
        GroupBox7.Width = Me.Width - 286
        GroupBox7.Height = Me.Height - 81
        GroupBox8.Width = Me.Width - 286
        GroupBox8.Height = Me.Height - 81
        GroupBox9.Width = Me.Width - 286
        GroupBox9.Height = Me.Height - 81
        GroupBox10.Width = Me.Width - 286
        GroupBox10.Height = Me.Height - 81
        GroupBox11.Width = Me.Width - 286
        GroupBox11.Height = Me.Height - 81
        GroupBox12.Width = Me.Width - 286
        GroupBox12.Height = Me.Height - 81
        GroupBox13.Width = Me.Width - 286
        GroupBox13.Height = Me.Height - 81
        GroupBox14.Width = Me.Width - 286
        GroupBox14.Height = Me.Height - 81
        GroupBox15.Width = Me.Width - 286
        GroupBox15.Height = Me.Height - 81
        GroupBox16.Width = Me.Width - 286
        GroupBox16.Height = Me.Height - 81
        GroupBox17.Width = Me.Width - 286
        GroupBox17.Height = Me.Height - 81
        GroupBox18.Width = Me.Width - 286
        GroupBox18.Height = Me.Height - 81
        GroupBox19.Width = Me.Width - 286
        GroupBox19.Height = Me.Height - 81
        GroupBox20.Width = Me.Width - 286
        GroupBox20.Height = Me.Height - 81
        GroupBox21.Width = Me.Width - 286
        GroupBox21.Height = Me.Height - 81
        ' The picture box takes the same bounds as the panels so it covers the same area.
        PictureBox1.Width = Me.Width - 286
        PictureBox1.Height = Me.Height - 81

    End Sub

    ''' <summary>
    ''' Shows the panel whose caption is the selected node's text; a parent node shows the logo.
    ''' Nodes are matched by text, because two of them share the name Node822.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Records whether any panel caption matched, so the picture is shown only when none did.
        Dim bGasit As Boolean = False
        ' Only direct children of the form are scanned, so a GroupBox nested in another container
        ' is never toggled here; every top-level GroupBox is hidden unless its caption matches.
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is GroupBox Then
                ' If two panels carry the same caption, both are shown at once, one over the
                ' other.
                ctl.Visible = (ctl.Text = e.Node.Text)
                If ctl.Visible Then bGasit = True
            End If
        Next
        PictureBox1.Visible = Not bGasit
    End Sub

    Private Sub OptiuniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptiuniToolStripMenuItem.Click
        ' Modal through the default instance; the main window is blocked until the options dialog
        ' closes.
        frmOptiuni.ShowDialog()
    End Sub

    Private Sub AjutorToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjutorToolStripMenuItem1.Click
        ' Opens the help file named by HelpNamespace with this form as the parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub CalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculatorToolStripMenuItem.Click
        ' The returned Process is not kept, so the calculator runs as a separate process that this
        ' application does not track or close.
        Process.Start("calc.exe")
    End Sub

    Private Sub NotepadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotepadToolStripMenuItem.Click
        ' Starts Notepad the same way, with no file argument.
        Process.Start("notepad.exe")
    End Sub

#Region "Registre"
    ''' <summary>
    ''' Each register button opens its form modally through the default instance; the main window
    ''' waits until it closes, and whether its list survives between openings depends on whether
    ''' that form disposes itself.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        frmRegCon.ShowDialog()
    End Sub

    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        frmRapA.ShowDialog()
    End Sub

    ' The registers with no form in the first commit: each button opens its own from frmRegSimplu.Definitii.
    Private Sub RegSimplu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Button31.Click, Button15.Click, _
            Button8.Click, Button10.Click, Button11.Click, Button40.Click, Button46.Click, Button59.Click, Button20.Click, Button29.Click, _
            Button25.Click, Button33.Click, Button34.Click, Button45.Click, Button47.Click, Button51.Click, Button54.Click, Button55.Click, _
            Button30.Click, Button12.Click, Button43.Click, Button38.Click
        ' The button's Name, e.g. "Button6", is the constructor argument, so the name itself
        ' selects the register; unlike the other buttons, each click creates a new instance.
        Dim frm As New frmRegSimplu(CType(sender, Button).Name)
        frm.ShowDialog()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ' frmPlanAudit.ListView1 is also the source that frmExpHTMLPA exports.
        frmPlanAudit.ShowDialog()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        frmRegIN.ShowDialog()
    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        frmRegOUT.ShowDialog()
    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        ' The SMC procedures register edits through frmModCPSMC and defines no FormStatistici
        ' override.
        frmCPSMC.ShowDialog()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        frmRegDI.ShowDialog()
    End Sub

    Private Sub Button52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button52.Click
        frmNI.ShowDialog()
    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        frmRegRNC.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmRNC.ShowDialog()
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        frmRER.ShowDialog()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        frmAEM.ShowDialog()
    End Sub

    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button61.Click
        ' The process matrix is searched by frmMMPCauta with date column -1, so every search box
        ' there is a single box.
        frmMMP.ShowDialog()
    End Sub

    Private Sub Button57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button57.Click
        frmRegAp.ShowDialog()
    End Sub

    Private Sub Button53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button53.Click
        frmCEV.ShowDialog()
    End Sub

    Private Sub Button56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button56.Click
        frmRCTF.ShowDialog()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Its statistics form is frmLstFAStat and its date column is 4.
        frmLstFA.ShowDialog()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' Training sheets use their own add and edit dialogs and print through FiseDeTiparit with
        ' column 7 as the participants column.
        frmFIns.ShowDialog()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ' frmFPCauta searches this register with column 2 as the date column.
        frmFP.ShowDialog()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        frmProp.ShowDialog()
    End Sub

    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button44.Click
        ' This register passes an empty date-column array and defines no statistics form; printing
        ' unpacks column 5 through FiseDeTiparit.
        frmFisEIE.ShowDialog()
    End Sub

    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        ' Printing options for this list come from frmLstCSTipOpt, which wraps a frmTiparire over
        ' frmLstCS.ListView1.
        frmLstCS.ShowDialog()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' frmCA.ListView1 is also the source that frmExpHTMLCA exports.
        frmCA.ShowDialog()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        frmRapObs.ShowDialog()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        frmRapNP.ShowDialog()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        frmProgAI.ShowDialog()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Printing here goes through frmLstAITipOpt, whose FormTiparire returns a new frmLstAITip.
        frmLstAI.ShowDialog()
    End Sub

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        ' frmCPro.ListView1 is the list that frmCProCauta searches and frmCProTip prints.
        frmCPro.ShowDialog()
    End Sub

    Private Sub Button49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button49.Click
        ' frmFLUPCauta searches this register with column 1 as the date column.
        frmFLUP.ShowDialog()
    End Sub

    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button50.Click
        frmPVA.ShowDialog()
    End Sub

    Private Sub Button58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button58.Click
        ' Prints through frmFisULTip instead of the generic frmTiparire, and has its own add and
        ' edit dialogs.
        frmFisUL.ShowDialog()
    End Sub

    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button62.Click
        frmRegDC.ShowDialog()
    End Sub

    Private Sub Button63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button63.Click
        ' Declarations print through frmTiparire with the final argument True; frmDConfStat
        ' supplies the statistics.
        frmDConf.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        frmRegCom.ShowDialog()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        frmRegCOP.ShowDialog()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        frmRegOT.ShowDialog()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Its statistics form is frmFisACCStat, reading dates from column 1.
        frmFisACC.ShowDialog()
    End Sub
#End Region

    Private Sub DespreIsoAssistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DespreIsoAssistToolStripMenuItem.Click
        ' ShowDialog blocks until the About form closes and uses the default form instance, so
        ' each menu click reopens that same instance.
        frmDespre.ShowDialog()
    End Sub
End Class
