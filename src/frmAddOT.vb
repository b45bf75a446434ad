''' <summary>Adaugã o ofertã în registrul ofertelor transmise (frmRegOT).</summary>
Public Class frmAddOT
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegOT.ListView1, {1}, False)
        Me.Text = "Adaugã ofertã"
    End Sub
End Class
