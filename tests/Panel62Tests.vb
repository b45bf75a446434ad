''' <summary>
''' Panels 6.2 and 6.3: Fisele instruirii (Button26), Fisele personale (Button27), Tabel centralizator
''' de propuneri (Button28), Fisele de evidentã ale interventiilor (Button44) and Lista contractelor
''' de service (Button48), through frmMain's buttons.
''' </summary>
Public Class Panel62Tests

    ''' <summary>Fills a frmRand dialog opened by a button and adds (or modifies) its row.</summary>
    Private Shared Sub Rand(Of T As Form)(ByVal buton As Button, ByVal ParamArray rand As String())
        ' T is constrained only to Form, so the dialog is cast through Object to frmRand to reach
        ' Campuri and Button2.
        UI.Open(Of T)(Sub() buton.PerformClick(), Sub(d)
                                                      Dim c = CType(CObj(d), isoAssist.frmRand).Campuri
                                                      ' Field i takes rand(i). A Nothing entry leaves the
                                                      ' field as the dialog filled it, which keeps a
                                                      ' proposed number or an unchanged value when
                                                      ' modifying.
                                                      For i = 0 To rand.Length - 1
                                                          If rand(i) Is Nothing Then Continue For
                                                          ' Date fields are set through Value from text parsed
                                                          ' as dd/MM/yyyy. Other fields take the text as it
                                                          ' is. A date in any other shape throws
                                                          ' FormatException here.
                                                          If TypeOf c(i) Is DateTimePicker Then
                                                              CType(c(i), DateTimePicker).Value = Date.ParseExact(rand(i), "dd/MM/yyyy", Nothing)
                                                          Else
                                                              c(i).Text = rand(i)
                                                          End If
                                                      Next
                                                      ' Button2 accepts the dialog, which adds or modifies
                                                      ' the row.
                                                      CType(CObj(d), isoAssist.frmRand).Button2.PerformClick()
                                                  End Sub)
    End Sub

    ''' <summary>A toolbar button or menu item of a form (or of the shape it inherits), by its field name.</summary>
    Private Shared Function Buton(ByVal f As Form, ByVal nume As String) As ToolStripItem
        ' The field is looked up as "_" & nume one type at a time with DeclaredOnly, climbing
        ' BaseType until some level declares it. This finds controls declared on an inherited form
        ' shape. If no level declares the name, t becomes Nothing and the lookup throws.
        Dim t As Type = f.GetType()
        While t.GetField("_" & nume, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly) Is Nothing
            t = t.BaseType
        End While
        ' Unlike a search of the form's top-level ToolStrip items, reading the field also reaches
        ' menu items nested in drop-downs, such as the save and open entries.
        Return CType(t.GetField("_" & nume, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).GetValue(f), ToolStripItem)
    End Function

    ''' <summary>Saves the register and exports it, then empties it, opens and appends the file: every row twice.</summary>
    Private Shared Sub FisierSiExport(ByVal f As Form, ByVal ext As String, ByVal titlu As String, ByVal text As String)
        Dim fisier = UI.TempFile(ext), html = UI.TempFile("html"), txt = UI.TempFile("txt")
        Dim lv = CType(f.Controls("ListView1"), ListView)
        ' The count before saving is kept so the append can be checked as exactly double.
        Dim n0 = lv.Items.Count
        UI.ChooseFile(fisier)
        Buton(f, "SalveazãToolStripMenuItem").PerformClick()
        UI.ChooseFile(html)
        Buton(f, "SalveazãCaToolStripMenuItem").PerformClick()
        UI.ChooseFile(txt)
        Buton(f, "SalveazãCaToolStripMenuItem").PerformClick()
        UI.Answer("Yes")
        Buton(f, "ToolStripButton2").PerformClick()
        Assert.Equal(0, lv.Items.Count)
        ' A first Open click runs inside UI.RefusesForeignTypes before the saved file is chosen.
        ' The open after it then reads the register's own file.
        UI.RefusesForeignTypes(Sub() Buton(f, "DeschideToolStripMenuItem").PerformClick())
        UI.ChooseFile(fisier)
        Buton(f, "DeschideToolStripMenuItem").PerformClick()
        UI.ChooseFile(fisier)
        Buton(f, "AdaugaToolStripMenuItem").PerformClick()
        ' Open restores n0 rows and Append adds them again, giving 2 * n0.
        Assert.Equal(2 * n0, lv.Items.Count)
        ' The HTML export must contain the register's title, and the text export a known data
        ' value.
        Assert.Contains(titlu, File.ReadAllText(html))
        Assert.Contains(text, File.ReadAllText(txt))
    End Sub

    ''' <summary>Closing asks first; answering No keeps the register open.</summary>
    Private Shared Sub IntreabaLaInchidere(ByVal f As Form, ByVal text As String)
        ' The No answer is set before Close raises the prompt.
        Dim r = UI.Answer("No")
        f.Close()
        Assert.Contains(text, r.Mesaj)
        ' Cancelling the close leaves the form undisposed, so the caller can keep using it.
        Assert.False(f.IsDisposed)
    End Sub

    Private Shared Function Taburi(ByVal s As Form) As String()
        ' Returns the tab captions of a Stat form. The TabControl is found by name because s is
        ' typed only as Form.
        Return CType(s.Controls("TabControl1"), TabControl).TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray()
    End Function

    ''' <summary>Chart print (one page) and the Options tab that the Stat form's "Optiuni" opens.</summary>
    Private Shared Sub GraficSiOptiuni(ByVal s As Form, ByVal tab As Integer)
        Dim tipar = Buton(s, "ToolStripButton2"), optiuni = Buton(s, "ToolStripButton5")
        ' These start values come from no real dialog, so a dialog that never shows fails the
        ' assertions.
        Dim pagini = 0, ales = -1
        UI.Open(Of frmStatTip)(Sub() tipar.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
        Assert.Equal(1, pagini)
        ' The tab that Options opens on depends on the chart. The callers pass 2 for histograms
        ' and 3 for pies.
        UI.Open(Of frmOptiuni)(Sub() optiuni.PerformClick(), Sub(o) ales = o.TabControl1.SelectedIndex)
        Assert.Equal(tab, ales)
    End Sub

#Region "Tabel centralizator de propuneri"
    Private Shared Sub Propuneri(ByVal f As frmProp)
        ' Adds two rows through frmAddProp. Columns 1 and 5 are dates, and column 3 is the text
        ' that the modification and search tests use.
        UI.AddRows(Of frmAddProp)(f.ToolStripButton6, {"1", "05/03/2007", "Rafturi noi", "Ion Pop", "Aprobatã", "20/03/2007"},
                                  {"2", "10/01/2008", "Instruire Excel", "Ana Ionescu", "În analizã", "15/02/2009"})
    End Sub

    <Fact>
    Public Sub PropRecords()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmProp)(Function(m) m.Button28,
                                        Sub(f)
                                            Propuneri(f)
                                            ' Both date columns come back as dd/MM/yyyy text.
                                            Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                                            Assert.Equal("20/03/2007,15/02/2009", UI.Texts(f.ListView1, 5))
                                            f.ListView1.Items(1).Selected = True
                                            ' frmModProp loads row 2: TextBox3 shows column 2, and
                                            ' TextBox4 edits column 3.
                                            UI.Open(Of frmModProp)(Sub() f.ToolStripButton7.PerformClick(),
                                                                   Sub(d)
                                                                       Assert.Equal("Instruire Excel", d.TextBox3.Text)
                                                                       d.TextBox4.Text = "Dan Popa"
                                                                       d.Button2.PerformClick()
                                                                   End Sub)
                                            Assert.Equal("Ion Pop,Dan Popa", UI.Texts(f.ListView1, 3))
                                            ' The modification leaves row 2's second date column
                                            ' as it was.
                                            Assert.Equal("15/02/2009", f.ListView1.Items(1).SubItems(5).Text)
                                            ' ToolStripButton9 moves the still-selected row 2 up.
                                            f.ToolStripButton9.PerformClick()
                                            Assert.Equal("2,1", UI.Texts(f.ListView1))
                                            ' One click on column 5 sorts ascending by that date,
                                            ' which brings row 1 back to the top.
                                            RegConTests.ClickColumn(f.ListView1, 5)
                                            Assert.Equal("1,2", UI.Texts(f.ListView1))
                                            f.ListView1.Items(1).Selected = True
                                            Dim r = UI.Answer("Yes")
                                            f.ToolStripButton8.PerformClick()
                                            ' The prompt names the proposal by its number, here
                                            ' row 2, which sits at index 1.
                                            Assert.Contains("propunerea nr. 2", r.Mesaj)
                                            Assert.Equal("1", UI.Texts(f.ListView1))
                                            IntreabaLaInchidere(f, "închideti tabelul centralizator cu propuneri")
                                        End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub PropFileStatisticsPrintSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmProp)(Function(m) m.Button28,
                                        Sub(f)
                                            Propuneri(f)
                                            ' After this call every row appears twice, and the
                                            ' search counts below depend on that.
                                            FisierSiExport(f, "tcp", "Tabel centralizator cu propuneri", "Instruire Excel")
                                            UI.Open(Of frmPropStat)(Sub() f.HistogramaToolStripMenuItem.PerformClick(),
                                                                    Sub(s)
                                                                        ' Rows in two years give two tabs.
                                                                        Assert.Equal({"2007", "2008"}, Taburi(s))
                                                                        GraficSiOptiuni(s, 2)
                                                                    End Sub)
                                            UI.Open(Of frmPropStat)(Sub() f.PieToolStripMenuItem.PerformClick(), Sub(s) GraficSiOptiuni(s, 3))
                                            Dim pagini = 0
                                            Dim anul As String = Nothing, aprobat As String = Nothing
                                            ' frmPropTipOpt collects print options first. Its
                                            ' TextBox2 and TextBox4 reach frmTiparire as sAnul and
                                            ' sAprobat, and its Button2 opens the preview.
                                            UI.Open(Of frmPropTipOpt)(Sub() f.ToolStripButton11.PerformClick(),
                                                                      Sub(o)
                                                                          o.TextBox2.Text = "2008"
                                                                          o.TextBox4.Text = "Director"
                                                                          UI.Open(Of isoAssist.frmTiparire)(Sub() o.Button2.PerformClick(),
                                                                                                            Sub(p)
                                                                                                                pagini = UI.Pages(p.PrintDocument1).Length
                                                                                                                anul = p.sAnul
                                                                                                                aprobat = p.sAprobat
                                                                                                            End Sub)
                                                                      End Sub)
                                            Assert.Equal(1, pagini)
                                            Assert.Equal("2008", anul)
                                            Assert.Equal("Director", aprobat)
                                            UI.Open(Of frmPropCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                     Sub(c)
                                                                         ' TextBox8 filters by a year that only row 2's
                                                                         ' second date holds, so both copies of row 2 match.
                                                                         c.TextBox8.Text = "2009"
                                                                         c.Button1.PerformClick()
                                                                         Assert.Equal("2,2", UI.Texts(c.ListView1))
                                                                         ' After Button2 clears the filters, the lower-case
                                                                         ' fragment matches only row 1's two copies. This
                                                                         ' window starts from Propuneri's data alone, so the
                                                                         ' name changed in PropRecords is not present here.
                                                                         c.Button2.PerformClick()
                                                                         c.TextBox6.Text = "pop"
                                                                         c.Button1.PerformClick()
                                                                         Assert.Equal("1,1", UI.Texts(c.ListView1))
                                                                     End Sub)
                                        End Sub)
               End Sub)
    End Sub
