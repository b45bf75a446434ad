' Builds a tabbed set of charts, one tab per item in frmProp.ListBox1, each showing that item's
' record counts as a histogram or a pie, grouped by month or by 2, 3, 4 or 6 month periods.
' DeseneazaTaburile does all the building; the combo box handlers and the options button clear the
' form with StergeTaburile and then call it again. Drawing works through shared state kept outside
' this class: bGraphType picks the chart kind, ContracteHistData or ContractePie carry the values,
' and g and bmap are the surface drawn on and the image shown. The export and copy buttons find
' the picture box of the selected tab by name in myPicBoxCollection and render it to a bitmap.
Imports System.Globalization.CultureInfo
Imports System.Threading.Thread

''' <summary>
''' Reads and writes shared state that this class does not declare: bGraphType, g, bmap,
''' ContracteHistData and ContractePie, plus controls on frmProp, frmOptiuni and frmStatTip.
''' </summary>
Public Class frmPropStat
    ''' <summary>
    ''' Picture boxes from the latest build, in tab order; a VB Collection, so it is 1-based and can
    ''' hold duplicate names. The export and copy buttons search it by control name.
    ''' </summary>
    Private myPicBoxCollection As New Collection
    ''' <summary>
    ''' Builds the charts. PeriodicitateGrafic picks the grouping: 0 monthly (12 bars or slices), 1
    ''' two-month (6), 2 three-month (4), 3 four-month (3), 4 six-month (2); any other value leaves
    ''' the data list empty. It adds a new TabControl on every call, and every caller in this class
    ''' runs StergeTaburile(Me) first.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim tabControlPropStag As New TabControl
        Dim i As Integer
        Dim myPic As PictureBox
        Dim tabGrafic As TabPage
        Dim fontGraph As Font
        Dim x, y As Integer
        Dim brush, brushGradatie, brushBare As SolidBrush
        Dim penAxis As Color
        ' Each colour setting below comes back as a string; an empty string selects the built-in
        ' default, otherwise the text must parse as an Integer for CInt, or an
        ' InvalidCastException is thrown.
        Dim objSettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Cleared so the export and copy lookups only see picture boxes from this build.
        myPicBoxCollection.Clear()
        'Crearea grafic
        tabControlPropStag.Name = "TabControl1"
        ' The fixed name "TabControl1" is how the export and copy handlers find this control again
        ' through Me.Controls.
        tabControlPropStag.Size = New System.Drawing.Size(608, 400)
        tabControlPropStag.Location = New System.Drawing.Point(12, 37)
        Me.Controls.Add(tabControlPropStag)

        ' One tab per list item; with an empty list the tab control is added with no pages.
        For i = 0 To frmProp.ListBox1.Items.Count - 1
            tabGrafic = New TabPage
            tabGrafic.Name = "TabPage" & frmProp.ListBox1.Items.Item(i).ToString
            tabGrafic.Text = frmProp.ListBox1.Items.Item(i).ToString
            tabControlPropStag.TabPages.Add(tabGrafic)
            'Punerea imaginii
            myPic = New PictureBox
            myPic.Location = New System.Drawing.Point(3, 3)
            myPic.Size = New System.Drawing.Size(594, 368)
            ' The picture box name is "PictureBox" plus the item text, the same text the tab
            ' shows, which lets the export and copy buttons match the selected tab to its picture
            ' box. With duplicate item texts, the earliest picture box with that name is the one
            ' matched.
            myPic.Name = "PictureBox" & frmProp.ListBox1.Items.Item(i).ToString
            If bGraphType Then
                'Graficul se va creea ca Histograma
                Me.Text = "Statistici - Histogramã"
                'Punerea culorii de fundal
                If objSettings.GetSetting("CuloareFundal") = "" Then
                    myPic.BackColor = Color.White
                Else
                    myPic.BackColor = Color.FromArgb(CInt(objSettings.GetSetting("CuloareFundal")))
                End If

                ' g is shared state. It is obtained here for this picture box and disposed once
                ' the image is assigned, so every drawing call that uses it must come before that.
                g = GetGraphics(myPic)
                'Punerea titlului
                fontGraph = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                x = CInt((myPic.Width - g.MeasureString(frmProp.ListBox1.Items.Item(i).ToString, fontGraph).Width) / 2)
                If objSettings.GetSetting("CuloareTitlu") = "" Then
                    g.DrawString(frmProp.ListBox1.Items.Item(i).ToString, fontGraph, Brushes.Black, x, 10)
                Else
                    brush = New SolidBrush(Color.FromArgb(CInt(objSettings.GetSetting("CuloareTitlu"))))
                    g.DrawString(frmProp.ListBox1.Items.Item(i).ToString, fontGraph, brush, x, 10)
                    brush.Dispose()
                End If
                fontGraph.Dispose()
                ' The shared list is emptied for each item, so each tab holds only its own item's
                ' values.
                ContracteHistData.Clear()
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        ' NumaraInreg gets a two-digit month code ("01" to "12"), the current
                        ' item's text and frmProp.ListView1; the label is only what is written
                        ' under the bar.
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                    Case 1 'Bimestrial
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                    Case 2 'Trimestrial
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                    Case 3 'Cuaternar
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                    Case 4 'Semestrial
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1)))
                End Select

                'Setarea culorii axelor
                If objSettings.GetSetting("CuloareAxe") = "" Then
                    ' penAxis holds a Color, black by default, passed straight to
                    ' DrawVerticalAxis.
                    penAxis = Color.Black
                Else
                    penAxis = Color.FromArgb(CInt(objSettings.GetSetting("CuloareAxe")))
                End If
                ' The custom brush is disposed as soon as DrawVerticalAxis returns, so the axis
                ' drawing may only use it during that call.
                If objSettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, myPic, penAxis, Brushes.Black)
                Else
                    brushGradatie = New SolidBrush(Color.FromArgb(CInt(objSettings.GetSetting("CuloareGradatie"))))
                    DrawVerticalAxis(g, myPic, penAxis, brushGradatie)
                    brushGradatie.Dispose()
                End If

                'Setarea culorii barelor
                If objSettings.GetSetting("CuloareBare") = "" Then
                    ' Draw3DBars and WriteTheNames receive the picture box, not g, so they work
                    ' from the shared data and surface set up above; bars default to red.
                    Draw3DBars(myPic, Color.Red)
                Else
                    Draw3DBars(myPic, Color.FromArgb(CInt(objSettings.GetSetting("CuloareBare"))))
                End If

                'Setarea culorii numelelor
                If objSettings.GetSetting("CuloareInreg") = "" Then
                    ' Names are drawn after the bars, so they end up on top of them.
                    WriteTheNames(myPic, Brushes.Black)
                Else
                    brushBare = New SolidBrush(Color.FromArgb(CInt(objSettings.GetSetting("CuloareInreg"))))
                    WriteTheNames(myPic, brushBare)
                    brushBare.Dispose()
                End If

                ' The picture box shows the shared bmap, and g is released only after the image is
                ' assigned.
                myPic.Image = bmap
                g.Dispose()
                ' Tab i matches item i because tabs and picture boxes are added in the same loop
                ' pass.
                tabControlPropStag.TabPages.Item(i).Controls.Add(myPic)
                myPicBoxCollection.Add(myPic)
            Else
                'Graficul se va creea ca Pie
                Me.Text = "Statistici - Pie"
                'Punerea culorii de fundal
                If objSettings.GetSetting("PieGenFundal") = "" Then
                    ' The pie background uses its own key, PieGenFundal, separate from the
                    ' histogram's CuloareFundal; the pie branch draws no title.
                    myPic.BackColor = Color.White
                Else
                    myPic.BackColor = Color.FromArgb(CInt(objSettings.GetSetting("PieGenFundal")))
                End If
                'Pentru graficele de tip pie se umplu periodicitatile
                ContractePie.Clear()
                ' Same grouping as the histogram, but the slice colours are fixed in code, not
                ' read from settings; the legend text is the full month or period name.
                Select Case PeriodicitateGrafic
                    Case 0 'Lunar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.HotPink, "Decembrie"))
                    Case 1 'Bimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.RosyBrown, "Bimestrul VI"))
                    Case 2 'Trimestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Black, "Trimestrul IV"))
                    Case 3 'Cuaternar
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Blue, "Cuaternarul III"))
                    Case 4 'Semestrial
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("02", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("03", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("04", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("05", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("06", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("08", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("09", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("10", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("11", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1) + NumaraInreg("12", frmProp.ListBox1.Items.Item(i).ToString, frmProp.ListView1), Color.Blue, "Semestrul II"))
                End Select
                'Creearea graficului
                g = GetGraphics(myPic)
                ' DrawThePie takes no arguments, so it must work from shared state; it runs only
                ' after ContractePie is refilled and g is obtained for this picture box.
                DrawThePie()
                'setarea imaginii ca fundal
                myPic.Image = bmap
                g.Dispose()
                tabControlPropStag.TabPages.Item(i).Controls.Add(myPic)
                myPicBoxCollection.Add(myPic)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Disposes the form when it closes, together with the tab control and picture boxes built by
    ''' DeseneazaTaburile.
    ''' </summary>
    Private Sub frmPropStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Setting ToolStripComboBox2 raises its change event, which bPrimaData makes it ignore once.
    ''' Setting ToolStripComboBox1 to 0 then triggers the first build as a monthly chart, so the
    ''' charts are drawn once on load.
    ''' </summary>
    Private Sub frmPropStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exports the chart on the selected tab to a file. The picture box is rendered to a new bitmap
    ''' the size of its client area, so the saved image includes the background colour as well as
    ''' the drawn chart.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim Contr As Control
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|" & _
                                 "JPG - JPEG Bitmaps|*.jpg|" & _
                                 "GIF - CompuServe Bitmap|*.gif|" & _
                                 "PNG - Portable Network Graphics|*.png|" & _
                                 "TIF - Tagged Image File Format|*.tif|" & _
                                 "EMF - Enhanced Metafile Format|*.emf|" & _
                                 "WMF - Windows Metafile Format|*.wmf"
        ' FilterIndex is 1-based, so 1 preselects the BMP entry, the first of the seven filters.
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim myImageFormat As System.Drawing.Imaging.ImageFormat
            Try
                ' The image format is chosen from the file name returned by the dialog, before any
                ' rendering is done.
                myImageFormat = GetImageFormat(SaveFileDialog1.FileName)
                For Each Contr In myPicBoxCollection
                    ' Matches by name against the selected tab's text. If nothing matches, the
                    ' loop ends without saving and without a message.
                    If Contr.Name = "PictureBox" & CType(Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        Dim bmpimage As Bitmap
                        bmpimage = New Bitmap(CType(Contr, PictureBox).ClientSize.Width, CType(Contr, PictureBox).ClientSize.Height)
                        Try
                            ' The Finally disposes the bitmap even when DrawToBitmap or
                            ' SalveazaGraficul throws; the exception then reaches the outer Catch.
                            CType(Contr, PictureBox).DrawToBitmap(bmpimage, CType(Contr, PictureBox).ClientRectangle)
                            SalveazaGraficul(bmpimage, SaveFileDialog1.FileName, myImageFormat)
                        Finally
                            bmpimage.Dispose()
                        End Try
                        ' Leaves after the first match, so at most one file is written per click.
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
                ' Any failure, from choosing the format through to saving, is reported in a
                ' message box instead of being thrown.
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart, rendered the same way as in the export, through
    ''' CopiazaGraficul. It then always opens frmStatTip, whether or not a picture box matched.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim Contr As Control
        Dim myImageFormat As System.Drawing.Imaging.ImageFormat
        ' No dialog is shown here; the format comes from whatever file name SaveFileDialog1
        ' currently holds.
        myImageFormat = GetImageFormat(SaveFileDialog1.FileName)

        For Each Contr In myPicBoxCollection
            If Contr.Name = "PictureBox" & CType(Controls("TabControl1"), TabControl).SelectedTab.Text Then
                Dim bmpimage As Bitmap
                bmpimage = New Bitmap(CType(Contr, PictureBox).ClientSize.Width, CType(Contr, PictureBox).ClientSize.Height)
                CType(Contr, PictureBox).DrawToBitmap(bmpimage, CType(Contr, PictureBox).ClientRectangle)
                CopiazaGraficul(bmpimage)
                bmpimage.Dispose()
                Exit For
            End If
        Next

        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' True until the first ToolStripComboBox2 change, which is the one made in the Load handler.
    ''' </summary>
    Private bPrimaData As Boolean = True
    ''' <summary>
    ''' Switches between histogram and pie. The first change is swallowed so loading the form does
    ''' not build the charts twice; later changes clear the tabs and rebuild them.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If bPrimaData = True Then
            bPrimaData = False
            Return
        End If
        StergeTaburile(Me)
        ' Texts other than these two leave bGraphType as it was; the rebuild still happens.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' SelectedIndex goes into the Byte parameter, so an index of -1 (no selection) cannot
        ' convert and raises an OverflowException.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
        Return
    End Sub

    ''' <summary>
    ''' Changing the period always clears the form and rebuilds every tab with the new grouping,
    ''' keeping the current chart kind.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
        Return
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace, with this form as the parent
        ' window.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on tab 2 for histogram colours or tab 3 for pie colours. Afterwards
    ''' the charts are rebuilt so any changed settings take effect.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If
        ' Runs after the modal options dialog closes. The chart kind is read again from
        ' ToolStripComboBox2 and the tabs are rebuilt with the current period, so saved colour
        ' changes show at once.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub
End Class
