''' <summary>Tipãreste registrul ofertelor transmise (frmRegOT), cu codul formularului din Optiuni.</summary>
Public Class frmRegOTTip
    Inherits frmTiparire

    Public Sub New()
        MyBase.New(frmRegOT.ListView1, "REGISTRU OFERTE TRANSMISE", "CFRegOfTransm", "F-7.2-03/1.1")
    End Sub
End Class
