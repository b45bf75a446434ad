''' <summary>
''' A dialog that builds one record row and appends it to frmFisEIE.ListView1, then closes. The row
''' holds a current number, four text fields, every cell of this form's own intervention list joined
''' into one pipe-terminated string, and one more text field. Interventions are added and edited
''' through frmAddIntE_A and frmModIntE_A, deleted here, and reordered with MoveListViewItem. The
''' globals bAutoNumeroteaza and bNrCrtUnice control whether the number is pre-filled on load and
''' whether it must be unique in the main list. Column header clicks sort the intervention list
''' through a ListViewItemSorterClass kept in a field.
''' </summary>
Public Class frmAddFisEIE

    ''' <summary>
    ''' Created on the first header click and then reused, so the sort order keeps toggling across
    ''' clicks, even when a different column is clicked.
    ''' </summary>
    Private l As ListViewItemSorterClass
    Private Sub frmAddFisEIE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close means the form's fields and intervention list are not kept after
        ' closing.
        Me.Dispose()
    End Sub

    Private Sub frmAddFisEIE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bAutoNumeroteaza = True Then
            ' Suggests the next number from the main list's row count, so three existing rows give
            ' "4"; it is only a suggestion and can still clash when uniqueness is on.
            Me.TextBox1.Text = frmFisEIE.ListView1.Items.Count + 1
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If TextBox1.Text.Length = 0 Then
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If

        ' Numbers are compared as integers, not as text, so "07" is rejected when a row "7"
        ' already exists.
        If bNrCrtUnice = True Then
            Dim nr As Integer
            Try
                nr = CInt(Me.TextBox1.Text)
            Catch ex As InvalidCastException
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            Catch ex As OverflowException
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End Try
            For i As Integer = 0 To (frmFisEIE.ListView1.Items.Count - 1)
                ' Both texts go through CInt; a non-numeric number here is refused with a message,
                ' and a non-numeric row in the main list is skipped.
                Dim nrL As Integer
                Try
                    nrL = CInt(frmFisEIE.ListView1.Items.Item(i).Text)
                Catch ex As InvalidCastException
                    Continue For
                Catch ex As OverflowException
                    Continue For
                End Try
                If nr = nrL Then
                    MsgBox("Numãrul curent existã! Vã rog sã introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If

        ' Subitem order is fixed: number, TextBox2 to TextBox5, the joined intervention string,
        ' then TextBox7, giving seven columns in the main list.
        Dim item As New ListViewItem
        item.Text = TextBox1.Text
        item.SubItems.Add(TextBox2.Text)
        item.SubItems.Add(TextBox3.Text)
        item.SubItems.Add(TextBox4.Text)
        item.SubItems.Add(TextBox5.Text)
        ' Every cell of every intervention row is written followed by "|", so two rows of three
        ' columns give six pipe-terminated values; an empty list gives an empty string.
        Dim eie As String = ""
        For j As Integer = 0 To (ListView1.Items.Count - 1)
            For i As Integer = 0 To (ListView1.Columns.Count - 1)
                eie &= Me.ListView1.Items(j).SubItems(i).Text & "|"
            Next
        Next
        item.SubItems.Add(eie)
        item.SubItems.Add(TextBox7.Text)
        frmFisEIE.ListView1.Items.Add(item)
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        ' The text fields are cleared before the question, so they end up empty whatever the
        ' answer; only the intervention list depends on Yes.
        Dim r As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã goliti si lista interventiilor?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If r = vbYes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The limit of 8 is checked before the add dialog opens, so a full list never reaches
        ' frmAddIntE_A from this button.
        If ListView1.Items.Count = 8 Then
            MsgBox("Pe o fisã de evidentã pot fi adãugate maxim 8 interventii!" & vbNewLine & "Pentru a adauga mai multe interventii, creati o nouã fisã de evidentã!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddIntE_A.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o interventie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModIntE_A.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o interventie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Only the first selected row is named in the question and removed; column 1 is shown as
        ' the intervention's date.
        Dim r As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti interventia numãrul " & ListView1.SelectedItems.Item(0).Text & " din data " & ListView1.SelectedItems.Item(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If r = vbYes Then
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o interventie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Button5 passes True and Button4 passes False; the F2 and F3 keys below do the same moves
        ' but skip these empty and selection checks.
        MoveListViewItem(Me.ListView1, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o interventie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(Me.ListView1, False)
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' On the first click, any existing sorter is cleared so the assignment below is what
        ' triggers the first sort.
        If l Is Nothing Then
            l = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If
        l.CultureInfoName = "iv"
        l.Column = e.Column
        l.ColumnType = l.DetectColumnType(ListView1, e.Column)
        l.CompareMethod = CompareMethod.Binary
        l.CompareFromLeftToDiff = False
        ' Flipped on every click, so clicking the same column again reverses the order.
        l.InvertSortOrder()
        ' Assigning ListViewItemSorter sorts the list right away, while later clicks need an
        ' explicit Sort call because the sorter is already in place.
        If ListView1.ListViewItemSorter Is Nothing Then
            ListView1.ListViewItemSorter = l
        Else
            ListView1.Sort()
        End If
        ' The header image is looked up by the text form of the sort order, so the image list keys
        ' must match those strings.
        ListView1.Columns(e.Column).ImageKey = CStr(l.SortOrder)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Opens the edit dialog directly, without the empty-list and selection checks that Button2
        ' makes.
        frmModIntE_A.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                MoveListViewItem(Me.ListView1, False)
            ' Mirrors Button3, confirming and removing only the first selected intervention.
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o interventie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                Dim r As MsgBoxResult = MsgBox("Sunteti sigur cã doriti sã stergeti interventia numãrul " & ListView1.SelectedItems.Item(0).Text & " din data " & ListView1.SelectedItems.Item(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If r = vbYes Then
                    ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
                End If
        End Select
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
