''' <summary>
''' Rapoarte de neconformitate pentru produse/servicii: un raport pe rând, cu câmpurile registrului
''' de evidentã (frmRegRNC); frmRNCStat citeste coloana 1, data raportului.
''' Fiecare raport se tipãreste pe o paginã.
''' </summary>
Public Class frmRNC
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Rapoarte de neconformitate pentru produse/servicii", "RNC", "rnc", "RNC - Rapoarte de neconformitate pentru produse/servicii", _
                     "CFRapNeconf", "F-8.3-01/1.1", _
                     {"Nr. raport", "Data", "Produs/serviciu", "Descrierea neconformitãtii", "Constatat de", "Corectie", "Responsabil", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRNCStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "RAPORT DE NECONFORMITATE", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
