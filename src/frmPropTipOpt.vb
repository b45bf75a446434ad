''' <summary>Optiunile de tipãrire ale tabelului centralizator cu propuneri (frmProp).</summary>
Public Class frmPropTipOpt
    Inherits frmTipOpt

    Protected Overrides Function FormTiparire() As Form
        Return CuOptiuni(New frmTiparire(frmProp.ListView1, "TABEL CENTRALIZATOR CU PROPUNERI", "CFTabCentProp", "F-6.2.2-06/1.1"))
    End Function
End Class
