''' <summary>Printing from the previews to the "PDF" printer of .ci/printer.</summary>
Public Class PrintTests

    <Fact>
    Public Sub RegisterPrintsFromItsPreviewToThePdfPrinter()
        UI.Run(Sub()
                   UI.Open(Of frmRegistru)(Sub() UI.ClickMain(Function(m) m.Button30),
                       Sub(f)
                           UI.AddRows(Of frmRand)(f.ToolStripButton6, {"1", "05/03/2007", "Subler 150 mm", "SN-4411", "-"}, {"2", "10/01/2008", "Micrometru", "SN-7702", "calibrat"})
                           UI.Open(Of frmTiparire)(Sub() f.ToolStripButton11.PerformClick(),
                               Sub(p)
                                   p.PrintPreviewControl1.Refresh()
                                   ' The PDF text is taken from the ToolStripButton2 click on the
                                   ' preview, after PrintPreviewControl1 has been refreshed.
                                   Dim text = UI.PrintToPdf(p.ToolStripButton2)
                                   For Each s In {"SC DEMO SRL", "DISPOZITIVELOR", "(DMM)", "Pagina 1 din 1", "F-7.6-01/1.1", "Subler 150 mm", "SN-4411", "10/01/2008", "Micrometru", "calibrat"}
                                       Assert.Contains(s, text)
                                   Next
                                   ' The preview form must still be visible once the print has
                                   ' run.
                                   Assert.True(p.Visible)
                               End Sub)
                       End Sub)
               End Sub)
    End Sub
End Class
