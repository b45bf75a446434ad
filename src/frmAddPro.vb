''' <summary>Adaugã un proiect în centralizatorul proiectelor (frmCPro).</summary>
Public Class frmAddPro
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmCPro.ListView1, {1}, False)
        Me.Text = "Adaugã proiect"
    End Sub
End Class
