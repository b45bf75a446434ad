''' <summary>Modificã rândul selectat din lista interventiilor a formularului frmAddFisEIE.</summary>
Public Class frmModIntE_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFisEIE.ListView1, {1}, True)
        Me.Text = "Modificã interventie"
    End Sub
End Class
