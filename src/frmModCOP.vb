''' <summary>Modificã cererea de ofertã selectatã în registrul cererilor de ofertã primite (frmRegCOP).</summary>
Public Class frmModCOP
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegCOP.ListView1, {1}, True)
        Me.Text = "Modificã cerere de ofertã"
    End Sub
End Class
