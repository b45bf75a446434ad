Imports System.Drawing.Drawing2D
Public Class frmFInsStat
    ''' <summary>
    ''' Holds the picture boxes built by the latest call to DeseneazaTaburile, one per tab. The
    ''' export and copy handlers search it by control name to find the chart on the selected tab. It
    ''' is emptied at the start of each redraw, so it never mixes boxes from two different draws.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Starts True so that the first SelectedIndexChanged of ToolStripComboBox2, raised when the
    ''' Load handler sets its index, is ignored. It is cleared on that first event, and every later
    ''' change redraws.
    ''' </summary>
    Dim bPrimaData As Boolean = True
    ''' <summary>
    ''' Builds one tab page per item of frmFIns.ListBox1 and puts a freshly drawn chart in each, as
    ''' a histogram or a pie depending on bGraphType. PeriodicitateGrafic picks how the twelve
    ''' monthly counts are grouped: 0 monthly, 1 two-month, 2 three-month, 3 four-month, 4
    ''' six-month. Any other value adds nothing to the chart data after it is cleared.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)

        ' A new TabControl named "TabControl1" is added on every call. The handlers therefore call
        ' StergeTaburile first, and the export and copy lookups by that name rely on there being
        ' only the current one.
        Dim myTabControl As New TabControl()
        Dim myTabPage As TabPage
        Dim myPicBox As PictureBox
        Dim MyRegSet As AppSettings

        ' A new AppSettings object is created on every call, so each redraw reads the colour
        ' settings again, including any saved from the options dialog.
        MyRegSet = New AppSettings(AppSettings.Config.PrivateFile)

        ' Emptied before the new boxes are added, so that the name search in the export and copy
        ' handlers only sees this draw's charts.
        myPicBoxCollection.Clear()

        myTabControl.Name = "TabControl1"
        myTabControl.Size = New System.Drawing.Size(608, 400)
        myTabControl.Location = New System.Drawing.Point(12, 37)
        Controls.Add(myTabControl)
        Dim l As Integer

        ' An empty ListBox1 leaves the tab control with no pages. The item text is used as the tab
        ' name, the tab caption, the picture box name suffix and the chart title, which is what
        ' lets the handlers match a tab to its box.
        For l = 0 To frmFIns.ListBox1.Items.Count - 1

            myTabPage = New TabPage
            myTabPage.Name = "TabPage" & frmFIns.ListBox1.Items(l).ToString
            myTabPage.Text = frmFIns.ListBox1.Items(l).ToString
            myTabControl.TabPages.Add(myTabPage)

            ' The 594x368 box sits at (3,3) inside a page of the 608x400 tab control.
            myPicBox = New PictureBox
            myPicBox.Location = New System.Drawing.Point(3, 3)
            myPicBox.Size = New System.Drawing.Size(594, 368)
            myPicBox.Name = "PictureBox" & frmFIns.ListBox1.Items(l).ToString

            ' This test runs per item, but bGraphType does not change inside the loop, so every
            ' tab gets the same chart kind and the caption is set to the same text each pass.
            If bGraphType = True Then

                Me.Text = "Statistici - Histogramã"

                ' An empty setting means no colour was stored, so white is used. Otherwise the
                ' stored text is converted to an Integer and read as an ARGB value. The same
                ' empty-or-stored pattern is used for every colour setting below.
                If MyRegSet.GetSetting("CuloareFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else
                    myPicBox.BackColor = Color.FromArgb(MyRegSet.GetSetting("CuloareFundal"))
                End If

                ' The Graphics object is obtained before any drawing and released only after the
                ' box has taken the image.
                g = GetGraphics(myPicBox)
                'Desenare titlu:
                Dim AxisF As New Font("Arial", 16, FontStyle.Bold)
                ' With the 594-pixel box and a title measuring 120 pixels, the left edge comes out
                ' at (594 - 120) / 2 = 237. The title is drawn 10 pixels from the top.
                Dim PozitieTitlu As New Integer
                ' Left edge of the centred title: half the box width less half the title width.
                PozitieTitlu = CInt((myPicBox.Width - g.MeasureString(frmFIns.ListBox1.Items(l).ToString, AxisF).Width) / 2)

                If MyRegSet.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmFIns.ListBox1.Items(l).ToString, AxisF, System.Drawing.Brushes.Black, PozitieTitlu, 10)
                Else
                    Dim mTitluBrushObject As New SolidBrush(Color.FromArgb(MyRegSet.GetSetting("CuloareTitlu")))
                    g.DrawString(frmFIns.ListBox1.Items(l).ToString, AxisF, mTitluBrushObject, PozitieTitlu, 10)
                    ' Only the brush built from a setting is disposed. The shared system brush
                    ' Brushes.Black is left alone.
                    mTitluBrushObject.Dispose()
                End If
                AxisF.Dispose()

                ' The collection is shared, so it is cleared and refilled for each tab. The bar
                ' and label drawing calls below are passed no data of their own.
                ContracteHistData.Clear()

                ' Each bar value is a sum of NumaraInreg calls for this tab's item, one call per
                ' two-digit month code "01" to "12". For example, with PeriodicitateGrafic 1,
                ' counts of 5 for "03" and 7 for "04" give "Bimestrul II" a value of 12.
                Select Case PeriodicitateGrafic
                    ' Twelve bars, one per month, labelled with three-letter month names.
                    Case 0
                        'lunar
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))

                    ' Six bars, each the sum of two consecutive months.
                    Case 1
                        'Bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))

                    ' Four bars, each the sum of three consecutive months.
                    Case 2
                        'trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))

                    ' Three bars, each the sum of four consecutive months: 01-04, 05-08 and 09-12.
                    Case 3
                        '"Cuaternar", 
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))

                    ' Two bars, each the sum of six months: 01-06 and 07-12.
                    Case 4
                        '"Semestrial"
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1)))

                End Select

                ' The axis line colour and the scale-text brush are separate settings, each
                ' falling back to black on its own.
                Dim CuloareAxe As Color
                If MyRegSet.GetSetting("CuloareAxe") = "" Then
                    CuloareAxe = Color.Black
                Else
                    CuloareAxe = Color.FromArgb(MyRegSet.GetSetting("CuloareAxe"))
                End If

                If MyRegSet.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, myPicBox, CuloareAxe, Brushes.Black)
                Else
                    Dim mScaleBrushObject As New SolidBrush(Color.FromArgb(MyRegSet.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, myPicBox, CuloareAxe, mScaleBrushObject)
                    mScaleBrushObject.Dispose()
                End If

                ' Bars fall back to red when no colour is stored.
                If MyRegSet.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(myPicBox, Color.Red)
                Else
                    Draw3DBars(myPicBox, Color.FromArgb(MyRegSet.GetSetting("CuloareBare")))
                End If

                If MyRegSet.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(myPicBox, Brushes.Black)
                Else
                    Dim myBrushObject As New SolidBrush(Color.FromArgb(MyRegSet.GetSetting("CuloareInreg")))
                    WriteTheNames(myPicBox, myBrushObject)
                    myBrushObject.Dispose()
                End If

                ' The box takes the shared bmap right after this tab's drawing steps and before g
                ' is released, so the image is captured within the same loop pass.
                myPicBox.Image = bmap
                g.Dispose()

                ' TabPages(l) is the page added earlier in this pass. The tab control is new and
                ' pages are added in loop order, so the index matches l.
                myTabControl.TabPages(l).Controls.Add(myPicBox)
                ' Stored so the export and copy handlers can find this box by its "PictureBox"
                ' plus item-text name.
                myPicBoxCollection.Add(myPicBox)

            Else

                ' In the pie branch the background comes from the separate PieGenFundal setting,
                ' defaulting to white.
                Me.Text = "Statistici - Pie"

                'semestrial,lunar,bimestrial
                'trimestrial,cuaternar
                If MyRegSet.GetSetting("PieGenFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else
                    myPicBox.BackColor = Color.FromArgb(MyRegSet.GetSetting("PieGenFundal"))
                End If


                ' Refilled per tab like the histogram data. DrawThePie is called with no
                ' arguments, so this shared collection carries the slices.
                ContractePie.Clear()
                ' Slices use the same month groupings as the histogram: 12, 6, 4, 3 or 2 slices.
                ' Each slice has a fixed colour and a full period name.
                Select Case PeriodicitateGrafic
                    Case 0
                        'lunar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.HotPink, "Decembrie"))

                    Case 1
                        'Bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.RosyBrown, "Bimestrul VI"))

                    Case 2
                        'trimestrial
                        With ContractePie
                            .Add(New PieGraphData(NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Cyan, "Trimestrul I"))
                            .Add(New PieGraphData(NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Magenta, "Trimestrul II"))
                            .Add(New PieGraphData(NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Yellow, "Trimestrul III"))
                            .Add(New PieGraphData(NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Black, "Trimestrul IV"))
                        End With

                    Case 3
                        '"Cuaternar", 
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Blue, "Cuaternarul III"))


                    Case 4
                        '"Semestrial"
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("02", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("03", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("04", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("05", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("06", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("08", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("09", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("10", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("11", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1) + NumaraInreg("12", frmFIns.ListBox1.Items(l).ToString, frmFIns.ListView1), Color.Blue, "Semestrul II"))

                End Select

                ' Here the data is filled before the Graphics object is obtained, unlike the
                ' histogram branch. The drawing itself still happens only after both are ready.
                g = GetGraphics(myPicBox)

                DrawThePie()

                ' As in the histogram branch, the shared bmap is assigned before g is disposed.
                myPicBox.Image = bmap
                g.Dispose()

                myTabControl.TabPages(l).Controls.Add(myPicBox)
                myPicBoxCollection.Add(myPicBox)
            End If


        Next l

    End Sub

    ''' <summary>
    ''' The form disposes itself on closing. If it is reached through its default instance, the next
    ''' use builds a new form, and Load and bPrimaData start over.
    ''' </summary>
    Private Sub frmFInsStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Setting ToolStripComboBox2 to match bGraphType raises its change event, which bPrimaData
    ''' swallows. Setting ToolStripComboBox1 to 0 then triggers the single initial draw, with
    ''' monthly grouping.
    ''' </summary>
    Private Sub frmFInsStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Saves the chart on the selected tab to a file chosen by the user.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'export:
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath

        ' Seven image types are offered. BMP is preselected through FilterIndex 1.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim myPicBoxControl As Control

                ' The format is derived from the chosen file name, not from the filter the user
                ' picked.
                Dim format As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)

                For Each myPicBoxControl In myPicBoxCollection

                    ' The tab caption and the box name both come from the same list item, so this
                    ' rebuilds the box name from the selected tab. If two items share a text, the
                    ' first box in the collection wins because of Exit For.
                    If myPicBoxControl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' DrawToBitmap renders the control as shown, so the box's BackColor is
                        ' captured along with its image. The Using block releases the bitmap once
                        ' it is saved.
                        Using mybmps As Bitmap = New Bitmap(CType(myPicBoxControl, PictureBox).ClientSize.Width, CType(myPicBoxControl, PictureBox).ClientSize.Height)
                            CType(myPicBoxControl, PictureBox).DrawToBitmap(mybmps, CType(myPicBoxControl, PictureBox).ClientRectangle)
                            SalveazaGraficul(mybmps, SaveFileDialog1.FileName, format)
                        End Using
                        Exit For
                    End If

                Next

            Catch exc As Exception
                ' Any failure in the lookup, the rendering or the save ends here. This includes a
                ' missing selected tab when the list had no items.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & exc.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Copies the chart on the selected tab through CopiazaGraficul, then shows frmStatTip as a
    ''' modal dialog.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim format As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)

        For Each myPicBoxControl As Control In myPicBoxCollection
            ' The same name match as in export selects the selected tab's picture box.
            If myPicBoxControl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim mybmps As Bitmap = New Bitmap(CType(myPicBoxControl, PictureBox).ClientSize.Width, CType(myPicBoxControl, PictureBox).ClientSize.Height)
                CType(myPicBoxControl, PictureBox).DrawToBitmap(mybmps, CType(myPicBoxControl, PictureBox).ClientRectangle)
                CopiazaGraficul(mybmps)
                ' The bitmap is disposed as soon as CopiazaGraficul returns, so that call has to
                ' be finished with it by then.
                mybmps.Dispose()
                Exit For
            End If
        Next

        ' Shown whether or not a matching box was found.
        frmStatTip.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the options dialog on the page for the current chart kind: page index 2 for the
    ''' histogram, 3 for the pie. It then rebuilds all tabs so that any colours saved there are
    ''' drawn.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' The old tab control is removed before DeseneazaTaburile adds a new one with the same
        ' name.
        StergeTaburile(Me)

        ' The chart kind is taken again from the combo text. Text other than "Histogramã" or "Pie"
        ' leaves bGraphType unchanged.
        With ToolStripComboBox2
            Select Case .Text
                Case "Histogramã"
                    Grafice.bGraphType = True
                Case "Pie"
                    Grafice.bGraphType = False
            End Select
        End With

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Switches between histogram and pie and redraws every tab with the current grouping.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged

        ' Skips only the change raised by the Load handler, so the form draws once at startup.
        If bPrimaData = True Then
            bPrimaData = False
            Exit Sub
        End If

        StergeTaburile(Me)

        With ToolStripComboBox2
            Select Case .Text
                Case "Histogramã"
                    Grafice.bGraphType = True
                Case "Pie"
                    Grafice.bGraphType = False
            End Select
        End With

        ' ToolStripComboBox1's index is passed straight through as the grouping code 0 to 4.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Changing the grouping clears the existing tabs and redraws all of them with the chart kind
    ''' left unchanged.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged

        StergeTaburile(Me)

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        ' Opens the help file set on HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
