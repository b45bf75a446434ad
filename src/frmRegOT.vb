Imports System.IO

''' <summary>
''' Keeps an editable register of transmitted offers in a seven-column list view, one row per offer.
''' Column 0 holds the offer number and sub item 1 the date. The form confirms before closing or
''' discarding data, and saves or restores column widths through AppSettings when bSaveColumnSize is
''' set. Files are read and written with BinaryFormatter as an ArrayList of ListViewItem objects, so
''' save, open and append share one format. Exports go through ExportaCa. Add, modify, print, search
''' and statistics are handled by separate dialogs, and the shared ListBox1 and bGraphType flag are
''' prepared before the statistics dialog opens.
''' </summary>
Public Class frmRegOT

    ''' <summary>
    ''' Column sorter, created on the first header click and then reused, so each later click on a
    ''' header flips the same sort order instead of starting over.
    ''' </summary>
    Private cp As ListViewItemSorterClass

    'salveaza setarile inainte sa inchida programul
    Private Sub frmRegOT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' MsgBoxStyle.YesNo makes Yes and No the only possible replies, so the two branches below
        ' cover every answer.
        Dim reply As Microsoft.VisualBasic.MsgBoxResult
        reply = MsgBox("Sunteti sigur cã doriti sã închideti registru oferte transmise?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "isoAssist")

        'daca este yes atunci inchide programul
        If reply = MsgBoxResult.Yes Then

            ' Widths are written under the same seven keys that frmRegOT_Load reads, so the key
            ' names must stay in step between the two handlers.
            If bSaveColumnSize = True Then ' daca este Yes
                ' salveaza setarile de dimensiuni
                Dim sSettings As New AppSettings(AppSettings.Config.PrivateFile) 'fisier setari proprii ale userului

                sSettings.SaveSetting("RegOfTrNrCrt", ListView1.Columns(0).Width) 'column 0 width
                sSettings.SaveSetting("RegOfTrData", ListView1.Columns(1).Width) 'column 1 width
                sSettings.SaveSetting("RegOfTrSocietate", ListView1.Columns(2).Width) 'column 2 width
                sSettings.SaveSetting("RegOfTrDescOf", ListView1.Columns(3).Width) 'column 3 width
                sSettings.SaveSetting("RegOfTrAprobat", ListView1.Columns(4).Width) 'column 4 width
                sSettings.SaveSetting("RegOfTrTransmis", ListView1.Columns(5).Width) 'column 5 width
                sSettings.SaveSetting("RegOfTrObs", ListView1.Columns(6).Width) 'column 6 width
            End If
            ' The form is disposed only after the widths are read, because reading Columns from a
            ' disposed list view would no longer be valid.
            Me.Dispose()

            'daca este no atunci nu inchide programul
        ElseIf reply = MsgBoxResult.No Then
            ' Cancelling the FormClosing event keeps the form open with its data untouched.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A form-level key handler only sees keys typed while a child control has focus if KeyPreview
    ''' is on; Ctrl+A then opens the same add dialog as ToolStripButton6.
    ''' </summary>
    Private Sub frmRegOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' special keys
        If (Control.ModifierKeys And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then
                frmAddOT.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When bSaveColumnSize is off, the designer widths stay as they are.
    ''' </summary>
    Private Sub frmRegOT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'curatã form-ul
        ListView1.Items.Clear()

        ' For each column, an empty setting falls back to a default width, otherwise the stored
        ' text is converted implicitly to an Integer width. The defaults 45, 70, 100, 108, 80, 80
        ' and 100 are the same base widths that frmRegOT_Resize scales.
        If bSaveColumnSize = True Then ' daca este Yes
            'setam dimensiunile coloanelor daca exista specificat
            Dim sSettings As New AppSettings(AppSettings.Config.PrivateFile) 'fisier setari proprii ale userului

            'column 0
            If sSettings.GetSetting("RegOfTrNrCrt") = "" Then
                ListView1.Columns(0).Width = 45
            Else
                ListView1.Columns(0).Width = sSettings.GetSetting("RegOfTrNrCrt") 'column 0 width
            End If

            'column 1
            If sSettings.GetSetting("RegOfTrData") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = sSettings.GetSetting("RegOfTrData") 'column 1 width
            End If

            'column 2
            If sSettings.GetSetting("RegOfTrSocietate") = "" Then
                ListView1.Columns(2).Width = 100
            Else
                ListView1.Columns(2).Width = sSettings.GetSetting("RegOfTrSocietate") 'column 2 width
            End If

            'column 3
            If sSettings.GetSetting("RegOfTrDescOf") = "" Then
                ListView1.Columns(3).Width = 108
            Else
                ListView1.Columns(3).Width = sSettings.GetSetting("RegOfTrDescOf") 'column 3 width
            End If

            'column 4
            If sSettings.GetSetting("RegOfTrAprobat") = "" Then
                ListView1.Columns(4).Width = 80
            Else
                ListView1.Columns(4).Width = sSettings.GetSetting("RegOfTrAprobat") 'column 4 width
            End If

            'column 5
            If sSettings.GetSetting("RegOfTrTransmis") = "" Then
                ListView1.Columns(5).Width = 80
            Else
                ListView1.Columns(5).Width = sSettings.GetSetting("RegOfTrTransmis") 'column 5 width
            End If

            'column 6
            If sSettings.GetSetting("RegOfTrObs") = "" Then
                ListView1.Columns(6).Width = 100
            Else
                ListView1.Columns(6).Width = sSettings.GetSetting("RegOfTrObs") 'column 6 width
            End If

        End If
    End Sub

    ' autoresize
    Private Sub frmRegOT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' resize form
        ListView1.Width = Me.Width - 32
        ' The list view follows the form size with fixed margins, so the column scaling below
        ' works on the new list width.
        ListView1.Height = Me.Height - 81

        ' resize coloanele listview
        If bAutoSizeCol = True Then
            ' Each column keeps its share of a 608-pixel base width. For a list width of 912,
            ' column 0 becomes CInt(912*45/608) = CInt(67.5) = 68, because CInt rounds halves to
            ' even, and column 3 becomes 912*108/608 = 162. The base widths add up to 583, so
            ' about 25/608 of the width stays free.
            ListView1.Columns(0).Width = CInt(ListView1.Width * 45 / 608) 'old lw = 608 width = 45

            ListView1.Columns(1).Width = CInt(ListView1.Width * 70 / 608) 'old lw = 608 width = 70

            ListView1.Columns(2).Width = CInt(ListView1.Width * 100 / 608) 'old lw = 608 width = 100

            ListView1.Columns(3).Width = CInt(ListView1.Width * 108 / 608) 'old lw = 608 width = 108

            ListView1.Columns(4).Width = CInt(ListView1.Width * 80 / 608) 'old lw = 608 width = 80

            ListView1.Columns(5).Width = CInt(ListView1.Width * 80 / 608) 'old lw = 608 width = 80

            ListView1.Columns(6).Width = CInt(ListView1.Width * 100 / 608) 'old lw = 608 width = 100
        End If
    End Sub

    ''' <summary>
    ''' On the first click the sorter is created and the list's sorter is cleared. That makes the
    ''' Nothing branch below assign cp, and assigning a sorter makes the ListView sort at once.
    ''' Later clicks skip both steps and call Sort with the reconfigured cp.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If cp Is Nothing Then
            ' Create the reference on the fly
            cp = New ListViewItemSorterClass()
            ' Important!! At the first click on any column
            ' remove the default sorter
            ListView1.ListViewItemSorter = Nothing
        End If
        ' The CultureInfo is necessary for correct sorting
        ' of the numbers. It isn't necessary when the ColumnType
        ' is set to NumberCase
        cp.CultureInfoName = "iv"
        ' Set the current column
        cp.Column = e.Column
        ' Detect the type of the column
        cp.ColumnType = cp.DetectColumnType(ListView1, e.Column)
        ' The column, detected column type, culture and compare settings are reset on every click,
        ' so clicking another header re-targets the same sorter object.
        cp.CompareMethod = CompareMethod.Binary
        ' Compare from left to the first different character
        cp.CompareFromLeftToDiff = False
        ' Next line invert the SortOrder
        cp.InvertSortOrder()
        ' Only one of the two branches sorts, so a click never sorts twice. The header image key
        ' is then taken from the sorter's SortOrder, so an image list entry keyed by that value
        ' marks the direction.
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Actually never executed on the first click only
            ' when has been assigned to nothing
            ListView1.ListViewItemSorter = cp
        Else
            ' Next line perform the sort
            ListView1.Sort()
        End If
        ' Set the ImageKey for the new SortOrder
        ListView1.Columns(e.Column).ImageKey = cp.SortOrder

    End Sub

    ''' <summary>
    ''' A double click opens the modify dialog without the empty-list and selection checks that
    ''' ToolStripButton7 performs.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModOT.ShowDialog()
    End Sub

    ''' <summary>
    ''' F2 and F3 pass True and False to MoveListViewItem, the same arguments the move-up and
    ''' move-down toolbar buttons use.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' special keys
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(ListView1, True)

            Case Keys.F3
                MoveListViewItem(ListView1, False)

            Case Keys.Delete
                ' Both guards run before SelectedItems(0) is read in the confirmation text, which
                ' would fail with no selection. An empty list is reported separately from a
                ' missing selection.
                If ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                Else
                    If ListView1.SelectedItems.Count = 0 Then
                        MsgBox("Selectati o ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                        Exit Sub
                    End If
                End If

                Dim reply As Microsoft.VisualBasic.MsgBoxResult
                ' The prompt quotes the offer number from column 0 and the date from sub item 1 of
                ' the first selected item.
                reply = MsgBox("Sunteti sigur cã doriti sã stergeti oferta nr. " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Sterge")

                'daca este yes atunci sterge
                If reply = MsgBoxResult.Yes Then
                    ' Only the first selected item is removed, even when several rows are
                    ' selected.
                    ListView1.Items.Remove(ListView1.SelectedItems(0))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only right clicks open the menu; left clicks keep normal selection behaviour.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        ' context menu
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim xPoint As Point
            ' e.X and e.Y are relative to the list view, while Show(Me, point) takes form
            ' coordinates, so fixed offsets shift the menu near the pointer.
            xPoint.X = e.X + 15
            xPoint.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, xPoint)
        End If
    End Sub

    'Context menu
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModOT.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' With no items there can be no selection, so this single check also covers an empty
        ' register.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        Dim reply As Microsoft.VisualBasic.MsgBoxResult
        reply = MsgBox("Sunteti sigur cã doriti sã stergeti oferta nr. " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Sterge")

        'daca este yes atunci sterge
        If reply = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    ''' <summary>
    ''' These menu entries call MoveListViewItem directly, without the message-box checks the
    ''' toolbar buttons run first.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(ListView1, False)
    End Sub

    'Toolbar
    'creaza o noua arhiva
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim reply As Microsoft.VisualBasic.MsgBoxResult
        ' A new register only clears the rows in memory. No file is touched, and column widths and
        ' sorter state stay as they are.
        reply = MsgBox("Sunteti sigur cã doriti sã creati un nou registru oferte transmise? Datele din registrul curent se vor pierde!", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "isoAssist")

        'daca este yes atunci sterge
        If reply = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    'deschide o arhiva
    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        'confirma
        If ListView1.Items.Count > 0 Then ' daca exista itemi introdusi
            Dim reply As Microsoft.VisualBasic.MsgBoxResult
            reply = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru oferte transmise? Datele din registrul curent se vor pierde!", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "isoAssist")

            'daca este no atunci iesi
            If reply = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru oferte transmise"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = ("RTR – Registru oferte transmise|*.rtr|" + "Toate fisierele (*.*)|*.*")
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        ' Cancelling the dialog leaves the current rows in place.
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                ' The rows are cleared before reading, so if deserialization fails the register is
                ' left empty rather than half replaced.
                ListView1.Items.Clear()

                Dim binaryReader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' Type resolution during deserialization is delegated to the binder defined in
                ' frmRegRNC, shared with that form's register files.
                binaryReader.Binder = New frmRegRNC.RegistruBinder()
                Using Infile = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' The deserialized object is an ArrayList, as written by the save handler.
                    ' ToArray with the ListViewItem type yields the typed array AddRange needs,
                    ' and the Using block closes the file even when reading throws.
                    ListView1.Items.AddRange(binaryReader.Deserialize(Infile).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    'adauga o arhiva
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        ' Same dialog setup and reading as the open handler, but without clearing. The file's rows
        ' are appended after the current ones, with no check for offers already present.
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru oferte transmise"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = ("RTR – Registru oferte transmise|*.rtr|" + "Toate fisierele (*.*)|*.*")
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Dim binaryReader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                binaryReader.Binder = New frmRegRNC.RegistruBinder()
                Using Infile = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' A failing file adds nothing, because AddRange is only reached after
                    ' Deserialize has returned the whole list.
                    ListView1.Items.AddRange(binaryReader.Deserialize(Infile).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    'salveaza
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru oferte transmise"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = ("RTR – Registru oferte transmise|*.rtr|" + "Toate fisierele (*.*)|*.*")
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Dim binaryWriter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' FileMode.Create overwrites an existing file of the same name.
                Using Ourfile As New FileStream(SaveFileDialog1.FileName, FileMode.Create)

                    ' Copying the items into an ArrayList gives the serializer a plain collection.
                    ' It is the same shape that the open and append handlers turn back into
                    ' ListViewItem objects.
                    binaryWriter.Serialize(Ourfile, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru oferte transmise"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = ("HTML - Fisier Hyper Text Markup Language|*.html|" + "TXT - Fisier text|*.txt")
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        ' Any exception from either exporter is caught here and reported with a single generic
        ' message.
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                ' The extension is compared in lower case, so "Raport.HTML" gives Right(...,5) =
                ' ".HTML", lowercased to ".html", and goes to the HTML exporter. A name ending in
                ' neither .html nor .txt writes nothing and shows no message.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ' export HTML
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Registru oferte transmise")
                End If

                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ' export TXT
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Registru oferte transmise")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    'adauga
    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddOT.ShowDialog()
    End Sub

    'modifica
    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Same empty-register and selection checks as the delete paths, done before the modify
        ' dialog opens.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            End If
        End If
        frmModOT.ShowDialog()
    End Sub

    'sterge
    Private Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            End If
        End If

        Dim reply As Microsoft.VisualBasic.MsgBoxResult
        reply = MsgBox("Sunteti sigur cã doriti sã stergeti oferta nr. " + ListView1.SelectedItems(0).Text + " din " + ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Sterge")

        'daca este yes atunci sterge
        If reply = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    'muta in sus
    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' The toolbar move buttons check for rows and a selection before calling MoveListViewItem,
        ' unlike the F2/F3 keys and the context menu.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            End If
        End If
        MoveListViewItem(ListView1, True)
    End Sub

    'muta in jos
    Private Sub ToolStripButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("Selectati o ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Exit Sub
            End If
        End If
        MoveListViewItem(ListView1, False)
    End Sub

    'tipareste
    Private Sub ToolStripButton11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        ' Printing only needs rows to exist; no selection is required.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmRegOTTip.ShowDialog()
    End Sub

    'close
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close raises FormClosing, so the toolbar close goes through the same confirmation and
        ' width saving.
        Me.Close()
    End Sub

    'statistici
    'histograma
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        'daca nu sunt date intoate intoarce
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' ListBox1 is rebuilt on every call to hold each distinct year from the date column, using
        ' the last four characters of sub item 1.
        ListBox1.Items.Clear()
        Dim bNewYear As Boolean = False
        Dim strNewYear As String
        Dim iItem As Integer
        Dim iBoxItem As Integer
        Dim strBoxItem As String

        ' The first item's year seeds the list, so the inner loop below always has at least one
        ' entry to compare against. Item 0 is visited again in the loop but matches the seed and
        ' is skipped.
        strNewYear = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(strNewYear)

        'determina fiecare an diferit
        For iItem = 0 To ListView1.Items.Count - 1
            bNewYear = False

            strNewYear = Microsoft.VisualBasic.Right(ListView1.Items(iItem).SubItems(1).Text, 4)

            ' A year is new only if it differs from every entry; the first match clears the flag
            ' and leaves the loop. For dates 12.03.2019, 05.07.2020 and 01.01.2019, the list
            ' becomes 2019 and 2020.
            For iBoxItem = 0 To ListBox1.Items.Count - 1
                strBoxItem = ListBox1.Items(iBoxItem).ToString

                If strNewYear <> strBoxItem Then
                    bNewYear = True
                Else
                    bNewYear = False
                    Exit For
                End If
            Next

            'adauga anul daca este diferit
            If bNewYear = True Then
                ListBox1.Items.Add(strNewYear).ToString()
            End If
        Next

        ' Sorting the strings alphabetically puts four-character years in numeric order.
        ListBox1.Sorted = True

        ' True selects the histogram view; the pie handler sets False. The flag is set before the
        ' statistics dialog opens.
        bGraphType = True
        frmRegOTStat.ShowDialog()
    End Sub

    'pie
    Private Sub PieToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        'daca nu sunt date intoate intoarce
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        ' Same distinct-year collection as the histogram handler; only the bGraphType value
        ' differs.
        ListBox1.Items.Clear()
        Dim bNewYear As Boolean = False
        Dim strNewYear As String
        Dim iItem As Integer
        Dim iBoxItem As Integer
        Dim strBoxItem As String

        ' Seeding with item 0 relies on the empty-register check above, since Items(0) would fail
        ' on an empty list.
        strNewYear = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(strNewYear)

        'determina fiecare an diferit
        For iItem = 0 To ListView1.Items.Count - 1
            bNewYear = False

            strNewYear = Microsoft.VisualBasic.Right(ListView1.Items(iItem).SubItems(1).Text, 4)

            For iBoxItem = 0 To ListBox1.Items.Count - 1
                strBoxItem = ListBox1.Items(iBoxItem).ToString

                ' The inner loop leaves at the first equal year, so duplicate dates add nothing.
                ' Example: 2021, 2021 and 2022 give two entries.
                If strNewYear <> strBoxItem Then
                    bNewYear = True
                Else
                    bNewYear = False
                    Exit For
                End If
            Next

            'adauga anul daca este diferit
            If bNewYear = True Then
                ListBox1.Items.Add(strNewYear).ToString()
            End If
        Next

        ' The years end up sorted before the pie chart dialog reads them.
        ListBox1.Sorted = True

        ' False selects the pie view in the shared statistics dialog.
        bGraphType = False
        frmRegOTStat.ShowDialog()
    End Sub

    'cauta
    Private Sub ToolStripButton12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' The search dialog opens only when there are rows to search.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmRegOTCauta.ShowDialog()
    End Sub

    'help
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The help file path comes from HelpProvider1, so changing its HelpNamespace changes what
        ' this button opens.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub
End Class
