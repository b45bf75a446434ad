''' <summary>
''' Rapoarte de neconformitate pentru procese: un raport pe rând; coloana 1 este data raportului,
''' din care frmNPStat ia anii. Fiecare raport se tipãreste pe o paginã.
''' </summary>
Public Class frmRapNP
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Rapoarte de neconformitate pentru procese", "RapNP", "npc", "NPC - Rapoarte de neconformitate pentru procese", _
                     "CFRapNeconfProc", "F-8.2.2-05/1.1", _
                     {"Nr. raport", "Data", "Proces", "Cerinta nerespectatã", "Descrierea neconformitãtii", "Auditor", _
                      "Corectie / actiune corectivã", "Termen", "Responsabil"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmNPStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "RAPORT DE NECONFORMITATE PENTRU PROCESE", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
