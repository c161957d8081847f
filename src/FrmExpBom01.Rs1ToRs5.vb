' Copies a bill of materials into an output recordset, one row per part, where the part slots can
' run across up to four source records. Rs1ToRs5 reads the numbered slot fields P01..P40 from the
' current Rs1 record. While every slot keeps filling, it carries on in the Rs10, Rs11 and Rs12
' records found by MfaBom.MPRN, for at most 160 parts. Each part number is looked up in the
' material master Rs4, its cost currency is resolved against the rate row in Rs8 and its factory
' against Rs9, and the merged row is appended to Rs5. MfaBom.PATN (the slot within the current
' source) and MfaBom.TPATN (the running total) are the shared counters that decide when one source
' ends and whether the next is read.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports ADOX
Imports ADODB
Imports JRO
Imports Microsoft.Office.Interop


Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    
    ''' <summary>
    ''' Preconditions: Rs1 must already be on the record to export, MfaBom.MPRN must hold the key
    ''' for the later records, and Rs4, Rs5, Rs8, Rs9 and Rs10 to Rs12 must be open. When reading
    ''' stops at a blank slot, TPATN equals the number of rows added. For example, 3 filled slots
    ''' leave it at 3, and 45 filled slots (40 in Rs1 and 5 in Rs10) leave it at 45.
    ''' </summary>
    Sub Rs1ToRs5()

        ' Both counters start at 1: PATN names the slot fields of whichever record is being read,
        ' and TPATN counts positions across all sources.
        MfaBom.PATN = 1
        MfaBom.TPATN = 1
        ' Mtrue drives the GoTo loop below. While it is True, each pass through MSeek9999 goes on
        ' to MSeek9 for the next slot, and clearing it makes the next pass leave the loop.
        Mtrue = True
MSeek9999:
        If Mtrue = True Then GoTo MSeek9:
        GoTo OUTRs1rs5
