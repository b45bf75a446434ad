''' <summary>Tipãreste registrul aprovizionãrilor (frmRegAp): un tabel cu cele 6 coloane.</summary>
Public Class frmRegApTip
    Inherits frmTiparire

    Public Sub New()
        MyBase.New(frmRegAp.ListView1, "REGISTRU APROVIZIONARE", "CFRegAprovizionare", "F-7.4-06/1.1")
    End Sub
End Class
