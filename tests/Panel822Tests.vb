Imports System.Reflection

''' <summary>
''' Panel 8.2.2 (audit intern) besides Rapoarte de audit: Chestionar de audit (frmCA, Button18),
''' Rapoarte de observatii (Button16), Rapoarte de neconformitate pentru procese (Button17),
''' Program de audituri interne (Button22) and Lista de auditori interni (Button23).
''' </summary>
Public Class Panel822Tests

#Region "Helpers"
    ''' <summary>
    ''' Tests the internal-audit panel end to end, starting from main-window buttons: the audit
    ''' questionnaire, the observation and process-nonconformity report registers, the internal
    ''' audit program and the internal auditor list. Each test opens its form, fills rows through
    ''' the form's own dialogs, and checks list contents, file round trips, printed page counts,
    ''' form codes, chart data and search results. The generic helpers take the register and Stat
    ''' form types as parameters, so the two report registers share both scenarios and differ only
    ''' in button, title, column count, extension and form code. DeschideCA opens the questionnaire
    ''' through Button18 and runs body on it.
    ''' </summary>
    Private Shared Sub DeschideCA(ByVal body As Action(Of frmCA))
        UI.Open(Of frmCA)(Sub() UI.ClickMain(Function(m) m.Button18), body)
    End Sub

    ''' <summary>Adds a question through frmAddCA; raspuns 0-3 = Î, PÎ, NÎ, NA, -1 = no answer.</summary>
    Private Shared Sub AdaugaIntrebare(ByVal f As frmCA, ByVal intrebare As String, ByVal raspuns As Integer)
        ' No number is typed into the dialog, so each question keeps the number the dialog
        ' proposes. The comment text is built from the question, which lets later asserts predict
        ' it, such as "Comentariu 4.2 Documentatia" in column 6.
        UI.Open(Of frmAddCA)(Sub() f.ToolStripButton6.PerformClick(),
                             Sub(d)
                                 d.TextBox2.Text = intrebare
                                 ' The array order maps raspuns to a radio button. RadioButton5 is
                                 ' not in the array, so -1 leaves the dialog's default choice in
                                 ' place. A value above 3 would throw IndexOutOfRangeException.
                                 Dim butoane = {d.RadioButton1, d.RadioButton2, d.RadioButton3, d.RadioButton4}
                                 If raspuns >= 0 Then butoane(raspuns).Checked = True
                                 d.TextBox3.Text = "Comentariu " & intrebare
                                 d.Button2.PerformClick()
                             End Sub)
    End Sub

    ''' <summary>
    ''' Column 0 always gets nr. Column 1 gets data when it is given, and every other column gets
    ''' "Text" plus its index and nr. For example, Rand(3, "2") gives {"2", "Text1-2", "Text2-2"},
    ''' and passing a date replaces only the middle value.
    ''' </summary>
    Private Shared Function Rand(ByVal nCol As Integer, ByVal nr As String, Optional ByVal data As String = Nothing) As String()
        Return Enumerable.Range(0, nCol).Select(Function(i) If(i = 0, nr, If(i = 1 AndAlso data IsNot Nothing, data, "Text" & i & "-" & nr))).ToArray()
    End Function

    ''' <summary>Its own file type: Save, New, Open and Append give back the rows.</summary>
    Private Shared Sub FisierulPropriu(ByVal f As frmRegistru, ByVal ext As String)
        ' Precondition: f already holds exactly two rows numbered 1 and 2, because the final
        ' assert expects them twice. Every file command below gets its own ChooseFile call before
        ' the click.
        Dim fisier = UI.TempFile(ext)
        UI.ChooseFile(fisier)
        f.SalveazãToolStripMenuItem.PerformClick()
        ' For the extension "pau", the save filter must start with "PAU - " and contain "|*.pau|",
        ' which ties the register to its own file type.
        Assert.StartsWith(ext.ToUpper() & " - ", f.SaveFileDialog1.Filter)
        Assert.Contains("|*." & ext & "|", f.SaveFileDialog1.Filter)
        ' New is confirmed with Yes. The empty list afterwards shows the rows are gone from the
        ' form, so the two rows that come back can only come from the file.
        UI.Answer("Yes")
        f.ToolStripButton2.PerformClick()
        Assert.Equal(0, f.ListView1.Items.Count)
        UI.ChooseFile(fisier)
        f.DeschideToolStripMenuItem.PerformClick()
        UI.ChooseFile(fisier)
        ' Open brings back 1,2 and Append adds the same two rows again. The resulting 1,2,1,2
        ' shows that Append keeps the rows already listed instead of replacing them.
        f.AdaugaToolStripMenuItem.PerformClick()
        Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
    End Sub

    ''' <summary>A report register: title and columns, two reports, its file type.</summary>
    Private Shared Sub RapoarteRecordsAndFile(Of TReg As frmRegistru)(ByVal buton As Func(Of frmMain, Button), ByVal titlu As String, ByVal nCol As Integer, ByVal ext As String)
        ' The register must show its own title and column count. The two rows carry dates in
        ' column 1, so the column-1 assert checks both insertion order and where the date goes.
        ' Rows numbered 1 and 2 meet FisierulPropriu's precondition.
        UI.Open(Of TReg)(Sub() UI.ClickMain(buton),
                      Sub(f)
                          Assert.Equal(titlu, f.Text)
                          Assert.Equal(nCol, f.ListView1.Columns.Count)
                          UI.AddRows(Of frmRand)(f.ToolStripButton6, Rand(nCol, "1", "05/03/2007"), Rand(nCol, "2", "10/01/2008"))
                          Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                          FisierulPropriu(f, ext)
                      End Sub)
    End Sub

    ''' <summary>A report register: its Stat form gets the years, the chart prints, one report a page with its code, search by year.</summary>
    Private Shared Sub RapoarteStatPrintSearch(Of TReg As frmRegistru, TStat As Form)(ByVal buton As Func(Of frmMain, Button), ByVal nCol As Integer, ByVal cod As String)
        UI.Open(Of TReg)(Sub() UI.ClickMain(buton),
                      Sub(f)
                          ' Three rows are added: one in the first year and two in the second
                          ' year, in January and June. This split drives the year tabs, the
                          ' histogram months and the year search below.
                          UI.AddRows(Of frmRand)(f.ToolStripButton6, Rand(nCol, "1", "05/03/2007"), Rand(nCol, "2", "10/01/2008"), Rand(nCol, "3", "20/06/2008"))
                          ' ani and pagini are filled inside the Stat form's callback and checked
                          ' only after that form has closed.
                          Dim ani As String() = Nothing, pagini As Integer
                          UI.Open(Of TStat)(Sub() f.HistogramaToolStripMenuItem.PerformClick(),
                                            Sub(s)
                                                ' TStat is only known as Form, so the tab control is
                                                ' looked up by name. Each tab page title is a year,
                                                ' giving one tab per distinct year in the date
                                                ' column.
                                                ani = CType(s.Controls("TabControl1"), TabControl).TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray()
                                                ' The print button is found by name across every
                                                ' ToolStrip on the Stat form. First throws if no
                                                ' item has that name, which would fail the test.
                                                Dim tipareste = s.Controls.OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Cast(Of ToolStripItem)()).First(Function(i) i.Name = "ToolStripButton2")
                                                UI.Open(Of frmStatTip)(Sub() tipareste.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                            End Sub)
                          ' Three reports in two distinct years give two tabs, in ascending year
                          ' order.
                          Assert.Equal({"2007", "2008"}, ani)
                          Assert.Equal(1, pagini)
                          ' the 2008 histogram counts one report in January and one in June
                          Assert.Equal({1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0}, ContracteHistData.Cast(Of HistGraphData).Select(Function(h) h.Contracte).ToArray())
                          ' The pie view builds the same two year tabs. bGraphType is then
                          ' expected to be False after the pie chart has been shown.
                          UI.Open(Of TStat)(Sub() f.PieToolStripMenuItem.PerformClick(), Sub(s) Assert.Equal(2, CType(s.Controls("TabControl1"), TabControl).TabCount))
                          Assert.False(bGraphType)
                          ' Selecting only the second row lets the print command output one page
                          ' for that report, and CodFormular must return this register's form
                          ' code.
                          f.ListView1.Items(1).Selected = True
                          Dim codul As String = Nothing
                          UI.Open(Of frmTiparire)(Sub() f.ToolStripButton11.PerformClick(),
                                                  Sub(p)
                                                      pagini = UI.Pages(p.PrintDocument1).Length
                                                      codul = p.CodFormular()
                                                  End Sub)
                          Assert.Equal(1, pagini)
                          Assert.Equal(cod, codul)
                          ' The search sets the year in the filter for column 1. Rows 2 and 3 are
                          ' the two reports dated in that year, and row 1 from the other year is
                          ' left out.
                          UI.Open(Of frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                               Sub(c)
                                                   c.Filtre(1)(2).Text = "2008"
                                                   c.Button1.PerformClick()
                                                   Assert.Equal("2,3", UI.Texts(c.ListView1))
                                               End Sub)
                      End Sub)
    End Sub
