''' <summary>
''' Writes the rows of a WinForms ListView to a file as an HTML table or as plain text, plus four
''' HTML layouts for audit documents: a questionnaire, a yearly audit program, an audit plan and an
''' audit report. Each routine opens a StreamWriter on the given path, writes the whole file top to
''' bottom, and closes it, so routines share no state and can be called in any order. Three audit
''' layouts take the rows from the ListView passed in and take header and footer text from string
''' parameters. The report instead reads one selected row of frmRapA.ListView1 and a form code from
''' the private AppSettings file.
''' </summary>
Module ExportaCa

    ''' <summary>
    ''' Builds a generic table with one header cell per ListView column and one row per item. Cells
    ''' are read by column index, so every item needs at least as many SubItems as the ListView has
    ''' columns, or the indexer throws.
    ''' </summary>
    Sub ExportaHTML(ByVal sFileName As String, ByVal lvTheListView As ListView, ByVal sTitluTabel As String)
        Dim i As Integer
        Dim j As Integer

        ' The path-only StreamWriter constructor creates the file or overwrites an existing one,
        ' and it writes UTF-8, which matches the charset declared in the meta tag below.
        Using TheWriter As New System.IO.StreamWriter(sFileName)

            TheWriter.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
            TheWriter.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"">")
            TheWriter.WriteLine("<head>")
            TheWriter.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"" />")

            TheWriter.WriteLine("<title>" & sTitluTabel & "</title>")
            TheWriter.WriteLine("</head>")
            TheWriter.WriteLine("")
            TheWriter.WriteLine("<body>")
            TheWriter.WriteLine("<table width=""100%"" border=""1"">")
            TheWriter.WriteLine("  <tr bgcolor=""#CCCCCC"">")
            ' The header row takes the column captions in display-index order as stored in
            ' Columns, so it lines up with the SubItems(j) cells written for each item below.
            For i = 0 To lvTheListView.Columns.Count - 1
                TheWriter.WriteLine("    <th scope=""col"">" & lvTheListView.Columns(i).Text & "</th>")
            Next i
            TheWriter.WriteLine("  </tr>")

            ' With no items the file still holds the header row, the closing table tag and the
            ' footer.
            For i = 0 To lvTheListView.Items.Count - 1
                TheWriter.WriteLine("  <tr>")

                ' The inner loop is bounded by the column count, not by the item's SubItems count,
                ' so extra SubItems beyond the visible columns are never exported.
                For j = 0 To lvTheListView.Columns.Count - 1
                    TheWriter.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(j).Text & "</td>")
                Next j

                TheWriter.WriteLine("  </tr>")

            Next i

            TheWriter.WriteLine("  </table>")
            TheWriter.WriteLine("<p> Tabel generat cu isoAssit v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision & "</p>")
            ' Now() is converted to text with the current culture, so the timestamp format follows
            ' the machine's regional settings.
            TheWriter.WriteLine("<p>" & Now() & "</p>")
            TheWriter.WriteLine("</body>")

            ' Close flushes the buffered text to disk before the Using block disposes the writer.
            ' Disposing an already-closed StreamWriter has no further effect.
            TheWriter.Close()

        End Using

    End Sub

    ''' <summary>
    ''' Writes one block per ListView item in which each column becomes a "caption:value" line. For
    ''' example, columns Nr and Stare with an item holding "3" and "Deschis" give the lines "Nr:3"
    ''' and "Stare:Deschis", followed by a blank line.
    ''' </summary>
    Sub ExportaTXT(ByVal sFileName As String, ByVal lvTheListView As ListView, ByVal sTitluTabel As String)
        Dim i As Integer
        Dim j As Integer

        Using TheWriter As New System.IO.StreamWriter(sFileName)
            ' The title line and one empty line come before the first record, so the data starts
            ' on the third line of the file.
            TheWriter.WriteLine(sTitluTabel)
            TheWriter.WriteLine("")

            For i = 0 To lvTheListView.Items.Count - 1
                ' The caption is written on every line instead of once as a header, so each record
                ' can be read on its own. Items with fewer SubItems than columns make the indexer
                ' throw.
                For j = 0 To lvTheListView.Columns.Count - 1
                    TheWriter.WriteLine(lvTheListView.Columns(j).Text & ":" & lvTheListView.Items(i).SubItems(j).Text)
                Next
                ' The blank line closes each record, including the last one, so the version footer
                ' is set apart from the data.
                TheWriter.WriteLine("")
            Next i

            ' The footer has the same version and timestamp as the HTML export, without the
            ' paragraph tags.
            TheWriter.WriteLine("Tabel generat cu isoAssit v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision)
            TheWriter.WriteLine(Now())
            TheWriter.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Lays out an audit questionnaire as a seven-column table: a title band, a reference row, a
    ''' fixed column header, one row per ListView item and a two-row signature footer. The fixed
    ''' header has seven cells, so the ListView should have exactly seven columns for its rows to
    ''' line up under them.
    ''' </summary>
    Sub ExportaChestAuditHTML(ByVal sFileName As String, ByVal lvTheListView As ListView, ByVal sNrChest As String, ByVal sDenOrganizatie As String, ByVal sDocRef As String, ByVal sAuditor As String, ByVal sData As String, ByVal sNrPag As String, ByVal sCodFormular As String)
        Dim i As Integer
        Dim j As Integer

        Using srTemp As New System.IO.StreamWriter(sFileName)

            srTemp.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
            srTemp.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"">")
            srTemp.WriteLine("<head>")
            srTemp.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"" />")
            srTemp.WriteLine("<title>Chestionar de audit nr. " & sNrChest & "</title>")
            srTemp.WriteLine("</head>")
            srTemp.WriteLine("")
            srTemp.WriteLine("<body>")
            srTemp.WriteLine("<table width=""100%"" border=""1"">")
            srTemp.WriteLine("  <tr bgcolor=""#CCCCCC"">")
            ' The organization cell spans 2 columns and the title cell spans 5, together filling
            ' the 7 columns that the header row below defines.
            srTemp.WriteLine("    <td height=""50"" colspan=""2"" align=""center"" valign=""middle"">" & sDenOrganizatie & "</td>")
            srTemp.WriteLine("    <td height=""50"" colspan=""5"" align=""center"" valign=""middle"">CHESTIONAR DE AUDIT NR. " & sNrChest & "</td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            ' The reference cell spans all 7 columns, so sDocRef takes a full-width row of its
            ' own.
            srTemp.WriteLine("    <td height=""50"" colspan=""7"">Ref.: " & sDocRef & "</td>")
            srTemp.WriteLine("  </tr>")
            ' The percentage widths add up to 100 (9 + 34 + 4×4 + 41), fixing how wide each of the
            ' seven data columns is.
            srTemp.WriteLine("  <tr bgcolor=""#CCCCCC"">")
            srTemp.WriteLine("    <td width=""9%"" height=""30"" align=""center"" valign=""middle"">Nr. Crt.</td>")
            srTemp.WriteLine("    <td width=""34%"" height=""30"" align=""center"" valign=""middle"">Departament / Proces / Cerinte  ISO 9001 / Intrebãri</td>")
            srTemp.WriteLine("    <td width=""4%"" height=""30"" align=""center"" valign=""middle"">I</td>")
            srTemp.WriteLine("    <td width=""4%"" height=""30"" align=""center"" valign=""middle"">PI</td>")
            srTemp.WriteLine("    <td width=""4%"" height=""30"" align=""center"" valign=""middle"">NI</td>")
            srTemp.WriteLine("    <td width=""4%"" height=""30"" align=""center"" valign=""middle"">NA</td>")
            srTemp.WriteLine("    <td width=""41%"" height=""30"" align=""center"" valign=""middle"">Comentarii</td>")
            srTemp.WriteLine("  </tr>")

            For i = 0 To lvTheListView.Items.Count - 1
                srTemp.WriteLine("  <tr>")

                ' Every ListView column is copied in order with no reordering, so the column order
                ' in the ListView must match the header order above: number, question, I, PI, NI,
                ' NA, comments.
                For j = 0 To lvTheListView.Columns.Count - 1
                    srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(j).Text & "</td>")
                Next j

                srTemp.WriteLine("  </tr>")
            Next i

            ' The footer spans two rows. Auditor (2 columns) and form code (2 columns) use rowspan
            ' 2, so the second row needs only the 3-column page cell to fill its 7 columns.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""2"" rowspan=""2"" align=""left"" valign=""middle"">Auditor: " & sAuditor & "</td>")
            srTemp.WriteLine("    <td colspan=""3"" align=""left"" valign=""middle"">Data: " & sData & "</td>")
            srTemp.WriteLine("    <td colspan=""2"" rowspan=""2"" align=""right"" valign=""middle"">Formular cod: " & sCodFormular & "</td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""3"" align=""left"" valign=""middle"">Nr. pag.: " & sNrPag & "</td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  </table>")
            srTemp.WriteLine("</body>")

            srTemp.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Lays out the yearly internal audit program as a seven-column table. Row cells come from
    ''' fixed SubItems indexes 0 to 5, not from the column count, so each item must have at least
    ''' six SubItems, and any further SubItems are ignored.
    ''' </summary>
    Sub ExportaProgAuditHTML(ByVal sFileName As String, ByVal lvTheListView As ListView, ByVal sAnul As String, ByVal sDenOrganizatie As String, ByVal sDataElab As String, ByVal sElaborat As String, ByVal sAprobat As String, ByVal sCodFormular As String)
        Dim i As Integer

        Using srTemp As New System.IO.StreamWriter(sFileName)
            srTemp.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
            srTemp.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"">")
            srTemp.WriteLine("<head>")
            srTemp.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"" />")
            srTemp.WriteLine("<title>Program de audituri interne pe anul " & sAnul & "</title>")
            srTemp.WriteLine("</head>")
            srTemp.WriteLine("")
            srTemp.WriteLine("<body>")
            srTemp.WriteLine("<table width=""100%"" border=""1"">")
            ' The title band uses 2 + 4 + 1 cells, setting the table's width at seven columns.
            srTemp.WriteLine("  <tr bgcolor=""#CCCCCC"">")
            srTemp.WriteLine("    <td colspan=""2""><div align=""center"">" & sDenOrganizatie & "</div></td>")
            srTemp.WriteLine("    <td colspan=""4""><p align=""center"">PROGRAM DE AUDITURI INTERNE<br/>")
            srTemp.WriteLine(vbTab & "  " & sAnul & "</p> </td>")
            srTemp.WriteLine("    <td width=""15%"">Data elaborarii: " & sDataElab & "</td>")
            srTemp.WriteLine("  </tr>")
            ' Most header cells have rowspan 2, and the month cell spans 2 columns, so the next
            ' row needs only the two sub-headers P and R to complete the 7 columns.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td width=""6%"" rowspan=""2""><div align=""center"">Nr. crt. </div></td>")
            srTemp.WriteLine("    <td width=""26%"" rowspan=""2""><div align=""center"">Departament auditat</div></td>")
            srTemp.WriteLine("    <td colspan=""2""><div align=""center"">Luna din an</div></td>")
            srTemp.WriteLine("    <td width=""19%"" rowspan=""2""><div align=""center"">Auditor sef </div></td>")
            srTemp.WriteLine("    <td width=""14%"" rowspan=""2""><div align=""center"">Semnatura reprezentantului departamentului auditat </div></td>")
            srTemp.WriteLine("    <td rowspan=""2""><div align=""center"">Observatii</div></td>")
            srTemp.WriteLine("  </tr>")
            ' P and R sit under the month heading, so SubItems(2) and SubItems(3) of each item
            ' land under them.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td width=""10%""><div align=""center"">P</div></td>")
            srTemp.WriteLine("    <td width=""10%""><div align=""center"">R</div></td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("")

            For i = 0 To lvTheListView.Items.Count - 1
                srTemp.WriteLine("  <tr>")
                ' SubItems(0) to (4) fill number, department, the two month cells and the lead
                ' auditor, in that order.
                srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(0).Text & "</td>")
                srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(1).Text & "</td>")
                srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(2).Text & "</td>")
                srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(3).Text & "</td>")
                srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(4).Text & "</td>")
                ' The signature column has no ListView data and is left blank for a handwritten
                ' signature. It sits between SubItems(4) and SubItems(5), so the sixth column is
                ' shifted one cell to the right. &nbsp; keeps the cell from being empty.
                srTemp.WriteLine("    <td>&nbsp;</td>")
                srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(5).Text & "</td>")
                srTemp.WriteLine("  </tr>")
            Next i

            ' The footer uses 3 + 3 + 1 columns, matching the seven-column grid. The prepared-by
            ' and approved-by names go under their captions after a line break.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""3""><div align=""center"">Elaborat, <br/>")
            srTemp.WriteLine(vbTab & sElaborat & "</div></td>")
            srTemp.WriteLine("    <td colspan=""3""><div align=""center"">Aprobat,  <br/>")
            srTemp.WriteLine(vbTab & sAprobat & "</div></td>")
            srTemp.WriteLine("    <td><div align=""center"">Formular cod: " & sCodFormular & "</div></td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  </table>")
            srTemp.WriteLine("</body>")

            srTemp.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Lays out an audit plan as a five-column table: a two-row title band, a row with criteria,
    ''' audited area and objectives, a fixed column header, one row per ListView item and a
    ''' signature footer. The ListView should have five columns to line up under the fixed header.
    ''' </summary>
    Sub ExportaPlandAuditHTML(ByVal sFileName As String, ByVal lvTheListView As ListView, ByVal sNrPlanAudit As String, ByVal sDataPlan As String, ByVal sDenOrganizatie As String, ByVal sCodFormular As String, ByVal sCriteriiDeAudit As String, ByVal sDepAuditat As String, ByVal sObiective As String, ByVal sAuditorSef As String, ByVal sEchipaDeAudit As String, ByVal sAuditat As String)
        Dim i As Integer
        Dim j As Integer

        Using srTemp As New System.IO.StreamWriter(sFileName)
            srTemp.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
            srTemp.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"">")
            srTemp.WriteLine("<head>")
            srTemp.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"" />")
            srTemp.WriteLine("<title>Plan de audit nr. " & sNrPlanAudit & "</title>")
            srTemp.WriteLine("</head>")
            srTemp.WriteLine("")
            srTemp.WriteLine("<body>")
            srTemp.WriteLine("<table width=""100%"" border=""1"">")
            ' The organization and title cells each span 2 columns and 2 rows, so together with
            ' the date cell this row is 5 columns wide.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""2"" rowspan=""2""><div align=""center"">" & sDenOrganizatie & "</div></td>")
            srTemp.WriteLine("    <td colspan=""2"" rowspan=""2"" bgcolor=""#CCCCCC""><div align=""center"">PLAN DE AUDIT </div></td>")
            srTemp.WriteLine("    <td width=""30%"">Data elaborarii: " & sDataPlan & "</td>")
            srTemp.WriteLine("  </tr>")
            ' Only one cell is written here because the four cells on the left still span from the
            ' row above. The form code therefore falls in the fifth column, under the date.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td>Formular cod: " & sCodFormular & "</td>")
            srTemp.WriteLine("  </tr>")
            ' Criteria (2 columns), audited area (2 columns) and objectives (1 column) fill the
            ' same five columns as the title band.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""2""><p>Criterii de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & sCriteriiDeAudit & "</p> </td>")
            srTemp.WriteLine("    <td colspan=""2""><p>Zona auditata:<br/>")
            srTemp.WriteLine(vbTab & "  " & sDepAuditat & "</p> </td>")
            srTemp.WriteLine("    <td>Obiective:<br/>")
            srTemp.WriteLine(vbTab & "  " & sObiective & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            ' Widths of 5, 35, 15 and 15 percent leave the rest for the observations column.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td width=""5%"" bgcolor=""#CCCCCC""><div align=""center"">Nr. crt. </div></td>")
            srTemp.WriteLine("    <td width=""35%"" bgcolor=""#CCCCCC""><div align=""center"">Faze si examinari / Cerinta ISO 9001 </div></td>")
            srTemp.WriteLine("    <td width=""15%"" bgcolor=""#CCCCCC""><div align=""center"">Data / Interval orar</div></td>")
            srTemp.WriteLine("    <td width=""15%"" bgcolor=""#CCCCCC""><div align=""center"">Persoana de contact</div></td>")
            srTemp.WriteLine("    <td bgcolor=""#CCCCCC""><div align=""center"">Observatii</div></td>")
            srTemp.WriteLine("  </tr>")

            ' All ListView columns are copied in order, so they must follow the header order:
            ' number, phases, date and time slot, contact person, observations.
            For i = 0 To lvTheListView.Items.Count - 1
                srTemp.WriteLine("  <tr>")

                For j = 0 To lvTheListView.Columns.Count - 1
                    srTemp.WriteLine("    <td>" & lvTheListView.Items(i).SubItems(j).Text & "</td>")
                Next j

                srTemp.WriteLine("  </tr>")
            Next i

            ' The signature footer repeats the 2 + 2 + 1 split, with the lead auditor, the audit
            ' team and the auditee each under their own caption.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""2""><div align=""center"">Auditor sef:<br/>")
            srTemp.WriteLine(vbTab & "  " & sAuditorSef & "</p> </td>")
            srTemp.WriteLine("    <td colspan=""2""><div align=""center"">Echipa de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & sEchipaDeAudit & "</p> </td>")
            srTemp.WriteLine("    <td><div align=""center"">Auditat:<br/>")
            srTemp.WriteLine(vbTab & "  " & sAuditat & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  </table>")
            srTemp.WriteLine("</body>")

            srTemp.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Builds the audit report from the first selected row of frmRapA.ListView1, not from
    ''' parameters. That row must exist and must have at least 14 SubItems (indexes 0 to 13), or the
    ''' indexers throw. Only the output path is passed in.
    ''' </summary>
    Sub ExportaRaportDeAuditHTML(ByVal sFileName As String)
        ' The private settings file supplies the form code printed in the last cell of the report.
        Dim oFiseaDeConfigurareLocala As New AppSettings(AppSettings.Config.PrivateFile)

        Using srTemp As New System.IO.StreamWriter(sFileName)

            srTemp.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
            srTemp.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"">")
            srTemp.WriteLine("<head>")
            srTemp.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"" />")
            ' The report number joins the item text and SubItems(1) with a slash, for example "4"
            ' and a second value of "2" give "Raport de audit nr. 4/2". The same value is repeated
            ' in the title row below.
            srTemp.WriteLine("<title>Raport de audit nr. " & frmRapA.ListView1.SelectedItems(0).Text & "/" & frmRapA.ListView1.SelectedItems(0).SubItems(1).Text & "</title>")
            srTemp.WriteLine("</head>")
            srTemp.WriteLine("")
            srTemp.WriteLine("<body>")
            srTemp.WriteLine("<table width=""100%"" border=""1"">")
            ' The table is four columns wide: this row is 1 + 3, and each later row is 3 + 1, a
            ' single 4-column cell, or 2 + 2.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td width=""25%""><div align=""center"">" & sDenumireaOrganizatiei & "</div></td>")
            srTemp.WriteLine("    <td colspan=""3""><div align=""center"">RAPORT DE AUDIT Nr. " & frmRapA.ListView1.SelectedItems(0).Text & "/" & frmRapA.ListView1.SelectedItems(0).SubItems(1).Text & "</div></td>")
            srTemp.WriteLine("  </tr>")
            ' SubItems(2) to (13) appear in fixed order: audited party, date, objectives,
            ' criteria, plan, team, auditee representatives, distribution, process comments,
            ' conclusions, annexes and team leader. Reordering the ListView columns changes which
            ' caption each value lands under.
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""3"">Departamentul/persoana auditat(ã):<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(2).Text & "</p> </td>")
            srTemp.WriteLine("    <td width=""19%"">Data:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(3).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""4"">Obiective:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(4).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""4"">Criterii de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(5).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""2"">Plan de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(6).Text & "</p> </td>")
            srTemp.WriteLine("    <td colspan=""2"">Echipa de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(7).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""2"">Reprezentantii auditatului:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(8).Text & "</p> </td>")
            srTemp.WriteLine("    <td colspan=""2"">Distributia raportului de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(9).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""4"">Comentarii privind desfasurarea proceselor:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(10).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""4"">Concluzii:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(11).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""4"">Anexe la raportul de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(12).Text & "</p> </td>")
            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  <tr>")
            srTemp.WriteLine("    <td colspan=""3"">Conducator echipa de audit:<br/>")
            srTemp.WriteLine(vbTab & "  " & frmRapA.ListView1.SelectedItems(0).SubItems(13).Text & "</p> </td>")

            ' When the CFRapAudit setting is blank, a fixed built-in form code is printed.
            ' Otherwise the stored value is used, which fills the last of the four columns next to
            ' the 3-column team-leader cell.
            If oFiseaDeConfigurareLocala.GetSetting("CFRapAudit") = "" Then
                srTemp.WriteLine("    <td><div align=""center"">Formular Cod: F-8.2.2-07/1.1</div></td>")
            Else
                ' GetSetting is called a second time here, so the printed code is whatever the
                ' settings file returns on this read.
                srTemp.WriteLine("    <td><div align=""center"">Formular cod:" & oFiseaDeConfigurareLocala.GetSetting("CFRapAudit") & "</div></td>")
            End If


            srTemp.WriteLine("  </tr>")
            srTemp.WriteLine("  </table>")
            srTemp.WriteLine("</body>")

            srTemp.Close()
        End Using
    End Sub

End Module
