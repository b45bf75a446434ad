' Runs the window that holds a list of processes in ListView1 and lets the user add, edit, delete,
' reorder, sort, search, print, save, load and export them. Column widths are read from the
' private AppSettings file on load and written back on a confirmed close. Both use the same nine
' keys, and the widths can instead be scaled to the list's width on every resize. Whole lists go
' to disk as a binary-serialized ArrayList of ListViewItem objects. Both loading paths read them
' back through MatrixFileBinder, so a file loads only if every type in it is on that binder's
' list. The edit, delete and move toolbar buttons refuse to act on an empty list or without a
' selection, then call MoveListViewItem or open another form as a modal dialog.
Imports System.Collections.Generic
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO


Public Class frmMMP


    ''' <summary>
    ''' Created on the first column-header click and kept for the form's lifetime, so later clicks
    ''' reuse the same sorter and whatever state it carries, such as its sort order.
    ''' </summary>
    Private lvwColumnSorter As ListViewItemSorterClass

    ' Limits the types read from a matrix file to the list items and their parts.
    Private NotInheritable Class MatrixFileBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' The formatter calls BindToType for each type named in the stream. Returning Nothing lets
        ''' the formatter load the type by its usual rules, so the method only acts as a gate.
        ''' Listed types pass, and anything else aborts the whole Deserialize call with a
        ''' SerializationException, which the Deschide and Adauga handlers catch and report as a
        ''' read error.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Only the simple assembly name before the first comma is compared, so any version,
            ' culture or key token in the full name is ignored: "System.Drawing, Version=...,
            ' Culture=neutral" becomes "System.Drawing". A null name becomes "" and matches no
            ' case.
            Dim asmName As String = If(assemblyName, "").Split(","c)(0).Trim()
            Dim name As String = If(typeName, "")
            ' Array types are checked by their element type:
            ' "System.Windows.Forms.ListViewItem+ListViewSubItem[]" loses every trailing "[]"
            ' pair, including both pairs of "[][]", before the lookup.
            While name.EndsWith("[]")
                name = name.Substring(0, name.Length - 2)
            End While
            ' The three lists cover what the save handler writes: the ArrayList with its object
            ' array and strings, the list items with their subitems, styles and groups, and the
            ' fonts and colors those styles carry. Nested types are matched by their "+"-joined
            ' names.
            Select Case asmName
                Case "mscorlib"
                    Select Case name
                        Case "System.Collections.ArrayList", "System.Object", "System.String"
                            Return Nothing
                    End Select
                Case "System.Windows.Forms"
                    Select Case name
                        Case "System.Windows.Forms.ListViewItem", _
                             "System.Windows.Forms.ListViewItem+ListViewSubItem", _
                             "System.Windows.Forms.ListViewItem+ListViewSubItem+SubItemStyle", _
                             "System.Windows.Forms.ListViewGroup", _
                             "System.Windows.Forms.HorizontalAlignment"
                            Return Nothing
                    End Select
                Case "System.Drawing"
                    Select Case name
                        Case "System.Drawing.Font", "System.Drawing.Color", _
                             "System.Drawing.FontStyle", "System.Drawing.GraphicsUnit", _
                             "System.Drawing.KnownColor"
                            Return Nothing
                    End Select
            End Select
            ' Reached for any unlisted assembly, and for any unlisted type name within a listed
            ' assembly. The message carries the type name as it appears in the stream.
            Throw New SerializationException("Tip neasteptat în fisier: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Asks for confirmation on every close attempt, including the one from ToolStripButton1. Yes
    ''' saves the widths when bSaveColumnSize is True and then disposes the form. No sets e.Cancel,
    ''' so the form stays open with its list intact. The box offers only these two answers.
    ''' </summary>
    Private Sub frmMMP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim yesno As Microsoft.VisualBasic.MsgBoxResult
        yesno = MsgBox("Sunteti sigur cã doriti sã închideti matricea de monitorizare a proceselor?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If yesno = MsgBoxResult.Yes Then
            'Save column size
            If bSaveColumnSize = True Then
                ' The nine keys written here are the ones frmMMP_Load reads, one per column from 0
                ' to 8. Renaming or reordering a column means changing both places together.
                Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
                'Save settings
                mySettings.SaveSetting("MMPNrCrt", ListView1.Columns(0).Width)
                mySettings.SaveSetting("MMPDenPro", ListView1.Columns(1).Width)
                mySettings.SaveSetting("MMPTipPro", ListView1.Columns(2).Width)
                mySettings.SaveSetting("MMPDocSMC", ListView1.Columns(3).Width)
                mySettings.SaveSetting("MMPCapISO", ListView1.Columns(4).Width)
                mySettings.SaveSetting("MMPProdPro", ListView1.Columns(5).Width)
                mySettings.SaveSetting("MMPColab", ListView1.Columns(6).Width)
                mySettings.SaveSetting("MMPClient", ListView1.Columns(7).Width)
                mySettings.SaveSetting("MMPIndPerf", ListView1.Columns(8).Width)
            End If
            Me.Dispose()
        ElseIf yesno = MsgBoxResult.No Then
            ' Without this the close would go ahead even though the user declined.
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Ctrl+A opens the add dialog, the same as ToolStripButton6. Control.ModifierKeys reads the
    ''' live keyboard state, and the And mask leaves a nonzero value whenever Ctrl is held, even
    ''' with Shift or Alt also down.
    ''' </summary>
    Private Sub frmMMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If ((Control.ModifierKeys And Keys.Control) > 0) Then
            If e.KeyCode = Keys.A Then
                frmAddMMP.ShowDialog()
            End If
        End If

    End Sub

    Private Sub frmMMP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' The list starts empty on each load.
        ListView1.Items.Clear()

        '----------------- Restaureaza latimea coloanelor
        If bSaveColumnSize = True Then
            ' Each width falls back to a fixed default when its key holds an empty string;
            ' otherwise the stored text is converted to an Integer on assignment. The defaults 45,
            ' 100, 88, five times 50, and 100 are the same numerators the resize handler divides
            ' by 608.
            Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
            If mySettings.GetSetting("MMPNrCrt") = "" Then
                ListView1.Columns(0).Width = 45 'Initial width
            Else
                ListView1.Columns(0).Width = mySettings.GetSetting("MMPNrCrt")
            End If

            If mySettings.GetSetting("MMPDenPro") = "" Then
                ListView1.Columns(1).Width = 100 'Initial width
            Else
                ListView1.Columns(1).Width = mySettings.GetSetting("MMPDenPro")
            End If

            If mySettings.GetSetting("MMPTipPro") = "" Then
                ListView1.Columns(2).Width = 88 'Initial width
            Else
                ListView1.Columns(2).Width = mySettings.GetSetting("MMPTipPro")
            End If

            If mySettings.GetSetting("MMPDocSMC") = "" Then
                ListView1.Columns(3).Width = 50 'Initial width
            Else
                ListView1.Columns(3).Width = mySettings.GetSetting("MMPDocSMC")
            End If

            If mySettings.GetSetting("MMPCapISO") = "" Then
                ListView1.Columns(4).Width = 50 'Initial width
            Else
                ListView1.Columns(4).Width = mySettings.GetSetting("MMPCapISO")
            End If

            If mySettings.GetSetting("MMPProdPro") = "" Then
                ListView1.Columns(5).Width = 50 'Initial width
            Else
                ListView1.Columns(5).Width = mySettings.GetSetting("MMPProdPro")
            End If

            If mySettings.GetSetting("MMPColab") = "" Then
                ListView1.Columns(6).Width = 50 'Initial width
            Else
                ListView1.Columns(6).Width = mySettings.GetSetting("MMPColab")
            End If

            If mySettings.GetSetting("MMPClient") = "" Then
                ListView1.Columns(7).Width = 50 'Initial width
            Else
                ListView1.Columns(7).Width = mySettings.GetSetting("MMPClient")
            End If

            If mySettings.GetSetting("MMPIndPerf") = "" Then
                ListView1.Columns(8).Width = 100 'Initial width
            Else
                ListView1.Columns(8).Width = mySettings.GetSetting("MMPIndPerf")
            End If

        End If

    End Sub

    ''' <summary>
    ''' The list keeps a margin of 32 pixels in width and 81 in height inside the form. When
    ''' bAutoSizeCol is True, each column width is recomputed as a fixed share of the list width on
    ''' every resize.
    ''' </summary>
    Private Sub frmMMP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81

        If bAutoSizeCol = True Then
            ' Shares are numerator/608, and the numerators add up to 583, so 25/608 of the width
            ' stays unassigned. A form 640 wide gives a list of 608 and exactly the default
            ' widths; a form 1248 wide gives a list of 1216 and column 0 at 90. The "/" result is
            ' a Double and is rounded when stored in the Integer Width.
            ListView1.Columns(0).Width = ListView1.Width * 45 / 608
            ListView1.Columns(1).Width = ListView1.Width * 100 / 608
            ListView1.Columns(2).Width = ListView1.Width * 88 / 608
            ListView1.Columns(3).Width = ListView1.Width * 50 / 608
            ListView1.Columns(4).Width = ListView1.Width * 50 / 608
            ListView1.Columns(5).Width = ListView1.Width * 50 / 608
            ListView1.Columns(6).Width = ListView1.Width * 50 / 608
            ListView1.Columns(7).Width = ListView1.Width * 50 / 608
            ListView1.Columns(8).Width = ListView1.Width * 100 / 608
        End If
    End Sub


    ''' <summary>
    ''' Each header click reconfigures the shared sorter for that column, using the type
    ''' DetectColumnType reports for ListView1's contents, then sorts. Afterwards the clicked
    ''' header's ImageKey is set to the SortOrder value as text, so the header shows the image
    ''' stored under that key.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Create the sorter on the first click.

        If lvwColumnSorter Is Nothing Then
            lvwColumnSorter = New ListViewItemSorterClass
            ' Clearing the sorter here makes the check below take the assignment branch on the
            ' first click, since the ListView sorts as soon as ListViewItemSorter is set. Later
            ' clicks find it already set and call Sort explicitly.
            ListView1.ListViewItemSorter = Nothing
        End If
        ' Set the CultureID
        lvwColumnSorter.CultureInfoName = "iv"

        ' Set the column number that is to be sorted.
        lvwColumnSorter.Column = e.Column

        ' Detect the column type
        lvwColumnSorter.ColumnType = lvwColumnSorter.DetectColumnType(ListView1, e.Column)

        ' Use binary comparison.
        lvwColumnSorter.CompareMethod = CompareMethod.Binary

        lvwColumnSorter.CompareFromLeftToDiff = False

        ' Called on every click, including the first and clicks that switch to another column, so
        ' the order follows the sorter's running state rather than restarting per column.
        lvwColumnSorter.InvertSortOrder()

        ' Perform the sort with these new sort options.
        If ListView1.ListViewItemSorter Is Nothing Then
            ListView1.ListViewItemSorter = lvwColumnSorter
        Else
            ListView1.Sort()
        End If
        ' Indicate the ColumnHeader
        ListView1.Columns(e.Column).ImageKey = CStr(lvwColumnSorter.SortOrder)
    End Sub

    ''' <summary>
    ''' Double-clicking an item opens frmModMMP, the same as the first context menu entry. Unlike
    ''' ToolStripButton7, it does not check for a selection first.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModMMP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts on the list: F2 and F3 pass the selection to MoveListViewItem with True
    ''' or False, and Delete removes an item after confirmation.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim yesno As Microsoft.VisualBasic.MsgBoxResult
        Select Case e.KeyCode
            Case Keys.F2
                ' Move item up
                Call MoveListViewItem(ListView1, True)
            Case Keys.F3
                ' Move item down
                Call MoveListViewItem(ListView1, False)
            ' Only the first selected item is named and removed, even when several are selected.
            ' The prompt quotes its subitems 1 and 2, so items need at least three columns of
            ' text.
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                ' get selected item of ListView
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati un proces mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                yesno = MsgBox("Sunteti sigur cã doriti sã stergeti procesul " & ListView1.SelectedItems(0).SubItems(1).Text & ", tip proces: " & ListView1.SelectedItems(0).SubItems(2).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If yesno = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
        End Select
    End Sub


    ''' <summary>
    ''' e holds a point relative to ListView1, but Show receives a point relative to the form, so a
    ''' fixed offset of 15 and 45 is added. A right click at (10, 20) in the list opens the menu at
    ''' (25, 65) on the form.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        ' Open the ContextMenustrip on right clicking
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As New System.Drawing.Point
            p.X = e.X + 15
            p.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, p)
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        'Modificã = dublu click
        frmModMMP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same removal as the Delete key. The selection check alone also covers an empty list, because
    ''' an empty list has no selected items.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim yesno As Microsoft.VisualBasic.MsgBoxResult
        'Sterge = delete
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proces mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        yesno = MsgBox("Sunteti sigur cã doriti sã stergeti procesul " & ListView1.SelectedItems(0).SubItems(1).Text & ", tip proces: " & ListView1.SelectedItems(0).SubItems(2).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If yesno = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' Move item up
        Call MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' Move item down
        Call MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Clears the list after confirmation without writing anything. The form keeps no current file
    ''' name, so nothing else is reset.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'Nou
        Dim yesno As Microsoft.VisualBasic.MsgBoxResult

        yesno = MsgBox("Sunteti sigur cã doriti sã creati o nouã matrice de monitorizare a proceselor? Datele din matricea curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If yesno = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Replaces the list with a file's contents. The warning appears only when the list has items,
    ''' and choosing No leaves the current list untouched.
    ''' </summary>
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        'Deschide
        Dim Formatter As BinaryFormatter
        Dim Stream As Object
        Dim yesno As Microsoft.VisualBasic.MsgBoxResult
        If ListView1.Items.Count > 0 Then
            yesno = MsgBox("Sunteti sigur cã doriti sã deschideti o nouã matrice de monitorizare a proceselor? Datele din matricea curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If yesno = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Set standard setting for Open File dialog, and then display the dialog.
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide matrice de monitorizare a proceselor"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "MMP – Matrice de monitorizare a proceselor" + _
        "|*.mmp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        ' Cancelling the file dialog changes nothing.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            Try
                ' Clearing happens before the file is opened, so a missing or rejected file leaves
                ' the list empty rather than as it was.
                ListView1.Items.Clear()
                Formatter = New BinaryFormatter
                ' The binder must be set before Deserialize, so that every type in the stream
                ' passes through MatrixFileBinder.BindToType.
                Formatter.Binder = New MatrixFileBinder()
                Stream = New FileStream(OpenFileDialog1.FileName, _
                  FileMode.Open)
                ' Deserialize returns the ArrayList written by the save handler, and ToArray with
                ' the ListViewItem type turns it into a typed array for AddRange. A root that is
                ' not an ArrayList, or elements that are not list items, end in the Catch.
                ListView1.Items.AddRange(Formatter.Deserialize(Stream).ToArray(GetType(System.Windows.Forms.ListViewItem)))
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", _
                    "Eroare la deschidere", MessageBoxButtons.OK, _
                     MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Finally
                ' Closes the file whether reading succeeded or failed.
                If Stream IsNot Nothing Then Stream.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends a file's items after the current ones instead of replacing them, reading the file
    ''' exactly like the open handler. A failing read adds nothing, because AddRange runs only after
    ''' the whole file is deserialized and converted.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        'Adauga
        Dim Formatter As BinaryFormatter
        Dim Stream As Object

        ' Set standard setting for Open File dialog, and then display the dialog.
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã matrice de monitorizare a proceselor"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "MMP – Matrice de monitorizare a proceselor" + _
        "|*.mmp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            Try
                Formatter = New BinaryFormatter
                Formatter.Binder = New MatrixFileBinder()
                Stream = New FileStream(OpenFileDialog1.FileName, _
                  FileMode.Open)
                ListView1.Items.AddRange(Formatter.Deserialize(Stream).ToArray(GetType(System.Windows.Forms.ListViewItem)))
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", _
                    "Eroare la deschidere", MessageBoxButtons.OK, _
                     MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Finally
                If Stream IsNot Nothing Then Stream.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole list, in the order of ListView1.Items, as a single ArrayList, the root type
    ''' the open and append handlers expect. FileMode.Create replaces an existing file of the same
    ''' name.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click

        Dim Formatter As BinaryFormatter
        Dim Stream As FileStream
        ' Set standard setting for Save File dialog, and then display the dialog.
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã matrice de monitorizare a proceselor"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "MMP – Matrice de monitorizare a proceselor" + _
        "|*.mmp|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            Try
                Formatter = New BinaryFormatter
                Stream = New FileStream(SaveFileDialog1.FileName, _
                   FileMode.Create)
                ' Wrapping the items in an ArrayList gives the stream a root type that
                ' MatrixFileBinder accepts when the file is read back.
                Formatter.Serialize(Stream, New ArrayList(ListView1.Items))
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", _
                    "Eroare la salvare", MessageBoxButtons.OK, _
                     MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Finally
                If Stream IsNot Nothing Then Stream.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The format follows the chosen file name's extension, compared without regard to case, so
    ''' "Raport.HTML" goes to ExportaCa.ExportaHTML. A name ending in neither ".html" nor ".txt",
    ''' such as ".htm", fails both checks and writes nothing, with no message. The third argument is
    ''' the title passed to both exporters.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click

        ' Set Save File setting for Save File dialog, and then display the dialog.
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã matrice de monitorizare a proceselor"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language" + _
        "|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            Try
                'Select the correct export by extension
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Matrice de monitorizare a proceselor")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    'TXT
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Matrice de monitorizare a proceselor")
                End If

            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", _
                    "Eroare la export", MessageBoxButtons.OK, _
                     MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adding needs no existing items or selection, unlike the edit and delete buttons.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        'Adauga
        frmAddMMP.ShowDialog()
    End Sub


    ''' <summary>
    ''' From this button the edit dialog opens only when the list has items and one is selected.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        'Modifica
        If ListView1.Items.Count = 0 Then
            MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' get selected item of ListView
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proces mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModMMP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toolbar version of the Delete key, with the same checks and the same single-item removal.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        'Stergete
        Dim yesno As Microsoft.VisualBasic.MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' get selected item of ListView
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proces mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        yesno = MsgBox("Sunteti sigur cã doriti sã stergeti procesul " & ListView1.SelectedItems(0).SubItems(1).Text & ", tip proces: " & ListView1.SelectedItems(0).SubItems(2).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If yesno = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    ''' <summary>
    ''' The checks run here, before MoveListViewItem is called, whereas the F2 key and the context
    ''' menu call it without them.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        'Mutã în sus
        If ListView1.Items.Count = 0 Then
            MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' get selected item of ListView
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proces mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Move item up
        Call MoveListViewItem(ListView1, True)
    End Sub

    ''' <summary>
    ''' Same checks as the move-up button, then moves the selection the other way.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        'Mutã în jos
        If ListView1.Items.Count = 0 Then
            MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' get selected item of ListView
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proces mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Move item down
        Call MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Printing is offered only for a non-empty list; frmMMPTip opens modally.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        ' Tipãreste
        If ListView1.Items.Count = 0 Then
            MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmMMPTip.ShowDialog()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'Inchide
        Me.Close()
    End Sub


    ''' <summary>
    ''' Reports only the item count.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        'Statistici
        MsgBox(ListView1.Items.Count & " procese.", MsgBoxStyle.Information, "isoAssit")
    End Sub

    ''' <summary>
    ''' The search dialog frmMMPCauta opens only when there is something to search.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' Cautã
        If ListView1.Items.Count = 0 Then
            MsgBox("Matricea este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmMMPCauta.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the help file named by HelpProvider1's HelpNamespace, with this form as the parent.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub
End Class
