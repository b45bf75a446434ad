' Shows per-entry statistics charts: for each entry of frmRER.ListBox1 it builds a tab holding a
' picture box with either a 3D bar histogram or a pie chart. Each value is the sum of what
' NumaraInreg returns for that entry, frmRER.ListView1 and the months of a period. The shared flag
' bGraphType picks the chart type, and ToolStripComboBox1's index picks the period. Changing
' either combo, or closing the options dialog, clears the tabs with StergeTaburile and rebuilds
' them through DeseneazaTaburile, which reads the colours from the private AppSettings file each
' time. The data lists, g and bmap are declared outside this form and reused for every tab, so
' each tab is filled and drawn in full before the loop moves on. The boxes are kept in
' myPicBoxCollection so the export and copy buttons can find the chart on the selected tab by
' name.
Option Strict On

Public Class frmRERStat
    ''' <summary>
    ''' Every picture box made by DeseneazaTaburile, in tab order. Export and copy search it for the
    ''' box on the selected tab. It is cleared at the start of each rebuild, so it only holds boxes
    ''' for the tabs now shown.
    ''' </summary>
    Private myPicBoxCollection As New Collection

    ''' <summary>
    ''' True until the first SelectedIndexChanged of ToolStripComboBox2, which Load raises by
    ''' setting that combo. That first event is skipped, so only the ToolStripComboBox1 change that
    ''' Load raises next draws the tabs.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' Builds one tab per ListBox1 entry and draws its chart. PeriodicitateGrafic picks the
    ''' grouping of months: 0 gives 12 monthly values, 1 gives 6 two-month values, 2 gives 4
    ''' three-month values, 3 gives 3 four-month values and 4 gives 2 six-month values. Any other
    ''' value adds no data, so the chart is drawn from an empty list.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim i As Integer
        Dim tcH As New TabControl

        ' Settings are read afresh on every call, so colours changed in the options dialog appear
        ' at the next rebuild. Each colour setting is an integer held as text. Empty means the
        ' default colour; otherwise Color.FromArgb unpacks it, so -16777216 (0xFF000000) gives
        ' opaque black. Text that is not a number makes CInt throw.
        Dim myAppSettings As New AppSettings(AppSettings.Config.PrivateFile)

        myPicBoxCollection.Clear()

        ' The export and copy buttons find this control through Controls.Item by this name, so it
        ' must stay TabControl1. Every caller in this form runs StergeTaburile before this method,
        ' because each call adds another TabControl to Controls.
        tcH.Name = "TabControl1"

        tcH.Size = New Size(608, 400)
        tcH.Location = New Point(12, 37)

        Controls.Add(tcH)

        ' Tabs are made in list order, so tab index i matches item i. An empty list leaves an
        ' empty TabControl.
        For i = 0 To CInt(frmRER.ListBox1.Items.Count - 1)
            Dim tpH As New TabPage
            Dim newPictureBox As New PictureBox

            ' The tab text and the picture box name both come from the item text. That is how
            ' export and copy pair the selected tab with its box. Two equal items would give two
            ' boxes with the same name, and the search would only ever find the first.
            tpH.Name = "TabPage" & frmRER.ListBox1.Items(i).ToString
            tpH.Text = frmRER.ListBox1.Items(i).ToString

            tcH.TabPages.Add(tpH)

            newPictureBox.Location = New Point(3, 3)
            newPictureBox.Size = New Size(594, 368)
            newPictureBox.Name = "PictureBox" & frmRER.ListBox1.Items(i).ToString

            ' bGraphType is shared state: True draws a histogram, False a pie. The form caption is
            ' set to match on every tab.
            If bGraphType = True Then
                Me.Text = "Statistici - Histogramã"

                If myAppSettings.GetSetting("CuloareFundal") = "" Then
                    newPictureBox.BackColor = Color.White
                Else
                    newPictureBox.BackColor = Color.FromArgb(CInt(myAppSettings.GetSetting("CuloareFundal")))
                End If

                ' This block and DrawVerticalAxis draw on g. It is created before the title and
                ' disposed only after every drawing step for this tab.
                g = GetGraphics(newPictureBox)

                Dim drawFont As New Font("Arial", 16, FontStyle.Bold)

                Dim drawBrush As SolidBrush

                Dim s As Integer

                ' Left edge of the centred title: half the box width less half the title width.
                s = CInt((newPictureBox.Width - g.MeasureString(frmRER.ListBox1.Items(i).ToString, drawFont).Width) / 2)

                ' Brushes.Black is a shared system brush and is not disposed. A brush built from
                ' the setting is disposed right after the title is drawn.
                If myAppSettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmRER.ListBox1.Items(i).ToString, drawFont, Brushes.Black, s, 10)
                Else
                    drawBrush = New SolidBrush(Color.FromArgb(CInt(myAppSettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmRER.ListBox1.Items(i).ToString, drawFont, drawBrush, s, 10)
                    drawBrush.Dispose()
                End If

                drawFont.Dispose()

                ' One list serves every tab, so it is emptied first; otherwise the previous
                ' entry's bars would be drawn again next to this one's.
                ContracteHistData.Clear()

                ' Each value is the sum of what NumaraInreg returns for this entry and each month
                ' of the group, with months passed as two-digit text. For example, with period 2,
                ' results of 3, 0 and 5 for months 04, 05 and 06 give Trimestrul II a value of 8.
                Select Case PeriodicitateGrafic
                    Case 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                    ' Pairs of consecutive months: 01+02, 03+04 and so on, up to 11+12.
                    Case 1
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                    ' Three months per group: 01-03, 04-06, 07-09, 10-12.
                    Case 2
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                    ' Four months per group: 01-04, 05-08, 09-12.
                    Case 3
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                    ' Two halves of six months each: 01-06 and 07-12.
                    Case 4
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1)))
                End Select

                ' The axis colour goes to DrawVerticalAxis as a Color. The CuloareGradatie setting
                ' goes to it as a brush, black by default.
                Dim cul As Color

                If myAppSettings.GetSetting("CuloareAxe") = "" Then
                    cul = Color.Black
                Else
                    cul = Color.FromArgb(CInt(myAppSettings.GetSetting("CuloareAxe")))
                End If

                If myAppSettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, newPictureBox, cul, Brushes.Black)
                Else
                    Dim drawBrush1 As SolidBrush

                    drawBrush1 = New SolidBrush(Color.FromArgb(CInt(myAppSettings.GetSetting("CuloareGradatie"))))

                    DrawVerticalAxis(g, newPictureBox, cul, drawBrush1)

                    drawBrush1.Dispose()
                End If

                ' Bars default to red when CuloareBare is empty.
                If myAppSettings.GetSetting("CuloareBare") = "" Then
                    Draw3DBars(newPictureBox, Color.Red)
                Else
                    Draw3DBars(newPictureBox, Color.FromArgb(CInt(myAppSettings.GetSetting("CuloareBare"))))
                End If

                ' WriteTheNames gets its brush from CuloareInreg, black by default. A brush made
                ' here is disposed once the call returns.
                If myAppSettings.GetSetting("CuloareInreg") = "" Then
                    WriteTheNames(newPictureBox, Brushes.Black)
                Else
                    Dim drawBrush2 As SolidBrush

                    drawBrush2 = New SolidBrush(Color.FromArgb(CInt(myAppSettings.GetSetting("CuloareInreg"))))

                    WriteTheNames(newPictureBox, drawBrush2)

                    drawBrush2.Dispose()
                End If

                ' bmap is attached only after all drawing for this tab, and g is released only
                ' after that.
                newPictureBox.Image = bmap

                g.Dispose()

                ' TabPages(i) is the page added earlier in this same pass, because pages are added
                ' in loop order.
                tcH.TabPages(i).Controls.Add(newPictureBox)

                myPicBoxCollection.Add(newPictureBox)
            Else
                ' The pie background has its own setting, PieGenFundal, separate from the
                ' histogram's CuloareFundal.
                Me.Text = "Statistici - Pie"

                If myAppSettings.GetSetting("PieGenFundal") = "" Then
                    newPictureBox.BackColor = Color.White
                Else
                    newPictureBox.BackColor = Color.FromArgb(CInt(myAppSettings.GetSetting("PieGenFundal")))
                End If

                ' Shared like ContracteHistData and cleared for the same reason. Each slice
                ' carries its value, fill colour and label.
                ContractePie.Clear()

                ' The month groups match the histogram's. The slice colours are fixed here and not
                ' read from the settings.
                Select Case PeriodicitateGrafic
                    Case 0
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.HotPink, "Decembrie"))
                    Case 1
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("02", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("03", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("04", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("05", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("06", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("08", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("09", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("10", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("11", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1) + NumaraInreg("12", frmRER.ListBox1.Items(i).ToString, frmRER.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' Unlike the histogram branch, g is created only after the data is built.
                ' DrawThePie takes no arguments, so ContractePie and g must both be ready before
                ' it is called.
                g = GetGraphics(newPictureBox)

                DrawThePie()

                newPictureBox.Image = bmap
                g.Dispose()

                ' The box is added to its page and to myPicBoxCollection, just as in the histogram
                ' branch, so export and copy treat both chart types alike.
                tcH.TabPages(i).Controls.Add(newPictureBox)

                myPicBoxCollection.Add(newPictureBox)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Disposing the form also disposes its child controls, including the generated tabs and
    ''' picture boxes.
    ''' </summary>
    Private Sub frmRERStat_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Setting ToolStripComboBox2 raises its change event, which bPrimaData turns into a no-op.
    ''' Setting ToolStripComboBox1 afterwards raises the event that actually draws the tabs.
    ''' </summary>
    Private Sub frmRERStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If

        ToolStripComboBox1.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Asks for a file name. Then it renders the chart on the selected tab to a bitmap and hands it
    ''' to SalveazaGraficul with the format GetImageFormat derives from the chosen name.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim myControl As Control

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven filter entries. FilterIndex is 1-based, so 1 preselects BMP.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim myBitmap As Bitmap

                Dim myImageFormat As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)

                ' Linear search by name: the box named PictureBox plus the selected tab's text is
                ' the chart on screen. Exit For stops at the first match. With no match nothing is
                ' saved and no message is shown.
                For Each myControl In myPicBoxCollection
                    Dim myPB As PictureBox = CType(myControl, PictureBox)

                    If myPB.Name = "PictureBox" & CType(Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap takes the box's client size, and DrawToBitmap copies the box
                        ' with its background colour and image.
                        myBitmap = New Bitmap(myPB.ClientSize.Width, myPB.ClientSize.Height)
                        myPB.DrawToBitmap(myBitmap, myPB.ClientRectangle)
                        Try
                            SalveazaGraficul(myBitmap, SaveFileDialog1.FileName, myImageFormat)
                        Finally
                            ' The bitmap is disposed whether or not saving throws; the outer Catch
                            ' then shows the error text.
                            myBitmap.Dispose()
                        End Try
                        Exit For
                    End If
                Next
            Catch expExportError As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbNewLine & expExportError.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders the selected tab's chart the same way as export, passes it to CopiazaGraficul, then
    ''' shows frmStatTip modally.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myControl As Control
        Dim myImageFormat As Imaging.ImageFormat = GetImageFormat(SaveFileDialog1.FileName)

        For Each myControl In myPicBoxCollection
            Dim myPB As PictureBox = CType(myControl, PictureBox)

            If myPB.Name = "PictureBox" & CType(Controls.Item("TabControl1"), TabControl).SelectedTab.Text Then
                Dim myBitmap As Bitmap

                myBitmap = New Bitmap(myPB.ClientSize.Width, myPB.ClientSize.Height)
                myPB.DrawToBitmap(myBitmap, myPB.ClientRectangle)

                CopiazaGraficul(myBitmap)
                ' The bitmap is disposed as soon as CopiazaGraficul returns, so that method must
                ' not keep a reference to it.
                myBitmap.Dispose()
                Exit For
            End If
        Next

        ' frmStatTip is shown even when no box matched the selected tab.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmOptiuni on the page for the current chart type. After it closes, all tabs are
    ''' rebuilt so the new colours are read from the settings.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            ' Tab 2 of the options form holds the histogram settings and tab 3 the pie settings.
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        StergeTaburile(Me)

        ' The chart type is read again from the combo text before redrawing. Text other than the
        ' two known captions leaves bGraphType unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        ' The period is passed as ToolStripComboBox1.SelectedIndex, so the item order in that
        ' combo must match cases 0-4 of DeseneazaTaburile.
        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Clears and rebuilds all tabs with the current period, except for the first event, which Load
    ''' raises.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
            Exit Sub
        End If

        ' Same clear, type and redraw steps as after the options dialog, minus the dialog itself.
        StergeTaburile(Me)

        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select

        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Clears and rebuilds all tabs for the new period. This is also the event that first draws the
    ''' tabs when Load sets index 0.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)

        DeseneazaTaburile(CByte(ToolStripComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Opens the help file named by HelpProvider1.HelpNamespace, with this form as parent.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
