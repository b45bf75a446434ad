''' <summary>
''' Exportã planul de audit (frmPlanAudit) ca formular HTML: cere antetul planului (numãr, datã,
''' criterii de audit, zona auditatã, obiective, auditor sef, echipa de audit, auditat) si fisierul.
''' </summary>
Public Class frmExpHTMLPA

    ''' <summary>
    ''' Each load resets the plan date to today; the export passes the picker's Text, not its Value.
    ''' </summary>
    Private Sub frmExpHTMLPA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DateTimePicker1.Value = Today
    End Sub

    ''' <summary>
    ''' Disposing on close means the default instance is rebuilt on the next opening, so the boxes
    ''' start empty again.
    ''' </summary>
    Private Sub frmExpHTMLPA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ' Exportã
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveFileDialog1.FileName = "plan"
        SaveFileDialog1.Title = "Exportã plan de audit"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Rows come from frmPlanAudit.ListView1; the form code comes from CodFormular with
                ' key CFPlanAudit and fallback F-8.2.2-03/1.1.
                ExportaPlandAuditHTML(SaveFileDialog1.FileName, frmPlanAudit.ListView1, TextBox1.Text, DateTimePicker1.Text, sDenumireaOrganizatiei, _
                                      frmTiparire.CodFormular("CFPlanAudit", "F-8.2.2-03/1.1"), _
                                      TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, TextBox6.Text, TextBox7.Text)
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
            ' Closes after every export attempt, failed or not; cancelling the save dialog leaves
            ' the form open.
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
