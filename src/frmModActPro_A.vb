''' <summary>
''' Edits the row selected in frmAddFLUP.ListView1: Load copies its first column and four subitems
''' into five text boxes, and Button2 writes them back to the same columns and closes. A row must be
''' selected when the form opens, since every access uses SelectedItems.Item(0). When bNrCrtUnice is
''' set, saving rejects a current number that is not an Integer or that numerically equals another
''' row's number.
''' </summary>
Public Class frmModActPro_A

    Private Sub frmModActPro_A_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmModActPro_A_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Text is the first column, and SubItems(1) to SubItems(4) are the next four, so TextBox1
        ' to TextBox5 follow the column order.
        TextBox1.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).Text
        TextBox2.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(1).Text
        TextBox3.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(2).Text
        TextBox4.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(3).Text
        TextBox5.Text = frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(4).Text
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Only an empty string is rejected here; a number made only of spaces passes to the checks
        ' below.
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If

        'Verifica daca exista deja numarul curent introdus
        If bNrCrtUnice Then
            ' The loop runs only when the number changed, so the row being edited cannot match
            ' itself. CInt compares numerically, so "05" equals "5"; rows whose text is not a
            ' number cannot match and are skipped.
            Dim nrNou As Integer
            Dim nrVechi As Integer
            Dim nrRand As Integer
            If Not IncearcaNumar(TextBox1.Text, nrNou) Then
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numar curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            ' If the old text was not numeric, the duplicate scan always runs.
            If Not IncearcaNumar(frmAddFLUP.ListView1.SelectedItems.Item(0).Text, nrVechi) OrElse nrVechi <> nrNou Then
                For i As Integer = 0 To frmAddFLUP.ListView1.Items.Count - 1
                    If IncearcaNumar(frmAddFLUP.ListView1.Items.Item(i).Text, nrRand) AndAlso nrRand = nrNou Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' The row changes only after every check has passed, using the same column mapping as
        ' Load.
        frmAddFLUP.ListView1.SelectedItems.Item(0).Text = TextBox1.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(1).Text = TextBox2.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(2).Text = TextBox3.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(3).Text = TextBox4.Text
        frmAddFLUP.ListView1.SelectedItems.Item(0).SubItems(4).Text = TextBox5.Text
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only the text boxes are cleared; the list row keeps its values until Button2 saves.
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes without writing anything back.
        Me.Close()
    End Sub

    Private Function IncearcaNumar(ByVal text As String, ByRef numar As Integer) As Boolean
        Try
            ' CInt rounds to even, so "2.5" gives 2 and "3.5" gives 4. "abc" raises
            ' InvalidCastException and "3000000000" raises OverflowException, and both return
            ' False.
            numar = CInt(text)
            Return True
        Catch ex As InvalidCastException
            Return False
        Catch ex As OverflowException
            Return False
        End Try
    End Function
End Class
