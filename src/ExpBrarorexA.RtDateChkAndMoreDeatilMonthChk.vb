' Splits the date text in ExpTableStru.MDATE into the shared YEARSTR, MONTHSTR and DATESTR
' strings, picking a layout from the trimmed length and from which separator appears. RtDateChk
' does the full split, but only when CaseType is "RT", and leaves "0" in any part it cannot place.
' MoreDeatilMonthChk looks only at characters 6 to 7 and writes MONTHSTR alone, with no CaseType
' check. Both methods pass results only through these module-level fields, so whichever runs last
' decides MONTHSTR.
Partial Module ExpBrarorexA

    Public Sub RtDateChk()

        ' For any other CaseType nothing is written, so the three fields keep whatever values they
        ' held before the call.
        If CaseType = "RT" Then
            ' Resetting to "0" first means every unrecognised layout ends with "0" in each part
            ' that the branches below do not set.
            YEARSTR = "0"
            MONTHSTR = "0"
            DATESTR = "0"
            ' Length is measured after Trim, but positions are read from the untrimmed value.
            ' Eleven characters are split at the same fixed positions as ten, so the last
            ' character is ignored.
            If Len(Trim(ExpTableStru.MDATE)) = 11 Then
                YEARSTR = Mid(ExpTableStru.MDATE, 1, 4)
                MONTHSTR = Mid(ExpTableStru.MDATE, 6, 2)
                ' The day is read at positions 9 to 10 of MDATE.
                DATESTR = Mid(ExpTableStru.MDATE, 9, 2)
            Else
                If Len(Trim(ExpTableStru.MDATE)) = 10 Then
                    YEARSTR = Mid(ExpTableStru.MDATE, 1, 4)
                    MONTHSTR = Mid(ExpTableStru.MDATE, 6, 2)
                    DATESTR = Mid(ExpTableStru.MDATE, 9, 2)
                Else
                    If Len(Trim(ExpTableStru.MDATE)) = 9 Then
                        YEARSTR = Mid(ExpTableStru.MDATE, 1, 4)
                        ' Nine characters, e.g. "2010/12/5" gives month "12", day "05", and
                        ' "2010/1/15" gives month "01", day "15". With dots, a three-digit Taiwan
                        ' calendar year plus 1911 is read, e.g. "100.01.15" gives 2011, "01", "15".
                        ' Otherwise only the year is set.
                        If InStr(1, ExpTableStru.MDATE, "/") <> 0 Or InStr(1, ExpTableStru.MDATE, "\") <> 0 Then
                            If Mid(ExpTableStru.MDATE, 8, 1) = "/" Or Mid(ExpTableStru.MDATE, 8, 1) = "\" Then
                                MONTHSTR = Mid(ExpTableStru.MDATE, 6, 2)
                                DATESTR = "0" & Mid(ExpTableStru.MDATE, 9, 1)
                            Else
                                MONTHSTR = "0" & Mid(ExpTableStru.MDATE, 6, 1)
                                DATESTR = Mid(ExpTableStru.MDATE, 8, 2)
                            End If
                        ElseIf InStr(1, ExpTableStru.MDATE, ".") <> 0 Then
                            ' Mid returns text, which is converted to a number for the addition; a
                            ' non-numeric prefix makes this line fail at run time instead of
                            ' leaving "0".
                            YEARSTR = Format(Mid(ExpTableStru.MDATE, 1, 3) + 1911, "0000")
                            MONTHSTR = Mid(ExpTableStru.MDATE, 5, 2)
                            DATESTR = Mid(ExpTableStru.MDATE, 8, 2)
                        End If
                    Else
                        ' Any trimmed length other than 8 to 11 falls through every test, leaving
                        ' all three fields at "0".
                        If Len(Trim(ExpTableStru.MDATE)) = 8 Then
                            If InStr(1, ExpTableStru.MDATE, "/") <> 0 Or InStr(1, ExpTableStru.MDATE, "\") <> 0 Then
                                YEARSTR = Mid(ExpTableStru.MDATE, 1, 4)
                                ' Only a slash at position 5 is handled, giving single-digit month
                                ' and day, e.g. "2010/1/5" gives "01", "05"; a backslash there
                                ' leaves both at "0" while the year is still set.
                                If Mid(ExpTableStru.MDATE, 5, 1) = "/" Then
                                    MONTHSTR = "0" & Mid(ExpTableStru.MDATE, 6, 1)
                                    DATESTR = "0" & Mid(ExpTableStru.MDATE, 8, 1)
                                Else
                                    MONTHSTR = "0"
                                    DATESTR = "0"
                                End If
                            Else
                                If InStr(1, ExpTableStru.MDATE, ".") <> 0 Then
                                    ' Two-digit Taiwan calendar year, e.g. "99.01.15" gives 2010,
                                    ' "01", "15".
                                    YEARSTR = Format(Mid(ExpTableStru.MDATE, 1, 2) + 1911, "0000")
                                    MONTHSTR = Mid(ExpTableStru.MDATE, 4, 2)
                                    DATESTR = Mid(ExpTableStru.MDATE, 7, 2)
                                Else
                                    ' No separator is read as compact yyyymmdd, e.g. "20101215"
                                    ' gives "2010", "12", "15".
                                    YEARSTR = Mid(ExpTableStru.MDATE, 1, 4)
                                    MONTHSTR = Mid(ExpTableStru.MDATE, 5, 2)
                                    DATESTR = Mid(ExpTableStru.MDATE, 7, 2)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Characters 6 to 7 are accepted only when, after trimming, they are exactly "01" to "12". So
    ''' "2010/1/15" yields "1/" and "20101215" yields "21", and both set "0". Called after
    ''' RtDateChk, this replaces the padded month RtDateChk built for such dates.
    ''' </summary>
    Public Sub MoreDeatilMonthChk()
        If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "01" Then
            MONTHSTR = "01"
        Else
            If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "02" Then
                MONTHSTR = "02"
            Else
                If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "03" Then
                    MONTHSTR = "03"
                Else
                    If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "04" Then
                        MONTHSTR = "04"
                    Else
                        If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "05" Then
                            MONTHSTR = "05"
                        Else
                            If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "06" Then
                                MONTHSTR = "06"
                            Else
                                If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "07" Then
                                    MONTHSTR = "07"
                                Else
                                    If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "08" Then
                                        MONTHSTR = "08"
                                    Else
                                        If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "09" Then
                                            MONTHSTR = "09"
                                        Else
                                            If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "10" Then
                                                MONTHSTR = "10"
                                            Else
                                                If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "11" Then
                                                    MONTHSTR = "11"
                                                Else
                                                    If Trim(Mid(ExpTableStru.MDATE, 6, 2)) = "12" Then
                                                        MONTHSTR = "12"
                                                    Else
                                                        ' YEARSTR and DATESTR are never touched here, so
                                                        ' they keep their earlier values even when the month
                                                        ' is rejected.
                                                        MONTHSTR = "0"
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Module
