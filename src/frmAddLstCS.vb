''' <summary>Adaugã un contract de service în lista contractelor de service (frmLstCS).</summary>
Public Class frmAddLstCS
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmLstCS.ListView1, {4}, False)
        Me.Text = "Adaugã contract de service"
    End Sub
End Class
