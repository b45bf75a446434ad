''' <summary>Adaugã o cerere de ofertã în registrul cererilor de ofertã primite (frmRegCOP).</summary>
Public Class frmAddCOP
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegCOP.ListView1, {1}, False)
        Me.Text = "Adaugã cerere de ofertã"
    End Sub
End Class
