''' <summary>Modificã rândul selectat din lista interventiilor a formularului frmModFisEIE.</summary>
Public Class frmModIntE_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFisEIE.ListView1, {1}, True)
        Me.Text = "Modificã interventie"
    End Sub
End Class
