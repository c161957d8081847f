' Counts the characters of the shared CHRTYPE value by width: a Unicode OtherLetter character
' counts as two bytes and any other character as one. ChrChk totals the two kinds into CCHI and
' CENG. ChrChk4 instead fills up to three lines of 30 bytes, keeping per-line counts in CCHI/CENG,
' CCHI2/CENG2 and CCHI3/CENG3, with running totals in TByte1 to Tbyte3. Both reset their counters
' first and turn a DBNull CHRTYPE into an empty string.
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports ADOX
Imports JRO
Imports ADODB
Imports System.Globalization
Imports System.Math

Partial Module ExpOdrToHistory

    Sub ChrChk()
        Dim CQ As Integer = 0
        CCHI = 0
        CENG = 0
        If Not IsDBNull(CHRTYPE) Then
            For CQ = 1 To Len(CHRTYPE)
                If Char.GetUnicodeCategory(CChar(Mid(CHRTYPE, CQ, 1))) = UnicodeCategory.OtherLetter Then
                    ' CCHI adds 2 per character, so it holds bytes, not characters; for example,
                    ' one OtherLetter character followed by "a" gives CCHI 2 and CENG 1.
                    CCHI = CCHI + 2
                Else : CENG = CENG + 1
                End If
            Next CQ
        Else
            CHRTYPE = ""
        End If

    End Sub

    Sub ChrChk4()
        Dim CQ As Integer = 0
        CCHI = 0
        CENG = 0
        CCHI2 = 0
        CENG2 = 0
        CCHI3 = 0
        CENG3 = 0
        TByte1 = 0
        Tbyte2 = 0
        Tbyte3 = 0
        Tbyte4 = 0

        If Not IsDBNull(CHRTYPE) Then
            For CQ = 1 To Len(CHRTYPE)
                If Char.GetUnicodeCategory(CChar(Mid(CHRTYPE, CQ, 1))) = UnicodeCategory.OtherLetter Then
                    ' A two-byte character goes to the first line whose total is still 28 or less,
                    ' so a line never passes 30; if a line stands at 29, the character moves to
                    ' the next line and that byte stays empty.
                    If TByte1 <= 28 Then
                        CCHI = CCHI + 2
                        TByte1 = TByte1 + 2
                    Else
                        If Tbyte2 <= 28 Then
                            CCHI2 = CCHI2 + 2
                            Tbyte2 = Tbyte2 + 2
                        Else
                            ' A two-byte character that finds all three lines above 28 is not
                            ' counted anywhere.
                            If Tbyte3 <= 28 Then
                                CCHI3 = CCHI3 + 2
                                Tbyte3 = Tbyte3 + 2
                            Else
                            End If
                        End If
                    End If
                Else
                    ' One-byte characters fit while the count is 29 or less and the next line
                    ' is still empty. Characters that fit none of the three lines are not counted.
                    If TByte1 <= 29 AndAlso Tbyte2 = 0 Then
                        CENG = CENG + 1
                        TByte1 = TByte1 + 1
                    Else
                        If Tbyte2 <= 29 AndAlso Tbyte3 = 0 Then
                            CENG2 = CENG2 + 1
                            Tbyte2 = Tbyte2 + 1
                        Else
                            If Tbyte3 <= 29 Then
                                CENG3 = CENG3 + 1
                                Tbyte3 = Tbyte3 + 1
                            Else
                            End If
                        End If
                    End If
                End If
            Next CQ
        Else
            CHRTYPE = ""
        End If

    End Sub
End Module
