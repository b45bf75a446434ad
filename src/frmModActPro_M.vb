''' <summary>Modificã activitatea selectatã în lista fisei modificate (frmModFLUP).</summary>
Public Class frmModActPro_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFLUP.ListView1, {}, True)
        Me.Text = "Modificã activitate de proiectare"
    End Sub
End Class
