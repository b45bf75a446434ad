' Builds a statistics window with one tab per entry of frmRapObs.ListBox1, each tab holding a
' picture box with a histogram or pie chart. The chart values come from NumaraInreg over
' frmRapObs.ListView1, grouped by the period chosen in ToolStripComboBox1. DeseneazaTaburile is
' the single drawing path: each redraw comes from a handler that calls StergeTaburile(Me) and then
' rebuilds every tab from scratch. The chart kind follows the shared flag bGraphType, and colours
' come from AppSettings, where an empty setting means a built-in default. The picture boxes are
' kept in myPicBoxCollection so the export and copy buttons can find the one on the selected tab
' by name.
Option Explicit On
Option Strict Off

Imports System
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Imaging

Public Class frmRapObsStat

    ''' <summary>
    ''' Holds the picture box of every tab from the latest draw. It is cleared at the start of each
    ''' draw and searched by name by the export and copy buttons.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' True until the first SelectedIndexChanged of ToolStripComboBox2, which fires while Load sets
    ''' that combo's initial index. That first event is ignored because ToolStripComboBox1 has no
    ''' index yet at that point; Load's next step sets it, and that change does the first draw.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic picks how the month codes "01" to "12" are grouped: 0 gives twelve
    ''' monthly bins, 1 six two-month bins, 2 four three-month bins, 3 three four-month bins and 4
    ''' two six-month bins. In every case each month code is counted in exactly one bin, so the bins
    ''' add up to the total over all months. Any other value matches no Case and leaves the cleared
    ''' data collection empty.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim mytab As New TabControl
        Dim mypic As PictureBox
        Dim mytabpage As TabPage
        Dim myColor As Color
        Dim xStringFormat As StringFormat
        Dim iLocX As Integer
        Dim myFontTilu As Font
        ' Colours are read from the private settings file as strings and passed to Color.FromArgb.
        ' With Option Strict Off the string is converted to the Integer ARGB overload, so a
        ' non-numeric value throws on conversion.
        Dim osettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Drops the picture boxes of the previous draw so the name lookups only see the current
        ' tabs.
        myPicBoxCollection.Clear()

        ' The export and copy handlers look this control up by the name TabControl1, so the name
        ' must stay in step with them.
        mytab.Name = "TabControl1"
        mytab.Size = New Size(608, 400)
        mytab.Location = New Point(12, 37)
        Me.Controls.Add(mytab)

        ' Tabs are created in list order, so tab index i matches list index i. The later
        ' TabPages.Item(i) call relies on this. An empty list gives an empty tab control and
        ' leaves the window title unchanged.
        For i As Integer = 0 To frmRapObs.ListBox1.Items.Count - 1
            mytabpage = New TabPage
            mytabpage.Name = "TabPage" & frmRapObs.ListBox1.Items(i).ToString
            mytabpage.Text = frmRapObs.ListBox1.Items(i).ToString
            mytab.TabPages.Add(mytabpage)
            mypic = New PictureBox()
            mypic.Location = New Point(3, 3)
            mypic.Size = New Size(594, 368)
            ' The name is "PictureBox" followed by the tab text, which is what the export and copy
            ' handlers rebuild from SelectedTab.Text. If two list entries have the same text, the
            ' first matching picture box wins.
            mypic.Name = "PictureBox" & frmRapObs.ListBox1.Items(i).ToString
            If bGraphType = True Then
                'histogramã
                Me.Text = "Statistici - Histogramã"
                ' Every colour below follows this pattern: an empty setting selects the built-in
                ' default, here white.
                If osettings.GetSetting("CuloareFundal") = "" Then
                    mypic.BackColor = Color.White
                Else
                    mypic.BackColor = Color.FromArgb(osettings.GetSetting("CuloareFundal"))
                End If
                ' All drawing for this tab goes through g. The finished picture is taken from bmap
                ' once drawing is done, and g is disposed only after bmap has been assigned.
                g = GetGraphics(mypic)
                myFontTilu = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                iLocX = CInt((mypic.Width - g.MeasureString(frmRapObs.ListBox1.Items(i).ToString, myFontTilu).Width) / 2)
                ' The title is drawn at y = 10. Example: a box width of 594 and a title measuring
                ' 120 px give iLocX = (594 - 120) / 2 = 237. A title wider than the box gives a
                ' negative x and is clipped on both sides.
                If osettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRapObs.ListBox1.Items(i).ToString, myFontTilu, Brushes.Black, iLocX, 10)
                Else
                    ' A brush built from the setting is disposed right after use, while the
                    ' default case uses the shared Brushes.Black, which is left alone.
                    Dim mybrush As SolidBrush
                    mybrush = New SolidBrush(Color.FromArgb(osettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmRapObs.ListBox1.Items(i).ToString, myFontTilu, mybrush, iLocX, 10)
                    mybrush.Dispose()
                End If
                myFontTilu.Dispose()


                ' The drawing helpers below are not handed the data, so this shared collection is
                ' cleared and refilled for the current tab before any axis, bar or label is drawn.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    ' Each month code is passed as a two-digit string together with the tab's text
                    ' and the list view, and each bin is labelled with a short month name.
                    Case 0
                        'Din Ian pana in Dec
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                    Case 1
                        'Bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                    ' Example: values 3, 0 and 5 for "04", "05" and "06" make Trimestrul II equal
                    ' 8.
                    Case 2
                        'Trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                    Case 3
                        'Cuaternarial
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                    Case 4
                        'Semestrial
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1)))
                End Select
                ' The axis colour defaults to black and is passed as a Color, while the gradation
                ' text colour is set separately as a brush.
                If osettings.GetSetting("CuloareAxe") = "" Then
                    myColor = Color.Black
                Else
                    myColor = Color.FromArgb(osettings.GetSetting("CuloareAxe"))
                End If
                If osettings.GetSetting("CuloareGradatie") = "" Then
                    ' The axis is drawn before the bars and the record names, so those are painted
                    ' over it.
                    DrawVerticalAxis(g, mypic, myColor, Brushes.Black)
                Else
                    Dim myBrush As SolidBrush
                    myBrush = New SolidBrush(Color.FromArgb(osettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, mypic, myColor, myBrush)
                    myBrush.Dispose()
                End If


                ' The bars default to red when no colour is saved.
                If osettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(mypic, Color.Red)
                Else
                    Draw3DBars(mypic, Color.FromArgb(osettings.GetSetting("CuloareBare")))
                End If

                If osettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(mypic, Brushes.Black)
                Else
                    Dim myBrush As SolidBrush
                    myBrush = New SolidBrush(Color.FromArgb(osettings.GetSetting("CuloareInreg")))
                    WriteTheNames(mypic, myBrush)
                    myBrush.Dispose()
                End If

                ' The image is assigned only after all drawing is finished. The picture box is
                ' then added to its own tab and recorded for export.
                mypic.Image = bmap
                g.Dispose()
                mytab.TabPages.Item(i).Controls.Add(mypic)
                myPicBoxCollection.Add(mypic)
            Else
                'pie
                Me.Text = "Statistici - Pie"
                ' Only the background of the pie comes from settings; slice colours are fixed per
                ' slice below, and no title is drawn.
                If osettings.GetSetting("PieGenFundal") = "" Then
                    mypic.BackColor = Color.White
                Else
                    mypic.BackColor = Color.FromArgb(osettings.GetSetting("PieGenFundal"))
                End If
                ' The pie data is rebuilt for each tab using the same month groupings as the
                ' histogram, each slice carrying a value, a colour and a full label.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.HotPink, "Decembrie"))
                    Case 1
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("02", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("03", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("04", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("05", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("06", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("08", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("09", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("10", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("11", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1) + NumaraInreg("12", frmRapObs.ListBox1.Items(i).ToString, frmRapObs.ListView1), Color.Blue, "Semestrul II"))
                End Select
                ' Unlike the histogram branch, the Graphics is obtained after the data is built.
                ' DrawThePie takes no arguments, so it draws from the g and ContractePie set here.
                g = GetGraphics(mypic)
                DrawThePie()
                mypic.Image = bmap
                g.Dispose()
                mytab.TabPages.Item(i).Controls.Add(mypic)
                myPicBoxCollection.Add(mypic)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Disposing on close means each opening of the window needs a new instance.
    ''' </summary>
    Private Sub frmRapObsStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The combo boxes are set to match the current chart kind (index 0 for histogram, 1 for pie),
    ''' which raises their change handlers.
    ''' </summary>
    Private Sub frmRapObsStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ' Changing this index from its initial value raises
        ' ToolStripComboBox1_SelectedIndexChanged, which performs the first draw using monthly
        ' grouping.
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to an image file chosen by the user. Cancelling the
    ''' dialog does nothing.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim mypicbox As Control
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' The filter order sets the index values: FilterIndex 1 is BMP, and the others follow in
        ' the listed order up to WMF at 7.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The format is chosen by GetImageFormat from the chosen file name, before any
                ' picture box is searched.
                Dim myImageformat As System.Drawing.Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                Dim bm As Bitmap
                For Each mypicbox In myPicBoxCollection
                    ' The picture box is found by rebuilding its name from the selected tab's
                    ' text.
                    If mypicbox.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap matches the client area, which is 594 by 368 as created.
                        ' DrawToBitmap captures both the background colour and the drawn image.
                        bm = New Bitmap(CType(mypicbox, PictureBox).ClientSize.Width, CType(mypicbox, PictureBox).ClientSize.Height)
                        Try
                            CType(mypicbox, PictureBox).DrawToBitmap(bm, CType(mypicbox, PictureBox).ClientRectangle)
                            SalveazaGraficul(bm, SaveFileDialog1.FileName, myImageformat)
                        Finally
                            ' The bitmap is released even when saving fails, and the exception
                            ' then reaches the outer Catch.
                            bm.Dispose()
                        End Try
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any failure in format lookup, rendering or saving ends with this message, which
                ' includes the exception text.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Copies the selected tab's chart through CopiazaGraficul and then opens frmStatTip.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim mypicbox As Control
        Dim bm As Bitmap
        Dim myImageformat As System.Drawing.Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        For Each mypicbox In myPicBoxCollection
            If mypicbox.Name = "PictureBox" & CType(Me.Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                bm = New Bitmap(CType(mypicbox, PictureBox).ClientSize.Width, CType(mypicbox, PictureBox).ClientSize.Height)
                CType(mypicbox, PictureBox).DrawToBitmap(bm, CType(mypicbox, PictureBox).ClientRectangle)
                CopiazaGraficul(bm)
                ' The bitmap is disposed as soon as CopiazaGraficul returns, so that call must not
                ' keep using it afterwards.
                bm.Dispose()
                Exit For
            End If
        Next
        ' The dialog opens modally whether or not a matching picture box was found.
        frmStatTip.ShowDialog()
    End Sub


    ''' <summary>
    ''' Options opens on page 2 for histogram settings and page 3 for pie settings. Because the
    ''' dialog is modal, the redraw below runs after it closes and reads the new saved colours. It
    ''' redraws even if nothing was changed.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' Rebuilds all tabs with the chart kind shown in ToolStripComboBox2 and the grouping in
        ' ToolStripComboBox1.
        StergeTaburile(Me)
        ' Text matching neither entry leaves bGraphType as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' SelectedIndex is converted to the Byte parameter, so it must be between 0 and 4 when
        ' this runs.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
        Else
            ' On every later change the old tabs are cleared, bGraphType is set from the combo
            ' text and all tabs are redrawn.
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

    ''' <summary>
    ''' Any change of grouping redraws all tabs with the current chart kind.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub


    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set on HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
