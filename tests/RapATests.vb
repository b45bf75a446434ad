''' <summary>Rapoarte de audit (frmRapA, a register on the shared shape) through frmMain's Button42.</summary>
Public Class RapATests

    Friend Shared Function Raport(ByVal nr As String, ByVal data As String) As String()
        Return {nr, data, "Productie", "02/02/2008", "Obiective " & nr, "ISO 9001", "Plan", "Echipa", "Reprezentanti", "Distributie", "Comentarii", "Concluzii " & nr, "Anexe", "Ion Pop"}
    End Function

    Private Shared Sub DeschideRapA(ByVal body As Action(Of frmRapA))
        UI.Open(Of frmRapA)(Sub() UI.ClickMain(Function(m) m.Button42), body)
    End Sub

    Private Shared Sub AdaugaRapoarte(ByVal f As frmRapA)
        ' Adds report "1" dated in 2007 and report "2" dated in 2008. The year list "2007","2008"
        ' and the year search that finds only "1" both depend on these two dates.
        UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, Raport("1", "05/03/2007"), Raport("2", "10/01/2008"))
    End Sub

    <Fact>
    Public Sub RecordsThroughTheSharedDialogs()
        UI.Run(Sub()
                   DeschideRapA(Sub(f)
                                    Assert.Equal("Rapoarte de audit", f.Text)
                                    Assert.Equal(14, f.ListView1.Columns.Count)
                                    AdaugaRapoarte(f)
                                    Assert.Equal("Concluzii 1,Concluzii 2", UI.Texts(f.ListView1, 11))
                                    f.ListView1.Items(0).Selected = True
                                    UI.Open(Of isoAssist.frmRand)(Sub() f.ToolStripButton7.PerformClick(),
                                                                  Sub(d)
                                                                      ' Field 3 of the dialog must be a DateTimePicker
                                                                      ' that shows the fourth Raport value, "02/02/2008".
                                                                      Assert.Equal("02/02/2008", CType(d.Campuri(3), DateTimePicker).Text)
                                                                      ' Renumbering row "1" to "2" collides with the
                                                                      ' existing report "2", so the first Button2 click
                                                                      ' must give a message containing "Numãrul curent
                                                                      ' existã". The second click, with "7", goes through.
                                                                      d.Campuri(0).Text = "2"
                                                                      Dim r = UI.Answer("OK")
                                                                      d.Button2.PerformClick()
                                                                      Assert.Contains("Numãrul curent existã", r.Mesaj)
                                                                      d.Campuri(0).Text = "7"
                                                                      d.Button2.PerformClick()
                                                                  End Sub)
                                    ' The edited row keeps its place, giving "7,2".
                                    ' ToolStripButton10 then orders the rows as "2,7". The first
                                    ' click on column 0 leaves "2,7", and a second click on the
                                    ' same column reverses it to "7,2".
                                    Assert.Equal("7,2", UI.Texts(f.ListView1))
                                    f.ToolStripButton10.PerformClick()
                                    Assert.Equal("2,7", UI.Texts(f.ListView1))
                                    RegConTests.ClickColumn(f.ListView1, 0)
                                    Assert.Equal("2,7", UI.Texts(f.ListView1))
                                    RegConTests.ClickColumn(f.ListView1, 0)
                                    Assert.Equal("7,2", UI.Texts(f.ListView1))
                                    ' ToolStripButton8 is clicked after UI.Answer("Yes"), and of
                                    ' the rows "7" and "2" only "2" must remain.
                                    UI.Answer("Yes")
                                    f.ToolStripButton8.PerformClick()
                                    Assert.Equal("2", UI.Texts(f.ListView1))
                                End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub FileOfItsOwnTypeAndExports()
        UI.Run(Sub()
                   ' Three temporary paths are created: "rpa" for the register's own file, "txt"
                   ' for the Save-as export and "html" for the single-report export.
                   Dim fisier = UI.TempFile("rpa"), txt = UI.TempFile("txt"), raport = UI.TempFile("html")
                   DeschideRapA(Sub(f)
                                    AdaugaRapoarte(f)
                                    UI.ChooseFile(fisier)
                                    f.SalveazãToolStripMenuItem.PerformClick()
                                    UI.ChooseFile(txt)
                                    f.SalveazãCaToolStripMenuItem.PerformClick()
                                    ' With no report selected, the export click must give a
                                    ' message containing "Selectati un raport".
                                    Dim r = UI.Answer("OK")
                                    f.ExportaRaportToolStripMenuItem.PerformClick()
                                    Assert.Contains("Selectati un raport", r.Mesaj)
                                    f.ListView1.Items(1).Selected = True
                                    UI.ChooseFile(raport)
                                    f.ExportaRaportToolStripMenuItem.PerformClick()
                                    ' After ToolStripButton2, opening fisier and then appending
                                    ' the same fisier must leave "1,2,1,2". The open brings back
                                    ' both reports, and the append adds them a second time instead
                                    ' of replacing them.
                                    UI.Answer("Yes")
                                    f.ToolStripButton2.PerformClick()
                                    UI.ChooseFile(fisier)
                                    f.DeschideToolStripMenuItem.PerformClick()
                                    UI.ChooseFile(fisier)
                                    f.AdaugaToolStripMenuItem.PerformClick()
                                    Assert.Equal("1,2,1,2", UI.Texts(f.ListView1))
                                End Sub)
                   ' The files are read only after the form's lambda has finished. The html must
                   ' hold just the selected row, Items(1): report 2 dated 10/01/2008, which gives
                   ' the title "RAPORT DE AUDIT Nr. 2/10/01/2008". It must not contain "Concluzii
                   ' 1".
                   Assert.Contains("Concluzii 2", File.ReadAllText(txt))
                   Dim html = File.ReadAllText(raport)
                   Assert.Contains("RAPORT DE AUDIT Nr. 2/10/01/2008", html)
                   Assert.Contains("Concluzii 2", html)
                   Assert.DoesNotContain("Concluzii 1", html)
                   Assert.Contains("F-8.2.2-07/1.1", html)
               End Sub)
    End Sub

    <Fact>
    Public Sub StatisticsPrintAndSearch()
        UI.Run(Sub()
                   DeschideRapA(Sub(f)
                                    AdaugaRapoarte(f)
                                    ' frmRapAStat must show one tab for each year in the added
                                    ' reports, which gives two tabs here.
                                    UI.Open(Of frmRapAStat)(Sub() f.PieToolStripMenuItem.PerformClick(),
                                                            Sub(s) Assert.Equal(2, CType(s.Controls("TabControl1"), TabControl).TabCount))
                                    Assert.Equal({"2007", "2008"}, f.ListBox1.Items.Cast(Of String).ToArray())
                                    ' one report a page, with the code from Options
                                    Dim pagini As Integer
                                    UI.Open(Of isoAssist.frmTiparire)(Sub() f.ToolStripButton11.PerformClick(), Sub(p) pagini = UI.Pages(p.PrintDocument1).Length)
                                    Assert.Equal(2, pagini)
                                    UI.Open(Of isoAssist.frmCauta)(Sub() f.ToolStripButton12.PerformClick(),
                                                                   Sub(c)
                                                                       ' Filtre(1)(2) takes a year. "2007" matches only
                                                                       ' report "1", which is dated 05/03/2007.
                                                                       c.Filtre(1)(2).Text = "2007"
                                                                       c.Button1.PerformClick()
                                                                       Assert.Equal("1", UI.Texts(c.ListView1))
                                                                   End Sub)
                                End Sub)
               End Sub)
    End Sub
End Class
