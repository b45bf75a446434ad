''' <summary>
''' Registru de iesiri: coloanele pe care le citesc frmRegOUTTip si frmRegOUTStat (coloana 1 este
''' data iesirii). Se tipãreste prin frmRegOUTTip.
''' </summary>
Public Class frmRegOUT
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Registru de iesiri", "RegOUT", "rie", "RIE - Registru de iesiri", "CFRegIesiri", "F-4.2.3-02/1.1", _
                     {"Nr. curent", "Data", "Destinatar / Date de contact", "Expeditor", "Continutul pe scurt al documentului", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRegOUTStat
    End Function

    Protected Overrides Sub Tipareste()
        frmRegOUTTip.ShowDialog()
    End Sub
End Class
