Imports System.Drawing.Printing
Imports System.Threading

''' <summary>
''' Runs each test's body on one STA thread that lives for the whole run, as the program's own
''' UI thread does, so the forms' default instances (My.Forms) are the same from test to test.
''' Modal dialogs and message boxes are answered from WinForms timers on that thread.
''' </summary>
Public Module UI
    Private ReadOnly coada As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly fir As Thread = PornesteFirul()
    ''' <summary>The first failure inside a timer's action, raised again when the test ends.</summary>
    Private eroareUI As Exception
    Private ReadOnly temporizatoare As New List(Of System.Windows.Forms.Timer)

    Private Function PornesteFirul() As Thread
        Dim t As New Thread(Sub()
                                InitVar()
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
                          eroareUI = Nothing
                          Try
                              body()
                          Catch ex As Exception
                              eroare = ex
                          Finally
                              For Each t In temporizatoare.ToList()
                                  t.Dispose()
                              Next
                              temporizatoare.Clear()
                              If eroare Is Nothing Then eroare = eroareUI
                              gata.Set()
                          End Try
                      End Sub)
            If Not gata.Wait(120000) Then Throw New TimeoutException("the UI thread did not finish")
        End Using
        If eroare IsNot Nothing Then Throw New Exception(eroare.Message, eroare)
    End Sub

    ''' <summary>
    ''' Once a form of type T opens (whose title holds titlu and whose type name holds tip, when
    ''' given), runs the action on it from a timer on the UI thread. Returns the timer, to stop it.
    ''' </summary>
    Public Function WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal titlu As String = Nothing, Optional ByVal tip As String = Nothing) As System.Windows.Forms.Timer
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        temporizatoare.Add(tm)
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible AndAlso (titlu Is Nothing OrElse f.Text.Contains(titlu)) AndAlso (tip Is Nothing OrElse f.GetType().Name.Contains(tip)) Then
                                        tm.Stop()
                                        Try
                                            action(CType(f, T))
                                        Catch ex As Exception
                                            If eroareUI Is Nothing Then eroareUI = ex
                                            If Not f.IsDisposed Then f.Close()
                                        End Try
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>The text of the message box that Answer answered, once it has.</summary>
    Public Class Raspuns
        Public Mesaj As String
        Friend Timer As System.Windows.Forms.Timer
        Public Sub [Stop]()
            Timer.Stop()
        End Sub
    End Class

    ''' <summary>Answers the next message box with the button whose text is given ("Yes", "No", "OK").</summary>
    Public Function Answer(ByVal buton As String) As Raspuns
        Dim r As New Raspuns
        r.Timer = WhenShown(Of Form)(Sub(f)
                                         ' Mono draws the message itself and keeps it in a field of the box.
                                         r.Mesaj = String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                                                  .Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(f))))
                                         For Each b In f.Controls.OfType(Of Button)()
                                             If b.Text.Replace("&", "") = buton Then b.PerformClick() : Exit Sub
                                         Next
                                         f.Close()
                                     End Sub, Nothing, "MessageBox")
        Return r
    End Function

    ''' <summary>Answers the next Open/Save file dialog with this path.</summary>
    Public Sub ChooseFile(ByVal cale As String)
        WhenShown(Of Form)(Sub(f)
                               Dim cb = f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                               cb.Text = cale
                               f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                           End Sub, Nothing, "DialogForm")
    End Sub

    ''' <summary>
    ''' Opens a form modally through opener (a button of the program), runs body on it once it is
    ''' shown, then closes it, answering Yes to its closing question if it asks one.
    ''' </summary>
    Public Sub Open(Of T As Form)(ByVal opener As Action, ByVal body As Action(Of T))
        Dim aparut As Boolean = False
        WhenShown(Of T)(Sub(f)
                            aparut = True
                            Try
                                body(f)
                            Finally
                                If Not f.IsDisposed Then
                                    Dim r = Answer("Yes")
                                    f.Close()
                                    r.Stop()
                                End If
                            End Try
                        End Sub)
        opener()
        If Not aparut And eroareUI Is Nothing Then Throw New Exception(GetType(T).Name & " did not open")
    End Sub

    ''' <summary>
    ''' Clicks a button of the main window as a user does: the window is shown and the tree
    ''' selects the chapter whose panel holds the button.
    ''' </summary>
    Public Sub ClickMain(ByVal buton As Func(Of frmMain, Button))
        Dim m As frmMain = Forms.frmMain
        If Not m.Visible Then m.Show()
        Dim b As Button = buton(m)
        Dim noduri As New List(Of TreeNode)
        Dim toate As Action(Of TreeNodeCollection) = Nothing
        toate = Sub(c)
                    For Each n As TreeNode In c
                        noduri.Add(n)
                        toate(n.Nodes)
                    Next
                End Sub
        toate(m.TreeView1.Nodes)
        m.TreeView1.SelectedNode = noduri.First(Function(n) n.Text = b.Parent.Text)
        b.PerformClick()
    End Sub

    ''' <summary>Opens a register through its main-window button (see ClickMain) and runs body on it, as Open does.</summary>
    Public Sub OpenFromMain(Of T As Form)(ByVal buton As Func(Of frmMain, Button), ByVal body As Action(Of T))
        Open(Of T)(Sub() ClickMain(buton), body)
    End Sub

    ''' <summary>Renders a print document as the preview does and returns its pages.</summary>
    Public Function Pages(ByVal doc As PrintDocument) As PreviewPageInfo()
        Dim pc As New PreviewPrintController()
        Dim vechi = doc.PrintController
        doc.PrintController = pc
        doc.Print()
        doc.PrintController = vechi
        Return pc.GetPreviewPageInfo()
    End Function

    ''' <summary>
    ''' Prints a preview through its print button, answering OK in the print dialog (the default
    ''' printer is .ci/printer's "PDF"), and returns the text of the PDF that cups-pdf writes.
    ''' </summary>
    Public Function PrintToPdf(ByVal buton As ToolStripItem) As String
        Dim dosar = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim vechi = If(Directory.Exists(dosar), Directory.GetFiles(dosar), {})
        WhenShown(Of Form)(Sub(d) d.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick(), Nothing, "DialogForm")
        buton.PerformClick()
        For i = 1 To 300
            Dim noi = If(Directory.Exists(dosar), Directory.GetFiles(dosar).Except(vechi).ToArray(), {})
            If noi.Length > 0 AndAlso Ruleaza("lpstat", "-o") = "" Then Return Ruleaza("pdftotext", noi(0) & " -")
            Threading.Thread.Sleep(100)
        Next
        Throw New Exception("no PDF was printed")
    End Function

    Private Function Ruleaza(ByVal program As String, ByVal args As String) As String
        Dim ps = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = ps.StandardOutput.ReadToEnd()
        ps.WaitForExit()
        Return text
    End Function

    ''' <summary>Adds rows to a register through its own Add button and dialog (of type TDialog).</summary>
    Public Sub AddRows(Of TDialog As Form)(ByVal buton As ToolStripItem, ByVal ParamArray randuri As String()())
        For Each r In randuri
            Dim rand = r
            Open(Of TDialog)(Sub() buton.PerformClick(), Sub(d)
                                                             Dim campuri As List(Of Control) = CType(CObj(d), isoAssist.frmRand).Campuri
                                                             For i = 0 To rand.Length - 1
                                                                 If TypeOf campuri(i) Is DateTimePicker Then
                                                                     CType(campuri(i), DateTimePicker).Value = Date.ParseExact(rand(i), "dd/MM/yyyy", Nothing)
                                                                 Else
                                                                     campuri(i).Text = rand(i)
                                                                 End If
                                                             Next
                                                             CType(CObj(d), isoAssist.frmRand).Button2.PerformClick()
                                                         End Sub)
        Next
    End Sub

    Public Function Texts(ByVal lv As ListView, Optional ByVal col As Integer = 0) As String
        Return String.Join(",", lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(col).Text))
    End Function

    Public Function TempFile(ByVal ext As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "." & ext)
    End Function

    ''' <summary>
    ''' Opens, through deschide, a file whose list holds a type that no register writes: the
    ''' register reports an error and never builds that type.
    ''' </summary>
    Public Sub RefusesForeignTypes(ByVal deschide As Action)
        Dim cale = TempFile("strain")
        Using s = File.Create(cale)
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(s, New Collections.ArrayList From {New TipStrain()})
        End Using
        TipStrain.Construite = 0
        Dim r = Answer("OK")
        ChooseFile(cale)
        deschide()
        Assert.Equal(0, TipStrain.Construite)
        Assert.Contains("eroare", r.Mesaj)
    End Sub
End Module

''' <summary>A serializable type of the tests that counts how often a file builds it.</summary>
<Serializable>
Public Class TipStrain
    Public Shared Construite As Integer

    <Runtime.Serialization.OnDeserialized>
    Private Sub Construit(ByVal c As Runtime.Serialization.StreamingContext)
        Construite += 1
    End Sub
End Class
