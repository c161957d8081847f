' Saves the item typed into the Text1 boxes to the ADO recordset Rs1, then makes the records that
' share its OURNBR value agree on their common columns. When Para2 is "AD", the item is inserted
' or updated by NBR, and the first record in its OURNBR group supplies values to the whole group.
' When Para2 is "AM", YesNo boxes ask how a changed NBR, a changed OURNBR or changed fields should
' be merged, the answers go into the FF and GG flags, and the matching rewrite passes run. Lookups
' follow one order: Requery, set Rs1.Index, Seek, then test EOF. The MT*, FTN, TCFT, TNW and TGW
' members carry one record's values from a read step to a write pass; afterwards
' A000BItemToMatlist, A000ItemShow and A000NbrAdd are called as the path requires.
Imports ADODB
Imports System.Math


Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Para2 selects the work: "AD" and "AM" run the branches below, and any other value makes the
    ''' call write and show nothing. The "AM" path compares OMON with Text1(1) and ONBR with
    ''' Text1(0), so both must be set before the call.
    ''' </summary>
    Public Sub A000ItemSave2()
        If Para2 = "AD" Then
            ' Requery refreshes Rs1 so the Seek sees rows written by earlier Updates. Seek needs
            ' Index set first, and adSeekFirstEQ lands on the first row whose NBR equals Text1(0),
            ' or at EOF when there is none.
            Rs1.Requery()
            Rs1.Index = "NBR"
            Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)

            ' EOF means no record has this NBR yet, so a row will be inserted; the Else branch
            ' further down updates the existing record in place instead.
            If Rs1.EOF = True Then
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                ' A second lookup by OURNBR decides how much of the form goes into the new row.
                ' When a group with this OURNBR already exists, only the identifying and
                ' descriptive fields are set, and the group pass after the save fills the rest
                ' from the group's first record.
                Rs1.Seek(Text1(1).Text, SeekEnum.adSeekFirstEQ)

                If Rs1.EOF <> True Then
                    ' AddNew starts a blank row whose columns are pre-filled before any form value
                    ' is written.
                    Rs1.AddNew()
                    ' Each column from index 1 upward gets a default so none stays null: type 202
                    ' is ADO's adVarWChar and gets an empty string, and every other type gets 0.
                    ' Column 0 is not touched by this loop.
                    For i As Integer = 1 To Rs1.Fields.Count - 1
                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    Next

                    ' In this case only NBR, OURNBR, the brand, model, year and description
                    ' fields, UNIT, PROMDL, PRODES and RPRC come from the form. FCTYNBR, OURNB2,
                    ' PRONBR, PUNIT, the measures, NOWPRC, CST, AORB and MRP stay blank or zero
                    ' until the group pass copies them in.
                    Rs1.Fields("NBR").Value = Text1(0).Text
                    Rs1.Fields("OURNBR").Value = Text1(1).Text

                    Rs1.Fields("BRAND").Value = Text1(5).Text

                    Rs1.Fields("MODELA").Value = Text1(6).Text
                    Rs1.Fields("MODELB").Value = Text1(7).Text
                    Rs1.Fields("YEA").Value = Text1(8).Text
                    Rs1.Fields("DES1").Value = Text1(9).Text
                    Rs1.Fields("DES2").Value = Text1(10).Text
                    Rs1.Fields("DES3").Value = Text1(11).Text
                    Rs1.Fields("DES4").Value = Text1(12).Text
                    Rs1.Fields("DES5").Value = Text1(13).Text
                    Rs1.Fields("DES6").Value = Text1(14).Text
                    Rs1.Fields("DES7").Value = Text1(15).Text
                    Rs1.Fields("DES8").Value = Text1(16).Text
                    Rs1.Fields("DES9").Value = Text1(17).Text
                    Rs1.Fields("DES10").Value = Text1(18).Text
                    Rs1.Fields("UNIT").Value = Text1(19).Text
                    Rs1.Fields("PROMDL").Value = Text1(20).Text
                    Rs1.Fields("PRODES").Value = Text1(21).Text

                    ' IsNumeric guards CDbl, which would throw on text such as "abc". For example,
                    ' "12.5" stores 12.5, while an empty or non-numeric box stores 0.
                    If IsNumeric(Text1(32).Text) = True Then
                        Rs1.Fields("RPRC").Value = CDbl(Text1(32).Text)
                    Else
                        Rs1.Fields("RPRC").Value = 0
                    End If

                    ' Update commits the row; the Requery before the group pass is what makes it
                    ' visible to the OURNBR seek.
                    Rs1.Update()

                    '-------------------------

                Else
                    ' No record shares this OURNBR, so the new row starts its own group and takes
                    ' every form field, boxes 0 through 32.
                    Rs1.AddNew()
                    For i As Integer = 1 To Rs1.Fields.Count - 1

                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If

                    Next


                    Rs1.Fields("NBR").Value = Text1(0).Text
                    Rs1.Fields("OURNBR").Value = Text1(1).Text
                    ' FCTYNBR, OURNB2, PRONBR and PUNIT are written here because no existing group
                    ' member could supply them later.
                    Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                    Rs1.Fields("OURNB2").Value = Text1(3).Text
                    Rs1.Fields("PRONBR").Value = Text1(4).Text

                    Rs1.Fields("BRAND").Value = Text1(5).Text

                    Rs1.Fields("MODELA").Value = Text1(6).Text
                    Rs1.Fields("MODELB").Value = Text1(7).Text
                    Rs1.Fields("YEA").Value = Text1(8).Text
                    Rs1.Fields("DES1").Value = Text1(9).Text
                    Rs1.Fields("DES2").Value = Text1(10).Text
                    Rs1.Fields("DES3").Value = Text1(11).Text
                    Rs1.Fields("DES4").Value = Text1(12).Text
                    Rs1.Fields("DES5").Value = Text1(13).Text
                    Rs1.Fields("DES6").Value = Text1(14).Text
                    Rs1.Fields("DES7").Value = Text1(15).Text
                    Rs1.Fields("DES8").Value = Text1(16).Text
                    Rs1.Fields("DES9").Value = Text1(17).Text
                    Rs1.Fields("DES10").Value = Text1(18).Text
                    Rs1.Fields("UNIT").Value = Text1(19).Text
                    Rs1.Fields("PROMDL").Value = Text1(20).Text
                    Rs1.Fields("PRODES").Value = Text1(21).Text
                    Rs1.Fields("PUNIT").Value = Text1(22).Text

                    ' MEA, QNTY, PACK, NW, GW, NOWPRC, CST and RPRC all follow the same rule: CDbl
                    ' of the box when it is numeric, else 0.
                    If IsNumeric(Text1(23).Text) = True Then
                        Rs1.Fields("MEA").Value = CDbl(Text1(23).Text)
                    Else
                        Rs1.Fields("MEA").Value = 0
                    End If

                    If IsNumeric(Text1(24).Text) = True Then
                        Rs1.Fields("QNTY").Value = CDbl(Text1(24).Text)
                    Else
                        Rs1.Fields("QNTY").Value = 0
                    End If

                    If IsNumeric(Text1(25).Text) = True Then
                        Rs1.Fields("PACK").Value = CDbl(Text1(25).Text)
                    Else
                        Rs1.Fields("PACK").Value = 0
                    End If


                    If IsNumeric(Text1(26).Text) = True Then
                        Rs1.Fields("NW").Value = CDbl(Text1(26).Text)
                    Else
                        Rs1.Fields("NW").Value = 0
                    End If


                    If IsNumeric(Text1(27).Text) = True Then
                        Rs1.Fields("GW").Value = CDbl(Text1(27).Text)
                    Else
                        Rs1.Fields("GW").Value = 0
                    End If

                    If IsNumeric(Text1(28).Text) = True Then
                        Rs1.Fields("NOWPRC").Value = CDbl(Text1(28).Text)
                    Else
                        Rs1.Fields("NOWPRC").Value = 0
                    End If

                    If IsNumeric(Text1(29).Text) = True Then
                        Rs1.Fields("CST").Value = CDbl(Text1(29).Text)
                    Else
                        Rs1.Fields("CST").Value = 0
                    End If

                    ' AORB and MRP are stored as typed; the check near the end of the method reads
                    ' them back to decide whether A000BItemToMatlist runs.
                    Rs1.Fields("AORB").Value = Text1(30).Text
                    Rs1.Fields("MRP").Value = Text1(31).Text

                    If IsNumeric(Text1(32).Text) = True Then
                        Rs1.Fields("RPRC").Value = CDbl(Text1(32).Text)
                    Else
                        Rs1.Fields("RPRC").Value = 0
                    End If


                    Rs1.Update()
                End If
                '-------------------------

            Else
                ' A record with this NBR exists, so it is updated in place. Only columns that are
                ' currently null get the blank or zero default, and existing values are kept until
                ' some are overwritten from the form.
                For i As Integer = 1 To Rs1.Fields.Count - 1


                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    End If

                Next


                ' This update writes OURNBR, the descriptive fields and RPRC. NBR, FCTYNBR,
                ' OURNB2, PRONBR, PUNIT, the measures, NOWPRC, CST, AORB and MRP keep their stored
                ' values.
                Rs1.Fields("OURNBR").Value = Text1(1).Text
                Rs1.Fields("BRAND").Value = Text1(5).Text

                Rs1.Fields("MODELA").Value = Text1(6).Text
                Rs1.Fields("MODELB").Value = Text1(7).Text
                Rs1.Fields("YEA").Value = Text1(8).Text
                Rs1.Fields("DES1").Value = Text1(9).Text
                Rs1.Fields("DES2").Value = Text1(10).Text
                Rs1.Fields("DES3").Value = Text1(11).Text
                Rs1.Fields("DES4").Value = Text1(12).Text
                Rs1.Fields("DES5").Value = Text1(13).Text
                Rs1.Fields("DES6").Value = Text1(14).Text
                Rs1.Fields("DES7").Value = Text1(15).Text
                Rs1.Fields("DES8").Value = Text1(16).Text
                Rs1.Fields("DES9").Value = Text1(17).Text
                Rs1.Fields("DES10").Value = Text1(18).Text
                Rs1.Fields("UNIT").Value = Text1(19).Text
                Rs1.Fields("PROMDL").Value = Text1(20).Text
                Rs1.Fields("PRODES").Value = Text1(21).Text

                ' RPRC uses the same numeric rule as the insert paths, so a blank price box writes
                ' 0 over the stored price.
                If IsNumeric(Text1(32).Text) = True Then
                    Rs1.Fields("RPRC").Value = CDbl(Text1(32).Text)
                Else
                    Rs1.Fields("RPRC").Value = 0
                End If

                Rs1.Update()

                '--------------------
            End If
            '********************
            Rs1.Requery()
            ' Group pass: after the insert or update, the first record in OURNBR order for
            ' Text1(1) becomes the source whose values are spread to every record with that
            ' OURNBR.
            Rs1.Index = "OURNBR"
            Rs1.Seek(Text1(1).Text, SeekEnum.adSeekFirstEQ)
            ' EOF here means no record carries this OURNBR, and the group pass is skipped.
            If Rs1.EOF <> True Then
                'MAT的欄位值變數數集中開始
                MTNBR = Rs1.Fields("NBR").Value
                ' The source values are read before any null-fill on this row, and they are held
                ' in the form's MT* members until the loop below writes them.
                MTON = Rs1.Fields("OURNBR").Value
                MTON2 = Rs1.Fields("OURNB2").Value

                ' MTPRN falls back to OURNB2 when PRONBR is blank after trimming. For example,
                ' PRONBR "  " and OURNB2 "A1" give MTPRN "A1", so group members receive "A1" as
                ' their PRONBR.
                If Trim(Rs1.Fields("PRONBR").Value) = "" Then
                    MTPRN = Rs1.Fields("OURNB2").Value '會有正確的
                Else
                    MTPRN = Rs1.Fields("PRONBR").Value '本來的生產號 沒改變
                End If
                FTN = Rs1.Fields("FCTYNBR").Value
                MTBND = Rs1.Fields("BRAND").Value


                ' MTBND, MTDLA and MTYE are read here, but the loop below writes none of BRAND,
                ' MODELA or YEA, and MODELB is not read, so those columns keep each record's own
                ' value.
                MTDLA = Rs1.Fields("MODELA").Value
                MTYE = Rs1.Fields("YEA").Value
                MTPDL = Rs1.Fields("PROMDL").Value
                MTPDES = Rs1.Fields("PRODES").Value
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

                MTPQ = Rs1.Fields("QNTY").Value
                TCFT = Rs1.Fields("PACK").Value
                TNW = Rs1.Fields("NW").Value
                TGW = Rs1.Fields("GW").Value
                MTU = Rs1.Fields("UNIT").Value
                MTPU = Rs1.Fields("PUNIT").Value
                ' HIPRC and BSTPRC have no form box; this pass is where they are spread across the
                ' group from the source record.
                MTHI = Rs1.Fields("HIPRC").Value
                MTBST = Rs1.Fields("BSTPRC").Value
                MTNOW = Rs1.Fields("NOWPRC").Value
                MTC = Rs1.Fields("CST").Value
                MTMEA = Rs1.Fields("MEA").Value
                MTTYP = Rs1.Fields("PROTYPE").Value
                MTAORB = Rs1.Fields("AORB").Value
                MTMRP = Rs1.Fields("MRP").Value
                MTRPRC = Rs1.Fields("RPRC").Value
                '-------------------------


                '******************


                Do While Rs1.EOF <> True
                    ' Seek left the cursor on the first match, and an OURNBR index keeps equal
                    ' keys together, so the loop walks forward while the trimmed OURNBR still
                    ' equals the trimmed box. The source record matches too and is rewritten with
                    ' its own values.
                    If Trim(Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then

                        For i As Integer = 1 To Rs1.Fields.Count - 1


                            ' Null columns on each member are defaulted first, so columns this
                            ' pass does not copy are left blank or zero rather than null.
                            If IsDBNull(Rs1.Fields(i).Value) Then

                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If

                            End If

                        Next

                        ' Each matching record gets the source's production, packing, description,
                        ' unit and price columns; NBR and OURNBR stay per record.
                        Rs1.Fields("PRONBR").Value = MTPRN
                        Rs1.Fields("OURNB2").Value = MTON2
                        Rs1.Fields("PROMDL").Value = MTPDL
                        Rs1.Fields("PRODES").Value = MTPDES
                        Rs1.Fields("PUNIT").Value = MTPU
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
                        Rs1.Fields("MEA").Value = MTMEA
                        Rs1.Fields("BSTPRC").Value = MTBST
                        Rs1.Fields("NOWPRC").Value = MTNOW
                        Rs1.Fields("CST").Value = MTC
                        Rs1.Fields("AORB").Value = MTAORB
                        Rs1.Fields("MRP").Value = MTMRP
                        Rs1.Fields("RPRC").Value = MTRPRC
                        ' Update commits this member before MoveNext advances the loop to the next
                        ' row in OURNBR order.
                        Rs1.Update()
                        Rs1.MoveNext() '再移到下一筆
                    Else
                        ' The first non-matching key ends the group: MoveLast followed by MoveNext
                        ' pushes the cursor past the last row, EOF becomes true, and the Do While
                        ' exits without scanning the rest of the table.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop '資料迴圈結束
                '為了改廠牌,/型式/品名等
            End If 'MAT的資料判斷 捉到一筆以上的時候
            '**************

        End If '假如只是單純新加一筆完的時候 PPB前方就會與前方的重複 這時要改成後面那個以輸入者為準

        '---------------要改的是(1.本來的就要運作 如果相同的原廠編號的資料 跟剛指定中的原廠編號相同的話.
        '(2)要證實原廠編號是否唯一 結束

        If Para2 = "AM" Then
            ' Modify path. When the OURNBR box differs from OMON after trimming, the merge
            ' question is asked only if two or more records still carry OMON.
            If Trim(OMON) <> Trim(Text1(1).Text) Then
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)
                ' Without any OMON record there is nothing to merge, and GG becomes "NO".
                If Rs1.EOF <> True Then
                    Rs1.MoveNext()
                    ' After MoveNext, a second row that still matches OMON shows the number is
                    ' shared. AndAlso keeps the field read from running once the cursor is at EOF.
                    If Rs1.EOF <> True AndAlso Trim(Rs1.Fields("OURNBR").Value) = Trim(OMON) Then
                        ' Yes sets GG to "MIXNEW", which renames every OMON record and gives it
                        ' the form's values. No sets "MIXOLD", which renames them but keeps the
                        ' values of the first OMON record.
                        MsgResponse = MsgBox("你更改了 [本廠編號], 請問與 " & OMON & " 相同的 [本廠編號] 是否要一併修改整合 ! " & "[1. (是)] 要一併修改, 而且以編號 " & Trim(Text1(1).Text) & " 廠牌型式品名價錢... 為準整合 !!!!  " & "[2. (否)] 要一併修改, 但是以編號 " & Trim(OMON) & " 廠牌型式品名價錢... 為準整合 !!!!", MsgBoxStyle.YesNo)

                        If MsgResponse = MsgBoxResult.Yes Then
                            GG = "MIXNEW"
                        Else

                            ' FG is set here but never read.
                            Dim FG As Boolean
                            FG = True
                            GG = "MIXOLD"

                        End If

                    Else
                        ' A single OMON record needs no merge, so GG is "NO" and none of the GG
                        ' passes below run; the NBR step alone saves the edit.
                        GG = "NO"
                    End If

                Else '要一併改變寫在下方
                    GG = "NO"
                End If
            Else
                ' OURNBR unchanged: the first record carrying OMON is compared column by column
                ' with the form to decide where the group's values should come from.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)

                If Rs1.EOF <> True Then
                    ' Or does not short-circuit, so every Val in this test runs. Val reads a blank
                    ' or non-numeric box 23 to 29 or 32 as 0, as the save does.
                    If Trim(Rs1.Fields("FCTYNBR").Value) <> Trim(Text1(2).Text) Or Trim(Rs1.Fields("OURNB2").Value) <> Trim(Text1(3).Text) Or Trim(Rs1.Fields("PRONBR").Value) <> Trim(Text1(4).Text) Or Trim(Rs1.Fields("BRAND").Value) <> Trim(Text1(5).Text) Or Trim(Rs1.Fields("MODELA").Value) <> Trim(Text1(6).Text) Or Trim(Rs1.Fields("MODELB").Value) <> Trim(Text1(7).Text) Or Trim(Rs1.Fields("YEA").Value) <> Trim(Text1(8).Text) Or Trim(Rs1.Fields("DES1").Value) <> Trim(Text1(9).Text) Or Trim(Rs1.Fields("DES2").Value) <> Trim(Text1(10).Text) Or Trim(Rs1.Fields("DES3").Value) <> Trim(Text1(11).Text) Or Trim(Rs1.Fields("DES4").Value) <> Trim(Text1(12).Text) Or Trim(Rs1.Fields("DES5").Value) <> Trim(Text1(13).Text) Or Trim(Rs1.Fields("DES6").Value) <> Trim(Text1(14).Text) Or Trim(Rs1.Fields("DES7").Value) <> Trim(Text1(15).Text) Or Trim(Rs1.Fields("DES8").Value) <> Trim(Text1(16).Text) Or Trim(Rs1.Fields("DES9").Value) <> Trim(Text1(17).Text) Or Trim(Rs1.Fields("DES10").Value) <> Trim(Text1(18).Text) Or Trim(Rs1.Fields("UNIT").Value) <> Trim(Text1(19).Text) Or Trim(Rs1.Fields("PROMDL").Value) <> Trim(Text1(20).Text) Or Trim(Rs1.Fields("PRODES").Value) <> Trim(Text1(21).Text) Or Trim(Rs1.Fields("PUNIT").Value) <> Trim(Text1(22).Text) Or Rs1.Fields("MEA").Value <> Val(Text1(23).Text) Or Rs1.Fields("QNTY").Value <> Val(Text1(24).Text) Or Rs1.Fields("PACK").Value <> Val(Text1(25).Text) Or Rs1.Fields("NW").Value <> Val(Text1(26).Text) Or Rs1.Fields("GW").Value <> Val(Text1(27).Text) Or Rs1.Fields("NOWPRC").Value <> Val(Text1(28).Text) Or Rs1.Fields("CST").Value <> Val(Text1(29).Text) Or Trim(Rs1.Fields("AORB").Value) <> Trim(Text1(30).Text) Or Trim(Rs1.Fields("MRP").Value) <> Trim(Text1(31).Text) Or Rs1.Fields("RPRC").Value <> Val(Text1(32).Text) Then

                        ' If any field differs, the user chooses: No gives "OLD", so the stored
                        ' values of the first OMON record are spread to the group; Yes gives
                        ' "NEW", so the form values are spread.
                        MsgResponse = MsgBox("你有更改了一些欄位 !! " + "[1. (是)] 如果要以改好的這筆資料整合所有的[本廠編號] " & Trim(OMON) & ",  請點 (是) !!! 否則請點 (否) !! " & "系統內定是 [是] !!! ", MsgBoxStyle.YesNo)

                        If MsgResponse = MsgBoxResult.No Then
                            GG = "OLD"

                        Else
                            GG = "NEW"
                        End If

                    Else
                        ' When nothing differs, "NEW" is chosen without asking, which rewrites the
                        ' group with values equal to the stored ones.
                        GG = "NEW"
                    End If

                Else
                    ' With no record under OMON the choice also defaults to "NEW".
                    GG = "NEW"
                End If
            End If 'End if OMON 與 TEXT1(1)是否相同 '!!!!!!!!!!!!

            '---------------
            ' 原廠編號
            '---------------
            If Trim(ONBR) <> Trim(Text1(0).Text) Then

                ' NBR changed: the new number must not already exist. If it exists, the box is
                ' reset and FF becomes "X"; otherwise the user picks between adding a new record
                ' ("Y") and renaming this one ("N").
                Rs1.Requery()
                Rs1.Index = "NBR"
                Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    MsgBox("本廠檔中[已經有]你要改的 " & Trim(Text1(0).Text) & " [原廠編號]了 ! " & "系統不會讓你改成此編號 ! ")
                    ' Resetting Text1(0) to ONBR affects everything after this point, because
                    ' every later seek by NBR reads this box.
                    Text1(0).Text = ONBR
                    FF = "X"
                Else
                    MsgResponse = MsgBox("你將 [原廠編號] " & ONBR & " 更改成了, " & Text1(0).Text & "[1.] 如果 " & ONBR & " 要保留而是要新加一筆 " & Text1(0).Text & " 的話, 請點 [是] !! " & " [2.] 如果只要修改這一筆的原廠編號 " & ONBR & " 的話, 請點 [否] !  ", MsgBoxStyle.YesNo)

                    If MsgResponse = MsgBoxResult.Yes Then
                        FF = "Y"

                    Else
                        FF = "N"
                    End If
                End If
            Else
                ' An unchanged NBR takes the rename-in-place path, which then simply overwrites
                ' the record's columns from the form.
                FF = "N"
            End If 'End if ONBR與 TEXT1(0)是否相同
            '現在 原廠的 BOMItem 的TEXT0變新值後 OLD的自已

            If FF = "N" Then '(只是改這一筆) 有改 要改NBR的話指定這筆以TEXT0的代替 原廠號碼除此之外
                ' FF "N": the record still stored under ONBR is found, and every column from the
                ' form is written, NBR included, so a changed number renames it in place. If ONBR
                ' is not found, nothing is written here.
                Rs1.Requery()
                Rs1.Index = "NBR"
                Rs1.Seek(ONBR, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    For i As Integer = 1 To Rs1.Fields.Count - 1

                        ' Only null columns are defaulted, so the row keeps HIPRC and BSTPRC,
                        ' which have no form box.
                        If IsDBNull(Rs1.Fields(i).Value) Then

                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If

                        End If

                    Next

                    ' Writing NBR and OURNBR here is what moves this record to its new keys in
                    ' both indexes before the group passes run.
                    Rs1.Fields("NBR").Value = Text1(0).Text
                    Rs1.Fields("OURNBR").Value = Text1(1).Text
                    Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                    Rs1.Fields("OURNB2").Value = Text1(3).Text
                    Rs1.Fields("PRONBR").Value = Text1(4).Text

                    Rs1.Fields("BRAND").Value = Text1(5).Text

                    Rs1.Fields("MODELA").Value = Text1(6).Text
                    Rs1.Fields("MODELB").Value = Text1(7).Text
                    Rs1.Fields("YEA").Value = Text1(8).Text
                    Rs1.Fields("DES1").Value = Text1(9).Text
                    Rs1.Fields("DES2").Value = Text1(10).Text
                    Rs1.Fields("DES3").Value = Text1(11).Text
                    Rs1.Fields("DES4").Value = Text1(12).Text
                    Rs1.Fields("DES5").Value = Text1(13).Text
                    Rs1.Fields("DES6").Value = Text1(14).Text
                    Rs1.Fields("DES7").Value = Text1(15).Text
                    Rs1.Fields("DES8").Value = Text1(16).Text
                    Rs1.Fields("DES9").Value = Text1(17).Text
                    Rs1.Fields("DES10").Value = Text1(18).Text
                    Rs1.Fields("UNIT").Value = Text1(19).Text
                    Rs1.Fields("PROMDL").Value = Text1(20).Text
                    Rs1.Fields("PRODES").Value = Text1(21).Text
                    Rs1.Fields("PUNIT").Value = Text1(22).Text

                    If IsNumeric(Text1(23).Text) = True Then
                        Rs1.Fields("MEA").Value = CDbl(Text1(23).Text)
                    Else
                        Rs1.Fields("MEA").Value = 0
                    End If

                    If IsNumeric(Text1(24).Text) = True Then
                        Rs1.Fields("QNTY").Value = CDbl(Text1(24).Text)
                    Else
                        Rs1.Fields("QNTY").Value = 0
                    End If

                    If IsNumeric(Text1(25).Text) = True Then
                        Rs1.Fields("PACK").Value = CDbl(Text1(25).Text)
                    Else
                        Rs1.Fields("PACK").Value = 0
                    End If

                    If IsNumeric(Text1(26).Text) = True Then
                        Rs1.Fields("NW").Value = CDbl(Text1(26).Text)
                    Else
                        Rs1.Fields("NW").Value = 0
                    End If

                    If IsNumeric(Text1(27).Text) = True Then
                        Rs1.Fields("GW").Value = CDbl(Text1(27).Text)
                    Else
                        Rs1.Fields("GW").Value = 0
                    End If

                    If IsNumeric(Text1(28).Text) = True Then
                        Rs1.Fields("NOWPRC").Value = CDbl(Text1(28).Text)
                    Else
                        Rs1.Fields("NOWPRC").Value = 0
                    End If

                    If IsNumeric(Text1(29).Text) = True Then
                        Rs1.Fields("CST").Value = CDbl(Text1(29).Text)
                    Else
                        Rs1.Fields("CST").Value = 0
                    End If

                    Rs1.Fields("AORB").Value = Text1(30).Text
                    Rs1.Fields("MRP").Value = Text1(31).Text

                    If IsNumeric(Text1(32).Text) = True Then
                        Rs1.Fields("RPRC").Value = CDbl(Text1(32).Text)
                    Else
                        Rs1.Fields("RPRC").Value = 0
                    End If

                    Rs1.Update()
                End If
                '---------
                '要改BOMITEM的(值包的欄位一定要一樣 不然以下要另編)
                '-----------

            Else
                ' FF "Y" or "X": the number in the box is sought. With "Y" it is new, so a full
                ' record is added and the ONBR record is left untouched. With "X" the box holds
                ' ONBR again, the seek finds that record, and this block writes nothing.
                Rs1.Requery()
                Rs1.Index = "NBR"
                Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)

                ' The empty Then branch leaves an existing NBR record as it is.
                If Rs1.EOF <> True Then
                Else

                    ' The added record starts from blank or zero defaults and then takes every
                    ' box, exactly like the insert of a new group in the add path.
                    Rs1.AddNew()
                    For i As Integer = 1 To Rs1.Fields.Count - 1

                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If

                    Next

                    Rs1.Fields("NBR").Value = Text1(0).Text
                    Rs1.Fields("OURNBR").Value = Text1(1).Text
                    Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                    Rs1.Fields("OURNB2").Value = Text1(3).Text
                    Rs1.Fields("PRONBR").Value = Text1(4).Text

                    Rs1.Fields("BRAND").Value = Text1(5).Text

                    Rs1.Fields("MODELA").Value = Text1(6).Text
                    Rs1.Fields("MODELB").Value = Text1(7).Text
                    Rs1.Fields("YEA").Value = Text1(8).Text
                    Rs1.Fields("DES1").Value = Text1(9).Text
                    Rs1.Fields("DES2").Value = Text1(10).Text
                    Rs1.Fields("DES3").Value = Text1(11).Text
                    Rs1.Fields("DES4").Value = Text1(12).Text
                    Rs1.Fields("DES5").Value = Text1(13).Text
                    Rs1.Fields("DES6").Value = Text1(14).Text
                    Rs1.Fields("DES7").Value = Text1(15).Text
                    Rs1.Fields("DES8").Value = Text1(16).Text
                    Rs1.Fields("DES9").Value = Text1(17).Text
                    Rs1.Fields("DES10").Value = Text1(18).Text
                    Rs1.Fields("UNIT").Value = Text1(19).Text
                    Rs1.Fields("PROMDL").Value = Text1(20).Text
                    Rs1.Fields("PRODES").Value = Text1(21).Text
                    Rs1.Fields("PUNIT").Value = Text1(22).Text

                    If IsNumeric(Text1(23).Text) = True Then
                        Rs1.Fields("MEA").Value = CDbl(Text1(23).Text)
                    Else
                        Rs1.Fields("MEA").Value = 0
                    End If

                    If IsNumeric(Text1(24).Text) = True Then
                        Rs1.Fields("QNTY").Value = CDbl(Text1(24).Text)
                    Else
                        Rs1.Fields("QNTY").Value = 0
                    End If

                    If IsNumeric(Text1(25).Text) = True Then
                        Rs1.Fields("PACK").Value = CDbl(Text1(25).Text)
                    Else
                        Rs1.Fields("PACK").Value = 0
                    End If

                    If IsNumeric(Text1(26).Text) = True Then
                        Rs1.Fields("NW").Value = CDbl(Text1(26).Text)
                    Else
                        Rs1.Fields("NW").Value = 0
                    End If

                    If IsNumeric(Text1(27).Text) = True Then
                        Rs1.Fields("GW").Value = CDbl(Text1(27).Text)
                    Else
                        Rs1.Fields("GW").Value = 0
                    End If


                    If IsNumeric(Text1(28).Text) = True Then
                        Rs1.Fields("NOWPRC").Value = CDbl(Text1(28).Text)
                    Else
                        Rs1.Fields("NOWPRC").Value = 0
                    End If


                    If IsNumeric(Text1(29).Text) = True Then
                        Rs1.Fields("CST").Value = CDbl(Text1(29).Text)
                    Else
                        Rs1.Fields("CST").Value = 0
                    End If

                    Rs1.Fields("AORB").Value = Text1(30).Text
                    Rs1.Fields("MRP").Value = Text1(31).Text

                    If IsNumeric(Text1(32).Text) = True Then
                        Rs1.Fields("RPRC").Value = CDbl(Text1(32).Text)
                    Else
                        Rs1.Fields("RPRC").Value = 0
                    End If


                    Rs1.Update()

                End If
            End If


            '有改NBR的話 則以這筆為主原廠號碼是

            '改(BOM的原廠號就是TEXT的0)
            If GG = "NEW" Then
                ' GG "NEW": the group values come from the form; text boxes are copied as typed,
                ' and numeric boxes use the IsNumeric test.
                MTNBR = Text1(0).Text
                MTON = Text1(1).Text
                FTN = Text1(2).Text
                MTON2 = Text1(3).Text
                ' As in the add path, a blank production number box falls back to the OURNB2 box.
                ' For example, box 3 = "A1" and box 4 = "" give MTPRN "A1".
                If Trim(Text1(4).Text) = "" Then
                    MTPRN = Text1(3).Text '會有正確的
                Else
                    MTPRN = Text1(4).Text '本來的生產號 沒改變
                End If

                MTBND = Text1(5).Text

                MTDLA = Text1(6).Text
                MTDLB = Text1(7).Text
                MTYE = Text1(8).Text
                MTDS1 = Text1(9).Text
                MTDS2 = Text1(10).Text
                MTDS3 = Text1(11).Text
                MTDS4 = Text1(12).Text
                MTDS5 = Text1(13).Text
                MTDS6 = Text1(14).Text
                MTDS7 = Text1(15).Text
                MTDS8 = Text1(16).Text
                MTDS9 = Text1(17).Text
                MTDS10 = Text1(18).Text
                MTU = Text1(19).Text
                MTPDL = Text1(20).Text
                MTPDES = Text1(21).Text
                MTPU = Text1(22).Text

                If IsNumeric(Text1(23).Text) = True Then

                    MTMEA = CDbl(Text1(23).Text)
                Else

                    MTMEA = 0
                End If

                If IsNumeric(Text1(24).Text) = True Then
                    MTPQ = CDbl(Text1(24).Text)
                Else
                    MTPQ = 0
                End If

                If IsNumeric(Text1(25).Text) = True Then
                    TCFT = CDbl(Text1(25).Text)
                Else
                    TCFT = 0
                End If

                If IsNumeric(Text1(26).Text) = True Then
                    TNW = CDbl(Text1(26).Text)
                Else
                    TNW = 0
                End If

                If IsNumeric(Text1(27).Text) = True Then
                    TGW = CDbl(Text1(27).Text)
                Else
                    TGW = 0
                End If

                If IsNumeric(Text1(28).Text) = True Then
                    MTNOW = CDbl(Text1(28).Text)
                Else
                    MTNOW = 0
                End If

                If IsNumeric(Text1(29).Text) = True Then
                    MTC = CDbl(Text1(29).Text)
                Else
                    ' Unlike the other numeric boxes, a non-numeric cost box falls back to the CST
                    ' of whichever record Rs1 is positioned on after the NBR step, not to 0.
                    MTC = Rs1.Fields("CST").Value
                End If

                MTAORB = Text1(30).Text
                MTMRP = Text1(31).Text

                If IsNumeric(Text1(32).Text) = True Then
                    MTRPRC = CDbl(Text1(32).Text)
                Else
                    MTRPRC = 0
                End If
                '-------------------------
                Rs1.Requery()
                ' GG "NEW" is set only when OMON and the OURNBR box match after trimming, so
                ' seeking the box reaches the same group as OMON.
                Rs1.Index = "OURNBR"
                Rs1.Seek(Text1(1).Text, SeekEnum.adSeekFirstEQ)
                Do While Rs1.EOF <> True
                    ' The same contiguous-group walk as in the add path: matches are rewritten and
                    ' advanced with MoveNext, and the first other key forces EOF.
                    If Trim(Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then

                        For i As Integer = 1 To Rs1.Fields.Count - 1


                            If IsDBNull(Rs1.Fields(i).Value) Then
                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If

                            End If

                        Next


                        ' Unlike the add path, BRAND, MODELA, MODELB and YEA are included here,
                        ' while HIPRC and BSTPRC are not, so those two keep each record's own
                        ' value.
                        Rs1.Fields("FCTYNBR").Value = FTN
                        Rs1.Fields("OURNB2").Value = MTON2
                        Rs1.Fields("PRONBR").Value = MTPRN

                        Rs1.Fields("BRAND").Value = MTBND

                        Rs1.Fields("MODELA").Value = MTDLA
                        ' ADO resolves field names without regard to case, so "MODELb" names the
                        ' MODELB column.
                        Rs1.Fields("MODELb").Value = MTDLB
                        Rs1.Fields("YEA").Value = MTYE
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
                        Rs1.Fields("PROMDL").Value = MTPDL
                        Rs1.Fields("PRODES").Value = MTPDES
                        Rs1.Fields("PUNIT").Value = MTPU
                        Rs1.Fields("MEA").Value = MTMEA
                        Rs1.Fields("QNTY").Value = MTPQ
                        Rs1.Fields("PACK").Value = TCFT
                        Rs1.Fields("NW").Value = TNW
                        Rs1.Fields("GW").Value = TGW
                        Rs1.Fields("NOWPRC").Value = MTNOW
                        Rs1.Fields("CST").Value = MTC
                        Rs1.Fields("AORB").Value = MTAORB
                        Rs1.Fields("MRP").Value = MTMRP
                        Rs1.Fields("RPRC").Value = MTRPRC

                        Rs1.Update()
                        Rs1.MoveNext() '再移到下一筆
                    Else
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop '資料迴圈結束
            End If
            '----------
            '改
            If GG = "OLD" Then
                ' GG "OLD" is reached only when OMON and the OURNBR box match after trimming, so
                ' the seek on OMON and the loop test against Text1(1) address the same group.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then

                    ' The source is the first record in OURNBR order under OMON, read after the
                    ' NBR step has already saved the edited record.
                    MTNBR = Rs1.Fields("NBR").Value
                    MTON = Rs1.Fields("OURNBR").Value
                    FTN = Rs1.Fields("FCTYNBR").Value
                    MTON2 = Rs1.Fields("OURNB2").Value

                    If Trim(Rs1.Fields("PRONBR").Value) = "" Then
                        MTPRN = Rs1.Fields("OURNB2").Value '會有正確的
                    Else
                        MTPRN = Rs1.Fields("PRONBR").Value '本來的生產號 沒改變
                    End If

                    MTBND = Rs1.Fields("BRAND").Value

                    MTDLA = Rs1.Fields("MODELA").Value
                    MTDLB = Rs1.Fields("MODELB").Value
                    MTYE = Rs1.Fields("YEA").Value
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
                    MTPDL = Rs1.Fields("PROMDL").Value
                    MTPDES = Rs1.Fields("PRODES").Value
                    MTPU = Rs1.Fields("PUNIT").Value
                    MTMEA = Rs1.Fields("MEA").Value
                    MTPQ = Rs1.Fields("QNTY").Value
                    TCFT = Rs1.Fields("PACK").Value
                    TNW = Rs1.Fields("NW").Value
                    TGW = Rs1.Fields("GW").Value
                    MTNOW = Rs1.Fields("NOWPRC").Value
                    MTC = Rs1.Fields("CST").Value
                    MTAORB = Rs1.Fields("AORB").Value
                    MTMRP = Rs1.Fields("MRP").Value
                    MTRPRC = Rs1.Fields("RPRC").Value


                    ' Reading the fields does not move the cursor, but Requery and Seek are
                    ' repeated so the write loop starts from a fresh first OMON row.
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)
                    Do While Rs1.EOF <> True
                        ' Members are matched against the box rather than OMON; both have the same
                        ' trimmed value in this path.
                        If Trim(Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                            '-------------------------

                            For i As Integer = 1 To Rs1.Fields.Count - 1
                                If IsDBNull(Rs1.Fields(i).Value) Then

                                    If Rs1.Fields(i).Type = 202 Then
                                        Rs1.Fields(i).Value = ""
                                    Else
                                        Rs1.Fields(i).Value = 0
                                    End If

                                End If

                            Next


                            ' As in the "NEW" pass, every shared column except HIPRC and BSTPRC is
                            ' copied, and NBR and OURNBR are kept per record.
                            Rs1.Fields("FCTYNBR").Value = FTN
                            Rs1.Fields("OURNB2").Value = MTON2
                            Rs1.Fields("PRONBR").Value = MTPRN
                            Rs1.Fields("BRAND").Value = MTBND

                            Rs1.Fields("MODELA").Value = MTDLA
                            Rs1.Fields("MODELB").Value = MTDLB
                            Rs1.Fields("YEA").Value = MTYE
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
                            Rs1.Fields("PROMDL").Value = MTPDL
                            Rs1.Fields("PRODES").Value = MTPDES
                            Rs1.Fields("PUNIT").Value = MTPU
                            Rs1.Fields("MEA").Value = MTMEA
                            Rs1.Fields("QNTY").Value = MTPQ
                            Rs1.Fields("PACK").Value = TCFT
                            Rs1.Fields("NW").Value = TNW
                            Rs1.Fields("GW").Value = TGW
                            Rs1.Fields("NOWPRC").Value = MTNOW
                            Rs1.Fields("CST").Value = MTC
                            Rs1.Fields("AORB").Value = MTAORB
                            Rs1.Fields("MRP").Value = MTMRP
                            Rs1.Fields("RPRC").Value = MTRPRC
                            Rs1.Update()
                            Rs1.MoveNext()

                        Else
                            ' The first row with another key ends the walk by moving the cursor
                            ' past the last row.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                        End If
                    Loop
                End If
            End If
            '要先改本來的加上MTDLB 所以要在後面
            If GG = "MIXNEW" Then
                ' GG "MIXNEW": the form supplies every value, including the new OURNBR in MTON
                ' that the OMON rows are renamed to.
                MTNBR = Text1(0).Text
                MTON = Text1(1).Text
                FTN = Text1(2).Text
                MTON2 = Text1(3).Text

                If Trim(Text1(4).Text) = "" Then
                    MTPRN = Text1(3).Text '會有正確的
                Else
                    MTPRN = Text1(4).Text '本來的生產號 沒改變
                End If

                MTBND = Text1(5).Text

                MTDLA = Text1(6).Text
                MTDLB = Text1(7).Text
                MTYE = Text1(8).Text
                MTDS1 = Text1(9).Text
                MTDS2 = Text1(10).Text
                MTDS3 = Text1(11).Text
                MTDS4 = Text1(12).Text
                MTDS5 = Text1(13).Text
                MTDS6 = Text1(14).Text
                MTDS7 = Text1(15).Text
                MTDS8 = Text1(16).Text
                MTDS9 = Text1(17).Text
                MTDS10 = Text1(18).Text
                MTU = Text1(19).Text
                MTPDL = Text1(20).Text
                MTPDES = Text1(21).Text
                MTPU = Text1(22).Text

                If IsNumeric(Text1(23).Text) = True Then
                    MTMEA = CDbl(Text1(23).Text)
                Else
                    MTMEA = 0
                End If

                If IsNumeric(Text1(24).Text) = True Then
                    MTPQ = CDbl(Text1(24).Text)
                Else
                    MTPQ = 0
                End If

                If IsNumeric(Text1(25).Text) = True Then
                    TCFT = CDbl(Text1(25).Text)
                Else
                    TCFT = 0
                End If

                If IsNumeric(Text1(26).Text) = True Then
                    TNW = CDbl(Text1(26).Text)
                Else
                    TNW = 0
                End If

                If IsNumeric(Text1(27).Text) = True Then
                    TGW = CDbl(Text1(27).Text)
                Else
                    TGW = 0
                End If

                If IsNumeric(Text1(28).Text) = True Then
                    MTNOW = CDbl(Text1(28).Text)
                Else
                    MTNOW = 0
                End If

                ' Here a non-numeric cost box gives 0, not the current record's CST as in the
                ' "NEW" pass.
                If IsNumeric(Text1(29).Text) = True Then
                    MTC = CDbl(Text1(29).Text)
                Else
                    MTC = 0
                End If

                MTAORB = Text1(30).Text
                MTMRP = Text1(31).Text

                If IsNumeric(Text1(32).Text) = True Then
                    MTRPRC = CDbl(Text1(32).Text)
                Else
                    MTRPRC = 0
                End If

                ' The rename loop seeks OMON again on every pass instead of using MoveNext.
                ' Writing OURNBR moves the row to a new index position, so each pass finds the
                ' next remaining OMON row afresh.
                EE = "Y"
                Do While EE = "Y"

                    '-------------------------
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)


                    ' Example: with OMON "P100" and the box "P200", each pass turns one P100 row
                    ' into P200, until the seek for P100 reaches EOF and EE becomes "N".
                    If Rs1.EOF <> True Then '改作新的
                        For i As Integer = 1 To Rs1.Fields.Count - 1


                            If IsDBNull(Rs1.Fields(i).Value) Then
                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If

                            End If

                        Next

                        ' OURNBR is written first among the copied columns; once Update commits
                        ' it, this row no longer matches OMON, which is what lets the loop end.
                        Rs1.Fields("OURNBR").Value = MTON
                        Rs1.Fields("FCTYNBR").Value = FTN
                        Rs1.Fields("OURNB2").Value = MTON2
                        Rs1.Fields("PRONBR").Value = MTPRN
                        Rs1.Fields("BRAND").Value = MTBND
                        Rs1.Fields("MODELA").Value = MTDLA
                        Rs1.Fields("MODELB").Value = MTDLB
                        Rs1.Fields("YEA").Value = MTYE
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
                        Rs1.Fields("PROMDL").Value = MTPDL
                        Rs1.Fields("PRODES").Value = MTPDES
                        Rs1.Fields("PUNIT").Value = MTPU
                        Rs1.Fields("MEA").Value = MTMEA
                        Rs1.Fields("QNTY").Value = MTPQ
                        Rs1.Fields("PACK").Value = TCFT
                        Rs1.Fields("NW").Value = TNW
                        Rs1.Fields("GW").Value = TGW
                        Rs1.Fields("NOWPRC").Value = MTNOW
                        Rs1.Fields("CST").Value = MTC
                        Rs1.Fields("AORB").Value = MTAORB
                        Rs1.Fields("MRP").Value = MTMRP
                        Rs1.Fields("RPRC").Value = MTRPRC
                        ' Update must commit before the next Requery, or the following Seek would
                        ' find this same row under OMON again.
                        Rs1.Update()


                        EE = "Y"
                    Else
                        EE = "N"

                    End If
                    '-------------------------

                Loop
            End If

            ' GG "MIXOLD": values are taken from the first row still under OMON, and the earlier
            ' check guaranteed at least two such rows, of which the NBR step moves at most one.
            If GG = "MIXOLD" Then
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)
                '要一併改變別的
                If Rs1.EOF <> True Then

                    MTNBR = Rs1.Fields("NBR").Value
                    ' MTON comes from the form while every other value comes from the stored row,
                    ' so the OMON rows are renamed but keep the old group's data.
                    MTON = Text1(1).Text
                    FTN = Rs1.Fields("FCTYNBR").Value
                    MTON2 = Rs1.Fields("OURNB2").Value

                    If Trim(Rs1.Fields("PRONBR").Value) = "" Then
                        MTPRN = Rs1.Fields("OURNB2").Value '會有正確的
                    Else
                        MTPRN = Rs1.Fields("PRONBR").Value '本來的生產號 沒改變
                    End If

                    MTBND = Rs1.Fields("BRAND").Value

                    MTDLA = Rs1.Fields("MODELA").Value
                    MTDLB = Rs1.Fields("MODELB").Value
                    MTYE = Rs1.Fields("YEA").Value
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
                    MTPDL = Rs1.Fields("PROMDL").Value
                    MTPDES = Rs1.Fields("PRODES").Value
                    MTPU = Rs1.Fields("PUNIT").Value
                    MTMEA = Rs1.Fields("MEA").Value
                    MTPQ = Rs1.Fields("QNTY").Value
                    TCFT = Rs1.Fields("PACK").Value
                    TNW = Rs1.Fields("NW").Value
                    TGW = Rs1.Fields("GW").Value
                    MTNOW = Rs1.Fields("NOWPRC").Value
                    MTC = Rs1.Fields("CST").Value
                    MTAORB = Rs1.Fields("AORB").Value
                    MTMRP = Rs1.Fields("MRP").Value
                    MTRPRC = Rs1.Fields("RPRC").Value

                    EE = "Y"
                    ' As in the "MIXNEW" pass, each iteration seeks OMON again, renames one row to
                    ' MTON, and stops once no row is left under OMON.
                    Do While EE = "Y"

                        Rs1.Requery()
                        Rs1.Index = "OURNBR"
                        Rs1.Seek(OMON, SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF <> True Then
                            For i As Integer = 1 To Rs1.Fields.Count - 1

                                If IsDBNull(Rs1.Fields(i).Value) Then

                                    If Rs1.Fields(i).Type = 202 Then
                                        Rs1.Fields(i).Value = ""
                                    Else
                                        Rs1.Fields(i).Value = 0
                                    End If

                                End If

                            Next


                            ' Writing OURNBR to the new box value takes the row out of the OMON
                            ' group, so the next Seek moves on to another row.
                            Rs1.Fields("OURNBR").Value = MTON
                            Rs1.Fields("FCTYNBR").Value = FTN
                            Rs1.Fields("OURNB2").Value = MTON2
                            Rs1.Fields("PRONBR").Value = MTPRN

                            Rs1.Fields("BRAND").Value = MTBND

                            Rs1.Fields("MODELA").Value = MTDLA
                            Rs1.Fields("MODELb").Value = MTDLB
                            Rs1.Fields("YEA").Value = MTYE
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
                            Rs1.Fields("PROMDL").Value = MTPDL
                            Rs1.Fields("PRODES").Value = MTPDES
                            Rs1.Fields("PUNIT").Value = MTPU
                            Rs1.Fields("MEA").Value = MTMEA
                            Rs1.Fields("QNTY").Value = MTPQ
                            Rs1.Fields("PACK").Value = TCFT
                            Rs1.Fields("NW").Value = TNW
                            Rs1.Fields("GW").Value = TGW
                            Rs1.Fields("NOWPRC").Value = MTNOW
                            Rs1.Fields("CST").Value = MTC
                            Rs1.Fields("AORB").Value = MTAORB
                            Rs1.Fields("MRP").Value = MTMRP
                            Rs1.Fields("RPRC").Value = MTRPRC
                            Rs1.Update()

                            EE = "Y"
                        Else
                            EE = "N"
                        End If

                    Loop
                    ' The record under the NBR box is given the same old values. The NBR step
                    ' wrote the form values to it, and the rename loop visits only OMON rows, so
                    ' this aligns it with the merged group.
                    Rs1.Requery()
                    Rs1.Index = "NBR"
                    Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF <> True Then

                        For i As Integer = 1 To Rs1.Fields.Count - 1


                            If IsDBNull(Rs1.Fields(i).Value) Then
                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If

                            End If
                        Next

                        ' OURNBR is not written here; the record keeps the value the NBR step gave
                        ' it.
                        Rs1.Fields("FCTYNBR").Value = FTN
                        Rs1.Fields("OURNB2").Value = MTON2
                        Rs1.Fields("PRONBR").Value = MTPRN
                        Rs1.Fields("BRAND").Value = MTBND
                        Rs1.Fields("MODELA").Value = MTDLA
                        Rs1.Fields("MODELb").Value = MTDLB
                        Rs1.Fields("YEA").Value = MTYE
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
                        Rs1.Fields("PROMDL").Value = MTPDL
                        Rs1.Fields("PRODES").Value = MTPDES
                        Rs1.Fields("PUNIT").Value = MTPU
                        Rs1.Fields("MEA").Value = MTMEA
                        Rs1.Fields("QNTY").Value = MTPQ
                        Rs1.Fields("PACK").Value = TCFT
                        Rs1.Fields("NW").Value = TNW
                        Rs1.Fields("GW").Value = TGW
                        Rs1.Fields("NOWPRC").Value = MTNOW
                        Rs1.Fields("CST").Value = MTC
                        Rs1.Fields("AORB").Value = MTAORB
                        Rs1.Fields("MRP").Value = MTMRP
                        Rs1.Fields("RPRC").Value = MTRPRC
                        Rs1.Update()

                    End If
                    '-------------------------

                End If
            End If

        End If 'MODIFY


        '&&&&&&&&&&&&&&&&&& GATHER SOMETHING ADD OR MODIFY END


        If Para2 = "AD" Or Para2 = "AM" Then
            ' After either path, the record under the NBR box is checked. AORB "B" together with
            ' MRP "*", both trimmed, triggers A000BItemToMatlist; And evaluates both sides.
            Rs1.Requery()
            Rs1.Index = "NBR"
            Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                If Trim(Rs1.Fields("AORB").Value) = "B" And Trim(Rs1.Fields("MRP").Value) = "*" Then
                    A000BItemToMatlist()
                End If

            End If

        End If

        ' After a modify, the list is shown again on whichever index IndexField names. The
        ' matching box is sought on that index, PageBeginItem takes the key found, and
        ' A000ItemShow draws from it.
        If Para2 = "AM" Then
            If IndexField = "OURNBR" Then
                NowIndex = "本廠"
                IndexField = "OURNBR"
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(Text1(1).Text, SeekEnum.adSeekFirstEQ)

                ' If the seek misses, PageBeginItem keeps its previous value and the list is still
                ' redrawn from it.
                If Rs1.EOF <> True Then
                    PageBeginItem = Rs1.Fields("OURNBR").Value

                Else
                    PageBeginItem = PageBeginItem

                End If

                A000ItemShow()

            Else
                ' Each branch pairs an index with its box: OURNB2 with Text1(3), FCTYNBR with
                ' Text1(2), PRONBR with Text1(4), and NBR with Text1(0). An IndexField matching
                ' none of the five names skips the redisplay.
                If IndexField = "OURNB2" Then
                    NowIndex = "ixrotia"
                    IndexField = "OURNB2"
                    Rs1.Requery()
                    Rs1.Index = "OURNB2"
                    Rs1.Seek(Text1(3).Text, SeekEnum.adSeekFirstEQ)

                    If Rs1.EOF <> True Then
                        PageBeginItem = Rs1.Fields("OURNB2").Value
                    Else
                        PageBeginItem = PageBeginItem

                    End If

                    A000ItemShow()
                Else
                    If IndexField = "FCTYNBR" Then
                        NowIndex = "工廠"
                        IndexField = "FCTYNBR"
                        Rs1.Requery()
                        Rs1.Index = "FCTYNBR"
                        Rs1.Seek(Text1(2).Text, SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF <> True Then
                            PageBeginItem = Rs1.Fields("FCTYNBR").Value
                        Else
                            PageBeginItem = PageBeginItem

                        End If

                        A000ItemShow()
                    Else
                        If IndexField = "PRONBR" Then
                            NowIndex = "生產"
                            IndexField = "PRONBR"
                            Rs1.Requery()
                            Rs1.Index = "PRONBR"
                            Rs1.Seek(Text1(4).Text, SeekEnum.adSeekFirstEQ)

                            If Rs1.EOF <> True Then
                                PageBeginItem = Rs1.Fields("PRONBR").Value
                            Else
                                PageBeginItem = PageBeginItem

                            End If

                            A000ItemShow()
                        Else
                            If IndexField = "NBR" Then
                                NowIndex = "原廠"
                                IndexField = "NBR"
                                Rs1.Requery()
                                Rs1.Index = "NBR"
                                Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)

                                If Rs1.EOF <> True Then
                                    PageBeginItem = Rs1.Fields("NBR").Value
                                Else
                                    PageBeginItem = PageBeginItem

                                End If

                                A000ItemShow()
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '*********************************
        '=================================================如果是新的加 全部加完後
        '=======================加完才呼叫
        If Para2 = "AD" Then
            ' A000NbrAdd runs last and only for adds, after the new row, its group pass and the
            ' A000BItemToMatlist check have finished.
            A000NbrAdd()
        End If

    End Sub

End Class
