''' <summary>Cautã în lista contractelor de service (frmLstCS); data cãutatã este data expirãrii (coloana 4).</summary>
Public Class frmLstCSCauta
    Inherits frmCauta

    Public Sub New()
        MyBase.New(frmLstCS.ListView1, 4, "LCS – Listã contracte service|*.lcs", "CautaLstCS")
        Me.Text = "Cautã contract de service"
    End Sub
End Class
