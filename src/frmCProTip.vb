''' <summary>Tipãreste centralizatorul proiectelor (frmCPro), cu codul formularului din Optiuni.</summary>
Public Class frmCProTip
    Inherits frmTiparire

    Public Sub New()
        MyBase.New(frmCPro.ListView1, "CENTRALIZATOR PROIECTE", "CFCentPro", "F-7.3-01/1.1")
    End Sub
End Class
