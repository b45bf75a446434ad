''' <summary>
''' Shows statistics charts, one tab per entry in frmCEV.ListBox1, each tab holding a picture box
''' with a histogram or a pie of record counts taken from frmCEV.ListView1. Counts are grouped by
''' month or by two-, three-, four- or six-month periods. The shared bGraphType flag picks the chart
''' kind and ToolStripComboBox1's index picks the grouping. Every change calls StergeTaburile(Me)
''' and then DeseneazaTaburile, which fills the shared ContracteHistData or ContractePie lists,
''' draws through the shared Graphics g, and takes the finished picture from bmap. The picture boxes
''' are kept in a collection so the export and copy buttons can find the one whose name matches the
''' selected tab.
''' </summary>
Public Class frmCEVStat
    ''' <summary>
    ''' Holds every picture box built by the last DeseneazaTaburile call. The export and copy
    ''' buttons search it by name to find the chart on the selected tab.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' True until the first ToolStripComboBox2 change event, which Load raises by setting the
    ''' combo's index, has been swallowed, so that event does not trigger a redraw.
    ''' </summary>
    Private bPrimaData As Boolean = True

#Region " Form routines "

    ''' <summary>
    ''' PeriodicitateGrafic runs from 0 to 4 and gives 12, 6, 4, 3 or 2 bars or slices per tab. For
    ''' example, with index 2 and counts of 3, 1 and 4 for January to March, "Trimestrul I" gets 8.
    ''' Any other value adds no data and leaves the chart empty.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        ' Each call adds a new control named TabControl1, and the export and copy buttons look it
        ' up by that name through Me.Controls. Every caller runs StergeTaburile(Me) before calling
        ' this.
        Dim TabControl1 As New TabControl
        Dim i As Integer
        ' Reads the colour settings from the private config file. For each colour setting, an
        ' empty string means it is unset and a built-in default is used.
        Dim MySettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Clearing keeps the collection in step with the tabs about to be built, so picture boxes
        ' from an earlier build cannot match the new tab names.
        myPicBoxCollection.Clear()

        With TabControl1
            .Name = "TabControl1"
            .Size = New Size(608, 400)
            .Location = New Point(12, 37)
        End With
        Me.Controls.Add(TabControl1)
        ' One tab per list item. An empty list builds no tabs and draws nothing.
        For i = 0 To frmCEV.ListBox1.Items.Count - 1
            Dim MyTabPage As New TabPage
            Dim Culoare As SolidBrush
            Dim mypicbox As New PictureBox
            ' Set TabPage1's properties.
            With MyTabPage
                ' The tab text and the picture box name come from the same item string. The export
                ' and copy buttons rely on "PictureBox" plus the selected tab's text matching the
                ' name of the picture box on that tab.
                .Name = "TabPage" & frmCEV.ListBox1.Items(i).ToString
                .Text = frmCEV.ListBox1.Items(i).ToString
                ' Adds MyTabPage to TabControl1 on page one.
                TabControl1.TabPages.Add(MyTabPage)
            End With
            'Set the PictureBox Properties.
            With mypicbox
                .Location = New Point(3, 3)
                ' The size is fixed. The title centring below uses this width, and the axis, bar
                ' and name helpers are handed the box itself.
                .Size = New Size(594, 368)
                .Name = "PictureBox" & frmCEV.ListBox1.Items(i).ToString
            End With
            ' bGraphType is shared state. True draws a histogram and False draws a pie.
            If bGraphType Then
                Me.Text = "Statistici - Histogramã"
                'Set the Back-Color of the PictureBox
                If MySettings.GetSetting("CuloareFundal") = "" Then
                    mypicbox.BackColor = Color.White
                Else
                    ' A non-empty setting is converted to an integer ARGB value and passed to
                    ' Color.FromArgb.
                    mypicbox.BackColor = Color.FromArgb(MySettings.GetSetting("CuloareFundal"))
                End If

                'Get the Graphics.
                g = GetGraphics(mypicbox)

                'Write the main graph title.
                Dim FontObject As New System.Drawing.Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim width As Integer = CInt((mypicbox.Width - g.MeasureString(frmCEV.ListBox1.Items(i).ToString, FontObject).Width) / 2)
                ' For example, with the 594-pixel box and a title measuring 120 pixels, the title
                ' starts at x = (594 - 120) / 2 = 237 and at y = 10.
                If MySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmCEV.ListBox1.Items(i).ToString, FontObject, Brushes.Black, width, 10)
                Else
                    Culoare = New SolidBrush(Color.FromArgb(MySettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmCEV.ListBox1.Items(i).ToString, FontObject, Culoare, width, 10)
                    ' A brush made from a setting is disposed right after use, but the built-in
                    ' Brushes.Black is never disposed.
                    Culoare.Dispose()
                End If
                FontObject.Dispose()

                ' The shared list is cleared for each tab so the bars of the previous item do not
                ' carry over. The axis, bar and name helpers below draw from it.
                ContracteHistData.Clear()
                ' Each period's value is the sum of NumaraInreg calls for its months. Each call
                ' passes the month as a two-digit string ("01" to "12"), the list item's text and
                ' frmCEV.ListView1.
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                    Case 1 ' Bimestrial
                        ' Two months per bar. For example, counts of 5 in January and 2 in
                        ' February make "Bimestrul I" 7.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                    Case 2 'Trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                    ' Three groups of four months each: January to April, May to August and
                    ' September to December.
                    Case 3 'Cuaternar
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                    Case 4 'Semestrial
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1)))
                End Select
                ' The axis line colour comes from CuloareAxe, while the gradation labels use a
                ' separate brush from CuloareGradatie.
                Dim PaintColor As Color
                If MySettings.GetSetting("CuloareAxe") = "" Then
                    PaintColor = Color.Black
                Else
                    PaintColor = Color.FromArgb(MySettings.GetSetting("CuloareAxe"))
                End If
                If MySettings.GetSetting("CuloareGradatie") = "" Then
                    ' Drawing runs as axis, then bars, then names, so where they overlap a later
                    ' step paints over an earlier one.
                    DrawVerticalAxis(g, mypicbox, PaintColor, Brushes.Black)
                Else
                    Culoare = New SolidBrush(Color.FromArgb(MySettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, mypicbox, PaintColor, Culoare)
                    Culoare.Dispose()
                End If

                'Draw the vertical graph.
                If MySettings.GetSetting("CuloareBare") = "" Then
                    ' Bars default to red when CuloareBare is unset.
                    Draw3DBars(mypicbox, Color.Red)
                Else
                    Draw3DBars(mypicbox, Color.FromArgb(MySettings.GetSetting("CuloareBare")))
                End If

                'Draw the names on the horizontal axis.
                If MySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(mypicbox, Brushes.Black)
                Else
                    Culoare = New SolidBrush(Color.FromArgb(MySettings.GetSetting("CuloareInreg")))
                    WriteTheNames(mypicbox, Culoare)
                    Culoare.Dispose()
                End If

                'Set the picture and dispose the Graphics variable.
                mypicbox.Image = bmap
                ' g is disposed only after the shared bmap has been assigned as the box image.
                g.Dispose()
                'Add the picturebox to the tabpage.
                TabControl1.TabPages.Item(i).Controls.Add(mypicbox)

                ' Adding the box here is what lets the export and copy buttons find it later.
                myPicBoxCollection.Add(mypicbox)
            Else
                ' The pie branch draws no title. Its background comes from the PieGenFundal
                ' setting rather than CuloareFundal.
                Me.Text = "Statistici - Pie"
                If MySettings.GetSetting("PieGenFundal") = "" Then
                    mypicbox.BackColor = Color.White
                Else
                    mypicbox.BackColor = Color.FromArgb(MySettings.GetSetting("PieGenFundal"))
                End If
                ' Each slice gets its count, a fixed colour and a label. Slice colours are
                ' hard-coded per period and are not read from the settings.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.HotPink, "Decembrie"))
                    Case 1 'Bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'Trimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3 'Cuaternar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4 'Semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("02", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("03", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("04", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("05", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("06", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("08", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("09", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("10", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("11", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1) + NumaraInreg("12", frmCEV.ListBox1.Items(i).ToString, frmCEV.ListView1), Color.Blue, "Semestrul II"))
                End Select
                ' g is fetched only after ContractePie is filled. DrawThePie takes no arguments,
                ' so it works from the shared g and ContractePie.
                g = GetGraphics(mypicbox)
                DrawThePie()
                mypicbox.Image = bmap
                ' The box keeps bmap as its image after g is disposed.
                g.Dispose()
                TabControl1.TabPages.Item(i).Controls.Add(mypicbox)

                myPicBoxCollection.Add(mypicbox)
            End If
        Next
    End Sub

    Private Sub frmCEVStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing the form also disposes the tab control, tab pages and picture boxes it
        ' contains.
        Me.Dispose()
    End Sub

    Private Sub frmCEVStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Index 0 of ToolStripComboBox2 is the histogram and index 1 is the pie, matching the
        ' current bGraphType. This first change event is the one that bPrimaData skips.
        If bGraphType Then
            Me.ToolStripComboBox2.SelectedIndex = 0
        Else
            Me.ToolStripComboBox2.SelectedIndex = 1
        End If
        ' Setting the grouping combo to monthly fires its change handler, which builds the tabs
        ' when the index actually changes.
        Me.ToolStripComboBox1.SelectedIndex = 0
    End Sub

#End Region

#Region " Buttons and Menu controls "

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The dialog proposes "grafic" in the application folder. Filter index 1 preselects BMP,
        ' and RestoreDirectory puts the working directory back after the dialog closes.
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim bExportType As Imaging.ImageFormat
                Dim Pic As Control
                ' The image format is taken from the chosen file name, not from the filter index.
                bExportType = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
                For Each Pic In myPicBoxCollection
                    ' Only the picture box whose name is "PictureBox" plus the selected tab's text
                    ' is exported. If several items share the same text, the first match in the
                    ' collection wins.
                    If Pic.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        'Just for fun, draw the picturebox graphic into a Bitmap and save it.
                        Dim objBmp As Bitmap
                        ' The bitmap matches the box's client size. DrawToBitmap renders the
                        ' background colour together with the chart image.
                        objBmp = New Bitmap(CType(Pic, PictureBox).ClientSize.Width, CType(Pic, PictureBox).ClientSize.Height)
                        CType(Pic, PictureBox).DrawToBitmap(objBmp, CType(Pic, PictureBox).ClientRectangle)
                        ' Finally releases the bitmap even when saving fails. The exception then
                        ' reaches the outer Catch, which reports it in a message box.
                        Try
                            SalveazaGraficul(objBmp, SaveFileDialog1.FileName, bExportType)
                        Finally
                            objBmp.Dispose()
                        End Try
                        ' Stops at the first match, so at most one chart is exported per click.
                        Exit For
                    End If
                Next

            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim bExportType As Imaging.ImageFormat
        Dim Pic As Control
        bExportType = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
        For Each Pic In myPicBoxCollection
            ' Matches the picture box on the selected tab by name, in the same way as the export
            ' button.
            If Pic.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                'Draw the picturebox graphic into a Bitmap and copy it to the clipboard.
                Dim objBmp As Bitmap
                objBmp = New Bitmap(CType(Pic, PictureBox).ClientSize.Width, CType(Pic, PictureBox).ClientSize.Height)
                CType(Pic, PictureBox).DrawToBitmap(objBmp, CType(Pic, PictureBox).ClientRectangle)
                ' The bitmap is disposed after CopiazaGraficul returns.
                CopiazaGraficul(objBmp)
                objBmp.Dispose()
                Exit For
            End If
        Next
        ' frmStatTip is shown after the loop whether or not a matching picture box was found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on tab 2 for histogram settings or tab 3 for pie settings. The tabs
    ''' are then rebuilt whatever the dialog returned, so changed colours show at once.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' The tabs are rebuilt from the combo boxes rather than from bGraphType alone. Combo text
        ' other than "Histogramã" or "Pie" leaves bGraphType unchanged.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(Me.ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' The first event, raised from Load, is skipped because the grouping combo's change in
        ' Load does the first build.
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If
        ' Switching chart kind rebuilds every tab with the current grouping index.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(Me.ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' Any grouping change rebuilds every tab. The selected index becomes PeriodicitateGrafic.
        StergeTaburile(Me)
        DeseneazaTaburile(Me.ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

#End Region

End Class
