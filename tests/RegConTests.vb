Imports System.Reflection

''' <summary>Registru contracte (frmRegCon) through frmMain's Button2, and the shared dialog and search shapes.</summary>
Public Class RegConTests

    ''' <summary>
    ''' Each contract holds seven values in column order. The tests read column 1 (the date) and
    ''' column 2 (the party) by these positions. Contract1 falls in 2007 and Contract2 in 2008,
    ''' which gives the two-year lists and the single result of the year search.
    ''' </summary>
    Private Shared ReadOnly Contract1 As String() = {"1", "05/03/2007", "SC Alfa", "Livrare", "Semnat", "30 zile", "-"}
    Private Shared ReadOnly Contract2 As String() = {"2", "10/01/2008", "SC Beta", "Service", "Negociere", "60 zile", "urgent"}

    Friend Shared Sub DeschideRegCon(ByVal body As Action(Of frmRegCon))
        UI.Open(Of frmRegCon)(Sub() UI.ClickMain(Function(m) m.Button2), body)
    End Sub

    ''' <summary>
    ''' ListView has no public member that raises ColumnClick, so the protected OnColumnClick is
    ''' called through reflection. This runs the same handlers as a click on a header. The method is
    ''' Friend because RapATests uses it too.
    ''' </summary>
    Friend Shared Sub ClickColumn(ByVal lv As ListView, ByVal col As Integer)
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lv, {New ColumnClickEventArgs(col)})
    End Sub

    <Fact>
    Public Sub RecordsAddModifyDeleteMoveSort()
        UI.Run(Sub()
                   DeschideRegCon(Sub(f)
                                      ' After adding, the rows stay in insertion order "1,2", with
                                      ' their dates in column 1.
                                      UI.AddRows(Of frmAddCon)(f.ToolStripButton6, Contract1, Contract2)
                                      Assert.Equal("1,2", UI.Texts(f.ListView1))
                                      Assert.Equal("05/03/2007,10/01/2008", UI.Texts(f.ListView1, 1))
                                      f.ListView1.Items(1).Selected = True
                                      ' Items(1) is contract "2", so the dialog must open with "SC
                                      ' Beta" in Campuri(2). Only that field is changed, to "SC
                                      ' Gama".
                                      UI.Open(Of frmModCon)(Sub() f.ToolStripButton7.PerformClick(),
                                                            Sub(d)
                                                                Assert.Equal("SC Beta", d.Campuri(2).Text)
                                                                d.Campuri(2).Text = "SC Gama"
                                                                d.Button2.PerformClick()
                                                            End Sub)
                                      Assert.Equal("SC Alfa,SC Gama", UI.Texts(f.ListView1, 2))
                                      ' ToolStripButton9 leaves the rows as "2,1". Clicking column
                                      ' 1 sorts by date, and 05/03/2007 comes before 10/01/2008,
                                      ' giving "1,2". A second click on the same column reverses
                                      ' this to "2,1".
                                      f.ToolStripButton9.PerformClick()
                                      Assert.Equal("2,1", UI.Texts(f.ListView1))
                                      ClickColumn(f.ListView1, 1)
                                      Assert.Equal("1,2", UI.Texts(f.ListView1))
                                      ClickColumn(f.ListView1, 1)
                                      Assert.Equal("2,1", UI.Texts(f.ListView1))
                                      ' With the rows in the order "2,1", Items(0) is contract
                                      ' "2". The delete message must therefore name "numãrul 2",
                                      ' and only "1" must remain.
                                      f.ListView1.Items(0).Selected = True
                                      Dim r = UI.Answer("Yes")
                                      f.ToolStripButton8.PerformClick()
                                      Assert.Contains("numãrul 2", r.Mesaj)
                                      Assert.Equal("1", UI.Texts(f.ListView1))
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub DialogRefusesEmptyAndDuplicateNumbersAndProposesTheNext()
        UI.Run(Sub()
                   DeschideRegCon(Sub(f)
                                      UI.AddRows(Of frmAddCon)(f.ToolStripButton6, Contract1)
                                      UI.Open(Of frmAddCon)(Sub() f.ToolStripButton6.PerformClick(),
                                                            Sub(d)
                                                                ' With only contract "1" in the list, the dialog
                                                                ' must propose "2" as the next number.
                                                                Assert.Equal("2", d.Campuri(0).Text)
                                                                ' An empty number and then the already used "1" must
                                                                ' each give a message. IsDisposed being false shows
                                                                ' the dialog is still open after both refusals.
                                                                d.Campuri(0).Text = ""
                                                                Dim r = UI.Answer("OK")
                                                                d.Button2.PerformClick()
                                                                Assert.Contains("numãr curent", r.Mesaj)
                                                                d.Campuri(0).Text = "1"
                                                                r = UI.Answer("OK")
                                                                d.Button2.PerformClick()
                                                                Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                                Assert.False(d.IsDisposed)
                                                            End Sub)
                                      ' Neither refused attempt added a row.
                                      Assert.Equal(1, f.ListView1.Items.Count)
                                      ' modifying a row may keep its own number
                                      f.ListView1.Items(0).Selected = True
                                      UI.Open(Of frmModCon)(Sub() f.ToolStripButton7.PerformClick(), Sub(d) d.Button2.PerformClick())
                                      Assert.Equal("1", UI.Texts(f.ListView1))
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub ModifyAsksForASelection()
        UI.Run(Sub()
                   DeschideRegCon(Sub(f)
                                      ' On an empty list, ToolStripButton7 must give "Registrul
                                      ' este gol". Once a row exists but the selection has been
                                      ' cleared, the message must instead contain "Selectati un
                                      ' contract", so the two cases differ only in whether the
                                      ' list is empty.
                                      Dim r = UI.Answer("OK")
                                      f.ToolStripButton7.PerformClick()
                                      Assert.Contains("Registrul este gol", r.Mesaj)
                                      UI.AddRows(Of frmAddCon)(f.ToolStripButton6, Contract1)
                                      f.ListView1.SelectedItems.Clear()
                                      r = UI.Answer("OK")
                                      f.ToolStripButton7.PerformClick()
                                      Assert.Contains("Selectati un contract", r.Mesaj)
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FileSaveNewOpenAppendAndExport()
        UI.Run(Sub()
                   ' Four paths are created: "rcn" for the register's own file, plus html, txt and
                   ' an upper-case "HTML" for three Save-as exports. The upper-case one must also
                   ' be written, with "SC Beta" in it.
                   Dim fisier = UI.TempFile("rcn"), html = UI.TempFile("html"), txt = UI.TempFile("txt"), mare = UI.TempFile("HTML")
                   DeschideRegCon(Sub(f)
                                      UI.AddRows(Of frmAddCon)(f.ToolStripButton6, Contract1, Contract2)
                                      UI.ChooseFile(fisier)
                                      f.SalveazãToolStripMenuItem.PerformClick()
                                      UI.ChooseFile(html)
                                      f.SalveazãCaToolStripMenuItem.PerformClick()
                                      UI.ChooseFile(txt)
                                      f.SalveazãCaToolStripMenuItem.PerformClick()
                                      UI.ChooseFile(mare)
                                      f.SalveazãCaToolStripMenuItem.PerformClick()
                                      UI.Answer("Yes")
                                      ' ToolStripButton2 is clicked after UI.Answer("Yes") and
                                      ' must empty the list, so the open that follows starts from
                                      ' zero rows.
                                      f.ToolStripButton2.PerformClick()
                                      Assert.Equal(0, f.ListView1.Items.Count)
                                      UI.RefusesForeignTypes(Sub() f.DeschideToolStripMenuItem.PerformClick())
                                      UI.ChooseFile(fisier)
                                      f.DeschideToolStripMenuItem.PerformClick()
                                      ' Opening fisier must bring back both parties in column 2.
                                      ' Appending the same file must then repeat the rows as
                                      ' "1,2,1,2" and not replace them.
                                      Assert.Equal("SC Alfa,SC Beta", UI.Texts(f.ListView1, 2))
                                      UI.ChooseFile(fisier)
                                      f.AdaugaToolStripMenuItem.PerformClick()
                                      Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
                                  End Sub)
                   ' These files are read after the form's lambda has finished. The html must also
                   ' contain the register title "Registru contracte".
                   Assert.Contains("SC Beta", File.ReadAllText(html))
                   Assert.Contains("Registru contracte", File.ReadAllText(html))
                   Assert.Contains("Negociere", File.ReadAllText(txt))
                   Assert.Contains("SC Beta", File.ReadAllText(mare))
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseKeepsTheColumnWidths()
        UI.Run(Sub()
                   ' Both flags are set before the first open. The second open, on a new
                   ' frmRegCon, must show column 2 at the 133 set during the first open. InitVar
                   ' sits in Finally so that it runs whether or not the assertion passes.
                   bSaveColumnSize = True
                   bAutoSizeCol = False
                   Try
                       DeschideRegCon(Sub(f) f.ListView1.Columns(2).Width = 133)
                       DeschideRegCon(Sub(f) Assert.Equal(133, f.ListView1.Columns(2).Width))
                   Finally
                       InitVar()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub StatisticsPerYearAndChartPrint()
        UI.Run(Sub()
                   DeschideRegCon(Sub(f)
                                      UI.AddRows(Of frmAddCon)(f.ToolStripButton6, Contract1, Contract2)
                                      Dim pagini As Integer = 0
                                      UI.Open(Of frmRegConStat)(Sub() f.HistogramaToolStripMenuItem.PerformClick(),
                                                                Sub(s)
                                                                    ' The tab pages must be named after the contract
                                                                    ' years, 2007 and 2008, in that order.
                                                                    Dim tc = CType(s.Controls("TabControl1"), TabControl)
                                                                    Assert.Equal({"2007", "2008"}, tc.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
                                                                    ' the title "2007" is centred over the chart
                                                                    Dim img = CType(tc.TabPages(0).Controls(0), PictureBox).Image, bmp = New Bitmap(img)
                                                                    ' x collects every pixel column that has a pixel
                                                                    ' with alpha above 128 in rows 10 to 25, since
                                                                    ' Range(10, 16) yields y = 10 to 25. First + Last −
                                                                    ' Width is twice the distance of the ink's midpoint
                                                                    ' from the image centre. For example, width 400 with
                                                                    ' ink from 180 to 222 gives 2, which is inside ±6,
                                                                    ' meaning the ink is at most 3 pixels off centre.
                                                                    Dim x = Enumerable.Range(0, bmp.Width).Where(Function(i) Enumerable.Range(10, 16).Any(Function(y) bmp.GetPixel(i, y).A > 128)).ToArray()
                                                                    Assert.InRange(x.First() + x.Last() - bmp.Width, -6, 6)
                                                                    UI.Open(Of frmStatTip)(Sub() s.ToolStripButton2.PerformClick(),
                                                                                           Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                                                End Sub)
                                      Assert.True(bGraphType)
                                      Assert.Equal(1, pagini)
                                      Assert.Equal({"2007", "2008"}, f.ListBox1.Items.Cast(Of String).ToArray())
                                      UI.Open(Of frmRegConStat)(Sub() f.PieToolStripMenuItem.PerformClick(), Sub(s) Assert.False(bGraphType))
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintFillsPagesOf31Rows()
        UI.Run(Sub()
                   DeschideRegCon(Sub(f)
                                      ' Rows are added straight to ListView1 rather than through
                                      ' frmAddCon. 31 rows must fit on one page, and the 32nd must
                                      ' start a second page, so 31 is the row count per page that
                                      ' the print is held to.
                                      For i = 1 To 31
                                          f.ListView1.Items.Add(New ListViewItem({CStr(i), "01/01/2008", "S", "D", "F", "T", "O"}))
                                      Next
                                      Dim pagini As Integer
                                      UI.Open(Of frmRegConTip)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                      Assert.Equal(1, pagini)
                                      f.ListView1.Items.Add(New ListViewItem({"32", "01/01/2008", "S", "D", "F", "T", "O"}))
                                      UI.Open(Of frmRegConTip)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                      Assert.Equal(2, pagini)
                                  End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchByFieldAndDateWithItsOptions()
        UI.Run(Sub()
                   DeschideRegCon(Sub(f)
                                      UI.AddRows(Of frmAddCon)(f.ToolStripButton6, Contract1, Contract2)
                                      UI.Open(Of frmRegConCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                 Sub(c)
                                                                     ' Filtre(2)(0) filters the party column. The
                                                                     ' lower-case "sc" must find both "SC Alfa" and "SC
                                                                     ' Beta". With CheckBox2 checked, the same "sc" must
                                                                     ' find nothing.
                                                                     c.Filtre(2)(0).Text = "sc"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("1,2", UI.Texts(c.ListView1))
                                                                     c.CheckBox2.Checked = True
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal(0, c.ListView1.Items.Count)
                                                                     c.CheckBox2.Checked = False
                                                                     ' Button2 is clicked before moving to a different
                                                                     ' filter.
                                                                     c.Button2.PerformClick()
                                                                     ' Filtre(1)(2) is the year part of the date filter.
                                                                     ' "2008" must leave only contract "2", and the
                                                                     ' status label must read "1 rezultat(e)".
                                                                     c.Filtre(1)(2).Text = "2008"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("2", UI.Texts(c.ListView1))
                                                                     Assert.Equal("1 rezultat(e)", c.ToolStripStatusLabel1.Text)
                                                                     c.Button2.PerformClick()
                                                                     ' With CheckBox1 checked, the partial "SC Alf" must
                                                                     ' find nothing, while the full "SC Alfa" must find
                                                                     ' contract "1".
                                                                     c.CheckBox1.Checked = True
                                                                     c.Filtre(2)(0).Text = "SC Alf"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal(0, c.ListView1.Items.Count)
                                                                     c.Filtre(2)(0).Text = "SC Alfa"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Equal("1", UI.Texts(c.ListView1))
                                                                     Dim r = UI.Answer("OK")
                                                                     ' Filtre(1)(1) takes the month. "13" must give a
                                                                     ' message that mentions "luna".
                                                                     c.Filtre(1)(1).Text = "13"
                                                                     c.Button1.PerformClick()
                                                                     Assert.Contains("luna", r.Mesaj)
                                                                     Dim fisier = UI.TempFile("rcn")
                                                                     UI.ChooseFile(fisier)
                                                                     ' Button3 must create fisier, which is given the
                                                                     ' register's own "rcn" extension.
                                                                     c.Button3.PerformClick()
                                                                     Assert.True(File.Exists(fisier))
                                                                 End Sub)
                                  End Sub)
               End Sub)
    End Sub
End Class
