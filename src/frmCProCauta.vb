''' <summary>Cautã în centralizatorul proiectelor (frmCPro).</summary>
Public Class frmCProCauta
    Inherits frmCauta

    Public Sub New()
        ' Column 1 is the date column, searched by day, month, year.
        MyBase.New(frmCPro.ListView1, 1, "CPR - Centralizator proiecte|*.cpr", "CautaCentPro")
        Me.Text = "Cautã proiect"
    End Sub
End Class
