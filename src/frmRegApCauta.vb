' Searches the rows of frmRegAp.ListView1 against up to eight criteria and copies the matching
' rows into this form's own ListView1. Button1 checks the date fields and then runs one of three
' matchers: exact equality, case-sensitive substring, or case-insensitive substring. All three
' share the same counting rule and the same copy step. Column widths are restored on Load and
' saved on close when bSaveColumnSize is set, and they scale with the form on Resize when
' bAutoSizeCol is set. Button3 exports the current results, choosing the format from the file
' name's extension.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class frmRegApCauta

    Private Sub frmRegApCauta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As MsgBoxResult
        ' The style value 36 combines the Yes/No buttons (4) with the question icon (32), so only
        ' Yes or No can come back.
        result = MsgBox("Sunteti sigur cã doriti sã închideti fereastra de cãutare?", 36, "isoAssist")
        If result = MsgBoxResult.Yes Then
            ' Widths are saved under the same keys that Load reads, so both handlers must list the
            ' columns in the same order.
            If bSaveColumnSize = True Then
                Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
                mySettings.SaveSetting("CautaRegAprovNrCrt", ListView1.Columns(0).Width)
                mySettings.SaveSetting("CautaRegAprovData", ListView1.Columns(1).Width)
                mySettings.SaveSetting("CautaRegAprovFurn", ListView1.Columns(2).Width)
                mySettings.SaveSetting("CautaRegAprovNrFact", ListView1.Columns(3).Width)
                mySettings.SaveSetting("CautaRegAprovProdServ", ListView1.Columns(4).Width)
                mySettings.SaveSetting("CautaRegAprovObs", ListView1.Columns(5).Width)
            End If
            ' Yes ends by disposing the form, while No cancels the close and leaves the form and
            ' its results in place.
            Me.Dispose()
        ElseIf result = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Each stored width is used when present, and an empty setting falls back to a default. The
    ''' defaults add up to 583 pixels and match the ratios Resize uses for a 640-wide form.
    ''' </summary>
    Private Sub frmRegApCauta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If bSaveColumnSize = True Then
            Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
            If mySettings.GetSetting("CautaRegAprovNrCrt") = "" Then
                Me.ListView1.Columns(0).Width = 45
            Else : Me.ListView1.Columns(0).Width = mySettings.GetSetting("CautaRegAprovNrCrt")
            End If
            If mySettings.GetSetting("CautaRegAprovData") = "" Then
                Me.ListView1.Columns(1).Width = 70
            Else : Me.ListView1.Columns(1).Width = mySettings.GetSetting("CautaRegAprovData")
            End If
            If mySettings.GetSetting("CautaRegAprovFurn") = "" Then
                Me.ListView1.Columns(2).Width = 118
            Else : Me.ListView1.Columns(2).Width = mySettings.GetSetting("CautaRegAprovFurn")
            End If
            If mySettings.GetSetting("CautaRegAprovNrFact") = "" Then
                Me.ListView1.Columns(3).Width = 100
            Else : Me.ListView1.Columns(3).Width = mySettings.GetSetting("CautaRegAprovNrFact")
            End If
            If mySettings.GetSetting("CautaRegAprovProdServ") = "" Then
                Me.ListView1.Columns(4).Width = 150
            Else : Me.ListView1.Columns(4).Width = mySettings.GetSetting("CautaRegAprovProdServ")
            End If
            If mySettings.GetSetting("CautaRegAprovObs") = "" Then
                Me.ListView1.Columns(5).Width = 100
            Else : Me.ListView1.Columns(5).Width = mySettings.GetSetting("CautaRegAprovObs")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list keeps a margin of 32 pixels horizontally and 214 pixels vertically, and the buttons
    ''' stay in a column 154 pixels from the right edge.
    ''' </summary>
    Private Sub frmRegApCauta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 214
        ' At 640 pixels wide or less, the buttons keep their designer positions and are not moved.
        If Me.Width > 640 Then
            Button1.Left = Me.Width - 154
            Button2.Left = Me.Width - 154
            Button3.Left = Me.Width - 154
            Button4.Left = Me.Width - 154
        End If
        ' Each column keeps the share of the width it has at 640 pixels. For example, at width 800
        ' the first column gets 800*45/640 = 56.25, which rounds to 56 when stored as an Integer.
        ' At exactly 640 the widths equal the Load defaults.
        If bAutoSizeCol = True Then
            ListView1.Columns(0).Width = (Me.Width * 45) / 640
            ListView1.Columns(1).Width = (Me.Width * 70) / 640
            ListView1.Columns(2).Width = (Me.Width * 118) / 640
            ListView1.Columns(3).Width = (Me.Width * 100) / 640
            ListView1.Columns(4).Width = (Me.Width * 150) / 640
            ListView1.Columns(5).Width = (Me.Width * 100) / 640
        End If
    End Sub

    'controlul datelor, evenimente
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Val returns 0 for text with no leading digits, so entries such as "ab" fail this check.
        ' An entry such as "5x" becomes 5 and passes, so the day must be 1 to 31.
        If TextBox2.Text <> "" Then
            If (Val(TextBox2.Text) < 0) Or (Val(TextBox2.Text) > 31) Or (Val(TextBox2.Text) = 0) Then
                TextBox2.Select()
                MsgBox("Vã rog sã introduceti corect ziua!", vbExclamation, "Eroare")
                Exit Sub
            End If
        End If
        If TextBox3.Text <> "" Then
            ' The month is checked the same way and must be 1 to 12.
            If (Val(TextBox3.Text) < 0) Or (Val(TextBox3.Text) > 12) Or (Val(TextBox3.Text) = 0) Then
                TextBox3.Select()
                MsgBox("Vã rog sã introduceti corect luna!", vbExclamation, "Eroare")
                Exit Sub
            End If
        End If
        If TextBox4.Text <> "" Then
            ' Only the length of the year is checked, so four or more characters of any kind are
            ' accepted.
            If TextBox4.Text.Length < 4 Then
                TextBox4.Select()
                MsgBox("Vã rog sã introduceti corect anul! Anul trebuie sa continã patru cifre!", vbExclamation, "Eroare")
                Exit Sub
            End If
        End If
        ' When CheckBox3 is checked, earlier results are kept and new matches are added after
        ' them, so the same row can appear more than once.
        If CheckBox3.Checked = False Then
            Me.ListView1.Items.Clear()
        End If
        ' Exact match takes priority, so if CheckBox1 and CheckBox2 are both checked,
        ' case-sensitive search never runs.
        If CheckBox1.Checked = True Then : CautaExactMatch() : Exit Sub : End If
        If CheckBox2.Checked = True Then : CautaCaseSensitive() : Exit Sub : End If
        CautaAny()
    End Sub

    ''' <summary>
    ''' Clears the results and all eight criteria, and puts back the status prompt.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.ListView1.Items.Clear()
        Me.ToolStripStatusLabel1.Text = "Apasati ""Cautã"" pentru a incepe cãutarea."
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Exporting works on this form's results, not on the source list in frmRegAp.
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã rezultate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "RAP – Registru aprovizionare|*.rap|HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The format is chosen by the file name's ending, not by FilterIndex. A name that
                ' ends in none of the three extensions writes nothing and shows no message.
                If LCase(Microsoft.VisualBasic.Strings.Right(SaveFileDialog1.FileName, 4)) = ".rap" Then
                    ' The .rap format is a binary serialization of an ArrayList holding the
                    ' ListViewItem objects themselves.
                    Dim serializer As New BinaryFormatter
                    Using fs As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                        serializer.Serialize(fs, New ArrayList(ListView1.Items))
                    End Using
                End If
                If LCase(Microsoft.VisualBasic.Strings.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If
                If LCase(Microsoft.VisualBasic.Strings.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive search. Row i matches only when every non-empty criterion is found inside
    ''' its field.
    ''' </summary>
    Private Sub CautaAny()
        Dim i As Integer, z As Integer, y As Integer
        Dim results As Integer = 0
        For i = 0 To frmRegAp.ListView1.Items.Count - 1
            ' z counts the criteria that are filled in, and y counts how many of them this row
            ' satisfies. Both restart at zero for each row.
            z = 0 : y = 0
            If TextBox1.Text <> "" Then
                z = z + 1
                ' InStr returns the 1-based position of the match or 0, and any non-zero value
                ' counts as True. LCase and CompareMethod.Text both ignore case here.
                If InStr(1, LCase(frmRegAp.ListView1.Items(i).Text), LCase(TextBox1.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                z = z + 1
                ' Day, month and year are each taken from the date in subitem 1 by a helper, and
                ' then matched as substrings. If a helper returns "21", a criterion of "1" or "2"
                ' also matches that row.
                If InStr(1, LCase(ScoateZiua(frmRegAp.ListView1.Items(i).SubItems(1).Text)), LCase(TextBox2.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                z = z + 1
                If InStr(1, LCase(ScoateLuna(frmRegAp.ListView1.Items(i).SubItems(1).Text)), LCase(TextBox3.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                z = z + 1
                If InStr(1, LCase(ScoateAnul(frmRegAp.ListView1.Items(i).SubItems(1).Text)), LCase(TextBox4.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                z = z + 1
                If InStr(1, LCase(frmRegAp.ListView1.Items(i).SubItems(2).Text), LCase(TextBox5.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                z = z + 1
                If InStr(1, LCase(frmRegAp.ListView1.Items(i).SubItems(3).Text), LCase(TextBox6.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                z = z + 1
                If InStr(1, LCase(frmRegAp.ListView1.Items(i).SubItems(4).Text), LCase(TextBox7.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                z = z + 1
                If InStr(1, LCase(frmRegAp.ListView1.Items(i).SubItems(5).Text), LCase(TextBox8.Text), CompareMethod.Text) Then
                    y = y + 1
                End If
            End If

            ' If no criteria are filled in, z = y = 0, so every source row is copied.
            If z = y Then
                results = results + 1
                ' The row is rebuilt from its six texts instead of reusing the source item,
                ' because a ListViewItem can belong to only one ListView at a time.
                Dim lvi As New ListViewItem
                lvi.Text = frmRegAp.ListView1.Items(i).Text
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(1).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(2).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(3).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(4).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(5).Text)
                ListView1.Items.Add(lvi)
            End If
        Next
        ' The count covers only rows added by this run. With CheckBox3 checked, it can be smaller
        ' than the number of rows shown.
        Me.ToolStripStatusLabel1.Text = results & " rezultat(e)"
    End Sub

    ''' <summary>
    ''' Same counting and copy rule as CautaAny, but CompareMethod.Binary makes each substring test
    ''' case-sensitive. For example, "abc" does not match "ABC".
    ''' </summary>
    Private Sub CautaCaseSensitive()
        Dim i As Integer, z As Integer, y As Integer
        Dim results As Integer = 0
        For i = 0 To frmRegAp.ListView1.Items.Count - 1
            z = 0 : y = 0
            If TextBox1.Text <> "" Then
                z = z + 1
                If InStr(1, frmRegAp.ListView1.Items(i).Text, TextBox1.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                z = z + 1
                ' The helpers' output is compared without any case folding here.
                If InStr(1, ScoateZiua(frmRegAp.ListView1.Items(i).SubItems(1).Text), TextBox2.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                z = z + 1
                If InStr(1, ScoateLuna(frmRegAp.ListView1.Items(i).SubItems(1).Text), TextBox3.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                z = z + 1
                If InStr(1, ScoateAnul(frmRegAp.ListView1.Items(i).SubItems(1).Text), TextBox4.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                z = z + 1
                If InStr(1, frmRegAp.ListView1.Items(i).SubItems(2).Text, TextBox5.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                z = z + 1
                If InStr(1, frmRegAp.ListView1.Items(i).SubItems(3).Text, TextBox6.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                z = z + 1
                If InStr(1, frmRegAp.ListView1.Items(i).SubItems(4).Text, TextBox7.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                z = z + 1
                If InStr(1, frmRegAp.ListView1.Items(i).SubItems(5).Text, TextBox8.Text, CompareMethod.Binary) Then
                    y = y + 1
                End If
            End If
            ' A row is added only when all filled-in criteria are satisfied, so with no criteria
            ' every row is copied.
            If z = y Then
                results = results + 1
                Dim lvi As New ListViewItem
                lvi.Text = frmRegAp.ListView1.Items(i).Text
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(1).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(2).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(3).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(4).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(5).Text)
                ListView1.Items.Add(lvi)
            End If
        Next
        Me.ToolStripStatusLabel1.Text = results & " rezultat(e)"
    End Sub

    ''' <summary>
    ''' Each filled-in criterion must equal the whole field instead of appearing inside it. For
    ''' example, a supplier criterion of "Pop" does not match "Popescu".
    ''' </summary>
    Private Sub CautaExactMatch()
        Dim i As Integer, z As Integer, y As Integer
        Dim results As Integer = 0
        For i = 0 To frmRegAp.ListView1.Items.Count - 1
            z = 0 : y = 0
            If TextBox1.Text <> "" Then
                z = z + 1
                If TextBox1.Text = frmRegAp.ListView1.Items(i).Text Then
                    y = y + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                z = z + 1
                ' The day text must equal the helper's output character for character, so any
                ' difference in formatting, such as a leading zero, prevents a match.
                If TextBox2.Text = ScoateZiua(frmRegAp.ListView1.Items(i).SubItems(1).Text) Then
                    y = y + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                z = z + 1
                If TextBox3.Text = ScoateLuna(frmRegAp.ListView1.Items(i).SubItems(1).Text) Then
                    y = y + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                z = z + 1
                ' The year must likewise equal the helper's output exactly.
                If TextBox4.Text = ScoateAnul(frmRegAp.ListView1.Items(i).SubItems(1).Text) Then
                    y = y + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                z = z + 1
                If TextBox5.Text = frmRegAp.ListView1.Items(i).SubItems(2).Text Then
                    y = y + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                z = z + 1
                If TextBox6.Text = frmRegAp.ListView1.Items(i).SubItems(3).Text Then
                    y = y + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                z = z + 1
                If TextBox7.Text = frmRegAp.ListView1.Items(i).SubItems(4).Text Then
                    y = y + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                z = z + 1
                If TextBox8.Text = frmRegAp.ListView1.Items(i).SubItems(5).Text Then
                    y = y + 1
                End If
            End If
            ' The same z = y test as the other two matchers decides whether the row is copied.
            If z = y Then
                results = results + 1
                Dim lvi As New ListViewItem
                lvi.Text = frmRegAp.ListView1.Items(i).Text
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(1).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(2).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(3).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(4).Text)
                lvi.SubItems.Add(frmRegAp.ListView1.Items(i).SubItems(5).Text)
                ListView1.Items.Add(lvi)
            End If
        Next
        ' As in the other matchers, this reports only the rows added by the current search.
        Me.ToolStripStatusLabel1.Text = results & " rezultat(e)"
    End Sub
End Class
