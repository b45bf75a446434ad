''' <summary>
''' Centralizatorul procedurilor SMC: coloanele pe care le citeste frmModCPSMC (coloana 4 este data
''' procedurii). Fãrã statistici: nu existã un formular Stat pentru el.
''' </summary>
Public Class frmCPSMC
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Centralizatorul procedurilor SMC", "CPSMC", "cps", "CPS - Centralizatorul procedurilor SMC", "CFCentProcSMC", "F-4.2.3-03/1.1", _
                     {"Nr. crt.", "Denumire doc.", "Codificare", "Versiune", "Datã", "Observatii"}, {4})
    End Sub

    Protected Overrides Sub Modifica()
        frmModCPSMC.ShowDialog()
    End Sub
End Class
