' Builds rows in the Rs5 recordset from part lists stored as numbered column groups (P01NBR,
' P01GPN, P01NME, P01AQ up to P40…) across up to four chained source records. It then merges in
' parts from a second chain of up to four records, found by the text in TxtBomCopy(1), adding only
' part numbers Rs5 does not yet hold. For every part, Rs4 is searched by part number for status,
' cost and factory fields, the first row of Rs8 maps the part's currency code to a rate, and Rs9
' maps the factory code to a short name. PATN tracks the slot inside the current record and TPATN
' the running item number, and only a completely filled record (TPATN passing 40, 80 or 120) leads
' on to the next record in a chain. Every working value is a form-level field shared with the rest
' of the class: Rs1 is read at whatever record is current, and MPRN must already hold the key for
' the continuation records.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two phases. First it appends every listed part of Rs1 and its continuation records
    ''' Rs10, Rs11 and Rs12 to Rs5, numbering the rows 1 to 160 by position. Then it walks Rs15,
    ''' Rs16, Rs17 and Rs18 and appends only parts not yet in Rs5, numbered after the existing rows.
    ''' Rs8 must contain at least one row, because MoveFirst is called on it whenever a part has a
    ''' foreign currency code.
    ''' </summary>
    Sub Rs1ToRs5ForCopyAddAfter()
        ' PATN is the slot number inside the record being read (1 to 40). TPATN is the item number
        ' across the whole chain, and its value decides which continuation block runs next. Both
        ' start at 1 for the first record.
        PATN = 1
        TPATN = 1
        ' Mtrue keeps each While loop running. It is cleared either by a blank slot or by reaching
        ' the 40-slot limit of the current record.
        Mtrue = True
        While Mtrue
            ' Caps the first record at 40 slots. When slot 40 is written, TPATN becomes 41, the
            ' next pass takes the Else branch, and the loop ends with TPATN at 41, which is the
            ' value the Rs10 block checks for.
            If TPATN <= 40 Then
                ' Column names need a two-digit slot number. Str(7) gives " 7", Trim makes it "7",
                ' and the padding makes it "07", so slot 7 reads P07NBR. Slot 12 needs no padding
                ' and reads P12NBR.
                If PATN < 10 Then
                    MPATN = "0" & Trim(Str(PATN))
                Else
                    MPATN = Trim(Str(PATN))
                End If
                ' Each slot has four columns sharing the same P-number prefix: the part number,
                ' the GPN value, the name and the AQ value. All four are rebuilt for every slot.
                MMPAT = "P" & MPATN & "NBR"
                MMGPN = "P" & MPATN & "GPN"
                MMPNM = "P" & MPATN & "NME"
                MMPAQ = "P" & MPATN & "AQ"
                ' A blank part number marks the end of the list, and later slots are not examined.
                ' The counters are stepped back so they equal the number of parts written. For
                ' example, a blank at slot 8 leaves PATN and TPATN at 7, and since 7 is not above
                ' 40, none of the continuation blocks run.
                If Trim(Rs1.Fields(MMPAT).Value) = "" Then
                    PATN = PATN - 1
                    TPATN = TPATN - 1
                    ' Leaves MPATN holding the final count without zero padding (for example "7"),
                    ' unlike the padded form used while building column names.
                    MPATN = Trim(Str(PATN))
                    Mtrue = False
                Else
                    ' Requery, Index, Seek: Rs4 is refreshed and then searched on its MATNBR
                    ' index. Seek uses the index assigned just before it, so the Index line must
                    ' stay ahead of the Seek.
                    MPARTNB = Rs1.Fields(MMPAT).Value
                    Rs4.Requery()
                    Rs4.Index = "MATNBR"
                    Rs4.Seek(MPARTNB)
                    ' When the part exists in Rs4, its check flag, PH, model status, SCST cost,
                    ' factory code and name are copied into the shared fields used to fill the new
                    ' Rs5 row.
                    If Not Rs4.EOF Then
                        MOK = Rs4.Fields("CHKOK").Value
                        PHOUTSIDE = Rs4.Fields("PH").Value
                        MDLOK = Rs4.Fields("MODELSTATUS").Value
                        MNOW = Rs4.Fields("SCST").Value
                        MMFA = Rs4.Fields("SFCTY").Value
                        BomPartName = Rs4.Fields("MATNME01").Value
                        ' Only a currency code that is present, non-blank and not the literal
                        ' "NT$" is looked up in Rs8. IsDBNull is tested first, and AndAlso
                        ' short-circuits, so Trim is never applied to a null value.
                        If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
                            ' Only the first row of Rs8 is consulted. It holds five code/rate
                            ' pairs, DLR1/NTD1 through DLR5/NTD5.
                            Rs8.MoveFirst()
                            ' The pairs are compared in order after trimming both sides, and the
                            ' first match wins. If DLR2 and DLR4 both equal the part's code, the
                            ' DLR2/NTD2 pair is used.
                            If Trim(Rs8.Fields("DLR1").Value) = Trim(Rs4.Fields("SCSTDLR").Value) Then
                                ' MDLR takes the untrimmed value from Rs8, so any padding in that
                                ' column is stored into Rs5 as it is.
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
                                ' A currency code that matches none of the five pairs falls back
                                ' to "NT$" with rate 1, so DLRRATE is always set for the new row.
                                MDLR = "NT$"
                                MRATE = 1
                            End If
                        Else
                            ' A null, blank or "NT$" code gets the same "NT$" and rate 1 default
                            ' without touching Rs8.
                            MDLR = "NT$"
                            MRATE = 1
                        End If
                        ' The factory code just read from Rs4 is looked up on Rs9's CODE index to
                        ' get a trimmed short name. An unknown code leaves MCSTM empty instead of
                        ' keeping the name from the previous part.
                        Rs9.Requery()
                        Rs9.Index = "CODE"
                        Rs9.Seek(MMFA)
                        If Not Rs9.EOF Then
                            MCSTM = Trim(Rs9.Fields("SNME").Value)
                        Else
                            MCSTM = ""
                        End If
                    Else
                        ' If the part is absent from Rs4, every shared field is reset to an empty
                        ' or default value: SCST 0, "NT$" with rate 1. The row is still written,
                        ' using only the source slot's own columns, and nothing carries over from
                        ' the previous part.
                        MOK = ""
                        PHOUTSIDE = ""
                        MDLOK = ""
                        MNOW = 0
                        MMFA = ""
                        BomPartName = ""
                        MDLR = "NT$"
                        MRATE = 1
                        MCSTM = ""
                    End If
                    ' Appends the row for this slot. In this first block PATN and TPATN move
                    ' together, so PNO equals the slot number (1 to 40).
                    Rs5.AddNew()
                    Rs5.Fields("PNO").Value = PATN
                    Rs5.Fields("MATNBR").Value = Rs1.Fields(MMPAT).Value
                    Rs5.Fields("MATGPN").Value = Rs1.Fields(MMGPN).Value
                    ' The name from Rs4 is preferred. The source slot's NME column is used only
                    ' when that name is blank or the part was not found in Rs4.
                    If Trim(BomPartName) <> "" Then
                        Rs5.Fields("MATDES").Value = BomPartName
                    Else
                        Rs5.Fields("MATDES").Value = Rs1.Fields(MMPNM).Value
                    End If
                    Rs5.Fields("AQ").Value = Rs1.Fields(MMPAQ).Value
                    Rs5.Fields("CHKOK").Value = MOK
                    Rs5.Fields("MODELSTATUS").Value = MDLOK
                    Rs5.Fields("PH").Value = PHOUTSIDE
                    Rs5.Fields("SCST").Value = MNOW
                    Rs5.Fields("SFCTY").Value = MMFA
                    Rs5.Fields("SCSTDLR").Value = MDLR
                    Rs5.Fields("DLRRATE").Value = MRATE
                    Rs5.Fields("SIMPNAME").Value = MCSTM
                    ' Update saves the pending row before the loop moves on and the next AddNew
                    ' begins another.
                    Rs5.Update()
                    ' Both counters advance only after a row is written. A blank slot is the only
                    ' other way out besides the 40-slot cap.
                    PATN = PATN + 1 '排list no
                    TPATN = TPATN + 1 '排 item no
                End If
            Else
                ' The cap was reached, so TPATN is 41 here. Any value from 41 to 80 lets the next
                ' block run.
                Mtrue = False
            End If
        End While
        ' The second record of the chain is read only when the first record filled all 40 slots. A
        ' shorter list leaves TPATN at 39 or less, so this block and the ones after it are
        ' skipped.
        If TPATN > 40 And TPATN <= 80 Then
            Rs10.Requery()
            Rs10.Index = "PRONBR"
            ' The continuation record is located by MPRN on the PRONBR index. If it is not found,
            ' TPATN stays at 41, so the 81-to-120 and 121-to-160 blocks are skipped as well.
            Rs10.Seek(MPRN)
            If Not Rs10.EOF Then
                ' PATN restarts at slot 01 of the new record while TPATN carries on from 41. The
                ' limit of 80 therefore allows another 40 slots.
                PATN = 1
                Mtrue = True
                While Mtrue
                    If TPATN <= 80 Then
                        If PATN < 10 Then
                            MPATN = "0" & Trim(Str(PATN))
                        Else
                            MPATN = Trim(Str(PATN))
                        End If
                        MMPAT = "P" & MPATN & "NBR"
                        MMGPN = "P" & MPATN & "GPN"
                        MMPNM = "P" & MPATN & "NME"
                        MMPAQ = "P" & MPATN & "AQ"
                        ' A blank slot stops this record too. TPATN is stepped back to the last
                        ' item written, at most 79, so the Rs11 block does not run.
                        If Trim(Rs10.Fields(MMPAT).Value) = "" Then
                            PATN = PATN - 1
                            TPATN = TPATN - 1
                            MPATN = Trim(Str(PATN))
                            Mtrue = False
                        Else
                            ' The same Rs4, Rs8 and Rs9 lookups as in the first record, but the
                            ' part number comes from the current slot of Rs10.
                            MPARTNB = Rs10.Fields(MMPAT).Value
                            Rs4.Requery()
                            Rs4.Index = "MATNBR"
                            Rs4.Seek(MPARTNB)
                            If Not Rs4.EOF Then
                                MOK = Rs4.Fields("CHKOK").Value
                                PHOUTSIDE = Rs4.Fields("PH").Value
                                MDLOK = Rs4.Fields("MODELSTATUS").Value
                                MNOW = Rs4.Fields("SCST").Value
                                MMFA = Rs4.Fields("SFCTY").Value
                                BomPartName = Rs4.Fields("MATNME01").Value
                                If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                Rs9.Requery()
                                Rs9.Index = "CODE"
                                Rs9.Seek(MMFA)
                                If Not Rs9.EOF Then
                                    MCSTM = Trim(Rs9.Fields("SNME").Value)
                                Else
                                    MCSTM = ""
                                End If
                            Else
                                MOK = ""
                                PHOUTSIDE = ""
                                MDLOK = ""
                                MNOW = 0
                                MMFA = ""
                                BomPartName = ""
                                MDLR = "NT$"
                                MRATE = 1
                                MCSTM = ""
                            End If
                            Rs5.AddNew()
                            ' Item numbers continue past the first record: slot 1 of Rs10 becomes
                            ' PNO 41 and slot 40 becomes PNO 80. PATN plus 40 equals TPATN at this
                            ' point.
                            Rs5.Fields("PNO").Value = PATN + 40
                            Rs5.Fields("MATNBR").Value = Rs10.Fields(MMPAT).Value
                            Rs5.Fields("MATGPN").Value = Rs10.Fields(MMGPN).Value
                            If Trim(BomPartName) <> "" Then
                                Rs5.Fields("MATDES").Value = BomPartName
                            Else
                                Rs5.Fields("MATDES").Value = Rs10.Fields(MMPNM).Value
                            End If
                            Rs5.Fields("AQ").Value = Rs10.Fields(MMPAQ).Value
                            Rs5.Fields("CHKOK").Value = MOK
                            Rs5.Fields("MODELSTATUS").Value = MDLOK
                            Rs5.Fields("PH").Value = PHOUTSIDE
                            Rs5.Fields("SCST").Value = MNOW
                            Rs5.Fields("SFCTY").Value = MMFA
                            Rs5.Fields("SCSTDLR").Value = MDLR
                            Rs5.Fields("DLRRATE").Value = MRATE
                            Rs5.Fields("SIMPNAME").Value = MCSTM
                            Rs5.Update()
                            ' After slot 40 of Rs10, TPATN reaches 81 and the While condition
                            ' fails on the next pass. That value is what opens the Rs11 block.
                            PATN = PATN + 1 '排list no
                            TPATN = TPATN + 1 '排 item no
                        End If
                    Else
                        Mtrue = False
                    End If
                End While
            End If
        End If
        ' The third record is reached only if Rs1 and Rs10 were both completely filled, which
        ' leaves TPATN at exactly 81.
        If TPATN > 80 And TPATN <= 120 Then
            Rs11.Requery()
            Rs11.Index = "PRONBR"
            ' Rs11 is searched with the same MPRN key as Rs10, but on its own PRONBR index, so
            ' each continuation record comes from its own recordset.
            Rs11.Seek(MPRN)
            If Not Rs11.EOF Then
                ' The slot numbering restarts at 1 for Rs11. The loop limit of 120 gives this
                ' record 40 slots.
                PATN = 1
                Mtrue = True
                While Mtrue
                    If TPATN <= 120 Then
                        If PATN < 10 Then
                            MPATN = "0" & Trim(Str(PATN))
                        Else
                            MPATN = Trim(Str(PATN))
                        End If
                        MMPAT = "P" & MPATN & "NBR"
                        MMGPN = "P" & MPATN & "GPN"
                        MMPNM = "P" & MPATN & "NME"
                        MMPAQ = "P" & MPATN & "AQ"
                        ' A blank slot in Rs11 ends the chain, leaving TPATN at 119 or less, so
                        ' the Rs12 block is skipped.
                        If Trim(Rs11.Fields(MMPAT).Value) = "" Then
                            PATN = PATN - 1
                            TPATN = TPATN - 1
                            MPATN = Trim(Str(PATN))
                            Mtrue = False
                        Else
                            MPARTNB = Rs11.Fields(MMPAT).Value
                            Rs4.Requery()
                            Rs4.Index = "MATNBR"
                            Rs4.Seek(MPARTNB)
                            If Not Rs4.EOF Then
                                MOK = Rs4.Fields("CHKOK").Value
                                PHOUTSIDE = Rs4.Fields("PH").Value
                                MDLOK = Rs4.Fields("MODELSTATUS").Value
                                MNOW = Rs4.Fields("SCST").Value
                                MMFA = Rs4.Fields("SFCTY").Value
                                BomPartName = Rs4.Fields("MATNME01").Value
                                If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                Rs9.Requery()
                                Rs9.Index = "CODE"
                                Rs9.Seek(MMFA)
                                If Not Rs9.EOF Then
                                    MCSTM = Trim(Rs9.Fields("SNME").Value)
                                Else
                                    MCSTM = ""
                                End If
                            Else
                                MOK = ""
                                PHOUTSIDE = ""
                                MDLOK = ""
                                MNOW = 0
                                MMFA = ""
                                BomPartName = ""
                                MDLR = "NT$"
                                MRATE = 1
                                MCSTM = ""
                            End If
                            Rs5.AddNew()
                            ' Offset 80 for the third record: slot 5 of Rs11 is stored as PNO 85.
                            Rs5.Fields("PNO").Value = PATN + 80
                            Rs5.Fields("MATNBR").Value = Rs11.Fields(MMPAT).Value
                            Rs5.Fields("MATGPN").Value = Rs11.Fields(MMGPN).Value
                            If Trim(BomPartName) <> "" Then
                                Rs5.Fields("MATDES").Value = BomPartName
                            Else
                                Rs5.Fields("MATDES").Value = Rs11.Fields(MMPNM).Value
                            End If
                            Rs5.Fields("AQ").Value = Rs11.Fields(MMPAQ).Value
                            Rs5.Fields("CHKOK").Value = MOK
                            Rs5.Fields("MODELSTATUS").Value = MDLOK
                            Rs5.Fields("PH").Value = PHOUTSIDE
                            Rs5.Fields("SCST").Value = MNOW
                            Rs5.Fields("SFCTY").Value = MMFA
                            Rs5.Fields("SCSTDLR").Value = MDLR
                            Rs5.Fields("DLRRATE").Value = MRATE
                            Rs5.Fields("SIMPNAME").Value = MCSTM
                            Rs5.Update()
                            PATN = PATN + 1 '排list no
                            TPATN = TPATN + 1 '排 item no
                        End If
                    Else
                        Mtrue = False
                    End If
                End While
            End If
        End If
        ' The fourth and last record of the first chain. Items beyond 160 are never read, because
        ' no block follows this one.
        If TPATN > 120 And TPATN <= 160 Then
            Rs12.Requery()
            Rs12.Index = "PRONBR"
            ' Rs12 is located by MPRN like the other continuation records. If no match is found,
            ' the first phase ends with 120 items written.
            Rs12.Seek(MPRN)
            If Not Rs12.EOF Then
                PATN = 1
                Mtrue = True
                While Mtrue
                    If TPATN <= 160 Then
                        If PATN < 10 Then
                            MPATN = "0" & Trim(Str(PATN))
                        Else
                            MPATN = Trim(Str(PATN))
                        End If
                        MMPAT = "P" & MPATN & "NBR"
                        MMGPN = "P" & MPATN & "GPN"
                        MMPNM = "P" & MPATN & "NME"
                        MMPAQ = "P" & MPATN & "AQ"
                        ' A blank slot here ends the first phase early. A full Rs12 ends it with
                        ' TPATN at 161.
                        If Trim(Rs12.Fields(MMPAT).Value) = "" Then
                            PATN = PATN - 1
                            TPATN = TPATN - 1
                            MPATN = Trim(Str(PATN))
                            Mtrue = False
                        Else
                            MPARTNB = Rs12.Fields(MMPAT).Value
                            Rs4.Requery()
                            Rs4.Index = "MATNBR"
                            Rs4.Seek(MPARTNB)
                            If Not Rs4.EOF Then
                                MOK = Rs4.Fields("CHKOK").Value
                                PHOUTSIDE = Rs4.Fields("PH").Value
                                MDLOK = Rs4.Fields("MODELSTATUS").Value
                                MNOW = Rs4.Fields("SCST").Value
                                MMFA = Rs4.Fields("SFCTY").Value
                                BomPartName = Rs4.Fields("MATNME01").Value
                                If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                Rs9.Requery()
                                Rs9.Index = "CODE"
                                Rs9.Seek(MMFA)
                                If Not Rs9.EOF Then
                                    MCSTM = Trim(Rs9.Fields("SNME").Value)
                                Else
                                    MCSTM = ""
                                End If
                            Else
                                MOK = ""
                                PHOUTSIDE = ""
                                MDLOK = ""
                                MNOW = 0
                                MMFA = ""
                                BomPartName = ""
                                MDLR = "NT$"
                                MRATE = 1
                                MCSTM = ""
                            End If
                            Rs5.AddNew()
                            ' Offset 120 for the fourth record: slot 40 of Rs12 is stored as PNO
                            ' 160, the highest number this first phase produces.
                            Rs5.Fields("PNO").Value = PATN + 120
                            Rs5.Fields("MATNBR").Value = Rs12.Fields(MMPAT).Value
                            Rs5.Fields("MATGPN").Value = Rs12.Fields(MMGPN).Value
                            If Trim(BomPartName) <> "" Then
                                Rs5.Fields("MATDES").Value = BomPartName
                            Else
                                Rs5.Fields("MATDES").Value = Rs12.Fields(MMPNM).Value
                            End If
                            Rs5.Fields("AQ").Value = Rs12.Fields(MMPAQ).Value
                            Rs5.Fields("CHKOK").Value = MOK
                            Rs5.Fields("MODELSTATUS").Value = MDLOK
                            Rs5.Fields("PH").Value = PHOUTSIDE
                            Rs5.Fields("SCST").Value = MNOW
                            Rs5.Fields("SFCTY").Value = MMFA
                            Rs5.Fields("SCSTDLR").Value = MDLR
                            Rs5.Fields("DLRRATE").Value = MRATE
                            Rs5.Fields("SIMPNAME").Value = MCSTM
                            ' Saves the row before the loop advances, just as in the earlier
                            ' records.
                            Rs5.Update()
                            PATN = PATN + 1 '排list no
                            TPATN = TPATN + 1 '排 item no
                        End If
                    Else
                        Mtrue = False
                    End If
                End While
            End If
        End If
        ' Second phase: parts from a copy source are merged into Rs5. The first record is found by
        ' the text in TxtBomCopy(1) on Rs15's PRONBR index. If nothing matches, the whole second
        ' phase is skipped.
        Rs15.Requery()
        Rs15.Index = "PRONBR"
        Rs15.Seek(TxtBomCopy(1).Text) 'for item nos 1 to 40
        If Not Rs15.EOF Then
            PATN = 1
            ' Both counters are reset, and the first phase's totals are discarded. From here on
            ' TPATN counts slots read from the copy source, not rows in Rs5.
            TPATN = 1
            Mtrue = True
            While Mtrue
                ' The same 40-slot limit as in the first phase. Reaching it leaves TPATN at 41,
                ' which opens the Rs16 block.
                If TPATN <= 40 Then
                    If PATN < 10 Then
                        MPATN = "0" & Trim(Str(PATN))
                    Else
                        MPATN = Trim(Str(PATN))
                    End If
                    MMPAT = "P" & MPATN & "NBR"
                    MMGPN = "P" & MPATN & "GPN"
                    MMPNM = "P" & MPATN & "NME"
                    MMPAQ = "P" & MPATN & "AQ"
                    ' A blank slot ends the copy source list, leaving TPATN below 41, so Rs16,
                    ' Rs17 and Rs18 are not read.
                    If Trim(Rs15.Fields(MMPAT).Value) = "" Then
                        PATN = PATN - 1
                        TPATN = TPATN - 1
                        MPATN = Trim(Str(PATN))
                        Mtrue = False
                    Else
                        MPARTNB = Rs15.Fields(MMPAT).Value
                        ' Rs5 is refreshed and searched by part number on its MATNBR index. This
                        ' check finds rows appended by the first phase and rows added earlier in
                        ' this loop, so each part number is added only once.
                        Rs5.Requery()
                        Rs5.Index = "MATNBR"
                        Rs5.Seek(MPARTNB)
                        ' EOF means the part is not yet in Rs5, so it gets a new row built with
                        ' the same lookups as in the first phase. A part already present is
                        ' skipped without changing its existing row.
                        If Rs5.EOF Then '排 old items
                            Rs4.Requery()
                            Rs4.Index = "MATNBR"
                            Rs4.Seek(MPARTNB)
                            If Not Rs4.EOF Then
                                MOK = Rs4.Fields("CHKOK").Value
                                PHOUTSIDE = Rs4.Fields("PH").Value
                                MDLOK = Rs4.Fields("MODELSTATUS").Value
                                MNOW = Rs4.Fields("SCST").Value
                                MMFA = Rs4.Fields("SFCTY").Value
                                BomPartName = Rs4.Fields("MATNME01").Value
                                If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                Rs9.Requery()
                                Rs9.Index = "CODE"
                                Rs9.Seek(MMFA)
                                If Not Rs9.EOF Then
                                    MCSTM = Trim(Rs9.Fields("SNME").Value)
                                Else
                                    MCSTM = ""
                                End If
                            Else
                                MOK = ""
                                PHOUTSIDE = ""
                                MDLOK = ""
                                MNOW = 0
                                MMFA = ""
                                BomPartName = ""
                                MDLR = "NT$"
                                MRATE = 1
                                MCSTM = ""
                            End If
                            Rs5.AddNew()
                            ' The new row is numbered one past the count the recordset reports,
                            ' not by slot number, because skipped duplicates leave gaps in the
                            ' slots. If RecordCount reports 12, the new row gets PNO 13.
                            Rs5.Fields("PNO").Value = Rs5.RecordCount + 1
                            ' The part number, GPN, name fallback and AQ come from the Rs15 slot.
                            ' Everything else comes from the Rs4, Rs8 and Rs9 lookups just done.
                            Rs5.Fields("MATNBR").Value = Rs15.Fields(MMPAT).Value
                            Rs5.Fields("MATGPN").Value = Rs15.Fields(MMGPN).Value
                            If Trim(BomPartName) <> "" Then
                                Rs5.Fields("MATDES").Value = BomPartName
                            Else
                                Rs5.Fields("MATDES").Value = Rs15.Fields(MMPNM).Value
                            End If
                            Rs5.Fields("AQ").Value = Rs15.Fields(MMPAQ).Value
                            Rs5.Fields("CHKOK").Value = MOK
                            Rs5.Fields("MODELSTATUS").Value = MDLOK
                            Rs5.Fields("PH").Value = PHOUTSIDE
                            Rs5.Fields("SCST").Value = MNOW
                            Rs5.Fields("SFCTY").Value = MMFA
                            Rs5.Fields("SCSTDLR").Value = MDLR
                            Rs5.Fields("DLRRATE").Value = MRATE
                            Rs5.Fields("SIMPNAME").Value = MCSTM
                            Rs5.Update()
                        End If
                        ' The counters advance whether or not a row was added. This keeps the
                        ' 40-slot boundary tied to the Rs15 record rather than to the number of
                        ' rows added.
                        PATN = PATN + 1 '排list no
                        TPATN = TPATN + 1 '排 item no
                    End If
                Else
                    Mtrue = False
                End If
            End While
            ' Rs16 is read whenever all 40 slots of Rs15 held a part, even if most were
            ' duplicates. For example, 40 filled slots with 30 already in Rs5 add 10 rows and
            ' still leave TPATN at 41.
            If TPATN > 40 And TPATN <= 80 Then
                Rs16.Requery()
                Rs16.Index = "PRONBR"
                ' The continuation record uses the same TxtBomCopy(1) text, searched on Rs16's own
                ' PRONBR index.
                Rs16.Seek(TxtBomCopy(1).Text) 'for item nos 41 to 80
                If Not Rs16.EOF Then
                    ' The slot number restarts while TPATN continues from 41. The limit of 80
                    ' gives Rs16 up to 40 slots.
                    PATN = 1
                    Mtrue = True
                    While Mtrue
                        If TPATN <= 80 Then
                            If PATN < 10 Then
                                MPATN = "0" & Trim(Str(PATN))
                            Else
                                MPATN = Trim(Str(PATN))
                            End If
                            MMPAT = "P" & MPATN & "NBR"
                            MMGPN = "P" & MPATN & "GPN"
                            MMPNM = "P" & MPATN & "NME"
                            MMPAQ = "P" & MPATN & "AQ"
                            If Trim(Rs16.Fields(MMPAT).Value) = "" Then
                                PATN = PATN - 1
                                TPATN = TPATN - 1
                                MPATN = Trim(Str(PATN))
                                Mtrue = False
                            Else
                                MPARTNB = Rs16.Fields(MMPAT).Value
                                ' The duplicate check runs again for each slot. It also covers
                                ' parts added from Rs15 moments earlier, so a part listed in both
                                ' records is added once.
                                Rs5.Requery()
                                Rs5.Index = "MATNBR"
                                Rs5.Seek(MPARTNB)
                                If Rs5.EOF Then '排 old items
                                    Rs4.Requery()
                                    Rs4.Index = "MATNBR"
                                    Rs4.Seek(MPARTNB)
                                    If Not Rs4.EOF Then
                                        MOK = Rs4.Fields("CHKOK").Value
                                        PHOUTSIDE = Rs4.Fields("PH").Value
                                        MDLOK = Rs4.Fields("MODELSTATUS").Value
                                        MNOW = Rs4.Fields("SCST").Value
                                        MMFA = Rs4.Fields("SFCTY").Value
                                        BomPartName = Rs4.Fields("MATNME01").Value
                                        If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                        Rs9.Requery()
                                        Rs9.Index = "CODE"
                                        Rs9.Seek(MMFA)
                                        If Not Rs9.EOF Then
                                            MCSTM = Trim(Rs9.Fields("SNME").Value)
                                        Else
                                            MCSTM = ""
                                        End If
                                    Else
                                        MOK = ""
                                        PHOUTSIDE = ""
                                        MDLOK = ""
                                        MNOW = 0
                                        MMFA = ""
                                        BomPartName = ""
                                        MDLR = "NT$"
                                        MRATE = 1
                                        MCSTM = ""
                                    End If
                                    Rs5.AddNew()
                                    ' Numbered from the reported record count, so rows from Rs16
                                    ' continue straight after whatever Rs5 already holds.
                                    Rs5.Fields("PNO").Value = Rs5.RecordCount + 1
                                    Rs5.Fields("MATNBR").Value = Rs16.Fields(MMPAT).Value
                                    Rs5.Fields("MATGPN").Value = Rs16.Fields(MMGPN).Value
                                    If Trim(BomPartName) <> "" Then
                                        Rs5.Fields("MATDES").Value = BomPartName
                                    Else
                                        Rs5.Fields("MATDES").Value = Rs16.Fields(MMPNM).Value
                                    End If
                                    Rs5.Fields("AQ").Value = Rs16.Fields(MMPAQ).Value
                                    Rs5.Fields("CHKOK").Value = MOK
                                    Rs5.Fields("MODELSTATUS").Value = MDLOK
                                    Rs5.Fields("PH").Value = PHOUTSIDE
                                    Rs5.Fields("SCST").Value = MNOW
                                    Rs5.Fields("SFCTY").Value = MMFA
                                    Rs5.Fields("SCSTDLR").Value = MDLR
                                    Rs5.Fields("DLRRATE").Value = MRATE
                                    Rs5.Fields("SIMPNAME").Value = MCSTM
                                    Rs5.Update()
                                End If
                                ' As with Rs15, skipped duplicates still advance TPATN, so a full
                                ' Rs16 ends at 81 and opens the Rs17 block.
                                PATN = PATN + 1 '排list no
                                TPATN = TPATN + 1 '排 item no
                            End If
                        Else
                            Mtrue = False
                        End If
                    End While
                End If
            End If
            ' The third copy source record is read only when Rs15 and Rs16 both had all 40 slots
            ' filled.
            If TPATN > 80 And TPATN <= 120 Then
                Rs17.Requery()
                Rs17.Index = "PRONBR"
                ' Rs17 is located by the same text field on its PRONBR index. If no match is
                ' found, TPATN stays at 81 and the Rs18 block is skipped too.
                Rs17.Seek(TxtBomCopy(1).Text) 'for item nos 81 to 120
                If Not Rs17.EOF Then
                    PATN = 1
                    Mtrue = True
                    While Mtrue
                        If TPATN <= 120 Then
                            If PATN < 10 Then
                                MPATN = "0" & Trim(Str(PATN))
                            Else
                                MPATN = Trim(Str(PATN))
                            End If
                            MMPAT = "P" & MPATN & "NBR"
                            MMGPN = "P" & MPATN & "GPN"
                            MMPNM = "P" & MPATN & "NME"
                            MMPAQ = "P" & MPATN & "AQ"
                            ' A blank slot in Rs17 ends the merge, leaving TPATN at 119 or less.
                            If Trim(Rs17.Fields(MMPAT).Value) = "" Then
                                PATN = PATN - 1
                                TPATN = TPATN - 1
                                MPATN = Trim(Str(PATN))
                                Mtrue = False
                            Else
                                MPARTNB = Rs17.Fields(MMPAT).Value
                                Rs5.Requery()
                                Rs5.Index = "MATNBR"
                                Rs5.Seek(MPARTNB)
                                ' Only part numbers not already present in Rs5 reach the lookup
                                ' and append steps.
                                If Rs5.EOF Then '排 old items
                                    Rs4.Requery()
                                    Rs4.Index = "MATNBR"
                                    Rs4.Seek(MPARTNB)
                                    If Not Rs4.EOF Then
                                        MOK = Rs4.Fields("CHKOK").Value
                                        PHOUTSIDE = Rs4.Fields("PH").Value
                                        MDLOK = Rs4.Fields("MODELSTATUS").Value
                                        MNOW = Rs4.Fields("SCST").Value
                                        MMFA = Rs4.Fields("SFCTY").Value
                                        BomPartName = Rs4.Fields("MATNME01").Value
                                        If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                        Rs9.Requery()
                                        Rs9.Index = "CODE"
                                        Rs9.Seek(MMFA)
                                        If Not Rs9.EOF Then
                                            MCSTM = Trim(Rs9.Fields("SNME").Value)
                                        Else
                                            MCSTM = ""
                                        End If
                                    Else
                                        MOK = ""
                                        PHOUTSIDE = ""
                                        MDLOK = ""
                                        MNOW = 0
                                        MMFA = ""
                                        BomPartName = ""
                                        MDLR = "NT$"
                                        MRATE = 1
                                        MCSTM = ""
                                    End If
                                    Rs5.AddNew()
                                    ' New rows keep following the current record count, regardless
                                    ' of which slot or source record they came from.
                                    Rs5.Fields("PNO").Value = Rs5.RecordCount + 1
                                    Rs5.Fields("MATNBR").Value = Rs17.Fields(MMPAT).Value
                                    Rs5.Fields("MATGPN").Value = Rs17.Fields(MMGPN).Value
                                    If Trim(BomPartName) <> "" Then
                                        Rs5.Fields("MATDES").Value = BomPartName
                                    Else
                                        Rs5.Fields("MATDES").Value = Rs17.Fields(MMPNM).Value
                                    End If
                                    Rs5.Fields("AQ").Value = Rs17.Fields(MMPAQ).Value
                                    Rs5.Fields("CHKOK").Value = MOK
                                    Rs5.Fields("MODELSTATUS").Value = MDLOK
                                    Rs5.Fields("PH").Value = PHOUTSIDE
                                    Rs5.Fields("SCST").Value = MNOW
                                    Rs5.Fields("SFCTY").Value = MMFA
                                    Rs5.Fields("SCSTDLR").Value = MDLR
                                    Rs5.Fields("DLRRATE").Value = MRATE
                                    Rs5.Fields("SIMPNAME").Value = MCSTM
                                    Rs5.Update()
                                End If
                                ' A full Rs17 leaves TPATN at 121, the only value that opens the
                                ' final block.
                                PATN = PATN + 1 '排list no
                                TPATN = TPATN + 1 '排 item no
                            End If
                        Else
                            Mtrue = False
                        End If
                    End While
                End If
            End If
            ' The last copy source record. Slots beyond item 160 of the copy chain are never
            ' merged.
            If TPATN > 120 And TPATN <= 160 Then
                Rs18.Requery()
                Rs18.Index = "PRONBR"
                ' Rs18 is found by the same TxtBomCopy(1) text as the other three copy records.
                Rs18.Seek(TxtBomCopy(1).Text)
                If Not Rs18.EOF Then
                    PATN = 1
                    Mtrue = True
                    While Mtrue
                        If TPATN <= 160 Then
                            If PATN < 10 Then
                                MPATN = "0" & Trim(Str(PATN))
                            Else
                                MPATN = Trim(Str(PATN))
                            End If
                            MMPAT = "P" & MPATN & "NBR"
                            MMGPN = "P" & MPATN & "GPN"
                            MMPNM = "P" & MPATN & "NME"
                            MMPAQ = "P" & MPATN & "AQ"
                            ' A blank slot ends the merge here. A full record ends it with TPATN
                            ' at 161, and no further record is read.
                            If Trim(Rs18.Fields(MMPAT).Value) = "" Then
                                PATN = PATN - 1
                                TPATN = TPATN - 1
                                MPATN = Trim(Str(PATN))
                                Mtrue = False
                            Else
                                MPARTNB = Rs18.Fields(MMPAT).Value
                                Rs5.Requery()
                                Rs5.Index = "MATNBR"
                                Rs5.Seek(MPARTNB)
                                ' The duplicate check is the same as in the earlier copy records,
                                ' against everything Rs5 holds at this moment.
                                If Rs5.EOF Then '排 old items
                                    Rs4.Requery()
                                    Rs4.Index = "MATNBR"
                                    Rs4.Seek(MPARTNB)
                                    If Not Rs4.EOF Then
                                        MOK = Rs4.Fields("CHKOK").Value
                                        PHOUTSIDE = Rs4.Fields("PH").Value
                                        MDLOK = Rs4.Fields("MODELSTATUS").Value
                                        MNOW = Rs4.Fields("SCST").Value
                                        MMFA = Rs4.Fields("SFCTY").Value
                                        BomPartName = Rs4.Fields("MATNME01").Value
                                        If Not IsDBNull(Rs4.Fields("SCSTDLR").Value) AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "NT$" AndAlso Trim(Rs4.Fields("SCSTDLR").Value) <> "" Then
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
                                        Rs9.Requery()
                                        Rs9.Index = "CODE"
                                        Rs9.Seek(MMFA)
                                        If Not Rs9.EOF Then
                                            MCSTM = Trim(Rs9.Fields("SNME").Value)
                                        Else
                                            MCSTM = ""
                                        End If
                                    Else
                                        MOK = ""
                                        PHOUTSIDE = ""
                                        MDLOK = ""
                                        MNOW = 0
                                        MMFA = ""
                                        BomPartName = ""
                                        MDLR = "NT$"
                                        MRATE = 1
                                        MCSTM = ""
                                    End If
                                    Rs5.AddNew()
                                    ' Numbered from the record count, like every row added in the
                                    ' second phase.
                                    Rs5.Fields("PNO").Value = Rs5.RecordCount + 1
                                    Rs5.Fields("MATNBR").Value = Rs18.Fields(MMPAT).Value
                                    Rs5.Fields("MATGPN").Value = Rs18.Fields(MMGPN).Value
                                    If Trim(BomPartName) <> "" Then
                                        Rs5.Fields("MATDES").Value = BomPartName
                                    Else
                                        Rs5.Fields("MATDES").Value = Rs18.Fields(MMPNM).Value
                                    End If
                                    Rs5.Fields("AQ").Value = Rs18.Fields(MMPAQ).Value
                                    Rs5.Fields("CHKOK").Value = MOK
                                    Rs5.Fields("MODELSTATUS").Value = MDLOK
                                    Rs5.Fields("PH").Value = PHOUTSIDE
                                    Rs5.Fields("SCST").Value = MNOW
                                    Rs5.Fields("SFCTY").Value = MMFA
                                    Rs5.Fields("SCSTDLR").Value = MDLR
                                    Rs5.Fields("DLRRATE").Value = MRATE
                                    Rs5.Fields("SIMPNAME").Value = MCSTM
                                    Rs5.Update()
                                End If
                                ' When the method returns, PATN and TPATN describe the copy source
                                ' (the last slot read and the item count), not the number of rows
                                ' in Rs5.
                                PATN = PATN + 1 '排list no
                                TPATN = TPATN + 1 '排 item no
                            End If
                        Else
                            Mtrue = False
                        End If
                    End While
                End If
            End If
        End If
    End Sub
End Class
