''' <summary>Adaugã un contract în registrul contractelor (frmRegCon).</summary>
Public Class frmAddCon
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegCon.ListView1, {1}, False)
        Me.Text = "Adaugã contract"
    End Sub
End Class
