Imports System.Runtime.InteropServices

''' <summary>WinINet URL-cache entries and the calls IEmod makes on them (ANSI entry points).</summary>
Public Class IE

    <StructLayout(LayoutKind.Sequential)>
    Public Structure INTERNET_CACHE_ENTRY_INFOA
        Public dwStructSize As Integer
        Public lpszSourceUrlName As IntPtr
        Public lpszLocalFileName As IntPtr
        Public CacheEntryType As Integer
        Public dwUseCount As Integer
        Public dwHitRate As Integer
        Public dwSizeLow As Integer
        Public dwSizeHigh As Integer
        Public LastModifiedTime As Runtime.InteropServices.ComTypes.FILETIME
        Public ExpireTime As Runtime.InteropServices.ComTypes.FILETIME
        Public LastAccessTime As Runtime.InteropServices.ComTypes.FILETIME
        Public LastSyncTime As Runtime.InteropServices.ComTypes.FILETIME
        Public lpHeaderInfo As IntPtr
        Public dwHeaderInfoSize As Integer
        Public lpszFileExtension As IntPtr
        Public dwExemptDelta As Integer
    End Structure

    Private Declare Ansi Function FindFirstUrlCacheEntryA Lib "wininet.dll" (ByVal lpszUrlSearchPattern As IntPtr, ByVal lpFirstCacheEntryInfo As IntPtr, ByRef lpdwFirstCacheEntryInfoBufferSize As Integer) As IntPtr
    Public Declare Ansi Function FindNextUrlCacheEntry Lib "wininet.dll" Alias "FindNextUrlCacheEntryA" (ByVal hEnumHandle As IntPtr, ByVal lpNextCacheEntryInfo As IntPtr, ByRef lpdwNextCacheEntryInfoBufferSize As Integer) As Boolean
    Public Declare Ansi Function DeleteUrlCacheEntry Lib "wininet.dll" Alias "DeleteUrlCacheEntryA" (ByVal lpszUrlName As IntPtr) As Boolean

    ''' <summary>
    ''' Starts the walk over every cache entry. The callers' pattern is not one WinINet knows, so
    ''' all entries are asked for and the callers filter them by CacheEntryType.
    ''' </summary>
    Public Shared Function FindFirstUrlCacheEntry(ByVal Pattern As Object, ByVal lpFirstCacheEntryInfo As IntPtr, ByRef lpdwFirstCacheEntryInfoBufferSize As Integer) As IntPtr
        Return FindFirstUrlCacheEntryA(IntPtr.Zero, lpFirstCacheEntryInfo, lpdwFirstCacheEntryInfoBufferSize)
    End Function

End Class
