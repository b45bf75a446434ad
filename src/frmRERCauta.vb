''' <summary>Cautã în registrul de evidentã a reclamatiilor (frmRER).</summary>
Public Class frmRERCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmRER.ListView1, 1, "RER - Registru evidentã reclamatii|*.rer", "CautaRegER")
        Me.Text = "Cautã reclamatie"
    End Sub
End Class
