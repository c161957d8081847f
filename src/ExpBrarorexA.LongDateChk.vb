' Turns a free-text date held in MDATE into a two-digit month in MONTHSTR, a four-digit year in
' YEARSTR and a two-digit day in DATESTR. These are module-level values that LongDateChk sets in
' place rather than returning. When CaseType is "RT", the work is handed to RtDateChk instead.
' Each part comes from an ordered chain of substring tests where the first hit wins. An unmatched
' month falls to MoreDeatilMonthChk, a year outside the listed ones falls to FourDigitYear, and an
' unmatched day becomes "0". MDATE and CaseType must already hold their values when LongDateChk is
' called.
Imports ADODB
Imports System.Data.OleDb
Imports System.Deployment.Application
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Office
Imports Microsoft.VisualBasic.FileIO

Partial Module ExpBrarorexA

    ''' <summary>
    ''' Works out the month, then the year, then the day, and each step is independent, so a part
    ''' that finds no match does not stop the parts after it.
    ''' </summary>
    Sub LongDateChk()
        ' For "RT" cases this routine leaves all parsing to RtDateChk and returns at once.
        If CaseType = "RT" Then RtDateChk() : Exit Sub
        ' Matching ignores case because MDATE is uppercased, and a month name counts anywhere in
        ' the string; the longer spellings in each test are already covered by the three-letter
        ' one. Months are tried from January to December, so the first month in that order whose
        ' abbreviation appears wins, e.g. "12 DEC 2010" gives "12".
        If InStr(1, UCase$(MDATE), "JAN") <> 0 Or InStr(1, UCase$(MDATE), "JANU") <> 0 Or InStr(1, UCase$(MDATE), "JANUA") <> 0 _
        Or InStr(1, UCase$(MDATE), "JANUAR") <> 0 Or InStr(1, UCase$(MDATE), "JANUARY") <> 0 Then
            MONTHSTR = "01"
        ElseIf InStr(1, UCase$(MDATE), "FEB") <> 0 Or InStr(1, UCase$(MDATE), "FEBR") <> 0 Or InStr(1, UCase$(MDATE), "FEBRU") <> 0 _
        Or InStr(1, UCase$(MDATE), "FEBRUA") <> 0 Or InStr(1, UCase$(MDATE), "FEBRUAR") <> 0 Or InStr(1, UCase$(MDATE), "FEBRUARY") <> 0 Then
            MONTHSTR = "02"
        ElseIf InStr(1, UCase$(MDATE), "MAR") <> 0 Or InStr(1, UCase$(MDATE), "MARC") <> 0 Or InStr(1, UCase$(MDATE), "MARCH") Then
            MONTHSTR = "03"
        ElseIf InStr(1, UCase$(MDATE), "APR") <> 0 Or InStr(1, UCase$(MDATE), "APRI") <> 0 Or InStr(1, UCase$(MDATE), "APRIL") <> 0 Then
            MONTHSTR = "04"
        ElseIf InStr(1, UCase$(MDATE), "MAY") <> 0 Then
            MONTHSTR = "05"
        ElseIf InStr(1, UCase$(MDATE), "JUN") <> 0 Or InStr(1, UCase$(MDATE), "JUNE") <> 0 Then
            MONTHSTR = "06"
        ElseIf InStr(1, UCase$(MDATE), "JUL") <> 0 Or InStr(1, UCase$(MDATE), "JULY") <> 0 Then
            MONTHSTR = "07"
        ElseIf InStr(1, UCase$(MDATE), "AUG") <> 0 Or InStr(1, UCase$(MDATE), "AUGU") <> 0 Or InStr(1, UCase$(MDATE), "AUGUS") <> 0 _
        Or InStr(1, UCase$(MDATE), "AUGUST") <> 0 Then
            MONTHSTR = "08"
        ElseIf InStr(1, UCase$(MDATE), "SEP") <> 0 Or InStr(1, UCase$(MDATE), "SEPT") <> 0 Or InStr(1, UCase$(MDATE), "SEPTE") <> 0 _
        Or InStr(1, UCase$(MDATE), "SEPTEM") <> 0 Or InStr(1, UCase$(MDATE), "SEPTEMB") <> 0 Or InStr(1, UCase$(MDATE), "SEPTEMBE") <> 0 _
        Or InStr(1, UCase$(MDATE), "SEPTEMBER") <> 0 Then
            MONTHSTR = "09"
        ElseIf InStr(1, UCase$(MDATE), "OCT") <> 0 Or InStr(1, UCase$(MDATE), "OCTO") <> 0 Or InStr(1, UCase$(MDATE), "OCTOB") <> 0 _
        Or InStr(1, UCase$(MDATE), "OCTOBE") <> 0 Or InStr(1, UCase$(MDATE), "OCTOBER") <> 0 Then
            MONTHSTR = "10"
        ElseIf InStr(1, UCase$(MDATE), "NOV") <> 0 Or InStr(1, UCase$(MDATE), "NOVE") <> 0 Or InStr(1, UCase$(MDATE), "NOVEM") <> 0 _
        Or InStr(1, UCase$(MDATE), "NOVEMB") <> 0 Or InStr(1, UCase$(MDATE), "NOVEMBE") <> 0 Or InStr(1, UCase$(MDATE), "NOVEMBER") <> 0 Then
            MONTHSTR = "11"
        ElseIf InStr(1, UCase$(MDATE), "DEC") <> 0 Or InStr(1, UCase$(MDATE), "DECE") <> 0 Or InStr(1, UCase$(MDATE), "DECEM") <> 0 _
        Or InStr(1, UCase$(MDATE), "DECEMB") <> 0 Or InStr(1, UCase$(MDATE), "DECEMBE") <> 0 Or InStr(1, UCase$(MDATE), "DECEMBER") <> 0 Then
            MONTHSTR = "12"
        Else
            ' Reached only when no month abbreviation appears anywhere in MDATE, and LongDateChk
            ' itself assigns no MONTHSTR on this path.
            MoreDeatilMonthChk()
        End If

        ' A nonzero InStr position acts as True here. Years are tried from 2012 downward, so "JAN
        ' 2008 - JAN 2012" gives "2012". The match need not stand alone either, so "20123" also
        ' yields "2012".
        If InStr(1, MDATE, "2012") Then
            YEARSTR = "2012"
        ElseIf InStr(1, MDATE, "2011") Then
            YEARSTR = "2011"
        ElseIf InStr(1, MDATE, "2010") Then
            YEARSTR = "2010"
        ElseIf InStr(1, MDATE, "2009") Then
            YEARSTR = "2009"
        ElseIf InStr(1, MDATE, "2008") Then
            YEARSTR = "2008"
        ElseIf InStr(1, MDATE, "2007") Then
            YEARSTR = "2007"
        ElseIf InStr(1, MDATE, "2006") Then
            YEARSTR = "2006"
        ElseIf InStr(1, MDATE, "2005") Then
            YEARSTR = "2005"
        ElseIf InStr(1, MDATE, "2004") Then
            YEARSTR = "2004"
        ElseIf InStr(1, MDATE, "2003") Then
            YEARSTR = "2003"
        Else
            ' Any year outside 2003 to 2012 is taken from the first standalone four-digit number,
            ' and no year at all ends up as "0" rather than a four-digit value.
            YEARSTR = FourDigitYear(MDATE)
        End If

        ' Reached only after the month and year are set, and when CaseType equals "RT" at this
        ' point, DATESTR keeps whatever value it held before the call.
        If CaseType = "RT" Then Exit Sub
        ' Days 01 to 12 are found in three forms: " 0n" searched from position 7 onward, ".0n"
        ' anywhere, or " n," anywhere. For example, "JANUARY 5, 2010" has no " 05" or ".05" but
        ' matches " 5,", giving "05". When MDATE is shorter than 7 characters, the position-7
        ' search returns 0 and only the other forms can match.
        If InStr(7, MDATE, " 01") <> 0 Or InStr(1, MDATE, ".01") <> 0 Or InStr(1, MDATE, ".01.") <> 0 Or InStr(1, MDATE, " 1,") <> 0 Then
            DATESTR = "01"
        ElseIf InStr(7, MDATE, " 02") <> 0 Or InStr(1, MDATE, ".02") <> 0 Or InStr(1, MDATE, ".02.") <> 0 Or InStr(1, MDATE, " 2,") <> 0 Then
            DATESTR = "02"
        ElseIf InStr(7, MDATE, " 03") <> 0 Or InStr(1, MDATE, ".03") <> 0 Or InStr(1, MDATE, ".03.") <> 0 Or InStr(1, MDATE, " 3,") <> 0 Then
            DATESTR = "03"
        ElseIf InStr(7, MDATE, " 04") <> 0 Or InStr(1, MDATE, ".04") <> 0 Or InStr(1, MDATE, ".04.") <> 0 Or InStr(1, MDATE, " 4,") <> 0 Then
            DATESTR = "04"
        ElseIf InStr(7, MDATE, " 05") <> 0 Or InStr(1, MDATE, ".05") <> 0 Or InStr(1, MDATE, ".05.") <> 0 Or InStr(1, MDATE, " 5,") <> 0 Then
            DATESTR = "05"
        ElseIf InStr(7, MDATE, " 06") <> 0 Or InStr(1, MDATE, ".06") <> 0 Or InStr(1, MDATE, ".06.") <> 0 Or InStr(1, MDATE, " 6,") <> 0 Then
            DATESTR = "06"
        ElseIf InStr(7, MDATE, " 07") <> 0 Or InStr(1, MDATE, ".07") <> 0 Or InStr(1, MDATE, ".07.") <> 0 Or InStr(1, MDATE, " 7,") <> 0 Then
            DATESTR = "07"
        ElseIf InStr(7, MDATE, " 08") <> 0 Or InStr(1, MDATE, ".08") <> 0 Or InStr(1, MDATE, ".08.") <> 0 Or InStr(1, MDATE, " 8,") <> 0 Then
            DATESTR = "08"
        ElseIf InStr(7, MDATE, " 09") <> 0 Or InStr(1, MDATE, ".09") <> 0 Or InStr(1, MDATE, ".09.") <> 0 Or InStr(1, MDATE, " 9,") <> 0 Then
            DATESTR = "09"
        ElseIf InStr(7, MDATE, " 10") <> 0 Or InStr(1, MDATE, ".10") <> 0 Or InStr(1, MDATE, ".10.") <> 0 Or InStr(1, MDATE, "10,") <> 0 Then
            DATESTR = "10"
        ElseIf InStr(7, MDATE, " 11") <> 0 Or InStr(1, MDATE, ".11") <> 0 Or InStr(1, MDATE, ".11.") <> 0 Or InStr(1, MDATE, " 11,") <> 0 Then
            DATESTR = "11"
        ElseIf InStr(7, MDATE, " 12") <> 0 Or InStr(1, MDATE, ".12") <> 0 Or InStr(1, MDATE, ".12.") <> 0 Or InStr(1, MDATE, " 12,") <> 0 Then
            DATESTR = "12"
        ElseIf InStr(1, MDATE, " 13") <> 0 Or InStr(1, MDATE, ".13") <> 0 Or InStr(1, MDATE, " 13,") <> 0 Then
            DATESTR = "13"
        ElseIf InStr(1, MDATE, " 14") <> 0 Or InStr(1, MDATE, ".14") <> 0 Or InStr(1, MDATE, " 14,") <> 0 Then
            DATESTR = "14"
        ElseIf InStr(1, MDATE, " 15") <> 0 Or InStr(1, MDATE, ".15") <> 0 Or InStr(1, MDATE, " 15,") <> 0 Then
            DATESTR = "15"
        ElseIf InStr(1, MDATE, " 16") <> 0 Or InStr(1, MDATE, ".16") <> 0 Or InStr(1, MDATE, " 16,") <> 0 Then
            DATESTR = "16"
        ElseIf InStr(1, MDATE, " 17") <> 0 Or InStr(1, MDATE, ".17") <> 0 Or InStr(1, MDATE, " 17,") <> 0 Then
            DATESTR = "17"
        ElseIf InStr(1, MDATE, " 18") <> 0 Or InStr(1, MDATE, ".18") <> 0 Or InStr(1, MDATE, " 18,") <> 0 Then
            DATESTR = "18"
        ElseIf InStr(1, MDATE, " 19") <> 0 Or InStr(1, MDATE, ".19") <> 0 Or InStr(1, MDATE, " 19,") <> 0 Then
            DATESTR = "19"
        ElseIf ((MDATE & " ") Like "* 20[!0-9]*") Or InStr(1, MDATE, ".20") <> 0 Or InStr(1, MDATE, " 20,") <> 0 Then
            DATESTR = "20"
        ElseIf InStr(1, MDATE, " 21") <> 0 Or InStr(1, MDATE, ".21") <> 0 Or InStr(1, MDATE, " 21,") <> 0 Then
            DATESTR = "21"
        ElseIf InStr(1, MDATE, " 22") <> 0 Or InStr(1, MDATE, ".22") <> 0 Or InStr(1, MDATE, " 22,") <> 0 Then
            DATESTR = "22"
        ElseIf InStr(1, MDATE, " 23") <> 0 Or InStr(1, MDATE, ".23") <> 0 Or InStr(1, MDATE, " 23,") <> 0 Then
            DATESTR = "23"
        ElseIf InStr(1, MDATE, " 24") <> 0 Or InStr(1, MDATE, ".24") <> 0 Or InStr(1, MDATE, " 24,") <> 0 Then
            DATESTR = "24"
        ElseIf InStr(1, MDATE, " 25") <> 0 Or InStr(1, MDATE, ".25") <> 0 Or InStr(1, MDATE, " 25,") <> 0 Then
            DATESTR = "25"
        ElseIf InStr(1, MDATE, " 26") <> 0 Or InStr(1, MDATE, ".26") <> 0 Or InStr(1, MDATE, " 26,") <> 0 Then
            DATESTR = "26"
        ElseIf InStr(1, MDATE, " 27") <> 0 Or InStr(1, MDATE, ".27") <> 0 Or InStr(1, MDATE, " 27,") <> 0 Then
            DATESTR = "27"
        ElseIf InStr(1, MDATE, " 28") <> 0 Or InStr(1, MDATE, ".28") <> 0 Or InStr(1, MDATE, " 28,") <> 0 Then
            DATESTR = "28"
        ElseIf InStr(1, MDATE, " 29") <> 0 Or InStr(1, MDATE, ".29") <> 0 Or InStr(1, MDATE, " 29,") <> 0 Then
            DATESTR = "29"
        ElseIf InStr(1, MDATE, " 30") <> 0 Or InStr(1, MDATE, ".30") <> 0 Or InStr(1, MDATE, " 30,") <> 0 Then
            DATESTR = "30"
        ElseIf InStr(1, MDATE, " 31") <> 0 Or InStr(1, MDATE, ".31") <> 0 Or InStr(1, MDATE, " 31,") <> 0 Then
            DATESTR = "31"
        Else
            ' No day form matched, and "0" marks the missing day, the same marker FourDigitYear
            ' returns for a missing year.
            DATESTR = "0"
        End If
    End Sub

    ''' <summary>
    ''' Scans s for the first run of exactly four digits bounded by non-digits. Padding with a space
    ''' on each side lets a number at the very start or end of s be bounded too.
    ''' </summary>
    Private Function FourDigitYear(ByVal s As String) As String
        Dim padded As String = " " & s & " "
        ' A six-character window starting at i must fit inside padded, so i stops at Len(padded) -
        ' 5. For an empty s, padded is two spaces and the loop does not run.
        For i As Integer = 1 To Len(padded) - 5
            ' Here # matches one digit and [!0-9] one non-digit. In " FY 1999-2000 " the first
            ' window that fits is " 1999-", so "1999" is returned, while a five-digit run like
            ' 20123 never matches.
            If Mid$(padded, i, 6) Like "[!0-9]####[!0-9]" Then Return Mid$(padded, i + 1, 4)
        Next
        Return "0"
    End Function
End Module
