''' <summary>Cautã în fisele personale (frmFP); data cãutatã este data nasterii (coloana 2).</summary>
Public Class frmFPCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmFP.ListView1, 2, "LFP - Fise personale|*.lfp", "CautaFisPers")
        Me.Text = "Cautã fisã personalã"
    End Sub
End Class
