''' <summary>Adaugã o operatie în lista fisei noi de urmãrire (frmAddFisUL); coloana 3 este data.</summary>
Public Class frmAddDetLucr_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFisUL.ListView1, {3}, False)
        Me.Text = "Adaugã operatie"
    End Sub
End Class
