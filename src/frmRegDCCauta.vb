''' <summary>Cautã în registrul declaratiilor de conformitate (frmRegDC).</summary>
Public Class frmRegDCCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmRegDC.ListView1, 1, "RDC - Registru declaratii de conformitate|*.rdc", "CautaRegDC")
        Me.Text = "Cautã declaratie de conformitate"
    End Sub
End Class
