''' <summary>
''' Rapoarte de observatii: un raport pe rând; coloana 1 este data raportului, din care
''' frmRapObsStat ia anii. Fiecare raport se tipãreste pe o paginã.
''' </summary>
Public Class frmRapObs
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Rapoarte de observatii", "RapObs", "rob", "ROB - Rapoarte de observatii", "CFRapObs", "F-8.2.2-06/1.1", _
                     {"Nr. raport", "Data", "Departament / proces auditat", "Cerinta de referintã", "Observatie", "Auditor", _
                      "Reprezentantul auditatului"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRapObsStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "RAPORT DE OBSERVATII", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
