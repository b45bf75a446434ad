Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

''' <summary>
''' Tipãrirea la imprimantã din previzualizãri. Sub Mono, PrintPreviewControl îsi lasã
''' controlerul de previzualizare pe PrintDocument, asa cã Print() ar desena încã o
''' previzualizare în locul imprimantei: formularele de tipãrire îl înlocuiesc cu acesta.
''' Mono (libgdiplus) deseneazã pe imprimantã liniile în sutimi de inch (Display), dar textul si
''' chenarele lui în puncte; pagina lucreazã aici în puncte, cu o scarã de 72/100, ca textul sã
''' stea în chenarele lui la mãrimea din previzualizare.
''' </summary>
Public Class ControlerTiparire
    Inherits StandardPrintController

    Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
        Dim g As Graphics = MyBase.OnStartPage(document, e)
        If g IsNot Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
            g.PageUnit = GraphicsUnit.Point
            g.Transform = New Matrix(0.72F, 0, 0, 0.72F, 0, 0)
        End If
        Return g
    End Function
End Class
