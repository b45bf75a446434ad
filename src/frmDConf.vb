''' <summary>
''' Declaratii de conformitate: o declaratie pe rând, cu coloanele registrului declaratiilor
''' (frmRegDC) si documentele normative; coloana 1 este data, din care frmDConfStat ia anii.
''' Fiecare declaratie se tipãreste pe o paginã.
''' </summary>
Public Class frmDConf
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Declaratii de conformitate", "DConf", "dcf", "DCF - Declaratii de conformitate", "CFDeclConf", "F-7.5.1-01/1.1", _
                     {"Nr. crt.", "Data", "Client", "Produs / serviciu", "Documente normative", "Semnat de (nume, functie)", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmDConfStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "DECLARATIE DE CONFORMITATE", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
