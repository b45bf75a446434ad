''' <summary>
''' Collects one record from text boxes, date pickers and a local list of design activities, and
''' appends it as a single row to ListView1 on frmFLUP. On load every date picker gets a
''' day/month/year format and, when bAutoNumeroteaza is set, the row number is prefilled. Saving
''' first validates the row number, enforcing uniqueness against frmFLUP's rows only when
''' bNrCrtUnice is set, then packs grouped fields and the whole activity list into pipe-delimited
''' subitems. The activity list is filled through frmAddActPro_A and frmModActPro_A and edited here
''' by delete, move and column-sort handlers, with a cap of 15 entries.
''' </summary>
Public Class frmAddFLUP

    Private Sub frmAddFLUP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here releases the form and its controls whenever it closes, whether through
        ' Button22, Button23 or the window's close box.
        Me.Dispose()
    End Sub

    Private Sub frmAddFLUP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The pickers' Text values are copied into the saved row later, so this format decides the
        ' stored date text: two-digit day, two-digit month, four-digit year, slash-separated.
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        DateTimePicker2.Format = DateTimePickerFormat.Custom
        DateTimePicker2.CustomFormat = "dd/MM/yyyy"
        DateTimePicker3.Format = DateTimePickerFormat.Custom
        DateTimePicker3.CustomFormat = "dd/MM/yyyy"
        DateTimePicker4.Format = DateTimePickerFormat.Custom
        DateTimePicker4.CustomFormat = "dd/MM/yyyy"
        DateTimePicker5.Format = DateTimePickerFormat.Custom
        DateTimePicker5.CustomFormat = "dd/MM/yyyy"
        DateTimePicker6.Format = DateTimePickerFormat.Custom
        DateTimePicker6.CustomFormat = "dd/MM/yyyy"

        If bAutoNumeroteaza = True Then
            ' Proposes the count plus one, so with 4 rows on frmFLUP the box shows "5"; the user
            ' can still edit it before saving.
            TextBox13.Text = frmFLUP.ListView1.Items.Count + 1
        End If
    End Sub


    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ' An empty row number is refused before any uniqueness check; with bNrCrtUnice off, any
        ' non-empty text is accepted as is.
        If TextBox13.Text.Length = 0 Then
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If

        If bNrCrtUnice = True Then
            ' Non-numeric text is rejected only when frmFLUP already has rows; with an empty list
            ' the loop below never runs and any text passes.
            If frmFLUP.ListView1.Items.Count > 0 AndAlso Not IsNumeric(TextBox13.Text) Then
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            For i As Integer = 0 To frmFLUP.ListView1.Items.Count - 1
                ' Rows whose number is not numeric are skipped, and the comparison is numeric, so
                ' "07" collides with an existing "7".
                If IsNumeric(frmFLUP.ListView1.Items.Item(i).Text) AndAlso CInt(TextBox13.Text) = CInt(frmFLUP.ListView1.Items.Item(i).Text) Then
                    MsgBox("Numãrul curent existã! Vã rog sã introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If

        ' Subitem positions follow the order of the Add calls below, with the row number as
        ' position 0 and the first date picker as position 1.
        Dim LLst As New ListViewItem

        LLst.Text = TextBox13.Text
        LLst.SubItems.Add(DateTimePicker1.Text)
        LLst.SubItems.Add(TextBox1.Text)
        LLst.SubItems.Add(TextBox2.Text)
        LLst.SubItems.Add(TextBox11.Text)
        LLst.SubItems.Add(TextBox3.Text)
        ' Three fields share one subitem joined by "|": "x" and "y" with the picker give "x|y|"
        ' followed by the picker's formatted date.
        LLst.SubItems.Add(TextBox4.Text & "|" & TextBox8.Text & "|" & DateTimePicker2.Text)
        LLst.SubItems.Add(TextBox5.Text)
        LLst.SubItems.Add(TextBox7.Text)
        LLst.SubItems.Add(TextBox9.Text & "|" & DateTimePicker3.Text)
        ' Flattens every cell of the activity list row by row, each followed by "|": 2 activities
        ' across 3 columns give six pieces with a trailing "|", and an empty list gives "". Each
        ' activity item must have at least as many subitems as ListView1 has columns.
        Dim strr As String = ""
        For i As Integer = 0 To ListView1.Items.Count - 1
            For j As Integer = 0 To ListView1.Columns.Count - 1
                strr = strr & ListView1.Items.Item(i).SubItems(j).Text & "|"
            Next j
        Next i
        LLst.SubItems.Add(strr)
        LLst.SubItems.Add(TextBox6.Text & "|" & DateTimePicker4.Text)
        LLst.SubItems.Add(TextBox10.Text & "|" & DateTimePicker5.Text)
        LLst.SubItems.Add(TextBox12.Text & "|" & DateTimePicker6.Text)

        ' The row goes straight into frmFLUP's list; nothing is saved elsewhere by this form.
        frmFLUP.ListView1.Items.Add(LLst)

        ' Closing raises FormClosing, which disposes the form, so this must stay the last step
        ' after the row is added.
        Me.Close()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' These "today" buttons each set one picker to Today, which carries no time part;
        ' DateTimePicker2 has no such button here.
        DateTimePicker1.Value = Today
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker3.Value = Today
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        DateTimePicker4.Value = Today
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        DateTimePicker5.Value = Today
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        DateTimePicker6.Value = Today
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Me.Close()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' All fields are reset unconditionally; only clearing the activity list below depends on
        ' the user's answer.
        TextBox13.Text = ""
        DateTimePicker1.Value = Today
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox11.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox8.Text = ""
        DateTimePicker2.Value = Today
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox9.Text = ""
        DateTimePicker3.Value = Today
        TextBox6.Text = ""
        DateTimePicker4.Value = Today
        TextBox10.Text = ""
        DateTimePicker5.Value = Today
        TextBox12.Text = ""
        DateTimePicker6.Value = Today

        Dim MsgB As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã goliti si lista cu activitãti de proiectare?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sterge")
        If MsgB = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only this handler enforces the 15-activity cap, checked before frmAddActPro_A opens; the
        ' equality test relies on additions passing through here one at a time.
        If ListView1.Items.Count = 15 Then
            MsgBox("Pe o FLUP pot fi adãugate maxim 15 activitãti!" & vbNewLine & "Pentru a adauga mai multe activitãti, creati o nouã FLUP!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddActPro_A.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Modify, delete and both move buttons share these two guards: a non-empty list, then at
        ' least one selected item.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            frmModActPro_A.ShowDialog()
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' The prompt names the first selected item by its subitem 1, and only that item is removed
        ' even if several are selected.
        Dim MsgB As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti activitatea de proiectare: " & ListView1.SelectedItems.Item(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sterge")
        If MsgB = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Button5 calls the same helper with False for the opposite direction.
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, False)
    End Sub

#Region "Sortare la clic"
    ''' <summary>
    ''' Created on the first column click and kept afterwards, so InvertSortOrder toggles the
    ''' direction between successive clicks.
    ''' </summary>
    Private mclsListViewSorter As ListViewItemSorterClass

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If mclsListViewSorter Is Nothing Then
            mclsListViewSorter = New ListViewItemSorterClass
            ' Clearing the sorter on first use makes the check below assign the new one; assigning
            ' ListViewItemSorter sorts the list by itself.
            ListView1.ListViewItemSorter = Nothing
        End If
        ' Set properties
        mclsListViewSorter.CultureInfoName = "iv"
        mclsListViewSorter.Column = e.Column
        ' The column type is detected again on each click, so it follows the column that was just
        ' clicked.
        mclsListViewSorter.ColumnType = mclsListViewSorter.DetectColumnType( _
          ListView1, e.Column)
        mclsListViewSorter.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary
        mclsListViewSorter.CompareFromLeftToDiff = False

        ' Change sort order
        mclsListViewSorter.InvertSortOrder()

        ' Set listview sorter
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Later clicks find the sorter already set and call Sort explicitly instead.
            ListView1.ListViewItemSorter = mclsListViewSorter
        Else
            ' Sort
            ListView1.Sort()
        End If
        ' Put the sort order in the column header's image key
        ListView1.Columns(e.Column).ImageKey = mclsListViewSorter.SortOrder
    End Sub
#End Region

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Opens the modify dialog with no list or selection check, unlike Button1.
        frmModActPro_A.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' F2 and F3 repeat Button4 and Button5 without their guards, while Delete repeats
        ' Button3's guards and confirmation.
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(ListView1, True)
            Case Keys.F3
                MoveListViewItem(ListView1, False)
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                Dim MsgB As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti activitatea de proiectare: " & ListView1.SelectedItems.Item(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sterge")
                If MsgB = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
                End If
        End Select
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
