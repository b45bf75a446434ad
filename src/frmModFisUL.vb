' Edits one row of frmFisUL's ListView. Load copies the selected row's number, date and three text
' fields into this form's controls, and rebuilds the child ListView of operations from the
' pipe-delimited text in subitem 5. The child list can be added to (through a modal dialog, at
' most ten rows), edited, deleted, reordered and sorted. It can also be saved to or loaded from a
' .lop file with BinaryFormatter, where a nested binder limits which types loading accepts.
' Nothing is written to frmFisUL until Button7 validates the number, copies the fields back and
' re-encodes the child list into subitem 5; Button8 closes without writing anything.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Public Class frmModFisUL

    Private Sub frmModFisUL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close ends this instance, so its child list and fields are not carried over
        ' to a later showing.
        Me.Dispose()
    End Sub
    Private Sub frmModFisUL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, lin, col As Integer
        Dim z() As String
        ' Requires a selected row in frmFisUL; SelectedItems(0) throws if none is selected.
        TextBox1.Text = frmFisUL.ListView1.SelectedItems(0).Text
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        ' The three helpers all receive the same subitem 1 text, and their results become the
        ' year, month and day arguments. The picker then shows that date in the dd/MM/yyyy format
        ' set just above, which is also the format Button7 writes back.
        DateTimePicker1.Value = New Date(ScoateAnul(frmFisUL.ListView1.SelectedItems(0).SubItems(1).Text), ScoateLuna(frmFisUL.ListView1.SelectedItems(0).SubItems(1).Text), ScoateZiua(frmFisUL.ListView1.SelectedItems(0).SubItems(1).Text))
        TextBox3.Text = frmFisUL.ListView1.SelectedItems(0).SubItems(2).Text
        TextBox4.Text = frmFisUL.ListView1.SelectedItems(0).SubItems(3).Text
        TextBox5.Text = frmFisUL.ListView1.SelectedItems(0).SubItems(4).Text
        ' Button7 writes each field followed by "|", so Split returns one extra empty element
        ' after the last pipe. For two rows there are 11 elements, and only the first 10 are read
        ' below.
        z = Split(frmFisUL.ListView1.SelectedItems(0).SubItems(5).Text, "|")
        Dim nr_col As Integer = 0
        Dim index As Integer = 0
        ' Counts the "|" characters. Each row holds five fields, so the count divided by 5 gives
        ' the row count. For example, 10 pipes give 2 rows.
        For i = 1 To Len(frmFisUL.ListView1.SelectedItems(0).SubItems(5).Text)
            If Mid(frmFisUL.ListView1.SelectedItems(0).SubItems(5).Text, i, 1) = "|" Then
                nr_col = nr_col + 1
            End If
        Next
        nr_col = nr_col / 5
        ' Creates empty rows with five cells first, so the loop below can fill them by row and
        ' column index.
        For i = 1 To nr_col
            Dim m As New ListViewItem
            m.Text = ""
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            ListView1.Items.Add(m)
        Next
        For lin = 0 To nr_col - 1
            For col = 0 To 4
                ' Fields are consumed in order: row 0 takes z(0) to z(4), row 1 takes z(5) to
                ' z(9), and so on.
                ListView1.Items(lin).SubItems(col).Text = z(index)
                index = index + 1
            Next
        Next
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim i, j As Integer
        Dim persoane As String
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numar curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        ' The uniqueness check is skipped when the number is unchanged, so the entry is never
        ' compared with itself. Rows that are not numbers are skipped.
        If bNrCrtUnice = True Then
            ' Checking IsNumeric here keeps the CInt conversions below from throwing on text such
            ' as letters.
            If Not IsNumeric(TextBox1.Text) Then
                TextBox1.Select()
                MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            If Not IsNumeric(frmFisUL.ListView1.SelectedItems(0).Text) OrElse CInt(frmFisUL.ListView1.SelectedItems(0).Text) <> CInt(TextBox1.Text) Then
                For i = 0 To frmFisUL.ListView1.Items.Count - 1
                    If IsNumeric(frmFisUL.ListView1.Items(i).Text) AndAlso CInt(TextBox1.Text) = CInt(frmFisUL.ListView1.Items(i).Text) Then
                        MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' The write-back to the parent row happens only after all validation has passed, so a
        ' rejected number leaves frmFisUL unchanged.
        frmFisUL.ListView1.SelectedItems(0).Text = TextBox1.Text
        frmFisUL.ListView1.SelectedItems(0).SubItems(1).Text = DateTimePicker1.Text
        frmFisUL.ListView1.SelectedItems(0).SubItems(2).Text = TextBox3.Text
        frmFisUL.ListView1.SelectedItems(0).SubItems(3).Text = TextBox4.Text
        frmFisUL.ListView1.SelectedItems(0).SubItems(4).Text = TextBox5.Text


        ' Rebuilds the subitem 5 encoding that Load parses: each cell of each row is followed by
        ' "|". With five columns and two rows, this gives ten fields and ten pipes.
        persoane = ""
        For i = 0 To ListView1.Items.Count - 1
            For j = 0 To ListView1.Columns.Count - 1
                persoane = persoane & ListView1.Items(i).SubItems(j).Text & "|"
            Next
        Next

        frmFisUL.ListView1.SelectedItems(0).SubItems(5).Text = persoane


        Me.Close()
    End Sub

    Private Sub butAzi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAzi.Click
        DateTimePicker1.Value = Today
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim raspuns As MsgBoxResult
        ' Clears only this form's controls. The parent row keeps its values unless Button7 is
        ' pressed afterwards.
        TextBox1.Text = ""
        DateTimePicker1.Value = Today
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""


        ' The child list is emptied only if the user confirms; answering No still leaves the
        ' fields above cleared.
        raspuns = MsgBox("Sunteti sigur cã doriti sã goliti si lista detaliilor lucrarii?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If raspuns = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Caps the child list at ten operations. The dialog is not opened once that count is
        ' reached.
        If ListView1.Items.Count = 10 Then
            MsgBox("Pe o fisã de urmãrire pot fi adãugate maxim 10 operatii!" + vbNewLine + "Pentru a adauga mai multe operatii, creati o nouã fisã de urmãrire!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddDetLucr_M.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o operatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModDetLucr_M.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim raspuns As MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o operatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' The confirmation names the operation by the text of its subitem 1.
        raspuns = MsgBox("Sunteti sigur cã doriti sã stergeti o operatia " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If raspuns = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o operatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' The same call that F2 makes in ListView1_KeyDown; Button4 and F3 pass False instead.
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o operatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, False)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim raspuns As MsgBoxResult
        ' The user is asked to confirm only when there are rows that would be lost. With an empty
        ' list, the dialog opens directly.
        If ListView1.Items.Count > 0 Then
            raspuns = MsgBox("Sunteti sigur cã doriti sã deschideti o nouã listã cu operatii? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If raspuns = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide listã operatii"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "LOP - Listã operatii|*.lop|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared before reading, so a file that fails to load leaves the list
                ' empty, with the error message shown.
                ListView1.Items.Clear()
                Dim objStreamReader As New BinaryFormatter()
                ' Every type named in the file goes through ListaOperatiiBinder. A type outside
                ' its list throws, which ends in the catch below.
                objStreamReader.Binder = New ListaOperatiiBinder()
                Using objFileStream = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' Deserialize returns Object. The late-bound ToArray on the stored ArrayList
                    ' produces a ListViewItem array for AddRange. The Using block closes the file
                    ' even when reading fails.
                    ListView1.Items.AddRange(objStreamReader.Deserialize(objFileStream).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã listã operatii"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "LOP - Listã operatii|*.lop|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim objStreamWriter As New BinaryFormatter()
                Using objFileStream As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    ' Copies the items into an ArrayList, which is the shape Button9 expects when
                    ' it reads the file back. FileMode.Create overwrites an existing file.
                    objStreamWriter.Serialize(objFileStream, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Stays Nothing until the first column click creates it, and is then reused for every later
    ''' sort.
    ''' </summary>
    Dim lvwColumnSorter As ListViewItemSorterClass

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If (lvwColumnSorter Is Nothing) Then
            ' Create an instance of a ListView column sorter.
            lvwColumnSorter = New ListViewItemSorterClass()
            ' Clearing the sorter on first use sends the code below into the assignment branch.
            ' Setting ListViewItemSorter makes the ListView sort right away.
            ListView1.ListViewItemSorter = Nothing
        End If
        lvwColumnSorter.CultureInfoName = "iv"

        lvwColumnSorter.Column = e.Column
        lvwColumnSorter.ColumnType = lvwColumnSorter.DetectColumnType(ListView1, e.Column)
        lvwColumnSorter.CompareMethod = CompareMethod.Binary
        lvwColumnSorter.CompareFromLeftToDiff = False
        ' Called on every click, including the first, before any sort runs.
        lvwColumnSorter.InvertSortOrder()
        If (ListView1.ListViewItemSorter Is Nothing) Then
            ' Assign the ListView to the ListViewColumnSorter... performs a sort.
            ListView1.ListViewItemSorter = lvwColumnSorter
        Else
            ' Sort ListView again using the existing sorter
            ListView1.Sort()
        End If
        ' The sorter's SortOrder is used as the column's image key, so the header shows the image
        ' stored under that key.
        ListView1.Columns(e.Column).ImageKey = lvwColumnSorter.SortOrder
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModDetLucr_M.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim raspuns As MsgBoxResult
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                MoveListViewItem(Me.ListView1, False)
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o operatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                raspuns = MsgBox("Sunteti sigur cã doriti sã stergeti o operatia " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If raspuns = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
        End Select
    End Sub

    ' Allows only the types that a saved list of operations contains.
    Private Class ListaOperatiiBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Resolves a type only when its name matches one of the listed names. The "ListViewItem+"
        ''' prefix also admits types nested inside ListViewItem. GetType with True throws if the
        ''' name cannot be resolved in the given assembly.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            If typeName = "System.Collections.ArrayList" _
                OrElse typeName = "System.Windows.Forms.ListViewItem" _
                OrElse typeName.StartsWith("System.Windows.Forms.ListViewItem+", StringComparison.Ordinal) _
                OrElse typeName = "System.Drawing.Color" _
                OrElse typeName = "System.Drawing.Font" _
                OrElse typeName = "System.Drawing.FontStyle" _
                OrElse typeName = "System.Drawing.GraphicsUnit" Then
                Return Type.GetType(typeName & ", " & assemblyName, True)
            End If
            ' Any other type name stops deserialization here. Button9 then shows its error
            ' message, with the list already cleared.
            Throw New SerializationException("Tip nepermis in fisier: " & typeName)
        End Function
    End Class

End Class
