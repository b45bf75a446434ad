' Builds a statistics window with one tab for each entry in frmRapA's ListBox1, each tab charting
' the records NumaraInreg counts in frmRapA's ListView1 for that entry, grouped by period.
' DeseneazaTaburile creates a TabControl plus one TabPage and PictureBox per entry, fills the
' shared ContracteHistData or ContractePie list, and draws a histogram or a pie depending on the
' shared bGraphType flag, using colours from the private AppSettings file. The two toolbar combo
' boxes choose the grouping and the chart type, and every change calls StergeTaburile on the form
' before redrawing. The export and copy buttons find the selected tab's picture box by name and
' render it to a bitmap. The shared g and bmap carry one chart at a time: each chart is drawn,
' assigned to its box and attached before the next tab starts.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class frmRapAStat
    ''' <summary>
    ''' Holds every picture box created by the last DeseneazaTaburile run. The export and copy
    ''' handlers search it by name to find the chart on the selected tab.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' Starts True so that ToolStripComboBox2's first SelectedIndexChanged is ignored. That first
    ''' event comes from Load setting the index, and ToolStripComboBox1's change draws the charts
    ''' instead, so they are not drawn twice.
    ''' </summary>
    Private bPrimaData As Boolean = True
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' PeriodicitateGrafic picks the grouping: 0 gives 12 months, 1 gives 6 two-month bars, 2 gives
    ''' 4 three-month bars, 3 gives 3 four-month bars and 4 gives 2 six-month bars. Any other value
    ''' matches no Case, so the data list stays empty for every tab.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        ' The settings are read fresh on each call, so colours changed in the options window apply
        ' at the next redraw.
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
        ' Cleared before new boxes are added, so a lookup by name only sees boxes from this run.
        myPicBoxCollection.Clear()
        'Pe fiecare iteratie creez un Picture Box, un TabPage,
        'desenez "componentele axei" apoi bara si scriu numele
        Dim myTab As New System.Windows.Forms.TabControl
        ' The export and copy handlers find the control by this exact name through Me.Controls, so
        ' renaming it here breaks both.
        myTab.Name = "TabControl1"
        myTab.Size = New System.Drawing.Size(608, 400)
        myTab.Location = New System.Drawing.Point(12, 37)
        ' The position and size keep the tabs below the toolbar. The picture box below is 594x368
        ' so it fits inside a tab page of this control.
        Me.Controls.Add(myTab)
        ' Tabs are created in list order, so TabPages.Item(index) used later is the page added in
        ' this same iteration.
        For index As Integer = 0 To frmRapA.ListBox1.Items.Count - 1
            Dim myPage As New System.Windows.Forms.TabPage
            ' The page text is the entry's text, and the export and copy handlers rebuild the box
            ' name from SelectedTab.Text. Two entries with the same text give two boxes with the
            ' same name, and the first one in the collection wins.
            myPage.Name = "TabPage" & frmRapA.ListBox1.Items(index).ToString
            myPage.Text = frmRapA.ListBox1.Items(index).ToString
            myTab.TabPages.Add(myPage)

            Dim myPicbox As New System.Windows.Forms.PictureBox
            myPicbox.Location = New System.Drawing.Point(3, 3)
            myPicbox.Size = New System.Drawing.Size(594, 368)
            myPicbox.Name = "PictureBox" & frmRapA.ListBox1.Items(index).ToString

            ' bGraphType is shared state set by the chart-type combo box and the options handler.
            ' It is read again for every entry, so all tabs in one run use the same chart type.
            If bGraphType = True Then
                Me.Text = "Statistici - Histogramã"
                ' An empty setting means no colour has been saved, so white is used. Otherwise the
                ' text is converted to the Integer that Color.FromArgb expects, so it must hold a
                ' numeric ARGB value.
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    myPicbox.BackColor = Color.White
                Else
                    myPicbox.BackColor = System.Drawing.Color.FromArgb(mySettings.GetSetting("CuloareFundal"))
                End If

                ' g becomes the drawing surface for this box. The title and axis are drawn on it,
                ' and bmap is what the box displays afterwards.
                g = GetGraphics(myPicbox)

                'titlu 
                Dim SFont As Font = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim TitleX As Integer = CInt((myPicbox.Width - g.MeasureString(frmRapA.ListBox1.Items(index).ToString, SFont).Width) / 2)
                ' The title is drawn 10 pixels from the top at TitleX. For example, a title
                ' measuring 120 pixels in a 594-pixel box starts at (594 - 120) / 2 = 237.
                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRapA.ListBox1.Items(index).ToString, SFont, Brushes.Black, TitleX, 10)
                Else
                    Dim SBrush As New SolidBrush(System.Drawing.Color.FromArgb(mySettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmRapA.ListBox1.Items(index).ToString, SFont, SBrush, TitleX, 10)
                    ' The brush built from the setting is disposed here, but Brushes.Black in the
                    ' other branch is a shared system brush and is not disposed.
                    SBrush.Dispose()
                End If
                SFont.Dispose()

                ' Emptied for each entry so the previous tab's bars do not carry over into this
                ' chart.
                ContracteHistData.Clear()
                ' Each bar's value is NumaraInreg's count for a two-digit month string, for the
                ' current entry, in frmRapA.ListView1. Wider periods add those monthly counts
                ' together.
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ' Monthly: twelve bars, labelled with Romanian month abbreviations, one
                        ' NumaraInreg call per month "01" to "12".
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                    Case 1 'bimestrial
                        ' Two-month groups: for example "Bimestrul III" is the count for "05" plus
                        ' the count for "06". With 4 and 7 records, the bar is 11.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                    Case 2 'trimestial
                        ' Three-month groups: months 01-03, 04-06, 07-09 and 10-12, four bars in
                        ' all.
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                    Case 3 'cuaternar
                        ' Four-month groups: months 01-04, 05-08 and 09-12, three bars in all.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                    Case 4 'semestrial
                        ' Half-year groups: months 01-06 and 07-12, two bars whose sum equals the
                        ' year's total of the monthly counts.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1)))
                End Select

                ' The axis colour is kept as a Color and passed by value, so nothing needs
                ' disposing. The gradation colour below needs a brush instead.
                Dim CuloareAxe As Color
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    CuloareAxe = Drawing.Color.Black
                Else
                    CuloareAxe = System.Drawing.Color.FromArgb(mySettings.GetSetting("CuloareAxe"))
                End If

                ' DrawVerticalAxis receives g explicitly along with the box. The label brush is
                ' either the shared black brush or a temporary one disposed right after the call.
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, myPicbox, CuloareAxe, Brushes.Black)
                Else
                    Dim SBrush As New SolidBrush(System.Drawing.Color.FromArgb(mySettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, myPicbox, CuloareAxe, SBrush)
                    SBrush.Dispose()
                End If
                ' Red is the bar colour used when no CuloareBare setting exists.
                If mySettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(myPicbox, Drawing.Color.Red)
                Else
                    Draw3DBars(myPicbox, System.Drawing.Color.FromArgb(mySettings.GetSetting("CuloareBare")))
                End If

                ' The record names are written last so they sit on top of the bars already drawn.
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(myPicbox, Brushes.Black)
                Else
                    Dim SBrush As New SolidBrush(System.Drawing.Color.FromArgb(mySettings.GetSetting("CuloareInreg")))
                    WriteTheNames(myPicbox, SBrush)
                    SBrush.Dispose()
                End If

                ' The box shows bmap as it stands after all the drawing above. Assigning it before
                ' drawing finished would show an incomplete chart.
                myPicbox.Image = bmap
                ' g is disposed once drawing is done. The next entry gets a new one from
                ' GetGraphics.
                g.Dispose()
                myTab.TabPages.Item(index).Controls.Add(myPicbox)
                ' Added to the collection only after it is placed on its tab, so every collected
                ' box belongs to a tab of this run.
                myPicBoxCollection.Add(myPicbox)
            Else
                ' The pie branch reads its background from PieGenFundal, a different setting from
                ' the histogram's CuloareFundal.
                Me.Text = "Statistici - Pie"
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    myPicbox.BackColor = Color.White
                Else
                    myPicbox.BackColor = System.Drawing.Color.FromArgb(mySettings.GetSetting("PieGenFundal"))
                End If
                ' Emptied for each entry, like the histogram list, so slices from the previous tab
                ' do not accumulate.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ' Each slice pairs a count with a fixed colour and a full month name. The
                        ' same NumaraInreg sums as the histogram decide the values.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.HotPink, "Decembrie"))
                    Case 1 'bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'trimestial
                        ' The three-month pie uses its own colour set (Cyan, Magenta, Yellow,
                        ' Black) instead of the first four monthly colours.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Black, "Trimestrul IV"))
                    Case 3 'cuaternar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Blue, "Cuaternarul III"))
                    Case 4 'semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("02", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("03", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("04", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("05", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("06", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("08", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("09", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("10", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("11", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1) + NumaraInreg("12", frmRapA.ListBox1.Items(index).ToString, frmRapA.ListView1), System.Drawing.Color.Blue, "Semestrul II"))
                End Select
                ' Unlike the histogram, g is obtained only after the data list is filled, because
                ' nothing is drawn before DrawThePie.
                g = GetGraphics(myPicbox)
                ' DrawThePie takes no arguments. It runs only after ContractePie holds this
                ' entry's slices and g is set for this box.
                DrawThePie()
                myPicbox.Image = bmap
                g.Dispose()
                myTab.TabPages.Item(index).Controls.Add(myPicbox)
                myPicBoxCollection.Add(myPicbox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disposing on close means the form's controls and the picture boxes on its tabs are released
    ''' with it.
    ''' </summary>
    Private Sub frmRapAStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The chart-type combo is set before the period combo. Its change event is swallowed by
    ''' bPrimaData, and setting the period combo then triggers the single initial draw.
    ''' </summary>
    Private Sub frmRapAStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If bGraphType = True Then
            ' Index 0 is expected to be the histogram entry and index 1 the pie, matching the
            ' texts tested in the change handlers.
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ' This raises ToolStripComboBox1_SelectedIndexChanged, which draws the tabs with the
        ' monthly grouping.
        ToolStripComboBox1.SelectedIndex = 0 'cand pornesc formul selecteaza in combobox prima valoare
    End Sub

    ''' <summary>
    ''' Exports only the chart on the selected tab, as shown on screen, to the file the user picks.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.SaveFileDialog1.FileName = "grafic"
        Me.SaveFileDialog1.Title = "Exportã grafic" 'Atribuie titlul ferestrei salvafile
        Me.SaveFileDialog1.InitialDirectory = Application.StartupPath 'Seteazã directorul activ la folderul din care ruleazã programul
        Me.SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf" 'Seteazã filtru pentru filele salvate
        Me.SaveFileDialog1.FilterIndex = 1 'Seteazã indexul filtrului la BMP
        ' The filter order fixes FilterIndex, so index 1 is BMP. The format actually written comes
        ' from GetImageFormat on the chosen file name, not from the filter index.
        Me.SaveFileDialog1.RestoreDirectory = True


        If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Anything thrown from here on, including by GetImageFormat, is caught below and
                ' shown as a message instead of closing the form.
                Dim theImageFormat As ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                Dim ctrl As Control
                For Each ctrl In myPicBoxCollection
                    ' The box is matched by rebuilding its name from the selected tab's text. If
                    ' no box matches, the loop ends and nothing is saved, with no message.
                    If ctrl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        Dim myPicBoxBitmap As Bitmap
                        ' The bitmap is the box's client size, so DrawToBitmap below copies
                        ' exactly the visible chart area.
                        myPicBoxBitmap = New Bitmap(CType(ctrl, PictureBox).ClientSize.Width, CType(ctrl, PictureBox).ClientSize.Height)
                        Try
                            ' DrawToBitmap renders the control itself, including the BackColor and
                            ' the assigned image, rather than copying bmap.
                            CType(ctrl, PictureBox).DrawToBitmap(myPicBoxBitmap, CType(ctrl, PictureBox).ClientRectangle)
                            SalveazaGraficul(myPicBoxBitmap, SaveFileDialog1.FileName, theImageFormat)
                        Finally
                            ' Runs even when saving throws, so the temporary bitmap is released
                            ' before the outer Catch shows the error.
                            myPicBoxBitmap.Dispose()
                        End Try
                        ' Stops at the first match, so with duplicate entry names only the first
                        ' box with that name is exported.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' The exception text is appended so the user sees why the export failed, for
                ' example a locked or read-only file.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart to the clipboard through CopiazaGraficul, using the same
    ''' name lookup as the export.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim theImageFormat As ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        Dim ctrl As Control
        For Each ctrl In myPicBoxCollection
            ' This lookup matches the export handler's, so the same duplicate-name and no-match
            ' behaviour applies. With no match, nothing is copied but the notice below still
            ' appears.
            If ctrl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim myPicBoxBitmap As Bitmap
                myPicBoxBitmap = New Bitmap(CType(ctrl, PictureBox).ClientSize.Width, CType(ctrl, PictureBox).ClientSize.Height)
                CType(ctrl, PictureBox).DrawToBitmap(myPicBoxBitmap, CType(ctrl, PictureBox).ClientRectangle)
                ' The bitmap is disposed right after this call, so CopiazaGraficul must finish
                ' using it before returning.
                CopiazaGraficul(myPicBoxBitmap)
                myPicBoxBitmap.Dispose()
                Exit For
            End If
        Next
        'Afiseaza un dialog pentru a il informa pe usr de faptul ca graficul a fost copiat in Clipboard
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Tab 2 of the options window holds the histogram colours, tab 3 the pie colours. ShowDialog
    ''' blocks, so the redraw below runs after the options window closes, however it was closed.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' The old tabs are cleared before redrawing so the new charts pick up colours saved in the
        ' options window.
        StergeTaburile(Me)
        ' The chart type is re-read from the combo text so bGraphType agrees with what the combo
        ' shows before the redraw.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' CByte of SelectedIndex requires a non-negative index, because CByte(-1) throws an
        ' OverflowException.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' After the first, swallowed event, every change of chart type rebuilds all tabs, keeping the
    ''' current period grouping.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
        Else
            ' Runs before DeseneazaTaburile adds a new TabControl named TabControl1, which the
            ' export and copy lookups find by that name.
            StergeTaburile(Me)
            Select Case ToolStripComboBox2.Text
                Case "Histogramã"
                    bGraphType = True
                Case "Pie"
                    ' Only the two exact texts are recognised. Any other text leaves bGraphType as
                    ' it was.
                    bGraphType = False
            End Select
            DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' Any change of grouping rebuilds every tab with the new period, keeping the current chart
    ''' type.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1's HelpNamespace, with this form as its
        ' parent.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

End Class
