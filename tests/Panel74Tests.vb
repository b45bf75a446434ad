Imports System.Reflection

''' <summary>
''' Panel 7.4 (Aprovizionare) through frmMain: Registru aprovizionare (Button57), Chestionare de
''' autoevaluare a furnizorilor (Button53), Registru comenzi transmise cãtre furnizori (Button56)
''' and Lista furnizorilor acceptati (Button13).
''' </summary>
Public Class Panel74Tests

    ''' <summary>
    ''' Two supply-register rows of six fields each, in list-column order. Column 1 holds the dates,
    ''' whose years 2007 and 2008 become the statistics tab names. Column 2 holds the supplier and
    ''' column 3 the value that the modify test changes.
    ''' </summary>
    Private Shared ReadOnly Ap1 As String() = {"1", "05/03/2007", "SC Alfa", "F 101", "Hârtie", "-"}
    Private Shared ReadOnly Ap2 As String() = {"2", "10/01/2008", "SC Beta", "F 202", "Toner", "urgent"}
    ''' <summary>
    ''' Questionnaire rows have eleven fields. Field 7 holds the e-mail addresses used later by the
    ''' search. Field 8 is the one the modify dialog edits, and field 10 holds the remarks checked
    ''' right after adding.
    ''' </summary>
    Private Shared ReadOnly Cev1 As String() = {"1", "05/03/2007", "SC Alfa", "Str. Unirii 1", "Ion Pop", "0211", "0212", "alfa@x.ro", "Hârtie", "Ana", "-"}
    Private Shared ReadOnly Cev2 As String() = {"2", "10/01/2008", "SC Beta", "Str. Mare 2", "Dan Lup", "0311", "0312", "beta@x.ro", "Toner", "Ana", "nou"}
    ''' <summary>
    ''' Order-register rows put the recipient and fax together in field 2, joined by " / ". Field 3
    ''' is the order number that the modify dialog and the search work on.
    ''' </summary>
    Private Shared ReadOnly Ctf1 As String() = {"1", "05/03/2007", "SC Alfa / 0212", "C 11", "Hârtie A4", "-"}
    Private Shared ReadOnly Ctf2 As String() = {"2", "10/01/2008", "SC Beta / 0312", "C 12", "Toner", "urgent"}
    ''' <summary>
    ''' Accepted-supplier rows keep their date in field 4, not field 1 as in the other registers.
    ''' That is why this register's statistics expect the years 2006 and 2009.
    ''' </summary>
    Private Shared ReadOnly Lfa1 As String() = {"1", "SC Alfa", "Str. Unirii 1", "Hârtie", "05/03/2006", "-"}
    Private Shared ReadOnly Lfa2 As String() = {"2", "SC Beta", "Str. Mare 2", "Toner", "10/01/2009", "-"}

    ''' <summary>
    ''' Looks up an item by its Name in the first ToolStrip among the form's direct child controls.
    ''' First throws if the form has no ToolStrip. A name that is not found yields Nothing, so the
    ''' caller's PerformClick fails on a null reference.
    ''' </summary>
    Private Shared Function Buton(ByVal f As Form, ByVal nume As String) As ToolStripItem
        Return f.Controls.OfType(Of ToolStrip)().First().Items(nume)
    End Function

    ''' <summary>A protected field of the print shape (sTitlu).</summary>
    Private Shared Function Protejat(ByVal p As isoAssist.frmTiparire, ByVal nume As String) As Object
        ' Reads a non-public instance field by reflection, so the title set inside a print form
        ' can be checked without exposing it. The lookup runs on frmTiparire itself, so the field
        ' must be declared there rather than on a derived print form. A wrong name makes GetField
        ' return Nothing, and the GetValue call then throws.
        Return GetType(isoAssist.frmTiparire).GetField(nume, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p)
    End Function

    ''' <summary>Prints through the register's button: the title, the Options form code and the page count.</summary>
    Private Shared Sub Tipareste(Of TTip As isoAssist.frmTiparire)(ByVal buton As ToolStripItem, ByVal titlu As String, ByVal cod As String, ByVal pagini As Integer)
        ' n is filled inside the callback but asserted only after UI.Open returns, so the
        ' page-count check runs once the print form's callback has finished.
        Dim n As Integer
        ' The type argument TTip fixes which print form the click is expected to open. This lets
        ' the same helper serve both the dedicated print forms and the shared frmTiparire.
        UI.Open(Of TTip)(Sub() buton.PerformClick(),
                         Sub(p)
                             Assert.Equal(titlu, Protejat(p, "sTitlu"))
                             Assert.Equal(cod, p.CodFormular())
                             ' The number of pages rendered from the form's PrintDocument1 is the
                             ' page count. For example, the questionnaire register with four rows
                             ' and none selected gives 4 pages, and with one row selected it gives
                             ' 1.
                             n = UI.Pages(p.PrintDocument1).Length
                         End Sub)
        Assert.Equal(pagini, n)
    End Sub

    ''' <summary>Histogram then pie: one tab per year, the chart printed on one page, Optiuni on the chart's colour tab.</summary>
    Private Shared Sub Statistici(Of TStat As Form)(ByVal histograma As ToolStripItem, ByVal pie As ToolStripItem, ByVal ani As String())
        ' Runs the same checks twice: True for the histogram menu, then False for the pie menu, so
        ' both chart kinds go through one path.
        For Each hist In {True, False}
            Dim meniu As ToolStripItem = If(hist, histograma, pie)
            UI.Open(Of TStat)(Sub() meniu.PerformClick(),
                              Sub(s)
                                  ' The menu click is expected to set the flag bGraphType to True
                                  ' for the histogram and False for the pie before the statistics
                                  ' form is shown.
                                  Assert.Equal(hist, bGraphType)
                                  Dim tc = CType(s.Controls("TabControl1"), TabControl)
                                  ' Tab captions must equal the given years, in order. After rows
                                  ' have been appended twice the list holds duplicate dates, yet
                                  ' {"2007","2008"} is still expected, so each year gets a single
                                  ' tab.
                                  Assert.Equal(ani, tc.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
                                  Dim pagini As Integer
                                  ' ToolStripButton2 on the statistics form must open frmStatTip,
                                  ' and the chart must print on exactly one page whichever chart
                                  ' kind is shown.
                                  UI.Open(Of frmStatTip)(Sub() Buton(s, "ToolStripButton2").PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                  Assert.Equal(1, pagini)
                                  ' ToolStripButton5 must open frmOptiuni with the tab whose
                                  ' caption matches the chart kind already selected.
                                  UI.Open(Of frmOptiuni)(Sub() Buton(s, "ToolStripButton5").PerformClick(),
                                                         Sub(o) Assert.Equal(If(hist, "Histogramã", "Pie"), o.TabControl1.SelectedTab.Text))
                              End Sub)
        Next
    End Sub

#Region "Registru aprovizionare"
    ''' <summary>
    ''' Opens the supply register from the main form's Button57 and adds the two sample rows through
    ''' frmAddRegAp via ToolStripButton6. Only then does it run the test body, so every body starts
    ''' with rows 1 and 2 in order.
    ''' </summary>
    Private Shared Sub DeschideRegAp(ByVal body As Action(Of frmRegAp))
        UI.OpenFromMain(Of frmRegAp)(Function(m) m.Button57, Sub(f)
                                                          UI.AddRows(Of frmAddRegAp)(f.ToolStripButton6, Ap1, Ap2)
                                                          body(f)
                                                      End Sub)
    End Sub

    ''' <summary>
    ''' Covers editing, both sort buttons, sorting by column click, the warning on an empty
    ''' selection, deletion and the close confirmation, all on the supply register.
    ''' </summary>
    <Fact>
    Public Sub RegApRecordsThroughItsDialogs()
        UI.Run(Sub()
                   DeschideRegAp(Sub(f)
                                     Assert.Equal("SC Alfa,SC Beta", UI.Texts(f.ListView1, 2))
                                     Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                                     ' Selecting the second row makes ToolStripButton7 open the
                                     ' modify dialog filled from that row. There Campuri(3) is the
                                     ' fourth field, holding "F 202".
                                     f.ListView1.Items(1).Selected = True
                                     UI.Open(Of frmModRegAp)(Sub() f.ToolStripButton7.PerformClick(),
                                                             Sub(d)
                                                                 Assert.Equal("Modificã aprovizionare", d.Text)
                                                                 Assert.Equal("F 202", d.Campuri(3).Text)
                                                                 d.Campuri(3).Text = "F 303"
                                                                 d.Button2.PerformClick()
                                                             End Sub)
                                     ' Only the edited row changes; row 1 keeps F 101 in the same
                                     ' column.
                                     Assert.Equal("F 101,F 303", UI.Texts(f.ListView1, 3))
                                     ' In this register ToolStripButton9 orders the rows by number
                                     ' descending and ToolStripButton10 ascending, as the
                                     ' first-column asserts show.
                                     f.ToolStripButton9.PerformClick()
                                     Assert.Equal("2,1", UI.Texts(f.ListView1))
                                     f.ToolStripButton10.PerformClick()
                                     Assert.Equal("1,2", UI.Texts(f.ListView1))
                                     ' Two clicks on the supplier column must end with SC Beta
                                     ' before SC Alfa, so the list reads 2,1 even though it
                                     ' started in ascending order.
                                     RegConTests.ClickColumn(f.ListView1, 2)
                                     RegConTests.ClickColumn(f.ListView1, 2)
                                     Assert.Equal("2,1", UI.Texts(f.ListView1))
                                     ' With nothing selected, ToolStripButton7 must show a warning
                                     ' instead of a dialog. The "OK" answer is prepared before the
                                     ' click because the message box appears during it, and
                                     ' r.Mesaj is read afterwards.
                                     f.ListView1.SelectedItems.Clear()
                                     Dim r = UI.Answer("OK")
                                     f.ToolStripButton7.PerformClick()
                                     Assert.Contains("Selectati o aprovizionare", r.Mesaj)
                                     ' After the column sort, row index 0 is record nr. 2. The
                                     ' delete confirmation must therefore name nr. 2 from
                                     ' 10/01/2008, and answering Yes leaves only record 1.
                                     f.ListView1.Items(0).Selected = True
                                     r = UI.Answer("Yes")
                                     f.ToolStripButton8.PerformClick()
                                     Assert.Contains("aprovizionarea nr. 2 din 10/01/2008", r.Mesaj)
                                     Assert.Equal("1", UI.Texts(f.ListView1))
                                     ' Answering No to the close prompt of ToolStripButton1 must
                                     ' keep the register open, which the IsDisposed check
                                     ' confirms.
                                     r = UI.Answer("No")
                                     f.ToolStripButton1.PerformClick()
                                     Assert.Contains("registru aprovizionare", r.Mesaj)
                                     Assert.False(f.IsDisposed)
                                 End Sub)
               End Sub)
    End Sub

    ''' <summary>
    ''' Covers save, HTML export, clearing, the refusal of a foreign file type, open versus append,
    ''' statistics, printing, and searching with its saved results appended back into the register.
    ''' </summary>
    <Fact>
    Public Sub RegApFileStatisticsPrintAndSearch()
        UI.Run(Sub()
                   ' The search-results file uses the register's own extension, so the register's
                   ' append command can load it like any saved register.
                   Dim fisier = UI.TempFile("rap"), html = UI.TempFile("html"), rezultate = UI.TempFile("rap")
                   DeschideRegAp(Sub(f)
                                     ' ChooseFile is called before each menu click that shows a
                                     ' file dialog, supplying the path that dialog is to return.
                                     UI.ChooseFile(fisier)
                                     f.SalveazãToolStripMenuItem.PerformClick()
                                     UI.ChooseFile(html)
                                     ' Save As receives an .html path; the export it writes is
                                     ' checked only after the register form has closed.
                                     f.SalveazãCaToolStripMenuItem.PerformClick()
                                     ' ToolStripButton2 empties the list after a Yes, so the open
                                     ' and append below start from no rows.
                                     UI.Answer("Yes")
                                     f.ToolStripButton2.PerformClick()
                                     ' Before the real open, the register must refuse a file of
                                     ' another type; RefusesForeignTypes wraps that click.
                                     UI.RefusesForeignTypes(Sub() f.DeschideToolStripMenuItem.PerformClick())
                                     UI.ChooseFile(fisier)
                                     f.DeschideToolStripMenuItem.PerformClick()
                                     UI.ChooseFile(fisier)
                                     f.AdaugaToolStripMenuItem.PerformClick()
                                     ' Open filled the empty list with records 1 and 2, and append
                                     ' added the same two again: 1,2,1,2. This shows that open
                                     ' replaces the list while append adds to it.
                                     Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
                                     Statistici(Of frmRegApStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, {"2007", "2008"})
                                     ' All four rows of this register fit on one printed page,
                                     ' headed by the title and form code given here.
                                     Tipareste(Of frmRegApTip)(f.ToolStripButton11, "REGISTRU APROVIZIONARE", "F-7.4-06/1.1", 1)
                                     UI.Open(Of frmRegApCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                               Sub(c)
                                                                   ' The lowercase "beta" finds both copies of SC Beta,
                                                                   ' so this search ignores case. Button2 then resets
                                                                   ' the filters before the next search.
                                                                   c.TextBox5.Text = "beta"
                                                                   c.Button1.PerformClick()
                                                                   Assert.Equal("2,2", UI.Texts(c.ListView1))
                                                                   c.Button2.PerformClick()
                                                                   ' Year 2007 together with goods "Hârtie" must match
                                                                   ' both copies of record 1 and neither copy of record
                                                                   ' 2.
                                                                   c.TextBox4.Text = "2007"
                                                                   c.TextBox7.Text = "Hârtie"
                                                                   c.Button1.PerformClick()
                                                                   Assert.Equal("1,1", UI.Texts(c.ListView1))
                                                                   ' Button3 saves the two results to rezultate.
                                                                   ' Appending that file below brings the register to
                                                                   ' six rows, ending 1,1.
                                                                   UI.ChooseFile(rezultate)
                                                                   c.Button3.PerformClick()
                                                               End Sub)
                                     UI.ChooseFile(rezultate)
                                     f.AdaugaToolStripMenuItem.PerformClick()
                                     Assert.Equal("1,2,1,2,1,1", UI.Texts(f.ListView1))
                                 End Sub)
                   ' This check runs after the register has closed and reads the HTML export
                   ' written during the body. The file must contain the register title and row
                   ' data such as F 202.
                   Assert.Contains("Registru aprovizionare", File.ReadAllText(html))
                   Assert.Contains("F 202", File.ReadAllText(html))
               End Sub)
    End Sub
