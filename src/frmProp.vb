Option Explicit On
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Public Class frmProp

    ''' <summary>
    ''' Asks for confirmation before the window closes. Yes saves the six column widths if
    ''' bSaveColumnSize is on, then disposes the form. No sets e.Cancel to keep the form open. The
    ''' setting keys must stay identical to the ones frmProp_Load reads, or saved widths are never
    ''' restored.
    ''' </summary>
    Private Sub frmProp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ans As MsgBoxResult

        ans = MsgBox("Sunteti sigur cã doriti sã închideti tabelul centralizator cu propuneri?", _
        vbQuestion + vbYesNo, "isoAssist")

        If ans = vbYes Then
            ' Widths are written in column order 0 to 5, under the same keys and column indexes
            ' that frmProp_Load uses, so the pairs must be edited together.
            If bSaveColumnSize = True Then
                Dim AppSets As New AppSettings(AppSettings.Config.PrivateFile)
                AppSets.SaveSetting("TabPropNrCrt", ListView1.Columns(0).Width)
                AppSets.SaveSetting("TabPropDataPrim", ListView1.Columns(1).Width)
                AppSets.SaveSetting("TabPropCont", ListView1.Columns(2).Width)
                AppSets.SaveSetting("TabPropPersProp", ListView1.Columns(3).Width)
                AppSets.SaveSetting("TabPropModFin", ListView1.Columns(4).Width)
                AppSets.SaveSetting("TabPropDataRasp", ListView1.Columns(5).Width)
            End If
            Me.Dispose()
        ElseIf ans = vbNo Then
            ' Only Yes and No are offered, so every answer other than Yes ends here and the table
            ' stays on screen.
            e.Cancel = True     'Form will not close
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+A opens the add dialog. Control.ModifierKeys reads the live keyboard state instead of
    ''' e.Modifiers, and masking with Keys.Control lets Ctrl+Shift+A match too.
    ''' </summary>
    Private Sub frmProp_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Determine key press.
        If (Control.ModifierKeys And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then
                Call frmAddProp.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts with an empty table and, when bSaveColumnSize is on, restores each column width from
    ''' the private settings file. An empty stored value falls back to a default width. The defaults
    ''' 45, 70, 150, 110, 138 and 70 are the same numerators frmProp_Resize uses for proportional
    ''' sizing.
    ''' </summary>
    Private Sub frmProp_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.Items.Clear()

        If bSaveColumnSize = True Then
            Dim AppSets As New AppSettings(AppSettings.Config.PrivateFile)
            If AppSets.GetSetting("TabPropNrCrt") = "" Then
                ListView1.Columns(0).Width = 45
            Else
                ' GetSetting returns text, and the implicit conversion turns it into the Integer
                ' width. A stored "60" gives a 60-pixel column.
                ListView1.Columns(0).Width = AppSets.GetSetting("TabPropNrCrt")
            End If

            If AppSets.GetSetting("TabPropDataPrim") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = AppSets.GetSetting("TabPropDataPrim")
            End If

            If AppSets.GetSetting("TabPropCont") = "" Then
                ListView1.Columns(2).Width = 150
            Else
                ListView1.Columns(2).Width = AppSets.GetSetting("TabPropCont")
            End If

            If AppSets.GetSetting("TabPropPersProp") = "" Then
                ListView1.Columns(3).Width = 110
            Else
                ListView1.Columns(3).Width = AppSets.GetSetting("TabPropPersProp")
            End If

            If AppSets.GetSetting("TabPropModFin") = "" Then
                ListView1.Columns(4).Width = 138
            Else
                ListView1.Columns(4).Width = AppSets.GetSetting("TabPropModFin")
            End If

            If AppSets.GetSetting("TabPropDataRasp") = "" Then
                ListView1.Columns(5).Width = 70
            Else
                ListView1.Columns(5).Width = AppSets.GetSetting("TabPropDataRasp")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list filling the form minus a fixed margin of 32 pixels in width and 81 in height.
    ''' When bAutoSizeCol is on, it splits the list width among the columns in the ratio
    ''' 45:70:150:110:138:70 over 608.
    ''' </summary>
    Private Sub frmProp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81

        If bAutoSizeCol = True Then
            ' The numerators add up to 583, so the columns take about 96% of the list width and
            ' leave a strip unused. For a 1216-pixel list, column 0 becomes 1216*45/608 = 90 and
            ' column 2 becomes 300. Fractional results are rounded on assignment to the Integer
            ' width.
            ListView1.Columns(0).Width = ListView1.Width * 45 / 608
            ListView1.Columns(1).Width = ListView1.Width * 70 / 608
            ListView1.Columns(2).Width = ListView1.Width * 150 / 608
            ListView1.Columns(3).Width = ListView1.Width * 110 / 608
            ListView1.Columns(4).Width = ListView1.Width * 138 / 608
            ListView1.Columns(5).Width = ListView1.Width * 70 / 608
        End If
    End Sub

    ''' <summary>
    ''' A single sorter shared by all columns and kept between clicks, so the sort direction it
    ''' holds carries over from one header click to the next.
    ''' </summary>
    Private cb As ListViewItemSorterClass

    ''' <summary>
    ''' Sorts the list by the clicked column, flipping the direction on each click, and shows the
    ''' direction in the header image.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        'Create the sorter class only when the user clicks a column heading.
        If cb Is Nothing Then
            ' On first use the current sorter is cleared so that the check below assigns cb.
            ' Assigning ListViewItemSorter makes the ListView sort immediately.
            cb = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If

        'Use the same sorter object unless a new one is specified.
        cb.CultureInfoName = "iv"

        cb.Column = e.Column
        ' The column type is detected again on every click, because each column can hold different
        ' kinds of values.
        cb.ColumnType = cb.DetectColumnType( _
        ListView1, e.Column)
        cb.CompareMethod = CompareMethod.Binary
        cb.CompareFromLeftToDiff = False

        'Invert the sort order flag when the user clicks
        'a column heading.
        cb.InvertSortOrder()

        'Perform the sort.
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Only the first click goes through this assignment. Later clicks find cb already
            ' installed and call Sort explicitly.
            ListView1.ListViewItemSorter = cb
        Else
            ListView1.Sort()
        End If

        'Change the sort order arrow image.
        ListView1.Columns(e.Column).ImageKey = cb.SortOrder
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens the modify dialog directly, without the empty-table and
    ''' selection checks that ToolStripButton7 makes first.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModProp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the table: F2 and F3 call MoveListViewItem with True and False. These
    ''' are the same calls as ToolStripMenuItem3/4 and ToolStripButton9/10. Delete removes the
    ''' selected row after confirmation.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim ans As MsgBoxResult

        Select Case e.KeyCode
            Case Keys.F2
                Call MoveListViewItem(ListView1, True)
            Case Keys.F3
                Call MoveListViewItem(ListView1, False)
            Case Keys.Delete
                ' Both guards run before SelectedItems(0) is read, so the confirmation text never
                ' indexes an empty selection.
                If ListView1.Items.Count = 0 Then
                    MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
                    Exit Sub
                End If

                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o propunere mai întâi!", vbExclamation + vbOKOnly, "Atentie!")
                    Exit Sub
                End If

                ' The prompt quotes the row's first-column text and the text of the second column
                ' so the user can see which entry goes. Only the first selected row is removed,
                ' even when several are selected.
                ans = MsgBox("Sunteti sigur cã doriti sã stergeti propunerea nr. " & ListView1.SelectedItems(0).Text & _
                    ", primitã în data " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", vbQuestion + vbYesNo, "Sterge")

                If ans = vbYes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens the context menu on a right-click. e.X and e.Y are relative to the list, while Show
    ''' takes a point relative to the form, so the point is shifted by 15 and 45 pixels.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim Location As Point

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Location.X = e.X + 15
            Location.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, Location)
        End If
    End Sub

    ''' <summary>
    ''' Context-menu entry for modifying the current row. Like the double-click, it opens the dialog
    ''' without checks.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModProp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Context-menu delete. There is no empty-table check here, but an empty table cannot have a
    ''' selection, so the selection guard covers that case too.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim ans As MsgBoxResult

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o propunere mai întâi!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        ans = MsgBox("Sunteti sigur cã doriti sã stergeti propunerea nr. " & ListView1.SelectedItems(0).Text & _
            ", primitã în data " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", vbQuestion + vbYesNo, "Sterge")

        If ans = vbYes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Call MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Starts a new table by clearing every row after confirmation. Nothing is saved first.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ans As MsgBoxResult

        ans = MsgBox("Sunteti sigur cã doriti sã creati un nou tabel centralizator cu propuneri? Datele din tabelul curent se vor pierde!", vbQuestion + vbYesNo, "isoAssist")

        If ans = vbYes Then
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the table with rows read from a .tcp file. The confirmation appears only when rows
    ''' would be lost. The file is expected to hold the ArrayList of ListViewItem objects that
    ''' SalveazãToolStripMenuItem_Click writes with BinaryFormatter.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim ans As MsgBoxResult

        If ListView1.Items.Count > 0 Then
            ans = MsgBox("Sunteti sigur cã doriti sã deschideti un nou tabel centralizator cu propuneri? Datele din tabelul curent se vor pierde!", vbQuestion + vbYesNo, "isoAssist")
            If ans = vbNo Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide tabel centralizator cu propuneri"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "TCP – Tabel centralizator cu propuneri|*.tcp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The rows are cleared before reading. If opening or deserializing then fails, the
                ' table stays empty and only the error box is shown.
                ListView1.Items.Clear()
                Dim bf As New BinaryFormatter
                ' The binder is set before Deserialize because BinaryFormatter consults it while
                ' resolving each type named in the stream.
                bf.Binder = New frmRegRNC.RegistruBinder()
                Using fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' The deserialized object is used late-bound: ToArray on the ArrayList yields
                    ' a ListViewItem array that AddRange appends in file order.
                    ListView1.Items.AddRange(bf.Deserialize(fs).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Hand, _
                        MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same file format and reading steps as DeschideToolStripMenuItem_Click, but existing rows are
    ''' kept and the file's rows are appended after them. Adding the same file twice duplicates its
    ''' rows.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã tabel centralizator cu propuneri"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "TCP – Tabel centralizator cu propuneri|*.tcp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim bf As New BinaryFormatter
                bf.Binder = New frmRegRNC.RegistruBinder()
                Using fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ListView1.Items.AddRange(bf.Deserialize(fs).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Hand, _
                        MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves all rows to a .tcp file in BinaryFormatter format, the same format the open and append
    ''' handlers read back. FileMode.Create overwrites an existing file of that name.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã tabel centralizator cu propuneri"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "TCP – Tabel centralizator cu propuneri|*.tcp|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim bf As New BinaryFormatter
                Using fs As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    ' Wrapping ListView1.Items in an ArrayList gives a serializable collection of
                    ' the ListViewItem objects, in display order.
                    bf.Serialize(fs, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Hand, _
                        MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the table through ExportaHTML or ExportaTXT, chosen by the file name's extension
    ''' compared without regard to case. A name ending in neither .html nor .txt writes nothing and
    ''' shows no error.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã tabel centralizator cu propuneri"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The last 5 characters are compared for .html and the last 4 for .txt. A name
                ' like "raport.HTML" matches the first test only.
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    Call ExportaHTML(SaveFileDialog1.FileName, ListView1, "Tabel centralizator cu propuneri")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    Call ExportaTXT(SaveFileDialog1.FileName, ListView1, "Tabel centralizator cu propuneri")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Hand, _
                        MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddProp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the modify dialog only when the table has rows and one of them is selected, so the
    ''' dialog always has a row to work on.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o propunere mai întâi!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        frmModProp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toolbar delete with the same checks, prompt and removal of the first selected row as the
    ''' Delete key in ListView1_KeyDown.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim ans As MsgBoxResult

        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o propunere mai întâi!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        ans = MsgBox("Sunteti sigur cã doriti sã stergeti propunerea nr. " & ListView1.SelectedItems(0).Text & _
            ", primitã în data " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", vbQuestion + vbYesNo, "Sterge")

        If ans = vbYes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    ''' <summary>
    ''' Toolbar move with True, guarded so that MoveListViewItem is only reached with a non-empty
    ''' table and a selection. lv refers to the same ListView object as ListView1.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Dim lv As ListView

        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o propunere mai întâi!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        lv = ListView1
        Call MoveListViewItem(lv, True)
        ListView1 = lv
    End Sub

    ''' <summary>
    ''' Toolbar move with False and the same guards as ToolStripButton9.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Dim lv As ListView

        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o propunere mai întâi!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        lv = ListView1
        Call MoveListViewItem(lv, False)
        ListView1 = lv
    End Sub

    ''' <summary>
    ''' Opens frmPropTipOpt only for a non-empty table.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        frmPropTipOpt.ShowDialog()
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so the confirmation and width saving in frmProp_FormClosing still
    ''' apply.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills ListBox1 with each distinct year found in the second column, then sets bGraphType to 1
    ''' and shows frmPropStat. PieToolStripMenuItem_Click repeats these steps with bGraphType 0, so
    ''' changes to the year logic must be made in both.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        Dim nk As Integer
        Dim k As Integer
        Dim an As String
        Dim an1 As String
        Dim NewYear As Boolean

        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        ListBox1.Items.Clear()
        NewYear = 0

        ' The year is taken as the last four characters of the second column's text. The first
        ' row's year is added before the loop so that the inner comparison always has at least one
        ' entry.
        an = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(an)

        For nk = 0 To ListView1.Items.Count - 1
            NewYear = False
            an = Strings.Right(ListView1.Items(nk).SubItems(1).Text, 4)

            ' NewYear ends True only if no existing entry equals an: a match sets it False and
            ' leaves the loop. Row 0 always matches the entry added above. With three rows sharing
            ' their last four characters, ListBox1 ends with a single entry.
            For k = 0 To ListBox1.Items.Count - 1
                an1 = ListBox1.Items(k).ToString
                If an <> an1 Then
                    NewYear = True
                Else
                    NewYear = False
                    Exit For
                End If
            Next k

            If NewYear = True Then
                ListBox1.Items.Add(an).ToString()
            End If
        Next nk

        ' Sorting is turned on after filling. Four-digit year strings sort alphabetically in
        ' numeric order, so the list reads from oldest to newest.
        ListBox1.Sorted = True

        bGraphType = 1

        frmPropStat.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same distinct-year collection as HistogramaToolStripMenuItem_Click, but bGraphType is set to
    ''' 0 before frmPropStat is shown.
    ''' </summary>
    Private Sub PieToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        Dim nk As Integer
        Dim k As Integer
        Dim an As String
        Dim an1 As String
        Dim NewYear As Boolean

        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        ListBox1.Items.Clear()
        NewYear = 0

        an = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(an)

        For nk = 0 To ListView1.Items.Count - 1
            NewYear = False
            ' Text shorter than four characters is returned whole by Strings.Right, so it becomes
            ' its own entry.
            an = Strings.Right(ListView1.Items(nk).SubItems(1).Text, 4)

            For k = 0 To ListBox1.Items.Count - 1
                an1 = ListBox1.Items(k).ToString
                If an <> an1 Then
                    NewYear = True
                Else
                    NewYear = False
                    Exit For
                End If
            Next k

            If NewYear = True Then
                ListBox1.Items.Add(an).ToString()
            End If
        Next nk

        ' Sorted is set only after all years are added, so the Items(k) scan above walks the list
        ' in insertion order.
        ListBox1.Sorted = True

        bGraphType = 0

        frmPropStat.ShowDialog()
    End Sub

    ''' <summary>
    ''' The search form opens only when there are rows to search.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Tabelul este gol!", vbExclamation + vbOKOnly, "Atentie!")
            Exit Sub
        End If

        frmPropCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as the
        ' parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

End Class
