Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class frmAEM

    ''' <summary>
    ''' Runs whenever the form is about to close, including through ToolStripButton1, and asks for
    ''' confirmation. Yes persists the eight column widths, when bSaveColumnSize is set, and
    ''' disposes the form. No sets e.Cancel so the form stays open. The prompt is Yes/No only, so no
    ''' third result reaches this code.
    ''' </summary>
    Private Sub frmAEM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '----Mesaj pentru salvare date
        Dim Mesaj As MsgBoxResult
        Mesaj = MsgBox("Sunteti sigur cã doriti sã închideti analizele efectuate de management?", _
                            MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If Mesaj = MsgBoxResult.Yes Then
            '----Salvez latimea coloanelor din lista in fisierul de config
            If bSaveColumnSize = True Then
                ' Each key here must match the key read back in frmAEM_Load for the same column
                ' index; for example, "AEMData" belongs to column 1 in both places.
                Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
                mySettings.SaveSetting("AEMNrCrt", Me.ListView1.Columns(0).Width)
                mySettings.SaveSetting("AEMData", Me.ListView1.Columns(1).Width)
                mySettings.SaveSetting("AEMPart", Me.ListView1.Columns(2).Width)
                mySettings.SaveSetting("AEMAspAnl", Me.ListView1.Columns(3).Width)
                mySettings.SaveSetting("AEMDocRef", Me.ListView1.Columns(4).Width)
                mySettings.SaveSetting("AEMAnexe", Me.ListView1.Columns(5).Width)
                mySettings.SaveSetting("AEMDifPV", Me.ListView1.Columns(6).Width)
                mySettings.SaveSetting("AEMIntocmit", Me.ListView1.Columns(7).Width)
            End If
            ' Dispose releases the form and its controls, including every item still in ListView1,
            ' so unsaved rows are gone after this point.
            Me.Dispose()
        ElseIf Mesaj = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmAEM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Control.ModifierKeys reads the live keyboard state rather than e.Modifiers, so Ctrl+A is
        ' recognised while Ctrl is physically held down.
        If (Control.ModifierKeys And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then
                frmAddAEM.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears any rows, then restores column widths from the private settings file when
    ''' bSaveColumnSize is set. An empty setting falls back to the built-in default for that column:
    ''' 45, 70, five columns of 80, and 68. A stored value that is not numeric makes CInt throw,
    ''' which aborts the rest of the load handler.
    ''' </summary>
    Private Sub frmAEM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ListView1.Items.Clear()
        '----Adaug in lista inregistrarile----------------------------------------------------------
        If bSaveColumnSize = True Then
            'Latimea coloanei
            Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
            If mySettings.GetSetting("AEMNrCrt") = "" Then
                Me.ListView1.Columns(0).Width = 45
            Else
                Me.ListView1.Columns(0).Width = CInt(mySettings.GetSetting("AEMNrCrt"))
            End If
            If mySettings.GetSetting("AEMData") = "" Then
                Me.ListView1.Columns(1).Width = 70
            Else
                Me.ListView1.Columns(1).Width = CInt(mySettings.GetSetting("AEMData"))
            End If
            If mySettings.GetSetting("AEMPart") = "" Then
                Me.ListView1.Columns(2).Width = 80
            Else
                Me.ListView1.Columns(2).Width = CInt(mySettings.GetSetting("AEMPart"))
            End If
            If mySettings.GetSetting("AEMAspAnl") = "" Then
                Me.ListView1.Columns(3).Width = 80
            Else
                Me.ListView1.Columns(3).Width = CInt(mySettings.GetSetting("AEMAspAnl"))
            End If
            If mySettings.GetSetting("AEMDocRef") = "" Then
                Me.ListView1.Columns(4).Width = 80
            Else
                Me.ListView1.Columns(4).Width = CInt(mySettings.GetSetting("AEMDocRef"))
            End If
            If mySettings.GetSetting("AEMAnexe") = "" Then
                Me.ListView1.Columns(5).Width = 80
            Else
                Me.ListView1.Columns(5).Width = CInt(mySettings.GetSetting("AEMAnexe"))
            End If
            If mySettings.GetSetting("AEMDifPV") = "" Then
                Me.ListView1.Columns(6).Width = 80
            Else
                Me.ListView1.Columns(6).Width = CInt(mySettings.GetSetting("AEMDifPV"))
            End If
            If mySettings.GetSetting("AEMIntocmit") = "" Then
                Me.ListView1.Columns(7).Width = 68
            Else
                Me.ListView1.Columns(7).Width = CInt(mySettings.GetSetting("AEMIntocmit"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list inset in the form by fixed margins of 32 px wide and 81 px high. When
    ''' bAutoSizeCol is set, each column is scaled from its default width in proportion to a 608 px
    ''' reference list width. Example: a 944 px form gives a 912 px list, so column 1 becomes
    ''' 912*70/608 = 105. Column 0 becomes 67.5, which the Integer assignment rounds to the even
    ''' value 68. At a 608 px list the columns equal their defaults, which total 583 px.
    ''' </summary>
    Private Sub frmAEM_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        If bAutoSizeCol = True Then
            Me.ListView1.Columns(0).Width = ListView1.Width * 45 / 608
            Me.ListView1.Columns(1).Width = ListView1.Width * 70 / 608
            Me.ListView1.Columns(2).Width = ListView1.Width * 80 / 608
            Me.ListView1.Columns(3).Width = ListView1.Width * 80 / 608
            Me.ListView1.Columns(4).Width = ListView1.Width * 80 / 608
            Me.ListView1.Columns(5).Width = ListView1.Width * 80 / 608
            Me.ListView1.Columns(6).Width = ListView1.Width * 80 / 608
            Me.ListView1.Columns(7).Width = ListView1.Width * 68 / 608
        End If
    End Sub


    ''' <summary>
    ''' Created lazily on the first column click and then reused, so the sort direction it holds
    ''' carries over between clicks on any column.
    ''' </summary>
    Dim Sorter As ListViewItemSorterClass
    ''' <summary>
    ''' Sorts by the clicked column and flips the direction on every click, including the first. The
    ''' column type is re-detected from the current rows each time, so freshly added or loaded items
    ''' are taken into account.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Create new sorter class if not already any
        If Me.Sorter Is Nothing Then
            Me.Sorter = New ListViewItemSorterClass

            ' No currect sorter
            Me.ListView1.ListViewItemSorter = Nothing
        End If

        ' Set Culture for sorter
        Me.Sorter.CultureInfoName = "iv"

        ' Set column
        Me.Sorter.Column = e.Column
        ' Detect column type
        Me.Sorter.ColumnType = Sorter.DetectColumnType(Me.ListView1, e.Column)

        ' Set compare method
        Me.Sorter.CompareMethod = CompareMethod.Binary
        Me.Sorter.CompareFromLeftToDiff = False

        ' Invert order
        Me.Sorter.InvertSortOrder()

        ' Set current sorter
        If Me.ListView1.ListViewItemSorter Is Nothing Then
            ' Assigning ListViewItemSorter makes the ListView sort immediately, so the first click
            ' needs no explicit Sort call. Later clicks reuse the same sorter, so Sort must be
            ' invoked by hand.
            Me.ListView1.ListViewItemSorter = Me.Sorter
        Else
            ' Sort order
            Me.ListView1.Sort()
        End If

        ' Set image index
        Me.ListView1.Columns(e.Column).ImageKey = CInt(Me.Sorter.SortOrder)
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens the edit dialog, as context menu item 1 and toolbar button 7
    ''' also do.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModAEM.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 call MoveListViewItem with True and False respectively, the same pair used by
    ''' context menu items 3 and 4 and by toolbar buttons 9 and 10. Delete repeats the guarded
    ''' removal found in toolbar button 8.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim Mesaj As MsgBoxResult
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(ListView1, True)
            Case Keys.F3
                MoveListViewItem(ListView1, False)
            Case Keys.Delete
                ' The empty-list check comes first so the user gets the more specific message; the
                ' selection check alone would also stop here.
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems().Count() = 0 Then
                    MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                ' The prompt quotes the first selected row's text and its column 1 sub-item. Only
                ' that row is removed, even when several rows are selected.
                Mesaj = MsgBox("Sunteti sigur cã doriti sã stergeti analiza nr. " & ListView1.SelectedItems(0).Text & " din " & _
                               ListView1.SelectedItems(0).SubItems(1).Text & " ?", _
                               MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If Mesaj = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                Else
                    Exit Sub
                End If
        End Select
    End Sub

    ''' <summary>
    ''' e.X and e.Y are relative to ListView1, but Show receives Me, so the point is read in form
    ''' coordinates. The fixed 15/45 offsets shift the menu by that amount from the raw click
    ''' position.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim s As Point
            s.X = e.X + 15
            s.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, s)
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModAEM.ShowDialog()
    End Sub

    ''' <summary>
    ''' The selection check also covers an empty list, because an empty list cannot have selected
    ''' items. This is why no separate count test appears here.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim Mesaj As MsgBoxResult

        If ListView1.SelectedItems().Count() = 0 Then
            MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Mesaj = MsgBox("Sunteti sigur cã doriti sã stergeti analiza nr. " & ListView1.SelectedItems(0).Text & " din " & _
                       ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + _
                       MsgBoxStyle.Question, "Sterge")
        If Mesaj = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        Else
            Exit Sub
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' "New list" simply clears the rows after confirmation; nothing is written to disk first.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim Mesaj As MsgBoxResult

        Mesaj = MsgBox("Sunteti sigur cã doriti sã creati o nouã listã cu analize efectuate de management?" & _
                       " Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If Mesaj = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list with the contents of a .aem file. The overwrite prompt appears only when
    ''' the list already has rows; answering No cancels before the file dialog opens.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        If ListView1.Items.Count > 0 Then
            Dim Mesaj As MsgBoxResult

            Mesaj = MsgBox("Sunteti sigur cã doriti sã deschideti o nouã listã cu analize efectuate de management?" & _
                           " Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If Mesaj = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide listã analize efectuate de management"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "AEM – Analize efectuate de management|*.aem|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared before the file is read. If deserialisation fails, the list
                ' is left empty rather than restored.
                ListView1.Items.Clear()
                Dim aFormatter As New BinaryFormatter()
                ' Uses the same binder type as the RNC register form to control type resolution
                ' while deserialising.
                aFormatter.Binder = New frmRegRNC.RegistruBinder()
                Using sr As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' The file's root object must be an ArrayList whose elements are ListViewItem,
                    ' which is the shape SalveazãToolStripMenuItem_Click writes. A different root
                    ' type, or an element that is not a ListViewItem, throws and lands in the
                    ' Catch block.
                    ListView1.Items.AddRange(CType(CType(aFormatter.Deserialize(sr), ArrayList).ToArray(GetType(ListViewItem)), ListViewItem()))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the open command but appends the file's rows after the existing ones. It asks no
    ''' confirmation and does not check for rows that are already present.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã listã analize efectuate de management"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "AEM – Analize efectuate de management|*.aem|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim aFormatter As New BinaryFormatter()
                aFormatter.Binder = New frmRegRNC.RegistruBinder()
                Using sr As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ListView1.Items.AddRange(CType(CType(aFormatter.Deserialize(sr), ArrayList).ToArray(GetType(ListViewItem)), ListViewItem()))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes every row, with its sub-items, as one ArrayList of ListViewItem, so the open and
    ''' append commands can read it back. FileMode.Create overwrites an existing file with the same
    ''' name.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã listã analize efectuate de management"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "AEM – Analize efectuate de management|*.aem|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim aFormatter As New BinaryFormatter()
                Using sw As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    ' Wrapping the item collection in a new ArrayList copies it into a plain list
                    ' type that the formatter can write and that the loaders cast back to.
                    aFormatter.Serialize(sw, New ArrayList(Me.ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The export format is chosen by the file name's ending, compared case-insensitively. For
    ''' example, "lista.HTML" gives ".html" from its last 5 characters, so the HTML export runs. A
    ''' name ending in neither ".html" nor ".txt", such as ".htm", exports nothing and shows no
    ''' message.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã listã analize efectuate de management"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Both tests run independently, but a name cannot end in both extensions, so at
                ' most one export runs.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Analize efectuate de management")
                End If
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Analize efectuate de management")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddAEM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Edit is allowed only when the list is non-empty and a row is selected.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems().Count() = 0 Then
            MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModAEM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same confirmation and single-row removal as the Delete key and context menu item 2.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems().Count() = 0 Then
            MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Dim Mesaj As MsgBoxResult
        Mesaj = MsgBox("Sunteti sigur cã doriti sã stergeti analiza nr. " & ListView1.SelectedItems(0).Text & " din " & _
                       ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + _
                       MsgBoxStyle.Question, "Sterge")
        If Mesaj = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Toolbar counterparts of F2 and F3. Unlike the key handlers, they refuse to move anything
    ''' when the list is empty or nothing is selected.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems().Count() = 0 Then
            MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems().Count() = 0 Then
            MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Opens frmAEMTip only after the same empty-list and selection checks used by edit, delete and
    ''' move.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems().Count() = 0 Then
            MsgBox("Selectati o analizã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmAEMTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closing goes through frmAEM_FormClosing, so the confirmation prompt and column-width saving
    ''' still apply.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Search needs rows but not a selection, so only the empty-list check applies here.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmAEMCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file configured in HelpProvider1's HelpNamespace.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Reports the current row count, which includes rows appended from files and rows not yet
        ' saved.
        MsgBox(CStr(ListView1.Items.Count) & " analize efectuate de management.", MsgBoxStyle.Information, "isoAssit")
    End Sub
End Class
