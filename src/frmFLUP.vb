' Manages a list of FLUP records shown in ListView1, where rows are added, edited, moved, deleted,
' searched and charted through dialogs and through toolbar, menu and key handlers that act on the
' shared ListView1. Lists are saved to files with BinaryFormatter as one ArrayList of items and
' read back through FlupBinder, which rejects any type outside a fixed set. Column widths are read
' from the private settings file on load and written back on a confirmed close when
' bSaveColumnSize is set, with the same key for each of the fourteen columns in both places.
' Header clicks sort the rows through one sorter kept in iSorter.
#Region "Imports statements"

Imports System.Windows.Forms.ListView
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Imports System.Runtime
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary

#End Region

Public Class frmFLUP

    ''' <summary>
    ''' Stays Nothing until the first header click, then is reused on every later click, so its sort
    ''' direction carries over from one click to the next.
    ''' </summary>
    Private iSorter As ListViewItemSorterClass

    ''' <summary>
    ''' Used as the Binder of every BinaryFormatter that reads a list file, so each type named in
    ''' the file is checked before the formatter builds it.
    ''' </summary>
    Private Class FlupBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Maps each permitted full type name to the simple name of the assembly it must come from.
        ''' Nested types use the "+" form that the formatter writes, and ArrayList is listed because
        ''' the save handler writes the items wrapped in one. Type names are matched ordinally, so
        ''' case must match exactly.
        ''' </summary>
        Private Shared ReadOnly PermittedTypes As New Dictionary(Of String, String)(StringComparer.Ordinal) From {
            {"System.Collections.ArrayList", "mscorlib"},
            {"System.Windows.Forms.HorizontalAlignment", "System.Windows.Forms"},
            {"System.Windows.Forms.ListViewItem", "System.Windows.Forms"},
            {"System.Windows.Forms.ListViewItem+ListViewSubItem", "System.Windows.Forms"},
            {"System.Windows.Forms.ListViewItem+ListViewSubItem+SubItemStyle", "System.Windows.Forms"},
            {"System.Windows.Forms.ListViewGroup", "System.Windows.Forms"},
            {"System.Drawing.Color", "System.Drawing"},
            {"System.Drawing.Font", "System.Drawing"},
            {"System.Drawing.FontStyle", "System.Drawing"},
            {"System.Drawing.GraphicsUnit", "System.Drawing"}
        }

        ''' <summary>
        ''' A type passes only when its name is in PermittedTypes and the simple name of the
        ''' requested assembly equals the expected one. Any other type name, including Nothing, ends
        ''' in a SerializationException, which makes the whole Deserialize call fail.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim expectedAssembly As String = Nothing
            If typeName IsNot Nothing AndAlso PermittedTypes.TryGetValue(typeName, expectedAssembly) Then
                Dim simpleName As String = Nothing
                Try
                    ' Parses a full display name such as "System.Windows.Forms, Version=...,
                    ' Culture=neutral, PublicKeyToken=..." down to its simple name, here
                    ' "System.Windows.Forms".
                    simpleName = New System.Reflection.AssemblyName(assemblyName).Name
                Catch ex As Exception
                    ' An assembly name that cannot be parsed leaves simpleName as Nothing, and
                    ' Nothing never equals the expected name, so the type is rejected below.
                    simpleName = Nothing
                End Try
                ' The assembly comparison ignores case, unlike the type-name lookup.
                If String.Equals(simpleName, expectedAssembly, StringComparison.OrdinalIgnoreCase) Then
                    ' Returning Nothing from BindToType tells the formatter to resolve the type
                    ' itself from the same assembly and type names. The check here only decides
                    ' whether that may happen.
                    Return Nothing
                End If
            End If
            ' Reached for unknown types, for a wrong assembly and for an assembly name that cannot
            ' be parsed.
            Throw New SerializationException("Tip nepermis: " + typeName)
        End Function

    End Class

    ''' <summary>
    ''' Runs for every close, including the one started by ToolStripButton1. On a Yes answer the
    ''' widths are saved and the form is disposed. On a No answer the close is cancelled.
    ''' </summary>
    Private Sub frmFLUP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim response As MsgBoxResult

        response = MsgBox("Sunteti sigur cã doriti sã închideti fisele de lansare si urmãrire proiectare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")

        ' With YesNo buttons the answer is only Yes or No, so one of the two branches always runs.
        If response = MsgBoxResult.Yes Then

            ' Each column index is paired with the same key that frmFLUP_Load reads. Changing the
            ' column order in one place without the other would restore widths to the wrong
            ' columns.
            If bSaveColumnSize = True Then

                Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)

                appSettings.SaveSetting("FLUPNrCrt", ListView1.Columns(0).Width)
                appSettings.SaveSetting("FLUPData", ListView1.Columns(1).Width)
                appSettings.SaveSetting("FLUPDen", ListView1.Columns(2).Width)
                appSettings.SaveSetting("FLUPClient", ListView1.Columns(3).Width)
                appSettings.SaveSetting("FLUPDateIn", ListView1.Columns(4).Width)
                appSettings.SaveSetting("FLUPDocDateIn", ListView1.Columns(5).Width)
                appSettings.SaveSetting("FLUPCADateIn", ListView1.Columns(6).Width)
                appSettings.SaveSetting("FLUPEchpPro", ListView1.Columns(7).Width)
                appSettings.SaveSetting("FLUPDateIes", ListView1.Columns(8).Width)
                appSettings.SaveSetting("FLUPAprobDI", ListView1.Columns(9).Width)
                appSettings.SaveSetting("FLUPActPro", ListView1.Columns(10).Width)
                appSettings.SaveSetting("FLUPAnlPro", ListView1.Columns(11).Width)
                appSettings.SaveSetting("FLUPVerPro", ListView1.Columns(12).Width)
                appSettings.SaveSetting("FLUPValPro", ListView1.Columns(13).Width)

            End If

            ' Disposing here means the form is built anew the next time it is shown, so Load runs
            ' again and rereads the saved widths.
            Me.Dispose()
        ElseIf response = MsgBoxResult.No Then
            ' Cancelling keeps the form open with its list unchanged.
            e.Cancel = True
        End If

    End Sub


    Private Sub frmFLUP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Reads the live modifier state rather than e.Modifiers, so the Ctrl+A test holds whenever
        ' Ctrl is down while A is pressed.
        If (Control.ModifierKeys And Keys.Control) > 0 AndAlso e.KeyCode = Keys.A Then
            frmAddFLUP.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The list always starts empty. Rows appear only after the user opens, appends or adds
    ''' records.
    ''' </summary>
    Private Sub frmFLUP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.Items.Clear()

        If bSaveColumnSize = True Then
            Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)

            ' An empty setting means no width has been saved for that key yet, so the built-in
            ' default is used. Otherwise the stored string is converted to the integer width.
            If appSettings.GetSetting("FLUPNrCrt") = "" Then : ListView1.Columns(0).Width = 45 : Else : ListView1.Columns(0).Width = appSettings.GetSetting("FLUPNrCrt") : End If
            If appSettings.GetSetting("FLUPData") = "" Then : ListView1.Columns(1).Width = 40 : Else : ListView1.Columns(1).Width = appSettings.GetSetting("FLUPData") : End If
            If appSettings.GetSetting("FLUPDen") = "" Then : ListView1.Columns(2).Width = 58 : Else : ListView1.Columns(2).Width = appSettings.GetSetting("FLUPDen") : End If
            If appSettings.GetSetting("FLUPClient") = "" Then : ListView1.Columns(3).Width = 40 : Else : ListView1.Columns(3).Width = appSettings.GetSetting("FLUPClient") : End If
            If appSettings.GetSetting("FLUPDateIn") = "" Then : ListView1.Columns(4).Width = 40 : Else : ListView1.Columns(4).Width = appSettings.GetSetting("FLUPDateIn") : End If
            If appSettings.GetSetting("FLUPDocDateIn") = "" Then : ListView1.Columns(5).Width = 40 : Else : ListView1.Columns(5).Width = appSettings.GetSetting("FLUPDocDateIn") : End If
            If appSettings.GetSetting("FLUPCADateIn") = "" Then : ListView1.Columns(6).Width = 40 : Else : ListView1.Columns(6).Width = appSettings.GetSetting("FLUPCADateIn") : End If
            If appSettings.GetSetting("FLUPEchpPro") = "" Then : ListView1.Columns(7).Width = 40 : Else : ListView1.Columns(7).Width = appSettings.GetSetting("FLUPEchpPro") : End If
            If appSettings.GetSetting("FLUPDateIes") = "" Then : ListView1.Columns(8).Width = 40 : Else : ListView1.Columns(8).Width = appSettings.GetSetting("FLUPDateIes") : End If
            If appSettings.GetSetting("FLUPAprobDI") = "" Then : ListView1.Columns(9).Width = 40 : Else : ListView1.Columns(9).Width = appSettings.GetSetting("FLUPAprobDI") : End If
            If appSettings.GetSetting("FLUPActPro") = "" Then : ListView1.Columns(10).Width = 40 : Else : ListView1.Columns(10).Width = appSettings.GetSetting("FLUPActPro") : End If
            If appSettings.GetSetting("FLUPAnlPro") = "" Then : ListView1.Columns(11).Width = 40 : Else : ListView1.Columns(11).Width = appSettings.GetSetting("FLUPAnlPro") : End If
            If appSettings.GetSetting("FLUPVerPro") = "" Then : ListView1.Columns(12).Width = 40 : Else : ListView1.Columns(12).Width = appSettings.GetSetting("FLUPVerPro") : End If
            If appSettings.GetSetting("FLUPValPro") = "" Then : ListView1.Columns(13).Width = 40 : Else : ListView1.Columns(13).Width = appSettings.GetSetting("FLUPValPro") : End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps the list filling the form minus fixed margins. When bAutoSizeCol is set, each column
    ''' keeps its share of a 640-pixel design width.
    ''' </summary>
    Private Sub frmFLUP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81

        If bAutoSizeCol = True Then
            ' The "/" here is floating division and the result is rounded to an integer on
            ' assignment. For a list 800 pixels wide, column 0 gets 800*45/640 = 56.25, giving 56,
            ' and column 2 gets 800*58/640 = 72.5, giving 72 because Visual Basic rounds halves to
            ' the even number.
            ListView1.Columns(0).Width = ListView1.Width * 45 / 640
            ListView1.Columns(1).Width = ListView1.Width * 40 / 640
            ListView1.Columns(2).Width = ListView1.Width * 58 / 640
            ListView1.Columns(3).Width = ListView1.Width * 40 / 640
            ListView1.Columns(4).Width = ListView1.Width * 40 / 640
            ListView1.Columns(5).Width = ListView1.Width * 40 / 640
            ListView1.Columns(6).Width = ListView1.Width * 40 / 640
            ListView1.Columns(7).Width = ListView1.Width * 40 / 640
            ListView1.Columns(8).Width = ListView1.Width * 40 / 640
            ListView1.Columns(9).Width = ListView1.Width * 40 / 640
            ListView1.Columns(10).Width = ListView1.Width * 40 / 640
            ListView1.Columns(11).Width = ListView1.Width * 40 / 640
            ListView1.Columns(12).Width = ListView1.Width * 40 / 640
            ListView1.Columns(13).Width = ListView1.Width * 40 / 640
        End If

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Detaching any existing sorter on the first click makes the check below assign iSorter
        ' afresh instead of calling Sort.
        If iSorter Is Nothing Then
            iSorter = New ListViewItemSorterClass()
            ListView1.ListViewItemSorter = Nothing
        End If

        ' The sorter is reconfigured on every click, since the clicked column, and with it the
        ' detected column type, can change between clicks.
        iSorter.CultureInfoName = "iv"
        iSorter.Column = e.Column
        iSorter.ColumnType = iSorter.DetectColumnType(ListView1, e.Column)
        iSorter.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary
        iSorter.CompareFromLeftToDiff = False
        ' Flips the direction before sorting, so clicking the same header again reverses the
        ' current order.
        iSorter.InvertSortOrder()

        If ListView1.ListViewItemSorter Is Nothing Then
            ' Assigning ListViewItemSorter makes the ListView sort straight away, so only the
            ' first click goes this way. Later clicks re-sort explicitly through the Else branch.
            ListView1.ListViewItemSorter = iSorter
        Else
            ListView1.Sort()
        End If
        ' The header shows an image whose key is the sorter's current SortOrder value.
        ListView1.Columns(e.Column).ImageKey = iSorter.SortOrder

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModFLUP.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 reach MoveListViewItem with True and False, the same as ToolStripMenuItem3/4 and
    ''' ToolStripButton9/10. Delete follows the same checks and confirmation as ToolStripButton8.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        Dim response As MsgBoxResult

        Select Case e.KeyCode
            Case Keys.F2
                Call MoveListViewItem(ListView1, True)
            Case Keys.F3
                Call MoveListViewItem(ListView1, False)
            Case Keys.Delete

                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o FLUP mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                ' The prompt names the record by its first column and by subitem 1, so every row
                ' must have at least one subitem or the SubItems(1) lookup fails.
                response = MsgBox("Sunteti sigur cã doriti sã stergeti FLUP numãrul " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

                If response = MsgBoxResult.Yes Then
                    ' Only the first selected row is removed, even when several rows are selected.
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The click position is relative to ListView1, while Show places the menu relative to the
    ''' form, so fixed offsets shift it toward where the list sits inside the form.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick

        Dim p As Point

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            p.X = e.X + 15
            p.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, p)
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModFLUP.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        Dim response As MsgBoxResult
        ' No separate empty-list check is needed here, because an empty list has no selection and
        ' stops at this test.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o FLUP mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        response = MsgBox("Sunteti sigur cã doriti sã stergeti FLUP numãrul " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

        If response = MsgBoxResult.Yes Then

            ' Removes only the first selected row, as the other delete paths do.
            ListView1.Items.Remove(ListView1.SelectedItems(0))

        End If

    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Call MoveListViewItem(ListView1, False)
    End Sub

    ''' <summary>
    ''' Clears only the rows on screen. No file is touched, and nothing is saved before the rows are
    ''' dropped.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim response As MsgBoxResult

        response = MsgBox("Sunteti sigur cã doriti sã creati o nouã listã de FLUP? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")

        If response = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If

    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click

        Dim response As MsgBoxResult

        ' The user is asked only when rows would be lost. An empty list goes straight to the file
        ' dialog.
        If ListView1.Items.Count > 0 Then
            response = MsgBox("Sunteti sigur cã doriti sã deschideti o nouã listã cu FLUP? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If response = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide FLUP"
        OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath()
        OpenFileDialog1.Filter = "FLUP - Fise de lansare si urmãrire proiectare|*.flup|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared before the file is read, so a file that fails to load leaves
                ' the list empty rather than restoring the old rows.
                ListView1.Items.Clear()
                Dim binaryFormatter As New BinaryFormatter
                Dim reader As Object
                ' Without this binder, the formatter would build whatever types the file names.
                binaryFormatter.Binder = New FlupBinder()

                reader = New FileStream(OpenFileDialog1.FileName, FileMode.Open)

                Try
                    'Here we are reading data from the file and adding it to the listview  
                    ListView1.Items.AddRange(binaryFormatter.Deserialize(reader).ToArray(GetType(ListViewItem)))
                Finally
                    ' Closes the stream even when deserialization throws, and the outer Catch then
                    ' shows the error message.
                    reader.Close()
                End Try
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Works like the open handler but appends the file's rows after the existing ones, with no
    ''' clearing and no confirmation.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã FLUP"
        OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath()
        OpenFileDialog1.Filter = "FLUP - Fise de lansare si urmãrire proiectare|*.flup|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim binaryFormatter As New BinaryFormatter
                Dim reader As Object
                binaryFormatter.Binder = New FlupBinder()

                reader = New FileStream(OpenFileDialog1.FileName, FileMode.Open)

                Try
                    'Here we are reading data from the file and adding it to the listview  
                    ListView1.Items.AddRange(binaryFormatter.Deserialize(reader).ToArray(GetType(ListViewItem)))
                Finally
                    reader.Close()
                End Try
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click

        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã FLUP"
        SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath()
        SaveFileDialog1.Filter = "FLUP - Fise de lansare si urmãrire proiectare|*.flup|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim binaryFormatter As New BinaryFormatter
                ' FileMode.Create truncates an existing file, so saving over a file replaces its
                ' previous contents.
                Dim writer As New FileStream(SaveFileDialog1.FileName, FileMode.Create)

                Try
                    'Here we are converting listview items to something that can be saved.  In this case a arraylist 
                    binaryFormatter.Serialize(writer, New ArrayList(ListView1.Items))
                Finally
                    writer.Close()
                End Try
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Exports the current rows as HTML or plain text through ExportaCa. Unlike the save handler,
    ''' it writes no file that can be loaded back.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click

        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã FLUP"
        SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath()
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Only names ending in ".html" or ".txt", in any case, trigger an export. Any other
                ' ending leaves the dialog closed with nothing written and no message.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ' The list is passed whole, together with a fixed title for the exported
                    ' document.
                    Call ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Fise de lansare si urmãrire proiectare")
                End If

                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    Call ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Fise de lansare si urmãrire proiectare")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same action as Ctrl+A in frmFLUP_KeyDown.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddFLUP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Requires a non-empty list and a selection before opening the edit dialog. The double-click
    ''' and context menu paths open the same dialog without these checks.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o FLUP mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmModFLUP.ShowDialog()

    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        Dim response As MsgBoxResult

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o FLUP mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        response = MsgBox("Sunteti sigur cã doriti sã stergeti FLUP numãrul " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

        If response = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If

    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o FLUP mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' Runs the same move as F2 and ToolStripMenuItem3, but only after the empty-list and
        ' selection checks.
        Call MoveListViewItem(ListView1, True)

    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o FLUP mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' Runs the same move as F3 and ToolStripMenuItem4, after the same checks.
        Call MoveListViewItem(ListView1, False)

    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmFLUPTip.ShowDialog()

    End Sub

    ''' <summary>
    ''' Goes through frmFLUP_FormClosing, so the user is still asked to confirm the close.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills ListBox1 with the distinct last four characters of subitem 1 across all rows, sorts
    ''' them and then opens frmFLUPStat with bGraphType set to True. PieToolStripMenuItem_Click
    ''' builds the same list but sets bGraphType to False.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ListBox1.Items.Clear()
        Dim bFound As Boolean
        Dim sCurrentString, szValue As String

        bFound = False
        ' Seeds ListBox1 with the first row's value, so the inner loop always has an entry to
        ' compare against. Row 0 is then found again in the loop and is not added twice.
        sCurrentString = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(sCurrentString)

        For i As Integer = 0 To ListView1.Items.Count - 1
            bFound = False
            ' Takes the last four characters of subitem 1, so a value such as "x1234" becomes
            ' "1234". A text shorter than four characters is taken whole.
            sCurrentString = Microsoft.VisualBasic.Right(ListView1.Items(i).SubItems(1).Text, 4)
            For x As Integer = 0 To ListBox1.Items.Count - 1
                szValue = ListBox1.Items(x).ToString
                ' bFound ends True only when no entry matches, because the loop exits on the first
                ' match with bFound set to False.
                If sCurrentString <> szValue Then
                    bFound = True
                Else
                    bFound = False
                    Exit For
                End If
            Next

            If bFound = True Then
                ListBox1.Items.Add(sCurrentString).ToString()
            End If

        Next

        ' Turning Sorted on reorders the entries already added, as strings: "2010", "2008", "2009"
        ' become "2008", "2009", "2010".
        ListBox1.Sorted = True

        ' Both ListBox1 and bGraphType are set before frmFLUPStat opens modally.
        bGraphType = True
        frmFLUPStat.ShowDialog()

    End Sub

    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ListBox1.Items.Clear()
        Dim bFound As Boolean
        Dim sCurrentString, szValue As String

        bFound = False
        ' Same seeding and deduplication as in HistogramaToolStripMenuItem_Click.
        sCurrentString = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(sCurrentString)

        For i As Integer = 0 To ListView1.Items.Count - 1
            bFound = False
            sCurrentString = Microsoft.VisualBasic.Right(ListView1.Items(i).SubItems(1).Text, 4)
            For x As Integer = 0 To ListBox1.Items.Count - 1
                szValue = ListBox1.Items(x).ToString
                If sCurrentString <> szValue Then
                    bFound = True
                Else
                    bFound = False
                    Exit For
                End If
            Next

            If bFound = True Then
                ListBox1.Items.Add(sCurrentString).ToString()
            End If

        Next

        ListBox1.Sorted = True

        ' False here is the only difference from the histogram handler.
        bGraphType = False
        frmFLUPStat.ShowDialog()

    End Sub


    ''' <summary>
    ''' The search dialog opens only when there are rows to search.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmFLUPCauta.ShowDialog()

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named in HelpProvider1's HelpNamespace, with this form as the
        ' parent.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

End Class
