''' <summary>
''' For every entry in frmRegRNC.ListBox1, this form shows a tab holding a histogram or pie chart of
''' record counts. The counts are grouped by month, by two, three, four or six months, and the user
''' can export or copy the chart on the selected tab. DeseneazaTaburile builds a fresh TabControl
''' with one PictureBox per entry. It fills the shared ContracteHistData or ContractePie list from
''' NumaraInreg counts over frmRegRNC.ListView1, then draws through the shared g and bmap. Two
''' toolbar combo boxes set the chart kind, held in the shared bGraphType flag, and the period
''' grouping; each change calls StergeTaburile and then redraws. Export and copy find the chart by
''' rebuilding a PictureBox name from the selected tab's text and scanning myPicBoxCollection for
''' it.
''' </summary>
Public Class frmRegRNCStat
    ''' <summary>
    ''' Holds every PictureBox built by the latest DeseneazaTaburile call, in tab order. The export
    ''' and copy buttons scan it for the one whose Name matches the selected tab.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until the first ToolStripComboBox2 change has been skipped. That change comes
    ''' from the Load handler and would otherwise draw the tabs before the grouping combo box has
    ''' been set.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' Draws one tab per entry of frmRegRNC.ListBox1. PeriodicitateGrafic sets how the twelve month
    ''' codes "01" to "12" are grouped: 0 by month (12 values), 1 in pairs (6), 2 in threes (4), 3
    ''' in fours (3) and 4 in sixes (2). Any other value matches no Case, so the data list stays
    ''' empty after its Clear. Callers run StergeTaburile first, because every call adds another
    ''' control named TabControl1.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        ' A new TabControl is made on every call. The export and copy handlers find it again
        ' through Me.Controls("TabControl1"), so the previous one has to be gone when this one is
        ' added.
        Dim TabControl1 As New System.Windows.Forms.TabControl
        ' A new AppSettings is made on every draw, so the colours are taken as the settings stand
        ' at draw time.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Emptied first so that the collection holds only the PictureBoxes of this draw, the ones
        ' that export and copy search by name.
        myPicBoxCollection.Clear()
        TabControl1.Name = "TabControl1"
        TabControl1.Size = New System.Drawing.Size(608, 400)
        TabControl1.Location = New System.Drawing.Point(12, 37)
        Me.Controls.Add(TabControl1)
        ' Tab index i and list index i stay aligned because pages are added in list order to a
        ' fresh TabControl; TabPages(i) below relies on this. An empty list gives a TabControl
        ' with no pages and an empty collection.
        For i = 0 To frmRegRNC.ListBox1.Items.Count - 1
            Dim TabPage1 As New System.Windows.Forms.TabPage
            Dim PictureBox1 As New System.Windows.Forms.PictureBox

            ' The page text and the PictureBox name both come from the same list item. Export and
            ' copy rebuild the name as "PictureBox" plus the selected tab text, so two items with
            ' the same text resolve to the first PictureBox added.
            TabPage1.Name = "TabPage" & frmRegRNC.ListBox1.Items(i).ToString
            TabPage1.Text = frmRegRNC.ListBox1.Items(i).ToString
            TabControl1.TabPages.Add(TabPage1)
            ' The PictureBox size is fixed at 594 by 368, and the title centring below measures
            ' against this width.
            PictureBox1.Location = New System.Drawing.Point(3, 3)
            PictureBox1.Size = New System.Drawing.Size(594, 368)
            PictureBox1.Name = "PictureBox" & frmRegRNC.ListBox1.Items(i).ToString
            ' bGraphType is shared with the rest of the program: True draws a histogram and False
            ' a pie. The window title is set inside the loop, so it stays unchanged when the list
            ' is empty.
            If bGraphType Then
                Me.Text = "Statistici - Histogramã"
                ' Every colour setting follows one rule: an empty string means the built-in
                ' default. Otherwise the stored text is converted to an Integer ARGB value for
                ' Color.FromArgb, and text that is not numeric makes that conversion throw.
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    PictureBox1.BackColor = Color.White
                Else
                    PictureBox1.BackColor = Color.FromArgb(mySettings.GetSetting("CuloareFundal"))
                End If
                ' g is a shared Graphics obtained for this PictureBox. The title and the axis, bar
                ' and label helpers below all draw through it, and the image shown afterwards is
                ' the shared bmap.
                g = GetGraphics(PictureBox1)
                ' The same bold 16-point Arial is measured and drawn, which keeps the title
                ' centred. For example, a title 100 px wide in the 594 px box starts at x = (594 -
                ' 100) / 2 = 247, with its top 10 px down.
                Dim Font1 As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim PozitieTitlu As Integer = CInt((PictureBox1.Width - g.MeasureString(frmRegRNC.ListBox1.Items(i).ToString, Font1).Width) / 2)

                ' With no title colour stored, the system Brushes.Black is used and is not
                ' disposed. A custom colour gets its own SolidBrush, which is disposed straight
                ' after drawing.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRegRNC.ListBox1.Items(i).ToString, Font1, Brushes.Black, _
                                 PozitieTitlu, 10)
                Else
                    Dim Brush1 As New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareTitlu")))

                    g.DrawString(frmRegRNC.ListBox1.Items(i).ToString, Font1, Brush1, _
                                 PozitieTitlu, 10)
                    Brush1.Dispose()
                End If
                Font1.Dispose()

                ' ContracteHistData is shared with the drawing helpers, so it is cleared for each
                ' tab; without this, each tab's bars would pile onto those of earlier tabs.
                ContracteHistData.Clear()
                ' Each bar pairs a label with a count from NumaraInreg, called with a two-digit
                ' month code, the current list item text and frmRegRNC.ListView1. The grouped
                ' periods add up the monthly counts.
                Select Case PeriodicitateGrafic
                    Case 0
                        ' Monthly grouping gives twelve bars in calendar order, labelled with
                        ' three-letter Romanian month abbreviations.
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                    Case 1
                        ' Example: with a count of 3 for "01" and 5 for "02", the first bar,
                        ' Bimestrul I, has the value 8.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", _
                                            NumaraInreg("01", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("02", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", _
                                            NumaraInreg("03", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("04", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", _
                                            NumaraInreg("05", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("06", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", _
                                            NumaraInreg("07", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("08", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", _
                                            NumaraInreg("09", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("10", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", _
                                            NumaraInreg("11", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("12", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                    Case 2
                        ' Three months go into each bar, giving four bars; Trimestrul II, for
                        ' instance, sums months "04", "05" and "06".
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", _
                                            NumaraInreg("01", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("02", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("03", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", _
                                            NumaraInreg("04", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("05", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("06", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", _
                                            NumaraInreg("07", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("08", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("09", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", _
                                            NumaraInreg("10", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("11", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("12", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                    Case 3
                        ' Four months go into each bar, giving three bars: 01-04, 05-08 and 09-12.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", _
                                            NumaraInreg("01", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("02", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("03", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("04", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", _
                                            NumaraInreg("05", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("06", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("07", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("08", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", _
                                            NumaraInreg("09", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("10", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("11", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) + _
                                            NumaraInreg("12", frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1)))
                    Case 4
                        ' Six months go into each bar, giving two bars for months 01-06 and 07-12.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", _
                        NumaraInreg("01", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("02", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("03", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("04", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("05", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("06", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", _
                        NumaraInreg("07", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("08", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("09", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("10", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("11", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1) + NumaraInreg("12", _
                        frmRegRNC.ListBox1.Items(i).ToString, _
                        frmRegRNC.ListView1)))
                End Select

                ' The axis colour defaults to black. Unlike the brushes, a Color value needs no
                ' disposal.
                Dim CAxa As Color

                If mySettings.GetSetting("CuloareAxe") = "" Then
                    CAxa = Color.Black
                Else
                    CAxa = Color.FromArgb(mySettings.GetSetting("CuloareAxe"))
                End If

                ' DrawVerticalAxis receives the axis colour and a brush for the gradation text.
                ' The custom brush is disposed only after the call returns, so the helper must not
                ' keep a reference to it for later use.
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, PictureBox1, CAxa, Brushes.Black)
                Else
                    Dim CGrad1 As New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, PictureBox1, CAxa, CGrad1)
                    CGrad1.Dispose()
                End If

                ' Bars are drawn after the axis, in red when no colour is stored. Draw3DBars
                ' receives the PictureBox and a Color rather than a brush.
                If mySettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(PictureBox1, Color.Red)
                Else
                    Draw3DBars(PictureBox1, Color.FromArgb(mySettings.GetSetting("CuloareBare")))
                End If

                ' Record names are written last, in black by default. A custom brush is created
                ' and disposed around the call in the same way as for the gradation text.
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(PictureBox1, Brushes.Black)
                Else
                    Dim CInre1 As New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareInreg")))
                    WriteTheNames(PictureBox1, CInre1)
                    CInre1.Dispose()
                End If

                ' The shared bmap becomes this tab's image before g is disposed. The next tab
                ' calls GetGraphics again for its own PictureBox.
                PictureBox1.Image = bmap
                g.Dispose()

                ' Page i is the page created for this list item in this pass of the loop.
                TabControl1.TabPages(i).Controls.Add(PictureBox1)
                ' Collection.Add with no key, before or after simply appends the box. It is found
                ' later only by iterating and comparing Name.
                myPicBoxCollection.Add(PictureBox1, Nothing, Nothing, Nothing)
            Else
                ' In the pie branch the background has its own setting, PieGenFundal, and no title
                ' is drawn on the picture.
                Me.Text = "Statistici - Pie"
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    PictureBox1.BackColor = Color.White
                Else
                    PictureBox1.BackColor = Color.FromArgb(mySettings.GetSetting("PieGenFundal"))
                End If
                ' ContractePie is the shared list that DrawThePie reads. It is cleared per tab for
                ' the same reason as the histogram list.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0
                        ' Each slice holds a count, a fixed colour and a full month or period
                        ' name. The slice colours are hard-coded by position, not taken from
                        ' settings.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.HotPink, "Decembrie"))
                    Case 1
                        ' Pairs of months give six slices, reusing the first six monthly colours
                        ' in the same order.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("02", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("04", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("06", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("08", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("10", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("12", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2
                        ' Quarters use their own colour set (cyan, magenta, yellow, black) rather
                        ' than the first four monthly colours.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("02", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("03", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("05", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("06", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("08", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("09", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("11", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("12", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3
                        ' Three slices of four months each, coloured red, green and blue.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("02", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("03", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("04", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("06", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("07", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("08", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + _
                            NumaraInreg("10", frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("11", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1) + NumaraInreg("12", _
                            frmRegRNC.ListBox1.Items(i).ToString, _
                            frmRegRNC.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4
                        ' Two slices: red for months 01-06 and blue for 07-12.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("02", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("03", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("04", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("05", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("06", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("08", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("09", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("10", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("11", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1) +
                                            NumaraInreg("12", _
                                            frmRegRNC.ListBox1.Items(i).ToString, _
                                            frmRegRNC.ListView1), Color.Blue, "Semestrul II"))
                End Select
                ' g is acquired only after ContractePie is filled. DrawThePie takes no arguments,
                ' so it works from the shared g and ContractePie.
                g = GetGraphics(PictureBox1)
                DrawThePie()

                ' Same hand-off as in the histogram branch: bmap is shown, g is released and the
                ' box is registered for export and copy.
                PictureBox1.Image = bmap
                g.Dispose()

                TabControl1.TabPages(i).Controls.Add(PictureBox1)
                myPicBoxCollection.Add(PictureBox1, Nothing, Nothing, Nothing)

            End If
        Next i
    End Sub

    ''' <summary>
    ''' Disposing on close releases the form together with the tab pages and PictureBoxes built on
    ''' it.
    ''' </summary>
    Private Sub frmRegRNCStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Order matters here. ToolStripComboBox2 is set first, and its change event is skipped through
    ''' bPrimaData. Setting ToolStripComboBox1 to 0 then raises its own change event, which does the
    ''' first draw with monthly grouping.
    ''' </summary>
    Private Sub frmRegRNCStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If bGraphType Then
            ' Index 0 is treated as the histogram entry and 1 as pie, matching the "Histogramã"
            ' and "Pie" texts tested in the change handlers.
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to a file that the user picks.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        ' The dialog opens in the program folder. RestoreDirectory puts the process's current
        ' directory back once the dialog closes.
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|" & _
            "GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|" & _
            "TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|" & _
            "WMF - Windows Metafile Format|*.wmf"
        ' FilterIndex counts from 1, so 1 preselects the BMP entry.
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                ' GetImageFormat takes the chosen file name. Any exception in the format lookup,
                ' search, rendering or saving ends up in the message box below instead of leaving
                ' the handler.
                Dim ImgFormat As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                ' DeseneazaTaburile named each PictureBox "PictureBox" plus its tab text, so the
                ' selected tab's text rebuilds the name. If no tab is selected, SelectedTab is
                ' Nothing and reading its Text throws, which the Catch reports.
                For Each PictureBox1 As Control In myPicBoxCollection
                    If PictureBox1.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' DrawToBitmap renders the control, background colour and image included,
                        ' at its client size. Using disposes the bitmap once SalveazaGraficul
                        ' returns.
                        Using ThisBMP As New Bitmap(CType(PictureBox1, PictureBox).ClientSize.Width, _
                                                    CType(PictureBox1, PictureBox).ClientSize.Height)
                            CType(PictureBox1, PictureBox).DrawToBitmap(ThisBMP, CType(PictureBox1, PictureBox).ClientRectangle)
                            SalveazaGraficul(ThisBMP, SaveFileDialog1.FileName, ImgFormat)
                        End Using
                        ' Exit For stops at the first match, so only one chart is written.
                        Exit For
                    End If
                Next PictureBox1
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & _
                ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, _
                    MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart through CopiazaGraficul, then opens frmStatTip modally.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ImgFormat As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        For Each PictureBox1 As Control In myPicBoxCollection
            ' Uses the same name match as the export handler, but there is no Try here, so an
            ' exception from the lookup or the copy leaves this click handler.
            If PictureBox1.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim ThisBMP As New Bitmap(CType(PictureBox1, PictureBox).ClientSize.Width, _
                                            CType(PictureBox1, PictureBox).ClientSize.Height)
                CType(PictureBox1, PictureBox).DrawToBitmap(ThisBMP, CType(PictureBox1, PictureBox).ClientRectangle)
                CopiazaGraficul(ThisBMP)
                ' The bitmap is disposed as soon as CopiazaGraficul returns, so that method must
                ' be done with it by then.
                ThisBMP.Dispose()
                Exit For
            End If
        Next PictureBox1
        ' frmStatTip is shown whether or not a matching chart was found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on the page for the current chart kind: tab index 2 for histograms,
    ''' 3 for pies. ShowDialog blocks, so the redraw below runs only after the dialog closes and
    ''' uses the colours saved at that point.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' The old tabs are removed before the new TabControl is added, so that only one control
        ' named TabControl1 remains for the lookups by name.
        StergeTaburile(Me)
        ' bGraphType is synced again with the ToolStripComboBox2 text before redrawing, so the
        ' chart kind drawn matches what the combo box shows.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The first change, raised when the Load handler sets SelectedIndex, is skipped through
    ''' bPrimaData. Later changes redraw with the chosen kind and the current grouping.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If
        StergeTaburile(Me)
        ' Text other than the two known entries leaves bGraphType as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Changing the grouping redraws without touching bGraphType. This handler also does the form's
    ''' first draw, when Load sets the index to 0.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as the
        ' parent.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, whose handler disposes the form.
        Me.Close()
    End Sub
End Class
