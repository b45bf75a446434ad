''' <summary>Cautã în registrul de evidentã a rapoartelor de neconformitate (frmRegRNC).</summary>
Public Class frmRegRNCCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmRegRNC.ListView1, 1, "ERN - Registru evidentã rapoarte de neconformitate|*.ern", "CautaRegRNC")
        Me.Text = "Cautã raport de neconformitate"
    End Sub
End Class
