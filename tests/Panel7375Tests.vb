Imports System.Reflection

''' <summary>
''' Panels 7.3 and 7.5 (design, production) through frmMain's buttons: Centralizator proiecte (41),
''' FLUP (49), Procese verbale de analizã CTA (50), Registru declaratii de conformitate (62),
''' Declaratii de conformitate (63) and Fise de urmãrire lucrãri (58). The registers share control
''' names but not a type, so the helpers reach those controls by name.
''' </summary>
Public Class Panel7375Tests

    ''' <summary>
    ''' Rows 1 and 2 fall in 2007 and 2008, so the year tabs, the year search (2008 gives row 2) and
    ''' the sort by date all depend on these dates. Index 3 of a project is its name.
    ''' </summary>
    Private Shared ReadOnly Proiect1 As String() = {"1", "05/03/2007", "C 12", "Hala", "SC Alfa", "30/06/2007", "Pop", "-"}
    Private Shared ReadOnly Proiect2 As String() = {"2", "10/01/2008", "C 13", "Pod", "SC Beta", "30/06/2008", "Ion", "urgent"}
    Private Shared ReadOnly Declaratie1 As String() = {"1", "05/03/2007", "SC Alfa", "Tevi", "-"}
    Private Shared ReadOnly Declaratie2 As String() = {"2", "10/01/2008", "SC Beta", "Profile", "urgent"}
    ''' <summary>
    ''' Row 1's participants contain a comma, "Pop, Ion", which the shared row dialog must keep as
    ''' one field.
    ''' </summary>
    Private Shared ReadOnly Proces1 As String() = {"1", "05/03/2007", "Hala", "Pop, Ion", "Tema", "Aprobat", "-"}
    Private Shared ReadOnly Proces2 As String() = {"2", "10/01/2008", "Pod", "Pop", "Calcule", "Refacere", "urgent"}
    ''' <summary>
    ''' Row 2's standard "SR EN 10025" is the one the "10025" search must find; row 1's "10255" does
    ''' not contain that text.
    ''' </summary>
    Private Shared ReadOnly DConf1 As String() = {"1", "05/03/2007", "SC Alfa", "Tevi", "SR EN 10255", "Pop, director", "-"}
    Private Shared ReadOnly DConf2 As String() = {"2", "10/01/2008", "SC Beta", "Profile", "SR EN 10025", "Ion, director", "urgent"}

