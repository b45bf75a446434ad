''' <summary>
''' Builds a statistics window with one tab per entry of frmPVA.ListBox1, charting per-period totals
''' from NumaraInreg over frmPVA.ListView1 as either a histogram or a pie, chosen by the shared
''' bGraphType flag. DeseneazaTaburile does all drawing: it creates a new TabControl, adds a tab and
''' a picture box for each entry, and records each box in myPicBoxCollection. The combo boxes and
''' the options button call StergeTaburile and then redraw with the periodicity index from
''' ToolStripComboBox1. The export and copy buttons find the selected tab's picture box by name and
''' render it to a bitmap. Colours come from AppSettings, with fixed defaults when a setting is
''' empty.
''' </summary>
Public Class frmPVAStat
    ''' <summary>
    ''' Holds the picture boxes of the latest drawing and is cleared at the start of each
    ''' DeseneazaTaburile. The export and copy handlers search only the current charts, matching on
    ''' Name as they iterate.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until the first SelectedIndexChanged of ToolStripComboBox2, which Load causes by
    ''' setting its index. That first event only clears the flag, so the initial drawing is left to
    ''' ToolStripComboBox1's handler.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic sets how the twelve months are grouped. 0 gives twelve single months, 1
    ''' six pairs, 2 four groups of three, 3 three groups of four and 4 two halves. Any other value
    ''' matches no Case, so the data collection stays empty after its Clear and the chart is drawn
    ''' from an empty set.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        ' A fresh TabControl is created on every call, which is why every redraw path calls
        ' StergeTaburile(Me) first.
        Dim tc As New TabControl()
        Dim tp As TabPage
        Dim pb As PictureBox
        Dim i As Integer
        Dim myFont As Font
        Dim myHBrush As SolidBrush
        Dim myGBrush As SolidBrush
        Dim myNBrush As SolidBrush
        Dim myAxeColor As Color
        Dim xPos As Integer
        ' Created inside each call, so colours saved in frmOptiuni are read again on the next
        ' redraw.
        Dim objSetting As AppSettings = New AppSettings(AppSettings.Config.PrivateFile)

        ' Keeps the collection in step with the new TabControl. Without this, boxes from an
        ' earlier drawing could be matched first by the name lookup in the export loop.
        myPicBoxCollection.Clear()
        ' The export and copy handlers find this control again through Me.Controls("TabControl1"),
        ' so this name must stay as it is.
        tc.Name = "TabControl1"
        tc.Size = New System.Drawing.Size(608, 400)
        tc.Location = New System.Drawing.Point(12, 37)

        Me.Controls.Add(tc)

        ' Tabs are added in loop order, so tc.TabPages(i) later refers to the page made in the
        ' same iteration. An empty ListBox leaves the TabControl with no pages.
        For i = 0 To frmPVA.ListBox1.Items.Count - 1 'pt. fiecare client
            tp = New TabPage
            ' The tab text and the picture box name both come from the same item string. That is
            ' what lets the export handlers pair the selected tab with its box through
            ' "PictureBox" & tab text.
            tp.Name = "TabPage" & frmPVA.ListBox1.Items(i).ToString
            tp.Text = frmPVA.ListBox1.Items(i).ToString

            tc.TabPages.Add(tp)

            ' At 594 by 368, placed at (3, 3), the box fits inside a page of the 608 by 400
            ' TabControl.
            pb = New PictureBox
            pb.Location = New System.Drawing.Point(3, 3)
            pb.Size = New System.Drawing.Size(594, 368)
            pb.Name = "PictureBox" & frmPVA.ListBox1.Items(i).ToString

            ' True takes the histogram branch and False the pie branch. The same flag also decides
            ' which options tab ToolStripButton5 opens.
            If bGraphType = True Then
                Me.Text = "Statistici - Histogramã"

                'culoarea de fundal
                If objSetting.GetSetting("CuloareFundal") = "" Then
                    pb.BackColor = Color.White
                Else
                    ' Color.FromArgb takes a packed 32-bit ARGB integer, so the stored text is
                    ' converted implicitly to Integer. A value that does not convert throws, and
                    ' an empty value falls back to white.
                    pb.BackColor = Color.FromArgb(objSetting.GetSetting("CuloareFundal"))
                End If

                ' The graphics must exist before the title is drawn. In this branch it is obtained
                ' before the data is gathered and released only after the bars and names are
                ' drawn.
                g = GetGraphics(pb) 'se obtine referinta la obiectul graphic

                'culoarea titlului
                myFont = New Font("Arial", 16.0!, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                xPos = CInt((pb.Width - g.MeasureString(frmPVA.ListBox1.Items(i).ToString, myFont).Width) / 2)

                ' Worked example of the centring: a title 121 pixels wide in the 594-pixel box
                ' gives (594 - 121) / 2 = 236.5, and CInt rounds half to even, so xPos is 236.
                If objSetting.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmPVA.ListBox1.Items(i).ToString, myFont, Brushes.Black, xPos, 10.0F)
                Else
                    ' A SolidBrush is created only for a stored colour and is disposed right after
                    ' drawing. The default path uses the shared Brushes.Black, which is never
                    ' disposed.
                    myHBrush = New SolidBrush(Color.FromArgb(objSetting.GetSetting("CuloareTitlu")))
                    g.DrawString(frmPVA.ListBox1.Items(i).ToString, myFont, myHBrush, xPos, 10.0F)
                    myHBrush.Dispose()
                End If
                ' Only the title uses this font, so it is released before the data is gathered.
                myFont.Dispose()

                ' ContracteHistData is shared state refilled for each tab. The drawing calls below
                ' get only the picture box, graphics and colours, so the data must be in place
                ' before them.
                ContracteHistData.Clear() 'se goleste colectia cu date
                Select Case PeriodicitateGrafic
                    Case 0
                        ' Months are passed as two-digit strings "01" to "12", together with the
                        ' entry text and frmPVA.ListView1. Each bar holds the value NumaraInreg
                        ' returns for one month.
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))

                    Case 1 'bimestrial
                        ' Grouped cases add the results for consecutive months. For example, with
                        ' 4 for "01" and 6 for "02", the first bar gets 10.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))

                    Case 2 'trimestrial
                        ' Three consecutive months per bar, giving four bars.
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))

                    Case 3 'cuaternar
                        ' Four consecutive months per bar, giving three bars.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))

                    Case 4 'semestrial
                        ' Six months per bar, giving two bars. Like the other cases, it covers
                        ' each of the twelve months exactly once.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1)))
                End Select

                'culoarea axelor
                If objSetting.GetSetting("CuloareAxe") = "" Then
                    ' The axis colour defaults to black and is used for the scale's lines; the
                    ' scale's labels take a separate brush setting.
                    myAxeColor = Color.Black
                Else
                    myAxeColor = Color.FromArgb(objSetting.GetSetting("CuloareAxe"))
                End If

                'culoarea gradatiilor de pe scara
                If objSetting.GetSetting("CuloareGradatie") = "" Then
                    ' The label brush is a separate setting from the axis colour. Only the
                    ' SolidBrush from the other branch is disposed, never Brushes.Black.
                    DrawVerticalAxis(g, pb, myAxeColor, Brushes.Black) 'deseneaza scara verticala
                Else
                    myGBrush = New SolidBrush(Color.FromArgb(objSetting.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, pb, myAxeColor, myGBrush)
                    myGBrush.Dispose()
                End If

                'culoarea barelor
                If objSetting.GetSetting("CuloareBare") = "" Then
                    ' Bars default to red when no colour is stored.
                    Draw3DBars(pb, Color.Red)
                Else
                    Draw3DBars(pb, Color.FromArgb(objSetting.GetSetting("CuloareBare")))
                End If

                'culoarea numelui barelor (si procentul)
                If objSetting.GetSetting("CuloareInreg") = "" Then
                    ' This one brush covers both the bar names and the percentages, through the
                    ' single CuloareInreg setting.
                    WriteTheNames(pb, Brushes.Black)
                Else
                    myNBrush = New SolidBrush(Color.FromArgb(objSetting.GetSetting("CuloareInreg")))
                    WriteTheNames(pb, myNBrush)
                    myNBrush.Dispose()
                End If

                ' Whatever bmap holds becomes the box's Image. DrawToBitmap in the export and copy
                ' handlers then renders it together with BackColor.
                pb.Image = bmap
                g.Dispose()

                ' The box goes on page i, the page created in this iteration, and is recorded for
                ' the name lookup used when exporting.
                tc.TabPages(i).Controls.Add(pb)
                myPicBoxCollection.Add(pb)

            Else 'grafic Pie

                Me.Text = "Statistici - Pie"
                'culoarea de fundal
                If objSetting.GetSetting("PieGenFundal") = "" Then
                    pb.BackColor = Color.White
                Else
                    ' The pie background has its own setting, PieGenFundal, separate from the
                    ' histogram's CuloareFundal.
                    pb.BackColor = Color.FromArgb(objSetting.GetSetting("PieGenFundal"))
                End If

                ' ContractePie is refilled for each tab. Each slice gets its value, a colour and a
                ' label, and the slice colours are fixed per case rather than read from
                ' AppSettings.
                ContractePie.Clear() 'se goleste colectia
                Select Case PeriodicitateGrafic
                    Case 0
                        ' Months use the same "01" to "12" codes as the histogram. The grouped
                        ' cases below sum consecutive months exactly as the histogram cases do.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.HotPink, "Decembrie"))

                    Case 1 'Bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.RosyBrown, "Bimestrul VI"))

                    Case 2
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Black, "Trimestrul IV"))

                    Case 3
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Blue, "Cuaternarul III"))

                    Case 4
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("02", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("03", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("04", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("05", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("06", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("08", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("09", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("10", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("11", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1) + NumaraInreg("12", frmPVA.ListBox1.Items(i).ToString, frmPVA.ListView1), Color.Blue, "Semestrul II"))

                End Select

                ' Here the graphics is obtained only after the data is collected. DrawThePie takes
                ' no arguments, so ContractePie must already be filled at this point.
                g = GetGraphics(pb) 'se obtine referinta la obiectul graphic
                DrawThePie()
                pb.Image = bmap
                g.Dispose()
                tc.TabPages(i).Controls.Add(pb)
                myPicBoxCollection.Add(pb)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Dispose runs while the form is closing, so this instance is released rather than kept for
    ''' reuse.
    ''' </summary>
    Private Sub frmPVAStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'distngem formularul
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex raises SelectedIndexChanged when the index changes.
    ''' ToolStripComboBox2's first event is absorbed by bPrimaData, and ToolStripComboBox1's event
    ''' does the first drawing with index 0. Item 0 of ToolStripComboBox2 must be the histogram
    ''' entry and item 1 the pie entry to agree with bGraphType.
    ''' </summary>
    Private Sub frmPVAStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If

        ToolStripComboBox1.SelectedIndex = 0 'grafic lunar initial
    End Sub

    ''' <summary>
    ''' Asks for a file name and gets the image format for it through GetImageFormat. It then
    ''' renders the selected tab's picture box to a new bitmap and passes that to SalveazaGraficul.
    ''' Any exception in these steps is reported in a message box instead of propagating.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        ' FilterIndex counts from 1, so 1 preselects the BMP entry.
        SaveFileDialog1.FilterIndex = 1
        ' Restores the process's current directory after the dialog closes.
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim itm As Windows.Forms.Control
            Dim fm As Imaging.ImageFormat 'formatul fisierului

            Try
                fm = GetImageFormat(SaveFileDialog1.FileName)

                For Each itm In myPicBoxCollection
                    ' If the ListBox held the same text twice, the first matching box in the
                    ' collection is the one saved.
                    If itm.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap matches the client area, so for the 594 by 368 box made in
                        ' DeseneazaTaburile the saved image is 594 by 368 pixels.
                        Dim bmp As Bitmap = New Bitmap(CType(itm, PictureBox).ClientSize.Width, CType(itm, PictureBox).ClientSize.Height)
                        Try
                            CType(itm, PictureBox).DrawToBitmap(bmp, CType(itm, PictureBox).ClientRectangle)
                            SalveazaGraficul(bmp, SaveFileDialog1.FileName, fm)
                        Finally
                            ' Disposing in Finally releases the bitmap even when saving throws,
                            ' and the outer Catch then reports the error.
                            bmp.Dispose()
                        End Try
                        ' Stops after the first match, so at most one image is written per click.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Finds the selected tab's box by name and renders it to a bitmap, as the export handler does.
    ''' It hands the bitmap to CopiazaGraficul and then shows frmStatTip modally.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim fm As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        Dim itm As Windows.Forms.Control

        For Each itm In myPicBoxCollection
            If itm.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim bmp As Bitmap = New Bitmap(CType(itm, PictureBox).ClientSize.Width, CType(itm, PictureBox).ClientSize.Height)
                CType(itm, PictureBox).DrawToBitmap(bmp, CType(itm, PictureBox).ClientRectangle)
                CopiazaGraficul(bmp)
                ' The bitmap is disposed as soon as CopiazaGraficul returns.
                bmp.Dispose()
                Exit For
            End If
        Next

        ' Shown modally after the loop, whether or not a matching box was found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmOptiuni modally on the tab for the current chart type, then clears and redraws.
    ''' Because DeseneazaTaburile reads AppSettings afresh, the colours saved there take effect at
    ''' once.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            ' Indexes 2 and 3 must follow the tab order of frmOptiuni.
            frmOptiuni.TabControl1.SelectTab(2) 'pti. Statitici generale Histograme
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3) 'pentru statistici generale Pie
            frmOptiuni.ShowDialog()
        End If

        'redeseneaza graficele - sterge controlul cu tab-uri
        StergeTaburile(Me)

        'daca am ales alt tip de grafic se redeseneaza
        Dim sChoosed As String
        ' bGraphType is refreshed from ToolStripComboBox2's text. Any text other than the two
        ' listed leaves it unchanged.
        sChoosed = ToolStripComboBox2.Text
        Select Case sChoosed
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' SelectedIndex is passed as the periodicity code, so the combo's items must be ordered as
        ' groups of 1, 2, 3, 4 and 6 months. CByte throws OverflowException for an index of -1.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Skips the first change, which Load causes. On each later change it clears the tabs, sets
    ''' bGraphType from the chosen text and redraws with the current periodicity.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData Then
            bPrimaData = False
        Else
            'sterge tab-urile
            StergeTaburile(Me)

            'redeseneaza cu tab-uri noi
            Dim sChoosed As String
            sChoosed = ToolStripComboBox2.Text
            Select Case sChoosed
                Case "Histogramã"
                    bGraphType = True
                Case "Pie"
                    bGraphType = False
            End Select

            DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' Runs on every periodicity change, including the one Load triggers, so this handler does the
    ''' form's first drawing.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        'sterge tab-urile
        StergeTaburile(Me)
        'redeseneaza cu tab-uri noi
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as its parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes this form instance.
        Me.Close()
    End Sub
End Class
