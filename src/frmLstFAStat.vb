''' <summary>
''' Draws, for every entry of frmLstFA.ListBox1, a tab holding a histogram or pie chart built from
''' NumaraInregItem4 results for the month codes "01" to "12", grouped by the period chosen in
''' ToolStripComboBox1. DeseneazaTaburile builds a fresh TabControl with one PictureBox per entry
''' and fills ContracteHistData or ContractePie for each tab. It then draws through g and bmap and
''' records every PictureBox in myPicBoxCollection. The period combo, the chart-type combo and the
''' options button each call StergeTaburile and then DeseneazaTaburile, with bGraphType choosing the
''' chart kind. Export and clipboard copy find the selected tab's PictureBox by its name and render
''' it into a new Bitmap.
''' </summary>
Public Class frmLstFAStat
    ''' <summary>
    ''' Holds the PictureBoxes made by the last DeseneazaTaburile run, one per tab, added without
    ''' keys. Export and copy can only find a chart by walking this collection and comparing names.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' True until ToolStripComboBox2 raises its first SelectedIndexChanged, which happens when the
    ''' Load handler sets its index. The drawing for that moment comes from ToolStripComboBox1's
    ''' handler, so this flag keeps the tabs from being built twice on open.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic is the period index from ToolStripComboBox1: 0 gives 12 monthly buckets,
    ''' 1 gives 6 two-month buckets, 2 gives 4 three-month buckets, 3 gives 3 four-month buckets and
    ''' 4 gives 2 six-month buckets. Any other value matches no Case, so the data list stays empty
    ''' for every tab.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim TabControl1 As New System.Windows.Forms.TabControl
        Dim TabPage1 As System.Windows.Forms.TabPage
        Dim i As Integer
        Dim PicBox As PictureBox
        ' Settings are read from the private configuration file, and an empty string for a colour
        ' key means the built-in default is used.
        Dim MySett As New AppSettings(AppSettings.Config.PrivateFile)
        Dim font As System.Drawing.Font
        Dim sbr As SolidBrush
        Dim sbr1 As SolidBrush
        Dim sbr2 As SolidBrush
        Dim AxeColor As System.Drawing.Color
        Dim AxeCenter As Integer

        ' The collection is emptied first so it refers only to the PictureBoxes made by this run,
        ' not to those of a previous one.
        myPicBoxCollection.Clear()
        With TabControl1
            .Name = "TabControl1"
            .Size = New System.Drawing.Size(608, 400)
            .Location = New System.Drawing.Point(12, 37)
        End With
        ' A new TabControl named TabControl1 is added to the form on every call, and export and
        ' copy look it up by that name through Me.Controls. StergeTaburile is therefore called
        ' before every rebuild.
        Me.Controls.Add(TabControl1)

        ' Tabs follow the order of the ListBox entries, so index i addresses both the ListBox item
        ' and the TabPage added for it.
        For i = 0 To frmLstFA.ListBox1.Items.Count - 1
            TabPage1 = New System.Windows.Forms.TabPage()
            TabPage1.Name = "TabPage" & frmLstFA.ListBox1.Items.Item(i).ToString 'numele taburilor
            TabPage1.Text = frmLstFA.ListBox1.Items.Item(i).ToString 'titlul taburilor

            TabControl1.TabPages.Add(TabPage1) 'adaugam taburile in tabcontrolul definit mai inainte

            'deseneaza chiar grafica in taburi pornind chiar de la 0 pana cand ajunge la cantitatea de taburi
            'care sunt in cantitatea de elemente in listbox1
            PicBox = New PictureBox
            With PicBox
                .Location = New System.Drawing.Point(3, 3)
                .Size = New System.Drawing.Size(594, 368)
                ' The PictureBox name is "PictureBox" plus the entry text, which is also the tab
                ' text. Export and copy rebuild this name from SelectedTab.Text, so two entries
                ' with the same text resolve to the first matching PictureBox.
                .Name = "PictureBox" & frmLstFA.ListBox1.Items.Item(i).ToString
                ' bGraphType is read again for every tab. The form caption is reset inside the
                ' loop, so its final value is the same as after the first tab.
                If bGraphType = True Then
                    'seteaza cuvantul statistici in bara de sus
                    Me.Text = "Statistici - Histogramã"
                    'seteaza culoarea de fundal
                    If MySett.GetSetting("CuloareFundal") = "" Then
                        .BackColor = System.Drawing.Color.White
                    Else
                        ' The stored setting string is converted to the Integer ARGB value for
                        ' Color.FromArgb. A non-numeric value would raise a conversion error here.
                        .BackColor = System.Drawing.Color.FromArgb(MySett.GetSetting("CuloareFundal"))
                    End If
                    'objectul drawing
                    g = GetGraphics(PicBox)

                    font = New Font("Arial", 16, System.Drawing.FontStyle.Bold)
                    'seteaza pozitia orizontala a titlului in mijloc
                    AxeCenter = Math.Max(0, CInt((PicBox.Width - g.MeasureString(frmLstFA.ListBox1.Items.Item(i).ToString, font).Width) / 2))
                    ' The title goes at y = 10, in black unless a CuloareTitlu colour is stored.
                    ' The custom brush is disposed straight after use.
                    If MySett.GetSetting("CuloareTitlu") = "" Then
                        'pune titlul sub grafic (dupa imaginea picboxului)
                        g.DrawString(frmLstFA.ListBox1.Items.Item(i).ToString, font, Brushes.Black, CSng(AxeCenter), 10)
                    Else
                        sbr = New SolidBrush(System.Drawing.Color.FromArgb(MySett.GetSetting("CuloareTitlu")))
                        g.DrawString(frmLstFA.ListBox1.Items.Item(i).ToString, font, sbr, CSng(AxeCenter), 10)
                        sbr.Dispose()
                    End If
                    font.Dispose()
                    ' ContracteHistData is cleared per tab so the bars drawn below reflect only
                    ' this entry's values.
                    ContracteHistData.Clear()
                    ' Each bucket is the sum of NumaraInregItem4 for its month codes, the current
                    ' entry text and frmLstFA.ListView1. For example, with PeriodicitateGrafic =
                    ' 2, "Trimestrul II" adds the results for "04", "05" and "06", so 3, 0 and 5
                    ' give a bar of 8.
                    Select Case PeriodicitateGrafic
                        Case 0
                            ContracteHistData.Add(New HistGraphData("Ian", NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Feb", NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Mar", NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Apr", NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Mai", NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Iun", NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Iul", NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Aug", NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Sep", NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Oct", NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Noi", NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Dec", NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                        Case 1
                            ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                        Case 2
                            ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                        ' The four-month grouping gives three buckets: months 01-04, 05-08 and
                        ' 09-12.
                        Case 3
                            ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                        Case 4
                            ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                            ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1)))
                    End Select

                    ' The axis colour and graduation brush come from separate keys. Black is the
                    ' default for both, and the custom brush is disposed once DrawVerticalAxis
                    ' returns.
                    If MySett.GetSetting("CuloareAxe") = "" Then
                        AxeColor = System.Drawing.Color.Black
                    Else
                        AxeColor = System.Drawing.Color.FromArgb(MySett.GetSetting("CuloareAxe"))
                    End If
                    If MySett.GetSetting("CuloareGradatie") = "" Then
                        DrawVerticalAxis(g, PicBox, AxeColor, Brushes.Black)
                    Else
                        sbr1 = New SolidBrush(System.Drawing.Color.FromArgb(MySett.GetSetting("CuloareGradatie")))
                        DrawVerticalAxis(g, PicBox, AxeColor, sbr1)
                        sbr1.Dispose()
                    End If
                    ' The bars default to red. From here on the explicit CInt is the same
                    ' conversion the other colour keys get implicitly.
                    If MySett.GetSetting("CuloareBare") = "" Then
                        Draw3DBars(PicBox, Color.Red)
                    Else
                        Draw3DBars(PicBox, System.Drawing.Color.FromArgb(CInt(MySett.GetSetting("CuloareBare"))))
                    End If
                    ' WriteTheNames writes the labels with the CuloareInreg brush, or black when
                    ' that key is empty.
                    If MySett.GetSetting("CuloareInreg") = "" Then
                        WriteTheNames(PicBox, Brushes.Black)
                    Else
                        sbr2 = New SolidBrush(System.Drawing.Color.FromArgb(CInt(MySett.GetSetting("CuloareInreg"))))
                        WriteTheNames(PicBox, sbr2)
                        sbr2.Dispose()
                    End If

                    ' bmap becomes the PictureBox image only after every drawing call above has
                    ' run, so the picture shows the finished chart.
                    .Image = bmap 'dadeam bitmap-ul in picbox
                    ' g is released once per tab. The next iteration gets a new one from
                    ' GetGraphics for its own PictureBox.
                    g.Dispose()

                    TabControl1.TabPages.Item(i).Controls.Add(PicBox)
                    ' Passing Nothing as the key adds the PictureBox without a key, so it can only
                    ' be reached by walking the collection.
                    myPicBoxCollection.Add(PicBox, Nothing)
                Else
                    Me.Text = "Statistici - Pie"
                    ' The pie background uses its own key, PieGenFundal, separate from the
                    ' histogram's CuloareFundal, with white as the default.
                    If MySett.GetSetting("PieGenFundal") = "" Then
                        .BackColor = System.Drawing.Color.White
                    Else
                        .BackColor = System.Drawing.Color.FromArgb(MySett.GetSetting("PieGenFundal"))
                    End If
                    ' ContractePie is cleared per tab so DrawThePie works only on this entry's
                    ' slices.
                    ContractePie.Clear()

                    ' Same grouping as the histogram, but each slice carries a fixed colour and a
                    ' full label. The colours are not read from settings here.
                    Select Case PeriodicitateGrafic
                        Case 0
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Blue, "Ianuarie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Yellow, "Februarie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.LightGreen, "Martie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Plum, "Aprilie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Red, "Mai"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.RosyBrown, "Iunie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.SeaGreen, "Iulie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Turquoise, "August"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Tomato, "Septembrie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.DarkOrange, "Octombrie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.SaddleBrown, "Noiembrie"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.HotPink, "Decembrie"))
                        Case 1
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Blue, "Bimestrul I"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Yellow, "Bimestrul II"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.LightGreen, "Bimestrul III"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Plum, "Bimestrul IV"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Red, "Bimestrul V"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.RosyBrown, "Bimestrul VI"))
                        Case 2
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Cyan, "Trimestrul I"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Magenta, "Trimestrul II"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Yellow, "Trimestrul III"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Black, "Trimestrul IV"))
                        Case 3
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Red, "Cuaternarul I"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Green, "Cuaternarul II"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Blue, "Cuaternarul III"))
                        Case 4
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("01", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("02", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("03", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("04", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("05", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("06", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Red, "Semestrul I"))
                            ContractePie.Add(New PieGraphData(NumaraInregItem4("07", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("08", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("09", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("10", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("11", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1) + NumaraInregItem4("12", frmLstFA.ListBox1.Items.Item(i).ToString, frmLstFA.ListView1), Color.Blue, "Semestrul II"))
                    End Select

                    ' DrawThePie takes no arguments, so it must run after g is obtained for this
                    ' PictureBox and after ContractePie is filled.
                    g = GetGraphics(PicBox)
                    DrawThePie()
                    .Image = bmap 'dadeam bitmap-ul in picbox
                    g.Dispose()
                    TabControl1.TabPages.Item(i).Controls.Add(PicBox)
                    ' Both branches end the same way: the PictureBox is placed on tab i and
                    ' recorded for export and copy.
                    myPicBoxCollection.Add(PicBox, Nothing)
                End If
            End With
        Next
    End Sub

    Private Sub frmLstFAStat_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposing while closing also releases the TabControl and PictureBoxes added at run time,
        ' since they sit in Me.Controls.
        Me.Dispose()
    End Sub

    Private Sub frmLstFAStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Picks the chart-type entry matching bGraphType, with index 0 as histogram and 1 as pie.
        ' This first change is swallowed by bPrimaData. The drawing itself is triggered by setting
        ' ToolStripComboBox1's index on the next line, which raises that combo's
        ' SelectedIndexChanged.
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        'seteaza periodicitatea statisticii
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saves the chart on the selected tab to an image file, in the format GetImageFormat derives
    ''' from the chosen file name.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'de aici exportam graficul
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|" & _
                                 "GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|" & _
                                 "TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|" & _
                                "WMF - Windows Metafile Format|*.wmf"
        ' FilterIndex is 1-based, so 1 preselects the BMP entry.
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' later relative paths are unaffected by where the user browsed.
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Try
                Dim configData As System.Drawing.Imaging.ImageFormat
                ' The format is taken before any rendering, so a failure here is also reported by
                ' the Catch below.
                configData = GetImageFormat(SaveFileDialog1.FileName)

                ' The search stops at the first PictureBox whose name matches the selected tab. If
                ' none matches, nothing is saved and no message is shown.
                For Each ctl As Control In myPicBoxCollection
                    ' When no tab exists, for example with an empty ListBox1, SelectedTab is
                    ' Nothing. The resulting exception ends up in the error message box below.
                    If ctl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap matches the client area, and DrawToBitmap renders the control
                        ' as shown, including its background colour and image. The Using block
                        ' disposes the bitmap once SalveazaGraficul returns.
                        Using bmp As Bitmap = New Bitmap(ctl.ClientSize.Width, ctl.ClientSize.Height)
                            ctl.DrawToBitmap(bmp, ctl.ClientRectangle)
                            SalveazaGraficul(bmp, SaveFileDialog1.FileName, configData)
                        End Using
                        Exit For
                    End If
                Next

            Catch ex As Exception
                ' Every exception from format lookup, rendering or saving is shown to the user
                ' with its message and is not rethrown.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, _
                    "Eroare la export", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error, _
                    MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart to the clipboard through CopiazaGraficul, using the same
    ''' name-matching search as export.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'de aici copiem in clipboard
        Dim configData As System.Drawing.Imaging.ImageFormat
        configData = GetImageFormat(SaveFileDialog1.FileName)
        For Each ctl As Control In myPicBoxCollection
            If ctl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim bmp As Bitmap = New Bitmap(ctl.ClientSize.Width, ctl.ClientSize.Height)
                ctl.DrawToBitmap(bmp, ctl.ClientRectangle)
                ' CopiazaGraficul receives the bitmap before it is disposed on the next line, so
                ' it has to finish using it during the call.
                CopiazaGraficul(bmp)
                bmp.Dispose()
                Exit For
            End If
        Next
        ' frmStatTip opens modally after the search, whether or not a matching PictureBox was
        ' found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options on the colour tab for the current chart type: 2 for histogram, 3 for pie.
    ''' The tabs are rebuilt afterwards whatever the dialog result, so newly saved colours show at
    ''' once.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Index 2 is the histogram colour tab and index 3 the pie colour tab. The dialog is modal,
        ' so the rebuild below waits until it closes.
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2) 'deplasam tabul curaent pe culori
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3) 'deplasam tabul curaent pe culori
            frmOptiuni.ShowDialog()
        End If

        'daca se apasa pe Optiuni, se reincarca taburile cu noile optiuni de culoare, fundal, etc
        StergeTaburile(Me)

        ' bGraphType is set again from the combo text before redrawing. The text must be exactly
        ' "Histogramã" or "Pie", and any other text leaves bGraphType as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' The current period index is passed in, so the rebuilt tabs keep the grouping the user
        ' had selected.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Skips only the first change, the one caused by the Load handler. Every later change
        ' rebuilds the tabs.
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If
        ' Runs before bGraphType is updated; DeseneazaTaburile reads the new value only after the
        ' Select Case.
        StergeTaburile(Me)
        'deseneaza la loc toate aceste taburi...
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' Redraws with the current period so that switching the chart type keeps the grouping.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Changing the period rebuilds every tab, whatever the chart type. This handler also produces
    ''' the first drawing when Load sets index 0.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        'deseneaza la loc toate aceste taburi...
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help source set in HelpProvider1's HelpNamespace, with this form as owner.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, where the form disposes itself.
        Me.Close()
    End Sub

End Class
