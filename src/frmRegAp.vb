Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Form that holds a supply register as rows in ListView1, with six columns (0 to 5). It lets the
''' user add, change, delete, reorder and sort rows, and save or load them as binary .rap files. It
''' can also export rows to HTML or text and open the search, type and statistics dialogs. Column
''' widths are stored in the private settings file when bSaveColumnSize is set.
''' </summary>
Public Class frmRegAp

    ''' <summary>
    ''' Sorter built on the first header click and kept for the life of the form, so its sort order
    ''' can flip on each click.
    ''' </summary>
    Dim ci As ListViewItemSorterClass

    ''' <summary>
    ''' Only Yes and No are possible, because the box shows just those two buttons. Yes saves widths
    ''' (if enabled) and disposes the form; No cancels the close. ToolStripButton1 also reaches this
    ''' prompt through Me.Close.
    ''' </summary>
    Private Sub frmRegAp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim msgResult As MsgBoxResult
        msgResult = MsgBox("Sunteti sigur cã doriti sã închideti registru aprovizionare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If msgResult = MsgBoxResult.Yes Then
            If bSaveColumnSize = True Then
                Dim config As New AppSettings(AppSettings.Config.PrivateFile)
                ' Each setting key belongs to one column index; frmRegAp_Load reads the same six
                ' keys back, so the key names and indexes must change together.
                config.SaveSetting("RegAprovNrCrt", ListView1.Columns(0).Width)
                config.SaveSetting("RegAprovData", ListView1.Columns(1).Width)
                config.SaveSetting("RegAprovFurn", ListView1.Columns(2).Width)
                config.SaveSetting("RegAprovNrFact", ListView1.Columns(3).Width)
                config.SaveSetting("RegAprovProdServ", ListView1.Columns(4).Width)
                config.SaveSetting("RegAprovObs", ListView1.Columns(5).Width)
            End If
            Me.Dispose()
        ElseIf msgResult = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub


    Private Sub frmRegAp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Control.ModifierKeys reads the live keyboard state rather than e.Modifiers; ANDing it
        ' with Keys.Control is nonzero while Ctrl is held, so Ctrl+A opens the add dialog.
        If (Control.ModifierKeys And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then frmAddRegAp.ShowDialog()
        End If
    End Sub

    Private Sub frmRegAp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the form with an empty register; rows appear only through the add dialog or by
        ' loading a .rap file.
        ListView1.Items.Clear()
        If bSaveColumnSize = True Then
            Dim config As New AppSettings(AppSettings.Config.PrivateFile)
            ' An empty setting means the width was never saved, so the built-in default is used. A
            ' stored value goes through CInt, so it must be numeric.
            If config.GetSetting("RegAprovNrCrt") = "" Then
                ' The defaults 45, 70, 118, 100, 150 and 100 are the same numerators used in
                ' frmRegAp_Resize. When the list view is 608 wide, auto-sizing gives these same
                ' widths.
                ListView1.Columns(0).Width = 45
            Else
                ListView1.Columns(0).Width = CInt(config.GetSetting("RegAprovNrCrt"))
            End If
            If config.GetSetting("RegAprovData") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = CInt(config.GetSetting("RegAprovData"))
            End If
            If config.GetSetting("RegAprovFurn") = "" Then
                ListView1.Columns(2).Width = 118
            Else
                ListView1.Columns(2).Width = CInt(config.GetSetting("RegAprovFurn"))
            End If
            If config.GetSetting("RegAprovNrFact") = "" Then
                ListView1.Columns(3).Width = 100
            Else
                ListView1.Columns(3).Width = CInt(config.GetSetting("RegAprovNrFact"))
            End If
            If config.GetSetting("RegAprovProdServ") = "" Then
                ListView1.Columns(4).Width = 150
            Else
                ListView1.Columns(4).Width = CInt(config.GetSetting("RegAprovProdServ"))
            End If
            If config.GetSetting("RegAprovObs") = "" Then
                ListView1.Columns(5).Width = 100
            Else
                ListView1.Columns(5).Width = CInt(config.GetSetting("RegAprovObs"))
            End If
        End If
    End Sub

    Private Sub frmRegAp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The list view tracks the form size with fixed margins, so it grows and shrinks with the
        ' window.
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        If bAutoSizeCol = True Then
            ' The "/" operator divides in floating point, and the result is rounded when stored in
            ' the Integer Width. For example, a 700-wide list gives 45*700/608 = 51.8, so the
            ' column is 52. The six numerators add up to 583, so the columns fill about 583/608 of
            ' the width.
            ListView1.Columns(0).Width = ListView1.Width * 45 / 608
            ListView1.Columns(1).Width = ListView1.Width * 70 / 608
            ListView1.Columns(2).Width = ListView1.Width * 118 / 608
            ListView1.Columns(3).Width = ListView1.Width * 100 / 608
            ListView1.Columns(4).Width = ListView1.Width * 150 / 608
            ListView1.Columns(5).Width = ListView1.Width * 100 / 608
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' The sorter is created once. Setting ListViewItemSorter to Nothing here sends the first
        ' click down the assignment branch below.
        If ci Is Nothing Then
            ci = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If

        ci.CultureInfoName = "iv"
        ci.Column = e.Column
        ' The column type is detected from the clicked column's current contents on every click,
        ' so a column that is later filled with other data is re-examined.
        ci.ColumnType = ci.DetectColumnType(ListView1, e.Column)
        ci.CompareMethod = CompareMethod.Binary
        ci.CompareFromLeftToDiff = False
        ' Each click flips the sort order, so clicking the same header again reverses the
        ' direction.
        ci.InvertSortOrder()

        ' Assigning ListViewItemSorter sorts the list at once. Later clicks find the sorter
        ' already set and need an explicit Sort to apply the new column and order.
        If ListView1.ListViewItemSorter Is Nothing Then
            ListView1.ListViewItemSorter = ci
        Else
            ListView1.Sort()
        End If

        ' The header image is chosen by using the sorter's SortOrder value as the image key.
        ListView1.Columns.Item(e.Column).ImageKey = ci.SortOrder
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModRegAp.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            ' F2 and F3 call MoveListViewItem with True and False. Unlike ToolStripButton9 and 10,
            ' they run without the empty or no-selection warnings.
            Case Keys.F2
                MoveListViewItem(ListView1, True)
            Case Keys.F3
                MoveListViewItem(ListView1, False)
            ' Delete runs the same checks and confirmation as ToolStripButton8. If several rows
            ' are selected, only the first one is removed.
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                Else
                    If ListView1.SelectedItems.Count = 0 Then
                        MsgBox("Selectati o aprovizionare mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                        Exit Sub
                    Else
                        Dim msgResult As MsgBoxResult
                        ' The prompt names the row by its column 0 text and its column 1 text.
                        msgResult = MsgBox("Sunteti sigur cã doriti sã stergeti aprovizionarea nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
                        If msgResult = MsgBoxResult.Yes Then
                            ListView1.Items.Remove(ListView1.SelectedItems(0))
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim pnt As Point
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                ' e.X and e.Y are relative to the list view, but the menu is shown relative to the
                ' form, so a fixed offset is added to put it near the pointer.
                pnt.X = e.X + 15
                pnt.Y = e.Y + 45
                Me.ContextMenuStrip1.Show(Me, pnt)
        End Select
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        'Modifica:
        frmModRegAp.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' With no selection this menu entry just returns. It gives no warning, unlike the toolbar
        ' delete.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim msgResult As MsgBoxResult
        msgResult = MsgBox("Sunteti sigur cã doriti sã stergeti aprovizionarea nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
        If msgResult = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim msgResult As MsgBoxResult
        msgResult = MsgBox("Sunteti sigur cã doriti sã creati un nou registru aprovizionare? Datele din registrul curent se vor pierde!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        ' Clears the register after confirmation, even when it is already empty; nothing is
        ' written to disk.
        If msgResult = MsgBoxResult.Yes Then ListView1.Items.Clear()
    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        ' Confirmation is asked only when there are rows to lose; an empty register opens straight
        ' away.
        If ListView1.Items.Count > 0 Then
            Dim msgResult As MsgBoxResult
            msgResult = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru aprovizionare? Datele din registrul curent se vor pierde!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
            If msgResult = MsgBoxResult.No Then Exit Sub

        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru aprovizionare"
        OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        OpenFileDialog1.Filter = "RAP - Registru aprovizionare|*.rap|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The list is cleared inside the Try before reading. If the file cannot be read,
                ' the error box appears and the register stays empty instead of keeping the old
                ' rows.
                ListView1.Items.Clear()
                Dim bSerializer As New BinaryFormatter
                ' Deserialization uses frmRegRNC's RegistruBinder, so this form and frmRegRNC
                ' share the same binder.
                bSerializer.Binder = New frmRegRNC.RegistruBinder()
                Using loadStream As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' Deserialize returns an Object, and ToArray(Type) is called late-bound. This
                    ' works because the save handler writes an ArrayList of ListViewItem, which
                    ' ToArray turns into a ListViewItem array for AddRange.
                    Me.ListView1.Items.AddRange(bSerializer.Deserialize(loadStream).toarray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as opening a file, except the current rows are kept and the loaded rows are appended
    ''' after them. Loading the same file twice duplicates its rows.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru aprovizionare"
        OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        OpenFileDialog1.Filter = "RAP - Registru aprovizionare|*.rap|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim bSerializer As New BinaryFormatter
                bSerializer.Binder = New frmRegRNC.RegistruBinder()
                Using loadStream As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    Me.ListView1.Items.AddRange(bSerializer.Deserialize(loadStream).toarray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru aprovizionare"
        SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        SaveFileDialog1.Filter = "RAP - Registru aprovizionare|*.rap|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim bSerializer As New BinaryFormatter
                ' FileMode.Create overwrites an existing file of the same name.
                Using saveStream As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    ' ListView1.Items is copied into an ArrayList, which is the form the open and
                    ' append handlers expect back.
                    bSerializer.Serialize(saveStream, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru aprovizionare"
        SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The export format is chosen by the file's extension, ignoring case;
                ' "Report.HTML" ends in ".html" and goes to ExportaHTML. A name with neither
                ' extension writes nothing and shows no message.
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    'formatare html
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Registru aprovizionare")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    'formatare txt
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Registru aprovizionare")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddRegAp.ShowDialog()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Modifying needs at least one row and a selection; frmModRegAp is opened only after both
        ' checks pass.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o aprovizionare mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            Else
                frmModRegAp.ShowDialog()
            End If
        End If
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o aprovizionare mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            Else
                Dim msgResult As MsgBoxResult
                ' Same prompt and single-row removal as the Delete key.
                msgResult = MsgBox("Sunteti sigur cã doriti sã stergeti aprovizionarea nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
                If msgResult = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o aprovizionare mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            Else
                ' Same as F2, but only after the empty and no-selection checks.
                MoveListViewItem(ListView1, True)
            End If
        End If
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o aprovizionare mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            Else
                ' Same as F3, with the same checks first.
                MoveListViewItem(ListView1, False)
            End If
        End If
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        ' frmRegApTip is opened only when the register has rows; it needs no selection.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            frmRegApTip.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close raises FormClosing, so the user is still asked to confirm and widths are saved
        ' there.
        Me.Close()
    End Sub

    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            ' ListBox1 is refilled from scratch with each distinct last-four-character value of
            ' column 1; rows ending in the same four characters count once.
            ListBox1.Items.Clear()
            Dim lExists As Boolean = False
            Dim i, j As Integer
            Dim x, y As String
            ' Seeding the list with row 0 makes the inner loop run at least once for every row, so
            ' lExists is always set by a comparison.
            x = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
            ListBox1.Items.Add(x)
            For i = 0 To ListView1.Items.Count - 1
                lExists = False
                x = Strings.Right(ListView1.Items(i).SubItems(1).Text, 4)
                For j = 0 To ListBox1.Items.Count - 1
                    y = ListBox1.Items(j).ToString
                    ' lExists becomes True on each mismatch but is reset to False and the loop
                    ' ends at the first match. After the loop it is True only if x matched no
                    ' entry, so row 0 is not added twice.
                    If x <> y Then
                        lExists = True
                    Else
                        lExists = False
                        Exit For
                    End If
                Next
                If lExists = True Then ListBox1.Items.Add(x).ToString()
            Next
            ' Sorted orders the collected values as text before the statistics dialog opens.
            ListBox1.Sorted = True
            ' The shared flag is set before showing frmRegApStat: True on this histogram path,
            ' False on the pie path.
            bGraphType = True
            frmRegApStat.ShowDialog()
        End If
    End Sub

    Private Sub PieToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            ' Builds the same distinct, sorted list as the histogram handler; only the bGraphType
            ' value differs.
            ListBox1.Items.Clear()
            Dim lExists As Boolean = False
            Dim i, j As Integer
            Dim x, y As String
            x = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
            ListBox1.Items.Add(x)
            For i = 0 To ListView1.Items.Count - 1
                lExists = False
                x = Strings.Right(ListView1.Items(i).SubItems(1).Text, 4)
                For j = 0 To ListBox1.Items.Count - 1
                    y = ListBox1.Items(j).ToString
                    If x <> y Then
                        lExists = True
                    Else
                        lExists = False
                        Exit For
                    End If
                Next
                If lExists = True Then ListBox1.Items.Add(x).ToString()
            Next
            ListBox1.Sorted = True
            ' False marks the pie path for frmRegApStat.
            bGraphType = False
            frmRegApStat.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' The search dialog is opened only when there are rows to search.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            frmRegApCauta.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Shows the help file named by HelpProvider1's HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

End Class
