' Shows statistics for the entries listed on frmRegCon. Each ListBox1 item gets one tab with a
' picture box holding a histogram or a pie chart of how many ListView1 records NumaraInreg counts
' for that item. The counts are grouped by one-, two-, three-, four- or six-month periods.
' DeseneazaTaburile builds the whole tab control from scratch; the two toolbar combo boxes and the
' options button run it, each time after StergeTaburile(Me). The shared flag bGraphType picks the
' chart kind, colors come from the private AppSettings file, and myPicBoxCollection lets the
' export and copy buttons find the selected tab's picture box by name.
Imports System.ComponentModel

''' <summary>
''' Reads frmRegCon's ListBox1 and ListView1 directly, through isoAssist.frmRegCon and the frmRegCon
''' default instance, so those controls must already be filled whenever the tabs are rebuilt.
''' </summary>
Public Class frmRegConStat
    ''' <summary>
    ''' Picture boxes from the latest DeseneazaTaburile run, each named "PictureBox" plus its tab
    ''' text; emptied at the start of every run so export and copy only search the current tabs.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' True until the first SelectedIndexChanged of ToolStripComboBox2, which Load causes; that
    ''' first event is swallowed so nothing is drawn before the period combo has an index.
    ''' </summary>
    Private bPrimaData As Boolean = True

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim myTabControl As New TabControl        'tabul cu grafice
        Dim myPicBox As PictureBox                'picturebox-ul dupa care se deseneaza graficul respectiv
        Dim myTabPage As TabPage                  'tabpage-ul corespunzator graficului respectiv
        ' Settings are read from the private config file on every build, which is why the tabs
        ' must be rebuilt after the options window changes them.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Cleared before any page is made so the collection matches only the tab control added
        ' below.
        myPicBoxCollection.Clear()
        'cream un tab control nou
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New System.Drawing.Size(608, 400)
        myTabControl.Location = New System.Drawing.Point(12, 37)
        ' The name TabControl1 is how export and copy find it through Me.Controls; a new control
        ' is added on every call, so each caller shown runs StergeTaburile(Me) first.
        Me.Controls.Add(myTabControl)
        'adaugam cate un take page pentru fiecare inregistrare in parte
        Dim i As Integer
        ' Page i belongs to ListBox1 item i, so TabPages(i) further down is this iteration's page.
        ' An empty list box gives a tab control with no pages.
        For i = 0 To isoAssist.frmRegCon.ListBox1.Items.Count - 1
            myTabPage = New TabPage
            ' The item text serves as tab text, chart title and the key passed to NumaraInreg.
            myTabPage.Name = "TabPage" & isoAssist.frmRegCon.ListBox1.Items(i).ToString
            myTabPage.Text = isoAssist.frmRegCon.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)
            'adaugam cate un picturebox pe fiecare tabpage
            myPicBox = New PictureBox
            myPicBox.Location = New Point(3, 3)
            ' The box is 594 by 368 inside the 608 by 400 tab control, placed 3 pixels in from the
            ' page corner.
            myPicBox.Size = New System.Drawing.Size(594, 368)
            ' This name must equal "PictureBox" plus the tab text for export and copy to find the
            ' box; both come from the same item, so they match. Two items with the same text give
            ' two boxes with one name, and those handlers take the first.
            myPicBox.Name = "PictureBox" & isoAssist.frmRegCon.ListBox1.Items(i).ToString
            'desenam graficul pe suprafata pictureboxului
            If bGraphType Then
                Me.Text = "Statistici - Histogramã"
                ' Each color setting is either empty, meaning the default, or a whole number that
                ' CInt converts for Color.FromArgb; for example "-16777216" is opaque black. Text
                ' CInt cannot convert raises an exception that this method does not catch.
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    myPicBox.BackColor = System.Drawing.Color.White
                Else
                    myPicBox.BackColor = System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("CuloareFundal")))
                End If
                ' All drawing goes through g from GetGraphics; the picture box shows the result
                ' only once bmap is assigned to Image further down.
                g = GetGraphics(myPicBox)
                'desenam titlul graficului
                Dim f As New System.Drawing.Font("Arial", 16, FontStyle.Bold)
                ' DrawString with a point uses cx as the left edge of the text, so cx is half of
                ' the box width less half of the measured title width.
                Dim cx As Integer = CInt((myPicBox.Width - g.MeasureString(isoAssist.frmRegCon.ListBox1.Items(i).ToString, f).Width) / 2)
                ' With the 594-pixel box and a title measuring 120 pixels, cx = (594 - 120) / 2 =
                ' 237, and the title's top sits 10 pixels down.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(isoAssist.frmRegCon.ListBox1.Items(i).ToString, f, Brushes.Black, cx, 10)
                Else
                    Dim br As New SolidBrush(System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(isoAssist.frmRegCon.ListBox1.Items(i).ToString, f, br, cx, 10)
                    ' Only brushes created here are disposed; the stock Brushes.Black is shared
                    ' and is left alone.
                    br.Dispose()
                End If
                f.Dispose()
                ' ContracteHistData is not declared in this class and is refilled for every tab,
                ' so it is cleared first to hold only this item's buckets.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    ' Months are passed to NumaraInreg as two-digit text "01" to "12". Every case
                    ' calls it once per month, so each item costs 12 calls whichever period is
                    ' chosen.
                    Case 0 'lunar
                        'lunile Ian., Feb., Mar.,...,Noi.,Dec.
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                    ' Buckets are sums of consecutive months, added in calendar order.
                    Case 1  'bimestrial
                        '1-2, 3-4, 5-6,...,11-12
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                    Case 2  'trimestrial
                        '1-3, 4-6, 7-9, 10-12
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                    Case 3  'cuaternar 1-4, 5-8, 9-12
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                    Case 4  'semestrial 1-6, 7-12
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1)))
                End Select
                'culoare axe
                Dim axeColor As Color
                ' Defaults when a setting is empty: black axes, Brushes.Black for the gradation
                ' text, red bars and black record names.
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    axeColor = System.Drawing.Color.Black
                Else
                    axeColor = System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("CuloareAxe")))
                End If
                'culoare gradatie
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    ' Axis first, then bars, then names: later calls paint over earlier ones
                    ' wherever they overlap.
                    DrawVerticalAxis(g, myPicBox, axeColor, Brushes.Black)
                Else
                    Dim br As New SolidBrush(System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, myPicBox, axeColor, br)
                    br.Dispose()
                End If
                'culoare bare
                If mySettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(myPicBox, Color.Red)
                Else
                    Draw3DBars(myPicBox, System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("CuloareBare"))))
                End If
                'culoare inregistrari
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(myPicBox, Brushes.Black)
                Else
                    Dim br As New SolidBrush(System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(myPicBox, br)
                    br.Dispose()
                End If
                ' Assigned only after all drawing so the box shows the finished bmap; g is
                ' disposed after that, and the box joins its page and the collection last.
                myPicBox.Image = bmap
                g.Dispose()
                'adaugam pictureboxul la suprafata corespunzatoare tabpage-ului respectiv
                myTabControl.TabPages(i).Controls.Add(myPicBox)
                'completam collectia de pictureboxuri
                myPicBoxCollection.Add(myPicBox)
            Else
                ' The pie branch has its own background setting, PieGenFundal; slice colors are
                ' fixed per bucket and are not taken from settings.
                Me.Text = "Statistici - Pie"
                'desenam graficul pe suprafata pictureboxului
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    myPicBox.BackColor = System.Drawing.Color.White
                Else
                    myPicBox.BackColor = System.Drawing.Color.FromArgb(CInt(mySettings.GetSetting("PieGenFundal")))
                End If
                ' ContractePie, like the histogram list, is not declared here and is cleared so it
                ' holds only this item's slices.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        'lunile Ian., Feb., Mar.,...,Noi.,Dec.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.HotPink, "Decembrie"))
                    ' Each PieGraphData takes the count, the slice color and the label, in that
                    ' order; colors repeat across periods, e.g. Blue is January, the first
                    ' two-month slice and the third four-month slice.
                    Case 1  'bimestrial
                        '1-2, 3-4, 5-6,...,11-12
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2  'trimestrial
                        '1-3, 4-6, 7-9, 10-12
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3  'cuaternar 1-4, 5-8, 9-12
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4  'semestrial 1-6, 7-12
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("02", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("03", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("04", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("05", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("06", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("08", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("09", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("10", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("11", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1) + NumaraInreg("12", isoAssist.frmRegCon.ListBox1.Items(i).ToString, frmRegCon.ListView1), Color.Blue, "Semestrul II"))
                End Select
                ' Here GetGraphics comes after the data is filled, and DrawThePie is given no
                ' arguments; the picture box gets bmap once it returns.
                g = GetGraphics(myPicBox)
                'desenam graficul tip pie
                DrawThePie()
                myPicBox.Image = bmap
                g.Dispose()
                'adaugam pictureboxul la suprafata corespunzatoare tabpage-ului respectiv
                myTabControl.TabPages(i).Controls.Add(myPicBox)
                'completam collectia de pictureboxuri
                myPicBoxCollection.Add(myPicBox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The form is disposed as it closes, which also disposes its tab control and picture boxes.
    ''' </summary>
    Private Sub frmRegConStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Setting ToolStripComboBox2 first lets bPrimaData swallow its change event. Setting
    ''' ToolStripComboBox1 afterwards fires that combo's handler, which draws the tabs once, with
    ''' bGraphType already shown in the chart-type combo.
    ''' </summary>
    Private Sub frmRegConStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saves the selected tab's chart to a file the user picks, in the format GetImageFormat
    ''' derives from the file name.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Filter entries are description and pattern pairs; FilterIndex is 1-based, so the dialog
        ' opens on BMP.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim myImageFormat As Drawing.Imaging.ImageFormat
                myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                Dim mybmp As Bitmap
                Dim myPicBox As Control
                For Each myPicBox In myPicBoxCollection
                    ' Matches names against the selected tab's text; with no pages, SelectedTab is
                    ' Nothing and the resulting exception lands in the Catch below.
                    If myPicBox.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        'salvam imaginea grafic
                        mybmp = New Bitmap(CType(myPicBox, PictureBox).ClientSize.Width, CType(myPicBox, PictureBox).ClientSize.Height)
                        ' DrawToBitmap renders the box as it appears, background and image, at
                        ' client size, so the saved picture is 594 by 368 unless the box was
                        ' resized.
                        CType(myPicBox, PictureBox).DrawToBitmap(mybmp, CType(myPicBox, PictureBox).ClientRectangle)
                        Try
                            SalveazaGraficul(mybmp, SaveFileDialog1.FileName, myImageFormat)
                        Finally
                            ' Disposed in Finally so the bitmap is released even when saving
                            ' throws; the error still reaches the outer Catch.
                            mybmp.Dispose()
                        End Try
                        ' Only the first box with a matching name is exported.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any failure, from the format lookup to the save, is reported here and the form
                ' stays open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart to the clipboard through CopiazaGraficul, then opens
    ''' frmStatTip modally whether or not a box matched.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myImageFormat As Drawing.Imaging.ImageFormat
        myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        Dim mybmp As Bitmap
        Dim myPicBox As Control
        For Each myPicBox In myPicBoxCollection
            If myPicBox.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                'copiem imaginea grafic in clipboard
                mybmp = New Bitmap(CType(myPicBox, PictureBox).ClientSize.Width, CType(myPicBox, PictureBox).ClientSize.Height)
                ' Same client-area capture as the export button, so the clipboard gets what the
                ' tab shows.
                CType(myPicBox, PictureBox).DrawToBitmap(mybmp, CType(myPicBox, PictureBox).ClientRectangle)
                CopiazaGraficul(mybmp)
                mybmp.Dispose()
                Exit For
            End If
        Next
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Chart options are read from the settings only in DeseneazaTaburile, so the tabs are rebuilt
    ''' after the options window closes for changes to show. Page 2 of the options window is used
    ''' for the histogram, page 3 for the pie.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        'afisam fereastra de optiuni grafice
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' Rebuilds after the modal options window closes so new colors appear; the chart type is
        ' re-read from the combo text exactly as the chart-type handler does.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' After the first event, text "Histogramã" selects the histogram and "Pie" the pie; any
        ' other text leaves bGraphType as it was. The redraw keeps the current period index.
        If bPrimaData Then
            bPrimaData = False
        Else
            StergeTaburile(Me)
            Select Case ToolStripComboBox2.Text
                Case "Histogramã"
                    bGraphType = True
                Case "Pie"
                    bGraphType = False
            End Select
            DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds with the new period index; with no selection the index is -1, and CByte raises an
    ''' OverflowException for it.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        'desenam din nou tab control-ul
        StergeTaburile(Me)
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing runs the FormClosing handler, which disposes the form.
        Me.Close()
    End Sub
End Class
