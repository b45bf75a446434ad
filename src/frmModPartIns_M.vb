''' <summary>Modificã rândul selectat din lista participantilor a formularului frmModFIns.</summary>
Public Class frmModPartIns_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFIns.ListView1, {}, True)
        Me.Text = "Modificã participant"
    End Sub
End Class
