' Builds a statistics window with one tab per item in frmRegOT.ListBox1, each holding a PictureBox
' with a histogram or pie chart of record counts taken from frmRegOT.ListView1. The counts can be
' per month or summed over two-, three-, four- or six-month periods. All drawing goes through
' shared state in Grafice: this form fills ContracteHistData or ContractePie, obtains Grafice.g
' for the box, calls the draw routines, shows Grafice.bmap and then disposes g, in that order for
' every tab. The toolbar combo boxes pick the chart type and the period, and each change calls
' StergeTaburile(Me) before DeseneazaTaburile, because every call to DeseneazaTaburile adds a
' fresh TabControl named TabControl1. Export and copy find the chart on the selected tab by
' searching myPicBoxCollection for the matching PictureBox name.
Imports System.Drawing.Drawing2D

Public Class frmRegOTStat
    ''' <summary>
    ''' Holds one PictureBox per tab from the latest build. It is emptied at the start of each
    ''' DeseneazaTaburile, and the export and copy handlers search it by Name to find the chart on
    ''' the selected tab.
    ''' </summary>
    Dim myPicBoxCollection As New Collection
    ''' <summary>
    ''' Lets ToolStripComboBox2's handler skip its first SelectedIndexChanged, which the Load
    ''' handler raises when it sets the index from Grafice.bGraphType. The first drawing is then
    ''' left to ToolStripComboBox1's handler.
    ''' </summary>
    Dim bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic selects the grouping: 0 gives 12 monthly values, 1 gives 6 two-month
    ''' sums, 2 gives 4 three-month sums, 3 gives 3 four-month sums and 4 gives 2 six-month sums.
    ''' Any other value leaves the data list empty after it is cleared. Each value is the sum of
    ''' GeneralProc.NumaraInreg calls, each taking a two-digit month code from "01" to "12", the
    ''' current ListBox1 item text and frmRegOT.ListView1.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim myTabControl As New TabControl
        ' Colour settings are read from the private config file on every build. An empty value
        ' means the built-in default is used; any other value is passed to Color.FromArgb as an
        ' ARGB integer.
        Dim setari As New AppSettings(AppSettings.Config.PrivateFile)
        ' Cleared so that the lookup in the export and copy handlers only sees boxes from this
        ' build, not boxes on tabs built earlier.
        myPicBoxCollection.Clear()

        ' The export and copy handlers reach this control only through Me.Controls("TabControl1"),
        ' so the name must stay as it is.
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New System.Drawing.Size(608, 400)
        myTabControl.Location = New System.Drawing.Point(12, 37)
        Me.Controls.Add(myTabControl)

        Dim i As Integer
        ' Tab index i matches ListBox1 item index i, which is why TabPages(i) later finds the page
        ' created in this same iteration. An empty ListBox1 gives a TabControl with no pages.
        For i = 0 To frmRegOT.ListBox1.Items.Count - 1
            Dim myTabPage As New TabPage
            ' The tab text and the PictureBox name both come from the same item text; the export
            ' and copy lookups depend on that. For example, an item "A" gives a tab labelled "A"
            ' and a box named "PictureBoxA". If two items share a text, the lookup always stops at
            ' the first box.
            myTabPage.Name = "TabPage" & frmRegOT.ListBox1.Items(i).ToString
            myTabPage.Text = frmRegOT.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)

            Dim myPictureBox As New PictureBox
            myPictureBox.Location = New System.Drawing.Point(3, 3)
            ' A 594 by 368 box placed at (3,3) fits inside the 608 by 400 TabControl.
            myPictureBox.Size = New System.Drawing.Size(594, 368)
            myPictureBox.Name = "PictureBox" & frmRegOT.ListBox1.Items(i).ToString

            ' True draws a histogram and False a pie. The window caption is set again on every
            ' iteration, so it always follows the branch taken.
            If Grafice.bGraphType = True Then
                Me.Text = "Statistici - Histogramã"
                If setari.GetSetting("CuloareFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(setari.GetSetting("CuloareFundal"))
                End If
                ' The graphics must be obtained for this box before the title is drawn, because
                ' the title and all later histogram routines paint through the shared Grafice.g.
                Grafice.g = Grafice.GetGraphics(myPictureBox)

                'Adaugam titlul calculam indicele orizontal al titlului
                Dim myFont As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim myCenter As Integer = CInt((myPictureBox.Width - Grafice.g.MeasureString(frmRegOT.ListBox1.Items(i).ToString, myFont).Width) / 2)
                ' With no title colour saved, the title is drawn in black. A custom brush is
                ' disposed as soon as its string is drawn.
                If setari.GetSetting("CuloareTitlu") = "" Then
                    Grafice.g.DrawString(frmRegOT.ListBox1.Items(i).ToString, myFont, Brushes.Black, myCenter, 10)
                Else
                    Dim myColorBrushText As New SolidBrush(Color.FromArgb(setari.GetSetting("CuloareTitlu")))
                    Grafice.g.DrawString(frmRegOT.ListBox1.Items(i).ToString, myFont, myColorBrushText, myCenter, 10)
                    myColorBrushText.Dispose()
                End If
                myFont.Dispose()

                ' The list is shared and reused for every tab, so it is cleared here; otherwise
                ' the values of the previous tab would be added in front of this tab's twelve or
                ' fewer values.
                Grafice.ContracteHistData.Clear()
                ' Each case builds labelled bars in calendar order. The label counts are 12, 6, 4,
                ' 3 and 2 for cases 0 to 4.
                Select Case PeriodicitateGrafic
                    Case 0
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Ian", GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Feb", GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mar", GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Apr", GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mai", GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iun", GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iul", GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Aug", GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Sep", GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Oct", GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Noi", GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Dec", GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                    Case 1
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul I", GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul II", GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul III", GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul IV", GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul V", GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul VI", GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                    Case 2
                        ' Three-month groups: months 01-03, 04-06, 07-09 and 10-12, each value
                        ' summing three NumaraInreg calls.
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul I", GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul II", GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul III", GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul IV", GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                    Case 3
                        ' Four-month groups: months 01-04, 05-08 and 09-12, each value summing
                        ' four NumaraInreg calls.
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul I", GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul II", GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul III", GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                    Case 4
                        ' Two six-month halves, months 01-06 and 07-12, each value summing six
                        ' NumaraInreg calls.
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul I", GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul II", GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1)))
                End Select

                ' One axis colour serves both cases of the tick-label setting below; it defaults
                ' to black.
                Dim AxisColor As Color
                If setari.GetSetting("CuloareAxe") = "" Then
                    AxisColor = Color.Black
                Else
                    AxisColor = Color.FromArgb(setari.GetSetting("CuloareAxe"))
                End If
                If setari.GetSetting("CuloareGradatie") = "" Then
                    ' The fourth argument is the brush for the tick values. It is black unless
                    ' CuloareGradatie is set, in which case a brush is made and disposed right
                    ' after the call.
                    Grafice.DrawVerticalAxis(Grafice.g, myPictureBox, AxisColor, Brushes.Black)
                Else
                    Dim myColorBrushVal As New SolidBrush(Color.FromArgb(setari.GetSetting("CuloareGradatie")))
                    Grafice.DrawVerticalAxis(Grafice.g, myPictureBox, AxisColor, myColorBrushVal)
                    myColorBrushVal.Dispose()
                End If
                ' Bars default to red when CuloareBare is empty.
                If setari.GetSetting("CuloareBare") = "" Then
                    Grafice.Draw3DBars(myPictureBox, Color.Red)
                Else
                    Grafice.Draw3DBars(myPictureBox, Color.FromArgb(setari.GetSetting("CuloareBare")))
                End If
                ' Bar labels default to a black brush. A custom brush is disposed once
                ' WriteTheNames returns.
                If setari.GetSetting("CuloareInreg") = "" Then
                    Grafice.WriteTheNames(myPictureBox, Brushes.Black)
                Else
                    Dim myColorBrushRowNames As New SolidBrush(Color.FromArgb(setari.GetSetting("CuloareInreg")))
                    Grafice.WriteTheNames(myPictureBox, myColorBrushRowNames)
                    myColorBrushRowNames.Dispose()
                End If
                ' The box shows whatever Grafice.bmap holds after the drawing calls above, so
                ' every drawing step must come before this line. Grafice.g is disposed only after
                ' that.
                myPictureBox.Image = Grafice.bmap
                Grafice.g.Dispose()

                'Adaugam PictureBox-ul in TabPage-ul curent
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                ' Registering the box here is what lets the export and copy handlers find it
                ' later.
                myPicBoxCollection.Add(myPictureBox)
            Else
                ' The pie branch has its own background setting, PieGenFundal, separate from the
                ' histogram's CuloareFundal. It draws no title text of its own.
                Me.Text = "Statistici - Pie"
                If setari.GetSetting("PieGenFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(setari.GetSetting("PieGenFundal"))
                End If

                ' The pie list is shared across tabs just like the histogram list, so it is
                ' cleared before each tab's slices are added.
                Grafice.ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0
                        ' Slice colours are fixed in code and are not read from settings. The
                        ' monthly case uses twelve distinct colours, each paired with a full month
                        ' name as its label.
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Blue, "Ianuarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Yellow, "Februarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.LightGreen, "Martie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Plum, "Aprilie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Red, "Mai"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.RosyBrown, "Iunie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.SeaGreen, "Iulie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Turquoise, "August"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Tomato, "Septembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.DarkOrange, "Octombrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.SaddleBrown, "Noiembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.HotPink, "Decembrie"))
                    Case 1
                        ' The two-month slices reuse the first six colours of the monthly case, in
                        ' the same order.
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Blue, "Bimestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Yellow, "Bimestrul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.LightGreen, "Bimestrul III"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Plum, "Bimestrul IV"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Red, "Bimestrul V"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2
                        ' The three-month slices use their own set of four colours.
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Cyan, "Trimestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Magenta, "Trimestrul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Yellow, "Trimestrul III"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3
                        ' The four-month slices are coloured red, green and blue in order.
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Red, "Cuaternarul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Green, "Cuaternarul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4
                        ' The six-month halves are coloured red and then blue.
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("02", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("03", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("04", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("05", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("06", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Red, "Semestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("08", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("09", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("10", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("11", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1) + GeneralProc.NumaraInreg("12", frmRegOT.ListBox1.Items(i).ToString, frmRegOT.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' Unlike the histogram branch, the graphics are obtained only after the data list
                ' is filled, because nothing is drawn on the pie before DrawThePie.
                Grafice.g = Grafice.GetGraphics(myPictureBox)
                ' DrawThePie takes no arguments, so it relies on the Grafice.g and ContractePie
                ' set just above.
                Grafice.DrawThePie()
                myPictureBox.Image = Grafice.bmap
                Grafice.g.Dispose()

                'Adaugam PictureBox-ul in TabPage-ul curent
                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disposing here releases the form and its dynamically added controls when it closes,
    ''' including through ToolStripButton4.
    ''' </summary>
    Private Sub frmRegOTStat_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' The chart type combo is synced to Grafice.bGraphType, with index 0 for histogram and 1 for
    ''' pie, and the period combo starts at 0 (monthly).
    ''' </summary>
    Private Sub frmRegOTStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Grafice.bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to an image file chosen by the user.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven formats are offered, and FilterIndex 1 preselects BMP.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The format is decided by GeneralProc.GetImageFormat from the chosen file name,
                ' not from the selected filter entry.
                Dim myFormat As System.Drawing.Imaging.ImageFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
                For Each myControl As Control In myPicBoxCollection
                    ' The selected tab's text is turned back into the box name built in
                    ' DeseneazaTaburile to find the matching chart.
                    If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap is sized to the box's client area, and DrawToBitmap renders
                        ' the control into it, background colour included. Using disposes the
                        ' bitmap after SalveazaGraficul returns.
                        Using myBitmap As New Bitmap(CType(myControl, PictureBox).ClientSize.Width, CType(myControl, PictureBox).ClientSize.Height)
                            CType(myControl, PictureBox).DrawToBitmap(myBitmap, CType(myControl, PictureBox).ClientRectangle)
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, myFormat)
                        End Using
                        ' The handler stops after the first match. If no box matches, nothing is
                        ' saved and no message is shown.
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
                ' Any exception while saving is reported with its message, and the form stays
                ' open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the chart on the selected tab through CopiazaGraficul, then opens frmStatTip.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myFormat As System.Drawing.Imaging.ImageFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
        For Each myControl As Control In myPicBoxCollection
            If myControl.Name = "PictureBox" & CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                ' As in export, the bitmap has the box's client size and is filled by
                ' DrawToBitmap. Here it is disposed explicitly once CopiazaGraficul returns.
                Dim myBitmap As New Bitmap(CType(myControl, PictureBox).ClientSize.Width, CType(myControl, PictureBox).ClientSize.Height)
                CType(myControl, PictureBox).DrawToBitmap(myBitmap, CType(myControl, PictureBox).ClientRectangle)
                CopiazaGraficul(myBitmap)
                myBitmap.Dispose()
                Exit For
            End If
        Next
        ' This dialog opens after the loop whether or not a matching box was found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmOptiuni on tab 2 for the histogram or tab 3 for the pie. After the dialog closes,
    ''' the tabs are rebuilt so changed colours show.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If Grafice.bGraphType = True Then
            ' Index 2 of frmOptiuni's TabControl1 is opened for the histogram and index 3 for the
            ' pie.
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' The rebuild runs after ShowDialog returns, so the new settings are read by
        ' DeseneazaTaburile.
        StergeTaburile(Me)
        ' The type is read back from the combo text. Any text other than these two leaves
        ' Grafice.bGraphType unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                Grafice.bGraphType = True
            Case "Pie"
                Grafice.bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Switching the chart type rebuilds every tab with the current period. The first call, raised
    ''' from Load, is skipped through bPrimaData.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData Then
            bPrimaData = False
            Exit Sub
        End If
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                Grafice.bGraphType = True
            Case "Pie"
                Grafice.bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The combo index is passed straight through as PeriodicitateGrafic, so its items must stay in
    ''' the order monthly, two-, three-, four- and six-month.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Help opens from the file set in HelpProvider1.HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

End Class
