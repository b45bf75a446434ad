''' <summary>Modificã procesul selectat în matricea de monitorizare a proceselor (frmMMP).</summary>
Public Class frmModMMP
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmMMP.ListView1, {}, True)
        Me.Text = "Modificã proces"
    End Sub
End Class
