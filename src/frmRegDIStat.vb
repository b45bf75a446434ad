' Shows record statistics as charts, one tab per entry of frmRegDI.ListBox1, each drawn either as
' bars with axes or as a pie. The values are counts taken through NumaraInreg from
' frmRegDI.ListView1 and grouped by one, two, three, four or six months. DeseneazaTaburile builds
' a new TabControl and, for each entry, fills the shared ContracteHistData or ContractePie list,
' draws through the shared g and helper routines, then sets the shared bmap as the picture's
' image. The two toolbar combo boxes choose chart type and period, and each change clears the tabs
' with StergeTaburile before redrawing. Export and copy find the selected tab's picture by name in
' myPicBoxCollection and render it to a bitmap; colours come from AppSettings and are read again
' on every redraw.
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' bGraphType, g, bmap, ContracteHistData and ContractePie are not declared in this class, so every
''' chart goes through that outside shared state; each tab is drawn in full, from filling its data
''' list to reading bmap, before the next one starts.
''' </summary>
Public Class frmRegDIStat
    ''' <summary>
    ''' Holds the PictureBox of every tab built by the latest DeseneazaTaburile call, which clears
    ''' it first; export and copy search it by the name PictureBox plus tab text, and the first
    ''' match wins if two ListBox1 entries share a text.
    ''' </summary>
    Private myPicBoxCollection As New Collection

    ''' <summary>
    ''' One-shot flag, True until the first ToolStripComboBox2 change event, which Load raises by
    ''' setting the chart-type index; it relies on that Load assignment really changing the index,
    ''' otherwise the first user change would be the one swallowed.
    ''' </summary>
    Private bPrimaData As Boolean = True

    ''' <summary>
    ''' PeriodicitateGrafic is the period combo index: 0 gives 12 monthly groups, 1 gives 6 of two
    ''' months, 2 gives 4 of three, 3 gives 3 of four and 4 gives 2 of six. Any other value matches
    ''' no case, so the data list stays empty after being cleared. Callers here run StergeTaburile
    ''' first, because each call adds another control named TabControl1.
    ''' </summary>
    Private Sub DeseneazaTaburile(ByVal PeriodicitateGrafic As Byte)
        Dim objTabControl As New TabControl
        Dim i As Integer
        Dim currentTabPage As TabPage
        Dim TextBrush, TitleBrush, Axe3DBrush As SolidBrush
        Dim AxisColor As Color
        Dim X As Integer
        Dim myFont As Font
        ' A fresh settings object per call means colours changed in the options dialog are picked
        ' up on the next redraw. An empty setting selects the built-in default; otherwise the text
        ' is converted to an Integer ARGB value, so "-1" gives opaque white and "-16777216" opaque
        ' black.
        Dim objAppSettings As New AppSettings(AppSettings.Config.PrivateFile)

        ' Curãt colectia de picture-box-uri
        myPicBoxCollection.Clear()

        ' Export and copy look this control up by the name TabControl1 through the form's Controls
        ' collection, which returns the first control with that key.
        objTabControl.Name = "TabControl1"
        ' The 608 by 400 tab control leaves room for the 594 by 368 picture placed at 3,3 inside
        ' each page.
        objTabControl.Size = New Size(608, 400)
        objTabControl.Location = New Point(12, 37)
        Me.Controls.Add(objTabControl)

        ' With an empty ListBox1 no pages are made and an empty tab control is shown. Pages are
        ' added in the order of i into a control that starts empty, so TabPages(i) later is the
        ' page made in this pass.
        For i = 0 To frmRegDI.ListBox1.Items.Count - 1

            currentTabPage = New TabPage
            ' The tab text and the picture name are built from the same item text; the save and
            ' copy handlers rely on this pairing to find the picture for the selected tab.
            currentTabPage.Name = "TabPage" & frmRegDI.ListBox1.Items(i).ToString
            currentTabPage.Text = frmRegDI.ListBox1.Items(i).ToString
            objTabControl.TabPages.Add(currentTabPage)

            Dim objPicBox As New PictureBox
            objPicBox.Location = New Point(3, 3)
            objPicBox.Size = New Size(594, 368)
            objPicBox.Name = "PictureBox" & frmRegDI.ListBox1.Items(i).ToString

            ' True draws bars with axes and a title, False draws a pie; only the histogram branch
            ' writes a centred title.
            If bGraphType Then
                ' se deseneaza Histograma

                ' Modifica titlul ferestrei
                Me.Text = "Statistici - Histogramã"

                ' Modifica Culoarea de fundal
                If objAppSettings.GetSetting("CuloareFundal") = "" Then
                    objPicBox.BackColor = Color.White
                Else ' Seteaza culoarea din registru
                    objPicBox.BackColor = Color.FromArgb(objAppSettings.GetSetting("CuloareFundal"))
                End If

                ' The background colour is set before the box is handed to GetGraphics, and g
                ' stays in use for the title, axes and bars until it is disposed after the image
                ' is set.
                g = GetGraphics(objPicBox)

                ' Worked example for the centred title: in the 594 pixel box, a title measured at
                ' 201 pixels gives (594 - 201) / 2 = 196.5, and CInt rounds half to even, so X =
                ' 196; the title sits 10 pixels from the top. A title wider than the box yields a
                ' negative X.
                myFont = New Font("Arial", 16, FontStyle.Bold)
                ' Left edge of the centred title: half the box width less half the title width.
                X = CInt((objPicBox.Width - g.MeasureString(frmRegDI.ListBox1.Items(i).ToString, myFont).Width) / 2)

                If objAppSettings.GetSetting("CuloareTitlu") = "" Then
                    ' Brushes.Black is a shared system brush and is not disposed; only the brush
                    ' created in the Else branch is.
                    g.DrawString(frmRegDI.ListBox1.Items(i).ToString, myFont, Brushes.Black, X, 10)
                Else
                    TitleBrush = New SolidBrush(Color.FromArgb(objAppSettings.GetSetting("CuloareTitlu")))
                    g.DrawString(frmRegDI.ListBox1.Items(i).ToString, myFont, TitleBrush, X, 10)
                    TitleBrush.Dispose()
                End If
                myFont.Dispose()

                'Curata
                ContracteHistData.Clear()

                Dim objHistGraphData As HistGraphData

                Select Case PeriodicitateGrafic
                    Case 0
                        ContracteHistData.Add(New HistGraphData("Ian", NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Feb", NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mar", NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Apr", NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Mai", NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iun", NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Iul", NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Aug", NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Sep", NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Oct", NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Noi", NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Dec", NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))

                    Case 1
                        ' Two-month groups pair consecutive months, 01 with 02 up to 11 with 12,
                        ' so all twelve months are counted exactly once.
                        ContracteHistData.Add(New HistGraphData("Bimestrul I", NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul II", NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul III", NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul IV", NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul V", NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Bimestrul VI", NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))

                    Case 2
                        ContracteHistData.Add(New HistGraphData("Trimestrul I", NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul II", NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul III", NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Trimestrul IV", NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))

                    Case 3
                        ' Each Cuaternarul group covers four months: 01 to 04, 05 to 08 and 09 to
                        ' 12.
                        ContracteHistData.Add(New HistGraphData("Cuaternarul I", NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul II", NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Cuaternarul III", NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))

                    Case 4
                        ' The two six-month groups split the year after June: 01 to 06 and 07 to
                        ' 12.
                        ContracteHistData.Add(New HistGraphData("Semestrul I", NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                        ContracteHistData.Add(New HistGraphData("Semestrul II", NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1)))
                End Select


                ' Citeste culoarea axei
                If objAppSettings.GetSetting("CuloareAxe") = "" Then
                    ' The axis colour goes only to DrawVerticalAxis, whose last argument is the
                    ' separate gradation brush.
                    AxisColor = Color.Black
                Else
                    AxisColor = Color.FromArgb(objAppSettings.GetSetting("CuloareAxe"))
                End If

                ' Citeste culoarea gradatiei si deseneaza axele de coordinate

                If objAppSettings.GetSetting("CuloareGradatie") = "" Then
                    DrawVerticalAxis(g, objPicBox, AxisColor, Brushes.Black)
                Else
                    ' A brush is created only when a gradation colour is stored, and it is
                    ' disposed as soon as DrawVerticalAxis returns.
                    Axe3DBrush = New SolidBrush(Color.FromArgb(objAppSettings.GetSetting("CuloareGradatie")))
                    DrawVerticalAxis(g, objPicBox, AxisColor, Axe3DBrush)
                    Axe3DBrush.Dispose()
                End If

                ' Citeste culoarea barelor
                If objAppSettings.GetSetting("CuloareBare") = "" Then
                    ' Draw3DBars receives only the box and a colour and runs after
                    ' ContracteHistData is filled for this tab; moving it above the Select Case
                    ' would run it against the list just cleared.
                    Draw3DBars(objPicBox, Color.Red)
                Else
                    Draw3DBars(objPicBox, Color.FromArgb(objAppSettings.GetSetting("CuloareBare")))
                End If

                ' Citeste culoarea numelor registrelor
                If objAppSettings.GetSetting("CuloareInreg") = "" Then
                    ' Names are written after the axes and bars, so they are drawn over them.
                    WriteTheNames(objPicBox, Brushes.Black)
                Else
                    TextBrush = New SolidBrush(Color.FromArgb(objAppSettings.GetSetting("CuloareInreg")))
                    WriteTheNames(objPicBox, TextBrush)
                    TextBrush.Dispose()
                End If

                ' The picture shows whatever bmap holds once the drawing helpers return, so this
                ' assignment must follow them and come before g is disposed.
                objPicBox.Image = bmap

                g.Dispose()
                ' The picture joins its page only after drawing, and goes into the collection too
                ' so export and copy can find it.
                objTabControl.TabPages(i).Controls.Add(objPicBox)

                ' Adauga picturebox-ul in colectie
                myPicBoxCollection.Add(objPicBox)

            Else ' Graficul Pie (Placinta)

                ' Only the background is configurable for pies; slice colours below are fixed per
                ' period type.
                Me.Text = "Statistici - Pie"
                ' Modifica Culoarea de fundal
                If objAppSettings.GetSetting("PieGenFundal") = "" Then
                    objPicBox.BackColor = Color.White
                Else ' Seteaza culoarea din registru
                    objPicBox.BackColor = Color.FromArgb(objAppSettings.GetSetting("PieGenFundal"))
                End If
                ' Cleared per tab, like the histogram list, before the slices for this item are
                ' added.
                ContractePie.Clear()

                Dim objPieGraphData As PieGraphData

                Select Case PeriodicitateGrafic

                    Case 0
                        ' Each slice carries its count, a fixed colour and a label; the monthly
                        ' case uses twelve distinct colours.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Blue, "Ianuarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Yellow, "Februarie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.LightGreen, "Martie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Plum, "Aprilie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Red, "Mai"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.RosyBrown, "Iunie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.SeaGreen, "Iulie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Turquoise, "August"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Tomato, "Septembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.DarkOrange, "Octombrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.SaddleBrown, "Noiembrie"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.HotPink, "Decembrie"))

                    Case 1
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Blue, "Bimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Yellow, "Bimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.LightGreen, "Bimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Plum, "Bimestrul IV"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Red, "Bimestrul V"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.RosyBrown, "Bimestrul VI"))

                    Case 2
                        ' Colours are chosen per period type, so the three-month slices use Cyan,
                        ' Magenta, Yellow and Black rather than the start of the monthly palette.
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Cyan, "Trimestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Magenta, "Trimestrul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Yellow, "Trimestrul III"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Black, "Trimestrul IV"))

                    Case 3
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Red, "Cuaternarul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Green, "Cuaternarul II"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Blue, "Cuaternarul III"))

                    Case 4
                        ContractePie.Add(New PieGraphData(NumaraInreg("01", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("02", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("03", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("04", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("05", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("06", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Red, "Semestrul I"))
                        ContractePie.Add(New PieGraphData(NumaraInreg("07", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("08", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("09", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("10", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("11", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1) + NumaraInreg("12", frmRegDI.ListBox1.Items(i).ToString, frmRegDI.ListView1), Color.Blue, "Semestrul II"))
                End Select

                ' DrawThePie is given nothing directly; ContractePie is filled and g obtained just
                ' before it, and bmap is read only after it returns, so these steps keep this
                ' order.
                g = GetGraphics(objPicBox)
                DrawThePie()
                objPicBox.Image = bmap
                g.Dispose()
                objTabControl.TabPages(i).Controls.Add(objPicBox)

                ' Adauga picturebox-ul in colectie
                myPicBoxCollection.Add(objPicBox)

            End If ' Daca bHistogram
        Next
    End Sub

    ''' <summary>
    ''' Disposing the form here also disposes the controls on it, including the generated tab
    ''' control and pictures.
    ''' </summary>
    Private Sub frmRegDIStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub


    ''' <summary>
    ''' Maps the current bGraphType to the chart-type combo, index 0 for histogram and 1 for pie,
    ''' and that change event is swallowed by bPrimaData; the period combo is set next, and when its
    ''' index changes its handler draws the first set of tabs with period 0.
    ''' </summary>
    Private Sub frmRegDIStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType Then
            ToolStripComboBox2.SelectedIndex = 0
        Else
            ToolStripComboBox2.SelectedIndex = 1
        End If
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saves the chart of the selected tab to an image file chosen by the user.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Salveaza Picutebox-ul activ curent pe disk

        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        ' Seteaza directorul curent
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        ' Seven filter pairs; FilterIndex is 1-based, so 1 preselects BMP. The format written
        ' comes from GetImageFormat on the chosen file name, not from the filter index.
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing does not change relative paths for the rest of the program.
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ImgFormat As Imaging.ImageFormat
            Dim bmp As Bitmap

            ' An exception in format lookup, search or saving lands in the Catch and is shown in a
            ' message box; the dialog does not reopen.
            Try
                ' Worked out once, before the search, from the name picked in the dialog.
                ImgFormat = GetImageFormat(SaveFileDialog1.FileName)

                ' Caut in colectie obiectul selectat. Cand il gasesc salvez imaginea.
                For Each myCtrl As Control In myPicBoxCollection
                    If myCtrl.Name = "PictureBox" & DirectCast(Controls("TabControl1"), TabControl).SelectedTab.Text Then
                        ' The bitmap matches the picture's client size, 594 by 368 as built, and
                        ' DrawToBitmap renders background and image together.
                        bmp = New Bitmap(DirectCast(myCtrl, PictureBox).ClientSize.Width, DirectCast(myCtrl, PictureBox).ClientSize.Height)
                        Try
                            DirectCast(myCtrl, PictureBox).DrawToBitmap(bmp, DirectCast(myCtrl, PictureBox).ClientRectangle)
                            SalveazaGraficul(bmp, SaveFileDialog1.FileName, ImgFormat)
                        Finally
                            bmp.Dispose()
                        End Try
                        ' Only the first picture with the matching name is saved; if none matches,
                        ' nothing is written and no message appears.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & vbCrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Copies the selected tab's chart through CopiazaGraficul, then shows frmStatTip modally.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Copiaza in Clipboard imaginea Picturebox-ului activ
        Dim bmp As Bitmap
        Dim ImgFormat As Imaging.ImageFormat

        ImgFormat = GetImageFormat(SaveFileDialog1.FileName)

        ' Caut in colectie obiectul selectat. Cand il gasesc copiez imaginea.
        For Each myCtrl As Control In myPicBoxCollection
            ' Same name lookup as export: PictureBox plus the selected tab's text.
            If myCtrl.Name = "PictureBox" & DirectCast(Controls("TabControl1"), TabControl).SelectedTab.Text Then
                bmp = New Bitmap(DirectCast(myCtrl, PictureBox).ClientSize.Width, DirectCast(myCtrl, PictureBox).ClientSize.Height)
                DirectCast(myCtrl, PictureBox).DrawToBitmap(bmp, DirectCast(myCtrl, PictureBox).ClientRectangle)
                CopiazaGraficul(bmp)
                ' The bitmap is disposed as soon as CopiazaGraficul returns.
                bmp.Dispose()
                Exit For
            End If
        Next

        ' frmStatTip is shown after the loop, whether or not a matching picture was found.
        frmStatTip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the options dialog on the page for the current chart type, tab index 2 for histogram
    ''' and 3 for pie, then rebuilds the tabs whatever the dialog result.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Afiseaza dialogul optiuni sa putem modifica culorile si stilul
        If bGraphType Then
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' Redesenam.
        StergeTaburile(Me)
        ' Chart type is re-read from the combo text; text other than the two captions leaves
        ' bGraphType unchanged.
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        ' Redrawing reads the settings again, so new colours show at once.
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub


    ''' <summary>
    ''' Changing chart type rebuilds every tab with the current period.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' The initial index change made on load is ignored.
        If bPrimaData Then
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
    ''' Changing the period rebuilds the tabs with the same chart type; this handler has no
    ''' first-call guard, so the assignment in Load draws through it.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        StergeTaburile(Me)
        DeseneazaTaburile(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file named by HelpProvider1.HelpNamespace with this form as owner.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Closing raises FormClosing, whose handler disposes the form.
        Close()
    End Sub

End Class
