' Shows a list of personal records in a fifteen-column ListView and offers commands to delete,
' reorder, sort, open, append, save and export them, and to open other forms as modal dialogs.
' When bSaveColumnSize is set, column widths are read from a private settings file on load and
' written back on close. When bAutoSizeCol is set, every resize recomputes the widths in fixed
' proportions. Lists are stored by binary-serializing the ListView items as an ArrayList. They are
' read back through a nested binder that admits only the types such a file holds. Moving items is
' done by the shared MoveListViewItem routine.
Imports System.IO

Public Class frmFP
    ''' <summary>
    ''' The sorter is created on the first header click and reused for every later click, so its
    ''' settings and sort order carry over from one click to the next.
    ''' </summary>
    Dim lvwColumnSorter As ListViewItemSorterClass

    ''' <summary>
    ''' Closing first asks for confirmation. Yes optionally stores the fifteen column widths and
    ''' disposes the form; No cancels the close and keeps the list as it is.
    ''' </summary>
    Private Sub frmFP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim response As MsgBoxResult
        response = MsgBox("Sunteti sigur cã doriti sã închideti fisele personale?", MsgBoxStyle.Question + _
            MsgBoxStyle.YesNo, "isoAssist")
        If response = MsgBoxResult.Yes Then
            ' The keys FisPersNume through FisPersData map to column indexes 0 to 14 in the same
            ' order Load reads them. Moving a column or renaming a key in only one of the two
            ' places puts widths back on the wrong column.
            If bSaveColumnSize Then
                Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)
                appSettings.SaveSetting("FisPersNume", ListView1.Columns.Item(0).Width)
                appSettings.SaveSetting("FisPersPrenume", ListView1.Columns.Item(1).Width)
                appSettings.SaveSetting("FisPersDataN", ListView1.Columns.Item(2).Width)
                appSettings.SaveSetting("FisPersLoculN", ListView1.Columns.Item(3).Width)
                appSettings.SaveSetting("FisPersDomiciliul", ListView1.Columns.Item(4).Width)
                appSettings.SaveSetting("FisPersCartId", ListView1.Columns.Item(5).Width)
                appSettings.SaveSetting("FisPersStareaCiv", ListView1.Columns.Item(6).Width)
                appSettings.SaveSetting("FisPersPermCond", ListView1.Columns.Item(7).Width)
                appSettings.SaveSetting("FisPersStudii", ListView1.Columns.Item(8).Width)
                appSettings.SaveSetting("FisPersExpPro", ListView1.Columns.Item(9).Width)
                appSettings.SaveSetting("FisPersLimbiStr", ListView1.Columns.Item(10).Width)
                appSettings.SaveSetting("FisPersCunInfo", ListView1.Columns.Item(11).Width)
                appSettings.SaveSetting("FisPersDiverse", ListView1.Columns.Item(12).Width)
                appSettings.SaveSetting("FisPersIntocmit", ListView1.Columns.Item(13).Width)
                appSettings.SaveSetting("FisPersData", ListView1.Columns.Item(14).Width)
            End If
            ' The widths are written before Dispose because the columns cannot be read once the
            ' form is released.
            Me.Dispose()
        ElseIf response = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+A opens frmAddFP modally, the same as ToolStripButton6; other keys with Ctrl, and keys
    ''' without it, do nothing here.
    ''' </summary>
    Private Sub frmFP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If ((Control.ModifierKeys And Keys.Control) > 0) Then
            If e.KeyCode = Keys.A Then frmAddFP.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Clearing first makes the list start empty, whatever items the designer may hold.
    ''' </summary>
    Private Sub frmFP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialize the ListView;
        ListView1.Items.Clear()

        ' Set column width;
        If bSaveColumnSize Then
            ' An empty setting counts as no saved width and selects a built-in default; otherwise
            ' the stored text, written as an integer by FormClosing, goes through CInt. For
            ' example, an unsaved FisPersNume gives column 0 a width of 45, while a stored "120"
            ' gives 120. The defaults are 45 and 44 for the first two columns and 38 for the other
            ' thirteen, the same weights Resize uses.
            Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)
            If appSettings.GetSetting("FisPersNume") = "" Then
                ListView1.Columns.Item(0).Width = 45
            Else
                ListView1.Columns.Item(0).Width = CInt(appSettings.GetSetting("FisPersNume"))
            End If
            If appSettings.GetSetting("FisPersPrenume") = "" Then
                ListView1.Columns.Item(1).Width = 44
            Else
                ListView1.Columns.Item(1).Width = CInt(appSettings.GetSetting("FisPersPrenume"))
            End If
            If appSettings.GetSetting("FisPersDataN") = "" Then
                ListView1.Columns.Item(2).Width = 38
            Else
                ListView1.Columns.Item(2).Width = CInt(appSettings.GetSetting("FisPersDataN"))
            End If
            If appSettings.GetSetting("FisPersLoculN") = "" Then
                ListView1.Columns.Item(3).Width = 38
            Else
                ListView1.Columns.Item(3).Width = CInt(appSettings.GetSetting("FisPersLoculN"))
            End If
            If appSettings.GetSetting("FisPersDomiciliul") = "" Then
                ListView1.Columns.Item(4).Width = 38
            Else
                ListView1.Columns.Item(4).Width = CInt(appSettings.GetSetting("FisPersDomiciliul"))
            End If
            If appSettings.GetSetting("FisPersCartId") = "" Then
                ListView1.Columns.Item(5).Width = 38
            Else
                ListView1.Columns.Item(5).Width = CInt(appSettings.GetSetting("FisPersCartId"))
            End If
            If appSettings.GetSetting("FisPersStareaCiv") = "" Then
                ListView1.Columns.Item(6).Width = 38
            Else
                ListView1.Columns.Item(6).Width = CInt(appSettings.GetSetting("FisPersStareaCiv"))
            End If
            If appSettings.GetSetting("FisPersPermCond") = "" Then
                ListView1.Columns.Item(7).Width = 38
            Else
                ListView1.Columns.Item(7).Width = CInt(appSettings.GetSetting("FisPersPermCond"))
            End If
            If appSettings.GetSetting("FisPersStudii") = "" Then
                ListView1.Columns.Item(8).Width = 38
            Else
                ListView1.Columns.Item(8).Width = CInt(appSettings.GetSetting("FisPersStudii"))
            End If
            If appSettings.GetSetting("FisPersExpPro") = "" Then
                ListView1.Columns.Item(9).Width = 38
            Else
                ListView1.Columns.Item(9).Width = CInt(appSettings.GetSetting("FisPersExpPro"))
            End If
            If appSettings.GetSetting("FisPersLimbiStr") = "" Then
                ListView1.Columns.Item(10).Width = 38
            Else
                ListView1.Columns.Item(10).Width = CInt(appSettings.GetSetting("FisPersLimbiStr"))
            End If
            If appSettings.GetSetting("FisPersCunInfo") = "" Then
                ListView1.Columns.Item(11).Width = 38
            Else
                ListView1.Columns.Item(11).Width = CInt(appSettings.GetSetting("FisPersCunInfo"))
            End If
            If appSettings.GetSetting("FisPersDiverse") = "" Then
                ListView1.Columns.Item(12).Width = 38
            Else
                ListView1.Columns.Item(12).Width = CInt(appSettings.GetSetting("FisPersDiverse"))
            End If
            If appSettings.GetSetting("FisPersIntocmit") = "" Then
                ListView1.Columns.Item(13).Width = 38
            Else
                ListView1.Columns.Item(13).Width = CInt(appSettings.GetSetting("FisPersIntocmit"))
            End If
            If appSettings.GetSetting("FisPersData") = "" Then
                ListView1.Columns.Item(14).Width = 38
            Else
                ListView1.Columns.Item(14).Width = CInt(appSettings.GetSetting("FisPersData"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list keeps a fixed margin inside the form: 32 pixels less than the form's width and 81
    ''' pixels less than its height.
    ''' </summary>
    Private Sub frmFP_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        ' Each width is the list width times a weight over 640. The division is floating-point,
        ' and storing into the Integer Width rounds to the nearest value, with halves going to
        ' even. For example, an 800-pixel list gives column 0 a width of 800*45/640 = 56.25, so
        ' 56, and each weight-38 column 47.5, so 48. The weights add up to 583, so the columns
        ' fill about 91% of the list. When this runs, it replaces any widths loaded from the
        ' settings.
        If bAutoSizeCol Then
            ' Auto size columns;
            ListView1.Columns.Item(0).Width = ListView1.Width * 45 / 640
            ListView1.Columns.Item(1).Width = ListView1.Width * 44 / 640
            ListView1.Columns.Item(2).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(3).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(4).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(5).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(6).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(7).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(8).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(9).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(10).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(11).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(12).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(13).Width = ListView1.Width * 38 / 640
            ListView1.Columns.Item(14).Width = ListView1.Width * 38 / 640
        End If
    End Sub

    ''' <summary>
    ''' Each header click sorts the list by that column and shows the resulting order as an image on
    ''' the header.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Create a new instance of the ListViewItemSorterClass class;
        If lvwColumnSorter Is Nothing Then
            lvwColumnSorter = New ListViewItemSorterClass
            ' Clearing the attached sorter when the instance is first made sends the attach step
            ' below into its assignment branch.
            ListView1.ListViewItemSorter = Nothing
        End If

        ' Setup the properties;
        lvwColumnSorter.CultureInfoName = "iv"
        lvwColumnSorter.Column = e.Column
        ' The column type is detected again on each click from the current contents, because items
        ' may have changed since the last sort.
        lvwColumnSorter.ColumnType = lvwColumnSorter.DetectColumnType(ListView1, e.Column)
        lvwColumnSorter.CompareMethod = CompareMethod.Binary
        lvwColumnSorter.CompareFromLeftToDiff = False

        ' Change the sort order;
        lvwColumnSorter.InvertSortOrder()

        ' Attach the sorter to the ListView control;
        If ListView1.ListViewItemSorter Is Nothing Then
            ListView1.ListViewItemSorter = lvwColumnSorter
        Else
            ' Sort the ListView content;
            ListView1.Sort()
        End If

        ' Change the column's image to represent the sort order; 
        ListView1.Columns.Item(e.Column).ImageKey = CStr(CInt(lvwColumnSorter.SortOrder))
    End Sub

    ''' <summary>
    ''' Double-click opens frmModFP modally; unlike ToolStripButton7, it makes no empty-list or
    ''' selection check first.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModFP.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 call MoveListViewItem with True and False, the same pair used by
    ''' ToolStripMenuItem3/4 and ToolStripButton9/10. Unlike those buttons, these keys do not check
    ''' for an empty list or a selection.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(ListView1, True)
            Case Keys.F3
                MoveListViewItem(ListView1, False)
            Case Keys.Delete
                ' The empty-list test comes before the selection test so that an empty list gets
                ' its own message.
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o fisã personalã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                Dim response As MsgBoxResult
                ' The prompt names the record by the texts of columns 0 and 1 of the first
                ' selected item. Only that item is removed, even when several are selected.
                response = MsgBox("Sunteti sigur cã doriti sã stergeti fisa personalã a lui " & _
                    ListView1.SelectedItems.Item(0).Text & " " & ListView1.SelectedItems.Item(0).SubItems.Item(1).Text & _
                    " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
                If response = MsgBoxResult.Yes Then ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End Select
    End Sub

    ''' <summary>
    ''' Only the right button opens the menu. Show(Me, p) places it in form coordinates, so the
    ''' click point inside the list is shifted by a fixed 15 and 45 pixels; for example, a click at
    ''' (100, 20) in the list opens the menu at (115, 65) on the form.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As New System.Drawing.Point
            p.X = e.X + 15
            p.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, p)
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' This context-menu entry opens frmModFP the same way a double-click does.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModFP.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' This entry has no separate empty-list test; an empty list has no selection, so it shows
        ' the selection message.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o fisã personalã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Dim response As MsgBoxResult
        response = MsgBox("Sunteti sigur cã doriti sã stergeti fisa personalã a lui " & _
            ListView1.SelectedItems.Item(0).Text & " " & ListView1.SelectedItems.Item(0).SubItems.Item(1).Text & _
            " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
        If response = MsgBoxResult.Yes Then ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem3 and ToolStripMenuItem4 mirror the F2 and F3 keys.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Opening replaces the current list, so confirmation is asked only when the list holds items;
    ''' answering No leaves everything unchanged.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        If ListView1.Items.Count > 0 Then
            Dim resp As MsgBoxResult
            resp = MsgBox("Sunteti sigur cã doriti sã deschideti o nouã listã cu fise personale? Datele din " & _
                          "lista curentã se vor pierde!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
            If resp = MsgBoxResult.No Then Exit Sub
        End If
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide fise personale"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "LFP - Fise personale|*.lfp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        ' Cancelling the dialog leaves the list as it was.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared before the file is read, so a file that fails to open or to
                ' deserialize leaves the list empty, with only the error box shown.
                ListView1.Items.Clear()
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder limits which types the stream may create.
                formatter.Binder = New ListViewItemBinder
                Using stream As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' The stream's root should be an ArrayList, as the save command writes it;
                    ' ToArray is called late-bound on it and returns a ListViewItem array for
                    ' AddRange. A root without such a ToArray raises an error that the Catch turns
                    ' into the same message.
                    ListView1.Items.AddRange(formatter.Deserialize(stream).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appending reads files the same way as opening but neither clears nor asks first, so the
    ''' loaded items go after the existing ones, and duplicates are kept.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã fise personale"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "LFP - Fise personale|*.lfp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Binder = New ListViewItemBinder
                Using stream As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ListView1.Items.AddRange(formatter.Deserialize(stream).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saving writes every item in its current display order, including any order left by a sort,
    ''' and FileMode.Create replaces a file that already exists.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã fise personale"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "LFP - Fise personale|*.lfp|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Using stream As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    ' Wrapping the items in an ArrayList gives the root object that the open and
                    ' append commands expect.
                    formatter.Serialize(stream, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The export format follows the file name's ending, not the filter index the user chose.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã fise personale"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Only names ending in ".html" or ".txt", in any case, export anything. Any other ending
                ' writes nothing and shows no message.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Fise personale")
                End If
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Fise personale")
                End If
            Catch ex As Exception
                ' Any failure inside ExportaHTML or ExportaTXT is reported with this one generic
                ' message.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This button opens frmAddFP the same way Ctrl+A does.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddFP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Editing requires a non-empty list and a selection before frmModFP opens.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o fisã personalã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModFP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deleting runs the same checks, prompt and single-item removal as the Delete key.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o fisã personalã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Dim response As MsgBoxResult
        response = MsgBox("Sunteti sigur cã doriti sã stergeti fisa personalã a lui " & _
            ListView1.SelectedItems.Item(0).Text & " " & ListView1.SelectedItems.Item(0).SubItems.Item(1).Text & _
            " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
        If response = MsgBoxResult.Yes Then ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
    End Sub

    ''' <summary>
    ''' Moving is guarded by both checks before MoveListViewItem is called with True; the next
    ''' button passes False.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o fisã personalã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o fisã personalã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' frmFPTip opens only for a non-empty list; no selection is needed.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmFPTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so the confirmation and width saving apply here too.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starting a new list only clears the items after confirmation, even when the list is already
    ''' empty; no file is touched.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim resp As MsgBoxResult
        resp = MsgBox("Sunteti sigur cã doriti sã creati o nouã listã de fise personale? Datele din " & _
                      "lista curentã se vor pierde!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If resp = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' The message reports the number of items currently in the list.
        MsgBox(ListView1.Items.Count & " fise personale.", MsgBoxStyle.Information, "isoAssit")
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' frmFPCauta opens only when the list has items.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmFPCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Help is opened from the namespace set on HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    ' Only the types stored in a list file may be read back;
    Private Class ListViewItemBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' BindToType is called for each type named in the stream. The assembly name is cut to its
        ''' simple name, so version, culture and key token do not affect the decision. It admits
        ''' ArrayList from mscorlib, any Windows Forms type whose full name begins with ListViewItem
        ''' (which also covers nested names such as
        ''' System.Windows.Forms.ListViewItem+ListViewSubItem), and any System.Drawing type, such as
        ''' the colors and fonts that item styles carry.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim asmName As String = New System.Reflection.AssemblyName(assemblyName).Name
            If (asmName = "mscorlib" AndAlso typeName = "System.Collections.ArrayList") OrElse _
               (asmName = "System.Windows.Forms" AndAlso typeName.StartsWith("System.Windows.Forms.ListViewItem", StringComparison.Ordinal)) OrElse _
               asmName = "System.Drawing" Then
                ' Passing True makes Type.GetType throw when the type cannot be loaded, instead of
                ' returning Nothing.
                Return Type.GetType(typeName & ", " & assemblyName, True)
            End If
            ' A rejected type throws and aborts Deserialize; the open and append handlers catch it
            ' and report a failed open.
            Throw New System.Runtime.Serialization.SerializationException("Tip nepermis: " & typeName)
        End Function
    End Class
End Class
