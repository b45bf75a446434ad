''' <summary>
''' Searches the rows of frmCEV.ListView1 against up to thirteen criteria boxes and copies the
''' matching rows into this form's own ListView1. Button1 picks one of three matching routines from
''' the check boxes. Button2 resets the criteria, Button3 exports the results, and Button4 closes
''' through the confirmation in FormClosing. Column widths are restored from the private AppSettings
''' file on Load and written back on a confirmed close when the shared flag bSaveColumnSize is set.
''' The Resize handler lays out the controls and, when bAutoSizeCol is set, rescales the columns.
''' The load, save and resize code all address the same eleven columns by index 0 to 10, matching
''' the eleven cells copied from each source row.
''' </summary>
Public Class frmCEVCauta

    Private Sub frmCEVCauta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim intReply As MsgBoxResult
        Dim ColSetting As AppSettings

        ' A YesNo box can only return Yes or No, so every answer either closes the window (saving
        ' widths if enabled) or cancels the close. Both Button4 and the window's own close box
        ' pass through here.
        intReply = MsgBox("Sunteti sigur cã doriti sã închideti fereastra de cãutare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If intReply = MsgBoxResult.Yes Then
            ' The widths saved are whatever the columns show now, including widths set by the
            ' automatic scaling in frmCEVCauta_Resize. With both flags on, the next Load therefore
            ' restores the scaled widths.
            If bSaveColumnSize = True Then
                ColSetting = New AppSettings(AppSettings.Config.PrivateFile)
                ' Each key is tied to one column index, and Load reads the same keys back into the
                ' same indexes. Renaming a key or reordering columns must be done in both places,
                ' or a width lands on the wrong column.
                ColSetting.SaveSetting("CautaChestEvalACFNrCrt", CStr(Me.ListView1.Columns(0).Width))
                ColSetting.SaveSetting("CautaChestEvalACFData", CStr(Me.ListView1.Columns(1).Width))
                ColSetting.SaveSetting("CautaChestEvalACFDenFurn", CStr(Me.ListView1.Columns(2).Width))
                ColSetting.SaveSetting("CautaChestEvalACFAdresa", CStr(Me.ListView1.Columns(3).Width))
                ColSetting.SaveSetting("CautaChestEvalACFPersCont", CStr(Me.ListView1.Columns(4).Width))
                ColSetting.SaveSetting("CautaChestEvalACFTel", CStr(Me.ListView1.Columns(5).Width))
                ColSetting.SaveSetting("CautaChestEvalACFFax", CStr(Me.ListView1.Columns(6).Width))
                ColSetting.SaveSetting("CautaChestEvalACFEMail", CStr(Me.ListView1.Columns(7).Width))
                ColSetting.SaveSetting("CautaChestEvalACFGamaArt", CStr(Me.ListView1.Columns(8).Width))
                ColSetting.SaveSetting("CautaChestEvalACFIntocmit", CStr(Me.ListView1.Columns(9).Width))
                ColSetting.SaveSetting("CautaChestEvalACFObs", CStr(Me.ListView1.Columns(10).Width))
            End If
            ' The save runs before this line because the widths are read from ListView1, which is
            ' no longer usable once the form is disposed.
            Me.Dispose()
        ElseIf intReply = MsgBoxResult.No Then
            ' Cancelling keeps the window open with its results and criteria unchanged.
            e.Cancel = True
        End If
    End Sub

    Private Sub frmCEVCauta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ColSetting As AppSettings

        '************************************************************************
        '* Daca setarea "Salveaza latimea coloanelor" este activa
        '* setam latimea coloanelor conform setarilor
        '************************************************************************
        If bSaveColumnSize = True Then
            ' With bSaveColumnSize off, this block is skipped and the designer widths stay. An
            ' empty value means the key was never saved, so the column falls back to its built-in
            ' width. Any other value goes through CInt, so a stored value that is not a number
            ' raises an error from Load.
            ColSetting = New AppSettings(AppSettings.Config.PrivateFile)
            If ColSetting.GetSetting("CautaChestEvalACFNrCrt") = "" Then
                ' These fallback widths are the same base widths that frmCEVCauta_Resize scales
                ' against 640. A fresh configuration therefore looks the same as an auto-sized
                ' window 640 pixels wide.
                Me.ListView1.Columns(0).Width = 45
            Else
                Me.ListView1.Columns(0).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFNrCrt"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFData") = "" Then
                Me.ListView1.Columns(1).Width = 70
            Else
                Me.ListView1.Columns(1).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFData"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFDenFurn") = "" Then
                Me.ListView1.Columns(2).Width = 100
            Else
                Me.ListView1.Columns(2).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFDenFurn"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFAdresa") = "" Then
                Me.ListView1.Columns(3).Width = 53
            Else
                Me.ListView1.Columns(3).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFAdresa"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFPersCont") = "" Then
                Me.ListView1.Columns(4).Width = 45
            Else
                Me.ListView1.Columns(4).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFPersCont"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFTel") = "" Then
                Me.ListView1.Columns(5).Width = 45
            Else
                Me.ListView1.Columns(5).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFTel"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFFax") = "" Then
                Me.ListView1.Columns(6).Width = 45
            Else
                Me.ListView1.Columns(6).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFFax"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFEMail") = "" Then
                Me.ListView1.Columns(7).Width = 45
            Else
                Me.ListView1.Columns(7).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFEMail"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFGamaArt") = "" Then
                Me.ListView1.Columns(8).Width = 45
            Else
                Me.ListView1.Columns(8).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFGamaArt"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFIntocmit") = "" Then
                Me.ListView1.Columns(9).Width = 45
            Else
                Me.ListView1.Columns(9).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFIntocmit"))
            End If

            If ColSetting.GetSetting("CautaChestEvalACFObs") = "" Then
                Me.ListView1.Columns(10).Width = 45
            Else
                Me.ListView1.Columns(10).Width = CInt(ColSetting.GetSetting("CautaChestEvalACFObs"))
            End If
        End If
        '************************************************************************
    End Sub

    Private Sub frmCEVCauta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        '************************************************************************
        'La redimensionarea formei, redimensioneaza si listview-ul
        '************************************************************************
        Me.ListView1.Width = Me.Width - 32
        ' Width and Height here are the outer size of the form, so the fixed 32 and 266 pixel
        ' offsets are measured from its outer edges. The list view grows and shrinks one pixel per
        ' pixel of window size.
        Me.ListView1.Height = Me.Height - 266

        '************************************************************************
        '* redimensioneaza butoanele astfel incat sa ramana mereu in dreapta.
        '* Daca fereastra este mai mica decat 640, butoanele sunt fixe
        '************************************************************************
        If Me.Width > 640 Then
            ' Above 640 pixels all four buttons share a Left of Width - 154; for example, 800
            ' gives 646. At 640 or less this is skipped, and the buttons keep whatever Left they
            ' last had: the designer position or the one from the last wider size.
            Me.Button1.Left = Me.Width - 154
            Me.Button2.Left = Me.Width - 154
            Me.Button3.Left = Me.Width - 154
            Me.Button4.Left = Me.Width - 154
        End If

        '************************************************************************
        '* Redimensioneaza automat coloanele tabelului proportional cu fereastra
        '************************************************************************
        If bAutoSizeCol = True Then
            ' Each column keeps its base width's share of a 640-pixel window. At Width 960, column
            ' 0 gets CInt(960*45/640) = CInt(67.5) = 68, column 1 gets 105, column 2 gets 150 and
            ' column 3 gets CInt(79.5) = 80, since CInt rounds halves to the even integer. This
            ' runs on every resize and overwrites widths restored in Load or dragged by the user.
            Me.ListView1.Columns(0).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(1).Width = CInt((Me.Width * 70) / 640)
            Me.ListView1.Columns(2).Width = CInt((Me.Width * 100) / 640)
            Me.ListView1.Columns(3).Width = CInt((Me.Width * 53) / 640)
            Me.ListView1.Columns(4).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(5).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(6).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(7).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(8).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(9).Width = CInt((Me.Width * 45) / 640)
            Me.ListView1.Columns(10).Width = CInt((Me.Width * 45) / 640)
        End If
    End Sub

    ''' <summary>
    ''' The Cauta routines read the criteria boxes directly, so nothing is passed to them. Each
    ''' routine refills only this form's list view and the status label.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '************************************************************************
        'Aici facem prima verificare, daca este selectata optiune 'cautare 
        'multipla'. Dacã nu este, stergem item-urile din listview
        '************************************************************************
        If Me.CheckBox3.Checked = False Then
            ' With CheckBox3 ticked, results of successive searches accumulate. A row that matches
            ' twice then appears twice, and the status count covers only the latest search.
            Me.ListView1.Items.Clear()
        End If

        '************************************************************************
        'Cautam in functie de optiunile de cautare selectate
        '************************************************************************
        If Me.CheckBox1.Checked = True Then
            ' CheckBox1 takes precedence: when it is ticked, CheckBox2 is ignored and the exact
            ' match runs. With neither box ticked, the case-insensitive substring search runs.
            CautaExactMatch()
        Else
            If Me.CheckBox2.Checked = True Then
                CautaCaseSensitive()
            Else
                CautaAny()
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '************************************************************************
        'Initializam cautarea
        '************************************************************************
        Me.ListView1.Items.Clear()
        ' Clears the results, the status text and all thirteen criteria boxes, but leaves the
        ' three check boxes as they are.
        Me.ToolStripStatusLabel1.Text = "Apasati ""Cautã"" pentru a incepe cãutarea."
        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        Me.TextBox5.Text = ""
        Me.TextBox6.Text = ""
        Me.TextBox7.Text = ""
        Me.TextBox8.Text = ""
        Me.TextBox9.Text = ""
        Me.TextBox10.Text = ""
        Me.TextBox11.Text = ""
        Me.TextBox12.Text = ""
        Me.TextBox13.Text = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Close raises FormClosing, so the confirmation and the column-width save happen there.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' With FilterIndex 1 and the dialog's default AddExtension, a name typed without an
        ' extension, such as the default document, is saved as .cev.
        Me.SaveFileDialog1.FileName = "document"
        Me.SaveFileDialog1.Title = "Exportã rezultate"
        ' InitialDirectory opens the dialog in the program folder. RestoreDirectory puts the
        ' process's current directory back after the dialog closes.
        Me.SaveFileDialog1.InitialDirectory = Application.StartupPath
        Me.SaveFileDialog1.Filter = "CEV – Chestionare de evaluare a furnizorilor|*.cev|HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        Me.SaveFileDialog1.FilterIndex = 1
        Me.SaveFileDialog1.RestoreDirectory = True

        If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' The format is chosen from the ending of the file name, not from the filter the
                ' user picked. The ending is compared in lower case, so Report.TXT goes to
                ' ExportaTXT. A name ending in anything else closes the dialog without writing a
                ' file.
                If LCase(Microsoft.VisualBasic.Right(Me.SaveFileDialog1.FileName, 4)) = ".cev" Then
                    Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                    Using stream As New IO.FileStream(Me.SaveFileDialog1.FileName, IO.FileMode.Create)

                        ' The result items are copied into an ArrayList and serialized as one
                        ' object graph with BinaryFormatter, so the file holds ListViewItem
                        ' objects rather than readable text.
                        formatter.Serialize(stream, New ArrayList(Me.ListView1.Items))
                    End Using
                End If

                If LCase(Microsoft.VisualBasic.Right(Me.SaveFileDialog1.FileName, 5)) = ".html" Then
                    ' Every branch exports this form's result list, Me.ListView1, not the source
                    ' list in frmCEV.
                    Call ExportaHTML(Me.SaveFileDialog1.FileName, Me.ListView1, "Rezultate cãutare")
                End If

                If LCase(Microsoft.VisualBasic.Right(Me.SaveFileDialog1.FileName, 4)) = ".txt" Then
                    Call ExportaTXT(Me.SaveFileDialog1.FileName, Me.ListView1, "Rezultate cãutare")
                End If
            Catch ex As Exception
                ' Any exception raised by the serializer or the export helpers ends here with one
                ' generic message.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Case-insensitive substring search. Each non-empty box adds one to intFieldCheck, and each
    ''' box whose text occurs anywhere in its column adds one to j, so a row is kept only when every
    ''' filled box matches. With all boxes empty, both counters stay 0 and every source row is
    ''' copied.
    ''' </summary>
    Private Sub CautaAny()
        '************************************************************************
        'Cauta date in oricare din textbox-uri. Numarul rezultatelor va fi scris 
        'in statusbar.
        '************************************************************************
        Dim lvItem As ListViewItem
        Dim i, j As Integer
        Dim intFieldCheck As Integer
        Dim intFoundNo As Integer = 0
        ' intCheckMinValue is never changed, so the scan always starts at the first source row.
        Dim intCheckMinValue As Integer = 0

        ' The source rows are read live from the frmCEV form at each search, so rows added there
        ' since the last search are included.
        For i = intCheckMinValue To frmCEV.ListView1.Items.Count - 1
            intFieldCheck = 0
            j = 0
            'Nr. crt
            If TextBox1.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                ' Both sides are lowered before the text-mode InStr, so 'ab' finds 'Ab'. Any
                ' partial value matches: '12' is found in a Nr. crt of '112'.
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).Text), LCase(TextBox1.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Data - ziua
            If TextBox2.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                ' The day, month and year boxes are compared with what ScoateZiua, ScoateLuna and
                ' ScoateAnul return for the date cell in SubItems(1), not with the full date text.
                If InStr(1, LCase(ScoateZiua(frmCEV.ListView1.Items.Item(i).SubItems(1).Text)), LCase(TextBox2.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Data - luna
            If TextBox3.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(ScoateLuna(frmCEV.ListView1.Items.Item(i).SubItems(1).Text)), LCase(TextBox3.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Data - anul
            If TextBox4.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(ScoateAnul(frmCEV.ListView1.Items.Item(i).SubItems(1).Text)), LCase(TextBox4.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Denumire furnizor
            If TextBox5.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(2).Text), LCase(TextBox5.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Adresa
            If TextBox6.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(3).Text), LCase(TextBox6.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Pers. contact
            If TextBox7.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(4).Text), LCase(TextBox7.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Telefon
            If TextBox8.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(5).Text), LCase(TextBox8.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Fax
            If TextBox9.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(6).Text), LCase(TextBox9.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'E-Mail
            If TextBox10.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(7).Text), LCase(TextBox10.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Gama de articole
            If TextBox11.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(8).Text), LCase(TextBox11.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Intocmit
            If TextBox12.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(9).Text), LCase(TextBox12.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            'Observatii
            If TextBox13.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, LCase(frmCEV.ListView1.Items.Item(i).SubItems(10).Text), LCase(TextBox13.Text), CompareMethod.Text) <> 0 Then j = j + 1
            End If

            ' Example: with TextBox5 = 'sa' and TextBox8 = '021' filled, intFieldCheck is 2. A row
            ' whose supplier name contains 'SA' but whose phone lacks '021' reaches only j = 1 and
            ' is skipped.
            If intFieldCheck = j Then
                intFoundNo = intFoundNo + 1
                ' A new item is built from the cell texts instead of adding the source item,
                ' because a ListViewItem can belong to only one list view. Each source row must
                ' therefore have SubItems 0 to 10.
                lvItem = New ListViewItem
                lvItem.Text = frmCEV.ListView1.Items.Item(i).Text
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(1).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(2).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(3).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(4).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(5).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(6).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(7).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(8).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(9).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(10).Text)

                Me.ListView1.Items.Add(lvItem)
            End If
        Next i
        ' The count is of rows added by this search alone, even when CheckBox3 kept earlier
        ' results in the list.
        ToolStripStatusLabel1.Text = intFoundNo & " rezultat(e)"
    End Sub

    ''' <summary>
    ''' Uses the same scan and the same rule that all filled boxes must match as CautaAny. Here
    ''' InStr uses CompareMethod.Binary without lowering, so 'sa' does not find 'SA'. A box still
    ''' matches any part of its column.
    ''' </summary>
    Private Sub CautaCaseSensitive()
        '************************************************************************
        'Cauta toate rezultatele, senzitiv la tipul literelor
        '************************************************************************
        Dim lvItem As ListViewItem
        Dim i, j As Integer
        Dim intFieldCheck As Integer
        Dim intFoundNo As Integer = 0
        Dim intCheckMinValue As Integer = 0

        For i = intCheckMinValue To frmCEV.ListView1.Items.Count - 1
            intFieldCheck = 0
            j = 0
            'Nr. crt
            If TextBox1.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).Text, TextBox1.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Data - ziua
            If TextBox2.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                ' The date parts returned by the helpers are compared with the same case-sensitive
                ' substring test as the other columns.
                If InStr(1, ScoateZiua(frmCEV.ListView1.Items.Item(i).SubItems(1).Text), TextBox2.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Data - luna
            If TextBox3.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, ScoateLuna(frmCEV.ListView1.Items.Item(i).SubItems(1).Text), TextBox3.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Data - anul
            If TextBox4.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, ScoateAnul(frmCEV.ListView1.Items.Item(i).SubItems(1).Text), TextBox4.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Denumire furnizor
            If TextBox5.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(2).Text, TextBox5.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Adresa
            If TextBox6.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(3).Text, TextBox6.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Pers. contact
            If TextBox7.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(4).Text, TextBox7.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Telefon
            If TextBox8.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(5).Text, TextBox8.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Fax
            If TextBox9.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(6).Text, TextBox9.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'E-Mail
            If TextBox10.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(7).Text, TextBox10.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Gama de articole
            If TextBox11.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(8).Text, TextBox11.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Intocmit
            If TextBox12.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(9).Text, TextBox12.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            'Observatii
            If TextBox13.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If InStr(1, frmCEV.ListView1.Items.Item(i).SubItems(10).Text, TextBox13.Text, CompareMethod.Binary) <> 0 Then j = j + 1
            End If

            ' As in CautaAny, when no box is filled both counters are 0 and every source row is
            ' copied.
            If intFieldCheck = j Then
                intFoundNo = intFoundNo + 1
                lvItem = New ListViewItem
                lvItem.Text = frmCEV.ListView1.Items.Item(i).Text
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(1).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(2).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(3).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(4).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(5).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(6).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(7).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(8).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(9).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(10).Text)

                Me.ListView1.Items.Add(lvItem)
            End If
        Next i
        ' The count reflects this search only, not rows kept from earlier searches.
        ToolStripStatusLabel1.Text = intFoundNo & " rezultat(e)"
    End Sub

    ''' <summary>
    ''' Uses the same scan and counting as the other two searches, but a filled box must equal the
    ''' whole cell value with the = operator. So '12' matches a Nr. crt of '12' but no longer '112'.
    ''' </summary>
    Private Sub CautaExactMatch()
        '************************************************************************
        'Cauta rezultatele care se potrivesc exact cu toate textbox-urile 
        'completate si afiseaza numarul de rezultate in statusbar.
        '************************************************************************
        Dim lvItem As ListViewItem
        Dim i, j As Integer
        Dim intFieldCheck As Integer
        Dim intFoundNo As Integer = 0
        Dim intCheckMinValue As Integer = 0

        For i = intCheckMinValue To frmCEV.ListView1.Items.Count - 1
            intFieldCheck = 0
            j = 0
            'Nr. crt
            If TextBox1.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox1.Text = frmCEV.ListView1.Items.Item(i).Text Then j = j + 1
            End If

            'Data - ziua
            If TextBox2.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                ' The date parts are compared exactly as the helpers return them. A day box of '5'
                ' matches only if ScoateZiua returns exactly '5', not '05'.
                If TextBox2.Text = ScoateZiua(frmCEV.ListView1.Items.Item(i).SubItems(1).Text) Then j = j + 1
            End If

            'Data - luna
            If TextBox3.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox3.Text = ScoateLuna(frmCEV.ListView1.Items.Item(i).SubItems(1).Text) Then j = j + 1
            End If

            'Data - anul
            If TextBox4.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox4.Text = ScoateAnul(frmCEV.ListView1.Items.Item(i).SubItems(1).Text) Then j = j + 1
            End If

            'Denumire furnizor
            If TextBox5.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox5.Text = frmCEV.ListView1.Items.Item(i).SubItems(2).Text Then j = j + 1
            End If

            'Adresa
            If TextBox6.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox6.Text = frmCEV.ListView1.Items.Item(i).SubItems(3).Text Then j = j + 1
            End If

            'Pers. contact
            If TextBox7.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox7.Text = frmCEV.ListView1.Items.Item(i).SubItems(4).Text Then j = j + 1
            End If

            'Telefon
            If TextBox8.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox8.Text = frmCEV.ListView1.Items.Item(i).SubItems(5).Text Then j = j + 1
            End If

            'Fax
            If TextBox9.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox9.Text = frmCEV.ListView1.Items.Item(i).SubItems(6).Text Then j = j + 1
            End If

            'E-Mail
            If TextBox10.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox10.Text = frmCEV.ListView1.Items.Item(i).SubItems(7).Text Then j = j + 1
            End If

            'Gama de articole
            If TextBox11.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox11.Text = frmCEV.ListView1.Items.Item(i).SubItems(8).Text Then j = j + 1
            End If

            'Intocmit
            If TextBox12.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox12.Text = frmCEV.ListView1.Items.Item(i).SubItems(9).Text Then j = j + 1
            End If

            ' TextBox13 checks SubItems(10), the last of the eleven columns, under the same
            ' whole-value rule.
            If TextBox13.Text <> "" Then
                intFieldCheck = intFieldCheck + 1
                If TextBox13.Text = frmCEV.ListView1.Items.Item(i).SubItems(10).Text Then j = j + 1
            End If

            ' A row is copied only when j has reached intFieldCheck, meaning every filled box
            ' equalled its cell.
            If intFieldCheck = j Then
                intFoundNo = intFoundNo + 1
                lvItem = New ListViewItem
                lvItem.Text = frmCEV.ListView1.Items.Item(i).Text
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(1).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(2).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(3).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(4).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(5).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(6).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(7).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(8).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(9).Text)
                lvItem.SubItems.Add(frmCEV.ListView1.Items.Item(i).SubItems(10).Text)

                Me.ListView1.Items.Add(lvItem)
            End If
        Next i
        ' The status shows how many source rows matched in this run.
        ToolStripStatusLabel1.Text = intFoundNo & " rezultat(e)"
    End Sub
End Class
