' Builds one tab per category listed in frmCPro.ListBox1. Each tab holds a histogram or pie chart
' of record counts, grouped into periods of one, two, three, four or six months, and the user can
' export or copy the chart on the selected tab. DeseneazaTaburile builds the tabs. It reads
' colours from the private AppSettings file and counts from GeneralProc.NumaraInreg over
' frmCPro.ListView1, then draws through Grafice's shared g, bmap, ContracteHistData and
' ContractePie. The toolbar combo boxes and the options button pass the form to StergeTaburile and
' then call DeseneazaTaburile again. The shared flag bGraphType picks the chart type, and the
' export and copy handlers find a chart by matching a picture box name to the selected tab's text.
Option Strict On
Option Explicit On

Imports isoAssist.AppSettings
Imports System.IO

Public Class frmCProStat

    ''' <summary>
    ''' Holds every picture box made by the latest DeseneazaTaburile call, one per category. It is
    ''' emptied at the start of each redraw and searched by name when exporting or copying.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Stays True until the first SelectedIndexChanged of ToolStripComboBox2, which Load raises by
    ''' setting that combo's index. The handler skips that one event, so opening the form draws the
    ''' charts only once, through the ToolStripComboBox1 handler.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic picks the grouping: 0 gives 12 monthly buckets, 1 gives 6 of two months,
    ''' 2 gives 4 of three, 3 gives 3 of four and 4 gives 2 of six. Any other value leaves the data
    ''' list empty. Each bucket is the sum of NumaraInreg over its month codes "01" to "12" for the
    ''' tab's category.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        ' A new TabControl is created on every call, so nothing from an earlier drawing is reused
        ' here.
        Dim myTabControl As New TabControl
        Dim myTabPage As TabPage
        Dim myPicBox As PictureBox
        Dim i As Integer

        ' Each colour setting holds an integer ARGB value as text, and an empty string selects the
        ' built-in default. A non-numeric value makes CInt throw.
        Dim oSetting As New AppSettings(AppSettings.Config.PrivateFile)
        ' Cleared so the collection never keeps picture boxes from a previous drawing, which would
        ' also match the name lookups in the export and copy handlers.
        myPicBoxCollection.Clear()

        'adaug TabControl
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New System.Drawing.Size(608, 400)
        myTabControl.Location = New System.Drawing.Point(12, 37)
        ' Each call adds another control named TabControl1 to the form, and the export and copy
        ' handlers reach it through Controls.Item by that name. This is why every redraw path
        ' calls StergeTaburile first.
        Me.Controls.Add(myTabControl)

        'adaug cate un tab/graf pentru fiecare clasificare
        For i = 0 To frmCPro.ListBox1.Items.Count - 1
            myTabPage = New TabPage
            myTabPage.Name = "TabPage" & frmCPro.ListBox1.Items.Item(i).ToString
            myTabPage.Text = frmCPro.ListBox1.Items.Item(i).ToString
            myTabControl.TabPages.Add(myTabPage)
            myPicBox = New PictureBox
            myPicBox.Location = New System.Drawing.Point(3, 3)
            myPicBox.Size = New System.Drawing.Size(594, 368)
            ' The export and copy handlers compare this name against "PictureBox" plus the
            ' selected tab's text. Two categories with identical text would both resolve to the
            ' first matching box.
            myPicBox.Name = "PictureBox" & frmCPro.ListBox1.Items.Item(i).ToString

            ' A True bGraphType draws a histogram; otherwise a pie is drawn.
            If bGraphType = True Then

                Me.Text = "Statistici - Histogramã"

                ' The setting CuloareFundal sets the histogram background, with white when it is
                ' empty.
                If oSetting.GetSetting("CuloareFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else
                    myPicBox.BackColor = Color.FromArgb(CInt(oSetting.GetSetting("CuloareFundal")))
                End If

                ' GetGraphics ties Grafice to this picture box and returns the surface g. It must
                ' run before the title and the axis, bar and name calls, all of which draw into
                ' Grafice's shared state, and the finished picture is read back from Grafice.bmap.
                g = Grafice.GetGraphics(myPicBox)

                'lucrez la titlu
                Dim myFont As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim myTitleX As Integer = CInt((myPicBox.Width - g.MeasureString(frmCPro.ListBox1.Items.Item(i).ToString, myFont).Width) / 2)
                ' Worked example: in the 594-pixel-wide box a title measuring 200 pixels starts at
                ' X = 197. The title is drawn 10 pixels from the top, in black unless CuloareTitlu
                ' is set.
                If oSetting.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmCPro.ListBox1.Items.Item(i).ToString, myFont, Brushes.Black, myTitleX, 10)
                Else
                    ' Only this brush, built from the stored colour, is disposed. The default
                    ' Brushes.Black is a shared system brush and is left alone.
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(oSetting.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmCPro.ListBox1.Items.Item(i).ToString, myFont, myBrush, myTitleX, 10)
                    myBrush.Dispose()
                End If
                myFont.Dispose()

                ' Cleared for each category so a histogram shows only its own buckets. The list is
                ' filled here and is not passed to the Grafice calls below, which receive only g,
                ' the picture box and colours.
                ContracteHistData.Clear()

                ' Labels are short Romanian month names, and each value is that single month's
                ' count for the current category.
                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ContracteHistData.Add(New Grafice.HistGraphData("Ian", GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Feb", GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Mar", GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Apr", GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Mai", GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Iun", GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Iul", GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Aug", GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Sep", GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Oct", GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Noi", GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Dec", GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                    ' Two-month buckets add adjacent month counts, e.g. Bimestrul III is
                    ' NumaraInreg("05") plus NumaraInreg("06"). If those counts are 4 and 1, the
                    ' bar is 5.
                    Case 1 'bimestrial
                        ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul I", GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul II", GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul III", GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul IV", GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul V", GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul VI", GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                    ' Three-month buckets: if "04", "05" and "06" count 3, 0 and 5, Trimestrul II
                    ' is 8.
                    Case 2 'trimestrial
                        ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul I", GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul II", GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul III", GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul IV", GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                    ' Four-month buckets split the year into three bars: months 01–04, 05–08 and
                    ' 09–12.
                    Case 3 'cuaternar
                        ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul I", GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul II", GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul III", GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                    ' Six-month buckets give two bars, months 01–06 and 07–12.
                    Case 4 'semestrial
                        ContracteHistData.Add(New Grafice.HistGraphData("Semestrul I", GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                        ContracteHistData.Add(New Grafice.HistGraphData("Semestrul II", GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1)))
                End Select

                Dim myValueBrush As SolidBrush
                Dim myAxisColor As Color
                Dim myAxisBrush As SolidBrush
                Dim myInregBrush As SolidBrush

                ' The setting CuloareAxe sets the axis line colour, with black when it is empty.
                If oSetting.GetSetting("CuloareAxe") = "" Then
                    myAxisColor = Color.Black
                Else
                    myAxisColor = Color.FromArgb(CInt(oSetting.GetSetting("CuloareAxe")))
                End If

                ' CuloareGradatie sets the brush for the scale values, with black when it is
                ' empty. The created brush is disposed right after DrawVerticalAxis.
                If oSetting.GetSetting("CuloareGradatie") = "" Then
                    Grafice.DrawVerticalAxis(g, myPicBox, myAxisColor, Brushes.Black)
                Else
                    myValueBrush = New SolidBrush(Color.FromArgb(CInt(oSetting.GetSetting("CuloareGradatie"))))
                    Grafice.DrawVerticalAxis(g, myPicBox, myAxisColor, myValueBrush)
                    myValueBrush.Dispose()
                End If

                ' CuloareBare sets the bar colour, with red when the setting is empty.
                If oSetting.GetSetting("CuloareBare") = "" Then
                    Grafice.Draw3DBars(myPicBox, Color.Red)
                Else
                    Grafice.Draw3DBars(myPicBox, Color.FromArgb(CInt(oSetting.GetSetting("CuloareBare"))))
                End If

                ' CuloareInreg sets the brush for the bucket labels, with black when it is empty.
                If oSetting.GetSetting("CuloareInreg") = "" Then
                    Grafice.WriteTheNames(myPicBox, Brushes.Black)
                Else
                    myInregBrush = New SolidBrush(Color.FromArgb(CInt(oSetting.GetSetting("CuloareInreg"))))
                    Grafice.WriteTheNames(myPicBox, myInregBrush)
                    myInregBrush.Dispose()
                End If

                ' The picture box displays the bitmap Grafice drew into. The drawing surface g is
                ' disposed next, while the bitmap stays assigned as the Image.
                myPicBox.Image = Grafice.bmap

                g.Dispose()

                ' The picture box goes on page i, matching the category it was drawn for.
                myTabControl.TabPages.Item(i).Controls.Add(myPicBox)

                ' Registered so the export and copy handlers can find it by name.
                myPicBoxCollection.Add(myPicBox)

            Else 'afisez tipul pie

                Me.Text = "Statistici - Pie"

                ' The pie uses its own background setting, PieGenFundal, with white when it is
                ' empty.
                If oSetting.GetSetting("PieGenFundal") = "" Then
                    myPicBox.BackColor = Color.White
                Else
                    myPicBox.BackColor = Color.FromArgb(CInt(oSetting.GetSetting("PieGenFundal")))
                End If

                ' Slices are rebuilt per category. Their colours and labels are fixed in code, not
                ' read from settings.
                ContractePie.Clear()

                Select Case PeriodicitateGrafic
                    Case 0 'lunar
                        ' Monthly slices use full month names, with a distinct colour for each of
                        ' the 12 months.
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.HotPink, "Decembrie"))
                    Case 1 'bimestrial
                        ' Two-month slices sum the same month pairs as the histogram's Bimestrul
                        ' buckets.
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'trimestrial
                        ' Three-month slices sum the same month triples as the histogram's
                        ' Trimestrul buckets.
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3 'cuaternar
                        ' Four-month slices cover months 01–04, 05–08 and 09–12.
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4 'semestrial
                        ' Six-month slices cover months 01–06 and 07–12.
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("02", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("03", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("04", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("05", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("06", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("08", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("09", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("10", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("11", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1) + GeneralProc.NumaraInreg("12", frmCPro.ListBox1.Items.Item(i).ToString, frmCPro.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' Unlike the histogram branch, GetGraphics runs only after the slice list is
                ' filled, and no title is drawn. DrawThePie takes no arguments and draws from
                ' Grafice's shared state.
                g = Grafice.GetGraphics(myPicBox)
                Grafice.DrawThePie()
                myPicBox.Image = Grafice.bmap

                g.Dispose()

                myTabControl.TabPages.Item(i).Controls.Add(myPicBox)

                myPicBoxCollection.Add(myPicBox)

            End If

        Next
    End Sub

    Private Sub frmCProStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here means a later use of the default frmCProStat instance creates a new form,
        ' whose Load and first-event flag start over.
        Me.Dispose()
    End Sub

    Private Sub frmCProStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 of ToolStripComboBox2 stands for histogram and index 1 for pie. The choice
        ' mirrors the current bGraphType, and the first change event it raises is skipped through
        ' bPrimaData.
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ' Selecting the monthly grouping raises ToolStripComboBox1's change handler, which
        ' produces the first drawing.
        ToolStripComboBox1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to a file the user picks, and reports any failure in a
    ''' message box.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven image formats are offered, and FilterIndex 1 preselects BMP.
        ' GeneralProc.GetImageFormat later derives the format from the chosen file name.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory returns the process's current directory to its previous value after the
        ' dialog closes.
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim myControl As Control
                'caut tabul dorit.
                Dim myImageFormat As Imaging.ImageFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
                ' The loop looks for the picture box whose name matches the selected tab. With no
                ' categories SelectedTab is Nothing, the comparison throws, and the Catch below
                ' reports the error.
                For Each myControl In myPicBoxCollection
                    Dim myCastControl As PictureBox = CType(myControl, PictureBox)
                    If myControl.Name = "PictureBox" & CType(Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' DrawToBitmap renders the control as shown, background and image, at its
                        ' client size. It does not save Grafice.bmap directly.
                        Dim myBitmap As New Bitmap(myCastControl.ClientSize.Width, myCastControl.ClientSize.Height)
                        Try
                            myCastControl.DrawToBitmap(myBitmap, myCastControl.ClientRectangle)
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, myImageFormat)
                        Finally
                            myBitmap.Dispose()
                        End Try
                        ' The search stops at the first match, so only one chart is saved.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Chr(13) & Chr(10) puts the exception message on its own line below the fixed
                ' text.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & Chr(13) & Chr(10) & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart through CopiazaGraficul, then opens frmStatTip modally.
    ''' Unlike the export handler, nothing here is inside a Try block.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim myControl As Control
        'caut tabul dorit.
        Dim myImageFormat As Imaging.ImageFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
        For Each myControl In myPicBoxCollection
            Dim myCastControl As PictureBox = CType(myControl, PictureBox)
            ' The picture box is matched by name to the selected tab's text, the same lookup the
            ' export handler uses.
            If myControl.Name = "PictureBox" & CType(Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim myBitmap As New Bitmap(myCastControl.ClientSize.Width, myCastControl.ClientSize.Height)
                myCastControl.DrawToBitmap(myBitmap, myCastControl.ClientRectangle)
                CopiazaGraficul(myBitmap)
                ' The bitmap is disposed as soon as CopiazaGraficul returns.
                myBitmap.Dispose()
                Exit For
            End If
        Next

        ' frmStatTip is shown after the loop whether or not a matching picture box was found.
        frmStatTip.ShowDialog()

    End Sub

    ''' <summary>
    ''' Lets the user change colours in frmOptiuni, then redraws every tab so the new settings take
    ''' effect.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        ' Opens the options dialog on tab 2 for histogram colours and on tab 3 for pie colours.
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' The old tabs are handed to StergeTaburile before the redraw, since DeseneazaTaburile
        ' always adds a fresh TabControl.
        StergeTaburile(Me)

        ' Resyncs bGraphType from the combo text. The text must match exactly, including the
        ' diacritic, or bGraphType keeps its previous value.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' The combo's index is passed as the grouping code 0–4. An index of -1 (no selection)
        ' would make CByte throw an OverflowException.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' On the first event, raised by Load, only the flag is cleared, so the charts are not
        ' drawn here.
        If bPrimaData Then
            bPrimaData = False
        Else
            ' On later changes the tabs are rebuilt with the newly chosen chart type and the
            ' current grouping.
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

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' Changing the grouping rebuilds all tabs; the chart type stays as set by bGraphType.
        StergeTaburile(Me)
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1's HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
