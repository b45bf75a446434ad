''' <summary>
''' Procese verbale de analizã CTA: un proces verbal pe rând; coloana 1 este data, din care
''' frmPVAStat ia anii. Fiecare proces verbal se tipãreste pe o paginã.
''' </summary>
Public Class frmPVA
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Procese verbale de analizã CTA", "PVA", "pva", "PVA - Procese verbale de analizã CTA", "CFPVCTA", "F-7.3-03/1.1", _
                     {"Nr. crt.", "Data", "Proiect", "Participanti", "Subiecte analizate", "Concluzii / decizii", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmPVAStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "PROCES VERBAL DE ANALIZÃ CTA", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
