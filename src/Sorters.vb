Module Sorters
    Public LastLV1Column As Integer = -1
    Public LastLV5Column As Integer = 2
    Public LastLV4Column As Integer = -1
    Public LastLV3Column As Integer = 0
    Public LastLV7Column As Integer = -1
    Public LastLV9Column As Integer = -1
    Public LastF16LV2Column As Integer = 2
    Public LastF12LV1Column As Integer = 2
    Public LastF15LV6Column As Integer = -1

    ''' <summary>
    ''' Rebuilds the list view in sorted order. ColumnObj must be a ColHeader, because its
    ''' direction, default direction, type and extra text column drive the sort.
    ''' </summary>
    Sub LVSorts(ByVal LvName As ListView, ByVal ColumnObj As ColumnHeader, ByVal Column As Integer, Optional ByVal ReverseOrderMode As Boolean = False, Optional ByVal SetDefStateOrder As Boolean = False)
        Dim ColumnHD As ColHeader = ColumnObj
        If ReverseOrderMode = True Then ColumnHD.ascending = Not ColumnHD.ascending
        ' This runs after the reversal, so when both flags are set the default direction wins.
        If SetDefStateOrder = True Then ColumnHD.ascending = ColumnHD.ascendingDef
        Dim tCount As Integer = LvName.Items.Count
        Dim A As Integer
        Dim i As Integer

        ' Every BeginUpdate needs a matching EndUpdate, or the control stays frozen without
        ' redrawing.
        LvName.BeginUpdate() 'turn off redrawing
        ' temporary array for sorting
        Dim myArray As New ArrayList
        ' create a SortWrapper object for each
        '  ListViewItem and load it into our temporary array

        For A = 0 To tCount - 1
            ' ArrayList.Sort is not stable, so rows with equal keys may change their relative
            ' order on each sort.
            myArray.Add( _
               New SortWrapper( _
                  LvName.Items(A), _
                  Column, _
                  ColumnHD.AddTextColN, _
                  ColumnHD.AddTextColNType))
        Next

        'sort myArray using SortWrapper.CompareTo
        '  which uses the information from the 
        '  ListViewItems to cause the sort to be
        '  Ascending or Descending or various data types
        myArray.Sort(0, myArray.Count, New SortWrapper.SortComparer(ColumnHD.ascending, ColumnHD.TypeItm))

        ' remove all ListViewItems from the ListView
        LvName.Items.Clear()

        ' add the items in the sorted order
        For i = 0 To tCount - 1
            ' The same items are re-added after Clear. A ListViewItem can belong to only one
            ' ListView, so adding them before removal would throw.
            LvName.Items.Add((CType(myArray(i), SortWrapper)).sortItem)
        Next

        ' turn on redrawing
        LvName.EndUpdate()
    End Sub
    'Сортировка ListViewItem`ом
    Sub LVItemSort(ByRef LvItemName As ListViewItem(), ByVal Column As Integer, Optional ByVal ascD As Boolean = True, Optional ByVal TypeD As Integer = 1)
        ' Sorts an array of items that is not bound to a control. -1 for both extra text arguments
        ' means no additional column is used.
        Dim tCount As Integer = LvItemName.Length
        ' temporary array for sorting
        Dim myArray As New ArrayList
        ' create a SortWrapper object for each
        '  ListViewItem and load it into our temporary array
        Dim i As Integer
        For i = 0 To tCount - 1
            myArray.Add( _
               New SortWrapper( _
                  LvItemName(i), _
                  Column, _
                  -1, _
                  -1))
        Next
        'sort myArray using SortWrapper.CompareTo
        '  which uses the information from the 
        '  ListViewItems to cause the sort to be
        '  Ascending or Descending or various data types
        myArray.Sort(0, myArray.Count, New SortWrapper.SortComparer(ascD, TypeD))

        ' ReDim without Preserve gives the ByRef caller a new array of the same length. An empty
        ' input gives an empty array.
        ReDim LvItemName(tCount - 1)
        For i = 0 To tCount - 1
            LvItemName(i) = (CType(myArray(i), SortWrapper)).sortItem
        Next
    End Sub
End Module
