''' <summary>
''' Adaugã o fisã de urmãrire în registrul fiselor (frmFisUL), cu aceleasi câmpuri ca frmModFisUL:
''' numãr, datã, descriere, client, comandã / contract si lista operatiilor (maxim 10), pe care
''' coloana 5 o tine ca Nr.|Operatia|Executant|Data|Observatii| pentru fiecare operatie.
''' </summary>
Public Class frmAddFisUL

    Private Sub frmAddFisUL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close discards the entered values and the operations list.
        Me.Dispose()
    End Sub

    Private Sub frmAddFisUL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Same dd/MM/yyyy pattern that ScrieData writes and CitesteData reads.
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        If bAutoNumeroteaza = True Then
            ' Row count plus one can match a number still in use after deletions; with bNrCrtUnice
            ' on, Adaugă then rejects it.
            TextBox1.Text = CStr(frmFisUL.ListView1.Items.Count + 1)
        End If
    End Sub

    ' Adaugã
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Only an empty number is refused here; a non-numeric number passes unless bNrCrtUnice is
        ' on.
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice = True Then
            If Not IsNumeric(TextBox1.Text) Then
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            For i As Integer = 0 To frmFisUL.ListView1.Items.Count - 1
                ' CInt rounds, so "2.6" matches an existing "3"; rows whose number is not numeric
                ' never count as duplicates.
                If IsNumeric(frmFisUL.ListView1.Items(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmFisUL.ListView1.Items(i).Text) Then
                    MsgBox("Numãrul curent existã! Vã rog sã introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If

        ' Column layout: 0 number, 1 date as dd/MM/yyyy, 2 to 4 the three text fields, 5 the
        ' packed operations list.
        Dim fisa As New ListViewItem(TextBox1.Text)
        fisa.SubItems.Add(ScrieData(DateTimePicker1.Value))
        fisa.SubItems.Add(TextBox3.Text)
        fisa.SubItems.Add(TextBox4.Text)
        fisa.SubItems.Add(TextBox5.Text)
        ' Fiecare celulã a fiecãrei operatii, urmatã de "|", cum o citesc frmModFisUL si frmFisULTip.
        fisa.SubItems.Add(Impacheteaza(ListView1))
        frmFisUL.ListView1.Items.Add(fisa)
        Me.Close()
    End Sub

    Private Sub butAzi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker1.Value = Today
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    ' Reseteazã
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        TextBox1.Text = ""
        DateTimePicker1.Value = Today
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        ' The header fields are cleared whatever the answer; only the operations list waits for
        ' confirmation.
        If MsgBox("Sunteti sigur cã doriti sã goliti si lista detaliilor lucrarii?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

#Region "Operatii"
    ''' <summary>Lista operatiilor trebuie sã aibã rânduri si unul selectat.</summary>
    Private Function OperatieSelectata() As Boolean
        ' Guard for every action on a single operation: it reports an empty list or a missing
        ' selection and returns False.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o operatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        Return True
    End Function

    Private Sub StergeOperatia()
        If Not OperatieSelectata() Then Exit Sub
        ' SubItems(1) is the operation column, shown in the question.
        If MsgBox("Sunteti sigur cã doriti sã stergeti operatia " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The limit is checked before the add dialog opens, since that dialog adds its row to this
        ' list itself.
        If ListView1.Items.Count = 10 Then
            MsgBox("Pe o fisã de urmãrire pot fi adãugate maxim 10 operatii!" + vbNewLine + "Pentru a adauga mai multe operatii, creati o nouã fisã de urmãrire!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddDetLucr_A.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' frmModDetLucr_A opens only when an operation is selected.
        If OperatieSelectata() Then frmModDetLucr_A.ShowDialog()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-click skips the guard's messages and simply does nothing without a selection.
        If ListView1.SelectedItems.Count > 0 Then frmModDetLucr_A.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        StergeOperatia()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Button5 and F2 pass True, Button4 and F3 pass False, so the keys repeat the two move
        ' buttons.
        If OperatieSelectata() Then MoveListViewItem(ListView1, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If OperatieSelectata() Then MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                If OperatieSelectata() Then MoveListViewItem(ListView1, True)
            Case Keys.F3
                If OperatieSelectata() Then MoveListViewItem(ListView1, False)
            Case Keys.Delete
                ' Delete goes through the same confirmation as Button3.
                StergeOperatia()
        End Select
    End Sub
#End Region

End Class
