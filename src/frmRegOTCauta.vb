' Searches the rows already listed in frmRegOT.ListView1 and copies each row that meets every
' filled-in criterion into this form's own ListView1. The criteria are the record text, the day,
' month and year parts of the second column, and five more columns. Button1 checks the date
' fields, then runs one of three matching routines: exact, case-sensitive substring, or
' case-insensitive substring. The status bar shows how many rows matched, and Button3 exports the
' result list. When bSaveColumnSize is set, column widths are read from AppSettings in Load and
' written back on a confirmed close under the same seven keys. When bAutoSizeCol is set, Resize
' rescales the columns to the window width.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class frmRegOTCauta

#Region "Control form"
    ''' <summary>
    ''' Asks before closing. Yes saves the widths and disposes the form, and No cancels the close.
    ''' The keys written here must match the keys read in frmRegOTCauta_Load, including
    ''' "CautaRegOfTTransmis", or a saved width will never be found again.
    ''' </summary>
    Private Sub frmRegOTCauta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim answer As MsgBoxResult
        answer = MsgBox("Sunteti sigur cã doriti sã închideti fereastra de cãutare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If answer = MsgBoxResult.Yes Then
            'Save column width
            If bSaveColumnSize Then
                Dim xmlAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
                xmlAppSettings.SaveSetting("CautaRegOfTrNrCrt", ListView1.Columns(0).Width)
                xmlAppSettings.SaveSetting("CautaRegOfTrData", ListView1.Columns(1).Width)
                xmlAppSettings.SaveSetting("CautaRegOfTrSocietate", ListView1.Columns(2).Width)
                xmlAppSettings.SaveSetting("CautaRegOfTrDescOf", ListView1.Columns(3).Width)
                xmlAppSettings.SaveSetting("CautaRegOfTrAprobat", ListView1.Columns(4).Width)
                xmlAppSettings.SaveSetting("CautaRegOfTTransmis", ListView1.Columns(5).Width)
                xmlAppSettings.SaveSetting("CautaRegOfTrObs", ListView1.Columns(6).Width)
            End If
            '
            Dispose()
        Else
            ' The box offers only Yes and No, so in practice this branch is the one that keeps the
            ' window open.
            If answer = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the stored width of each of the seven columns. An empty setting falls back to a
    ''' default width, and those defaults are the same base widths that Resize scales against 640. A
    ''' stored value is a string that is converted to Integer on assignment, so it must hold a
    ''' number.
    ''' </summary>
    Private Sub frmRegOTCauta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set column width
        If bSaveColumnSize Then
            Dim xmlAppSettings As New AppSettings(AppSettings.Config.PrivateFile)

            If xmlAppSettings.GetSetting("CautaRegOfTrNrCrt") = "" Then
                ' The defaults 45, 70, 100, 108, 80, 80 and 100 add up to 583 pixels, which fits
                ' inside a 640-wide window after the 32-pixel margin set in Resize.
                ListView1.Columns(0).Width = 45
            Else
                ListView1.Columns(0).Width = xmlAppSettings.GetSetting("CautaRegOfTrNrCrt")
            End If

            If xmlAppSettings.GetSetting("CautaRegOfTrData") = "" Then
                ListView1.Columns(1).Width = 70
            Else
                ListView1.Columns(1).Width = xmlAppSettings.GetSetting("CautaRegOfTrData")
            End If

            If xmlAppSettings.GetSetting("CautaRegOfTrSocietate") = "" Then
                ListView1.Columns(2).Width = 100
            Else
                ListView1.Columns(2).Width = xmlAppSettings.GetSetting("CautaRegOfTrSocietate")
            End If

            If xmlAppSettings.GetSetting("CautaRegOfTrDescOf") = "" Then
                ListView1.Columns(3).Width = 108
            Else
                ListView1.Columns(3).Width = xmlAppSettings.GetSetting("CautaRegOfTrDescOf")
            End If

            If xmlAppSettings.GetSetting("CautaRegOfTrAprobat") = "" Then
                ListView1.Columns(4).Width = 80
            Else
                ListView1.Columns(4).Width = xmlAppSettings.GetSetting("CautaRegOfTrAprobat")
            End If

            If xmlAppSettings.GetSetting("CautaRegOfTTransmis") = "" Then
                ListView1.Columns(5).Width = 80
            Else
                ListView1.Columns(5).Width = xmlAppSettings.GetSetting("CautaRegOfTTransmis")
            End If

            If xmlAppSettings.GetSetting("CautaRegOfTrObs") = "" Then
                ListView1.Columns(6).Width = 100
            Else
                ListView1.Columns(6).Width = xmlAppSettings.GetSetting("CautaRegOfTrObs")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the list 32 pixels narrower and 240 pixels shorter than the form. The four buttons are
    ''' pinned 154 pixels from the right edge only while the form is wider than 640, so a narrower
    ''' form leaves them where they last were.
    ''' </summary>
    Private Sub frmRegOTCauta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Width = Me.Width - 32
        ListView1.Height = Me.Height - 240
        '
        If Me.Width > 640 Then
            Button1.Left = Me.Width - 154
            Button2.Left = Me.Width - 154
            Button3.Left = Me.Width - 154
            Button4.Left = Me.Width - 154
        End If
        '
        If bAutoSizeCol Then
            ' Each column gets width * base / 640. The "/" operator gives a Double, which is
            ' rounded when stored as an Integer. For a form 800 wide, column 0 becomes 800*45/640
            ' = 56.25, stored as 56, and column 3 becomes 800*108/640 = 135. With this option on,
            ' these widths replace the ones restored in Load whenever the form resizes.
            ListView1.Columns(0).Width = (Me.Width * 45) / 640
            ListView1.Columns(1).Width = (Me.Width * 70) / 640
            ListView1.Columns(2).Width = (Me.Width * 100) / 640
            ListView1.Columns(3).Width = (Me.Width * 108) / 640
            ListView1.Columns(4).Width = (Me.Width * 80) / 640
            ListView1.Columns(5).Width = (Me.Width * 80) / 640
            ListView1.Columns(6).Width = (Me.Width * 100) / 640
        End If
    End Sub
