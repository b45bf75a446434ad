Imports System.Drawing.Printing

''' <summary>
''' Tipãrirea graficului unei statistici: formularele Stat pun graficul în clipboard si deschid
''' acest formular, care îl previzualizeazã si îl tipãreste pe o paginã, încadrat în margini.
''' Se elibereazã la închidere, ca urmãtorul grafic sã fie citit din nou.
''' </summary>
Public Class frmStatTip
    Inherits frmTiparire

    Private imgGrafic As Image

    Private Sub frmStatTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Clipboard.ContainsImage() Then imgGrafic = Clipboard.GetImage()
        Catch ex As Exception
            ' Sub Mono, clipboardul pãstreazã chiar bitmapul pe care formularul Stat l-a eliberat.
        End Try
        If imgGrafic Is Nothing Then imgGrafic = GraficulDeschis()
    End Sub

    ''' <summary>Graficul din pagina selectatã a formularului de statistici deschis.</summary>
    Private Function GraficulDeschis() As Image
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim tc As TabControl = TryCast(Application.OpenForms(i).Controls("TabControl1"), TabControl)
            If tc Is Nothing OrElse tc.SelectedTab Is Nothing Then Continue For
            For Each pb As PictureBox In tc.SelectedTab.Controls.OfType(Of PictureBox)()
                If pb.Image IsNot Nothing Then Return CType(pb.Image.Clone(), Image)
            Next
        Next
        Return Nothing
    End Function

    Protected Overrides Function NumarPagini() As Integer
        Return 1
    End Function

    Protected Overrides Sub DeseneazaPagina(ByVal e As PrintPageEventArgs, ByVal nPagina As Integer)
        If imgGrafic Is Nothing Then
            Using fontText As New Font("Arial", 12)
                e.Graphics.DrawString("Nu existã niciun grafic de tipãrit.", fontText, Brushes.Black, e.MarginBounds.Location)
            End Using
            Exit Sub
        End If
        Dim r As Rectangle = e.MarginBounds
        Dim scara As Double = Math.Min(r.Width / imgGrafic.Width, r.Height / imgGrafic.Height)
        Dim w As Integer = CInt(imgGrafic.Width * scara), h As Integer = CInt(imgGrafic.Height * scara)
        e.Graphics.DrawImage(imgGrafic, r.X + (r.Width - w) \ 2, r.Y, w, h)
    End Sub
End Class
