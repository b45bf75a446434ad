''' <summary>
''' Shows, for every entry in frmRegCom's ListBox1, a chart on its own tab of how many records in
''' frmRegCom.ListView1 fall in each month or group of months. DeseneazaTaburile builds a fresh
''' TabControl with one PictureBox per tab. For each tab it fills the shared ContracteHistData or
''' ContractePie list from GeneralProc.NumaraInreg counts. It then draws a histogram or a pie,
''' chosen by the shared bGraphType flag, with colours read from the private settings file. The two
''' toolbar combo boxes pick the chart type and the grouping period, and each change calls
''' StergeTaburile and then DeseneazaTaburile, so the charts are rebuilt from scratch. Export and
''' copy find the selected tab's picture box by a name built from the tab text and capture it into a
''' new bitmap.
''' </summary>
Public Class frmRegComStat
    ''' <summary>
    ''' Holds every PictureBox made by the last DeseneazaTaburile call, in tab order. Export and
    ''' copy search it by name, so it is cleared at the start of each rebuild and cannot match
    ''' picture boxes from an earlier build.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Starts True so that the first SelectedIndexChanged of ToolStripComboBox2 is ignored;
    ''' frmRegComStat_Load raises that event when it sets the index. The field is set False on that
    ''' first event and is never set True again.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic is ToolStripComboBox1's index. 0 gives twelve monthly values, 1 gives
    ''' six two-month sums, 2 gives four three-month sums, 3 gives three four-month sums and 4 gives
    ''' two six-month sums. Any other value leaves the data list empty. The whole chart set is
    ''' recomputed on every call.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim TabControl As New TabControl
        Dim PictureBox As PictureBox
        Dim newpage As TabPage
        ' Opened once per rebuild, and every colour below is read from it at draw time, so
        ' settings changed elsewhere appear only on the next rebuild.
        Dim myGrafSettings As New AppSettings(AppSettings.Config.PrivateFile)

        myPicBoxCollection.Clear()

        ' The fixed name TabControl1 is how the export and copy handlers later look the control up
        ' in Me.Controls. A new TabControl is created and added on each call, and every caller in
        ' this form calls StergeTaburile(Me) first.
        TabControl.Name = "TabControl1"
        TabControl.Size = New Size(608, 400)
        TabControl.Location = New Point(12, 37)
        Me.Controls.Add(TabControl)
        ' Makes one tab and one picture box per ListBox1 item. An empty list gives an empty
        ' TabControl and an empty collection, so export and copy then find nothing to capture.
        For index As Integer = 0 To frmRegCom.ListBox1.Items.Count - 1 Step 1
            newpage = New TabPage
            newpage.Name = "TabPage" & frmRegCom.ListBox1.Items(index).ToString
            newpage.Text = frmRegCom.ListBox1.Items(index).ToString
            TabControl.TabPages.Add(newpage)

            PictureBox = New PictureBox
            PictureBox.Location = New Point(3, 3)
            PictureBox.Size = New Size(594, 368)
            ' The name joins the fixed prefix to the item text. The export and copy handlers look
            ' it up by comparing it with "PictureBox" plus the selected tab's text. If two items
            ' have the same text, the first picture box in the collection with that name is the
            ' one captured.
            PictureBox.Name = "PictureBox" & frmRegCom.ListBox1.Items(index).ToString

            ' bGraphType is shared with the rest of the program: True draws a histogram and False
            ' a pie. The window caption is set again on each tab pass, always to the same text.
            If bGraphType Then
                Me.Text = "Statistici - Histogramã"

                ' An empty setting means the default colour. Otherwise the stored string is read
                ' as an integer ARGB value, so CInt throws on text that is not a number, and
                ' nothing here catches it.
                If myGrafSettings.GetSetting("CuloareFundal") = "" Then
                    PictureBox.BackColor = Color.White
                Else
                    PictureBox.BackColor = Color.FromArgb(CInt(myGrafSettings.GetSetting("CuloareFundal")))
                End If

                ' g is a shared field, set here for this picture box; the title and the vertical
                ' axis are drawn through it.
                g = GetGraphics(PictureBox)
                ' Worked example for the centring below: with the 594-pixel-wide box and a title
                ' measuring 200 pixels, x = (594 - 200) / 2 = 197. The title's top is fixed at y =
                ' 10.
                Dim myFont As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim x As Integer = CInt((PictureBox.Width - g.MeasureString(frmRegCom.ListBox1.Items(index).ToString, myFont).Width) / 2)
                ' A SolidBrush made from a setting is disposed right after use, while
                ' Brushes.Black is a shared system brush and is left alone.
                If myGrafSettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRegCom.ListBox1.Items(index).ToString, myFont, Brushes.Black, x, 10)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(myGrafSettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmRegCom.ListBox1.Items(index).ToString, myFont, myBrush, x, 10)
                    myBrush.Dispose()
                End If
                myFont.Dispose()
                ' ContracteHistData is shared and reused for every tab, so it is emptied before
                ' this tab's values are added.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    Case Is = 0
                        ' Each call counts the ListView1 records for one two-digit month code and
                        ' this tab's item, and the twelve bars keep calendar order.
                        ContracteHistData.Add(New HistGraphData("Ian", GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                    Case Is = 1
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                    Case Is = 2
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                    Case Is = 3
                        ' Four-month groups split the year into three bars: 01-04, 05-08 and
                        ' 09-12.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                    Case Is = 4
                        ' Two six-month bars, 01-06 and 07-12, whose sum equals the sum of the
                        ' twelve monthly counts of case 0.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                    GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1)))
                End Select

                ' The axis colour falls back to black. The tick label brush, the bar colour and
                ' the label brush below each fall back separately, to black, red and black.
                Dim AxeColor As Color
                If myGrafSettings.GetSetting("CuloareAxe") = "" Then
                    AxeColor = Color.Black
                Else
                    AxeColor = Color.FromArgb(CInt(myGrafSettings.GetSetting("CuloareAxe")))
                End If

                If myGrafSettings.GetSetting("CuloareGradatie") = "" Then
                    ' The axis, the bars and the labels are drawn in that order, all after the
                    ' data list for this tab is complete.
                    DrawVerticalAxis(g, PictureBox, AxeColor, Brushes.Black)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(myGrafSettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, PictureBox, AxeColor, myBrush)
                    myBrush.Dispose()
                End If

                If myGrafSettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(PictureBox, Color.Red)
                Else
                    Draw3DBars(PictureBox, Color.FromArgb(CInt(myGrafSettings.GetSetting("CuloareBare"))))
                End If

                If myGrafSettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(PictureBox, Brushes.Black)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(myGrafSettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(PictureBox, myBrush)
                    myBrush.Dispose()
                End If

                ' The picture box shows bmap, the shared bitmap as it stands after the drawing
                ' above. g is released only after that assignment, and the bitmap is kept because
                ' the picture box displays it.
                PictureBox.Image = bmap
                g.Dispose()

                ' TabPages(index) is the page added earlier in this same pass, since pages are
                ' appended in ListBox1 order.
                TabControl.TabPages(index).Controls.Add(PictureBox)
                ' Adding with no key, before or after argument appends the picture box to the end
                ' of the collection.
                myPicBoxCollection.Add(PictureBox, Nothing, Nothing, Nothing)
            Else
                ' Pie mode draws no title text. Only the background colour comes from the
                ' settings, and the slice colours are fixed per period below.
                Me.Text = "Statistici - Pie"

                If myGrafSettings.GetSetting("PieGenFundal") = "" Then
                    PictureBox.BackColor = Color.White
                Else
                    PictureBox.BackColor = Color.FromArgb(CInt(myGrafSettings.GetSetting("PieGenFundal")))
                End If


                ' ContractePie is shared like ContracteHistData and is emptied for each tab. Each
                ' entry holds a count, a fixed colour and a full period name.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case Is = 0
                        ' Month slices use the same NumaraInreg counts as the monthly histogram,
                        ' paired with twelve distinct colours.
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), Color.HotPink, "Decembrie"))
                    Case Is = 1
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.RosyBrown, "Bimestrul VI"))
                    Case Is = 2
                        ' The period groupings mirror the histogram cases, so for the same data a
                        ' pie slice and the matching bar carry the same value.
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Black, "Trimestrul IV"))
                    Case Is = 3
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Blue, "Cuaternarul III"))
                    Case Is = 4
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("01", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("02", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("03", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("04", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("05", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("06", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(GeneralProc.NumaraInreg("07", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("08", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("09", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("10", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("11", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1) + _
                                GeneralProc.NumaraInreg("12", frmRegCom.ListBox1.Items(index).ToString, frmRegCom.ListView1), _
                                System.Drawing.Color.Blue, "Semestrul II"))
                End Select

                ' DrawThePie receives no arguments; g and ContractePie are both set up for this
                ' tab before it runs.
                g = GetGraphics(PictureBox)
                
                DrawThePie()

                ' As in the histogram branch, the image is assigned before g is disposed.
                PictureBox.Image = bmap
                g.Dispose()

                TabControl.TabPages(index).Controls.Add(PictureBox)
                myPicBoxCollection.Add(PictureBox, Nothing, Nothing, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disposing on close releases the form and the controls it holds, including the tab control
    ''' and picture boxes built by DeseneazaTaburile.
    ''' </summary>
    Private Sub frmRegComStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Index 0 of ToolStripComboBox2 is the histogram and index 1 the pie, matching the texts
    ''' tested in its change handler; the change raised here is the one bPrimaData swallows. Setting
    ''' ToolStripComboBox1 to index 0 selects monthly grouping, and when this changes the index, its
    ''' handler draws the first set of charts.
    ''' </summary>
    Private Sub frmRegComStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The dialog always opens on the application folder with the name grafic and the BMP
        ' filter selected. RestoreDirectory puts the process's current directory back after the
        ' dialog closes.
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim myActiveCtrl As Control
            Dim ImageFormat As System.Drawing.Imaging.ImageFormat
            Try
                ' The image format is chosen from the file name the user picked. Any exception
                ' from here through the save, including a failed write, is shown in the message
                ' box rather than passed on.
                ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                ' Only the selected tab's picture box is exported. If the collection is empty, the
                ' loop does nothing and neither a file nor a message results.
                For Each myActiveCtrl In myPicBoxCollection
                    If myActiveCtrl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' DrawToBitmap renders the control as it appears, background colour
                        ' included, into a bitmap the size of its client area. Using disposes that
                        ' copy once SalveazaGraficul returns.
                        Using bmap As New Bitmap(CType(myActiveCtrl, PictureBox).ClientSize.Width, CType(myActiveCtrl, PictureBox).ClientSize.Height)
                            CType(myActiveCtrl, PictureBox).DrawToBitmap(bmap, CType(myActiveCtrl, PictureBox).ClientRectangle)
                            SalveazaGraficul(bmap, SaveFileDialog1.FileName, ImageFormat)
                        End Using
                        ' Stops at the first name match, so at most one file is written.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myActiveCtrl As Control
        Dim ImageFormat As System.Drawing.Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        For Each myActiveCtrl In myPicBoxCollection
            ' Uses the same lookup as the export handler: the captured picture box is the one
            ' named after the selected tab's text.
            If myActiveCtrl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                ' The temporary bitmap is disposed as soon as CopiazaGraficul returns.
                Dim bmap As New Bitmap(CType(myActiveCtrl, PictureBox).ClientSize.Width, CType(myActiveCtrl, PictureBox).ClientSize.Height)
                CType(myActiveCtrl, PictureBox).DrawToBitmap(bmap, CType(myActiveCtrl, PictureBox).ClientRectangle)
                CopiazaGraficul(bmap)
                bmap.Dispose()
                Exit For
            End If
        Next
        ' frmStatTip is shown modally after the loop, whether or not a picture box matched.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on tab index 2 for histograms and 3 for pies. After it closes, the
    ''' charts are rebuilt, because the colours are read from the settings only while drawing.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' Rebuilding re-reads both combo boxes. bGraphType is set from the chart-type text, which
        ' must match an item exactly; any other text leaves it unchanged.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Skips the event raised by frmRegComStat_Load, because ToolStripComboBox1's change in the
        ' same Load draws the charts; later changes rebuild them here.
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If
        ' The old tabs are removed before new ones are drawn, since DeseneazaTaburile adds a fresh
        ' TabControl under the same name.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        ' SelectedIndex becomes the periodicity byte. CByte throws on -1, which is the index when
        ' nothing is selected.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named in HelpProvider1.HelpNamespace, with this form as the parent.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
