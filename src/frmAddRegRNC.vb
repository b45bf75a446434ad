''' <summary>Adaugã un raport de neconformitate în registrul de evidentã (frmRegRNC).</summary>
Public Class frmAddRegRNC
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegRNC.ListView1, {1}, False)
        Me.Text = "Adaugã raport de neconformitate"
    End Sub
End Class
