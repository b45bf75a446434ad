Imports System.Reflection

''' <summary>
''' Panel 7.2 (relatia cu clientii) through frmMain: Registru cereri de ofertã primite (Button4),
''' Registru oferte transmise (Button5), Registru comenzi de la clienti (Button3) and Fisele de
''' analizã a cerintelor clientilor (Button7).
''' </summary>
Public Class Panel72Tests

    ''' <summary>
    ''' Each sample row holds the list's columns in order: index 0 is the current number and index 1
    ''' the date as dd/MM/yyyy. Row 1 falls in 2007 and row 2 in January 2008. That gives Statistici
    ''' its two year tabs, lets a year search find exactly one row, and gives Pagini31 a template
    ''' whose number it overwrites.
    ''' </summary>
    Private Shared ReadOnly Cerere1 As String() = {"1", "05/03/2007", "12 / 01.03.2007", "Tevi", "Ion Pop", "-"}
    Private Shared ReadOnly Cerere2 As String() = {"2", "10/01/2008", "7 / 09.01.2008", "Profile", "Ana Rus", "urgent"}
    ''' <summary>
    ''' Offer rows have seven fields, matching the seven fields the Add dialog shows. Index 2 is the
    ''' client, which the sort and the search use, and index 5 is the person the Modify dialog
    ''' changes.
    ''' </summary>
    Private Shared ReadOnly Oferta1 As String() = {"1", "05/03/2007", "SC Alfa", "Tevi", "Director", "Ion Pop", "-"}
    Private Shared ReadOnly Oferta2 As String() = {"2", "10/01/2008", "SC Beta", "Profile", "Director", "Ana Rus", "urgent"}
    ''' <summary>
    ''' Index 2 holds "Nr. / data comandã", so FisierSiExport looks for row 2's "C7 / 09.01.2008" in
    ''' both exports, and index 3 is the client column the search filters on.
    ''' </summary>
    Private Shared ReadOnly Comanda1 As String() = {"1", "05/03/2007", "C12 / 01.03.2007", "SC Alfa", "Tevi", "-"}
    Private Shared ReadOnly Comanda2 As String() = {"2", "10/01/2008", "C7 / 09.01.2008", "SC Beta", "Profile", "urgent"}
    ''' <summary>
    ''' Eight fields, one per column of frmFisACC's list; index 6 is the conclusion text that both
    ''' the export check and the "termen" search rely on.
    ''' </summary>
    Private Shared ReadOnly Fisa1 As String() = {"1", "05/03/2007", "SC Alfa", "C12", "Tevi", "STAS", "Se poate livra", "Ion Pop"}
    Private Shared ReadOnly Fisa2 As String() = {"2", "10/01/2008", "SC Beta", "C7", "Profile", "SR EN", "Termen prea scurt", "Ana Rus"}

