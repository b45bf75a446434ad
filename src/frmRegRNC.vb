''' <summary>
''' Keeps a register of nonconformity reports as rows in ListView1, which toolbar, menu and key
''' handlers edit, reorder, search, chart and export. New and changed rows come from the dialogs
''' frmAddRegRNC and frmModRegRNC, and rows are moved with GeneralProc.MoveListViewItem. Register
''' files are written by serializing an ArrayList of the rows with BinaryFormatter. They are read
''' back through the nested RegistruBinder, which resolves only a fixed list of type names. Column
''' widths are restored on load and saved on confirmed close when GeneralProc.bSaveColumnSize is
''' set, and recomputed on every resize when GeneralProc.bAutoSizeCol is set. The two chart handlers
''' leave their distinct column-1 suffixes in ListBox1 and a chart-type flag in Grafice.bGraphType
''' before opening frmRegRNCStat.
''' </summary>
Public Class frmRegRNC

    ''' <summary>
    ''' Column sorter, created on the first header click and reused for the rest of the form's life,
    ''' so every later click changes the same object.
    ''' </summary>
    Dim cr As ListViewItemSorterClass

    Private Sub frmRegRNC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim msg As MsgBoxResult
        ' The question box only offers Yes or No, so exactly one of the two branches below runs.
        msg = MsgBox("Sunteti sigur cã doriti sã închideti registru evidentã rapoarte de neconformitate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "isoAssist")

        If msg = MsgBoxResult.Yes Then

            ' Widths are saved only on a confirmed close and only when the option is on;
            ' cancelling the close saves nothing.
            If GeneralProc.bSaveColumnSize Then

                ' The six keys written here are the same keys frmRegRNC_Load reads, one per column
                ' index 0 to 5; renaming or reordering a column means changing both lists.
                Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)
                appSettings.SaveSetting("RegRNCNrCrt", ListView1.Columns(0).Width)
                appSettings.SaveSetting("RegRNCData", ListView1.Columns(1).Width)
                appSettings.SaveSetting("RegRNCProd", ListView1.Columns(2).Width)
                appSettings.SaveSetting("RegRNCNeconf", ListView1.Columns(3).Width)
                appSettings.SaveSetting("RegRNCCorectia", ListView1.Columns(4).Width)
                appSettings.SaveSetting("RegRNCObs", ListView1.Columns(5).Width)

            End If

            Me.Dispose()
        ElseIf msg = MsgBoxResult.No Then
            ' Cancelling keeps the form and its unsaved rows open; this is also the path taken by
            ' ToolStripButton1, which only calls Close.
            e.Cancel = True
        End If

    End Sub

    Private Sub frmRegRNC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Reads the live modifier state through Control.ModifierKeys rather than the event's
        ' flags, so Ctrl+A opens the add dialog.
        If (Control.ModifierKeys And Keys.Control) > 0 And e.KeyCode = Keys.A Then
            frmAddRegRNC.ShowDialog()
        End If

    End Sub

    Private Sub frmRegRNC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any rows left from an earlier showing are dropped; a register is only refilled through
        ' the open or append menu items.
        ListView1.Items.Clear()

        If GeneralProc.bSaveColumnSize Then

            Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)
            ' An empty stored value means no width was saved yet, so the fixed default is used;
            ' otherwise the stored string is converted to the integer width. Defaults are 50, 70,
            ' 116, 116, 116 and 115.
            If appSettings.GetSetting("RegRNCNrCrt") = "" Then ListView1.Columns(0).Width = 50 Else ListView1.Columns(0).Width = appSettings.GetSetting("RegRNCNrCrt")
            If appSettings.GetSetting("RegRNCData") = "" Then ListView1.Columns(1).Width = 70 Else ListView1.Columns(1).Width = appSettings.GetSetting("RegRNCData")
            If appSettings.GetSetting("RegRNCProd") = "" Then ListView1.Columns(2).Width = 116 Else ListView1.Columns(2).Width = appSettings.GetSetting("RegRNCProd")
            If appSettings.GetSetting("RegRNCNeconf") = "" Then ListView1.Columns(3).Width = 116 Else ListView1.Columns(3).Width = appSettings.GetSetting("RegRNCNeconf")
            If appSettings.GetSetting("RegRNCCorectia") = "" Then ListView1.Columns(4).Width = 116 Else ListView1.Columns(4).Width = appSettings.GetSetting("RegRNCCorectia")
            If appSettings.GetSetting("RegRNCObs") = "" Then ListView1.Columns(5).Width = 115 Else ListView1.Columns(5).Width = appSettings.GetSetting("RegRNCObs")

        End If

    End Sub

    Private Sub frmRegRNC_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The list is sized from the form's outer size, leaving a fixed 32-pixel margin in width
        ' and an 81-pixel margin in height for the frame and the toolstrip.
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        ' Columns 0 and 1 get fixed widths, and the other four scale from a 640-pixel base: at
        ' width 640 each formula gives its base (116 or 115). At width 1280 column 2 gets 232 +
        ' (934 - 467) / 6 = 309.83, and column 5 gets 230 + (936 - 468) / 6 = 308. The Double
        ' results are converted to the Integer widths when assigned.
        If GeneralProc.bAutoSizeCol Then
            ListView1.Columns(0).Width = 45
            ListView1.Columns(1).Width = 70
            ListView1.Columns(2).Width = (ListView1.Width * 116 / 640) + ((ListView1.Width * 467 / 640) - 467) / 6
            ListView1.Columns(3).Width = (ListView1.Width * 116 / 640) + ((ListView1.Width * 467 / 640) - 467) / 6
            ListView1.Columns(4).Width = (ListView1.Width * 116 / 640) + ((ListView1.Width * 467 / 640) - 467) / 6
            ListView1.Columns(5).Width = (ListView1.Width * 115 / 640) + ((ListView1.Width * 468 / 640) - 468) / 6
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Clearing ListViewItemSorter on first use forces the branch below to assign the sorter,
        ' and assigning it sorts the list at once; on later clicks the same sorter is re-sorted
        ' with Sort.
        If cr Is Nothing Then
            cr = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If

        ' All sort options are set again on every click, because the clicked column can differ
        ' from the last one and its type is detected anew from the current rows.
        cr.CultureInfoName = "iv"

        cr.Column = e.Column
        cr.ColumnType = cr.DetectColumnType(ListView1, e.Column)
        cr.CompareMethod = CompareMethod.Binary
        cr.CompareFromLeftToDiff = False

        ' Called on every click, including the first click on a column different from the one
        ' sorted before.
        cr.InvertSortOrder()

        ' Perform the sort with these new sort options.
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Once assigned, the sorter stays on the list, so the ListView also applies it to rows
            ' added later by the open and append handlers.
            ListView1.ListViewItemSorter = cr
        Else
            ListView1.Sort()
        End If

        ' The header image is chosen by key from the sorter's order converted to a string, so the
        ' header's image list needs entries under those keys.
        ListView1.Columns(e.Column).ImageKey = CType(cr.SortOrder, String)


    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModRegRNC.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim msg As MsgBoxResult

        ' F2 and F3 move the selection with the same calls as ToolStripButton9 and
        ' ToolStripButton10, but without their empty and selection checks.
        Select Case e.KeyCode
            Case Keys.F2
                GeneralProc.MoveListViewItem(ListView1, True)
            Case Keys.F3
                GeneralProc.MoveListViewItem(ListView1, False)
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati un raport de neconformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                ' The confirmation names the row by its first column and its column-1 text. Only
                ' the first selected row is removed, even if several are selected.
                msg = MsgBox("Sunteti sigur cã doriti sã stergeti raportul de neconformitate numãrul " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If msg = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
        End Select

    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim menuOrigin As New Point

        ' The click position is relative to the list, but the menu is placed relative to the form,
        ' so a fixed offset of 15 by 45 pixels shifts it toward the list's place in the form.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            menuOrigin.X = e.X + 15
            menuOrigin.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, menuOrigin)
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Opens the edit dialog without the empty-register and selection checks that
        ' ToolStripButton7 makes.
        frmModRegRNC.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim msg As MsgBoxResult

        ' There is no separate empty-register check here, because an empty list has no selection
        ' and this message covers that case too.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un raport de neconformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        msg = MsgBox("Sunteti sigur cã doriti sã stergeti raportul de neconformitate numãrul " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If msg = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If

    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        GeneralProc.MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        GeneralProc.MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim msg As MsgBoxResult

        ' Clearing only empties the list; nothing is written, and no file name is remembered for a
        ' later save.
        msg = MsgBox("Sunteti sigur cã doriti sã creati un nou registru evidentã rapoarte de neconformitate? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "isoAssist")
        If msg = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim msg As MsgBoxResult

        ' Confirmation is asked only when there are rows to lose; an empty register goes straight
        ' to the file dialog.
        If ListView1.Items.Count > 0 Then
            msg = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru evidentã rapoarte de neconformitate? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "isoAssist")
            If msg = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru evidentã rapoarte de neconformitate"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "ERN - Registru evidentã rapoarte de neconformitate|*.ern|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared before reading, so a file that fails to open or to
                ' deserialize leaves the register empty rather than unchanged.
                ListView1.Items.Clear()
                Dim mBinary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder must be set before Deserialize; any type name it rejects aborts the
                ' read with an exception that ends in the error message below.
                mBinary.Binder = New RegistruBinder()
                Using mFile = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ' The file holds the ArrayList written by the save handler, so the
                    ' deserialized object is turned into a ListViewItem array with
                    ' ArrayList.ToArray before it is added.
                    ListView1.Items.AddRange(mBinary.Deserialize(mFile).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", _
                                "Eroare la deschidere", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        ' Same read path as the open handler, but existing rows are kept and the file's rows are
        ' appended after them, with no confirmation asked.
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru evidentã rapoarte de neconformitate"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "ERN - Registru evidentã rapoarte de neconformitate|*.ern|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim mBinary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                mBinary.Binder = New RegistruBinder()
                Using mFile = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ' AddRange runs only after Deserialize has returned, so a failed read leaves
                    ' the current rows untouched.
                    ListView1.Items.AddRange(mBinary.Deserialize(mFile).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", _
                                "Eroare la deschidere", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru evidentã rapoarte de neconformitate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "ERN - Registru evidentã rapoarte de neconformitate|*.ern|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim mBinary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Using mFile As New IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create)
                    ' Copying Items into a new ArrayList gives the formatter one serializable
                    ' object, and it is the shape the open and append handlers expect.
                    ' FileMode.Create overwrites an existing file of the same name.
                    mBinary.Serialize(mFile, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", _
                                "Eroare la salvare", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru evidentã rapoarte de neconformitate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Only a name ending in ".html" or ".txt", in any case, is exported. Any other ending
                ' writes nothing and shows no message.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ' Each export gets the file name, the whole list and a fixed title, so the
                    ' exported columns and rows match the list as it is shown, in its current sort
                    ' order.
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Registru evidentã rapoarte de neconformitate")
                End If
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Registru evidentã rapoarte de neconformitate")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", _
                                "Eroare la export", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddRegRNC.ShowDialog()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' The same two guards (register not empty, then a row selected) come before the edit,
        ' delete and move buttons; the empty check is made first so its message takes priority.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un raport de neconformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModRegRNC.ShowDialog()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim msg As MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un raport de neconformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' As in the Delete key path, the message shows the first selected row's first and column-1
        ' texts, and only that row is removed.
        msg = MsgBox("Sunteti sigur cã doriti sã stergeti raportul de neconformitate numãrul " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If msg = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un raport de neconformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        GeneralProc.MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un raport de neconformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        GeneralProc.MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close raises FormClosing, so the user still gets the confirmation and the column widths
        ' are still saved there.
        Me.Close()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmRegRNCTip.ShowDialog()
    End Sub

    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Builds in ListBox1 the distinct values of the last four characters of every row's
        ' column-1 text. Rows whose texts end in 2007, 2008 and 2007 give two entries, 2007 and
        ' 2008.
        ListBox1.Items.Clear()
        Dim isNewTitle As Boolean = False
        Dim itemTitle As String
        Dim strItem As String
        Dim counterI As Integer
        Dim counterJ As Integer
        ' The first row's value is added before the loop so the inner loop always has an entry to
        ' compare against; row 0 then matches it and is not added twice.
        itemTitle = Microsoft.VisualBasic.Right(ListView1.Items.Item(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(itemTitle)
        For counterI = 0 To ListView1.Items.Count - 1
            isNewTitle = False
            itemTitle = Microsoft.VisualBasic.Right(ListView1.Items.Item(counterI).SubItems(1).Text, 4)
            ' The flag ends True only when no existing entry equals the value: a match sets it
            ' False and leaves the loop at once.
            For counterJ = 0 To ListBox1.Items.Count - 1
                strItem = ListBox1.Items(counterJ).ToString
                If itemTitle <> strItem Then
                    isNewTitle = True
                Else
                    isNewTitle = False
                    Exit For
                End If
            Next counterJ
            If isNewTitle Then
                ListBox1.Items.Add(itemTitle).ToString()
            End If
        Next counterI
        ' Sorting is by string order, which for four-character values of equal length orders them
        ' as their text reads. Sorted stays True, so later calls also keep the entries sorted as
        ' they are added.
        ListBox1.Sorted = True
        ' True selects the histogram; the statistics dialog is opened only after the flag and
        ' ListBox1 are both ready.
        Grafice.bGraphType = True
        frmRegRNCStat.ShowDialog()
    End Sub

    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Same collection of distinct column-1 suffixes as the histogram handler; only the chart
        ' flag set below differs.
        ListBox1.Items.Clear()
        Dim isNewTitle As Boolean = False
        Dim itemTitle As String
        Dim strItem As String
        Dim counterI As Integer
        Dim counterJ As Integer
        itemTitle = Microsoft.VisualBasic.Right(ListView1.Items.Item(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(itemTitle)
        For counterI = 0 To ListView1.Items.Count - 1
            isNewTitle = False
            itemTitle = Microsoft.VisualBasic.Right(ListView1.Items.Item(counterI).SubItems(1).Text, 4)
            For counterJ = 0 To ListBox1.Items.Count - 1
                strItem = ListBox1.Items(counterJ).ToString
                If itemTitle <> strItem Then
                    isNewTitle = True
                Else
                    isNewTitle = False
                    Exit For
                End If
            Next counterJ
            If isNewTitle Then
                ListBox1.Items.Add(itemTitle).ToString()
            End If
        Next counterI
        ListBox1.Sorted = True
        ' False selects the pie chart for the statistics dialog.
        Grafice.bGraphType = False
        frmRegRNCStat.ShowDialog()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Search is offered only when the register has rows; the search dialog itself decides what
        ' it matches.
        frmRegRNCCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1's HelpNamespace, with the form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    ''' <summary>
    ''' Resolves type names during deserialization of a register file, returning a type only if its
    ''' name is listed and it is found in one of three loaded assemblies. Any other name throws.
    ''' </summary>
    Friend NotInheritable Class RegistruBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Names must match exactly, case included, the full type names the formatter writes;
        ''' nested types use the "+" form, as in ListViewItem+ListViewSubItem.
        ''' </summary>
        Private Shared ReadOnly tipuriPermise As String() = { _
            "System.Collections.ArrayList", _
            "System.Object[]", _
            "System.Windows.Forms.ListViewItem", _
            "System.Windows.Forms.ListViewItem+ListViewSubItem", _
            "System.Windows.Forms.ListViewItem+ListViewSubItem+SubItemStyle", _
            "System.Windows.Forms.ListViewGroup", _
            "System.Windows.Forms.HorizontalAlignment", _
            "System.Drawing.Color", _
            "System.Drawing.Font", _
            "System.Drawing.FontStyle", _
            "System.Drawing.GraphicsUnit"}

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            If Array.IndexOf(tipuriPermise, typeName) >= 0 Then
                ' Only the simple assembly name is compared, so version, culture and key token in
                ' the stored name are ignored. For example, "System.Drawing, Version=..." reduces
                ' to "System.Drawing".
                Dim numeAsamblare As String = New System.Reflection.AssemblyName(assemblyName).Name
                ' The candidates are the assemblies that hold Object, ListViewItem and Color as
                ' loaded by the running program, so types always come from those copies.
                For Each asm As System.Reflection.Assembly In New System.Reflection.Assembly() {GetType(Object).Assembly, GetType(ListViewItem).Assembly, GetType(Color).Assembly}
                    If asm.GetName().Name = numeAsamblare Then
                        ' A listed name paired with the wrong assembly (for example Color claimed
                        ' from the Object assembly) finds that assembly but gets Nothing here, and
                        ' falls through to the exception.
                        Dim t As Type = asm.GetType(typeName)
                        If t IsNot Nothing Then Return t
                    End If
                Next
            End If
            ' The exception carries the rejected type name. Deserialize propagates it, and the
            ' open and append handlers show their generic error message.
            Throw New System.Runtime.Serialization.SerializationException(typeName)
        End Function
    End Class
End Class
