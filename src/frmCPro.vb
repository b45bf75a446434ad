Imports System.Windows.Forms

''' <summary>
''' Keeps a list of projects in ListView1, where each row is one project. Users can add, edit,
''' delete, reorder and sort rows, save and load them as .cpr files with binary serialization,
''' export them to HTML or text, and group them by year for charts. Adding, editing, searching and
''' charting happen in modal forms (frmAddPro, frmModPro, frmCProTip, frmCProCauta, frmCProStat)
''' opened from here. When bSaveColumnSize is set, column widths are read from the private settings
''' file on load and written back on a confirmed close; when bAutoSizeCol is set, widths are
''' recomputed on resize. Column sorting reuses one sorter held in a field across clicks.
''' </summary>
Public Class frmCPro

    ''' <summary>
    ''' Created on the first header click and then kept, so the sort column and direction carry over
    ''' from one click to the next instead of starting fresh each time.
    ''' </summary>
    Private lvwColumnSorter As ListViewItemSorterClass

    Private Sub frmCPro_FormClosing(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim strMesaj As Microsoft.VisualBasic.MsgBoxResult

        ' The result is compared with 6 (Yes) and 7 (No), the MsgBoxResult values; with a Yes/No
        ' box no other result can come back.
        strMesaj = MsgBox("Sunteti sigur cã doriti sã închideti centralizatorul proiecte?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "isoAssist")

        If strMesaj = 6 Then
            ' Each setting key matches one column index, and the same eight keys are read back in
            ' frmCPro_Load, so reordering columns means updating both places.
            If bSaveColumnSize = True Then
                Dim Settings As New AppSettings(AppSettings.Config.PrivateFile)
                Settings.SaveSetting("CentProNrCrt", ListView1.Columns(0).Width)
                Settings.SaveSetting("CentProData", ListView1.Columns(1).Width)
                Settings.SaveSetting("CentProCtrCom", ListView1.Columns(2).Width)
                Settings.SaveSetting("CentProDen", ListView1.Columns(3).Width)
                Settings.SaveSetting("CentProBen", ListView1.Columns(4).Width)
                Settings.SaveSetting("CentProTerm", ListView1.Columns(5).Width)
                Settings.SaveSetting("CentProEchipa", ListView1.Columns(6).Width)
                Settings.SaveSetting("CentProObs", ListView1.Columns(7).Width)
            End If
            ' Disposing inside FormClosing tears the form down right away; the list contents are
            ' not saved here, only column widths.
            Me.Dispose()
        ElseIf strMesaj = 7 Then
            ' Answering No cancels the close, so the form stays open with its data intact.
            e.Cancel = True
        End If

    End Sub

    Private Sub frmCPro_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Control.ModifierKeys reads the live keyboard state instead of e.Modifiers; Ctrl+A opens
        ' the add-project dialog, the same one ToolStripButton6 opens.
        If ((System.Windows.Forms.Control.ModifierKeys And _
            Keys.Control) > 0) Then
            If e.KeyCode = Keys.A Then
                frmAddPro.ShowDialog()
            End If
        End If
    End Sub

    Private Sub frmCPro_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Me.Load
        ' The list always starts empty; rows come only from the add dialog or from opening or
        ' adding a .cpr file.
        ListView1.Items.Clear()

        If bSaveColumnSize = True Then
            Dim Settings As New AppSettings(AppSettings.Config.PrivateFile)

            ' An empty setting means no width was saved yet, so the column gets its default width;
            ' otherwise the stored text is converted implicitly to the Integer width.
            If Settings.GetSetting("CentProNrCrt") = "" Then ListView1.Columns(0).Width = 45 Else ListView1.Columns(0).Width = Settings.GetSetting("CentProNrCrt")
            If Settings.GetSetting("CentProData") = "" Then ListView1.Columns(1).Width = 70 Else ListView1.Columns(1).Width = Settings.GetSetting("CentProData")
            If Settings.GetSetting("CentProCtrCom") = "" Then ListView1.Columns(2).Width = 70 Else ListView1.Columns(2).Width = Settings.GetSetting("CentProCtrCom")
            If Settings.GetSetting("CentProDen") = "" Then ListView1.Columns(3).Width = 86 Else ListView1.Columns(3).Width = Settings.GetSetting("CentProDen")
            If Settings.GetSetting("CentProBen") = "" Then ListView1.Columns(4).Width = 84 Else ListView1.Columns(4).Width = Settings.GetSetting("CentProBen")
            If Settings.GetSetting("CentProTerm") = "" Then ListView1.Columns(5).Width = 84 Else ListView1.Columns(5).Width = Settings.GetSetting("CentProTerm")
            If Settings.GetSetting("CentProEchipa") = "" Then ListView1.Columns(6).Width = 84 Else ListView1.Columns(6).Width = Settings.GetSetting("CentProEchipa")
            If Settings.GetSetting("CentProObs") = "" Then ListView1.Columns(7).Width = 60 Else ListView1.Columns(7).Width = Settings.GetSetting("CentProObs")
        End If

    End Sub

    Private Sub frmCPro_Resize(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Resize
        ' The 32 and 81 pixel margins keep the list inside the form's borders, toolbar and menu,
        ' so the list grows and shrinks with the form.
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        ' The first two columns stay fixed at 45 and 70. Each later column gets its share of a 640
        ' px reference width plus one eighth of how much its complement grew past that reference.
        ' Example for column 2 with a list 800 wide: 800*70/640 = 87.5, 800*513/640 - 513 =
        ' 128.25, 128.25/8 ≈ 16.03, total ≈ 103.5, stored as an Integer of about 104. At exactly
        ' 640 the extra term is 0, and each column gets its base width.
        If bAutoSizeCol = True Then
            ListView1.Columns(0).Width = 45
            ListView1.Columns(1).Width = 70
            ListView1.Columns(2).Width = ListView1.Width * 70 / 640 + ((ListView1.Width * 513 / 640) - 513) / 8
            ListView1.Columns(3).Width = ListView1.Width * 86 / 640 + ((ListView1.Width * 497 / 640) - 497) / 8
            ListView1.Columns(4).Width = ListView1.Width * 84 / 640 + ((ListView1.Width * 499 / 640) - 499) / 8
            ListView1.Columns(5).Width = ListView1.Width * 84 / 640 + ((ListView1.Width * 499 / 640) - 499) / 8
            ListView1.Columns(6).Width = ListView1.Width * 84 / 640 + ((ListView1.Width * 499 / 640) - 499) / 8
            ListView1.Columns(7).Width = ListView1.Width * 60 / 640 + ((ListView1.Width * 523 / 640) - 523) / 8
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Determinam daca ListViewItemSorter a fost deja asignat
        ' Daca nu, se creeaza acum un nou obiect ListViewItemSorter

        If lvwColumnSorter Is Nothing Then
            ' Clearing ListViewItemSorter when the sorter is first created makes the attach branch
            ' below run, so the new sorter is installed instead of Sort being called with no
            ' sorter.
            lvwColumnSorter = New ListViewItemSorterClass
            ' Every setting below is reapplied on each click, so the column type is detected again
            ' for whichever column was clicked.
            ListView1.ListViewItemSorter = Nothing
        End If

        ' Se configureaza culture
        lvwColumnSorter.CultureInfoName = "iv"

        ' Se determina coloana proaspat accesata
        lvwColumnSorter.Column = e.Column

        ' Se determina tipul coloanei curente accesate
        lvwColumnSorter.ColumnType = lvwColumnSorter.DetectColumnType(ListView1, e.Column)

        ' Se decide metoda de comparatie. 
        ' Daca se doreste sortarea case-sensitive se utilizeaza CompareMethod.Binary 
        ' in loc de CompareMethod.Text
        lvwColumnSorter.CompareMethod = CompareMethod.Binary

        ' Se trateaza corect numerele aproximative avand in vedere sistemul de
        ' virgula mobila (rotunjirile).
        ' Daca este setata la True, CompareFromLeftToDiff va rezulta intr-un 0
        ' atunci cand numerele sunt aproape egale.
        lvwColumnSorter.CompareFromLeftToDiff = False

        ' Se inversezaa metoda de sortare
        lvwColumnSorter.InvertSortOrder()

        ' Se ataseaza obiectul ListViewItemSorter controlului ListView

        If ListView1.ListViewItemSorter Is Nothing Then
            ' Assigning a sorter to ListView makes the control sort at once; on later clicks the
            ' sorter is already attached, so Sort must be called explicitly to apply the new
            ' column and order.
            ListView1.ListViewItemSorter = lvwColumnSorter
        Else
            ListView1.Sort()
        End If

        ' Se indica in antetul coloanei directia sortarii
        ListView1.Columns(e.Column).ImageKey = lvwColumnSorter.SortOrder

    End Sub

    ''' <summary>
    ''' Double-clicking a row opens the edit dialog without the empty or selection checks that
    ''' ToolStripButton7 makes first.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModPro.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        Dim strMesaj As Microsoft.VisualBasic.MsgBoxResult

        ' F2 and F3 are the keyboard forms of ToolStripMenuItem3/4 and ToolStripButton9/10,
        ' calling MoveListViewItem with True and False respectively.
        Select Case e.KeyCode

            Case Keys.F2
                MoveListViewItem(ListView1, True)

            Case Keys.F3
                MoveListViewItem(ListView1, False)

            Case Keys.Delete
                ' The empty-list check comes first so the user gets the more specific message;
                ' only after both checks is it safe to read SelectedItems(0).
                If ListView1.Items.Count = 0 Then
                    MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                ElseIf ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati un proiect mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Else
                    ' The prompt names the row by its first column text and SubItems(1), so each
                    ' row must have at least two columns.
                    strMesaj = MsgBox("Sunteti sigur cã doriti sã stergeti proiectul numãrul " _
                    & ListView1.SelectedItems(0).Text _
                    & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", _
                    MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Sterge")
                    If strMesaj = 6 Then
                        ' Only SelectedItems(0) is removed, so if several rows are selected only
                        ' the first of them is deleted.
                        ListView1.Items.Remove(ListView1.SelectedItems(0))
                    End If
                End If

        End Select

    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick

        ' e.X and e.Y are relative to ListView1, but the menu is shown relative to the form, so
        ' the point is shifted by 15 and 45 to bring it near the cursor.
        Dim mousePosition As New Point
        If e.Button = MouseButtons.Right Then
            mousePosition.X = e.X + 15
            mousePosition.Y = e.Y + 45

            ContextMenuStrip1.Show(Me, mousePosition)
        End If

    End Sub

    ''' <summary>
    ''' Context-menu Edit opens the edit dialog directly, unlike ToolStripButton7, which checks for
    ''' rows and a selection first.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        frmModPro.ShowDialog()

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        ' The delete flow is the same as the Delete key and ToolStripButton8: check for a
        ' selection, confirm with the project's number and date column, then remove the first
        ' selected row.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proiect mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        Dim strMesaj As Microsoft.VisualBasic.MsgBoxResult
        strMesaj = MsgBox("Sunteti sigur cã doriti sã stergeti proiectul numãrul " _
        & ListView1.SelectedItems(0).Text _
        & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", _
        MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Sterge")
        If strMesaj = 6 Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If

    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click

        MoveListViewItem(ListView1, True)

    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click

        MoveListViewItem(ListView1, False)

    End Sub

    ''' <summary>
    ''' Starting a new list only clears the rows after confirmation; column widths and the sorter
    ''' stay as they are.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim strMesaj As Microsoft.VisualBasic.MsgBoxResult
        strMesaj = MsgBox("Sunteti sigur cã doriti sã creati un nou centralizator proiecte? Datele din centralizatorul curent se vor pierde!", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "isoAssist")
        If strMesaj = 6 Then
            ListView1.Items.Clear()
        End If

    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click

        ' The prompt appears only when there are rows to lose; with an empty list the file dialog
        ' opens directly.
        If ListView1.Items.Count > 0 Then
            Dim strMesaj As Microsoft.VisualBasic.MsgBoxResult
            strMesaj = MsgBox("Sunteti sigur cã doriti sã deschideti un nou centralizator proiecte? Datele din centralizatorul curent se vor pierde!", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "isoAssist")
            If strMesaj = 7 Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide centralizator proiecte"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = _
       "CPR - Centralizator proiecte|*.cpr|" & _
       "Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Rows are cleared before reading, so if deserialization fails the list is left
                ' empty instead of keeping the previous contents.
                ListView1.Items.Clear()
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder from frmRegRNC is set only on reads; the save path uses a plain
                ' BinaryFormatter.
                formatter.Binder = New frmRegRNC.RegistruBinder()
                Using stream As New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ' The saved object is the ArrayList written by
                    ' SalveazãToolStripMenuItem_Click; ToArray with the ListViewItem type is
                    ' late-bound, so this line relies on the stream holding that kind of list.
                    ListView1.Items.AddRange(formatter.Deserialize(stream).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same file handling as opening a file, but rows are not cleared and no confirmation is asked,
    ''' so the loaded rows are appended after the current ones.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã centralizator proiecte"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = _
       "CPR - Centralizator proiecte|*.cpr|" & _
       "Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Binder = New frmRegRNC.RegistruBinder()
                Using stream As New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ' On failure, rows already in the list stay untouched, because nothing is
                    ' cleared before the read.
                    ListView1.Items.AddRange(formatter.Deserialize(stream).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The dialog is always shown, so every save asks for a file name; the current path is not
    ''' remembered between saves.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click

        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã centralizator proiecte"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = _
       "CPR - Centralizator proiecte|*.cpr|" & _
       "Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' FileMode.Create overwrites an existing file of the same name.
                Using stream As New IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create)
                    ' The ListView items are copied into an ArrayList so that a single
                    ' serializable collection is written; opening and adding a file read it back
                    ' in that form.
                    formatter.Serialize(stream, New System.Collections.ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Exporting writes through ExportaHTML or ExportaTXT, depending on the chosen file name.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click

        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã centralizator proiecte"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = _
       "HTML - Fisier Hyper Text Markup Language|*.html|" & _
       "TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The extension is matched case-insensitively on the last 5 or 4 characters; the
                ' two checks are independent, and a name that ends in neither .html nor .txt
                ' produces no file and no error.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Centralizator proiecte")
                End If
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Centralizator proiecte")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        frmAddPro.ShowDialog()

    End Sub

    ''' <summary>
    ''' Editing needs a row to edit, so it checks that the list has rows and that one is selected;
    ''' frmModPro is opened only after both checks pass.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proiect mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmModPro.ShowDialog()

    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proiect mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        Dim strMesaj As Microsoft.VisualBasic.MsgBoxResult
        strMesaj = MsgBox("Sunteti sigur cã doriti sã stergeti proiectul numãrul " _
        & ListView1.SelectedItems(0).Text _
        & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", _
        MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Sterge")
        If strMesaj = 6 Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If

    End Sub

    ''' <summary>
    ''' ToolStripButton9 and ToolStripButton10 check for rows and a selection before moving, unlike
    ''' the F2/F3 keys and context-menu items, which call MoveListViewItem directly.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proiect mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        MoveListViewItem(ListView1, True)

    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati un proiect mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        MoveListViewItem(ListView1, False)

    End Sub

    ''' <summary>
    ''' frmCProTip opens only when there are rows; no selection is needed.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmCProTip.ShowDialog()

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close raises FormClosing, so the toolbar exit goes through the same confirmation and
        ' width saving as closing the window.
        Me.Close()
    End Sub

    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' ListBox1 collects the distinct years used by the chart form and is rebuilt from scratch
        ' on each request.
        ListBox1.Items.Clear()

        Dim bAnNou As Boolean = False
        Dim i, j As Integer
        Dim an1, an2 As String

        ' The year is taken as the last 4 characters of the second column, so a date such as
        ' 12.03.2008 gives 2008. The first row is added before the loop so that the inner search
        ' always has at least one entry to compare with.
        an1 = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)

        ListBox1.Items.Add(an1)

        For i = 0 To ListView1.Items.Count - 1
            bAnNou = False
            an1 = Microsoft.VisualBasic.Right(ListView1.Items(i).SubItems(1).Text, 4)
            ' bAnNou ends True only when the inner loop runs to the end without a match. Example:
            ' list {2008}, rows 2008, 2009, 2008: the first is found, 2009 matches nothing and is
            ' added, and the third 2008 is found again, giving {2008, 2009}.
            For j = 0 To ListBox1.Items.Count - 1
                an2 = ListBox1.Items(j).ToString
                If an1 <> an2 Then
                    bAnNou = True
                Else
                    bAnNou = False
                    Exit For
                End If
            Next
            If bAnNou Then
                ListBox1.Items.Add(an1).ToString()
            End If
        Next

        ' Sorting is switched on after filling, which orders the collected years before the chart
        ' form opens.
        ListBox1.Sorted = True

        ' bGraphType is set before the modal chart form opens: True here for the histogram, False
        ' in the pie handler.
        bGraphType = True
        frmCProStat.ShowDialog()

    End Sub

    ''' <summary>
    ''' Builds the same year list as the histogram handler; the only difference is that bGraphType
    ''' is set to False.
    ''' </summary>
    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ListBox1.Items.Clear()

        Dim bAnNou As Boolean = False
        Dim i, j As Integer
        Dim an1, an2 As String
        ' Seeding with the first row's year matches the histogram handler, so both chart types see
        ' the same distinct, sorted year list.
        an1 = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(an1)

        For i = 0 To ListView1.Items.Count - 1
            bAnNou = False
            an1 = Microsoft.VisualBasic.Right(ListView1.Items(i).SubItems(1).Text, 4)
            For j = 0 To ListBox1.Items.Count - 1
                an2 = ListBox1.Items(j).ToString
                If an1 <> an2 Then
                    bAnNou = True
                Else
                    bAnNou = False
                    Exit For
                End If
            Next
            If bAnNou Then
                ListBox1.Items.Add(an1).ToString()
            End If
        Next

        ListBox1.Sorted = True

        bGraphType = False
        frmCProStat.ShowDialog()

    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click

        If ListView1.Items.Count = 0 Then
            MsgBox("Centralizatorul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' The search form opens only when the list has rows; no selection is needed.
        frmCProCauta.ShowDialog()

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        ' Help comes from the file set in HelpProvider1.HelpNamespace, shown with this form as its
        ' parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)

    End Sub

End Class
