' Fills the form's item panel from one item record of a PI file, read through the shared ADO
' recordset ProSinMdl01.Rs5. PkItemShow picks a data directory from DEPTCODE, or the default
' DistDir in SIN mode, and reopens the PI file only when the PI number or directory differs from
' the last one opened. It then seeks the item and copies its fields into text boxes. It also
' writes back a PSHQTY value, chosen by matching ExpTableStru.PKNO against the record's ten PK
' slots. State is shared through ProSinMdl01 (Rs5, Conn5, RsOp5, OPIDIR) and ExpTableStru (PINO,
' OPINO, PKNO), and the seeks that follow need Rs5 open again once CallPiFileOnly returns.
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Sub PkItemShow()
        ' With an empty PI number the method does nothing at all: no file is opened and no box is
        ' touched.
        If ExpTableStru.PINO <> "" Then
            ' Outside SIN mode the trimmed DEPTCODE "1" to "10" selects DistDir1 to DistDir10; for
            ' example " 3 " trims to "3" and gives DistDir3, while any other code, blank included,
            ' falls back to DistDir.
            If ProSinMdl01.NETORSIN <> "SIN" Then
                If Trim$(DEPTCODE) = "2" Then
                    DEPTDIR = DistDir2
                Else
                    If Trim$(DEPTCODE) = "3" Then
                        DEPTDIR = DistDir3
                    Else
                        If Trim$(DEPTCODE) = "4" Then
                            DEPTDIR = DistDir4
                        Else
                            If Trim$(DEPTCODE) = "5" Then
                                DEPTDIR = DistDir5
                            Else
                                If Trim$(DEPTCODE) = "6" Then
                                    DEPTDIR = DistDir6
                                Else
                                    If Trim$(DEPTCODE) = "7" Then
                                        DEPTDIR = DistDir7
                                    Else
                                        If Trim$(DEPTCODE) = "8" Then
                                            DEPTDIR = DistDir8
                                        Else
                                            If Trim$(DEPTCODE) = "9" Then
                                                DEPTDIR = DistDir9
                                            Else
                                                If Trim$(DEPTCODE) = "10" Then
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
            Else
                DEPTDIR = DistDir
            End If
            ' The file is reopened only on a change of PI number or directory, so repeated calls
            ' for items of the same PI reuse the already open Rs5 and Conn5.
            If ExpTableStru.OPINO <> ExpTableStru.PINO Or ProSinMdl01.OPIDIR <> DEPTDIR Then
                ' The recordset is closed before its connection, and RsOp5 is set to "N" to mark
                ' it closed, before CallPiFileOnly opens the file again.
                ProSinMdl01.Rs5.Close()
                ProSinMdl01.Conn5.Close()
                ProSinMdl01.RsOp5 = "N"
                ProSinMdl01.OPIDIR = DEPTDIR
                ' OPINO and OPIDIR are updated before the call, so CallPiFileOnly sees the new PI
                ' number and the path DEPTDIR & "OPERATE\PI-FILE\" (the value set here overwrites
                ' the one set just above).
                ExpTableStru.OPINO = ExpTableStru.PINO
                ProSinMdl01.OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
                Call CallPiFileOnly()
            End If
            ' Requery refreshes the rows before searching, and Index must name ITMREC before Seek,
            ' because Seek searches by the recordset's current index.
            ProSinMdl01.Rs5.Requery()
            ProSinMdl01.Rs5.Index = "ITMREC"
            ' This first seek only checks that PIRCN exists in the PI; the record actually shown
            ' is located afterwards by RECN.
            ProSinMdl01.Rs5.Seek(PIRCN, ADODB.SeekEnum.adSeekFirstEQ)
            If ProSinMdl01.Rs5.EOF Then
                ' When PIRCN is not found, a message naming the PI number and PIRCN is shown and
                ' every box keeps its previous contents.
                MsgBox("官票 " & ExpTableStru.PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
            Else
                ProSinMdl01.Rs5.Requery()
                ProSinMdl01.Rs5.Index = "ITMREC"
                ' The refresh and index set-up are repeated before seeking RECN, converted to
                ' Double to match the ITMREC key.
                ProSinMdl01.Rs5.Seek(CDbl(RECN), ADODB.SeekEnum.adSeekFirstEQ)
                Text22.Text = ProSinMdl01.Rs5.Fields("NBR").Value
                Text23.Text = ProSinMdl01.Rs5.Fields("OURNBR").Value
                ' PINBR and FCTYNBR may be null in the record and are then shown as empty text.
                Text24.Text = If(IsDBNull(ProSinMdl01.Rs5.Fields("PINBR").Value), "", ProSinMdl01.Rs5.Fields("PINBR").Value)
                Text25.Text = If(IsDBNull(ProSinMdl01.Rs5.Fields("FCTYNBR").Value), "", ProSinMdl01.Rs5.Fields("FCTYNBR").Value)
                Text26.Text = ""
                Text27.Text = ""
                Text28.ForeColor = Drawing.Color.Blue
                Text28.Text = ProSinMdl01.Rs5.Fields("QTY").Value
                ' Text29 shows the total of the ten BQ quantities; for example BQ01=5, BQ02=3 and
                ' the rest 0 give 8.
                Text29.Text = ProSinMdl01.Rs5.Fields("BQ01").Value +
                ProSinMdl01.Rs5.Fields("BQ02").Value + ProSinMdl01.Rs5.Fields("BQ03").Value +
                ProSinMdl01.Rs5.Fields("BQ04").Value + ProSinMdl01.Rs5.Fields("BQ05").Value +
                ProSinMdl01.Rs5.Fields("BQ06").Value + ProSinMdl01.Rs5.Fields("BQ07").Value +
                ProSinMdl01.Rs5.Fields("BQ08").Value + ProSinMdl01.Rs5.Fields("BQ09").Value +
                ProSinMdl01.Rs5.Fields("BQ10").Value
                Text211.Text = ProSinMdl01.Rs5.Fields("PSTKQ").Value
                Text212.Text = ProSinMdl01.Rs5.Fields("STK").Value
                ' The first PK slot, checked from PK01 to PK10, that equals the current PKNO
                ' decides PSHQTY, which takes that slot's BQ value and is saved with Update; if
                ' PKNO is in several slots only the lowest one counts.
                If ProSinMdl01.Rs5.Fields("PK01").Value = ExpTableStru.PKNO Then
                    ' Example: PK01 differs, PK02 differs and PK03 equals PKNO with BQ03=12, so
                    ' PSHQTY becomes 12 and Text210 later shows 12.
                    ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ01").Value
                    ProSinMdl01.Rs5.Update()
                Else
                    If ProSinMdl01.Rs5.Fields("PK02").Value = ExpTableStru.PKNO Then
                        ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ02").Value
                        ProSinMdl01.Rs5.Update()
                    Else
                        If ProSinMdl01.Rs5.Fields("PK03").Value = ExpTableStru.PKNO Then
                            ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ03").Value
                            ProSinMdl01.Rs5.Update()
                        Else
                            If ProSinMdl01.Rs5.Fields("PK04").Value = ExpTableStru.PKNO Then
                                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ04").Value
                                ProSinMdl01.Rs5.Update()
                            Else
                                If ProSinMdl01.Rs5.Fields("PK05").Value = ExpTableStru.PKNO Then
                                    ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ05").Value
                                    ProSinMdl01.Rs5.Update()
                                Else
                                    If ProSinMdl01.Rs5.Fields("PK06").Value = ExpTableStru.PKNO Then
                                        ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ06").Value
                                        ProSinMdl01.Rs5.Update()
                                    Else
                                        If ProSinMdl01.Rs5.Fields("PK07").Value = ExpTableStru.PKNO Then
                                            ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ07").Value
                                            ProSinMdl01.Rs5.Update()
                                        Else
                                            If ProSinMdl01.Rs5.Fields("PK08").Value = ExpTableStru.PKNO Then
                                                ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ08").Value
                                                ProSinMdl01.Rs5.Update()
                                            Else
                                                If ProSinMdl01.Rs5.Fields("PK09").Value = ExpTableStru.PKNO Then
                                                    ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ09").Value
                                                    ProSinMdl01.Rs5.Update()
                                                Else
                                                    If ProSinMdl01.Rs5.Fields("PK10").Value = ExpTableStru.PKNO Then
                                                        ProSinMdl01.Rs5.Fields("PSHQTY").Value = ProSinMdl01.Rs5.Fields("BQ10").Value
                                                        ProSinMdl01.Rs5.Update()
                                                    Else
                                                        ' If no slot matches the current PKNO, PSHQTY is
                                                        ' stored as 0, so Text210 shows 0 for this package.
                                                        ProSinMdl01.Rs5.Fields("PSHQTY").Value = 0
                                                        ProSinMdl01.Rs5.Update()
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
                ' PSHQTY is read back after the Update, so the box shows the value just written.
                Text210.Text = ProSinMdl01.Rs5.Fields("PSHQTY").Value
                Text1147.Text = ProSinMdl01.Rs5.Fields("ITMREC").Value
                ' A null CSREC falls back to ITMREC formatted with "####0", so an ITMREC of 7
                ' shows as "7".
                If IsDBNull(ProSinMdl01.Rs5.Fields("CSREC").Value) Then
                    Text118.Text = Format(ProSinMdl01.Rs5.Fields("ITMREC").Value, "####0")
                Else
                    Text118.Text = ProSinMdl01.Rs5.Fields("CSREC").Value
                End If
                ' This second block repeats NBR, OURNBR, PINBR and FCTYNBR in another set of
                ' boxes, with the same null handling as the first block.
                Text119.Text = ProSinMdl01.Rs5.Fields("NBR").Value
                Text120.Text = ProSinMdl01.Rs5.Fields("OURNBR").Value
                If IsDBNull(ProSinMdl01.Rs5.Fields("PINBR").Value) Then
                    Text121.Text = ""
                Else
                    Text121.Text = ProSinMdl01.Rs5.Fields("PINBR").Value
                End If
                If IsDBNull(ProSinMdl01.Rs5.Fields("FCTYNBR").Value) Then
                    Text122.Text = ""
                Else
                    Text122.Text = ProSinMdl01.Rs5.Fields("FCTYNBR").Value
                End If
                Text123.Text = ""
                Text124.Text = ""
                ' BRAND, MODELA, MODELB and YEA may be null and are then blanked; Text123, Text124
                ' and Text128 are always cleared.
                If IsDBNull(ProSinMdl01.Rs5.Fields("BRAND").Value) Then
                    Text125.Text = ""
                Else
                    Text125.Text = ProSinMdl01.Rs5.Fields("BRAND").Value
                End If
                If IsDBNull(ProSinMdl01.Rs5.Fields("MODELA").Value) Then
                    Text126.Text = ""
                Else
                    Text126.Text = ProSinMdl01.Rs5.Fields("MODELA").Value
                End If
                If IsDBNull(ProSinMdl01.Rs5.Fields("MODELB").Value) Then
                    Text127.Text = ""
                Else
                    Text127.Text = ProSinMdl01.Rs5.Fields("MODELB").Value
                End If
                Text128.Text = ""
                If IsDBNull(ProSinMdl01.Rs5.Fields("YEA").Value) Then
                    Text129.Text = ""
                Else
                    Text129.Text = ProSinMdl01.Rs5.Fields("YEA").Value
                End If
                ' The four description groups DES, DESP, DESC and DESE each fill ten consecutive
                ' boxes in field order: Text130, Text140, Text150 and Text160 onward.
                Text130.Text = ProSinMdl01.Rs5.Fields("DES1").Value
                Text131.Text = ProSinMdl01.Rs5.Fields("DES2").Value
                Text132.Text = ProSinMdl01.Rs5.Fields("DES3").Value
                Text133.Text = ProSinMdl01.Rs5.Fields("DES4").Value
                Text134.Text = ProSinMdl01.Rs5.Fields("DES5").Value
                Text135.Text = ProSinMdl01.Rs5.Fields("DES6").Value
                Text136.Text = ProSinMdl01.Rs5.Fields("DES7").Value
                Text137.Text = ProSinMdl01.Rs5.Fields("DES8").Value
                Text138.Text = ProSinMdl01.Rs5.Fields("DES9").Value
                Text139.Text = ProSinMdl01.Rs5.Fields("DES10").Value
                Text140.Text = ProSinMdl01.Rs5.Fields("DESP1").Value
                Text141.Text = ProSinMdl01.Rs5.Fields("DESP2").Value
                Text142.Text = ProSinMdl01.Rs5.Fields("DESP3").Value
                Text143.Text = ProSinMdl01.Rs5.Fields("DESP4").Value
                Text144.Text = ProSinMdl01.Rs5.Fields("DESP5").Value
                Text145.Text = ProSinMdl01.Rs5.Fields("DESP6").Value
                Text146.Text = ProSinMdl01.Rs5.Fields("DESP7").Value
                Text147.Text = ProSinMdl01.Rs5.Fields("DESP8").Value
                Text148.Text = ProSinMdl01.Rs5.Fields("DESP9").Value
                Text149.Text = ProSinMdl01.Rs5.Fields("DESP10").Value

                Text150.Text = ProSinMdl01.Rs5.Fields("DESC1").Value
                Text151.Text = ProSinMdl01.Rs5.Fields("DESC2").Value
                Text152.Text = ProSinMdl01.Rs5.Fields("DESC3").Value
                Text153.Text = ProSinMdl01.Rs5.Fields("DESC4").Value
                Text154.Text = ProSinMdl01.Rs5.Fields("DESC5").Value
                Text155.Text = ProSinMdl01.Rs5.Fields("DESC6").Value
                Text156.Text = ProSinMdl01.Rs5.Fields("DESC7").Value
                Text157.Text = ProSinMdl01.Rs5.Fields("DESC8").Value
                Text158.Text = ProSinMdl01.Rs5.Fields("DESC9").Value
                Text159.Text = ProSinMdl01.Rs5.Fields("DESC10").Value

                Text160.Text = ProSinMdl01.Rs5.Fields("DESE1").Value
                Text161.Text = ProSinMdl01.Rs5.Fields("DESE2").Value
                Text162.Text = ProSinMdl01.Rs5.Fields("DESE3").Value
                Text163.Text = ProSinMdl01.Rs5.Fields("DESE4").Value
                Text164.Text = ProSinMdl01.Rs5.Fields("DESE5").Value
                Text165.Text = ProSinMdl01.Rs5.Fields("DESE6").Value
                Text166.Text = ProSinMdl01.Rs5.Fields("DESE7").Value
                Text167.Text = ProSinMdl01.Rs5.Fields("DESE8").Value
                Text168.Text = ProSinMdl01.Rs5.Fields("DESE9").Value
                Text169.Text = ProSinMdl01.Rs5.Fields("DESE10").Value

                Text170.Text = ProSinMdl01.Rs5.Fields("UNIT").Value
                Text171.Text = ""
                ' A null FCTY is shown as empty, and Text171 is always cleared.
                If Not IsDBNull(ProSinMdl01.Rs5.Fields("FCTY").Value) Then
                    Text172.Text = ProSinMdl01.Rs5.Fields("FCTY").Value
                Else
                    Text172.Text = ""
                End If
                ' QUP is kept in MQUP for use outside this method, since nothing here reads it
                ' again.
                MQUP = ProSinMdl01.Rs5.Fields("QUP").Value
                If Para2 = "AM" Then
                    If ProSinMdl01.Rs5.Fields("PSHQTY").Value <> OPKTQ Then
                    End If
                End If
                If Para2 = "DL" Then
                    If ProSinMdl01.Rs5.Fields("PSHQTY").Value <> OPKTQ Then
                    End If
                End If
                ' Focus moves to Text10 only after a record was found and shown.
                Text10.Focus()
            End If
        Else
        End If
    End Sub
End Class
