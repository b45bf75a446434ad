''' <summary>Cautã în chestionarul de audit (frmCA); rãspunsurile se cautã dupã "X".</summary>
Public Class frmCACauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmCA.ListView1, -1, "CHA - Chestionar de audit|*.cha", "CautaCA")
        Me.Text = "Cautã în chestionarul de audit"
    End Sub
End Class
