Option Explicit On
Public Class frmRegCon
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sorter kept for the form's lifetime so the settings from one header click carry into the
    ''' next; it stays Nothing until the first click.
    ''' </summary>
    Private ck As ListViewItemSorterClass

    ''' <summary>
    ''' Every close attempt asks for confirmation, including the toolbar button that calls Close. On
    ''' Yes, the seven column widths are written under the same keys that frmRegCon_Load reads back,
    ''' but only when the global bSaveColumnSize flag is set. On No, setting e.Cancel keeps the form
    ''' open. A Yes/No box returns only those two results, so no other branch is needed.
    ''' </summary>
    Private Sub frmRegCon_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim msgRespon As MsgBoxResult
        msgRespon = MsgBox("Sunteti sigur cã doriti sã închideti registrul contracte?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If msgRespon = MsgBoxResult.Yes Then
            If bSaveColumnSize = True Then
                Dim mygSettings As AppSettings = New AppSettings(AppSettings.Config.PrivateFile)
                ' Widths are stored as text and Load converts them back with CInt, so each key
                ' here must stay identical to the one read in Load.
                mygSettings.SaveSetting("RegConColNrConSize", CStr(ListView1.Columns(0).Width))
                mygSettings.SaveSetting("RegConColData", CStr(ListView1.Columns(1).Width))
                mygSettings.SaveSetting("RegConColSoc", CStr(ListView1.Columns(2).Width))
                mygSettings.SaveSetting("RegConColDesc", CStr(ListView1.Columns(3).Width))
                mygSettings.SaveSetting("RegConColFaza", CStr(ListView1.Columns(4).Width))
                mygSettings.SaveSetting("RegConColTerm", CStr(ListView1.Columns(5).Width))
                mygSettings.SaveSetting("RegConColObs", CStr(ListView1.Columns(6).Width))
            End If
            Me.Dispose()
        ElseIf msgRespon = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmRegCon_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Fixed margins of 32 pixels across and 81 down keep the list view following the form's
        ' size.
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        ' When the global bAutoSizeCol flag is on, each column is scaled from its width on a
        ' 640-pixel-wide form, so the proportions hold. For example, at a width of 800 the first
        ' column becomes CInt(800 * 45 / 640) = CInt(56.25) = 56. The seven base widths add up to
        ' 583, so part of the width stays free of columns.
        If bAutoSizeCol = True Then
            ' Schimba latimea coloanelor
            ' Latimi la rezolutia 640 x 480
            ListView1.Columns(0).Width = CInt((Me.Width * 45) / 640) ' 45
            ListView1.Columns(1).Width = CInt((Me.Width * 70) / 640) ' 70
            ListView1.Columns(2).Width = CInt((Me.Width * 95) / 640) ' 95
            ListView1.Columns(3).Width = CInt((Me.Width * 95) / 640) ' 95
            ListView1.Columns(4).Width = CInt((Me.Width * 90) / 640) ' 90
            ListView1.Columns(5).Width = CInt((Me.Width * 90) / 640) ' 90
            ListView1.Columns(6).Width = CInt((Me.Width * 98) / 640) ' 98
        End If
    End Sub
    ''' <summary>
    ''' Each header click points the shared sorter at the clicked column and recomputes its
    ''' ColumnType through DetectColumnType for that column. It then calls InvertSortOrder and sorts
    ''' the list. The resulting order is shown as an image on the clicked header.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Determine whether the sorter is null. If so, create
        ' a new sorter and pass it the ListView's current
        ' sorting column and sorting order.
        If ck Is Nothing Then
            ' On the first click the list's sorter is also cleared, so the check below sees
            ' Nothing and assigns the new sorter instead of calling Sort with a different one.
            ck = New ListViewItemSorterClass()
            ListView1.ListViewItemSorter = Nothing
        End If
        ' Specify the sort order based on the current
        ' sort order and the clicked column.

        With ck
            .CultureInfoName = "iv"
            .Column = e.Column
            .ColumnType = .DetectColumnType(ListView1, e.Column)
            .CompareMethod = CompareMethod.Binary
            .CompareFromLeftToDiff = False
            ' InvertSortOrder is called on every click, whether or not the clicked column changed
            ' since the previous click.
            .InvertSortOrder()
        End With

        ' Assign the sorter to the ListView.
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Assigning ListViewItemSorter makes the ListView sort at once, so the explicit Sort
            ' call is needed only once the sorter is already in place.
            ListView1.ListViewItemSorter = ck
        Else
            ' Sort the ListView items.
            ListView1.Sort()
        End If
        ' The header's image key is the string form of the sorter's new order, so the list view's
        ' small image list needs images under those keys for anything to appear. Only the clicked
        ' column is updated; other headers keep their last image.
        ListView1.Columns(e.Column).ImageKey = CType(ck.SortOrder, String)
    End Sub

    ''' <summary>
    ''' Double-clicking opens the edit form modally without the empty-list and selection checks that
    ''' ToolStripButton7 performs.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModCon.ShowDialog()
    End Sub
    ''' <summary>
    ''' F2 and F3 run the same two MoveListViewItem calls as the context menu and toolbar move
    ''' commands, but without checking for items or a selection first. Delete repeats the checks and
    ''' confirmation of ToolStripButton8.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim msgRespon As MsgBoxResult
        Select Case e.KeyCode
            Case Keys.F2
                Call MoveListViewItem(ListView1, True)
            Case Keys.F3
                Call MoveListViewItem(ListView1, False)
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                Else
                    If ListView1.SelectedItems.Count = 0 Then
                        MsgBox("Selectati un contract mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Else
                        ' Only the first selected item is named in the prompt and removed; subitem
                        ' 1 is the date column quoted after the contract number.
                        msgRespon = MsgBox("Sunteti sigur cã doriti sã stergeti contractul numãrul " + ListView1.SelectedItems.Item(0).Text + " din data de " + ListView1.SelectedItems.Item(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                        If msgRespon = MsgBoxResult.Yes Then
                            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim ptCursor As Point
        If e.Button = MouseButtons.Right Then
            ' e.X and e.Y are relative to the list view, while Show(Me, point) expects form
            ' coordinates. The fixed offsets of 15 and 45 shift the point by roughly the list's
            ' position on the form, so moving the list on the form means changing these numbers.
            ptCursor.X = e.X + 15
            ptCursor.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, ptCursor)
        End If
    End Sub

    ''' <summary>
    ''' Same edit form as a double-click, likewise without selection checks.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModCon.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim msgRespon As MsgBoxResult
        ' A selection count of zero also covers an empty register, so one check is enough here
        ' before deleting the first selected item.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un contract mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        msgRespon = MsgBox("Sunteti sigur cã doriti sã stergeti contractul numãrul " + ListView1.SelectedItems.Item(0).Text + " din data de " + ListView1.SelectedItems.Item(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If msgRespon = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' Same call as F2 and ToolStripButton9.
        Call MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' Same call as F3 and ToolStripButton10.
        Call MoveListViewItem(ListView1, False)
    End Sub

    Private Sub frmRegCon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The register starts empty on each load; items arrive only by opening or adding a file or
        ' through the add form.
        ListView1.Items.Clear()
        ' Widths saved in FormClosing are restored only when bSaveColumnSize is set. A missing key
        ' returns an empty string and falls back to the 640-pixel base width used in Resize, for
        ' example 45 for the first column. A stored value must be numeric for CInt to convert it.
        If bSaveColumnSize = True Then
            Dim mygSettings As AppSettings = New AppSettings(AppSettings.Config.PrivateFile)
            If mygSettings.GetSetting("RegConColNrConSize") = "" Then
                ListView1.Columns(0).Width = 45
            Else
                ListView1.Columns(0).Width = CInt(mygSettings.GetSetting("RegConColNrConSize"))
            End If
            If mygSettings.GetSetting("RegConColData") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = CInt(mygSettings.GetSetting("RegConColData"))
            End If
            If mygSettings.GetSetting("RegConColSoc") = "" Then
                ListView1.Columns(2).Width = 95
            Else
                ListView1.Columns(2).Width = CInt(mygSettings.GetSetting("RegConColSoc"))
            End If
            If mygSettings.GetSetting("RegConColDesc") = "" Then
                ListView1.Columns(3).Width = 95
            Else
                ListView1.Columns(3).Width = CInt(mygSettings.GetSetting("RegConColDesc"))
            End If
            If mygSettings.GetSetting("RegConColFaza") = "" Then
                ListView1.Columns.Item(4).Width = 90
            Else
                ListView1.Columns.Item(4).Width = CInt(mygSettings.GetSetting("RegConColFaza"))
            End If
            If mygSettings.GetSetting("RegConColTerm") = "" Then
                ListView1.Columns.Item(5).Width = 90
            Else
                ListView1.Columns.Item(5).Width = CInt(mygSettings.GetSetting("RegConColTerm"))
            End If
            If mygSettings.GetSetting("RegConColObs") = "" Then
                ListView1.Columns.Item(6).Width = 98
            Else
                ListView1.Columns.Item(6).Width = CInt(mygSettings.GetSetting("RegConColObs"))
            End If
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim msgRespon As MsgBoxResult
        ' Clearing the list is the whole of a new register; nothing is read from or written to
        ' disk here.
        msgRespon = MsgBox("Sunteti sigur cã doriti sã creati un nou registru contracte? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If msgRespon = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Opens the add form modally; the same form is reached with Ctrl+A from frmRegCon_KeyDown.
        frmAddCon.ShowDialog()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Editing is offered only with a non-empty register and a selected item, unlike the
        ' double-click and context-menu paths.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati un contract mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                frmModCon.ShowDialog()
            End If
        End If
    End Sub
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Deletes the first selected item after the empty-list, selection and Yes/No checks.
        Dim msgRespon As MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati un contract mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                msgRespon = MsgBox("Sunteti sigur cã doriti sã stergeti contractul numãrul " + ListView1.SelectedItems.Item(0).Text + " din data de " + ListView1.SelectedItems.Item(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If msgRespon = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when the register has items; an empty register is replaced
    ''' without a prompt, and cancelling the file dialog leaves the current items untouched.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim msgRespon As MsgBoxResult
        If ListView1.Items.Count > 0 Then
            msgRespon = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru contracte? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If msgRespon = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Afiseaza dialogul pentru deschidere
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru contracte"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "RCN - Registru contracte|*.rcn|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' The list is cleared before the file is read, so a failed read leaves an empty
            ' register rather than the previous one.
            Try

                ' Sterge itemii existenti
                ListView1.Items.Clear()

                ' Deschide fisierul si adauga in ListView itemii din fisier
                Dim objReader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder from frmRegRNC decides which types the formatter resolves while
                ' reading; the add handler sets the same binder.
                objReader.Binder = New frmRegRNC.RegistruBinder()
                ' FileMode.Open throws on a missing file, which the Catch reports, and Using
                ' closes the stream on both the success and the error path.
                Using sReader As New System.IO.FileStream(OpenFileDialog1.FileName, System.IO.FileMode.Open)

                    ' Deserialize returns Object; the save handler writes an ArrayList, so
                    ' ToArray(GetType(ListViewItem)) is resolved at run time and yields the array
                    ' that AddRange takes.
                    ListView1.Items.AddRange(objReader.Deserialize(sReader).ToArray(GetType(ListViewItem)))

                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, _
                MessageBoxDefaultButton.Button1)
            End Try


        End If
    End Sub

    ''' <summary>
    ''' Saves the whole register in its current display order, so any sort or move done on screen is
    ''' kept in the file.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click


        ' Salvare fisier
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru contracte"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "RCN - Registru contracte|*.rcn|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Salveaza
            Try
                Dim objWriter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' FileMode.Create overwrites an existing file with the same name.
                Using sWriter As New System.IO.FileStream(SaveFileDialog1.FileName, System.IO.FileMode.Create)

                    ' Copying the items into an ArrayList gives the formatter one list object,
                    ' which is the shape both open handlers convert back with ToArray.
                    objWriter.Serialize(sWriter, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, _
                MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Toolbar move with the empty-list and selection checks that the F2 key skips.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati un contract mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                Call MoveListViewItem(ListView1, True)
            End If
        End If
    End Sub
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        ' Toolbar move with the empty-list and selection checks that the F3 key skips.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati un contract mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                Call MoveListViewItem(ListView1, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ListBox1 with the distinct years found in the register's date column, then sets the
    ''' global chart flag and opens frmRegConStat.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            Dim bNew As Boolean = False
            Dim i As Integer = 0
            Dim ii As Integer = 0
            Dim sAn1 As String = ""
            Dim sAn2 As String = ""


            ' Sterge itemii existenti
            ListBox1.Items.Clear()
            ' The year is taken as the last four characters of subitem 1, for example "15.03.2008"
            ' gives "2008". A date that does not end in a four-digit year contributes whatever
            ' those four characters are. Seeding the list with the first item's year gives the
            ' inner loop at least one entry to compare against.
            sAn1 = Strings.Right(ListView1.Items.Item(0).SubItems(1).Text, 4)
            ListBox1.Items.Add(sAn1)
            For i = 0 To ListView1.Items.Count - 1
                bNew = False
                sAn1 = Strings.Right(ListView1.Items.Item(i).SubItems(1).Text, 4)
                ' bNew ends True only if no entry equals the year; a match sets it False and
                ' leaves the loop. For the years 2008, 2009 and 2008, the list becomes 2008 and
                ' 2009.
                For ii = 0 To ListBox1.Items.Count - 1
                    sAn2 = ListBox1.Items.Item(ii).ToString
                    If sAn1 <> sAn2 Then
                        bNew = True
                    Else
                        bNew = False
                        Exit For
                    End If
                Next
                If bNew = True Then
                    ListBox1.Items.Add(sAn1).ToString()
                End If
            Next
            ' Sorteaza itemii din ListBox
            ListBox1.Sorted = True
            ' Lanseaza generarea graficului
            bGraphType = True ' histograma
            ' Sorted orders the entries as text, which for four-digit years matches numeric order.
            ' bGraphType True selects the histogram before frmRegConStat is shown.
            frmRegConStat.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Builds the same list of distinct years as the histogram handler and differs only in setting
    ''' bGraphType to False.
    ''' </summary>
    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else

            Dim bNew As Boolean = False
            Dim i As Integer = 0
            Dim ii As Integer = 0
            Dim sAn1 As String = ""
            Dim sAn2 As String = ""


            ' Sterge itemii existenti
            ListBox1.Items.Clear()
            sAn1 = Strings.Right(ListView1.Items.Item(0).SubItems(1).Text, 4)
            ListBox1.Items.Add(sAn1)
            For i = 0 To ListView1.Items.Count - 1
                bNew = False
                sAn1 = Strings.Right(ListView1.Items.Item(i).SubItems(1).Text, 4)
                For ii = 0 To ListBox1.Items.Count - 1
                    sAn2 = ListBox1.Items.Item(ii).ToString
                    If sAn1 <> sAn2 Then
                        bNew = True
                    Else
                        bNew = False
                        Exit For
                    End If
                Next
                If bNew = True Then
                    ListBox1.Items.Add(sAn1).ToString()
                End If
            Next
            ' Sorteaza itemii din ListBox
            ListBox1.Sorted = True
            ' Lanseaza generarea graficului
            bGraphType = False ' pie
            frmRegConStat.ShowDialog()
        End If
    End Sub
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close rather than Dispose, so the FormClosing confirmation and column-width saving still
        ' run.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like the open handler but never clears the list, so the file's items are appended
    ''' after the current ones. Duplicates are not checked, and no confirmation is asked.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        ' Afiseaza dialogul pentru deschidere
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru contracte"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "RCN - Registru contracte|*.rcn|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Adauga in ListView itemii din fisier
                Dim objFile As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                objFile.Binder = New frmRegRNC.RegistruBinder()
                Using oFile As New System.IO.FileStream(OpenFileDialog1.FileName, System.IO.FileMode.Open)

                    ListView1.Items.AddRange(objFile.Deserialize(oFile).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, _
                MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The export format follows the extension of the chosen file name, not the selected filter.
    ''' Both exporters receive the list view itself and a fixed title.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        ' Exporta fisier
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru contracte"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Exporta
            Try
                ' The suffix test ignores case, so ".HTML" also matches. A name ending in neither
                ' ".html" nor ".txt" writes nothing and shows no message.
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    Call ExportaHTML(SaveFileDialog1.FileName, ListView1, "Registru contracte")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    Call ExportaTXT(SaveFileDialog1.FileName, ListView1, "Registru contracte")
                End If

            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, _
                MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    Private Sub frmRegCon_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Control.ModifierKeys reads the live keyboard state rather than the event arguments, so
        ' Ctrl+A opens the add form.
        If (Control.ModifierKeys And Keys.Control) > 0 Then
            If (e.KeyCode = Keys.A) Then
                frmAddCon.ShowDialog()
            End If
        End If
    End Sub
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' Search is offered only when the register has items.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            frmRegConCauta.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        ' frmRegConTip opens only when the register has items.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            frmRegConTip.ShowDialog()
        End If

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

End Class
