''' <summary>Cautã în registrul contractelor (frmRegCon).</summary>
Public Class frmRegConCauta
    Inherits frmCauta

    Public Sub New()
        ' Passes the contracts ListView, column 1 and the .rcn filter to frmCauta.
        MyBase.New(frmRegCon.ListView1, 1, "RCN - Registru contracte|*.rcn", "CautaRegCon")
        Me.Text = "Cautã contract"
    End Sub
End Class
