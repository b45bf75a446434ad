''' <summary>Modificã reclamatia selectatã în registrul de evidentã a reclamatiilor (frmRER).</summary>
Public Class frmModRER
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRER.ListView1, {1, 5}, True)
        Me.Text = "Modificã reclamatie"
    End Sub
End Class
