' Builds a statistics window with one tab per entry of frmRCTF.ListBox1, each holding a histogram
' or pie chart of record counts drawn into a picture box. DeseneazaTaburile sums the monthly
' counts from NumaraInreg into the periods chosen by its argument and fills ContracteHistData or
' ContractePie. It draws through g, obtained from GetGraphics, and ends with bmap as each box's
' image, using colours read from AppSettings. The toolstrip combo boxes pick the chart kind and
' the period, and each change rebuilds every tab after StergeTaburile runs on the form. The export
' and copy buttons find the current tab's picture box in myPicBoxCollection by name and render it
' to a new bitmap.
Imports System
Imports System.IO

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


Public Class frmRCTFStat

    ''' <summary>
    ''' Holds only the picture boxes of the latest build, because DeseneazaTaburile clears it first.
    ''' The export and copy handlers search it by the name "PictureBox" plus the selected tab text,
    ''' so if two list items share the same text, the first matching box wins.
    ''' </summary>
    Dim myPicBoxCollection As New Collection

    ''' <summary>
    ''' Creates one TabPage and one PictureBox per ListBox1 item, in list order, so tab index i
    ''' matches item i. PeriodicitateGrafic picks the grouping: 0 months, 1 two-month blocks, 2
    ''' three-month, 3 four-month, 4 six-month; any other value adds no data. It always adds a new
    ''' TabControl named TabControl1, which is why every caller runs StergeTaburile on the form
    ''' first.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)

        Dim i As Integer
        Dim TabC As New System.Windows.Forms.TabControl
        Dim TabP As System.Windows.Forms.TabPage
        Dim TabPB As System.Windows.Forms.PictureBox

        Dim mySettings As AppSettings
        Dim AxeCol As Color
        Dim Font1 As System.Drawing.Font
        Dim X1 As Integer

        Dim sbfg As SolidBrush
        Dim sbgrad As SolidBrush
        Dim sbinreg As SolidBrush

        ' Colour settings are stored as ARGB integers in text. An empty value selects the built-in
        ' default, and text that CInt cannot convert makes it throw.
        mySettings = New AppSettings(AppSettings.Config.PrivateFile)

        myPicBoxCollection.Clear()

        TabC.Name = "TabControl1"
        TabC.Size = New Size(608, 400)
        TabC.Location = New System.Drawing.Point(12, 37)
        ' Later handlers reach this control only by its name, through Me.Controls("TabControl1").
        Me.Controls.Add(TabC)

        For i = 0 To frmRCTF.ListBox1.Items.Count - 1
            TabP = New System.Windows.Forms.TabPage()
            TabP.Name = "TabPage" & frmRCTF.ListBox1.Items(i).ToString
            TabP.Text = frmRCTF.ListBox1.Items(i).ToString
            TabC.TabPages.Add(TabP)
            TabPB = New System.Windows.Forms.PictureBox()
            TabPB.Location = New Point(3, 3)
            TabPB.Size = New Size(594, 368)
            ' The box name is built from the same item text as the tab text, which is what lets
            ' the export and copy handlers pair a selected tab with its box.
            TabPB.Name = "PictureBox" & frmRCTF.ListBox1.Items(i).ToString()

            ' bGraphType is read on each pass but never changed inside the loop, so every tab gets
            ' the same kind of chart and the window title is simply set again each time.
            If bGraphType = True Then
                Me.Text = "Statistici - Histogramã"
                If mySettings.GetSetting("CuloareFundal") = "" Then
                    TabPB.BackColor = Color.White
                Else
                    TabPB.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("CuloareFundal")))
                End If

                ' In the histogram branch, the graphics object is taken before the data are
                ' filled, and the title is drawn before the axes, bars and labels.
                g = GetGraphics(TabPB)

                ' Worked example: in the 594-pixel box, a title measuring 120 pixels gives X1 =
                ' (594 − 120) / 2 = 237, with CInt rounding the Single result.
                Font1 = New System.Drawing.Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                X1 = CInt((TabPB.Width - g.MeasureString(frmRCTF.ListBox1.Items(i).ToString, Font1).Width) / 2)

                If mySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRCTF.ListBox1.Items(i).ToString, Font1, Brushes.Black, X1, 10)
                Else
                    ' A custom title colour needs its own brush, disposed right after use. The
                    ' default path uses the stock Brushes.Black, which is not disposed.
                    sbfg = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmRCTF.ListBox1.Items(i).ToString, Font1, sbfg, X1, 10)
                    sbfg.Dispose()
                End If
                Font1.Dispose()

                ' The list is cleared for each item so one tab's counts never carry into the next.
                ' Each bar sums NumaraInreg over consecutive month codes from "01" to "12" for
                ' this item against frmRCTF.ListView1. For example, with grouping 2 and counts of
                ' 3, 0 and 5 for January to March, the first bar, Trimestrul I, gets 8.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    Case Is = 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                    Case Is = 1
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                    Case Is = 2
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                    ' Grouping 3 splits the year into three four-month blocks and yields three
                    ' bars, against two for grouping 4 and twelve for grouping 0.
                    Case Is = 3
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                    Case Is = 4
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1)))
                End Select
                ' The axis colour defaults to black when CuloareAxe is empty and is passed to
                ' DrawVerticalAxis with the graduation brush.
                If mySettings.GetSetting("CuloareAxe") = "" Then
                    AxeCol = Color.Black
                Else
                    AxeCol = Color.FromArgb(CInt(mySettings.GetSetting("CuloareAxe")))
                End If
                If mySettings.GetSetting("CuloareGradatie") = "" Then
                    ' DrawVerticalAxis receives g directly, while Draw3DBars and WriteTheNames
                    ' receive only the picture box and a colour or brush.
                    DrawVerticalAxis(g, TabPB, AxeCol, Brushes.Black)
                Else
                    sbgrad = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, TabPB, AxeCol, sbgrad)
                    sbgrad.Dispose()
                End If
                If mySettings.GetSetting("CuloareBare") = "" Then
                    ' Bars default to red when CuloareBare is empty.
                    Draw3DBars(TabPB, Color.Red)
                Else
                    Draw3DBars(TabPB, Color.FromArgb(CInt(mySettings.GetSetting("CuloareBare"))))
                End If
                If mySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(TabPB, Brushes.Black)
                Else
                    sbinreg = New SolidBrush(Color.FromArgb(CInt(mySettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(TabPB, sbinreg)
                    sbinreg.Dispose()
                End If

                ' The finished bitmap becomes the box image and g is released. The box joins its
                ' page and the collection only after drawing is complete.
                TabPB.Image = bmap
                g.Dispose()

                TabC.TabPages(i).Controls.Add(TabPB)
                myPicBoxCollection.Add(TabPB)
            Else
                ' In the pie branch, only the background comes from settings (PieGenFundal). Slice
                ' colours are fixed per slot in the code below, so they ignore the histogram
                ' colour settings.
                Me.Text = "Statistici - Pie"
                If mySettings.GetSetting("PieGenFundal") = "" Then
                    TabPB.BackColor = Color.White
                Else
                    TabPB.BackColor = Color.FromArgb(CInt(mySettings.GetSetting("PieGenFundal")))
                End If

                ' Each slice is a PieGraphData holding a count, a colour and a label, with counts
                ' summed from NumaraInreg exactly as for the histogram bars.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case Is = 0

                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.HotPink, "Decembrie"))

                    Case Is = 1

                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.RosyBrown, "Bimestrul VI"))

                    Case Is = 2

                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Black, "Trimestrul IV"))

                    Case Is = 3

                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Blue, "Cuaternarul III"))

                    Case Is = 4

                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("02", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("03", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("04", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("05", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("06", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("08", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("09", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("10", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("11", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1) + NumaraInreg("12", frmRCTF.ListBox1.Items(i).ToString, frmRCTF.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' Unlike the histogram branch, the graphics object is taken after the data are
                ' filled. DrawThePie takes no arguments, so ContractePie and g must be ready
                ' before it runs.
                g = GetGraphics(TabPB)

                DrawThePie()

                TabPB.Image = bmap
                g.Dispose()

                TabC.TabPages(i).Controls.Add(TabPB)
                myPicBoxCollection.Add(TabPB)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disposing the form as it closes also disposes its child controls, including the tab control
    ''' and the picture boxes built here.
    ''' </summary>
    Private Sub frmRCTFStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Order matters here. Setting ToolStripComboBox2 raises its SelectedIndexChanged, which
    ''' bPrimaData swallows. Setting ToolStripComboBox1 to 0 then raises its own handler, and that
    ''' call is what first builds the tabs with monthly grouping.
    ''' </summary>
    Private Sub frmRCTFStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            Me.ToolStripComboBox2.SelectedIndex = 0
        Else
            Me.ToolStripComboBox2.SelectedIndex = 1
        End If

        Me.ToolStripComboBox1.SelectedIndex = 0
    End Sub


