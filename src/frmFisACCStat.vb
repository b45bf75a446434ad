' Builds a statistics window with one tab for each item of frmFisACC.ListBox1, and each tab holds
' a picture box with a histogram or a pie chart of values for each period. DeseneazaTaburile does
' the work. For each item it sums NumaraInreg results over the month codes "01" to "12", grouped
' by the chosen periodicity, then fills ContracteHistData or ContractePie, draws the chart and
' stores the box in myPicBoxCollection. The two toolbar combo boxes choose the periodicity and the
' chart type, and so does closing the options dialog; every such change calls StergeTaburile
' before redrawing. Export and copy find the selected tab's box by its name and render it to a
' bitmap.
Imports System.Drawing.Graphics
Public Class frmFisACCStat
    ''' <summary>
    ''' Holds every picture box built by the latest DeseneazaTaburile call. It is cleared at the
    ''' start of each rebuild, and the export and copy buttons search it by control name.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until the first SelectedIndexChanged of ToolStripComboBox2, which the Load
    ''' handler itself causes. That first event is swallowed so that Load does not draw here;
    ''' drawing is left to the ToolStripComboBox1 handler.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic is the index of ToolStripComboBox1. Values 0 to 4 mean months,
    ''' two-month, three-month, four-month and six-month groups, and any other value leaves the
    ''' chart data list empty. bGraphType is read for each item but never changed inside the loop,
    ''' so every tab gets the same chart type.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim myTabControl As TabControl
        Dim myTabPage As TabPage
        Dim myPicturebox As PictureBox
        Dim i As Integer
        Dim myTitleColor As Font
        Dim myTitlePosition As Integer
        ' Each colour setting read below stores an ARGB integer as text, and an empty value means
        ' the built-in default colour. A value that is not numeric makes CInt throw, and nothing
        ' in this method catches it.
        Dim AppSet As New AppSettings(AppSettings.Config.PrivateFile)

        ' A new TabControl is created on every call. It is named "TabControl1" because both
        ' toolbar buttons look it up under that name through Me.Controls.Item to find the selected
        ' tab.
        myTabControl = New TabControl
        ' Emptied first so the collection lists only the boxes of the tabs about to be built, and
        ' export never matches a box from an earlier rebuild.
        myPicBoxCollection.Clear()

        myTabControl.Name = "TabControl1"
        myTabControl.Size = New Size(608, 400)
        myTabControl.Location = New Point(12, 37)
        Me.Controls.Add(myTabControl)

        ' Builds one tab per list item, in list order, so tab index i matches item i; TabPages(i)
        ' below relies on this. An empty list gives a tab control with no tabs.
        For i = 0 To frmFisACC.ListBox1.Items.Count - 1
            myTabPage = New TabPage
            ' The item text becomes both the tab name and, below, part of the picture box name. If
            ' two items have the same text, both boxes get the same name and export or copy always
            ' picks the first one in the collection.
            myTabPage.Name = "TabPage" & frmFisACC.ListBox1.Items(i).ToString
            myTabPage.Text = frmFisACC.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)
            myPicturebox = New PictureBox
            myPicturebox.Location = New Point(3, 3)
            myPicturebox.Size = New Size(594, 368)
            ' "PictureBox" plus the item text is the key the export and copy handlers rebuild from
            ' SelectedTab.Text, which is the same item text.
            myPicturebox.Name = "PictureBox" & frmFisACC.ListBox1.Items(i).ToString

            If bGraphType Then

                ' The window caption is set again for each item; the value does not change, so
                ' only the chart type decides it.
                Me.Text = "Statistici - Histogramã"
                If AppSet.GetSetting("CuloareFundal") = "" Then
                    myPicturebox.BackColor = Color.White
                Else
                    myPicturebox.BackColor = Color.FromArgb(CInt(AppSet.GetSetting("CuloareFundal")))
                End If
                g = GetGraphics(myPicturebox)
                ' The title is drawn in 16-point bold Arial at y = 10. For example, if the title
                ' measures 120 pixels in a 594-pixel box, it starts at (594 - 120) / 2 = 237.
                myTitleColor = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                myTitlePosition = CInt((myPicturebox.Width - g.MeasureString(frmFisACC.ListBox1.Items(i).ToString, myTitleColor).Width) / 2)
                If AppSet.GetSetting("CuloareTitlu") = "" Then
                    ' Brushes.Black is a shared system brush and is not disposed. Brushes made
                    ' from a setting are created for a single call and disposed right after it.
                    g.DrawString(frmFisACC.ListBox1.Items(i).ToString, myTitleColor, Brushes.Black, myTitlePosition, 10)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(AppSet.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmFisACC.ListBox1.Items(i).ToString, myTitleColor, myBrush, myTitlePosition, 10)
                    myBrush.Dispose()
                End If
                myTitleColor.Dispose()

                ' Cleared on each pass so values from the previous list item do not carry over
                ' into this tab's data.
                ContracteHistData.Clear()

                ' Each case adds one entry per period in calendar order, with the count per case
                ' as follows: 12 months, 6 two-month groups, 4 quarters, 3 four-month groups, or 2
                ' halves.
                Select Case PeriodicitateGrafic
                    Case 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))

                    Case 1
                        ' Each group value is the plain sum of the month results. For example, 3
                        ' for "01" plus 5 for "02" gives 8 for Bimestrul I.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))

                    Case 2
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))

                    Case 3
                        ' Four-month groups cover months 01-04, 05-08 and 09-12, so this case
                        ' gives three bars.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))

                    Case 4
                        ' Half years cover months 01-06 and 07-12, so this case gives two bars.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1)))

                End Select

                ' The axis colour is read once and passed as a Color value, while the scale text
                ' colour below is passed as a brush.
                Dim culoareAxe As Color
                If AppSet.GetSetting("CuloareAxe") = "" Then
                    culoareAxe = Color.Black
                Else
                    culoareAxe = Color.FromArgb(CInt(AppSet.GetSetting("CuloareAxe")))
                End If

                If AppSet.GetSetting("CuloareGradatie") = "" Then
                    ' The axis is drawn before the bars and the names, so those steps paint over
                    ' it.
                    DrawVerticalAxis(g, myPicturebox, culoareAxe, Brushes.Black)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(AppSet.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, myPicturebox, culoareAxe, myBrush)
                    myBrush.Dispose()
                End If

                If AppSet.GetSetting("CuloareBare") = "" Then
                    ' Bars are red unless CuloareBare is set.
                    Draw3DBars(myPicturebox, Color.Red)
                Else
                    Draw3DBars(myPicturebox, Color.FromArgb(CInt(AppSet.GetSetting("CuloareBare"))))
                End If

                If AppSet.GetSetting("CuloareInreg") = "" Then
                    ' Drawn last of the chart parts, so the labels end up on top of the bars.
                    WriteTheNames(myPicturebox, Brushes.Black)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(AppSet.GetSetting("CuloareInreg"))))
                    WriteTheNames(myPicturebox, myBrush)
                    myBrush.Dispose()
                End If

                ' The image is assigned only after the title, axis, bars and names have been
                ' drawn. The box is then added both to its tab and to myPicBoxCollection, so
                ' export and copy can reach it.
                myPicturebox.Image = bmap
                g.Dispose()
                myTabControl.TabPages(i).Controls.Add(myPicturebox)
                myPicBoxCollection.Add(myPicturebox)
            Else
                Me.Text = "Statistici - Pie"
                ' The pie background uses its own setting, PieGenFundal, separate from the
                ' histogram settings. Slice colours are fixed in code, not read from settings.
                If AppSet.GetSetting("PieGenFundal") = "" Then
                    myPicturebox.BackColor = Color.White
                Else
                    myPicturebox.BackColor = Color.FromArgb(CInt(AppSet.GetSetting("PieGenFundal")))
                End If
                ' Cleared on each pass, as for the histogram, so each tab's pie holds only its own
                ' item's values.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0
                        ' Monthly slices use full month names as labels and twelve different
                        ' colours, in calendar order.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.HotPink, "Decembrie"))

                    Case 1
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.RosyBrown, "Bimestrul VI"))

                    Case 2
                        ' The quarter slices use their own colour set. Cyan, magenta, yellow and
                        ' black differ from those used in the monthly and two-month cases.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Black, "Trimestrul IV"))

                    Case 3
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Blue, "Cuaternarul III"))

                    Case 4
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("02", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("03", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("04", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("05", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("06", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("08", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("09", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("10", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("11", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1) + NumaraInreg("12", frmFisACC.ListBox1.Items(i).ToString, frmFisACC.ListView1), Color.Blue, "Semestrul II"))

                End Select
                ' Unlike the histogram branch, GetGraphics is called only after the data list is
                ' filled, and no title is drawn on the pie.
                g = GetGraphics(myPicturebox)
                DrawThePie()
                myPicturebox.Image = bmap
                g.Dispose()
                ' The pie box is registered the same way as the histogram box, so export and copy
                ' work for both chart types.
                myTabControl.TabPages(i).Controls.Add(myPicturebox)
                myPicBoxCollection.Add(myPicturebox)
            End If
        Next
    End Sub

    Private Sub frmFisACCStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close, including the one from ToolStripButton4, disposes the form.
        Me.Dispose()
    End Sub

    Private Sub frmFisACCStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the chart-type combo from bGraphType raises its SelectedIndexChanged event,
        ' which bPrimaData swallows on this first time.
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ' Setting the periodicity combo to 0 raises its SelectedIndexChanged event, if the index
        ' was not already 0, and that handler draws the first set of tabs.
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to a file. If the dialog is cancelled, nothing
    ''' happens.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim myPicturebox As Control
        Dim myImageFormat As Imaging.ImageFormat

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Offers seven formats in pairs of label and pattern; FilterIndex 1 selects the first
        ' pair, BMP.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True


        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                ' The image format is chosen from the file name the user typed or picked, not from
                ' the filter index.
                myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                For Each myPicturebox In myPicBoxCollection
                    ' Matches the box whose name is "PictureBox" followed by the selected tab's
                    ' text; Exit For stops at the first match.
                    If myPicturebox.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap has the box's client size, normally 594 by 368 as set in
                        ' DeseneazaTaburile, and Using disposes it after saving.
                        Using myBitmap As New Bitmap(CType(myPicturebox, PictureBox).ClientSize.Width, CType(myPicturebox, PictureBox).ClientSize.Height)
                            CType(myPicturebox, PictureBox).DrawToBitmap(myBitmap, CType(myPicturebox, PictureBox).ClientRectangle)
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, myImageFormat)
                        End Using
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any exception while finding, rendering or saving is shown with its message, and
                ' the form stays open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders the selected tab's chart the same way as export, hands it to CopiazaGraficul, and
    ''' disposes the bitmap afterwards.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myPicturebox As Control
        Dim myImageFormat As Imaging.ImageFormat

        myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        For Each myPicturebox In myPicBoxCollection
            If myPicturebox.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim myBitmap As New Bitmap(CType(myPicturebox, PictureBox).ClientSize.Width, CType(myPicturebox, PictureBox).ClientSize.Height)
                CType(myPicturebox, PictureBox).DrawToBitmap(myBitmap, CType(myPicturebox, PictureBox).ClientRectangle)
                CopiazaGraficul(myBitmap)
                myBitmap.Dispose()
                Exit For
            End If
        Next
        ' frmStatTip is shown modally after the copy loop, whether or not a matching box was
        ' found.
        frmStatTip.ShowDialog()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' The options dialog opens on the page that fits the current chart type: 2 for histogram,
        ' 3 for pie.
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' StergeTaburile is called before every DeseneazaTaburile call in this form.
        StergeTaburile(Me)
        ' Only the exact texts "Histogramã" and "Pie" change bGraphType; any other text keeps the
        ' previous chart type.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Skips only the first change, the one Load causes; every later change rebuilds the tabs
        ' with the newly chosen chart type.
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
            DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
        End If
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' A new periodicity keeps the current chart type and rebuilds every tab with the new
        ' grouping.
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
