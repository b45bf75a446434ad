''' <summary>
''' Modificã fisa de evidentã selectatã în frmFisEIE: aceleasi câmpuri ca frmAddFisEIE, cu
''' interventiile (coloana 5, câte 9 câmpuri) despachetate în ListView1 si împachetate la loc.
''' </summary>
Public Class frmModFisEIE

    ''' <summary>
    ''' Disposing here means the next use of the default instance creates a new form whose Load
    ''' reads the row selected in frmFisEIE at that moment.
    ''' </summary>
    Private Sub frmModFisEIE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Columns 0 to 6 of the selected frmFisEIE row are spread over the text boxes, except column
    ''' 5, whose packed interventions Despacheteaza loads into ListView1. Button7_Click writes back
    ''' in this same order. A row must be selected in frmFisEIE.
    ''' </summary>
    Private Sub frmModFisEIE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With frmFisEIE.ListView1.SelectedItems(0)
            TextBox1.Text = .Text
            TextBox2.Text = .SubItems(1).Text
            TextBox3.Text = .SubItems(2).Text
            TextBox4.Text = .SubItems(3).Text
            TextBox5.Text = .SubItems(4).Text
            Despacheteaza(.SubItems(5).Text, ListView1)
            TextBox7.Text = .SubItems(6).Text
        End With
    End Sub

    ' Modificã
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If TextBox1.Text.Length = 0 Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numãr curent!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        If bNrCrtUnice AndAlso Not IsNumeric(TextBox1.Text) Then
            TextBox1.Select()
            MsgBox("Vã rog introduceti un numãr curent valid!", MsgBoxStyle.Exclamation, "Eroare")
            Exit Sub
        End If
        ' The uniqueness scan is skipped when the number is unchanged, so a row does not clash
        ' with itself. For example, changing 4 to 6 while another row holds 6 is rejected.
        ' Non-numeric row texts are ignored, and CInt rounds a decimal entry before comparing.
        If bNrCrtUnice AndAlso (Not IsNumeric(frmFisEIE.ListView1.SelectedItems(0).Text) OrElse CInt(frmFisEIE.ListView1.SelectedItems(0).Text) <> CInt(TextBox1.Text)) Then
            For i As Integer = 0 To (frmFisEIE.ListView1.Items.Count - 1)
                If IsNumeric(frmFisEIE.ListView1.Items.Item(i).Text) AndAlso CInt(Me.TextBox1.Text) = CInt(frmFisEIE.ListView1.Items.Item(i).Text) Then
                    MsgBox("Numãrul curent existã! Vã rog introduceti un numãr unic!", MsgBoxStyle.Exclamation, "Eroare")
                    Exit Sub
                End If
            Next
        End If
        ' Seven values go to SubItems 0 to 6. The intervention list is packed back into column 5
        ' by Impacheteaza, so changes made in ListView1 stay local until this point.
        Dim v() As String = {TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, Impacheteaza(ListView1), TextBox7.Text}
        For i As Integer = 0 To v.Length - 1
            frmFisEIE.ListView1.SelectedItems(0).SubItems(i).Text = v(i)
        Next
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    ' Reseteazã
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Only the local fields are cleared, and the interventions only after a Yes. The frmFisEIE
        ' row is untouched until Modificã.
        For Each t As TextBox In {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox7}
            t.Text = ""
        Next
        If MsgBox("Sunteti sigur cã doriti sã goliti si lista interventiilor?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = vbYes Then
            ListView1.Items.Clear()
        End If
    End Sub

#Region "Interventii"
    ''' <summary>
    ''' This returns False after telling apart an empty list from a missing selection; the edit,
    ''' delete and move actions run only on True.
    ''' </summary>
    Private Function InterventieSelectata() As Boolean
        If ListView1.Items.Count = 0 Then
            MsgBox("Lista este goalã!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Selectati o interventie mai întâi!", MsgBoxStyle.Exclamation, "Atentie!")
            Return False
        End If
        Return True
    End Function

    Private Sub StergeInterventie()
        If Not InterventieSelectata() Then Exit Sub
        ' The confirmation names the intervention by its item text and by its second column.
        If MsgBox("Sunteti sigur cã doriti sã stergeti interventia numãrul " & ListView1.SelectedItems.Item(0).Text & " din data " & ListView1.SelectedItems.Item(0).SubItems(1).Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sterge") = vbYes Then
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With 8 interventions already listed, the add dialog is not shown.
        If ListView1.Items.Count = 8 Then
            MsgBox("Pe o fisã de evidentã pot fi adãugate maxim 8 interventii!" & vbNewLine & "Pentru a adauga mai multe interventii, creati o nouã fisã de evidentã!", MsgBoxStyle.Exclamation, "Atentie")
            Exit Sub
        End If
        frmAddIntE_M.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If InterventieSelectata() Then frmModIntE_M.ShowDialog()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        frmModIntE_M.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        StergeInterventie()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If InterventieSelectata() Then MoveListViewItem(Me.ListView1, True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If InterventieSelectata() Then MoveListViewItem(Me.ListView1, False)
    End Sub

    ''' <summary>
    ''' The F2 and F3 keys move items like Button5 and Button4 but skip InterventieSelectata. The
    ''' Delete key reaches the same guarded StergeInterventie as Button3.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                MoveListViewItem(Me.ListView1, True)
            Case Keys.F3
                MoveListViewItem(Me.ListView1, False)
            Case Keys.Delete
                StergeInterventie()
        End Select
    End Sub

    ''' <summary>
    ''' Sorting changes the row order of ListView1, which is the list Button7_Click packs on save.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ListViewItemSorterClass.SorteazaDupaColoana(ListView1, e.Column)
    End Sub
#End Region
End Class
