''' <summary>Modificã analiza selectatã în lista analizelor efectuate de management (frmAEM).</summary>
Public Class frmModAEM
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAEM.ListView1, {1}, True)
        Me.Text = "Modificã analizã"
    End Sub
End Class
