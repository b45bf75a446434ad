''' <summary>
''' Fisele de evidentã ale interventiilor efectuate asupra echipamentelor: o fisã pe rând, cu cele
''' 7 coloane pe care le scrie frmAddFisEIE (interventiile împachetate în coloana 5, câte 9 câmpuri).
''' Nu are o coloanã de datã, deci nici statistici. Fiecare fisã se tipãreste pe o paginã.
''' </summary>
Public Class frmFisEIE
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Fisele de evidentã ale interventiilor efectuate asupra echipamentelor", "FisEIE", "fei", _
                     "FEI - Fise de evidentã a interventiilor", "CFListEvInt", "F-6.3b-03/1.1", _
                     {"Numãr fisã", "Den. echipament", "Codificare", "Serie", "An fabricatie", "Interventii", "Întocmit"}, {})
    End Sub

    Protected Overrides Sub Adauga()
        frmAddFisEIE.ShowDialog()
    End Sub

    Protected Overrides Sub Modifica()
        frmModFisEIE.ShowDialog()
    End Sub

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(FiseDeTiparit(ListView1, 5, {"Nr. crt.", "Data", "Tip", "Descriere", "Materiale (piese) folosite (înlocuite)", _
                                                               "Cost estimativ", "Responsabil", "Data receptionare", "Responsabil receptionare"}), _
                                   "FISÃ DE EVIDENTÃ A INTERVENTIILOR", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
