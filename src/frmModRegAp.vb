''' <summary>Modificã aprovizionarea selectatã în registrul aprovizionãrilor (frmRegAp).</summary>
Public Class frmModRegAp
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmRegAp.ListView1, {1}, True)
        Me.Text = "Modificã aprovizionare"
    End Sub
End Class
