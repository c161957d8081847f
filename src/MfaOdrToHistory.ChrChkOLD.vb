' Counts the characters of the shared ExpOdrToHistory.CHRTYPE text into CCHI and CENG by character
' code, treating null as empty.
Partial Module MfaOdrToHistory

    Sub ChrChkOLD()

        ' The counters live on shared state, so they must be reset or they keep the previous
        ' call's totals.
        ExpOdrToHistory.CCHI = 0
        ExpOdrToHistory.CENG = 0

        If Not IsDBNull(ExpOdrToHistory.CHRTYPE) Then

            Dim A As Integer
            For A = 1 To Len(ExpOdrToHistory.CHRTYPE)
                ' A code below 0 or above 128 adds 2 to CCHI; any other code adds 1 to CENG, so
                ' "ab" gives CENG 2.
                If Asc(Mid(ExpOdrToHistory.CHRTYPE, A, 1)) < 0 Or Asc(Mid(ExpOdrToHistory.CHRTYPE, A, 1)) > 128 Then
                    ExpOdrToHistory.CCHI = ExpOdrToHistory.CCHI + 2
                Else
                    ExpOdrToHistory.CENG = ExpOdrToHistory.CENG + 1
                End If
            Next A

        Else
            ' Null becomes empty text, and both counts stay at zero.
            ExpOdrToHistory.CHRTYPE = ""
        End If

    End Sub

End Module
