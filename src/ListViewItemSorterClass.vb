Imports System.Globalization

''' <summary>
''' Sorteaza randurile unui ListView dupa o coloana: numere, date dd/MM/yyyy sau text.
''' Primul clic pe o coloana sorteaza crescator, urmatorul inverseaza ordinea.
''' </summary>
Public Class ListViewItemSorterClass
    Implements IComparer

    ''' <summary>
    ''' Selects the parsing Compare applies to the cells of Column; SorteazaDupaColoana sets it from
    ''' DetectColumnType on each click.
    ''' </summary>
    Public Enum ColumnTypes
        StringCase
        NumberCase
        DateCase
    End Enum

    ''' <summary>
    ''' Subitem index read by TextCelula; an index outside an item's subitems reads as "", so such
    ''' rows all compare equal.
    ''' </summary>
    Public Column As Integer
    Public ColumnType As ColumnTypes = ColumnTypes.StringCase
    Public CompareMethod As CompareMethod = CompareMethod.Binary
    Public CompareFromLeftToDiff As Boolean
    ''' <summary>
    ''' None makes Compare return 0 for every pair; InvertSortOrder turns None into Ascending, so a
    ''' fresh sorter sorts ascending on its first click.
    ''' </summary>
    Public SortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' Used for number parsing, date parsing and the case-insensitive text comparison alike.
    ''' </summary>
    Private ci As CultureInfo = CultureInfo.InvariantCulture
    Private Const FormatData As String = "dd/MM/yyyy"

    ' "iv" inseamna cultura invarianta; un nume necunoscut o pastreaza.
    Public Property CultureInfoName() As String
        Get
            Return ci.Name
        End Get
        Set(ByVal value As String)
            Try
                ' A culture name the constructor rejects throws, and the catch sets the invariant
                ' culture instead of keeping the previous one.
                If value = "" OrElse value = "iv" Then ci = CultureInfo.InvariantCulture Else ci = New CultureInfo(value)
            Catch
                ci = CultureInfo.InvariantCulture
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Sorteazã lista dupã coloana col, cum o fac formularele registrelor la clic pe antet: primul
    ''' clic crescãtor, urmãtorul invers. Sortatorul este chiar cel al listei.
    ''' </summary>
    Public Shared Sub SorteazaDupaColoana(ByVal lv As ListView, ByVal col As Integer)
        ' Reusing the sorter already on the list carries its SortOrder over, which is what lets a
        ' second click reverse the order.
        Dim s As ListViewItemSorterClass = TryCast(lv.ListViewItemSorter, ListViewItemSorterClass)
        Dim bNou As Boolean = s Is Nothing
        If bNou Then s = New ListViewItemSorterClass()
        s.CultureInfoName = "iv"
        s.Column = col
        ' Detected again on every click, as the rows may have changed since the last sort.
        s.ColumnType = s.DetectColumnType(lv, col)
        s.CompareMethod = CompareMethod.Binary
        s.CompareFromLeftToDiff = False
        s.InvertSortOrder()
        ' Assigning ListViewItemSorter makes the ListView sort at once; an existing sorter stays
        ' assigned, so Sort has to be called explicitly.
        If bNou Then
            lv.ListViewItemSorter = s
        Else
            lv.Sort()
        End If
        ' The image key is the numeric SortOrder as text, "1" for Ascending and "2" for
        ' Descending.
        lv.Columns(col).ImageKey = CStr(s.SortOrder)
    End Sub

    Public Sub InvertSortOrder()
        If SortOrder = SortOrder.Ascending Then SortOrder = SortOrder.Descending Else SortOrder = SortOrder.Ascending
    End Sub

    Public Function DetectColumnType(ByVal lv As ListView, ByVal col As Integer) As ColumnTypes
        ' Numbers win over dates: a column is NumberCase only if every non-empty cell parses as
        ' Double, DateCase only if every non-empty cell matches dd/MM/yyyy; empty cells are
        ' ignored. Example: "12", "", "3.5" gives NumberCase; "12", "abc" gives StringCase.
        Dim bNumar As Boolean = True, bData As Boolean = True, bGol As Boolean = True
        Dim d As Double, dt As Date
        For Each itm As ListViewItem In lv.Items
            Dim s As String = TextCelula(itm)
            If s = "" Then Continue For
            bGol = False
            If Not Double.TryParse(s, NumberStyles.Float, ci, d) Then bNumar = False
            If Not Date.TryParseExact(s, FormatData, ci, DateTimeStyles.None, dt) Then bData = False
        Next
        ' A column whose cells are all empty sorts as text.
        If bGol Then Return ColumnTypes.StringCase
        If bNumar Then Return ColumnTypes.NumberCase
        If bData Then Return ColumnTypes.DateCase
        Return ColumnTypes.StringCase
    End Function

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If SortOrder = SortOrder.None Then Return 0
        Dim sx As String = TextCelula(CType(x, ListViewItem)), sy As String = TextCelula(CType(y, ListViewItem))
        Dim r As Integer
        Select Case ColumnType
            Case ColumnTypes.NumberCase
                Dim dx, dy As Double
                Dim bx As Boolean = Double.TryParse(sx, NumberStyles.Float, ci, dx)
                Dim by As Boolean = Double.TryParse(sy, NumberStyles.Float, ci, dy)
                ' If only one side parses, the Boolean comparison puts the unparsed one first:
                ' False.CompareTo(True) is -1, so an empty cell sorts before "5" in ascending
                ' order.
                If bx And by Then r = dx.CompareTo(dy) Else r = bx.CompareTo(by)
            Case ColumnTypes.DateCase
                Dim tx, ty As Date
                Dim bx As Boolean = Date.TryParseExact(sx, FormatData, ci, DateTimeStyles.None, tx)
                Dim by As Boolean = Date.TryParseExact(sy, FormatData, ci, DateTimeStyles.None, ty)
                If bx And by Then r = tx.CompareTo(ty) Else r = bx.CompareTo(by)
            Case Else
                If CompareMethod = CompareMethod.Text Then
                    r = String.Compare(sx, sy, True, ci)
                Else
                    ' Math.Sign reduces the ordinal character difference to -1, 0 or 1.
                    r = Math.Sign(String.CompareOrdinal(sx, sy))
                End If
        End Select
        ' Descending negates the ascending result, for all three column types.
        If SortOrder = SortOrder.Descending Then r = -r
        Return r
    End Function

    Private Function TextCelula(ByVal itm As ListViewItem) As String
        ' Null items and out-of-range columns read as ""; text is trimmed, so "  7" and "7"
        ' compare as equal.
        If itm Is Nothing OrElse Column < 0 OrElse Column >= itm.SubItems.Count Then Return ""
        Return itm.SubItems(Column).Text.Trim()
    End Function
End Class
