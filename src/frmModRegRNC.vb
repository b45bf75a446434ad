''' <summary>Modificã raportul de neconformitate selectat în registrul de evidentã (frmRegRNC).</summary>
Public Class frmModRegRNC
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegRNC.ListView1, {1}, True)
        Me.Text = "Modificã raport de neconformitate"
    End Sub
End Class
