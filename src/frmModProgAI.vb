''' <summary>
''' Edits the selected row of frmProgAI.ListView1 in place. On load, the row's text and its first
''' five subitems are copied into six text boxes. Button2 validates the boxes and writes them back
''' to that row, Button1 closes without saving, and Button3 blanks the boxes. When bNrCrtUnice is
''' True, the first column must convert to an Integer and must not equal another row's numeric first
''' column. Both loading and saving read SelectedItems.Item(0), so a row must stay selected while
''' this form is open.
''' </summary>
Public Class frmModProgAI

    Private Sub frmModProgAI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmModProgAI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = frmProgAI.ListView1.SelectedItems.Item(0).Text
        TextBox2.Text = frmProgAI.ListView1.SelectedItems.Item(0).SubItems(1).Text
        TextBox3.Text = frmProgAI.ListView1.SelectedItems.Item(0).SubItems(2).Text
        TextBox4.Text = frmProgAI.ListView1.SelectedItems.Item(0).SubItems(3).Text
        TextBox5.Text = frmProgAI.ListView1.SelectedItems.Item(0).SubItems(4).Text
        TextBox6.Text = frmProgAI.ListView1.SelectedItems.Item(0).SubItems(5).Text
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice = True Then
            Try
                ' The conversion result is discarded. Only its exceptions matter:
                ' InvalidCastException for text such as "abc", and OverflowException for values
                ' beyond the Int32 range.
                CInt(TextBox1.Text).ToString()
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End Try
            ' The scan is skipped when the number is unchanged, so resaving row 5 as 5 does not
            ' flag the row against itself.
            If Not IsNumeric(frmProgAI.ListView1.SelectedItems.Item(0).Text) OrElse CInt(frmProgAI.ListView1.SelectedItems.Item(0).Text) <> CInt(TextBox1.Text) Then
                For i = 0 To frmProgAI.ListView1.Items.Count - 1
                    ' Rows whose first column is not numeric are ignored when checking for
                    ' duplicates.
                    If IsNumeric(frmProgAI.ListView1.Items.Item(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmProgAI.ListView1.Items.Item(i).Text) Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If
        frmProgAI.ListView1.SelectedItems.Item(0).Text = TextBox1.Text
        frmProgAI.ListView1.SelectedItems.Item(0).SubItems(1).Text = TextBox2.Text
        frmProgAI.ListView1.SelectedItems.Item(0).SubItems(2).Text = TextBox3.Text
        frmProgAI.ListView1.SelectedItems.Item(0).SubItems(3).Text = TextBox4.Text
        frmProgAI.ListView1.SelectedItems.Item(0).SubItems(4).Text = TextBox5.Text
        frmProgAI.ListView1.SelectedItems.Item(0).SubItems(5).Text = TextBox6.Text
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only the boxes are cleared; the list row changes only if Button2 saves.
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
    End Sub


End Class
