''' <summary>
''' Registru de evidentã a deciziilor interne: o decizie pe rând; coloana 1 este data deciziei,
''' pe care o numãrã frmRegDIStat.
''' </summary>
Public Class frmRegDI
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Registru de evidentã a deciziilor interne", "RegDI", "rdi", "RDI - Registru de evidentã a deciziilor interne", "CFRegEvDecInt", "F-4.2.3-06/1.1", _
                     {"Nr. crt.", "Data", "Continutul pe scurt al deciziei", "Emisã de", "Difuzatã cãtre", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRegDIStat
    End Function
End Class
