' Charts how many rows of frmCA's ListView1 carry an "X" in each of four columns, as a histogram
' or a pie depending on the shared flag bGraphType. Loading the form, changing the chart type in
' the combo box and closing the options dialog all end in DeseneazaTaburile, which builds a new
' tab control and picture box, draws through the shared g and bmap, and records the picture box in
' myPicBoxCollection. Export and copy later find that picture box by name and render it into a
' fresh bitmap. Colours come from the private settings file, where an empty setting selects a
' built-in default.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Public Class frmCAStat

    ' Colectiei de pictureboxuri care contiene unul sau mai multe
    ' grafice pentru o anumita intrebare
    Dim myPicBoxCollection As New Collection()

    ' Variabila care dictaeza comportamentul codului in functia ComboxBox2SelectedIndexChanged()
    Dim bPrimaData As Boolean = True

    ' Deseneazaza taburile graficului
    Private Sub DeseneazaTaburile()

        ' Each call adds a brand new TabControl to the form; the toolbar handlers call
        ' StergeTaburile(Me) before calling this again.
        Dim oTabControl As New TabControl
        Dim mySettings As New AppSettings(AppSettings.Config.PrivateFile)
        Dim Indeplinit, PartialIndeplinit, Neindeplinit, Neaplicabil As Integer

        ' Cleared here so a redraw never leaves an earlier picture box for export or copy to pick
        ' up.
        myPicBoxCollection.Clear()

        oTabControl.Name = "TabControl1"
        oTabControl.Size = New Size(608, 400)
        oTabControl.Location = New Point(12, 37)
        Me.Controls.Add(oTabControl)

        Indeplinit = 0
        PartialIndeplinit = 0
        Neindeplinit = 0
        Neaplicabil = 0

        ' A cell counts only when its text is exactly "X", and a row marked in several columns is
        ' counted in each. For example, three rows with "X" in column 2 for two of them and in
        ' column 5 for the third give Indeplinit = 2 and Neaplicabil = 1.
        For i As Integer = 0 To frmCA.ListView1.Items.Count - 1
            If frmCA.ListView1.Items(i).SubItems(2).Text = "X" Then Indeplinit = Indeplinit + 1
            If frmCA.ListView1.Items(i).SubItems(3).Text = "X" Then PartialIndeplinit = PartialIndeplinit + 1
            If frmCA.ListView1.Items(i).SubItems(4).Text = "X" Then Neindeplinit = Neindeplinit + 1
            If frmCA.ListView1.Items(i).SubItems(5).Text = "X" Then Neaplicabil = Neaplicabil + 1
        Next

        '------------------------------Deseneaza histograma---------------------------------------
        'Creaza tab page-ul pentru histograma 
        Dim oTabPage As New TabPage
        oTabPage.Name = "TabPage1"
        oTabPage.Text = "Îndeplinirea cerintelor"
        oTabControl.TabPages.Add(oTabPage)

        'Creaza Pictureboxul pentru histograma
        Dim oPictureBox As New PictureBox
        oPictureBox.Location = New Point(3, 3)
        oPictureBox.Size = New Size(594, 368)
        oPictureBox.Name = "PictureBox1"

        If bGraphType = True Then
            Me.Text = "Statistici - Histogramã"

            'Seteaza culoarea de fundal
            If mySettings.GetSetting("CuloareFundal") = "" Then
                oPictureBox.BackColor = Color.White
            Else
                ' The setting is stored as text and converted implicitly to an Integer ARGB value;
                ' a non-numeric value raises an exception here.
                oPictureBox.BackColor = Color.FromArgb(mySettings.GetSetting("CuloareFundal"))
            End If

            Dim iMargineStanga As Integer
            ' g is shared and is set before any drawing step; it is disposed only after bmap has
            ' been placed in the picture box.
            g = GetGraphics(oPictureBox)
            Dim myFont As New Font("Arial", 16, FontStyle.Bold)

            ' Left edge of the centred title: half the box width less half the title width.
            iMargineStanga = CInt((oPictureBox.Width - g.MeasureString("Îndeplinirea cerintelor", myFont).Width) / 2)
            'Seteaza culoarea titlului
            If mySettings.GetSetting("CuloareTitlu") = "" Then
                g.DrawString("Îndeplinirea cerintelor", myFont, Brushes.Black, iMargineStanga, 10)
            Else
                Dim SolidBrush As SolidBrush
                SolidBrush = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareTitlu")))
                g.DrawString("Îndeplinirea cerintelor", myFont, SolidBrush, iMargineStanga, 10)
                SolidBrush.Dispose()
            End If
            myFont.Dispose()

            ' Cleared first so repeated redraws do not pile up entries; the order of the four Add
            ' calls fixes the order of the bars.
            ContracteHistData.Clear()
            ContracteHistData.Add(New HistGraphData("Indeplinit", Indeplinit))
            ContracteHistData.Add(New HistGraphData("Partial Indeplinit", PartialIndeplinit))
            ContracteHistData.Add(New HistGraphData("Neîndeplinit", Neindeplinit))
            ContracteHistData.Add(New HistGraphData("Neaplicabil", Neaplicabil))

            'Seteaza culoarea axelor
            Dim AxeColor As Color
            If mySettings.GetSetting("CuloareAxe") = "" Then
                AxeColor = Color.Black
            Else
                AxeColor = Color.FromArgb(mySettings.GetSetting("CuloareAxe"))
            End If
            'Seteaza culoarea gradatiei
            If mySettings.GetSetting("CuloareGradatie") = "" Then
                DrawVerticalAxis(g, oPictureBox, AxeColor, Brushes.Black)
            Else
                Dim SolidBrush As SolidBrush
                SolidBrush = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareGradatie")))
                DrawVerticalAxis(g, oPictureBox, AxeColor, SolidBrush)
                SolidBrush.Dispose()
            End If

            'Seteaza culoarea bar-urilor
            If mySettings.GetSetting("CuloareBare") = "" Then
                Draw3DBars(oPictureBox, Color.Red)
            Else
                Draw3DBars(oPictureBox, Color.FromArgb(mySettings.GetSetting("CuloareBare")))
            End If

            'Seteaza culoarea inregistrarilor
            If mySettings.GetSetting("CuloareInreg") = "" Then
                WriteTheNames(oPictureBox, Brushes.Black)
            Else
                Dim SolidBrush As SolidBrush
                SolidBrush = New SolidBrush(Color.FromArgb(mySettings.GetSetting("CuloareInreg")))
                WriteTheNames(oPictureBox, SolidBrush)
                SolidBrush.Dispose()
            End If

            ' The picture shown, and later exported, is whatever bmap holds once all drawing steps
            ' have run.
            oPictureBox.Image = bmap
            g.Dispose()
            oTabControl.TabPages(0).Controls.Add(oPictureBox)
            myPicBoxCollection.Add(oPictureBox)

        Else

            Me.Text = "Statistici - Pie"
            If mySettings.GetSetting("PieGenFundal") = "" Then
                oPictureBox.BackColor = Color.White
            Else
                oPictureBox.BackColor = Color.FromArgb(mySettings.GetSetting("PieGenFundal"))
            End If

            ' Each category gets a fixed colour; the settings only change the background.
            ContractePie.Clear()
            ContractePie.Add(New PieGraphData(Indeplinit, Color.Cyan, "Indeplinit"))
            ContractePie.Add(New PieGraphData(PartialIndeplinit, Color.Magenta, "Partial Indeplinit"))
            ContractePie.Add(New PieGraphData(Neindeplinit, Color.Yellow, "Neîndeplinit"))
            ContractePie.Add(New PieGraphData(Neaplicabil, Color.Black, "Neaplicabil"))

            g = GetGraphics(oPictureBox)
            DrawThePie()
            oPictureBox.Image = bmap
            g.Dispose()
            oTabControl.TabPages(0).Controls.Add(oPictureBox)
            myPicBoxCollection.Add(oPictureBox)
        End If

    End Sub

    Private Sub frmCAStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form as it closes, releasing its controls and the charts built on it.
        Dispose()
    End Sub

    Private Sub frmCAStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bGraphType = True Then
            ' Assigning SelectedIndex raises SelectedIndexChanged, which bPrimaData makes a no-op
            ' on this first occasion.
            ToolStripComboBox2.SelectedIndex = 0 'Histograma
        Else
            ToolStripComboBox2.SelectedIndex = 1 'Pie
        End If
        DeseneazaTaburile()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.FileName = "grafic"
        SaveFileDialog1.Title = "Exportã grafic"
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.Filter = "BMP - Windows Bitmap|*.bmp|JPG - JPEG Bitmaps|*.jpg|GIF - CompuServe Bitmap|*.gif|PNG - Portable Network Graphics|*.png|TIF - Tagged Image File Format|*.tif|EMF - Enhanced Metafile Format|*.emf|WMF - Windows Metafile Format|*.wmf"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True

        'Exporta graficul
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim ControlCollection As Control
                Dim ImgFormat As System.Drawing.Imaging.ImageFormat
                ' The image format is chosen from the file name picked in the dialog.
                ImgFormat = GetImageFormat(SaveFileDialog1.FileName)
                For Each ControlCollection In myPicBoxCollection
                    If ControlCollection.Name = "PictureBox1" Then
                        ' Renders the picture box's whole client area, background colour and image
                        ' together, into a bitmap of the same size.
                        Dim bmp As New Bitmap(CType(ControlCollection, PictureBox).ClientSize.Width, CType(ControlCollection, PictureBox).ClientSize.Height)
                        Dim rec As Rectangle = CType(ControlCollection, PictureBox).ClientRectangle
                        CType(ControlCollection, PictureBox).DrawToBitmap(bmp, rec)
                        Try
                            SalveazaGraficul(bmp, SaveFileDialog1.FileName, ImgFormat)
                        Finally
                            ' The Finally disposes the bitmap even when saving fails; the outer
                            ' Catch then reports the error.
                            bmp.Dispose()
                        End Try
                        ' Only the first matching picture box is exported.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("A apãrut o eroare în timp ce încercam sã export graficul." & ControlChars.CrLf & ex.Message, "Eroare la export", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim ControlCollection As Control
        Dim ImgFormat As System.Drawing.Imaging.ImageFormat
        ImgFormat = GetImageFormat(SaveFileDialog1.FileName)
        For Each ControlCollection In myPicBoxCollection
            If ControlCollection.Name = "PictureBox1" Then
                Dim bmp As New Bitmap(CType(ControlCollection, PictureBox).ClientSize.Width, CType(ControlCollection, PictureBox).ClientSize.Height)
                Dim rec As Rectangle = CType(ControlCollection, PictureBox).ClientRectangle
                CType(ControlCollection, PictureBox).DrawToBitmap(bmp, rec)
                ' Hands the rendered bitmap to CopiazaGraficul and disposes it afterwards;
                ' frmStatTip is then shown modally whether or not a picture box was found.
                CopiazaGraficul(bmp)
                bmp.Dispose()
                Exit For
            End If
        Next

        frmStatTip.ShowDialog()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If bGraphType = True Then
            ' Options tab 2 holds the histogram colours and tab 3 the pie colours.
            frmOptiuni.TabControl1.SelectTab(2)
            frmOptiuni.ShowDialog()
        Else
            frmOptiuni.TabControl1.SelectTab(3)
            frmOptiuni.ShowDialog()
        End If

        ' After the options dialog closes, the chart is rebuilt so new colours take effect.
        ' bGraphType is taken again from the combo text; text other than the two names leaves it
        ' unchanged.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile()
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Skips only the first change; every later change of chart type redraws.
        If bPrimaData = True Then
            bPrimaData = False
            Exit Sub
        End If

        ' Old tabs are removed before DeseneazaTaburile adds a new tab control.
        StergeTaburile(Me)
        Select Case ToolStripComboBox2.Text
            Case "Histogramã"
                bGraphType = True
            Case "Pie"
                bGraphType = False
        End Select
        DeseneazaTaburile()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the help file set in HelpProvider1's HelpNamespace.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub
End Class
