''' <summary>Adaugã un participant în lista participantilor a formularului frmAddFIns.</summary>
Public Class frmAddPartIns_A
    Inherits frmRand

    Public Sub New()
        MyBase.New(frmAddFIns.ListView1, {}, False)
        Me.Text = "Adaugã participant"
    End Sub
End Class
