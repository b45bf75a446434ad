''' <summary>Modificã proiectul selectat în centralizatorul proiectelor (frmCPro).</summary>
Public Class frmModPro
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmCPro.ListView1, {1}, True)
        Me.Text = "Modificã proiect"
    End Sub
End Class
