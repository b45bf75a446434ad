''' <summary>
''' Registru comenzi transmise cãtre furnizori: coloanele pe care le citeste frmModRCTF (coloana 2
''' destinatarul / faxul, coloana 3 numãrul comenzii) si frmRCTFStat (coloana 1 data comenzii).
''' </summary>
Public Class frmRCTF
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Registru comenzi transmise cãtre furnizori", "RCTF", "ctf", "CTF - Registru comenzi transmise cãtre furnizori", _
                     "CFRegComTransFurn", "F-7.4-05/1.1", _
                     {"Nr. crt.", "Data", "Destinatar / fax", "Numãr comandã", "Descriere comandã", "Observatii"}, {1})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmRCTFStat
    End Function

    Protected Overrides Sub Modifica()
        frmModRCTF.ShowDialog()
    End Sub
End Class
