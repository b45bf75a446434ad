''' <summary>
''' Fisele de analizã a cerintelor clientilor: o fisã pe rând; coloana 1 este data fisei, pe care
''' o numãrã frmFisACCStat. Fiecare fisã se tipãreste pe o paginã.
''' </summary>
Public Class frmFisACC
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Fisele de analizã a cerintelor clientilor", "FisACC", "acc", "ACC - Fise de analizã a cerintelor clientilor", "CFFisaAnlCerCln", "F-7.2-05/1.1", _
                     {"Nr. fisã", "Data", "Client", "Comandã / contract", "Cerintele clientului", "Cerinte legale si de reglementare", _
                      "Concluziile analizei", "Analizat de"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmFisACCStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "FISÃ DE ANALIZÃ A CERINTELOR CLIENTILOR", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
