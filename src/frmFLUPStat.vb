''' <summary>
''' Builds a statistics window with one tab per item in frmFLUP.ListBox1, each tab holding a
''' PictureBox charted as a histogram or a pie depending on the shared flag bGraphType.
''' DeseneazaTaburile does all the building. For each item it groups the values NumaraInreg returns
''' for the twelve month codes by the periodicity chosen in ToolStripComboBox1, fills the shared
''' list ContracteHistData or ContractePie, and draws with colours read from the private settings
''' file. Every rebuild is StergeTaburile(Me) followed by DeseneazaTaburile, started by the two
''' combo boxes or the options button. The export and copy buttons find the chart on the selected
''' tab through myPicBoxCollection, by matching the PictureBox name to the tab text.
''' </summary>
Public Class frmFLUPStat
    ''' <summary>
    ''' Holds each PictureBox made by the last DeseneazaTaburile run, so the export and copy buttons
    ''' can reach the one on the selected tab; it is cleared at the start of every run, so it never
    ''' keeps boxes from an earlier build.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until the first SelectedIndexChanged of ToolStripComboBox2 has been swallowed;
    ''' Load sets that combo before ToolStripComboBox1, so handling that first change would build
    ''' the tabs before a periodicity is chosen and then build them again when ToolStripComboBox1 is
    ''' set.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' Takes the periodicity index 0 to 4 (monthly, then two-, three-, four- and six-month groups)
    ''' and adds a brand new TabControl to the form, so callers run StergeTaburile(Me) first. A
    ''' value above 4 matches no Case in either branch, so every tab then gets an empty data list.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        'se deseneaza un tabcontrol cu atatea tabpaginiile cat e nevoie
        Dim myTabControl As New TabControl
        ' Colour settings are read once per tab from the private settings file; an empty string
        ' for a key always means the built-in default colour is used instead.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
        Dim I As Integer
        Dim myPicBox As PictureBox
        Dim myTab As TabPage
        Dim myAxeColor As Color
        Dim FontDrawing As Font
        Dim BrushDrawing As SolidBrush
        Dim BrushDrawing2 As SolidBrush
        Dim BrushDrawing3 As SolidBrush
        Dim DrawingPosition As Integer


        ' Cleared before the loop so the export and copy lookups only see this build's boxes,
        ' whose names match the tabs being created now.
        myPicBoxCollection.Clear()


        ' The name TabControl1 is the key Me.Controls.Item uses in the export and copy handlers to
        ' reach the selected tab.
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New Size(608, 400)
        myTabControl.Location = New Point(12, 37)

        Me.Controls.Add(myTabControl)

        For I = 0 To frmFLUP.ListBox1.Items.Count - 1

            'creem un TabPage
            myTab = New TabPage

            ' Tab name, tab Text and PictureBox name all embed the same item text; export matches
            ' "PictureBox" plus SelectedTab.Text against these names, so two items with identical
            ' text give two boxes with the same name and the first one in the collection wins for
            ' both tabs.
            myTab.Name = "TabPage" & frmFLUP.ListBox1.Items.Item(I).ToString
            myTab.Text = frmFLUP.ListBox1.Items.Item(I).ToString
            myTabControl.TabPages.Add(myTab)

            'si ii punem in el un picture box in care desenam grafic
            myPicBox = New PictureBox
            myPicBox.Location = New Point(3, 3)
            myPicBox.Size = New Size(594, 368)
            myPicBox.Name = "PictureBox" & frmFLUP.ListBox1.Items.Item(I).ToString

            ' One flag chooses the chart kind for every tab of this build; the combo and options
            ' handlers set it before calling, and Load only reads it.
            If bGraphType = True Then
                'GRAFIC GLOBAL
                Me.Text = "Statistici - Histogramã"

                ' Settings hold colours as text; Color.FromArgb receives that text converted to
                ' the Integer ARGB value it takes, so a stored value that is not a number raises a
                ' conversion error.
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else
                    myPicBox.BackColor = Color.FromArgb(mySettings.GetSetting("CuloareFundal"))
                End If

                g = GetGraphics(myPicBox)
                ' Example of the centring: a title measuring 200 px in the 594 px box starts at x
                ' = (594 - 200) / 2 = 197, drawn 10 px below the top.
                FontDrawing = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                DrawingPosition = CInt((myPicBox.Width - g.MeasureString(frmFLUP.ListBox1.Items.Item(I).ToString, FontDrawing).Width) / 2)
                ' An empty CuloareTitlu keeps black text; otherwise a temporary brush in the
                ' stored colour is made and disposed right after the single DrawString.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmFLUP.ListBox1.Items.Item(I).ToString, FontDrawing, Brushes.Black, DrawingPosition, 10)
                Else
                    BrushDrawing = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmFLUP.ListBox1.Items.Item(I).ToString, FontDrawing, BrushDrawing, DrawingPosition, 10)
                    BrushDrawing.Dispose()
                End If
                FontDrawing.Dispose()

                ' The list is shared rather than passed to the drawing calls below, so it is
                ' cleared and refilled for each tab before they run; without Clear, entries from
                ' the previous tab would remain in it.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                    Case 1 'bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                    Case 2 'trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                    ' Case 3 splits the year into three four-month groups: 01-04, 05-08 and 09-12.
                    Case 3 'cuaternar
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                    Case 4 'semestrial
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1)))
                End Select

                ' Axis colour defaults to black; the brush passed alongside it to DrawVerticalAxis
                ' comes from its own setting, CuloareGradatie, and also defaults to black.
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    myAxeColor = Color.Black
                Else
                    myAxeColor = Color.FromArgb(mySettings.GetSetting("CuloareAxe"))
                End If

                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, myPicBox, myAxeColor, Brushes.Black)
                Else
                    ' A SolidBrush built from a stored colour is disposed as soon as the call
                    ' returns, while the stock Brushes.Black is never disposed here.
                    BrushDrawing2 = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, myPicBox, myAxeColor, BrushDrawing2)
                    BrushDrawing2.Dispose()
                End If


                'BAREEEEEEEEEEEEEEEEEEEEEEE
                If mySettings.GetSetting("CuloareBare") = "" Then
                    ' Bars default to red when CuloareBare is empty; Draw3DBars and WriteTheNames
                    ' receive only the box and a colour or brush, so their data is the list filled
                    ' above.
                    Draw3DBars(myPicBox, Color.Red)
                Else
                    Draw3DBars(myPicBox, Color.FromArgb(mySettings.GetSetting("CuloareBare")))
                End If

                'INSCRIERILEEEEE
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    ' Names are drawn after the axis and bars, as the last drawing step before the
                    ' image is attached.
                    WriteTheNames(myPicBox, Brushes.Black)
                Else
                    BrushDrawing3 = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareInreg")))
                    WriteTheNames(myPicBox, BrushDrawing3)
                    BrushDrawing3.Dispose()
                End If


                'ASIGNAM GRAFICUL LA PICBOX
                myPicBox.Image = bmap
                ' Disposed only after bmap is given to the box and all drawing is done; every tab
                ' gets a fresh one from GetGraphics.
                g.Dispose()

                myTabControl.TabPages.Item(I).Controls.Add(myPicBox)

                ' Adding the box here is what makes this chart reachable from the export and copy
                ' buttons.
                myPicBoxCollection.Add(myPicBox)
            Else
                'GRAFIC PIIIIIIIIIIIIIIEEEEEEEEEEEEEEEEEEEEEEEEEEEEEEEEEEE
                Me.Text = "Statistici - Pie"

                ' In pie mode only the background comes from settings, through PieGenFundal; slice
                ' colours and labels are fixed in each Case.
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else
                    myPicBox.BackColor = Color.FromArgb(mySettings.GetSetting("PieGenFundal"))
                End If

                ' As with the histogram, ContractePie is shared and DrawThePie takes no arguments,
                ' so this item's list must be filled and GetGraphics called before DrawThePie
                ' runs.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ' Monthly slices use full month names and one fixed colour per month; the
                        ' trimestrial case uses its own colours, starting with cyan.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.HotPink, "Decembrie"))
                    Case 1 'bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'trimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3 'cuaternar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4 'semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("02", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("03", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("04", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("05", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("06", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("08", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("09", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("10", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("11", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1) + NumaraInreg("12", frmFLUP.ListBox1.Items.Item(I).ToString, frmFLUP.ListView1), Color.Blue, "Semestrul II"))
                End Select

                'deseneaz graficul
                g = GetGraphics(myPicBox)
                DrawThePie()

                'ASIGNAM GRAFICUL LA PICBOX
                myPicBox.Image = bmap
                g.Dispose()

                myTabControl.TabPages.Item(I).Controls.Add(myPicBox)
                myPicBoxCollection.Add(myPicBox)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Disposing on close releases the form together with its TabControl and every PictureBox held
    ''' in myPicBoxCollection.
    ''' </summary>
    Private Sub frmFLUPStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Load selects the chart-type entry from bGraphType (0 histogram, 1 pie) and then monthly
    ''' periodicity; the first change is dropped by the bPrimaData check, and the periodicity
    ''' change, when the index actually changes, builds the tabs through
    ''' ToolStripComboBox1_SelectedIndexChanged.
    ''' </summary>
    Private Sub frmFLUPStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports only the chart on the selected tab, at its PictureBox client size, in the format
    ''' GetImageFormat picks from the chosen file name.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath

        ' Seven filter entries; FilterIndex 1 preselects BMP, and RestoreDirectory puts the
        ' working folder back after the dialog closes.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ctrl As Control
            Dim [iF] As System.Drawing.Imaging.ImageFormat
            Try
                [iF] = GetImageFormat(SaveFileDialog1.FileName)
                For Each ctrl In myPicBoxCollection
                    ' Matching by name works because the tab Text and the PictureBox name were
                    ' built from the same ListBox1 item; Exit For stops at the first match.
                    If ctrl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        Using png As New Bitmap(CType(ctrl, PictureBox).ClientSize.Width, CType(ctrl, PictureBox).ClientSize.Height)
                            ' DrawToBitmap renders the control as shown, background colour and
                            ' assigned image together, into a bitmap that the Using block disposes
                            ' after SalveazaGraficul returns.
                            CType(ctrl, PictureBox).DrawToBitmap(png, CType(ctrl, PictureBox).ClientRectangle)

                            SalveazaGraficul(png, SaveFileDialog1.FileName, [iF])
                        End Using
                        Exit For
                    End If
                Next ctrl
            Catch myErr As Exception
                ' Any exception from the format lookup, the rendering or the save ends up in this
                ' message box with its text, and the handler then returns normally.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & ControlChars.NewLine & myErr.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders the selected tab's chart the same way as export, hands it to CopiazaGraficul,
    ''' disposes the bitmap, and then shows frmStatTip modally whether or not a box matched.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ctrl As Control
        Dim [iF] As System.Drawing.Imaging.ImageFormat
        [iF] = GetImageFormat(SaveFileDialog1.FileName)

        For Each ctrl In myPicBoxCollection
            If ctrl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim png = New Bitmap(CType(ctrl, PictureBox).ClientSize.Width, CType(ctrl, PictureBox).ClientSize.Height)
                CType(ctrl, PictureBox).DrawToBitmap(png, CType(ctrl, PictureBox).ClientRectangle)
                CopiazaGraficul(png)

                png.Dispose()
                Exit For
            End If
        Next ctrl

        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' This opens frmOptiuni on tab 2 for histograms and tab 3 for pies. After the dialog closes,
    ''' the charts are rebuilt so changed colours show at once.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        'sterg tabcontrol-ul
        StergeTaburile(Me)
        ' Chart type is read again from the combo text after the dialog; only the exact strings
        ' "Histogramã" and "Pie" change bGraphType, any other text keeps its current value, and
        ' the periodicity comes from ToolStripComboBox1 unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        'ignora indexchanged de la initialization
        If bPrimaData = True Then
            ' The change made by Load is the one skipped here; from then on every change removes
            ' the tabs and rebuilds them.
            bPrimaData = False
            Exit Sub
        End If
        ' Tabs are removed before rebuilding because DeseneazaTaburile always adds a new
        ' TabControl with the same name.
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
        ' A periodicity change keeps the current chart type; SelectedIndex 0 to 4 is passed as the
        ' Byte periodicity, matching the Case numbers in DeseneazaTaburile.
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, whose handler disposes the form.
        Me.Close()
    End Sub
End Class
