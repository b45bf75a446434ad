''' <summary>
''' Registrele din fereastra principalã cãrora primul commit nu le dã niciun formular: fiecare are
''' rândurile cele mai simple pe care le numeste eticheta butonului (Nr. crt., Data, unul sau douã
''' texte, Observatii), fãrã statistici. Toate diferã doar prin datele din Definitii.
''' </summary>
Public Class frmRegSimplu
    Inherits frmRegistru

    ''' <summary>
    ''' Butonul din frmMain -> titlul (eticheta de lângã buton), extensia fisierului, cheia codului
    ''' formularului în Optiuni, codul implicit (frmOptiuni.2.vb) si coloanele dintre Data si Observatii.
    ''' </summary>
    Friend Shared ReadOnly Definitii As New Dictionary(Of String, String()) From {
        {"Button6", {"Domeniu de aplicare", "dap", "CFDomeniuDeAplicare", "F-1/1.1", "Domeniu de aplicare", "Excluderi"}},
        {"Button31", {"Referinte normative", "rno", "CFReferinteNormative", "F-2/1.1", "Indicativ document", "Denumire document"}},
        {"Button15", {"Termeni si definitii", "tsd", "CFTermeniSiDefinitii", "F-3/1.1", "Termen", "Definitie"}},
        {"Button8", {"Lista de difuzare a documentelor", "ldd", "CFListDif", "F-4.2.3-07/1.1", "Document", "Difuzat cãtre"}},
        {"Button10", {"Centralizatorul documentelor tehnice", "cdt", "CFCentDocTehnice", "F-4.2.3-05/1.1", "Cod document", "Denumire document"}},
        {"Button11", {"Centralizatorul formularelor SMC", "cfs", "CFCentFormSMC", "F-4.2.3-04/1.1", "Cod formular", "Denumire formular"}},
        {"Button40", {"Lista principalelor înregistrãri din organizatie", "lpi", "CFLstInregOrg", "F-4.2.4-01/1.1", "Înregistrare", "Responsabil"}},
        {"Button46", {"Obiectivele specifice ale calitãtii", "osc", "CFObSpecCal", "F-5.4.1-01/1.1", "Obiectiv specific", "Responsabil"}},
        {"Button59", {"Program de îmbunãtãtire", "pim", "CFProgImbun", "F-5.5.1-01/1.1", "Actiune de îmbunãtãtire", "Responsabil"}},
        {"Button20", {"Registru de evidentã a personalului", "rep", "CFRegEvPers", "F-6.2.2-01/1.1", "Nume si prenume", "Functie"}},
        {"Button29", {"Program anual de instruire", "pai", "CFProgAnIns", "F-6.2.2-02/1.1", "Tema instruirii", "Participanti"}},
        {"Button25", {"Fisele de evaluare a personalului", "fep", "CFFisEvPers", "F-6.2.2-05/1.1", "Nume si prenume", "Rezultatul evaluãrii"}},
        {"Button33", {"Lista echipamentelor", "lec", "CFListEchp", "F-6.3b-01/1.1", "Echipament", "Nr. inventar"}},
        {"Button34", {"Fisele tehnice ale echipamentelor", "fte", "CFFisaTehEchip", "F-6.3b-02/1.1", "Echipament", "Caracteristici tehnice"}},
        {"Button45", {"Programul anual al activitãtilor de mentenantã a echipamentelor", "pam", "CFProgAnMent", "F-6.3b-04/1.1", "Echipament", "Activitate de mentenantã"}},
        {"Button47", {"Planificarea activitãtilor de întretinere, revizii si reparatii", "pir", "CFPlanActIntr", "F-6.3b-05/1.1", "Echipament", "Întretinere / revizie / reparatie"}},
        {"Button51", {"Avize de modificare", "avm", "CFAvModPro", "F-7.3-04/1.1", "Proiect", "Modificare"}},
        {"Button54", {"Evaluarea furnizorilor", "efu", "CFEvalFurn", "F-7.4-03/1.1", "Furnizor", "Rezultatul evaluãrii"}},
        {"Button55", {"Reevaluarea furnizorilor", "ref", "CFReEvalFurn", "F-7.4-04/1.1", "Furnizor", "Rezultatul reevaluãrii"}},
        {"Button30", {"Evidenta dispozitivelor de mãsurare si monitorizare (DMM)", "dmm", "CFEvidDMM", "F-7.6-01/1.1", "Dispozitiv de mãsurare si monitorizare", "Serie"}},
        {"Button12", {"Centralizator chestionare de evaluare a gradului de satisfactie a clientului", "ccs", "CFCentCEGSC", "F-8.2.1-01/1.1", "Client", "Grad de satisfactie"}},
        {"Button43", {"Program de actiuni corective", "pac", "CFProgAC", "F-8.5.2-02/1.1", "Actiune corectivã", "Responsabil"}},
        {"Button38", {"Program de actiuni preventive", "pap", "CFProgAP", "F-8.5.3-01/1.1", "Actiune preventivã", "Responsabil"}}}

    ''' <param name="buton">numele butonului din frmMain, cheia din Definitii</param>
    Public Sub New(ByVal buton As String)
        ' The button name must be a key of Definitii, or the Dictionary lookup throws
        ' KeyNotFoundException.
        Dim d() As String = Definitii(buton)
        ' Every simple register starts with the current number and the date.
        Dim coloane As New List(Of String)({"Nr. crt.", "Data"})
        ' Entries 4 and onward are the middle column names. For Button6 these are "Domeniu de
        ' aplicare" and "Excluderi", which gives five columns with Observatii.
        coloane.AddRange(d.Skip(4))
        ' Observatii always closes the row, so the date stays at position 1, the only date column
        ' passed below.
        coloane.Add("Observatii")
        ' Arguments follow the order the other registers use. For Button6, Mid drops the first two
        ' characters of the key, so "CFDomeniuDeAplicare" gives "DomeniuDeAplicare". The extension
        ' is "dap", and the upper-cased description is "DAP - Domeniu de aplicare". The key and
        ' default code are passed unchanged, with {1} marking the Data column.
        Configureaza(d(0), Mid(d(2), 3), d(1), UCase(d(1)) & " - " & d(0), d(2), d(3), coloane.ToArray(), {1})
    End Sub
End Class