#End Region

#Region "Chestionare de autoevaluare a furnizorilor"
    ''' <summary>
    ''' Same opening pattern as the supply register, through the main form's Button53 and the
    ''' frmAddCEV dialog.
    ''' </summary>
    Private Shared Sub DeschideCEV(ByVal body As Action(Of frmCEV))
        UI.OpenFromMain(Of frmCEV)(Function(m) m.Button53, Sub(f)
                                                        UI.AddRows(Of frmAddCEV)(f.ToolStripButton6, Cev1, Cev2)
                                                        body(f)
                                                    End Sub)
    End Sub

    ''' <summary>
    ''' Covers editing a date-bearing questionnaire, both sort buttons, sorting by column click, the
    ''' warning on an empty selection, deletion and the close confirmation.
    ''' </summary>
    <Fact>
    Public Sub CEVRecordsThroughItsDialogs()
        UI.Run(Sub()
                   DeschideCEV(Sub(f)
                                   Assert.Equal("alfa@x.ro,beta@x.ro", UI.Texts(f.ListView1, 7))
                                   Assert.Equal("-,nou", UI.Texts(f.ListView1, 10))
                                   f.ListView1.Items(0).Selected = True
                                   UI.Open(Of frmModCEV)(Sub() f.ToolStripButton7.PerformClick(),
                                                         Sub(d)
                                                             Assert.Equal("Modificã chestionar", d.Text)
                                                             ' Campuri(1) is a DateTimePicker, and its text must
                                                             ' show the stored date unchanged as 05/03/2007.
                                                             Assert.Equal("05/03/2007", CType(d.Campuri(1), DateTimePicker).Text)
                                                             ' The new value contains a comma, so the joined
                                                             ' column text "Hârtie, plicuri,Toner" still reads as
                                                             ' two cells.
                                                             d.Campuri(8).Text = "Hârtie, plicuri"
                                                             d.Button2.PerformClick()
                                                         End Sub)
                                   Assert.Equal("Hârtie, plicuri,Toner", UI.Texts(f.ListView1, 8))
                                   ' Here ToolStripButton10 gives descending order and
                                   ' ToolStripButton9 ascending, the reverse of the supply
                                   ' register's buttons.
                                   f.ToolStripButton10.PerformClick()
                                   Assert.Equal("2,1", UI.Texts(f.ListView1))
                                   f.ToolStripButton9.PerformClick()
                                   Assert.Equal("1,2", UI.Texts(f.ListView1))
                                   ' Two clicks on the date column must leave the 2008
                                   ' questionnaire first.
                                   RegConTests.ClickColumn(f.ListView1, 1)
                                   RegConTests.ClickColumn(f.ListView1, 1)
                                   Assert.Equal("2,1", UI.Texts(f.ListView1))
                                   f.ListView1.SelectedItems.Clear()
                                   Dim r = UI.Answer("OK")
                                   ' In this register the delete button, ToolStripButton8, is the
                                   ' one checked for the warning shown with nothing selected.
                                   f.ToolStripButton8.PerformClick()
                                   Assert.Contains("Selectati un chestionar", r.Mesaj)
                                   ' After the date sort, row index 1 is questionnaire nr. 1 from
                                   ' 05/03/2007. Deleting it leaves only nr. 2.
                                   f.ListView1.Items(1).Selected = True
                                   r = UI.Answer("Yes")
                                   f.ToolStripButton8.PerformClick()
                                   Assert.Contains("chestionarul nr. 1 din 05/03/2007", r.Mesaj)
                                   Assert.Equal("2", UI.Texts(f.ListView1))
                                   r = UI.Answer("No")
                                   f.ToolStripButton1.PerformClick()
                                   Assert.Contains("chestionarele de evaluare", r.Mesaj)
                                   Assert.False(f.IsDisposed)
                               End Sub)
               End Sub)
    End Sub

    ''' <summary>
    ''' Covers save, text export, clearing, open versus append, statistics, printing everything or
    ''' one selection, searching, and reopening a saved result file.
    ''' </summary>
    <Fact>
    Public Sub CEVFileStatisticsPrintAndSearch()
        UI.Run(Sub()
                   ' Here the export goes to a .txt file, and its contents are checked after the
                   ' form closes.
                   Dim fisier = UI.TempFile("cev"), txt = UI.TempFile("txt"), rezultate = UI.TempFile("cev")
                   DeschideCEV(Sub(f)
                                   UI.ChooseFile(fisier)
                                   f.SalveazãToolStripMenuItem.PerformClick()
                                   UI.ChooseFile(txt)
                                   f.SalveazãCaToolStripMenuItem.PerformClick()
                                   UI.Answer("Yes")
                                   f.ToolStripButton2.PerformClick()
                                   ' Opening the saved file after clearing restores both
                                   ' suppliers, in column 2.
                                   UI.ChooseFile(fisier)
                                   f.DeschideToolStripMenuItem.PerformClick()
                                   Assert.Equal("SC Alfa,SC Beta", UI.Texts(f.ListView1, 2))
                                   UI.ChooseFile(fisier)
                                   f.AdaugaToolStripMenuItem.PerformClick()
                                   Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
                                   Statistici(Of frmCEVStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, {"2007", "2008"})
                                   ' one questionnaire a page: all of them, or the selected one
                                   Tipareste(Of frmCEVTip)(f.ToolStripButton11, "CHESTIONAR DE EVALUARE A FURNIZORULUI", "F-7.4-02/1.1", 4)
                                   ' With row index 1 selected, printing must produce one page for
                                   ' that questionnaire only, instead of one page per row.
                                   f.ListView1.Items(1).Selected = True
                                   Tipareste(Of frmCEVTip)(f.ToolStripButton11, "CHESTIONAR DE EVALUARE A FURNIZORULUI", "F-7.4-02/1.1", 1)
                                   UI.Open(Of frmCEVCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                           Sub(c)
                                                               c.TextBox10.Text = "ALFA@"
                                                               c.Button1.PerformClick()
                                                               Assert.Equal("1,1", UI.Texts(c.ListView1))
                                                               ' Checking CheckBox2 makes the same search return no
                                                               ' rows at all.
                                                               c.CheckBox2.Checked = True
                                                               c.Button1.PerformClick()
                                                               Assert.Equal(0, c.ListView1.Items.Count)
                                                               ' After Button2 resets, CheckBox2 is cleared and
                                                               ' CheckBox1 checked. A search for "01" must then
                                                               ' find both copies of questionnaire 2 and none of
                                                               ' questionnaire 1, and the status label reports the
                                                               ' count.
                                                               c.Button2.PerformClick()
                                                               c.CheckBox2.Checked = False
                                                               c.CheckBox1.Checked = True
                                                               c.TextBox3.Text = "01"
                                                               c.Button1.PerformClick()
                                                               Assert.Equal("2,2", UI.Texts(c.ListView1))
                                                               Assert.Equal("2 rezultat(e)", c.ToolStripStatusLabel1.Text)
                                                               UI.ChooseFile(rezultate)
                                                               c.Button3.PerformClick()
                                                           End Sub)
                                   ' Clearing and then opening the results file must show the two
                                   ' copies of questionnaire 2, both with contact Dan Lup.
                                   UI.Answer("Yes")
                                   f.ToolStripButton2.PerformClick()
                                   UI.ChooseFile(rezultate)
                                   f.DeschideToolStripMenuItem.PerformClick()
                                   Assert.Equal("Dan Lup,Dan Lup", UI.Texts(f.ListView1, 4))
                               End Sub)
                   ' The text export written during the body must contain the second supplier's
                   ' e-mail address.
                   Assert.Contains("beta@x.ro", File.ReadAllText(txt))
               End Sub)
    End Sub
