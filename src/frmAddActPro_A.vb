''' <summary>Adaugã o activitate de proiectare în lista fisei noi (frmAddFLUP).</summary>
Public Class frmAddActPro_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFLUP.ListView1, {}, False)
        Me.Text = "Adaugã activitate de proiectare"
    End Sub
End Class