#End Region

#Region "Lista contractelor de service"
    Private Shared Sub Contracte(ByVal f As frmLstCS)
        ' Column 1 holds month/year text; column 4 holds a full date.
        UI.AddRows(Of frmAddLstCS)(f.ToolStripButton6, {"1", "12/2007", "Service SRL", "Copiator", "31/12/2008", "S-77", "-"},
                                   {"2", "3/2008", "Frig SA", "Climatizare", "30/06/2009", "F-12", "anual"})
    End Sub

    <Fact>
    Public Sub LstCSRecordsAndFile()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmLstCS)(Function(m) m.Button48,
                                         Sub(f)
                                             Contracte(f)
                                             Assert.Equal("31/12/2008,30/06/2009", UI.Texts(f.ListView1, 4))
                                             f.ListView1.Items(0).Selected = True
                                             ' frmModLstCS loads row 1: Campuri(4) is a
                                             ' DateTimePicker showing its date, and Campuri(3)
                                             ' gets the new text.
                                             UI.Open(Of frmModLstCS)(Sub() f.ToolStripButton7.PerformClick(),
                                                                     Sub(d)
                                                                         Assert.Equal("31/12/2008", CType(d.Campuri(4), DateTimePicker).Text)
                                                                         d.Campuri(3).Text = "Imprimantã"
                                                                         d.Button2.PerformClick()
                                                                     End Sub)
                                             Assert.Equal("Imprimantã,Climatizare", UI.Texts(f.ListView1, 3))
                                             ' ToolStripButton10 moves the selected row 1 down.
                                             f.ToolStripButton10.PerformClick()
                                             Assert.Equal("2,1", UI.Texts(f.ListView1))
                                             ' Column 2 is text. The first click sorts ascending,
                                             ' which leaves row 2 first because its text sorts
                                             ' lower. The second click reverses the order to 1,2.
                                             RegConTests.ClickColumn(f.ListView1, 2)
                                             Assert.Equal("2,1", UI.Texts(f.ListView1))
                                             RegConTests.ClickColumn(f.ListView1, 2)
                                             Assert.Equal("1,2", UI.Texts(f.ListView1))
                                             FisierSiExport(f, "lcs", "Lista contractelor de service", "Frig SA")
                                             ' the rows read back take their place in the sorted list
                                             Assert.Equal("1,1,2,2", UI.Texts(f.ListView1))
                                             ' Index 3 is the second copy of row 2. The prompt
                                             ' names the contract by its column 1 value.
                                             f.ListView1.Items(3).Selected = True
                                             Dim r = UI.Answer("Yes")
                                             f.ToolStripButton8.PerformClick()
                                             Assert.Contains("contractul de service 3/2008", r.Mesaj)
                                             Assert.Equal("1,1,2", UI.Texts(f.ListView1))
                                             IntreabaLaInchidere(f, "închideti lista contractelor de service")
                                         End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub LstCSPrintAndSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmLstCS)(Function(m) m.Button48,
                                         Sub(f)
                                             Contracte(f)
                                             Dim pagini = 0
                                             Dim elaborat As String = Nothing
                                             ' frmLstCSTipOpt's TextBox3 reaches frmTiparire as
                                             ' sElaborat.
                                             UI.Open(Of frmLstCSTipOpt)(Sub() f.ToolStripButton11.PerformClick(),
                                                                        Sub(o)
                                                                            o.TextBox3.Text = "Ion Pop"
                                                                            UI.Open(Of isoAssist.frmTiparire)(Sub() o.Button2.PerformClick(),
                                                                                                              Sub(p)
                                                                                                                  pagini = UI.Pages(p.PrintDocument1).Length
                                                                                                                  elaborat = p.sElaborat
                                                                                                              End Sub)
                                                                        End Sub)
                                             Assert.Equal(1, pagini)
                                             Assert.Equal("Ion Pop", elaborat)
                                             UI.Open(Of frmLstCSCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                       Sub(c)
                                                                           ' A year in entry 2 of column 4's filter group keeps
                                                                           ' only row 2. After Button2 clears, a lower-case
                                                                           ' fragment in column 3's group keeps only row 1.
                                                                           c.Filtre(4)(2).Text = "2009"
                                                                           c.Button1.PerformClick()
                                                                           Assert.Equal("2", UI.Texts(c.ListView1))
                                                                           c.Button2.PerformClick()
                                                                           c.Filtre(3)(0).Text = "copiator"
                                                                           c.Button1.PerformClick()
                                                                           Assert.Equal("1", UI.Texts(c.ListView1))
                                                                           ' Button3 exports the found rows in the register's
                                                                           ' own file type.
                                                                           Dim fisier = UI.TempFile("lcs")
                                                                           UI.ChooseFile(fisier)
                                                                           c.Button3.PerformClick()
                                                                           Assert.True(File.Exists(fisier))
                                                                       End Sub)
                                         End Sub)
               End Sub)
    End Sub
