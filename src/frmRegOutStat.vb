''' <summary>
''' Shows one chart per item of frmRegOUT.ListBox1, each on its own tab, as a histogram or a pie
''' depending on the shared flag Grafice.bGraphType, and lets the user export or copy the chart on
''' the selected tab. DeseneazaTaburile builds a new TabControl and, for each item, fills the shared
''' list Grafice.ContracteHistData or Grafice.ContractePie with NumaraInreg counts grouped by the
''' period chosen in ToolStripComboBox1. It then has Grafice draw into a picture box and records
''' that box in myPicBoxCollection. The toolbar handlers call StergeTaburile and then
''' DeseneazaTaburile again when the chart kind, the period or the options change. The export and
''' copy buttons find the selected tab's picture box by its name. All chart data and drawing state
''' sit in shared Grafice members, so each tab is drawn completely, from clearing its list to taking
''' Grafice.bmap, before the next tab starts.
''' </summary>
Public Class frmRegOUTStat
    ''' <summary>
    ''' Holds the picture boxes of the current drawing, in the same order as their tabs. The export
    ''' and copy handlers search it by control name instead of walking the tab pages.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until the first SelectedIndexChanged of ToolStripComboBox2. Load raises that
    ''' event while it sets up the combo, and this flag makes the handler ignore it, so the initial
    ''' drawing is left to the ToolStripComboBox1 handler and the tabs are not built twice.
    ''' </summary>
    Private bPrimaData As Boolean = True
    ''' <summary>
    ''' PeriodicitateGrafic picks the grouping: 0 gives twelve months, 1 six pairs, 2 four groups of
    ''' three, 3 three groups of four and 4 two groups of six. A value outside 0 to 4 matches no
    ''' Case, so the data list stays empty after it is cleared. Callers pass
    ''' ToolStripComboBox1.SelectedIndex through CByte, so they need a selected index from 0 to 4.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)

        Dim myTab As New TabControl
        Dim myPage As TabPage
        Dim myPicBox As PictureBox
        Dim i As Integer
        Dim MyCuloareTitlu, MyCuloareGradatie, MyCuloareInreg As SolidBrush
        Dim MyCuloareAxe As Color
        ' Every colour setting read below follows one rule. If GetSetting returns nothing, a
        ' built-in colour is used. Otherwise the text goes through CInt and Color.FromArgb, so it
        ' must parse as an integer holding a packed ARGB value, or CInt throws and the drawing
        ' stops.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' The collection is emptied so it holds only the boxes built in this call. The export loop
        ' stops at the first name match, so a leftover box from an earlier drawing with the same
        ' tab text would be found before the new one.
        Me.myPicBoxCollection.Clear()

        ' The export and copy handlers look the control up by this exact name through
        ' Me.Controls.Item("TabControl1"). Each call adds a fresh control under this name.
        myTab.Name = "TabControl1"
        myTab.Size = New System.Drawing.Size(608, 400)
        myTab.Location = New System.Drawing.Point(12, 37)

        Me.Controls.Add(myTab)


        ' One tab and one picture box are made per ListBox1 item. The item text becomes the tab
        ' caption and is part of the box name, which is what lets the export handler rebuild
        ' "PictureBox" & SelectedTab.Text. Two items with the same text give two boxes with the
        ' same name, and the lookup then always finds the first one.
        For i = 0 To frmRegOUT.ListBox1.Items.Count - 1

            myPage = New TabPage
            myPage.Name = "TabPage" & frmRegOUT.ListBox1.Items(i).ToString()
            myPage.Text = frmRegOUT.ListBox1.Items(i).ToString()

            myTab.TabPages.Add(myPage)

            myPicBox = New PictureBox
            myPicBox.Location = New System.Drawing.Point(3, 3)
            myPicBox.Size = New System.Drawing.Size(594, 368)
            myPicBox.Name = "PictureBox" & frmRegOUT.ListBox1.Items(i).ToString()
            ' True draws a histogram and False draws a pie. The form caption is set inside the
            ' loop to match.
            If Grafice.bGraphType Then
                Me.Text = "Statistici - Histogramã"

                If mySettings.GetSetting("CuloareFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else : myPicBox.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("CuloareFundal")))
                End If

                ' GetGraphics(myPicBox) is stored in the shared Grafice.g before the title is
                ' measured. The histogram code below draws through that shared member, and it is
                ' disposed only after Grafice.bmap has been taken for this tab.
                Grafice.g = GetGraphics(myPicBox)
                Dim fntTitlu As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim newtPoint As Integer = CInt((myPicBox.Width - Grafice.g.MeasureString(frmRegOUT.ListBox1.Items(i).ToString(), fntTitlu).Width) / 2)

                ' In the 594-pixel box, a title that measures 200 pixels starts at (594 - 200) / 2
                ' = 197. The title is drawn 10 pixels from the top, in the CuloareTitlu colour or
                ' in black.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    Grafice.g.DrawString(frmRegOUT.ListBox1.Items(i).ToString(), fntTitlu, Brushes.Black, newtPoint, 10)
                Else : MyCuloareTitlu = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareTitlu"))))
                    Grafice.g.DrawString(frmRegOUT.ListBox1.Items(i).ToString(), fntTitlu, MyCuloareTitlu, newtPoint, 10)
                    ' Only the brush built from the setting is disposed here. Brushes.Black is a
                    ' shared system brush and must not be disposed.
                    MyCuloareTitlu.Dispose()
                End If
                fntTitlu.Dispose()

                ' This shared list is cleared for every tab. Without that, each chart would also
                ' show the bars of every item drawn before it.
                Grafice.ContracteHistData.Clear()

                ' Each bar value is a sum of single-month counts. For example, in Case 2
                ' "Trimestrul II" adds the counts for "04", "05" and "06", so counts of 3, 0 and 5
                ' give a bar of 8.
                Select Case PeriodicitateGrafic
                    Case 0
                        'Lunar
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Ian", NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Feb", NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mar", NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Apr", NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mai", NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iun", NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iul", NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Aug", NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Sep", NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Oct", NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Noi", NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Dec", NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                    ' Six bars, each adding two consecutive month codes, from "01"+"02" up to
                    ' "11"+"12".
                    Case 1
                        'Bimestrial
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul I", NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                       NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul II", NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                       NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul III", NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                       NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul IV", NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                       NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul V", NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                       NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul VI", NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                       NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))


                    ' Four bars of three month codes each.
                    Case 2
                        'Trimestrial
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul I", NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul II", NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul III", NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul IV", NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                    ' Three bars of four month codes each: "01" to "04", "05" to "08" and "09" to
                    ' "12".
                    Case 3
                        'Cuaternar
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul I", NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul II", NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul III", NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))
                    ' Two bars covering "01" to "06" and "07" to "12".
                    Case 4
                        'Semestrial
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul I", NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul II", NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                      NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1)))

                End Select

                ' The axis colour is held as a Color instead of a brush because DrawVerticalAxis
                ' takes it that way, next to a separate brush for the scale text.
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    MyCuloareAxe = Color.Black
                Else : MyCuloareAxe = Color.FromArgb(CInt(mySettings.GetSetting("CuloareAxe")))
                End If

                ' The axis is drawn after the bar data is filled and before the bars. Without a
                ' CuloareGradatie setting, the scale text uses the shared black brush, which is
                ' not disposed.
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(Grafice.g, myPicBox, MyCuloareAxe, Brushes.Black)
                Else : MyCuloareGradatie = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(Grafice.g, myPicBox, MyCuloareAxe, MyCuloareGradatie)
                    MyCuloareGradatie.Dispose()
                End If


                ' The bars take their colour from CuloareBare, or red when that setting is empty.
                If mySettings.GetSetting("CuloareBare") = "" Then
                    Grafice.Draw3DBars(myPicBox, Color.Red)
                Else : Grafice.Draw3DBars(myPicBox, Color.FromArgb(CInt(mySettings.GetSetting("CuloareBare"))))
                End If


                ' The bar labels are written last, in CuloareInreg or black. Only a brush built
                ' from the setting is disposed afterwards.
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    Grafice.WriteTheNames(myPicBox, Brushes.Black)
                Else : MyCuloareInreg = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareInreg"))))
                    Grafice.WriteTheNames(myPicBox, MyCuloareInreg)
                    MyCuloareInreg.Dispose()
                End If



                ' Grafice.bmap is read only after every drawing call for this tab has run.
                ' Grafice.g is released after that, and the next item then gets its own value from
                ' GetGraphics.
                myPicBox.Image = Grafice.bmap
                Grafice.g.Dispose()
                ' Index i is the tab added in this pass, because tabs are added in loop order.
                myTab.TabPages(i).Controls.Add(myPicBox)

                ' The collection ends up in the same order as the tabs.
                Me.myPicBoxCollection.Add(myPicBox)
            Else
                ' The pie branch draws no separate title. Its background colour comes from its own
                ' setting, PieGenFundal.
                Me.Text = "Statistici - Pie"

                If mySettings.GetSetting("PieGenFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else : myPicBox.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("PieGenFundal")))
                End If


                ' Same per-tab reset as for the histogram list, so each pie holds only the current
                ' item's slices.
                Grafice.ContractePie.Clear()

                Select Case PeriodicitateGrafic
                    ' Each slice gets a count, a fixed colour and a label. The colours are set per
                    ' period and cannot be changed through mySettings. The twelve months use
                    ' twelve distinct colours, and the bimonthly case reuses the first six of
                    ' them.
                    Case 0
                        'Lunar
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Blue, "Ianuarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Yellow, "Februarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.LightGreen, "Martie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Plum, "Aprilie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Red, "Mai"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.RosyBrown, "Iunie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.SeaGreen, "Iulie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Turquoise, "August"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Tomato, "Septembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.DarkOrange, "Octombrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.SaddleBrown, "Noiembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.HotPink, "Decembrie"))

                    ' Six slices, each adding two consecutive month codes.
                    Case 1
                        'Bimestrial
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Blue, "Bimestrul I"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Yellow, "Bimestrul II"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.LightGreen, "Bimestrul III"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Plum, "Bimestrul IV"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Red, "Bimestrul V"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.RosyBrown, "Bimestrul VI"))

                    ' Four slices of three month codes, coloured cyan, magenta, yellow and black.
                    Case 2
                        'Trimestrial
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Cyan, "Trimestrul I"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Magenta, "Trimestrul II"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Yellow, "Trimestrul III"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Black, "Trimestrul IV"))

                    ' Three slices of four month codes.
                    Case 3
                        'Cuaternar
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Red, "Cuaternarul I"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Green, "Cuaternarul II"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Blue, "Cuaternarul III"))

                    ' Two slices for the two halves of the year.
                    Case 4
                        'Semestrial
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("01", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("02", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("03", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("04", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("05", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("06", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Red, "Semestrul I"))

                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("07", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("08", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("09", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("10", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("11", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1) + _
                                                     NumaraInreg("12", frmRegOUT.ListBox1.Items(i).ToString(), frmRegOUT.ListView1), Color.Blue, "Semestrul II"))

                End Select

                ' Here GetGraphics is called only after ContractePie is filled, and DrawThePie
                ' then works from that list and the shared Grafice.g. Grafice.bmap is taken
                ' afterwards, the same way as in the histogram branch.
                Grafice.g = GetGraphics(myPicBox)
                Grafice.DrawThePie()
                myPicBox.Image = Grafice.bmap
                Grafice.g.Dispose()
                ' The box goes onto the tab made in this pass and is recorded for export.
                myTab.TabPages(i).Controls.Add(myPicBox)

                Me.myPicBoxCollection.Add(myPicBox)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Closing the form disposes it. If the form is reached through its default instance, the next
    ''' use creates a new one, so Load runs again and bPrimaData starts as True.
    ''' </summary>
    Private Sub frmRegOUTStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Index 0 of ToolStripComboBox2 matches the text "Histogramã" and index 1 matches "Pie", the
    ''' same texts the later handlers test. Setting this index first raises the ToolStripComboBox2
    ''' event, which bPrimaData makes the handler ignore. Setting ToolStripComboBox1 to the monthly
    ''' grouping afterwards raises its own event, and that handler does the first drawing.
    ''' </summary>
    Private Sub frmRegOUTStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Grafice.bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else : ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to an image file chosen in SaveFileDialog1.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' The filter offers seven image types. FilterIndex is 1-based, so the dialog opens on the
        ' BMP entry.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the working directory back after the dialog closes, so a folder
        ' picked here does not change later relative paths.
        SaveFileDialog1.RestoreDirectory = True


        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ctl As Control
            Try
                ' The format is taken from the chosen file name before any box is searched. An
                ' exception from GetImageFormat is shown by the same error message as a save
                ' failure.
                Dim myImageFormat As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                Dim myBitmap As Bitmap


                ' The loop looks for the box whose name is "PictureBox" plus the selected tab's
                ' caption. If no box matches, nothing is saved and no message appears.
                For Each ctl In myPicBoxCollection

                    If ctl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then

                        ' The bitmap is sized to the box's client area. DrawToBitmap then renders
                        ' the box as it appears on screen, with its background colour and the
                        ' chart image.
                        myBitmap = New Bitmap(DirectCast(ctl, PictureBox).ClientSize.Width, DirectCast(ctl, PictureBox).ClientSize.Height)
                        ' The inner Finally frees the bitmap even when SalveazaGraficul throws.
                        ' The exception then reaches the outer Catch and is shown to the user.
                        Try
                            DirectCast(ctl, PictureBox).DrawToBitmap(myBitmap, DirectCast(ctl, PictureBox).ClientRectangle)
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, myImageFormat)
                        Finally
                            myBitmap.Dispose()
                        End Try
                        Exit For
                    End If
                Next



            Catch ex As Exception
                ' Any failure in looking up the format, rendering or saving ends here, with the
                ' exception text appended to the message.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & ControlChars.NewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Renders the selected tab's chart the same way as the export button and passes the bitmap to
    ''' CopiazaGraficul.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ctl As Control
        Dim myImageFormat As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)


        ' This uses the same name lookup as the export handler, so only the first box whose name
        ' matches the selected tab is copied.
        For Each ctl In myPicBoxCollection

            If ctl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim myBitmap As Bitmap
                myBitmap = New Bitmap(DirectCast(ctl, PictureBox).ClientSize.Width, DirectCast(ctl, PictureBox).ClientSize.Height)
                DirectCast(ctl, PictureBox).DrawToBitmap(myBitmap, DirectCast(ctl, PictureBox).ClientRectangle)
                CopiazaGraficul(myBitmap)
                ' The bitmap is disposed right after CopiazaGraficul returns.
                myBitmap.Dispose()

                Exit For
            End If
        Next

        ' frmStatTip is shown modally after the loop, whether or not a box matched.
        frmStatTip.ShowDialog()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' The options dialog opens on page 2 for the bar chart settings and page 3 for the pie
        ' settings.
        If Grafice.bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else : frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' The modal options dialog has closed by this point. The tabs are rebuilt so
        ' DeseneazaTaburile reads the colour settings again.
        StergeTaburile(Me)

        ' bGraphType is set again from the combo text before the redraw. Text other than the two
        ' exact item captions leaves the flag unchanged.
        Select Case CType(ToolStripComboBox2.Text, String)
            Case "Histogramã"
                Grafice.bGraphType = True
            Case "Pie"
                Grafice.bGraphType = False
        End Select
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Switches between histogram and pie and redraws with the current period grouping.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
            Exit Sub
        End If
        ' The old tabs are cleared before DeseneazaTaburile adds a new TabControl with the same
        ' name.
        StergeTaburile(Me)

        Select Case CType(ToolStripComboBox2.Text, String)
            Case "Histogramã"
                Grafice.bGraphType = True
            Case "Pie"
                Grafice.bGraphType = False
        End Select
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))

    End Sub

    ''' <summary>
    ''' A new period grouping redraws every tab with the same chart kind. This handler has no
    ''' first-call guard, so the event raised from Load does the initial drawing.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)

        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1.HelpNamespace, with this form as the parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Close raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
