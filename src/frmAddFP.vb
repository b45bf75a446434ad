''' <summary>
''' Adaugã o fisã personalã în frmFP (frmModFP o modificã pe cea selectatã). Coloanele sunt cele pe
''' care le citeste frmFPTip: domiciliul "Stabil: ..." sau "Flotant: ...", cartea de identitate
''' "serie|numãr|eliberat|data", permisul "Da|categoria|anul" sau "Nu", iar studiile, experienta,
''' limbile strãine si cunostintele de informaticã sunt rândurile grilelor, fiecare câmp urmat de "|".
''' </summary>
Public Class frmAddFP

    ''' <summary>True în frmModFP: câmpurile vin din fisa selectatã si se scriu înapoi în ea.</summary>
    Protected bModifica As Boolean

    Private Sub frmAddFP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close discards the form together with its entered values and the columns
        ' Grila added.
        Me.Dispose()
    End Sub

    ''' <summary>Grila unei liste din fisã, cu atâtea rânduri câte are tabelul ei pe fisa tipãritã.</summary>
    Private Sub Grila(ByVal g As DataGridView, ByVal antete() As String, ByVal nRanduri As Integer)
        ' Columns are named Col0, Col1, ... from the running count; the header text is what the
        ' user sees.
        For Each a As String In antete
            g.Columns.Add("Col" & g.Columns.Count, a)
        Next
        g.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' Users cannot add or delete rows, so the grid keeps exactly nRanduri rows; Despacheteaza
        ' fills at most that many, and stored rows beyond them are not loaded.
        g.AllowUserToAddRows = False
        g.AllowUserToDeleteRows = False
        g.RowHeadersVisible = False
        g.Rows.Add(nRanduri)
    End Sub

    Private Sub frmAddFP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Grila(DataGridView1, {"Institutia", "Diplomã / certificat", "Anul absolvirii", "Titluri stiintifice"}, 4)
        Grila(DataGridView2, {"Domeniul", "Luni"}, 4)
        Grila(DataGridView3, {"Limba strãinã", "Vorbit (FB/B/S)", "Scris (FB/B/S)", "Citit (FB/B/S)"}, 6)
        Grila(DataGridView4, {"Domeniul", "Nivel (FB/B/S)"}, 3)
        ' A new fisa keeps the designer defaults and the empty grids.
        If Not bModifica Then Exit Sub
        Dim v(14) As String
        ' Padding to 15 values lets a stored row with fewer subitems load, its missing fields as
        ' "".
        For i As Integer = 0 To 14
            If i < frmFP.ListView1.SelectedItems(0).SubItems.Count Then v(i) = frmFP.ListView1.SelectedItems(0).SubItems(i).Text Else v(i) = ""
        Next
        TextBox1.Text = v(0)
        TextBox2.Text = v(1)
        DateTimePicker1.Value = CitesteData(v(2))
        TextBox3.Text = v(3)
        ' Mid is 1-based: "Stabil: " has 8 characters and "Flotant: " has 9, so the address starts
        ' at 9 or 10. Example: "Flotant: X" gives "X".
        RadioButton1.Checked = Mid(v(4), 1, 6) = "Stabil"
        RadioButton2.Checked = Not RadioButton1.Checked
        TextBox4.Text = If(RadioButton1.Checked, Mid(v(4), 9), Mid(v(4), 10))
        ' Appending "|||" guarantees at least four parts, so ci(3) exists; for an empty v(5) all
        ' four are "" and the issue date falls back to today.
        Dim ci() As String = (v(5) & "|||").Split("|"c)
        TextBox5.Text = ci(0)
        TextBox6.Text = ci(1)
        TextBox7.Text = ci(2)
        DateTimePicker2.Value = CitesteData(ci(3))
        RadioButton3.Checked = v(6) = "Cãsãtorit(ã)"
        RadioButton4.Checked = Not RadioButton3.Checked
        ' Padding with "||" gives permis(1) and permis(2) even for "Nu"; "Da|B|X" yields "B" and
        ' "X".
        Dim permis() As String = (v(7) & "||").Split("|"c)
        CheckBox1.Checked = Mid(v(7), 1, 2) = "Da"
        TextBox8.Text = If(CheckBox1.Checked, permis(1), "")
        TextBox9.Text = If(CheckBox1.Checked, permis(2), "")
        ' The numbered flags must match the Impacheteaza calls in Adaugă: the language grid is
        ' stored without row numbers, the other three with them.
        Despacheteaza(v(8), DataGridView1, True)
        Despacheteaza(v(9), DataGridView2, True)
        Despacheteaza(v(10), DataGridView3, False)
        Despacheteaza(v(11), DataGridView4, True)
        TextBox10.Text = v(12)
        TextBox11.Text = v(13)
        DateTimePicker3.Value = CitesteData(v(14))
    End Sub

    ' Adaugã / Modificã
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text.Trim() = "" Then
            TabControl1.SelectedIndex = 0
            TextBox1.Select()
            MsgBox("Vã rog introduceti numele!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        ' The order of these 15 values is the column layout Load reads back by index, so both must
        ' change together.
        Dim v() As String = {TextBox1.Text, TextBox2.Text, ScrieData(DateTimePicker1.Value), TextBox3.Text, _
                             If(RadioButton1.Checked, "Stabil: ", "Flotant: ") & TextBox4.Text, _
                             TextBox5.Text & "|" & TextBox6.Text & "|" & TextBox7.Text & "|" & ScrieData(DateTimePicker2.Value), _
                             If(RadioButton3.Checked, "Cãsãtorit(ã)", "Necãsãtorit(ã)"), _
                             If(CheckBox1.Checked, "Da|" & TextBox8.Text & "|" & TextBox9.Text, "Nu"), _
                             Impacheteaza(DataGridView1, True), Impacheteaza(DataGridView2, True), _
                             Impacheteaza(DataGridView3, False), Impacheteaza(DataGridView4, True), _
                             TextBox10.Text, TextBox11.Text, ScrieData(DateTimePicker3.Value)}
        If bModifica Then
            Dim itm As ListViewItem = frmFP.ListView1.SelectedItems(0)
            ' Rows saved with fewer columns are padded first, so all 15 subitems can be written.
            While itm.SubItems.Count < v.Length
                itm.SubItems.Add("")
            End While
            For i As Integer = 0 To v.Length - 1
                itm.SubItems(i).Text = v(i)
            Next
        Else
            frmFP.ListView1.Items.Add(New ListViewItem(v))
        End If
        Me.Close()
    End Sub

    ' Reseteazã
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        For Each t As TextBox In {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11}
            t.Text = ""
        Next
        For Each d As DateTimePicker In {DateTimePicker1, DateTimePicker2, DateTimePicker3}
            d.Value = Today
        Next
        RadioButton1.Checked = True
        ' RadioButton3 means married in Load and Adaugă, so the reset selects the permanent
        ' address and not married.
        RadioButton4.Checked = True
        CheckBox1.Checked = False
        For Each g As DataGridView In {DataGridView1, DataGridView2, DataGridView3, DataGridView4}
            For Each r As DataGridViewRow In g.Rows
                For Each c As DataGridViewCell In r.Cells
                    ' Only cell values are cleared; the grids keep their fixed row count.
                    c.Value = Nothing
                Next
            Next
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
