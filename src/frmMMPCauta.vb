''' <summary>Cautã în matricea de monitorizare a proceselor (frmMMP), care nu are coloanã de datã.</summary>
Public Class frmMMPCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmMMP.ListView1, -1, "MMP – Matrice de monitorizare a proceselor|*.mmp", "CautaMMP")
        Me.Text = "Cautã proces"
    End Sub
End Class
