''' <summary>
''' Shows one tab for each category listed in frmRegAp.ListBox1. Each tab holds a chart counting how
''' many entries of frmRegAp.ListView1 fall in each month group, drawn as a histogram or a pie
''' depending on the shared flag bGraphType. DeseneazaTaburile creates a new TabControl1 with one
''' PictureBox per tab. For each tab it fills the Grafice data collection with NumaraInreg counts
''' summed by the chosen period, draws through the shared graphics object g, and shows Grafice.bmap
''' as that box's image. Changing either toolbar combo box, or closing frmOptiuni, calls
''' StergeTaburile and then draws again, so colours read from AppSettings are picked up on every
''' redraw. Export and copy find the picture box of the selected tab in myPicBoxCollection by its
''' name, render it to a bitmap, and pass it to SalveazaGraficul or CopiazaGraficul.
''' </summary>
Public Class frmRegApStat

    ' -----------------------------------------------------------------------------
    ' Dim declarations
    ' -----------------------------------------------------------------------------

    'colectie de picture controls
    Dim myPicBoxCollection As New Collection

    ' -----------------------------------------------------------------------------
    ' Private procedures
    ' -----------------------------------------------------------------------------

    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)

        ' Preiau tipul de grafic (histograma, pie)
        ' Creez controlul tabcontrol
        Dim TabControl1 As New TabControl
        ' Preiau culorile din registry
        Dim myAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
        ' Goleste colectia de picture boxes
        myPicBoxCollection.Clear()

        ' Preiau proprietatile grafice
        TabControl1.Name = "TabControl1"
        ' The tab control is built in code on every call and added under the fixed name
        ' TabControl1, which the export and copy handlers later look up through Me.Controls.
        TabControl1.Size = New System.Drawing.Size(608, 400)
        TabControl1.Location = New System.Drawing.Point(12, 37)

        ' The tab control becomes part of the form only here, so it is disposed together with the
        ' form when FormClosing calls Me.Dispose.
        Me.Controls.Add(TabControl1)

        ' Desenez taburile cu datele separate pentru fiecare categorie de inregistrare
        Dim i As Integer
        ' One pass per category. With an empty list no tab is made and myPicBoxCollection stays
        ' empty, so export and copy later find nothing to render.
        For i = 0 To frmRegAp.ListBox1.Items.Count - 1
            ' Creez controlul tabpage
            Dim TabPage As New TabPage
            ' Preiau proprietatile taburilor
            TabPage.Name = "TabPage" & frmRegAp.ListBox1.Items(i).ToString
            ' The tab caption is the category text exactly. Export and copy rebuild the picture
            ' box name from SelectedTab.Text, so this caption and the name below must stay the
            ' same string.
            TabPage.Text = frmRegAp.ListBox1.Items(i).ToString

            ' Adaug tabpage-ul la controlul superior
            TabControl1.TabPages.Add(TabPage)

            ' Creez picturebox ul de pe tab
            Dim PictureBox1 As New PictureBox
            ' At 594 by 368 pixels, placed at (3, 3), the picture box sits inside a page of the
            ' 608 by 400 tab control.
            PictureBox1.Location = New System.Drawing.Point(3, 3)
            PictureBox1.Size = New System.Drawing.Size(594, 368)
            ' Two categories with the same text would give two boxes with the same name, and the
            ' export loop stops at the first one it meets.
            PictureBox1.Name = "PictureBox" & frmRegAp.ListBox1.Items(i).ToString

            ' Desenez graficul
            ' Verific tipul graficului
            If bGraphType Then
                ' Este un histograma

                Me.Text = "Statistici - Histogramã"

                ' Preiau culoarea fundalului plansei
                If myAppSettings.GetSetting("CuloareFundal") = "" Then
                    ' An empty setting means no colour has been chosen yet, so white is the
                    ' default.
                    PictureBox1.BackColor = Color.White
                Else
                    ' A non-empty setting is turned into an ARGB integer by implicit conversion,
                    ' so it must hold a number. Text that is not numeric would raise an exception
                    ' here, and nothing in this method catches it.
                    PictureBox1.BackColor = Color.FromArgb(myAppSettings.GetSetting("CuloareFundal"))
                End If

                ' Trimit pe g valori implicite
                ' In desenarea cu histograma g= picture1
                g = Grafice.GetGraphics(PictureBox1)

                ' Scriere titlu
                Dim _font As New System.Drawing.Font("Arial", 16, FontStyle.Bold)
                ' Worked example: for a 594-pixel box and a title measuring 194 pixels wide,
                ' DrawPoint is (594 - 194) / 2 = 200. CInt rounds any fractional half-width to a
                ' whole pixel.
                Dim DrawPoint As Integer
                ' Left edge of the centred title: half the box width less half the title width.
                DrawPoint = CInt((PictureBox1.Width - g.MeasureString(frmRegAp.ListBox1.Items(i).ToString, _font).Width) / 2)
                ' Preiau culoarea titlului
                If myAppSettings.GetSetting("CuloareTitlu") = "" Then
                    ' The title is drawn at y = 10 in black when no title colour is stored.
                    g.DrawString(frmRegAp.ListBox1.Items(i).ToString, _font, Brushes.Black, DrawPoint, 10)
                Else
                    ' A brush made from a stored colour is created for this single call and
                    ' disposed straight after. The stock Brushes.Black in the other branch is
                    ' never disposed.
                    Dim myBrush As New SolidBrush(Color.FromArgb(myAppSettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmRegAp.ListBox1.Items(i).ToString, _font, myBrush, DrawPoint, 10)
                    myBrush.Dispose()
                End If

                ' The font is needed only for the measurement and the title drawing above, so it
                ' is released before the bars are drawn.
                _font.Dispose()

                ' Goleste colectia ce tine datele pentru histograma
                Grafice.ContracteHistData.Clear()

                ' Adaug informatii in colectie ce vor servi
                ' pentru desenarea histogramei

                Select Case PeriodicitateGrafic
                    ' Period 0 gives twelve bars, one per month. NumaraInreg receives a two-digit
                    ' month code, the category text and frmRegAp.ListView1, and its result becomes
                    ' the bar value. A period outside 0 to 4 adds no entries, so the chart is
                    ' drawn from an empty collection.
                    Case 0
                        ' Lunar
                        ContracteHistData.Add(New HistGraphData("Ian", _
                        NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Feb", _
                        NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Mar", _
                        NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Apr", _
                        NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Mai", _
                        NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Iun", _
                        NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Iul", _
                        NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Aug", _
                        NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Sep", _
                        NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Oct", _
                        NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Noi", _
                        NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Dec", _
                        NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))
                    Case 1
                        ' Bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", _
                        NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                        NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Bimestrul II", _
                        NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                        NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Bimestrul III", _
                       NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", _
                       NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Bimestrul V", _
                       NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))
                    Case 2
                        ' Trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", _
                       NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Trimestrul II", _
                       NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Trimestrul III", _
                       NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", _
                       NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))
                    ' Period 3 splits the year into three groups of four months, so every month
                    ' code from "01" to "12" is counted exactly once.
                    Case 3
                        ' Cuaternar
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", _
                       NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", _
                       NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", _
                       NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))
                    ' Period 4 gives two bars of six months each, so the two bar values together
                    ' equal the year total for this category.
                    Case 4
                        ' Semestrial
                        ContracteHistData.Add(New HistGraphData("Semestrul I", _
                       NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))

                        ContracteHistData.Add(New HistGraphData("Semestrul II", _
                       NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1)))
                End Select

                ' Preiau proprietatile axelor
                Dim myAxeColor As Color
                ' The axis colour is resolved once and then passed to DrawVerticalAxis. Only the
                ' tick-label brush has its own setting below.
                If myAppSettings.GetSetting("CuloareAxe") = "" Then
                    myAxeColor = Color.Black
                Else
                    myAxeColor = Color.FromArgb(myAppSettings.GetSetting("CuloareAxe"))
                End If

                ' Desenez axele verticale
                If myAppSettings.GetSetting("CuloareGradatie") = "" Then
                    ' Desenez culoarea gradatiilor (implicita)
                    Grafice.DrawVerticalAxis(g, PictureBox1, myAxeColor, Brushes.Black)
                Else
                    ' Desenez culoarea setata de mine
                    Dim myBrush As New SolidBrush(Color.FromArgb(myAppSettings.GetSetting("CuloareGradatie")))
                    ' The custom brush is disposed as soon as DrawVerticalAxis returns, so it is
                    ' not held beyond this call.
                    Grafice.DrawVerticalAxis(g, PictureBox1, myAxeColor, myBrush)
                    myBrush.Dispose()
                End If

                ' Desenez bara
                If myAppSettings.GetSetting("CuloareBare") = "" Then
                    ' Desenez bara implicit (odata ce culoarea a fost ststeza pe RED)
                    Grafice.Draw3DBars(PictureBox1, Drawing.Color.Red)
                Else
                    ' Desenez bara setat de mine
                    Grafice.Draw3DBars(PictureBox1, Color.FromArgb(myAppSettings.GetSetting("CuloareBare")))
                End If

                ' Preiau culoarea de scriere a numelor categoriilor de inregistrari
                If myAppSettings.GetSetting("CuloareInreg") = "" Then
                    ' Preia culoarea implicit
                    Grafice.WriteTheNames(PictureBox1, Brushes.Black)
                Else
                    ' Preia culoarea din registry
                    Dim myBrush As New SolidBrush(Color.FromArgb(myAppSettings.GetSetting("CuloareInreg")))
                    ' The category names are written after the bars have been drawn, in the stored
                    ' colour or black by default.
                    Grafice.WriteTheNames(PictureBox1, myBrush)
                    myBrush.Dispose()
                End If


                ' Setez proprietatea image a picture boxului
                PictureBox1.Image = Grafice.bmap

                ' Inchid obiectul GDI+
                g.Dispose()

            Else
                ' Este un pie

                Me.Text = "Statistici - Pie"

                ' Preiau culoarea fundalului plansei
                If myAppSettings.GetSetting("PieGenFundal") = "" Then
                    ' The pie chart reads its background from PieGenFundal, not from the
                    ' CuloareFundal key used for the histogram.
                    PictureBox1.BackColor = Color.White
                Else
                    PictureBox1.BackColor = Color.FromArgb(myAppSettings.GetSetting("PieGenFundal"))
                End If

                ' Goleste colectia ce tine datele pentru graficul tip pie
                Grafice.ContractePie.Clear()

                ' Adaug informatii in colectie ce vor servi
                ' pentru desenarea graficului tip pie

                Select Case PeriodicitateGrafic
                    ' Twelve monthly slices, each with a fixed colour and full month name. Slice
                    ' colours are not read from AppSettings; only the background is.
                    Case 0
                        ' Lunar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Blue, "Ianuarie"))
                        ' Every monthly slice follows the same pattern, differing only in month
                        ' code, colour and label.
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.HotPink, "Decembrie"))
                    ' Six two-month slices, coloured in the same order as the first six monthly
                    ' slices.
                    Case 1
                        ' Bimestrial

                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Blue, "Bimestrul I"))

                        ' Each bimonthly slice sums two consecutive month codes, in the same
                        ' pattern as the first slice.
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Yellow, "Bimestrul II"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                        NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.LightGreen, "Bimestrul III"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                        NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Plum, "Bimestrul IV"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                        NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Red, "Bimestrul V"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                        NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    ' Four three-month slices, with colours that differ from the monthly and
                    ' bimonthly sets.
                    Case 2
                        ' Trimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Cyan, "Trimestrul I"))

                        ' The same three-month summation as the slice above, applied to the next
                        ' quarter.
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Magenta, "Trimestrul II"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Yellow, "Trimestrul III"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Black, "Trimestrul IV"))
                    ' Three slices of four months each, so the three slice values together cover
                    ' the whole year.
                    Case 3
                        ' Cuaternar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Red, "Cuaternarul I"))

                        ' The same four-month summation as the slice above, applied to the next
                        ' group.
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Green, "Cuaternarul II"))

                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Blue, "Cuaternarul III"))
                    ' Two slices of six months each, coloured red and blue.
                    Case 4
                        ' Semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("02", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("03", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("04", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("05", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("06", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Red, "Semestrul I"))

                        ' The second half-year slice adds the counts for month codes "07" to "12".
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("08", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("09", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("10", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("11", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1) + _
                       NumaraInreg("12", frmRegAp.ListBox1.Items(i).ToString, frmRegAp.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' Desenez piesa flangiei
                g = Grafice.GetGraphics(PictureBox1)
                ' DrawThePie takes no arguments. It is called only after g has been set from this
                ' picture box just above and ContractePie holds this category's slices, so that
                ' order must be kept.
                DrawThePie()

                ' Setez proprietatea image a picture boxului
                PictureBox1.Image = Grafice.bmap

                ' Inchid obiectul GDI+
                g.Dispose()
            End If

            ' Adaug picture box ul la tab
            TabControl1.TabPages(i).Controls.Add(PictureBox1)

            ' Adaug picturebox controlul la colectie
            myPicBoxCollection.Add(PictureBox1)

        Next

    End Sub

    ' -----------------------------------------------------------------------------
    ' Event procedures
    ' -----------------------------------------------------------------------------

    Private Sub frmRegApStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form as it closes, together with every control it holds, including the tab
        ' control and picture boxes made in code.
        Me.Dispose()
    End Sub

    ' Incep optiunile metodei Handles ale evenimentelor
    Private Sub frmRegApStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting an index here raises ToolStripComboBox2_SelectedIndexChanged, and bPrimaData
        ' makes that first event return without drawing.
        If bGraphType Then
            ' Index 0 stands for the histogram and index 1 for the pie, matching the text values
            ' tested in the change handlers.
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ' When this changes the selection, it raises ToolStripComboBox1_SelectedIndexChanged,
        ' which draws the tabs for period 0 (monthly).
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart of the selected tab as an image file chosen in a save dialog.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Filtrele ce apar ca optiune in dialogul Save As
        SaveFileDialog1.FileName = "grafic"
        ' The dialog offers seven filters. FilterIndex 1 selects the first one, BMP.
        SaveFileDialog1.Title = "Exportã grafic"
        ' The dialog starts in the application folder. RestoreDirectory puts the working directory
        ' back after the dialog closes.
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg" & _
        "|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format" & _
        "|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"

        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        ' Cancelling the dialog skips the export entirely.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Any exception raised while choosing the format, rendering or saving is caught below
            ' and shown in a message box.
            Try
                ' Gasec formatul in care voi salva fisierul citind extensia lui
                Dim sframt As System.Drawing.Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)

                ' Trec prin toate picture controls si o gasesc pe cea activa
                Dim myControl As Control
                ' Scans only the boxes created by the last DeseneazaTaburile call. If no box
                ' matches the selected tab text, the loop ends and nothing is saved, with no
                ' message.
                For Each myControl In myPicBoxCollection
                    ' Exista o eroare la picbox activ. Îmi iau tabul selectat din tabcontrol
                    If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' Ma ocup de picbox ul activ
                        Dim myBitmap As New Bitmap(CType(myControl, PictureBox).ClientSize.Width, CType(myControl, PictureBox).ClientSize.Height)
                        ' The picture box, including its background colour and image, is rendered
                        ' into a bitmap the size of its client area. This captures what is on
                        ' screen rather than only the Image property.
                        CType(myControl, PictureBox).DrawToBitmap(myBitmap, CType(myControl, PictureBox).ClientRectangle)
                        ' Fac o iesire anticipata din functie
                        Try
                            ' The bitmap is disposed in Finally even when SalveazaGraficul throws;
                            ' the outer Catch then reports the error.
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, sframt)
                        Finally
                            myBitmap.Dispose()
                        End Try
                        ' Stops at the first box whose name matches, so a duplicate category name
                        ' is never exported twice.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' The message shows the exception text below a fixed Romanian heading, so the user
                ' sees why the export failed.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Renders the selected tab's chart the same way the export handler does, passes it to
    ''' CopiazaGraficul, and then opens frmStatTip as a modal dialog.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Gasec formatul in care voi salva fisierul citind extensia lui
        Dim sframt As System.Drawing.Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        ' Trec prin toate picture controls si o gasesc pe cea activa
        Dim myControl As Control
        ' The same name lookup as in the export handler: the picture box whose name is
        ' "PictureBox" followed by the selected tab text.
        For Each myControl In myPicBoxCollection
            ' Exista o eroare la picbox activ. Îmi iau tabul selectat din tabcontrol
            If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                ' Ma ocup de picbox ul activ
                Dim myBitmap As New Bitmap(CType(myControl, PictureBox).ClientSize.Width, CType(myControl, PictureBox).ClientSize.Height)
                ' The box is drawn into a bitmap of its client size before the bitmap is handed
                ' on.
                CType(myControl, PictureBox).DrawToBitmap(myBitmap, CType(myControl, PictureBox).ClientRectangle)
                ' Fac o iesire anticipata din functie
                CopiazaGraficul(myBitmap)
                ' The bitmap is released right after CopiazaGraficul returns, so that call must
                ' finish using it before then.
                myBitmap.Dispose()
                Exit For
            End If
        Next
        ' frmStatTip opens even when no picture box matched and nothing was passed to
        ' CopiazaGraficul.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on the tab for the current chart type, then redraws every tab so
    ''' that colours saved there are read again from AppSettings.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        ' Vezi ce optiune ai
        If bGraphType Then
            ' Histogram 
            ' Deschid tabul corespunzator
            frmOptiuni.TabControl1.SelectTab(2)
            ' ShowDialog blocks until frmOptiuni closes, so the redraw below sees whatever
            ' settings were saved in it.
            frmOptiuni.ShowDialog()
        Else
            ' Pie Graph
            ' Deschid tabul corespunzator
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' Runs before DeseneazaTaburile, which adds another control named TabControl1 each time it
        ' is called.
        StergeTaburile(Me)

        ' bGraphType is set again from ToolStripComboBox2's text so the redraw matches the chart
        ' type shown in the toolbar. Any other text leaves the flag unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' SelectedIndex is narrowed to the Byte parameter, so it must be 0 or greater when this
        ' runs.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' True only until the first SelectedIndexChanged of ToolStripComboBox2, which the Load handler
    ''' raises itself.
    ''' </summary>
    Private bPrimaData As Boolean = True
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Skipping that first event lets ToolStripComboBox1 do the first drawing once it has a
        ' selection. Otherwise the tabs would be drawn before a period index exists.
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If
        ' Schimb valoarea booleanului
        StergeTaburile(Me)
        ' Only the exact texts Histogramã and Pie change the flag; any other text keeps the
        ' previous chart type.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' Redraws every category tab with the new chart type and the currently selected period.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' A new period rebuilds all tabs. The period index maps as 0 to 4 to monthly, bimonthly,
    ''' quarterly, four-month and half-year groups in DeseneazaTaburile.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' StergeTaburile is called first, so each redraw starts before the new TabControl1 is
        ' added.
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1.HelpNamespace, with this form as the parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which then disposes the form.
        Me.Close()
    End Sub
End Class
