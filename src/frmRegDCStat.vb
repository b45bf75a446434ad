''' <summary>
''' Builds a tabbed statistics window: for each entry in frmRegDC.ListBox1 it adds a tab with a
''' picture box showing either a histogram or a pie chart. Each value in a chart is the sum of
''' NumaraInreg results for a group of two-digit month codes, using the entry's text and
''' frmRegDC.ListView1. The chart type comes from the shared bGraphType flag, and the grouping comes
''' from the index of ToolStripComboBox1; each toolbar change runs StergeTaburile(Me) and then
''' DeseneazaTaburile again. Drawing goes through shared state: g, bmap, the ContracteHistData and
''' ContractePie lists, and colours read from the private AppSettings file. The finished picture
''' boxes are kept in myPicBoxCollection, where the export and copy buttons find the one on the
''' selected tab by its name.
''' </summary>
Public Class frmRegDCStat

    ''' <summary>
    ''' Holds the picture boxes of the current tab set in creation order. DeseneazaTaburile clears
    ''' and refills it. The export and copy handlers search it by control name instead of walking
    ''' the tab control.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' PeriodicitateGrafic picks the grouping: 0 gives twelve monthly values, 1 gives six two-month
    ''' sums, 2 gives four three-month sums, 3 gives three four-month sums and 4 gives two six-month
    ''' sums. Any other value leaves the data list empty. A new tab control is created and added to
    ''' the form on every call without removing any earlier one, and each caller in this form runs
    ''' StergeTaburile(Me) just before.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim newTab As TabPage
        Dim Count As Integer
        Dim newPictureBox As PictureBox
        Dim tabs As New TabControl
        ' Colours are read from the private settings file as integer strings passed to
        ' Color.FromArgb. An empty string means the built-in default is used. A stored value that
        ' CInt cannot convert raises an exception when it is read.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Emptied first so the name lookup in the export and copy handlers cannot match a box from
        ' the previous tab set, which would sit earlier in the collection.
        myPicBoxCollection.Clear()

        ' The fixed name TabControl1 is the key that the export and copy handlers pass to
        ' Me.Controls to reach the selected tab.
        tabs.Name = "TabControl1"
        tabs.Size = New System.Drawing.Size(608, 400)
        tabs.Location = New System.Drawing.Point(12, 37)
        Me.Controls.Add(tabs)

        ' One tab per entry in frmRegDC.ListBox1. The entry's text names and labels the tab page,
        ' titles the histogram and is the key passed to NumaraInreg. An empty list box leaves an
        ' empty tab control.
        For Count = 0 To frmRegDC.ListBox1.Items.Count - 1
            newTab = New TabPage
            newTab.Name = "TabPage" & frmRegDC.ListBox1.Items(Count).ToString
            newTab.Text = frmRegDC.ListBox1.Items(Count).ToString
            tabs.TabPages.Add(newTab)

            newPictureBox = New PictureBox
            newPictureBox.Location = New System.Drawing.Point(3, 3)
            newPictureBox.Size = New System.Drawing.Size(594, 368)
            ' PictureBox followed by the tab text is the string the export and copy handlers
            ' rebuild from the selected tab to find this box. Two entries with the same text give
            ' two boxes with the same name, and those handlers take the first one they meet.
            newPictureBox.Name = "PictureBox" & frmRegDC.ListBox1.Items(Count).ToString

            ' True selects the histogram branch and False the pie branch. The form title is set
            ' inside each branch to match the chart type.
            If bGraphType = True Then 'Daca este Hist
                Me.Text = "Statistici - Histogramã"
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    newPictureBox.BackColor = Color.White
                Else
                    newPictureBox.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("CuloareFundal")))
                End If

                ' g is shared and is obtained anew for each picture box. The title and vertical
                ' axis are drawn through it, and it is disposed only after the box's image has
                ' been assigned below.
                g = GetGraphics(newPictureBox)
                Dim normalFont As New System.Drawing.Font("Arial", 16, _
                    System.Drawing.FontStyle.Bold)

                ' Left edge of the centred title: half the box width less half the title width.
                Dim loc As Integer = CInt((newPictureBox.Width - g.MeasureString(frmRegDC.ListBox1.Items(Count).ToString, normalFont).Width) / 2)
                Dim BrushCuloareTitlu As SolidBrush
                ' For example, a 594-pixel box and a title measuring 200 pixels give loc = (594 -
                ' 200) / 2 = 197. The title is drawn at that x, 10 pixels from the top, in black
                ' unless CuloareTitlu is set.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRegDC.ListBox1.Items(Count).ToString, normalFont, Brushes.Black, loc, 10)
                Else
                    ' A brush made from a stored colour is disposed right after drawing. The
                    ' library's shared Brushes.Black is left alone.
                    BrushCuloareTitlu = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmRegDC.ListBox1.Items(Count).ToString, normalFont, BrushCuloareTitlu, loc, 10)
                    BrushCuloareTitlu.Dispose()
                End If
                normalFont.Dispose()

                ' Cleared for every tab so one entry's values are not appended to the previous
                ' entry's. Draw3DBars and WriteTheNames below get no data argument; when they run,
                ' this list holds only the current tab's values.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    ' Monthly grouping gives twelve bars, one NumaraInreg call per month code,
                    ' each with a short month label.
                    Case 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                 frmRegDC.ListView1)))
                    Case 1 'Bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))

                    Case 2 'Trimestrial
                        ' Three-month grouping gives four bars, each the sum of three consecutive
                        ' month codes.
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                                                         NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                                                         NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                         NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                                                         NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, _
                                                                                         frmRegDC.ListView1) + _
                                                                                     NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                                                     NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))

                    Case 3 'Cuaternar
                        ' Case 3 puts four months in each bar, giving three bars: 01 to 04, 05 to
                        ' 08 and 09 to 12.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))

                    Case 4 'Semestrial
                        ' Six-month grouping gives two bars, one for each half of the year.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                              NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1)))
                End Select


                Dim TextAxeCol As Color

                ' The axis text colour defaults to black. It is passed separately from the
                ' gradation brush, so each can be set on its own.
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    TextAxeCol = Color.Black
                Else
                    TextAxeCol = Color.FromArgb(CInt(mySettings.GetSetting("CuloareAxe")))
                End If

                ' Draw the vertical axis.
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    ' DrawVerticalAxis gets the shared g, the box, the axis colour and a gradation
                    ' brush. The brush falls back to black, and a brush made from a setting is
                    ' disposed after the call.
                    DrawVerticalAxis(g, newPictureBox, TextAxeCol, Brushes.Black)
                Else
                    Dim BrushCulGradatie As SolidBrush
                    BrushCulGradatie = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, newPictureBox, TextAxeCol, BrushCulGradatie)
                    BrushCulGradatie.Dispose()
                End If


                ' Draw the bars to represent some data.
                If mySettings.GetSetting("CuloareBare") = "" Then
                    ' The bars are red unless CuloareBare holds a colour.
                    Draw3DBars(newPictureBox, Color.Red)
                Else
                    Draw3DBars(newPictureBox, Color.FromArgb(CInt(mySettings.GetSetting("CuloareBare"))))
                End If

                'Write the names in the boxes.
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    ' Labels are drawn in black unless CuloareInreg is set. As with the other
                    ' brushes, a brush made from a setting is disposed right after use.
                    WriteTheNames(newPictureBox, Brushes.Black)
                Else
                    Dim BrushCuloareInreg As SolidBrush
                    BrushCuloareInreg = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(newPictureBox, BrushCuloareInreg)
                    BrushCuloareInreg.Dispose()
                End If
                ' The shared bmap becomes the box image. Only after that is g disposed, because
                ' all drawing for this box is then finished.
                newPictureBox.Image = bmap
                g.Dispose()
                ' Pages are appended in loop order, so TabPages(Count) is the page created in this
                ' pass.
                tabs.TabPages(Count).Controls.Add(newPictureBox)
                'Adaug in colectia myPicBoxCollection - aici e picturebox-ul format initial (inainte de export)
                myPicBoxCollection.Add(newPictureBox)
            Else 'Daca este Pie
                Me.Text = "Statistici - Pie"

                ' The pie uses its own background setting, PieGenFundal, separate from the
                ' histogram's CuloareFundal.
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    newPictureBox.BackColor = Color.White
                Else
                    newPictureBox.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("PieGenFundal")))
                End If

                ' Cleared for every tab, for the same reason as the histogram list.
                ContractePie.Clear()

                Select Case PeriodicitateGrafic
                    Case 0  'Lunar
                        ' In this branch only the background comes from settings. Each slice gets
                        ' a fixed colour and a full month name as its label.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.HotPink, "Decembrie"))
                    Case 1  'Bimestrial
                        ' Two-month slices sum two monthly results and reuse the first six colours
                        ' of the monthly sequence.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2  'Trimestrial
                        ' Three-month slices use their own colour set instead of continuing the
                        ' monthly sequence.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3  'Cuaternar
                        ' Four-month slices cover 01 to 04, 05 to 08 and 09 to 12, giving three
                        ' slices.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4  'Semestrial
                        ' Six-month grouping splits the year into two slices, red and blue.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("02", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("03", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("04", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("05", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("06", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("08", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("09", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("10", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("11", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1) + _
                                                        NumaraInreg("12", frmRegDC.ListBox1.Items(Count).ToString, frmRegDC.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' DrawThePie takes no arguments. g is set for this box and ContractePie is filled
                ' just before it runs, and bmap is assigned as the image right after.
                g = GetGraphics(newPictureBox)
                DrawThePie()
                newPictureBox.Image = bmap

                g.Dispose()
                tabs.TabPages(Count).Controls.Add(newPictureBox)
                'Adaug in colectia myPicBoxCollection - aici e picturebox-ul format initial (inainte de export)
                myPicBoxCollection.Add(newPictureBox)
            End If

        Next
    End Sub


    ''' <summary>
    ''' Disposing the form also disposes the controls it owns, including the tab control and picture
    ''' boxes made at run time.
    ''' </summary>
    Private Sub frmRegDCStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Setting ToolStripComboBox2 first raises its SelectedIndexChanged, which bPrimaData makes it
    ''' skip. Setting ToolStripComboBox1 then raises its own handler, which draws the first set of
    ''' tabs.
    ''' </summary>
    Private Sub frmRegDCStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If bGraphType = True Then
            ' Index 0 matches the text Histogramã and index 1 matches Pie, the two strings the
            ' change handlers test for.
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ' Moving this index to 0 fires ToolStripComboBox1_SelectedIndexChanged, so the tabs start
        ' with monthly grouping.
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab. Any exception from finding, rendering or saving it is
    ''' reported in a message box.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click 'Salveaza

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven filters are offered. GeneralProc.GetImageFormat chooses the format from the file
        ' name, not from the filter index.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|" + _
        "JPG - JPEG Bitmaps|*.jpg|" + _
        "GIF - CompuServe Bitmap|*.gif|" + _
        "PNG - Portable Network Graphics|*.png|" + _
        "TIF - Tagged Image File Format|*.tif|" + _
        "EMF - Enhanced Metafile Format|*.emf|" + _
        "WMF - Windows Metafile Format|*.wmf"
        ' FilterIndex counts from 1, so the BMP entry is preselected.
        SaveFileDialog1.FilterIndex = 1
        ' The process's current directory is put back after the dialog closes.
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ctrl As System.Windows.Forms.Control
            Try
                Dim imgFormat As System.Drawing.Imaging.ImageFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
                Dim strPicBoxOryginal As String
                For Each ctrl In myPicBoxCollection
                    ' This rebuilds the name given in DeseneazaTaburile from the selected tab's
                    ' text, so the matching box is the one shown on that tab.
                    strPicBoxOryginal = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text
                    If ctrl.Name = strPicBoxOryginal Then
                        Dim pBox As PictureBox = DirectCast(ctrl, PictureBox)
                        ' DrawToBitmap renders the control itself, so the file includes the
                        ' background colour as well as the assigned image, at client size.
                        Dim bmpExport As New System.Drawing.Bitmap(pBox.ClientSize.Width, pBox.ClientSize.Height)
                        pBox.DrawToBitmap(bmpExport, pBox.ClientRectangle)
                        ' The inner Finally disposes the bitmap even when saving fails. The
                        ' exception still reaches the outer Catch.
                        Try
                            SalveazaGraficul(bmpExport, SaveFileDialog1.FileName, imgFormat)
                        Finally
                            bmpExport.Dispose()
                        End Try
                        ' Only the first box with a matching name is exported.
                        Exit Sub
                    End If
                Next
            Catch ex As System.Exception
                ' The exception's own message is appended to the fixed text.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & _
                   ControlChars.CrLf & ex.Message, "Eroare la export", _
                   MessageBoxButtons.OK, MessageBoxIcon.Error, _
                   MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the chart on the selected tab through CopiazaGraficul, using the same name lookup as
    ''' the export button.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click 'Copiaza

        Dim ctrl As System.Windows.Forms.Control
        Dim imgFormat As System.Drawing.Imaging.ImageFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
        Dim strPicBoxOryginal As String
        For Each ctrl In myPicBoxCollection
            strPicBoxOryginal = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text
            If ctrl.Name = strPicBoxOryginal Then
                Dim pBox As PictureBox = DirectCast(ctrl, PictureBox)
                Dim bmpCopy As New System.Drawing.Bitmap(pBox.ClientSize.Width, pBox.ClientSize.Height)
                pBox.DrawToBitmap(bmpCopy, pBox.ClientRectangle)
                ' The bitmap is disposed as soon as CopiazaGraficul returns, so that routine has
                ' to finish with it during the call.
                CopiazaGraficul(bmpCopy)
                bmpCopy.Dispose()
                ' Exit For is used instead of Exit Sub, so the dialog below still opens.
                Exit For
            End If
        Next
        ' frmStatTip is shown modally on every click, whether or not a box was copied.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on the page for the current chart type: page 2 for the histogram,
    ''' page 3 for the pie. The tabs are then rebuilt so the new colours are read from the settings.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then 'Daca este histogramã
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' DeseneazaTaburile adds a new tab control named TabControl1 without removing any. A
        ' lookup by that key returns the first match, so StergeTaburile must run first.
        StergeTaburile(Me)

        ' The chart type is read again from the combo text after the dialog closes. Any text other
        ' than the two cases leaves bGraphType unchanged.
        Select Case CStr(ToolStripComboBox2.Text)
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' The periodicity is the combo index, 0 to 4. CByte rejects -1, so the combo must have a
        ' selection here.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' True until the first SelectedIndexChanged of ToolStripComboBox2, which comes from the Load
    ''' handler.
    ''' </summary>
    Dim bPrimaData As Boolean = True
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged

        ' The first change is skipped because it comes from the Load handler. The tabs are drawn
        ' once, by ToolStripComboBox1's handler, instead of twice.
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If

        StergeTaburile(Me)

        ' The text is matched against the two item labels. Anything else keeps the previous chart
        ' type.
        Select Case CStr(ToolStripComboBox2.Text)
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' A periodicity change redraws with the current bGraphType, leaving the chart type as it was.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, whose handler disposes the form.
        Me.Close()
    End Sub
End Class
