''' <summary>
''' Dialogul Adaugã / Modificã pentru un rând al unui registru: un câmp pentru fiecare coloanã a
''' ListView-ului registrului (TextBox, sau DateTimePicker "dd/MM/yyyy" pentru coloanele de datã).
''' Coloana 0 este numãrul curent: unic când bNrCrtUnice, propus ca Items.Count + 1 când
''' bAutoNumeroteaza. Dialogurile numite ale registrelor (frmAddCon, frmModCon, ...) îl mostenesc.
''' </summary>
Public Class frmRand

    ''' <summary>
    ''' The register's ListView; edits are written straight into it, and Load does nothing while it
    ''' is Nothing.
    ''' </summary>
    Protected lvRegistru As ListView
    Protected bModifica As Boolean
    Protected iColoaneData() As Integer = {}
    ''' <summary>Câte un control pe coloanã, în ordinea coloanelor.</summary>
    Friend Campuri As New List(Of Control)

    ''' <summary>
    ''' Builds an empty dialog, with no fields until Configureaza runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal lv As ListView, ByVal coloaneData() As Integer, ByVal modifica As Boolean)
        Me.New()
        Configureaza(lv, coloaneData, modifica)
    End Sub

    ''' <summary>Creeazã câmpurile dupã coloanele registrului.</summary>
    Protected Sub Configureaza(ByVal lv As ListView, ByVal coloaneData() As Integer, ByVal modifica As Boolean)
        lvRegistru = lv
        iColoaneData = coloaneData
        bModifica = modifica
        If modifica Then
            Me.Text = "Modificã"
            Button2.Text = "&Modificã"
        End If
        ' Separate counters give consecutive names per control type: columns Nr. crt., Data,
        ' Proiect with date column 1 give TextBox1, DateTimePicker1, TextBox2.
        Dim y As Integer = 12, nText As Integer = 0, nData As Integer = 0
        For i As Integer = 0 To lv.Columns.Count - 1
            Dim lbl As New Label
            lbl.Text = lv.Columns(i).Text & ":"
            lbl.Location = New Point(12, y)
            ' Eticheta are înãltimea numelui coloanei, pe câte rânduri îi trebuie.
            lbl.Size = New Size(155, Math.Max(27, TextRenderer.MeasureText(lbl.Text, lbl.Font, New Size(155, 0), TextFormatFlags.WordBreak).Height + 4))
            Panel1.Controls.Add(lbl)
            Dim ctl As Control
            If Array.IndexOf(coloaneData, i) >= 0 Then
                nData += 1
                Dim dtp As New DateTimePicker
                dtp.Name = "DateTimePicker" & nData
                dtp.Format = DateTimePickerFormat.Custom
                dtp.CustomFormat = "dd/MM/yyyy"
                dtp.Size = New Size(110, 20)
                ctl = dtp
            Else
                nText += 1
                Dim txt As New TextBox
                txt.Name = "TextBox" & nText
                ' Column 0 holds the current number, so its box is narrower.
                txt.Size = New Size(If(i = 0, 80, 290), 20)
                ctl = txt
            End If
            ctl.Location = New Point(170, y)
            ' Tab order follows column order.
            ctl.TabIndex = i
            Panel1.Controls.Add(ctl)
            Campuri.Add(ctl)
            ' One-line labels are 27 high, so rows advance by 28; a wrapped label measuring 40
            ' advances the next row by 41.
            y += Math.Max(28, lbl.Height + 1)
        Next
        ' The height is capped at 560. Five one-line columns give y = 12 + 5 × 28 = 152, so h =
        ' 162 and the client area is 207 high.
        Dim h As Integer = Math.Min(y + 10, 560)
        Me.ClientSize = New Size(Me.ClientSize.Width, h + 45)
    End Sub

    Private Sub frmRand_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Formularul se elibereazã la fiecare închidere, ca urmãtorul ShowDialog sã-l citeascã din nou.
        Me.Dispose()
    End Sub

    Private Sub frmRand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If lvRegistru Is Nothing Then Exit Sub
        If bModifica Then
            ' Modify needs a selected row; with none, SelectedItems(0) throws.
            Dim itm As ListViewItem = lvRegistru.SelectedItems(0)
            For i As Integer = 0 To Campuri.Count - 1
                Dim s As String = ""
                ' Rows saved with fewer columns than the register now has get empty fields for the
                ' missing ones.
                If i < itm.SubItems.Count Then s = itm.SubItems(i).Text
                SeteazaCamp(i, s)
            Next
        Else
            If bAutoNumeroteaza Then
                ' This proposes the next number after the last row: with 7 rows the field shows
                ' "8".
                Campuri(0).Text = CStr(lvRegistru.Items.Count + 1)
            End If
        End If
    End Sub

    Private Sub SeteazaCamp(ByVal i As Integer, ByVal s As String)
        If TypeOf Campuri(i) Is DateTimePicker Then
            ' Date fields get their value from the stored text through CitesteData; the Reset
            ' button passes an empty string here.
            CType(Campuri(i), DateTimePicker).Value = CitesteData(s)
        Else
            Campuri(i).Text = s
        End If
    End Sub

    ''' <summary>Textul fiecãrui câmp, în ordinea coloanelor; datele ca "dd/MM/yyyy".</summary>
    Protected Function Valori() As String()
        ' One value per field, in column order, so v(0) becomes the item's Text and the rest its
        ' subitems.
        Dim v(Campuri.Count - 1) As String
        For i As Integer = 0 To Campuri.Count - 1
            If TypeOf Campuri(i) Is DateTimePicker Then
                v(i) = ScrieData(CType(Campuri(i), DateTimePicker).Value)
            Else
                v(i) = Campuri(i).Text
            End If
        Next
        Return v
    End Function

    ' Adaugã sau Modificã
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sNr As String = Campuri(0).Text.Trim()
        ' The number must be non-empty and numeric before anything is written.
        If sNr.Length = 0 OrElse Not IsNumeric(sNr) Then
            Campuri(0).Select()
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice Then
            For Each itm As ListViewItem In lvRegistru.Items
                ' Skips the row being edited, so it may keep its own number.
                If bModifica AndAlso itm.Selected Then Continue For
                ' Numbers are compared as values, so "07" clashes with "7"; rows whose number
                ' isn't numeric are ignored.
                If IsNumeric(itm.Text) AndAlso CDbl(itm.Text) = CDbl(sNr) Then
                    Campuri(0).Select()
                    MsgBox("Numãrul curent existã! Vã rog sã introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If
        Dim v() As String = Valori()
        If bModifica Then
            Dim itm As ListViewItem = lvRegistru.SelectedItems(0)
            ' Pads older rows so every value has a subitem to land in.
            While itm.SubItems.Count < v.Length
                itm.SubItems.Add("")
            End While
            For i As Integer = 0 To v.Length - 1
                itm.SubItems(i).Text = v(i)
            Next
        Else
            ' New rows are appended at the end.
            lvRegistru.Items.Add(New ListViewItem(v))
        End If
        ' Closing disposes the form in FormClosing.
        Me.Close()
    End Sub

    ' Reseteazã
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Clears every field, the number field included.
        For i As Integer = 0 To Campuri.Count - 1
            SeteazaCamp(i, "")
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes without writing anything to the register.
        Me.Close()
    End Sub
End Class
