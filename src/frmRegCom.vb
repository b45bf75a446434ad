''' <summary>
''' Registru comenzi de la clienti: coloanele pe care le citesc frmRegComTip si frmRegComStat
''' (coloana 1 este data comenzii).
''' </summary>
Public Class frmRegCom
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Registru comenzi de la clienti", "RegCom", "rcc", "RCC - Registru comenzi de la clienti", "CFRegComDLC", "F-7.2-02/1.1", _
                     {"Nr. crt.", "Data", "Nr. / data comandã", "Client", "Descriere comandã", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRegComStat
    End Function

    Protected Overrides Sub Tipareste()
        frmRegComTip.ShowDialog()
    End Sub
End Class
