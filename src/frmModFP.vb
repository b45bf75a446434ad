''' <summary>Modificã fisa personalã selectatã în frmFP, cu câmpurile si grilele lui frmAddFP.</summary>
Public Class frmModFP
    Inherits frmAddFP

    Public Sub New()
        MyBase.New()
        bModifica = True
        Me.Text = "Modificã fisã personalã"
        Button2.Text = "&Modificã"
    End Sub
End Class
