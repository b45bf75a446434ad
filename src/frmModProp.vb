''' <summary>
''' Edits the row selected in frmProp.ListView1. On load, the row's text and subitems 1 to 5 are
''' copied into the form's controls, and the two date columns are split by ScoateAnul, ScoateLuna
''' and ScoateZiua. Button2 checks the number, optionally checks that it is unique across all rows,
''' then writes every control back into that same row and closes. A row must be selected both when
''' the form loads and when Button2 is clicked. The other buttons set a date to today, clear the
''' fields, or close without saving.
''' </summary>
Public Class frmModProp
    Private Sub frmModProp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Once disposed, this instance cannot be shown again, so each edit needs a new form.
        Me.Dispose()
    End Sub

    Private Sub frmModProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = frmProp.ListView1.SelectedItems(0).Text
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        ' CInt and New Date throw if the column text does not yield a valid day, month and year,
        ' for example day 31 with month 2.
        DateTimePicker1.Value = New Date(CInt(ScoateAnul(frmProp.ListView1.SelectedItems(0).SubItems(1).Text)), CInt(ScoateLuna(frmProp.ListView1.SelectedItems(0).SubItems(1).Text)), CInt(ScoateZiua(frmProp.ListView1.SelectedItems(0).SubItems(1).Text)))
        TextBox3.Text = frmProp.ListView1.SelectedItems(0).SubItems(2).Text
        TextBox4.Text = frmProp.ListView1.SelectedItems(0).SubItems(3).Text
        TextBox5.Text = frmProp.ListView1.SelectedItems(0).SubItems(4).Text
        DateTimePicker2.Format = DateTimePickerFormat.Custom
        DateTimePicker2.CustomFormat = "dd/MM/yyyy"
        DateTimePicker2.Value = New Date(CInt(ScoateAnul(frmProp.ListView1.SelectedItems(0).SubItems(5).Text)), CInt(ScoateLuna(frmProp.ListView1.SelectedItems(0).SubItems(5).Text)), CInt(ScoateZiua(frmProp.ListView1.SelectedItems(0).SubItems(5).Text)))
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' An empty number is always rejected. When bNrCrtUnice is off, any other text is accepted
        ' as it is.
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare") : Exit Sub
        End If
        ' The uniqueness scan runs only when the number was changed, so the row's own entry never
        ' counts as a duplicate. The comparison is numeric, so "05" clashes with "5". Non-numeric
        ' text is rejected with a message when the scan is enabled.
        If bNrCrtUnice Then
            Dim nrNou As Integer
            Try
                nrNou = CInt(TextBox1.Text)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare") : Exit Sub
            End Try
        End If
        ' An old number of "7" and a new one of "07" compare equal, so the scan is skipped. An old
        ' value that is not numeric always triggers the scan.
        If bNrCrtUnice AndAlso (Not IsNumeric(frmProp.ListView1.SelectedItems(0).Text) OrElse CInt(frmProp.ListView1.SelectedItems(0).Text) <> CInt(TextBox1.Text)) Then
            For i As Integer = 0 To frmProp.ListView1.Items.Count - 1
                ' Rows whose text is not numeric never count as clashes.
                If IsNumeric(frmProp.ListView1.Items(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmProp.ListView1.Items(i).Text) Then
                    MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare") : Exit Sub
                End If
            Next
        End If
        frmProp.ListView1.SelectedItems(0).Text = TextBox1.Text
        ' The picker's Text uses the dd/MM/yyyy custom format, so the saved column keeps the
        ' layout that Load parses back.
        frmProp.ListView1.SelectedItems(0).SubItems(1).Text = DateTimePicker1.Text
        frmProp.ListView1.SelectedItems(0).SubItems(2).Text = TextBox3.Text
        frmProp.ListView1.SelectedItems(0).SubItems(3).Text = TextBox4.Text
        frmProp.ListView1.SelectedItems(0).SubItems(4).Text = TextBox5.Text
        frmProp.ListView1.SelectedItems(0).SubItems(5).Text = DateTimePicker2.Text
        Me.Close()
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker1.Value = Today
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DateTimePicker2.Value = Today
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Nothing is written to the row until Button2 is clicked.
        TextBox1.Text = ""
        DateTimePicker1.Value = Today
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        DateTimePicker2.Value = Today
    End Sub
End Class
