''' <summary>
''' Lista furnizorilor acceptati: un furnizor pe rând; coloana 4 este data acceptãrii, pe care o
''' numãrã frmLstFAStat (NumaraInregItem4), deci ListBox1 primeste anii coloanei 4.
''' </summary>
Public Class frmLstFA
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Lista furnizorilor acceptati", "LstFA", "lfa", "LFA - Lista furnizorilor acceptati", "CFListFurnAccp", "F-7.4-01/1.1", _
                     {"Nr. crt.", "Denumire furnizor", "Adresã / date de contact", "Produse / servicii furnizate", "Data acceptãrii", "Observatii"}, {4})
    End Sub

    Protected Overrides Function FormStatistici() As Form
        Return frmLstFAStat
    End Function
End Class
