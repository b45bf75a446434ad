''' <summary>
''' Adaugã o întrebare în chestionarul de audit (frmCA). Rãspunsul ales (Î, PÎ, NÎ sau NA) se
''' scrie ca "X" în coloana lui si "" în celelalte, cum numãrã frmCAStat; "Fãrã rãspuns" le lasã
''' goale. frmModCA îl mosteneste si modificã întrebarea selectatã.
''' </summary>
Public Class frmAddCA

    ''' <summary>
    ''' Set by the derived modify form; Load then fills the fields from the selected row, and Adaugă
    ''' writes back into that row instead of adding one.
    ''' </summary>
    Protected bModifica As Boolean

    ''' <summary>Butoanele rãspunsurilor, în ordinea coloanelor 2-5 (Î, PÎ, NÎ, NA).</summary>
    Private Function Raspunsuri() As RadioButton()
        ' Index i of this array belongs to subitem i + 2, both when loading and when saving.
        Return {RadioButton1, RadioButton2, RadioButton3, RadioButton4}
    End Function

    Private Sub frmAddCA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmAddCA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bModifica Then
            ' The modify path needs a selected row in frmCA; SelectedItems(0) throws without one.
            Dim itm As ListViewItem = frmCA.ListView1.SelectedItems(0)
            TextBox1.Text = itm.Text
            TextBox2.Text = itm.SubItems(1).Text
            For i As Integer = 0 To 3
                If itm.SubItems(i + 2).Text = "X" Then Raspunsuri()(i).Checked = True
            Next
            TextBox3.Text = itm.SubItems(6).Text
        ElseIf bAutoNumeroteaza = True Then
            ' Auto-numbering proposes the current row count plus one.
            TextBox1.Text = CStr(frmCA.ListView1.Items.Count + 1)
        End If
    End Sub

    ' Adaugã sau Modificã
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text.Trim().Length = 0 OrElse Not IsNumeric(TextBox1.Text) Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice = True Then
            For Each itm As ListViewItem In frmCA.ListView1.Items
                ' When modifying, the selected row is skipped, so keeping its own number is not
                ' counted as a duplicate.
                If bModifica AndAlso itm.Selected Then Continue For
                ' Numbers compare as Double, so "3" and "03" count as the same number.
                If IsNumeric(itm.Text) AndAlso CDbl(itm.Text) = CDbl(TextBox1.Text) Then
                    TextBox1.Select()
                    MsgBox("Numãrul curent existã! Vã rog sã introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If
        ' Seven cells: number, question, the four answer columns left empty, then the text of
        ' TextBox3; the loop below puts "X" only under the checked answer.
        Dim v() As String = {TextBox1.Text, TextBox2.Text, "", "", "", "", TextBox3.Text}
        For i As Integer = 0 To 3
            If Raspunsuri()(i).Checked Then v(i + 2) = "X"
        Next
        If bModifica Then
            Dim itm As ListViewItem = frmCA.ListView1.SelectedItems(0)
            For i As Integer = 0 To v.Length - 1
                ' Overwrites subitems 0 to 6, so the selected row must already have seven cells.
                itm.SubItems(i).Text = v(i)
            Next
        Else
            frmCA.ListView1.Items.Add(New ListViewItem(v))
        End If
        Me.Close()
    End Sub

    ' Reseteazã
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        RadioButton5.Checked = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
