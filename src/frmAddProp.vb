''' <summary>Adaugã o propunere în tabelul centralizator (frmProp), cu aceleasi câmpuri ca frmModProp.</summary>
Public Class frmAddProp
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmProp.ListView1, {1, 5}, False)
        Me.Text = "Adaugã propunere"
    End Sub
End Class
