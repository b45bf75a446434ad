''' <summary>
''' Optiunile de tipãrire ale unei liste: anul (TextBox2), Elaborat (TextBox3), data (Label4, din
''' DateTimePicker1) si Aprobat (TextBox4). OK deschide formularul de tipãrire si rãmâne deschis
''' cât timp acesta le citeste. frmLstAITipOpt, frmRegDCTipOpt, ... îl mostenesc.
''' </summary>
Public Class frmTipOpt

    ''' <summary>Formularul de tipãrire la care duce OK; fiecare dialog îl dã pe al sãu.</summary>
    Protected Overridable Function FormTiparire() As Form
        Return Nothing
    End Function

    ''' <summary>Trece anul, numele si data în antetul si subsolul unei tipãriri.</summary>
    Protected Function CuOptiuni(ByVal frm As frmTiparire) As frmTiparire
        frm.sAnul = TextBox2.Text
        frm.sElaborat = TextBox3.Text
        frm.sData = Label4.Text
        frm.sAprobat = TextBox4.Text
        Return frm
    End Function

    Private Sub frmTipOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TextBox2.Text = CStr(Today.Year)
        DateTimePicker1.Value = Today
        Label4.Text = DateTimePicker1.Text
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Label4.Text = DateTimePicker1.Text
    End Sub

    Private Sub frmTipOpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Accepta()
    End Sub

    ''' <summary>Ce face OK: deschide formularul de tipãrire.</summary>
    Protected Overridable Sub Accepta()
        Dim frm As Form = FormTiparire()
        If frm Is Nothing Then Exit Sub
        frm.ShowDialog()
        If Not Me.IsDisposed Then Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
