''' <summary>
''' Program de audituri interne, cu cele 6 coloane pe care le citesc frmModProgAI si
''' ExportaCa.ExportaProgAuditHTML. Modificarea trece prin frmModProgAI; tipãrirea si exportul
''' formularului HTML cer întâi anul, Elaborat, Data si Aprobat (frmProgAITipOpt).
''' </summary>
Public Class frmProgAI
    Inherits frmRegistru

    Friend WithEvents ExportaProgramToolStripMenuItem As New ToolStripMenuItem("Exportã program &HTML...")

    Public Sub New()
        Configureaza("Program de audituri interne", "ProgAI", "pau", "PAU - Program de audituri interne", "CFProgAudInt", "F-8.2.2-02/1.1", _
                     {"Nr. crt.", "Departament", "Luna (planificat)", "Luna (realizat)", "Auditor sef", "Observatii"}, {})
        ToolStripDropDownButton1.DropDownItems.Add(ExportaProgramToolStripMenuItem)
    End Sub

    Protected Overrides Sub Modifica()
        frmModProgAI.ShowDialog()
    End Sub

    Protected Overrides Sub Tipareste()
        Dim frm As New frmProgAITipOpt
        frm.ShowDialog()
    End Sub

    Private Sub ExportaProgramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportaProgramToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Dim frm As New frmProgAITipOpt
        frm.bExportHTML = True
        frm.ShowDialog()
    End Sub
End Class
