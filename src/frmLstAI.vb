''' <summary>
''' Lista de auditori interni, cu cele 5 coloane pe care le tipãreste frmLstAITip. Tipãrirea
''' trece prin frmLstAITipOpt (anul, Elaborat, Data, Aprobat), din care frmLstAITip le citeste.
''' </summary>
Public Class frmLstAI
    Inherits frmRegistru

    Public Sub New()
        Configureaza("Lista de auditori interni", "LstAI", "lai", "LAI - Lista de auditori interni", "CFListAudInt", "F-8.2.2-01/1.1", _
                     {"Nr. crt.", "Numele auditorului", "Pregãtirea/instruirea auditorului", "Zone de auditare", "Observatii"}, {})
    End Sub

    Protected Overrides Sub Tipareste()
        frmLstAITipOpt.ShowDialog()
    End Sub
End Class
