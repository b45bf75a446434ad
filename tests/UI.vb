Imports System.Threading

''' <summary>
''' Runs each test's body on one STA thread that lives for the whole run, as the program's own
''' UI thread does, so the forms' default instances (My.Forms) are the same from test to test.
''' </summary>
Public Module UI
    Private ReadOnly coada As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly fir As Thread = PornesteFirul()

    Private Function PornesteFirul() As Thread
        Dim t As New Thread(Sub()
                                For Each a In coada.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>The program's default form instances (its My.Forms).</summary>
    Friend ReadOnly Property Forms() As isoAssist.My.MyProject.MyForms
        Get
            Return isoAssist.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(ByVal body As Action)
        Dim eroare As Exception = Nothing
        Using gata As New ManualResetEventSlim()
            coada.Add(Sub()
                          Try
                              body()
                          Catch ex As Exception
                              eroare = ex
                          Finally
                              For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                  If Not TypeOf f Is frmMain Then f.Close()
                              Next
                              gata.Set()
                          End Try
                      End Sub)
            If Not gata.Wait(120000) Then Throw New TimeoutException("the UI thread did not finish")
        End Using
        If eroare IsNot Nothing Then Throw New Exception(eroare.Message, eroare)
    End Sub

    ''' <summary>
    ''' Once a form whose type is T, or whose title holds the given text, opens (a modal dialog or a
    ''' message box), runs the action on it from a timer on the UI thread, and stops watching.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal titlu As String = Nothing, Optional ByVal tip As String = Nothing)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible AndAlso (titlu Is Nothing OrElse f.Text.Contains(titlu)) AndAlso (tip Is Nothing OrElse f.GetType().Name.Contains(tip)) Then
                                        tm.Stop()
                                        tm.Dispose()
                                        action(CType(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Answers the next message box with the button whose text is given, and keeps its text.</summary>
    Public Function Answer(ByVal buton As String) As Func(Of String)
        Dim mesaj As String = Nothing
        WhenShown(Of Form)(Sub(f)
                               mesaj = String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                               For Each b In f.Controls.OfType(Of Button)()
                                   If b.Text.Replace("&", "") = buton Then b.PerformClick() : Exit Sub
                               Next
                               f.Close()
                           End Sub, Nothing, "MessageBox")
        Return Function() mesaj
    End Function
End Module
