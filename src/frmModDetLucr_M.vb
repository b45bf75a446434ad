''' <summary>Modificã operatia selectatã din lista fisei modificate de urmãrire (frmModFisUL); coloana 3 este data.</summary>
Public Class frmModDetLucr_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFisUL.ListView1, {3}, True)
        Me.Text = "Modificã operatie"
    End Sub
End Class
