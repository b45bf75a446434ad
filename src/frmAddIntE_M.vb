''' <summary>Adaugã o interventie în lista interventiilor a formularului frmModFisEIE.</summary>
Public Class frmAddIntE_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFisEIE.ListView1, {1}, False)
        Me.Text = "Adaugã interventie"
    End Sub
End Class
