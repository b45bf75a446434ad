' Builds a statistics window with one chart per item of frmRegIN.ListBox1, each on its own tab,
' drawn as a histogram or a pie depending on the shared bGraphType flag. The values for each tab
' come from NumaraInreg over frmRegIN.ListView1 and are grouped by the period picked in
' ToolStripComboBox1. DeseneazaTaburile is the single drawing path: it adds a TabControl named
' TabControl1, fills the shared ContracteHistData or ContractePie list for each tab before calling
' the drawing routines, and records every PictureBox in myPicBoxCollection. Each toolbar change
' calls StergeTaburile(Me) and then DeseneazaTaburile again, so the charts are rebuilt rather than
' updated. Export and copy find the visible chart by matching the PictureBox name against the
' selected tab text, then render it to a bitmap.
Imports System.Drawing.Imaging

Public Class frmRegINStat

    ''' <summary>
    ''' Holds every PictureBox created by the latest DeseneazaTaburile call. The export and copy
    ''' handlers search it by name ("PictureBox" plus the tab text) to find the chart on the
    ''' selected tab. It is cleared at the start of each build, so it never mixes boxes from two
    ''' builds.
    ''' </summary>
    Private myPicBoxCollection As New Collection

    ''' <summary>
    ''' Stays True until the first SelectedIndexChanged of ToolStripComboBox2 arrives, and that one
    ''' event is swallowed so the assignment in frmRegINStat_Load does not draw on its own. The flag
    ''' is cleared only by that first event. If Load's assignment leaves the index unchanged, no
    ''' event fires there, and the user's first chart-type change is the one ignored.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic selects how months are grouped: 0 gives twelve monthly values, 1 six
    ''' two-month values, 2 four three-month values, 3 three four-month values and 4 two six-month
    ''' values. Any other value matches no Case, so the data list stays empty after its Clear.
    ''' Callers pass ToolStripComboBox1.SelectedIndex, which is narrowed to Byte, so the index must
    ''' lie between 0 and 255; a value of -1 raises an OverflowException at the call.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim i As Integer
        Dim SettingsObj As AppSettings

        ' A new TabControl is created and added to the form on every call. Its name "TabControl1"
        ' is the key the export and copy handlers use in Me.Controls to reach the selected tab, so
        ' renaming it here breaks both lookups.
        Dim MyTabControl As New TabControl
        ' A new settings object is made per call, and every colour below is read through it. An
        ' empty string selects the built-in default: a white background, black title, axes, scale
        ' and names, and red bars. Any other value goes through CInt and Color.FromArgb, so it
        ' must be stored as the integer ARGB text of the colour.
        SettingsObj = New AppSettings(AppSettings.Config.PrivateFile)
        ' Old boxes are dropped before new ones are added, which keeps the name lookup limited to
        ' the tabs built in this call.
        myPicBoxCollection.Clear()
        'creez controlul cu tabele
        MyTabControl.Name = "TabControl1"
        ' The TabControl is 608 by 400 at (12, 37) and hosts, in each page, a 594 by 368 box
        ' placed at (3, 3).
        MyTabControl.Size = New Size(608, 400)
        MyTabControl.Location = New Point(12, 37)
        Me.Controls.Add(MyTabControl)
        'creez taburile cu tab-urile (picturebox-urile)
        For i = 0 To frmRegIN.ListBox1.Items.Count - 1
            Dim MyTabPage As New TabPage
            Dim MyPictureBox As New PictureBox

            ' The page name, the page Text and the PictureBox name are all built from the item
            ' text, and the handlers later rebuild the box name from SelectedTab.Text. Two items
            ' with the same text produce two boxes with one name.
            MyTabPage.Name = "TabPage" & frmRegIN.ListBox1.Items.Item(i).ToString
            MyTabPage.Text = frmRegIN.ListBox1.Items.Item(i).ToString
            MyTabControl.TabPages.Add(MyTabPage)

            MyPictureBox.Location = New Point(3, 3)
            ' This size is the box's client area, and the bitmap made on export or copy takes the
            ' same size. The title centring below uses this width.
            MyPictureBox.Size = New Size(594, 368)
            MyPictureBox.Name = "PictureBox" & frmRegIN.ListBox1.Items.Item(i).ToString
            ' bGraphType is shared with code outside this form: True selects the histogram branch,
            ' and anything else selects the pie branch. Me.Text is assigned on every pass, with
            ' the same value each time.
            If bGraphType = True Then
                Me.Text = "Statistici - Histogramã"

                ' The background is carried by BackColor, which DrawToBitmap also paints when the
                ' chart is exported or copied.
                If SettingsObj.GetSetting("CuloareFundal") = "" Then
                    MyPictureBox.BackColor = Color.White
                Else
                    MyPictureBox.BackColor = Color.FromArgb(CInt(SettingsObj.GetSetting("CuloareFundal")))
                End If


                ' GetGraphics receives the new box, and its result is stored in the shared g. The
                ' title calls and DrawVerticalAxis use g, and g is disposed only after
                ' MyPictureBox.Image has been assigned.
                g = GetGraphics(MyPictureBox)

                ' The title is the list item text in 16-point bold Arial, drawn at y = 10. The
                ' font is disposed once both the measure and the draw calls are done.
                Dim myFont As New Font("Arial", 16, FontStyle.Bold)
                ' Worked example: a title measured at 200 pixels in the 594-pixel box gives x =
                ' (594 - 200) / 2 = 197. CInt rounds a half-pixel result to the nearest even
                ' integer, and a title wider than the box gives a negative x.
                Dim x As Integer
                ' Left edge of the centred title: half the box width less half the title width.
                x = CInt((MyPictureBox.Width - g.MeasureString(frmRegIN.ListBox1.Items.Item(i).ToString, myFont).Width) / 2)

                ' A custom title colour needs its own SolidBrush, which is disposed right after
                ' drawing. The default case uses the shared Brushes.Black and disposes nothing.
                If SettingsObj.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRegIN.ListBox1.Items.Item(i).ToString, myFont, Brushes.Black, x, 10)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt(SettingsObj.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmRegIN.ListBox1.Items.Item(i).ToString, myFont, myBrush, x, 10)
                    myBrush.Dispose()
                End If
                myFont.Dispose()


                ' ContracteHistData is one shared list reused for every tab, so it is cleared
                ' here; without this, each histogram would also hold the bars of every earlier
                ' tab. It is filled completely before the axis, bar and name routines below are
                ' called.
                ContracteHistData.Clear()
                ' Month keys are passed as the two-digit strings "01" to "12", together with the
                ' current item text and frmRegIN.ListView1. The grouped Cases combine the
                ' NumaraInreg results of consecutive months with +.
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        ' Every Case makes the same twelve NumaraInreg calls per tab (12×1, 6×2,
                        ' 4×3, 3×4, 2×6) and differs only in how it combines them. Monthly bars
                        ' carry three-letter Romanian month labels.
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1)))
                    ' Example: if NumaraInreg yields 4 for "01" and 2 for "02", the bar "Bimestrul
                    ' I" receives 6. The six bars cover January–February through
                    ' November–December.
                    Case 1 'Bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", _
                                                                NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", _
                                                                NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", _
                                                                NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", _
                                                                NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", _
                                                                NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", _
                                                                NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                    ' Uses three consecutive months per bar, giving four bars: "01"-"03",
                    ' "04"-"06", "07"-"09" and "10"-"12". With results 3, 0 and 5 for the first
                    ' three months, "Trimestrul I" receives 8.
                    Case 2 'Trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", _
                                                                NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)) _
                                                                )
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", _
                                                                NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)) _
                                                                )
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", _
                                                                NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", _
                                                                NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)) _
                                                                )
                    ' Uses four consecutive months per bar, so there are only three bars:
                    ' "01"-"04", "05"-"08" and "09"-"12".
                    Case 3 'Cuaternar
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", _
                                                                NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", _
                                                                NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", _
                                                                NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                    ' Index 4 is the six-month grouping, the split the pie branch marks
                    ' Semestrial: "01"-"06" and "07"-"12".
                    Case 4
                        ContracteHistData.Add(New HistGraphData("Semestrul I", _
                                                                NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", _
                                                                NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1) + _
                                                                NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                frmRegIN.ListView1)))
                End Select

                ' The axis colour and the scale brush are separate settings, CuloareAxe and
                ' CuloareGradatie, and each falls back to black when empty. A custom scale brush
                ' is disposed as soon as DrawVerticalAxis returns.
                Dim AxesColor As Color
                If SettingsObj.GetSetting("CuloareAxe") = "" Then
                    AxesColor = Color.Black
                Else
                    AxesColor = Color.FromArgb(CInt(SettingsObj.GetSetting("CuloareAxe")))
                End If
                If SettingsObj.GetSetting("CuloareGradatie") = "" Then
                    ' Only DrawVerticalAxis is handed g directly. Draw3DBars and WriteTheNames
                    ' receive the box and a colour or brush, but not the data list.
                    DrawVerticalAxis(g, MyPictureBox, AxesColor, Brushes.Black)
                Else
                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt( _
                                                                SettingsObj.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, MyPictureBox, AxesColor, myBrush)
                    myBrush.Dispose()
                End If
                ' The axis is drawn first and the bars second, defaulting to red when CuloareBare
                ' is empty.
                If SettingsObj.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(MyPictureBox, Color.Red)
                Else
                    Draw3DBars(MyPictureBox, Color.FromArgb(CInt( _
                                                                SettingsObj.GetSetting("CuloareBare"))))
                End If

                ' Names are written last, after the bars. The CuloareInreg setting colours this
                ' text, which is black when the setting is empty; a custom brush is disposed after
                ' use.
                If SettingsObj.GetSetting("CuloareInreg") = "" Then

                    WriteTheNames(MyPictureBox, Brushes.Black)
                Else

                    Dim myBrush As New SolidBrush(Color.FromArgb(CInt( _
                                                                SettingsObj.GetSetting("CuloareInreg"))))
                    WriteTheNames(MyPictureBox, myBrush)
                    myBrush.Dispose()
                End If

                ' The shared bmap becomes the box's Image before g is disposed. DrawToBitmap
                ' includes this image when the box is later rendered for export or copy.
                MyPictureBox.Image = bmap
                g.Dispose()


                ' Attaches the box to page i, which is the page created in this same pass.
                MyTabControl.TabPages(i).Controls.Add(MyPictureBox)


                ' The export and copy handlers can find only the boxes added here.
                myPicBoxCollection.Add(MyPictureBox)
            Else
                ' In the pie branch, this method draws no title, and the background is read from
                ' PieGenFundal instead of CuloareFundal.
                Me.Text = "Statistici - Pie"
                If SettingsObj.GetSetting("PieGenFundal") = "" Then
                    MyPictureBox.BackColor = Color.White
                Else
                    MyPictureBox.BackColor = Color.FromArgb(CInt(SettingsObj.GetSetting("PieGenFundal")))
                End If

                ' ContractePie is a shared list, cleared per tab for the same reason as
                ' ContracteHistData. Each PieGraphData receives the value first, then a fixed
                ' colour, then a label. Within each Case every slice colour differs, while colours
                ' repeat between Cases; Yellow, for example, marks February, Bimestrul II and
                ' Trimestrul III.
                ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    ' Monthly slices use full month names, unlike the three-letter histogram
                    ' labels, and twelve different colours.
                    Case 0 'Lunar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, frmRegIN.ListView1), Color.HotPink, "Decembrie"))

                    ' Uses the same month pairs as the histogram, with the first six monthly
                    ' colours in order.
                    Case 1 'Bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Blue, _
                                                                      "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Yellow, _
                                                                      "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.LightGreen, _
                                                                      "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Plum, _
                                                                      "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Red, _
                                                                      "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.RosyBrown, _
                                                                      "Bimestrul VI"))
                    ' Quarter slices are Cyan, Magenta, Yellow and Black, for "01"-"03" through
                    ' "10"-"12".
                    Case 2 'Trimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Cyan, _
                                                                      "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Magenta, _
                                                                      "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Yellow, _
                                                                      "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Black, _
                                                                      "Trimestrul IV"))
                    ' Draws three four-month slices in Red, Green and Blue.
                    Case 3 'Cuaternar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Red, _
                                                                      "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Green, _
                                                                      "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Blue, _
                                                                      "Cuaternarul III"))
                    ' Draws two six-month slices: Red for "01"-"06" and Blue for "07"-"12".
                    Case 4 'Semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("02", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("03", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("04", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("05", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("06", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Red, _
                                                                      "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("08", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("09", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("10", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("11", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1) + _
                                                                      NumaraInreg("12", frmRegIN.ListBox1.Items.Item(i).ToString, _
                                                                      frmRegIN.ListView1), Color.Blue, _
                                                                      "Semestrul II"))
                End Select
                ' Unlike the histogram branch, GetGraphics is called only after the data list is
                ' filled. DrawThePie takes no arguments, so ContractePie and the value just stored
                ' in g are the only inputs prepared here for it.
                g = GetGraphics(MyPictureBox)

                DrawThePie()


                ' Finishes in the same order as the histogram branch: the image is assigned, g is
                ' disposed, and then the box is attached to page i and recorded for export.
                MyPictureBox.Image = bmap
                g.Dispose()


                MyTabControl.TabPages(i).Controls.Add(MyPictureBox)


                myPicBoxCollection.Add(MyPictureBox)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Dispose is called while the close is in progress and releases the form together with its
    ''' child controls, including the TabControl and every PictureBox built here. ToolStripButton4
    ''' reaches this path through Me.Close.
    ''' </summary>
    Private Sub frmRegINStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The first assignment sets the chart-type combo from bGraphType (index 0 for histogram, 1 for
    ''' pie), and bPrimaData absorbs the change event it raises. The second assignment picks the
    ''' monthly periodicity, and when it changes the index, its handler does the first
    ''' StergeTaburile and DeseneazaTaburile pass. Swapping the two lines would still draw once,
    ''' because the graph-type event is skipped either way.
    ''' </summary>
    Private Sub frmRegINStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to a file the user picks. Nothing happens unless the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The default file name is "grafic", and the dialog starts in the application folder.
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"

        SaveFileDialog1.InitialDirectory = Application.StartupPath

        ' Defines seven filters, one per format. FilterIndex is one-based, so 1 preselects BMP.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|" & _
                                 "*.bmp|JPG - JPEG Bitmaps|" & _
                                 "*.jpg|GIF - CompuServe Bitmap|" & _
                                 "*.gif|PNG - Portable Network Graphics|" & _
                                 "*.png|TIF - Tagged Image File Format|" & _
                                 "*.tif|EMF - Enhanced Metafile Format|" & _
                                 "*.emf|WMF - Windows Metafile Format|" & _
                                 "*.wmf"

        SaveFileDialog1.FilterIndex = 1

        SaveFileDialog1.RestoreDirectory = True
        ' The Try covers the format lookup, the search for the box, the rendering and the save.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim formats As ImageFormat
                ' GetImageFormat chooses the format from the file name the user typed or picked;
                ' FilterIndex is not read.
                formats = GetImageFormat(SaveFileDialog1.FileName)

                ' The box is found by rebuilding its name from the selected tab's text. If no box
                ' matches, nothing is saved and no message is shown.
                For Each MyBox As Control In myPicBoxCollection
                    If MyBox.Name = "PictureBox" & _
                        CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then

                        ' The bitmap matches the box's client area, and DrawToBitmap paints the
                        ' box's BackColor and Image into it. Using disposes the bitmap even when
                        ' SalveazaGraficul throws.
                        Using bitmap1 As New System.Drawing.Bitmap(CType(MyBox, PictureBox).ClientSize.Width, CType(MyBox, PictureBox).ClientSize.Height)
                            CType(MyBox, PictureBox).DrawToBitmap(bitmap1, CType(MyBox, PictureBox).ClientRectangle)
                            SalveazaGraficul(bitmap1, SaveFileDialog1.FileName, formats)
                        End Using
                        ' The search ends at the first box whose name matches. With duplicate item
                        ' names, this is always the first tab of that name, even when a later one
                        ' is selected.
                        Exit For
                    End If
                Next MyBox
            Catch ex As Exception
                ' Any exception from the lookup, rendering or save is reported here, including the
                ' case of no selected tab when the list produced no pages, and the form stays
                ' open.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & _
                                vbCrLf & _
                                ex.Message, "Eroare la export", MessageBoxButtons.OK, _
                              MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Copies the chart on the selected tab through CopiazaGraficul, then shows frmStatTip modally.
    ''' The dialog is shown whether or not a matching box was found.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim formats As ImageFormat
        formats = GetImageFormat(SaveFileDialog1.FileName)
        For Each MyBox As Control In myPicBoxCollection
            If MyBox.Name = "PictureBox" & _
                CType(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then


                ' Uses the same client-size rendering as the export handler, but without a Using
                ' block, so the explicit Dispose after CopiazaGraficul is what releases the
                ' bitmap.
                Dim bitmap1 As New System.Drawing.Bitmap(CType(MyBox, PictureBox).ClientSize.Width, _
                    CType(MyBox, PictureBox).ClientSize.Height)
                CType(MyBox, PictureBox).DrawToBitmap(bitmap1, CType(MyBox, PictureBox).ClientRectangle)
                CopiazaGraficul(bitmap1)
                bitmap1.Dispose()
                Exit For
            End If
        Next

        ' frmStatTip is shown modally, so this handler returns only when that dialog closes.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Tab 2 of frmOptiuni is opened for histograms and tab 3 for pies. The charts are rebuilt
    ''' after the dialog closes, whatever its result, so any saved colour is picked up.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' The page numbers passed to SelectTab are zero-based, so 2 is the third page and 3 the
        ' fourth. Each is selected before ShowDialog so the dialog opens on that page.
        If bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' Rebuilding starts with StergeTaburile, as in the combo handlers, so a fresh
        ' DeseneazaTaburile pass reads the settings again.
        StergeTaburile(Me)

        ' bGraphType is set again from the combo text, so the toolbar choice decides which branch
        ' is drawn, whatever value the flag held while the dialog was open. The strings must match
        ' the combo items exactly, including "ã"; text matching neither leaves bGraphType
        ' unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False

        End Select


        ' The current periodicity index is kept, so this redraw can change only the colours and
        ' the chart type.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' The first event only clears the flag; see bPrimaData.
        If bPrimaData = True Then
            bPrimaData = False
            Exit Sub
        End If
        StergeTaburile(Me)
        ' Uses the same text match as ToolStripButton5_Click: "Histogramã" sets bGraphType and
        ' "Pie" clears it. StergeTaburile runs before the flag changes, and DeseneazaTaburile
        ' reads the new flag when it chooses a branch for each tab.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False

        End Select

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Any periodicity change, including the one made in Load, rebuilds every tab. The new
    ''' SelectedIndex goes straight into DeseneazaTaburile as the period code 0 to 4.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens help at HelpProvider1.HelpNamespace, with this form as the parent window.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, where the form disposes itself.
        Me.Close()
    End Sub
End Class
