''' <summary>Modificã chestionarul selectat în lista chestionarelor de autoevaluare a furnizorilor (frmCEV).</summary>
Public Class frmModCEV
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmCEV.ListView1, {1}, True)
        Me.Text = "Modificã chestionar"
    End Sub
End Class
