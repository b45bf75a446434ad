''' <summary>Tipãreste registrul de evidentã a rapoartelor de neconformitate (frmRegRNC).</summary>
Public Class frmRegRNCTip
    Inherits frmTiparire

    Public Sub New()
        MyBase.New(frmRegRNC.ListView1, "REGISTRU EVIDENTÃ RAPOARTE DE NECONFORMITATE", "CFRegEvRNC", "F-8.3-02/1.1")
    End Sub
End Class
