''' <summary>
''' Note interne: o notã pe rând; coloana 1 este data notei, pe care o numãrã frmNIStat.
''' Fiecare notã se tipãreste pe o paginã, cu codul formularului "Notã internã" din Optiuni.
''' </summary>
Public Class frmNI
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Note interne", "NI", "nin", "NIN - Note interne", "CFNotaInterna", "F-4.2.3-08/1.1", _
                     {"Nr. crt.", "Data", "Cãtre", "De la", "Subiect", "Continutul notei"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmNIStat
    End Function

    Protected Overrides Sub Tipareste()
        Dim frm As New frmTiparire(ListView1, "NOTÃ INTERNÃ", sCheieCod, sCodImplicit, True)
        frm.ShowDialog()
    End Sub
End Class
