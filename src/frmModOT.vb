''' <summary>Modificã oferta selectatã în registrul ofertelor transmise (frmRegOT).</summary>
Public Class frmModOT
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegOT.ListView1, {1}, True)
        Me.Text = "Modificã ofertã"
    End Sub
End Class
