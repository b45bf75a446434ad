''' <summary>Modificã rândul selectat din lista participantilor a formularului frmAddFIns.</summary>
Public Class frmModPartIns_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFIns.ListView1, {}, True)
        Me.Text = "Modificã participant"
    End Sub
End Class
