''' <summary>Modificã contractul de service selectat în lista contractelor de service (frmLstCS).</summary>
Public Class frmModLstCS
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmLstCS.ListView1, {4}, True)
        Me.Text = "Modificã contract de service"
    End Sub
End Class
