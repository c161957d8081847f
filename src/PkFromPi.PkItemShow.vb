' Loads one item line of a PI file into the form's text boxes and updates that line's pushed
' quantity for the current packing number. PkItemShow first picks a department directory from
' DEPTCODE, or the shared DistDir in "SIN" mode. It reopens the PI file through CallPiFileOnly
' when the PI number or directory has changed since the last call. It then seeks the item in Rs5
' by its ITMREC index, writes PSHQTY from the BQ column paired with the PK column that holds
' ExpTableStru.PKNO, and copies the record's fields into Text118 to Text172.
Imports ADODB

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Public Sub PkItemShow()

        ' Nothing happens when no PI number is set; the empty Else below makes the call a no-op.
        If ExpTableStru.PINO <> "" Then
            ' Only in non-"SIN" mode is the directory chosen per department; "SIN" mode always
            ' uses the shared DistDir.
            If ProSinMdl01.NETORSIN <> "SIN" Then

                ' DEPTCODE is trimmed before each comparison, so " 3 " selects DistDir3. Codes "1"
                ' to "10" map to DistDir1 to DistDir10, and any other value, including an empty
                ' one, falls back to DistDir.
                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = ProSinMdl01.DistDir2
                Else
                    If Trim(DEPTCODE) = "3" Then
                        DEPTDIR = ProSinMdl01.DistDir3
                    Else
                        If Trim(DEPTCODE) = "4" Then
                            DEPTDIR = ProSinMdl01.DistDir4
                        Else
                            If Trim(DEPTCODE) = "5" Then
                                DEPTDIR = ProSinMdl01.DistDir5
                            Else
                                If Trim(DEPTCODE) = "6" Then
                                    DEPTDIR = ProSinMdl01.DistDir6
                                Else
                                    If Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = ProSinMdl01.DistDir7
                                    Else
                                        If Trim(DEPTCODE) = "8" Then
                                            DEPTDIR = ProSinMdl01.DistDir8
                                        Else
                                            If Trim(DEPTCODE) = "9" Then
                                                DEPTDIR = ProSinMdl01.DistDir9
                                            Else
                                                If Trim(DEPTCODE) = "10" Then
                                                    DEPTDIR = ProSinMdl01.DistDir10
                                                Else
                                                    If Trim(DEPTCODE) = "1" Then
                                                        DEPTDIR = ProSinMdl01.DistDir1
                                                    Else
                                                        DEPTDIR = ProSinMdl01.DistDir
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
            Else
                DEPTDIR = ProSinMdl01.DistDir
            End If

            ' The PI file is reopened when either the PI number or the directory differs from the
            ' ones cached in OPINO and OPIDIR. OPIDIR is compared against the bare DEPTDIR, while
            ' below it is stored with the "OPERATE\PI-FILE\" suffix added.
            If ExpTableStru.OPINO <> ExpTableStru.PINO Or ProSinMdl01.OPIDIR <> DEPTDIR Then
                ' Rs5 and Conn5 are closed and RsOp5 is set to "N" before CallPiFileOnly runs. The
                ' Requery that follows needs Rs5 open again once that call returns.
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                ' This assignment is replaced two lines down by the full PI-FILE folder path. That
                ' full path is the value left in OPIDIR for CallPiFileOnly.
                ProSinMdl01.OPIDIR = DEPTDIR
                ExpTableStru.OPINO = ExpTableStru.PINO

                ProSinMdl01.OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"

                CallPiFileOnly()
            End If

            ' Requery refreshes Rs5 before the Seek, so the lookup sees rows written since the
            ' recordset was opened. Setting Index to "ITMREC" is what Seek searches on.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            ' adSeekFirstEQ moves to the first row whose ITMREC equals PIRCN. If no row matches,
            ' Rs5 is left at EOF.
            Rs5.Seek(PIRCN, SeekEnum.adSeekFirstEQ)
            ' When the sequence number is missing, the user sees a message naming the PI number
            ' and PIRCN. The method then returns without writing to any field or text box.
            If Rs5.EOF Then
                MsgBox("官票 " & ExpTableStru.PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
                Exit Sub
            End If
            ' The recordset is requeried and sought again, this time by RECN converted to Double.
            ' The later field reads and PSHQTY update apply to that row, not to the row found by
            ' PIRCN.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
            ' The ten PKnn/BQnn column pairs are checked in order, and the first PKnn equal to
            ' PKNO copies its BQnn into PSHQTY. For example, if PK01 and PK02 differ and PK03
            ' matches, PSHQTY becomes BQ03. If PKNO appears in several slots, the lowest-numbered
            ' one wins.
            If Rs5.Fields.Item("PK01").Value = ExpTableStru.PKNO Then
                Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ01").Value
                Rs5.Update()
            Else
                If Rs5.Fields.Item("PK02").Value = ExpTableStru.PKNO Then
                    Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ02").Value
                    Rs5.Update()
                Else
                    If Rs5.Fields.Item("PK03").Value = ExpTableStru.PKNO Then
                        Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ03").Value
                        Rs5.Update()
                    Else
                        If Rs5.Fields.Item("PK04").Value = ExpTableStru.PKNO Then
                            Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ04").Value
                            Rs5.Update()
                        Else
                            If Rs5.Fields.Item("PK05").Value = ExpTableStru.PKNO Then
                                Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ05").Value
                                Rs5.Update()
                            Else
                                If Rs5.Fields.Item("PK06").Value = ExpTableStru.PKNO Then
                                    Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ06").Value
                                    Rs5.Update()
                                Else
                                    If Rs5.Fields.Item("PK07").Value = ExpTableStru.PKNO Then
                                        Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ07").Value
                                        Rs5.Update()
                                    Else
                                        If Rs5.Fields.Item("PK08").Value = ExpTableStru.PKNO Then
                                            Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ08").Value
                                            Rs5.Update()
                                        Else
                                            If Rs5.Fields.Item("PK09").Value = ExpTableStru.PKNO Then
                                                Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ09").Value
                                                Rs5.Update()
                                            Else
                                                If Rs5.Fields.Item("PK10").Value = ExpTableStru.PKNO Then
                                                    Rs5.Fields.Item("PSHQTY").Value = Rs5.Fields.Item("BQ10").Value
                                                    Rs5.Update()
                                                Else
                                                    ' When no PKnn slot holds the current packing
                                                    ' number, PSHQTY is reset to 0 rather than left
                                                    ' unchanged. Each branch calls Update, so the row is
                                                    ' written back in every case.
                                                    Rs5.Fields.Item("PSHQTY").Value = 0
                                                    Rs5.Update()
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
            ' From here the form is filled from the current Rs5 row. Fields wrapped in an IsDBNull
            ' check show as empty text when null. The remaining fields are assigned directly.
            Text1147.Text = Rs5.Fields.Item("ITMREC").Value
            ' A null CSREC falls back to ITMREC formatted with "####0". An ITMREC of 42 shows as
            ' "42", and 0 shows as "0" because of the final 0 in the pattern.
            If IsDBNull(Rs5.Fields.Item("CSREC").Value) Then
                Text118.Text = Format(Rs5.Fields.Item("ITMREC").Value, "####0")
            Else
                Text118.Text = Rs5.Fields.Item("CSREC").Value
            End If
            Text119.Text = Rs5.Fields.Item("NBR").Value
            Text120.Text = Rs5.Fields.Item("OURNBR").Value
            If IsDBNull(Rs5.Fields.Item("PINBR").Value) Then
                Text121.Text = ""
            Else
                Text121.Text = Rs5.Fields.Item("PINBR").Value
            End If
            If IsDBNull(Rs5.Fields.Item("FCTYNBR").Value) Then
                Text122.Text = ""
            Else
                Text122.Text = Rs5.Fields.Item("FCTYNBR").Value
            End If
            ' Text123 and Text124 are always cleared and get no value from the record; Text128 and
            ' Text171 below are handled the same way.
            Text123.Text = ""
            Text124.Text = ""
            If IsDBNull(Rs5.Fields.Item("BRAND").Value) Then
                Text125.Text = ""
            Else
                Text125.Text = Rs5.Fields.Item("BRAND").Value
            End If
            If IsDBNull(Rs5.Fields.Item("MODELA").Value) Then
                Text126.Text = ""
            Else
                Text126.Text = Rs5.Fields.Item("MODELA").Value
            End If
            If IsDBNull(Rs5.Fields.Item("MODELB").Value) Then
                Text127.Text = ""
            Else
                Text127.Text = Rs5.Fields.Item("MODELB").Value
            End If
            Text128.Text = ""
            If IsDBNull(Rs5.Fields.Item("YEA").Value) Then
                Text129.Text = ""
            Else
                Text129.Text = Rs5.Fields.Item("YEA").Value
            End If
            ' DES1 to DES10, DESP1 to DESP10, DESC1 to DESC10 and DESE1 to DESE10 fill Text130 to
            ' Text169 in sequence. Each group of ten fields takes ten consecutive boxes.
            Text130.Text = Rs5.Fields.Item("DES1").Value
            Text131.Text = Rs5.Fields.Item("DES2").Value
            Text132.Text = Rs5.Fields.Item("DES3").Value
            Text133.Text = Rs5.Fields.Item("DES4").Value
            Text134.Text = Rs5.Fields.Item("DES5").Value
            Text135.Text = Rs5.Fields.Item("DES6").Value
            Text136.Text = Rs5.Fields.Item("DES7").Value
            Text137.Text = Rs5.Fields.Item("DES8").Value
            Text138.Text = Rs5.Fields.Item("DES9").Value
            Text139.Text = Rs5.Fields.Item("DES10").Value
            Text140.Text = Rs5.Fields.Item("DESP1").Value
            Text141.Text = Rs5.Fields.Item("DESP2").Value
            Text142.Text = Rs5.Fields.Item("DESP3").Value
            Text143.Text = Rs5.Fields.Item("DESP4").Value
            Text144.Text = Rs5.Fields.Item("DESP5").Value
            Text145.Text = Rs5.Fields.Item("DESP6").Value
            Text146.Text = Rs5.Fields.Item("DESP7").Value
            Text147.Text = Rs5.Fields.Item("DESP8").Value
            Text148.Text = Rs5.Fields.Item("DESP9").Value
            Text149.Text = Rs5.Fields.Item("DESP10").Value
            Text150.Text = Rs5.Fields.Item("DESC1").Value
            Text151.Text = Rs5.Fields.Item("DESC2").Value
            Text152.Text = Rs5.Fields.Item("DESC3").Value
            Text153.Text = Rs5.Fields.Item("DESC4").Value
            Text154.Text = Rs5.Fields.Item("DESC5").Value
            Text155.Text = Rs5.Fields.Item("DESC6").Value
            Text156.Text = Rs5.Fields.Item("DESC7").Value
            Text157.Text = Rs5.Fields.Item("DESC8").Value
            Text158.Text = Rs5.Fields.Item("DESC9").Value
            Text159.Text = Rs5.Fields.Item("DESC10").Value
            Text160.Text = Rs5.Fields.Item("DESE1").Value
            Text161.Text = Rs5.Fields.Item("DESE2").Value
            Text162.Text = Rs5.Fields.Item("DESE3").Value
            Text163.Text = Rs5.Fields.Item("DESE4").Value
            Text164.Text = Rs5.Fields.Item("DESE5").Value
            Text165.Text = Rs5.Fields.Item("DESE6").Value
            Text166.Text = Rs5.Fields.Item("DESE7").Value
            Text167.Text = Rs5.Fields.Item("DESE8").Value
            Text168.Text = Rs5.Fields.Item("DESE9").Value
            Text169.Text = Rs5.Fields.Item("DESE10").Value
            Text170.Text = Rs5.Fields.Item("UNIT").Value
            Text171.Text = ""
            ' FCTY is the one nullable field here tested with Not IsDBNull, so the empty-text case
            ' sits in the Else. The result matches the other null checks.
            If Not IsDBNull(Rs5.Fields.Item("FCTY").Value) Then
                Text172.Text = Rs5.Fields.Item("FCTY").Value
            Else
                Text172.Text = ""
            End If

            ' The row's QUP value is stored in the shared ExpTableStru.MQUP. Code outside this
            ' method can then read it for the item currently shown.
            ExpTableStru.MQUP = Rs5.Fields.Item("QUP").Value
        Else
        End If

    End Sub

End Class
