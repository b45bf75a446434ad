''' <summary>Adaugã o declaratie de conformitate în registrul declaratiilor (frmRegDC).</summary>
Public Class frmAddRegDC
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegDC.ListView1, {1}, False)
        Me.Text = "Adaugã declaratie de conformitate"
    End Sub
End Class
