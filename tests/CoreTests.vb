Imports System.Reflection

Public Class CoreTests

    <Fact>
    Public Sub StartOpensMainWindowAndTreeShowsPanels()
        ' The body builds the main form without starting the application. It calls the non-public
        ' OnCreateMainForm through reflection, then reads the non-public MainForm property back
        ' the same way.
        UI.Run(Sub()
                   Dim app As New isoAssist.My.MyApplication()
                   GetType(isoAssist.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
                   ' Creating the main form must leave both module flags True. The check runs
                   ' before MainForm is read, so it covers creation alone.
                   Assert.True(bNrCrtUnice And bAutoNumeroteaza)
                   Dim f As frmMain = GetType(isoAssist.My.MyApplication).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
                   f.Show()
                   ' This is the first child of the root's seventh child. Setting SelectedNode
                   ' runs the tree's selection handling, which decides which panel is visible.
                   Dim nod72 = f.TreeView1.Nodes(0).Nodes(6).Nodes(0)
                   f.TreeView1.SelectedNode = nod72
                   Assert.True(f.GroupBox1.Visible)
                   ' Or folds two checks into one: the assertion fails if either the picture or
                   ' GroupBox6 is still visible.
                   Assert.False(f.PictureBox1.Visible Or f.GroupBox6.Visible)
                   ' the parent 8.2 shares its Name with 8.2.2: it shows the logo, not the audit panel
                   f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(7).Nodes(0)
                   Assert.True(f.PictureBox1.Visible)
                   Assert.False(f.GroupBox6.Visible)
                   ' The parent shows the logo, but its second child brings up GroupBox6. The
                   ' panel choice therefore tells the two nodes apart even though their Names
                   ' match.
                   f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(7).Nodes(0).Nodes(1)
                   Assert.True(f.GroupBox6.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsSaveFlagsAndReloadThem()
        UI.Run(Sub()
                   ' Settings go to the private file. The three keys are blanked first, so the
                   ' dialog and InitVar both see a profile with no saved values.
                   Dim st As New AppSettings(AppSettings.Config.PrivateFile)
                   For Each k In {"AutoSizeCol", "NrCrtUnice", "AutoNumeroteaza"}
                       st.SaveSetting(k, "")
                   Next
                   ' a new profile: Acceptã keeps the defaults that InitVar takes
                   UI.WhenShown(Of frmOptiuni)(Sub(f) f.Button2.PerformClick())
                   Forms.frmOptiuni.ShowDialog()
                   ' InitVar reloads the module flags from what the dialog just saved.
                   InitVar()
                   Assert.True(bAutoSizeCol And bNrCrtUnice And bAutoNumeroteaza)
                   ' Unchecks CheckBox12, checks CheckBox5 and accepts. The assertions after the
                   ' next InitVar tie these boxes to bAutoNumeroteaza and bSaveColumnSize.
                   UI.WhenShown(Of frmOptiuni)(Sub(f)
                                                   f.CheckBox12.Checked = False
                                                   f.CheckBox5.Checked = True
                                                   f.Button2.PerformClick()
                                               End Sub)
                   Forms.frmOptiuni.ShowDialog()
                   ' Starts True, so a handler that never runs fails the assertion below instead
                   ' of passing it.
                   Dim bifat As Boolean = True
                   UI.WhenShown(Of frmOptiuni)(Sub(f)
                                                   ' This is False only if the reopened dialog shows
                                                   ' both saved states, CheckBox12 unchecked and
                                                   ' CheckBox5 checked. Button1 then closes it.
                                                   bifat = f.CheckBox12.Checked Or Not f.CheckBox5.Checked
                                                   f.Button1.PerformClick()
                                               End Sub)
                   Forms.frmOptiuni.ShowDialog()
                   Assert.False(bifat)
                   InitVar()
                   Assert.False(bAutoNumeroteaza)
                   Assert.True(bSaveColumnSize)
                   ' Writes back AutoNumeroteaza True and SaveColumnSize False and reloads, so the
                   ' module flags do not keep this test's choices.
                   st.SaveSetting("AutoNumeroteaza", "True")
                   st.SaveSetting("SaveColumnSize", "False")
                   InitVar()
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsComboShowsTheChaptersFormCodes()
        UI.Run(Sub()
                   ' Collects one fragment per passing check, so the final Assert.Equal shows
                   ' which index misbehaved.
                   Dim vizibil As String = ""
                   UI.WhenShown(Of frmOptiuni)(Sub(f)
                                                   ' Index 8 must bring up GroupBox25. Index 19 must
                                                   ' show GroupBox31 and hide GroupBox25 again, so
                                                   ' switching items swaps the groups rather than
                                                   ' stacking them.
                                                   f.ComboBox1.SelectedIndex = 8
                                                   If f.GroupBox25.Visible Then vizibil &= "6.3 "
                                                   f.ComboBox1.SelectedIndex = 19
                                                   If f.GroupBox31.Visible And Not f.GroupBox25.Visible Then vizibil &= "8.5.3"
                                                   f.Button1.PerformClick()
                                               End Sub)
                   Forms.frmOptiuni.ShowDialog()
                   Assert.Equal("6.3 8.5.3", vizibil)
               End Sub)
    End Sub

    ''' <summary>
    ''' Sorts the rows by column col as the sorter would after clicuri header clicks. It returns the
    ''' first-column texts joined by commas.
    ''' </summary>
    Private Function Sorteaza(ByVal randuri As String()(), ByVal col As Integer, ByVal clicuri As Integer) As String
        Dim lv As New ListView()
        For Each r In randuri
            lv.Items.Add(New ListViewItem(r))
        Next
        ' Each pass sets the same properties and calls InvertSortOrder once, so the number of
        ' passes alone sets the direction. In the tests below, one pass sorts ascending and two
        ' sort descending.
        Dim s As New ListViewItemSorterClass()
        For i = 1 To clicuri
            s.CultureInfoName = "iv"
            s.Column = col
            ' DetectColumnType looks at the column's values, so the comparison follows the data:
            ' numbers, dates or text.
            s.ColumnType = s.DetectColumnType(lv, col)
            s.CompareMethod = CompareMethod.Binary
            s.CompareFromLeftToDiff = False
            s.InvertSortOrder()
        Next
        ' The items are copied into a List and sorted with s.Compare directly. The ListView is
        ' never re-sorted, so only the comparer is exercised.
        Dim items = lv.Items.Cast(Of ListViewItem).ToList()
        items.Sort(AddressOf s.Compare)
        Return String.Join(",", items.Select(Function(x) x.Text))
    End Function

    <Fact>
    Public Sub SorterOrdersNumbersDatesAndTextBothWays()
        ' The fourth row holds only its number, so columns 1 and 2 have no value for it.
        Dim randuri = {New String() {"10", "02/01/2007", "b"}, New String() {"9", "31/12/2006", "a"}, New String() {"100", "15/03/2007", "C"}, New String() {"11"}}
        ' This is numeric order. Compared as strings, the column would sort 10,100,11,9.
        Assert.Equal("9,10,11,100", Sorteaza(randuri, 0, 1))
        Assert.Equal("100,11,10,9", Sorteaza(randuri, 0, 2))
        ' This is date order. The row with no date leads, then 9, 10, 100. Compared as plain
        ' strings, the dates would give 10,100,9.
        Assert.Equal("11,9,10,100", Sorteaza(randuri, 1, 1))
        Assert.Equal("100,10,9,11", Sorteaza(randuri, 1, 2))
        ' Binary comparison is ordinal, so upper-case C sorts before a and b. The row with no
        ' value still comes first.
        Assert.Equal("11,100,9,10", Sorteaza(randuri, 2, 1))
    End Sub

    <Fact>
    Public Sub Draw3DBarsDrawsBarsToTheAxisScale()
        UI.Run(Sub()
                   Dim pb As New PictureBox With {.Width = 300, .Height = 270}
                   ' ContracteHistData is shared module data. Clearing it keeps bars left by other
                   ' code out of this drawing.
                   ContracteHistData.Clear()
                   ContracteHistData.Add(New HistGraphData("I", 23))
                   ContracteHistData.Add(New HistGraphData("II", 10))
                   ContracteHistData.Add(New HistGraphData("III", 0))
                   ' Draw3DBars takes no Graphics, so the module field g must be set from
                   ' GetGraphics before it runs. The drawn pixels are later read from bmap.
                   g = GetGraphics(pb)
                   g.Clear(Color.White)
                   DrawVerticalAxis(g, pb, Color.Black, Brushes.Black)
                   ' Drawing sets LatimeBara, which the assertion after it checks. Worked: (300 -
                   ' 35 - 15 - 48) \ 3 = 202 \ 3 = 67 with integer division.
                   Draw3DBars(pb, Color.Red)
                   g.Dispose()
                   ' axis 200 px for a maximum rounded to 25: 23 -> 184 px, 10 -> 80 px
                   Assert.Equal((300 - 35 - 15 - 4 * 12) \ 3, LatimeBara)
                   Dim inaltime = Function(i As Integer)
                                      ' x lies two pixels inside bar i's left edge. The loop
                                      ' climbs from y = 270 - 36 while the pixel is exactly red,
                                      ' so h is the red height in that column.
                                      Dim x = MargineStanga + DistIntreBare + i * (LatimeBara + DistIntreBare) + 2
                                      Dim h = 0
                                      While bmap.GetPixel(x, 270 - 35 - 1 - h).ToArgb() = Color.Red.ToArgb()
                                          h += 1
                                      End While
                                      Return h
                                  End Function
                   ' InRange allows one pixel either way for rounding. The bar for zero must leave
                   ' no red at all.
                   Assert.InRange(inaltime(0), 183, 185)
                   Assert.InRange(inaltime(1), 79, 81)
                   Assert.Equal(0, inaltime(2))
               End Sub)
    End Sub
End Class
