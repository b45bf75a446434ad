Imports System.Reflection

''' <summary>
''' Panels 8.3, 8.5.2, 5.6 and 8.2.3 through frmMain: Registru evidentã rapoarte de neconformitate
''' (Button39), Rapoarte de neconformitate pentru produse/servicii (Button1, on the shared shape),
''' Registru evidentã reclamatii (Button32), Analize efectuate de management (Button24) and
''' Matricea de monitorizare a proceselor (Button61).
''' </summary>
Public Class Panel83Tests

    ''' <summary>
    ''' Each RNC row has six fields. Field 0 is the number that UI.Texts returns when no column is
    ''' given, and field 1 is the date. The dates fall in 2007 and 2008, which is why Statistici
    ''' expects the tabs {"2007", "2008"} and why ListBox1 lists those two years.
    ''' </summary>
    Private Shared ReadOnly RNC1 As String() = {"1", "05/03/2007", "Piesã A", "Cotã depãsitã", "Reprelucrare", "-"}
    Private Shared ReadOnly RNC2 As String() = {"2", "10/01/2008", "Piesã B", "Zgârieturi", "Rebut", "urgent"}
    ''' <summary>
    ''' Rap rows have eight fields, one for each of the eight columns asserted on frmRNC, and field
    ''' 4 holds the person names checked after adding.
    ''' </summary>
    Private Shared ReadOnly Rap1 As String() = {"1", "05/03/2007", "Piesã A", "Cotã depãsitã", "Ion Pop", "Reprelucrare", "Dan Ene", "-"}
    Private Shared ReadOnly Rap2 As String() = {"2", "10/01/2008", "Piesã B", "Zgârieturi", "Ana Dan", "Rebut", "Dan Ene", "urgent"}
    ''' <summary>
    ''' Reclamation rows carry two dates, at field 1 and at field 5. The edit form shows field 5 as
    ''' a DateTimePicker, and the search test filters on it.
    ''' </summary>
    Private Shared ReadOnly Rec1 As String() = {"1", "05/03/2007", "SC Alfa", "Livrare întârziatã", "Relivrare", "20/03/2007", "Ion Pop", "-"}
    Private Shared ReadOnly Rec2 As String() = {"2", "10/01/2008", "SC Beta", "Produs defect", "Înlocuire", "25/01/2008", "Dan Ene", "urgent"}
    ''' <summary>
    ''' Analysis rows keep the date in field 1, which the edit form shows as a DateTimePicker, and a
    ''' name in field 7. The months 03 and 01 let the filter "3" match only row 1.
    ''' </summary>
    Private Shared ReadOnly AEM1 As String() = {"1", "05/03/2007", "Director, RMC", "Politica calitãtii", "Manualul calitãtii", "Anexa 1", "Toate compartimentele", "Ion Pop"}
    Private Shared ReadOnly AEM2 As String() = {"2", "10/01/2008", "Director, sefi", "Obiectivele calitãtii", "PS-05", "Anexa 2", "Conducerea", "Dan Ene"}
    ''' <summary>
    ''' Process rows have nine fields and no date at all, so every edit field is expected to be a
    ''' TextBox and field 8 is the last one.
    ''' </summary>
    Private Shared ReadOnly MMP1 As String() = {"1", "Vânzãri", "Principal", "PS-01", "7.2", "Director comercial", "Marketing", "Client extern", "Nr. reclamatii"}
    Private Shared ReadOnly MMP2 As String() = {"2", "Aprovizionare", "Suport", "PS-02", "7.4", "Sef aprovizionare", "Depozit", "Client intern", "Termen livrare"}

    ''' <summary>Saves, exports, clears, opens and appends a register's file; returns the html and txt texts.</summary>
    Private Shared Function Fisier(ByVal lv As ListView, ByVal ext As String, ByVal salveaza As ToolStripItem, ByVal exporta As ToolStripItem,
                                   ByVal nou As ToolStripItem, ByVal deschide As ToolStripItem, ByVal adauga As ToolStripItem) As String
        ' The register's own format goes to f, and the two export files are read back at the end
        ' to give the returned text.
        Dim f = UI.TempFile(ext), html = UI.TempFile("html"), txt = UI.TempFile("txt")
        UI.ChooseFile(f)
        ' The file saved here is the one the later open and append steps reload. Without it, the
        ' list checks after clearing would have nothing to restore.
        salveaza.PerformClick()
        UI.ChooseFile(html)
        ' The same export item is clicked twice, each time after a different file is chosen, so
        ' both the html file and the txt file exist before they are read.
        exporta.PerformClick()
        UI.ChooseFile(txt)
        exporta.PerformClick()
        ' The Yes is queued before the new command runs, so the question it raises is accepted and
        ' the list must end up empty.
        UI.Answer("Yes")
        nou.PerformClick()
        Assert.Equal(0, lv.Items.Count)
        UI.RefusesForeignTypes(Sub() deschide.PerformClick())
        UI.ChooseFile(f)
        ' Opening from the empty list has to give back exactly rows 1 and 2, which shows the saved
        ' file holds both rows in order.
        deschide.PerformClick()
        Assert.Equal("1,2", UI.Texts(lv))
        UI.ChooseFile(f)
        ' Appending loads the same file after the rows already present, so the numbers repeat as
        ' 1,2,1,2. Callers rely on these four rows: the search results such as "2,2" and the RNC
        ' print of four pages both come from the duplicates.
        adauga.PerformClick()
        Assert.Equal("1,2,1,2", UI.Texts(lv))
        ' The exports are joined into one string, so a caller's Contains check passes if the text
        ' appears in either file.
        Return File.ReadAllText(html) & File.ReadAllText(txt)
    End Function

    ''' <summary>Histogram and pie: one tab per year, Options on its chart tab, the chart printed on one page.</summary>
    Private Shared Sub Statistici(Of T As Form)(ByVal hist As ToolStripItem, ByVal pie As ToolStripItem, ByVal optiuni As Func(Of T, ToolStripItem), ByVal tipar As Func(Of T, ToolStripItem))
        ' Collects the selected tab index of the options dialog once per chart. The expected {2,
        ' 3} means the histogram opens the options on tab 2 and the pie opens them on tab 3.
        Dim taburi As New List(Of Integer)
        For Each meniu In {hist, pie}
            Dim pagini As Integer = 0
            ' Runs the same checks for the histogram and then the pie, each in its own statistics
            ' form of type T.
            UI.Open(Of T)(Sub() meniu.PerformClick(),
                          Sub(s)
                              ' One tab is expected per year in the fixture dates, 2007 and 2008,
                              ' in that order.
                              Assert.Equal({"2007", "2008"}, CType(s.Controls("TabControl1"), TabControl).TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
                              ' The handler is registered before the options button is clicked, so
                              ' it runs when frmOptiuni appears. It records the tab index and
                              ' closes the dialog with Button1.
                              UI.WhenShown(Of frmOptiuni)(Sub(o)
                                                              taburi.Add(o.TabControl1.SelectedIndex)
                                                              o.Button1.PerformClick()
                                                          End Sub)
                              optiuni(s).PerformClick()
                              ' The chart is printed through frmStatTip, and its pages are counted
                              ' while the preview form is open.
                              UI.Open(Of frmStatTip)(Sub() tipar(s).PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                          End Sub)
            ' Each chart has to fit on a single printed page.
            Assert.Equal(1, pagini)
        Next
        Assert.Equal({2, 3}, taburi.ToArray())
        ' After both charts have been shown, the shared bGraphType flag must be False.
        Assert.False(bGraphType)
    End Sub

    ''' <summary>
    ''' Clicks Button2, types text into filter box k of column col, runs the search with Button1 and
    ''' returns the numbers of the listed rows. Because the register holds the duplicate rows
    ''' 1,2,1,2, a match on one record returns two numbers, such as "2,2".
    ''' </summary>
    Private Shared Function Gaseste(ByVal c As isoAssist.frmCauta, ByVal col As Integer, ByVal k As Integer, ByVal text As String) As String
        c.Button2.PerformClick()
        c.Filtre(col)(k).Text = text
        c.Button1.PerformClick()
        Return UI.Texts(c.ListView1)
    End Function

    ' ---- Registru evidentã rapoarte de neconformitate (frmRegRNC) ----

    <Fact>
    Public Sub RegRNCRecordsAndCloseQuestion()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmRegRNC)(Function(m) m.Button39,
                       Sub(f)
                           ' ToolStripButton6 opens frmAddRegRNC once for each fixture row, and
                           ' the rows appear in the order they were added.
                           UI.AddRows(Of frmAddRegRNC)(f.ToolStripButton6, RNC1, RNC2)
                           Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                           ' Editing works on the selected row: the modify form opens with that
                           ' row's values in Campuri, and Button2 writes them back.
                           f.ListView1.Items(1).Selected = True
                           UI.Open(Of frmModRegRNC)(Sub() f.ToolStripButton7.PerformClick(),
                                                    Sub(d)
                                                        Assert.Equal("Zgârieturi", d.Campuri(3).Text)
                                                        d.Campuri(3).Text = "Fisuri"
                                                        d.Button2.PerformClick()
                                                    End Sub)
                           ' Only the second row's column 3 changed, which shows the edit went to
                           ' the selected row.
                           Assert.Equal("Cotã depãsitã,Fisuri", UI.Texts(f.ListView1, 3))
                           ' ToolStripButton9 reverses the order to 2,1. Clicking the date column
                           ' header then gives 1,2 again, with 05/03/2007 before 10/01/2008.
                           f.ToolStripButton9.PerformClick()
                           Assert.Equal("2,1", UI.Texts(f.ListView1))
                           RegConTests.ClickColumn(f.ListView1, 1)
                           Assert.Equal("1,2", UI.Texts(f.ListView1))
                           f.ListView1.Items(0).Selected = True
                           ' The answer is queued before the delete click. The question names the
                           ' row's number and date, and the Yes removes row 1, leaving only row 2.
                           Dim r = UI.Answer("Yes")
                           f.ToolStripButton8.PerformClick()
                           Assert.Contains("numãrul 1 din 05/03/2007", r.Mesaj)
                           Assert.Equal("2", UI.Texts(f.ListView1))
                           ' Closing the register asks for confirmation, and this question is
                           ' answered No.
                           r = UI.Answer("No")
                           f.Close()
                           Assert.Contains("închideti registru evidentã rapoarte de neconformitate?", r.Mesaj)
                       End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegRNCFileStatisticsPrintAndSearch()
        UI.Run(Sub()
                   ' Holds the search results saved from the search form, in the same ern format
                   ' that the register opens.
                   Dim rezultate = UI.TempFile("ern")
                   UI.OpenFromMain(Of frmRegRNC)(Function(m) m.Button39,
                       Sub(f)
                           UI.AddRows(Of frmAddRegRNC)(f.ToolStripButton6, RNC1, RNC2)
                           Dim export = Fisier(f.ListView1, "ern", f.SalveazãToolStripMenuItem, f.SalveazãCaToolStripMenuItem, f.ToolStripButton2, f.DeschideToolStripMenuItem, f.AdaugaToolStripMenuItem)
                           Assert.Contains("Registru evidentã rapoarte de neconformitate", export)
                           Assert.Contains("Zgârieturi", export)
                           ' The statistics are built from the four rows left by Fisier, whose
                           ' years are 2007 and 2008.
                           Statistici(Of frmRegRNCStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, Function(s) s.ToolStripButton5, Function(s) s.ToolStripButton2)
                           ' ListBox1 lists the distinct years of the records, in ascending order.
                           Assert.Equal({"2007", "2008"}, f.ListBox1.Items.Cast(Of String).ToArray())
                           Dim pagini As Integer, cod As String = ""
                           ' With nothing selected, the register print still fits on one page, and
                           ' the form code for panel 8.3 is read while the preview is open.
                           UI.Open(Of frmRegRNCTip)(Sub() f.ToolStripButton11.PerformClick(),
                                                    Sub(p)
                                                        pagini = UI.Pages(p.PrintDocument1).Length
                                                        cod = p.CodFormular()
                                                    End Sub)
                           Assert.Equal(1, pagini)
                           Assert.Equal("F-8.3-02/1.1", cod)
                           UI.Open(Of frmRegRNCCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                      Sub(c)
                                                          ' Column 2 matches "piesã b" whatever the letter
                                                          ' case, so both copies of row 2 are found. The third
                                                          ' box of column 1 (k = 2) with "2007" finds both
                                                          ' copies of row 1.
                                                          Assert.Equal("2,2", Gaseste(c, 2, 0, "piesã b"))
                                                          Assert.Equal("1,1", Gaseste(c, 1, 2, "2007"))
                                                          UI.ChooseFile(rezultate)
                                                          ' Button3 saves the last result set, the two copies
                                                          ' of row 1, to rezultate.
                                                          c.Button3.PerformClick()
                                                      End Sub)
                           ' the search results reopen in the register, through its restricting binder
                           UI.Answer("Yes")
                           UI.ChooseFile(rezultate)
                           f.DeschideToolStripMenuItem.PerformClick()
                           ' The reopened file holds only the saved results, so the product column
                           ' shows "Piesã A" twice.
                           Assert.Equal("Piesã A,Piesã A", UI.Texts(f.ListView1, 2))
                       End Sub)
               End Sub)
    End Sub

    ' ---- Rapoarte de neconformitate pentru produse/servicii (frmRNC) ----

    <Fact>
    Public Sub RNCRegisterOnTheSharedShape()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmRNC)(Function(m) m.Button1,
                       Sub(f)
                           ' frmRNC uses the shared register form, so its title and eight columns
                           ' are set for this panel rather than built by a form of its own.
                           Assert.Equal("Rapoarte de neconformitate pentru produse/servicii", f.Text)
                           Assert.Equal(8, f.ListView1.Columns.Count)
                           ' Rows are entered through the shared isoAssist.frmRand form, and not
                           ' through a form made for this register.
                           UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, Rap1, Rap2)
                           Assert.Equal("Ion Pop,Ana Dan", UI.Texts(f.ListView1, 4))
                           Dim export = Fisier(f.ListView1, "rnc", f.SalveazãToolStripMenuItem, f.SalveazãCaToolStripMenuItem, f.ToolStripButton2, f.DeschideToolStripMenuItem, f.AdaugaToolStripMenuItem)
                           Assert.Contains("Zgârieturi", export)
                           Statistici(Of frmRNCStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, Function(s) s.ToolStripButton5, Function(s) s.ToolStripButton2)
                           ' one report a page: the selected one, else all
                           Dim pagini As Integer, cod As String = ""
                           ' Fisier leaves the rows 1,2,1,2 with none selected, so each of the
                           ' four reports is printed on its own page.
                           UI.Open(Of isoAssist.frmTiparire)(Sub() f.ToolStripButton11.PerformClick(),
                                                             Sub(p)
                                                                 pagini = UI.Pages(p.PrintDocument1).Length
                                                                 cod = p.CodFormular()
                                                             End Sub)
                           Assert.Equal(4, pagini)
                           Assert.Equal("F-8.3-01/1.1", cod)
                           ' "zgâr" is a part of "Zgârieturi" in column 3 and finds both copies of
                           ' row 2.
                           UI.Open(Of isoAssist.frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                          Sub(c) Assert.Equal("2,2", Gaseste(c, 3, 0, "zgâr")))
                       End Sub)
               End Sub)
    End Sub

    ' ---- Registru evidentã reclamatii (frmRER) ----

    <Fact>
    Public Sub RERRecordsWithTwoDates()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmRER)(Function(m) m.Button32,
                       Sub(f)
                           UI.AddRows(Of frmAddRER)(f.ToolStripButton6, Rec1, Rec2)
                           ' Column 5 shows the second date of each record, in the dd/MM/yyyy
                           ' form.
                           Assert.Equal("20/03/2007,25/01/2008", UI.Texts(f.ListView1, 5))
                           f.ListView1.Items(0).Selected = True
                           UI.Open(Of frmModRER)(Sub() f.ToolStripButton7.PerformClick(),
                                                 Sub(d)
                                                     ' The edit form shows the second date in a
                                                     ' DateTimePicker. Setting it to 2 April 2007 shows
                                                     ' up in the list as 02/04/2007.
                                                     Assert.Equal("20/03/2007", CType(d.Campuri(5), DateTimePicker).Text)
                                                     CType(d.Campuri(5), DateTimePicker).Value = New Date(2007, 4, 2)
                                                     d.Button2.PerformClick()
                                                 End Sub)
                           Assert.Equal("02/04/2007,25/01/2008", UI.Texts(f.ListView1, 5))
                           ' In this register the reorder button is ToolStripButton10, which gives
                           ' 2,1. The client column header then sorts "SC Alfa" before "SC Beta",
                           ' which gives 1,2.
                           f.ToolStripButton10.PerformClick()
                           Assert.Equal("2,1", UI.Texts(f.ListView1))
                           RegConTests.ClickColumn(f.ListView1, 2)
                           Assert.Equal("1,2", UI.Texts(f.ListView1))
                           f.ListView1.Items(1).Selected = True
                           ' Row index 1 is record 2, so the delete question names reclamation 2
                           ' of 10/01/2008, and only row 1 is left.
                           Dim r = UI.Answer("Yes")
                           f.ToolStripButton8.PerformClick()
                           Assert.Contains("reclamatia numãrul 2 din 10/01/2008", r.Mesaj)
                           Assert.Equal("1", UI.Texts(f.ListView1))
                       End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RERFileStatisticsPrintOptionsAndSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmRER)(Function(m) m.Button32,
                       Sub(f)
                           UI.AddRows(Of frmAddRER)(f.ToolStripButton6, Rec1, Rec2)
                           Dim export = Fisier(f.ListView1, "rer", f.SalveazãToolStripMenuItem, f.SalveazãCaToolStripMenuItem, f.ToolStripButton2, f.DeschideToolStripMenuItem, f.AdaugaToolStripMenuItem)
                           Assert.Contains("Registru evidentã reclamatii", export)
                           Assert.Contains("Produs defect", export)
                           Statistici(Of frmRERStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, Function(s) s.ToolStripButton5, Function(s) s.ToolStripButton2)
                           Dim pagini As Integer, cod As String = "", antet As String = ""
                           ' frmRERTipOpt collects the header values before printing: TextBox2
                           ' holds the year, TextBox3 the person who drew it up and TextBox4 the
                           ' approver. Button2 then opens the print form.
                           UI.Open(Of frmRERTipOpt)(Sub() f.ToolStripButton11.PerformClick(),
                                                    Sub(o)
                                                        o.TextBox2.Text = "2008"
                                                        o.TextBox3.Text = "Ion Pop"
                                                        o.TextBox4.Text = "Dan Ene"
                                                        UI.Open(Of isoAssist.frmTiparire)(Sub() o.Button2.PerformClick(),
                                                                                          Sub(p)
                                                                                              pagini = UI.Pages(p.PrintDocument1).Length
                                                                                              cod = p.CodFormular()
                                                                                              ' The header fields of the print form are joined
                                                                                              ' with "|" so that one assertion checks all four,
                                                                                              ' the date last.
                                                                                              antet = p.sAnul & "|" & p.sElaborat & "|" & p.sAprobat & "|" & p.sData
                                                                                          End Sub)
                                                    End Sub)
                           Assert.Equal(1, pagini)
                           Assert.Equal("F-8.5.2-01/1.1", cod)
                           ' The date in the header is today's date in dd/MM/yyyy form, so the
                           ' expected value is built at run time with the invariant culture.
                           Assert.Equal("2008|Ion Pop|Dan Ene|" & Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), antet)
                           UI.Open(Of frmRERCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                   Sub(c)
                                                       ' "01/2008" is found only in 25/01/2008, in the
                                                       ' second date column of both row-2 copies. "05" in
                                                       ' column 1 is found only in 05/03/2007.
                                                       Assert.Equal("2,2", Gaseste(c, 5, 0, "01/2008"))
                                                       Assert.Equal("1,1", Gaseste(c, 1, 0, "05"))
                                                   End Sub)
                       End Sub)
               End Sub)
    End Sub

    ' ---- Analize efectuate de management (frmAEM) ----

    <Fact>
    Public Sub AEMRecordsAndCount()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmAEM)(Function(m) m.Button24,
                       Sub(f)
                           UI.AddRows(Of frmAddAEM)(f.ToolStripButton6, AEM1, AEM2)
                           ' Column 7 holds the names from field 7 of each fixture row.
                           Assert.Equal("Ion Pop,Dan Ene", UI.Texts(f.ListView1, 7))
                           f.ListView1.Items(1).Selected = True
                           UI.Open(Of frmModAEM)(Sub() f.ToolStripButton7.PerformClick(),
                                                 Sub(d)
                                                     Assert.Equal("10/01/2008", CType(d.Campuri(1), DateTimePicker).Text)
                                                     d.Campuri(5).Text = "Anexa 3"
                                                     d.Button2.PerformClick()
                                                 End Sub)
                           Assert.Equal("Anexa 1,Anexa 3", UI.Texts(f.ListView1, 5))
                           ' ToolStripButton9 reverses the order to 2,1, and clicking the number
                           ' column header sorts it back to 1,2.
                           f.ToolStripButton9.PerformClick()
                           Assert.Equal("2,1", UI.Texts(f.ListView1))
                           RegConTests.ClickColumn(f.ListView1, 0)
                           Assert.Equal("1,2", UI.Texts(f.ListView1))
                           ' ToolStripButton4 reports the record count in a message, which is
                           ' answered OK and must mention the 2 analyses.
                           Dim r = UI.Answer("OK")
                           f.ToolStripButton4.PerformClick()
                           Assert.Contains("2 analize efectuate de management", r.Mesaj)
                           f.ListView1.Items(0).Selected = True
                           ' Deleting the selected first row names analysis 1 of 05/03/2007, and
                           ' only row 2 is left.
                           r = UI.Answer("Yes")
                           f.ToolStripButton8.PerformClick()
                           Assert.Contains("analiza nr. 1 din 05/03/2007", r.Mesaj)
                           Assert.Equal("2", UI.Texts(f.ListView1))
                       End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub AEMFilePrintOfTheSelectedAnalysisAndSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmAEM)(Function(m) m.Button24,
                       Sub(f)
                           UI.AddRows(Of frmAddAEM)(f.ToolStripButton6, AEM1, AEM2)
                           Dim export = Fisier(f.ListView1, "aem", f.SalveazãToolStripMenuItem, f.SalveazãCaToolStripMenuItem, f.ToolStripButton2, f.DeschideToolStripMenuItem, f.AdaugaToolStripMenuItem)
                           Assert.Contains("Analize efectuate de management", export)
                           Assert.Contains("Obiectivele calitãtii", export)
                           ' With nothing selected, printing shows a message asking for an
                           ' analysis to be chosen. It is answered OK, and no print form is
                           ' opened.
                           Dim r = UI.Answer("OK")
                           f.ToolStripButton11.PerformClick()
                           Assert.Contains("Selectati o analizã", r.Mesaj)
                           ' Once one analysis is selected, the print covers just that analysis,
                           ' on one page.
                           f.ListView1.Items(1).Selected = True
                           Dim pagini As Integer
                           UI.Open(Of frmAEMTip)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                           Assert.Equal(1, pagini)
                           UI.Open(Of frmAEMCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                   Sub(c)
                                                       ' "obiective" is found in "Obiectivele calitãtii" in
                                                       ' column 3, so both copies of row 2 are listed. In
                                                       ' the second box of column 1, "3" is found only in
                                                       ' the dates of row 1.
                                                       Assert.Equal("2,2", Gaseste(c, 3, 0, "obiective"))
                                                       Assert.Equal("1,1", Gaseste(c, 1, 1, "3"))
                                                   End Sub)
                       End Sub)
               End Sub)
    End Sub

    ' ---- Matricea de monitorizare a proceselor (frmMMP) ----

    <Fact>
    Public Sub MMPRecordsWithoutDates()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmMMP)(Function(m) m.Button61,
                       Sub(f)
                           ' Column 1 holds the process names, in the order the rows were added.
                           UI.AddRows(Of frmAddMMP)(f.ToolStripButton6, MMP1, MMP2)
                           Assert.Equal("Vânzãri,Aprovizionare", UI.Texts(f.ListView1, 1))
                           f.ListView1.Items(0).Selected = True
                           UI.Open(Of frmModMMP)(Sub() f.ToolStripButton7.PerformClick(),
                                                 Sub(d)
                                                     ' This register has no dates, so every field of the
                                                     ' edit form is a TextBox.
                                                     Assert.True(d.Campuri.All(Function(c) TypeOf c Is TextBox))
                                                     d.Campuri(8).Text = "Cifra de afaceri"
                                                     d.Button2.PerformClick()
                                                 End Sub)
                           Assert.Equal("Cifra de afaceri,Termen livrare", UI.Texts(f.ListView1, 8))
                           ' Here the reorder button is ToolStripButton10, which gives 2,1.
                           f.ToolStripButton10.PerformClick()
                           Assert.Equal("2,1", UI.Texts(f.ListView1))
                           ' The first header click sorts column 1 in ascending order.
                           ' "Aprovizionare" comes before "Vânzãri", so the order stays 2,1, and a
                           ' second click on the same header reverses it to 1,2.
                           RegConTests.ClickColumn(f.ListView1, 1)
                           Assert.Equal("2,1", UI.Texts(f.ListView1))
                           RegConTests.ClickColumn(f.ListView1, 1)
                           Assert.Equal("1,2", UI.Texts(f.ListView1))
                           ' The count message, answered OK, reports the 2 processes.
                           Dim r = UI.Answer("OK")
                           f.ToolStripButton4.PerformClick()
                           Assert.Contains("2 procese", r.Mesaj)
                           f.ListView1.Items(0).Selected = True
                           r = UI.Answer("Yes")
                           f.ToolStripButton8.PerformClick()
                           ' The delete question names the process and its type, here Vânzãri and
                           ' Principal.
                           Assert.Contains("procesul Vânzãri, tip proces: Principal", r.Mesaj)
                           Assert.Equal("2", UI.Texts(f.ListView1))
                       End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub MMPFilePagesOfSixAndSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmMMP)(Function(m) m.Button61,
                       Sub(f)
                           UI.AddRows(Of frmAddMMP)(f.ToolStripButton6, MMP1, MMP2)
                           Dim export = Fisier(f.ListView1, "mmp", f.SalveazãToolStripMenuItem, f.SalveazãCaToolStripMenuItem, f.ToolStripButton2, f.DeschideToolStripMenuItem, f.AdaugaToolStripMenuItem)
                           Assert.Contains("Matrice de monitorizare a proceselor", export)
                           Assert.Contains("Termen livrare", export)
                           UI.Open(Of frmMMPCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                   Sub(c)
                                                       ' Each column of this search form has exactly one
                                                       ' filter box, so k is always 0 for frmMMPCauta.
                                                       Assert.True(c.Filtre.All(Function(x) x.Length = 1))
                                                       ' "aprov" finds both copies of row 2, and "7.2" in
                                                       ' column 4 finds both copies of row 1.
                                                       Assert.Equal("2,2", Gaseste(c, 1, 0, "aprov"))
                                                       Assert.Equal("1,1", Gaseste(c, 4, 0, "7.2"))
                                                   End Sub)
                           Dim pagini As New List(Of Integer)
                           ' Fisier leaves four rows. Copies of MMP1 are added until there are 6
                           ' rows and then 7, and the print is measured at each count. Six rows
                           ' give one page and seven give two, so one page holds six processes.
                           For Each n In {6, 7}
                               While f.ListView1.Items.Count < n
                                   ' The rows are added straight to the ListView, not through the
                                   ' add form, because only the row count matters to the page
                                   ' test.
                                   f.ListView1.Items.Add(New ListViewItem(MMP1))
                               End While
                               UI.Open(Of frmMMPTip)(Sub() f.ToolStripButton11.PerformClick(),
                                                     Sub(p)
                                                         ' The rendered pages are kept so the first one can
                                                         ' be measured as well as counted.
                                                         Dim pg = UI.Pages(p.PrintDocument1)
                                                         pagini.Add(pg.Length)
                                                         ' the sheet is wider than it is tall
                                                         Assert.True(pg(0).Image.Width > pg(0).Image.Height)
                                                     End Sub)
                           Next
                           Assert.Equal({1, 2}, pagini.ToArray())
                       End Sub)
               End Sub)
    End Sub
End Class