#End Region

#Region "Fisele personale"
    ''' <summary>
    ''' Rows and cells are addressed by index, so g must already have at least as many rows as
    ''' randuri holds. Cells beyond the given values keep what they had.
    ''' </summary>
    Private Shared Sub Grila(ByVal g As DataGridView, ByVal ParamArray randuri As String()())
        For i = 0 To randuri.Length - 1
            For j = 0 To randuri(i).Length - 1
                g.Rows(i).Cells(j).Value = randuri(i)(j)
            Next
        Next
    End Sub

    Private Shared Sub AdaugaFisa(ByVal f As frmFP, ByVal nume As String, ByVal nastere As String, ByVal flotant As Boolean)
        ' flotant only decides RadioButton2, which later sets the prefix of column 4. Every other
        ' field is filled the same way in both calls.
        UI.Open(Of frmAddFP)(Sub() f.ToolStripButton6.PerformClick(),
                             Sub(d)
                                 d.TextBox1.Text = nume
                                 d.TextBox2.Text = "Ion"
                                 d.DateTimePicker1.Value = Date.ParseExact(nastere, "dd/MM/yyyy", Nothing)
                                 d.TextBox3.Text = "Iasi"
                                 d.RadioButton2.Checked = flotant
                                 d.TextBox4.Text = "Str. Florilor 1"
                                 d.TextBox5.Text = "MX"
                                 d.TextBox6.Text = "123456"
                                 d.TextBox7.Text = "SPCLEP Iasi"
                                 d.DateTimePicker2.Value = New Date(2005, 2, 1)
                                 d.RadioButton3.Checked = True
                                 d.CheckBox1.Checked = True
                                 d.TextBox8.Text = "B"
                                 d.TextBox9.Text = "2001"
                                 ' Each grid is packed into a single list column;
                                 ' FPRecordsPackTheFieldsThatThePrintReads shows the resulting
                                 ' text.
                                 Grila(d.DataGridView1, {"Univ. Tehnicã", "Inginer", "1998", ""}, {"Cursuri ISO", "Certificat", "2004", ""})
                                 Grila(d.DataGridView2, {"Proiectare", "24"})
                                 Grila(d.DataGridView3, {"Englezã", "FB", "B", "FB"})
                                 Grila(d.DataGridView4, {"Office", "B"})
                                 d.TextBox11.Text = "Ana Ionescu, resurse umane"
                                 d.DateTimePicker3.Value = New Date(2008, 1, 10)
                                 d.Button2.PerformClick()
                             End Sub)
    End Sub

    <Fact>
    Public Sub FPRecordsPackTheFieldsThatThePrintReads()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFP)(Function(m) m.Button27,
                                      Sub(f)
                                          ' Accepting the empty dialog is refused with a message
                                          ' about the name, and no row is added.
                                          UI.Open(Of frmAddFP)(Sub() f.ToolStripButton6.PerformClick(),
                                                               Sub(d)
                                                                   Dim r = UI.Answer("OK")
                                                                   d.Button2.PerformClick()
                                                                   Assert.Contains("numele", r.Mesaj)
                                                               End Sub)
                                          Assert.Equal(0, f.ListView1.Items.Count)
                                          AdaugaFisa(f, "Popescu", "07/09/1975", False)
                                          AdaugaFisa(f, "Avram", "01/02/1980", True)
                                          ' These are all sub-item texts of the first record, in
                                          ' column order.
                                          Dim v = f.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
                                          ' Worked packing: column 4 prefixes the address with the
                                          ' RadioButton2 state. Column 5 joins three text boxes
                                          ' and the issue date with |. Column 7 joins CheckBox1's
                                          ' state with TextBox8 and TextBox9. Grid 1 rows become
                                          ' number|cells, with | after each cell, so an empty cell
                                          ' gives ||. Grid 3 is packed without row numbers.
                                          Assert.Equal({"Popescu", "Ion", "07/09/1975", "Iasi", "Stabil: Str. Florilor 1", "MX|123456|SPCLEP Iasi|01/02/2005",
                                                        "Cãsãtorit(ã)", "Da|B|2001", "1|Univ. Tehnicã|Inginer|1998||2|Cursuri ISO|Certificat|2004||",
                                                        "1|Proiectare|24|", "Englezã|FB|B|FB|", "1|Office|B|", "", "Ana Ionescu, resurse umane", "10/01/2008"}, v)
                                          Assert.Equal("Flotant: Str. Florilor 1", f.ListView1.Items(1).SubItems(4).Text)
                                          f.ListView1.Items(1).Selected = True
                                          UI.Open(Of frmModFP)(Sub() f.ToolStripButton7.PerformClick(),
                                                               Sub(d)
                                                                   ' frmModFP unpacks the second record back into its
                                                                   ' controls: radio states, the address without its
                                                                   ' prefix, the document fields and the grid cells.
                                                                   Assert.True(d.RadioButton2.Checked And d.RadioButton3.Checked And d.CheckBox1.Checked)
                                                                   Assert.Equal("Str. Florilor 1", d.TextBox4.Text)
                                                                   Assert.Equal("SPCLEP Iasi", d.TextBox7.Text)
                                                                   Assert.Equal("Cursuri ISO", d.DataGridView1.Rows(1).Cells(0).Value)
                                                                   Assert.Equal("FB", d.DataGridView3.Rows(0).Cells(3).Value)
                                                                   d.CheckBox1.Checked = False
                                                                   d.RadioButton4.Checked = True
                                                                   ' Blanking every cell of grid 1's first row drops
                                                                   ' that row from the packed text. The row that stays
                                                                   ' is renumbered, so 2|Cursuri ISO... becomes
                                                                   ' 1|Cursuri ISO....
                                                                   d.DataGridView1.Rows(0).Cells(0).Value = ""
                                                                   d.DataGridView1.Rows(0).Cells(1).Value = ""
                                                                   d.DataGridView1.Rows(0).Cells(2).Value = ""
                                                                   d.Button2.PerformClick()
                                                               End Sub)
                                          With f.ListView1.Items(1)
                                              Assert.Equal("01/02/1980", .SubItems(2).Text)
                                              Assert.Equal("Flotant: Str. Florilor 1", .SubItems(4).Text)
                                              ' With CheckBox1 unchecked, column 7 holds only Nu,
                                              ' without the values of TextBox8 and TextBox9.
                                              ' RadioButton4 gives the other text in column 6.
                                              Assert.Equal("Necãsãtorit(ã)", .SubItems(6).Text)
                                              Assert.Equal("Nu", .SubItems(7).Text)
                                              Assert.Equal("1|Cursuri ISO|Certificat|2004||", .SubItems(8).Text)
                                              Assert.Equal("Englezã|FB|B|FB|", .SubItems(10).Text)
                                          End With
                                          ' ToolStripButton9 moves the selected second record up.
                                          f.ToolStripButton9.PerformClick()
                                          Assert.Equal("Avram,Popescu", UI.Texts(f.ListView1))
                                          ' Column 2 holds the birth date, and one click sorts
                                          ' ascending, so the earlier birth date comes first.
                                          RegConTests.ClickColumn(f.ListView1, 2)
                                          Assert.Equal("Popescu,Avram", UI.Texts(f.ListView1))
                                          f.ListView1.Items(0).Selected = True
                                          Dim r2 = UI.Answer("Yes")
                                          f.ToolStripButton8.PerformClick()
                                          ' The prompt names the record by surname, then first
                                          ' name.
                                          Assert.Contains("fisa personalã a lui Popescu Ion", r2.Mesaj)
                                          Assert.Equal("Avram", UI.Texts(f.ListView1))
                                          IntreabaLaInchidere(f, "închideti fisele personale")
                                      End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FPFilePrintAndSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFP)(Function(m) m.Button27,
                                      Sub(f)
                                          AdaugaFisa(f, "Popescu", "07/09/1975", False)
                                          AdaugaFisa(f, "Avram", "01/02/1980", True)
                                          ' The two records are saved, exported, read back and
                                          ' appended, leaving four rows.
                                          FisierSiExport(f, "lfp", "Fise personale", "Avram")
                                          ' Index 3 is the appended copy of the second record. Its
                                          ' packed grid 2 column comes through the file round trip
                                          ' intact.
                                          Assert.Equal("1|Proiectare|24|", f.ListView1.Items(3).SubItems(9).Text)
                                          Dim pagini = 0
                                          UI.Open(Of frmFPTip)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                          ' frmFPTip prints one page per record: four rows give
                                          ' four pages.
                                          Assert.Equal(4, pagini)
                                          UI.Open(Of frmFPCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                 Sub(c)
                                                                     ' A year in entry 2 of the birth-date filter group
                                                                     ' keeps both copies of the second record.
                                                                     c.Filtre(2)(2).Text = "1980"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("Avram,Avram", UI.Texts(c.ListView1))
                                                                     c.Button2.PerformClick()
                                                                     ' Filters combine. flotant matches only the second
                                                                     ' record's address and pop only the first record's
                                                                     ' surname, so no row passes both.
                                                                     c.Filtre(4)(0).Text = "flotant"
                                                                     c.Filtre(0)(0).Text = "pop"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal(0, c.ListView1.Items.Count)
                                                                 End Sub)
                                      End Sub)
               End Sub)
    End Sub
