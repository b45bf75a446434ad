''' <summary>Adaugã o interventie în lista interventiilor a formularului frmAddFisEIE.</summary>
Public Class frmAddIntE_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFisEIE.ListView1, {1}, False)
        Me.Text = "Adaugã interventie"
    End Sub
End Class
