' Shows one tab per entry of frmFisUL.ListBox1, each with a picture box holding a histogram or a
' pie of record counts grouped by period, and lets the user export, copy, restyle or switch the
' chart. DeseneazaTaburile builds everything. It reads colour settings, fills the shared
' ContracteHistData or ContractePie collection from NumaraInreg month counts, and draws through
' the shared g and bmap. It keeps every finished box in myPicBoxCollection. The shared bGraphType
' flag picks the chart kind, and ToolStripComboBox1's index picks the grouping. Every handler that
' redraws calls StergeTaburile(Me) before DeseneazaTaburile, while export and copy find the
' selected tab's box by its control name.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Microsoft.Win32
Imports System.IO

Public Class frmFisULStat

    ''' <summary>
    ''' Holds the picture boxes of the current drawing in tab order; the export and copy handlers
    ''' search it by control name, so it must hold only boxes that are on screen.
    ''' </summary>
    Private myPicBoxCollection As New Collection

    ''' <summary>
    ''' True only until the first SelectedIndexChanged of ToolStripComboBox2, which Load raises;
    ''' that first event is swallowed so the chart is not drawn twice while the form loads.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' Creates a new tab control and, for each list entry, a tab and a 594 by 368 picture box
    ''' carrying that entry's chart. PeriodicitateGrafic selects the grouping: 0 gives twelve
    ''' months, 1 six two-month groups, 2 four quarters, 3 three four-month groups and 4 two halves.
    ''' Any other value adds no data to the shared collection before the drawing helpers run.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim myTabControl As New TabControl
        Dim myTabPage As TabPage
        Dim myPictureBox As PictureBox
        Dim i As Integer

        ' Colours come from the private settings file. An empty value means the built-in default;
        ' otherwise the value goes through CInt to Color.FromArgb, so it must parse as an integer
        ' or the conversion throws.
        Dim MySettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Emptied first so that boxes from an earlier drawing can no longer be matched by export
        ' or copy.
        myPicBoxCollection.Clear()

        ' The export and copy handlers look the control up in Me.Controls under the name
        ' TabControl1, so the name must stay in step with them.
        myTabControl.Name = "TabControl1"
        myTabControl.Size = New Size(608, 400)
        myTabControl.Location = New Point(12, 37)
        Me.Controls.Add(myTabControl)

        ' One tab per list entry; with an empty list no tab is created and the form caption is
        ' left unchanged.
        For i = 0 To frmFisUL.ListBox1.Items.Count - 1
            myTabPage = New TabPage
            ' The entry text names both the tab and its picture box. Export rebuilds the box name
            ' as PictureBox plus the selected tab text, so with duplicate entries the first
            ' matching box in the collection is the one used.
            myTabPage.Name = "TabPage" + frmFisUL.ListBox1.Items(i).ToString
            myTabPage.Text = frmFisUL.ListBox1.Items(i).ToString
            myTabControl.TabPages.Add(myTabPage)
            myPictureBox = New PictureBox
            myPictureBox.Location = New Point(3, 3)
            myPictureBox.Size = New Size(594, 368)
            myPictureBox.Name = "PictureBox" + frmFisUL.ListBox1.Items(i).ToString

            ' bGraphType is shared state: True draws a histogram, False a pie. It is read on every
            ' iteration, but nothing in the loop changes it.
            If bGraphType = True Then
                ' The caption is set once per tab; the last assignment leaves the same text on the
                ' form.
                Me.Text = "Statistici - Histogramã"
                If MySettings.GetSetting("CuloareFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(CInt(MySettings.GetSetting("CuloareFundal")))
                End If

                ' The shared g is taken from GetGraphics for this box and disposed only after the
                ' title, axis, bars and labels have all been drawn with it.
                g = GetGraphics(myPictureBox)
                ' With the box 594 pixels wide and a title measuring 94 pixels, the title starts
                ' at x = 250 and 10 pixels from the top.
                Dim f As New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim mymeanX As Integer = CInt((myPictureBox.Width - g.MeasureString(frmFisUL.ListBox1.Items(i).ToString, f).Width) / 2)
                If MySettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmFisUL.ListBox1.Items(i).ToString, f, Brushes.Black, mymeanX, 10)
                Else
                    ' A brush built from a setting is disposed straight after use, whereas the
                    ' shared Brushes.Black in the other branch is not.
                    Dim myFontColor As New SolidBrush(Color.FromArgb(CInt(MySettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmFisUL.ListBox1.Items(i).ToString, f, myFontColor, mymeanX, 10)
                    myFontColor.Dispose()
                End If
                f.Dispose()

                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    Case 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                    Case 1
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                    Case 2
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                    Case 3
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                    Case 4
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1)))
                End Select

                ' The axis line colour and the tick-label brush are chosen separately: CuloareAxe
                ' sets the line colour and CuloareGradatie the label brush, and each falls back to
                ' black when empty.
                Dim myDrawColor As Color
                If MySettings.GetSetting("CuloareAxe") = "" Then
                    myDrawColor = Color.Black
                Else
                    myDrawColor = Color.FromArgb(CInt(MySettings.GetSetting("CuloareAxe")))
                End If

                If MySettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, myPictureBox, myDrawColor, Brushes.Black)
                Else
                    Dim myfontColor As New SolidBrush(Color.FromArgb(CInt(MySettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, myPictureBox, myDrawColor, myfontColor)
                    myfontColor.Dispose()
                End If

                ' Bars default to red when CuloareBare is empty.
                If MySettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(myPictureBox, Color.Red)
                Else
                    Draw3DBars(myPictureBox, Color.FromArgb(CInt(MySettings.GetSetting("CuloareBare"))))
                End If

                ' Bar captions use CuloareInreg, defaulting to black; a brush built from the
                ' setting is disposed once WriteTheNames returns.
                If MySettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(myPictureBox, Brushes.Black)
                Else
                    Dim myfontColor As New SolidBrush(Color.FromArgb(CInt(MySettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(myPictureBox, myfontColor)
                    myfontColor.Dispose()
                End If

                ' The shared bmap becomes the box image only after every helper has run. The box
                ' then joins its tab and myPicBoxCollection, so export and copy can reach it.
                myPictureBox.Image = bmap
                g.Dispose()

                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)
            Else

                ' Only the pie background comes from the settings, under PieGenFundal; the slice
                ' colours are fixed per slice in the code below and ignore the options dialog.
                Me.Text = "Statistici - Pie"
                If MySettings.GetSetting("PieGenFundal") = "" Then
                    myPictureBox.BackColor = Color.White
                Else
                    myPictureBox.BackColor = Color.FromArgb(CInt(MySettings.GetSetting("PieGenFundal")))
                End If

                ' Uses the same month grouping and summing as the histogram, but each slice
                ' carries its own colour and a full label such as Ianuarie rather than a short
                ' name.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.HotPink, "Decembrie"))
                    Case 1
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("02", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("03", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("04", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("05", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("06", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("08", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("09", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("10", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("11", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1) + NumaraInreg("12", frmFisUL.ListBox1.Items(i).ToString, frmFisUL.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' DrawThePie takes no arguments, so it works from the shared ContractePie and the
                ' g assigned just before it; both must be set up first.
                g = GetGraphics(myPictureBox)
                DrawThePie()
                myPictureBox.Image = bmap
                g.Dispose()

                myTabControl.TabPages(i).Controls.Add(myPictureBox)
                myPicBoxCollection.Add(myPictureBox)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Disposing here also releases the form's child controls, including every picture box built by
    ''' DeseneazaTaburile.
    ''' </summary>
    Private Sub frmFisULStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Setting ToolStripComboBox2 first raises its handler, which only clears bPrimaData. Setting
    ''' ToolStripComboBox1 next raises its handler, which performs the single initial drawing with
    ''' monthly grouping.
    ''' </summary>
    Private Sub frmFisULStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the selected tab's chart. The filter list starts on BMP, and GetImageFormat derives
    ''' the format from the chosen file name. The box is rendered with DrawToBitmap into a bitmap of
    ''' its client size, so background and image are captured together, then passed to
    ''' SalveazaGraficul. The Using block disposes the bitmap even when saving throws.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then

            Dim myImageFormat As ImageFormat

            Try
                myImageFormat = GetImageFormat(SaveFileDialog1.FileName)

                Dim myPictureBox As Control
                For Each myPictureBox In myPicBoxCollection
                    ' The box is identified by name, rebuilt from the selected tab's text, and
                    ' Exit For stops at the first match.
                    If myPictureBox.Name = "PictureBox" + CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        Using myBitmap As New Bitmap(CType(myPictureBox, PictureBox).ClientSize.Width, CType(myPictureBox, PictureBox).ClientSize.Height)
                            CType(myPictureBox, PictureBox).DrawToBitmap(myBitmap, CType(myPictureBox, PictureBox).ClientRectangle)
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, myImageFormat)
                        End Using
                        Exit For
                    End If
                Next

            Catch ex As Exception
                ' Any failure in format lookup, rendering or saving is shown to the user together
                ' with the exception message instead of propagating out of the click handler.
                Dim str As String = ""
                str = str & "A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf
                str = str & ex.Message
                MessageBox.Show(str, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Renders the selected tab's chart the same way as export and hands the bitmap to
    ''' CopiazaGraficul. It disposes the bitmap afterwards, then opens frmStatTip modally whether or
    ''' not a matching box was found.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myImageFormat As ImageFormat = GetImageFormat(SaveFileDialog1.FileName)
        Dim myPictureBox As Control
        For Each myPictureBox In myPicBoxCollection
            If myPictureBox.Name = "PictureBox" + CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim myBitmap As New Bitmap(CType(myPictureBox, PictureBox).ClientSize.Width, CType(myPictureBox, PictureBox).ClientSize.Height)
                CType(myPictureBox, PictureBox).DrawToBitmap(myBitmap, CType(myPictureBox, PictureBox).ClientRectangle)
                CopiazaGraficul(myBitmap)
                myBitmap.Dispose()
                Exit For
            End If
        Next
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on the page for the current chart kind and, once it closes,
    ''' rebuilds every tab so changed colours take effect.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            ' Tab 2 of the options dialog holds histogram colours and tab 3 pie colours.
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' Runs before every redraw because DeseneazaTaburile adds a fresh tab control under the
        ' same name each time.
        StergeTaburile(Me)
        ' bGraphType is re-read from the combo text, which must be exactly Histogramã or Pie; any
        ' other text leaves the flag as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Switches the chart kind and redraws with the current grouping; the first call, raised from
    ''' Load, only clears bPrimaData and returns.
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

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Redraws with the new grouping. The selected index goes straight through as
    ''' PeriodicitateGrafic, so the combo items must stay in the order of cases 0 to 4.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set on HelpProvider1 with this form as the owner.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, whose handler disposes the form.
        Me.Close()
    End Sub
End Class
