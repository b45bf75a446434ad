Public Class frmAddFIns

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Verificare daca a fost atins numarul maxim de participanti
        If Me.ListView1.Items.Count = 17 Then
            'A fost atins numarul maxim de participanti
            MsgBox("Pe o fisã a instruirii pot fi adãugati maxim 17 participanti!" & vbCrLf & "Pentru a adauga mai multi participanti, creati o nouã fisã a instruirii!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddPartIns_A.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        'Verificare daca lista este goala
        If Me.ListView1.Items.Count = 0 Then
            'Lista este goala
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Verificare daca exista vreun participant selectat
        If Me.ListView1.SelectedItems.Count = 0 Then
            'Nici un participant nu este selectat
            MsgBox("Selectati un participant mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmModPartIns_A.ShowDialog()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Verificare daca lista este goala
        If Me.ListView1.Items.Count = 0 Then
            'Lista este goala
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Verificare daca exista vreun participant selectat
        If Me.ListView1.SelectedItems.Count = 0 Then
            'Nici un participant nu este selectat
            MsgBox("Selectati un participant mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Cerem confirmare
        Dim strRaspuns As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti participantul " & Me.ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

        If strRaspuns = MsgBoxResult.Yes Then
            ' MultiSelect is off, so SelectedItems(0) is the only selected participant.
            Me.ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If

    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'Verificare daca lista este goala
        If Me.ListView1.Items.Count = 0 Then
            'Lista este goala
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Verificare daca exista vreun participant selectat
        If Me.ListView1.SelectedItems.Count = 0 Then
            'Nici un participant nu este selectat
            MsgBox("Selectati un participant mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Mutarea un nivel mai sus
        MoveListViewItem(Me.ListView1, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Verificare daca lista este goala
        If Me.ListView1.Items.Count = 0 Then
            'Lista este goala
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Verificare daca exista vreun participant selectat
        If Me.ListView1.SelectedItems.Count = 0 Then
            'Nici un participant nu este selectat
            MsgBox("Selectati un participant mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        'Mutarea un nivel mai jos
        MoveListViewItem(Me.ListView1, False)
    End Sub

    Private k As ListViewItemSorterClass 'for column sorting
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' The first click only installs the sorter, because assigning ListViewItemSorter already
        ' sorts the list. Later clicks call Sort explicitly.
        If k Is Nothing Then
            k = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If
        k.CultureInfoName = "iv" 'set sorting by user-defined culture 
        k.Column = e.Column
        k.ColumnType = k.DetectColumnType(ListView1, e.Column)
        k.CompareMethod = CompareMethod.Binary
        k.CompareFromLeftToDiff = False
        'Sort (keep same order after every column click)
        k.InvertSortOrder()
        If ListView1.ListViewItemSorter Is Nothing Then
            ' The sorter object is created once and reused, so the sort direction toggles across
            ' clicks.
            ListView1.ListViewItemSorter = k
        Else
            ListView1.Sort()
        End If
        'Show sort order ImageKey (0 = Ascending, 1 = Descending)
        'An ImageList must be bound to the listview.
        ListView1.Columns(e.Column).ImageKey = k.SortOrder
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModPartIns_A.ShowDialog()
    End Sub


    'Daca apasam F2 sau F3 mutam activitatea in sus sau in jos
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        Dim strRasp As MsgBoxResult
        Select Case e.KeyCode
            ' F2 and F3 move the selected participant up and down, like the arrow buttons.
            Case Keys.F2
                'Urcam
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                'Coboram
                MoveListViewItem(Me.ListView1, False)
            ' Delete follows the same checks and confirmation as the delete button.
            Case Keys.Delete
                'Verificare daca lista este goala
                If Me.ListView1.Items.Count = 0 Then
                    'Lista este goala
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                'Verificare daca exista vreun participant selectat
                If Me.ListView1.SelectedItems.Count = 0 Then
                    'Nici un participant nu este selectat
                    MsgBox("Selectati un participant mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                'Cerem confirmare
                strRasp = MsgBox("Sunteti sigur cã doriti sã stergeti participantul " & Me.ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

                If strRasp = MsgBoxResult.Yes Then
                    Me.ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
            Case Else
        End Select
    End Sub

    Private Sub frmAddFIns_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

    Private Sub frmAddFIns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        ' DateTimePicker1.Text is stored verbatim in the record, so this format fixes the saved
        ' date text as day/month/year.
        Me.DateTimePicker1.CustomFormat = "dd/MM/yyyy"

        If bAutoNumeroteaza = True Then
            ' Proposes the row count plus one, so 12 existing records give "13". When bNrCrtUnice
            ' is set, the number is still checked on add.
            Me.TextBox1.Text = frmFIns.ListView1.Items.Count + 1
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim strCrt As String

        ' Only emptiness is checked here. The number must be unique only when bNrCrtUnice is set.
        If Me.TextBox1.Text.Length = 0 Then
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        'Verificãm dacã sunt acceptate numere duble
        If bNrCrtUnice = True Then
            'Trebuie sã verificãm dacã numãrul curent este unic

            'Verificãm dacã numãrul existã
            Dim intCount As Integer
            If Not IsNumeric(Me.TextBox1.Text) Then
                Me.TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            For intCount = 0 To frmFIns.ListView1.Items.Count - 1 Step 1
                ' The comparison is numeric, so "07" and "7" count as the same number.
                If IsNumeric(frmFIns.ListView1.Items(intCount).Text) AndAlso CInt(Me.TextBox1.Text) = CInt(frmFIns.ListView1.Items(intCount).Text) Then
                    MsgBox("Numãrul curent existã! Vã rog sã introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If

        Dim lstCrt As New ListViewItem

        lstCrt.Text = Me.TextBox1.Text
        lstCrt.SubItems.Add(DateTimePicker1.Text)
        lstCrt.SubItems.Add(TextBox3.Text)
        lstCrt.SubItems.Add(TextBox4.Text)
        lstCrt.SubItems.Add(TextBox5.Text)
        lstCrt.SubItems.Add(TextBox6.Text)
        lstCrt.SubItems.Add(TextBox7.Text)

        'Participantii
        strCrt = ""
        Dim i, j As Integer
        ' Participants are flattened into one string: every cell of every row, each followed by
        ' "|", with no row separator. Readers must split by column count, four here. For example,
        ' two participants give eight fields and a trailing "|". An empty list gives "".
        For i = 0 To Me.ListView1.Items.Count - 1
            For j = 0 To Me.ListView1.Columns.Count - 1
                strCrt = strCrt & Me.ListView1.Items(i).SubItems(j).Text & "|"
            Next
        Next
        ' The subitem order is number, date, field, topic, references, duration, trainer,
        ' participants, notes, author. The main list's columns depend on this position.
        lstCrt.SubItems.Add(strCrt)

        lstCrt.SubItems.Add(TextBox9.Text)
        lstCrt.SubItems.Add(TextBox10.Text)

        frmFIns.ListView1.Items.Add(lstCrt)
        ' Closes right after adding, so one dialog adds exactly one record.
        Me.Close()
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        ' Sets the date to today without a time part.
        Me.DateTimePicker1.Value = Today
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.TextBox1.Text = ""
        Me.DateTimePicker1.Value = Today
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        Me.TextBox5.Text = ""
        Me.TextBox6.Text = ""
        Me.TextBox7.Text = ""
        Me.TextBox9.Text = ""
        Me.TextBox10.Text = ""
        Dim strRaspuns As MsgBoxResult

        ' Asks separately because clearing the participants loses more input than the text fields.
        strRaspuns = MsgBox("Sunteti sigur cã doriti sã goliti si lista participantilor?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

        If strRaspuns = MsgBoxResult.Yes Then
            Me.ListView1.Items.Clear()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