#End Region

#Region "Fisele instruirii"
    Private Shared Sub AdaugaInstruire(ByVal f As frmFIns, ByVal nr As String, ByVal data As String, ByVal ParamArray participanti As String()())
        UI.Open(Of frmAddFIns)(Sub() f.ToolStripButton6.PerformClick(),
                               Sub(d)
                                   ' The Add dialog proposes the list count plus one as the
                                   ' number, which the test checks before overwriting it.
                                   Assert.Equal(CStr(f.ListView1.Items.Count + 1), d.TextBox1.Text)
                                   d.TextBox1.Text = nr
                                   d.DateTimePicker1.Value = Date.ParseExact(data, "dd/MM/yyyy", Nothing)
                                   d.TextBox3.Text = "Calitate"
                                   d.TextBox4.Text = "Tema " & nr
                                   d.TextBox7.Text = "Ion Pop"
                                   ' Each participant goes through frmAddPartIns_A from Button1. A
                                   ' leading Nothing keeps the participant number that dialog
                                   ' proposes.
                                   For Each p In participanti
                                       Rand(Of frmAddPartIns_A)(d.Button1, p)
                                   Next
                                   ' Button7 accepts the whole record and packs its participants
                                   ' into column 7.
                                   d.Button7.PerformClick()
                               End Sub)
    End Sub

    <Fact>
    Public Sub FInsRecordsWithTheirParticipants()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFIns)(Function(m) m.Button26,
                                        Sub(f)
                                            Assert.Equal("Fisele instruirii", f.Text)
                                            Assert.Equal(10, f.ListView1.Columns.Count)
                                            AdaugaInstruire(f, "1", "05/03/2007", {Nothing, "Dan Popa", "Inginer", "Admis"}, {Nothing, "Ana Ionescu", "Tehnician", "Admis"})
                                            AdaugaInstruire(f, "2", "10/01/2008", {Nothing, "Ion Vasile", "Operator", "Respins"})
                                            Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                                            ' Worked: each participant packs as
                                            ' number|name|function|result|, in list order.
                                            Assert.Equal("1|Dan Popa|Inginer|Admis|2|Ana Ionescu|Tehnician|Admis|", f.ListView1.Items(0).SubItems(7).Text)
                                            f.ListView1.Items(0).Selected = True
                                            UI.Open(Of frmModFIns)(Sub() f.ToolStripButton7.PerformClick(),
                                                                   Sub(d)
                                                                       Assert.Equal("Tema 1", d.TextBox4.Text)
                                                                       Assert.Equal("Dan Popa,Ana Ionescu", UI.Texts(d.ListView1, 1))
                                                                       d.ListView1.Items(1).Selected = True
                                                                       ' Only the last field is given, so participant 2
                                                                       ' keeps its other loaded values. A third participant
                                                                       ' is then added through frmAddPartIns_M.
                                                                       Rand(Of frmModPartIns_M)(d.Button2, Nothing, Nothing, Nothing, "Respins")
                                                                       Rand(Of frmAddPartIns_M)(d.Button1, Nothing, "Radu Ene", "Sofer", "Admis")
                                                                       ' Number 2 belongs to the other record and is
                                                                       ' refused. Number 3 is free and is accepted,
                                                                       ' renumbering this record only.
                                                                       d.TextBox1.Text = "2"
                                                                       Dim r = UI.Answer("OK")
                                                                       d.Button7.PerformClick()
                                                                       Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                                       d.TextBox1.Text = "3"
                                                                       d.Button7.PerformClick()
                                                                   End Sub)
                                            Assert.Equal("3,2", UI.Texts(f.ListView1))
                                            ' The packed column keeps participant 2 with its new
                                            ' result and appends participant 3. The record's date
                                            ' is unchanged.
                                            Assert.Equal("1|Dan Popa|Inginer|Admis|2|Ana Ionescu|Tehnician|Respins|3|Radu Ene|Sofer|Admis|", f.ListView1.Items(0).SubItems(7).Text)
                                            Assert.Equal("05/03/2007", f.ListView1.Items(0).SubItems(1).Text)
                                            ' The edited record is still selected, so
                                            ' ToolStripButton10 moves it down.
                                            f.ToolStripButton10.PerformClick()
                                            Assert.Equal("2,3", UI.Texts(f.ListView1))
                                            ' One click on the date column sorts ascending, which
                                            ' puts record 3 first because its date is earlier.
                                            RegConTests.ClickColumn(f.ListView1, 1)
                                            Assert.Equal("3,2", UI.Texts(f.ListView1))
                                            ' Record 3 is still the selection, so it is the one
                                            ' deleted.
                                            UI.Answer("Yes")
                                            f.ToolStripButton8.PerformClick()
                                            Assert.Equal("2", UI.Texts(f.ListView1))
                                            IntreabaLaInchidere(f, "închideti fereastra ""Fisele instruirii""")
                                        End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FInsParticipantListChecksItsLimitAndSelection()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFIns)(Function(m) m.Button26,
                                        Sub(f)
                                            UI.Open(Of frmAddFIns)(Sub() f.ToolStripButton6.PerformClick(),
                                                                   Sub(d)
                                                                       ' Accepting with an empty participant list is
                                                                       ' refused with a message.
                                                                       Dim r = UI.Answer("OK")
                                                                       d.Button2.PerformClick()
                                                                       Assert.Contains("Lista este goalã", r.Mesaj)
                                                                       ' Seventeen entries go straight into the dialog's
                                                                       ' list, bypassing the add dialog, to reach the
                                                                       ' limit.
                                                                       For i = 1 To 17
                                                                           d.ListView1.Items.Add(New ListViewItem({CStr(i), "P" & i, "F", "Admis"}))
                                                                       Next
                                                                       d.ListView1.Items(16).Selected = True
                                                                       ' Modifying the selected 17th entry opens
                                                                       ' frmModPartIns_A with that entry's fields loaded.
                                                                       UI.Open(Of frmModPartIns_A)(Sub() d.Button2.PerformClick(),
                                                                                                   Sub(p)
                                                                                                       Assert.Equal("P17", p.Campuri(1).Text)
                                                                                                       p.Campuri(1).Text = "Ilie Ene"
                                                                                                       p.Button2.PerformClick()
                                                                                                   End Sub)
                                                                       ' With 17 entries in the list, adding another is
                                                                       ' refused with a message naming the limit.
                                                                       r = UI.Answer("OK")
                                                                       d.Button1.PerformClick()
                                                                       Assert.Contains("maxim 17 participanti", r.Mesaj)
                                                                       d.Button7.PerformClick()
                                                                   End Sub)
                                            ' Despacheteaza, reading 4 fields per group, gets all
                                            ' 17 participants back from the packed column, the
                                            ' renamed one among them.
                                            Assert.Equal(17, Despacheteaza(f.ListView1.Items(0).SubItems(7).Text, 4).Count)
                                            Assert.Contains("|Ilie Ene|", f.ListView1.Items(0).SubItems(7).Text)
                                        End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FInsFileStatisticsPrintSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFIns)(Function(m) m.Button26,
                                        Sub(f)
                                            AdaugaInstruire(f, "1", "05/03/2007", {Nothing, "Dan Popa", "Inginer", "Admis"})
                                            AdaugaInstruire(f, "2", "10/01/2008", {Nothing, "Ana Ionescu", "Tehnician", "Admis"})
                                            FisierSiExport(f, "fin", "Fisele instruirii", "Ana Ionescu")
                                            UI.Open(Of frmFInsStat)(Sub() f.PieToolStripMenuItem.PerformClick(),
                                                                    Sub(s)
                                                                        Assert.Equal({"2007", "2008"}, Taburi(s))
                                                                        GraficSiOptiuni(s, 3)
                                                                    End Sub)
                                            UI.Open(Of frmFInsStat)(Sub() f.HistogramaToolStripMenuItem.PerformClick(), Sub(s) GraficSiOptiuni(s, 2))
                                            Dim pagini = 0
                                            Dim text As String = Nothing
                                            ' With no row selected, the print covers all four
                                            ' records at one page each. Selecting a row narrows it
                                            ' to that record.
                                            UI.Open(Of isoAssist.frmTiparire)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                            Assert.Equal(4, pagini)
                                            f.ListView1.Items(1).Selected = True
                                            UI.Open(Of isoAssist.frmTiparire)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                            Assert.Equal(1, pagini)
                                            ' FiseDeTiparit renders column 7 for print as a header
                                            ' line joined by " | ", a line break, then each
                                            ' participant's fields joined the same way.
                                            Dim lv = FiseDeTiparit(f.ListView1, 7, {"Nr.", "Numele", "Functia", "Calificativ"})
                                            Assert.Equal("Nr. | Numele | Functia | Calificativ" & vbCrLf & "1 | Ana Ionescu | Tehnician | Admis", lv.Items(0).SubItems(7).Text)
                                            UI.Open(Of isoAssist.frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                           Sub(c)
                                                                               ' The participants filter and the date column's year
                                                                               ' filter combine and keep both copies of record 2.
                                                                               c.Filtre(7)(0).Text = "ana"
                                                                               c.Filtre(1)(2).Text = "2008"
                                                                               c.Button1.PerformClick()
                                                                               Assert.Equal("2,2", UI.Texts(c.ListView1))
                                                                           End Sub)
                                        End Sub)
               End Sub)
    End Sub
