Public Class frmModActPro_A

    Private Sub frmModActPro_A_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmModActPro_A_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Needs a selected row in frmAddFLUP.ListView1 with at least four subitems, in the order
        ' number, activity, planned deadline, person in charge, result.
        TextBox1.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).Text
        TextBox2.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(1).Text
        TextBox3.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(2).Text
        TextBox4.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(3).Text
        TextBox5.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(4).Text
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If

        'Verifica daca exista deja numarul curent introdus
        If bNrCrtUnice Then
            ' The loop runs only when the number changed, so the row being edited cannot match
            ' itself. CInt compares numerically, so "05" equals "5"; text that is not a number
            ' throws.
            If CInt(frmAddFLUP.ListView1.SelectedItems.Item(0).Text) <> CInt(TextBox1.Text) Then
                For i As Integer = 0 To frmAddFLUP.ListView1.Items.Count - 1
                    If CInt(TextBox1.Text) = CInt(frmAddFLUP.ListView1.Items.Item(i).Text) Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' Every check runs before this point, so the row is never partly updated.
        frmAddFLUP.ListView1.SelectedItems.Item(0).Text = TextBox1.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(1).Text = TextBox2.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(2).Text = TextBox3.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(3).Text = TextBox4.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(4).Text = TextBox5.Text
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Clears only the dialog; the row stays unchanged until Modificã is pressed.
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
