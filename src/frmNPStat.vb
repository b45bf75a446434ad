''' <summary>
''' Builds a chart window with one tab per entry of frmRapNP.ListBox1, each tab holding a picture
''' box on which either a histogram or a pie chart is drawn, chosen by the shared flag bGraphType.
''' Chart values are the results of NumaraInreg for the codes "01" to "12", summed into groups whose
''' size depends on the periodicity index taken from ToolStripComboBox1. Setting either combo box
''' clears the tabs through StergeTaburile and redraws them with DeseneazaTaburile, and the options
''' button does the same after frmOptiuni closes. Colours come from stored settings, and each empty
''' setting falls back to a fixed default. The export and copy buttons find the selected tab's
''' picture box by name in myPicBoxCollection and render it into a bitmap that they pass to
''' SalveazaGraficul or CopiazaGraficul.
''' </summary>
Public Class frmNPStat
    ''' <summary>
    ''' Holds the picture boxes in the same order as the tab pages. Each redraw clears it, and the
    ''' export and copy handlers search it by control name, so it must stay in step with the tabs
    ''' now on screen.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' PeriodicitateGrafic picks how the twelve codes are grouped: 0 gives 12 single entries, 1
    ''' gives 6 pairs, 2 gives 4 groups of three, 3 gives 3 groups of four and 4 gives 2 groups of
    ''' six. Any other value matches no Case, so the chart's collection is cleared but never
    ''' refilled. Callers pass ToolStripComboBox1.SelectedIndex, so that combo's item order must
    ''' match these cases.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim i As Integer
        Dim myTabControl As New TabControl
        Dim myPictureBox As PictureBox
        Dim myTabPage As TabPage
        ' A single settings object serves every tab in this call, so all charts drawn together
        ' share the same colour choices.
        Dim Settings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Cleared first so the export and copy lookups never find a picture box from an earlier
        ' drawing.
        myPicBoxCollection.Clear()
        ' The export and copy handlers look up this control as Me.Controls("TabControl1"), so its
        ' name must not change. A new TabControl is created and added on each call.
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New Size(608, 400)
        myTabControl.Location = New Point(12, 37)
        Me.Controls.Add(myTabControl)

        ' One tab per list item; an empty list leaves an empty TabControl. Each item's text is the
        ' tab caption, the suffix of the page and picture box names, and the second argument to
        ' every NumaraInreg call for that tab.
        For i = 0 To frmRapNP.ListBox1.Items.Count - 1
            myTabPage = New TabPage
            myTabPage.Name = "TabPage" & frmRapNP.ListBox1.Items(i).ToString
            myTabPage.Text = frmRapNP.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)

            myPictureBox = New PictureBox
            myPictureBox.Location = New Point(3, 3)
            myPictureBox.Size = New Size(594, 368)
            ' The export and copy handlers match this name against "PictureBox" plus the selected
            ' tab's Text. If two items share a text, the first matching box in the collection is
            ' the one used.
            myPictureBox.Name = "PictureBox" & frmRapNP.ListBox1.Items(i).ToString

            ' True takes the histogram path and False the pie path. Both end by adding the box to
            ' its page and to myPicBoxCollection in the same loop step, so collection order
            ' follows tab order.
            If bGraphType Then
                'TIP GRAFIC: HISTOGRAMA ==================================================
                Dim XPosOfGraphName As Integer
                Me.Text = "Statistici - Histogramã"

                'Setez culoarea de fundal pentru Statistica Generala
                If Settings.GetSetting("CuloareFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    ' The stored text is converted implicitly to an Integer ARGB value, so it must
                    ' hold a number; text that is not numeric makes the conversion throw.
                    myPictureBox.BackColor = Color.FromArgb(Settings.GetSetting("CuloareFundal"))
                End If

                ' Every MeasureString and DrawString call below goes through Grafice.g, so it must
                ' be set for this picture box before the title is measured.
                Grafice.g = Grafice.GetGraphics(myPictureBox)

                ' Example for the centring formula: a title measuring 100 pixels wide in this
                ' font, in the 594-pixel box, gives CInt((594 - 100) / 2) = 247. The title is
                ' drawn 10 pixels from the top.
                Dim myFont As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                XPosOfGraphName = CInt((myPictureBox.Width - Grafice.g.MeasureString(frmRapNP.ListBox1.Items(i).ToString, myFont).Width) / 2)

                If Settings.GetSetting("CuloareTitlu") = "" Then
                    Grafice.g.DrawString(frmRapNP.ListBox1.Items(i).ToString, myFont, _
                    Brushes.Black, XPosOfGraphName, 10)
                Else
                    ' This brush is created only for a stored title colour and is disposed right
                    ' after the draw. The default path uses the shared Brushes.Black, which must
                    ' not be disposed.
                    Dim myBrush As New SolidBrush(Color.FromArgb(Settings.GetSetting("CuloareTitlu")))
                    Grafice.g.DrawString(frmRapNP.ListBox1.Items(i).ToString, myFont, _
                    myBrush, XPosOfGraphName, 10)
                    myBrush.Dispose()
                End If
                myFont.Dispose()

                ' The collection is cleared for each tab, so one tab's entries never add to the
                ' next tab's bars.
                Grafice.ContracteHistData.Clear()

                Select Case PeriodicitateGrafic
                    ' Twelve entries, one for each code from "01" to "12", each holding that
                    ' code's NumaraInreg result for the current item.
                    Case 0
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Ian", _
                                                      NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Feb", _
                                                      NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mar", _
                                                      NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Apr", _
                                                      NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mai", _
                                                      NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iun", _
                                                      NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iul", _
                                                      NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Aug", _
                                                      NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Sep", _
                                                      NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Oct", _
                                                      NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Noi", _
                                                      NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Dec", _
                                                      NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)))
                    ' Six entries, each the sum of two consecutive codes. For example, counts of 3
                    ' for "01" and 5 for "02" give 8 for the first entry.
                    Case 1
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul I", _
                                                      CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul II", _
                                                      CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul III", _
                                                      CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul IV", _
                                                      CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul V", _
                                                      CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul VI", _
                                                      CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                    ' Four entries of three codes each. For example, counts of 4, 0 and 5 for "01"
                    ' to "03" give 9 for the first entry.
                    Case 2
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul I", _
                                                        CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul II", _
                                                        CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul III", _
                                                        CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul IV", _
                                                        CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                    ' Three entries of four consecutive codes. Like the other cases, it covers
                    ' "01" to "12" exactly once, so the entries add up to the same total under
                    ' every periodicity.
                    Case 3
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul I", _
                                                        CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul II", _
                                                        CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul III", _
                                                        CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                    ' Two entries of six codes each, "01" to "06" and "07" to "12".
                    Case 4
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul I", _
                                                        CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul II", _
                                                        CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                        CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1))))
                End Select

                ' Axis colour defaults to black when no setting is stored.
                Dim AxisColor As Color
                If Settings.GetSetting("CuloareAxe") = "" Then
                    AxisColor = Color.Black
                Else
                    AxisColor = Color.FromArgb(Settings.GetSetting("CuloareAxe"))
                End If

                ' Gradation text defaults to Brushes.Black. A stored colour gets its own brush,
                ' which is disposed as soon as DrawVerticalAxis returns, so that call must be done
                ' with it before returning.
                If Settings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(Grafice.g, myPictureBox, AxisColor, Brushes.Black)
                Else
                    Dim myBrush2 As New SolidBrush(Color.FromArgb(Settings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(Grafice.g, myPictureBox, AxisColor, myBrush2)
                    myBrush2.Dispose()
                End If

                ' Bars default to red. Draw3DBars and WriteTheNames receive only the picture box
                ' and a colour or brush, so they run after ContracteHistData has been refilled for
                ' this tab.
                If Settings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(myPictureBox, Color.Red)
                Else
                    Draw3DBars(myPictureBox, Color.FromArgb(Settings.GetSetting("CuloareBare")))
                End If

                If Settings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(myPictureBox, Brushes.Black)
                Else
                    ' Same pattern as the title and gradation brushes: created only for a stored
                    ' colour and disposed right after use.
                    Dim myBrush3 As New SolidBrush(Color.FromArgb(Settings.GetSetting("CuloareInreg")))
                    WriteTheNames(myPictureBox, myBrush3)
                    myBrush3.Dispose()
                End If

                ' The picture box keeps the image assigned here. g is disposed only after this
                ' step, and the box is then placed on the page that was added in this loop step.
                myPictureBox.Image = bmap
                g.Dispose()
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)
            Else
                'TIP GRAFIC: PIE ==================================================
                Me.Text = "Statistici - Pie"

                'Setez culoarea de fundal pentru Statistica Generala
                If Settings.GetSetting("PieGenFundal") = "" Then
                    ' The pie path reads its background from a separate setting, so histogram and
                    ' pie backgrounds are configured independently.
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(Settings.GetSetting("PieGenFundal"))
                End If

                ' Cleared for each tab for the same reason as ContracteHistData: the slices must
                ' hold only this item's values.
                Grafice.ContractePie.Clear()

                Select Case PeriodicitateGrafic
                    ' Twelve slices, one for each code from "01" to "12". Each has its own fixed
                    ' colour and label, and none of them come from settings.
                    Case 0
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.Blue, "Ianuarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.Yellow, "Februarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.LightGreen, "Martie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.Plum, "Aprilie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.Red, "Mai"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.RosyBrown, "Iunie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.SeaGreen, "Iulie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.Turquoise, "August"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.Tomato, "Septembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.DarkOrange, "Octombrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.SaddleBrown, "Noiembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1), Color.HotPink, "Decembrie"))
                    ' Six slices of two codes each, using the first six colours of the
                    ' twelve-slice case.
                    Case 1
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Blue, "Bimestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Yellow, "Bimestrul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.LightGreen, "Bimestrul III"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Plum, "Bimestrul IV"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Red, "Bimestrul V"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.RosyBrown, "Bimestrul VI"))
                    ' Four slices of three codes each, with a colour set of their own.
                    Case 2
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Cyan, "Trimestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Magenta, "Trimestrul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Yellow, "Trimestrul III"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Black, "Trimestrul IV"))
                    ' Three slices of four codes each.
                    Case 3
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Red, "Cuaternarul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Green, "Cuaternarul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Blue, "Cuaternarul III"))
                    ' Two slices, "01" to "06" and "07" to "12". With counts summing to 30 and 10,
                    ' they take three quarters and one quarter of the total.
                    Case 4
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("01", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("02", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("03", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("04", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("05", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("06", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Red, "Semestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(CInt(NumaraInreg("07", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("08", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("09", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("10", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("11", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)) + _
                                                      CInt(NumaraInreg("12", frmRapNP.ListBox1.Items(i).ToString, frmRapNP.ListView1)), Color.Blue, "Semestrul II"))
                End Select

                ' DrawThePie takes no arguments, so this step, and the refill of ContractePie
                ' above, must come before it for each tab.
                g = GetGraphics(myPictureBox)
                DrawThePie()
                ' The result is set as the box's image before g is disposed, and the box is then
                ' registered just as in the histogram path.
                myPictureBox.Image = bmap
                g.Dispose()
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)
            End If
        Next
    End Sub

    Private Sub frmNPStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here releases the form and the controls built at run time each time the window
        ' closes, whether by ToolStripButton4 or the title-bar close.
        Me.Dispose()
    End Sub

    Private Sub frmNPStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex here raises ToolStripComboBox2's change event; bPrimaData makes
        ' that first event do nothing. Setting ToolStripComboBox1 next raises its own event, which
        ' draws the tabs, so the first drawing happens once, using periodicity 0.
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The export dialog starts with the name "grafic" in the application folder. FilterIndex 1
        ' preselects the first of the seven filters, the BMP entry.
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        ' Nothing is exported unless the user confirms the dialog.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Try
                Dim myControl As Control
                Dim ImgFormat As System.Drawing.Imaging.ImageFormat
                ' GetImageFormat receives the chosen file name, so the saved format follows the
                ' name rather than the filter index.
                ImgFormat = GetImageFormat(SaveFileDialog1.FileName)

                ' Finds the picture box whose name matches the selected tab. If none matches, the
                ' loop ends and nothing is written, with no message.
                For Each myControl In myPicBoxCollection
                    If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' DrawToBitmap renders the control's client area, background colour and
                        ' image together, at the box's client size. The Using block disposes the
                        ' bitmap even if SalveazaGraficul throws.
                        Using bmap As New Bitmap(CType(myControl, PictureBox).ClientSize.Width, CType(myControl, PictureBox).ClientSize.Height)
                            CType(myControl, PictureBox).DrawToBitmap(bmap, CType(myControl, PictureBox).ClientRectangle)
                            SalveazaGraficul(bmap, SaveFileDialog1.FileName, ImgFormat)
                        End Using
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any failure from the format lookup, the render or the save ends up here. The
                ' user sees ex.Message under a fixed Romanian heading, and the window stays open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ImgFormat As System.Drawing.Imaging.ImageFormat
        Dim myControl As Control

        ImgFormat = GetImageFormat(SaveFileDialog1.FileName)

        ' Same selected-tab lookup as the export handler, so the same naming rule applies:
        ' "PictureBox" plus the tab's Text.
        For Each myControl In myPicBoxCollection
            If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim bmap As New Bitmap(CType(myControl, PictureBox).ClientSize.Width, CType(myControl, PictureBox).ClientSize.Height)
                CType(myControl, PictureBox).DrawToBitmap(bmap, CType(myControl, PictureBox).ClientRectangle)
                ' The bitmap is disposed right after CopiazaGraficul returns, so that call must
                ' finish using it first.
                CopiazaGraficul(bmap)
                bmap.Dispose()
                Exit For
            End If
        Next

        ' frmStatTip is shown modally after the copy step, whether or not a matching picture box
        ' was found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options on tab index 2 for histogram settings or 3 for pie settings. The tabs are
    ''' rebuilt after the dialog closes so that saved colours take effect.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' Runs after the options dialog closes, so the redraw reads the colours as they were just
        ' saved.
        StergeTaburile(Me)

        ' The flag is re-read from the combo text so the redraw matches the visible choice. Text
        ' that is neither "Histogramã" nor "Pie" leaves bGraphType as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' SelectedIndex is narrowed to the Byte parameter. An index of -1 cannot be converted and
        ' would throw, so the combo must have a selection here.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)

    End Sub
    ''' <summary>
    ''' Starts True so that only the very first ToolStripComboBox2 change, the one raised by the
    ''' Load handler, is skipped. Later changes redraw the tabs.
    ''' </summary>
    Dim bPrimaData As Boolean = True
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If

        ' The tabs are cleared before bGraphType is updated and the redraw runs, the same order
        ' used by the options button.
        StergeTaburile(Me)

        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' A periodicity change keeps the current chart type and only rebuilds the tabs. Load
        ' triggers it once and so produces the first drawing.
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens help from the file or location set in HelpProvider1.HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
