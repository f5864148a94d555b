''' <summary>
''' List column that carries its sort settings: current and default direction, value type, and an
''' optional second column (AddTextColN, -1 = none) with its own type that breaks ties.
''' </summary>
Public Class ColHeader
    Inherits ColumnHeader

    ''' <summary>
    ''' jSTR text without case; jDate "yyyy.MM.dd, HH:mm:ss" or "dd.MM.yyyy, H:mm:ss"; jNum the
    ''' number in the text; jSize the number held in the sub-item's Tag (byte sizes).
    ''' </summary>
    Public Enum TypeItms
        jSTR = 1
        jDate
        jNum
        jSize
    End Enum

    Public ascending As Boolean
    Public ascendingDef As Boolean
    Public TypeItm As TypeItms
    Public AddTextColN As Integer
    Public AddTextColNType As Integer

    Public Sub New(ByVal text As String, ByVal width As Integer, ByVal align As HorizontalAlignment, ByVal ascending As Boolean, ByVal typeItm As TypeItms, ByVal ascendingDef As Boolean, ByVal addTextColN As Integer, ByVal addTextColNType As Integer)
        Me.Text = text
        Me.Width = width
        Me.TextAlign = align
        Me.ascending = ascending
        Me.TypeItm = typeItm
        Me.ascendingDef = ascendingDef
        Me.AddTextColN = addTextColN
        Me.AddTextColNType = addTextColNType
    End Sub
End Class
