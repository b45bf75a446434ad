' Builds one chart tab per entry of frmRNC.ListBox1, draws into it a histogram or a pie of values
' returned by GeneralProc.NumaraInreg for that entry, and lets the user export or copy the chart
' on the selected tab. Drawing relies on shared Grafice state: its data lists, its graphics object
' g and its bitmap bmap are filled and used in a fixed order for each tab. Each redraw comes from
' a toolbar event that calls StergeTaburile, sets Grafice.bGraphType and then calls
' DeseneazaTaburile with the periodicity index. Export and copy find the picture box to use
' through myPicBoxCollection and the tab control named "TabControl1".
Imports System.Resources
Imports System.Drawing.Imaging
Imports System.IO

Public Class frmRNCStat

    ''' <summary>
    ''' Holds every picture box built by the last DeseneazaTaburile call, one per tab. Each box is
    ''' named "PictureBox" plus its tab's text, which is how export and copy find the box for the
    ''' selected tab. The list is cleared at the start of each rebuild.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' True until the first SelectedIndexChanged of ToolStripComboBox2 has been seen. That first
    ''' change comes from Load and is skipped, so the form is not drawn twice while it opens.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic picks how the twelve months are grouped: 0 monthly, 1 two-month, 2
    ''' three-month, 3 four-month and 4 six-month. Any other value leaves the chart data empty. The
    ''' caller must remove the previous tabs first, because each call adds another TabControl with
    ''' the same name.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim i As Integer
        ' A new tab control is made on every call at a fixed size and position. Export and copy
        ' look it up by the name "TabControl1" set below.
        Dim myTabVar As New TabControl
        Dim myPicBoxVar As PictureBox
        Dim myTabPage As TabPage
        Dim myFontCol As Color
        Dim myFont As Font
        Dim myFontCuloareCulture As SolidBrush
        ' Colours are read from this settings object as strings, and an empty string means use the
        ' default. A non-empty value is converted implicitly to the Integer ARGB value that
        ' Color.FromArgb takes, so it must hold a whole number.
        Dim appSettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Emptied here so the collection never keeps picture boxes from an earlier build.
        myPicBoxCollection.Clear()
        myTabVar.Name = "TabControl1"
        myTabVar.Size = New Size(608, 400)
        myTabVar.Location = New Point(12, 37)
        Me.Controls.Add(myTabVar)
        ' One tab and one chart per list box item, in list order, so tab index i matches item i.
        ' An empty list leaves an empty tab control.
        For i = 0 To frmRNC.ListBox1.Items.Count - 1
            myTabPage = New TabPage()
            ' Tab text and picture box name both come from the item text. If two items have the
            ' same text, the boxes get the same name, and lookups return the first one.
            myTabPage.Name = "TabPage" & frmRNC.ListBox1.Items(i).ToString
            myTabPage.Text = frmRNC.ListBox1.Items(i).ToString
            myTabVar.TabPages.Add(myTabPage)

            myPicBoxVar = New PictureBox
            myPicBoxVar.Location = New Point(3, 3)
            ' At this size the box's client area, and so any exported bitmap, is 594 by 368
            ' pixels, as long as no border is added.
            myPicBoxVar.Size = New Size(594, 368)
            myPicBoxVar.Name = "PictureBox" & frmRNC.ListBox1.Items(i).ToString

            ' Grafice.bGraphType is set by the caller before this method runs. It stays the same
            ' for the whole loop, so every tab gets the same kind of chart.
            If (Grafice.bGraphType = True) Then
                Me.Text = "Statistici - Histogramã"

                'Aici vom prelua din setari culoarea de fundal
                If appSettings.GetSetting("CuloareFundal") = "" Then
                    myPicBoxVar.BackColor = Color.White
                Else
                    ' For example, a stored value of "-1" becomes the ARGB value of opaque white.
                    myPicBoxVar.BackColor = Color.FromArgb(appSettings.GetSetting("CuloareFundal"))
                End If

                ' The histogram branch gets the graphics object before drawing the title. The pie
                ' branch gets it only after filling its data.
                Grafice.g = Grafice.GetGraphics(myPicBoxVar)

                'Desenam titul graficului
                myFont = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                Dim iTitlePos As Integer = CInt((myPicBoxVar.Width - Grafice.g.MeasureString(frmRNC.ListBox1.Items(i).ToString, myFont).Width) / 2)

                ' The title is drawn 10 pixels from the top in 16 point bold Arial. Its colour is
                ' black unless "CuloareTitlu" is set.
                If appSettings.GetSetting("CuloareTitlu") = "" Then
                    Grafice.g.DrawString(frmRNC.ListBox1.Items(i).ToString, myFont, _
                    Brushes.Black, iTitlePos, 10)
                Else
                    myFontCuloareCulture = New SolidBrush (Color.FromArgb(appSettings.GetSetting("CuloareTitlu")))
                    Grafice.g.DrawString(frmRNC.ListBox1.Items(i).ToString, myFont, _
                    myFontCuloareCulture, iTitlePos, 10)
                    ' Only brushes made here are disposed. Brushes.Black is a shared system brush
                    ' and must not be disposed, which is why the default branch has no Dispose.
                    myFontCuloareCulture.Dispose()
                End If
                ' The font is used only for measuring and drawing the title, so it is released
                ' before the data is built.
                myFont.Dispose()


                'Acum in functie de periodicitate vom popula vectorul datelor
                Grafice.ContracteHistData.Clear()
                ' ContracteHistData was cleared just above, so after this block it holds only this
                ' tab's bars. Periodicity 0 to 4 gives 12, 6, 4, 3 or 2 entries. Every NumaraInreg
                ' call gets a two-digit month string, the current item text and frmRNC.ListView1.
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Ian", GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Feb", GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mar", GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Apr", GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Mai", GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iun", GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Iul", GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Aug", GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Sep", GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Oct", GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Noi", GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Dec", GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                    ' Each two-month bar adds the results for two consecutive months. For example,
                    ' if "03" returns 4 and "04" returns 1, then "Bimestrul II" is 5.
                    Case 1 'Bimestrial
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul I", GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul II", GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul III", GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul IV", GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul V", GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Bimestrul VI", GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                    ' Three months per bar. For example, results 2, 0 and 5 for "01" to "03" give
                    ' "Trimestrul I" a value of 7.
                    Case 2 'Trimestrial
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul I", GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul II", GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul III", GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Trimestrul IV", GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                    ' Four months per bar, so the year splits into three bars: months 01 to 04, 05
                    ' to 08 and 09 to 12.
                    Case 3 'Cuaternar
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul I", GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul II", GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Cuaternarul III", GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                    ' Six months per bar, giving two bars.
                    Case 4 'Semestrial
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul I", GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                        Grafice.ContracteHistData.Add(New Grafice.HistGraphData("Semestrul II", GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1)))
                End Select

                ' The axis colour is passed as a Color, while the scale-mark colour below is
                ' passed as a brush.
                If appSettings.GetSetting("CuloareAxe") = "" Then
                    myFontCol = Color.Black
                Else
                    myFontCol = Color.FromArgb(appSettings.GetSetting("CuloareAxe"))
                End If

                If appSettings.GetSetting("CuloareGradatie") = "" Then
                    ' The axis, bars and labels are drawn in this order on top of the title. None
                    ' of these calls is given the data list, which was filled before them.
                    Grafice.DrawVerticalAxis(Grafice.g, myPicBoxVar, myFontCol, Brushes.Black)
                Else
                    myFontCuloareCulture = New SolidBrush(Color.FromArgb(appSettings.GetSetting("CuloareGradatie")))
                    Grafice.DrawVerticalAxis(Grafice.g, myPicBoxVar, myFontCol, myFontCuloareCulture)
                    myFontCuloareCulture.Dispose()
                End If

                If appSettings.GetSetting("CuloareBare") = "" Then
                    ' Red is the default bar colour when "CuloareBare" is empty.
                    Grafice.Draw3DBars(myPicBoxVar, Color.Red)
                Else
                    Grafice.Draw3DBars(myPicBoxVar, Color.FromArgb(appSettings.GetSetting("CuloareBare")))
                End If

                If appSettings.GetSetting("CuloareInreg") = "" Then
                    ' The label brush follows the same rule as the title: the shared black brush
                    ' by default, otherwise a brush made here and disposed right after use.
                    Grafice.WriteTheNames(myPicBoxVar, Brushes.Black)
                Else
                    myFontCuloareCulture = New SolidBrush(Color.FromArgb(appSettings.GetSetting("CuloareInreg")))
                    Grafice.WriteTheNames(myPicBoxVar, myFontCuloareCulture)
                    myFontCuloareCulture.Dispose()
                End If

                ' The box shows Grafice.bmap only after all drawing calls are done. The graphics
                ' object is released afterwards, so g has to be fetched again for the next tab.
                myPicBoxVar.Image = Grafice.bmap
                Grafice.g.Dispose()
                ' Tab index i is the page added in this same pass, so the box lands on its own
                ' item's tab.
                myTabVar.TabPages(i).Controls.Add(myPicBoxVar)
                ' The box is added to the collection only once its image is set, so export and
                ' copy always find a finished chart.
                myPicBoxCollection.Add(myPicBoxVar)
            Else 'bGraphType = False
                ' Pie slice colours are fixed in code. Only the background is read from the
                ' "PieGenFundal" setting.
                Me.Text = "Statistici - Pie"

                'Aici vom prelua din setari culoarea de fundal
                If appSettings.GetSetting("PieGenFundal") = "" Then
                    myPicBoxVar.BackColor = Color.White
                Else
                    myPicBoxVar.BackColor = Color.FromArgb(appSettings.GetSetting("PieGenFundal"))
                End If

                ' Cleared so each tab's pie holds only its own slices. The same periodicity
                ' grouping as the histogram applies: 12, 6, 4, 3 or 2 slices.
                Grafice.ContractePie.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Blue, "Ianuarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Yellow, "Februarie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.LightGreen, "Martie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Plum, "Aprilie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Red, "Mai"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.RosyBrown, "Iunie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.SeaGreen, "Iulie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Turquoise, "August"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Tomato, "Septembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.DarkOrange, "Octombrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.SaddleBrown, "Noiembrie"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.HotPink, "Decembrie"))
                    Case 1 'Bimestrial
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Blue, "Bimestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Yellow, "Bimestrul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.LightGreen, "Bimestrul III"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Plum, "Bimestrul IV"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Red, "Bimestrul V"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'Trimestrial
                        ' The three-month slices use a different colour set from the other
                        ' groupings.
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Cyan, "Trimestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Magenta, "Trimestrul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Yellow, "Trimestrul III"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3 'Cuaternar
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Red, "Cuaternarul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Green, "Cuaternarul II"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4 'Semestrial
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("01", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("02", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("03", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("04", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("05", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("06", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Red, "Semestrul I"))
                        Grafice.ContractePie.Add(New Grafice.PieGraphData(GeneralProc.NumaraInreg("07", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("08", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("09", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("10", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("11", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1) + _
                        GeneralProc.NumaraInreg("12", frmRNC.ListBox1.Items(i).ToString, frmRNC.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' Fetched after the data is filled. DrawThePie takes no arguments, so it works
                ' from the shared Grafice state prepared here.
                Grafice.g = Grafice.GetGraphics(myPicBoxVar)
                Grafice.DrawThePie()
                myPicBoxVar.Image = Grafice.bmap
                ' The box, collection and tab handling is the same as in the histogram branch.
                Grafice.g.Dispose()
                myTabVar.TabPages(i).Controls.Add(myPicBoxVar)
                myPicBoxCollection.Add(myPicBoxVar)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Disposing here releases the form together with its tab control and the picture boxes built
    ''' on it.
    ''' </summary>
    Private Sub frmRNCStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Keeps ToolStripComboBox2 in step with the current Grafice.bGraphType. Setting
    ''' ToolStripComboBox1 to index 0 then fires its change event, which draws the first monthly
    ''' charts.
    ''' </summary>
    Private Sub frmRNCStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Grafice.bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Exports the chart on the selected tab as an image file whose format follows the chosen file
    ''' name. Any error, including one from the format lookup, is shown in a message box.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim myObj As Control
        Dim myFormat As ImageFormat
        Dim MyBMP As Bitmap

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven formats are offered. FilterIndex is 1-based, so 1 makes BMP the default.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes,
        ' wherever the user browsed.
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                myFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
                For Each myObj In myPicBoxCollection
                    ' The box for the selected tab is found by rebuilding its name from the tab
                    ' text, which is the same text used when the box was named.
                    If myObj.Name = "PictureBox" + DirectCast(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        MyBMP = New Bitmap(DirectCast(myObj, PictureBox).ClientSize.Width, DirectCast(myObj, PictureBox).ClientSize.Height)
                        ' DrawToBitmap captures the box as it is shown, including its background
                        ' colour, at its client size.
                        DirectCast(myObj, PictureBox).DrawToBitmap(MyBMP, DirectCast(myObj, PictureBox).ClientRectangle)
                        Try
                            ' The inner Finally disposes the bitmap even if saving throws. The
                            ' exception still reaches the outer Catch and its message box.
                            SalveazaGraficul(MyBMP, SaveFileDialog1.FileName, myFormat)
                        Finally
                            MyBMP.Dispose()
                        End Try
                        ' Only the first box whose name matches is exported.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." + vbCrLf + ex.Message, "Eroare la export", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart as a bitmap through CopiazaGraficul, then opens frmStatTip
    ''' modally. That form opens even when no box name matches.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim myObj As Control
        Dim myFormat As ImageFormat
        Dim MyBMP As Bitmap

        ' The format comes from whatever file name the save dialog currently holds, because this
        ' handler shows no dialog of its own.
        myFormat = GeneralProc.GetImageFormat(SaveFileDialog1.FileName)
        For Each myObj In myPicBoxCollection
            If myObj.Name = "PictureBox" + DirectCast(Me.Controls("TabControl1"), TabControl).SelectedTab.Text Then
                MyBMP = New Bitmap(DirectCast(myObj, PictureBox).ClientSize.Width, DirectCast(myObj, PictureBox).ClientSize.Height)
                DirectCast(myObj, PictureBox).DrawToBitmap(MyBMP, DirectCast(myObj, PictureBox).ClientRectangle)
                CopiazaGraficul(MyBMP)
                ' Disposed right after the copy call. Unlike export, this handler has no Try
                ' block, so an exception here skips the dispose and frmStatTip.
                MyBMP.Dispose()
                Exit For
            End If
        Next
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options on tab 2 for histograms or tab 3 for pies, then always rebuilds the tabs
    ''' so changed colours show. This rebuild also happens when the dialog is cancelled.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If Grafice.bGraphType = True Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' StergeTaburile runs before the redraw because DeseneazaTaburile always adds a new tab
        ' control.
        StergeTaburile(Me)

        ' Only the exact texts "Histogramã" and "Pie" change the chart type. Any other text leaves
        ' Grafice.bGraphType as it was.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                Grafice.bGraphType = True
            Case "Pie"
                Grafice.bGraphType = False
        End Select

        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Switches between histogram and pie using the current periodicity.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' The first change, which comes from Load, is skipped. The initial chart is drawn by the
        ' ToolStripComboBox1 change that Load makes next.
        If bPrimaData = True Then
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
    ''' Redraws all tabs with the newly selected grouping, keeping the current chart type.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' SelectedIndex is passed to a Byte parameter, so the chosen index must stay between 0 and
        ' 4 for charts to be drawn.
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as owner.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub
End Class
