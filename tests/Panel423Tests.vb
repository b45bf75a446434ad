Imports System.Reflection

''' <summary>
''' Panel 4.2.3 (Controlul documentelor): Registru de intrãri (Button14), Registru de iesiri (Button35),
''' Centralizatorul procedurilor SMC (Button37), Registru de evidentã a deciziilor interne (Button9)
''' and Note interne (Button52), each opened from the main window.
''' </summary>
Public Class Panel423Tests

    ''' <summary>A row of n columns: the number, the date in column colData, "Text j nr N" elsewhere.</summary>
    Private Shared Function Rand(ByVal nr As String, ByVal data As String, ByVal n As Integer, ByVal colData As Integer) As String()
        ' Worked: Rand("2", d, 4, 1) gives {"2", d, "Text 2 nr 2", "Text 3 nr 2"}. If colData were
        ' 0, the number would take that cell.
        Return Enumerable.Range(0, n).Select(Function(j) If(j = 0, nr, If(j = colData, data, "Text " & j & " nr " & nr))).ToArray()
    End Function

    ''' <summary>Rows 1 (20/01/2007) and 2 (10/01/2008), through the register's Add dialog.</summary>
    Private Shared Sub Adauga(ByVal f As frmRegistru, ByVal colData As Integer)
        ' The row width follows the register's own column count, so one helper fills every
        ' register.
        Dim n = f.ListView1.Columns.Count
        ' Both rows go through the dialog opened by ToolStripButton6. The two assertions after it
        ' hold only if the list was empty beforehand.
        UI.AddRows(Of frmRand)(f.ToolStripButton6, Rand("1", "20/01/2007", n, colData), Rand("2", "10/01/2008", n, colData))
        Assert.Equal("1,2", UI.Texts(f.ListView1))
        Assert.Equal("20/01/2007,10/01/2008", UI.Texts(f.ListView1, colData))
    End Sub

    Private Shared Function Buton(ByVal f As Form, ByVal nume As String) As ToolStripItem
        ' Only top-level items of ToolStrips placed directly on the form are searched. First
        ' throws when no item has that Name.
        Return f.Controls.OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Cast(Of ToolStripItem)()).First(Function(b) b.Name = nume)
    End Function

    ''' <summary>Title and columns; add, move, sort by date, delete, and a close that asks first.</summary>
    Private Shared Sub Inregistrari(ByVal f As frmRegistru, ByVal titlu As String, ByVal coloane As String, ByVal colData As Integer)
        Assert.Equal(titlu, f.Text)
        Assert.Equal(coloane, String.Join("|", f.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
        Adauga(f, colData)
        ' ToolStripButton10 moves the selected row down and ToolStripButton9 moves it back up. The
        ' second click works without reselecting, so the selection follows the moved row.
        f.ListView1.Items(0).Selected = True
        f.ToolStripButton10.PerformClick()
        Assert.Equal("2,1", UI.Texts(f.ListView1))
        f.ToolStripButton9.PerformClick()
        Assert.Equal("1,2", UI.Texts(f.ListView1))
        ' Two clicks on the date column end in descending order, which puts the later-dated row 2
        ' first.
        RegConTests.ClickColumn(f.ListView1, colData)
        RegConTests.ClickColumn(f.ListView1, colData)
        Assert.Equal("2,1", UI.Texts(f.ListView1))
        f.ListView1.Items(0).Selected = True
        ' The answer is prepared before the click that raises the prompt. The prompt names the row
        ' by its number, here row 2, which is at the top after sorting.
        Dim r = UI.Answer("Yes")
        f.ToolStripButton8.PerformClick()
        Assert.Contains("numãrul 2", r.Mesaj)
        Assert.Equal("1", UI.Texts(f.ListView1))
        ' Answering No to the close prompt keeps the window open. The prompt text names the
        ' register, and the form is not disposed.
        r = UI.Answer("No")
        f.ToolStripButton1.PerformClick()
        Assert.Contains(titlu, r.Mesaj)
        Assert.False(f.IsDisposed)
    End Sub

    ''' <summary>Modify through the shared row dialog: the second row's column 2.</summary>
    Private Shared Sub Modifica(ByVal f As frmRegistru)
        ' Column 1 is taken as the date column, which matches every register this helper is passed
        ' to.
        Adauga(f, 1)
        f.ListView1.Items(1).Selected = True
        ' The shared frmRand dialog loads the selected row. Field 1 is a DateTimePicker showing
        ' row 2's date, and field 2 gets the new text.
        UI.Open(Of frmRand)(Sub() f.ToolStripButton7.PerformClick(),
                            Sub(d)
                                Assert.Equal("10/01/2008", CType(d.Campuri(1), DateTimePicker).Text)
                                d.Campuri(2).Text = "modificat"
                                d.Button2.PerformClick()
                            End Sub)
        ' Only the selected row changes. Row 1's column 2 keeps its generated text.
        Assert.Equal("Text 2 nr 1,modificat", UI.Texts(f.ListView1, 2))
    End Sub

    ''' <summary>Save in its own file type, export HTML/TXT, New, Open and Append.</summary>
    Private Shared Sub Fisier(ByVal f As frmRegistru, ByVal colData As Integer, ByVal tipFisier As String)
        Adauga(f, colData)
        ' Worked: for "RIN - Registru de intrãri|*.rin" the text after the last dot is "rin".
        Dim ext = tipFisier.Substring(tipFisier.LastIndexOf(".") + 1)
        Dim fisier = UI.TempFile(ext), html = UI.TempFile("html"), txt = UI.TempFile("txt")
        ' Each ChooseFile comes before the click whose file dialog should receive that path.
        UI.ChooseFile(fisier)
        f.SalveazãToolStripMenuItem.PerformClick()
        ' The register's own file type must be the first pair in the save filter.
        Assert.StartsWith(tipFisier & "|", f.SaveFileDialog1.Filter)
        UI.ChooseFile(html)
        ' The same Save As item writes both exports; only the chosen extension differs between the
        ' two calls. The last two assertions check each file's content.
        f.SalveazãCaToolStripMenuItem.PerformClick()
        UI.ChooseFile(txt)
        f.SalveazãCaToolStripMenuItem.PerformClick()
        ' ToolStripButton2, confirmed with Yes, empties the list before the file is read back.
        UI.Answer("Yes")
        f.ToolStripButton2.PerformClick()
        Assert.Equal(0, f.ListView1.Items.Count)
        UI.ChooseFile(fisier)
        f.DeschideToolStripMenuItem.PerformClick()
        Assert.Equal("Text 2 nr 1,Text 2 nr 2", UI.Texts(f.ListView1, 2))
        UI.ChooseFile(fisier)
        f.AdaugaToolStripMenuItem.PerformClick()
        ' Append adds the file's rows after those already loaded, so each row appears twice, in
        ' file order.
        Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
        ' The HTML export holds row 2's column 3 text and the text export holds row 2's date, so
        ' both carry more than the first column.
        Assert.Contains("Text 3 nr 2", File.ReadAllText(html))
        Assert.Contains("10/01/2008", File.ReadAllText(txt))
    End Sub

    ''' <summary>The text of the Options tab that a Stat form's "Optiuni" button opens.</summary>
    Private Shared Function TabOptiuni(ByVal s As Form) As String
        Dim t As String = ""
        ' Clicks ToolStripButton5 on the Stat form and records which tab frmOptiuni opens on.
        UI.Open(Of frmOptiuni)(Sub() Buton(s, "ToolStripButton5").PerformClick(), Sub(o) t = o.TabControl1.SelectedTab.Text)
        Return t
    End Function

    ''' <summary>Histogram and pie through the register's Stat form: one tab per year, its Options tab, the chart print.</summary>
    Private Shared Sub Statistici(Of TStat As Form)(ByVal f As frmRegistru)
        ' The two rows fall in different years, so the Stat form shows one tab per year.
        Adauga(f, 1)
        Dim ani As String = "", tab1 As String = "", tab2 As String = "", pagini As Integer
        UI.Open(Of TStat)(Sub() f.HistogramaToolStripMenuItem.PerformClick(),
                          Sub(s)
                              ' TStat is known only as a Form, so its TabControl1 is found through
                              ' Controls by name.
                              ani = String.Join(",", CType(s.Controls("TabControl1"), TabControl).TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
                              tab1 = TabOptiuni(s)
                              ' The chart print opens frmStatTip from the Stat form's
                              ' ToolStripButton2. Its document must come to exactly one page.
                              UI.Open(Of frmStatTip)(Sub() Buton(s, "ToolStripButton2").PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                          End Sub)
        Assert.Equal("2007,2008", ani)
        Assert.Equal("Histogramã", tab1)
        Assert.Equal(1, pagini)
        ' The pie menu opens the same Stat type, and its Options button opens on the Pie tab.
        UI.Open(Of TStat)(Sub() f.PieToolStripMenuItem.PerformClick(), Sub(s) tab2 = TabOptiuni(s))
        ' Choosing the pie view leaves the module flag bGraphType False after the Stat form
        ' closes.
        Assert.False(bGraphType)
        Assert.Equal("Pie", tab2)
        ' After statistics have been shown, the register's ListBox1 holds the years found in the
        ' rows.
        Assert.Equal({"2007", "2008"}, f.ListBox1.Items.Cast(Of String).ToArray())
    End Sub

    ''' <summary>The shared print preview: its page count, title and the form code from Options.</summary>
    Private Shared Sub Tiparire(ByVal f As frmRegistru, ByVal pagini As Integer, ByVal titlu As String, ByVal cod As String)
        UI.Open(Of frmTiparire)(Sub() f.ToolStripButton11.PerformClick(),
                                Sub(p)
                                    Assert.Equal(pagini, UI.Pages(p.PrintDocument1).Length)
                                    ' sTitlu is a non-public field, so it is read through
                                    ' reflection. CodFormular returns the code that the preview
                                    ' shows.
                                    Assert.Equal(titlu, GetType(frmTiparire).GetField("sTitlu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p))
                                    Assert.Equal(cod, p.CodFormular())
                                End Sub)
    End Sub

    ''' <summary>Pages of a register's own print form (frmRegINTip, frmRegOUTTip) for n rows.</summary>
    Private Shared Function PaginiTip(Of TTip As Form)(ByVal f As frmRegistru, ByVal n As Integer) As Integer
        ' Rows go straight into the ListView, bypassing the Add dialog, and all carry the same
        ' date in column 1.
        f.ListView1.Items.Clear()
        For i = 1 To n
            f.ListView1.Items.Add(New ListViewItem(Rand(CStr(i), "01/01/2008", f.ListView1.Columns.Count, 1)))
        Next
        Dim pagini As Integer
        ' TTip is known only as a Form, so its non-public PrintDocument1 property is read through
        ' reflection before its pages are counted.
        UI.Open(Of TTip)(Sub() f.ToolStripButton11.PerformClick(),
                         Sub(p) pagini = UI.Pages(CType(p.GetType().GetProperty("PrintDocument1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Printing.PrintDocument)).Length)
        Return pagini
    End Function

    ''' <summary>Search by the year of the date column and by a text column; results export in its own file type.</summary>
    Private Shared Sub Cautare(ByVal f As frmRegistru, ByVal colData As Integer, ByVal ext As String)
        Adauga(f, colData)
        ' frmCauta must build one filter group per register column.
        UI.Open(Of frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                             Sub(c)
                                 Assert.Equal(f.ListView1.Columns.Count, c.ListView1.Columns.Count)
                                 ' Entry 2 of the date column's filter group takes a year, and
                                 ' only row 2 falls in it.
                                 c.Filtre(colData)(2).Text = "2008"
                                 c.Button1.PerformClick()
                                 Assert.Equal("2", UI.Texts(c.ListView1))
                                 ' Button2 clears the filters before the next search. The
                                 ' upper-case fragment NR 1 still finds row 1's lower-case text,
                                 ' so this text filter ignores case.
                                 c.Button2.PerformClick()
                                 c.Filtre(2)(0).Text = "NR 1"
                                 c.Button1.PerformClick()
                                 Assert.Equal("1", UI.Texts(c.ListView1))
                                 Dim fisier = UI.TempFile(ext)
                                 UI.ChooseFile(fisier)
                                 ' Button3 exports the found rows to the chosen file, which must
                                 ' exist afterwards.
                                 c.Button3.PerformClick()
                                 Assert.True(File.Exists(fisier))
                             End Sub)
    End Sub

#Region "Registru de intrãri"
    Private Shared Sub RegIN(ByVal body As Action(Of frmRegIN))
        ' Opens frmRegIN from the main window's Button14 and runs body on that window.
        UI.OpenFromMain(Of frmRegIN)(Function(m) m.Button14, body)
    End Sub

    <Fact>
    Public Sub RegIN_Records()
        UI.Run(Sub()
                   ' Inregistrari and Modifica each get a fresh window, because both start by
                   ' adding rows 1 and 2 to an empty list.
                   RegIN(Sub(f) Inregistrari(f, "Registru de intrãri", "Nr. crt.|Data|Numãr si datã document|Emitentul documentului|" &
                                             "Continutul pe scurt al doc.|Completat de|Locatia documentului|Observatii", 1))
                   RegIN(AddressOf Modifica)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegIN_File()
        UI.Run(Sub() RegIN(Sub(f) Fisier(f, 1, "RIN - Registru de intrãri|*.rin")))
    End Sub

    <Fact>
    Public Sub RegIN_Statistics()
        UI.Run(Sub() RegIN(AddressOf Statistici(Of frmRegINStat)))
    End Sub

    <Fact>
    Public Sub RegIN_PrintsPagesOf31Rows()
        UI.Run(Sub()
                   RegIN(Sub(f)
                             ' This register prints 31 rows on one page; a 32nd row starts a
                             ' second page.
                             Assert.Equal(1, PaginiTip(Of frmRegINTip)(f, 31))
                             Assert.Equal(2, PaginiTip(Of frmRegINTip)(f, 32))
                         End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegIN_Search()
        UI.Run(Sub() RegIN(Sub(f) Cautare(f, 1, "rin")))
    End Sub
#End Region

#Region "Registru de iesiri"
    Private Shared Sub RegOUT(ByVal body As Action(Of frmRegOUT))
        ' Opens frmRegOUT from the main window's Button35.
        UI.OpenFromMain(Of frmRegOUT)(Function(m) m.Button35, body)
    End Sub

    <Fact>
    Public Sub RegOUT_Records()
        UI.Run(Sub()
                   RegOUT(Sub(f) Inregistrari(f, "Registru de iesiri", "Nr. curent|Data|Destinatar / Date de contact|Expeditor|" &
                                              "Continutul pe scurt al documentului|Observatii", 1))
                   RegOUT(AddressOf Modifica)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegOUT_File()
        UI.Run(Sub() RegOUT(Sub(f) Fisier(f, 1, "RIE - Registru de iesiri|*.rie")))
    End Sub

    <Fact>
    Public Sub RegOUT_Statistics()
        UI.Run(Sub() RegOUT(AddressOf Statistici(Of frmRegOUTStat)))
    End Sub

    <Fact>
    Public Sub RegOUT_PrintsPagesOf16Rows()
        UI.Run(Sub()
                   RegOUT(Sub(f)
                              ' This register's own print fits 16 rows on a page; a 17th row adds
                              ' a page.
                              Assert.Equal(1, PaginiTip(Of frmRegOUTTip)(f, 16))
                              Assert.Equal(2, PaginiTip(Of frmRegOUTTip)(f, 17))
                          End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegOUT_Search()
        UI.Run(Sub() RegOUT(Sub(f) Cautare(f, 1, "rie")))
    End Sub
#End Region

#Region "Centralizatorul procedurilor SMC"
    Private Shared Sub CPSMC(ByVal body As Action(Of frmCPSMC))
        ' Opens frmCPSMC from the main window's Button37.
        UI.OpenFromMain(Of frmCPSMC)(Function(m) m.Button37, body)
    End Sub

    <Fact>
    Public Sub CPSMC_RecordsWithoutStatistics()
        UI.Run(Sub()
                   CPSMC(Sub(f)
                             ' Here the date sits in column 4. ToolStripDropDownButton3 must stay
                             ' hidden, which the test name ties to the missing statistics.
                             Inregistrari(f, "Centralizatorul procedurilor SMC", "Nr. crt.|Denumire doc.|Codificare|Versiune|Datã|Observatii", 4)
                             Assert.False(f.ToolStripDropDownButton3.Visible)
                         End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub CPSMC_ModifiesThroughItsOwnDialog()
        UI.Run(Sub()
                   CPSMC(Sub(f)
                             Adauga(f, 4)
                             f.ListView1.Items(1).Selected = True
                             ' frmCPSMC edits through its own dialog, loaded from selected row 2.
                             ' TextBox2 holds column 1, DateTimePicker1 the date and TextBox6
                             ' column 5.
                             UI.Open(Of frmModCPSMC)(Sub() f.ToolStripButton7.PerformClick(),
                                                     Sub(d)
                                                         Assert.Equal("Text 1 nr 2", d.TextBox2.Text)
                                                         Assert.Equal(New Date(2008, 1, 10), d.DateTimePicker1.Value.Date)
                                                         Assert.Equal("Text 5 nr 2", d.TextBox6.Text)
                                                         ' Number 1 belongs to the other row, so it is
                                                         ' refused. A non-numeric number is refused too. Each
                                                         ' refusal raises a message and leaves the dialog
                                                         ' open for the next try.
                                                         d.TextBox1.Text = "1"
                                                         Dim r = UI.Answer("OK")
                                                         d.Button2.PerformClick()
                                                         Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                         d.TextBox1.Text = "cinci"
                                                         r = UI.Answer("OK")
                                                         d.Button2.PerformClick()
                                                         Assert.Contains("numãr curent valid", r.Mesaj)
                                                         d.TextBox1.Text = "5"
                                                         d.TextBox3.Text = "PS-01"
                                                         ' butAzi sets today's date, which the test checks
                                                         ' and then replaces with a fixed date before
                                                         ' accepting.
                                                         d.butAzi.PerformClick()
                                                         Assert.Equal(Today, d.DateTimePicker1.Value.Date)
                                                         d.DateTimePicker1.Value = New Date(2009, 2, 3)
                                                         d.Button2.PerformClick()
                                                     End Sub)
                             ' The number, column 2 and the date column all carry the edits, and
                             ' only on the second row.
                             Assert.Equal("1,5", UI.Texts(f.ListView1))
                             Assert.Equal("Text 2 nr 1,PS-01", UI.Texts(f.ListView1, 2))
                             Assert.Equal("20/01/2007,03/02/2009", UI.Texts(f.ListView1, 4))
                             ' an unchanged number is its own
                             UI.Open(Of frmModCPSMC)(Sub() f.ToolStripButton7.PerformClick(), Sub(d) d.Button2.PerformClick())
                             ' No reselection is needed because the edited row stays selected.
                             ' Accepting it unchanged keeps the numbers as they were.
                             Assert.Equal("1,5", UI.Texts(f.ListView1))
                         End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub CPSMC_File()
        UI.Run(Sub() CPSMC(Sub(f) Fisier(f, 4, "CPS - Centralizatorul procedurilor SMC|*.cps")))
    End Sub

    <Fact>
    Public Sub CPSMC_Print()
        UI.Run(Sub() CPSMC(Sub(f)
                               Adauga(f, 4)
                               ' Both rows fit on one page under the register's upper-case title,
                               ' with its form code.
                               Tiparire(f, 1, "CENTRALIZATORUL PROCEDURILOR SMC", "F-4.2.3-03/1.1")
                           End Sub))
    End Sub

    <Fact>
    Public Sub CPSMC_Search()
        UI.Run(Sub() CPSMC(Sub(f) Cautare(f, 4, "cps")))
    End Sub
#End Region

#Region "Registru de evidentã a deciziilor interne"
    Private Shared Sub RegDI(ByVal body As Action(Of frmRegDI))
        ' Opens frmRegDI from the main window's Button9.
        UI.OpenFromMain(Of frmRegDI)(Function(m) m.Button9, body)
    End Sub

    <Fact>
    Public Sub RegDI_Records()
        UI.Run(Sub()
                   RegDI(Sub(f) Inregistrari(f, "Registru de evidentã a deciziilor interne", "Nr. crt.|Data|Continutul pe scurt al deciziei|" &
                                             "Emisã de|Difuzatã cãtre|Observatii", 1))
                   RegDI(AddressOf Modifica)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegDI_File()
        UI.Run(Sub() RegDI(Sub(f) Fisier(f, 1, "RDI - Registru de evidentã a deciziilor interne|*.rdi")))
    End Sub

    <Fact>
    Public Sub RegDI_Statistics()
        UI.Run(Sub() RegDI(AddressOf Statistici(Of frmRegDIStat)))
    End Sub

    <Fact>
    Public Sub RegDI_Print()
        UI.Run(Sub() RegDI(Sub(f)
                               Adauga(f, 1)
                               Tiparire(f, 1, "REGISTRU DE EVIDENTÃ A DECIZIILOR INTERNE", "F-4.2.3-06/1.1")
                           End Sub))
    End Sub

    <Fact>
    Public Sub RegDI_Search()
        UI.Run(Sub() RegDI(Sub(f) Cautare(f, 1, "rdi")))
    End Sub
#End Region

#Region "Note interne"
    Private Shared Sub NI(ByVal body As Action(Of frmNI))
        ' Opens frmNI from the main window's Button52.
        UI.OpenFromMain(Of frmNI)(Function(m) m.Button52, body)
    End Sub

    <Fact>
    Public Sub NI_Records()
        UI.Run(Sub()
                   NI(Sub(f) Inregistrari(f, "Note interne", "Nr. crt.|Data|Cãtre|De la|Subiect|Continutul notei", 1))
                   NI(AddressOf Modifica)
               End Sub)
    End Sub

    <Fact>
    Public Sub NI_File()
        UI.Run(Sub() NI(Sub(f) Fisier(f, 1, "NIN - Note interne|*.nin")))
    End Sub

    <Fact>
    Public Sub NI_Statistics()
        UI.Run(Sub() NI(AddressOf Statistici(Of frmNIStat)))
    End Sub

    <Fact>
    Public Sub NI_PrintsANotePerPage()
        UI.Run(Sub() NI(Sub(f)
                            Adauga(f, 1)
                            ' With no row selected, each note gets its own page, so two rows give
                            ' two pages. Selecting one row prints only that note.
                            Tiparire(f, 2, "NOTÃ INTERNÃ", "F-4.2.3-08/1.1")
                            f.ListView1.Items(1).Selected = True
                            Tiparire(f, 1, "NOTÃ INTERNÃ", "F-4.2.3-08/1.1")
                        End Sub))
    End Sub

    <Fact>
    Public Sub NI_Search()
        UI.Run(Sub() NI(Sub(f) Cautare(f, 1, "nin")))
    End Sub
#End Region
End Class
