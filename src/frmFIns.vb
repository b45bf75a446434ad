''' <summary>
''' Fisele instruirii: o instruire pe rând, cu cele 10 coloane pe care le scrie frmAddFIns
''' (participantii împachetati în coloana 7, câte 4 câmpuri) si le citeste frmFInsStat (coloana 1).
''' Fiecare fisã se tipãreste pe o paginã, cu participantii unul sub altul.
''' </summary>
Public Class frmFIns
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Fisele instruirii", "FisIns", "fin", "FIN - Fisele instruirii", "CFFisIns", "F-6.2.2-03/1.1", _
                     {"Numãr curent", "Data", "Domeniu", "Tema", "Documente de referintã", "Durata instruirii", "Lector", _
                      "Participanti", "Observatii", "Întocmit"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmFInsStat
    End Function

    Protected Overrides Sub Adauga()
        frmAddFIns.ShowDialog()
    End Sub

    Protected Overrides Sub Modifica()
        frmModFIns.ShowDialog()
    End Sub

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(FiseDeTiparit(ListView1, 7, {"Nr.", "Numele", "Functia", "Calificativ"}), "FISA INSTRUIRII", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
