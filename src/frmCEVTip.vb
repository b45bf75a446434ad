''' <summary>
''' Tipãreste chestionarele de autoevaluare a furnizorilor (frmCEV): câte o paginã pentru fiecare
''' chestionar, cel selectat sau, fãrã selectie, toate.
''' </summary>
Public Class frmCEVTip
    Inherits frmTiparire

    Public Sub New()
        MyBase.New(frmCEV.ListView1, "CHESTIONAR DE EVALUARE A FURNIZORULUI", "CFChestEvCalFurn", "F-7.4-02/1.1", True)
    End Sub
End Class
