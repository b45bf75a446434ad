Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Forma unui registru al cãrui formular lipsea, fãcutã dupã frmRegCon: ListView1 cu rândurile,
''' ListBox1 ascuns cu anii pentru statistici, Nou / Deschide / Adaugã / Salveazã / Exportã,
''' Adaugã / Modificã / Sterge / Mutã, Tipãreste, Cautã, Statistici, Ajutor si Închide.
''' Fiecare registru îl mosteneste si îsi dã în Sub New titlul, coloanele, fisierul si codul
''' formularului (Configureaza); îsi schimbã dialogurile, tipãrirea sau statistica suprascriindu-le.
''' </summary>
Public Class frmRegistru

    ''' <summary>
    ''' Shown as the window caption, quoted in the close confirmation, prefixed to every dialog
    ''' caption and passed in upper case to the print form as its heading.
    ''' </summary>
    Protected sTitlu As String = "Registru"
    ''' <summary>
    ''' Prefix of the settings keys "&lt;sCheie&gt;Col&lt;i&gt;" that Load and FormClosing use for
    ''' column widths, and of the "Cauta" key handed to frmCauta.
    ''' </summary>
    Protected sCheie As String = ""
    ''' <summary>
    ''' TipFisier combines it with sTipFisier into the filter for the open and save dialogs.
    ''' </summary>
    Protected sExt As String = ""
    Protected sTipFisier As String = ""
    ''' <summary>
    ''' Settings key for the form code. It is passed with sCodImplicit to frmTiparire, which falls
    ''' back to sCodImplicit when the key is empty or holds no value.
    ''' </summary>
    Protected sCheieCod As String = ""
    Protected sCodImplicit As String = ""
    ''' <summary>Coloanele de datã ("dd/MM/yyyy") ale dialogurilor si cãutãrii.</summary>
    Protected iColoaneData() As Integer = {}
    ''' <summary>Coloana de datã din care se iau anii pentru statistici (-1: fãrã statistici).</summary>
    Protected iColStat As Integer = -1
    ''' <summary>
    ''' Base column widths set by Configureaza. Resize spreads the window width in their proportions
    ''' and does nothing while the array is empty.
    ''' </summary>
    Private latimi() As Integer = {}

    ''' <param name="titlu">titlul ferestrei si al tipãririi</param>
    ''' <param name="cheie">prefixul cheilor pentru lãtimea coloanelor, de ex. "RegIN"</param>
    ''' <param name="ext">extensia fisierului registrului, de ex. "rin"</param>
    ''' <param name="tipFisier">numele tipului de fisier, de ex. "RIN - Registru de intrãri"</param>
    ''' <param name="cheieCod">cheia codului formularului în Optiuni si codul implicit</param>
    ''' <param name="coloane">antetele coloanelor; coloana 0 este numãrul curent</param>
    ''' <param name="coloaneData">coloanele de datã; prima este cea a statisticilor</param>
    Protected Sub Configureaza(ByVal titlu As String, ByVal cheie As String, ByVal ext As String, ByVal tipFisier As String, _
                               ByVal cheieCod As String, ByVal codImplicit As String, ByVal coloane() As String, ByVal coloaneData() As Integer)
        ' Adds columns to ListView1 instead of replacing them, so the designer controls must
        ' already exist and it is meant to run once per form.
        sTitlu = titlu
        sCheie = cheie
        sExt = ext
        sTipFisier = tipFisier
        sCheieCod = cheieCod
        sCodImplicit = codImplicit
        ' Only the array reference is stored, and it is handed as is to frmRand and frmCauta.
        iColoaneData = coloaneData
        ' With no date columns, iColStat stays at -1.
        If coloaneData.Length > 0 Then iColStat = coloaneData(0)
        Me.Text = titlu
        ' ReDim to Length - 1 gives one slot per header. An empty header array yields an empty
        ' array, which keeps Resize idle.
        ReDim latimi(coloane.Length - 1)
        For i As Integer = 0 To coloane.Length - 1
            ' Column 0 gets 45, date columns 70 and the rest 100. For headers {"Nr", "Data",
            ' "Text"} with coloaneData {1}, the widths are 45, 70 and 100.
            latimi(i) = If(i = 0, 45, If(Array.IndexOf(coloaneData, i) >= 0, 70, 100))
            ListView1.Columns.Add(coloane(i), latimi(i))
        Next
        ' Coloanele umplu lista de la deschidere, ca la registrele care îsi au coloanele din designer.
        frmRegistru_Resize(Me, EventArgs.Empty)
    End Sub

#Region "Ce poate schimba fiecare registru"
    ''' <summary>Formularul de statistici al registrului (Nothing: fãrã statistici).</summary>
    Protected Overridable Function FormStatistici() As Form
        ' Load only tests the result for Nothing, to hide ToolStripDropDownButton3. Statistici
        ' calls it again to get the form it shows, so an override that returns a form enables
        ' statistics.
        Return Nothing
    End Function

    ''' <summary>
    ''' Reached from ToolStripButton6 and Ctrl+A with no selection check. It builds the same frmRand
    ''' as Modifica, except that the third argument is False here.
    ''' </summary>
    Protected Overridable Sub Adauga()
        Dim frm As New frmRand(ListView1, iColoaneData, False)
        frm.Text = "Adaugã - " & sTitlu
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Both callers check for a selected row first: ToolStripButton7 through ExistaSelectie, and
    ''' the double click silently.
    ''' </summary>
    Protected Overridable Sub Modifica()
        Dim frm As New frmRand(ListView1, iColoaneData, True)
        frm.Text = "Modificã - " & sTitlu
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Always uses the table layout, since the fisa argument is left at its default of False.
    ''' </summary>
    Protected Overridable Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, UCase(sTitlu), sCheieCod, sCodImplicit)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Passes the first date column (or -1 when there is none), the dialog filter from TipFisier,
    ''' and the settings key "Cauta" &amp; sCheie to the search form.
    ''' </summary>
    Protected Overridable Sub Cauta()
        Dim frm As New frmCauta(ListView1, If(iColoaneData.Length > 0, iColoaneData(0), -1), TipFisier(), "Cauta" & sCheie)
        frm.Text = "Cautã - " & sTitlu
        frm.ShowDialog()
    End Sub
#End Region

    ''' <summary>
    ''' Builds a single description|pattern pair. For sTipFisier "RIN - Registru de intrãri" and
    ''' sExt "rin" it returns "RIN - Registru de intrãri|*.rin", and callers append the all-files
    ''' pair.
    ''' </summary>
    Private Function TipFisier() As String
        Return sTipFisier & "|*." & sExt
    End Function

