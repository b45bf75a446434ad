''' <summary>Adaugã o aprovizionare în registrul aprovizionãrilor (frmRegAp).</summary>
Public Class frmAddRegAp
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegAp.ListView1, {1}, False)
        Me.Text = "Adaugã aprovizionare"
    End Sub
End Class
