''' <summary>Cautã în lista analizelor efectuate de management (frmAEM).</summary>
Public Class frmAEMCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmAEM.ListView1, 1, "AEM – Analize efectuate de management|*.aem", "CautaAEM")
        Me.Text = "Cautã analizã"
    End Sub
End Class
