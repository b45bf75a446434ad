''' <summary>Optiunile tipãririi listei de auditori interni; rãmâne deschis cât frmLstAITip le citeste.</summary>
Public Class frmLstAITipOpt
    Inherits frmTipOpt

    Protected Overrides Function FormTiparire() As Form
        Return New frmLstAITip()
    End Function
End Class
