''' <summary>
''' Rapoarte de audit: un raport pe rând, cu cele 14 coloane pe care le citesc
''' ExportaCa.ExportaRaportDeAuditHTML si frmRapAStat (coloana 1 este data raportului).
''' Fiecare raport se tipãreste pe o paginã si se poate exporta ca formular HTML.
''' </summary>
Public Class frmRapA
    Inherits frmRegistru

    ''' <summary>
    ''' The constructor adds this item to the inherited drop-down, next to the other register
    ''' commands.
    ''' </summary>
    Friend WithEvents ExportaRaportToolStripMenuItem As New ToolStripMenuItem("Exportã raport &HTML...")

    Public Sub New()
        ' Positions 1 and 3, Data and Data auditului, are passed as the date columns; frmRapAStat
        ' reads column 1.
        Configureaza("Rapoarte de audit", "RapA", "rpa", "RPA - Rapoarte de audit", "CFRapAudit", "F-8.2.2-07/1.1", _
                     {"Nr. raport", "Data", "Departamentul/persoana auditat(ã)", "Data auditului", "Obiective", "Criterii de audit", _
                      "Plan de audit", "Echipa de audit", "Reprezentantii auditatului", "Distributia raportului de audit", _
                      "Comentarii privind desfasurarea proceselor", "Concluzii", "Anexe la raportul de audit", "Conducator echipa de audit"}, {1, 3})
        ToolStripDropDownButton1.DropDownItems.Add(ExportaRaportToolStripMenuItem)
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRapAStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "RAPORT DE AUDIT", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub

    ' Exportã raportul selectat ca formular HTML.
    Private Sub ExportaRaportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportaRaportToolStripMenuItem.Click
        ' The export call below is passed only the file name, so the selection is checked here
        ' first.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un raport mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        SaveFileDialog1.FileName = "raport"
        SaveFileDialog1.Title = "Exportã raport de audit"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        ' On Cancel nothing is exported.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Runs the HTML export for the file the user chose.
                ExportaRaportDeAuditHTML(SaveFileDialog1.FileName)
            Catch ex As Exception
                ' Any exception gets the same generic message. The form stays open, so the export
                ' can be retried.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
End Class
