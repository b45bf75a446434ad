''' <summary>Adaugã o operatie în lista fisei modificate de urmãrire (frmModFisUL); coloana 3 este data.</summary>
Public Class frmAddDetLucr_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFisUL.ListView1, {3}, False)
        Me.Text = "Adaugã operatie"
    End Sub
End Class
