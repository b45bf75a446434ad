''' <summary>
''' Builds one tab per product listed in frmRegCOP.ListBox1 and draws a chart in each tab, either a
''' histogram or a pie. Each chart counts frmRegCOP.ListView1 records per month through NumaraInreg,
''' or sums those counts over 2, 3, 4 or 6 months. The toolbar switches the chart type and the
''' period, exports or copies the chart in the selected tab, opens the colour options and shows
''' help. Every change clears the tabs with StergeTaburile(Me) and then rebuilds all of them with
''' DeseneazaTaburile. The chart type bGraphType, the drawing surface g, the bitmap bmap and the
''' ContracteHistData and ContractePie lists are declared outside this class and shared with the
''' drawing helpers it calls.
''' </summary>
Public Class frmRegCOPStat
    ''' <summary>
    ''' Holds every PictureBox made by the last DeseneazaTaburile call. The export and copy buttons
    ''' search it by control name to find the chart in the selected tab, so each box must be added
    ''' here as well as to its tab page.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' Starts True so the first ToolStripComboBox2 SelectedIndexChanged event, raised while Load
    ''' sets up the toolbar, does not draw the charts. After that event it stays False.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ' ==========================================
    ' Subroutine: DeseneazaTaburile
    ' Description: Construieste si afiseaza paginile pentru fiecare produs, desenand pentru fiecare
    ' PeriodicitateGrafic:  0 = Lunar
    ' 1 = Bimestrial
    ' 2 = Trimestrial
    ' 3 = Cuaternar
    ' 4 = Semestrial
    ' =========================================
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        ' Rebuilds the whole chart area from scratch, one TabPage and one PictureBox per ListBox1
        ' entry, in list order. Callers run StergeTaburile(Me) first. This method always adds a
        ' new TabControl named "TabControl1", and the export and copy handlers look the control up
        ' by that name.
        Dim i As Integer
        Dim myTabControl As New TabControl
        Dim myTabPage As TabPage
        Dim myPictureBox As PictureBox
        ' Colour settings are read from the private settings file on every call, so a change saved
        ' in the options dialog shows up on the next rebuild. An empty value selects the built-in
        ' default. Any other value goes through CInt and Color.FromArgb, so it must be a
        ' whole-number ARGB value, or CInt throws.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
        Dim myColor As Color
        Dim xpos As Integer

        Dim MyFont As Font
        Dim MySolidBrushTitlu As SolidBrush
        Dim MySolidBrushGrad As SolidBrush
        Dim MySolidBrushInreg As SolidBrush

        ' The collection is emptied here so it only refers to boxes of the new tabs, not to boxes
        ' of the last build.
        myPicBoxCollection.Clear()

        myTabControl.Name = "TabControl1"
        myTabControl.Size = New Size(608, 400)
        myTabControl.Location = New Point(12, 37)

        Me.Controls.Add(myTabControl)

        ' With an empty ListBox1 the loop does not run, and the form shows an empty TabControl.
        For i = 0 To frmRegCOP.ListBox1.Items.Count - 1
            myTabPage = New TabPage
            ' The product text becomes both the tab caption and part of the PictureBox name. The
            ' export and copy handlers rely on the name being "PictureBox" followed by the tab
            ' text.
            myTabPage.Name = "TabPage" & frmRegCOP.ListBox1.Items(i).ToString
            myTabPage.Text = frmRegCOP.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)

            myPictureBox = New PictureBox
            myPictureBox.Location = New Point(3, 3)
            myPictureBox.Size = New Size(594, 368)
            myPictureBox.Name = "PictureBox" & frmRegCOP.ListBox1.Items(i).ToString

            ' bGraphType is shared state; it is set by the combo box and options handlers before
            ' this method is called.
            If bGraphType Then ' Grafic histograma

                Me.Text = "Statistici - Histogramã"
                ' Setam culoarea fundalului grafic
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("CuloareFundal")))
                End If

                ' The shared g is fetched for this box before any drawing. It is disposed at the
                ' end of the branch, so each product gets its own drawing surface.
                g = Grafice.GetGraphics(myPictureBox)

                ' Culori pentru titlu

                MyFont = New Font("Arial", 16, FontStyle.Bold)

                ' Left edge of the centred title: half the box width less half the title width.
                xpos = CInt((myPictureBox.Width - g.MeasureString(frmRegCOP.ListBox1.Items(i).ToString, MyFont).Width) / 2)

                ' Example of the centring: a title 120 pixels wide in the 594-pixel box starts at
                ' (594 - 120) / 2 = 237, drawn 10 pixels from the top.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRegCOP.ListBox1.Items(i).ToString, MyFont, Brushes.Black, xpos, 10)
                Else
                    MySolidBrushTitlu = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmRegCOP.ListBox1.Items(i).ToString, MyFont, MySolidBrushTitlu, xpos, 10)
                    ' Only the brush made from the setting is disposed; the shared Brushes.Black
                    ' in the other branch is left alone.
                    MySolidBrushTitlu.Dispose()
                End If
                MyFont.Dispose()


                ' Desenam datele si scara

                ContracteHistData.Clear()

                ' The bars come from the one shared list, cleared above for each product. A
                ' PeriodicitateGrafic value outside 0 to 4 matches no case, so the list stays
                ' empty.
                Select Case PeriodicitateGrafic
                Case 0
                ' Months are passed to NumaraInreg as two-digit strings "01" to "12", with the
                ' product text and the source ListView.
                ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))

                Case 1
                ' Grouped periods add the month counts. For example, if January has 3 records and
                ' February 5, "Bimestrul I" gets a bar of 8.
                ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))

                Case 2
                ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))

                Case 3
                ' Groups of four months give three bars in this case, against six bars in case 1
                ' and four bars in case 2.
                ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))

                Case 4
                ' Each half-year bar is the sum of six monthly counts, so this case draws two
                ' bars.
                ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))
                ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1)))

                End Select


                ' Culorile pentru axe
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    myColor = Color.Black
                Else
                    ' The axis colour becomes the Color passed to DrawVerticalAxis; the scale text
                    ' uses the separate CuloareGradatie brush.
                    myColor = Color.FromArgb(CInt(mySettings.GetSetting("CuloareAxe")))
                End If

                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    ' The axis, the bars and the names are drawn only after ContracteHistData is
                    ' filled for this product; none of these three calls is passed the list as an
                    ' argument.
                    DrawVerticalAxis(g, myPictureBox, myColor, Brushes.Black)
                Else
                    MySolidBrushGrad = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, myPictureBox, myColor, MySolidBrushGrad)
                    MySolidBrushGrad.Dispose()
                End If

                ' Desenez 3D-ul pentru bare 
                If mySettings.GetSetting("CuloareBare") = "" Then
                    ' Red is the default bar colour when CuloareBare is empty.
                    Draw3DBars(myPictureBox, Color.Red)
                Else
                    Draw3DBars(myPictureBox, Color.FromArgb(CInt(mySettings.GetSetting("CuloareBare"))))
                End If

                ' Culoarea pentru denumiri
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(myPictureBox, Brushes.Black)
                Else
                    MySolidBrushInreg = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(myPictureBox, MySolidBrushInreg)
                    MySolidBrushInreg.Dispose()
                End If


                ' The chart shown is whatever bmap holds after the drawing calls above, so the
                ' image is assigned only after all of them have run.
                myPictureBox.Image = bmap

                ' g is released once the image is on the box; a new surface is fetched for the
                ' next product.
                g.Dispose()

                ' Tab i exists because a page is added to the TabControl for each index earlier in
                ' the same pass.
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)

            Else ' Grafic pie

                Me.Text = "Statistici - Pie"
                ' The pie uses its own background setting, PieGenFundal, separate from the
                ' histogram's CuloareFundal.
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("PieGenFundal")))
                End If

                ' The same clear-then-fill pattern as the histogram, using ContractePie. Here each
                ' PieGraphData takes a count, a fixed slice colour and a label.
                ContractePie.Clear()

                Select Case PeriodicitateGrafic
                Case 0
                ' Slice colours are fixed in code per period and are not read from the settings
                ' file.
                ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Blue, "Ianuarie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Yellow, "Februarie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.LightGreen, "Martie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Plum, "Aprilie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Red, "Mai"))
                ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.RosyBrown, "Iunie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.SeaGreen, "Iulie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Turquoise, "August"))
                ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Tomato, "Septembrie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.DarkOrange, "Octombrie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.SaddleBrown, "Noiembrie"))
                ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.HotPink, "Decembrie"))

                Case 1
                ' A two-month slice is the sum of both months' counts, the same way the
                ' histogram's bimester bars are built.
                ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Blue, "Bimestrul I"))
                ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Yellow, "Bimestrul II"))
                ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.LightGreen, "Bimestrul III"))
                ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Plum, "Bimestrul IV"))
                ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Red, "Bimestrul V"))
                ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.RosyBrown, "Bimestrul VI"))

                Case 2
                ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Cyan, "Trimestrul I"))
                ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Magenta, "Trimestrul II"))
                ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Yellow, "Trimestrul III"))
                ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Black, "Trimestrul IV"))

                Case 3
                ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Red, "Cuaternarul I"))
                ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Green, "Cuaternarul II"))
                ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Blue, "Cuaternarul III"))

                Case 4
                ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("02", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("03", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("04", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("05", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("06", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Red, "Semestrul I"))
                ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("08", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("09", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("10", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("11", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1) + NumaraInreg("12", frmRegCOP.ListBox1.Items(i).ToString, frmRegCOP.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' This branch calls GetGraphics without the Grafice qualifier, then DrawThePie,
                ' which takes no arguments.
                g = GetGraphics(myPictureBox)
                DrawThePie()

                ' As in the histogram branch, the pie is shown by assigning the shared bmap after
                ' drawing.
                myPictureBox.Image = bmap

                g.Dispose()

                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                ' Registered here so the export and copy buttons can find this box by name.
                myPicBoxCollection.Add(myPictureBox)
            End If

        Next
    End Sub

    Private Sub frmRegCOPStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is disposed on close, so each opening works on a fresh instance.
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' The toolbar is set to the current bGraphType and to the monthly period. Setting
    ''' ToolStripComboBox1 to index 0 raises its SelectedIndexChanged event, and that handler draws
    ''' the first charts.
    ''' </summary>
    Private Sub frmRegCOPStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Actualizez optiunile
        If bGraphType Then
            ' Index 0 is the "Histogramã" entry and index 1 the "Pie" entry, matching the texts
            ' the handlers below test.
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If

        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart in the selected tab to an image file. The format is picked by
    ''' GetImageFormat from the chosen file name.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim ctrl As Control
        Dim ifmt As Imaging.ImageFormat


        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        ' The dialog opens in the application folder, and RestoreDirectory puts the working folder
        ' back afterwards.
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' The filter order fixes FilterIndex 1 as BMP, the default choice.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ifmt = GetImageFormat(SaveFileDialog1.FileName)
                ' The matching PictureBox is found by rebuilding its name from the selected tab's
                ' caption. If two products have the same text, the first box registered wins.
                For Each ctrl In myPicBoxCollection
                    If ctrl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        Using bmp As New Bitmap(CType(ctrl, PictureBox).ClientSize.Width, CType(ctrl, PictureBox).ClientSize.Height)
                            ' DrawToBitmap renders the control, including its background colour
                            ' and the image, into a bitmap the size of its client area. The Using
                            ' block disposes that copy after it is saved.
                            CType(ctrl, PictureBox).DrawToBitmap(bmp, CType(ctrl, PictureBox).ClientRectangle)
                            SalveazaGraficul(bmp, SaveFileDialog1.FileName, ifmt)
                        End Using
                        ' Only the first match is saved, and the handler stops there.
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
                ' Any failure during format lookup, rendering or saving is reported in a message
                ' box, and the form stays open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the chart in the selected tab through CopiazaGraficul, then opens frmStatTip as a
    ''' modal dialog. The dialog is shown even if no box matched.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ifmt As Imaging.ImageFormat
        Dim ctrl As Control
        ifmt = GetImageFormat(SaveFileDialog1.FileName)
        For Each ctrl In myPicBoxCollection
            If ctrl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                ' The box is rendered into a new bitmap the size of its client area. That bitmap
                ' is disposed right after CopiazaGraficul returns, so CopiazaGraficul must finish
                ' with it before returning.
                Dim bmp As New Bitmap(CType(ctrl, PictureBox).ClientSize.Width, CType(ctrl, PictureBox).ClientSize.Height)
                CType(ctrl, PictureBox).DrawToBitmap(bmp, CType(ctrl, PictureBox).ClientRectangle)
                CopiazaGraficul(bmp)
                bmp.Dispose()
                Exit For
            End If
        Next
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the colour options on the tab for the current chart type. After the modal dialog
    ''' closes, the charts are rebuilt so that saved colour changes take effect.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            ' Tab index 2 holds the histogram colours and index 3 the pie colours.
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog() ' Color pentru Grafic Histograma
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog() ' Color pentru Grafic Pie
        End If

        StergeTaburile(Me)

        ' bGraphType is set again from the combo text. Text matching neither "Histogramã" nor
        ' "Pie" exactly leaves it unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' The period comes from ToolStripComboBox1's index, which must be 0 to 4 to match a case
        ' in DeseneazaTaburile. An index of -1 would make CByte throw.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Skips only the first event, the one raised when Load sets the initial selection, so the
        ' charts are drawn once rather than twice on opening.
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If

        StergeTaburile(Me)
        ' The chart type follows the combo text, then every tab is redrawn with the current
        ' period.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Changing the period discards all tabs and redraws every product with the new grouping,
    ''' keeping the current chart type.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1.HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing goes through FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
