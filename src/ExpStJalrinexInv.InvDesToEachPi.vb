' Copies one set of ten description columns, either DESP or DES, into either the DESE or DESC
' columns, with the pair chosen by PCHK. When ExpTableStru.PIQT is "DOCA", each row of Rs1 is
' rewritten in place. Otherwise each Rs1 row is copied to the Rs11 record whose ITMREC key equals
' the row's SRCN, and OpenInvEachPi opens Rs11 afresh for every run of rows sharing a PINO. Rs11,
' Conn11 and the RsOp11 flag are shared with OpenInvEachPi, where "Y" means Rs11 is open, and this
' method closes them on each PINO change and at the end.
Imports ADODB

Partial Public Class ExpStJalrinexInv
    Inherits Form

    ''' <summary>
    ''' Picks the copy: "8" is DESP to DESE, "9" is DESP to DESC, "12" is DES to DESC and "13" is
    ''' DES to DESE. Any other value copies nothing.
    ''' </summary>
    Dim PCHK As String

    Public Sub InvDesToEachPi()
        ' In this branch source and target columns are in the same Rs1 row, so no second recordset
        ' is opened.
        If ExpTableStru.PIQT = "DOCA" Then
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' The four checks are separate Ifs rather than ElseIf, but PCHK holds one value,
                ' so at most one block fires per row.
                If PCHK = "8" Then
                    Rs1.Fields("DESE1").Value = Rs1.Fields("DESP1").Value
                    Rs1.Fields("DESE2").Value = Rs1.Fields("DESP2").Value
                    Rs1.Fields("DESE3").Value = Rs1.Fields("DESP3").Value
                    Rs1.Fields("DESE4").Value = Rs1.Fields("DESP4").Value
                    Rs1.Fields("DESE5").Value = Rs1.Fields("DESP5").Value
                    Rs1.Fields("DESE6").Value = Rs1.Fields("DESP6").Value
                    Rs1.Fields("DESE7").Value = Rs1.Fields("DESP7").Value
                    Rs1.Fields("DESE8").Value = Rs1.Fields("DESP8").Value
                    Rs1.Fields("DESE9").Value = Rs1.Fields("DESP9").Value
                    Rs1.Fields("DESE10").Value = Rs1.Fields("DESP10").Value
                End If
                If PCHK = "9" Then
                    Rs1.Fields("DESC1").Value = Rs1.Fields("DESP1").Value
                    Rs1.Fields("DESC2").Value = Rs1.Fields("DESP2").Value
                    Rs1.Fields("DESC3").Value = Rs1.Fields("DESP3").Value
                    Rs1.Fields("DESC4").Value = Rs1.Fields("DESP4").Value
                    Rs1.Fields("DESC5").Value = Rs1.Fields("DESP5").Value
                    Rs1.Fields("DESC6").Value = Rs1.Fields("DESP6").Value
                    Rs1.Fields("DESC7").Value = Rs1.Fields("DESP7").Value
                    Rs1.Fields("DESC8").Value = Rs1.Fields("DESP8").Value
                    Rs1.Fields("DESC9").Value = Rs1.Fields("DESP9").Value
                    Rs1.Fields("DESC10").Value = Rs1.Fields("DESP10").Value
                End If
                If PCHK = "12" Then
                    Rs1.Fields("DESC1").Value = Rs1.Fields("DES1").Value
                    Rs1.Fields("DESC2").Value = Rs1.Fields("DES2").Value
                    Rs1.Fields("DESC3").Value = Rs1.Fields("DES3").Value
                    Rs1.Fields("DESC4").Value = Rs1.Fields("DES4").Value
                    Rs1.Fields("DESC5").Value = Rs1.Fields("DES5").Value
                    Rs1.Fields("DESC6").Value = Rs1.Fields("DES6").Value
                    Rs1.Fields("DESC7").Value = Rs1.Fields("DES7").Value
                    Rs1.Fields("DESC8").Value = Rs1.Fields("DES8").Value
                    Rs1.Fields("DESC9").Value = Rs1.Fields("DES9").Value
                    Rs1.Fields("DESC10").Value = Rs1.Fields("DES10").Value
                End If
                If PCHK = "13" Then
                    Rs1.Fields("DESE1").Value = Rs1.Fields("DES1").Value
                    Rs1.Fields("DESE2").Value = Rs1.Fields("DES2").Value
                    Rs1.Fields("DESE3").Value = Rs1.Fields("DES3").Value
                    Rs1.Fields("DESE4").Value = Rs1.Fields("DES4").Value
                    Rs1.Fields("DESE5").Value = Rs1.Fields("DES5").Value
                    Rs1.Fields("DESE6").Value = Rs1.Fields("DES6").Value
                    Rs1.Fields("DESE7").Value = Rs1.Fields("DES7").Value
                    Rs1.Fields("DESE8").Value = Rs1.Fields("DES8").Value
                    Rs1.Fields("DESE9").Value = Rs1.Fields("DES9").Value
                    Rs1.Fields("DESE10").Value = Rs1.Fields("DES10").Value
                End If
                ' Update runs for every row, even when no PCHK case matched and nothing changed.
                Rs1.Update()
                Rs1.MoveNext()
            Loop
            ' VOTP1 is cleared at the end of both branches.
            VOTP1 = ""
        Else
            Rs1.MoveFirst()
            ' OCMPI tracks the PINO of the group that Rs11 is currently open for. Reading the
            ' first row here needs Rs1 to hold at least one row. Seeding it means the first loop
            ' pass sees no change and does not reopen.
            OCMPI = Trim(Rs1.Fields("PINO").Value)
            ' A null or blank OTR5 defaults DEPTCODE to "1". DEPTCODE is set before each
            ' OpenInvEachPi call, so it comes from the row whose PINO triggers the open.
            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                DEPTCODE = "1"
            Else
                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
            End If
            ' If the first row's PINO is blank, nothing is opened and RsOp11 keeps its prior state
            ' until a non-blank PINO appears.
            If Trim(OCMPI) <> "" Then
                OpenInvEachPi()
            End If
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                CMPI = Trim(Rs1.Fields("PINO").Value)
                If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                    DEPTCODE = "1"
                Else
                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                End If
                ' SRCN is the key sought in Rs11's ITMREC index for this row.
                MPIN = Rs1.Fields("SRCN").Value
                ' For rows with PINO A, A, B, group A is opened before the loop and row 3 closes
                ' it and opens B. Only adjacent rows are grouped, so a later return to A reopens
                ' it.
                If Trim(CMPI) <> Trim(OCMPI) Then
                    OCMPI = Trim(CMPI)
                    ' The close runs only when RsOp11 is "Y", so a group that failed to open is
                    ' not closed again.
                    If RsOp11 = "Y" Then
                        Rs11.Close()
                        Conn11.Close()
                        RsOp11 = "N"
                    End If
                    OpenInvEachPi()
                End If
                If RsOp11 = "Y" Then
                    ' Requery refreshes Rs11 before each lookup. The index must be named before
                    ' Seek, which positions on the first record equal to MPIN or leaves Rs11 at
                    ' EOF when none match.
                    Rs11.Requery()
                    Rs11.Index = "ITMREC"
                    Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                End If

                ' When no Rs11 record matches SRCN, the row is skipped without any write or
                ' message.
                If RsOp11 = "Y" AndAlso Rs11.EOF = False Then
                    If PCHK = "8" Then
                        Rs11.Fields("DESE1").Value = Rs1.Fields("DESP1").Value
                        Rs11.Fields("DESE2").Value = Rs1.Fields("DESP2").Value
                        Rs11.Fields("DESE3").Value = Rs1.Fields("DESP3").Value
                        Rs11.Fields("DESE4").Value = Rs1.Fields("DESP4").Value
                        Rs11.Fields("DESE5").Value = Rs1.Fields("DESP5").Value
                        Rs11.Fields("DESE6").Value = Rs1.Fields("DESP6").Value
                        Rs11.Fields("DESE7").Value = Rs1.Fields("DESP7").Value
                        Rs11.Fields("DESE8").Value = Rs1.Fields("DESP8").Value
                        Rs11.Fields("DESE9").Value = Rs1.Fields("DESP9").Value
                        Rs11.Fields("DESE10").Value = Rs1.Fields("DESP10").Value
                    End If
                    If PCHK = "9" Then
                        Rs11.Fields("DESC1").Value = Rs1.Fields("DESP1").Value
                        Rs11.Fields("DESC2").Value = Rs1.Fields("DESP2").Value
                        Rs11.Fields("DESC3").Value = Rs1.Fields("DESP3").Value
                        Rs11.Fields("DESC4").Value = Rs1.Fields("DESP4").Value
                        Rs11.Fields("DESC5").Value = Rs1.Fields("DESP5").Value
                        Rs11.Fields("DESC6").Value = Rs1.Fields("DESP6").Value
                        Rs11.Fields("DESC7").Value = Rs1.Fields("DESP7").Value
                        Rs11.Fields("DESC8").Value = Rs1.Fields("DESP8").Value
                        Rs11.Fields("DESC9").Value = Rs1.Fields("DESP9").Value
                        Rs11.Fields("DESC10").Value = Rs1.Fields("DESP10").Value
                    End If
                    If PCHK = "12" Then
                        Rs11.Fields("DESC1").Value = Rs1.Fields("DES1").Value
                        Rs11.Fields("DESC2").Value = Rs1.Fields("DES2").Value
                        Rs11.Fields("DESC3").Value = Rs1.Fields("DES3").Value
                        Rs11.Fields("DESC4").Value = Rs1.Fields("DES4").Value
                        Rs11.Fields("DESC5").Value = Rs1.Fields("DES5").Value
                        Rs11.Fields("DESC6").Value = Rs1.Fields("DES6").Value
                        Rs11.Fields("DESC7").Value = Rs1.Fields("DES7").Value
                        Rs11.Fields("DESC8").Value = Rs1.Fields("DES8").Value
                        Rs11.Fields("DESC9").Value = Rs1.Fields("DES9").Value
                        Rs11.Fields("DESC10").Value = Rs1.Fields("DES10").Value
                    End If
                    If PCHK = "13" Then
                        Rs11.Fields("DESE1").Value = Rs1.Fields("DES1").Value
                        Rs11.Fields("DESE2").Value = Rs1.Fields("DES2").Value
                        Rs11.Fields("DESE3").Value = Rs1.Fields("DES3").Value
                        Rs11.Fields("DESE4").Value = Rs1.Fields("DES4").Value
                        Rs11.Fields("DESE5").Value = Rs1.Fields("DES5").Value
                        Rs11.Fields("DESE6").Value = Rs1.Fields("DES6").Value
                        Rs11.Fields("DESE7").Value = Rs1.Fields("DES7").Value
                        Rs11.Fields("DESE8").Value = Rs1.Fields("DES8").Value
                        Rs11.Fields("DESE9").Value = Rs1.Fields("DES9").Value
                        Rs11.Fields("DESE10").Value = Rs1.Fields("DES10").Value
                    End If
                    ' Update commits the copied columns on the matched Rs11 record only.
                    Rs11.Update()
                End If
                Rs1.MoveNext()
            Loop
            VOTP1 = ""
            ' The last group stays open after the loop, so it is closed here and RsOp11 is reset
            ' for the next call.
            If RsOp11 = "Y" Then
                Rs11.Close()
                Conn11.Close()
                RsOp11 = "N"
            End If
        End If
    End Sub

End Class
