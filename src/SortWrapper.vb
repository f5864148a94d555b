''' <summary>
''' Holds one ListViewItem while Sorters rebuilds a list in order. SortComparer compares the
''' chosen column by type and, on a tie, the extra column (addTextColN >= 0) by its own type.
''' </summary>
Public Class SortWrapper
    Public sortItem As ListViewItem
    Public sortColumn As Integer
    Public addTextColN As Integer
    Public addTextColNType As Integer

    ''' <summary>
    ''' Backup dates are stored year-first by Form12 and day-first by the Form15/Module1 backups.
    ''' </summary>
    Private Shared ReadOnly DateFormats() As String = {"yyyy.MM.dd, HH:mm:ss", "dd.MM.yyyy, H:mm:ss"}

    Public Sub New(ByVal item As ListViewItem, ByVal column As Integer, ByVal addTextColN As Integer, ByVal addTextColNType As Integer)
        Me.sortItem = item
        Me.sortColumn = column
        Me.addTextColN = addTextColN
        Me.addTextColNType = addTextColNType
    End Sub

    ''' <summary>
    ''' Sort key of a column: Date for jDate (MinValue when unreadable), Double for jNum and jSize
    ''' (jSize reads the sub-item's Tag when it has one), otherwise the text.
    ''' </summary>
    Private Function GetKey(ByVal column As Integer, ByVal type As Integer) As Object
        Dim s As String = ""
        Dim tg As Object = Nothing
        If column >= 0 AndAlso column < sortItem.SubItems.Count Then
            s = sortItem.SubItems(column).Text
            tg = sortItem.SubItems(column).Tag
        End If
        Select Case type
            Case ColHeader.TypeItms.jDate
                Dim d As Date
                If Not Date.TryParseExact(s.Trim, DateFormats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then d = Date.MinValue
                Return d
            Case ColHeader.TypeItms.jNum
                Return Val(s)
            Case ColHeader.TypeItms.jSize
                If tg Is Nothing Then Return Val(s)
                Return Val(tg.ToString)
            Case Else
                Return s
        End Select
    End Function

    Public Class SortComparer
        Implements IComparer

        Private ascending As Boolean
        Private type As Integer

        Public Sub New(ByVal ascending As Boolean, ByVal type As Integer)
            Me.ascending = ascending
            Me.type = type
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a As SortWrapper = DirectCast(x, SortWrapper)
            Dim b As SortWrapper = DirectCast(y, SortWrapper)
            Dim r As Integer = CompareKeys(a.GetKey(a.sortColumn, type), b.GetKey(b.sortColumn, type))
            If r = 0 AndAlso a.addTextColN >= 0 Then
                r = CompareKeys(a.GetKey(a.addTextColN, a.addTextColNType), b.GetKey(b.addTextColN, b.addTextColNType))
            End If
            If Not ascending Then r = -r
            Return r
        End Function

        Private Shared Function CompareKeys(ByVal a As Object, ByVal b As Object) As Integer
            If TypeOf a Is String Then Return String.Compare(CStr(a), CStr(b), True)
            Return DirectCast(a, IComparable).CompareTo(b)
        End Function
    End Class
End Class
