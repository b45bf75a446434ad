''' <summary>Adaugã un participant în lista participantilor a formularului frmModFIns.</summary>
Public Class frmAddPartIns_M
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmModFIns.ListView1, {}, False)
        Me.Text = "Adaugã participant"
    End Sub
End Class
