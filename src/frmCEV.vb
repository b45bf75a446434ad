' Keeps a list of supplier evaluation questionnaires in ListView1 and lets the user add, edit,
' delete, reorder, sort, search, chart, save, load and export them. Column widths come from a
' private settings file on load and go back to it on a confirmed close when bSaveColumnSize is
' set. The resize handler instead scales them from the list width when bAutoSizeCol is set. A list
' is stored as a BinaryFormatter stream of an ArrayList of ListViewItem, and reading it goes
' through the nested binder, which limits the types the stream may name. Adding, editing,
' searching and charting open other dialogs, and the chart handlers fill ListBox1 before opening
' theirs.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Public Class frmCEV
    ''' <summary>
    ''' Asks for confirmation before closing. Saving the column widths happens only on a Yes, so a
    ''' cancelled close writes nothing.
    ''' </summary>
    Private Sub frmCEV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ans As MsgBoxResult
        ' With MsgBoxStyle.YesNo only Yes or No can come back, so one of the two branches below
        ' always runs.
        ans = MsgBox("Sunteti sigur cã doriti sã închideti chestionarele de evaluare a aptitudinii calitate a furnizorilor?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If ans = MsgBoxResult.Yes Then
            If bSaveColumnSize Then
                Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
                ' Each key is tied to one column index from 0 to 10, and frmCEV_Load reads the
                ' same keys back into the same indexes, so both lists must change together.
                mySettings.SaveSetting("ChestEvalACFNrCrt", ListView1.Columns(0).Width)
                mySettings.SaveSetting("ChestEvalACFData", ListView1.Columns(1).Width)
                mySettings.SaveSetting("ChestEvalACFDenFurn", ListView1.Columns(2).Width)
                mySettings.SaveSetting("ChestEvalACFAdresa", ListView1.Columns(3).Width)
                mySettings.SaveSetting("ChestEvalACFPersCont", ListView1.Columns(4).Width)
                mySettings.SaveSetting("ChestEvalACFTel", ListView1.Columns(5).Width)
                mySettings.SaveSetting("ChestEvalACFFax", ListView1.Columns(6).Width)
                mySettings.SaveSetting("ChestEvalACFEMail", ListView1.Columns(7).Width)
                mySettings.SaveSetting("ChestEvalACFGamaArt", ListView1.Columns(8).Width)
                mySettings.SaveSetting("ChestEvalACFIntocmit", ListView1.Columns(9).Width)
                mySettings.SaveSetting("ChestEvalACFObs", ListView1.Columns(10).Width)
            End If
            Me.Dispose()
        ElseIf ans = MsgBoxResult.No Then
            ' Setting Cancel keeps the form open with its list untouched.
            e.Cancel = True
        End If
    End Sub

    Private Sub frmCEV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+A opens the add dialog, which is the same dialog ToolStripButton6 opens.
        If (Control.ModifierKeys And Keys.Control) > 0 Then ' e.Control works just as well.
            If e.KeyCode = Keys.A Then ' Use e.KeyCode for the non modifier key, since e.KeyData contains all the pressed keys encoded in one integer.
                frmAddCEV.ShowDialog()
            End If
        End If
    End Sub

    Private Sub frmCEV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts every load with an empty list, so items only come from the add dialog or from a
        ' file opened later.
        ListView1.Items.Clear()
        If bSaveColumnSize Then
            Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
            ' An empty value means the key was never saved, so a default width is used instead.
            ' The defaults match the numerators used by the resize handler.
            If mySettings.GetSetting("ChestEvalACFNrCrt") = "" Then
                ListView1.Columns(0).Width = 45
            Else
                ' The stored string is converted to Integer when it is assigned, so the saved
                ' value must be numeric text.
                ListView1.Columns(0).Width = mySettings.GetSetting("ChestEvalACFNrCrt")
            End If

            If mySettings.GetSetting("ChestEvalACFData") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = mySettings.GetSetting("ChestEvalACFData")
            End If

            If mySettings.GetSetting("ChestEvalACFDenFurn") = "" Then
                ListView1.Columns(2).Width = 100
            Else
                ListView1.Columns(2).Width = mySettings.GetSetting("ChestEvalACFDenFurn")
            End If

            If mySettings.GetSetting("ChestEvalACFAdresa") = "" Then
                ListView1.Columns(3).Width = 53
            Else
                ListView1.Columns(3).Width = mySettings.GetSetting("ChestEvalACFAdresa")
            End If

            If mySettings.GetSetting("ChestEvalACFPersCont") = "" Then
                ListView1.Columns(4).Width = 45
            Else
                ListView1.Columns(4).Width = mySettings.GetSetting("ChestEvalACFPersCont")
            End If

            If mySettings.GetSetting("ChestEvalACFTel") = "" Then
                ListView1.Columns(5).Width = 45
            Else
                ListView1.Columns(5).Width = mySettings.GetSetting("ChestEvalACFTel")
            End If

            If mySettings.GetSetting("ChestEvalACFFax") = "" Then
                ListView1.Columns(6).Width = 45
            Else
                ListView1.Columns(6).Width = mySettings.GetSetting("ChestEvalACFFax")
            End If

            If mySettings.GetSetting("ChestEvalACFEMail") = "" Then
                ListView1.Columns(7).Width = 45
            Else
                ListView1.Columns(7).Width = mySettings.GetSetting("ChestEvalACFEMail")
            End If

            If mySettings.GetSetting("ChestEvalACFGamaArt") = "" Then
                ListView1.Columns(8).Width = 45
            Else
                ListView1.Columns(8).Width = mySettings.GetSetting("ChestEvalACFGamaArt")
            End If

            If mySettings.GetSetting("ChestEvalACFIntocmit") = "" Then
                ListView1.Columns(9).Width = 45
            Else
                ListView1.Columns(9).Width = mySettings.GetSetting("ChestEvalACFIntocmit")
            End If

            If mySettings.GetSetting("ChestEvalACFObs") = "" Then
                ListView1.Columns(10).Width = 45
            Else
                ListView1.Columns(10).Width = mySettings.GetSetting("ChestEvalACFObs")
            End If

        End If

    End Sub

    Private Sub frmCEV_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim iNewSize As Integer
        Dim listWt As Integer
        ' Keeps the list a fixed 32 pixels narrower and 81 pixels shorter than the form, leaving
        ' room for the border, the toolbar and the title bar.
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        If bAutoSizeCol Then
            listWt = ListView1.Width
            ' Each column gets its share of a 608-pixel base. The "/" gives a Double, which is
            ' rounded into the Integer. For example, a list 912 wide gives 912*45/608 = 67.5,
            ' stored as 68. The shares add up to 583 of 608, so the columns fill a little less
            ' than the full width.
            iNewSize = listWt * 45 / 608 'Nr. crt.
            ListView1.Columns(0).Width = iNewSize

            iNewSize = listWt * 70 / 608 'Data
            ListView1.Columns(1).Width = iNewSize

            iNewSize = listWt * 100 / 608 'Denumire furnizor
            ListView1.Columns(2).Width = iNewSize

            iNewSize = listWt * 53 / 608 'Adresã
            ListView1.Columns(3).Width = iNewSize

            iNewSize = listWt * 45 / 608 'Persoanã contact
            ListView1.Columns(4).Width = iNewSize

            iNewSize = listWt * 45 / 608 'Telefon
            ListView1.Columns(5).Width = iNewSize

            iNewSize = listWt * 45 / 608 'Fax
            ListView1.Columns(6).Width = iNewSize

            iNewSize = listWt * 45 / 608 'E-mail
            ListView1.Columns(7).Width = iNewSize

            iNewSize = listWt * 45 / 608 'Gama de articole oferite
            ListView1.Columns(8).Width = iNewSize

            iNewSize = listWt * 45 / 608 'Întocmit
            ListView1.Columns(9).Width = iNewSize

            iNewSize = listWt * 45 / 608 'Observatii
            ListView1.Columns(10).Width = iNewSize
        End If
    End Sub

    ''' <summary>
    ''' Created on the first column click and kept afterwards, so the sort direction it holds
    ''' survives between clicks.
    ''' </summary>
    Private LvwColumnSorter As ListViewItemSorterClass

    '* Sorts the specified column.

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If LvwColumnSorter Is Nothing Then
            LvwColumnSorter = New ListViewItemSorterClass()
            ' Clearing the sorter the first time makes the check below take the assignment branch.
            ListView1.ListViewItemSorter = Nothing
        End If
        With LvwColumnSorter
            .CultureInfoName = "iv"
            .Column = e.Column
            ' The column type is detected again on every click, because a different column may
            ' have been clicked.
            .ColumnType = .DetectColumnType(ListView1, e.Column)
            .CompareMethod = CompareMethod.Binary
            .CompareFromLeftToDiff = False
            ' Invert sort order
            .InvertSortOrder()
        End With

        If ListView1.ListViewItemSorter Is Nothing Then
            ' Assigning ListViewItemSorter makes the ListView sort right away. Once the sorter is
            ' attached, later clicks only change its settings and need an explicit Sort call.
            ListView1.ListViewItemSorter = LvwColumnSorter
        Else
            ListView1.Sort()
        End If

        ' Show sort order in the column header
        ListView1.Columns(e.Column).ImageKey = CInt(LvwColumnSorter.SortOrder)

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModCEV.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 call MoveListViewItem with True and False, the same calls made by the context menu
    ''' items and by toolbar buttons 9 and 10.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim ans As MsgBoxResult

        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(ListView1, True)
            Case Keys.F3
                MoveListViewItem(ListView1, False)
            ' Delete checks for an empty list first, then for a selection, and each failure shows
            ' its own warning.
            Case Keys.Delete
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati un chestionar mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                ' The prompt reads SubItems(1), so every item must have at least two columns of
                ' text.
                ans = MsgBox("Sunteti sigur cã doriti sã stergeti chestionarul nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If ans = MsgBoxResult.Yes Then
                    ' Only the first selected item is removed, even if several are selected.
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
            Case Else
        End Select
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim p As Point
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Show(Me, p) takes form coordinates, while e.X and e.Y are relative to the list. The
            ' fixed 15 and 45 offsets move the menu near the cursor.
            p.X = e.X + 15
            p.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, p)
        End If
    End Sub

    ''' <summary>
    ''' The context menu's edit item opens the edit dialog without the empty-list and selection
    ''' checks made by ToolStripButton7.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModCEV.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' A selection cannot exist in an empty list, so the single selection check also covers the
        ' empty case.
        Dim ans As MsgBoxResult
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un chestionar mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ans = MsgBox("Sunteti sigur cã doriti sã stergeti chestionarul nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If ans = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ans As MsgBoxResult
        ' Clears the whole list after a confirmation. Nothing is written to disk here.
        ans = MsgBox("Sunteti sigur cã doriti sã creati o nouã listã de chestionare de evaluare a aptitudinii calitate a furnizorilor? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If ans = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim ans As MsgBoxResult
        ' The warning is shown only when there are items that would be lost.
        If ListView1.Items.Count > 0 Then
            ans = MsgBox("Sunteti sigur cã doriti sã deschideti o nouã listã de chestionare de evaluare a aptitudinii calitate a furnizorilor? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If ans = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide chestionare de evaluare furnizori"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "CEV – Chestionare de evaluare a furnizorilor|*.cev|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process working directory back after the dialog closes.
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The list is cleared before the file is read, so a failed read leaves it empty.
                ListView1.Items.Clear()
                Dim formatter As BinaryFormatter = New BinaryFormatter
                formatter.Binder = New CevSerializationBinder()
                ' The stream is typed as Object, so the Deserialize and ToArray calls below are
                ' resolved at run time.
                Dim stream As Object = New FileStream(OpenFileDialog1.FileName, _
                FileMode.Open)
                Try
                    ' The deserialized graph must be an ArrayList, the shape
                    ' SalveazãToolStripMenuItem writes. ToArray(GetType(ListViewItem)) turns it
                    ' into an array that AddRange accepts. Any other shape, or a type the binder
                    ' rejects, throws, and the message below is shown.
                    ListView1.Items.AddRange(formatter.Deserialize(stream).ToArray(GetType(ListViewItem)))
                Finally
                    ' The Finally closes the file whether or not deserialization succeeds.
                    stream.Close()
                End Try
            Catch exp As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the open command but never clears the list and never asks, so the file's items
    ''' are added after the existing ones.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã chestionare de evaluare furnizori"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "CEV – Chestionare de evaluare a furnizorilor|*.cev|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim formatter As BinaryFormatter = New BinaryFormatter
                formatter.Binder = New CevSerializationBinder()
                Dim stream As Object = New FileStream(OpenFileDialog1.FileName, _
                FileMode.Open)
                Try
                    ListView1.Items.AddRange(formatter.Deserialize(stream).ToArray(GetType(ListViewItem)))
                Finally
                    stream.Close()
                End Try
            Catch exp As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã chestionare de evaluare furnizori"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "CEV – Chestionare de evaluare a furnizorilor|*.cev|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim formatter As BinaryFormatter = New BinaryFormatter
                ' FileMode.Create replaces any existing file with the same name.
                Dim stream As FileStream = New FileStream(SaveFileDialog1.FileName, _
                FileMode.Create)

                Try
                    ' The item collection is copied into an ArrayList, which is the shape both
                    ' reading handlers expect. Writing needs no binder, because the binder only
                    ' limits reading.
                    formatter.Serialize(stream, New ArrayList(ListView1.Items))
                Finally
                    stream.Close()
                End Try
            Catch exp As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã chestionare de evaluare furnizori"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The format is chosen only from the end of the name, in any letter case. For
                ' example, "Raport.HTML" becomes HTML, while a name such as "raport.htm" matches
                ' neither check, so nothing is written and no message appears.
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Chestionare de evaluare furnizori")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Chestionare de evaluare furnizori")
                End If
            Catch exp As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddCEV.ShowDialog()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Editing needs a non-empty list and a selected item before the edit dialog opens.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un chestionar mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModCEV.ShowDialog()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim ans As MsgBoxResult
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un chestionar mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ans = MsgBox("Sunteti sigur cã doriti sã stergeti chestionarul nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If ans = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Moving requires both checks here, unlike the F2 and F3 keys and the context menu, which
        ' call MoveListViewItem directly.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un chestionar mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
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
            MsgBox("Selectati un chestionar mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' The type dialog only needs a non-empty list. No selection is required.
        frmCEVTip.ShowDialog()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Goes through frmCEV_FormClosing, so the close confirmation and width saving still apply.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds in ListBox1 the distinct set of the last four characters of each item's date column,
    ''' sorted, then opens the statistics dialog in histogram mode.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        Dim ExistInList As Boolean = False
        Dim str As String
        Dim LOOPCONTROL As Integer
        Dim nr_crt As String
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ListBox1.Items.Clear()
        ' The first item's value is put in ListBox1 before the loop, so the inner loop always has
        ' something to compare against. When item 0 is met again inside the loop, it matches and
        ' is not added twice.
        nr_crt = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(nr_crt)
        For i As Integer = 0 To ListView1.Items.Count - 1
            ExistInList = False
            nr_crt = Strings.Right(ListView1.Items(i).SubItems(1).Text, 4)
            ' ExistInList ends True only if no entry equals nr_crt, because a match resets it to
            ' False and exits. For example, with values "2019", "2020", "2019", ListBox1 ends
            ' holding "2019" and "2020".
            For LOOPCONTROL = 0 To ListBox1.Items.Count - 1
                str = ListBox1.Items(LOOPCONTROL).ToString
                If nr_crt <> str Then
                    ExistInList = True
                Else
                    ExistInList = False
                    Exit For
                End If
            Next LOOPCONTROL
            If ExistInList Then
                ListBox1.Items.Add(nr_crt).ToString()
            End If
        Next i
        ' Setting Sorted sorts the entries already there as text, so all values must be four
        ' characters long to sort in numeric order.
        ListBox1.Sorted = True
        ' True selects the histogram, while the pie handler below sets False before opening the
        ' same dialog.
        Grafice.bGraphType = True
        frmCEVStat.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same distinct-value collection as the histogram handler. Only the chart flag it sets
    ''' differs.
    ''' </summary>
    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        Dim ExistInList As Boolean = False
        Dim str As String
        Dim LOOPCONTROL As Integer
        Dim nr_crt As String
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ListBox1.Items.Clear()
        nr_crt = Strings.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(nr_crt)
        For i As Integer = 0 To ListView1.Items.Count - 1
            ExistInList = False
            nr_crt = Strings.Right(ListView1.Items(i).SubItems(1).Text, 4)
            For LOOPCONTROL = 0 To ListBox1.Items.Count - 1
                str = ListBox1.Items(LOOPCONTROL).ToString
                If nr_crt <> str Then
                    ExistInList = True
                Else
                    ExistInList = False
                    Exit For
                End If
            Next LOOPCONTROL
            If ExistInList Then
                ListBox1.Items.Add(nr_crt).ToString()
            End If
        Next i
        ListBox1.Sorted = True
        ' False selects the pie chart in the statistics dialog.
        Grafice.bGraphType = False
        frmCEVStat.ShowDialog()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' The search dialog opens only when there is something to search.
        frmCEVCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    ' Only the types that make up a saved list may be read back from a file.
    Private Class CevSerializationBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' The assembly name in the stream is ignored, and only the type name decides. Allowed
        ''' types are looked up in the assembly that defines ListViewItem or Color, and every other
        ''' name throws.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim resolved As Type = Nothing
            ' ArrayList is the container that the save handler writes.
            If typeName = "System.Collections.ArrayList" Then
                resolved = GetType(ArrayList)
            ElseIf typeName = "System.Windows.Forms.ListViewItem" _
                OrElse typeName.StartsWith("System.Windows.Forms.ListViewItem+", StringComparison.Ordinal) Then
                ' The "+" form covers types nested in ListViewItem, such as ListViewSubItem.
                ' GetType with False returns Nothing when the name is not found, and that leads to
                ' the throw below.
                resolved = GetType(System.Windows.Forms.ListViewItem).Assembly.GetType(typeName, False)
            ElseIf typeName = "System.Drawing.Color" _
                OrElse typeName = "System.Drawing.Font" _
                OrElse typeName = "System.Drawing.FontStyle" _
                OrElse typeName = "System.Drawing.GraphicsUnit" Then
                ' These System.Drawing types are allowed because item colors and fonts are part of
                ' a saved ListViewItem.
                resolved = GetType(System.Drawing.Color).Assembly.GetType(typeName, False)
            End If
            If resolved IsNot Nothing Then
                Return resolved
            End If
            ' The exception reaches the Try in the open and add handlers, which show the generic
            ' open-error message.
            Throw New SerializationException("Tip nepermis in fisier: " & typeName)
        End Function
    End Class
End Class
