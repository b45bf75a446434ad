Imports System
Imports System.IO
Imports System.Collections
Imports System.Runtime.Serialization.Formatters.Binary

Public Class frmRER

    ''' <summary>
    ''' Asks the user to confirm closing the register; Yes persists the column widths and disposes
    ''' the form, No cancels the close, and since the box offers only Yes and No those are the only
    ''' two outcomes.
    ''' </summary>
    Private Sub frmRER_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iAns As MsgBoxResult
        iAns = MsgBox("Sunteti sigur cã doriti sã închideti registru evidentã reclamatii?", _
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "isoAssist")
        If iAns = MsgBoxResult.Yes Then
            ' Widths are written only when GeneralProc.bSaveColumnSize is set, under the same
            ' eight keys that frmRER_Load reads back, so the key names and column indexes here
            ' must stay in step with the load handler.
            If (GeneralProc.bSaveColumnSize) Then
                Dim AppSett As New AppSettings(AppSettings.Config.PrivateFile)
                AppSett.SaveSetting("RegERNrCrt", ListView1.Columns.Item(0).Width)
                AppSett.SaveSetting("RegERData", ListView1.Columns.Item(1).Width)
                AppSett.SaveSetting("RegERClient", ListView1.Columns.Item(2).Width)
                AppSett.SaveSetting("RegERObRec", ListView1.Columns.Item(3).Width)
                AppSett.SaveSetting("RegERModRez", ListView1.Columns.Item(4).Width)
                AppSett.SaveSetting("RegERDataInch", ListView1.Columns.Item(5).Width)
                AppSett.SaveSetting("RegERResp", ListView1.Columns.Item(6).Width)
                AppSett.SaveSetting("RegERObs", ListView1.Columns.Item(7).Width)
            End If
            ' Disposing here tears the form down on confirmation; any unsaved rows in ListView1
            ' are lost because nothing writes the register to disk on close.
            Me.Dispose()
        ElseIf iAns = MsgBoxResult.No Then
            ' Setting Cancel keeps the form open with its current rows untouched.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+A opens the add dialog, the same action as ToolStripButton6; the Control bit is tested
    ''' on the live modifier state rather than on e.Modifiers.
    ''' </summary>
    Private Sub frmRER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Control.ModifierKeys And Keys.Control Then
            If e.KeyCode = Keys.A Then
                'Shortcut to add a RER record
                frmAddRER.ShowDialog()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears any rows, then restores each column width from the private settings file, falling
    ''' back to a fixed default when a key has never been saved (empty string).
    ''' </summary>
    Private Sub frmRER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.Items.Clear()
        ' When saving column sizes is off, the widths set in the designer are left as they are.
        If (GeneralProc.bSaveColumnSize) Then
            Dim AppSett As New AppSettings(AppSettings.Config.PrivateFile)
            ' A stored value is a string and is converted to Integer by the assignment; the
            ' defaults 45, 70, 75, 100, 100, 70, 63, 60 are the same widths the resize formula
            ' yields at a 640-pixel list.
            If AppSett.GetSetting("RegERNrCrt") = "" Then
                ListView1.Columns.Item(0).Width = 45
            Else
                ListView1.Columns.Item(0).Width = AppSett.GetSetting("RegERNrCrt")
            End If
            If AppSett.GetSetting("RegERData") = "" Then
                ListView1.Columns.Item(1).Width = 70
            Else
                ListView1.Columns.Item(1).Width = AppSett.GetSetting("RegERData")
            End If
            If AppSett.GetSetting("RegERClient") = "" Then
                ListView1.Columns.Item(2).Width = 75
            Else
                ListView1.Columns.Item(2).Width = AppSett.GetSetting("RegERClient")
            End If
            If AppSett.GetSetting("RegERObRec") = "" Then
                ListView1.Columns.Item(3).Width = 100
            Else
                ListView1.Columns.Item(3).Width = AppSett.GetSetting("RegERObRec")
            End If
            If AppSett.GetSetting("RegERModRez") = "" Then
                ListView1.Columns.Item(4).Width = 100
            Else
                ListView1.Columns.Item(4).Width = AppSett.GetSetting("RegERModRez")
            End If
            If AppSett.GetSetting("RegERDataInch") = "" Then
                ListView1.Columns.Item(5).Width = 70
            Else
                ListView1.Columns.Item(5).Width = AppSett.GetSetting("RegERDataInch")
            End If
            If AppSett.GetSetting("RegERResp") = "" Then
                ListView1.Columns.Item(6).Width = 63
            Else
                ListView1.Columns.Item(6).Width = AppSett.GetSetting("RegERResp")
            End If
            If AppSett.GetSetting("RegERObs") = "" Then
                ListView1.Columns.Item(7).Width = 60
            Else
                ListView1.Columns.Item(7).Width = AppSett.GetSetting("RegERObs")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps ListView1 filling the form minus fixed margins, and, when GeneralProc.bAutoSizeCol is
    ''' set, recomputes column widths from the list width.
    ''' </summary>
    Private Sub frmRER_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        ' Columns 0, 1 and 5 stay fixed; each other column gets its share of a 640-pixel base plus
        ' an eighth of the growth beyond that base, e.g. column 2 at width 800: 800*75/640 =
        ' 93.75, (800*508/640 - 508)/8 = (635 - 508)/8 = 15.875, total 109.625, stored as 110.
        If (GeneralProc.bAutoSizeCol) Then
            ListView1.Columns.Item(0).Width = 45
            ListView1.Columns.Item(1).Width = 70
            ' At width 640 the second term is zero, so each formula collapses to the default width
            ' used in frmRER_Load (75 here).
            ListView1.Columns.Item(2).Width = ListView1.Width * 75 / 640 + (ListView1.Width * 508 / 640 - 508) / 8
            ListView1.Columns.Item(3).Width = ListView1.Width * 100 / 640 + (ListView1.Width * 483 / 640 - 483) / 8
            ListView1.Columns.Item(4).Width = ListView1.Width * 100 / 640 + (ListView1.Width * 483 / 640 - 483) / 8
            ListView1.Columns.Item(5).Width = 70
            ListView1.Columns.Item(6).Width = ListView1.Width * 63 / 640 + (ListView1.Width * 520 / 640 - 520) / 8
            ListView1.Columns.Item(7).Width = ListView1.Width * 60 / 640 + (ListView1.Width * 523 / 640 - 523) / 8
        End If
    End Sub
    ''' <summary>
    ''' Sorts by the clicked column, toggling direction on every click and reusing one sorter object
    ''' across clicks.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' On first use the sorter is created and the list's sorter cleared so the branch below
        ' attaches it.
        If (ct Is Nothing) Then
            ct = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If
        ct.CultureInfoName = "iv"
        ct.Column = e.Column
        ct.ColumnType = ct.DetectColumnType(ListView1, e.Column)
        ct.CompareMethod = CompareMethod.Binary
        ct.CompareFromLeftToDiff = False
        ' Flipping the order before sorting means the first click on a column already sorts in the
        ' inverted direction of the sorter's initial state.
        ct.InvertSortOrder()
        ' Attaching a sorter makes the ListView sort immediately, so Sort is only called
        ' explicitly once the sorter is already attached.
        If ListView1.ListViewItemSorter Is Nothing Then
            ListView1.ListViewItemSorter = ct
        Else
            ListView1.Sort()
        End If
        ' The column header shows the image whose key is the numeric sort order, so the image list
        ' must hold entries keyed by those numbers.
        ListView1.Columns.Item(e.Column).ImageKey = CInt(ct.SortOrder)
    End Sub
    ''' <summary>
    ''' Opens the modify dialog without the empty-list and no-selection checks that ToolStripButton7
    ''' performs.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModRER.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 move the selected row through GeneralProc.MoveListViewItem (True for F2, False for
    ''' F3); Delete removes the selected row after confirmation.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim iAns As MsgBoxResult
        Select Case e.KeyCode
            Case Keys.F2
                GeneralProc.MoveListViewItem(ListView1, True)
            Case Keys.F3
                GeneralProc.MoveListViewItem(ListView1, False)
            ' Only the first selected item is named in the prompt and removed, even if several
            ' rows are selected.
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                Else
                    If ListView1.SelectedItems.Count = 0 Then
                        MsgBox("Selectati o reclamatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Else
                        iAns = MsgBox("Sunteti sigur cã doriti sã stergeti reclamatia numãrul " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sterge")
                        If iAns = MsgBoxResult.Yes Then
                            ' Removal is in memory only; the file on disk changes only when the
                            ' register is saved again.
                            ListView1.Items.Remove(ListView1.SelectedItems(0))
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The mouse position is in ListView1 coordinates but the menu is shown relative to the form,
    ''' so the fixed offset of 15 and 45 shifts it toward where the list sits on the form.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim point1 As Point
        If e.Button = MouseButtons.Right Then
            point1.X = e.X + 15
            point1.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, point1)
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Sorter shared by all column clicks; it stays Nothing until the first header click.
    ''' </summary>
    Dim ct As ListViewItemSorterClass
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModRER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Context-menu delete; a selection implies the list is not empty, so only the selection is
    ''' checked before confirming and removing the first selected row.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim iAns As MsgBoxResult
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o reclamatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        iAns = MsgBox("Sunteti sigur cã doriti sã stergeti reclamatia numãrul " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sterge")
        If iAns = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        GeneralProc.MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        GeneralProc.MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Starts a new register by clearing every row after confirmation; nothing is saved first.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim iAns As MsgBoxResult
        iAns = MsgBox("Sunteti sigur cã doriti sã creati un nou registru evidentã reclamatii? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "isoAssist")
        If iAns = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the current rows with those read from a chosen .rer file, asking first only when
    ''' the list already has rows.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim iAns As MsgBoxResult

        If ListView1.Items.Count > 0 Then
            iAns = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru evidentã reclamatii? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "isoAssist")
            If iAns = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru evidentã reclamatii"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "RER - Registru evidentã reclamatii|*.rer|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared before reading, so a file that fails to load leaves the
                ' register empty rather than restoring the old rows.
                ListView1.Items.Clear()
                Dim myStream As Object
                Dim fmt As New BinaryFormatter
                ' The binder from frmRegRNC controls which types the formatter may resolve while
                ' reading the file.
                fmt.Binder = New frmRegRNC.RegistruBinder()
                myStream = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Try
                    ' The file is expected to hold an ArrayList of ListViewItem objects, the shape
                    ' SalveazãToolStripMenuItem_Click writes; the late-bound ToArray turns it into
                    ' the array AddRange needs.
                    ListView1.Items.AddRange(fmt.Deserialize(myStream).ToArray(GetType(ListViewItem)))
                Finally
                    myStream.Close()
                End Try
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same read path as the open handler but without clearing or confirming, so the file's rows
    ''' are appended after the existing ones.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru evidentã reclamatii"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "RER - Registru evidentã reclamatii|*.rer|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim myStream As Object
                Dim fmt As New BinaryFormatter
                fmt.Binder = New frmRegRNC.RegistruBinder()
                myStream = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Try
                    ListView1.Items.AddRange(fmt.Deserialize(myStream).ToArray(GetType(ListViewItem)))
                Finally
                    myStream.Close()
                End Try
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes every row of ListView1 to the chosen file in the binary format the open and append
    ''' handlers read.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru evidentã reclamatii"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "RER - Registru evidentã reclamatii|*.rer|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim fmt As New BinaryFormatter
                Dim myStream As FileStream
                ' FileMode.Create overwrites an existing file of the same name.
                myStream = New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                Try
                    ' The items are copied into an ArrayList so that a plain serializable
                    ' collection of ListViewItem objects is written.
                    fmt.Serialize(myStream, New ArrayList(ListView1.Items))
                Finally
                    myStream.Close()
                End Try
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the visible list as HTML or plain text, chosen by the file name's extension rather
    ''' than by the selected filter.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru evidentã reclamatii"
        SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The extension test ignores case; a name ending in neither .html nor .txt writes
                ' nothing and shows no message.
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Registru evidentã reclamatii")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Registru evidentã reclamatii")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddRER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Guards the modify dialog so it opens only when the register has rows and one is selected.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o reclamatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                frmModRER.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toolbar delete, with the same empty-list and selection checks and first-selected-row removal
    ''' as the Delete key.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim iAns As MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o reclamatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                iAns = MsgBox("Sunteti sigur cã doriti sã stergeti reclamatia numãrul " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sterge")
                If iAns = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected row with the True direction, the same call as F2, after checking that
    ''' there are rows and a selection.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o reclamatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                GeneralProc.MoveListViewItem(ListView1, True)
            End If
        End If
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o reclamatie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Else
                GeneralProc.MoveListViewItem(ListView1, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens only when the register has at least one row.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            frmRERTipOpt.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the distinct values of the last four characters of column 1 in ListBox1, sorts them,
    ''' and opens the statistics dialog with Grafice.bGraphType set to True.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            ListBox1.Items.Clear()
            Dim bAmNoi As Boolean = False
            Dim i As Integer
            Dim j As Integer
            Dim sCurentYear As String
            Dim sCurentYear2 As String
            ' ListBox1 is seeded with the first row's value so the inner loop always has at least
            ' one entry to compare against.
            sCurentYear = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
            ListBox1.Items.Add(sCurentYear)
            ' E.g. dates 12.03.2008, 01.05.2009, 20.07.2008: 2008 is seeded; row 0 matches and is
            ' skipped; row 1 matches nothing and 2009 is added; row 2 matches the first entry,
            ' giving 2008 and 2009.
            For i = 0 To ListView1.Items.Count - 1
                bAmNoi = False
                sCurentYear = Strings.Right(ListView1.Items(i).SubItems(1).Text, 4)
                ' bAmNoi ends True only if no entry equals the current value, because any match
                ' resets it to False and leaves the loop.
                For j = 0 To ListBox1.Items.Count - 1
                    sCurentYear2 = ListBox1.Items.Item(j).ToString
                    If sCurentYear <> sCurentYear2 Then
                        bAmNoi = True
                    Else
                        bAmNoi = False
                        Exit For
                    End If
                Next
                If bAmNoi = True Then
                    ListBox1.Items.Add(sCurentYear).ToString()
                End If
            Next
            ' Sorting is switched on after filling; the values are compared as strings, which
            ' orders four-digit years numerically.
            ListBox1.Sorted = True
            ' This flag is the only difference from the pie handler, which sets it to False before
            ' showing the same dialog.
            Grafice.bGraphType = True
            frmRERStat.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same distinct-value collection as HistogramaToolStripMenuItem_Click; keep the two in step
    ''' when changing either.
    ''' </summary>
    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            ListBox1.Items.Clear()
            Dim bAmNoi As Boolean = False
            Dim i As Integer
            Dim j As Integer
            Dim sCurentYear As String
            Dim sCurentYear2 As String
            sCurentYear = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
            ListBox1.Items.Add(sCurentYear)
            For i = 0 To ListView1.Items.Count - 1
                bAmNoi = False
                sCurentYear = Strings.Right(ListView1.Items(i).SubItems(1).Text, 4)
                For j = 0 To ListBox1.Items.Count - 1
                    sCurentYear2 = ListBox1.Items.Item(j).ToString
                    If sCurentYear <> sCurentYear2 Then
                        bAmNoi = True
                    Else
                        bAmNoi = False
                        Exit For
                    End If
                Next
                If bAmNoi = True Then
                    ListBox1.Items.Add(sCurentYear).ToString()
                End If
            Next
            ListBox1.Sorted = True
            ' False selects the pie form of the statistics dialog.
            Grafice.bGraphType = False
            frmRERStat.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The search dialog opens only when the register has rows.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            frmRERCauta.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the help file set as HelpProvider1's namespace.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub
End Class
