' Walks the URL cache one entry at a time, either listing entries of a chosen kind in a ListView
' or deleting those whose source URL matches a string. delurlcache and GetURLCache share the same
' walk: a sizing call, an AllocHGlobal buffer, a loop that copies each entry into
' INTERNET_CACHE_ENTRY_INFOA and grows the buffer when an entry does not fit, then
' FindCloseUrlCache and FreeHGlobal. The public flags StopDelFile and StopIEsEARCH are checked
' once per entry. AddData builds each row and adds its size to AllSizeF.
Imports Microsoft.Win32
Imports System.Math
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports System.Security.Principal
Module IEmod

    Public Const ERROR_CACHE_FIND_FAIL As Integer = 0
    Public Const ERROR_CACHE_FIND_SUCCESS As Integer = 1
    Public Const ERROR_FILE_NOT_FOUND As Integer = 2
    Public Const ERROR_ACCESS_DENIED As Integer = 5
    Public Const ERROR_INSUFFICIENT_BUFFER As Integer = 122
    Public Const MAX_PATH As Integer = 260
    Public Const MAX_CACHE_ENTRY_INFO_SIZE As Integer = 4096
    Public Const LMEM_FIXED As Integer = &H0
    Public Const LMEM_ZEROINIT As Integer = &H40
    Public Const LPTR As Integer = (LMEM_FIXED Or LMEM_ZEROINIT)
    Public Const NORMAL_CACHE_ENTRY As Long = &H200001
    Public Const EDITED_CACHE_ENTRY As Integer = &H8
    Public Const TRACK_OFFLINE_CACHE_ENTRY As Integer = &H10
    Public Const TRACK_ONLINE_CACHE_ENTRY As Integer = &H20
    Public Const STICKY_CACHE_ENTRY As Integer = &H40
    Public Const SPARSE_CACHE_ENTRY As Integer = &H10000
    Public Const COOKIE_CACHE_ENTRY As Integer = &H100000
    Public Const URLHISTORY_CACHE_ENTRY As Integer = &H200000
    Public Const URLCACHE_FIND_DEFAULT_FILTER As Integer = NORMAL_CACHE_ENTRY Or COOKIE_CACHE_ENTRY Or URLHISTORY_CACHE_ENTRY Or TRACK_OFFLINE_CACHE_ENTRY Or TRACK_ONLINE_CACHE_ENTRY Or STICKY_CACHE_ENTRY
    ''' <summary>
    ''' Set this to 1 to stop GetURLCache before its next entry. Nothing here resets it to 0, so it
    ''' must be cleared before another listing, or that walk stops at once.
    ''' </summary>
    Public StopIEsEARCH As Integer = 0

    Private Declare Function FindCloseUrlCache Lib "wininet.dll" (ByVal hEnumHandle As IntPtr) As Boolean
    ''' <summary>
    ''' Plays the same role for delurlcache.
    ''' </summary>
    Public StopDelFile As Integer = 0

    ''' <summary>
    ''' Deletes every cache entry whose source URL string equals xurl, and keeps walking to the end
    ''' of the cache.
    ''' </summary>
    Public Function delurlcache(ByVal xurl As String) As Integer
        Dim Cch As Long
        Dim dwEntrySize As Integer = Nothing
        Dim dwFirstSize As Integer = Nothing
        Dim lpEntry As IntPtr = Nothing
        Dim lpCacheEntryInfo As IE.INTERNET_CACHE_ENTRY_INFOA
        Dim Find As IntPtr = Nothing
        Dim value As Boolean = False

        ' This call passes no buffer, so dwEntrySize receives the size needed for the first entry.
        ' That size then allocates lpEntry for the real call.
        Find = IE.FindFirstUrlCacheEntry(1, IntPtr.Zero, dwEntrySize)

        ' If this call yields a handle and the last error is 259, the function returns before any
        ' buffer is allocated.
        If (Not Find.Equals(IntPtr.Zero)) And ((259).Equals(Marshal.GetLastWin32Error)) Then
            Exit Function
        End If

        dwFirstSize = dwEntrySize
        lpEntry = Marshal.AllocHGlobal(dwFirstSize)
        Find = IE.FindFirstUrlCacheEntry(1, lpEntry, dwEntrySize)

        If Find <> Nothing Then
            Do
                If StopDelFile = 1 Then
                    Exit Do
                End If

                lpCacheEntryInfo = CType(Marshal.PtrToStructure(lpEntry, GetType(IE.INTERNET_CACHE_ENTRY_INFOA)), IE.INTERNET_CACHE_ENTRY_INFOA)
                ' dwEntrySize is reset to the buffer's capacity so the next call is not limited by
                ' the previous entry's smaller size.
                dwEntrySize = dwFirstSize

                Dim softurla As String = Marshal.PtrToStringAnsi(lpCacheEntryInfo.lpszSourceUrlName)
                If softurla = xurl Then
                    value = IE.DeleteUrlCacheEntry(lpCacheEntryInfo.lpszSourceUrlName)
                End If
                value = IE.FindNextUrlCacheEntry(Find, lpEntry, dwEntrySize)

                ' A failed call with last error 259 ends the walk.
                If (Not value) And ((259).Equals(Marshal.GetLastWin32Error)) Then
                    Exit Do

                End If

                ' Any other failure where dwEntrySize now exceeds the buffer means the next entry
                ' is larger. The buffer grows to that size and the call is retried once, and a
                ' second failure ends the loop.
                If (Not value) And (dwEntrySize > dwFirstSize) Then
                    dwFirstSize = dwEntrySize
                    lpEntry = Marshal.ReAllocHGlobal(lpEntry, New IntPtr(dwFirstSize))
                    value = IE.FindNextUrlCacheEntry(Find, lpEntry, dwEntrySize)
                End If

            Loop While value
            FindCloseUrlCache(Find)
        End If

        Marshal.FreeHGlobal(lpEntry)
        Exit Function

    End Function
    ''' <summary>
    ''' Adds a row for each entry whose kind matches type: "83" lists history entries, "82" lists
    ''' cookie entries and "81" lists everything else. Any other value walks the cache but adds
    ''' nothing. The function returns 1 on every path.
    ''' </summary>
    Public Function GetURLCache(ByVal lview As ListView, ByVal type As String, ByVal icons As Integer, ByVal text As String)

        Dim Cch As Long
        Dim dwEntrySize As Integer = Nothing
        Dim dwFirstSize As Integer = Nothing
        Dim lpEntry As IntPtr = Nothing
        Dim lpCacheEntryInfo As IE.INTERNET_CACHE_ENTRY_INFOA
        Dim Find As IntPtr = Nothing
        Dim value As Boolean = False

        Find = IE.FindFirstUrlCacheEntry(1, IntPtr.Zero, dwEntrySize)

        If (Not Find.Equals(IntPtr.Zero)) And ((259).Equals(Marshal.GetLastWin32Error)) Then
            Return 1
        End If

        dwFirstSize = dwEntrySize
        lpEntry = Marshal.AllocHGlobal(dwFirstSize)
        Find = IE.FindFirstUrlCacheEntry(1, lpEntry, dwEntrySize)


        If Find <> Nothing Then
            Do
                ' DoEvents lets the form process messages during a long walk, so a handler can set
                ' StopIEsEARCH before the check below.
                Application.DoEvents()
                If StopIEsEARCH = 1 Then
                    Exit Do
                End If
                lpCacheEntryInfo = CType(Marshal.PtrToStructure(lpEntry, GetType(IE.INTERNET_CACHE_ENTRY_INFOA)), IE.INTERNET_CACHE_ENTRY_INFOA)
                dwEntrySize = dwFirstSize


                Dim sData As String
                sData = Marshal.PtrToStringAnsi(lpCacheEntryInfo.lpszSourceUrlName)


                If (lpCacheEntryInfo.lpszSourceUrlName <> Nothing) Then
                    ' An exception while reading or adding this entry is swallowed, so only that
                    ' entry is skipped.
                    Try
                        Dim fsourceurlname As String
                        Dim ftype As String
                        Dim cachesize As Long
                        Dim usecount As String

                        fsourceurlname = Marshal.PtrToStringAnsi(lpCacheEntryInfo.lpszSourceUrlName)
                        ' The type is compared as decimal text. 2097153 is &H200001, which is
                        ' URLHISTORY_CACHE_ENTRY plus 1, and 1048577 is COOKIE_CACHE_ENTRY
                        ' (&H100000) plus 1.
                        ftype = lpCacheEntryInfo.CacheEntryType.ToString
                        cachesize = lpCacheEntryInfo.dwSizeLow
                        usecount = lpCacheEntryInfo.dwUseCount.ToString


                        Select Case type
                            Case "83"
                                If ftype = "2097153" Then
                                    AddData(lview, fsourceurlname, cachesize, ftype, icons, text)
                                End If
                            Case "82"
                                If ftype = "1048577" Then
                                    AddData(lview, fsourceurlname, cachesize, ftype, icons, text)
                                End If
                            Case "81"
                                If (ftype <> "2097153" And ftype <> "1048577") Then
                                    AddData(lview, fsourceurlname, cachesize, ftype, icons, text)

                                End If
                            Case Else

                        End Select


                    Catch
                    End Try
                End If
                value = IE.FindNextUrlCacheEntry(Find, lpEntry, dwEntrySize)

                If (Not value) And ((259).Equals(Marshal.GetLastWin32Error)) Then
                    Exit Do

                End If
                ' This is the same buffer-growing retry as in delurlcache.
                If (Not value) And (dwEntrySize > dwFirstSize) Then
                    dwFirstSize = dwEntrySize
                    lpEntry = Marshal.ReAllocHGlobal(lpEntry, New IntPtr(dwFirstSize))
                    value = IE.FindNextUrlCacheEntry(Find, lpEntry, dwEntrySize)
                End If
            Loop While value
            FindCloseUrlCache(Find)
        End If

        Marshal.FreeHGlobal(lpEntry)
        Return 1
    End Function
    ''' <summary>
    ''' story is the size shown and totalled. For 2097153 entries it is twice the URL length, so a
    ''' 40-character URL gives 80; for all other entries it is dwSizeLow.
    ''' </summary>
    Public Sub AddData(ByVal lview As ListView, ByVal fsourceurlname As String, ByVal cachesize As Long, ByVal ftype As String, ByVal icons As Integer, ByVal text As String)


        Dim story As Long
        Dim part As ListViewItem
        Select Case ftype
            Case "2097153"
                story = Len(fsourceurlname) * 2
            Case "1048577"
                story = cachesize

            Case Else

                story = cachesize

        End Select
        part = New ListViewItem(text, icons)
        part.SubItems.Add(fsourceurlname)
        part.SubItems.Add(Module1.GetSize(story))
        ' The Tags hold the raw byte count as text, alongside the column text from
        ' Module1.GetSize.
        part.SubItems(1).Tag = "IE"
        part.SubItems(2).Tag = story.ToString
        part.Tag = story.ToString
        part.IndentCount = 1
        part.Checked = True
        lview.Items.Add(part)
        ' AllSizeF keeps growing across calls, since nothing in this module resets it.
        AllSizeF = AllSizeF + story


    End Sub

End Module
