' Reduces a raw command line, such as one read from the registry, to the executable or library
' path it names, lower-cased and stripped of arguments, quotes and switches. CorectStr cuts the
' text step by step, first at illegal path characters, then just after recognised file extensions,
' then at argument markers after the file name. It returns one of two sentinel strings when it
' cannot isolate a single path. CheckWithExtension works on a name with no extension: it appends
' each suffix from the shared AllEx array to CorectStr's result and asks InitFileEX2 about each
' candidate.
Imports Microsoft.Win32

Partial Module Module1
''' <summary>
''' Shared suffix table read by CheckWithExtension, which tries AllEx(0) first and then indices 1
''' through UBound(AllEx) in order; it must be filled before that method runs.
''' </summary>
Public AllEx() As String
    Public Function CorectStr(ByVal str As String) As String
        ' With On Error Resume Next, a failing string call such as Left with a negative length is
        ' skipped and z keeps its previous value, so each cut below is best effort.
        On Error Resume Next
        Dim d As Integer
        Dim iii As Integer
        ' Work is done on a trimmed, lower-cased copy, so results built from z are lower case,
        ' while the early returns and the fallback near the end return text in the caller's
        ' casing.
        Dim z As String = Trim(str).ToLower()
        If z = "" Then
            CorectStr = str
            Exit Function
        End If
        ' Text containing "http:\\" is passed back unchanged and gets none of the path cleanup.
        If InStr(LCase(z), "http:\\") > 0 Then
            CorectStr = str
            Exit Function
        End If

        d = 0

        ' InStr gives the 1-based position of the colon in ":\"; Right then keeps everything from
        ' the drive letter on, e.g. `"c:\a.exe"` (length 10, colon at 3) becomes `c:\a.exe"`
        ' through Right(z, 9).
        d = InStr(z, ":\", CompareMethod.Binary)
        If d > 0 Then
            z = Right(z, Len(z) - d + 2)
            d = 0
            ' The search starts at index 2 to skip the drive just kept, so a second ":\" means two
            ' paths are present and the sentinel "vErrorV32_64TwoPathFound" is returned.
            d = z.IndexOf(":\", 2)
            If d > 0 Then
                CorectStr = "vErrorV32_64TwoPathFound"
                Exit Function
            End If

        End If

        ' A single trailing semicolon is dropped before the cuts below.
        If Mid(z, Len(z), 1) = ";" Then
            z = Left(z, Len(z) - 1)
        End If

        d = 0
        ' Each block in this run cuts z just before the first occurrence of its marker (" \", "\
        ' ", "/", "*", "?", "<", ">", "|"), since these cannot belong to the file path itself.
        d = InStr(z, " \", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If

        d = 0
        d = InStr(z, "\ ", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If

        d = 0
        d = InStr(z, "/", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If

        d = 0
        d = InStr(z, "*", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If


        d = 0
        d = InStr(z, "?", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If

        d = 0
        d = InStr(z, "<", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If

        d = 0
        d = InStr(z, ">", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If

        d = 0
        d = InStr(z, "|", CompareMethod.Binary)
        If d > 0 Then
            z = Left(z, d - 1)
        End If


        d = 0
        ' Searching from index 2 skips the drive colon at index 1, so a later colon ends the path:
        ' "c:\a.exe:x" has its colon at index 8 and Left(z, 8) gives "c:\a.exe".
        If Len(z) > 1 Then
            d = z.IndexOf(":", 2)
            If d > 0 Then
                z = Left(z, d)
            End If
        End If

        d = 0
        If Len(z) > 1 Then
            ' Cuts before a closing quote found from index 2 on, turning `c:\a.exe"` into
            ' "c:\a.exe"; a quote at index 0 or 1 is not found by this search.
            d = z.IndexOf(Chr(34), 2)
            If d > 0 Then
                z = Left(z, d)
            End If
        End If

        ' Each extension check from here on keeps the text up to the end of the extension: InStr
        ' returns the position of the dot, and Left(z, pos + 3) keeps the dot and three letters,
        ' e.g. "c:\w\x.dll,#1" has ".dll," at 7, so Left(z, 10) is "c:\w\x.dll". The checks run in
        ' sequence on the already shortened z.
        If InStr(z, ".dll,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll,", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".dll;", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll;", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".dll ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".dll -", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll -", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".dll \", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll \", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".dll\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll\", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".dll:", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dll:", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".exe,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe,", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe -", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe -", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe ^", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe ^", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe;", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe;", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe|", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe|", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe-", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe-", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe:", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe:", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe\", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe \", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe \", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".exe" & Chr(34), CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".exe" & Chr(34), CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".inf,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".inf,", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".inf;", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".inf;", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".inf ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".inf ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".inf|", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".inf|", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".inf\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".inf\", CompareMethod.Binary) + 3)
        End If
        If InStr(z, ".inf" & Chr(34), CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".inf" & Chr(34), CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".sys ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".sys ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".sys\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".sys\", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".cpl ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".cpl ", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".cpl,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".cpl,", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ocx ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ocx ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ocx\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ocx\", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ocx,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ocx,", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".com ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".com ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".bat ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".bat ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ico,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ico,", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ico\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ico\", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ini ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ini ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".dat ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".dat ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ico ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ico ", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".vxd ", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".vxd ", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".vxd\", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".vxd\", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".vxd,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".vxd,", CompareMethod.Binary) + 3)
        End If

        ' Only the ".its" part is kept here; for ".ie5\cache" below, only ".ie5" is kept.
        If InStr(z, ".its!attributes", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".its!attributes", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".ie5\cache", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ie5\cache", CompareMethod.Binary) + 3)
        End If


        If InStr(z, ".ico;", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".ico;", CompareMethod.Binary) + 3)
        End If

        If InStr(z, ".cur,", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".cur,", CompareMethod.Binary) + 3)
        End If

        ' ".msc" needs no following character, so text right after ".msc" is always removed.
        If InStr(z, ".msc", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, ".msc", CompareMethod.Binary) + 3)
        End If

        If InStr(z, "\*", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, "\*", CompareMethod.Binary))
        End If

        If InStr(z, "\?", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, "\?", CompareMethod.Binary))
        End If

        If InStr(z, "\/", CompareMethod.Binary) > 0 Then
            z = Left(z, InStr(z, "\/", CompareMethod.Binary))
        End If

        d = 0
        ' InStrRev yields the 1-based position of the last backslash, which as a 0-based IndexOf
        ' start points just past it, so the dot search looks only at the last path segment (or the
        ' whole string when there is no backslash).
        d = InStrRev(z, "\", -1, CompareMethod.Binary)

        ' d becomes the 0-based index of the first dot in the file name, or -1; a dot at index 0
        ' also counts as no extension and takes the Else branch.
        d = z.IndexOf(".", d)
        If d > 0 Then
            iii = 0
            ' The path has an extension, so text from the first argument-like marker after the dot
            ' on (" -", " ?", " [", " {", ", ", ",-") is dropped.
            iii = z.IndexOf(" -", d)
            If iii > 0 Then
                z = Left(z, iii)
            End If

            iii = 0
            iii = z.IndexOf(" ?", d)
            If iii > 0 Then
                z = Left(z, iii)
            End If

            iii = 0
            iii = z.IndexOf(" [", d)
            If iii > 0 Then
                z = Left(z, iii)
            End If

            iii = 0
            iii = z.IndexOf(" {", d)
            If iii > 0 Then
                z = Left(z, iii)
            End If


            iii = 0
            iii = z.IndexOf(", ", d)
            If iii > 0 Then
                z = Left(z, iii)
            End If

            iii = 0
            iii = z.IndexOf(",-", d)
            If iii > 0 Then
                z = Left(z, iii)
            End If

            iii = 0
            ' A second dot after the first is allowed only without a space after the first dot;
            ' "a.b.c d" is refused with the sentinel, while a name with a single dot is cut at its
            ' first comma instead.
            iii = z.IndexOf(".", d + 1)
            If iii > 0 Then

                If z.IndexOf(" ", d + 1) > 0 Then
                    CorectStr = "vErrorV32_64Not100%Garanted"
                    Exit Function
                End If
            Else

                iii = 0
                iii = z.IndexOf(",", d)
                If iii > 0 Then
                    z = Left(z, iii)
                End If
            End If

            iii = 0
            ' Any of [ { - % ^ $ ~ ` ' still present after the dot means the remaining text cannot
            ' be trusted to be a bare path, so the "vErrorV32_64Not100%Garanted" sentinel is
            ' returned.
            iii = z.IndexOf("[", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("{", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("-", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("%", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("^", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If


            iii = 0
            iii = z.IndexOf("$", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("~", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("`", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("'", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

        Else

            ' No extension in the last segment; d is recomputed because the IndexOf above left it
            ' at -1.
            d = InStrRev(z, "\", -1, CompareMethod.Binary)

            iii = 0
            ' When a comma follows the name and z holds a drive path, the text before the comma
            ' (Mid(z, 1, iii) with the 0-based comma index) is passed to InitFileEX2 and then to
            ' CheckWithExtForCorSTR; a True from either returns the sentinel and z is left uncut.
            iii = z.IndexOf(",", d)
            If iii > 0 Then
                If InStr(z, ":\", CompareMethod.Binary) > 0 Then
                    If InitFileEX2(Mid(z, 1, iii)) Then
                        CorectStr = "vErrorV32_64Not100%Garanted"
                        Exit Function
                    Else
                        If CheckWithExtForCorSTR(Mid(z, 1, iii)) Then
                            CorectStr = "vErrorV32_64Not100%Garanted"
                            Exit Function
                        End If

                    End If
                End If

            End If

            iii = 0
            ' Same test as for the comma, using the text before the first space after the last
            ' backslash.
            iii = z.IndexOf(" ", d)
            If iii > 0 Then
                If InStr(z, ":\", CompareMethod.Binary) > 0 Then
                    If InitFileEX2(Mid(z, 1, iii)) Then
                        CorectStr = "vErrorV32_64Not100%Garanted"
                        Exit Function
                    Else
                        If CheckWithExtForCorSTR(Mid(z, 1, iii)) Then
                            CorectStr = "vErrorV32_64Not100%Garanted"
                            Exit Function
                        End If

                    End If
                End If

            End If

            iii = 0
            ' For " -", InitFileEX2 gets the whole of z; when it does not return True, z is cut
            ' before the switch.
            iii = z.IndexOf(" -", d)
            If iii > 0 Then
                If InStr(z, ":\", CompareMethod.Binary) > 0 Then
                    If InitFileEX2(z) Then
                        CorectStr = "vErrorV32_64Not100%Garanted"
                        Exit Function
                    End If
                End If
                z = Left(z, iii)
            End If

            iii = 0
            ' The same rejected characters as in the extension branch, searched from the last
            ' backslash's 1-based position.
            iii = z.IndexOf("[", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("{", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If


            iii = 0
            iii = z.IndexOf("-", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("%", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("^", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If


            iii = 0
            iii = z.IndexOf("$", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("~", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("`", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

            iii = 0
            iii = z.IndexOf("'", d)
            If iii > 0 Then
                CorectStr = "vErrorV32_64Not100%Garanted"
                Exit Function
            End If

        End If

        ' Fallback: if the input has more than one extra character past z's length, and from
        ' position Len(z) on it contains a dot, backslash or space but none of : * / ? < > |, the
        ' longer original text may be the real path.
        d = Len(z)
        If d > 0 Then
            If Len(str) > (d + 1) Then
                ' InStr results are combined with bitwise Or; since positions are never negative,
                ' the result is non-zero exactly when at least one search found a match, and If
                ' treats non-zero as True.
                If (InStr(d, str, ".", CompareMethod.Binary) Or InStr(d, str, "\", CompareMethod.Binary) Or InStr(d, str, " ", CompareMethod.Binary)) Then

                    If (InStr(d, str, ":", CompareMethod.Binary) Or InStr(d, str, "*", CompareMethod.Binary) Or InStr(d, str, "/", CompareMethod.Binary) Or InStr(d, str, "?", CompareMethod.Binary) Or InStr(d, str, "<", CompareMethod.Binary) Or InStr(d, str, ">", CompareMethod.Binary) Or InStr(d, str, "|", CompareMethod.Binary)) Then
                    Else
                        If InStr(1, str, ":\", CompareMethod.Binary) > 0 Then
                            iii = InStr(1, str, ":\", CompareMethod.Binary)

                            ' iii is the colon position, so iii > 2 means text precedes the drive
                            ' letter; Right(str, Len - iii + 2) keeps from the drive letter on.
                            If iii > 2 Then
                                str = Right(str, Len(str) - iii + 2)

                            End If
                        End If

                        ' If initfile returns True for the trimmed text passed through DelChr34,
                        ' that text is returned in its original casing instead of the lower-cased
                        ' z.
                        If initfile(DelChr34(Trim(str))) Then
                            CorectStr = DelChr34(Trim(str))
                            Exit Function
                        End If

                    End If
                End If
            End If
        End If

        ' Default result: the cut-down, lower-cased z, trimmed again because the cuts can leave
        ' trailing spaces.
        CorectStr = Trim(z)
        Exit Function

    End Function
    ''' <summary>
    ''' Returns True when some suffix from AllEx, appended to CorectStr's result, gives a name for
    ''' which InitFileEX2 returns True; False when none does or when the input already has an
    ''' extension.
    ''' </summary>
    Function CheckWithExtension(ByVal str As String) As Boolean
        On Error Resume Next
        Dim d As Integer
        Dim iii As Integer = 0
        CheckWithExtension = False
        d = 0
        ' As in CorectStr, the 1-based backslash position is used as the 0-based start, so only
        ' the last segment is searched for a dot.
        d = InStrRev(str, "\", -1, CompareMethod.Binary)

        iii = str.IndexOf(".", d)
        ' A dot after index 0 in the last segment means an extension is already there, so no
        ' suffix is tried and False is returned.
        If iii > 0 Then
            Exit Function
        End If
        ' d is reset to 0 so that AllEx(0) is tried before the loop, which starts at 1.
        d = 0

        If CheckWithExtension = False Then


            ' CorectStr rebuilds the base name for every candidate; if it returns a sentinel
            ' string, the suffix is appended to that sentinel.
            If InitFileEX2(CorectStr(str) & AllEx(d)) Then
                CheckWithExtension = True
                Exit Function

            End If
        End If

        If CheckWithExtension = False Then
            ' The loop covers indices 1 to UBound(AllEx) and stops at the first suffix that gives
            ' True.
            Dim i As Integer = UBound(AllEx)
            For d = 1 To i


                If InitFileEX2(CorectStr(str) & AllEx(d)) Then
                    CheckWithExtension = True
                    Exit For

                End If
            Next

        End If

    End Function

End Module
