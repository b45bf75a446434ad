''' <summary>
''' Exportã chestionarul de audit (frmCA) ca formular HTML de tipãrit: cere antetul
''' chestionarului (numãrul, documentul de referintã, auditorul, data si numãrul de pagini),
''' apoi fisierul, si îl scrie prin ExportaChestAuditHTML cu codul formularului din Optiuni.
''' </summary>
Public Class frmExpHTMLCA

    Private Sub frmExpHTMLCA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveFileDialog1.FileName = "chestionar"
        SaveFileDialog1.Title = "Exportã formular HTML"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ExportaChestAuditHTML(SaveFileDialog1.FileName, frmCA.ListView1, TextBox1.Text, sDenumireaOrganizatiei, TextBox2.Text, _
                                      TextBox3.Text, DateTimePicker1.Text, TextBox4.Text, frmTiparire.CodFormular("CFChestAudit", "F-8.2.2-04/1.1"))
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
