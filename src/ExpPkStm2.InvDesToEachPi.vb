' Copies one of two ten-field description sets (DESP or DES) into either the DESE or the DESC set,
' with the PCHK code choosing both source and target. When PIQT is "DOCA" the copy stays inside
' Rs1's own rows. Otherwise each Rs1 row is matched by its SRCN value to an item row in Rs11,
' which OpenInvEachPi opens for the row's PINO value, and the DESP or DES values are written there
' instead. Rs11 is closed and reopened whenever PINO changes between consecutive rows, RsOp11
' records whether it is open, and it is closed once all rows are done.
Imports ADODB

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1 to be open with at least one row, because both branches start with MoveFirst,
    ''' which fails on an empty recordset.
    ''' </summary>
    Public Sub InvDesToEachPi()
        ' In this branch every row is written back to Rs1 itself, and no invoice recordset is
        ' opened.
        If PIQT = "DOCA" Then
            Rs1.MoveFirst()
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' The four PCHK codes map as follows: "8" copies DESP to DESE, "9" copies DESP to
                ' DESC, "12" copies DES to DESC, and "13" copies DES to DESE. The codes are
                ' distinct, so at most one block runs for a row. Any other code leaves the row's
                ' values unchanged.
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
                ' Update runs for every row, even when no PCHK block matched.
                Rs1.Update()
                Rs1.MoveNext()
            Loop
            ' VOTP1 is cleared after the pass, and the other branch clears it the same way.
            VOTP1 = ""
        Else
            Rs1.MoveFirst()
            ' OCMPI and DEPTCODE are taken from the first row before the first OpenInvEachPi call,
            ' so that call sees the first row's PI and department. A null or blank OTR5 gives
            ' department "1".
            OCMPI = Trim(Rs1.Fields("PINO").Value)
            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                DEPTCODE = "1"
            Else : DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
            End If
            ' When the first row's PINO is blank, nothing is opened here. Later rows with a blank
            ' PINO then match OCMPI and trigger no open either.
            If Not Trim(OCMPI) = "" Then OpenInvEachPi()
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                CMPI = Trim(Rs1.Fields("PINO").Value)
                If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                    DEPTCODE = "1"
                Else : DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                End If
                ' SRCN is the key that the Seek below looks up in Rs11's ITMREC index.
                MPIN = Rs1.Fields("SRCN").Value
                ' Rs11 is reopened only when PINO differs from the previous row's value. For PINO
                ' values A, A, B it opens twice: once for A before the loop and once at B. Rows
                ' that are not grouped by PINO, such as A, B, A, cause an extra reopen for each
                ' change.
                If Not Trim(CMPI) = Trim(OCMPI) Then
                    OCMPI = Trim(CMPI)
                    If RsOp11 = "Y" Then
                        Rs11.Close()
                        ' The connection is closed only when GoVer is neither "LOCAL" nor "AZURE".
                        ' In those two modes only the recordset is closed.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn11.Close()
                    End If
                    ' RsOp11 is reset before the reopen, so the check below reflects only the
                    ' state OpenInvEachPi leaves.
                    RsOp11 = "N"
                    ' DEPTCODE has already been refreshed from the current row, so the reopen sees
                    ' this row's department.
                    OpenInvEachPi()
                End If
                ' With no invoice open (a blank or missing PI), the row is skipped.
                If RsOp11 = "Y" Then
                    ' Requery reloads Rs11 before each lookup, so the Seek works on current data
                    ' rather than the rows loaded when it was opened.
                    Rs11.Requery(-1)
                    Rs11.Index = "ITMREC"
                    ' Seek positions Rs11 on the first row whose ITMREC key equals MPIN. When no
                    ' row matches, Rs11 is left at EOF.
                    Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                    ' A missing item leaves this Rs1 row without any copy, and nothing is written
                    ' for it.
                    If Not Rs11.EOF Then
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
                        ' Unlike the DOCA branch, Update runs here only when a matching item was
                        ' found.
                        Rs11.Update()
                    End If
                End If
                Rs1.MoveNext()
            Loop
            VOTP1 = ""
            ' Closes the invoice open for the last PI group and resets RsOp11 to "N", so a later
            ' call does not find a stale Rs11 marked open.
            If RsOp11 = "Y" Then
                Rs11.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn11.Close()
                RsOp11 = "N"
            End If
        End If
    End Sub
End Class
