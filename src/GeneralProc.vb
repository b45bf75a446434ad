' Shared helpers for the rest of the program. InitVar fills the public Boolean flags from the
' private settings file and applies a default when a key is empty; until it runs, every flag holds
' False. MoveListViewItem swaps a ListView row's text with its neighbour, and the NumaraInreg
' functions count rows whose date column matches a month and year. GetImageFormat maps a file
' extension to a GDI+ image format. The Scoate functions cut a slash-separated string into day,
' month or year, or keep the part before the first slash.
Option Strict On
Module GeneralProc
    Public bAutoSizeCol As Boolean
    Public bSaveColumnSize , bNrCrtUnice As Boolean
    Public bAutoNumeroteaza As Boolean
    Public sDenumireaOrganizatiei As String = "SC DEMO SRL"

    ''' <summary>
    ''' Each key is read twice. An empty value selects the default, which is True for every flag
    ''' except SaveColumnSize, which defaults to False. Otherwise CBool converts the stored text, so
    ''' "True", "False" or a number work, while text CBool cannot parse throws InvalidCastException.
    ''' </summary>
    Public Sub InitVar()
        Dim stUserProfile As New AppSettings(AppSettings.Config.PrivateFile)
        If stUserProfile.GetSetting("AutoSizeCol") = "" Then
            bAutoSizeCol = True
        Else
            bAutoSizeCol = CBool(stUserProfile.GetSetting("AutoSizeCol"))
        End If
        If stUserProfile.GetSetting("SaveColumnSize") = "" Then
            bSaveColumnSize = False
        Else
            bSaveColumnSize = CBool(stUserProfile.GetSetting("SaveColumnSize"))
        End If

        If stUserProfile.GetSetting("NrCrtUnice") = "" Then
            bNrCrtUnice = True
        Else
            bNrCrtUnice = CBool(stUserProfile.GetSetting("NrCrtUnice"))
        End If

        If stUserProfile.GetSetting("AutoNumeroteaza") = "" Then
            bAutoNumeroteaza = True
        Else
            bAutoNumeroteaza = CBool(stUserProfile.GetSetting("AutoNumeroteaza"))
        End If

    End Sub
    ''' <summary>
    ''' Moves the selected row one place up or down by swapping the text of each sub-item with the
    ''' neighbouring row, not by moving ListViewItem objects, so any other item state stays where it
    ''' was. At least one item must be selected, since SelectedItems(0) throws when none is.
    ''' </summary>
    Sub MoveListViewItem(ByRef lv As ListView, ByVal moveUp As Boolean)
        With lv
            ' Get the index of the selected item
            Dim index As Integer = .SelectedItems(0).Index

            ' Check the requested direction, 
            ' the number of items and whether the
            ' element is already at the requested top or bottom
            ' Then swap the elements at the requested position
            ' and change the selection
            Dim sSwap As String
            Dim Iter As Integer

            If moveUp Then
                If index = 0 Then Exit Sub
                ' The loop bound comes from the selected row, so a neighbour with fewer sub-items
                ' makes the indexing throw.
                For Iter = 0 To .Items(index).SubItems.Count - 1
                    sSwap = .Items(index - 1).SubItems(Iter).Text
                    .Items(index - 1).SubItems(Iter).Text = .Items(index).SubItems(Iter).Text
                    .Items(index).SubItems(Iter).Text = sSwap
                Next
                .Items(index - 1).Selected = True
                .Refresh()
                .Focus()
            Else
                If index = .Items.Count - 1 Then Exit Sub
                For Iter = 0 To .Items(index).SubItems.Count - 1
                    sSwap = .Items(index + 1).SubItems(Iter).Text
                    .Items(index + 1).SubItems(Iter).Text = .Items(index).SubItems(Iter).Text
                    .Items(index).SubItems(Iter).Text = sSwap
                Next
                .Items(index + 1).Selected = True
                .Refresh()
                .Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Counts rows whose second column holds a date in fixed positions: the last four characters
    ''' must equal sAnul, and characters 4 and 5 must equal sLuna. For "05/03/2021", Right gives
    ''' "2021" and Mid gives "03", so the row matches "03" and "2021". "5/3/2021" gives "3/" and
    ''' does not match. The comparison is on text, so sLuna needs its leading zero.
    ''' </summary>
    Public Function NumaraInreg(ByVal sLuna As String, ByVal sAnul As String, ByVal lstListView As System.Windows.Forms.ListView) As Integer
        Dim i, j As Integer
        For i = 0 To lstListView.Items.Count - 1
            If Right(lstListView.Items(i).SubItems(1).Text, 4) = sAnul AndAlso Mid(lstListView.Items(i).SubItems(1).Text, 4, 2) = sLuna Then
                j = j + 1
            End If
        Next
        Return j
    End Function

    ''' <summary>
    ''' Same count as NumaraInreg, reading the date from SubItems(4) instead of SubItems(1).
    ''' </summary>
    Public Function NumaraInregItem4(ByVal sLuna As String, ByVal sAnul As String, ByVal lstListView As System.Windows.Forms.ListView) As Integer
        Dim i, j As Integer
        For i = 0 To lstListView.Items.Count - 1
            If Right(lstListView.Items(i).SubItems(4).Text, 4) = sAnul AndAlso Mid(lstListView.Items(i).SubItems(4).Text, 4, 2) = sLuna Then
                j = j + 1
            End If
        Next
        Return j
    End Function

    ''' <summary>
    ''' The path is lower-cased first, so ".PNG" matches like ".png". Any other extension, or none,
    ''' falls back to Gif, the same result as a real .gif.
    ''' </summary>
    Public Function GetImageFormat(ByVal imgPath As String) As System.Drawing.Imaging.ImageFormat
        imgPath = imgPath.ToLower()
        If imgPath.EndsWith(".bmp") Then
            Return System.Drawing.Imaging.ImageFormat.Bmp
        ElseIf imgPath.EndsWith(".emf") Then
            Return System.Drawing.Imaging.ImageFormat.Emf
        ElseIf imgPath.EndsWith(".gif") Then
            Return System.Drawing.Imaging.ImageFormat.Gif
        ElseIf imgPath.EndsWith(".ico") Then
            Return System.Drawing.Imaging.ImageFormat.Icon
        ElseIf (imgPath.EndsWith(".jpg") OrElse imgPath.EndsWith(".jpeg")) Then
            Return System.Drawing.Imaging.ImageFormat.Jpeg
        ElseIf imgPath.EndsWith(".png") Then
            Return System.Drawing.Imaging.ImageFormat.Png
        ElseIf (imgPath.EndsWith(".tif") OrElse imgPath.EndsWith(".tiff")) Then
            Return System.Drawing.Imaging.ImageFormat.Tiff
        ElseIf imgPath.EndsWith(".wmf") Then
            Return System.Drawing.Imaging.ImageFormat.Wmf
        Else
            Return System.Drawing.Imaging.ImageFormat.Gif
        End If
    End Function

    ''' <summary>
    ''' Scans a date such as "7/12/2020": characters before the first slash build the day, those
    ''' between the first and second slash the month, and everything after the second the year; only
    ''' the day is returned. Without a slash, the whole string is the day. The bound passes through
    ''' CShort, so a string over 32767 characters throws OverflowException.
    ''' </summary>
    Public Function ScoateZiua(ByVal DataCompleta As String) As String
        Dim i As Integer = 0
        Dim n As Integer = 0
        Dim j As Integer = 0
        Dim sZiua As String = ""
        Dim sAn As String = ""
        Dim sLuna As String = ""
        For i = 1 To CShort(Len(DataCompleta))
            If Mid(DataCompleta, i, 1) = "/" Then
                For n = i + 1 To Len(DataCompleta)
                    If Mid(DataCompleta, n, 1) = "/" Then
                        For j = n + 1 To Len(DataCompleta)
                            sAn &= Mid(DataCompleta, j, 1)
                        Next
                        Exit For
                    Else
                        sLuna &= Mid(DataCompleta, n, 1)
                    End If
                Next
                Exit For
            Else
                sZiua &= Mid(DataCompleta, i, 1)
            End If
        Next
        Return sZiua
    End Function

    ''' <summary>
    ''' Same scan as ScoateZiua, returning the middle piece: "7/12/2020" gives "12", and with one
    ''' slash, as in "7/12", all text after it is the month.
    ''' </summary>
    Public Function ScoateLuna(ByVal DataCompleta As String) As String
        Dim i As Integer = 0
        Dim n As Integer = 0
        Dim j As Integer = 0
        Dim sZiua As String = ""
        Dim sAn As String = ""
        Dim sLuna As String = ""
        For i = 1 To CShort(Len(DataCompleta))
            If Mid(DataCompleta, i, 1) = "/" Then
                For n = i + 1 To Len(DataCompleta)
                    If Mid(DataCompleta, n, 1) = "/" Then
                        For j = n + 1 To Len(DataCompleta)
                            sAn &= Mid(DataCompleta, j, 1)
                        Next
                        Exit For
                    Else
                        sLuna &= Mid(DataCompleta, n, 1)
                    End If
                Next
                Exit For
            Else
                sZiua &= Mid(DataCompleta, i, 1)
            End If
        Next
        Return sLuna
    End Function

    ''' <summary>
    ''' Same scan again, returning what follows the second slash: "7/12/2020" gives "2020" and fewer
    ''' than two slashes give an empty result. Further slashes are kept, so "1/2/3/4" gives "3/4".
    ''' </summary>
    Public Function ScoateAnul(ByVal DataCompleta As String) As String
        Dim i As Integer = 0
        Dim n As Integer = 0
        Dim j As Integer = 0
        Dim sZiua As String = ""
        Dim sAn As String = ""
        Dim sLuna As String = ""
        For i = 1 To CShort(Len(DataCompleta))
            If Mid(DataCompleta, i, 1) = "/" Then
                For n = i + 1 To Len(DataCompleta)
                    If Mid(DataCompleta, n, 1) = "/" Then
                        For j = n + 1 To Len(DataCompleta)
                            sAn &= Mid(DataCompleta, j, 1)
                        Next
                        Exit For
                    Else
                        sLuna &= Mid(DataCompleta, n, 1)
                    End If
                Next
                Exit For
            Else
                sZiua &= Mid(DataCompleta, i, 1)
            End If
        Next
        Return sAn
    End Function

    ''' <summary>
    ''' Returns the text before the first slash with every space dropped, so " 12 A/2020" gives
    ''' "12A". Without a slash, the whole string is returned minus its spaces.
    ''' </summary>
    Public Function ScoateNrContract(ByVal sStr As String) As String
        Dim i As Integer = 0
        Dim s As String = ""
        For i = 1 To CShort(Len(sStr))
            If Mid(sStr, i, 1) = "/" Then
                Exit For
            ElseIf Mid(sStr, i, 1) = " " Then
                GoTo Urm
            Else
                s &= Mid(sStr, i, 1)
            End If
' Urm labels the Next, so GoTo Urm skips the append and goes on with the next character.
Urm:    Next
        Return s
    End Function

End Module