#End Region

#Region "Fisele de evidentã ale interventiilor"
    ''' <summary>
    ''' Each intervention goes through frmAddIntE_A from Button1. Button7 accepts and packs them
    ''' into column 5.
    ''' </summary>
    Private Shared Sub AdaugaFisaEIE(ByVal f As frmFisEIE, ByVal echipament As String, ByVal ParamArray interventii As String()())
        UI.Open(Of frmAddFisEIE)(Sub() f.ToolStripButton6.PerformClick(),
                                 Sub(d)
                                     d.TextBox2.Text = echipament
                                     d.TextBox3.Text = "EC-01"
                                     d.TextBox7.Text = "Ion Pop, mecanic"
                                     For Each i In interventii
                                         Rand(Of frmAddIntE_A)(d.Button1, i)
                                     Next
                                     d.Button7.PerformClick()
                                 End Sub)
    End Sub

    ''' <summary>
    ''' There are nine fields per intervention. The leading Nothing keeps the number the add dialog
    ''' proposes.
    ''' </summary>
    Private Shared ReadOnly Reparatie As String() = {Nothing, "05/03/2008", "Reparatie", "Schimbat curea", "Curea", "100", "Dan Popa", "06/03/2008", "Ana Ionescu"}

    <Fact>
    Public Sub FisEIERecordsWithTheirInterventions()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFisEIE)(Function(m) m.Button44,
                                          Sub(f)
                                              Assert.Equal(7, f.ListView1.Columns.Count)
                                              ' Unlike the other registers here, this one's
                                              ' ToolStripDropDownButton3 is not available.
                                              Assert.False(f.ToolStripDropDownButton3.Available)
                                              AdaugaFisaEIE(f, "Strung", Reparatie, {Nothing, "10/04/2008", "Revizie", "Ungere", "Ulei", "20", "Dan Popa", "", ""})
                                              ' A record with no interventions is accepted.
                                              AdaugaFisaEIE(f, "Freza")
                                              Assert.Equal("1,2", UI.Texts(f.ListView1))
                                              ' Worked: each intervention packs all nine fields
                                              ' with | after each. The second intervention's two
                                              ' empty trailing fields end it as Dan Popa|||.
                                              Assert.Equal("1|05/03/2008|Reparatie|Schimbat curea|Curea|100|Dan Popa|06/03/2008|Ana Ionescu|2|10/04/2008|Revizie|Ungere|Ulei|20|Dan Popa|||",
                                                           f.ListView1.Items(0).SubItems(5).Text)
                                              f.ListView1.Items(0).Selected = True
                                              UI.Open(Of frmModFisEIE)(Sub() f.ToolStripButton7.PerformClick(),
                                                                       Sub(d)
                                                                           Assert.Equal("Strung", d.TextBox2.Text)
                                                                           Assert.Equal("Reparatie,Revizie", UI.Texts(d.ListView1, 2))
                                                                           d.ListView1.Items(1).Selected = True
                                                                           ' Only field 5 of intervention 2 is given, so its
                                                                           ' other fields keep their loaded values.
                                                                           Rand(Of frmModIntE_M)(d.Button2, Nothing, Nothing, Nothing, Nothing, Nothing, "25")
                                                                           d.ListView1.Items(0).Selected = True
                                                                           ' Intervention 1 is deleted after a Yes.
                                                                           ' Intervention 2 keeps its number 2 afterwards, so
                                                                           ' the numbers here are not recomputed.
                                                                           UI.Answer("Yes")
                                                                           d.Button3.PerformClick()
                                                                           ' A third intervention is given only three fields,
                                                                           ' leaving six empty. Its packed text therefore ends
                                                                           ' with Verificare followed by seven bars.
                                                                           Rand(Of frmAddIntE_M)(d.Button1, "3", "01/05/2008", "Verificare")
                                                                           d.TextBox2.Text = "Strung CNC"
                                                                           d.Button7.PerformClick()
                                                                       End Sub)
                                              Assert.Equal("Strung CNC,Freza", UI.Texts(f.ListView1, 1))
                                              Assert.Equal("2|10/04/2008|Revizie|Ungere|Ulei|25|Dan Popa|||3|01/05/2008|Verificare|||||||", f.ListView1.Items(0).SubItems(5).Text)
                                              ' The edited record stays selected and moves down.
                                              f.ToolStripButton10.PerformClick()
                                              Assert.Equal("2,1", UI.Texts(f.ListView1))
                                              ' One click on the equipment column sorts ascending.
                                              ' 2,1 is already in ascending name order, so nothing
                                              ' moves.
                                              RegConTests.ClickColumn(f.ListView1, 1)
                                              Assert.Equal("2,1", UI.Texts(f.ListView1))
                                              ' The deleted row is record 1, which the selection
                                              ' still marks after the move and the sort.
                                              UI.Answer("Yes")
                                              f.ToolStripButton8.PerformClick()
                                              Assert.Equal("2", UI.Texts(f.ListView1))
                                              IntreabaLaInchidere(f, "închideti fereastra ""Fisele de evidentã")
                                          End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FisEIEInterventionListChecksItsLimit()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFisEIE)(Function(m) m.Button44,
                                          Sub(f)
                                              AdaugaFisaEIE(f, "Strung", Reparatie)
                                              f.ListView1.Items(0).Selected = True
                                              UI.Open(Of frmModFisEIE)(Sub() f.ToolStripButton7.PerformClick(),
                                                                       Sub(d)
                                                                           ' Seven more entries plus the one from Reparatie
                                                                           ' make eight, and the add button refuses a ninth.
                                                                           For i = 2 To 8
                                                                               d.ListView1.Items.Add(New ListViewItem({CStr(i), "01/01/2009", "T", "D", "M", "1", "R", "", ""}))
                                                                           Next
                                                                           Dim r = UI.Answer("OK")
                                                                           d.Button1.PerformClick()
                                                                           Assert.Contains("maxim 8 interventii", r.Mesaj)
                                                                           ' With no selection, modifying is refused with a
                                                                           ' message asking for one.
                                                                           d.ListView1.SelectedItems.Clear()
                                                                           r = UI.Answer("OK")
                                                                           d.Button2.PerformClick()
                                                                           Assert.Contains("Selectati o interventie", r.Mesaj)
                                                                           d.Button7.PerformClick()
                                                                       End Sub)
                                              ' Despacheteaza, reading 9 fields per group, gets
                                              ' all eight interventions back.
                                              Assert.Equal(8, Despacheteaza(f.ListView1.Items(0).SubItems(5).Text, 9).Count)
                                          End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FisEIEFilePrintSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFisEIE)(Function(m) m.Button44,
                                          Sub(f)
                                              AdaugaFisaEIE(f, "Strung", Reparatie)
                                              AdaugaFisaEIE(f, "Freza")
                                              ' Export and append leave four rows, and the print
                                              ' that follows gives one page per record.
                                              FisierSiExport(f, "fei", "Fisele de evidentã", "Schimbat curea")
                                              Dim pagini = 0
                                              UI.Open(Of isoAssist.frmTiparire)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                              Assert.Equal(4, pagini)
                                              UI.Open(Of isoAssist.frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                             Sub(c)
                                                                                 ' A lower-case fragment in the packed interventions
                                                                                 ' column matches both copies of record 1.
                                                                                 c.Filtre(5)(0).Text = "curea"
                                                                                 c.Button1.PerformClick()
                                                                                 Assert.Equal("1,1", UI.Texts(c.ListView1))
                                                                             End Sub)
                                          End Sub)
               End Sub)
    End Sub
#End Region
End Class