#End Region

#Region "Registru comenzi transmise cãtre furnizori"
    ''' <summary>
    ''' Adds the sample rows through the shared row dialog frmRand rather than a register-specific
    ''' add form.
    ''' </summary>
    Private Shared Sub DeschideRCTF(ByVal body As Action(Of frmRCTF))
        UI.OpenFromMain(Of frmRCTF)(Function(m) m.Button56, Sub(f)
                                                         UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, Ctf1, Ctf2)
                                                         body(f)
                                                     End Sub)
    End Sub

    ''' <summary>
    ''' Covers the order register's caption and column headers, plus the modify dialog's checks on a
    ''' missing or duplicate current number.
    ''' </summary>
    <Fact>
    Public Sub RCTFRecordsThroughItsModifyDialog()
        UI.Run(Sub()
                   DeschideRCTF(Sub(f)
                                    Assert.Equal("Registru comenzi transmise cãtre furnizori", f.Text)
                                    ' All six column headers are checked, in order; the column
                                    ' indexes used below depend on this layout.
                                    Assert.Equal("Nr. crt.,Data,Destinatar / fax,Numãr comandã,Descriere comandã,Observatii",
                                                 String.Join(",", f.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
                                    f.ListView1.Items(1).Selected = True
                                    UI.Open(Of frmModRCTF)(Sub() f.ToolStripButton7.PerformClick(),
                                                           Sub(d)
                                                               Assert.Equal("SC Beta / 0312", d.TextBox3.Text)
                                                               Assert.Equal("C 12", d.TextBox2.Text)
                                                               Assert.Equal("10/01/2008", d.DateTimePicker1.Text)
                                                               ' An empty number must be rejected with a message
                                                               ' about the current number. The dialog stays open,
                                                               ' so the later attempts reuse it.
                                                               d.TextBox1.Text = ""
                                                               Dim r = UI.Answer("OK")
                                                               d.Button2.PerformClick()
                                                               Assert.Contains("numar curent", r.Mesaj)
                                                               ' Number 1 belongs to the other row, so saving must
                                                               ' be refused with a message saying the number
                                                               ' already exists.
                                                               d.TextBox1.Text = "1"
                                                               r = UI.Answer("OK")
                                                               d.Button2.PerformClick()
                                                               Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                               ' Number 5 is unused, so this save replaces the
                                                               ' row's number, order number and recipient in one
                                                               ' step.
                                                               d.TextBox1.Text = "5"
                                                               d.TextBox2.Text = "C 99"
                                                               d.TextBox3.Text = "SC Gama / 0412"
                                                               d.Button2.PerformClick()
                                                           End Sub)
                                    ' The edited row keeps its place and now reads 5, after record
                                    ' 1.
                                    Assert.Equal("1,5", UI.Texts(f.ListView1))
                                    Assert.Equal("C 11,C 99", UI.Texts(f.ListView1, 3))
                                    Assert.Equal("SC Alfa / 0212,SC Gama / 0412", UI.Texts(f.ListView1, 2))
                                    ' its own number kept: no uniqueness complaint
                                    UI.Open(Of frmModRCTF)(Sub() f.ToolStripButton7.PerformClick(), Sub(d) d.Button2.PerformClick())
                                    Assert.Equal("1,5", UI.Texts(f.ListView1))
                                End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RCTFFileStatisticsPrintAndSearch()
        UI.Run(Sub()
                   Dim fisier = UI.TempFile("ctf")
                   DeschideRCTF(Sub(f)
                                    UI.ChooseFile(fisier)
                                    f.SalveazãToolStripMenuItem.PerformClick()
                                    ' The save dialog filter must offer the .ctf type under the
                                    ' register's description.
                                    Assert.Contains("CTF - Registru comenzi transmise cãtre furnizori|*.ctf", f.SaveFileDialog1.Filter)
                                    UI.Answer("Yes")
                                    f.ToolStripButton2.PerformClick()
                                    UI.ChooseFile(fisier)
                                    f.DeschideToolStripMenuItem.PerformClick()
                                    Assert.Equal("C 11,C 12", UI.Texts(f.ListView1, 3))
                                    Statistici(Of frmRCTFStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, {"2007", "2008"})
                                    ' This register prints through the shared frmTiparire, which
                                    ' carries the title and form code given here, on one page.
                                    Tipareste(Of isoAssist.frmTiparire)(f.ToolStripButton11, "REGISTRU COMENZI TRANSMISE CÃTRE FURNIZORI", "F-7.4-05/1.1", 1)
                                    UI.Open(Of isoAssist.frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                   Sub(c)
                                                                       ' Filtre(3)(0) is the first filter control of column
                                                                       ' 3. The lowercase "c 12" must find only record 2,
                                                                       ' whose order number is C 12.
                                                                       c.Filtre(3)(0).Text = "c 12"
                                                                       c.Button1.PerformClick()
                                                                       Assert.Equal("2", UI.Texts(c.ListView1))
                                                                       c.Button2.PerformClick()
                                                                       ' After the reset, "2007" in the third filter
                                                                       ' control of the date column must find only record
                                                                       ' 1.
                                                                       c.Filtre(1)(2).Text = "2007"
                                                                       c.Button1.PerformClick()
                                                                       Assert.Equal("1", UI.Texts(c.ListView1))
                                                                   End Sub)
                                End Sub)
               End Sub)
    End Sub
#End Region

#Region "Lista furnizorilor acceptati"
    ''' <summary>
    ''' Covers the accepted-supplier list from opening through the main form's Button13 to adding,
    ''' editing, saving and appending, statistics, printing and search.
    ''' </summary>
    <Fact>
    Public Sub LstFARecordsFileStatisticsPrintAndSearch()
        UI.Run(Sub()
                   Dim fisier = UI.TempFile("lfa")
                   UI.OpenFromMain(Of frmLstFA)(Function(m) m.Button13,
                                         Sub(f)
                                             Assert.Equal("Lista furnizorilor acceptati", f.Text)
                                             ' Rows are added through the shared frmRand, and
                                             ' their dates appear in column 4.
                                             UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, Lfa1, Lfa2)
                                             Assert.Equal("05/03/2006,10/01/2009", UI.Texts(f.ListView1, 4))
                                             f.ListView1.Items(0).Selected = True
                                             UI.Open(Of isoAssist.frmRand)(Sub() f.ToolStripButton7.PerformClick(),
                                                                           Sub(d)
                                                                               ' The edit dialog must use a DateTimePicker for
                                                                               ' field 4, the date column of this register.
                                                                               Assert.IsType(Of DateTimePicker)(d.Campuri(4))
                                                                               d.Campuri(3).Text = "Hârtie, toner"
                                                                               d.Button2.PerformClick()
                                                                           End Sub)
                                             Assert.Equal("Hârtie, toner,Toner", UI.Texts(f.ListView1, 3))
                                             UI.ChooseFile(fisier)
                                             f.SalveazãToolStripMenuItem.PerformClick()
                                             UI.ChooseFile(fisier)
                                             ' Saving and then appending the same file doubles the
                                             ' list to 1,2,1,2, with no clearing step in between.
                                             f.AdaugaToolStripMenuItem.PerformClick()
                                             Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
                                             ' The open dialog filter must offer the .lfa type
                                             ' under the register's description.
                                             Assert.Contains("LFA - Lista furnizorilor acceptati|*.lfa", f.OpenFileDialog1.Filter)
                                             ' the years of the acceptance date, column 4
                                             Statistici(Of frmLstFAStat)(f.HistogramaToolStripMenuItem, f.PieToolStripMenuItem, {"2006", "2009"})
                                             ' After the statistics run, the register's ListBox1
                                             ' must hold the same years as the tabs, 2006 and
                                             ' 2009.
                                             Assert.Equal({"2006", "2009"}, f.ListBox1.Items.Cast(Of String).ToArray())
                                             ' The four rows print on one page through the shared
                                             ' frmTiparire, with this register's title and form
                                             ' code.
                                             Tipareste(Of isoAssist.frmTiparire)(f.ToolStripButton11, "LISTA FURNIZORILOR ACCEPTATI", "F-7.4-01/1.1", 1)
                                             UI.Open(Of isoAssist.frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                            Sub(c)
                                                                                ' "2009" in the third filter control of column 4
                                                                                ' must find both copies of record 2, out of the four
                                                                                ' rows now listed.
                                                                                c.Filtre(4)(2).Text = "2009"
                                                                                c.Button1.PerformClick()
                                                                                Assert.Equal("2,2", UI.Texts(c.ListView1))
                                                                            End Sub)
                                         End Sub)
               End Sub)
    End Sub
#End Region
End Class