#Region "Helpers"
    ''' <summary>The control (Friend property) of that name on a form.</summary>
    Private Shared Function C(Of T)(ByVal f As Object, ByVal nume As String) As T
        ' Public and NonPublic are both searched, and f is an Object, so the same helper reaches
        ' Friend controls on registers, dialogs and Stat forms alike. A missing name gives
        ' Nothing, and the GetValue call then fails.
        Return CType(f.GetType().GetProperty(nume, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(f, Nothing), T)
    End Function

    Private Shared Sub Clic(ByVal f As Object, ByVal nume As String)
        C(Of ToolStripItem)(f, nume).PerformClick()
    End Sub

    ''' <summary>Fills one shared row dialog per row (dates as dd/MM/yyyy) and presses its Adaugã/Modificã.</summary>
    Private Shared Sub Completeaza(Of T As isoAssist.frmRand)(ByVal deschide As Action, ByVal ParamArray randuri As String()())
        ' Each row opens its own dialog through deschide. The row is copied into rand because the
        ' lambda reads it.
        For Each r In randuri
            Dim rand = r
            UI.Open(Of T)(deschide, Sub(d)
                                        ' Field i of the dialog takes element i of the row, so
                                        ' arrays must list the fields in the dialog's Campuri
                                        ' order.
                                        For i = 0 To rand.Length - 1
                                            If TypeOf d.Campuri(i) Is DateTimePicker Then
                                                ' DateTimePicker fields are set through Value,
                                                ' parsed with the fixed pattern dd/MM/yyyy; every
                                                ' other field takes the text as given.
                                                CType(d.Campuri(i), DateTimePicker).Value = Date.ParseExact(rand(i), "dd/MM/yyyy", Nothing)
                                            Else
                                                d.Campuri(i).Text = rand(i)
                                            End If
                                        Next
                                        ' Button2 confirms the dialog, adding or modifying the row
                                        ' depending on the dialog type.
                                        d.Button2.PerformClick()
                                    End Sub)
        Next
    End Sub

    ''' <summary>Rows 1 (2007) and 2 (2008): up, down, sort by the date both ways, delete, and the close question.</summary>
    Private Shared Sub MutaSorteazaSterge(ByVal f As Form, ByVal inchidere As String)
        ' Expects exactly rows 1 and 2, in that order, when called.
        Dim lv = C(Of ListView)(f, "ListView1")
        lv.Items(1).Selected = True
        ' Row 2 is selected and moved up ("2,1"), then moved back down with ToolStripButton10
        ' ("1,2"), and stays selected throughout.
        Clic(f, "ToolStripButton9")
        Assert.Equal("2,1", UI.Texts(lv))
        Clic(f, "ToolStripButton10")
        Assert.Equal("1,2", UI.Texts(lv))
        ' The first click on the date column sorts ascending, 2007 before 2008; the second click
        ' reverses the order.
        RegConTests.ClickColumn(lv, 1)
        Assert.Equal("1,2", UI.Texts(lv))
        RegConTests.ClickColumn(lv, 1)
        Assert.Equal("2,1", UI.Texts(lv))
        ' After the descending sort the selected row 2 is on top. Deleting it with Yes leaves only
        ' "1", so the selection follows the item rather than its position.
        Dim r = UI.Answer("Yes")
        Clic(f, "ToolStripButton8")
        Assert.Equal("1", UI.Texts(lv))
        ' The close question must contain the register's name, and No keeps the form alive.
        r = UI.Answer("No")
        f.Close()
        Assert.Contains(inchidere, r.Mesaj)
        Assert.False(f.IsDisposed)
    End Sub

    ''' <summary>Save in its own file type, export HTML and TXT, new, open, append.</summary>
    Private Shared Sub Fisier(ByVal f As Form, ByVal tip As String, ByVal text As String)
        ' The file's extension is taken after the last dot of the filter, so "CPR - Centralizator
        ' proiecte|*.cpr" gives "cpr".
        Dim fisier = UI.TempFile(tip.Substring(tip.LastIndexOf("."c) + 1)), html = UI.TempFile("html"), txt = UI.TempFile("txt")
        Dim lv = C(Of ListView)(f, "ListView1")
        UI.ChooseFile(fisier)
        Clic(f, "SalveazãToolStripMenuItem")
        ' The Save dialog's filter must begin with the register's own type, which makes it the
        ' first choice offered.
        Assert.StartsWith(tip, C(Of SaveFileDialog)(f, "SaveFileDialog1").Filter)
        UI.ChooseFile(html)
        Clic(f, "SalveazãCaToolStripMenuItem")
        UI.ChooseFile(txt)
        Clic(f, "SalveazãCaToolStripMenuItem")
        UI.Answer("Yes")
        Clic(f, "ToolStripButton2")
        Assert.Equal(0, lv.Items.Count)
        UI.RefusesForeignTypes(Sub() Clic(f, "DeschideToolStripMenuItem"))
        UI.ChooseFile(fisier)
        Clic(f, "DeschideToolStripMenuItem")
        UI.ChooseFile(fisier)
        ' Open then Append with the same file gives the saved rows twice, "1,2,1,2".
        Clic(f, "AdaugaToolStripMenuItem")
        Assert.Equal("1,2,1,2", UI.Texts(lv))
        Assert.Contains(text, File.ReadAllText(html))
        Assert.Contains(text, File.ReadAllText(txt))
    End Sub

    ''' <summary>Histogram and pie per year, the Options button on their colour tab, and the chart print.</summary>
    Private Shared Sub Statistici(Of TStat As Form)(ByVal f As Form)
        ' True runs the histogram, False the pie. Each pass opens its own Stat form through the
        ' matching menu item.
        For Each histograma In {True, False}
            Dim pagini As Integer = 0
            Dim meniu = If(histograma, "HistogramaToolStripMenuItem", "PieToolStripMenuItem")
            UI.Open(Of TStat)(Sub() Clic(f, meniu),
                              Sub(s)
                                  Dim tc = CType(s.Controls("TabControl1"), TabControl)
                                  Assert.Equal("2007,2008", String.Join(",", tc.TabPages.Cast(Of TabPage).Select(Function(p) p.Text)))
                                  ' The Options dialog opens on tab index 2 for the histogram and
                                  ' index 3 for the pie.
                                  UI.Open(Of frmOptiuni)(Sub() Clic(s, "ToolStripButton5"), Sub(o) Assert.Equal(If(histograma, 2, 3), o.TabControl1.SelectedIndex))
                                  UI.Open(Of frmStatTip)(Sub() Clic(s, "ToolStripButton2"), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                  If histograma Then
                                      ' the chart is exported as PNG; EMF has no encoder and is refused, not written as PNG
                                      Dim png = UI.TempFile("png"), emf = UI.TempFile("emf")
                                      UI.ChooseFile(png)
                                      Clic(s, "ToolStripButton1")
                                      ' A PNG file starts with the byte &H89 of its signature, so
                                      ' the first byte shows the chart was encoded as PNG.
                                      Assert.Equal(&H89, File.ReadAllBytes(png)(0))
                                      ' The OK answer is set before the EMF save. The message must
                                      ' mention EMF, and no .emf file may appear.
                                      Dim r = UI.Answer("OK")
                                      UI.ChooseFile(emf)
                                      Clic(s, "ToolStripButton1")
                                      Assert.Contains("EMF", r.Mesaj)
                                      Assert.False(File.Exists(emf))
                                  End If
                              End Sub)
            ' Once the Stat form is closed, the shared bGraphType must match the chart just shown,
            ' and its print must have taken one page.
            Assert.Equal(histograma, bGraphType)
            Assert.Equal(1, pagini)
        Next
        ' The register's ListBox1 must list the same two years as the tabs.
        Assert.Equal("2007,2008", String.Join(",", C(Of ListBox)(f, "ListBox1").Items.Cast(Of String)))
    End Sub

    ''' <summary>The pages of the shared print preview that opener opens, the form code and the print options it prints.</summary>
    Private Shared Function Tipareste(ByVal opener As Action) As String
        Dim rez As String = ""
        ' Joins the page count, the form code and the four print options with spaces. TrimEnd
        ' drops the spaces left by empty options, so with no options the result is just "1
        ' F-7.3-01/1.1".
        UI.Open(Of isoAssist.frmTiparire)(opener, Sub(p) rez = String.Join(" ", UI.Pages(p.PrintDocument1).Length,
                                          p.CodFormular(),
                                          p.sAnul, p.sElaborat, p.sData, p.sAprobat).TrimEnd())
        Return rez
    End Function

    ''' <summary>Search by the year, then by the text of one column; each finds row 2.</summary>
    Private Shared Sub Cauta(Of TCauta As isoAssist.frmCauta)(ByVal f As Form, ByVal col As Integer, ByVal text As String)
        UI.Open(Of TCauta)(Sub() Clic(f, "ToolStripButton12"),
                           Sub(c)
                               ' The third box of the date column takes the year "2008", which
                               ' keeps only row 2. Button2 then runs before the second search, and
                               ' the column filter must also find row 2 alone.
                               c.Filtre(1)(2).Text = "2008"
                               c.Button1.PerformClick()
                               Assert.Equal("2", UI.Texts(c.ListView1))
                               c.Button2.PerformClick()
                               c.Filtre(col)(0).Text = text
                               c.Button1.PerformClick()
                               Assert.Equal("2", UI.Texts(c.ListView1))
                           End Sub)
    End Sub
#End Region

#Region "Centralizator proiecte"
    Private Shared Sub DeschideCPro(ByVal body As Action(Of frmCPro))
        ' Opens the register from Button41 and adds the two projects first, so every body starts
        ' with rows 1 and 2.
        UI.OpenFromMain(Of frmCPro)(Function(m) m.Button41, Sub(f)
                                                          UI.AddRows(Of frmAddPro)(f.ToolStripButton6, Proiect1, Proiect2)
                                                          body(f)
                                                      End Sub)
    End Sub

    <Fact>
    Public Sub CProRecords()
        UI.Run(Sub()
                   DeschideCPro(Sub(f)
                                    Assert.Equal("Hala,Pod", UI.Texts(f.ListView1, 3))
                                    f.ListView1.Items(1).Selected = True
                                    ' All eight fields of row 2 are rewritten, with only the name
                                    ' changing from "Pod" to "Tunel".
                                    Completeaza(Of frmModPro)(Sub() f.ToolStripButton7.PerformClick(), {"2", "10/01/2008", "C 13", "Tunel", "SC Beta", "30/06/2008", "Ion", "urgent"})
                                    Assert.Equal("Hala,Tunel", UI.Texts(f.ListView1, 3))
                                    MutaSorteazaSterge(f, "centralizatorul proiecte")
                                End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub CProFileStatisticsPrintSearch()
        UI.Run(Sub()
                   DeschideCPro(Sub(f)
                                    Statistici(Of frmCProStat)(f)
                                    ' One page for the two projects, with the form code
                                    ' "F-7.3-01/1.1" and no print options.
                                    Assert.Equal("1 F-7.3-01/1.1", Tipareste(Sub() f.ToolStripButton11.PerformClick()))
                                    ' Column 3 is the project name; "po" matches "Pod" but not
                                    ' "Hala".
                                    Cauta(Of frmCProCauta)(f, 3, "po")
                                    Fisier(f, "CPR - Centralizator proiecte|*.cpr", "SC Beta")
                                End Sub)
               End Sub)
    End Sub
#End Region

#Region "FLUP"
    ''' <summary>Adds a FLUP through frmAddFLUP, its activities through frmAddActPro_A.</summary>
    Private Shared Sub AdaugaFLUP(ByVal f As frmFLUP, ByVal data As Date, ByVal proiect As String, ByVal ParamArray activitati As String()())
        ' The sheet's date and project are set first. Activities are then added through Button2,
        ' and Button22 confirms the whole sheet.
        UI.Open(Of frmAddFLUP)(Sub() f.ToolStripButton6.PerformClick(),
                               Sub(d)
                                   d.DateTimePicker1.Value = data
                                   d.TextBox1.Text = proiect
                                   Completeaza(Of frmAddActPro_A)(Sub() d.Button2.PerformClick(), activitati)
                                   d.Button22.PerformClick()
                               End Sub)
    End Sub

    Private Shared Sub DeschideFLUP(ByVal body As Action(Of frmFLUP))
        UI.OpenFromMain(Of frmFLUP)(Function(m) m.Button49, Sub(f)
                                                          ' The first sheet gets two activities (the second
                                                          ' one ends in an empty field), and the second sheet
                                                          ' gets one.
                                                          AdaugaFLUP(f, #3/5/2007#, "Hala", {"1", "Tema", "10/03/2007", "Pop", "realizat"}, {"2", "Calcule", "20/03/2007", "Ion", ""})
                                                          AdaugaFLUP(f, #1/10/2008#, "Pod", {"1", "Verificare", "15/01/2008", "Pop", ""})
                                                          body(f)
                                                      End Sub)
    End Sub

    <Fact>
    Public Sub FlupRecordsWithTheirActivities()
        UI.Run(Sub()
                   DeschideFLUP(Sub(f)
                                    Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                                    ' Subitem 10 holds the activities, with each field followed by
                                    ' "|". Activity 2's empty last field therefore ends as
                                    ' "Ion||".
                                    Assert.Equal("1|Tema|10/03/2007|Pop|realizat|2|Calcule|20/03/2007|Ion||", f.ListView1.Items(0).SubItems(10).Text)
                                    ' the activity dialog proposes the next number of the sheet's own list
                                    UI.Open(Of frmAddFLUP)(Sub() f.ToolStripButton6.PerformClick(),
                                                           Sub(d)
                                                               ' One activity is put straight into the dialog's
                                                               ' list, so the activity dialog must propose number
                                                               ' 2.
                                                               d.ListView1.Items.Add(New ListViewItem({"1", "A", "", "", ""}))
                                                               UI.Open(Of frmAddActPro_A)(Sub() d.Button2.PerformClick(), Sub(a) Assert.Equal("2", a.Campuri(0).Text))
                                                           End Sub)
                                    f.ListView1.Items(1).Selected = True
                                    UI.Open(Of frmModFLUP)(Sub() f.ToolStripButton7.PerformClick(),
                                                           Sub(d)
                                                               ' The Modify dialog loads row 2's single activity,
                                                               ' "Verificare".
                                                               Assert.Equal("Verificare", UI.Texts(d.ListView1, 1))
                                                               UI.Open(Of frmAddActPro_M)(Sub() d.Button2.PerformClick(), Sub(a) Assert.Equal("2", a.Campuri(0).Text))
                                                               ' Activity 2 "Validare" is added through Button2.
                                                               ' Activity 1 is then selected and modified through
                                                               ' Button1 to read "realizat".
                                                               Completeaza(Of frmAddActPro_M)(Sub() d.Button2.PerformClick(), {"2", "Validare", "30/01/2008", "Ion", ""})
                                                               d.ListView1.Items(0).Selected = True
                                                               Completeaza(Of frmModActPro_M)(Sub() d.Button1.PerformClick(), {"1", "Verificare", "15/01/2008", "Pop", "realizat"})
                                                               d.Button22.PerformClick()
                                                           End Sub)
                                    ' Subitem 10 of row 2 now holds both activities in the same
                                    ' "|" format.
                                    Assert.Equal("1|Verificare|15/01/2008|Pop|realizat|2|Validare|30/01/2008|Ion||", f.ListView1.Items(1).SubItems(10).Text)
                                    MutaSorteazaSterge(f, "fisele de lansare si urmãrire proiectare")
                                End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FlupFileStatisticsPrintSearch()
        UI.Run(Sub()
                   DeschideFLUP(Sub(f)
                                    Statistici(Of frmFLUPStat)(f)
                                    Dim pagini As Integer
                                    UI.Open(Of frmFLUPTip)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                    ' The FLUP print of the two sheets, with three activities in
                                    ' all, must take six pages.
                                    Assert.Equal(6, pagini)
                                    ' Column 10 holds the activities; "verif" matches
                                    ' "Verificare", which only row 2 has.
                                    Cauta(Of frmFLUPCauta)(f, 10, "verif")
                                    Fisier(f, "FLUP - Fise de lansare si urmãrire proiectare|*.flup", "Verificare")
                                End Sub)
               End Sub)
    End Sub
#End Region

#Region "Registru declaratii de conformitate"
    Private Shared Sub DeschideRegDC(ByVal body As Action(Of frmRegDC))
        ' Opens the register from Button62 and adds both declarations before body runs.
        UI.OpenFromMain(Of frmRegDC)(Function(m) m.Button62, Sub(f)
                                                           UI.AddRows(Of frmAddRegDC)(f.ToolStripButton6, Declaratie1, Declaratie2)
                                                           body(f)
                                                       End Sub)
    End Sub

    <Fact>
    Public Sub RegDCRecords()
        UI.Run(Sub()
                   DeschideRegDC(Sub(f)
                                     Assert.Equal("SC Alfa,SC Beta", UI.Texts(f.ListView1, 2))
                                     f.ListView1.Items(1).Selected = True
                                     UI.Open(Of frmModRegDC)(Sub() f.ToolStripButton7.PerformClick(),
                                                             Sub(d)
                                                                 ' The literal #1/10/2008# is month/day/year, so it
                                                                 ' is 10 January 2008, row 2's date.
                                                                 Assert.Equal(#1/10/2008#, d.DateTimePicker1.Value.Date)
                                                                 ' TextBox3 holds the client, so column 2 changes
                                                                 ' from "SC Beta" to "SC Gama".
                                                                 d.TextBox3.Text = "SC Gama"
                                                                 d.Button2.PerformClick()
                                                             End Sub)
                                     Assert.Equal("SC Alfa,SC Gama", UI.Texts(f.ListView1, 2))
                                     MutaSorteazaSterge(f, "registru declaratii de conformitate")
                                 End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegDCFileStatisticsPrintWithOptionsSearch()
        UI.Run(Sub()
                   DeschideRegDC(Sub(f)
                                     Statistici(Of frmRegDCStat)(f)
                                     Dim rez As String = ""
                                     ' ToolStripButton11 first opens a print-options dialog: year
                                     ' in TextBox2, names in TextBox3 and TextBox4.
                                     UI.Open(Of frmRegDCTipOpt)(Sub() f.ToolStripButton11.PerformClick(),
                                                                Sub(o)
                                                                    o.TextBox2.Text = "2008"
                                                                    o.TextBox3.Text = "Pop"
                                                                    o.TextBox4.Text = "Ion"
                                                                    ' Label4 shows a date that varies from run to run;
                                                                    ' it is replaced with "data" so the expected string
                                                                    ' stays fixed.
                                                                    Dim zi = o.Label4.Text
                                                                    ' Button2 opens the print preview, and the options
                                                                    ' dialog must already be disposed when it returns.
                                                                    rez = Tipareste(Sub() o.Button2.PerformClick()).Replace(zi, "data")
                                                                    Assert.True(o.IsDisposed)
                                                                End Sub)
                                     ' the year in the header and the signatures under the table
                                     Assert.Equal("1 F-7.5.1-02/1.1 2008 Pop data Ion", rez)
                                     ' Column 3 is the product; "prof" finds "Profile" in row 2.
                                     Cauta(Of frmRegDCCauta)(f, 3, "prof")
                                     Fisier(f, "RDC - Registru declaratii de conformitate|*.rdc", "Profile")
                                 End Sub)
               End Sub)
    End Sub

#End Region

#Region "Procese verbale de analizã CTA, Declaratii de conformitate (registers on the shared shape)"
    <Fact>
    Public Sub PvaColumnsFileStatisticsPrintSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmPVA)(Function(m) m.Button50,
                                       Sub(f)
                                           Assert.Equal("Procese verbale de analizã CTA", f.Text)
                                           Assert.Equal("Nr. crt.,Data,Proiect,Participanti,Subiecte analizate,Concluzii / decizii,Observatii", String.Join(",", f.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
                                           ' This register uses the shared isoAssist.frmRand
                                           ' dialog, so its rows go in through AddRows with that
                                           ' type.
                                           UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, Proces1, Proces2)
                                           Statistici(Of frmPVAStat)(f)
                                           ' one report a page
                                           Assert.Equal("2 F-7.3-03/1.1", Tipareste(Sub() f.ToolStripButton11.PerformClick()))
                                           ' Column 4 holds the subjects; "calc" finds "Calcule"
                                           ' in row 2.
                                           Cauta(Of isoAssist.frmCauta)(f, 4, "calc")
                                           Fisier(f, "PVA - Procese verbale de analizã CTA|*.pva", "Refacere")
                                       End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub DConfColumnsFileStatisticsPrintSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmDConf)(Function(m) m.Button63,
                                         Sub(f)
                                             Assert.Equal("Declaratii de conformitate", f.Text)
                                             Assert.Equal("Nr. crt.,Data,Client,Produs / serviciu,Documente normative,Semnat de (nume, functie),Observatii", String.Join(",", f.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
                                             UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, DConf1, DConf2)
                                             Statistici(Of frmDConfStat)(f)
                                             ' The print takes two pages for the two declarations,
                                             ' with the form code "F-7.5.1-01/1.1".
                                             Assert.Equal("2 F-7.5.1-01/1.1", Tipareste(Sub() f.ToolStripButton11.PerformClick()))
                                             ' "10025" matches row 2's "SR EN 10025" only, since
                                             ' row 1's "10255" does not contain it.
                                             Cauta(Of isoAssist.frmCauta)(f, 4, "10025")
                                             Fisier(f, "DCF - Declaratii de conformitate|*.dcf", "Profile")
                                         End Sub)
               End Sub)
    End Sub
#End Region

#Region "Fise de urmãrire lucrãri"
    ''' <summary>Adds a sheet through frmAddFisUL, its operations through frmAddDetLucr_A.</summary>
    Private Shared Sub AdaugaFisa(ByVal f As frmFisUL, ByVal data As Date, ByVal descriere As String, ByVal ParamArray operatii As String()())
        UI.Open(Of frmAddFisUL)(Sub() f.ToolStripButton6.PerformClick(),
                                Sub(d)
                                    ' The Add dialog must propose one more than the current sheet
                                    ' count, for example 1 for the first sheet and 2 for the
                                    ' second.
                                    Assert.Equal(CStr(f.ListView1.Items.Count + 1), d.TextBox1.Text)
                                    d.DateTimePicker1.Value = data
                                    d.TextBox3.Text = descriere
                                    d.TextBox4.Text = "SC Alfa"
                                    d.TextBox5.Text = "C 12"
                                    ' Operations are added through Button1, one frmAddDetLucr_A
                                    ' per row. Button7 confirms the sheet.
                                    Completeaza(Of frmAddDetLucr_A)(Sub() d.Button1.PerformClick(), operatii)
                                    d.Button7.PerformClick()
                                End Sub)
    End Sub

    Private Shared Sub DeschideFisUL(ByVal body As Action(Of frmFisUL))
        UI.OpenFromMain(Of frmFisUL)(Function(m) m.Button58, Sub(f)
                                                           ' The first sheet gets two operations and the second
                                                           ' gets one. Row 2's single "Vopsire" operation is
                                                           ' the one later modified and searched.
                                                           AdaugaFisa(f, #3/5/2007#, "Hala", {"1", "Debitare", "Ion", "06/03/2007", "-"}, {"2", "Sudurã", "Pop", "07/03/2007", ""})
                                                           AdaugaFisa(f, #1/10/2008#, "Pod", {"1", "Vopsire", "Ion", "11/01/2008", ""})
                                                           body(f)
                                                       End Sub)
    End Sub

    <Fact>
    Public Sub FisULRecordsWithTheirOperations()
        UI.Run(Sub()
                   DeschideFisUL(Sub(f)
                                     Assert.Equal("Fise de urmãrire lucrãri", f.Text)
                                     ' Subitem 5 holds the operations, with each field followed by
                                     ' "|".
                                     Assert.Equal("1|Debitare|Ion|06/03/2007|-|2|Sudurã|Pop|07/03/2007||", f.ListView1.Items(0).SubItems(5).Text)
                                     ' the Add dialog refuses a used number and an 11th operation, and modifies its operations
                                     UI.Open(Of frmAddFisUL)(Sub() f.ToolStripButton6.PerformClick(),
                                                             Sub(d)
                                                                 ' Number 2 is already used, so Button7 is refused
                                                                 ' and the dialog stays open for the steps below.
                                                                 d.TextBox1.Text = "2"
                                                                 Dim r = UI.Answer("OK")
                                                                 d.Button7.PerformClick()
                                                                 Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                                 Completeaza(Of frmAddDetLucr_A)(Sub() d.Button1.PerformClick(), {"1", "Taiere", "Ion", "01/02/2008", ""})
                                                                 d.ListView1.Items(0).Selected = True
                                                                 ' The selected operation is modified through
                                                                 ' Button2, and its column 2 then reads "Dan".
                                                                 Completeaza(Of frmModDetLucr_A)(Sub() d.Button2.PerformClick(), {"1", "Taiere", "Dan", "01/02/2008", "ok"})
                                                                 Assert.Equal("Dan", UI.Texts(d.ListView1, 2))
                                                                 ' Nine more operations fill the list to ten. A
                                                                 ' further add through Button1 must be refused with
                                                                 ' "maxim 10 operatii".
                                                                 For i = 2 To 10
                                                                     d.ListView1.Items.Add(New ListViewItem({CStr(i), "Op", "", "", ""}))
                                                                 Next
                                                                 r = UI.Answer("OK")
                                                                 d.Button1.PerformClick()
                                                                 Assert.Contains("maxim 10 operatii", r.Mesaj)
                                                             End Sub)
                                     ' Nothing done in the Add dialog above created a sheet, so
                                     ' the register still has 2 rows.
                                     Assert.Equal(2, f.ListView1.Items.Count)
                                     f.ListView1.Items(1).Selected = True
                                     UI.Open(Of frmModFisUL)(Sub() f.ToolStripButton7.PerformClick(),
                                                             Sub(d)
                                                                 Assert.Equal("Vopsire", UI.Texts(d.ListView1, 1))
                                                                 ' Operation 2 is added through Button1 and operation
                                                                 ' 1 is modified through Button2. Row 2's subitem 5
                                                                 ' then lists both.
                                                                 Completeaza(Of frmAddDetLucr_M)(Sub() d.Button1.PerformClick(), {"2", "Montaj", "Pop", "12/01/2008", ""})
                                                                 d.ListView1.Items(0).Selected = True
                                                                 Completeaza(Of frmModDetLucr_M)(Sub() d.Button2.PerformClick(), {"1", "Vopsire", "Dan", "11/01/2008", "ok"})
                                                                 d.Button7.PerformClick()
                                                             End Sub)
                                     Assert.Equal("1|Vopsire|Dan|11/01/2008|ok|2|Montaj|Pop|12/01/2008||", f.ListView1.Items(1).SubItems(5).Text)
                                     MutaSorteazaSterge(f, "Fise de urmãrire lucrãri")
                                 End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FisULFileStatisticsPrintSearch()
        UI.Run(Sub()
                   UI.OpenFromMain(Of frmFisUL)(Function(m) m.Button58,
                                         Sub(f)
                                             ' On an empty register the print button only shows
                                             ' "Registrul este gol". The populated register is
                                             ' then opened separately.
                                             Dim r = UI.Answer("OK")
                                             f.ToolStripButton11.PerformClick()
                                             Assert.Contains("Registrul este gol", r.Mesaj)
                                         End Sub)
                   DeschideFisUL(Sub(f)
                                     Statistici(Of frmFisULStat)(f)
                                     Dim pagini As Integer
                                     UI.Open(Of frmFisULTip)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                     ' The print of the two sheets must take two pages.
                                     Assert.Equal(2, pagini)
                                     ' Column 5 holds the operations; "vopsire" finds "Vopsire" in
                                     ' row 2 only.
                                     Cauta(Of isoAssist.frmCauta)(f, 5, "vopsire")
                                     Fisier(f, "FUL - Fise de urmãrire lucrãri|*.ful", "Vopsire")
                                 End Sub)
               End Sub)
    End Sub
#End Region

End Class