#Region "TOOLSTRIP STUFF"
    ''' <summary>
    ''' Exports the chart on the selected tab to an image file chosen in the dialog.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven formats are offered, and FilterIndex 1 preselects BMP. GetImageFormat receives
        ' only the chosen file name, so the saved format follows the name rather than the filter
        ' index.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' This local bmap hides the bmap used by DeseneazaTaburile, so disposing it below
                ' leaves the images shown in the boxes untouched.
                Dim bmap As Bitmap
                Dim mpb As Control
                Dim imf As Imaging.ImageFormat

                imf = GetImageFormat(SaveFileDialog1.FileName)

                For Each mpb In myPicBoxCollection
                    If mpb.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' DrawToBitmap renders the box as displayed, background included, at its
                        ' client size, for example 594 by 368.
                        bmap = New Bitmap(CType(mpb, PictureBox).ClientSize.Width, CType(mpb, PictureBox).ClientSize.Height)
                        CType(mpb, PictureBox).DrawToBitmap(bmap, CType(mpb, PictureBox).ClientRectangle)
                        ' The inner Finally disposes the bitmap even when saving fails, and the
                        ' outer Catch then reports the error in a message box.
                        Try
                            SalveazaGraficul(bmap, SaveFileDialog1.FileName, imf)
                        Finally
                            bmap.Dispose()
                        End Try
                        ' Only the first matching box is saved. If none matches, nothing is
                        ' written and no message appears.
                        Exit Sub
                    End If
                Next

            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart through CopiazaGraficul, using the same name lookup as the
    ''' export handler but without a Try block.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim bmap As Bitmap
        Dim mpb As Control
        Dim imf As Imaging.ImageFormat

        imf = GetImageFormat(SaveFileDialog1.FileName)

        For Each mpb In myPicBoxCollection
            If mpb.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                bmap = New Bitmap(CType(mpb, PictureBox).ClientSize.Width, CType(mpb, PictureBox).ClientSize.Height)
                CType(mpb, PictureBox).DrawToBitmap(bmap, CType(mpb, PictureBox).ClientRectangle)
                CopiazaGraficul(bmap)
                bmap.Dispose()
                Exit For
            End If
        Next

        ' The frmStatTip dialog is shown after the loop whether or not a box was found and copied.
        frmStatTip.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the options on the histogram page (2) or the pie page (3). It then rebuilds the tabs
    ''' so any colour settings changed there are read again from AppSettings.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        StergeTaburile(Me)
        ' Only the exact texts "Histogramã" and "Pie" change bGraphType. Any other text keeps the
        ' previous chart kind.
        Select Case ToolStripComboBox2.Text
            Case Is = "Histogramã"
                bGraphType = True
            Case Is = "Pie"
                bGraphType = False
        End Select

        ' The periodicity comes from ToolStripComboBox1's index, so the rebuilt tabs keep the
        ' grouping already on screen.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Stays True until the first ToolStripComboBox2 SelectedIndexChanged, which Load triggers by
    ''' setting the index. Skipping that event avoids building the tabs once here and again when
    ''' Load sets ToolStripComboBox1.
    ''' </summary>
    Private bPrimaData As Boolean = True
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
        Else
            ' Old tabs are cleared before rebuilding, because DeseneazaTaburile adds a fresh
            ' TabControl with the same name each time.
            StergeTaburile(Me)
            Select Case ToolStripComboBox2.Text
                Case Is = "Histogramã"
                    bGraphType = True
                Case Is = "Pie"
                    bGraphType = False
            End Select

            DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))

        End If
    End Sub

    ''' <summary>
    ''' Runs on every periodicity change, including the one Load makes. SelectedIndex 0 to 4 maps to
    ''' the groupings in DeseneazaTaburile, and CByte throws an OverflowException if the index is
    ''' -1.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as the parent.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Close raises FormClosing, whose handler disposes the form.
        Me.Close()
    End Sub
#End Region
End Class
