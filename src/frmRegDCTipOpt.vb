''' <summary>Optiunile de tipãrire ale registrului declaratiilor de conformitate (frmRegDC); OK îl tipãreste.</summary>
Public Class frmRegDCTipOpt
    Inherits frmTipOpt

    Protected Overrides Function FormTiparire() As Form
        Return CuOptiuni(New frmTiparire(frmRegDC.ListView1, "REGISTRU DECLARATII DE CONFORMITATE", "CFRegDeclConf", "F-7.5.1-02/1.1"))
    End Function
End Class
