''' <summary>Modificã contractul selectat în registrul contractelor (frmRegCon).</summary>
Public Class frmModCon
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegCon.ListView1, {1}, True)
        Me.Text = "Modificã contract"
    End Sub
End Class