#End Region

#Region "Chestionar de audit"
    <Fact>
    Public Sub QuestionnaireRecordsWriteXInTheChosenColumn()
        UI.Run(Sub()
                   DeschideCA(Sub(f)
                                  ' The questionnaire stores its answer as an X in one of columns
                                  ' 2 to 5, in the order Î, PÎ, NÎ, NA. It stores the comment in
                                  ' column 6.
                                  Assert.Equal("Chestionar de audit", f.Text)
                                  AdaugaIntrebare(f, "4.2 Documentatia", 0)
                                  AdaugaIntrebare(f, "5.1 Angajamentul", 2)
                                  Assert.Equal("1,2", UI.Texts(f.ListView1))
                                  ' Question 1 was answered 0 and question 2 was answered 2. So
                                  ' column 2 reads "X," (X only on the first row), column 4 reads
                                  ' ",X", and columns 3 and 5 stay empty on both rows.
                                  Assert.Equal({"X,", ",", ",X", ","}, {UI.Texts(f.ListView1, 2), UI.Texts(f.ListView1, 3), UI.Texts(f.ListView1, 4), UI.Texts(f.ListView1, 5)})
                                  Assert.Equal("Comentariu 4.2 Documentatia", f.ListView1.Items(0).SubItems(6).Text)
                                  UI.Open(Of frmAddCA)(Sub() f.ToolStripButton6.PerformClick(),
                                                       Sub(d)
                                                           ' With two rows present, the add dialog proposes
                                                           ' number 3, and RadioButton5 is the default choice.
                                                           Assert.Equal("3", d.TextBox1.Text)
                                                           Assert.True(d.RadioButton5.Checked)
                                                           ' An empty number is refused with a message asking
                                                           ' for the current number. Then 1, which is already
                                                           ' used, is refused as a duplicate. Neither attempt
                                                           ' adds a row, as the count of 2 below confirms.
                                                           d.TextBox1.Text = ""
                                                           Dim r = UI.Answer("OK")
                                                           d.Button2.PerformClick()
                                                           Assert.Contains("numãr curent", r.Mesaj)
                                                           d.TextBox1.Text = "1"
                                                           r = UI.Answer("OK")
                                                           d.Button2.PerformClick()
                                                           Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                       End Sub)
                                  Assert.Equal(2, f.ListView1.Items.Count)
                                  f.ListView1.Items(1).Selected = True
                                  ' The modify dialog opens prefilled from the selected row, with
                                  ' its question text and the NÎ answer. Switching to NA moves the
                                  ' X from column 4 to column 5 on that row only.
                                  UI.Open(Of frmModCA)(Sub() f.ToolStripButton7.PerformClick(),
                                                       Sub(d)
                                                           Assert.Equal("5.1 Angajamentul", d.TextBox2.Text)
                                                           Assert.True(d.RadioButton3.Checked)
                                                           d.RadioButton4.Checked = True
                                                           d.Button2.PerformClick()
                                                       End Sub)
                                  Assert.Equal(",", UI.Texts(f.ListView1, 4))
                                  Assert.Equal(",X", UI.Texts(f.ListView1, 5))
                                  ' ToolStripButton9 reverses the list order, giving 2,1. Clicking
                                  ' column 0 then sorts it back to ascending 1,2.
                                  f.ToolStripButton9.PerformClick()
                                  Assert.Equal("2,1", UI.Texts(f.ListView1))
                                  RegConTests.ClickColumn(f.ListView1, 0)
                                  Assert.Equal("1,2", UI.Texts(f.ListView1))
                                  f.ListView1.Items(0).Selected = True
                                  ' Deleting asks for confirmation, and the message names the
                                  ' record number. After Yes only row 2 remains.
                                  Dim rs = UI.Answer("Yes")
                                  f.ToolStripButton8.PerformClick()
                                  Assert.Contains("înregistrarea 1", rs.Mesaj)
                                  Assert.Equal("2", UI.Texts(f.ListView1))
                              End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuestionnaireFileExportAndHtmlForm()
        UI.Run(Sub()
                   ' Three temp files are used: the questionnaire's own file, a text export and
                   ' the HTML form. They are read only after the form has closed.
                   Dim fisier = UI.TempFile("cha"), txt = UI.TempFile("txt"), formular = UI.TempFile("html")
                   DeschideCA(Sub(f)
                                  AdaugaIntrebare(f, "4.2 Documentatia", 0)
                                  AdaugaIntrebare(f, "5.1 Angajamentul", 3)
                                  UI.ChooseFile(fisier)
                                  ' Save writes the own file, and Save As writes the text export,
                                  ' which later must contain the second question.
                                  f.SalveazãToolStripMenuItem.PerformClick()
                                  UI.ChooseFile(txt)
                                  f.SalveazãCaToolStripMenuItem.PerformClick()
                                  UI.Answer("Yes")
                                  ' New with Yes, then Open and Append on the same file, doubles
                                  ' the two saved rows to 1,2,1,2. This means the HTML form below
                                  ' covers four rows.
                                  f.ToolStripButton2.PerformClick()
                                  UI.ChooseFile(fisier)
                                  f.DeschideToolStripMenuItem.PerformClick()
                                  UI.ChooseFile(fisier)
                                  f.AdaugaToolStripMenuItem.PerformClick()
                                  Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
                                  ' printing goes through the HTML form
                                  Dim r = UI.Answer("OK")
                                  f.ToolStripButton11.PerformClick()
                                  Assert.Contains("Exporta formular HTML", r.Mesaj)
                                  ' The export dialog takes the questionnaire number, reference,
                                  ' auditor, date and page text. Button2 writes the chosen file
                                  ' and closes the dialog, so it is disposed when the callback
                                  ' checks it.
                                  UI.Open(Of frmExpHTMLCA)(Sub() f.ExportãFormularHTMLToolStripMenuItem.PerformClick(),
                                                           Sub(d)
                                                               d.TextBox1.Text = "7"
                                                               d.TextBox2.Text = "PS-8.2.2-01"
                                                               d.TextBox3.Text = "Ion Pop"
                                                               d.DateTimePicker1.Value = New Date(2008, 3, 5)
                                                               d.TextBox4.Text = "1/1"
                                                               UI.ChooseFile(formular)
                                                               d.Button2.PerformClick()
                                                               Assert.True(d.IsDisposed)
                                                           End Sub)
                              End Sub)
                   Assert.Contains("5.1 Angajamentul", File.ReadAllText(txt))
                   Dim html = File.ReadAllText(formular)
                   ' Each typed value appears in the HTML with its label. The picker's date is
                   ' written day first, and the fixed form code and organization name are
                   ' included.
                   For Each s In {"CHESTIONAR DE AUDIT NR. 7", "Ref.: PS-8.2.2-01", "Auditor: Ion Pop", "Data: 05/03/2008", "Nr. pag.: 1/1",
                                  "Formular cod: F-8.2.2-04/1.1", sDenumireaOrganizatiei, "<td>4.2 Documentatia</td>"}
                       Assert.Contains(s, html)
                   Next
                   ' Each of the four rows has exactly one answer, including the NA answer on the
                   ' second question. So the document holds exactly four X cells, and splitting on
                   ' that cell gives five pieces.
                   Assert.Equal(4, html.Split({"<td>X</td>"}, StringSplitOptions.None).Length - 1)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuestionnaireStatisticsCountXAndSearch()
        UI.Run(Sub()
                   DeschideCA(Sub(f)
                                  ' The first question has no answer. While it is the only row,
                                  ' both chart commands refuse with a message containing
                                  ' "necompletat" and open no Stat form.
                                  AdaugaIntrebare(f, "4 Sistemul", -1)
                                  ' an unanswered questionnaire has no chart, pie as well as histogram
                                  For Each item In {f.PieToolStripMenuItem, f.HistogramaToolStripMenuItem}
                                      Dim r = UI.Answer("OK")
                                      item.PerformClick()
                                      Assert.Contains("necompletat", r.Mesaj)
                                  Next
                                  AdaugaIntrebare(f, "4.1 Cerinte", 0)
                                  AdaugaIntrebare(f, "4.2 Documentatia", 0)
                                  AdaugaIntrebare(f, "5.1 Angajamentul", 2)
                                  Dim bare As Integer() = Nothing, pagini As Integer
                                  ' The histogram has one bar for each answer column, in the order
                                  ' Î, PÎ, NÎ, NA. Questions 2 and 3 answered Î and question 4
                                  ' answered NÎ give {2, 0, 1, 0}. The unanswered first question
                                  ' adds to no bar.
                                  UI.Open(Of frmCAStat)(Sub() f.HistogramaToolStripMenuItem.PerformClick(),
                                                        Sub(s)
                                                            bare = ContracteHistData.Cast(Of HistGraphData).Select(Function(h) h.Contracte).ToArray()
                                                            UI.Open(Of frmStatTip)(Sub() s.ToolStripButton2.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                                        End Sub)
                                  Assert.Equal({2, 0, 1, 0}, bare)
                                  Assert.Equal(1, pagini)
                                  ' The pie form is titled "Statistici - Pie", and its slice
                                  ' amounts repeat the histogram counts as Single values.
                                  UI.Open(Of frmCAStat)(Sub() f.PieToolStripMenuItem.PerformClick(), Sub(s) Assert.Equal("Statistici - Pie", s.Text))
                                  Assert.Equal({2.0F, 0, 1, 0}, ContractePie.Cast(Of PieGraphData).Select(Function(p) p.Amount).ToArray())
                                  UI.Open(Of frmCACauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                         Sub(c)
                                                             ' An X filter on column 2 finds the two Î answers,
                                                             ' rows 2 and 3. After Button2, that filter no longer
                                                             ' narrows the result, because row 4 has no X in
                                                             ' column 2 and is still found.
                                                             c.Filtre(2)(0).Text = "X"
                                                             c.Button1.PerformClick()
                                                             Assert.Equal("2,3", UI.Texts(c.ListView1))
                                                             c.Button2.PerformClick()
                                                             ' The lower-case text "angajament" finds "5.1
                                                             ' Angajamentul", so the match ignores case and
                                                             ' accepts part of a word.
                                                             c.Filtre(1)(0).Text = "angajament"
                                                             c.Button1.PerformClick()
                                                             Assert.Equal("4", UI.Texts(c.ListView1))
                                                         End Sub)
                              End Sub)
               End Sub)
    End Sub
#End Region

#Region "Rapoarte de observatii, Rapoarte de neconformitate pentru procese"
    <Fact>
    Public Sub ObservationReportsRecordsAndFile()
        ' The observation register has 7 columns, and its files use the "rob" extension.
        UI.Run(Sub() RapoarteRecordsAndFile(Of frmRapObs)(Function(m) m.Button16, "Rapoarte de observatii", 7, "rob"))
    End Sub

    <Fact>
    Public Sub ObservationReportsStatisticsPrintAndSearch()
        ' The observation register uses frmRapObsStat for its charts, and its printed page carries
        ' its own form code.
        UI.Run(Sub() RapoarteStatPrintSearch(Of frmRapObs, frmRapObsStat)(Function(m) m.Button16, 7, "F-8.2.2-06/1.1"))
    End Sub

    <Fact>
    Public Sub ProcessNonconformityReportsRecordsAndFile()
        ' The process-nonconformity register has 9 columns and the "npc" extension. Rand fills the
        ' extra columns with numbered text.
        UI.Run(Sub() RapoarteRecordsAndFile(Of frmRapNP)(Function(m) m.Button17, "Rapoarte de neconformitate pentru procese", 9, "npc"))
    End Sub

    <Fact>
    Public Sub ProcessNonconformityReportsStatisticsPrintAndSearch()
        ' This register shares the statistics, print and search scenario, using frmNPStat and its
        ' own form code.
        UI.Run(Sub() RapoarteStatPrintSearch(Of frmRapNP, frmNPStat)(Function(m) m.Button17, 9, "F-8.2.2-05/1.1"))
    End Sub
#End Region

#Region "Program de audituri interne"
    ''' <summary>
    ''' Each row fills all six program columns. The second row's column 3 is empty so the modify
    ''' test can fill it, and its last column is checked later in the exported HTML.
    ''' </summary>
    Private Shared ReadOnly Audit1 As String() = {"1", "Productie", "Martie", "Martie", "Ion Pop", "-"}
    Private Shared ReadOnly Audit2 As String() = {"2", "Vânzãri", "Mai", "", "Ana Popa", "amânat"}

    Private Shared Sub DeschideProgAI(ByVal body As Action(Of frmProgAI))
        ' Button22 opens the internal audit program register.
        UI.Open(Of frmProgAI)(Sub() UI.ClickMain(Function(m) m.Button22), body)
    End Sub

    <Fact>
    Public Sub AuditProgramModifiesThroughItsOwnDialogAndKeepsItsFile()
        UI.Run(Sub()
                   DeschideProgAI(Sub(f)
                                      Assert.Equal("Program de audituri interne", f.Text)
                                      Assert.Equal(6, f.ListView1.Columns.Count)
                                      ' ToolStripDropDownButton3 is hidden in this register, and
                                      ' it has six columns.
                                      Assert.False(f.ToolStripDropDownButton3.Visible)
                                      UI.AddRows(Of frmRand)(f.ToolStripButton6, Audit1, Audit2)
                                      f.ListView1.Items(1).Selected = True
                                      ' Modifying uses frmModProgAI, prefilled from the selected
                                      ' second row. Changing its number to 1 collides with row 1
                                      ' and is refused. Restoring 2 and setting TextBox4 writes
                                      ' "Iunie" into column 3 of that row only.
                                      UI.Open(Of frmModProgAI)(Sub() f.ToolStripButton7.PerformClick(),
                                                               Sub(d)
                                                                   Assert.Equal("Vânzãri", d.TextBox2.Text)
                                                                   d.TextBox1.Text = "1"
                                                                   Dim r = UI.Answer("OK")
                                                                   d.Button2.PerformClick()
                                                                   Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                                   d.TextBox1.Text = "2"
                                                                   d.TextBox4.Text = "Iunie"
                                                                   d.Button2.PerformClick()
                                                               End Sub)
                                      Assert.Equal("Martie,Iunie", UI.Texts(f.ListView1, 3))
                                      ' The two rows numbered 1 and 2 meet FisierulPropriu's
                                      ' precondition for the "pau" file type.
                                      FisierulPropriu(f, "pau")
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub AuditProgramPrintsAndExportsWithItsOptionsAndSearches()
        UI.Run(Sub()
                   Dim formular = UI.TempFile("html")
                   DeschideProgAI(Sub(f)
                                      Dim r = UI.Answer("OK")
                                      ' Exporting an empty register is refused with "Registrul
                                      ' este gol", and no options form opens.
                                      f.ExportaProgramToolStripMenuItem.PerformClick()
                                      Assert.Contains("Registrul este gol", r.Mesaj)
                                      UI.AddRows(Of frmRand)(f.ToolStripButton6, Audit1, Audit2)
                                      ' p is kept so its fields can be checked after the print
                                      ' form and the options form have closed.
                                      Dim p As frmTiparire = Nothing, pagini As Integer, codul As String = Nothing
                                      UI.Open(Of frmProgAITipOpt)(Sub() f.ToolStripButton11.PerformClick(),
                                                                  Sub(o)
                                                                      o.TextBox2.Text = "2008"
                                                                      o.TextBox3.Text = "Ion Pop"
                                                                      o.TextBox4.Text = "Dan Ionescu"
                                                                      ' Button2 passes the year, elaborated-by and
                                                                      ' approved-by values into the print form's sAnul,
                                                                      ' sElaborat and sAprobat, then closes the options
                                                                      ' form.
                                                                      UI.Open(Of frmTiparire)(Sub() o.Button2.PerformClick(),
                                                                                              Sub(t)
                                                                                                  p = t
                                                                                                  pagini = UI.Pages(t.PrintDocument1).Length
                                                                                                  codul = t.CodFormular()
                                                                                              End Sub)
                                                                      Assert.True(o.IsDisposed)
                                                                  End Sub)
                                      Assert.Equal({"2008", "Ion Pop", "Dan Ionescu"}, {p.sAnul, p.sElaborat, p.sAprobat})
                                      Assert.Equal(1, pagini)
                                      Assert.Equal("F-8.2.2-02/1.1", codul)
                                      ' Export reuses the same options form. It adds a date and a
                                      ' file choice, and Button2 writes the HTML and disposes the
                                      ' form.
                                      UI.Open(Of frmProgAITipOpt)(Sub() f.ExportaProgramToolStripMenuItem.PerformClick(),
                                                                  Sub(o)
                                                                      o.TextBox2.Text = "2008"
                                                                      o.TextBox3.Text = "Ion Pop"
                                                                      o.DateTimePicker1.Value = New Date(2008, 1, 15)
                                                                      o.TextBox4.Text = "Dan Ionescu"
                                                                      UI.ChooseFile(formular)
                                                                      o.Button2.PerformClick()
                                                                      Assert.True(o.IsDisposed)
                                                                  End Sub)
                                      UI.Open(Of frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                           Sub(c)
                                                               ' "ana" in lower case matches only the second row's
                                                               ' auditor in column 4.
                                                               c.Filtre(4)(0).Text = "ana"
                                                               c.Button1.PerformClick()
                                                               Assert.Equal("2", UI.Texts(c.ListView1))
                                                           End Sub)
                                  End Sub)
                   Dim html = File.ReadAllText(formular)
                   ' The HTML holds the year in its title, the elaboration date day first, both
                   ' signatures, the form code and the second row's cells.
                   For Each s In {"Program de audituri interne pe anul 2008", "Data elaborarii: 15/01/2008", "Ion Pop</div>", "Dan Ionescu</div>",
                                  "Formular cod: F-8.2.2-02/1.1", "<td>Vânzãri</td>", "<td>amânat</td>"}
                       Assert.Contains(s, html)
                   Next
               End Sub)
    End Sub
#End Region

#Region "Lista de auditori interni"
    Private Shared Sub DeschideLstAI(ByVal body As Action(Of frmLstAI))
        ' Button23 opens the internal auditor list.
        UI.Open(Of frmLstAI)(Sub() UI.ClickMain(Function(m) m.Button23), body)
    End Sub

    <Fact>
    Public Sub AuditorListRecordsAndFile()
        UI.Run(Sub()
                   DeschideLstAI(Sub(f)
                                     Assert.Equal("Lista de auditori interni", f.Text)
                                     ' Column 2's header is checked by its exact text. The rows
                                     ' typed through frmRand must place the names in column 1 in
                                     ' insertion order.
                                     Assert.Equal("Pregãtirea/instruirea auditorului", f.ListView1.Columns(2).Text)
                                     UI.AddRows(Of frmRand)(f.ToolStripButton6, {"1", "Ion Pop", "Curs auditor intern", "Productie", ""}, {"2", "Ana Popa", "Auditor sef", "Vânzãri", "-"})
                                     Assert.Equal("Ion Pop,Ana Popa", UI.Texts(f.ListView1, 1))
                                     FisierulPropriu(f, "lai")
                                 End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub AuditorListPrintsThroughItsOptionsFormAndSearches()
        UI.Run(Sub()
                   DeschideLstAI(Sub(f)
                                     For i = 1 To 15
                                         ' Fifteen rows are added straight to the ListView,
                                         ' without going through the add dialog.
                                         f.ListView1.Items.Add(New ListViewItem({CStr(i), "Auditor " & i, "Curs", "Zona " & i, ""}))
                                     Next
                                     Dim pagini As Integer, deschis As Boolean
                                     UI.Open(Of frmLstAITipOpt)(Sub() f.ToolStripButton11.PerformClick(),
                                                                Sub(o)
                                                                    ' The options form that opens must be the default
                                                                    ' instance Forms.frmLstAITipOpt.
                                                                    Assert.Same(Forms.frmLstAITipOpt, o)
                                                                    o.TextBox2.Text = "2008"
                                                                    UI.Open(Of frmLstAITip)(Sub() o.Button2.PerformClick(),
                                                                                            Sub(t)
                                                                                                ' The options form is still visible while the print
                                                                                                ' form is open, and it is disposed once printing
                                                                                                ' ends.
                                                                                                deschis = o.Visible
                                                                                                pagini = UI.Pages(t.PrintDocument1).Length
                                                                                            End Sub)
                                                                    Assert.True(o.IsDisposed)
                                                                End Sub)
                                     Assert.True(deschis)
                                     ' 14 auditors a page
                                     Assert.Equal(2, pagini)
                                     UI.Open(Of frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                          Sub(c)
                                                              ' "Zona 10" to "Zona 15" also contain this text. The
                                                              ' single result expected with CheckBox1 checked
                                                              ' means only a whole-value match on column 3 counts.
                                                              c.Filtre(3)(0).Text = "Zona 1"
                                                              c.CheckBox1.Checked = True
                                                              c.Button1.PerformClick()
                                                              Assert.Equal("1", UI.Texts(c.ListView1))
                                                          End Sub)
                                 End Sub)
               End Sub)
    End Sub
#End Region
End Class
