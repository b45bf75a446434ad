''' <summary>
''' Builds a statistics window with one tab for each item in frmNI.ListBox1. Each tab holds a
''' histogram or a pie of record counts taken from frmNI.ListView1, grouped by one, two, three, four
''' or six months. DeseneazaTaburile does all the drawing: it creates a TabControl named
''' TabControl1, adds one picture box per tab and records each box in myPicBoxCollection. The
''' options button and both combo boxes redraw by calling StergeTaburile(Me) and then
''' DeseneazaTaburile, passing the grouping from ToolStripComboBox1.SelectedIndex; the chart kind
''' comes from the bGraphType flag. The export and clipboard buttons find the selected tab's picture
''' box by name in myPicBoxCollection and render it to a bitmap.
''' </summary>
Public Class frmNIStat
    ''' <summary>
    ''' Holds the picture boxes of the current tab control, one per tab. The export and clipboard
    ''' handlers search it by the name "PictureBox" plus the tab text, so it must be refilled
    ''' whenever the tabs are rebuilt.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' True until the first SelectedIndexChanged of ToolStripComboBox2. That event is raised by
    ''' frmNIStat_Load, and the flag lets its handler skip redrawing that one time.
    ''' </summary>
    Dim bPrimaData As Boolean = True
    ''' <summary>
    ''' PeriodicitateGrafic chooses the grouping: 0 monthly (12 values), 1 two-month (6), 2
    ''' three-month (4), 3 four-month (3), 4 six-month (2). Any other value matches no Case, so the
    ''' cleared data collection stays empty for every tab.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim myTabControl As New TabControl
        Dim myTabPage As TabPage
        Dim myPictureBox As PictureBox
        Dim myFont As Font
        Dim myBrush As SolidBrush
        Dim i As Integer
        Dim x As Integer
        ' Settings come from the private config file and are read again for every tab. An empty
        ' setting selects a built-in default colour; any other value is passed to Color.FromArgb
        ' as an ARGB number.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
        Dim myColor As Color

        ' Emptied first so the name lookups in the export and copy handlers see only boxes from
        ' the tab control built by this call.
        myPicBoxCollection.Clear()

        ' This name is the key the toolbar handlers use to reach the tab control through
        ' Me.Controls("TabControl1").
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New Size(608, 400)
        myTabControl.Location = New Point(12, 37)
        Me.Controls.Add(myTabControl)

        ' Builds one tab per ListBox1 item in list order, so tab index i matches item i. With an
        ' empty list the tab control is added but has no pages.
        For i = 0 To frmNI.ListBox1.Items.Count - 1

            myTabPage = New TabPage
            ' The item text serves as the tab's caption and is also built into the picture box
            ' name. The export and copy handlers rely on this to match a box to SelectedTab.Text.
            myTabPage.Name = "TabPage" & frmNI.ListBox1.Items(i).ToString
            myTabPage.Text = frmNI.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)

            myPictureBox = New PictureBox()
            myPictureBox.Location = New Point(3, 3)
            myPictureBox.Size = New Size(594, 368)
            ' Must stay "PictureBox" plus the item text, because the export and copy handlers
            ' rebuild exactly this string from the selected tab's text.
            myPictureBox.Name = "PictureBox" & frmNI.ListBox1.Items(i).ToString

            'Crearea suprafetei de desenare
            If bGraphType = True Then
                ' The window caption follows the chart kind. It is set on every pass but with the
                ' same value each time.
                Me.Text = "Statistici - Histogramã"
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(mySettings.GetSetting("CuloareFundal"))
                End If
                ' The title, axis, bar and name drawing below all use the object returned for this
                ' box. The box's image is taken from bmap only after that drawing is done.
                g = GetGraphics(myPictureBox)
                ' Worked example for the centring that follows: in the 594-pixel-wide box, a title
                ' measuring 200 pixels gives x = (594 - 200) / 2 = 197. The title is drawn 10
                ' pixels from the top.
                myFont = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                x = CInt((myPictureBox.Width - g.MeasureString(frmNI.ListBox1.Items(i).ToString, myFont).Width) / 2)
                ' Brushes.Black is a shared system brush and is used without disposal. Only the
                ' SolidBrush built from the CuloareTitlu setting is disposed.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmNI.ListBox1.Items(i).ToString, myFont, Brushes.Black, x, 10)
                Else
                    myBrush = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmNI.ListBox1.Items(i).ToString, myFont, myBrush, x, 10)
                    myBrush.Dispose()
                End If
                myFont.Dispose()

                ' Cleared for each tab so the bars hold only this item's counts. None of the
                ' drawing calls below is passed the data directly.
                ContracteHistData.Clear()

                'Generarea bazei de date pentru desenarea graficelor
                Select Case PeriodicitateGrafic
                    ' NumaraInreg is called with a two-digit month text, the current ListBox1 item
                    ' and frmNI.ListView1. The label order here sets the order of the bars.
                    Case 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                    Case 1
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                    Case 2
                        ' Three consecutive months per bar, giving four bars that together cover
                        ' all twelve months.
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                    Case 3
                        ' Groups of four months give three bars: months 01–04, 05–08 and 09–12.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                    Case 4
                        ' Two bars, each the sum of six monthly counts, so their total equals the
                        ' twelve values of Case 0.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1)))
                End Select

                'Culoarea axelor
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    ' myColor is passed only to DrawVerticalAxis, as the axis colour. The separate
                    ' gradation setting below supplies its brush.
                    myColor = Color.Black
                Else
                    myColor = Color.FromArgb(mySettings.GetSetting("CuloareAxe"))
                End If

                'Desenarea gradatiilor
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    ' Gradation text uses Brushes.Black by default; a custom SolidBrush is
                    ' disposed straight after the call.
                    DrawVerticalAxis(g, myPictureBox, myColor, Brushes.Black)
                Else
                    'Desenarea axei verticale
                    myBrush = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, myPictureBox, myColor, myBrush)
                    myBrush.Dispose()
                End If

                'Desenarea barei
                If mySettings.GetSetting("CuloareBare") = "" Then
                    ' The bar colour defaults to red when CuloareBare is empty. The bars are drawn
                    ' after the axis, so later drawing lies over earlier drawing.
                    Draw3DBars(myPictureBox, Color.Red)
                Else
                    Draw3DBars(myPictureBox, Color.FromArgb(mySettings.GetSetting("CuloareBare")))
                End If

                'Desenarea numelor contractelor
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    ' The labels are written last, after the bars. The brush comes from
                    ' CuloareInreg, or Brushes.Black when that setting is empty.
                    WriteTheNames(myPictureBox, Brushes.Black)
                Else
                    myBrush = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareInreg")))
                    WriteTheNames(myPictureBox, myBrush)
                    myBrush.Dispose()
                End If

                ' The box shows whatever bmap holds once drawing is finished. The drawing object
                ' is disposed only after this assignment.
                myPictureBox.Image = bmap
                g.Dispose()
                ' The box is attached to page i, which is the page added on this same pass. It is
                ' also stored for the export and copy lookups.
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)

                'Partea pie charturilor
            Else
                ' The pie branch keeps the picture box's fixed size and position but reads its
                ' background from PieGenFundal instead of CuloareFundal.
                Me.Text = "Statistici - Pie"
                'Background color
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(mySettings.GetSetting("PieGenFundal"))
                End If

                ' Cleared for each tab so the pie holds only the current item's slices. DrawThePie
                ' is called without arguments after this collection is filled.
                ContractePie.Clear()

                'Generarea bazei de date pentru desenarea graficelor
                Select Case PeriodicitateGrafic
                    Case 0  'Lunar
                        ' Each slice carries its count, a fixed colour and a full month name. The
                        ' slice colours are hard-coded here and do not come from the settings.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.HotPink, "Decembrie"))
                    Case 1  'Bimestrial
                        ' Two-month sums as in the histogram branch. The colours repeat the first
                        ' six monthly colours.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2  'Trimestrial
                        ' Three-month sums with a separate fixed colour set.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3  'Cuaternar
                        ' Four-month sums, three slices in red, green and blue.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4  'Semestrial
                        ' Two six-month slices, so each slice's share is its half of the yearly
                        ' count.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("02", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("03", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("04", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("05", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("06", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("08", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("09", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("10", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("11", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1) + NumaraInreg("12", frmNI.ListBox1.Items(i).ToString, frmNI.ListView1), Color.Blue, "Semestrul II"))
                End Select

                'Desenarea chartului
                g = GetGraphics(myPictureBox)

                ' Unlike the histogram branch, the drawing object is taken only after the data is
                ' built, and nothing else is drawn besides the pie.
                DrawThePie()

                ' As in the histogram branch, bmap supplies the image before disposal, and the box
                ' is then stored for the export and copy lookups.
                myPictureBox.Image = bmap
                g.Dispose()
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)

            End If

        Next
    End Sub
    Private Sub frmNIStat_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is disposed as part of closing.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' No drawing happens here directly. Setting the two combo indexes raises their
    ''' SelectedIndexChanged handlers when the index changes, and those handlers build the tabs.
    ''' </summary>
    Private Sub frmNIStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'PeriodicitateGrafic
        If bGraphType = True Then
            ' The first change of ToolStripComboBox2 is skipped by bPrimaData, so the chart-kind
            ' selection does not trigger a redraw here.
            Me.ToolStripComboBox2.SelectedIndex = 0
        Else
            Me.ToolStripComboBox2.SelectedIndex = 1
        End If

        ' Selecting the first grouping raises ToolStripComboBox1_SelectedIndexChanged, which
        ' clears the tabs and draws them with grouping 0.
        Me.ToolStripComboBox1.SelectedIndex = 0
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'Export to bmp, jpg, gif, tiff, png; wmf and emf are refused
        Dim myControl As Control
        Dim myImageFormat As System.Drawing.Imaging.ImageFormat

        ' The dialog opens in the startup folder with "grafic" as the proposed name and BMP as the
        ' first filter. RestoreDirectory puts the current directory back after the dialog closes.
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        ' Cancelling the dialog does nothing. Any exception from choosing the format, rendering or
        ' saving is caught below and shown in a message box.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The format is chosen from the file name the user selected, before any bitmap is
                ' made.
                myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                ' Looks for the box belonging to the selected tab. Exit For stops at the first
                ' match, so if two items share the same text, the earlier box is used.
                For Each myControl In myPicBoxCollection
                    If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        'Create the bitmap and draw the picture box to it.
                        Dim fig_bm As New Bitmap( _
                            CType(myControl, PictureBox).ClientSize.Width, _
                            CType(myControl, PictureBox).ClientSize.Height)
                        ' DrawToBitmap renders the box's client area, its background colour and
                        ' its image, at the box's own client size.
                        CType(myControl, PictureBox).DrawToBitmap( _
                            fig_bm, CType(myControl, PictureBox).ClientRectangle)

                        'Save it using the selected file name.
                        Try
                            ' The inner Finally disposes the bitmap even when saving throws. The
                            ' exception then reaches the outer Catch and is shown in the message
                            ' box.
                            SalveazaGraficul(fig_bm, SaveFileDialog1.FileName, myImageFormat)
                        Finally
                            fig_bm.Dispose()
                        End Try
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' The message adds the exception text to a fixed Romanian prefix.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myControl As Control
        Dim myImageFormat As System.Drawing.Imaging.ImageFormat

        myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        ' Uses the same name lookup as the export handler. If no box matches, nothing is copied,
        ' but the dialog below is still shown.
        For Each myControl In myPicBoxCollection
            If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                'Create the bitmap and draw the picture box to it.
                Dim fig_bm As New Bitmap( _
                    CType(myControl, PictureBox).ClientSize.Width, _
                    CType(myControl, PictureBox).ClientSize.Height)
                ' Renders the selected box exactly as the export path does, so the copied image
                ' matches what an export would save.
                CType(myControl, PictureBox).DrawToBitmap( _
                    fig_bm, CType(myControl, PictureBox).ClientRectangle)

                'Copy it to the clipboard
                CopiazaGraficul(fig_bm)
                ' The bitmap is disposed right after CopiazaGraficul returns, then the loop stops
                ' at the first match.
                fig_bm.Dispose()
                Exit For
            End If
        Next

        'Incarcam frmStatTip pe care il afisam ca dialog
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options at tab index 2 for histograms or 3 for pies. After the dialog closes,
    ''' whatever its result, the charts are rebuilt so changed colors apply.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        'Optiuni
        If bGraphType = True Then
            ' The SelectTab call comes before ShowDialog so the options form opens on the tab for
            ' the current chart kind.
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        'Stergem Tabcontrolul
        StergeTaburile(Me)

        'Initializam bGraphType
        Select Case ToolStripComboBox2.Text
            ' The redraw maps the combo text to bGraphType. Text matching neither case leaves the
            ' previous value in place.
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        'Incarcam noul tabcontrol
        DeseneazaTaburile(Me.ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Runs when the chart kind changes. After the first skipped change, it clears the tabs, sets
    ''' bGraphType from the combo text and redraws with the current grouping.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        'Type of graph
        'Skip the first loading
        If bPrimaData Then
            ' The flag is reset here so every later change of the chart kind redraws.
            bPrimaData = False
            Exit Sub
        End If

        'Stergem Tabcontrolul
        StergeTaburile(Me)

        'Initializam bGraphType
        Select Case ToolStripComboBox2.Text
            ' These strings must match the combo items exactly, including the "ã", or the chart
            ' kind will not change.
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        'Incarcam noul tabcontrol
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub
    ''' <summary>
    ''' A change of grouping keeps the current bGraphType and only rebuilds the tabs with the new
    ''' index.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        'Stergem Tabcontrolul
        StergeTaburile(Me)

        ' During Load this call produces the first drawing, with grouping 0.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1.HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, whose handler disposes the form.
        Me.Close()
    End Sub

End Class
