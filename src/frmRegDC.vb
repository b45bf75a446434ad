Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
''' <summary>
''' Windows Forms window for a register of conformity declarations kept in ListView1, with five
''' columns: number, date, client, product or service, and remarks. Rows are added, changed,
''' deleted, reordered, sorted, exported and charted through dialogs and toolbar or menu handlers.
''' Registers are stored on disk as a BinaryFormatter stream of an ArrayList of ListViewItem; Save
''' writes that format and both Open and Append read it back.
''' </summary>
Public Class frmRegDC

    ''' <summary>
    ''' Every close asks for confirmation, including the one started by ToolStripButton1. Yes saves
    ''' the column widths when bSaveColumnSize is True and disposes the form. No sets e.Cancel so
    ''' the form stays open. A YesNo box returns only Yes or No, so the two branches cover every
    ''' answer.
    ''' </summary>
    Private Sub frmRegDC_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim iRet As MsgBoxResult

        iRet = MsgBox("Sunteti sigur cã doriti sã închideti registru declaratii de conformitate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")

        If iRet = MsgBoxResult.Yes Then
            ' The five keys written here are the same ones frmRegDC_Load reads back. Widths are
            ' stored as text with CStr and parsed again with CInt on load, so renaming a key on
            ' one side only loses that width.
            If bSaveColumnSize = True Then
                ' Open the PrivateFile
                Dim AppFile1 As New AppSettings(AppSettings.Config.PrivateFile)

                ' Save a value
                AppFile1.SaveSetting("RegDCNrCrt", CStr(Me.ListView1.Columns(0).Width))
                AppFile1.SaveSetting("RegDCData", CStr(Me.ListView1.Columns(1).Width))
                AppFile1.SaveSetting("RegDCClient", CStr(Me.ListView1.Columns(2).Width))
                AppFile1.SaveSetting("RegDCProdServ", CStr(Me.ListView1.Columns(3).Width))
                AppFile1.SaveSetting("RegDCObs", CStr(Me.ListView1.Columns(4).Width))
            End If

            Me.Dispose()
        ElseIf iRet = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmRegDC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' ModifierKeys reports which modifiers are held right now. ANDing it with Keys.Control
        ' gives a nonzero value only while Ctrl is down, so Ctrl+A opens the same add dialog as
        ' ToolStripButton6.
        If (CInt(Control.ModifierKeys) And Keys.Control) > 0 Then
            If e.KeyCode = Keys.A Then
                frmAddRegDC.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items are cleared first so the register always opens empty. Widths are restored only when
    ''' bSaveColumnSize is True; otherwise the designer widths stay.
    ''' </summary>
    Private Sub frmRegDC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ListView1.Items.Clear()

        If bSaveColumnSize = True Then
            ' Open the PrivateFile
            Dim AppFile1 As New AppSettings(AppSettings.Config.PrivateFile)

            ' An empty setting falls back to the defaults 45, 70, 150, 218 and 100, the same
            ' figures frmRegDC_Resize uses as ratios. A stored value that is not numeric makes
            ' CInt throw.
            If AppFile1.GetSetting("RegDCNrCrt") = "" Then
                Me.ListView1.Columns(0).Width = 45
            Else
                Me.ListView1.Columns(0).Width = CInt(AppFile1.GetSetting("RegDCNrCrt"))
            End If
            If AppFile1.GetSetting("RegDCData") = "" Then
                Me.ListView1.Columns(1).Width = 70
            Else
                Me.ListView1.Columns(1).Width = CInt(AppFile1.GetSetting("RegDCData"))
            End If
            If AppFile1.GetSetting("RegDCClient") = "" Then
                Me.ListView1.Columns(2).Width = 150
            Else
                Me.ListView1.Columns(2).Width = CInt(AppFile1.GetSetting("RegDCClient"))
            End If
            If AppFile1.GetSetting("RegDCProdServ") = "" Then
                Me.ListView1.Columns(3).Width = 218
            Else
                Me.ListView1.Columns(3).Width = CInt(AppFile1.GetSetting("RegDCProdServ"))
            End If
            If AppFile1.GetSetting("RegDCObs") = "" Then
                Me.ListView1.Columns(4).Width = 100
            Else
                Me.ListView1.Columns(4).Width = CInt(AppFile1.GetSetting("RegDCObs"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list keeps fixed margins of 32 px in width and 81 px in height inside the form. When
    ''' bAutoSizeCol is True, every resize replaces whatever widths Load restored.
    ''' </summary>
    Private Sub frmRegDC_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.ListView1.Width = Me.Width - 32
        Me.ListView1.Height = Me.Height - 81
        If bAutoSizeCol = True Then
            ' Each column gets its default width scaled by ListView1.Width / 608, and the Double
            ' result is rounded on assignment. For example, a 912 px list gives 45*912/608 = 67.5,
            ' which rounds to 68, followed by 105, 225, 327 and 150. Together the columns use 583
            ' of every 608 px.
            Me.ListView1.Columns(0).Width = Me.ListView1.Width * 45 / 608
            Me.ListView1.Columns(1).Width = Me.ListView1.Width * 70 / 608
            Me.ListView1.Columns(2).Width = Me.ListView1.Width * 150 / 608
            Me.ListView1.Columns(3).Width = Me.ListView1.Width * 218 / 608
            Me.ListView1.Columns(4).Width = Me.ListView1.Width * 100 / 608
        End If
    End Sub

    Private cm As ListViewItemSorterClass

    ''' <summary>
    ''' The column type is detected again on every click, so switching to another column sorts it by
    ''' that column's own type. The header's ImageKey is set to CStr of the sort order, so the
    ''' header image is looked up by that text.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Check to see if the ListViewItemSorter property has been created yet.
        ' If not it would be nothing, we will create it if not and associate
        ' it to this listview
        If cm Is Nothing Then
            ' Create the sorted
            cm = New ListViewItemSorterClass
            ' Clear it if it exists
            ListView1.ListViewItemSorter = Nothing
        End If
        ' Set the locale so sorting follows linguistic rules
        cm.CultureInfoName = "iv"
        ' Set the column number that should be sorted; this links to the
        ' above created sorter class
        cm.Column = e.Column
        ' Set the column type to sort
        cm.ColumnType = cm.DetectColumnType(ListView1, e.Column)
        ' Set the compare type (for string comparing)
        '   Binary:
        '       Sorted the same as VB6, case sensitive "Text" is before "text"
        '   Text:
        '           Normal case insensitive sorting "Text" is must as "text"
        cm.CompareMethod = CompareMethod.Binary
        ' Set true here if you want to binary equal strings to compare as they are
        ' based on the "LeftToDiff" property in the sort class.
        cm.CompareFromLeftToDiff = False
        ' Invert the sort order
        cm.InvertSortOrder()
        ' See if the ListViewItemSorter property has been associated
        ' If not set it to the cm sorted
        If ListView1.ListViewItemSorter Is Nothing Then
            ' Create a new sorter
            ListView1.ListViewItemSorter = cm
        Else
            ' Update the sorter with the new settings
            ' and sort the list
            ListView1.Sort()
        End If
        ' Display the sort order by changing the image key
        ' in the column header.
        ListView1.Columns(e.Column).ImageKey = CStr(cm.SortOrder)
    End Sub

    ''' <summary>
    ''' Opens the modify dialog directly. Unlike ToolStripButton7, this path runs no empty-list or
    ''' selection check first.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        frmModRegDC.ShowDialog()

    End Sub

    ''' <summary>
    ''' F2 passes True and F3 passes False to MoveListViewItem, the same pair of arguments used by
    ''' ToolStripMenuItem3/4 and ToolStripButton9/10.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                MoveListViewItem(Me.ListView1, False)
            Case Keys.Delete

                ' The empty-list check runs before the selection check, so an empty register shows
                ' the more specific message.
                If Me.ListView1.Items.Count = 0 Then
                    MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                If Me.ListView1.SelectedItems.Count = 0 Then
                    MsgBox("Selectati o declaratie de conformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
                    Exit Sub
                End If

                Dim iRet As MsgBoxResult
                ' The prompt names the row by its first column (Text) and second column
                ' (SubItems(1)). Only SelectedItems(0) is removed, even when several rows are
                ' selected.
                iRet = MsgBox("Sunteti sigur cã doriti sã stergeti declaratia de conformitate nr. " + Me.ListView1.SelectedItems(0).Text + " din " + Me.ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

                If iRet = MsgBoxResult.Yes Then
                    Me.ListView1.Items.Remove(Me.ListView1.SelectedItems(0))
                End If


        End Select

    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        ' e.X and e.Y are relative to ListView1, but the menu is positioned relative to the form
        ' (Me). The fixed 15/45 offset is added to convert the click point before showing
        ' ContextMenuStrip1.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim MenuStartPnt As New Point
            MenuStartPnt.X = e.X + 15
            MenuStartPnt.Y = e.Y + 45
            Me.ContextMenuStrip1.Show(Me, MenuStartPnt)
        End If
    End Sub

    ''' <summary>
    ''' Context-menu edit opens the modify dialog with no checks, the same as a double-click.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmModRegDC.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' A single selection check is enough here, because an empty list can never have a selected
        ' item.
        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o declaratie de conformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        Dim iRet As MsgBoxResult

        iRet = MsgBox("Sunteti sigur cã doriti sã stergeti declaratia de conformitate nr. " + Me.ListView1.SelectedItems(0).Text + " din " + Me.ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

        If iRet = MsgBoxResult.Yes Then
            Me.ListView1.Items.Remove(Me.ListView1.SelectedItems(0))
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        MoveListViewItem(Me.ListView1, True)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        MoveListViewItem(Me.ListView1, False)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim iRet As MsgBoxResult

        iRet = MsgBox("Sunteti sigur cã doriti sã creati un nou registru declaratii de conformitate? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")

        If iRet = MsgBoxResult.Yes Then
            ' Clearing discards the rows without writing them anywhere. Only the confirmation
            ' protects unsaved data.
            Me.ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        Dim iRet As MsgBoxResult

        ' The discard warning appears only when rows exist, so opening a file into an empty
        ' register skips the question.
        If Me.ListView1.Items.Count > 0 Then
            iRet = MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru declaratii de conformitate? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist")

            If iRet = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Deschide registru declaratii de conformitate"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "RDC - Registru declaratii de conformitate|*.rdc|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The list is cleared before reading. If deserialization fails, the register is
                ' left empty and only the error box is shown.
                Me.ListView1.Items.Clear()
                Dim reader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder is assigned before Deserialize, so type resolution for the stream
                ' goes through frmRegRNC.RegistruBinder.
                reader.Binder = New frmRegRNC.RegistruBinder()
                Using fs = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    ' Deserialize returns Object, so ToArray is late-bound. It works on the
                    ' ArrayList written by the save handler and turns its elements into a
                    ' ListViewItem array for AddRange. Any other stream content throws, and the
                    ' Catch handles it.
                    Me.ListView1.Items.AddRange(reader.Deserialize(fs).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same reading path as the open handler, but with no clear and no confirmation. Rows from the
    ''' file are appended after the existing ones, and duplicates are not checked.
    ''' </summary>
    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = "Adaugã registru declaratii de conformitate"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "RDC - Registru declaratii de conformitate|*.rdc|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim reader As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                reader.Binder = New frmRegRNC.RegistruBinder()
                Using fs = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                    Me.ListView1.Items.AddRange(reader.Deserialize(fs).ToArray(GetType(ListViewItem)))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' FileMode.Create overwrites an existing file. The items are copied into a new ArrayList,
    ''' which is the shape the open and append handlers expect to read back.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã registru declaratii de conformitate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "RDC - Registru declaratii de conformitate|*.rdc|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim s = New BinaryFormatter()
                Using fs = New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    s.Serialize(fs, New ArrayList(Me.ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The export format is chosen only from the file name's extension, compared case-insensitively
    ''' through LCase. For example, "reg.HTML" gives a last five characters of ".html", so it goes
    ''' to ExportaHTML. A name ending in neither extension writes nothing and shows no message.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã registru declaratii de conformitate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                If LCase(Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaHTML(SaveFileDialog1.FileName, Me.ListView1, "Registru declaratii de conformitate")
                End If
                If LCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaTXT(SaveFileDialog1.FileName, Me.ListView1, "Registru declaratii de conformitate")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same add dialog as Ctrl+A in frmRegDC_KeyDown.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmAddRegDC.ShowDialog()
    End Sub

    ''' <summary>
    ''' The edit button guards the modify dialog with the same two checks the Delete key uses.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o declaratie de conformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        frmModRegDC.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same deletion flow as the Delete key in ListView1_KeyDown: empty check, selection check,
    ''' confirmation, then removal of the first selected row.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o declaratie de conformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        Dim iRet As MsgBoxResult

        iRet = MsgBox("Sunteti sigur cã doriti sã stergeti declaratia de conformitate nr. " + Me.ListView1.SelectedItems(0).Text + " din " + Me.ListView1.SelectedItems(0).SubItems(1).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge")

        If iRet = MsgBoxResult.Yes Then
            Me.ListView1.Items.Remove(Me.ListView1.SelectedItems(0))
        End If
    End Sub

    ''' <summary>
    ''' Same call as F2 and ToolStripMenuItem3, but guarded by the empty and selection checks.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o declaratie de conformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        MoveListViewItem(Me.ListView1, True)
    End Sub

    ''' <summary>
    ''' Same call as F3 and ToolStripMenuItem4, with the same guards as ToolStripButton9.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o declaratie de conformitate mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If

        MoveListViewItem(Me.ListView1, False)
    End Sub

    ''' <summary>
    ''' The options dialog opens only when the register has at least one row. No selection is
    ''' required.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmRegDCTipOpt.ShowDialog()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Goes through frmRegDC_FormClosing, so the close confirmation and the width saving still
        ' apply.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Collects the distinct years into ListBox1 before opening frmRegDCStat with bGraphType set to
    ''' True. The pie handler repeats the same steps with False.
    ''' </summary>
    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Dim bFound As Boolean
        Dim i, j As Integer
        Dim strAn1, strAn2 As String

        Me.ListBox1.Items.Clear()

        bFound = False

        ' The year is taken as the last four characters of the date column. For example,
        ' "12.03.2009" gives "2009". The first row's year seeds ListBox1, so the inner loop always
        ' has at least one entry to compare against.
        strAn1 = Strings.Right(Me.ListView1.Items(0).SubItems(1).Text, 4)
        Me.ListBox1.Items.Add(strAn1)
        For i = 0 To Me.ListView1.Items.Count - 1
            bFound = False
            strAn1 = Strings.Right(Me.ListView1.Items(i).SubItems(1).Text, 4)
            ' bFound ends True only if the year differs from every entry already listed. A match
            ' sets it False and leaves the loop through Exit For. For example, the years 2009,
            ' 2010 and 2009 give the list 2009, 2010.
            For j = 0 To Me.ListBox1.Items.Count - 1
                strAn2 = Me.ListBox1.Items(j).ToString
                If strAn1 <> strAn2 Then
                    bFound = True
                Else
                    bFound = False
                    Exit For
                End If
            Next
            If bFound = True Then
                strAn1 = Me.ListBox1.Items.Add(strAn1).ToString
            End If
        Next

        ' Sorting compares the year strings as text. For four-digit years this is the same as
        ' numeric order.
        Me.ListBox1.Sorted = True

        ' The histogram handler sets bGraphType to True and the pie handler sets it to False. Both
        ' then open the same frmRegDCStat dialog.
        bGraphType = True
        frmRegDCStat.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the same distinct-year list as the histogram handler, using an identical loop, but
    ''' sets bGraphType to False before opening frmRegDCStat.
    ''' </summary>
    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        Dim bFound As Boolean
        Dim i, j As Integer
        Dim strAn1, strAn2 As String

        Me.ListBox1.Items.Clear()

        bFound = False

        strAn1 = Strings.Right(Me.ListView1.Items(0).SubItems(1).Text, 4)
        Me.ListBox1.Items.Add(strAn1)
        For i = 0 To Me.ListView1.Items.Count - 1
            bFound = False
            strAn1 = Strings.Right(Me.ListView1.Items(i).SubItems(1).Text, 4)
            For j = 0 To Me.ListBox1.Items.Count - 1
                strAn2 = Me.ListBox1.Items(j).ToString
                If strAn1 <> strAn2 Then
                    bFound = True
                Else
                    bFound = False
                    Exit For
                End If
            Next
            If bFound = True Then
                strAn1 = Me.ListBox1.Items.Add(strAn1).ToString
            End If
        Next

        Me.ListBox1.Sorted = True

        bGraphType = False
        frmRegDCStat.ShowDialog()
    End Sub

    ''' <summary>
    ''' The search dialog opens only when the register has rows.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If Me.ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Exit Sub
        End If
        frmRegDCCauta.ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Shows help from the file named in HelpProvider1.HelpNamespace, with this form as the
        ' parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub
End Class
