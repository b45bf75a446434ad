''' <summary>
''' The main-window buttons whose register has no form in the first commit (frmRegSimplu, and
''' frmPlanAudit with its HTML export through frmExpHTMLPA).
''' </summary>
Public Class RegSimpluTests

    Private Shared ReadOnly Titluri As New Dictionary(Of String, String) From {
        {"Button6", "Domeniu de aplicare"}, {"Button31", "Referinte normative"}, {"Button15", "Termeni si definitii"},
        {"Button8", "Lista de difuzare a documentelor"}, {"Button10", "Centralizatorul documentelor tehnice"},
        {"Button11", "Centralizatorul formularelor SMC"}, {"Button40", "Lista principalelor înregistrãri din organizatie"},
        {"Button46", "Obiectivele specifice ale calitãtii"}, {"Button59", "Program de îmbunãtãtire"},
        {"Button20", "Registru de evidentã a personalului"}, {"Button29", "Program anual de instruire"},
        {"Button25", "Fisele de evaluare a personalului"}, {"Button33", "Lista echipamentelor"},
        {"Button34", "Fisele tehnice ale echipamentelor"}, {"Button45", "Programul anual al activitãtilor de mentenantã a echipamentelor"},
        {"Button47", "Planificarea activitãtilor de întretinere, revizii si reparatii"}, {"Button51", "Avize de modificare"},
        {"Button54", "Evaluarea furnizorilor"}, {"Button55", "Reevaluarea furnizorilor"},
        {"Button30", "Evidenta dispozitivelor de mãsurare si monitorizare (DMM)"},
        {"Button12", "Centralizator chestionare de evaluare a gradului de satisfactie a clientului"},
        {"Button43", "Program de actiuni corective"}, {"Button38", "Program de actiuni preventive"}, {"Button19", "Plan de audit"}}

    ''' <summary>
    ''' Controls.Find with True also searches nested containers, so a button placed inside a panel
    ''' is still found. (0) takes the first match, and a name that is not found throws
    ''' IndexOutOfRangeException, which fails the test at that entry.
    ''' </summary>
    Private Shared Function Buton(ByVal m As frmMain, ByVal nume As String) As Button
        Return CType(m.Controls.Find(nume, True)(0), Button)
    End Function

    <Fact>
    Public Sub EachButtonOpensItsRegisterWithItsTitleAndColumns()
        UI.Run(Sub()
                   For Each t In Titluri
                       UI.Open(Of frmRegistru)(Sub() UI.ClickMain(Function(m) Buton(m, t.Key)),
                                               Sub(f)
                                                   Assert.Equal(t.Value, f.Text)
                                                   ' the columns fill the list as it opens
                                                   Assert.True(f.ListView1.Columns.Cast(Of ColumnHeader).Sum(Function(c) c.Width) > 0.9 * f.ListView1.ClientSize.Width)
                                                   ' Column texts are taken in display order, so the
                                                   ' checks below depend on the position of each
                                                   ' column.
                                                   Dim coloane = f.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray()
                                                   If t.Key = "Button19" Then
                                                       Assert.Equal({"Nr. crt.", "Faze si examinari / Cerinta ISO 9001", "Data / Interval orar", "Persoana de contact", "Observatii"}, coloane)
                                                   Else
                                                       ' Every register except Button19 must start with
                                                       ' "Nr. crt." and "Data", end with "Observatii", and
                                                       ' have 4 or 5 columns, which leaves one or two
                                                       ' columns in between.
                                                       Assert.Equal({"Nr. crt.", "Data"}, coloane.Take(2).ToArray())
                                                       Assert.Equal("Observatii", coloane.Last())
                                                       Assert.InRange(coloane.Length, 4, 5)
                                                   End If
                                                   ' ToolStripDropDownButton3 must be hidden in every
                                                   ' register in the table.
                                                   Assert.False(f.ToolStripDropDownButton3.Visible)
                                               End Sub)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PlanDeAuditExportsItsHeaderAndPhases()
        UI.Run(Sub()
                   Dim html = UI.TempFile("html")
                   UI.Open(Of frmPlanAudit)(Sub() UI.ClickMain(Function(m) m.Button19),
                                            Sub(f)
                                                UI.AddRows(Of isoAssist.frmRand)(f.ToolStripButton6, {"1", "Deschidere / 5.6", "12/03/2008 09:00-09:30", "Ion Pop", "-"},
                                                                                 {"2", "Aprovizionare / 7.4", "12/03/2008 10:00-12:00", "Ana Ene", "depozit"})
                                                UI.Open(Of frmExpHTMLPA)(Sub() f.ExportaPlanToolStripMenuItem.PerformClick(),
                                                                         Sub(d)
                                                                             ' TextBox1 takes the plan number and DateTimePicker1
                                                                             ' the date. 1 March 2008 must appear as
                                                                             ' "01/03/2008", day before month, in the exported
                                                                             ' header.
                                                                             d.TextBox1.Text = "4"
                                                                             d.DateTimePicker1.Value = New Date(2008, 3, 1)
                                                                             d.TextBox2.Text = "SR EN ISO 9001:2001"
                                                                             d.TextBox3.Text = "Aprovizionare"
                                                                             d.TextBox4.Text = "Conformitatea procesului"
                                                                             d.TextBox5.Text = "Maria Pop"
                                                                             d.TextBox6.Text = "Dan Radu"
                                                                             d.TextBox7.Text = "Sef depozit"
                                                                             UI.ChooseFile(html)
                                                                             d.Button2.PerformClick()
                                                                         End Sub)
                                            End Sub)
                   ' The file is read after the form's lambda has finished. Besides the values
                   ' typed into the dialog, it must hold sDenumireaOrganizatiei and the fixed form
                   ' code "F-8.2.2-03/1.1".
                   Dim s = File.ReadAllText(html)
                   For Each v In {"Plan de audit nr. 4", "Data elaborarii: 01/03/2008", "Formular cod: F-8.2.2-03/1.1", sDenumireaOrganizatiei,
                                  "SR EN ISO 9001:2001", "Aprovizionare", "Conformitatea procesului", "Maria Pop", "Dan Radu", "Sef depozit",
                                  "<td>Deschidere / 5.6</td>", "<td>12/03/2008 10:00-12:00</td>", "<td>depozit</td>"}
                       Assert.Contains(v, s)
                   Next
               End Sub)
    End Sub
End Class