#Region "Fereastra"
    Private Sub frmRegistru_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load runs after Configureaza, so the columns are already in place and only the rows are
        ' cleared.
        ListView1.Items.Clear()
        ToolStripDropDownButton3.Visible = FormStatistici() IsNot Nothing
        ' When the global bSaveColumnSize is set, saved widths replace the widths given by
        ' Configureaza and Resize. A key with an empty value leaves that column as it is.
        If bSaveColumnSize = True Then
            Dim mygSettings As New AppSettings(AppSettings.Config.PrivateFile)
            For i As Integer = 0 To ListView1.Columns.Count - 1
                If mygSettings.GetSetting(sCheie & "Col" & i) <> "" Then
                    ListView1.Columns(i).Width = CInt(mygSettings.GetSetting(sCheie & "Col" & i))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closing needs a Yes. No sets e.Cancel and keeps the form open, while Yes first writes every
    ''' column width under the same keys Load reads.
    ''' </summary>
    Private Sub frmRegistru_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim msgRespon As MsgBoxResult
        msgRespon = MsgBox("Sunteti sigur cã doriti sã închideti fereastra """ & sTitlu & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If msgRespon = MsgBoxResult.Yes Then
            If bSaveColumnSize = True Then
                Dim mygSettings As New AppSettings(AppSettings.Config.PrivateFile)
                For i As Integer = 0 To ListView1.Columns.Count - 1
                    mygSettings.SaveSetting(sCheie & "Col" & i, CStr(ListView1.Columns(i).Width))
                Next
            End If
            Me.Dispose()
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs from Configureaza as well as on each resize, but only when the global bAutoSizeCol is
    ''' set and base widths exist. For widths 45, 70 and 100 (total 215) and Width 640, the 600
    ''' usable pixels give 126, 195 and 279.
    ''' </summary>
    Private Sub frmRegistru_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If bAutoSizeCol = True And latimi.Length > 0 Then
            ' Lãtimile de bazã sunt pentru o fereastrã de 640 de pixeli.
            Dim total As Integer = latimi.Sum()
            For i As Integer = 0 To latimi.Length - 1
                ListView1.Columns(i).Width = CInt((Me.Width - 40) * latimi(i) / total)
            Next
        End If
    End Sub

    ''' <summary>
    ''' `=` binds tighter than `And`, so this reads e.Control And (e.KeyCode = Keys.A).
    ''' </summary>
    Private Sub frmRegistru_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control And e.KeyCode = Keys.A Then Adauga()
    End Sub
#End Region

#Region "Înregistrãri"
    ''' <summary>Registrul trebuie sã aibã rânduri si unul selectat.</summary>
    Private Function ExistaSelectie() As Boolean
        ' An empty register is reported before a missing selection, so the user sees only one
        ' message.
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o înregistrare mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True means empty. The warning is shown here, so callers just skip their action.
    ''' </summary>
    Private Function RegistruGol() As Boolean
        If ListView1.Items.Count = 0 Then
            MsgBox("Registrul este gol!", MsgBoxStyle.Exclamation, "Atentie!")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Only the first selected row is removed, and the prompt quotes its column 0 text.
    ''' </summary>
    Private Sub Sterge()
        If Not ExistaSelectie() Then Exit Sub
        If MsgBox("Sunteti sigur cã doriti sã stergeti înregistrarea numãrul " + ListView1.SelectedItems(0).Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = MsgBoxResult.Yes Then
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        End If
    End Sub

    ''' <summary>
    ''' The flag is passed straight to MoveListViewItem: True from ToolStripButton9, menu item 3 and
    ''' F2; False from ToolStripButton10, menu item 4 and F3.
    ''' </summary>
    Private Sub Muta(ByVal sus As Boolean)
        If ExistaSelectie() Then MoveListViewItem(ListView1, sus)
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Adauga()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click, ToolStripMenuItem1.Click
        If ExistaSelectie() Then Modifica()
    End Sub

    ''' <summary>
    ''' Checks the selection directly instead of through ExistaSelectie, so a double click on empty
    ''' space shows no message.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then Modifica()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click, ToolStripMenuItem2.Click
        Sterge()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click, ToolStripMenuItem3.Click
        Muta(True)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click, ToolStripMenuItem4.Click
        Muta(False)
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Muta(True)
            Case Keys.F3
                Muta(False)
            Case Keys.Delete
                Sterge()
        End Select
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ListViewItemSorterClass.SorteazaDupaColoana(ListView1, e.Column)
    End Sub
#End Region

#Region "Fisier"
    ''' <summary>
    ''' Asks even when the register is already empty, unlike Deschide, which asks only when rows
    ''' exist.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If MsgBox("Sunteti sigur cã doriti sã creati un nou registru? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist") = MsgBoxResult.Yes Then
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DeschideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeschideToolStripMenuItem.Click
        If ListView1.Items.Count > 0 Then
            If MsgBox("Sunteti sigur cã doriti sã deschideti un nou registru? Datele din registrul curent se vor pierde!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "isoAssist") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' True makes CitesteFisier replace the rows. Adaugã passes False and appends without
        ' asking.
        CitesteFisier("Deschide " & sTitlu, True)
    End Sub

    Private Sub AdaugaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdaugaToolStripMenuItem.Click
        CitesteFisier("Adaugã " & sTitlu, False)
    End Sub

    ''' <summary>Deschide un fisier al registrului: înlocuieste rândurile sau le adaugã la sfârsit.</summary>
    Private Sub CitesteFisier(ByVal titlu As String, ByVal bInlocuieste As Boolean)
        OpenFileDialog1.FileName = "document"
        OpenFileDialog1.Title = titlu
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        ' Index 1 preselects the register's own type; the second pair shows all files.
        OpenFileDialog1.Filter = TipFisier() & "|Toate fisierele (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim objReader As New BinaryFormatter
                ' The binder is set before Deserialize, so type resolution for the file's contents
                ' goes through frmRegRNC.RegistruBinder.
                objReader.Binder = New frmRegRNC.RegistruBinder()
                Dim randuri As ArrayList
                Using sReader As New System.IO.FileStream(OpenFileDialog1.FileName, System.IO.FileMode.Open)
                    ' The file must hold an ArrayList. Anything else, a missing file or a bad
                    ' stream throws and ends in the Catch with a message.
                    randuri = CType(objReader.Deserialize(sReader), ArrayList)
                End Using
                ' Clearing happens only after deserialization has succeeded, so a file that fails
                ' to load leaves the current rows untouched.
                If bInlocuieste Then ListView1.Items.Clear()
                ' Every element must be a ListViewItem, or ToArray throws. Appended rows keep the
                ' column 0 numbers stored in the file, since nothing renumbers them.
                ListView1.Items.AddRange(CType(randuri.ToArray(GetType(ListViewItem)), ListViewItem()))
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã deschid fisierul!", "Eroare la deschidere", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the shape that CitesteFisier reads back: one ArrayList holding the ListViewItems.
    ''' FileMode.Create overwrites any existing file.
    ''' </summary>
    Private Sub SalveazãToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Salveazã " & sTitlu
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = TipFisier() & "|Toate fisierele (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim objWriter As New BinaryFormatter
                Using sWriter As New System.IO.FileStream(SaveFileDialog1.FileName, System.IO.FileMode.Create)
                    ' The ArrayList constructor copies the collection's item references into a
                    ' plain list that the formatter can serialize.
                    objWriter.Serialize(sWriter, New ArrayList(ListView1.Items))
                End Using
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã salvez fisierul.", "Eroare la salvare", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The format follows the typed extension, not the chosen filter index. A name ending in
    ''' neither .html nor .txt matches no test, so nothing is written and no message appears.
    ''' </summary>
    Private Sub SalveazãCaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalveazãCaToolStripMenuItem.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã " & sTitlu
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                If SaveFileDialog1.FileName.EndsWith(".html", StringComparison.OrdinalIgnoreCase) Then
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, sTitlu)
                End If
                If SaveFileDialog1.FileName.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, sTitlu)
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", "Eroare la export", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
#End Region

