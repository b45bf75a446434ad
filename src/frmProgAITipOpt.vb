''' <summary>
''' Anul, Elaborat, Data si Aprobat pentru programul de audituri interne: OK îl tipãreste, sau,
''' pentru export (bExportHTML), cere fisierul si scrie formularul HTML prin ExportaProgAuditHTML.
''' </summary>
Public Class frmProgAITipOpt
    Inherits frmTipOpt

    ''' <summary>
    ''' Stays False for printing; frmProgAI sets it to True before ShowDialog only when the user
    ''' chooses the HTML export.
    ''' </summary>
    Friend bExportHTML As Boolean
    Friend WithEvents SaveFileDialog1 As New SaveFileDialog

    ''' <summary>
    ''' Uses the same key and default code, "CFProgAudInt" and "F-8.2.2-02/1.1", as the export
    ''' below, so the printed and exported program show the same form code.
    ''' </summary>
    Protected Overrides Function FormTiparire() As Form
        Return CuOptiuni(New frmTiparire(frmProgAI.ListView1, "PROGRAM DE AUDITURI INTERNE", "CFProgAudInt", "F-8.2.2-02/1.1"))
    End Function

    ''' <summary>
    ''' Printing goes entirely through the base class; only the export path is handled here.
    ''' </summary>
    Protected Overrides Sub Accepta()
        If Not bExportHTML Then
            MyBase.Accepta()
            Exit Sub
        End If
        SaveFileDialog1.FileName = "program"
        SaveFileDialog1.Title = "Exportã program de audituri interne"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        ' On Cancel nothing is written and the options dialog stays open.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The current text of the option fields goes straight into the form, including
                ' Label4's text.
                ExportaProgAuditHTML(SaveFileDialog1.FileName, frmProgAI.ListView1, TextBox2.Text, sDenumireaOrganizatiei, Label4.Text, TextBox3.Text, TextBox4.Text, _
                                     frmTiparire.CodFormular("CFProgAudInt", "F-8.2.2-02/1.1"))
            Catch ex As Exception
                ' Any exception gets the same generic message.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
            ' Runs after both a successful and a failed export.
            Me.Close()
        End If
    End Sub
End Class
