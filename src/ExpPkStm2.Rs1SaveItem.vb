' Copies item columns from the current Rs1 row onto the Rs11 row found by that row's SRCN value,
' but only when PIQT is "INVEDIT" or "CMBINV". Rs1SaveItem first loads PINO, OTR5 and SRCN into
' form-level variables and calls OpenInvEachPi. It then seeks Rs11 by SRCN, copies a fixed set of
' named columns, and saves them with a single Update. Rs11, Conn11, RsOp11 and GoVer are shared
' form state. Rs11 must be open before the Seek, with its ADO Index property set, because Seek
' searches through that index.
Imports ADODB
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on whichever row Rs1 is on and never moves Rs1. Nothing is returned; the effects are
    ''' the write to Rs11, the closing of Rs11, and the changed form-level variables.
    ''' </summary>
    Public Sub Rs1SaveItem()
        ' For any other PIQT value the sub returns at once, and Rs1, Rs11 and the variables below
        ' are left untouched.
        If PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            ' OCMPI and CMPI both get the same trimmed PINO. Only OCMPI is tested below, and those
            ' tests decide whether anything else runs. A PINO of spaces only trims to "", so
            ' OpenInvEachPi is not called and no seek happens.
            OCMPI = Trim(Rs1.Fields("PINO").Value)
            CMPI = Trim(Rs1.Fields("PINO").Value)
            ' DEPTCODE, OCMPI and CMPI are set before OpenInvEachPi is called, so they already
            ' hold this row's values when it runs.
            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
            ' MPIN is the key passed to Rs11.Seek below, and a value of 0 skips the seek. SRCN is
            ' not trimmed, unlike PINO and OTR5.
            MPIN = Rs1.Fields("SRCN").Value
            ' OpenInvEachPi is called whenever OCMPI is not blank, even when MPIN is 0. In that
            ' case the block below is skipped, so this sub neither seeks, updates nor closes Rs11.
            If Trim(OCMPI) <> "" Then OpenInvEachPi()
            If Trim(OCMPI) <> "" And MPIN <> 0 Then
                ' Seek moves Rs11 to the row whose index key equals MPIN. When no row matches, ADO
                ' raises no error and positions the recordset at its end, which the EOF test below
                ' detects.
                Rs11.Seek(MPIN)
                ' Only a found row is written. With no match, the copy loop and Update are
                ' skipped, but Rs11 is still closed below.
                If Rs11.EOF = False Then

                    ' Walks every column of Rs1 and copies a value only when the column's name
                    ' appears in the tests below. The value goes to the Rs11 column of the same
                    ' name. Rs1 columns that are not listed, such as PINO, OTR5 and SRCN, are not
                    ' copied. A listed name that Rs1 lacks leaves the matching Rs11 column
                    ' unchanged. Each listed name that Rs1 does have must also exist in Rs11, or
                    ' the assignment fails.
                    For x = 0 To Rs1.Fields.Count - 1
                        ' Each test compares the Rs1 column name with a literal and, on a match,
                        ' assigns through the same literal on Rs11. Keeping the two literals equal
                        ' is what pairs the columns, and since a name can equal only one literal,
                        ' each pass makes at most one assignment.
                        If Rs1.Fields(x).Name = "CODENBR" Then
                            Rs11.Fields("CODENBR").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "CBCNBR" Then
                            Rs11.Fields("CBCNBR").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "PINBR" Then
                            Rs11.Fields("PINBR").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "FCTYNBR" Then
                            Rs11.Fields("FCTYNBR").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "UNIT" Then
                            Rs11.Fields("UNIT").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "BRAND" Then
                            Rs11.Fields("BRAND").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "MODELA" Then
                            Rs11.Fields("MODELA").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "YEA" Then
                            Rs11.Fields("YEA").Value = Rs1.Fields(x).Value
                        End If
                        ' DES, DESP, DESE and DESC each run from 1 to 10 as separate tests.
                        ' Nothing here loops over the numbers, so adding an eleventh column means
                        ' adding another test in the same form.
                        If Rs1.Fields(x).Name = "DES1" Then
                            Rs11.Fields("DES1").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES2" Then
                            Rs11.Fields("DES2").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES3" Then
                            Rs11.Fields("DES3").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES4" Then
                            Rs11.Fields("DES4").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES5" Then
                            Rs11.Fields("DES5").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES6" Then
                            Rs11.Fields("DES6").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES7" Then
                            Rs11.Fields("DES7").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES8" Then
                            Rs11.Fields("DES8").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES9" Then
                            Rs11.Fields("DES9").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DES10" Then
                            Rs11.Fields("DES10").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP1" Then
                            Rs11.Fields("DESP1").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP2" Then
                            Rs11.Fields("DESP2").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP3" Then
                            Rs11.Fields("DESP3").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP4" Then
                            Rs11.Fields("DESP4").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP5" Then
                            Rs11.Fields("DESP5").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP6" Then
                            Rs11.Fields("DESP6").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP7" Then
                            Rs11.Fields("DESP7").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP8" Then
                            Rs11.Fields("DESP8").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP9" Then
                            Rs11.Fields("DESP9").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESP10" Then
                            Rs11.Fields("DESP10").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE1" Then
                            Rs11.Fields("DESE1").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE2" Then
                            Rs11.Fields("DESE2").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE3" Then
                            Rs11.Fields("DESE3").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE4" Then
                            Rs11.Fields("DESE4").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE5" Then
                            Rs11.Fields("DESE5").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE6" Then
                            Rs11.Fields("DESE6").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE7" Then
                            Rs11.Fields("DESE7").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE8" Then
                            Rs11.Fields("DESE8").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE9" Then
                            Rs11.Fields("DESE9").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESE10" Then
                            Rs11.Fields("DESE10").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC1" Then
                            Rs11.Fields("DESC1").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC2" Then
                            Rs11.Fields("DESC2").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC3" Then
                            Rs11.Fields("DESC3").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC4" Then
                            Rs11.Fields("DESC4").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC5" Then
                            Rs11.Fields("DESC5").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC6" Then
                            Rs11.Fields("DESC6").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC7" Then
                            Rs11.Fields("DESC7").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC8" Then
                            Rs11.Fields("DESC8").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC9" Then
                            Rs11.Fields("DESC9").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "DESC10" Then
                            Rs11.Fields("DESC10").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "ORCN" Then
                            Rs11.Fields("ORCN").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "OTL1" Then
                            Rs11.Fields("OTL1").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "OTL2" Then
                            Rs11.Fields("OTL2").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "UPUDR" Then
                            Rs11.Fields("UPUDR").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "UPCBC" Then
                            Rs11.Fields("UPCBC").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "UPINV" Then
                            Rs11.Fields("UPINV").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "BRCN" Then
                            Rs11.Fields("BRCN").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "BTL1" Then
                            Rs11.Fields("BTL1").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "BTL2" Then
                            Rs11.Fields("BTL2").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "CODEMDL" Then
                            Rs11.Fields("CODEMDL").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "CUNIT" Then
                            Rs11.Fields("CUNIT").Value = Rs1.Fields(x).Value
                        End If
                        If CaseType = "RT" Then
                            If Rs1.Fields(x).Name = "CCDE" Then
                                Rs11.Fields("CCDE").Value = Rs1.Fields(x).Value
                            End If
                        Else
                            If Rs1.Fields(x).Name = "CCDE" Then
                                Rs11.Fields("CCDE").Value = Rs1.Fields(x).Value
                            End If
                        End If
                        If Rs1.Fields(x).Name = "FBND" Then
                            Rs11.Fields("FBND").Value = Rs1.Fields(x).Value
                        End If
                        If Rs1.Fields(x).Name = "NCMNBR" Then
                            Rs11.Fields("NCMNBR").Value = Rs1.Fields(x).Value
                        End If
                    Next
                    ' Update writes all the values copied by the loop to the current Rs11 row in
                    ' one step. It runs once per call, after the last column has been checked.
                    Rs11.Update()
                End If
                ' Rs11 is closed whether or not the seek found a row, so any later use of Rs11
                ' needs it opened again.
                Rs11.Close()
                ' Conn11 is closed only when GoVer is neither "LOCAL" nor "AZURE". For those two
                ' values the connection stays open after this sub returns.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn11.Close()
                ' RsOp11 becomes "N" straight after Rs11 closes. It is left as it was on every
                ' path that skips the close, which includes a wrong PIQT, a blank PINO, or an MPIN
                ' of 0.
                RsOp11 = "N"
            End If
        End If
    End Sub

End Class
