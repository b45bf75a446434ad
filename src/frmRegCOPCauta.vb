''' <summary>Cautã în registrul cererilor de ofertã primite (frmRegCOP).</summary>
Public Class frmRegCOPCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmRegCOP.ListView1, 1, "RCP – Registru cereri de ofertã primite|*.rcp", "CautaRegCOP")
        Me.Text = "Cautã cerere de ofertã"
    End Sub
End Class
