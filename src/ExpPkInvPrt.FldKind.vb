' Runs the field-kind step according to MTIT: "1" repeats it once per line up to TtlLin, "2" runs
' it once. A PRTFORM of NCMINV or NCMPI uses FldKind2Ncm; any other form uses FldKind2.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Dim xxi As Double
    Dim MTIT
    Sub FldKind()
        If MTIT = "1" Then
            ' xxi is a class field, so after the loop it holds TtlLin+1, for example 4 when TtlLin
            ' is 3; with a TtlLin of 0 the body never runs.
            For xxi = 1 To TtlLin Step 1 '111118
                If ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NCMPI" Then '161228
                    FldKind2Ncm()
                Else '161228
                    FldKind2()
                End If  '161228
            Next
        End If
        ' Any MTIT value other than "1" or "2" does nothing.
        If MTIT = "2" Then
            If ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NCMPI" Then '161228
                FldKind2Ncm()
            Else '161228
                FldKind2()
            End If  '161228
        End If
    End Sub


End Class
