''' <summary>
''' Fise de urmãrire lucrãri: o fisã pe rând, cu coloanele pe care le citesc frmModFisUL,
''' frmFisULTip si frmFisULStat; coloana 5 tine operatiile (Nr.|Operatia|Executant|Data|Observatii|
''' pentru fiecare). Fisele se adaugã si se modificã prin dialogurile lor si se tipãresc cu frmFisULTip.
''' </summary>
Public Class frmFisUL
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Fise de urmãrire lucrãri", "FisUL", "ful", "FUL - Fise de urmãrire lucrãri", "CFFiseDeUrmLucr", "F-7.5.1-03/1.1", _
                     {"Nr. crt.", "Data", "Descriere lucrare", "Client", "Comandã / contract", "Detalii lucrare"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmFisULStat
    End Function

    Protected Overrides Sub Adauga()
        frmAddFisUL.ShowDialog()
    End Sub

    Protected Overrides Sub Modifica()
        frmModFisUL.ShowDialog()
    End Sub

    Protected Overrides Sub Tipareste()
        frmFisULTip.ShowDialog()
    End Sub
End Class
