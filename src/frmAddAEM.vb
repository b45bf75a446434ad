''' <summary>Adaugã o analizã în lista analizelor efectuate de management (frmAEM).</summary>
Public Class frmAddAEM
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAEM.ListView1, {1}, False)
        Me.Text = "Adaugã analizã"
    End Sub
End Class
