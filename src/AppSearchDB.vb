Imports System.IO

''' <summary>
''' The application database of the disk cleaner: what to look for where, per application. It is a
''' plain text file beside the exe, app.db (app.arm.db when AppArch is 1), that ships with the
''' program and that the updater replaces. UTF-8, one record per line, fields separated by "|";
''' blank lines and lines starting with "#" are skipped. Fields, in order:
'''  1 App_id          the application's id (key in the [DBapp] settings)
'''  2 AppID           the application the row is shown and scanned under; rows whose AppID is not
'''                    their App_id are neither shown in the settings nor scanned
'''  3 App_name        caption of the application
'''  4 iShowChildData  "true": the application has one child per iDataName in the settings tree
'''  5 iLngA, 6 iLng   "language index;light icon;dark icon" of the application / of the data item
'''                    (index into LanguageAPP, icons as base64 PNG; any part may be blank)
'''  7 iDefA, 8 iDef   default check state of the application / of the data item, "1" or "0"
'''  9 iDataName       caption of the data item; consecutive rows with one iDataName form one item
''' 10 iDataID         id of the data item ([DBapp] key App_id &amp; iDataID of the item's first row)
''' 11 Folder          where to look, with the placeholders of ApiFindF.DecodeEnviromentDB (%WINDOWS%,
'''                    %LOCAL_APPDATA%, %INTERNET_CACHE%, ... %SYSDRIVE%, %USERNAME%) and of
'''                    DecodeEnvironmentPathDB (environment variables such as %TEMP%,
'''                    $(runtime.system32), %UserTempV%). A "*" part stands for every subfolder
'''                    whose name passes InitChildFolder with Child. "URL:81" is the URL cache
'''                    (IEmod.GetURLCache type) instead of a folder.
''' 12 Child           text for InitChildFolder ("/" between alternatives; blank = every subfolder)
''' 13 Masks           file-name endings separated by ";" (".tmp;.log"); "*" or blank = every file;
'''                    ".lnk" alone = the shortcuts whose target is missing
''' 14 Text            when not blank, only paths holding this text are listed
''' 15 Mode            "0" the folder only, "1" with its subfolders, "2" also empty subfolders
''' </summary>
Public Module AppSearchDB
    Public Class AppDB
        Public App_id, AppID, App_name, iShowChildData, iLngA, iLng, iDefA, iDef, iDataName, iDataID, SelForFind As String
        Public Folder, Child, Masks, Text, Mode As String
    End Class

    Public theAPP As New List(Of AppDB)

    ''' <summary>
    ''' (Re)loads theAPP. SelForFind comes from [DBapp] in the settings (key App_id &amp; iDataID of
    ''' the item's first row, or App_id for an application without children), default iDef / iDefA.
    ''' </summary>
    Public Sub GetDB()
        Dim list As New List(Of AppDB)
        Dim dbFile As String = AppPath(True) & If(AppArch = 1, "app.arm.db", "app.db")
        Dim lines() As String = {}
        Try
            lines = File.ReadAllLines(dbFile)
        Catch ex As Exception
        End Try
        Dim groupKey As String = "", lastApp As String = "", lastName As String = ""
        For Each line As String In lines
            If line.Trim = "" OrElse line.TrimStart.StartsWith("#") Then Continue For
            Dim f() As String = Split(line, "|")
            If UBound(f) < 14 Then ReDim Preserve f(14)
            For i As Integer = 0 To 14
                f(i) = If(f(i), "").Trim
            Next
            Dim a As New AppDB With {.App_id = f(0), .AppID = f(1), .App_name = f(2), .iShowChildData = f(3), .iLngA = f(4), .iLng = f(5),
                .iDefA = f(6), .iDef = f(7), .iDataName = f(8), .iDataID = f(9), .Folder = f(10), .Child = f(11), .Masks = f(12), .Text = f(13), .Mode = f(14)}
            Dim key As String, def As String
            If a.iShowChildData.ToLower = "true" Then
                ' The settings tree keys a data item by its first row (Form14.HeaderTheme.vb TreeView1_AfterCheck).
                If LCase(a.App_id) <> lastApp Or LCase(a.iDataName) <> lastName Then groupKey = a.App_id & a.iDataID
                key = groupKey
                def = a.iDef
            Else
                key = a.App_id
                def = a.iDefA
            End If
            lastApp = LCase(a.App_id) : lastName = LCase(a.iDataName)
            If def = "" Then def = "1"
            a.SelForFind = If(Val(Trim(sGetINI(AppPath(False) & ConfPatch, "DBapp", key, def))) = 0, "0", "1")
            list.Add(a)
        Next
        theAPP = list
    End Sub

    ''' <summary>The image of an icon field (base64 PNG); a blank 20x20 image when it cannot be read.</summary>
    Public Function GetPicDB(ByVal s As String) As Image
        Try
            Using ms As New MemoryStream(Convert.FromBase64String(s.Trim))
                Return New Bitmap(Image.FromStream(ms))
            End Using
        Catch ex As Exception
            Return New Bitmap(20, 20)
        End Try
    End Function
End Module
