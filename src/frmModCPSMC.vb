''' <summary>
''' Edits the row selected in frmCPSMC's ListView1. On load it copies the row's text and its five
''' subitems into the fields, and it turns the date column into the picker's value. On save it
''' writes the fields back into that same row and closes. Every read and write goes through
''' SelectedItems.Item(0), so a row must be selected before this form opens and must stay selected
''' until save. When bNrCrtUnice is True, saving also requires the first field to be an integer that
''' no other row uses.
''' </summary>
Public Class frmModCPSMC

    Private Sub frmModCPSMC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub frmModCPSMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = frmCPSMC.ListView1.SelectedItems.Item(0).Text
        TextBox2.Text = frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(1).Text
        TextBox3.Text = frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(2).Text
        TextBox4.Text = frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(3).Text
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        ' This format also sets what DateTimePicker1.Text returns when saving, so the date column
        ' is written back in the same day/month/year layout.
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        ' The date is rebuilt from the year, month and day the three helpers take from the column
        ' text; CInt or New Date throws if those parts are not numbers or not a real date.
        DateTimePicker1.Value = New Date(CInt(ScoateAnul(frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(4).Text)), CInt(ScoateLuna(frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(4).Text)), CInt(ScoateZiua(frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(4).Text)))
        TextBox6.Text = frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(5).Text
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice = True Then
            Try
                ' The conversion is kept only for its exceptions: non-numeric text gives
                ' InvalidCastException, values beyond Int32 give OverflowException. "12.7" passes
                ' and is compared below as 13.
                CInt(TextBox1.Text).ToString()
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End Try
            ' Rows that are not numbers never match. An unchanged number skips the scan, because
            ' the scan would find the selected entry itself and reject it.
            If IsNumeric(frmCPSMC.ListView1.SelectedItems.Item(0).Text) AndAlso CInt(frmCPSMC.ListView1.SelectedItems.Item(0).Text) = CInt(TextBox1.Text) Then
                GoTo am
            Else
                For i As Integer = 0 To frmCPSMC.ListView1.Items.Count - 1
                    ' The comparison is numeric, so "007" clashes with an existing "7".
                    If IsNumeric(frmCPSMC.ListView1.Items.Item(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmCPSMC.ListView1.Items.Item(i).Text) Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If
' Reached either after the checks pass or when numbers need not be unique; the six columns are
' written in the same order they were read on load.
am:     frmCPSMC.ListView1.SelectedItems.Item(0).Text = TextBox1.Text
        frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(1).Text = TextBox2.Text
        frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(2).Text = TextBox3.Text
        frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(3).Text = TextBox4.Text
        frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(4).Text = DateTimePicker1.Text
        frmCPSMC.ListView1.SelectedItems.Item(0).SubItems(5).Text = TextBox6.Text
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closing without writing back discards every change.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Clearing only resets the fields; the row changes only if Button2 is clicked afterwards.
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        DateTimePicker1.Value = Today
        TextBox6.Text = ""
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker1.Value = Today
    End Sub
End Class
