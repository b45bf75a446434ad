''' <summary>
''' Tipãreste analiza selectatã în lista analizelor efectuate de management (frmAEM), pe o paginã.
''' Optiunile nu au un cod de formular pentru ea.
''' </summary>
Public Class frmAEMTip
    Inherits frmTiparire

    Public Sub New()
        MyBase.New(frmAEM.ListView1, "ANALIZÃ EFECTUATÃ DE MANAGEMENT", "", "", True)
    End Sub
End Class
