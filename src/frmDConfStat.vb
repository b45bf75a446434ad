' Builds a statistics window with one tab for each entry in frmDConf.ListBox1. Each tab's picture
' box holds a histogram or a pie chart of record counts, grouped by month or by two-, three-,
' four- or six-month periods, and NumaraInreg counts them from frmDConf.ListView1.
' DeseneazaTaburile does all the building, and the two toolbar combo boxes choose the chart type
' and the period; every change clears the tabs with StergeTaburile and then rebuilds them. Drawing
' relies on shared state outside this class: bGraphType picks the chart, ContracteHistData or
' ContractePie holds the values, g is the Graphics the helpers draw with, and bmap is the picture
' given to each box. Each built box is also kept in myPicBoxCollection, where the export and copy
' buttons look up the box on the selected tab by its name.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing.Imaging

Public Class frmDConfStat
    ''' <summary>
    ''' Holds the picture boxes of the current build, one per tab. It is cleared at the start of
    ''' each rebuild, and the export and copy buttons search it by control name.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until ToolStripComboBox2 first raises SelectedIndexChanged, which happens when
    ''' Load sets its index. That first event is skipped, so the first build comes only from
    ''' ToolStripComboBox1.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' Adds a new TabControl and fills one tab per list entry. The period index runs 0 to 4
    ''' (monthly, two-month, three-month, four-month, six-month); a larger value matches no Select
    ''' Case branch, so it adds no values to the chart.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim myTB As New TabControl
        Dim myTP As TabPage
        Dim myPB As PictureBox
        Dim i As Integer
        ' Every colour key below follows one rule: an empty setting means the built-in default,
        ' and any other value is passed to Color.FromArgb as an ARGB number.
        Dim myAppSettings As New AppSettings(AppSettings.Config.PrivateFile)
        myPicBoxCollection.Clear()

        ' The export and copy buttons find this control through Me.Controls.Item("TabControl1"),
        ' so the name must stay as it is.
        myTB.Name = "TabControl1"
        myTB.Size = New System.Drawing.Size(608, 400)
        myTB.Location = New System.Drawing.Point(12, 37)
        Me.Controls.Add(myTB)

        ' An empty ListBox1 leaves an empty TabControl, and the form title is then not changed.
        For i = 0 To frmDConf.ListBox1.Items.Count - 1
            myTP = New TabPage
            myTP.Name = "TabPage" & frmDConf.ListBox1.Items(i).ToString
            myTP.Text = frmDConf.ListBox1.Items(i).ToString
            myTB.TabPages.Add(myTP)

            myPB = New PictureBox
            myPB.Location = New System.Drawing.Point(3, 3)
            myPB.Size = New System.Drawing.Size(594, 368)
            ' The box name is "PictureBox" plus the entry text, the same text as the tab caption.
            ' The export and copy handlers rebuild this name from the selected tab to find the
            ' box.
            myPB.Name = "PictureBox" & frmDConf.ListBox1.Items(i).ToString


            ' The same global flag also sets the window title. The title is set again on each
            ' pass, always to the same value for a given chart type.
            If bGraphType Then
                Me.Text = "Statistici - Histogramã"
                'Daca nu exista setari salvate
                If myAppSettings.GetSetting("CuloareFundal") = "" Then
                    myPB.BackColor = Color.White
                Else
                    ' The stored setting is text, which is converted to the Integer that FromArgb
                    ' takes, so it must hold a whole number.
                    myPB.BackColor = Color.FromArgb(myAppSettings.GetSetting("CuloareFundal"))
                End If

                ' The histogram takes g before filling its data because the centred title is drawn
                ' first. The pie branch takes g only after its data is filled.
                g = GetGraphics(myPB)


                Dim myfont As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim mysize As Integer = CInt((myPB.Width - g.MeasureString(frmDConf.ListBox1.Items(i).ToString, myfont).Width) / 2)

                'Daca nu exista setari salvate
                If myAppSettings.GetSetting("CuloareTitlu") = "" Then
                    ' With a 594 pixel box and a title measured at 100 pixels, the left edge is
                    ' CInt((594 - 100) / 2) = 247, and the text starts 10 pixels from the top.
                    g.DrawString(frmDConf.ListBox1.Items(i).ToString, myfont, System.Drawing.Brushes.Black, mysize, 10)
                Else
                    Dim TitleBrush As New SolidBrush(Color.FromArgb(myAppSettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmDConf.ListBox1.Items(i).ToString, myfont, TitleBrush, mysize, 10)
                    ' Only the brush built from settings is disposed here. The default branch uses
                    ' the stock Brushes.Black, which is not disposed.
                    TitleBrush.Dispose()
                End If
                myfont.Dispose()

                ' The list is shared by every tab, so it is emptied before each tab. Without this,
                ' the bars of earlier entries would pile up in later charts.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        ' Each bar is NumaraInreg for one two-digit month code and the current
                        ' entry's text. The twelve codes "01" to "12" give twelve bars in calendar
                        ' order.
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                    Case 1 'Bimestrial
                        ' Each bar adds two consecutive months. For example, 3 records in "01" and
                        ' 5 in "02" give 8 for Bimestrul I.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                    Case 2 'Trimestrial
                        ' Each bar adds three months. For example, 3 + 5 + 2 records for "01" to
                        ' "03" give 10 for Trimestrul I.
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                    Case 3 'Cuaternar
                        ' Each bar adds four months, so the year splits into three bars: 01-04,
                        ' 05-08 and 09-12.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                    Case 4 'Semestrial
                        ' Each bar adds six months, so the year splits into two bars. Their sum
                        ' equals the sum of the twelve monthly bars for the same entry.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1)))
                End Select

                'Daca nu exista setari salvate
                Dim myAxeColor As Color
                ' The axis colour defaults to black and is passed to the axis drawing below as a
                ' Color, not as a brush.
                If myAppSettings.GetSetting("CuloareAxe") = "" Then
                    myAxeColor = Color.Black
                Else
                    myAxeColor = Color.FromArgb(myAppSettings.GetSetting("CuloareAxe"))
                End If

                'Daca nu exista setari salvate
                If myAppSettings.GetSetting("CuloareGradatie") = "" Then
                    ' The axis and its tick labels are drawn before the bars. The tick-label brush
                    ' defaults to black, and a brush built from settings is disposed right after
                    ' the call.
                    DrawVerticalAxis(g, myPB, myAxeColor, Brushes.Black)
                Else
                    Dim GradColor As New SolidBrush(Color.FromArgb(myAppSettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, myPB, myAxeColor, GradColor)
                    GradColor.Dispose()
                End If

                'Daca nu exista setari salvate
                If myAppSettings.GetSetting("CuloareBare") = "" Then
                    ' The bars default to red when no colour is saved.
                    Draw3DBars(myPB, Color.Red)
                Else
                    Draw3DBars(myPB, Color.FromArgb(myAppSettings.GetSetting("CuloareBare")))
                End If

                'Daca nu exista setari salvate
                If myAppSettings.GetSetting("CuloareInreg") = "" Then
                    ' The period names are written last, after the axis and the bars.
                    Call WriteTheNames(myPB, Brushes.Black)
                Else
                    Dim RegsColor As New SolidBrush(Color.FromArgb(myAppSettings.GetSetting("CuloareInreg")))
                    WriteTheNames(myPB, RegsColor)
                    RegsColor.Dispose()
                End If

                ' The box shows the shared bmap, not a bitmap made here. The drawing done through
                ' g must end up in that bitmap for the chart to show.
                myPB.Image = bmap

                ' The Graphics is released only after the image is assigned. Only then is the box
                ' put on the tab at the same index i and recorded for export.
                g.Dispose()
                myTB.TabPages.Item(i).Controls.Add(myPB)
                myPicBoxCollection.Add(myPB)
            Else
                ' Only the pie background colour comes from settings. The slice colours below are
                ' fixed in code.
                Me.Text = "Statistici - Pie"
                'Daca nu exista setari salvate
                If myAppSettings.GetSetting("PieGenFundal") = "" Then
                    myPB.BackColor = Color.White
                Else
                    myPB.BackColor = Color.FromArgb(myAppSettings.GetSetting("PieGenFundal"))
                End If


                ' The slice list is shared across tabs, so it is emptied for each entry, just as
                ' the histogram list is.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        ' Each slice carries its count, a fixed colour and the full month name.
                        ' The monthly set uses twelve distinct colours.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.HotPink, "Decembrie"))
                    Case 1 'Bimestrial
                        ' The two-month slices reuse the first six colours of the monthly set, in
                        ' the same order.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'Trimestrial
                        ' The three-month slices use their own colours (cyan, magenta, yellow,
                        ' black) rather than the monthly ones.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3 'Cuaternar
                        ' The four-month and six-month sets take red, green and blue in turn.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4 'Semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("02", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("03", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("04", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("05", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("06", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("08", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("09", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("10", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("11", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1) + NumaraInreg("12", frmDConf.ListBox1.Items(i).ToString, frmDConf.ListView1), Color.Blue, "Semestrul II"))
                End Select
                ' The Graphics is taken only after ContractePie is filled, because DrawThePie
                ' takes no arguments. What it draws must come from the shared list and from g.
                g = GetGraphics(myPB)
                ' After drawing, the same steps as the histogram follow: bmap becomes the image, g
                ' is disposed, and the box is added to its tab and to the collection.
                DrawThePie()
                myPB.Image = bmap
                g.Dispose()
                myTB.TabPages.Item(i).Controls.Add(myPB)
                myPicBoxCollection.Add(myPB)
            End If
        Next
    End Sub

    Private Sub frmDConfStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close releases the form together with the TabControl and boxes built at run
        ' time.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The order matters here. Setting ToolStripComboBox2 first fires an event that bPrimaData
    ''' skips; setting ToolStripComboBox1 then fires the one event that performs the first build.
    ''' </summary>
    Private Sub frmDConfStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If

        ' Moving from no selection to index 0 raises SelectedIndexChanged, which clears any tabs
        ' and draws the monthly charts.
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saves the chart on the selected tab as an image file. The file format comes from the chosen
    ''' file name, through GetImageFormat.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' The filter entries are in the order BMP, JPG, GIF, PNG, TIF, EMF, WMF, and FilterIndex 1
        ' preselects BMP.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try

                Dim myCtrl As Control
                Dim myImgFormatex As ImageFormat
                Dim bmap As Bitmap
                myImgFormatex = GetImageFormat(SaveFileDialog1.FileName)
                ' If the collection is empty, the loop body never runs, so no file is written and
                ' no message appears.
                For Each myCtrl In myPicBoxCollection
                    ' A box matches by name, built from the selected tab's caption. The first box
                    ' in the collection with that name is the one exported.
                    If myCtrl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' This local bmap hides the shared bmap field, so the shared picture is
                        ' left alone. The copy is rendered at the box's client size.
                        bmap = New Bitmap(CType(myCtrl, PictureBox).ClientSize.Width, CType(myCtrl, PictureBox).ClientSize.Height)
                        CType(myCtrl, PictureBox).DrawToBitmap(bmap, CType(myCtrl, PictureBox).ClientRectangle)
                        Try
                            SalveazaGraficul(bmap, SaveFileDialog1.FileName, myImgFormatex)
                        Finally
                            ' The bitmap is disposed in Finally, so it is released even when
                            ' saving throws. The error then reaches the outer Catch.
                            bmap.Dispose()
                        End Try
                        ' The loop stops after the first matching box, so at most one file is
                        ' written.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any failure, in the format lookup, the rendering or the save, is reported here
                ' with the exception text, and the form stays open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders the selected tab's chart into a new bitmap, passes it to CopiazaGraficul, and then
    ''' opens frmStatTip.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim myCtrl As Control
        Dim myImgFormatex As ImageFormat
        myImgFormatex = GetImageFormat(SaveFileDialog1.FileName)
        For Each myCtrl In myPicBoxCollection
            If myCtrl.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim bmap As New Bitmap(CType(myCtrl, PictureBox).ClientSize.Width, CType(myCtrl, PictureBox).ClientSize.Height)
                CType(myCtrl, PictureBox).DrawToBitmap(bmap, CType(myCtrl, PictureBox).ClientRectangle)
                ' The bitmap is disposed as soon as CopiazaGraficul returns, so that call has to
                ' finish its use of it before returning.
                CopiazaGraficul(bmap)
                bmap.Dispose()
                Exit For
            End If
        Next
        ' frmStatTip is shown modally after the loop, whether or not a box matched.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options on the colour tab that matches the current chart: 2 for the histogram, 3
    ''' for the pie. After that dialog closes, the tabs are rebuilt so that newly saved colours take
    ''' effect.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        'Pune sa se selecteaza culoarea axei
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' StergeTaburile runs before every rebuild. DeseneazaTaburile always adds a new control
        ' named TabControl1, and the export looks up that name.
        StergeTaburile(Me)
        ' The chart type is read again from the combo text, so the rebuild follows what the
        ' toolbar shows. Text matching neither case leaves bGraphType as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        Call DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Switches between histogram and pie and rebuilds the tabs with the current period. The first
    ''' event, raised from Load, is skipped through bPrimaData.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
            Exit Sub
        End If
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' The period index is passed as a Byte, so only 0 to 4 give charts with data.
        Call DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' Changing the period always clears and rebuilds every tab. On load, this handler does the
        ' first build.
        StergeTaburile(Me)
        Call DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as its owner.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, and the form is disposed there.
        Me.Close()
    End Sub
End Class
