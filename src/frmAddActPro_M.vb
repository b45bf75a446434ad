''' <summary>Adaugã o activitate de proiectare în lista fisei modificate (frmModFLUP).</summary>
Public Class frmAddActPro_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFLUP.ListView1, {}, False)
        Me.Text = "Adaugã activitate de proiectare"
    End Sub
End Class
