''' <summary>Cautã în fisele de lansare si urmãrire proiectare (frmFLUP); câmpurile compuse se cautã ca text.</summary>
Public Class frmFLUPCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmFLUP.ListView1, 1, "FLUP - Fise de lansare si urmãrire proiectare|*.flup", "CautaFLUP")
        Me.Text = "Cautã FLUP"
    End Sub
End Class
