''' <summary>
''' Plan de audit: fazele auditului, în cele 5 coloane pe care le exportã
''' ExportaCa.ExportaPlandAuditHTML. Antetul planului se cere la export (frmExpHTMLPA).
''' </summary>
Public Class frmPlanAudit
    Inherits frmRegistru

    Friend WithEvents ExportaPlanToolStripMenuItem As New ToolStripMenuItem("Exportã plan &HTML...")

    Public Sub New()
        Configureaza("Plan de audit", "PlanAudit", "pda", "PDA - Plan de audit", "CFPlanAudit", "F-8.2.2-03/1.1", _
                     {"Nr. crt.", "Faze si examinari / Cerinta ISO 9001", "Data / Interval orar", "Persoana de contact", "Observatii"}, {})
        ToolStripDropDownButton1.DropDownItems.Add(ExportaPlanToolStripMenuItem)
    End Sub

    Private Sub ExportaPlanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportaPlanToolStripMenuItem.Click
        frmExpHTMLPA.ShowDialog()
    End Sub
End Class
