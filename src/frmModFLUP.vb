''' <summary>
''' Edits one row of frmFLUP.ListView1 in a form. Load copies the selected row into text boxes, date
''' pickers and a local list of design activities. Some stored cells are split on "|" to fill more
''' than one control. Button22 writes every control back into the same cells in the same layout and
''' closes the form. The other handlers edit the local activity list: they add, modify, delete, move
''' and sort rows. Button22 then stores that list flattened into a single cell.
''' </summary>
Public Class frmModFLUP
    Private Sub frmModFLUP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The form is disposed as it closes, whether by Button22, Button23 or the window's close
        ' box, so a later opening runs Load again against the row selected at that time.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The column sorter is created on the first header click and kept for later clicks, so each
    ''' click works on the same sorter.
    ''' </summary>
    Private bl As ListViewItemSorterClass

    Private Sub frmModFLUP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'primesc datele din form-ul parinte
        Me.TextBox13.Text = frmFLUP.ListView1.SelectedItems(0).Text
        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        ' The stored date text is split into year, month and day by the Scoate helpers. Button22
        ' writes it back from the picker's Text, which uses the "dd/MM/yyyy" custom format, so a
        ' saved date reads back the same way.
        Me.DateTimePicker1.Value = New DateTime(ScoateAnul(frmFLUP.ListView1.SelectedItems(0).SubItems(1).Text), ScoateLuna(frmFLUP.ListView1.SelectedItems(0).SubItems(1).Text), ScoateZiua(frmFLUP.ListView1.SelectedItems(0).SubItems(1).Text))
        Me.TextBox1.Text = frmFLUP.ListView1.SelectedItems(0).SubItems(2).Text
        Me.TextBox2.Text = frmFLUP.ListView1.SelectedItems(0).SubItems(3).Text
        Me.TextBox11.Text = frmFLUP.ListView1.SelectedItems(0).SubItems(4).Text
        Me.TextBox3.Text = frmFLUP.ListView1.SelectedItems(0).SubItems(5).Text
        ' Cell 6 holds three fields joined by "|": two texts and a date, in the order Button22
        ' writes them.
        Dim sTemp() As String = Split(frmFLUP.ListView1.SelectedItems(0).SubItems(6).Text, "|")
        Me.TextBox4.Text = sTemp(0)
        Me.TextBox8.Text = sTemp(1)
        Me.DateTimePicker2.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker2.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker2.Value = New DateTime(ScoateAnul(sTemp(2)), ScoateLuna(sTemp(2)), ScoateZiua(sTemp(2)))
        Me.TextBox5.Text = frmFLUP.ListView1.SelectedItems(0).SubItems(7).Text
        Me.TextBox7.Text = frmFLUP.ListView1.SelectedItems(0).SubItems(8).Text
        ' Cell 9 holds a text and a date joined by "|", read back into TextBox9 and
        ' DateTimePicker3.
        Dim sSplit() As String = Split(frmFLUP.ListView1.SelectedItems(0).SubItems(9).Text, "|")
        Me.TextBox9.Text = sSplit(0)
        Me.DateTimePicker3.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker3.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker3.Value = New DateTime(ScoateAnul(sSplit(1)), ScoateLuna(sSplit(1)), ScoateZiua(sSplit(1)))

        ' Cell 10 holds the whole activity list flattened by Button22: each cell of each row
        ' followed by "|".
        Dim sTextBox9 As String = frmFLUP.ListView1.SelectedItems(0).SubItems(10).Text
        Dim sSplit1() As String = Split(sTextBox9, "|")
        Dim i, x, a, t As Integer
        i = 0
        t = 0
        ' Counts the "|" characters in cell 10; each row contributes five, one after each of its
        ' five fields.
        For a = 1 To Len(frmFLUP.ListView1.SelectedItems(0).SubItems(10).Text)
            If Mid(frmFLUP.ListView1.SelectedItems(0).SubItems(10).Text, a, 1) = "|" Then i = i + 1
        Next
        ' Turns the separator count into a row count, e.g. 10 separators give 2 rows. The trailing
        ' "|" leaves an extra empty element at the end of sSplit1, which the fill loop never
        ' reads.
        i = i / 5
        ' Creates each row blank with its text and four subitems, giving five cells to fill in the
        ' next loop.
        For x = 1 To i
            Dim TextBoxActProSD As New ListViewItem
            TextBoxActProSD.Text = ""
            TextBoxActProSD.SubItems.Add("")
            TextBoxActProSD.SubItems.Add("")
            TextBoxActProSD.SubItems.Add("")
            TextBoxActProSD.SubItems.Add("")
            Me.ListView1.Items.Add(TextBoxActProSD)
        Next
        ' Fills the rows in row-major order: t walks sSplit1 from 0, so with 2 rows it reads
        ' elements 0 to 4 into row 0 and 5 to 9 into row 1.
        For x = 0 To i - 1
            For a = 0 To 4
                Me.ListView1.Items.Item(x).SubItems.Item(a).Text = sSplit1(t)
                t = t + 1
            Next a
        Next x
        ' Cells 11, 12 and 13 each hold a text and a date joined by "|", each read into one text
        ' box and one picker.
        Dim sSplitTxtBx10() As String = Split(frmFLUP.ListView1.SelectedItems(0).SubItems(11).Text, "|")
        Me.TextBox6.Text = sSplitTxtBx10(0)
        Me.DateTimePicker4.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker4.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker4.Value = New DateTime(ScoateAnul(sSplitTxtBx10(1)), ScoateLuna(sSplitTxtBx10(1)), ScoateZiua(sSplitTxtBx10(1)))

        Dim sSplitTxtBx9() As String = Split(frmFLUP.ListView1.SelectedItems(0).SubItems(12).Text, "|")
        Me.TextBox10.Text = sSplitTxtBx9(0)
        Me.DateTimePicker5.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker5.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker5.Value = New DateTime(ScoateAnul(sSplitTxtBx9(1)), ScoateLuna(sSplitTxtBx9(1)), ScoateZiua(sSplitTxtBx9(1)))

        Dim sSplitTxtBx12() As String = Split(frmFLUP.ListView1.SelectedItems(0).SubItems(13).Text, "|")
        Me.TextBox12.Text = sSplitTxtBx12(0)
        Me.DateTimePicker6.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker6.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker6.Value = New DateTime(ScoateAnul(sSplitTxtBx12(1)), ScoateLuna(sSplitTxtBx12(1)), ScoateZiua(sSplitTxtBx12(1)))
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ' An empty number is refused before any other check and before anything is written back.
        If Me.TextBox13.Text.Length = 0 Then
            Me.TextBox13.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
        Else
            If bNrCrtUnice Then
                ' The search is skipped when the number is unchanged. The loop also visits the
                ' selected item itself, and that item would otherwise match its own number. Rows that
                ' are not numbers are skipped.
                If Not IsNumeric(Me.TextBox13.Text) Then
                    Me.TextBox13.Select()
                    MsgBox("Vã rog introduceti un numar curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
                ' The duplicate search runs when the original number is not numeric, or when it
                ' differs from the new one.
                If Not IsNumeric(frmFLUP.ListView1.SelectedItems(0).Text) OrElse CInt(frmFLUP.ListView1.SelectedItems(0).Text) <> CInt(Me.TextBox13.Text) Then
                    'verific daca numarul curent exista
                    Dim x As Integer
                    ' Scans every row of the parent list, including the selected one, whose number
                    ' now differs from the new one.
                    For x = 0 To frmFLUP.ListView1.Items.Count - 1
                        If IsNumeric(frmFLUP.ListView1.Items(x).Text) AndAlso CInt(Me.TextBox13.Text) = CInt(frmFLUP.ListView1.Items(x).Text) Then
                            MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                            Exit Sub
                        End If
                    Next x
                End If
            End If
            ' From here on each cell is written in the layout Load reads, so both methods must
            ' change together.
            frmFLUP.ListView1.SelectedItems.Item(0).Text = Me.TextBox13.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(1).Text = Me.DateTimePicker1.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(2).Text = Me.TextBox1.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(3).Text = Me.TextBox2.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(4).Text = Me.TextBox11.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(5).Text = Me.TextBox3.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(6).Text = Me.TextBox4.Text & "|" & Me.TextBox8.Text & "|" & Me.DateTimePicker2.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(7).Text = Me.TextBox5.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(8).Text = Me.TextBox7.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(9).Text = Me.TextBox9.Text & "|" & Me.DateTimePicker3.Text
            ' Flattens the local list row by row, appending "|" after every cell. For example, 2
            ' rows of 5 columns give 10 separators, which Load divides by 5. Load reads five
            ' fields per row, so this layout depends on the list having five columns.
            Dim strItem As String = ""
            Dim i, j As Integer
            For i = 0 To ListView1.Items.Count - 1
                For j = 0 To ListView1.Columns.Count - 1
                    strItem = strItem & ListView1.Items(i).SubItems(j).Text & "|"
                Next
            Next
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(10).Text = strItem
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(11).Text = Me.TextBox6.Text & "|" & Me.DateTimePicker4.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(12).Text = Me.TextBox10.Text & "|" & Me.DateTimePicker5.Text
            frmFLUP.ListView1.SelectedItems.Item(0).SubItems(13).Text = Me.TextBox12.Text & "|" & Me.DateTimePicker6.Text
            ' Closing also disposes the form through FormClosing.
            Me.Close()
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' This button and the four after it each set one picker to today's date.
        Me.DateTimePicker1.Value = Today
    End Sub

    Private Sub butAzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAzi.Click
        Me.DateTimePicker3.Value = Today
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.DateTimePicker4.Value = Today
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.DateTimePicker5.Value = Today
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.DateTimePicker6.Value = Today
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Closes without writing anything back to the parent row.
        Me.Close()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Clears every field first; the activity list is cleared only if the user then confirms.
        Me.TextBox13.Text = ""
        Me.DateTimePicker1.Value = Today
        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
        Me.TextBox11.Text = ""
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        Me.TextBox8.Text = ""
        Me.DateTimePicker2.Value = Today
        Me.TextBox5.Text = ""
        Me.TextBox7.Text = ""
        Me.TextBox9.Text = ""
        Me.DateTimePicker3.Value = Today
        Me.TextBox6.Text = ""
        Me.DateTimePicker4.Value = Today
        Me.TextBox10.Text = ""
        Me.DateTimePicker5.Value = Today
        Me.TextBox12.Text = ""
        Me.DateTimePicker6.Value = Today
        Dim i As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã goliti si lista cu activitãti de proiectare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If i = MsgBoxResult.Yes Then Me.ListView1.Items.Clear()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The local list is capped at 15 activities; adding is done in the frmAddActPro_M dialog.
        If Me.ListView1.Items.Count = 15 Then
            MsgBox("Pe o FLUP pot fi adãugate maxim 15 activitãti!" & Chr(13) & Chr(10) & "Pentru a adauga mai multe activitãti, creati o nouã FLUP!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddActPro_M.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Modify, delete and move all need a non-empty list and a selected row; each handler
        ' repeats these two checks.
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If Me.ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                frmModActPro_M.ShowDialog()
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If Me.ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                ' The confirmation shows the selected row's second column, not its first.
                Dim msgbDelActPro As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti activitatea de proiectare: " & Me.ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If msgbDelActPro = MsgBoxResult.Yes Then
                    Me.ListView1.Items.Remove(Me.ListView1.SelectedItems(0))
                End If
            End If
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If Me.ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                ' True passes the move-up direction to MoveListViewItem; Button5 passes False to
                ' move down.
                MoveListViewItem(Me.ListView1, True)
            End If
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If Me.ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                MoveListViewItem(Me.ListView1, False)
            End If
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' On the first click the sorter is created and the list's sorter is cleared. The check at
        ' the end then assigns the sorter, which makes the list sort. Later clicks keep the sorter
        ' in place and call Sort.
        If bl Is Nothing Then
            bl = New ListViewItemSorterClass
            Me.ListView1.ListViewItemSorter = Nothing
        End If
        With bl
            .CultureInfoName = "iv"
            .Column = e.Column
            ' The column type is detected on every click, so the sort follows the data currently
            ' in the clicked column.
            .ColumnType = .DetectColumnType(Me.ListView1, e.Column)
            .CompareMethod = CompareMethod.Binary
            .CompareFromLeftToDiff = False
            ' The sort order is inverted on every click, including the first.
            .InvertSortOrder()
        End With
        If Me.ListView1.ListViewItemSorter Is Nothing Then
            Me.ListView1.ListViewItemSorter = bl
        Else
            Me.ListView1.Sort()
        End If
        ' The sorter's SortOrder value is used as the image key of the clicked column's header.
        Me.ListView1.Columns(e.Column).ImageKey = bl.SortOrder
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Opens the modify dialog directly, without the empty-list and selection checks that
        ' Button1 makes first.
        frmModActPro_M.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case (e.KeyCode)
            ' F2 and F3 call MoveListViewItem in the same directions as Button4 and Button5.
            Case Keys.F2 'shortcut pentru mutare in sus
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3 'shortcut pentru mutare in jos
                MoveListViewItem(Me.ListView1, False)
            Case Keys.Delete 'shorctut pentru stergere
                ' Delete repeats Button3's checks and confirmation.
                If Me.ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                Else
                    If Me.ListView1.SelectedItems.Count = 0 Then
                        MsgBox("Selectati o activitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Else
                        Dim msgbDelActPro As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti activitatea de proiectare: " & Me.ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                        If msgbDelActPro = MsgBoxResult.Yes Then
                            Me.ListView1.Items.Remove(Me.ListView1.SelectedItems(0))
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

End Class
