Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Public Class frmRegCOP

    Private Sub frmRegCOP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim msr As MsgBoxResult
        ' A YesNo box returns only Yes or No, so one of the two branches always runs.
        msr = MsgBox("Sunteti sigur cã doriti sã închideti registru cereri de ofertã primite?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If msr = MsgBoxResult.Yes Then
            ' Widths are written only when the bSaveColumnSize option is on, which matches the
            ' condition under which frmRegCOP_Load reads them back.
            If GeneralProc.bSaveColumnSize = True Then
                Dim SettingsA As New AppSettings(AppSettings.Config.PrivateFile)
                SettingsA.SaveSetting("RegCOPNrCrt", ListView1.Columns(0).Width)
                SettingsA.SaveSetting("RegCOPData", ListView1.Columns(1).Width)
                SettingsA.SaveSetting("RegCOPNrData", ListView1.Columns(2).Width)
                SettingsA.SaveSetting("RegCOPDesc", ListView1.Columns(3).Width)
                SettingsA.SaveSetting("RegCOPPrim", ListView1.Columns(4).Width)
                SettingsA.SaveSetting("RegCOPObs", ListView1.Columns(5).Width)
            End If
            Me.Dispose()
        ElseIf msr = MsgBoxResult.No Then
            ' Cancelling the close keeps the form and its unsaved rows open.
            e.Cancel = True
        End If
    End Sub

    Private Sub frmRegCOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Control.ModifierKeys is read here instead of e.Control, so Ctrl must be held at the
        ' moment A is pressed.
        If (Control.ModifierKeys And Keys.Control) > 0 AndAlso e.KeyCode = Keys.A Then
            frmAddCOP.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Sorter shared by all column clicks; it is created on the first click and then reused, so its
    ''' settings persist between clicks.
    ''' </summary>
    Dim cl As ListViewItemSorterClass

    Private Sub frmRegCOP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rows are never read from disk at load time; the register starts empty until a file is
        ' opened or appended.
        ListView1.Items.Clear()
        If GeneralProc.bSaveColumnSize = True Then
            Dim SettingsA As New AppSettings(AppSettings.Config.PrivateFile)
            ' GetSetting returns text; an empty string means the key was never saved and the
            ' default width is used, otherwise the text is converted implicitly to the Integer
            ' width. The defaults 45, 70, 100, 168, 100, 100 match the ratios in frmRegCOP_Resize.
            If SettingsA.GetSetting("RegCOPNrCrt") = "" Then
                ListView1.Columns(0).Width = 45
            Else
                ListView1.Columns(0).Width = SettingsA.GetSetting("RegCOPNrCrt")
            End If
            If SettingsA.GetSetting("RegCOPData") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = SettingsA.GetSetting("RegCOPData")
            End If
            If SettingsA.GetSetting("RegCOPNrData") = "" Then
                ListView1.Columns(2).Width = 100
            Else
                ListView1.Columns(2).Width = SettingsA.GetSetting("RegCOPNrData")
            End If
            If SettingsA.GetSetting("RegCOPDesc") = "" Then
                ListView1.Columns(3).Width = 168
            Else
                ListView1.Columns(3).Width = SettingsA.GetSetting("RegCOPDesc")
            End If
            If SettingsA.GetSetting("RegCOPPrim") = "" Then
                ListView1.Columns(4).Width = 100
            Else
                ListView1.Columns(4).Width = SettingsA.GetSetting("RegCOPPrim")
            End If
            If SettingsA.GetSetting("RegCOPObs") = "" Then
                ListView1.Columns(5).Width = 100
            Else
                ListView1.Columns(5).Width = SettingsA.GetSetting("RegCOPObs")
            End If
        End If
    End Sub

    Private Sub frmRegCOP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The fixed margins of 32 and 81 pixels keep ListView1 inside the form's borders, toolbar
        ' and title bar; they must be changed if the layout changes.
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 81
        ' Each column gets its default width scaled by ListView1.Width / 608. The defaults add up
        ' to 583, so about 25/608 of the width stays unused. For example, a width of 400 gives
        ' 400*45/608 = 29.6, which becomes 30 when the Double is converted to the Integer width.
        If GeneralProc.bAutoSizeCol = True Then
            ListView1.Columns(0).Width = ListView1.Width * 45 / 608
            ListView1.Columns(1).Width = ListView1.Width * 70 / 608
            ListView1.Columns(2).Width = ListView1.Width * 100 / 608
            ListView1.Columns(3).Width = ListView1.Width * 168 / 608
            ListView1.Columns(4).Width = ListView1.Width * 100 / 608
            ListView1.Columns(5).Width = ListView1.Width * 100 / 608
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If cl Is Nothing Then
            cl = New ListViewItemSorterClass

            ' Clearing the sorter on the first click makes the check further down assign cl, which
            ' starts the sort; later clicks take the Sort() branch instead.
            ListView1.ListViewItemSorter = Nothing
        End If

        cl.CultureInfoName = "iv"

        cl.Column = e.Column

        ' The column type is detected again on every click because each click can target a
        ' different column.
        cl.ColumnType = cl.DetectColumnType(ListView1, e.Column)

        cl.CompareMethod = CompareMethod.Binary

        cl.CompareFromLeftToDiff = False

        ' The order is inverted before every sort, so the order applied depends on the previous
        ' state of cl.
        cl.InvertSortOrder()

        If ListView1.ListViewItemSorter Is Nothing Then

            ' Setting ListViewItemSorter makes the ListView sort immediately, so no separate
            ' Sort() call is needed on this branch.
            ListView1.ListViewItemSorter = cl
        Else
            ListView1.Sort()

        End If

        ' ImageKey is a String, so the numeric SortOrder value becomes its decimal text; the
        ' header's image list must hold images under those numeric keys.
        ListView1.Columns(e.Column).ImageKey = CInt(cl.SortOrder)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Opens the edit dialog directly, without the empty-register or selection checks made by
        ' ToolStripButton7_Click.
        frmModCOP.ShowDialog()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim msr As MsgBoxResult
        ' F2 and F3 call MoveListViewItem with True and False, the same calls made by
        ' ToolStripMenuItem3/4 and ToolStripButton9/10.
        Select Case e.KeyCode
            Case Keys.F2
                Call GeneralProc.MoveListViewItem(ListView1, True)
            Case Keys.F3
                Call GeneralProc.MoveListViewItem(ListView1, False)
            Case Keys.Delete
                ' The empty check runs first so that an empty register gets its own message
                ' instead of the no-selection one.
                If ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                ElseIf ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o cerere de ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                Else
                    ' The prompt shows the first column text and the second column text of the
                    ' row; only the first selected row is removed, even when several are selected.
                    msr = MsgBox("Sunteti sigur cã doriti sã stergeti cererea de ofertã nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
                    If msr = MsgBoxResult.Yes Then
                        ListView1.Items.Remove(ListView1.SelectedItems(0))
                    End If
                End If
        End Select
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Dim MyPoint As Point
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.X and e.Y are relative to ListView1, but Show positions the menu relative to the
            ' form, so fixed offsets move the point. They depend on where ListView1 sits on the
            ' form.
            MyPoint.X = e.X + 15
            MyPoint.Y = e.Y + 45
            ContextMenuStrip1.Show(Me, MyPoint)
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModCOP.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim msr As MsgBoxResult
        ' A zero selection count also covers an empty register, so this path needs only one check
        ' before deleting.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o cerere de ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        msr = MsgBox("Sunteti sigur cã doriti sã stergeti cererea de ofertã nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
        If msr = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call GeneralProc.MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Call GeneralProc.MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim msr As MsgBoxResult
        msr = MsgBox("Sunteti sigur cã doriti sã creati un nou registru cereri de ofertã primite? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
        If msr = MsgBoxResult.Yes Then
            ' Rows are only removed from the list; no file on disk is touched.
            ListView1.Items.Clear()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim msr As MsgBoxResult
        ' Confirmation is asked only when rows would be lost; an empty register opens without a
        ' prompt.
        If ListView1.Items.Count > 0 Then
            msr = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru cereri de ofertã primite? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")
            If msr = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru cereri de ofertã primite"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter =
            "RCP – Registru cereri de ofertã primite|*.rcp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The list is cleared inside the Try after the file is chosen, so a file that
                ' fails to deserialize leaves the register empty.
                ListView1.Items.Clear()
                Dim serializer As New BinaryFormatter
                ' The binder of frmRegRNC is reused here, so this register's files are read
                ' through the same type binding as that form's files.
                serializer.Binder = New frmRegRNC.RegistruBinder()
                Using fs2 = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' Deserialize returns Object, and ToArray(Type) is called late-bound. It
                    ' expects the ArrayList written by SalveazãToolStripMenuItem_Click and
                    ' converts it to a ListViewItem array for AddRange.
                    ListView1.Items.AddRange(serializer.Deserialize(fs2).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru cereri de ofertã primite"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter =
            "RCP – Registru cereri de ofertã primite|*.rcp|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim serializer As New BinaryFormatter
                serializer.Binder = New frmRegRNC.RegistruBinder()
                Using fs2 = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                    ' Unlike the open handler, existing rows are kept and the file's rows are
                    ' appended; duplicate rows are not detected.
                    ListView1.Items.AddRange(serializer.Deserialize(fs2).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru cereri de ofertã primite"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = _
            "RCP – Registru cereri de ofertã primite|*.rcp|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim serializer As New BinaryFormatter
                ' FileMode.Create overwrites an existing file of the same name without a further
                ' prompt beyond the dialog's own.
                Using fs = New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    ' Items are copied into an ArrayList, the shape that the open and append
                    ' handlers expect to read back.
                    serializer.Serialize(fs, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru cereri de ofertã primite"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = _
            "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The exporter is chosen from the file name's ending after lower-casing, so
                ' "Reg.HTML" goes to ExportaHTML. A name ending in neither ".html" nor ".txt" (for
                ' example ".htm") writes nothing and shows no message.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaCa.ExportaHTML(SaveFileDialog1.FileName, ListView1, "Registru cereri de ofertã primite")
                End If
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaCa.ExportaTXT(SaveFileDialog1.FileName, ListView1, "Registru cereri de ofertã primite")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddCOP.ShowDialog()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Editing needs a non-empty register and a selected row; each failed check shows its own
        ' message and returns before the dialog opens.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o cerere de ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmModCOP.ShowDialog()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim msr As MsgBoxResult
        ' Same delete flow as the Delete key in ListView1_KeyDown: empty register, then missing
        ' selection, then confirmation.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
        ElseIf ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o cerere de ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
        Else
            msr = MsgBox("Sunteti sigur cã doriti sã stergeti cererea de ofertã nr. " & ListView1.SelectedItems(0).Text & " din " & ListView1.SelectedItems(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")
            If msr = MsgBoxResult.Yes Then
                ListView1.Items.Remove(ListView1.SelectedItems(0))
            End If
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o cerere de ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' Moving is done only after the same two checks used for editing.
        Call GeneralProc.MoveListViewItem(ListView1, True)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o cerere de ofertã mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Call GeneralProc.MoveListViewItem(ListView1, False)
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' The dialog opens only when the register has rows.
        frmRegCOPTip.ShowDialog()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close raises FormClosing, so the same confirmation and width saving apply as when the
        ' window is closed directly.
        Me.Close()
    End Sub

    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ' ListBox1 is rebuilt from scratch on each call, so values from an earlier chart do not
        ' carry over.
        ListBox1.Items.Clear()
        Dim bStat As Boolean = False
        Dim i As Integer
        Dim j As Integer
        Dim s2 As String
        Dim s3 As String
        ' ListBox1 is seeded with the last four characters of the first row's second column, so
        ' the inner loop always has at least one entry to compare against.
        s2 = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(s2)
        For i = 0 To ListView1.Items.Count - 1
            bStat = False
            s2 = Microsoft.VisualBasic.Right(ListView1.Items(i).SubItems(1).Text, 4)
            ' bStat ends True only if no existing entry matches s2, because a match sets it False
            ' and leaves the loop. For example, rows ending in 2020, 2021 and 2020 give the
            ' entries 2020 and 2021.
            For j = 0 To ListBox1.Items.Count - 1
                s3 = ListBox1.Items(j).ToString
                If s2 <> s3 Then
                    bStat = True
                Else
                    bStat = False
                    Exit For
                End If
            Next
            If bStat = True Then
                ListBox1.Items.Add(s2).ToString()
            End If
        Next
        ' Sorting is switched on after filling, which reorders the collected values alphabetically
        ' as text.
        ListBox1.Sorted = True
        ' True marks the histogram; PieToolStripMenuItem_Click builds the same list and sets False
        ' before opening the same dialog.
        Grafice.bGraphType = True
        frmRegCOPStat.ShowDialog()
    End Sub

    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        ListBox1.Items.Clear()
        Dim bStat As Boolean = False
        Dim i As Integer
        Dim j As Integer
        Dim s2 As String
        Dim s3 As String
        ' The distinct-value list is built exactly as in HistogramaToolStripMenuItem_Click; only
        ' the graph flag below differs.
        s2 = Microsoft.VisualBasic.Right(ListView1.Items(0).SubItems(1).Text, 4)
        ListBox1.Items.Add(s2)
        For i = 0 To ListView1.Items.Count - 1
            bStat = False
            s2 = Microsoft.VisualBasic.Right(ListView1.Items(i).SubItems(1).Text, 4)
            For j = 0 To ListBox1.Items.Count - 1
                s3 = ListBox1.Items(j).ToString
                If s2 <> s3 Then
                    bStat = True
                Else
                    bStat = False
                    Exit For
                End If
            Next
            If bStat = True Then
                ListBox1.Items.Add(s2).ToString()
            End If
        Next
        ListBox1.Sorted = True
        ' False marks the pie chart for frmRegCOPStat, which is opened after both ListBox1 and the
        ' flag are set.
        Grafice.bGraphType = False
        frmRegCOPStat.ShowDialog()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' Searching is offered only when the register has rows.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmRegCOPCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The help file comes from HelpProvider1's HelpNamespace, so the form's help provider must
        ' be configured with a path.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

End Class
