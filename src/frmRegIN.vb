''' <summary>
''' Registru de intrãri: coloanele pe care le citesc frmRegINTip si frmRegINStat (coloana 1 este
''' data intrãrii). Se tipãreste prin frmRegINTip.
''' </summary>
Public Class frmRegIN
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Registru de intrãri", "RegIN", "rin", "RIN - Registru de intrãri", "CFRegIntrari", "F-4.2.3-01/1.1", _
                     {"Nr. crt.", "Data", "Numãr si datã document", "Emitentul documentului", "Continutul pe scurt al doc.", _
                      "Completat de", "Locatia documentului", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRegINStat
    End Function

    Protected Overrides Sub Tipareste()
        frmRegINTip.ShowDialog()
    End Sub
End Class
