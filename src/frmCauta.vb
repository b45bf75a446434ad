Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Cãutarea într-un registru, ca frmRegApCauta si frmRegOTCauta: o casetã pentru fiecare coloanã
''' (ziua / luna / anul pentru coloana de datã), potrivire exactã, senzitivã sau oarecare,
''' cãutare multiplã, iar rezultatele se pot exporta în fisierul registrului, HTML sau TXT.
''' Formularele de cãutare ale registrelor (frmRegConCauta, ...) îl mostenesc.
''' </summary>
Public Class frmCauta

    ''' <summary>
    ''' Register list that is searched; each search reads its rows as they stand when Button1 is
    ''' clicked.
    ''' </summary>
    Protected lvSursa As ListView
    ''' <summary>
    ''' Index of the date column, or -1 when there is none; it decides which column gets three boxes
    ''' and which filter compares day, month and year parts.
    ''' </summary>
    Protected iColData As Integer = -1
    ''' <summary>
    ''' Save-dialog filter pair for the register's own file type; the extension after its last
    ''' asterisk decides when results are serialized.
    ''' </summary>
    Protected sTipFisier As String = ""
    ''' <summary>
    ''' Column widths are stored under this prefix &amp; "Col" &amp; i, e.g. "CautaCentProCol0".
    ''' </summary>
    Protected sCheie As String = ""
    ''' <summary>Casetele fiecãrei coloane: una, sau trei (zi, lunã, an) pentru coloana de datã.</summary>
    Friend Filtre As New List(Of TextBox())

    ''' <summary>
    ''' A derived form using this constructor must call Configureaza before it is shown, because
    ''' searching reads lvSursa and Filtre, which only Configureaza fills.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <param name="tipFisier">filtrul fisierului registrului, de ex. "RCN - Registru contracte|*.rcn"</param>
    ''' <param name="cheie">prefixul cheilor pentru lãtimea coloanelor, de ex. "CautaRegCon"</param>
    Public Sub New(ByVal lv As ListView, ByVal colData As Integer, ByVal tipFisier As String, ByVal cheie As String)
        ' InitializeComponent runs first so ListView1 and Panel1 exist before Configureaza adds
        ' columns and boxes to them.
        Me.New()
        Configureaza(lv, colData, tipFisier, cheie)
    End Sub

    ''' <summary>
    ''' Adds one result column, one label and one row of boxes per source column, in column order,
    ''' so Filtre(i) always belongs to source column i.
    ''' </summary>
    Protected Sub Configureaza(ByVal lv As ListView, ByVal colData As Integer, ByVal tipFisier As String, ByVal cheie As String)
        lvSursa = lv
        iColData = colData
        sTipFisier = tipFisier
        sCheie = cheie
        Dim y As Integer = 10, n As Integer = 0
        For i As Integer = 0 To lv.Columns.Count - 1
            ListView1.Columns.Add(lv.Columns(i).Text, lv.Columns(i).Width)
            Dim lbl As New Label
            lbl.Text = lv.Columns(i).Text & ":"
            lbl.Location = New Point(12, y + 3)
            lbl.Size = New Size(150, 20)
            Panel1.Controls.Add(lbl)
            Dim casete As New List(Of TextBox)
            ' Three boxes for the date column, one otherwise; with colData -1 no column matches,
            ' so every column gets a single box.
            For k As Integer = 0 To If(i = colData, 2, 0)
                n += 1
                Dim txt As New TextBox
                ' Names run on across columns: with the date in column 1, column 0 gets TextBox1,
                ' the date TextBox2 to TextBox4, column 2 TextBox5.
                txt.Name = "TextBox" & n
                If i = colData Then
                    ' Day and month take two characters in 26-pixel boxes, the year four in a
                    ' 40-pixel box, at x 170, 206 and 242.
                    txt.MaxLength = If(k = 2, 4, 2)
                    txt.Size = New Size(If(k = 2, 40, 26), 20)
                    txt.Location = New Point(170 + k * 36, y)
                Else
                    txt.Size = New Size(240, 20)
                    txt.Location = New Point(170, y)
                End If
                Panel1.Controls.Add(txt)
                casete.Add(txt)
            Next
            Filtre.Add(casete.ToArray())
            y += 26
        Next
    End Sub

