''' <summary>Optiunile de tipãrire ale registrului de evidentã a reclamatiilor (frmRER).</summary>
Public Class frmRERTipOpt
    Inherits frmTipOpt

    Protected Overrides Function FormTiparire() As Form
        Return CuOptiuni(New frmTiparire(frmRER.ListView1, "REGISTRU EVIDENTÃ RECLAMATII", "CFRegER", "F-8.5.2-01/1.1"))
    End Function
End Class
