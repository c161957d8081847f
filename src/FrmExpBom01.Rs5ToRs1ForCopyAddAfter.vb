' Copies the material rows in Rs5 into records keyed by the product number in TxtBomCopy(1),
' placing forty materials per record. Materials 1–40 go into Rs1, and further materials go into
' Rs10, Rs11 and Rs12. The method first renumbers PNO in MATNBR order and works out the BOMCHK
' flag. It then takes one of two paths. If no Rs1 record exists for the key, it creates new
' records. If one exists, it blanks every slot in Rs1 and in any existing Rs10–Rs12 records, then
' refills them. The recordsets, Lti, and the MfaBom and ExpTableStru fields are form-level state
' shared with other code. On the way out, Rs5 and Conn5 are closed and the .MDB file named by Mdb
' is deleted whenever RsOp5 is "Y".
Imports ADODB
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs5, Rs1 and Rs10–Rs12 to be open as indexable table recordsets. Rs5 needs MATNBR
    ''' and PNO indexes, and the others need a PRONBR index. TxtBomCopy(1) must hold the product
    ''' key. MfaBom.MPROD, MfaBom.MPRMDL, ExpTableStru.MON and ExpTableStru.MNBR must already be
    ''' filled before the call.
    ''' </summary>
    Public Sub Rs5ToRs1ForCopyAddAfter()
        ' With an empty Rs5, no record is written or cleared at all; control drops straight to the
        ' close-and-delete step at the end.
        If Rs5.RecordCount > 0 Then
            ' Requery and then select the MATNBR index before MoveFirst, so the walk below visits
            ' materials in material-number order and PNO follows that order.
            Rs5.Requery()
            Rs5.Index = "MATNBR"
            Rs5.MoveFirst()
            Dim f As String
            ' Lti is a form-level counter. After the loop it equals RecordCount + 1; for example,
            ' 3 rows receive PNO 1, 2 and 3, and Lti ends at 4.
            Lti = 1
            Do While Not Rs5.EOF
                Rs5.Fields("PNO").Value = Lti
                ' Each row is saved as soon as its PNO is set, so the numbering persists before
                ' the cursor moves on.
                Rs5.Update()
                Lti = Lti + 1
                Rs5.MoveNext()
            Loop
            ' The flag starts as "Y" and becomes "N" if any row's CHKOK is blank after trimming.
            ' One blank row is enough to clear BOMCHK later.
            f = "Y"
            Rs5.MoveFirst()
            Do While Not Rs5.EOF
                If Trim(Rs5.Fields("CHKOK").Value) = "" Then
                    f = "N"
                End If
                Rs5.MoveNext()
            Loop
            ' Requery reads the saved PNO values back. Switching to the PNO index makes later
            ' walks run 1, 2, 3…, although each copy loop also filters by PNO range.
            Rs5.Requery()
            Rs5.Index = "PNO"

            Rs1.Requery()
            ' Seek can only be used once Index is set. With adSeekFirstEQ, the cursor lands on the
            ' first matching record, or EOF becomes True when there is no match.
            Rs1.Index = "PRONBR"
            Rs1.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
            ' EOF means no Rs1 record exists for this product, so this branch builds every record
            ' from scratch. The Else branch reuses and rewrites existing records.
            If Rs1.EOF = True Then
                Rs1.AddNew()
                ' Type 202 is ADO's adVarWChar. Text columns get "" and every other column gets 0,
                ' so the first Update stores a record with no Null values in columns the method
                ' never assigns.
                For X As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(X).Type = 202 Then
                        Rs1.Fields(X).Value = ""
                    Else
                        Rs1.Fields(X).Value = 0
                    End If
                Next
                ' This Update commits the blank record, which stays current. The assignments that
                ' follow edit that same record and are saved by the next Update.
                Rs1.Update()
                Rs1.Fields("PRONBR").Value = TxtBomCopy(1).Text
                Rs1.Fields("OURNBR").Value = ExpTableStru.MON
                Rs1.Fields("NBR").Value = ExpTableStru.MNBR
                Rs1.Fields("PRODES").Value = MfaBom.MPROD
                Rs1.Fields("PROMDL").Value = MfaBom.MPRMDL
                ' BOMCHK gets "*" only when every Rs5 row had a non-blank CHKOK, as decided by the
                ' flag above.
                If f = "Y" Then
                    Rs1.Fields("BOMCHK").Value = "*"
                Else
                    Rs1.Fields("BOMCHK").Value = ""
                End If

                Rs1.Update()
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ' One record holds 40 slot groups, so only PNO 1–40 are copied into Rs1.
                    ' Higher numbers go to the continuation recordsets below.
                    If Rs5.Fields("PNO").Value <= 40 Then
                        MfaBom.PATN = Rs5.Fields("PNO").Value
                        ' Str puts a leading space before positive numbers, which Trim removes,
                        ' and slots under 10 get a leading zero. So PNO 7 gives "07" and the
                        ' columns P07NBR, P07GPN, P07NME and P07AQ, while PNO 23 gives P23NBR and
                        ' so on.
                        If MfaBom.PATN < 10 Then
                            MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                        Else
                            MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                        End If
                        MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                        MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                        MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                        MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                        ' Each slot copies four material values: MATNBR, MATGPN, MATDES and AQ.
                        ' They map onto the NBR, GPN, NME and AQ columns of that slot.
                        Rs1.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                        Rs1.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                        Rs1.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                        Rs1.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                    End If
                    Rs5.MoveNext()
                    ' This increment is overwritten by the next row's PNO before it is used. The
                    ' slot number therefore always comes from PNO, not from a count of rows.
                    MfaBom.PATN = MfaBom.PATN + 1
                Loop
                ' A single Update saves all slot values written to the Rs1 record in the loop
                ' above.
                Rs1.Update()

                ' Rs10 is used only when there are more than 40 materials. For example, with 95
                ' rows, Rs10 and Rs11 are written and Rs12 is not.
                If Rs5.RecordCount > 40 Then
                    Rs10.Requery()
                    Rs10.Index = "PRONBR"
                    Rs10.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                    ' A continuation record is created only when none exists for the key. If Rs10
                    ' already has one, this branch leaves it unchanged.
                    If Rs10.EOF = True Then
                        Rs10.AddNew()
                        For X As Integer = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(X).Type = 202 Then
                                Rs10.Fields(X).Value = ""
                            Else
                                Rs10.Fields(X).Value = 0
                            End If
                        Next
                        Rs10.Update()
                        ' Continuation records carry only PRONBR, NBR and OURNBR besides their
                        ' slots; description, model and BOMCHK stay on the Rs1 record.
                        Rs10.Fields("PRONBR").Value = TxtBomCopy(1).Text
                        Rs10.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs10.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs10.Update()
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 40 And Rs5.Fields("PNO").Value <= 80 Then
                                ' Subtracting 40 restarts slot numbering in each record. PNO 41
                                ' goes to P01 and PNO 80 to P40.
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 40
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs10.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs10.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs10.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs10.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs10.Update()
                    End If
                End If


                ' Rs11 takes PNO 81–120. With 95 materials it receives PNO 81–95 in slots P01–P15,
                ' and its remaining slots keep their blank initial values.
                If Rs5.RecordCount > 80 Then
                    Rs11.Requery()
                    Rs11.Index = "PRONBR"
                    Rs11.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                    If Rs11.EOF = True Then
                        Rs11.AddNew()
                        For X As Integer = 0 To Rs11.Fields.Count - 1
                            If Rs11.Fields(X).Type = 202 Then
                                Rs11.Fields(X).Value = ""
                            Else
                                Rs11.Fields(X).Value = 0
                            End If
                        Next
                        Rs11.Update()
                        Rs11.Fields("PRONBR").Value = TxtBomCopy(1).Text
                        Rs11.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs11.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs11.Update()
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 80 And Rs5.Fields("PNO").Value <= 120 Then
                                ' Subtracting 80 means PNO 81 fills P01 and PNO 120 fills P40.
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 80
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs11.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs11.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs11.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs11.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs11.Update()
                    End If
                End If


                ' Rs12 takes PNO 121–160. A row with PNO above 160 matches none of the ranges in
                ' this method and is not copied into any record.
                If Rs5.RecordCount > 120 Then
                    Rs12.Requery()
                    Rs12.Index = "PRONBR"
                    Rs12.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                    If Rs12.EOF = True Then
                        Rs12.AddNew()
                        For X As Integer = 0 To Rs12.Fields.Count - 1
                            If Rs12.Fields(X).Type = 202 Then
                                Rs12.Fields(X).Value = ""
                            Else
                                Rs12.Fields(X).Value = 0
                            End If
                        Next
                        Rs12.Update()
                        Rs12.Fields("PRONBR").Value = TxtBomCopy(1).Text
                        Rs12.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs12.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs12.Update()
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 120 And Rs5.Fields("PNO").Value <= 160 Then
                                ' Subtracting 120 means PNO 121 fills P01 and PNO 160 fills P40.
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 120
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs12.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs12.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs12.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs12.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs12.Update()
                    End If
                End If

            Else
                ' An Rs1 record already exists and is current after the Seek. All 40 slots are
                ' blanked before refilling, so slots past the new material count do not keep old
                ' values. For example, going from 30 materials to 12 leaves slots P13–P30 empty.
                MfaBom.PATN2 = 1
                Do While MfaBom.PATN2 <= 40
                    If MfaBom.PATN2 < 10 Then
                        MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN2))
                    Else
                        MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                    End If
                    MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                    MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                    MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                    MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                    Rs1.Fields(MfaBom.MMPAT).Value = ""
                    Rs1.Fields(MfaBom.MMGPN).Value = ""
                    Rs1.Fields(MfaBom.MMPNM).Value = ""
                    Rs1.Fields(MfaBom.MMPAQ).Value = 0
                    MfaBom.PATN2 = MfaBom.PATN2 + 1
                Loop
                ' This Update commits the blanked slots before the continuation records are
                ' handled.
                Rs1.Update()

                ' Existing continuation records are blanked even when the new list has 40 or fewer
                ' materials. They are emptied, not deleted, and are refilled below only if the
                ' count reaches their range.
                Rs10.Requery()
                Rs10.Index = "PRONBR"
                Rs10.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                ' EOF = False means a matching record was found; only then is there something to
                ' blank.
                If Rs10.EOF = False Then
                    MfaBom.PATN2 = 1
                    Do While MfaBom.PATN2 <= 40
                        If MfaBom.PATN2 < 10 Then
                            MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN2))
                        Else
                            MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                        End If
                        MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                        MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                        MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                        MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                        Rs10.Fields(MfaBom.MMPAT).Value = ""
                        Rs10.Fields(MfaBom.MMGPN).Value = ""
                        Rs10.Fields(MfaBom.MMPNM).Value = ""
                        Rs10.Fields(MfaBom.MMPAQ).Value = 0
                        MfaBom.PATN2 = MfaBom.PATN2 + 1
                    Loop
                    Rs10.Update()
                End If

                Rs11.Requery()
                Rs11.Index = "PRONBR"
                Rs11.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                ' Rs11 follows the same pattern: when found, all 40 slots are blanked and saved.
                If Rs11.EOF = False Then
                    MfaBom.PATN2 = 1
                    Do While MfaBom.PATN2 <= 40
                        If MfaBom.PATN2 < 10 Then
                            MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN2))
                        Else
                            MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                        End If
                        MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                        MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                        MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                        MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                        Rs11.Fields(MfaBom.MMPAT).Value = ""
                        Rs11.Fields(MfaBom.MMGPN).Value = ""
                        Rs11.Fields(MfaBom.MMPNM).Value = ""
                        Rs11.Fields(MfaBom.MMPAQ).Value = 0
                        MfaBom.PATN2 = MfaBom.PATN2 + 1
                    Loop
                    Rs11.Update()
                End If

                Rs12.Requery()
                Rs12.Index = "PRONBR"
                Rs12.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                ' Rs12 is blanked in the same way when a record for the key exists.
                If Rs12.EOF = False Then
                    MfaBom.PATN2 = 1
                    Do While MfaBom.PATN2 <= 40
                        If MfaBom.PATN2 < 10 Then
                            MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN2))
                        Else
                            MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                        End If
                        MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                        MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                        MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                        MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                        Rs12.Fields(MfaBom.MMPAT).Value = ""
                        Rs12.Fields(MfaBom.MMGPN).Value = ""
                        Rs12.Fields(MfaBom.MMPNM).Value = ""
                        Rs12.Fields(MfaBom.MMPAQ).Value = 0
                        MfaBom.PATN2 = MfaBom.PATN2 + 1
                    Loop
                    Rs12.Update()
                End If

                ' Rs1 has not been requeried or moved since its Seek, so these writes go to the
                ' same existing record that was blanked above.
                MfaBom.PATN = 1
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    If Rs5.Fields("PNO").Value <= 40 Then
                        MfaBom.PATN = Rs5.Fields("PNO").Value
                        If MfaBom.PATN < 10 Then
                            MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                        Else
                            MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                        End If
                        MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                        MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                        MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                        MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                        Rs1.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                        Rs1.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                        Rs1.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                        Rs1.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                    End If
                    Rs5.MoveNext()
                    MfaBom.PATN = MfaBom.PATN + 1
                Loop

                ' Only the slots and BOMCHK are rewritten on an existing record. PRODES, PROMDL,
                ' NBR and OURNBR keep their stored values.
                If f = "Y" Then
                    Rs1.Fields("BOMCHK").Value = "*"
                Else
                    Rs1.Fields("BOMCHK").Value = ""
                End If
                Rs1.Update()

                If Rs5.RecordCount > 40 Then
                    ' Requery and Seek again to put Rs10 back on the record for the key before
                    ' refilling it.
                    Rs10.Requery()
                    Rs10.Index = "PRONBR"
                    Rs10.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                    ' A record found here has just been blanked, so this loop writes PNO 41–80
                    ' into it.
                    If Rs10.EOF = False Then
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 40 And Rs5.Fields("PNO").Value <= 80 Then
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 40
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs10.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs10.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs10.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs10.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs10.Update()
                    Else
                        ' No Rs10 record existed, so a blank one is created the same way as in the
                        ' first branch.
                        Rs10.AddNew()
                        For X As Integer = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(X).Type = 202 Then
                                Rs10.Fields(X).Value = ""
                            Else
                                Rs10.Fields(X).Value = 0
                            End If
                        Next
                        Rs10.Update()
                        Rs10.Fields("PRONBR").Value = TxtBomCopy(1).Text
                        ' NBR and OURNBR are copied from the current Rs1 record rather than from
                        ' ExpTableStru. This keeps a new continuation record consistent with the
                        ' existing Rs1 record.
                        Rs10.Fields("NBR").Value = Rs1.Fields("NBR").Value
                        Rs10.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                        Rs10.Update()
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 40 And Rs5.Fields("PNO").Value <= 80 Then
                                ' Subtracting 40 restarts numbering, so PNO 41 maps to P01.
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 40
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs10.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs10.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs10.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs10.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs10.Update()
                    End If
                End If


                ' Rs11 is found and refilled, or created, exactly as Rs10 is above, using the
                ' range 81–120.
                If Rs5.RecordCount > 80 Then
                    Rs11.Requery()
                    Rs11.Index = "PRONBR"
                    Rs11.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                    If Rs11.EOF = False Then
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 80 And Rs5.Fields("PNO").Value <= 120 Then
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 80
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs11.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs11.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs11.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs11.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs11.Update()
                    Else
                        Rs11.AddNew()
                        For X As Integer = 0 To Rs11.Fields.Count - 1
                            If Rs11.Fields(X).Type = 202 Then
                                Rs11.Fields(X).Value = ""
                            Else
                                Rs11.Fields(X).Value = 0
                            End If
                        Next
                        Rs11.Update()
                        Rs11.Fields("PRONBR").Value = TxtBomCopy(1).Text
                        ' The new Rs11 record also takes NBR and OURNBR from the current Rs1
                        ' record.
                        Rs11.Fields("NBR").Value = Rs1.Fields("NBR").Value
                        Rs11.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                        Rs11.Update()
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 80 And Rs5.Fields("PNO").Value <= 120 Then
                                ' Subtracting 80 means PNO 81 maps to P01.
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 80
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs11.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs11.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs11.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs11.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs11.Update()
                    End If
                End If


                ' Rs12 is found and refilled, or created, for the range 121–160.
                If Rs5.RecordCount > 120 Then
                    Rs12.Requery()
                    Rs12.Index = "PRONBR"
                    Rs12.Seek(TxtBomCopy(1).Text, SeekEnum.adSeekFirstEQ)
                    If Rs12.EOF = False Then
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 120 And Rs5.Fields("PNO").Value <= 160 Then
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 120
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs12.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs12.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs12.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs12.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs12.Update()
                    Else
                        Rs12.AddNew()
                        For X As Integer = 0 To Rs12.Fields.Count - 1
                            If Rs12.Fields(X).Type = 202 Then
                                Rs12.Fields(X).Value = ""
                            Else
                                Rs12.Fields(X).Value = 0
                            End If
                        Next
                        Rs12.Update()
                        Rs12.Fields("PRONBR").Value = TxtBomCopy(1).Text
                        ' The new Rs12 record also takes NBR and OURNBR from the current Rs1
                        ' record.
                        Rs12.Fields("NBR").Value = Rs1.Fields("NBR").Value
                        Rs12.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                        Rs12.Update()
                        Rs5.MoveFirst()
                        Do While Not Rs5.EOF
                            If Rs5.Fields("PNO").Value > 120 And Rs5.Fields("PNO").Value <= 160 Then
                                ' Subtracting 120 means PNO 121 maps to P01.
                                MfaBom.PATN = Rs5.Fields("PNO").Value - 120
                                If MfaBom.PATN < 10 Then
                                    MfaBom.MPATN = "0" & Trim(Str(MfaBom.PATN))
                                Else
                                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                                End If
                                MfaBom.MMPAT = "P" & MfaBom.MPATN & "NBR"
                                MfaBom.MMGPN = "P" & MfaBom.MPATN & "GPN"
                                MfaBom.MMPNM = "P" & MfaBom.MPATN & "NME"
                                MfaBom.MMPAQ = "P" & MfaBom.MPATN & "AQ"
                                Rs12.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                                Rs12.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                                Rs12.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                                Rs12.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                            End If
                            Rs5.MoveNext()
                            MfaBom.PATN = MfaBom.PATN + 1
                        Loop
                        Rs12.Update()
                    End If
                End If
            End If
        End If

        ' This step runs whether or not Rs5 had rows. RsOp5 = "Y" marks Rs5 and Conn5 as open;
        ' setting it to "N" stops a later call from closing them a second time.
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            ' Dir returns an empty string when no matching file exists, so Kill runs only if the
            ' .MDB file named by Mdb is present.
            If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB", FileAttribute.Normal)) <> "" Then
                Kill("C:\TOPEXP\PROD\" & Mdb & ".MDB")
            End If
        End If
    End Sub

End Class
