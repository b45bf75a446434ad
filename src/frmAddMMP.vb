''' <summary>Adaugã un proces în matricea de monitorizare a proceselor (frmMMP).</summary>
Public Class frmAddMMP
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmMMP.ListView1, {}, False)
        Me.Text = "Adaugã proces"
    End Sub
End Class
