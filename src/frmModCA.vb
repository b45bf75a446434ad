''' <summary>Modificã întrebarea selectatã în chestionarul de audit (frmCA).</summary>
Public Class frmModCA
    Inherits frmAddCA

    Public Sub New()
        MyBase.New()
        bModifica = True
        Me.Text = "Modificã întrebare"
        Button2.Text = "&Modificã"
    End Sub
End Class