#End Region

#Region "Butoane"
    ''' <summary>
    ''' Rejects a bad day, month or year before any search runs and puts focus on the offending box.
    ''' Val reads only the leading number, so "abc" gives 0 and is rejected, while "5x" gives 5 and
    ''' passes. The text itself, not the parsed number, is what the search routines later compare.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox2.Text <> "" Then
            ' The three tests together accept only values from 1 to 31. A fractional value such as
            ' "3.5" is not caught here.
            If Val(TextBox2.Text) < 0 Or Val(TextBox2.Text) > 31 Or Val(TextBox2.Text) = 0 Then
                TextBox2.Select()
                MsgBox("Vã rog sã introduceti corect ziua!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
        End If

        If TextBox3.Text <> "" Then
            If Val(TextBox3.Text) < 0 Or Val(TextBox3.Text) > 12 Or Val(TextBox3.Text) = 0 Then
                TextBox3.Select()
                MsgBox("Vã rog sã introduceti corect luna!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
        End If

        ' Only the length of the year is checked, so any text of four or more characters passes.
        If TextBox4.Text <> "" Then
            If TextBox4.Text.Length < 4 Then
                TextBox4.Select()
                MsgBox("Vã rog sã introduceti corect anul! Anul trebuie sa continã patru cifre!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
        End If

        ' With CheckBox3 ticked, earlier results are kept and new matches are appended, so a row
        ' can appear more than once.
        If CheckBox3.Checked = False Then
            ListView1.Items.Clear()
        End If
        '
        If CheckBox1.Checked = True Then
            'caut exact match
            CautaExactMatch()
        Else
            ' CheckBox1 takes precedence: when it is ticked, the state of CheckBox2 is ignored.
            If CheckBox2.Checked = True Then
                'caut case sensitive
                CautaCaseSensitive()
            Else
                CautaAny()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs a case-insensitive substring search over every source row. caut2 counts the non-empty
    ''' criteria and rez counts the ones the row satisfies, so a row is kept only when all filled
    ''' criteria match (a logical AND). When every box is empty, both counters stay 0 and every row
    ''' is copied. Because this is a substring test, day "1" matches days 1, 10 to 19, 21 and 31.
    ''' </summary>
    Private Sub CautaAny()
        Dim caut As Integer
        Dim caut2 As Integer
        Dim rez As Integer
        Dim nrRez As Integer
        nrRez = 0
        For caut = 0 To frmRegOT.ListView1.Items.Count - 1
            Dim itm As ListViewItem
            caut2 = 0
            rez = 0
            If TextBox1.Text <> "" Then
                caut2 = caut2 + 1
                ' InStr returns the 1-based position of the match, or 0 when there is none. Any
                ' nonzero position counts as True. Applying LCase and CompareMethod.Text together
                ' both make the test ignore case.
                If InStr(1, LCase(frmRegOT.ListView1.Items(caut).Text), LCase(TextBox1.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                caut2 = caut2 + 1
                ' The day, month and year criteria are each compared against what ScoateZiua,
                ' ScoateLuna and ScoateAnul return for the second column (SubItems(1)), not
                ' against the whole column text.
                If InStr(1, LCase(ScoateZiua(frmRegOT.ListView1.Items(caut).SubItems(1).Text)), LCase(TextBox2.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(ScoateLuna(frmRegOT.ListView1.Items(caut).SubItems(1).Text)), LCase(TextBox3.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(ScoateAnul(frmRegOT.ListView1.Items(caut).SubItems(1).Text)), LCase(TextBox4.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(frmRegOT.ListView1.Items(caut).SubItems(2).Text), LCase(TextBox5.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(frmRegOT.ListView1.Items(caut).SubItems(3).Text), LCase(TextBox6.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(frmRegOT.ListView1.Items(caut).SubItems(4).Text), LCase(TextBox7.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(frmRegOT.ListView1.Items(caut).SubItems(5).Text), LCase(TextBox8.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox9.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, LCase(frmRegOT.ListView1.Items(caut).SubItems(6).Text), LCase(TextBox9.Text), CompareMethod.Text) Then
                    rez = rez + 1
                End If
            End If
            ' For example, with TextBox5 "ab" and TextBox3 "3", caut2 is 2. A row whose third
            ' column is "SC Abc" and whose month part contains "3" reaches rez = 2 and is kept. If
            ' either test fails, rez is 1 and the row is skipped.
            If caut2 = rez Then
                'a gasit un rezultat
                nrRez = nrRez + 1
                ' A new item is built from the text of columns 0 to 6 instead of adding the source
                ' item itself. A ListViewItem can belong to only one ListView at a time, and this
                ' also leaves frmRegOT's list untouched.
                itm = New ListViewItem
                itm.Text = frmRegOT.ListView1.Items(caut).Text
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(1).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(2).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(3).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(4).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(5).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(6).Text)
                ListView1.Items.Add(itm)
            End If
        Next
        ' The count covers only this search, even when CheckBox3 has appended these rows to
        ' earlier results.
        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub
    ''' <summary>
    ''' Works like CautaAny, with the same AND logic and the same empty-criteria behaviour, but
    ''' compares with CompareMethod.Binary and no LCase. A criterion of "SC" therefore does not
    ''' match "sc".
    ''' </summary>
    Private Sub CautaCaseSensitive()
        Dim caut As Integer
        Dim caut2 As Integer
        Dim rez As Integer
        Dim nrRez As Integer
        nrRez = 0
        For caut = 0 To frmRegOT.ListView1.Items.Count - 1
            Dim itm As ListViewItem
            caut2 = 0
            rez = 0
            If TextBox1.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, frmRegOT.ListView1.Items(caut).Text, TextBox1.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, ScoateZiua(frmRegOT.ListView1.Items(caut).SubItems(1).Text), TextBox2.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, ScoateLuna(frmRegOT.ListView1.Items(caut).SubItems(1).Text), TextBox3.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, ScoateAnul(frmRegOT.ListView1.Items(caut).SubItems(1).Text), TextBox4.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, frmRegOT.ListView1.Items(caut).SubItems(2).Text, TextBox5.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, frmRegOT.ListView1.Items(caut).SubItems(3).Text, TextBox6.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, frmRegOT.ListView1.Items(caut).SubItems(4).Text, TextBox7.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, frmRegOT.ListView1.Items(caut).SubItems(5).Text, TextBox8.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If TextBox9.Text <> "" Then
                caut2 = caut2 + 1
                If InStr(1, frmRegOT.ListView1.Items(caut).SubItems(6).Text, TextBox9.Text, CompareMethod.Binary) Then
                    rez = rez + 1
                End If
            End If
            If caut2 = rez Then
                'a gasit un rezultat
                nrRez = nrRez + 1
                itm = New ListViewItem
                itm.Text = frmRegOT.ListView1.Items(caut).Text
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(1).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(2).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(3).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(4).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(5).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(6).Text)
                ListView1.Items.Add(itm)
            End If
        Next
        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub
    ''' <summary>
    ''' Each filled criterion must equal the whole field, using the = operator, instead of appearing
    ''' inside it. TextBox5 "SC" matches a third column of exactly "SC" but not "SC Abc". As in the
    ''' other modes, a row is kept only when all filled criteria match, and with no criteria filled
    ''' every row is copied.
    ''' </summary>
    Private Sub CautaExactMatch()
        Dim caut As Integer
        Dim caut2 As Integer
        Dim rez As Integer
        Dim nrRez As Integer
        nrRez = 0
        For caut = 0 To frmRegOT.ListView1.Items.Count - 1
            Dim itm As ListViewItem
            caut2 = 0
            rez = 0
            If TextBox1.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox1.Text = frmRegOT.ListView1.Items(caut).Text Then
                    rez = rez + 1
                End If
            End If
            If TextBox2.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox2.Text = ScoateZiua(frmRegOT.ListView1.Items(caut).SubItems(1).Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox3.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox3.Text = ScoateLuna(frmRegOT.ListView1.Items(caut).SubItems(1).Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox4.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox4.Text = ScoateAnul(frmRegOT.ListView1.Items(caut).SubItems(1).Text) Then
                    rez = rez + 1
                End If
            End If
            If TextBox5.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox5.Text = frmRegOT.ListView1.Items(caut).SubItems(2).Text Then
                    rez = rez + 1
                End If
            End If
            If TextBox6.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox6.Text = frmRegOT.ListView1.Items(caut).SubItems(3).Text Then
                    rez = rez + 1
                End If
            End If
            If TextBox7.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox7.Text = frmRegOT.ListView1.Items(caut).SubItems(4).Text Then
                    rez = rez + 1
                End If
            End If
            If TextBox8.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox8.Text = frmRegOT.ListView1.Items(caut).SubItems(5).Text Then
                    rez = rez + 1
                End If
            End If
            If TextBox9.Text <> "" Then
                caut2 = caut2 + 1
                If TextBox9.Text = frmRegOT.ListView1.Items(caut).SubItems(6).Text Then
                    rez = rez + 1
                End If
            End If
            If caut2 = rez Then
                'a gasit un rezultat
                nrRez = nrRez + 1
                itm = New ListViewItem
                itm.Text = frmRegOT.ListView1.Items(caut).Text
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(1).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(2).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(3).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(4).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(5).Text)
                itm.SubItems.Add(frmRegOT.ListView1.Items(caut).SubItems(6).Text)
                ListView1.Items.Add(itm)
            End If
        Next
        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub
    ''' <summary>
    ''' Clears the results, resets the status text and empties all nine criteria boxes. The three
    ''' check boxes keep their state.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ListView1.Items.Clear()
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
    End Sub
    ''' <summary>
    ''' Closing through Close raises FormClosing, so the confirmation prompt and the width saving
    ''' still apply.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Sets up the save dialog with FilterIndex 1, which preselects the .rtr format.
    ''' RestoreDirectory makes the dialog restore the process's current directory after it closes.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã rezultate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "RTR – Registru oferte transmise|*.rtr|" & _
                                 "HTML - Fisier Hyper Text Markup Language|*.html|" & _
                                 "TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The format is chosen by a case-insensitive test on the file name's ending. A name
                ' with any other ending writes no file and shows no error.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".rtr" Then
                    ' Writes the whole result list with BinaryFormatter. The collection is first
                    ' copied into an ArrayList built from ListView1.Items, and FileMode.Create
                    ' overwrites any existing file.
                    Dim BinaryWriteStream As System.IO.FileStream
                    Dim bin As BinaryFormatter = New BinaryFormatter
                    BinaryWriteStream = New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                    Try
                        bin.Serialize(BinaryWriteStream, New ArrayList(ListView1.Items))
                    Finally
                        BinaryWriteStream.Close()
                    End Try
                End If ' End RTR

                ' The ".html" ending is five characters, so this test takes five characters from
                ' the right instead of four. Both the HTML and the text export receive the same
                ' title and the result list itself.
                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 5)) = ".html" Then
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If

                If LCase(Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 4)) = ".txt" Then
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If

            Catch ex As Exception
                ' An exception from any of the three export branches leads to this single generic
                ' message. The exception's own details are not shown.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", _
                "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
#End Region

End Class
