''' <summary>
''' Modificã fisa instruirii selectatã în frmFIns: aceleasi câmpuri ca frmAddFIns, cu participantii
''' (coloana 7, câte 4 câmpuri) despachetati în ListView1 si împachetati la loc.
''' </summary>
Public Class frmModFIns

    ''' <summary>
    ''' Disposing on close makes the next use of the default instance build a new form, so Load runs
    ''' again and reads whatever row is selected at that time.
    ''' </summary>
    Private Sub frmModFIns_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Load copies the selected frmFIns row into the controls. Column 0 is the item text, column 1
    ''' is a date parsed by CitesteData, and column 7 is the participant list unpacked into
    ''' ListView1. A row must be selected in frmFIns, because SelectedItems(0) has nothing to return
    ''' otherwise.
    ''' </summary>
    Private Sub frmModFIns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        With frmFIns.ListView1.SelectedItems(0)
            TextBox1.Text = .Text
            DateTimePicker1.Value = CitesteData(.SubItems(1).Text)
            TextBox3.Text = .SubItems(2).Text
            TextBox4.Text = .SubItems(3).Text
            TextBox5.Text = .SubItems(4).Text
            TextBox6.Text = .SubItems(5).Text
            TextBox7.Text = .SubItems(6).Text
            Despacheteaza(.SubItems(7).Text, ListView1)
            TextBox9.Text = .SubItems(8).Text
            TextBox10.Text = .SubItems(9).Text
        End With
    End Sub

    ' Modificã
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Me.TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice AndAlso Not IsNumeric(TextBox1.Text) Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        ' The scan runs only when the number changed or the old one was not numeric; otherwise
        ' keeping 5 on row 5 would match the row itself. Both sides go through CInt, so an entry
        ' of 2.6 rounds to 3 and is rejected if a row already holds 3. Rows whose text is not
        ' numeric are never compared.
        If bNrCrtUnice AndAlso (Not IsNumeric(frmFIns.ListView1.SelectedItems(0).Text) OrElse CInt(frmFIns.ListView1.SelectedItems(0).Text) <> CInt(TextBox1.Text)) Then
            For i As Integer = 0 To frmFIns.ListView1.Items.Count - 1
                If IsNumeric(frmFIns.ListView1.Items(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmFIns.ListView1.Items(i).Text) Then
                    MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If
        ' The ten values follow the column order Load read, with SubItems(0) being the item text.
        ' Participants edited in ListView1 reach frmFIns only here, packed by Impacheteaza;
        ' closing with Button8 leaves the row unchanged.
        Dim v() As String = {TextBox1.Text, ScrieData(DateTimePicker1.Value), _
                             TextBox3.Text, TextBox4.Text, TextBox5.Text, TextBox6.Text, TextBox7.Text, Impacheteaza(ListView1), TextBox9.Text, TextBox10.Text}
        For i As Integer = 0 To v.Length - 1
            frmFIns.ListView1.SelectedItems(0).SubItems(i).Text = v(i)
        Next
        Me.Close()
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        Me.DateTimePicker1.Value = Today
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    ' Reseteazã
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Reset clears only this form, and the frmFIns row keeps its values until Modificã writes
        ' them. The participant list is cleared only on Yes.
        For Each t As TextBox In {TextBox1, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox9, TextBox10}
            t.Text = ""
        Next
        Me.DateTimePicker1.Value = Today
        If MsgBox("Sunteti sigur cã doriti sã goliti si lista participantilor?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = MsgBoxResult.Yes Then
            Me.ListView1.Items.Clear()
        End If
    End Sub

#Region "Participanti"
    ''' <summary>
    ''' This guard is shared by the participant buttons. An empty list and a list with no selection
    ''' get different messages, and False stops the caller.
    ''' </summary>
    Private Function ParticipantSelectat() As Boolean
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un participant mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        Return True
    End Function

    Private Sub StergeParticipant()
        If Not ParticipantSelectat() Then Exit Sub
        If MsgBox("Sunteti sigur cã doriti sã stergeti participantul " & Me.ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = MsgBoxResult.Yes Then
            Me.ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' At 17 rows the add dialog is not opened.
        If Me.ListView1.Items.Count = 17 Then
            MsgBox("Pe o fisã a instruirii pot fi adãugati maxim 17 participanti!" & vbCrLf & "Pentru a adauga mai multi participanti, creati o nouã fisã a instruirii!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddPartIns_M.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ParticipantSelectat() Then frmModPartIns_M.ShowDialog()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModPartIns_M.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        StergeParticipant()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ParticipantSelectat() Then MoveListViewItem(Me.ListView1, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ParticipantSelectat() Then MoveListViewItem(Me.ListView1, False)
    End Sub

    ''' <summary>
    ''' F2 does what Button5 does and F3 what Button4 does, but the keys call MoveListViewItem
    ''' without ParticipantSelectat. Delete goes through StergeParticipant, which checks.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                MoveListViewItem(Me.ListView1, False)
            Case Keys.Delete
                StergeParticipant()
        End Select
    End Sub

    ''' <summary>
    ''' Sorting reorders ListView1 itself, and Button7_Click packs ListView1 as it stands, so the
    ''' saved order follows the last sort.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ListViewItemSorterClass.SorteazaDupaColoana(ListView1, e.Column)
    End Sub
#End Region
End Class