MSeek9:
        ' After all 40 Rs1 slots are written, TPATN is 41. That ends this loop and, because 41
        ' lies in 41..80, lets the Rs10 block below run.
        If MfaBom.TPATN > 40 Then
            Mtrue = False
            GoTo OUT40PAT
        End If
        ' Slot numbers are zero-padded to two digits to match the field names. Str(7) gives " 7",
        ' Trim makes "7" and the prefix gives "07", so the fields read are P07NBR, P07GPN, P07NME
        ' and P07AQ; slot 12 simply gives "12".
        If MfaBom.PATN < 10 Then
            MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
        Else
            MfaBom.MPATN = Trim(Str(MfaBom.PATN))
        End If
        MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"   '料號欄位
        MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"   '新料號欄位
        MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"   '物料說明欄位
        MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"    '數量欄位
        ' A blank part number marks the end of the list. Both counters step back by one so they
        ' count only written slots; for example, a blank slot 4 leaves PATN and TPATN at 3. MPATN
        ' keeps that last slot number unpadded, and clearing Mtrue makes the jump back through
        ' MSeek9999 leave the loop. TPATN is then below 41, so none of the later blocks run.
        If Trim(Rs1.Fields(MfaBom.MMPAT).Value) = "" Then
            MfaBom.PATN = MfaBom.PATN - 1
            MfaBom.TPATN = MfaBom.TPATN - 1
            MfaBom.MPATN = Trim(Str(MfaBom.PATN))
            Mtrue = False
            GoTo MCrossSeek
        End If
        MfaBom.MPARTNB = Rs1.Fields(MfaBom.MMPAT).Value
        ' The master is requeried before each lookup, and Index is set before Seek because ADO
        ' Seek searches on the recordset's current Index. EOF after the Seek means the part number
        ' is not in the master.
        Rs4.Requery()
        Rs4.Index = "MATNBR"
        Rs4.Seek(MfaBom.MPARTNB)
        If Rs4.EOF = False Then
            MfaBom.MOK = Rs4.Fields("CHKOK").Value
            MfaBom.PHOUTSIDE = Rs4.Fields("PH").Value
            MfaBom.MDLOK = Rs4.Fields("MODELSTATUS").Value
            '新增10項
            MNOW = Rs4.Fields("SCST").Value
            MMFA = Rs4.Fields("SFCTY").Value

            ' BomPartName holds the master's description, which is preferred over the BOM's own
            ' name when the row is written.
            BomPartName = Rs4.Fields("MATNME01").Value


            ' Only a non-null currency code that is neither blank nor "NT$" is looked up; every
            ' other case gets "NT$" with a rate of 1.
            If IsDBNull(Rs4.Fields("SCSTDLR").Value) <> True AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
                ' Rates come only from the first record of Rs8, which holds five currency/rate
                ' pairs, DLR1/NTD1 to DLR5/NTD5. The trimmed code is compared with them in order
                ' and the first match wins; for example, a code equal to DLR3 takes NTD3 as MRATE.
                ' A code matching none of the five falls back to "NT$" and 1.
                Rs8.MoveFirst()
                If Trim(Rs8.Fields("DLR1").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                    MDLR = Rs8.Fields("DLR1").Value
                    MRATE = Rs8.Fields("NTD1").Value
                ElseIf Trim(Rs8.Fields("DLR2").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                    MDLR = Rs8.Fields("DLR2").Value
                    MRATE = Rs8.Fields("NTD2").Value
                ElseIf Trim(Rs8.Fields("DLR3").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                    MDLR = Rs8.Fields("DLR3").Value
                    MRATE = Rs8.Fields("NTD3").Value
                ElseIf Trim(Rs8.Fields("DLR4").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                    MDLR = Rs8.Fields("DLR4").Value
                    MRATE = Rs8.Fields("NTD4").Value
                ElseIf Trim(Rs8.Fields("DLR5").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                    MDLR = Rs8.Fields("DLR5").Value
                    MRATE = Rs8.Fields("NTD5").Value
                Else
                    MDLR = "NT$"
                    MRATE = 1
                End If
            Else
                MDLR = "NT$"
                MRATE = 1
            End If

            '-----存進廠商代號-----
            Rs9.Requery()
            ' The factory code taken from SFCTY is sought in the CODE index of Rs9 to get its
            ' trimmed SNME; no match leaves MCSTM blank.
            Rs9.Index = "CODE"
            Rs9.Seek(MMFA)
            If Rs9.EOF = False Then
                MCSTM = Trim(Rs9.Fields("SNME").Value)
            Else
                MCSTM = ""
            End If
        Else
            ' A part missing from the master still gets a row, with blank status fields, cost 0,
            ' no factory and "NT$" at rate 1. Its description then comes from the BOM's own name
            ' field, because BomPartName is blank.
            MfaBom.MOK = ""
            MfaBom.PHOUTSIDE = ""
            MfaBom.MDLOK = ""
            '新增10項
            MNOW = 0
            MMFA = ""

            BomPartName = ""

            MDLR = "NT$"
            MRATE = 1
            MCSTM = ""
        End If
        '新增10項
        Rs5.AddNew()
        ' PNO is the running part number. Here it equals the slot number 1..40, while the later
        ' blocks add 40, 80 and 120.
        Rs5.Fields("PNO").Value = MfaBom.PATN

        Rs5.Fields("MATNBR").Value = Rs1.Fields(MfaBom.MMPAT).Value
        Rs5.Fields("MATGPN").Value = Rs1.Fields(MfaBom.MMGPN).Value
        ' The master description is used when it is not blank; otherwise the BOM's PxxNME value is
        ' written.
        If Trim(BomPartName) <> "" Then
            Rs5.Fields("MATDES").Value = BomPartName
        Else
            Rs5.Fields("MATDES").Value = Rs1.Fields(MfaBom.MMPNM).Value
        End If

        Rs5.Fields("AQ").Value = Rs1.Fields(MfaBom.MMPAQ).Value
        Rs5.Fields("CHKOK").Value = MfaBom.MOK
        Rs5.Fields("MODELSTATUS").Value = MfaBom.MDLOK
        Rs5.Fields("PH").Value = MfaBom.PHOUTSIDE

        '新增10項
        Rs5.Fields("SCST").Value = MNOW
        Rs5.Fields("SFCTY").Value = MMFA

        Rs5.Fields("SCSTDLR").Value = MDLR
        Rs5.Fields("DLRRATE").Value = MRATE

        '-----存進廠商代號-----
        Rs5.Fields("SIMPNAME").Value = ExpTableStru.MCSTM

        ' Update commits the row before the counters advance. Both counters move together, so PNO
        ' and the running total stay in step.
        Rs5.Update()
        MfaBom.PATN = MfaBom.PATN + 1 : MfaBom.TPATN = MfaBom.TPATN + 1

' MCrossSeek is the shared tail of every pass, including the blank-slot exit, so control always
' returns through the Mtrue check at MSeek9999.
MCrossSeek:
        GoTo MSeek9999
OUT40PAT:

OUTRs1rs5:

        ' The Rs10 block runs only for TPATN in 41..80. After the first loop, that can only mean
        ' all 40 Rs1 slots were filled.
        If MfaBom.TPATN > 40 And MfaBom.TPATN <= 80 Then

            Rs10.Requery()
            Rs10.Index = "PRONBR"
            ' Rs10 is found by MfaBom.MPRN in its PRONBR index. If there is no such record,
            ' nothing more is written and TPATN stays at 41, which also keeps the Rs11 and Rs12
            ' blocks from running.
            Rs10.Seek(MfaBom.MPRN)
            If Rs10.EOF = False Then
                ' PATN restarts at 1 to name the Rs10 slot fields while TPATN keeps counting from
                ' 41, so slot P01 of Rs10 is part 41.
                MfaBom.PATN = 1
                Mtrue = True
MSeek9999OUT81:
                If Mtrue = True Then GoTo MSeek9OUT81:
                GoTo OUTRS5RSDONE
MSeek9OUT81:
                ' The limit is on the running total, so this loop ends after 40 Rs10 slots with
                ' TPATN at 81, the value that opens the Rs11 block.
                If MfaBom.TPATN > 80 Then
                    Mtrue = False
                    GoTo OUT81TO120PAT
                End If
                If MfaBom.PATN < 10 Then
                    MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                Else
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                End If
                MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"   '料號欄位
                MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"   '新料號欄位
                MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"   '物料說明欄位
                MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"    '數量欄位
                ' This is the same blank-slot exit as in the first loop. TPATN drops back into
                ' 40..79, where 40 means P01 of Rs10 was blank, and the jump to OUTRS5RSDONE then
                ' skips the later blocks.
                If Trim(Rs10.Fields(MfaBom.MMPAT).Value) = "" Then
                    MfaBom.PATN = MfaBom.PATN - 1
                    MfaBom.TPATN = MfaBom.TPATN - 1
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                    Mtrue = False
                    GoTo MCrossSeekOUT81
                End If
                MfaBom.MPARTNB = Rs10.Fields(MfaBom.MMPAT).Value
                ' Each Rs10 part is looked up in the same master with the same requery, index and
                ' seek order as in the Rs1 loop.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(MfaBom.MPARTNB)
                If Rs4.EOF = False Then
                    MfaBom.MOK = Rs4.Fields("CHKOK").Value
                    MfaBom.PHOUTSIDE = Rs4.Fields("PH").Value
                    MfaBom.MDLOK = Rs4.Fields("MODELSTATUS").Value
                    '新增10項
                    MNOW = Rs4.Fields("SCST").Value
                    MMFA = Rs4.Fields("SFCTY").Value

                    BomPartName = Rs4.Fields("MATNME01").Value

                    ' Currency resolution follows the first loop's rules exactly, against the same
                    ' first Rs8 record.
                    If IsDBNull(Rs4.Fields("SCSTDLR").Value) <> True AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
                        Rs8.MoveFirst()
                        If Trim(Rs8.Fields("DLR1").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR1").Value
                            MRATE = Rs8.Fields("NTD1").Value
                        ElseIf Trim(Rs8.Fields("DLR2").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR2").Value
                            MRATE = Rs8.Fields("NTD2").Value
                        ElseIf Trim(Rs8.Fields("DLR3").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR3").Value
                            MRATE = Rs8.Fields("NTD3").Value
                        ElseIf Trim(Rs8.Fields("DLR4").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR4").Value
                            MRATE = Rs8.Fields("NTD4").Value
                        ElseIf Trim(Rs8.Fields("DLR5").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR5").Value
                            MRATE = Rs8.Fields("NTD5").Value
                        Else
                            MDLR = "NT$"
                            MRATE = 1
                        End If
                    Else
                        MDLR = "NT$"
                        MRATE = 1
                    End If

                    '-----存進廠商代號-----
                    Rs9.Requery()
                    Rs9.Index = "CODE"
                    Rs9.Seek(MMFA)
                    If Rs9.EOF = False Then
                        MCSTM = Trim(Rs9.Fields("SNME").Value)
                    Else
                        MCSTM = ""
                    End If
                Else
                    MfaBom.MOK = ""
                    MfaBom.PHOUTSIDE = ""
                    MfaBom.MDLOK = ""
                    '新增10項
                    MNOW = 0
                    MMFA = ""

                    BomPartName = ""

                    MDLR = "NT$"
                    MRATE = 1
                    MCSTM = ""
                End If
                '新增10項
                Rs5.AddNew()
                ' The offset turns the Rs10 slot into the running part number; for example, P05 of
                ' Rs10 is written as PNO 45. MATNBR, MATGPN, MATDES and AQ are read from Rs10
                ' rather than Rs1.
                Rs5.Fields("PNO").Value = MfaBom.PATN + 40

                Rs5.Fields("MATNBR").Value = Rs10.Fields(MfaBom.MMPAT).Value
                Rs5.Fields("MATGPN").Value = Rs10.Fields(MfaBom.MMGPN).Value
                If Trim(BomPartName) <> "" Then
                    Rs5.Fields("MATDES").Value = BomPartName
                Else
                    Rs5.Fields("MATDES").Value = Rs10.Fields(MfaBom.MMPNM).Value
                End If

                Rs5.Fields("AQ").Value = Rs10.Fields(MfaBom.MMPAQ).Value

                Rs5.Fields("CHKOK").Value = MfaBom.MOK
                Rs5.Fields("MODELSTATUS").Value = MfaBom.MDLOK
                Rs5.Fields("PH").Value = MfaBom.PHOUTSIDE
                '新增10項
                Rs5.Fields("SCST").Value = MNOW
                Rs5.Fields("SFCTY").Value = MMFA

                Rs5.Fields("SCSTDLR").Value = MDLR
                Rs5.Fields("DLRRATE").Value = MRATE

                '-----存進廠商代號-----
                Rs5.Fields("SIMPNAME").Value = ExpTableStru.MCSTM

                Rs5.Update()

                ' Both counters advance only after a successful Update, as in the first loop.
                MfaBom.PATN = MfaBom.PATN + 1 : MfaBom.TPATN = MfaBom.TPATN + 1
MCrossSeekOUT81:
                GoTo MSeek9999OUT81
' This label sits at the end of the If block, so the full-loop exit falls straight through to the
' Rs11 check with TPATN at 81.
OUT81TO120PAT:
            End If
        End If
OUTRS5RSDONE:

        ' Rs11 is read only after 80 filled slots (TPATN 81) and follows the same pattern, with
        ' slot Pnn written as PNO nn + 80.
        If MfaBom.TPATN > 80 And MfaBom.TPATN <= 120 Then

            Rs11.Requery()
            Rs11.Index = "PRONBR"
            ' The failure rule is the same as for Rs10: with no Rs11 record under MfaBom.MPRN, the
            ' total stays at 81 and the Rs12 block is skipped.
            Rs11.Seek(MfaBom.MPRN)
            If Rs11.EOF = False Then
                ' The slot index restarts at 1 for the Rs11 fields while the running total
                ' continues from 81.
                MfaBom.PATN = 1
                Mtrue = True
MSeek9999OUT121:
                If Mtrue = True Then GoTo MSeek9OUT121:
                GoTo OUTRS6RSDONE
MSeek9OUT121:
                ' Ending at TPATN 121 is what lets the Rs12 block run next.
                If MfaBom.TPATN > 120 Then
                    Mtrue = False
                    GoTo OUT121TO160PAT
                End If
                If MfaBom.PATN < 10 Then
                    MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                Else
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                End If
                MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"   '料號欄位
                MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"   '新料號欄位
                MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"   '物料說明欄位
                MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"    '數量欄位
                ' A blank slot here leaves TPATN in 80..119, so the jump to OUTRS6RSDONE finds the
                ' Rs12 condition false.
                If Trim(Rs11.Fields(MfaBom.MMPAT).Value) = "" Then
                    MfaBom.PATN = MfaBom.PATN - 1
                    MfaBom.TPATN = MfaBom.TPATN - 1
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                    Mtrue = False
                    GoTo MCrossSeekOUT121
                End If
                MfaBom.MPARTNB = Rs11.Fields(MfaBom.MMPAT).Value
                ' Master lookup, currency and factory resolution repeat unchanged for Rs11 parts.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(MfaBom.MPARTNB)
                If Rs4.EOF = False Then
                    MfaBom.MOK = Rs4.Fields("CHKOK").Value
                    MfaBom.PHOUTSIDE = Rs4.Fields("PH").Value
                    MfaBom.MDLOK = Rs4.Fields("MODELSTATUS").Value
                    '新增10項
                    MNOW = Rs4.Fields("SCST").Value
                    MMFA = Rs4.Fields("SFCTY").Value

                    BomPartName = Rs4.Fields("MATNME01").Value

                    If IsDBNull(Rs4.Fields("SCSTDLR").Value) <> True AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
                        Rs8.MoveFirst()
                        If Trim(Rs8.Fields("DLR1").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR1").Value
                            MRATE = Rs8.Fields("NTD1").Value
                        ElseIf Trim(Rs8.Fields("DLR2").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR2").Value
                            MRATE = Rs8.Fields("NTD2").Value
                        ElseIf Trim(Rs8.Fields("DLR3").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR3").Value
                            MRATE = Rs8.Fields("NTD3").Value
                        ElseIf Trim(Rs8.Fields("DLR4").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR4").Value
                            MRATE = Rs8.Fields("NTD4").Value
                        ElseIf Trim(Rs8.Fields("DLR5").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR5").Value
                            MRATE = Rs8.Fields("NTD5").Value
                        Else
                            MDLR = "NT$"
                            MRATE = 1
                        End If
                    Else
                        MDLR = "NT$"
                        MRATE = 1
                    End If

                    '-----存進廠商代號-----
                    Rs9.Requery()
                    Rs9.Index = "CODE"
                    Rs9.Seek(MMFA)
                    If Rs9.EOF = False Then
                        MCSTM = Trim(Rs9.Fields("SNME").Value)
                    Else
                        MCSTM = ""
                    End If
                Else
                    MfaBom.MOK = ""
                    MfaBom.PHOUTSIDE = ""
                    MfaBom.MDLOK = ""
                    '新增10項
                    MNOW = 0
                    MMFA = ""

                    BomPartName = ""

                    MDLR = "NT$"
                    MRATE = 1
                    MCSTM = ""
                End If
                '新增10項
                Rs5.AddNew()
                ' For example, P10 of Rs11 is written as PNO 90.
                Rs5.Fields("PNO").Value = MfaBom.PATN + 80

                Rs5.Fields("MATNBR").Value = Rs11.Fields(MfaBom.MMPAT).Value
                Rs5.Fields("MATGPN").Value = Rs11.Fields(MfaBom.MMGPN).Value
                If Trim(BomPartName) <> "" Then
                    Rs5.Fields("MATDES").Value = BomPartName
                Else
                    Rs5.Fields("MATDES").Value = Rs11.Fields(MfaBom.MMPNM).Value
                End If

                Rs5.Fields("AQ").Value = Rs11.Fields(MfaBom.MMPAQ).Value

                Rs5.Fields("CHKOK").Value = MfaBom.MOK
                Rs5.Fields("MODELSTATUS").Value = MfaBom.MDLOK
                Rs5.Fields("PH").Value = MfaBom.PHOUTSIDE
                '新增10項
                Rs5.Fields("SCST").Value = MNOW
                Rs5.Fields("SFCTY").Value = MMFA

                Rs5.Fields("SCSTDLR").Value = MDLR
                Rs5.Fields("DLRRATE").Value = MRATE


                '-----存進廠商代號-----
                Rs5.Fields("SIMPNAME").Value = ExpTableStru.MCSTM


                Rs5.Update()

                MfaBom.PATN = MfaBom.PATN + 1 : MfaBom.TPATN = MfaBom.TPATN + 1
MCrossSeekOUT121:
                GoTo MSeek9999OUT121
OUT121TO160PAT:
            End If
        End If

OUTRS6RSDONE:
        ' Rs12 supplies parts 121..160, the last source read.
        If MfaBom.TPATN > 120 And MfaBom.TPATN <= 160 Then

            Rs12.Requery()
            Rs12.Index = "PRONBR"
            Rs12.Seek(MfaBom.MPRN)
            ' With no Rs12 record under MfaBom.MPRN, the call ends with 120 rows and TPATN at 121.
            If Rs12.EOF = False Then
                MfaBom.PATN = 1
                Mtrue = True
MSeek9999OUT161:
                If Mtrue = True Then GoTo MSeek9OUT161:
                GoTo OUTRS7RSDONE
MSeek9OUT161:
                ' After 160 parts the loop ends with TPATN at 161. No later source is read, so 160
                ' is the most rows one call writes.
                If MfaBom.TPATN > 160 Then
                    Mtrue = False
                    GoTo OUT161TO200PAT
                End If
                If MfaBom.PATN < 10 Then
                    MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                Else
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                End If
                MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"   '料號欄位
                MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"   '新料號欄位
                MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"   '物料說明欄位
                MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"    '數量欄位
                ' A blank slot in Rs12 ends the export with TPATN back in 120..159.
                If Trim(Rs12.Fields(MfaBom.MMPAT).Value) = "" Then
                    MfaBom.PATN = MfaBom.PATN - 1
                    MfaBom.TPATN = MfaBom.TPATN - 1
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                    Mtrue = False
                    GoTo MCrossSeekOUT161
                End If
                MfaBom.MPARTNB = Rs12.Fields(MfaBom.MMPAT).Value
                ' Rs12 parts are resolved against Rs4, Rs8 and Rs9 exactly as in the earlier
                ' blocks.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(MfaBom.MPARTNB)
                If Rs4.EOF = False Then
                    MfaBom.MOK = Rs4.Fields("CHKOK").Value
                    MfaBom.PHOUTSIDE = Rs4.Fields("PH").Value
                    MfaBom.MDLOK = Rs4.Fields("MODELSTATUS").Value
                    '新增10項
                    MNOW = Rs4.Fields("SCST").Value
                    MMFA = Rs4.Fields("SFCTY").Value

                    BomPartName = Rs4.Fields("MATNME01").Value

                    If IsDBNull(Rs4.Fields("SCSTDLR").Value) <> True AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
                        Rs8.MoveFirst()
                        If Trim(Rs8.Fields("DLR1").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR1").Value
                            MRATE = Rs8.Fields("NTD1").Value
                        ElseIf Trim(Rs8.Fields("DLR2").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR2").Value
                            MRATE = Rs8.Fields("NTD2").Value
                        ElseIf Trim(Rs8.Fields("DLR3").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR3").Value
                            MRATE = Rs8.Fields("NTD3").Value
                        ElseIf Trim(Rs8.Fields("DLR4").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR4").Value
                            MRATE = Rs8.Fields("NTD4").Value
                        ElseIf Trim(Rs8.Fields("DLR5").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                            MDLR = Rs8.Fields("DLR5").Value
                            MRATE = Rs8.Fields("NTD5").Value
                        Else
                            MDLR = "NT$"
                            MRATE = 1
                        End If
                    Else
                        MDLR = "NT$"
                        MRATE = 1
                    End If

                    '-----存進廠商代號-----
                    Rs9.Requery()
                    Rs9.Index = "CODE"
                    Rs9.Seek(MMFA)
                    If Rs9.EOF = False Then
                        MCSTM = Trim(Rs9.Fields("SNME").Value)
                    Else
                        MCSTM = ""
                    End If
                Else
                    MfaBom.MOK = ""
                    MfaBom.PHOUTSIDE = ""
                    MfaBom.MDLOK = ""
                    '新增10項
                    MNOW = 0
                    MMFA = ""

                    BomPartName = ""

                    MDLR = "NT$"
                    MRATE = 1
                    MCSTM = ""
                End If
                '新增10項
                Rs5.AddNew()
                ' For example, P01 of Rs12 becomes PNO 121.
                Rs5.Fields("PNO").Value = MfaBom.PATN + 120

                Rs5.Fields("MATNBR").Value = Rs12.Fields(MfaBom.MMPAT).Value
                Rs5.Fields("MATGPN").Value = Rs12.Fields(MfaBom.MMGPN).Value
                If Trim(BomPartName) <> "" Then
                    Rs5.Fields("MATDES").Value = BomPartName
                Else
                    Rs5.Fields("MATDES").Value = Rs12.Fields(MfaBom.MMPNM).Value
                End If

                Rs5.Fields("AQ").Value = Rs12.Fields(MfaBom.MMPAQ).Value

                Rs5.Fields("CHKOK").Value = MfaBom.MOK
                Rs5.Fields("MODELSTATUS").Value = MfaBom.MDLOK
                Rs5.Fields("PH").Value = MfaBom.PHOUTSIDE
                '新增10項
                Rs5.Fields("SCST").Value = MNOW
                Rs5.Fields("SFCTY").Value = MMFA

                Rs5.Fields("SCSTDLR").Value = MDLR
                Rs5.Fields("DLRRATE").Value = MRATE


                '-----存進廠商代號-----
                Rs5.Fields("SIMPNAME").Value = ExpTableStru.MCSTM


                Rs5.Update()

                ' After slot 40 of Rs12, this makes TPATN 161, which ends the loop at the next
                ' check.
                MfaBom.PATN = MfaBom.PATN + 1 : MfaBom.TPATN = MfaBom.TPATN + 1


MCrossSeekOUT161:
                GoTo MSeek9999OUT161
OUT161TO200PAT:

            End If
        End If

' Every path ends here with no further work, whether it comes through the blank-slot exit or after
' a full Rs12.
OUTRS7RSDONE:

    End Sub

End Class
