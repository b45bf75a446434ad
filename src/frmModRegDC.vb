''' <summary>
''' Edits the row currently selected in frmRegDC.ListView1. Load copies that row's five columns into
''' the form's controls, and Button2 validates the entry and writes the values back into the same
''' row. The other buttons cancel, clear the fields or reset the date, and none of them touch the
''' list. The form expects at least one row to be selected whenever it is loaded or saved.
''' </summary>
Public Class frmModRegDC

    Private Sub frmModRegDC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmModRegDC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        TextBox1.Text = frmRegDC.ListView1.SelectedItems(0).Text

        DateTimePicker1.Format = DateTimePickerFormat.Custom
        ' This custom format also sets the shape of DateTimePicker1.Text, which is the value
        ' stored back into the date column on save.
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        ' Each of the three helpers receives the second column's text, and its result is converted
        ' with CInt. New Date throws if the parts do not make a valid calendar date.
        DateTimePicker1.Value = New Date(CInt(ScoateAnul(frmRegDC.ListView1.SelectedItems(0).SubItems(1).Text)), CInt(ScoateLuna(frmRegDC.ListView1.SelectedItems(0).SubItems(1).Text)), CInt(ScoateZiua(frmRegDC.ListView1.SelectedItems(0).SubItems(1).Text)))
        TextBox3.Text = frmRegDC.ListView1.SelectedItems(0).SubItems(2).Text
        TextBox4.Text = frmRegDC.ListView1.SelectedItems(0).SubItems(3).Text
        TextBox5.Text = frmRegDC.ListView1.SelectedItems(0).SubItems(4).Text

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If

        ' Numeric and uniqueness checks run only when bNrCrtUnice is set; otherwise any non-empty
        ' text is saved.
        If bNrCrtUnice Then
            Dim nrCrt As Integer
            If Not Integer.TryParse(TextBox1.Text, nrCrt) Then
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            ' Skip the scan when the number is unchanged, since the scan would otherwise match the
            ' edited entry itself. Rows that are not numbers are skipped.
            If Not IsNumeric(frmRegDC.ListView1.SelectedItems(0).Text) OrElse CInt(frmRegDC.ListView1.SelectedItems(0).Text) <> CInt(TextBox1.Text) Then

                For j As Integer = 0 To frmRegDC.ListView1.Items.Count - 1
                    ' For example, changing a row from 3 to 7 is rejected if another row already
                    ' holds 7.
                    If IsNumeric(frmRegDC.ListView1.Items(j).Text) AndAlso CInt(TextBox1.Text) = CInt(frmRegDC.ListView1.Items(j).Text) Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' The columns are written back in the same order that Load read them.
        frmRegDC.ListView1.SelectedItems(0).Text = TextBox1.Text
        frmRegDC.ListView1.SelectedItems(0).SubItems(1).Text = DateTimePicker1.Text
        frmRegDC.ListView1.SelectedItems(0).SubItems(2).Text = TextBox3.Text
        frmRegDC.ListView1.SelectedItems(0).SubItems(3).Text = TextBox4.Text
        frmRegDC.ListView1.SelectedItems(0).SubItems(4).Text = TextBox5.Text
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Clearing only resets the controls, and the list row keeps its values unless Button2
        ' saves.
        TextBox1.Text = ""
        DateTimePicker1.Value = Today
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker1.Value = Today
    End Sub
End Class
