' Searches the rows of frmProp's list and copies the matching ones into this form's own list. Ten
' optional text boxes act as criteria, and three check boxes pick one of three match modes.
' Button1 checks the date fields, then calls one of CautaAny, CautaCaseSensitive or
' CautaExactMatch. Each of these runs the same AND filter over the source rows. Button3 exports
' the current results as a binary-serialized item list, as HTML or as plain text. When the shared
' flags bSaveColumnSize and bAutoSizeCol are set, column widths are restored on load, saved on
' close and rescaled on resize.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class frmPropCauta
    ''' <summary>
    ''' Runs on every close, including the one Button4 asks for. The user must confirm with Yes,
    ''' otherwise the close is cancelled. A YesNo box can only return Yes or No, so one of the two
    ''' branches always runs.
    ''' </summary>
    Private Sub frmPropCauta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim msgInchide As MsgBoxResult

        msgInchide = MsgBox("Sunteti sigur cã doriti sã închideti fereastra de cãutare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If msgInchide = MsgBoxResult.Yes Then
            ' Widths are saved only when bSaveColumnSize is set, and under the same keys that
            ' frmPropCauta_Load reads back, in column order 0 to 5.
            If bSaveColumnSize = True Then
                '// Save listview column size
                Dim objAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
                objAppSettings.SaveSetting("CautaTabPropNrCrt", Me.ListView1.Columns(0).Width)
                objAppSettings.SaveSetting("CautaTabPropDataPrim", Me.ListView1.Columns(1).Width)
                objAppSettings.SaveSetting("CautaTabPropCont", Me.ListView1.Columns(2).Width)
                objAppSettings.SaveSetting("CautaTabPropPersProp", Me.ListView1.Columns(3).Width)
                objAppSettings.SaveSetting("CautaTabPropModFin", Me.ListView1.Columns(4).Width)
                objAppSettings.SaveSetting("CautaTabPropDataRasp", Me.ListView1.Columns(5).Width)
            End If
            ' Dispose is called directly once the user confirms, so the form is released rather
            ' than kept for reuse.
            Me.Dispose()
        ElseIf msgInchide = MsgBoxResult.No Then
            ' Setting Cancel keeps the form open with its criteria and results untouched.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Restores the six column widths only when bSaveColumnSize is set. Otherwise the designer
    ''' widths stay as they are.
    ''' </summary>
    Private Sub frmPropCauta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bSaveColumnSize = True Then
            Dim objAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
            ' An empty setting means no width has been saved yet, so the fixed default is used.
            ' The defaults 45, 70, 150, 110, 138 and 70 are the same numerators that
            ' frmPropCauta_Resize scales over 640.
            If objAppSettings.GetSetting("CautaTabPropNrCrt") = "" Then
                Me.ListView1.Columns(0).Width = 45
            Else
                ' The stored string is converted to an Integer by implicit conversion, so the
                ' saved value must be numeric text.
                Me.ListView1.Columns(0).Width = objAppSettings.GetSetting("CautaTabPropNrCrt")
            End If

            If objAppSettings.GetSetting("CautaTabPropDataPrim") = "" Then
                Me.ListView1.Columns(1).Width = 70
            Else
                Me.ListView1.Columns(1).Width = objAppSettings.GetSetting("CautaTabPropDataPrim")
            End If

            If objAppSettings.GetSetting("CautaTabPropCont") = "" Then
                Me.ListView1.Columns(2).Width = 150
            Else
                Me.ListView1.Columns(2).Width = objAppSettings.GetSetting("CautaTabPropCont")
            End If

            If objAppSettings.GetSetting("CautaTabPropPersProp") = "" Then
                Me.ListView1.Columns(3).Width = 110
            Else
                Me.ListView1.Columns(3).Width = objAppSettings.GetSetting("CautaTabPropPersProp")
            End If

            If objAppSettings.GetSetting("CautaTabPropModFin") = "" Then
                Me.ListView1.Columns(4).Width = 138
            Else
                Me.ListView1.Columns(4).Width = objAppSettings.GetSetting("CautaTabPropModFin")
            End If

            If objAppSettings.GetSetting("CautaTabPropDataRasp") = "" Then
                Me.ListView1.Columns(5).Width = 70
            Else
                Me.ListView1.Columns(5).Width = objAppSettings.GetSetting("CautaTabPropDataRasp")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the result list filling the form, leaving 32 pixels of width and 214 pixels of height
    ''' for the borders and the criteria area.
    ''' </summary>
    Private Sub frmPropCauta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'redim listview
        Me.ListView1.Width = Me.Width - 32
        Me.ListView1.Height = Me.Height - 214

        ' The four buttons follow the right edge only when the form is wider than 640. On a
        ' narrower form they keep their designer positions.
        If Me.Width > 640 Then
            Me.Button1.Left = Me.Width - 154
            Me.Button2.Left = Me.Width - 154
            Me.Button3.Left = Me.Width - 154
            Me.Button4.Left = Me.Width - 154
        End If

        ' Each column gets a share of the form width equal to its default width over 640. For
        ' example, at width 800 column 0 is 800*45/640 = 56.25, stored as 56, and column 2 is
        ' 800*150/640 = 187.5, stored as 188. At width 640 every column gets exactly its default.
        If bAutoSizeCol = True Then
            Me.ListView1.Columns(0).Width = Me.Width * 45 / 640
            Me.ListView1.Columns(1).Width = Me.Width * 70 / 640
            Me.ListView1.Columns(2).Width = Me.Width * 150 / 640
            Me.ListView1.Columns(3).Width = Me.Width * 110 / 640
            Me.ListView1.Columns(4).Width = Me.Width * 138 / 640
            Me.ListView1.Columns(5).Width = Me.Width * 70 / 640
        End If
    End Sub

    ''' <summary>
    ''' Checks the date criteria first and stops at the first bad field, putting the focus on it.
    ''' Only then does it clear or keep the old results and run the search chosen by the check
    ''' boxes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox2.Text <> "" Then
            ' Val reads the leading number, so text such as "abc" gives 0 and is rejected, while
            ' "5x" gives 5 and is accepted. Together these conditions allow days 1 to 31.
            If Val(TextBox2.Text) < 0 Or Val(TextBox2.Text) > 31 Or Val(TextBox2.Text) = 0 Then
                TextBox2.Select()
                MsgBox("Vã rog sã introduceti corect ziua!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
        End If

        ' Same rule for the month of the first date, with the range 1 to 12.
        If TextBox3.Text <> "" Then
            If Val(TextBox3.Text) < 0 Or Val(TextBox3.Text) > 12 Or Val(TextBox3.Text) = 0 Then
                TextBox3.Select()
                MsgBox("Vã rog sã introduceti corect luna!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
        End If

        ' The year is checked only for a minimum length of four characters.
        If TextBox4.Text <> "" Then
            If TextBox4.Text.Length < 4 Then
                TextBox4.Select()
                MsgBox("Vã rog sã introduceti corect anul! Anul trebuie sa continã patru cifre!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
        End If

        ' TextBox10, TextBox9 and TextBox8 are the day, month and year criteria for the second
        ' date column (SubItems(5)). TextBox2, TextBox3 and TextBox4 do the same for SubItems(1).
        If TextBox10.Text <> "" Then
            If Val(TextBox10.Text) < 0 Or Val(TextBox10.Text) > 31 Or Val(TextBox10.Text) = 0 Then
                TextBox10.Select()
                MsgBox("Vã rog sã introduceti corect ziua!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
        End If

        If TextBox9.Text <> "" Then
            If Val(TextBox9.Text) < 0 Or Val(TextBox9.Text) > 12 Or Val(TextBox9.Text) = 0 Then
                TextBox9.Select()
                MsgBox("Vã rog sã introduceti corect luna!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
        End If

        If TextBox8.Text <> "" Then
            If TextBox8.Text.Length < 4 Then
                TextBox8.Select()
                MsgBox("Vã rog sã introduceti corect anul! Anul trebuie sa continã patru cifre!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eroare")
                Exit Sub
            End If
        End If


        ' With CheckBox3 ticked, new results are appended to those already shown, so a row found
        ' by two searches appears twice.
        If Me.CheckBox3.Checked = False Then
            Me.ListView1.Items.Clear()
        End If

        ' CheckBox1 wins over CheckBox2. If both are ticked, the exact-match search runs and case
        ' sensitivity is not applied separately.
        If Me.CheckBox1.Checked = True Then
            Call CautaExactMatch()
        ElseIf Me.CheckBox2.Checked = True Then
            Call CautaCaseSensitive()
        Else
            Call CautaAny()
        End If
    End Sub

    ''' <summary>
    ''' Clears the results, resets the status text and empties all ten criteria. The check boxes are
    ''' left as they are.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.ListView1.Items.Clear()
        ToolStripStatusLabel1.Text = "Apasati ""Cautã"" pentru a incepe cãutarea."
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so the confirmation and column-width saving in
    ''' frmPropCauta_FormClosing still apply.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exports the current contents of this form's ListView1 (the search results, not the source
    ''' list) to a file the user picks.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã rezultate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' The filter order matters because FilterIndex 1 selects the .tcp entry by default.
        SaveFileDialog1.Filter = "TCP – Tabel centralizator cu propuneri|*.tcp" + "|HTML - Fisier Hyper Text Markup Language|*.html" + "|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The format is chosen by the file name suffix, compared ignoring case. A name
                ' ending in anything other than .tcp, .html or .txt writes nothing and shows no
                ' message.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".tcp" Then
                    'write arraylist
                    Dim Formatter As BinaryFormatter = New BinaryFormatter() 'form - serializer.
                    ' FileMode.Create overwrites an existing file of the same name.
                    Using Stream As FileStream = New FileStream(SaveFileDialog1.FileName, FileMode.Create) 'create a file stream for writing into the file.

                        ' convert our listview.items into arraylist, before serializing it.
                        Dim listiems As New System.Collections.ArrayList(ListView1.Items)
                        ' The whole list of ListViewItem objects is written in one binary blob, so
                        ' reading it back requires a BinaryFormatter and the same item type.
                        Formatter.Serialize(Stream, listiems) 'this is where the writing to the file happens.
                    End Using                           'close the file.
                    'write arraylist
                End If

                ' The suffix is five characters here because ".html" is one longer than ".tcp" and
                ' ".txt".
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ' Passes the file name, the result list and a title to the shared export
                    ' routine.
                    Call ExportaHTML(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If

                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    Call ExportaTXT(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If

            Catch ex As Exception
                ' Any exception from any of the three branches ends up in this one generic
                ' message, with no detail about the cause.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, _
                    MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Substring search that ignores case. For each source row, i counts the filled-in criteria and
    ''' nElem counts those that are found. A row is copied only when the two counts are equal, so
    ''' every non-empty criterion must match. If all criteria are empty, both counts stay 0 and
    ''' every row is copied.
    ''' </summary>
    Private Sub CautaAny()
        Dim nElem As Integer
        Dim neb As Integer
        Dim i As Integer
        Dim nrRez As Integer

        nrRez = 0
        For neb = 0 To frmProp.ListView1.Items.Count - 1
            i = 0
            nElem = 0
            If TextBox1.Text <> "" Then
                i = i + 1
                ' InStr returns the 1-based position of the match, or 0 when there is none, and
                ' any non-zero value counts as True. Both sides are lowercased and compared with
                ' CompareMethod.Text. Matching is by substring, so a criterion "1" is found in
                ' "12".
                If InStr(1, LCase(frmProp.ListView1.Items(neb).Text), LCase(TextBox1.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                i = i + 1
                ' The day, month and year are taken from the date text in SubItems(1) by
                ' ScoateZiua, ScoateLuna and ScoateAnul, and the criterion is searched for inside
                ' that piece.
                If InStr(1, LCase(ScoateZiua(frmProp.ListView1.Items(neb).SubItems(1).Text)), LCase(TextBox2.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(ScoateLuna(frmProp.ListView1.Items(neb).SubItems(1).Text)), LCase(TextBox3.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(ScoateAnul(frmProp.ListView1.Items(neb).SubItems(1).Text)), LCase(TextBox4.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(frmProp.ListView1.Items(neb).SubItems(2).Text), LCase(TextBox5.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(frmProp.ListView1.Items(neb).SubItems(3).Text), LCase(TextBox6.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(frmProp.ListView1.Items(neb).SubItems(4).Text), LCase(TextBox7.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox10.Text <> "" Then
                i = i + 1
                ' The same extraction is applied to the second date column, SubItems(5), for the
                ' TextBox10, TextBox9 and TextBox8 criteria.
                If InStr(1, LCase(ScoateZiua(frmProp.ListView1.Items(neb).SubItems(5).Text)), LCase(TextBox10.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox9.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(ScoateLuna(frmProp.ListView1.Items(neb).SubItems(5).Text)), LCase(TextBox9.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                i = i + 1
                If InStr(1, LCase(ScoateAnul(frmProp.ListView1.Items(neb).SubItems(5).Text)), LCase(TextBox8.Text), CompareMethod.Text) Then
                    nElem = nElem + 1
                End If
            End If

            ' Copies the main text and SubItems 1 to 5 into a new item instead of moving the
            ' source item, so frmProp's list is left unchanged. The source rows must therefore
            ' have at least six columns.
            If i = nElem Then
                nrRez = nrRez + 1
                Dim r As New ListViewItem
                r.Text = frmProp.ListView1.Items(neb).Text
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(1).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(2).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(3).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(4).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(5).Text)
                ListView1.Items.Add(r)
            End If
        Next

        ' Shows only the number of rows added by this run, even when CheckBox3 has kept earlier
        ' results in the list.
        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub

    ''' <summary>
    ''' Same counting and copying as CautaAny, but the text is not lowercased and InStr uses
    ''' CompareMethod.Binary. A criterion "Abc" is therefore not found in "abc".
    ''' </summary>
    Private Sub CautaCaseSensitive()
        Dim nElem As Integer
        Dim neb As Integer
        Dim i As Integer
        Dim nrRez As Integer
        nrRez = 0

        For neb = 0 To frmProp.ListView1.Items.Count - 1
            i = 0
            nElem = 0
            If TextBox1.Text <> "" Then
                i = i + 1
                If InStr(1, frmProp.ListView1.Items(neb).Text, TextBox1.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                i = i + 1
                If InStr(1, ScoateZiua(frmProp.ListView1.Items(neb).SubItems(1).Text), TextBox2.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                i = i + 1
                If InStr(1, ScoateLuna(frmProp.ListView1.Items(neb).SubItems(1).Text), TextBox3.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                i = i + 1
                If InStr(1, ScoateAnul(frmProp.ListView1.Items(neb).SubItems(1).Text), TextBox4.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                i = i + 1
                If InStr(1, frmProp.ListView1.Items(neb).SubItems(2).Text, TextBox5.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                i = i + 1
                If InStr(1, frmProp.ListView1.Items(neb).SubItems(3).Text, TextBox6.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                i = i + 1
                If InStr(1, frmProp.ListView1.Items(neb).SubItems(4).Text, TextBox7.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox10.Text <> "" Then
                i = i + 1
                If InStr(1, ScoateZiua(frmProp.ListView1.Items(neb).SubItems(5).Text), TextBox10.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox9.Text <> "" Then
                i = i + 1
                If InStr(1, ScoateLuna(frmProp.ListView1.Items(neb).SubItems(5).Text), TextBox9.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                i = i + 1
                If InStr(1, ScoateAnul(frmProp.ListView1.Items(neb).SubItems(5).Text), TextBox8.Text, CompareMethod.Binary) Then
                    nElem = nElem + 1
                End If
            End If

            If i = nElem Then
                nrRez = nrRez + 1
                Dim r As New ListViewItem
                r.Text = frmProp.ListView1.Items(neb).Text
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(1).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(2).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(3).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(4).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(5).Text)
                ListView1.Items.Add(r)
            End If
        Next

        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub

    ''' <summary>
    ''' Same counting and copying as CautaAny, but each filled-in criterion must equal the whole
    ''' field, or the whole extracted day, month or year. For example, "Ion" no longer matches a
    ''' field holding "Ionescu".
    ''' </summary>
    Private Sub CautaExactMatch()
        Dim nElem As Integer
        Dim neb As Integer
        Dim i As Integer
        Dim nrRez As Integer
        nrRez = 0

        For neb = 0 To frmProp.ListView1.Items.Count - 1
            i = 0
            nElem = 0
            If TextBox1.Text <> "" Then
                i = i + 1
                ' The comparison uses the = operator on the complete strings, so a partial value
                ' never matches.
                If TextBox1.Text = frmProp.ListView1.Items(neb).Text Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                i = i + 1
                If TextBox2.Text = ScoateZiua(frmProp.ListView1.Items(neb).SubItems(1).Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                i = i + 1
                If TextBox3.Text = ScoateLuna(frmProp.ListView1.Items(neb).SubItems(1).Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                i = i + 1
                If TextBox4.Text = ScoateAnul(frmProp.ListView1.Items(neb).SubItems(1).Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                i = i + 1
                If TextBox5.Text = frmProp.ListView1.Items(neb).SubItems(2).Text Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                i = i + 1
                If TextBox6.Text = frmProp.ListView1.Items(neb).SubItems(3).Text Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                i = i + 1
                If TextBox7.Text = frmProp.ListView1.Items(neb).SubItems(4).Text Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox10.Text <> "" Then
                i = i + 1
                If TextBox10.Text = ScoateZiua(frmProp.ListView1.Items(neb).SubItems(5).Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox9.Text <> "" Then
                i = i + 1
                If TextBox9.Text = ScoateLuna(frmProp.ListView1.Items(neb).SubItems(5).Text) Then
                    nElem = nElem + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                i = i + 1
                If TextBox8.Text = ScoateAnul(frmProp.ListView1.Items(neb).SubItems(5).Text) Then
                    nElem = nElem + 1
                End If
            End If

            ' A row passes only when every filled-in criterion was equal, which is the same AND
            ' rule used by the other two searches.
            If i = nElem Then
                nrRez = nrRez + 1
                Dim r As New ListViewItem
                r.Text = frmProp.ListView1.Items(neb).Text
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(1).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(2).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(3).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(4).Text)
                r.SubItems.Add(frmProp.ListView1.Items(neb).SubItems(5).Text)
                ListView1.Items.Add(r)
            End If
        Next

        ' Counts only the rows this run found, as in the other two searches.
        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub
End Class