#Region "Control form"
    ''' <summary>
    ''' On Yes the result column widths are saved and the form disposed; on No the close is
    ''' cancelled.
    ''' </summary>
    Private Sub frmCauta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim answer As MsgBoxResult
        answer = MsgBox("Sunteti sigur cã doriti sã închideti fereastra de cãutare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "isoAssist")
        If answer = MsgBoxResult.Yes Then
            If bSaveColumnSize Then
                Dim xmlAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
                For i As Integer = 0 To ListView1.Columns.Count - 1
                    xmlAppSettings.SaveSetting(sCheie & "Col" & i, CStr(ListView1.Columns(i).Width))
                Next
            End If
            Dispose()
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the keys saved on close; a key with no saved value keeps the width copied from the
    ''' source list.
    ''' </summary>
    Private Sub frmCauta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bSaveColumnSize Then
            Dim xmlAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
            For i As Integer = 0 To ListView1.Columns.Count - 1
                If xmlAppSettings.GetSetting(sCheie & "Col" & i) <> "" Then
                    ListView1.Columns(i).Width = CInt(xmlAppSettings.GetSetting(sCheie & "Col" & i))
                End If
            Next
        End If
    End Sub
#End Region

#Region "Butoane"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If iColData >= 0 Then
            Dim data() As TextBox = Filtre(iColData)
            ' Val turns non-numeric text into 0, so "ab" fails the 1 to 31 range just as "32"
            ' does; an empty box skips the check.
            If data(0).Text <> "" AndAlso (Val(data(0).Text) < 1 Or Val(data(0).Text) > 31) Then
                data(0).Select()
                MsgBox("Vã rog sã introduceti corect ziua!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            If data(1).Text <> "" AndAlso (Val(data(1).Text) < 1 Or Val(data(1).Text) > 12) Then
                data(1).Select()
                MsgBox("Vã rog sã introduceti corect luna!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
            ' Only the length is checked; with MaxLength 4 a filled year box must hold exactly
            ' four characters.
            If data(2).Text <> "" AndAlso data(2).Text.Length < 4 Then
                data(2).Select()
                MsgBox("Vã rog sã introduceti corect anul! Anul trebuie sa continã patru cifre!", MsgBoxStyle.Exclamation, "Eroare")
                Exit Sub
            End If
        End If
        ' With CheckBox3 checked, new matches are appended to earlier results, so a row found
        ' twice is listed twice.
        If CheckBox3.Checked = False Then
            ListView1.Items.Clear()
        End If
        Dim nrRez As Integer = 0
        For Each itm As ListViewItem In lvSursa.Items
            If RandulSePotriveste(itm) Then
                ' One cell per result column; a source row with fewer subitems is padded with
                ' empty strings.
                Dim valori(ListView1.Columns.Count - 1) As String
                For j As Integer = 0 To valori.Length - 1
                    valori(j) = If(j < itm.SubItems.Count, itm.SubItems(j).Text, "")
                Next
                ListView1.Items.Add(New ListViewItem(valori))
                nrRez += 1
            End If
        Next
        ' Counts only this search, not rows kept from earlier ones.
        ToolStripStatusLabel1.Text = nrRez & " rezultat(e)"
    End Sub

    ''' <summary>Toate casetele completate trebuie sã se potriveascã; fãrã nicio casetã, orice rând.</summary>
    Private Function RandulSePotriveste(ByVal itm As ListViewItem) As Boolean
        For i As Integer = 0 To Filtre.Count - 1
            ' A missing cell reads as empty, so any filled box for it fails in every match mode.
            Dim s As String = If(i < itm.SubItems.Count, itm.SubItems(i).Text, "")
            For k As Integer = 0 To Filtre(i).Length - 1
                Dim f As String = Filtre(i)(k).Text
                If f = "" Then Continue For
                Dim t As String = s
                ' For the date column, box 0 is compared with the day part, box 1 with the month
                ' and box 2 with the year.
                If i = iColData Then
                    Select Case k
                        Case 0 : t = ScoateZiua(s)
                        Case 1 : t = ScoateLuna(s)
                        Case Else : t = ScoateAnul(s)
                    End Select
                End If
                ' Boxes combine with AND: the first failing box rejects the row.
                If Not Potriveste(t, f) Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' CheckBox1 takes precedence over CheckBox2; with neither checked the test is a
    ''' case-insensitive substring search.
    ''' </summary>
    Private Function Potriveste(ByVal text As String, ByVal filtru As String) As Boolean
        If CheckBox1.Checked Then
            Return text = filtru
        ElseIf CheckBox2.Checked Then
            ' InStr returns the 1-based position, or 0 when the filter is absent.
            Return InStr(1, text, filtru, CompareMethod.Binary) > 0
        Else
            Return InStr(1, LCase(text), LCase(filtru), CompareMethod.Text) > 0
        End If
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ListView1.Items.Clear()
        ToolStripStatusLabel1.Text = "Apãsati ""Cautã"" pentru a începe cãutarea."
        For Each casete() As TextBox In Filtre
            For Each txt As TextBox In casete
                txt.Text = ""
            Next
        Next
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SaveFileDialog1.FileName = "document"
        SaveFileDialog1.Title = "Exportã rezultate"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' sTipFisier already holds a description|pattern pair, so the joined filter lists three
        ' types, the register's own as FilterIndex 1.
        SaveFileDialog1.Filter = sTipFisier & "|HTML - Fisier Hyper Text Markup Language|*.html|TXT - Fisier text|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Everything after the last asterisk: "...|*.cpr" gives ".cpr".
                Dim sExt As String = sTipFisier.Substring(sTipFisier.LastIndexOf("*") + 1)
                If SaveFileDialog1.FileName.EndsWith(sExt, StringComparison.OrdinalIgnoreCase) Then
                    Using BinaryWriteStream As New FileStream(SaveFileDialog1.FileName, FileMode.Create)
                        Dim bin As New BinaryFormatter
                        ' Results are copied into an ArrayList of ListViewItems and serialized;
                        ' FileMode.Create replaces an existing file.
                        bin.Serialize(BinaryWriteStream, New ArrayList(ListView1.Items))
                    End Using
                End If
                ' The checks are independent; a name ending in none of the extensions writes
                ' nothing and shows no message.
                If SaveFileDialog1.FileName.EndsWith(".html", StringComparison.OrdinalIgnoreCase) Then
                    ExportaHTML(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If
                If SaveFileDialog1.FileName.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
                    ExportaTXT(SaveFileDialog1.FileName, ListView1, "Rezultate cãutare")
                End If
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export fisierul.", _
                "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
#End Region

End Class
