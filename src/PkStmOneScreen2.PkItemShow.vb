' Shows one item from a PI-file record set on this form. The method first picks a department
' directory: DistDir in "SIN" mode, otherwise the one chosen by DEPTCODE. Whenever the PI number
' or directory differs from the last one opened, it closes the shared Rs5 and Conn5 and calls
' CallPiFileOnly. It then seeks the ITMREC index and copies the found row's numbers, quantities,
' brand, model, year, description columns, unit and factory into the text boxes. OPINO and OPIDIR
' carry the last opened PI number and directory from one call to the next.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    Public Sub PkItemShow()
        ' While ExpTableStru.PINO is empty nothing happens: no directory is chosen and no record
        ' set is opened or sought.
        If ExpTableStru.PINO = "" Then
            Exit Sub
        End If
        ' In "SIN" mode DistDir is always used, and DEPTCODE is read only in the other mode.
        If ProSinMdl01.NETORSIN = "SIN" Then
            DEPTDIR = DistDir
        Else
            ' Codes 1 to 10 are trimmed before comparing. Any code that matches none, blank
            ' included, falls back to DistDir.
            If Trim(DEPTCODE) = "2" Then
                DEPTDIR = DistDir2
            Else
                If Trim(DEPTCODE) = "3" Then
                    DEPTDIR = DistDir3
                Else
                    If Trim(DEPTCODE) = "4" Then
                        DEPTDIR = DistDir4
                    Else
                        If Trim(DEPTCODE) = "5" Then
                            DEPTDIR = DistDir5
                        Else
                            If Trim(DEPTCODE) = "6" Then
                                DEPTDIR = DistDir6
                            Else
                                If Trim(DEPTCODE) = "7" Then
                                    DEPTDIR = DistDir7
                                Else
                                    If Trim(DEPTCODE) = "8" Then
                                        DEPTDIR = DistDir8
                                    Else
                                        If Trim(DEPTCODE) = "9" Then
                                            DEPTDIR = DistDir9
                                        Else
                                            If Trim(DEPTCODE) = "10" Then
                                                DEPTDIR = DistDir10
                                            Else
                                                If Trim(DEPTCODE) = "1" Then
                                                    DEPTDIR = DistDir1
                                                Else
                                                    DEPTDIR = DistDir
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
        ' The open record set is reused only when both the PI number and OPIDIR match the current
        ' ones, which is the empty Then branch. Any other case closes it and opens it again.
        If ExpTableStru.OPINO = ExpTableStru.PINO And OPIDIR = DEPTDIR Then
        Else
            ' Rs5 and Conn5 are closed before the reopen, and RsOp5 is reset to "N".
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            OPIDIR = DEPTDIR
            ' OPINO is updated before the reopen, so a later call with the same PI number is
            ' measured against this one.
            ExpTableStru.OPINO = ExpTableStru.PINO
            ' OPIDIR ends up as the PI-FILE folder under the department directory, joined with no
            ' added separator: "DEPT\" gives "DEPT\OPERATE\PI-FILE\". Rs5 is requeried right after
            ' CallPiFileOnly, so that call has to leave Rs5 open.
            OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            CallPiFileOnly()
        End If
        ' Requery refreshes the set before seeking. Index must be set to ITMREC before Seek, which
        ' lands on the first row whose key equals PIRCN and leaves EOF true when no row matches.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PIRCN, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs5.EOF Then
            ' A missing item only shows a message naming PINO and PIRCN, and every text box keeps
            ' its earlier contents.
            MsgBox("官票 " & ExpTableStru.PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
        Else
            Rs5.Requery()

            Rs5.Index = "ITMREC"
            ' The row actually shown is the one found by seeking RECN, converted to Double for the
            ' key. The first seek, on PIRCN, only decides between the message and the display.
            Rs5.Seek(CDbl(RECN), ADODB.SeekEnum.adSeekFirstEQ)
            Text22.Text = Rs5("NBR").Value
            Text23.Text = Rs5("OURNBR").Value
            ' PINBR and FCTYNBR map a null value to an empty box, while NBR and OURNBR are
            ' assigned directly.
            Text24.Text = If(IsDBNull(Rs5("PINBR").Value), "", Rs5("PINBR").Value)
            Text25.Text = If(IsDBNull(Rs5("FCTYNBR").Value), "", Rs5("FCTYNBR").Value)
            Text26.Text = ""
            Text27.Text = ""
            Text28.ForeColor = Color.Blue
            Text28.Text = Rs5("QTY").Value
            ' Text29 totals the ten BQ columns, and Text210 shows QTY minus that same total. For
            ' example, QTY 100 with BQ01 30, BQ02 20 and the other eight at 0 gives 50 in Text29
            ' and 50 in Text210.
            Text29.Text = Rs5("BQ01").Value + Rs5("BQ02").Value + Rs5("BQ03").Value + Rs5("BQ04").Value + Rs5("BQ05").Value + Rs5("BQ06").Value + Rs5("BQ07").Value + Rs5("BQ08").Value + Rs5("BQ09").Value + Rs5("BQ10").Value
            Text210.Text = Rs5("QTY").Value - (Rs5("BQ01").Value + Rs5("BQ02").Value + Rs5("BQ03").Value + Rs5("BQ04").Value + Rs5("BQ05").Value + Rs5("BQ06").Value + Rs5("BQ07").Value + Rs5("BQ08").Value + Rs5("BQ09").Value + Rs5("BQ10").Value)
            If Rs5("PK01").Value = ExpTableStru.PKNO Then
            Else
                If Rs5("PK02").Value = ExpTableStru.PKNO Then
                Else
                    If Rs5("PK03").Value = ExpTableStru.PKNO Then
                    Else
                        If Rs5("PK04").Value = ExpTableStru.PKNO Then
                        Else
                            If Rs5("PK05").Value = ExpTableStru.PKNO Then
                            Else
                                If Rs5("PK06").Value = ExpTableStru.PKNO Then
                                Else
                                    If Rs5("PK07").Value = ExpTableStru.PKNO Then
                                    Else
                                        If Rs5("PK08").Value = ExpTableStru.PKNO Then
                                        Else
                                            If Rs5("PK09").Value = ExpTableStru.PKNO Then
                                            Else
                                                If Rs5("PK10").Value = ExpTableStru.PKNO Then
                                                Else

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
            ' The second block repeats the item's identifiers: ITMREC goes to Text1147, and
            ' Text118 receives CSREC or a formatted ITMREC.
            Text1147.Text = Rs5("ITMREC").Value
            If IsDBNull(Rs5("CSREC")) Then
                ' The "####0" format writes ITMREC as a whole number with no padding, so 42
                ' becomes "42" and 0 becomes "0".
                Text118.Text = Format(Rs5("ITMREC").Value, "####0")
            Else
                Text118.Text = Rs5("CSREC").Value
            End If
            Text119.Text = Rs5("NBR").Value
            Text120.Text = Rs5("OURNBR").Value
            If IsDBNull(Rs5("PINBR").Value) Then
                Text121.Text = ""
            Else
                Text121.Text = Rs5("PINBR").Value
            End If
            If IsDBNull(Rs5("FCTYNBR").Value) Then
                Text122.Text = ""
            Else
                Text122.Text = Rs5("FCTYNBR").Value
            End If
            Text123.Text = ""
            Text124.Text = ""
            ' Brand, the two model columns and the year are shown blank when null. Text123,
            ' Text124 and Text128 are cleared every time.
            If IsDBNull(Rs5("BRAND")) Then
                Text125.Text = ""
            Else
                Text125.Text = Rs5("BRAND").Value
            End If
            If IsDBNull(Rs5("MODELA")) Then
                Text126.Text = ""
            Else
                Text126.Text = Rs5("MODELA").Value
            End If
            If IsDBNull(Rs5("MODELB")) Then
                Text127.Text = ""
            Else
                Text127.Text = Rs5("MODELB").Value
            End If
            Text128.Text = ""
            If IsDBNull(Rs5("YEA")) Then
                Text129.Text = ""
            Else
                Text129.Text = Rs5("YEA").Value
            End If
            ' The forty DES, DESP, DESC and DESE columns fill Text130 through Text169 in order,
            ' ten per group, with no null checks.
            Text130.Text = Rs5("DES1").Value
            Text131.Text = Rs5("DES2").Value
            Text132.Text = Rs5("DES3").Value
            Text133.Text = Rs5("DES4").Value
            Text134.Text = Rs5("DES5").Value
            Text135.Text = Rs5("DES6").Value
            Text136.Text = Rs5("DES7").Value
            Text137.Text = Rs5("DES8").Value
            Text138.Text = Rs5("DES9").Value
            Text139.Text = Rs5("DES10").Value
            Text140.Text = Rs5("DESP1").Value
            Text141.Text = Rs5("DESP2").Value
            Text142.Text = Rs5("DESP3").Value
            Text143.Text = Rs5("DESP4").Value
            Text144.Text = Rs5("DESP5").Value
            Text145.Text = Rs5("DESP6").Value
            Text146.Text = Rs5("DESP7").Value
            Text147.Text = Rs5("DESP8").Value
            Text148.Text = Rs5("DESP9").Value
            Text149.Text = Rs5("DESP10").Value
            Text150.Text = Rs5("DESC1").Value
            Text151.Text = Rs5("DESC2").Value
            Text152.Text = Rs5("DESC3").Value
            Text153.Text = Rs5("DESC4").Value
            Text154.Text = Rs5("DESC5").Value
            Text155.Text = Rs5("DESC6").Value
            Text156.Text = Rs5("DESC7").Value
            Text157.Text = Rs5("DESC8").Value
            Text158.Text = Rs5("DESC9").Value
            Text159.Text = Rs5("DESC10").Value
            Text160.Text = Rs5("DESE1").Value
            Text161.Text = Rs5("DESE2").Value
            Text162.Text = Rs5("DESE3").Value
            Text163.Text = Rs5("DESE4").Value
            Text164.Text = Rs5("DESE5").Value
            Text165.Text = Rs5("DESE6").Value
            Text166.Text = Rs5("DESE7").Value
            Text167.Text = Rs5("DESE8").Value
            Text168.Text = Rs5("DESE9").Value
            Text169.Text = Rs5("DESE10").Value
            Text170.Text = Rs5("UNIT").Value
            Text171.Text = ""
            ' A null FCTY leaves Text172 empty instead of carrying over the previous item's
            ' factory.
            If IsDBNull(Rs5("FCTY")) = False Then
                Text172.Text = Rs5("FCTY").Value
            Else
                Text172.Text = ""
            End If
            ' QUP is kept in ExpTableStru.MQUP rather than shown, so other code sharing
            ' ExpTableStru sees the QUP of the item displayed last.
            ExpTableStru.MQUP = Rs5("QUP").Value
            If Para2 = "AM" Then
                If Rs5("PSHQTY").Value <> OPKTQ Then
                End If
            End If
            If Para2 = "DL" Then
                If Rs5("PSHQTY").Value <> OPKTQ Then
                End If
            End If
        End If
    End Sub

End Class
