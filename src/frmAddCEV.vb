''' <summary>Adaugã un chestionar în lista chestionarelor de autoevaluare a furnizorilor (frmCEV).</summary>
Public Class frmAddCEV
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmCEV.ListView1, {1}, False)
        Me.Text = "Adaugã chestionar"
    End Sub
End Class