#Region "Helpers"
    ''' <summary>A control of a register (Friend, on the form or on the shape it inherits).</summary>
    Private Shared Function Ctl(Of T)(ByVal f As Form, ByVal nume As String) As T
        ' The property is looked up by name on the form's runtime type with only Instance and
        ' NonPublic. A Friend control therefore matches, while a public or missing name gives
        ' Nothing and the GetValue call fails. CType then throws if the control is not a T.
        Return CType(f.GetType().GetProperty(nume, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), T)
    End Function

    Private Shared Sub Clic(ByVal f As Form, ByVal nume As String)
        ' Menu items and tool strip buttons both derive from ToolStripItem, so one helper clicks
        ' either kind by name.
        Ctl(Of ToolStripItem)(f, nume).PerformClick()
    End Sub

    Private Shared Function Lista(ByVal f As Form) As ListView
        ' Every register in this panel names its list ListView1, which lets the shared helpers
        ' work on forms that share no type.
        Return Ctl(Of ListView)(f, "ListView1")
    End Function

    ''' <summary>Saves in the register's own file type, exports HTML and TXT, then New, Open and Append.</summary>
    Private Shared Sub FisierSiExport(ByVal f As Form, ByVal ext As String, ByVal text As String)
        ' The register file takes the extension it is given, so the Open dialog's filter check
        ' below and the file saved here agree. The two export files take html and txt.
        Dim fisier = UI.TempFile(ext), html = UI.TempFile("html"), txt = UI.TempFile("txt")
        ' The path is handed to UI.ChooseFile before each click that shows a file dialog, so the
        ' order ChooseFile then Clic must be kept for every save and open.
        UI.ChooseFile(fisier)
        Clic(f, "SalveazãToolStripMenuItem")
        UI.ChooseFile(html)
        ' Save As runs twice: once with the .html path and once with the .txt path. The chosen
        ' extension is the only thing that differs between the two exports.
        Clic(f, "SalveazãCaToolStripMenuItem")
        UI.ChooseFile(txt)
        Clic(f, "SalveazãCaToolStripMenuItem")
        ' The Yes answer is set up before ToolStripButton2 so that the question it raises is
        ' accepted; the list must then be empty.
        UI.Answer("Yes")
        Clic(f, "ToolStripButton2")
        Assert.Equal(0, Lista(f).Items.Count)
        ' An Open with a file of another type goes through UI.RefusesForeignTypes first, so the
        ' next Open is the one that loads the saved file.
        UI.RefusesForeignTypes(Sub() Clic(f, "DeschideToolStripMenuItem"))
        UI.ChooseFile(fisier)
        Clic(f, "DeschideToolStripMenuItem")
        UI.ChooseFile(fisier)
        ' Append reads the same file again after Open has loaded it, so the two saved rows appear
        ' twice: "1,2" becomes "1,2,1,2".
        Clic(f, "AdaugaToolStripMenuItem")
        Assert.Equal("1,2,1,2", UI.Texts(Lista(f)))
        ' The filter must list the register's own pattern, for example "*.rcp|" for the offer
        ' requests.
        Assert.Contains("*." & ext & "|", Ctl(Of OpenFileDialog)(f, "OpenFileDialog1").Filter)
        ' Both exported files must hold a text that only row 2 has, so an export that dropped the
        ' last row would fail here.
        Assert.Contains(text, File.ReadAllText(html))
        Assert.Contains(text, File.ReadAllText(txt))
    End Sub

    ''' <summary>
    ''' Histogram and pie of the two rows (2007, 2008) through the register's Stat form: one tab per
    ''' year, January 2008 counted, the chart printed on one page, Optiuni on the chart's colours.
    ''' </summary>
    Private Shared Sub Statistici(Of TStat As Form)(ByVal f As Form)
        ' Declared outside the lambdas so the print preview's page count can be written inside
        ' them and asserted after UI.Open returns.
        Dim pagini As Integer
        For Each tip In {"Histogramã", "Pie"}
            ' Holds the chart name as spelled on the Optiuni tab ("Histogramã" or "Pie"). The
            ' lambdas read this copy both to pick the menu item and to compare the selected tab.
            Dim optiuni As String = tip
            UI.Open(Of TStat)(Sub() Clic(f, If(optiuni = "Pie", "PieToolStripMenuItem", "HistogramaToolStripMenuItem")),
                              Sub(s)
                                  ' The Stat form is only known as a Form, so its TabControl is
                                  ' reached through Controls by name; it must show one tab per
                                  ' year of the rows, 2007 and 2008.
                                  Dim tc = CType(s.Controls("TabControl1"), TabControl)
                                  Assert.Equal({"2007", "2008"}, tc.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
                                  ' bGraphType is a shared flag that the Stat form leaves True for
                                  ' the histogram and False for the pie.
                                  Assert.Equal(optiuni <> "Pie", bGraphType)
                                  ' Only in histogram mode is the first entry of ContracteHistData
                                  ' checked; it must count 1, the single January 2008 row of the
                                  ' sample.
                                  If bGraphType Then Assert.Equal(1, CType(ContracteHistData(0), HistGraphData).Contracte)
                                  Dim bara = s.Controls.OfType(Of ToolStrip)().First()
                                  ' ToolStripButton2 on the chart's tool strip opens frmStatTip.
                                  ' The page count of its PrintDocument1 is captured for the
                                  ' assertion that follows.
                                  UI.Open(Of frmStatTip)(Sub() bara.Items("ToolStripButton2").PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                  Assert.Equal(1, pagini)
                                  ' ToolStripButton5 opens frmOptiuni, which must open on the tab
                                  ' named after the current chart, so each pass of the loop checks
                                  ' a different tab.
                                  UI.Open(Of frmOptiuni)(Sub() bara.Items("ToolStripButton5").PerformClick(),
                                                         Sub(o) Assert.Equal(optiuni, o.TabControl1.SelectedTab.Text))
                              End Sub)
        Next
        ' After both charts the register's ListBox1 lists the same two years as the tabs.
        Assert.Equal({"2007", "2008"}, Ctl(Of ListBox)(f, "ListBox1").Items.Cast(Of String).ToArray())
    End Sub

    ''' <summary>A table print of 31 rows takes one page, of 32 rows two.</summary>
    Private Shared Sub Pagini31(Of TTip As Form)(ByVal f As Form, ByVal rand As String())
        ' Rows are added one by one up to 32, but the print preview opens only at 31 and 32 rows,
        ' the two sides of the page break.
        For i = 1 To 32
            ' The template is cloned so the shared sample array is never changed; only the number
            ' differs between the added rows.
            Dim r = CType(rand.Clone(), String())
            r(0) = CStr(i)
            Lista(f).Items.Add(New ListViewItem(r))
            ' Below 31 rows nothing is printed; the loop only keeps filling the list.
            If i < 31 Then Continue For
            Dim pagini As Integer
            ' ToolStripButton11 opens the table print form. Its PrintDocument1 is read through Ctl
            ' because TTip is only constrained to Form.
            UI.Open(Of TTip)(Sub() Clic(f, "ToolStripButton11"), Sub(p) pagini = UI.Pages(Ctl(Of Printing.PrintDocument)(p, "PrintDocument1")).Length)
            ' i - 30 gives the expected count: 31 rows give 1 page and 32 rows give 2 pages.
            Assert.Equal(i - 30, pagini)
        Next
    End Sub

#End Region

#Region "Registru cereri de ofertã primite"
    ''' <summary>
    ''' Opens the offer-request register from frmMain's Button4 and hands the open form to body.
    ''' </summary>
    Private Shared Sub DeschideRegCOP(ByVal body As Action(Of frmRegCOP))
        UI.Open(Of frmRegCOP)(Sub() UI.ClickMain(Function(m) m.Button4), body)
    End Sub

    <Fact>
    Public Sub RegCOPRecordsThroughItsDialogs()
        UI.Run(Sub()
                   DeschideRegCOP(Sub(f)
                                      UI.AddRows(Of frmAddCOP)(f.ToolStripButton6, Cerere1, Cerere2)
                                      Assert.Equal("Tevi,Profile", UI.Texts(f.ListView1, 3))
                                      UI.Open(Of frmAddCOP)(Sub() f.ToolStripButton6.PerformClick(),
                                                            Sub(d)
                                                                Assert.Equal("Adaugã cerere de ofertã", d.Text)
                                                                ' With two rows present, the Add dialog proposes 3.
                                                                Assert.Equal("3", d.Campuri(0).Text)
                                                                ' An empty number is rejected with a message naming
                                                                ' "numãr curent". The dialog's message comes from
                                                                ' the answer set up just before Button2.
                                                                d.Campuri(0).Text = ""
                                                                Dim r = UI.Answer("OK")
                                                                d.Button2.PerformClick()
                                                                Assert.Contains("numãr curent", r.Mesaj)
                                                            End Sub)
                                      ' Row 2 (number 2, 2008) is selected so that Modify loads
                                      ' it.
                                      f.ListView1.Items(1).Selected = True
                                      UI.Open(Of frmModCOP)(Sub() f.ToolStripButton7.PerformClick(),
                                                            Sub(d)
                                                                ' The fifth label of the dialog's panel is "Primitã
                                                                ' de:", the caption of field index 4, the receiver.
                                                                Assert.Equal("Primitã de:", d.Panel1.Controls.OfType(Of Label)().ElementAt(4).Text)
                                                                Assert.Equal("10/01/2008", CType(d.Campuri(1), DateTimePicker).Text)
                                                                ' Number 1 belongs to the other row, so Modify must
                                                                ' refuse it. Number 3 is then accepted, making row 2
                                                                ' number 3 with receiver "Dan Ene".
                                                                d.Campuri(0).Text = "1"
                                                                Dim r = UI.Answer("OK")
                                                                d.Button2.PerformClick()
                                                                Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                                d.Campuri(0).Text = "3"
                                                                d.Campuri(4).Text = "Dan Ene"
                                                                d.Button2.PerformClick()
                                                            End Sub)
                                      Assert.Equal("Ion Pop,Dan Ene", UI.Texts(f.ListView1, 4))
                                      ' ToolStripButton9 moves the still-selected row up, so the
                                      ' numbers read "3,1".
                                      f.ToolStripButton9.PerformClick()
                                      Assert.Equal("3,1", UI.Texts(f.ListView1))
                                      ' The first click on the date column sorts ascending,
                                      ' putting row 1 (2007) first; the second click reverses this
                                      ' to "3,1".
                                      RegConTests.ClickColumn(f.ListView1, 1)
                                      Assert.Equal("1,3", UI.Texts(f.ListView1))
                                      RegConTests.ClickColumn(f.ListView1, 1)
                                      Assert.Equal("3,1", UI.Texts(f.ListView1))
                                      ' The top row is deleted with Yes. The question quotes its
                                      ' number and date, "nr. 3 din 10/01/2008", and only "1"
                                      ' remains.
                                      f.ListView1.Items(0).Selected = True
                                      Dim q = UI.Answer("Yes")
                                      f.ToolStripButton8.PerformClick()
                                      Assert.Contains("cererea de ofertã nr. 3 din 10/01/2008", q.Mesaj)
                                      Assert.Equal("1", UI.Texts(f.ListView1))
                                      ' With nothing selected, both ToolStripButton7 and
                                      ' ToolStripMenuItem2 must warn "Selectati o cerere de
                                      ' ofertã" instead of opening a dialog.
                                      f.ListView1.SelectedItems.Clear()
                                      q = UI.Answer("OK")
                                      f.ToolStripButton7.PerformClick()
                                      Assert.Contains("Selectati o cerere de ofertã", q.Mesaj)
                                      q = UI.Answer("OK")
                                      f.ToolStripMenuItem2.PerformClick()
                                      Assert.Contains("Selectati o cerere de ofertã", q.Mesaj)
                                      ' Answering No to the close question keeps the register
                                      ' open, so the form is not disposed.
                                      q = UI.Answer("No")
                                      f.Close()
                                      Assert.Contains("închideti registru cereri de ofertã primite", q.Mesaj)
                                      Assert.False(f.IsDisposed)
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegCOPFileAndExport()
        UI.Run(Sub() DeschideRegCOP(Sub(f)
                                        UI.AddRows(Of frmAddCOP)(f.ToolStripButton6, Cerere1, Cerere2)
                                        ' The offer-request register saves to .rcp, and "Profile"
                                        ' comes from row 2.
                                        FisierSiExport(f, "rcp", "Profile")
                                    End Sub))
    End Sub

    <Fact>
    Public Sub RegCOPStatisticsAndPrint()
        UI.Run(Sub() DeschideRegCOP(Sub(f)
                                        UI.AddRows(Of frmAddCOP)(f.ToolStripButton6, Cerere1, Cerere2)
                                        Statistici(Of frmRegCOPStat)(f)
                                        ' The list is cleared first so Pagini31's numbers 1 to 32
                                        ' are the only rows printed.
                                        f.ListView1.Items.Clear()
                                        Pagini31(Of frmRegCOPTip)(f, Cerere1)
                                    End Sub))
    End Sub

    <Fact>
    Public Sub RegCOPSearchAndItsExport()
        UI.Run(Sub()
                   ' The search result is exported to this .rcp file and then opened in the
                   ' register, so the path is created outside both forms.
                   Dim fisier = UI.TempFile("rcp")
                   DeschideRegCOP(Sub(f)
                                      UI.AddRows(Of frmAddCOP)(f.ToolStripButton6, Cerere1, Cerere2)
                                      UI.Open(Of frmRegCOPCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                 Sub(c)
                                                                     Assert.Equal("Cautã cerere de ofertã", c.Text)
                                                                     ' Filtre(4)(0) is the first box of the receiver
                                                                     ' column. Lowercase "ana" finds "Ana Rus", so the
                                                                     ' match ignores case.
                                                                     c.Filtre(4)(0).Text = "ana"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("2", UI.Texts(c.ListView1))
                                                                     ' Button2 is pressed between the two searches; the
                                                                     ' year filter alone then finds only row 1.
                                                                     c.Button2.PerformClick()
                                                                     ' The third box of the date column takes the year:
                                                                     ' "2007" keeps only row 1.
                                                                     c.Filtre(1)(2).Text = "2007"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("1", UI.Texts(c.ListView1))
                                                                     UI.ChooseFile(fisier)
                                                                     ' Button3 saves the rows found by the search, here
                                                                     ' row 1 only, into the chosen .rcp file.
                                                                     c.Button3.PerformClick()
                                                                 End Sub)
                                      ' Opening that file with Yes replaces the register's rows,
                                      ' leaving only row 1's "Tevi" in column 3.
                                      UI.Answer("Yes")
                                      UI.ChooseFile(fisier)
                                      f.DeschideToolStripMenuItem.PerformClick()
                                      Assert.Equal("Tevi", UI.Texts(f.ListView1, 3))
                                  End Sub)
               End Sub)
    End Sub
#End Region

#Region "Registru oferte transmise"
    ''' <summary>
    ''' Opens the sent-offers register from frmMain's Button5 and hands it to body.
    ''' </summary>
    Private Shared Sub DeschideRegOT(ByVal body As Action(Of frmRegOT))
        UI.Open(Of frmRegOT)(Sub() UI.ClickMain(Function(m) m.Button5), body)
    End Sub

    <Fact>
    Public Sub RegOTRecordsThroughItsDialogs()
        UI.Run(Sub()
                   DeschideRegOT(Sub(f)
                                     UI.AddRows(Of frmAddOT)(f.ToolStripButton6, Oferta1, Oferta2)
                                     Assert.Equal("SC Alfa,SC Beta", UI.Texts(f.ListView1, 2))
                                     UI.Open(Of frmAddOT)(Sub() f.ToolStripButton6.PerformClick(),
                                                          Sub(d)
                                                              Assert.Equal("Adaugã ofertã", d.Text)
                                                              ' The Add dialog has seven fields, one per field of
                                                              ' the offer rows.
                                                              Assert.Equal(7, d.Campuri.Count)
                                                              ' Number 2 already exists, so Add must refuse it
                                                              ' with "Numãrul curent existã".
                                                              d.Campuri(0).Text = "2"
                                                              Dim r = UI.Answer("OK")
                                                              d.Button2.PerformClick()
                                                              Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                          End Sub)
                                     ' Row 1 is selected; its person at field index 5 is read and
                                     ' then changed to "Dan Ene".
                                     f.ListView1.Items(0).Selected = True
                                     UI.Open(Of frmModOT)(Sub() f.ToolStripButton7.PerformClick(),
                                                          Sub(d)
                                                              Assert.Equal("Modificã ofertã", d.Text)
                                                              Assert.Equal("Ion Pop", d.Campuri(5).Text)
                                                              d.Campuri(5).Text = "Dan Ene"
                                                              d.Button2.PerformClick()
                                                          End Sub)
                                     Assert.Equal("Dan Ene,Ana Rus", UI.Texts(f.ListView1, 5))
                                     ' Row 1 is still selected, so ToolStripButton10 moves it
                                     ' down, giving "2,1".
                                     f.ToolStripButton10.PerformClick()
                                     Assert.Equal("2,1", UI.Texts(f.ListView1))
                                     ' Sorting by the client column puts "SC Alfa", row 1, first
                                     ' again.
                                     RegConTests.ClickColumn(f.ListView1, 2)
                                     Assert.Equal("1,2", UI.Texts(f.ListView1))
                                     ' The second item, number 2, is deleted. The question quotes
                                     ' "oferta nr. 2 din 10/01/2008".
                                     f.ListView1.Items(1).Selected = True
                                     Dim q = UI.Answer("Yes")
                                     f.ToolStripButton8.PerformClick()
                                     Assert.Contains("oferta nr. 2 din 10/01/2008", q.Mesaj)
                                     Assert.Equal("1", UI.Texts(f.ListView1))
                                     q = UI.Answer("No")
                                     f.Close()
                                     Assert.Contains("închideti registru oferte transmise", q.Mesaj)
                                     Assert.False(f.IsDisposed)
                                 End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegOTFileAndExport()
        UI.Run(Sub() DeschideRegOT(Sub(f)
                                       UI.AddRows(Of frmAddOT)(f.ToolStripButton6, Oferta1, Oferta2)
                                       ' Sent offers save to .rtr, and "SC Beta" is row 2's
                                       ' client.
                                       FisierSiExport(f, "rtr", "SC Beta")
                                   End Sub))
    End Sub

    <Fact>
    Public Sub RegOTStatisticsPrintAndSearch()
        UI.Run(Sub() DeschideRegOT(Sub(f)
                                       UI.AddRows(Of frmAddOT)(f.ToolStripButton6, Oferta1, Oferta2)
                                       Statistici(Of frmRegOTStat)(f)
                                       ' Two rows fit on one printed page, which carries the form
                                       ' code "F-7.2-03/1.1".
                                       UI.Open(Of frmRegOTTip)(Sub() f.ToolStripButton11.PerformClick(),
                                                               Sub(p)
                                                                   Assert.Equal(1, UI.Pages(p.PrintDocument1).Length)
                                                                   Assert.Equal("F-7.2-03/1.1", p.CodFormular())
                                                               End Sub)
                                       UI.Open(Of frmRegOTCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                 Sub(c)
                                                                     ' This search form exposes named text boxes instead
                                                                     ' of Filtre. "beta" finds row 2; after Button2, the
                                                                     ' year "2007" in TextBox4 finds row 1.
                                                                     c.TextBox5.Text = "beta"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("2", UI.Texts(c.ListView1))
                                                                     c.Button2.PerformClick()
                                                                     c.TextBox4.Text = "2007"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("1", UI.Texts(c.ListView1))
                                                                 End Sub)
                                   End Sub))
    End Sub
#End Region

#Region "Registru comenzi de la clienti"
    Private Shared Sub DeschideRegCom(ByVal body As Action(Of frmRegCom))
        ' Opens the customer-orders register from frmMain's Button3 and hands it to body.
        UI.Open(Of frmRegCom)(Sub() UI.ClickMain(Function(m) m.Button3), body)
    End Sub

    <Fact>
    Public Sub RegComColumnsRecordsAndFile()
        UI.Run(Sub() DeschideRegCom(Sub(f)
                                        Assert.Equal("Registru comenzi de la clienti", f.Text)
                                        Assert.Equal("Nr. crt.,Data,Nr. / data comandã,Client,Descriere comandã,Observatii",
                                                     String.Join(",", f.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
                                        ' Rows go in through the shared frmRand dialog; dates come
                                        ' back in column 1 as dd/MM/yyyy.
                                        UI.AddRows(Of frmRand)(f.ToolStripButton6, Comanda1, Comanda2)
                                        Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                                        ' Orders save to .rcc, and row 2's order reference must
                                        ' appear in both exports.
                                        FisierSiExport(f, "rcc", "C7 / 09.01.2008")
                                    End Sub))
    End Sub

    <Fact>
    Public Sub RegComStatisticsPrintAndSearch()
        UI.Run(Sub() DeschideRegCom(Sub(f)
                                        UI.AddRows(Of frmRand)(f.ToolStripButton6, Comanda1, Comanda2)
                                        Statistici(Of frmRegComStat)(f)
                                        UI.Open(Of frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                             Sub(c)
                                                                 ' Column 3 is the client; "alfa" matches "SC Alfa"
                                                                 ' only, so row 1 is found.
                                                                 c.Filtre(3)(0).Text = "alfa"
                                                                 c.Button1.PerformClick()
                                                                 Assert.Equal("1", UI.Texts(c.ListView1))
                                                             End Sub)
                                        f.ListView1.Items.Clear()
                                        ' After the list is cleared, the order print must break to
                                        ' a second page at 32 rows, as in the offer-request
                                        ' register.
                                        Pagini31(Of frmRegComTip)(f, Comanda1)
                                    End Sub))
    End Sub
#End Region

#Region "Fisele de analizã a cerintelor clientilor"
    Private Shared Sub DeschideFisACC(ByVal body As Action(Of frmFisACC))
        ' Opens the customer-requirement sheets from frmMain's Button7 and hands them to body.
        UI.Open(Of frmFisACC)(Sub() UI.ClickMain(Function(m) m.Button7), body)
    End Sub

    <Fact>
    Public Sub FisACCColumnsRecordsAndFile()
        UI.Run(Sub() DeschideFisACC(Sub(f)
                                        Assert.Equal("Fisele de analizã a cerintelor clientilor", f.Text)
                                        ' Eight columns, matching the eight fields of Fisa1 and
                                        ' Fisa2; column 1 is the date.
                                        Assert.Equal(8, f.ListView1.Columns.Count)
                                        Assert.Equal("Data", f.ListView1.Columns(1).Text)
                                        UI.AddRows(Of frmRand)(f.ToolStripButton6, Fisa1, Fisa2)
                                        Assert.Equal("Se poate livra,Termen prea scurt", UI.Texts(f.ListView1, 6))
                                        ' Sheets save to .acc, and row 2's conclusion "Termen prea
                                        ' scurt" must be exported.
                                        FisierSiExport(f, "acc", "Termen prea scurt")
                                    End Sub))
    End Sub

    <Fact>
    Public Sub FisACCStatisticsPrintAndSearch()
        UI.Run(Sub() DeschideFisACC(Sub(f)
                                        UI.AddRows(Of frmRand)(f.ToolStripButton6, Fisa1, Fisa2)
                                        Statistici(Of frmFisACCStat)(f)
                                        ' one sheet a page: all of them, or the selected one
                                        For Each sel In {False, True}
                                            ' With row 2 unselected, the print covers both sheets
                                            ' on 2 pages. With it selected, only that sheet
                                            ' prints, on 1 page.
                                            f.ListView1.Items(1).Selected = sel
                                            UI.Open(Of frmTiparire)(Sub() f.ToolStripButton11.PerformClick(),
                                                                    Sub(p)
                                                                        Assert.Equal(If(sel, 1, 2), UI.Pages(p.PrintDocument1).Length)
                                                                        Assert.Equal("F-7.2-05/1.1", p.CodFormular())
                                                                    End Sub)
                                        Next
                                        UI.Open(Of frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                             Sub(c)
                                                                 ' Column 6 holds the conclusion; "termen" finds
                                                                 ' "Termen prea scurt" in row 2.
                                                                 c.Filtre(6)(0).Text = "termen"
                                                                 c.Button1.PerformClick()
                                                                 Assert.Equal("2", UI.Texts(c.ListView1))
                                                             End Sub)
                                    End Sub))
    End Sub
#End Region
End Class
