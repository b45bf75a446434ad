' Keeps an audit checklist as rows of a seven-column ListView, and every command on the form reads
' or changes those rows in place. Other forms are opened modally to add, modify, search or chart
' rows. Saving writes the rows as one ArrayList with BinaryFormatter. Opening and appending read
' that list back, with a nested binder that admits only a fixed set of types. Column widths come
' from the private settings file on load and go back to it on close when bSaveColumnSize is set,
' and on resize they are rescaled when bAutoSizeCol is set.
Imports System.Windows.Forms

Public Class frmCA
    ''' <summary>
    ''' Created on the first header click and then kept for the life of the form, so each later
    ''' click flips the sort order this object holds.
    ''' </summary>
    Dim lvwColumnSorter As ListViewItemSorterClass
    ''' <summary>
    ''' Only a Yes answer closes the form; No sets e.Cancel, which keeps the form open with its
    ''' rows.
    ''' </summary>
    Private Sub frmChestAudit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iExit As MsgBoxResult
        iExit = MsgBox("Sunteti sigur cã doriti sã închideti chestionarul de audit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If iExit = MsgBoxResult.Yes Then
            ' The seven keys written here are the same ones Load reads, in the same column order,
            ' so renaming one here means renaming it there too.
            If bSaveColumnSize = True Then
                Dim settings As New AppSettings(AppSettings.Config.PrivateFile)
                settings.SaveSetting("LVChestAuditNrCrt", ListView1.Columns.Item(0).Width)
                settings.SaveSetting("LVChestAuditDPCI", ListView1.Columns.Item(1).Width)
                settings.SaveSetting("LVChestAuditI", ListView1.Columns.Item(2).Width)
                settings.SaveSetting("LVChestAuditPI", ListView1.Columns.Item(3).Width)
                settings.SaveSetting("LVChestAuditNI", ListView1.Columns.Item(4).Width)
                settings.SaveSetting("LVChestAuditNA", ListView1.Columns.Item(5).Width)
                settings.SaveSetting("LVChestAuditObs", ListView1.Columns.Item(6).Width)
            End If
            ' Disposes the form during its own closing event, so the next ShowDialog of this form
            ' starts from a fresh instance with an empty list.
            Dispose()
        ElseIf iExit = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub


    Private Sub frmChestAudit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' ModifierKeys is read at the moment of the key press, so Ctrl+A opens the add dialog no
        ' matter which other modifiers are also held.
        If (ModifierKeys And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then
                frmAddCA.ShowDialog()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Empties the list and, when bSaveColumnSize is set, gives each column its stored width or a
    ''' built-in default if no width is stored.
    ''' </summary>
    Private Sub frmChestAudit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ListView1.Items.Clear()
        If bSaveColumnSize = True Then
            Dim settings As New AppSettings(AppSettings.Config.PrivateFile)
            ' An empty setting means no width has been saved yet, so the default is used. A stored
            ' value is text, and it is converted to an Integer when assigned to Width.
            If settings.GetSetting("LVChestAuditNrCrt") = "" Then
                ListView1.Columns.Item(0).Width = 60
            Else
                ListView1.Columns.Item(0).Width = settings.GetSetting("LVChestAuditNrCrt")
            End If
            If settings.GetSetting("LVChestAuditDPCI") = "" Then
                ListView1.Columns.Item(1).Width = 253
            Else
                ListView1.Columns.Item(1).Width = settings.GetSetting("LVChestAuditDPCI")
            End If
            If settings.GetSetting("LVChestAuditI") = "" Then
                ListView1.Columns.Item(2).Width = 30
            Else
                ListView1.Columns.Item(2).Width = settings.GetSetting("LVChestAuditI")
            End If
            If settings.GetSetting("LVChestAuditPI") = "" Then
                ListView1.Columns.Item(3).Width = 30
            Else
                ListView1.Columns.Item(3).Width = settings.GetSetting("LVChestAuditPI")
            End If
            If settings.GetSetting("LVChestAuditNI") = "" Then
                ListView1.Columns.Item(4).Width = 30
            Else
                ListView1.Columns.Item(4).Width = settings.GetSetting("LVChestAuditNI")
            End If
            If settings.GetSetting("LVChestAuditNA") = "" Then
                ListView1.Columns.Item(5).Width = 30
            Else
                ListView1.Columns.Item(5).Width = settings.GetSetting("LVChestAuditNA")
            End If
            If settings.GetSetting("LVChestAuditObs") = "" Then
                ListView1.Columns.Item(6).Width = 150
            Else
                ListView1.Columns.Item(6).Width = settings.GetSetting("LVChestAuditObs")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list a fixed margin inside the form: a form 800 wide and 600 high gives a list 768
    ''' by 519.
    ''' </summary>
    Private Sub frmChestAudit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81

        ' Each column gets the share of the form width that its default has of 640. The defaults
        ' add up to 583, so at a width of 640 every column gets exactly its Load default. At 960,
        ' column 1 gets 960*253/640 = 379.5, which the conversion to Integer rounds to 380.
        If bAutoSizeCol = True Then
            ListView1.Columns.Item(0).Width = Me.Width * 60 / 640
            ListView1.Columns.Item(1).Width = Me.Width * 253 / 640
            ListView1.Columns.Item(2).Width = Me.Width * 30 / 640
            ListView1.Columns.Item(3).Width = Me.Width * 30 / 640
            ListView1.Columns.Item(4).Width = Me.Width * 30 / 640
            ListView1.Columns.Item(5).Width = Me.Width * 30 / 640
            ListView1.Columns.Item(6).Width = Me.Width * 150 / 640
        End If
    End Sub


    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Setting the sorter to Nothing on first use makes the check further down attach the new
        ' sorter, instead of calling Sort on a control that has no sorter.
        If lvwColumnSorter Is Nothing Then
            ' Create a new ColumnSorter object
            lvwColumnSorter = New ListViewItemSorterClass()

            ' Dissociate the ColumnSorter object
            ' from the ListView control
            ListView1.ListViewItemSorter = Nothing

        End If
        ' The column type is detected again on every click, because the clicked column can differ
        ' from the one sorted before.
        lvwColumnSorter.CultureInfoName = "iv"
        ' Set the column number that is to be sorted.
        lvwColumnSorter.Column = e.Column

        ' Detect the type of items in column
        lvwColumnSorter.ColumnType = lvwColumnSorter.DetectColumnType(ListView1, e.Column)

        ' Set the sort type
        lvwColumnSorter.CompareMethod = CompareMethod.Binary
        lvwColumnSorter.CompareFromLeftToDiff = False

        ' Set the sort order
        lvwColumnSorter.InvertSortOrder()

        ' Associate the ColumnSorter object
        ' with the ListView control.
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Assigning ListViewItemSorter makes the ListView sort at once, so Sort is called only
            ' when a sorter is already attached.
            ListView1.ListViewItemSorter = lvwColumnSorter
        Else
            ListView1.Sort()
        End If

        ' The header image is chosen by the numeric value of the new sort order turned into text,
        ' so the image list needs images under those number keys.
        ListView1.Columns(e.Column).ImageKey = CStr(CInt(lvwColumnSorter.SortOrder))
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModCA.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 call MoveListViewItem with True and False, the same flags ToolStripMenuItem3 and
    ''' ToolStripMenuItem4 pass. Delete checks for an empty list and for a selection before asking.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim i As MsgBoxResult
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(ListView1, True)
            Case Keys.F3
                MoveListViewItem(ListView1, False)
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
                    Exit Sub
                End If
                ' Only the first selected row is named in the prompt and removed; any other
                ' selected rows stay.
                i = MsgBox("Sunteti sigur cã doriti sã stergeti înregistrarea " & ListView1.SelectedItems.Item(0).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
                If i = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
                End If
        End Select
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim ptContextPoint As New Point
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.X and e.Y are relative to the list, but the menu is placed relative to the form,
            ' so fixed offsets move the point toward where the list sits on the form. Moving the
            ' list in the designer would call for new offsets.
            ptContextPoint.X = e.X + 15
            ptContextPoint.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, ptContextPoint)
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens the modify dialog with no empty or selection check, unlike ToolStripButton7.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModCA.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim i As MsgBoxResult
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        i = MsgBox("Sunteti sigur cã doriti sã stergeti înregistrarea " & ListView1.SelectedItems.Item(0).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
        If i = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim i As MsgBoxResult
        i = MsgBox("Sunteti sigur cã doriti sã creati un nou chestionar de audit? Datele din chestionarul curent se vor pierde!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If i = MsgBoxResult.Yes Then
            ' Rows are cleared only after a Yes. Nothing is written to disk, so unsaved rows are
            ' gone.
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when rows exist, then replaces the whole list with the rows in
    ''' the chosen file.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        If ListView1.Items.Count > 0 Then
            Dim i As MsgBoxResult
            i = MsgBox("Sunteti sigur cã doriti sã deschideti un nou chestionar de audit? Datele din chestionarul curent se vor pierde!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
            If i = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide chestionar de audit"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "CHA - Chestionar de audit|*.cha|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared inside the Try and before reading the file, so a file that
                ' fails to load leaves the list empty and not as it was.
                ListView1.Items.Clear()
                Dim bFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                ' The binder has to be set before Deserialize, so every type name in the stream is
                ' resolved through ChecklistBinder. A refused type throws, and the Catch below
                ' reports it as a load error.
                bFormat.Binder = New ChecklistBinder()
                Using s As New System.IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ' Save writes one ArrayList, so the object read back is expected to support
                    ' ToArray with a type argument. The call is late-bound, and any other object
                    ' in the file fails here and ends in the Catch.
                    ListView1.Items.AddRange(bFormat.Deserialize(s).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same reading steps as opening a file, but the list is not cleared, so the rows from the file
    ''' are appended after the existing ones.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã chestionar de audit"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "CHA - Chestionar de audit|*.cha|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim bFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                bFormat.Binder = New ChecklistBinder()
                Using s As New System.IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ListView1.Items.AddRange(bFormat.Deserialize(s).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã chestionar de audit"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "CHA - Chestionar de audit|*.cha|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim bFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                ' FileMode.Create overwrites an existing file with the same name.
                Using s As New System.IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create)
                    ' The rows are copied into an ArrayList and serialized together, which is the
                    ' shape both the open and the append commands expect to read back.
                    bFormat.Serialize(s, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã chestionar de audit"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The comparison ignores case, so ".HTML" exports too. A name ending in anything else
                ' matches neither branch, and nothing is written and no message is shown.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then ' -- export HTML
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Chestionar de audit")
                End If
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then ' -- export TXT
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Chestionar de audit")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddCA.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checks that the list is not empty and that a row is selected before opening the modify
    ''' dialog.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        frmModCA.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same checks as ToolStripButton7, then the same delete prompt that the Delete key and
    ''' ToolStripMenuItem2 use.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim i As MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If

        i = MsgBox("Sunteti sigur cã doriti sã stergeti înregistrarea " & ListView1.SelectedItems.Item(0).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Sterge")
        If i = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End If
    End Sub

    ''' <summary>
    ''' ToolStripButton9 and ToolStripButton10 add the empty and selection checks before calling
    ''' MoveListViewItem with True and False.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, False)
    End Sub


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Close()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        MsgBox("Pentru a tipãri formularul folositi optiunea ""Exporta formular HTML"" din meniul ""Salveazã""", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "isoAssist")
    End Sub

    Private Sub ExportãFormularHTMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportãFormularHTMLToolStripMenuItem.Click
        frmExpHTMLCA.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles both the histogram item and the pie item. It refuses an empty list or a list with no
    ''' marks, and otherwise sets bGraphType before opening frmCAStat.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click, PieToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        Dim i As Integer
        Dim k As Integer = 0
        ' k counts every filled mark cell, not every row: three rows with one mark each give k =
        ' 3, and rows with no marks add nothing.
        For i = 0 To ListView1.Items.Count - 1
            ' Columns 2 to 5 hold the Î, PÎ, NÎ and NA marks. Any non-empty text counts as a mark,
            ' and the histogram or the pie is shown only when at least one mark exists.
            If ListView1.Items(i).SubItems.Item(2).Text <> "" Then
                k = k + 1
            End If
            If ListView1.Items(i).SubItems.Item(3).Text <> "" Then
                k = k + 1
            End If
            If ListView1.Items(i).SubItems.Item(4).Text <> "" Then
                k = k + 1
            End If
            If ListView1.Items(i).SubItems.Item(5).Text <> "" Then
                k = k + 1
            End If
        Next i
        If k = 0 Then
            MsgBox("Chestionarul este necompletat!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If

        ' bGraphType is True only when the histogram item raised the event; the pie item sets it
        ' to False. It is set before ShowDialog, so frmCAStat can read it.
        bGraphType = sender Is HistogramaToolStripMenuItem
        frmCAStat.ShowDialog()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Chestionarul este gol!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atentie!")
            Exit Sub
        End If
        frmCACauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as the parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    ' Restricts checklist files to the types written by the save command.
    Private NotInheritable Class ChecklistBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Maps each type name in the stream to a Type, or throws SerializationException, which
        ''' makes Deserialize fail. Only types from the core library, Windows Forms and
        ''' System.Drawing are looked up, and each one must also pass IsAllowed.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Only the simple assembly name is compared, so version, culture and key token in the
            ' stream are ignored. The type is always taken from the assembly this program has
            ' loaded.
            Dim asmName As String = New System.Reflection.AssemblyName(assemblyName).Name
            Dim asm As System.Reflection.Assembly = Nothing
            If asmName = GetType(Object).Assembly.GetName().Name Then
                asm = GetType(Object).Assembly
            ElseIf asmName = GetType(ListViewItem).Assembly.GetName().Name Then
                asm = GetType(ListViewItem).Assembly
            ElseIf asmName = GetType(System.Drawing.Font).Assembly.GetName().Name Then
                asm = GetType(System.Drawing.Font).Assembly
            End If
            Dim t As Type = Nothing
            If asm IsNot Nothing Then
                ' GetType with False returns Nothing for a name the assembly does not have, and
                ' the check below turns that into the same exception as a refused type.
                t = asm.GetType(typeName, False)
            End If
            If t Is Nothing OrElse Not IsAllowed(t) Then
                Throw New System.Runtime.Serialization.SerializationException("Tip neasteptat in fisier: " & typeName)
            End If
            Return t
        End Function

        ''' <summary>
        ''' Decides whether a type may be built from a checklist file. Array types are judged by
        ''' their innermost element type, so a String()() is handled the same way as a String.
        ''' </summary>
        Private Shared Function IsAllowed(ByVal t As Type) As Boolean
            While t.IsArray
                t = t.GetElementType()
            End While
            ' Primitives, enums, strings, decimals, dates and Object cover the field values of the
            ' list items and of the ArrayList that holds them.
            If t Is GetType(Object) OrElse t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(DateTime) Then Return True
            If t Is GetType(ArrayList) Then Return True
            If t Is GetType(System.Drawing.Font) OrElse t Is GetType(System.Drawing.Color) Then Return True
            If t Is GetType(ListViewItem) OrElse t Is GetType(ListViewItem.ListViewSubItem) OrElse t Is GetType(ListViewGroup) Then Return True
            ' This nested style type is matched by its full name and its assembly rather than by
            ' GetType, and it is the only nested type allowed this way.
            Return t.Assembly Is GetType(ListViewItem).Assembly AndAlso t.FullName = "System.Windows.Forms.ListViewItem+ListViewSubItem+SubItemStyle"
        End Function
    End Class

End Class
