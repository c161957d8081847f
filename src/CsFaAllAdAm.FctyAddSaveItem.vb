' Saves the item being edited on the form into the factory item table held by Rs1, and picks one
' of three paths based on what the table already holds. If the original number (NBR) is new but
' the company number (OURNBR) already belongs to another row, a message box asks the user: Yes
' adds a row, and No hands control to FctyNbrAdd. If neither number exists, a fresh row is built
' from the text boxes; if NBR exists, the row found by it is updated. The Yes path and the update
' path then copy the first matching row's shared fields onto every row with the same OURNBR, with
' currency rates looked up through Rs100. A closing block may pass the saved item to PiToMdb and
' mirror it into Rs9, with data moving through form-level fields rather than arguments.
Imports adodb

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the text boxes and form-level fields such as MFA, OON, OnbNoSame, CaseType and WksRec,
    ''' and writes results back into shared fields such as MNBR, MON, MC and the MT* and M* values,
    ''' so the routines it calls and later callers see them. Every field write goes to whatever row
    ''' Rs1 sits on after the most recent Seek.
    ''' </summary>
    Sub FctyAddSaveItem()

        ' Both keys are trimmed here, but several later writes store the untrimmed text box
        ' contents, so a stored value and MNBR or MON can differ by surrounding spaces.
        MNBR = Trim(Text10.Text)
        MON = Trim(Text11.Text)

        ' OON is compared with the found row's OURNBR further down; when it is blank it takes the
        ' typed company number, so that comparison then checks the stored row against what the
        ' user entered.
        If Trim(OON) = "" Then
            OON = MON
        End If

        ' Requery refreshes Rs1 so rows saved by earlier steps are visible, and the NBR index must
        ' be set before Seek; option 1 is adSeekFirstEQ, which leaves the cursor on the first
        ' exact match or at EOF when there is none.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(MNBR, 1)

        ' EOF means no row has this original number yet; the next seek checks whether the company
        ' number is already used under a different original number.
        If Rs1.EOF Then
            Rs1.Requery()
            ' Same first-match seek on the OURNBR index; EOF here means neither number is in the
            ' table, which leads to the new-row branch further down.
            Rs1.Index = "OURNBR"
            Rs1.Seek(MON, 1)

            If Not Rs1.EOF Then
                ' OUREX is the original number already tied to MON, shown to the user so they can
                ' judge whether the two numbers describe one product.
                OUREX = Rs1.Fields("NBR").Value
                ' The message says this company number already exists for the factory but maps to
                ' original number OUREX rather than the one typed, and asks for Yes to add a
                ' record for it across the databases.
                MsgResponse = MsgBox("此工廠已經有此 " & Trim(MON) & " 公司編號了 ! 但所對應的原廠編號是 " & OUREX & " 不是 " & Trim(MNBR) & " 如你確定這兩個編號是同一個產品, 請點選 YES(Y), 以便系統替你加一筆資料到各資料庫 ! ", MsgBoxStyle.YesNo)
                ' No leaves the table untouched here and passes control to FctyNbrAdd; Yes adds a
                ' second row that shares MON.
                If MsgResponse = MsgBoxResult.No Then
                    FctyNbrAdd()
                Else

                    ' The new row is primed so no column is left null: every adVarWChar column
                    ' becomes an empty string and every other column, whatever its type, receives
                    ' 0.
                    Rs1.AddNew()
                    Dim i As Integer
                    For i = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    Next
                    Rs1.Fields("NBR").Value = MNBR
                    Rs1.Fields("OURNBR").Value = MON
                    ' Saving with only NBR and OURNBR set makes the row exist before the detailed
                    ' write; the requery and seek that follow reposition by OURNBR.
                    Rs1.Update()

                    ' Seek on the OURNBR index lands on the first row in index order with this
                    ' value, which can be the older row found above rather than the one just
                    ' added; the propagation loop later in this branch copies the shared fields to
                    ' every row with that OURNBR.
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(MON, 1)

                    Rs1.Fields("BRAND").Value = Text13.Text
                    Rs1.Fields("MODELA").Value = Text14.Text
                    Rs1.Fields("MODELB").Value = Text15.Text
                    Rs1.Fields("YEA").Value = Text16.Text
                    Rs1.Fields("DES1").Value = Text17.Text
                    Rs1.Fields("DES2").Value = Text18.Text
                    Rs1.Fields("DES3").Value = Text19.Text
                    Rs1.Fields("DES4").Value = Text110.Text
                    Rs1.Fields("DES5").Value = Text111.Text
                    Rs1.Fields("DES6").Value = Text112.Text
                    Rs1.Fields("DES7").Value = Text113.Text
                    Rs1.Fields("DES8").Value = Text114.Text
                    Rs1.Fields("DES9").Value = Text115.Text
                    Rs1.Fields("DES10").Value = Text116.Text
                    Rs1.Fields("FCTYNBR").Value = Text12.Text
                    Rs1.Fields("UNIT").Value = Text117.Text
                    ' FCTY is set to MFA here, replaced by Text124 below, and set back to MFA on
                    ' every matching row by the propagation loop.
                    Rs1.Fields("FCTY").Value = MFA
                    Rs1.Fields("HCRY").Value = Text128.Text
                    Rs1.Fields("PCRY").Value = Text125.Text
                    Rs1.Fields("LCRY").Value = Text131.Text

                    ' MC holds the entered unit price and falls back to 0 when the text is not
                    ' numeric; the price rules below treat a 0 price as no new price.
                    If IsNumeric(Text118.Text) Then
                        MC = CDbl(Text118.Text)
                    Else
                        MC = 0
                    End If

                    ' Quantity, pack, net weight and gross weight take the typed number, or 0 when
                    ' the box is empty or not numeric, so these columns never receive text.
                    If IsNumeric(Text119.Text) Then
                        Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
                    Else
                        Rs1.Fields("QNTY").Value = 0
                    End If

                    If IsNumeric(Text120.Text) Then
                        Rs1.Fields("PACK").Value = CDbl(Text120.Text)
                    Else
                        Rs1.Fields("PACK").Value = 0
                    End If

                    If IsNumeric(Text121.Text) Then
                        Rs1.Fields("NW").Value = CDbl(Text121.Text)
                    Else
                        Rs1.Fields("NW").Value = 0
                    End If

                    If IsNumeric(Text122.Text) Then
                        Rs1.Fields("GW").Value = CDbl(Text122.Text)
                    Else
                        Rs1.Fields("GW").Value = 0
                    End If

                    ' SASONBR, CSTDLR and CFTCBM are stored exactly as typed, with no numeric
                    ' check.
                    Rs1.Fields("SASONBR").Value = Text133.Text
                    Rs1.Fields("CSTDLR").Value = Text134.Text
                    Rs1.Fields("CFTCBM").Value = Text135.Text

                    ' The Q group (QUP, QQRAT, QCRY, QPRC, QDTE) is reset on every save through
                    ' this path.
                    Rs1.Fields("QUP").Value = 0
                    Rs1.Fields("QQRAT").Value = 0
                    Rs1.Fields("QCRY").Value = ""
                    Rs1.Fields("QPRC").Value = 0
                    Rs1.Fields("QDTE").Value = 0


                    ' MEA is PACK divided by QNTY, rounded to four places, when both are positive
                    ' numbers; otherwise it is the typed Text123 value, or 0. For example, QNTY 12
                    ' and PACK 3 give 0.25, and QNTY 3 and PACK 1 give 0.3333. The inner
                    ' comparison converts the text to numbers and is reached only after IsNumeric
                    ' has passed for both.
                    If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                        If Text119.Text > 0 And Text120.Text > 0 Then
                            Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
                        Else
                            If IsNumeric(Text123.Text) Then
                                Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                            Else
                                Rs1.Fields("MEA").Value = 0
                            End If
                        End If
                    Else
                        If IsNumeric(Text123.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                        Else
                            Rs1.Fields("MEA").Value = 0
                        End If
                    End If

                    ' Trimmed Text124 replaces the MFA value written above.
                    Rs1.Fields("FCTY").Value = Trim(Text124.Text)

                    ' A missing or zero lowest price is seeded with MC and dated today; HIPRC and
                    ' NOWPRC are seeded the same way, so a row with no price history takes the
                    ' entered price for all three.
                    If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                        Rs1.Fields("BSTPRC").Value = MC
                        Rs1.Fields("LDTE").Value = Today
                    End If

                    If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                        Rs1.Fields("HIPRC").Value = MC
                        Rs1.Fields("HDTE").Value = Today
                    End If

                    If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                        Rs1.Fields("NOWPRC").Value = MC
                        Rs1.Fields("PDTE").Value = Today
                    End If

                    ' After seeding, the bounds move. BSTPRC drops to MC when MC is nonzero and
                    ' lower, HIPRC rises when MC is higher, and NOWPRC follows any nonzero MC,
                    ' each change stamping its own date. For example, stored values of 10 lowest,
                    ' 12 highest and 11 current with MC 9 become 9, 12 and 9, with LDTE and PDTE
                    ' set to today; with MC 0, seeded values stay as they are.
                    If MC <> 0 And Rs1.Fields("BSTPRC").Value > MC Then
                        Rs1.Fields("BSTPRC").Value = MC
                        Rs1.Fields("LDTE").Value = Today
                    End If

                    If Rs1.Fields("HIPRC").Value < MC Then
                        Rs1.Fields("HIPRC").Value = MC
                        Rs1.Fields("HDTE").Value = Today
                    End If

                    If MC <> 0 Then
                        If Rs1.Fields("NOWPRC").Value <> MC Then
                            Rs1.Fields("NOWPRC").Value = MC
                            Rs1.Fields("PDTE").Value = Today
                        End If
                    End If

                    ' This update saves the details and prices before the currency rates are
                    ' looked up; the rate and dimension changes below are saved by the second
                    ' update.
                    Rs1.Update()


                    ' Each currency code is looked up in Rs100 with whatever index that recordset
                    ' already uses. A found row supplies its RATE, an unknown code gets rate 1,
                    ' and a blank code leaves the rate column as it was.
                    If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Seek(Rs1.Fields("HCRY").Value, 1)
                        If Not Rs100.EOF Then
                            Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                        Else
                            Rs1.Fields("HQRAT").Value = 1
                        End If
                    End If


                    If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Seek(Rs1.Fields("LCRY").Value, 1)
                        If Not Rs100.EOF Then
                            Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                        Else
                            Rs1.Fields("LQRAT").Value = 1
                        End If
                    End If
                    If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Seek(Rs1.Fields("PCRY").Value, 1)
                        If Not Rs100.EOF Then
                            Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                        Else
                            Rs1.Fields("PQRAT").Value = 1
                        End If
                    End If

                    ' Dimensions are overwritten only when the box holds a number; a blank or
                    ' non-numeric entry keeps the stored value instead of zeroing it.
                    If IsNumeric(Text70.Text) Then
                        Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
                    End If

                    If IsNumeric(Text71.Text) Then
                        Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
                    End If

                    If IsNumeric(Text72.Text) Then
                        Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
                    End If

                    ' CMINCH is always replaced with the typed text, even when the box is blank,
                    ' unlike the three dimensions above.
                    Rs1.Fields("CMINCH").Value = Text73.Text

                    Rs1.Update()

                    ' After the save, the first row with this company number is reloaded and its
                    ' fields are captured in the MT* variables as the master copy for the
                    ' propagation loop.
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(MON, 1)
                    If Not Rs1.EOF Then
                        MTON = Rs1.Fields("OURNBR").Value
                        MTNBR = Rs1.Fields("NBR").Value
                        MTBND = Rs1.Fields("BRAND").Value
                        MTDLA = Rs1.Fields("MODELA").Value
                        MTDLB = Rs1.Fields("MODELB").Value
                        MTYE = Rs1.Fields("YEA").Value
                        FTN = Rs1.Fields("FCTYNBR").Value
                        MTPQ = Rs1.Fields("QNTY").Value
                        TCFT = Rs1.Fields("PACK").Value
                        TNW = Rs1.Fields("NW").Value
                        TGW = Rs1.Fields("GW").Value
                        MTDS1 = Rs1.Fields("DES1").Value
                        MTDS2 = Rs1.Fields("DES2").Value
                        MTDS3 = Rs1.Fields("DES3").Value
                        MTDS4 = Rs1.Fields("DES4").Value
                        MTDS5 = Rs1.Fields("DES5").Value
                        MTDS6 = Rs1.Fields("DES6").Value
                        MTDS7 = Rs1.Fields("DES7").Value
                        MTDS8 = Rs1.Fields("DES8").Value
                        MTDS9 = Rs1.Fields("DES9").Value
                        MTDS10 = Rs1.Fields("DES10").Value
                        MTU = Rs1.Fields("UNIT").Value
                        MTHI = Rs1.Fields("HIPRC").Value
                        MTBST = Rs1.Fields("BSTPRC").Value
                        MTNOW = Rs1.Fields("NOWPRC").Value
                        MTMEA = Rs1.Fields("MEA").Value
                        MTMFA = MFA
                        MTHD = Rs1.Fields("HDTE").Value
                        MTLD = Rs1.Fields("LDTE").Value
                        MTPD = Rs1.Fields("PDTE").Value
                        MTSASON = Rs1.Fields("SASONBR").Value


                        ' Rs1 is ordered by the OURNBR index and the seek started at the first
                        ' match, so rows sharing MTON are contiguous. Each one gets the master
                        ' values and is saved. At the first different value, MoveLast followed by
                        ' MoveNext drives the cursor to EOF and ends the loop. The first pass
                        ' rewrites the master row with its own values.
                        Do While Not Rs1.EOF
                            If Rs1.Fields("OURNBR").Value = MTON Then

                                Rs1.Fields("BRAND").Value = MTBND
                                Rs1.Fields("MODELA").Value = MTDLA
                                Rs1.Fields("MODELB").Value = MTDLB
                                Rs1.Fields("YEA").Value = MTYE
                                Rs1.Fields("FCTYNBR").Value = FTN
                                Rs1.Fields("QNTY").Value = MTPQ
                                Rs1.Fields("PACK").Value = TCFT
                                Rs1.Fields("NW").Value = TNW
                                Rs1.Fields("GW").Value = TGW
                                Rs1.Fields("DES1").Value = MTDS1
                                Rs1.Fields("DES2").Value = MTDS2
                                Rs1.Fields("DES3").Value = MTDS3
                                Rs1.Fields("DES4").Value = MTDS4
                                Rs1.Fields("DES5").Value = MTDS5
                                Rs1.Fields("DES6").Value = MTDS6
                                Rs1.Fields("DES7").Value = MTDS7
                                Rs1.Fields("DES8").Value = MTDS8
                                Rs1.Fields("DES9").Value = MTDS9
                                Rs1.Fields("DES10").Value = MTDS10
                                Rs1.Fields("UNIT").Value = MTU
                                Rs1.Fields("HIPRC").Value = MTHI
                                Rs1.Fields("BSTPRC").Value = MTBST
                                Rs1.Fields("NOWPRC").Value = MTNOW
                                Rs1.Fields("MEA").Value = MTMEA
                                ' FCTY is copied from MFA rather than from the master row, so
                                ' every row sharing the company number, the master included, ends
                                ' up with MFA.
                                Rs1.Fields("FCTY").Value = MFA
                                Rs1.Fields("HDTE").Value = MTHD
                                Rs1.Fields("LDTE").Value = MTLD
                                Rs1.Fields("PDTE").Value = MTPD
                                Rs1.Fields("SASONBR").Value = MTSASON

                                Rs1.Update()

                                Rs1.MoveNext()
                            Else
                                Rs1.MoveLast()
                                Rs1.MoveNext()
                            End If
                        Loop
                    End If

                    ' The closing block of this method tests OnbNoSame and is skipped while it
                    ' holds Y, so the PiToMdb and Rs9 step does not run from here.
                    Call DoFctyToAllgroup()
                    OnbNoSame = "Y"
                    Call CorrectNotSameOurnbr()
                End If
            Else
                ' Neither number exists, so a wholly new row is built, primed by the same rule:
                ' string columns empty and all others 0.
                Rs1.AddNew()
                Dim i As Integer
                For i = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                Next
                Rs1.Fields("NBR").Value = Text10.Text
                ' A blank company number falls back to the original number, so OURNBR is never
                ' left empty; both are stored as typed, without trimming.
                If Trim(Text11.Text) <> "" Then
                    Rs1.Fields("OURNBR").Value = Text11.Text
                Else
                    Rs1.Fields("OURNBR").Value = Text10.Text
                End If

                Rs1.Fields("FCTYNBR").Value = Text12.Text
                Rs1.Fields("BRAND").Value = Text13.Text
                Rs1.Fields("MODELA").Value = Text14.Text
                Rs1.Fields("MODELB").Value = Text15.Text
                Rs1.Fields("YEA").Value = Text16.Text
                Rs1.Fields("DES1").Value = Text17.Text
                Rs1.Fields("DES2").Value = Text18.Text
                Rs1.Fields("DES3").Value = Text19.Text
                Rs1.Fields("DES4").Value = Text110.Text
                Rs1.Fields("DES5").Value = Text111.Text
                Rs1.Fields("DES6").Value = Text112.Text
                Rs1.Fields("DES7").Value = Text113.Text
                Rs1.Fields("DES8").Value = Text114.Text
                Rs1.Fields("DES9").Value = Text115.Text
                Rs1.Fields("DES10").Value = Text116.Text
                Rs1.Fields("UNIT").Value = Text117.Text
                Rs1.Fields("FCTY").Value = MFA
                ' The entered price seeds HUP, PUP and LUP as well as HIPRC, NOWPRC and BSTPRC,
                ' each of the latter three dated today; 0 is used throughout when the box is not
                ' numeric.
                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("HUP").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("HUP").Value = 0
                End If

                Rs1.Fields("HCRY").Value = Text128.Text

                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("HIPRC").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("HIPRC").Value = 0
                End If


                Rs1.Fields("HDTE").Value = Today

                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("PUP").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("PUP").Value = 0
                End If

                Rs1.Fields("PCRY").Value = Text125.Text

                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("NOWPRC").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("NOWPRC").Value = 0
                End If

                Rs1.Fields("PDTE").Value = Today

                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("LUP").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("LUP").Value = 0
                End If

                ' On this path LCRY is taken from Text125, the same box as PCRY, so the two codes
                ' and their looked-up rates match.
                Rs1.Fields("LCRY").Value = Text125.Text

                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("BSTPRC").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("BSTPRC").Value = 0
                End If

                Rs1.Fields("LDTE").Value = Today

                ' MC is refreshed from the same price box so the shared field matches what was
                ' stored; the prices above were written directly rather than from MC.
                If IsNumeric(Text118.Text) Then
                    MC = CDbl(Text118.Text)
                Else
                    MC = 0
                End If

                If IsNumeric(Text119.Text) Then
                    Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
                Else
                    Rs1.Fields("QNTY").Value = 0
                End If

                If IsNumeric(Text120.Text) Then
                    Rs1.Fields("PACK").Value = CDbl(Text120.Text)
                Else
                    Rs1.Fields("PACK").Value = 0
                End If

                If IsNumeric(Text121.Text) Then
                    Rs1.Fields("NW").Value = CDbl(Text121.Text)
                Else
                    Rs1.Fields("NW").Value = 0
                End If

                If IsNumeric(Text122.Text) Then
                    Rs1.Fields("GW").Value = CDbl(Text122.Text)
                Else
                    Rs1.Fields("GW").Value = 0
                End If

                Rs1.Fields("QUP").Value = 0
                Rs1.Fields("QQRAT").Value = 0
                Rs1.Fields("QCRY").Value = ""
                Rs1.Fields("QPRC").Value = 0
                Rs1.Fields("QDTE").Value = 0

                ' Same MEA rule as the confirm path: PACK over QNTY rounded to four places when
                ' both are positive, else Text123, else 0.
                If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                    If Text119.Text > 0 And Text120.Text > 0 Then
                        Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
                    Else
                        If IsNumeric(Text123.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                        Else
                            Rs1.Fields("MEA").Value = 0
                        End If
                    End If
                Else
                    If IsNumeric(Text123.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                    Else
                        Rs1.Fields("MEA").Value = 0
                    End If
                End If

                Rs1.Fields("FCTY").Value = Trim(Text124.Text)


                Rs1.Fields("SASONBR").Value = Text133.Text
                Rs1.Fields("CSTDLR").Value = Text134.Text
                Rs1.Fields("CFTCBM").Value = Text135.Text
                ' The first save commits the new row; the rates and dimensions below are written
                ' to it and saved by the second update.
                Rs1.Update()

                ' Same rate lookup as above; because the row was primed, a blank currency code
                ' leaves its rate at 0 rather than 1.
                If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("HCRY").Value, 1)
                    If Not Rs100.EOF Then
                        Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("HQRAT").Value = 1
                    End If
                End If

                If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("LCRY").Value, 1)
                    If Not Rs100.EOF Then
                        Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("LQRAT").Value = 1
                    End If
                End If

                If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("PCRY").Value, 1)
                    If Not Rs100.EOF Then
                        Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("PQRAT").Value = 1
                    End If
                End If

                If IsNumeric(Text70.Text) Then
                    Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
                End If

                If IsNumeric(Text71.Text) Then
                    Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
                End If

                If IsNumeric(Text72.Text) Then
                    Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
                End If

                Rs1.Fields("CMINCH").Value = Text73.Text

                Rs1.Update()

                ' As on the confirm path, OnbNoSame is set to Y, which the closing test at the end
                ' of the method checks.
                Call DoFctyToAllgroup()
                OnbNoSame = "Y"
                Call CorrectNotSameOurnbr()
            End If
        Else

            ' NBR already exists. If its stored company number differs from OON, the mismatch is
            ' handed to CorrectNotSameOurnbr with OnbNoSame set to Y.
            If Trim(Rs1.Fields("OURNBR").Value) <> Trim(OON) Then
                OnbNoSame = "Y"
                Call CorrectNotSameOurnbr()
            Else
            End If

            ' The field update runs only when OnbNoSame equals N; any other value skips straight
            ' to the closing test.
            If OnbNoSame = "N" Then
                ' The typed company number is written and saved first so the row can be found
                ' again by its new OURNBR. MON is then reset to the stored, trimmed value so the
                ' seek uses what is actually in the table.
                Rs1.Fields("OURNBR").Value = Text11.Text
                Rs1.Update()
                MON = Trim(Rs1.Fields("OURNBR").Value)

                Rs1.Requery()
                Rs1.Index = "OURNBR"
                ' Seek lands on the first row in OURNBR order with MON, which need not be the row
                ' found by NBR when several rows share that company number.
                Rs1.Seek(MON, 1)
                Rs1.Fields("BRAND").Value = Text13.Text
                Rs1.Fields("MODELA").Value = Text14.Text
                Rs1.Fields("MODELB").Value = Text15.Text
                Rs1.Fields("YEA").Value = Text16.Text
                Rs1.Fields("DES1").Value = Text17.Text
                Rs1.Fields("DES2").Value = Text18.Text
                Rs1.Fields("DES3").Value = Text19.Text
                Rs1.Fields("DES4").Value = Text110.Text
                Rs1.Fields("DES5").Value = Text111.Text
                Rs1.Fields("DES6").Value = Text112.Text
                Rs1.Fields("DES7").Value = Text113.Text
                Rs1.Fields("DES8").Value = Text114.Text
                Rs1.Fields("DES9").Value = Text115.Text
                Rs1.Fields("DES10").Value = Text116.Text
                Rs1.Fields("FCTYNBR").Value = Text12.Text
                Rs1.Fields("UNIT").Value = Text117.Text
                Rs1.Fields("FCTY").Value = MFA
                Rs1.Fields("HCRY").Value = Text128.Text
                Rs1.Fields("PCRY").Value = Text125.Text
                Rs1.Fields("LCRY").Value = Text131.Text


                ' From here the update follows the confirm path: numbers default to 0 when not
                ' numeric, the Q group is reset, MEA is derived, and the price bounds are adjusted
                ' against MC.
                If IsNumeric(Text118.Text) Then
                    MC = CDbl(Text118.Text)
                Else
                    MC = 0
                End If

                If IsNumeric(Text119.Text) Then
                    Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
                Else
                    Rs1.Fields("QNTY").Value = 0
                End If

                If IsNumeric(Text120.Text) Then
                    Rs1.Fields("PACK").Value = CDbl(Text120.Text)
                Else
                    Rs1.Fields("PACK").Value = 0
                End If

                If IsNumeric(Text121.Text) Then
                    Rs1.Fields("NW").Value = CDbl(Text121.Text)
                Else
                    Rs1.Fields("NW").Value = 0
                End If

                If IsNumeric(Text122.Text) Then
                    Rs1.Fields("GW").Value = CDbl(Text122.Text)
                Else
                    Rs1.Fields("GW").Value = 0
                End If

                Rs1.Fields("QUP").Value = 0
                Rs1.Fields("QQRAT").Value = 0
                Rs1.Fields("QCRY").Value = ""
                Rs1.Fields("QPRC").Value = 0
                Rs1.Fields("QDTE").Value = 0

                If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                    If Text119.Text > 0 And Text120.Text > 0 Then
                        Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
                    Else
                        If IsNumeric(Text123.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                        Else
                            Rs1.Fields("MEA").Value = 0
                        End If
                    End If
                Else
                    If IsNumeric(Text123.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                    Else
                        Rs1.Fields("MEA").Value = 0
                    End If
                End If

                Rs1.Fields("FCTY").Value = Trim(Text124.Text)

                Rs1.Fields("SASONBR").Value = Text133.Text
                Rs1.Fields("CSTDLR").Value = Text134.Text
                Rs1.Fields("CFTCBM").Value = Text135.Text

                If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                    Rs1.Fields("BSTPRC").Value = MC
                    Rs1.Fields("LDTE").Value = Today
                End If

                If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                    Rs1.Fields("HIPRC").Value = MC
                    Rs1.Fields("HDTE").Value = Today
                End If

                If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                    Rs1.Fields("NOWPRC").Value = MC
                    Rs1.Fields("PDTE").Value = Today
                End If

                If MC <> 0 And Rs1.Fields("BSTPRC").Value > MC Then
                    Rs1.Fields("BSTPRC").Value = MC
                    Rs1.Fields("LDTE").Value = Today
                End If

                If Rs1.Fields("HIPRC").Value < MC Then
                    Rs1.Fields("HIPRC").Value = MC
                    Rs1.Fields("HDTE").Value = Today
                End If

                ' With a nonzero MC, the lowest and highest prices are checked again and the
                ' current price is set to MC when it differs; with MC 0, none of the three moves.
                ' For example, a stored current price of 11 with MC 11 leaves PDTE unchanged,
                ' while MC 11.5 sets NOWPRC to 11.5 dated today.
                If MC <> 0 Then
                    If Rs1.Fields("BSTPRC").Value > MC Then
                        Rs1.Fields("BSTPRC").Value = MC
                        Rs1.Fields("LDTE").Value = Today
                    End If
                    If Rs1.Fields("HIPRC").Value < MC Then
                        Rs1.Fields("HIPRC").Value = MC
                        Rs1.Fields("HDTE").Value = Today
                    End If
                    If Rs1.Fields("NOWPRC").Value <> MC Then
                        Rs1.Fields("NOWPRC").Value = MC
                        Rs1.Fields("PDTE").Value = Today
                    End If
                End If

                ' Saves the details and prices; the rates and dimensions below are saved by the
                ' next update.
                Rs1.Update()

                If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("HCRY").Value, 1)
                    If Not Rs100.EOF Then
                        Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("HQRAT").Value = 1
                    End If
                End If

                If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("LCRY").Value, 1)
                    If Not Rs100.EOF Then
                        Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("LQRAT").Value = 1
                    End If
                End If

                If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("PCRY").Value, 1)
                    If Not Rs100.EOF Then
                        Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("PQRAT").Value = 1
                    End If
                End If

                If IsNumeric(Text70.Text) Then
                    Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
                End If

                If IsNumeric(Text71.Text) Then
                    Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
                End If

                If IsNumeric(Text72.Text) Then
                    Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
                End If

                Rs1.Fields("CMINCH").Value = Text73.Text

                Rs1.Update()

                ' Same propagation as the confirm path: the first row with MON becomes the master
                ' copy, and its values, with FCTY taken from MFA, are written to every row sharing
                ' that company number.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(MON, 1)
                If Not Rs1.EOF Then
                    MTON = Rs1.Fields("OURNBR").Value
                    MTNBR = Rs1.Fields("NBR").Value
                    MTBND = Rs1.Fields("BRAND").Value
                    MTDLA = Rs1.Fields("MODELA").Value
                    MTDLB = Rs1.Fields("MODELB").Value
                    MTYE = Rs1.Fields("YEA").Value
                    FTN = Rs1.Fields("FCTYNBR").Value
                    MTPQ = Rs1.Fields("QNTY").Value
                    TCFT = Rs1.Fields("PACK").Value
                    TNW = Rs1.Fields("NW").Value
                    TGW = Rs1.Fields("GW").Value
                    MTDS1 = Rs1.Fields("DES1").Value
                    MTDS2 = Rs1.Fields("DES2").Value
                    MTDS3 = Rs1.Fields("DES3").Value
                    MTDS4 = Rs1.Fields("DES4").Value
                    MTDS5 = Rs1.Fields("DES5").Value
                    MTDS6 = Rs1.Fields("DES6").Value
                    MTDS7 = Rs1.Fields("DES7").Value
                    MTDS8 = Rs1.Fields("DES8").Value
                    MTDS9 = Rs1.Fields("DES9").Value
                    MTDS10 = Rs1.Fields("DES10").Value
                    MTU = Rs1.Fields("UNIT").Value
                    MTHI = Rs1.Fields("HIPRC").Value
                    MTBST = Rs1.Fields("BSTPRC").Value
                    MTNOW = Rs1.Fields("NOWPRC").Value
                    MTMEA = Rs1.Fields("MEA").Value
                    MTMFA = MFA
                    MTHD = Rs1.Fields("HDTE").Value
                    MTLD = Rs1.Fields("LDTE").Value
                    MTPD = Rs1.Fields("PDTE").Value
                    MTSASON = Rs1.Fields("SASONBR").Value


                    ' The loop ends at EOF. Matching rows are updated and stepped over, and the
                    ' first non-matching row triggers MoveLast then MoveNext to leave the range.
                    Do While Not Rs1.EOF
                        If Rs1.Fields("OURNBR").Value = MTON Then

                            Rs1.Fields("BRAND").Value = MTBND
                            Rs1.Fields("MODELA").Value = MTDLA
                            Rs1.Fields("MODELB").Value = MTDLB
                            Rs1.Fields("YEA").Value = MTYE
                            Rs1.Fields("FCTYNBR").Value = FTN
                            Rs1.Fields("QNTY").Value = MTPQ
                            Rs1.Fields("PACK").Value = TCFT
                            Rs1.Fields("NW").Value = TNW
                            Rs1.Fields("GW").Value = TGW
                            Rs1.Fields("DES1").Value = MTDS1
                            Rs1.Fields("DES2").Value = MTDS2
                            Rs1.Fields("DES3").Value = MTDS3
                            Rs1.Fields("DES4").Value = MTDS4
                            Rs1.Fields("DES5").Value = MTDS5
                            Rs1.Fields("DES6").Value = MTDS6
                            Rs1.Fields("DES7").Value = MTDS7
                            Rs1.Fields("DES8").Value = MTDS8
                            Rs1.Fields("DES9").Value = MTDS9
                            Rs1.Fields("DES10").Value = MTDS10
                            Rs1.Fields("UNIT").Value = MTU
                            Rs1.Fields("HIPRC").Value = MTHI
                            Rs1.Fields("BSTPRC").Value = MTBST
                            Rs1.Fields("NOWPRC").Value = MTNOW
                            Rs1.Fields("MEA").Value = MTMEA
                            Rs1.Fields("FCTY").Value = MFA
                            Rs1.Fields("HDTE").Value = MTHD
                            Rs1.Fields("LDTE").Value = MTLD
                            Rs1.Fields("PDTE").Value = MTPD
                            Rs1.Fields("SASONBR").Value = MTSASON

                            Rs1.Update()

                            Rs1.MoveNext()
                        Else
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                        End If
                    Loop
                End If
            End If
        End If

        ' Runs only when OnbNoSame is not Y. It reloads the row by original number and fills the
        ' M* shared fields that the PiToMdb call and the Rs9 copy below read.
        If OnbNoSame <> "Y" Then
            Rs1.Requery()
            Rs1.Index = "NBR"
            Rs1.Seek(MNBR, 1)
            If Not Rs1.EOF Then
                MNBR = Rs1.Fields("NBR").Value
                MON = Rs1.Fields("OURNBR").Value
                FNBR = Rs1.Fields("FCTYNBR").Value
                MBND = Rs1.Fields("BRAND").Value
                MDLA = Rs1.Fields("MODELA").Value
                MDLB = Rs1.Fields("MODELB").Value
                MYE = Rs1.Fields("YEA").Value
                MDS1 = Rs1.Fields("DES1").Value
                MDS2 = Rs1.Fields("DES2").Value
                MDS3 = Rs1.Fields("DES3").Value
                MDS4 = Rs1.Fields("DES4").Value
                MDS5 = Rs1.Fields("DES5").Value
                MDS6 = Rs1.Fields("DES6").Value
                MDS7 = Rs1.Fields("DES7").Value
                MDS8 = Rs1.Fields("DES8").Value
                MDS9 = Rs1.Fields("DES9").Value
                MDS10 = Rs1.Fields("DES10").Value
                ' MQ, MQUP and MUP start at 0, while MC, MNOW and MPIC all take the stored NOWPRC,
                ' so what follows uses the current price after the bound adjustments above.
                MQ = 0
                MU = Rs1.Fields("UNIT").Value
                MQUP = 0
                MUP = 0
                ' MFA now comes from the row's stored FCTY, so the Rs9 key below uses the stored
                ' factory value.
                MFA = Rs1.Fields("FCTY").Value
                MC = Rs1.Fields("NOWPRC").Value
                MNOW = Rs1.Fields("NOWPRC").Value
                MPIC = Rs1.Fields("NOWPRC").Value
                MMEA = Rs1.Fields("MEA").Value
                MPQ = Rs1.Fields("QNTY").Value
                MCFT = Rs1.Fields("PACK").Value
                MNW = Rs1.Fields("NW").Value
                MGW = Rs1.Fields("GW").Value

                ' TODES and TODBS are set to Y or N from the two check boxes before PiToMdb is
                ' called.
                If ChkToDes.Checked = True Then
                    TODES = "Y"
                Else
                    TODES = "N"
                End If

                If ChkToDbs.Checked = False Then
                    TODBS = "N"
                Else
                    TODBS = "Y"
                End If

                ' MNBR is reset to the trimmed typed number, which equals the stored NBR that the
                ' seek just matched.
                MNBR = Trim(Text10.Text)
                MON = MON
                Call PiToMdb()
                ' Only the HKS case keeps a copy in Rs9, keyed by original number and factory
                ' through the compound NBRFCTY index; Seek takes both key values as an object
                ' array.
                If CaseType = "HKS" Then
                    Rs9.Requery()
                    Rs9.Index = "NBRFCTY"
                    Rs9.Seek(New Object() {MNBR, MFA}, 1)

                    ' A missing row is primed and saved blank first, then given the next ITMREC
                    ' number (WksRec + 1, with WksRec advanced to match) and the item fields. For
                    ' example, WksRec 40 gives ITMREC 41 and leaves WksRec at 41.
                    If Rs9.EOF Then
                        Rs9.AddNew()
                        Dim i As Integer
                        For i = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(i).Type = DataTypeEnum.adVarWChar Then
                                Rs9.Fields(i).Value = ""
                            Else
                                Rs9.Fields(i).Value = 0
                            End If

                        Next
                        Rs9.Update()
                        Rs9.Fields("ITMREC").Value = WksRec + 1
                        WksRec = WksRec + 1
                        Rs9.Fields("NBR").Value = MNBR
                        Rs9.Fields("OURNBR").Value = MON
                        Rs9.Fields("FCTYNBR").Value = FNBR
                        Rs9.Fields("BRAND").Value = MBND
                        Rs9.Fields("MODELA").Value = MDLA
                        Rs9.Fields("MODELB").Value = MDLB
                        Rs9.Fields("YEA").Value = MYE
                        Rs9.Fields("UNIT").Value = MU
                        Rs9.Fields("DES1").Value = MDS1
                        Rs9.Fields("DES2").Value = MDS2
                        Rs9.Fields("DES3").Value = MDS3
                        Rs9.Fields("DES4").Value = MDS4
                        Rs9.Fields("DES5").Value = MDS5
                        Rs9.Fields("DES6").Value = MDS6
                        Rs9.Fields("DES7").Value = MDS7
                        Rs9.Fields("DES8").Value = MDS8
                        Rs9.Fields("DES9").Value = MDS9
                        Rs9.Fields("DES10").Value = MDS10
                        Rs9.Fields("NOWPRC").Value = MC
                        Rs9.Fields("FCTY").Value = MFA
                        Rs9.Fields("QNTY").Value = MPQ
                        Rs9.Fields("PACK").Value = MCFT
                        Rs9.Fields("NW").Value = MNW
                        Rs9.Fields("GW").Value = MGW
                        ' PDTE comes straight from Rs1's current row, the one found by NBR above.
                        Rs9.Fields("PDTE").Value = Rs1.Fields("PDTE").Value
                        Rs9.Update()
                    Else
                        ' An existing Rs9 row keeps its ITMREC, and every other copied field is
                        ' overwritten with the same values used for a new row.
                        Rs9.Fields("NBR").Value = MNBR
                        Rs9.Fields("OURNBR").Value = MON
                        Rs9.Fields("FCTYNBR").Value = FNBR
                        Rs9.Fields("BRAND").Value = MBND
                        Rs9.Fields("MODELA").Value = MDLA
                        Rs9.Fields("MODELB").Value = MDLB
                        Rs9.Fields("YEA").Value = MYE
                        Rs9.Fields("UNIT").Value = MU
                        Rs9.Fields("DES1").Value = MDS1
                        Rs9.Fields("DES2").Value = MDS2
                        Rs9.Fields("DES3").Value = MDS3
                        Rs9.Fields("DES4").Value = MDS4
                        Rs9.Fields("DES5").Value = MDS5
                        Rs9.Fields("DES6").Value = MDS6
                        Rs9.Fields("DES7").Value = MDS7
                        Rs9.Fields("DES8").Value = MDS8
                        Rs9.Fields("DES9").Value = MDS9
                        Rs9.Fields("DES10").Value = MDS10
                        Rs9.Fields("NOWPRC").Value = MC
                        Rs9.Fields("FCTY").Value = MFA
                        Rs9.Fields("QNTY").Value = MPQ
                        Rs9.Fields("PACK").Value = MCFT
                        Rs9.Fields("NW").Value = MNW
                        Rs9.Fields("GW").Value = MGW
                        Rs9.Fields("PDTE").Value = Rs1.Fields("PDTE").Value

                        Rs9.Update()
                    End If
                End If


            End If
        End If

        ' The counter is advanced on every call that reaches this line, whichever path was taken,
        ' including the No answer handed to FctyNbrAdd.
        PiQtItemTrn = PiQtItemTrn + 1
    End Sub

End Class
