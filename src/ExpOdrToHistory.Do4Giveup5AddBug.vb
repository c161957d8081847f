' Sets AddValue from C451 and MDCI: C451 is formatted with one decimal beyond the kept precision,
' and AddValue is one unit of that precision when the extra digit is 5 and the last kept digit is
' even, else 0. C451 and MDCI must be set first; C452 to C455 keep the intermediate text.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ADODB
Partial Module ExpOdrToHistory
    Public Sub Do4Giveup5AddBug()

        If MDCI = "4" Then
            ' Example: C451 = 1.23465 formats as "1.23465", so the dot is at 2, the fifth decimal
            ' is 5 and the fourth is 6, giving AddValue = 0.0001.
            C452 = Format(C451, "###0.00000")
            C453 = InStr(C452, ".")
            C454 = Mid(C452, C453 + 5, 1)
            C455 = Mid(C452, C453 + 4, 1)
            ' A fifth decimal other than 5, or an odd fourth decimal, leaves AddValue at 0.
            If C454 = "5" Then
                If C455 = "0" Or C455 = "2" Or C455 = "4" Or C455 = "6" Or C455 = "8" Then
                    AddValue = 0.0001
                Else
                    AddValue = 0
                End If
            Else
                AddValue = 0
            End If
        ElseIf MDCI = "3" Then
            C452 = Format(C451, "####0.0000")
            C453 = InStr(C452, ".")
            C454 = Mid(C452, C453 + 4, 1)
            C455 = Mid(C452, C453 + 3, 1)
            If C454 = "5" Then
                If C455 = "0" Or C455 = "2" Or C455 = "4" Or C455 = "6" Or C455 = "8" Then
                    AddValue = 0.001
                Else
                    AddValue = 0
                End If
            Else
                AddValue = 0
            End If
        ElseIf MDCI = "1" Then
            C452 = Format(C451, "######0.00")
            C453 = InStr(C452, ".")
            C454 = Mid(C452, C453 + 2, 1)
            C455 = Mid(C452, C453 + 1, 1)
            If C454 = "5" Then
                If C455 = "0" Or C455 = "2" Or C455 = "4" Or C455 = "6" Or C455 = "8" Then
                    AddValue = 0.1
                Else
                    AddValue = 0
                End If
            Else
                AddValue = 0
            End If
        Else
            ' Any other MDCI value, including empty, keeps two decimals and tests the third.
            C452 = Format(C451, "#####0.000")
            C453 = InStr(C452, ".")
            C454 = Mid(C452, C453 + 3, 1)
            C455 = Mid(C452, C453 + 2, 1)
            If C454 = "5" Then
                If C455 = "0" Or C455 = "2" Or C455 = "4" Or C455 = "6" Or C455 = "8" Then
                    AddValue = 0.01
                Else
                    AddValue = 0
                End If
            Else
                AddValue = 0
            End If

        End If
    End Sub
End Module
