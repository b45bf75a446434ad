''' <summary>Optiunile de tipãrire ale listei contractelor de service (frmLstCS).</summary>
Public Class frmLstCSTipOpt
    Inherits frmTipOpt

    Protected Overrides Function FormTiparire() As Form
        Return CuOptiuni(New frmTiparire(frmLstCS.ListView1, "LISTA CONTRACTELOR DE SERVICE", "CFListContServ", "F-6.3b-06/1.1"))
    End Function
End Class