#Region "Tipãrire, cãutare, statistici"
    ''' <summary>
    ''' Printing and searching both stop with a warning when the register is empty.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If Not RegistruGol() Then Tipareste()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If Not RegistruGol() Then Cauta()
    End Sub

    Private Sub HistogramaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistogramaToolStripMenuItem.Click
        Statistici(True)
    End Sub

    Private Sub PieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PieToolStripMenuItem.Click
        Statistici(False)
    End Sub

    ''' <summary>ListBox1 primeste anii distincti ai coloanei de datã, sortati; apoi se deschide statistica.</summary>
    Private Sub Statistici(ByVal bHistograma As Boolean)
        ' Each row adds the last four characters of its date column once; for a "dd/MM/yyyy" value
        ' such as "15/03/2021" that gives "2021". A row lacking that column adds "".
        If RegistruGol() Then Exit Sub
        ListBox1.Items.Clear()
        For Each itm As ListViewItem In ListView1.Items
            Dim sAn As String = Strings.Right(If(iColStat < itm.SubItems.Count, itm.SubItems(iColStat).Text, ""), 4)
            If Not ListBox1.Items.Contains(sAn) Then ListBox1.Items.Add(sAn)
        Next
        ' Alphabetic order equals numeric order for four-digit years, so the list ends up in year
        ' order.
        ListBox1.Sorted = True
        ' Set before ShowDialog, so the global chart flag is in place while the statistics form is
        ' open. True comes from the histogram item and False from the pie item.
        bGraphType = bHistograma
        FormStatistici().ShowDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Close goes through FormClosing, so the confirmation and the saving of column widths
        ' apply here too.
        Me.Close()
    End Sub
#End Region

End Class
