''' <summary>Modificã operatia selectatã din lista fisei noi de urmãrire (frmAddFisUL); coloana 3 este data.</summary>
Public Class frmModDetLucr_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFisUL.ListView1, {3}, True)
        Me.Text = "Modificã operatie"
    End Sub
End Class
