''' <summary>Adaugã o reclamatie în registrul de evidentã a reclamatiilor (frmRER).</summary>
Public Class frmAddRER
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRER.ListView1, {1, 5}, False)
        Me.Text = "Adaugã reclamatie"
    End Sub
End Class
