Imports System.IO                                   'import File Access functions
Imports System.Runtime.Serialization.Formatters.Binary
''' <summary>
''' Window for a list of service contracts kept in ListView1, with seven columns. It reads the flags
''' bSaveColumnSize and bAutoSizeCol but never sets them. Items are added, edited, searched and
''' printed through separate dialog forms, and are loaded from or saved to .lcs files with
''' BinaryFormatter.
''' </summary>
Public Class frmLstCS
    ''' <summary>
    ''' Column sorter, created on the first header click and kept for the life of the form, so the
    ''' sort settings from one click carry over to the next.
    ''' </summary>
    Dim ar As ListViewItemSorterClass

    ''' <summary>
    ''' Asks for confirmation on every close, including the one started by ToolStripButton1 through
    ''' Me.Close.
    ''' </summary>
    Private Sub frmLstCS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim msgboxResult As MsgBoxResult
        msgboxResult = MsgBox("Sunteti sigur cã doriti sã închideti lista contractelor de service?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")

        If msgboxResult = MsgBoxResult.Yes Then        'yes allow the form to close and clean up
            ' Column widths are written only when bSaveColumnSize is set. The keys match the ones
            ' frmLstCS_Load reads, one per column index 0 to 6, so renaming a key here means
            ' renaming it there too.
            If bSaveColumnSize = True Then
                Dim appSett As AppSettings
                appSett = New AppSettings(AppSettings.Config.PrivateFile)
                appSett.SaveSetting("LstCSNrCrt", ListView1.Columns(0).Width)
                appSett.SaveSetting("LstCSNrConData", ListView1.Columns(1).Width)
                appSett.SaveSetting("LstCSDenFurn", ListView1.Columns(2).Width)
                appSett.SaveSetting("LstCSTipEcp", ListView1.Columns(3).Width)
                appSett.SaveSetting("LstCSDataExpCon", ListView1.Columns(4).Width)
                appSett.SaveSetting("LstCSNrConEvFurn", ListView1.Columns(5).Width)
                appSett.SaveSetting("LstCSObs", ListView1.Columns(6).Width)
            End If
            ' The form is disposed as soon as the user agrees to close, and only after the widths
            ' have been read.
            Dispose()
        ElseIf msgboxResult = MsgBoxResult.No Then
            ' Setting Cancel keeps the form open with the list untouched. The dialog is YesNo, so
            ' No is the only other result.
            e.Cancel = True                              'no then cancel the closing and get back
        End If
    End Sub
    Private Sub frmLstCS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Checks the shared Control.ModifierKeys state rather than e.Control, so Ctrl+A opens the
        ' add dialog whichever key event arrives.
        If (Control.ModifierKeys And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then
                frmAddLstCS.ShowDialog()
            End If
        End If
    End Sub
    Private Sub frmLstCS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts from an empty list. Contracts only appear once a file is opened or added, or
        ' items are entered through the add dialog.
        Me.ListView1.Items.Clear()
        ' Widths are restored only when bSaveColumnSize is set; otherwise the designer widths
        ' stay.
        If bSaveColumnSize = True Then
            Dim appSett As AppSettings
            appSett = New AppSettings(AppSettings.Config.PrivateFile)
            ' Verificare dimensiuni coloane, afiseaza fereastra cu valoarea standard daca nu exista inregistrare
            If appSett.GetSetting("LstCSNrCrt") = "" Then
                Me.ListView1.Columns(0).Width = 45
            Else
                Me.ListView1.Columns(0).Width = CInt(appSett.GetSetting("LstCSNrCrt"))
            End If
            If appSett.GetSetting("LstCSNrConData") = "" Then
                Me.ListView1.Columns(1).Width = 100
            Else
                Me.ListView1.Columns(1).Width = CInt(appSett.GetSetting("LstCSNrConData"))
            End If
            If appSett.GetSetting("LstCSDenFurn") = "" Then
                Me.ListView1.Columns(2).Width = 118
            Else
                Me.ListView1.Columns(2).Width = CInt(appSett.GetSetting("LstCSDenFurn"))
            End If
            If appSett.GetSetting("LstCSTipEcp") = "" Then
                Me.ListView1.Columns(3).Width = 100
            Else
                Me.ListView1.Columns(3).Width = CInt(appSett.GetSetting("LstCSTipEcp"))
            End If
            If appSett.GetSetting("LstCSDataExpCon") = "" Then
                Me.ListView1.Columns(4).Width = 70
            Else
                Me.ListView1.Columns(4).Width = CInt(appSett.GetSetting("LstCSDataExpCon"))
            End If
            If appSett.GetSetting("LstCSNrConEvFurn") = "" Then
                Me.ListView1.Columns(5).Width = 50
            Else
                Me.ListView1.Columns(5).Width = CInt(appSett.GetSetting("LstCSNrConEvFurn"))
            End If
            If appSett.GetSetting("LstCSObs") = "" Then
                Me.ListView1.Columns(6).Width = 100
            Else
                Me.ListView1.Columns(6).Width = CInt(appSett.GetSetting("LstCSObs"))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Keeps the list 32 pixels narrower and 81 pixels shorter than the form, leaving room for the
    ''' borders and toolbar.
    ''' </summary>
    Private Sub frmLstCS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        If bAutoSizeCol = True Then
            ' Each column gets a fixed share of the list width on a base of 608 pixels. For
            ' example, a 640 pixel form gives a 608 pixel list, so the columns get exactly their
            ' defaults of 45, 100, 118, 100, 70, 50 and 100. At 932 pixels the list is 900 pixels
            ' wide and column 0 gets 900*45/608 ≈ 66.6, rounded to 67 when stored as an Integer
            ' width.
            ListView1.Columns(0).Width = ListView1.Width * 45 / 608
            ListView1.Columns(1).Width = ListView1.Width * 100 / 608
            ListView1.Columns(2).Width = ListView1.Width * 118 / 608
            ListView1.Columns(3).Width = ListView1.Width * 100 / 608
            ListView1.Columns(4).Width = ListView1.Width * 70 / 608
            ListView1.Columns(5).Width = ListView1.Width * 50 / 608
            ListView1.Columns(6).Width = ListView1.Width * 100 / 608
        End If
    End Sub
    '======================================================== Subrutine,functii =========================================================
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' The sorter is built only once. ListViewItemSorter is cleared so the check further down
        ' can tell that this is the first sort.
        If ar Is Nothing Then
            ' This is the first sort, so create and initialize the sorter.
            ar = New ListViewItemSorterClass
            ListView1.ListViewItemSorter = Nothing
        End If
        ' Set sort properties.
        ar.CultureInfoName = "iv"
        ar.Column = e.Column
        ' The column type is detected again on every click from the clicked column's current
        ' contents, since different columns hold different kinds of data.
        ar.ColumnType = ar.DetectColumnType(ListView1, e.Column)
        ar.CompareMethod = CompareMethod.Binary
        ar.CompareFromLeftToDiff = False

        ' The order is flipped on every click, after the column and its type have been set.
        ar.InvertSortOrder()
        ' Assign to ListViewItemSorter to sort.
        If ListView1.ListViewItemSorter Is Nothing Then
            ' This is the first sort, so assign the sorter, this will also sort the list view.
            ListView1.ListViewItemSorter = ar
        Else
            ' Call Sort() to sort the list view again.
            ListView1.Sort()
        End If

        ' Set sort icon on column.
        ListView1.Columns.Item(e.Column).ImageKey = ar.SortOrder
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-clicking opens the edit dialog for the current selection.
        frmModLstCS.ShowDialog()
    End Sub
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' F2 and F3 call MoveListViewItem with True and False on the same list as
                ' ToolStripButton9 and ToolStripButton10, but without those buttons' empty-list
                ' and selection checks.
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                MoveListViewItem(Me.ListView1, False)
            Case Keys.Delete
                Dim msgboxResult As MsgBoxResult
                ' The empty-list check comes first so the user gets the more specific message.
                ' With an empty list, nothing can be selected anyway.
                If ListView1.Items.Count = 0 Then
                    MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                ElseIf ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati un contract de service mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If
                ' The prompt names the contract by its second column, SubItems(1). Only the first
                ' selected item is removed, even when several are selected.
                msgboxResult = MsgBox("Sunteti sigur cã doriti sã stergeti contractul de service " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                If msgboxResult = MsgBoxResult.Yes Then
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
        End Select
    End Sub
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim currentmousepos As Point
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.X and e.Y are relative to ListView1, but the menu is shown relative to the form.
            ' Fixed offsets move the point to about where the pointer is on the form.
            currentmousepos.X = e.X + 15
            currentmousepos.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, currentmousepos)
        End If
    End Sub
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Opens the edit dialog from the context menu, the same way as a double-click.
        frmModLstCS.ShowDialog()
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim msgboxResult As MsgBoxResult
        ' A selection count of zero also covers an empty list, so only this check is needed here.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un contract de service mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        msgboxResult = MsgBox("Sunteti sigur cã doriti sã stergeti contractul de service " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If msgboxResult = MsgBoxResult.Yes Then
            ' Removes only the first selected item, the same as the Delete key and
            ' ToolStripButton8.
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' The context-menu move items call MoveListViewItem with True and False, like F2 and F3.
        MoveListViewItem(Me.ListView1, True)
    End Sub
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(Me.ListView1, False)
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim msgboxResult As MsgBoxResult
        msgboxResult = MsgBox("Sunteti sigur cã doriti sã creati o nouã listã a contractelor de service? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If msgboxResult = MsgBoxResult.Yes Then
            ' Creates a new list by clearing the items in memory. No file is touched.
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        ' The prompt appears only when there is something to lose. If the list is empty, the open
        ' dialog comes straight up.
        If ListView1.Items.Count > 0 Then
            Dim msgboxResult As MsgBoxResult
            msgboxResult = MsgBox("Sunteti sigur cã doriti sã deschideti un nouã listã a contractelor de service? Datele din lista curentã se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If msgboxResult = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        With OpenFileDialog1
            .FileName = "document"
            .Title = "Deschide listã contracte service"
            .InitialDirectory = Application.StartupPath
            .Filter = "LCS – Listã contracte service|*.lcs|Toate fisierele (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            If .ShowDialog() = DialogResult.OK Then
                Try
                    Dim binStr As Object
                    Dim binForm As BinaryFormatter
                    ' The list is cleared before the file is read, so a failed open leaves it
                    ' empty rather than as it was.
                    Me.ListView1.Items.Clear()
                    binForm = New BinaryFormatter()
                    ' The binder decides how type names in the stream are resolved during
                    ' deserialization. It is the same binder type that frmRegRNC uses.
                    binForm.Binder = New frmRegRNC.RegistruBinder()
                    ' FileMode.Open throws if the file is missing or locked. The outer Catch turns
                    ' that into the error message.
                    binStr = New FileStream(.FileName, FileMode.Open)
                    Try
                        ' Deserialize is late-bound and must return an object with ToArray(Type),
                        ' such as the ArrayList written by the save handler. The result becomes a
                        ' ListViewItem array for AddRange.
                        Me.ListView1.Items.AddRange(binForm.Deserialize(binStr).ToArray(GetType(ListViewItem)))
                    Finally
                        ' The stream is closed whether or not deserialization succeeds, before the
                        ' outer Catch shows any error.
                        binStr.Close()
                    End Try
                Catch ex As Exception
                    MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same reading path as the open handler, but it appends to the current list without clearing
    ''' it or asking first. Contracts already in the list can therefore appear twice.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        With OpenFileDialog1
            .FileName = "document"
            .Title = "Adaugã listã contracte service"
            .InitialDirectory = Application.StartupPath
            .Filter = "LCS – Listã contracte service|*.lcs|Toate fisierele (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            If .ShowDialog() = DialogResult.OK Then
                Try
                    Dim binForm As New BinaryFormatter
                    'Creates an instance of BinaryFormatter.
                    binForm.Binder = New frmRegRNC.RegistruBinder()
                    Dim binStr As Object = New FileStream(.FileName, FileMode.Open)
                    'Opens a FileStream object on the selected file.
                    Try
                        ' Loaded items are added after the existing ones. Any failure leaves the
                        ' items already in the list as they were.
                        Me.ListView1.Items.AddRange(binForm.Deserialize(binStr).ToArray(GetType(ListViewItem)))
                        'Deserializes the object and converts it to an array of ListViewItem. 
                        'The Deserialize method takes a Stream object as input.
                    Finally
                        binStr.Close()
                        'Closes the stream after its object is deserialized.
                    End Try
                Catch ex As Exception
                    MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes the list in the format the open and add handlers read back: an ArrayList of
    ''' ListViewItem objects.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        With SaveFileDialog1
            .FileName = "document"
            .Title = "Salveazã listã contracte service"
            .InitialDirectory = Application.StartupPath
            .Filter = "LCS – Listã contracte service|*.lcs|Toate fisierele (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            If .ShowDialog() = DialogResult.OK Then
                Try
                    Dim binForm As New BinaryFormatter
                    'Creates an instance of BinaryFormatter.
                    Using binStr As FileStream = New FileStream(.FileName, FileMode.Create)
                        'Creates a FileStream object on the selected file.
                        binForm.Serialize(binStr, New ArrayList(Me.ListView1.Items))
                        'Serializes Listview1.Items and assigns to output the Stream 
                        'object. The method accepts as its first input argument 
                        'a Stream object. The FileStream object is widened to a Stream 
                        'object when passed as an argument to the serialize method. 
                    End Using
                    'Closes the stream after its object is serialized.
                Catch ex As Exception
                    ' Any failure to create or write the file ends here. A partly written file may
                    ' be left on disk.
                    MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Exports the visible list instead of saving it in .lcs form. The export format is chosen from
    ''' the file name the user gives.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        With SaveFileDialog1
            .FileName = "document"
            .Title = "Exportã lista contractelor de service"
            .InitialDirectory = Application.StartupPath
            .Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
            .FilterIndex = 1
            .RestoreDirectory = True
            If .ShowDialog() = DialogResult.OK Then
                Try
                    ' The extension check ignores case, so "Lista.HTML" gives ".html" and goes to
                    ' ExportaHTML. A name ending in ".htm" or anything else matches neither check,
                    ' so nothing is written and no message is shown.
                    If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                        ExportaHTML(SaveFileDialog1.FileName, ListView1, "Lista contractelor de service")
                    End If
                    ' Checks the last four characters, so "Lista.txt" gives ".txt" and goes to
                    ' ExportaTXT. The two checks cannot both match one name.
                    If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                        ExportaTXT(SaveFileDialog1.FileName, ListView1, "Lista contractelor de service")
                    End If
                Catch ex As Exception
                    MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End With
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' The toolbar add button opens the same dialog as Ctrl+A.
        frmAddLstCS.ShowDialog()
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Editing needs a non-empty list with a selected item, checked in the same order as the
        ' Delete key.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        ElseIf ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un contract de service mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModLstCS.ShowDialog()
    End Sub
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim msgboxResult As MsgBoxResult
        ' Same checks and removal as the Delete key, started from the toolbar.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        ElseIf ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un contract de service mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        msgboxResult = MsgBox("Sunteti sigur cã doriti sã stergeti contractul de service " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If msgboxResult = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Moves the selected item with True, like F2, but only after the list and selection
        ' checks.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        ElseIf ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un contract de service mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(Me.ListView1, True)
    End Sub
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        ' Moves the selected item with False, like F3, after the same checks.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        ElseIf ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un contract de service mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        MoveListViewItem(Me.ListView1, False)
    End Sub
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        ' The options dialog opens only when the list has items; no selection is needed.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmLstCSTipOpt.ShowDialog()
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Goes through FormClosing, so the close confirmation still applies.
        Me.Close()
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Shows how many contracts the list holds, including zero.
        MsgBox(Me.ListView1.Items.Count & " contracte de service.", MsgBoxStyle.Information, "isoAssit")
    End Sub
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' Searching an empty list is blocked before frmLstCSCauta opens.
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmLstCSCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set on HelpProvider1, using this form as the parent window.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub
End Class
