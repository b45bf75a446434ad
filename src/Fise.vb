''' <summary>
''' Fisele ale cãror înregistrãri nu sunt un rând simplu: o listã pusã într-o singurã coloanã, ca în
''' frmAddFIns si frmAddFisEIE (fiecare celulã a fiecãrui rând, urmatã de "|", fãrã alt separator
''' între rânduri), si datele "dd/MM/yyyy" citite înapoi de dialogurile de modificare.
''' </summary>
Module Fise

    ''' <summary>Data dintr-un text "dd/MM/yyyy"; azi, dacã textul nu este o datã.</summary>
    Friend Function CitesteData(ByVal s As String) As Date
        Dim d As Date
        If Date.TryParseExact(s, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
        Return Today
    End Function

    ''' <summary>Data ca text "dd/MM/yyyy", cum o scriu registrele.</summary>
    Friend Function ScrieData(ByVal d As Date) As String
        Return d.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Textul coloanei pentru rândurile listei lv.</summary>
    Friend Function Impacheteaza(ByVal lv As ListView) As String
        Dim s As String = ""
        For Each itm As ListViewItem In lv.Items
            For j As Integer = 0 To lv.Columns.Count - 1
                s &= itm.SubItems(j).Text & "|"
            Next
        Next
        Return s
    End Function

    ''' <summary>Rândurile din textul coloanei, câte n câmpuri pe rând.</summary>
    Friend Function Despacheteaza(ByVal text As String, ByVal n As Integer) As List(Of String())
        Dim c() As String = Split(text, "|")
        Dim randuri As New List(Of String())
        For i As Integer = 0 To c.Length - 1 - n Step n
            randuri.Add(c.Skip(i).Take(n).ToArray())
        Next
        Return randuri
    End Function

    ''' <summary>Umple lista lv cu rândurile din textul coloanei.</summary>
    Friend Sub Despacheteaza(ByVal text As String, ByVal lv As ListView)
        lv.Items.Clear()
        For Each r() As String In Despacheteaza(text, lv.Columns.Count)
            lv.Items.Add(New ListViewItem(r))
        Next
    End Sub

    ''' <summary>
    ''' Textul coloanei pentru rândurile completate ale grilei g; când numerotat, fiecare rând
    ''' începe cu numãrul sãu (1, 2, ...), ca în fisele personale.
    ''' </summary>
    Friend Function Impacheteaza(ByVal g As DataGridView, ByVal numerotat As Boolean) As String
        Dim s As String = "", n As Integer = 0
        g.EndEdit()
        For Each r As DataGridViewRow In g.Rows
            Dim c() As String = r.Cells.Cast(Of DataGridViewCell).Select(Function(x) CStr(x.Value)).ToArray()
            If String.Concat(c).Trim() = "" Then Continue For
            n += 1
            If numerotat Then s &= n & "|"
            s &= String.Join("|", c) & "|"
        Next
        Return s
    End Function

    ''' <summary>Pune în grila g rândurile din textul coloanei (fãrã numãrul lor, când numerotat).</summary>
    Friend Sub Despacheteaza(ByVal text As String, ByVal g As DataGridView, ByVal numerotat As Boolean)
        Dim k As Integer = If(numerotat, 1, 0)
        Dim randuri As List(Of String()) = Despacheteaza(text, g.Columns.Count + k)
        For i As Integer = 0 To Math.Min(randuri.Count, g.Rows.Count) - 1
            For j As Integer = 0 To g.Columns.Count - 1
                g.Rows(i).Cells(j).Value = randuri(i)(j + k)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fisele de tipãrit: rândurile selectate ale registrului (altfel toate), cu lista din coloana col
    ''' scrisã rând sub rând, sub antetul ei, ca sã se citeascã pe fisa tipãritã.
    ''' </summary>
    Friend Function FiseDeTiparit(ByVal lv As ListView, ByVal col As Integer, ByVal antet() As String) As ListView
        Dim copie As New ListView
        For Each ch As ColumnHeader In lv.Columns
            copie.Columns.Add(ch.Text, ch.Width)
        Next
        Dim randuri As IEnumerable = If(lv.SelectedItems.Count > 0, CType(lv.SelectedItems, IEnumerable), lv.Items)
        For Each itm As ListViewItem In randuri
            Dim c As ListViewItem = CType(itm.Clone(), ListViewItem)
            Dim s As String = String.Join(" | ", antet)
            For Each r() As String In Despacheteaza(itm.SubItems(col).Text, antet.Length)
                s &= vbCrLf & String.Join(" | ", r)
            Next
            c.SubItems(col).Text = s
            copie.Items.Add(c)
        Next
        Return copie
    End Function
End Module
