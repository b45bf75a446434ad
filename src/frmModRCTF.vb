Public Class frmModRCTF
#Region " Closing "
    ''' <summary>
    ''' Disposing on every close releases the form and its controls, whether it is closed by Save,
    ''' by Cancel or by the window's close box.
    ''' </summary>
    Private Sub frmModRCTF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
#End Region


    ''' <summary>
    ''' Fills the editor from the row selected in frmRCTF.ListView1, so a row must be selected
    ''' before this form opens. Column 0 goes to TextBox1, column 1 to the date picker, and columns
    ''' 2 to 5 go to TextBox3, TextBox2, TextBox4 and TextBox5 in that order.
    ''' </summary>
    Private Sub frmModRCTF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'incarcarea datelor in TextBox-uri
        TextBox1.Text = frmRCTF.ListView1.SelectedItems(0).Text
        ' The custom day/month/year format also sets the text that is written back to column 1 on
        ' save.
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        ' The column 1 text goes through GeneralProc.ScoateAnul, ScoateLuna and ScoateZiua, and
        ' their results are passed as year, month and day. A combination that is not a real date
        ' makes New Date throw.
        DateTimePicker1.Value = New Date(GeneralProc.ScoateAnul(frmRCTF.ListView1.SelectedItems(0).SubItems(1).Text), _
                                         GeneralProc.ScoateLuna(frmRCTF.ListView1.SelectedItems(0).SubItems(1).Text), _
                                         GeneralProc.ScoateZiua(frmRCTF.ListView1.SelectedItems(0).SubItems(1).Text))
        TextBox3.Text = frmRCTF.ListView1.SelectedItems(0).SubItems(2).Text
        TextBox2.Text = frmRCTF.ListView1.SelectedItems(0).SubItems(3).Text
        TextBox4.Text = frmRCTF.ListView1.SelectedItems(0).SubItems(4).Text
        TextBox5.Text = frmRCTF.ListView1.SelectedItems(0).SubItems(5).Text
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' An empty number is refused whether or not unique numbers are enforced.
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
            Exit Sub
        End If
        'verificare Nr curent
        If GeneralProc.bNrCrtUnice Then
            ' Only a changed number is checked, so the loop below never matches the row being
            ' edited. Values compare as integers, so "07" equals "7"; rows that are not numbers are
            ' skipped.
            If Not IsNumeric(TextBox1.Text) Then
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
            ' OrElse keeps CInt away from a non-numeric original. With an original of "12" and a
            ' typed "15", the values differ, so every row is scanned and any row reading 15 blocks
            ' the save.
            If Not IsNumeric(frmRCTF.ListView1.SelectedItems(0).Text) OrElse CInt(frmRCTF.ListView1.SelectedItems(0).Text) <> CInt(TextBox1.Text) Then
                For i As Integer = 0 To frmRCTF.ListView1.Items.Count - 1
                    If IsNumeric(frmRCTF.ListView1.Items.Item(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmRCTF.ListView1.Items.Item(i).Text) Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If
        ' Values are written back in the same column order used at load, and then the form closes.
        frmRCTF.ListView1.SelectedItems(0).Text = TextBox1.Text
        frmRCTF.ListView1.SelectedItems(0).SubItems(1).Text = DateTimePicker1.Text
        frmRCTF.ListView1.SelectedItems(0).SubItems(2).Text = TextBox3.Text
        frmRCTF.ListView1.SelectedItems(0).SubItems(3).Text = TextBox2.Text
        frmRCTF.ListView1.SelectedItems(0).SubItems(4).Text = TextBox4.Text
        frmRCTF.ListView1.SelectedItems(0).SubItems(5).Text = TextBox5.Text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel closes the form without touching the list row.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The picker cannot be blank, so clearing resets its date to today instead.
        TextBox1.Text = ""
        DateTimePicker1.Value = Today
        TextBox3.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker1.Value = Today
    End Sub
End Class
