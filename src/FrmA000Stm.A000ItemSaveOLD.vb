' Writes the item in the Text1 boxes into ProSinMdl01.Rs1, then brings every record sharing its
' OURNBR into line; when CaseType is not MEGA the call goes to A000ItemSave2 instead. In the AD
' path the record is updated or added by NBR, the group is copied from its first record, and
' A000NbrAdd runs last. In the AM path all prompts come before any database write and set GG for
' the group and FF for the record; the record is saved as FF directs, the GG step runs, and Rs1 is
' requeried and re-indexed by IndexField before the item is shown again.
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the item on the form into Rs1. The AD path adds an item and the AM path edits one.
    ''' Once the record itself is written, its values are spread to every record sharing its OURNBR.
    ''' Rs1 has to be open on an indexed table with indexes named NBR, OURNBR, OURNB2, FCTYNBR and
    ''' PRONBR, because Index and Seek are used throughout.
    ''' </summary>
    Sub A000ItemSaveOLD()
        ' 保存
        If ProSinMdl01.CaseType = "MEGA" Then
            ' In the AD path, NBR decides whether a record is added or updated, and OURNBR decides
            ' how much of the form goes into a new record.
            If ProSinMdl01.Para2 = "AD" Then
                ' Requery before each Seek so the search sees the rows written by the previous
                ' Update and starts from a fresh cursor.
                ProSinMdl01.Rs1.Requery()
                ' Index has to be set before Seek. ADO Seek works only where the provider and
                ' cursor support indexes, and raises an error otherwise.
                ProSinMdl01.Rs1.Index = "NBR"
                ' The second argument 1 is adSeekFirstEQ. The cursor lands on the first record
                ' whose key equals the text, or at EOF when none does. The text is passed
                ' untrimmed, unlike the trimmed comparisons further down.
                ProSinMdl01.Rs1.Seek(Text1(0).Text, 1)
                ' EOF here means no record carries this NBR yet, so one is always added on this
                ' side.
                If ProSinMdl01.Rs1.EOF = True Then
                    ProSinMdl01.Rs1.Requery()
                    ' The index switch has to sit between Requery and Seek, because Seek always
                    ' searches the current index; seeking Text1(1) while NBR is still the index
                    ' would compare an OURNBR value against NBR keys and give a meaningless found
                    ' or not found.
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ' Only the outcome of this Seek is used, found or not found; whichever branch
                    ' runs, its AddNew leaves the cursor position the Seek produced behind.
                    ProSinMdl01.Rs1.Seek(Text1(1).Text, 1)
                    ' OURNBR is already in use. The new record takes its numbers, brand, model,
                    ' descriptions and prices from the form. FCTYNBR, OURNB2, PRONBR, PUNIT, the
                    ' size and weight fields and PRODES3 to PRODES6 are filled later by the group
                    ' copy.
                    If ProSinMdl01.Rs1.EOF = False Then
                        ' AddNew moves to a blank new record; nothing is stored until the Update
                        ' below.
                        ProSinMdl01.Rs1.AddNew()
                        ' Every field from index 1 on gets a non-Null default before the form
                        ' values go in, so no column of the new record is left Null. Field 0 is
                        ' never written here. Only adVarWChar counts as text; every other field
                        ' type is given 0.
                        For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                            If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ' Example: before the form values go in, an adVarWChar column
                                ' holds "" and a numeric column such as a Double holds 0, and any
                                ' column this branch never assigns keeps that default through its
                                ' Update.
                                ProSinMdl01.Rs1.Fields(tp).Value = ""
                            Else
                                ProSinMdl01.Rs1.Fields(tp).Value = 0
                            End If
                        Next
                        ' Numbers are stored exactly as typed, spaces included. The group walks
                        ' below compare trimmed values, but Seek does not.
                        ProSinMdl01.Rs1.Fields("NBR").Value = Text1(0).Text
                        ProSinMdl01.Rs1.Fields("OURNBR").Value = Text1(1).Text
                        ' BRAND through PRODES take the box text as it is, with no trimming and no
                        ' empty check, so an empty box stores "", the same as the default written
                        ' a moment earlier.
                        ProSinMdl01.Rs1.Fields("BRAND").Value = Text1(5).Text
                        ProSinMdl01.Rs1.Fields("MODELA").Value = Text1(6).Text
                        ProSinMdl01.Rs1.Fields("MODELB").Value = Text1(7).Text
                        ProSinMdl01.Rs1.Fields("YEA").Value = Text1(8).Text
                        ProSinMdl01.Rs1.Fields("DES1").Value = Text1(9).Text
                        ProSinMdl01.Rs1.Fields("UNIT").Value = Text1(10).Text
                        ProSinMdl01.Rs1.Fields("PROMDL").Value = Text1(11).Text
                        ProSinMdl01.Rs1.Fields("PRODES").Value = Text1(12).Text
                        ' Empty or non-numeric text stores 0 instead of raising: "12.50" stores
                        ' 12.5, while "" or "abc" stores 0. CDbl reads the text with the current
                        ' culture's decimal and group separators.
                        If IsNumeric(Text1(19).Text) = True Then
                            ' Example: on a machine whose culture uses a period for decimals and a
                            ' comma for groups, "1,250.75" passes IsNumeric and NOWPRC stores
                            ' 1250.75; the same text on a machine with other separators is read by
                            ' that machine's rules.
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = 0
                        End If
                        If IsNumeric(Text1(20).Text) = True Then
                            ' The B to E price boxes, indexes 20 to 23, follow the same pattern as
                            ' NOWPRC; each box is checked on its own, so one bad box zeroes only
                            ' its own field and the others keep their parsed values.
                            ProSinMdl01.Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BPRC").Value = 0
                        End If
                        If IsNumeric(Text1(21).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CPRC").Value = 0
                        End If
                        If IsNumeric(Text1(22).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DPRC").Value = 0
                        End If
                        If IsNumeric(Text1(23).Text) = True Then
                            ProSinMdl01.Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("EPRC").Value = 0
                        End If
                        If IsNumeric(Text1(24).Text) = True Then
                            ' CST and the four cost fields after it, boxes 24 to 28, get the plain
                            ' 0 fallback on this add path; the fallback that reuses a stored cost
                            ' exists only in the NEW and MIXNEW group steps.
                            ProSinMdl01.Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CST").Value = 0
                        End If
                        If IsNumeric(Text1(25).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BCST").Value = 0
                        End If
                        If IsNumeric(Text1(26).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CCST").Value = 0
                        End If
                        If IsNumeric(Text1(27).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DCST").Value = 0
                        End If
                        If IsNumeric(Text1(28).Text) = True Then
                            ProSinMdl01.Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("ECST").Value = 0
                        End If
                        ' AORB and MRP are stored as entered, with no numeric check.
                        ProSinMdl01.Rs1.Fields("AORB").Value = Text1(29).Text
                        ProSinMdl01.Rs1.Fields("MRP").Value = Text1(30).Text
                        If IsNumeric(Text1(31).Text) = True Then
                            ' RPRC in box 31 is numeric even though it sits between the AORB and
                            ' MRP texts and the PRODES texts, so it gets the same IsNumeric check
                            ' and 0 fallback as the prices.
                            ProSinMdl01.Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("RPRC").Value = 0
                        End If
                        ' This branch writes only PRODES2. PRODES3 to PRODES6 get their values
                        ' from the group copy below.
                        ProSinMdl01.Rs1.Fields("PRODES2").Value = Text1(32).Text
                        ' Once this Update commits, an NBR Seek for the same text finds the
                        ' record, so saving the same form a second time goes down the update
                        ' branch instead of adding a second record.
                        ProSinMdl01.Rs1.Update()
                    Else
                        ' OURNBR is new as well, so every form field, numbers and weights
                        ' included, goes into the new record.
                        ProSinMdl01.Rs1.AddNew()
                        ' Same defaulting as the branch above; here the form covers more columns,
                        ' but any column with no box still ends up "" or 0 instead of Null.
                        For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                            If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs1.Fields(tp).Value = ""
                            Else
                                ProSinMdl01.Rs1.Fields(tp).Value = 0
                            End If
                        Next
                        ' NBR comes from box 0 untrimmed; the Seek that chose this add branch used
                        ' the same text and found nothing, so this add does not repeat an NBR that
                        ' Seek could see.
                        ProSinMdl01.Rs1.Fields("NBR").Value = Text1(0).Text
                        ProSinMdl01.Rs1.Fields("OURNBR").Value = Text1(1).Text
                        ' FCTYNBR, OURNB2 and PRONBR are written from the form only when OURNBR is
                        ' new; for an OURNBR already in use they reach the record from the group's
                        ' source record in the copy below.
                        ProSinMdl01.Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                        ProSinMdl01.Rs1.Fields("OURNB2").Value = Text1(3).Text
                        ' PRONBR may be stored blank here; when this record is first under its
                        ' OURNBR it is read back as the group's source below, and the OURNB2
                        ' fallback there can then replace the blank.
                        ProSinMdl01.Rs1.Fields("PRONBR").Value = Text1(4).Text
                        ProSinMdl01.Rs1.Fields("BRAND").Value = Text1(5).Text
                        ProSinMdl01.Rs1.Fields("MODELA").Value = Text1(6).Text
                        ProSinMdl01.Rs1.Fields("MODELB").Value = Text1(7).Text
                        ProSinMdl01.Rs1.Fields("YEA").Value = Text1(8).Text
                        ProSinMdl01.Rs1.Fields("DES1").Value = Text1(9).Text
                        ProSinMdl01.Rs1.Fields("UNIT").Value = Text1(10).Text
                        ProSinMdl01.Rs1.Fields("PROMDL").Value = Text1(11).Text
                        ProSinMdl01.Rs1.Fields("PRODES").Value = Text1(12).Text
                        ' PUNIT is plain text, while the five boxes after it, 14 to 18, are
                        ' numeric and each goes through IsNumeric with a 0 fallback.
                        ProSinMdl01.Rs1.Fields("PUNIT").Value = Text1(13).Text
                        If IsNumeric(Text1(14).Text) = True Then
                            ' Example: box 14 holding " 3.5 " passes IsNumeric, since surrounding
                            ' spaces are accepted, and MEA stores 3.5; "3.5cm" fails the check and
                            ' MEA stores 0.
                            ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text1(14).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("MEA").Value = 0
                        End If
                        If IsNumeric(Text1(15).Text) = True Then
                            ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text1(15).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("QNTY").Value = 0
                        End If
                        If IsNumeric(Text1(16).Text) = True Then
                            ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text1(16).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("PACK").Value = 0
                        End If
                        If IsNumeric(Text1(17).Text) = True Then
                            ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text1(17).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NW").Value = 0
                        End If
                        If IsNumeric(Text1(18).Text) = True Then
                            ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text1(18).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("GW").Value = 0
                        End If
                        If IsNumeric(Text1(19).Text) = True Then
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = 0
                        End If
                        If IsNumeric(Text1(20).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BPRC").Value = 0
                        End If
                        If IsNumeric(Text1(21).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CPRC").Value = 0
                        End If
                        If IsNumeric(Text1(22).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DPRC").Value = 0
                        End If
                        If IsNumeric(Text1(23).Text) = True Then
                            ProSinMdl01.Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("EPRC").Value = 0
                        End If
                        If IsNumeric(Text1(24).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CST").Value = 0
                        End If
                        If IsNumeric(Text1(25).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BCST").Value = 0
                        End If
                        If IsNumeric(Text1(26).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CCST").Value = 0
                        End If
                        If IsNumeric(Text1(27).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DCST").Value = 0
                        End If
                        If IsNumeric(Text1(28).Text) = True Then
                            ProSinMdl01.Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("ECST").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("AORB").Value = Text1(29).Text
                        ProSinMdl01.Rs1.Fields("MRP").Value = Text1(30).Text
                        If IsNumeric(Text1(31).Text) = True Then
                            ProSinMdl01.Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("RPRC").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("PRODES2").Value = Text1(32).Text
                        ' PRODES3 to PRODES6 come from the form only on this branch of the add;
                        ' when the new record is the only one under its OURNBR it is its own
                        ' source in the group copy, so these texts survive that copy.
                        ProSinMdl01.Rs1.Fields("PRODES3").Value = Text1(33).Text
                        ProSinMdl01.Rs1.Fields("PRODES4").Value = Text1(34).Text
                        ProSinMdl01.Rs1.Fields("PRODES5").Value = Text1(35).Text
                        ProSinMdl01.Rs1.Fields("PRODES6").Value = Text1(36).Text
                        ProSinMdl01.Rs1.Update()
                    End If
                Else
                    ' NBR already exists and Seek left the cursor on that record, so it is updated
                    ' in place. Only Null fields get a default; stored values stay until they are
                    ' overwritten below.
                    For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                        ' IsDBNull tests each column's current value; a column that already holds
                        ' "" or 0 is left alone, so this loop replaces Nulls only and never erases
                        ' stored data.
                        If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                            If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs1.Fields(tp).Value = ""
                            Else
                                ProSinMdl01.Rs1.Fields(tp).Value = 0
                            End If
                        End If
                    Next

                    ' NBR itself is not rewritten here. FCTYNBR, OURNB2, PRONBR, PUNIT and the
                    ' size and weight fields keep their stored values.
                    ProSinMdl01.Rs1.Fields("OURNBR").Value = Text1(1).Text
                    ProSinMdl01.Rs1.Fields("BRAND").Value = Text1(5).Text
                    ProSinMdl01.Rs1.Fields("MODELA").Value = Text1(6).Text
                    ProSinMdl01.Rs1.Fields("MODELB").Value = Text1(7).Text
                    ProSinMdl01.Rs1.Fields("YEA").Value = Text1(8).Text
                    ProSinMdl01.Rs1.Fields("DES1").Value = Text1(9).Text
                    ProSinMdl01.Rs1.Fields("UNIT").Value = Text1(10).Text
                    ProSinMdl01.Rs1.Fields("PROMDL").Value = Text1(11).Text
                    ProSinMdl01.Rs1.Fields("PRODES").Value = Text1(12).Text
                    ' A non-numeric price box overwrites the stored price with 0 rather than
                    ' keeping it: a record holding NOWPRC 80 that is saved with box 19 empty ends
                    ' with NOWPRC 0.
                    If IsNumeric(Text1(19).Text) = True Then
                        ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("NOWPRC").Value = 0
                    End If
                    If IsNumeric(Text1(20).Text) = True Then
                        ProSinMdl01.Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("BPRC").Value = 0
                    End If
                    If IsNumeric(Text1(21).Text) = True Then
                        ProSinMdl01.Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("CPRC").Value = 0
                    End If
                    If IsNumeric(Text1(22).Text) = True Then
                        ProSinMdl01.Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("DPRC").Value = 0
                    End If
                    If IsNumeric(Text1(23).Text) = True Then
                        ProSinMdl01.Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("EPRC").Value = 0
                    End If
                    If IsNumeric(Text1(24).Text) = True Then
                        ProSinMdl01.Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("CST").Value = 0
                    End If
                    If IsNumeric(Text1(25).Text) = True Then
                        ProSinMdl01.Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("BCST").Value = 0
                    End If
                    If IsNumeric(Text1(26).Text) = True Then
                        ProSinMdl01.Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("CCST").Value = 0
                    End If
                    If IsNumeric(Text1(27).Text) = True Then
                        ProSinMdl01.Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("DCST").Value = 0
                    End If
                    If IsNumeric(Text1(28).Text) = True Then
                        ProSinMdl01.Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("ECST").Value = 0
                    End If
                    ProSinMdl01.Rs1.Fields("AORB").Value = Text1(29).Text
                    ProSinMdl01.Rs1.Fields("MRP").Value = Text1(30).Text
                    If IsNumeric(Text1(31).Text) = True Then
                        ProSinMdl01.Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                    Else
                        ProSinMdl01.Rs1.Fields("RPRC").Value = 0
                    End If
                    ' This update writes PRODES2 to PRODES6, while the add branch for an OURNBR
                    ' already in use writes only PRODES2; both then pass through the group copy,
                    ' which overwrites all five from the source record.
                    ProSinMdl01.Rs1.Fields("PRODES2").Value = Text1(32).Text
                    ProSinMdl01.Rs1.Fields("PRODES3").Value = Text1(33).Text
                    ProSinMdl01.Rs1.Fields("PRODES4").Value = Text1(34).Text
                    ProSinMdl01.Rs1.Fields("PRODES5").Value = Text1(35).Text
                    ProSinMdl01.Rs1.Fields("PRODES6").Value = Text1(36).Text
                    ' The cursor stays on this record after Update, but nothing below relies on
                    ' that position, since the group copy starts with its own Requery and Seek.
                    ProSinMdl01.Rs1.Update()
                End If
                ' Group copy. The first record in OURNBR order with this number is the source, and
                ' its values are written over every record sharing the number. That source need
                ' not be the record just saved, so where the two differ, the source record's
                ' values are the ones that remain.
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "OURNBR"
                ' The key is the untrimmed Text1(1), the very text just stored as OURNBR by
                ' whichever branch ran above, so the record saved in this call carries exactly
                ' this key; only the loop test below trims.
                ProSinMdl01.Rs1.Seek(Text1(1).Text, 1)
                ' When Seek finds no record, nothing is copied.
                If ProSinMdl01.Rs1.EOF = False Then
                    MTNBR = ProSinMdl01.Rs1.Fields("NBR").Value
                    MTON = ProSinMdl01.Rs1.Fields("OURNBR").Value
                    ' All values are read into the form-level variables before any write, because
                    ' the walk below repositions the cursor and updates the source record itself
                    ' as well.
                    FTN = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                    MTON2 = ProSinMdl01.Rs1.Fields("OURNB2").Value
                    ' A blank PRONBR falls back to OURNB2, and that fallback is then stored as
                    ' PRONBR on every record in the group. For example, PRONBR "" with OURNB2
                    ' "K-7" stores "K-7". PRONBR stays blank only when OURNB2 is blank too.
                    If Trim(ProSinMdl01.Rs1.Fields("PRONBR").Value) = "" Then
                        MTPRN = ProSinMdl01.Rs1.Fields("OURNB2").Value
                    Else
                        MTPRN = ProSinMdl01.Rs1.Fields("PRONBR").Value
                    End If
                    MTBND = ProSinMdl01.Rs1.Fields("BRAND").Value
                    MTDLA = ProSinMdl01.Rs1.Fields("MODELA").Value
                    MTDLB = ProSinMdl01.Rs1.Fields("MODELB").Value
                    MTYE = ProSinMdl01.Rs1.Fields("YEA").Value
                    MTDS1 = ProSinMdl01.Rs1.Fields("DES1").Value
                    MTU = ProSinMdl01.Rs1.Fields("UNIT").Value
                    MTPDL = ProSinMdl01.Rs1.Fields("PROMDL").Value
                    MTPDES = ProSinMdl01.Rs1.Fields("PRODES").Value
                    MTPU = ProSinMdl01.Rs1.Fields("PUNIT").Value
                    ' Numeric fields are copied as stored, with no IsNumeric or CDbl step, since
                    ' they come from the table rather than from a text box.
                    MTMEA = ProSinMdl01.Rs1.Fields("MEA").Value
                    MTPQ = ProSinMdl01.Rs1.Fields("QNTY").Value
                    TCFT = ProSinMdl01.Rs1.Fields("PACK").Value
                    TNW = ProSinMdl01.Rs1.Fields("NW").Value
                    TGW = ProSinMdl01.Rs1.Fields("GW").Value
                    MTNOW = ProSinMdl01.Rs1.Fields("NOWPRC").Value
                    MTBPRC = ProSinMdl01.Rs1.Fields("BPRC").Value
                    MTCPRC = ProSinMdl01.Rs1.Fields("CPRC").Value
                    MTDPRC = ProSinMdl01.Rs1.Fields("DPRC").Value
                    MTEPRC = ProSinMdl01.Rs1.Fields("EPRC").Value
                    MTC = ProSinMdl01.Rs1.Fields("CST").Value
                    MTBC = ProSinMdl01.Rs1.Fields("BCST").Value
                    MTCC = ProSinMdl01.Rs1.Fields("CCST").Value
                    MTDC = ProSinMdl01.Rs1.Fields("DCST").Value
                    MTEC = ProSinMdl01.Rs1.Fields("ECST").Value
                    MTAORB = ProSinMdl01.Rs1.Fields("AORB").Value
                    MTMRP = ProSinMdl01.Rs1.Fields("MRP").Value
                    MTRPRC = ProSinMdl01.Rs1.Fields("RPRC").Value
                    MTPDS2 = ProSinMdl01.Rs1.Fields("PRODES2").Value
                    MTPDS3 = ProSinMdl01.Rs1.Fields("PRODES3").Value
                    MTPDS4 = ProSinMdl01.Rs1.Fields("PRODES4").Value
                    MTPDS5 = ProSinMdl01.Rs1.Fields("PRODES5").Value
                    MTPDS6 = ProSinMdl01.Rs1.Fields("PRODES6").Value
                    ' Records with equal OURNBR sit together in index order, so the walk runs from
                    ' the first match up to the first record with another number. The comparison
                    ' trims both sides, so a stored number with trailing spaces still counts as a
                    ' match.
                    Do Until ProSinMdl01.Rs1.EOF = True
                        If Trim(ProSinMdl01.Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                            ' Null fields on each group member are given defaults before the copy,
                            ' so the Update leaves no Nulls in the fields handled here.
                            For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                                If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                    If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        ProSinMdl01.Rs1.Fields(tp).Value = ""
                                    Else
                                        ProSinMdl01.Rs1.Fields(tp).Value = 0
                                    End If
                                End If
                            Next
                            ' NBR and OURNBR are not written, so each record keeps its own NBR and
                            ' stays in the group.
                            ProSinMdl01.Rs1.Fields("FCTYNBR").Value = FTN
                            ProSinMdl01.Rs1.Fields("OURNB2").Value = MTON2
                            ProSinMdl01.Rs1.Fields("PRONBR").Value = MTPRN
                            ProSinMdl01.Rs1.Fields("BRAND").Value = MTBND
                            ProSinMdl01.Rs1.Fields("MODELA").Value = MTDLA
                            ' ADO looks fields up by name without regard to case, so "MODELb"
                            ' addresses the same MODELB column that was read into MTDLB above.
                            ProSinMdl01.Rs1.Fields("MODELb").Value = MTDLB
                            ProSinMdl01.Rs1.Fields("YEA").Value = MTYE
                            ProSinMdl01.Rs1.Fields("DES1").Value = MTDS1
                            ProSinMdl01.Rs1.Fields("UNIT").Value = MTU
                            ProSinMdl01.Rs1.Fields("PROMDL").Value = MTPDL
                            ProSinMdl01.Rs1.Fields("PRODES").Value = MTPDES
                            ProSinMdl01.Rs1.Fields("PUNIT").Value = MTPU
                            ' Example: when the group's first record holds QNTY 12 and PACK 1.5,
                            ' every member, the record just added included, ends the walk with
                            ' QNTY 12 and PACK 1.5, whatever boxes 15 and 16 held.
                            ProSinMdl01.Rs1.Fields("MEA").Value = MTMEA
                            ProSinMdl01.Rs1.Fields("QNTY").Value = MTPQ
                            ProSinMdl01.Rs1.Fields("PACK").Value = TCFT
                            ProSinMdl01.Rs1.Fields("NW").Value = TNW
                            ProSinMdl01.Rs1.Fields("GW").Value = TGW
                            ' Example: when the edited record is not first in its group, a NOWPRC
                            ' typed as 95 is replaced by 90 if the first record holds 90; the same
                            ' happens to every price and cost below.
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = MTNOW
                            ProSinMdl01.Rs1.Fields("BPRC").Value = MTBPRC
                            ProSinMdl01.Rs1.Fields("CPRC").Value = MTCPRC
                            ProSinMdl01.Rs1.Fields("DPRC").Value = MTDPRC
                            ProSinMdl01.Rs1.Fields("EPRC").Value = MTEPRC
                            ProSinMdl01.Rs1.Fields("CST").Value = MTC
                            ProSinMdl01.Rs1.Fields("BCST").Value = MTBC
                            ProSinMdl01.Rs1.Fields("CCST").Value = MTCC
                            ProSinMdl01.Rs1.Fields("DCST").Value = MTDC
                            ProSinMdl01.Rs1.Fields("ECST").Value = MTEC
                            ProSinMdl01.Rs1.Fields("AORB").Value = MTAORB
                            ProSinMdl01.Rs1.Fields("MRP").Value = MTMRP
                            ProSinMdl01.Rs1.Fields("RPRC").Value = MTRPRC
                            ProSinMdl01.Rs1.Fields("PRODES2").Value = MTPDS2
                            ProSinMdl01.Rs1.Fields("PRODES3").Value = MTPDS3
                            ProSinMdl01.Rs1.Fields("PRODES4").Value = MTPDS4
                            ProSinMdl01.Rs1.Fields("PRODES5").Value = MTPDS5
                            ProSinMdl01.Rs1.Fields("PRODES6").Value = MTPDS6
                            ProSinMdl01.Rs1.Update()
                            ' The record just updated keeps its OURNBR and so keeps its place in
                            ' the index, which lets MoveNext continue the walk.
                            ProSinMdl01.Rs1.MoveNext()
                        Else
                            ' MoveLast followed by MoveNext puts the cursor past the end. That
                            ' sets EOF and ends the loop, so nothing after the first non-matching
                            ' record is visited.
                            ProSinMdl01.Rs1.MoveLast()
                            ProSinMdl01.Rs1.MoveNext()
                        End If
                    Loop
                End If
            End If

            ' In the AM path, OMON and ONBR are compared with the edited Text1(1) and Text1(0). GG
            ' chooses how the OURNBR group is rewritten, and FF chooses how the record itself is
            ' saved.
            If ProSinMdl01.Para2 = "AM" Then
                ' OURNBR was changed. The group is merged only when at least two records carry the
                ' old number.
                If Trim(OMON) <> Trim(Text1(1).Text) Then
                    ' Trimming both sides means Text1(1) "A1 " against OMON "A1" counts as
                    ' unchanged and takes the Else branch, so a change of spaces alone never
                    ' reaches the merge prompt.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ' OMON is sought untrimmed, so the merge check starts only when a record is
                    ' stored under exactly that text.
                    ProSinMdl01.Rs1.Seek(OMON, 1)
                    If ProSinMdl01.Rs1.EOF = False Then
                        ' MoveNext looks at whether a second record follows with the same OMON. A
                        ' lone record needs no prompt and gets GG "NO", so only its own save below
                        ' runs.
                        ProSinMdl01.Rs1.MoveNext()
                        ' The second record is compared after Trim, so a neighbour stored as "A1 "
                        ' counts as part of group "A1" and brings up the prompt.
                        If Trim(ProSinMdl01.Rs1.Fields("OURNBR").Value) = Trim(OMON) Then
                            ' Yes sets MIXNEW, where the edited form values win. No sets MIXOLD,
                            ' where the values stored under OMON win. Either way, every OMON
                            ' record ends up under the new number.
                            ProSinMdl01.MsgResponse = MsgBox("你更改了 [本廠編號], 請問與 " & OMON & " 相同的 [本廠編號] 是否要一併修改整合 ! [1. (是)] 要一併修改, 而且以編號 " & Trim(Text1(1).Text) & " 廠牌型式品名價錢... 為準整合 !!!!  [2. (否)] 要一併修改, 但是以編號 " & Trim(OMON) & " 廠牌型式品名價錢... 為準整合 !!!!", MsgBoxStyle.YesNo)
                            If ProSinMdl01.MsgResponse = MsgBoxResult.Yes Then
                                ' GG lives on ProSinMdl01, but every AM path sets it before it is
                                ' read, to NO, MIXNEW, MIXOLD, OLD or NEW, so a value left by an
                                ' earlier call does not carry over into this one.
                                ProSinMdl01.GG = "MIXNEW"
                            Else
                                ProSinMdl01.GG = "MIXOLD"
                            End If
                        Else
                            ' With FF "N" the save step writes OURNBR from the form, so a lone
                            ' record still reaches the new number without any group step.
                            ProSinMdl01.GG = "NO"
                        End If
                    Else
                        ' OMON is not in the table, so no group rewrite takes place.
                        ProSinMdl01.GG = "NO"
                    End If
                Else
                    ' OURNBR is unchanged. The only question is whether the edited fields should
                    ' be spread to the group.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ' Here OMON and Text1(1) match after trimming, so this Seek finds the group
                    ' the edited record belongs to; the first record found is what the form is
                    ' compared against, and it need not be the edited record.
                    ProSinMdl01.Rs1.Seek(OMON, 1)
                    If ProSinMdl01.Rs1.EOF = False Then
                        ' Any difference between the first OMON record and the form brings up the
                        ' prompt. BPRC to EPRC and BCST to ECST are not compared, so a change made
                        ' only in those fields gives NEW without asking.
                        If Trim(ProSinMdl01.Rs1.Fields("FCTYNBR").Value) <> Trim(Text1(2).Text) Or Trim(ProSinMdl01.Rs1.Fields("OURNB2").Value) <> Trim(Text1(3).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRONBR").Value) <> Trim(Text1(4).Text) Or Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) <> Trim(Text1(5).Text) Or Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) <> Trim(Text1(6).Text) Or Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) <> Trim(Text1(7).Text) Or Trim(ProSinMdl01.Rs1.Fields("YEA").Value) <> Trim(Text1(8).Text) Or Trim(ProSinMdl01.Rs1.Fields("DES1").Value) <> Trim(Text1(9).Text) Or Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) <> Trim(Text1(10).Text) Or Trim(ProSinMdl01.Rs1.Fields("PROMDL").Value) <> Trim(Text1(11).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRODES").Value) <> Trim(Text1(12).Text) Or Trim(ProSinMdl01.Rs1.Fields("PUNIT").Value) <> Trim(Text1(13).Text) Or ProSinMdl01.Rs1.Fields("MEA").Value <> Val(Text1(14).Text) Or ProSinMdl01.Rs1.Fields("QNTY").Value <> Val(Text1(15).Text) Or ProSinMdl01.Rs1.Fields("PACK").Value <> Val(Text1(16).Text) Or ProSinMdl01.Rs1.Fields("NW").Value <> Val(Text1(17).Text) Or ProSinMdl01.Rs1.Fields("GW").Value <> Val(Text1(18).Text) Or ProSinMdl01.Rs1.Fields("NOWPRC").Value <> Val(Text1(19).Text) Or ProSinMdl01.Rs1.Fields("CST").Value <> Val(Text1(24).Text) Or Trim(ProSinMdl01.Rs1.Fields("AORB").Value) <> Trim(Text1(29).Text) Or Trim(ProSinMdl01.Rs1.Fields("MRP").Value) <> Trim(Text1(30).Text) Or ProSinMdl01.Rs1.Fields("RPRC").Value <> Val(Text1(31).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRODES2").Value) <> Trim(Text1(32).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRODES3").Value) <> Trim(Text1(33).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRODES4").Value) <> Trim(Text1(34).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRODES5").Value) <> Trim(Text1(35).Text) Or Trim(ProSinMdl01.Rs1.Fields("PRODES6").Value) <> Trim(Text1(36).Text) Then
                            ProSinMdl01.MsgResponse = MsgBox("你有更改了一些欄位 !! [1. (是)] 如果要以改好的這筆資料整合所有的[本廠編號] " & Trim(OMON) & ",  請點 (是) !!! 否則請點 (否) !! 系統內定是 [是] !!! ", MsgBoxStyle.YesNo)
                            ' Only No keeps the stored group values; any other answer gives NEW.
                            If ProSinMdl01.MsgResponse = MsgBoxResult.No Then
                                ProSinMdl01.GG = "OLD"
                            Else
                                ProSinMdl01.GG = "NEW"
                            End If
                        Else
                            ' With no difference the result is still NEW. That rewrites the group
                            ' with the values it already holds and fills any Null fields along the
                            ' way.
                            ProSinMdl01.GG = "NEW"
                        End If
                    Else
                        ' When OMON is missing from the table, the form values are spread as new.
                        ProSinMdl01.GG = "NEW"
                    End If
                End If
                ' NBR was changed, and the new NBR must not already exist.
                If Trim(ONBR) <> Trim(Text1(0).Text) Then
                    ' Only a change beyond spaces reaches this lookup: ONBR "B7" edited to "B7 "
                    ' skips it and gets FF "N". The Seek itself uses the untrimmed box text, the
                    ' same text the add step would store.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "NBR"
                    ProSinMdl01.Rs1.Seek(Text1(0).Text, 1)
                    ' The target NBR is already taken. The form is reset to ONBR, and FF "X" makes
                    ' the add step below find ONBR and add nothing, so the record itself is not
                    ' saved. The group step after it still runs with the GG chosen above.
                    If ProSinMdl01.Rs1.EOF = False Then
                        ' Text1(0) is reset before any write, so the add check below reads ONBR
                        ' from the box rather than the rejected number.
                        MsgBox("本廠檔中[已經有]你要改的 " & Trim(Text1(0).Text) & " [原廠編號]了 ! 系統不會讓你改成此編號 ! ")
                        Text1(0).Text = ONBR
                        ' FF is likewise set on every AM path, to X, Y or N, before the save step
                        ' tests it.
                        ProSinMdl01.FF = "X"
                    Else
                        ' Yes (FF "Y") keeps the ONBR record and adds a new record under the new
                        ' NBR. No (FF "N") renames the ONBR record in place.
                        ProSinMdl01.MsgResponse = MsgBox("你將 [原廠編號] " & ONBR & " 更改成了, " & Text1(0).Text & "[1.] 如果 " & ONBR & " 要保留而是要新加一筆 " & Text1(0).Text & " 的話, 請點 [是] !!  [2.] 如果只要修改這一筆的原廠編號 " & ONBR & " 的話, 請點 [否] !  ", MsgBoxStyle.YesNo)
                        If ProSinMdl01.MsgResponse = MsgBoxResult.Yes Then
                            ProSinMdl01.FF = "Y"
                        Else
                            ProSinMdl01.FF = "N"
                        End If
                    End If
                Else
                    ' NBR is unchanged, so the existing record is updated in place.
                    ProSinMdl01.FF = "N"
                End If
                ' The record itself is saved before the group step, so the group rewrite below
                ' sees this record with its new values.
                If ProSinMdl01.FF = "N" Then
                    ' FF "N" covers both an unchanged NBR and a rename answered with No; in both
                    ' cases the ONBR record is the one updated.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "NBR"
                    ' The record is looked up by the old ONBR because this update may rewrite NBR
                    ' itself.
                    ProSinMdl01.Rs1.Seek(ONBR, 1)
                    ' If no record carries ONBR exactly, nothing is saved and no message is shown;
                    ' the group step below still runs with the GG chosen earlier.
                    If ProSinMdl01.Rs1.EOF = False Then
                        For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                            If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    ProSinMdl01.Rs1.Fields(tp).Value = ""
                                Else
                                    ProSinMdl01.Rs1.Fields(tp).Value = 0
                                End If
                            End If
                        Next
                        ' Every form field is written here, NBR and OURNBR included.
                        ProSinMdl01.Rs1.Fields("NBR").Value = Text1(0).Text
                        ' Writing OURNBR from the form is what moves this record to the new number
                        ' in the MIXNEW and MIXOLD cases: by the time those loops seek OMON, this
                        ' record is no longer under it, so they rewrite only the other members.
                        ProSinMdl01.Rs1.Fields("OURNBR").Value = Text1(1).Text
                        ProSinMdl01.Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                        ProSinMdl01.Rs1.Fields("OURNB2").Value = Text1(3).Text
                        ProSinMdl01.Rs1.Fields("PRONBR").Value = Text1(4).Text
                        ProSinMdl01.Rs1.Fields("BRAND").Value = Text1(5).Text
                        ProSinMdl01.Rs1.Fields("MODELA").Value = Text1(6).Text
                        ProSinMdl01.Rs1.Fields("MODELB").Value = Text1(7).Text
                        ProSinMdl01.Rs1.Fields("YEA").Value = Text1(8).Text
                        ProSinMdl01.Rs1.Fields("DES1").Value = Text1(9).Text
                        ProSinMdl01.Rs1.Fields("UNIT").Value = Text1(10).Text
                        ProSinMdl01.Rs1.Fields("PROMDL").Value = Text1(11).Text
                        ProSinMdl01.Rs1.Fields("PRODES").Value = Text1(12).Text
                        ProSinMdl01.Rs1.Fields("PUNIT").Value = Text1(13).Text
                        ' Unlike the AD update, this save writes the size and weight boxes 14 to
                        ' 18 as well, with 0 for anything non-numeric.
                        If IsNumeric(Text1(14).Text) = True Then
                            ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text1(14).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("MEA").Value = 0
                        End If
                        If IsNumeric(Text1(15).Text) = True Then
                            ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text1(15).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("QNTY").Value = 0
                        End If
                        If IsNumeric(Text1(16).Text) = True Then
                            ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text1(16).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("PACK").Value = 0
                        End If
                        If IsNumeric(Text1(17).Text) = True Then
                            ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text1(17).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NW").Value = 0
                        End If
                        If IsNumeric(Text1(18).Text) = True Then
                            ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text1(18).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("GW").Value = 0
                        End If
                        If IsNumeric(Text1(19).Text) = True Then
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = 0
                        End If
                        ' Example: box 20 holding "abc" stores BPRC 0 here, replacing the price
                        ' the record held before the edit.
                        If IsNumeric(Text1(20).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BPRC").Value = 0
                        End If
                        If IsNumeric(Text1(21).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CPRC").Value = 0
                        End If
                        If IsNumeric(Text1(22).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DPRC").Value = 0
                        End If
                        If IsNumeric(Text1(23).Text) = True Then
                            ProSinMdl01.Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("EPRC").Value = 0
                        End If
                        ' CST is written with a 0 fallback here, and the NEW and MIXNEW steps
                        ' later read this just-saved value when their own cost box is not numeric,
                        ' so in that case they spread the 0 across the group.
                        If IsNumeric(Text1(24).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CST").Value = 0
                        End If
                        If IsNumeric(Text1(25).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BCST").Value = 0
                        End If
                        If IsNumeric(Text1(26).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CCST").Value = 0
                        End If
                        If IsNumeric(Text1(27).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DCST").Value = 0
                        End If
                        If IsNumeric(Text1(28).Text) = True Then
                            ProSinMdl01.Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("ECST").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("AORB").Value = Text1(29).Text
                        ProSinMdl01.Rs1.Fields("MRP").Value = Text1(30).Text
                        If IsNumeric(Text1(31).Text) = True Then
                            ProSinMdl01.Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("RPRC").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("PRODES2").Value = Text1(32).Text
                        ProSinMdl01.Rs1.Fields("PRODES3").Value = Text1(33).Text
                        ProSinMdl01.Rs1.Fields("PRODES4").Value = Text1(34).Text
                        ProSinMdl01.Rs1.Fields("PRODES5").Value = Text1(35).Text
                        ProSinMdl01.Rs1.Fields("PRODES6").Value = Text1(36).Text
                        ' The cursor stays on the saved record after this Update, and the NEW and
                        ' MIXNEW cost fallbacks read from it before their first Requery.
                        ProSinMdl01.Rs1.Update()
                    End If
                Else
                    ' For FF "Y" or "X", a record is added only when no record carries Text1(0)
                    ' yet.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "NBR"
                    ' For FF "X", Text1(0) was set back to ONBR, which the table holds, so this
                    ' Seek finds it and the empty Else below runs; for FF "Y" the new NBR was
                    ' missing when checked, so a record is added.
                    ProSinMdl01.Rs1.Seek(Text1(0).Text, 1)
                    If ProSinMdl01.Rs1.EOF = True Then
                        ' The new record gets every form field, the same set as the in-place
                        ' update above.
                        ProSinMdl01.Rs1.AddNew()
                        For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                            If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs1.Fields(tp).Value = ""
                            Else
                                ProSinMdl01.Rs1.Fields(tp).Value = 0
                            End If
                        Next
                        ' The added record takes OURNBR from Text1(1) too, so with FF "Y" and a
                        ' changed OURNBR the new record starts under the new number while the ONBR
                        ' record stays under OMON until a MIX step moves it.
                        ProSinMdl01.Rs1.Fields("NBR").Value = Text1(0).Text
                        ProSinMdl01.Rs1.Fields("OURNBR").Value = Text1(1).Text
                        ProSinMdl01.Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                        ProSinMdl01.Rs1.Fields("OURNB2").Value = Text1(3).Text
                        ProSinMdl01.Rs1.Fields("PRONBR").Value = Text1(4).Text
                        ProSinMdl01.Rs1.Fields("BRAND").Value = Text1(5).Text
                        ProSinMdl01.Rs1.Fields("MODELA").Value = Text1(6).Text
                        ProSinMdl01.Rs1.Fields("MODELB").Value = Text1(7).Text
                        ProSinMdl01.Rs1.Fields("YEA").Value = Text1(8).Text
                        ProSinMdl01.Rs1.Fields("DES1").Value = Text1(9).Text
                        ProSinMdl01.Rs1.Fields("UNIT").Value = Text1(10).Text
                        ProSinMdl01.Rs1.Fields("PROMDL").Value = Text1(11).Text
                        ProSinMdl01.Rs1.Fields("PRODES").Value = Text1(12).Text
                        ProSinMdl01.Rs1.Fields("PUNIT").Value = Text1(13).Text
                        If IsNumeric(Text1(14).Text) = True Then
                            ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text1(14).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("MEA").Value = 0
                        End If
                        If IsNumeric(Text1(15).Text) = True Then
                            ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text1(15).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("QNTY").Value = 0
                        End If
                        If IsNumeric(Text1(16).Text) = True Then
                            ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text1(16).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("PACK").Value = 0
                        End If
                        If IsNumeric(Text1(17).Text) = True Then
                            ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text1(17).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NW").Value = 0
                        End If
                        If IsNumeric(Text1(18).Text) = True Then
                            ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text1(18).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("GW").Value = 0
                        End If
                        If IsNumeric(Text1(19).Text) = True Then
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = 0
                        End If
                        If IsNumeric(Text1(20).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BPRC").Value = 0
                        End If
                        If IsNumeric(Text1(21).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CPRC").Value = 0
                        End If
                        If IsNumeric(Text1(22).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DPRC").Value = 0
                        End If
                        If IsNumeric(Text1(23).Text) = True Then
                            ProSinMdl01.Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("EPRC").Value = 0
                        End If
                        If IsNumeric(Text1(24).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CST").Value = 0
                        End If
                        If IsNumeric(Text1(25).Text) = True Then
                            ProSinMdl01.Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("BCST").Value = 0
                        End If
                        If IsNumeric(Text1(26).Text) = True Then
                            ProSinMdl01.Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("CCST").Value = 0
                        End If
                        If IsNumeric(Text1(27).Text) = True Then
                            ProSinMdl01.Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("DCST").Value = 0
                        End If
                        If IsNumeric(Text1(28).Text) = True Then
                            ProSinMdl01.Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("ECST").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("AORB").Value = Text1(29).Text
                        ProSinMdl01.Rs1.Fields("MRP").Value = Text1(30).Text
                        If IsNumeric(Text1(31).Text) = True Then
                            ProSinMdl01.Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                        Else
                            ProSinMdl01.Rs1.Fields("RPRC").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("PRODES2").Value = Text1(32).Text
                        ProSinMdl01.Rs1.Fields("PRODES3").Value = Text1(33).Text
                        ProSinMdl01.Rs1.Fields("PRODES4").Value = Text1(34).Text
                        ProSinMdl01.Rs1.Fields("PRODES5").Value = Text1(35).Text
                        ProSinMdl01.Rs1.Fields("PRODES6").Value = Text1(36).Text
                        ' The cursor stays on the new record after this Update, which is where the
                        ' NEW and MIXNEW cost fallbacks read when FF is "Y"; with FF "X" the
                        ' cursor instead rests on the existing ONBR record the Seek found.
                        ProSinMdl01.Rs1.Update()
                    Else

                    End If
                End If
                ' NEW writes the form values to every record whose OURNBR equals Text1(1).
                If ProSinMdl01.GG = "NEW" Then
                    MTNBR = Text1(0).Text
                    MTON = Text1(1).Text
                    ' The group values come straight from the boxes, not from the table, so every
                    ' member ends with what was typed, FCTYNBR, OURNB2 and PRONBR included.
                    FTN = Text1(2).Text
                    MTON2 = Text1(3).Text
                    ' The same fallback as the stored values: a blank Text1(4) uses Text1(3) as
                    ' PRONBR.
                    If Trim(Text1(4).Text) = "" Then
                        MTPRN = Text1(3).Text
                    Else
                        MTPRN = Text1(4).Text
                    End If
                    MTBND = Text1(5).Text
                    MTDLA = Text1(6).Text
                    MTDLB = Text1(7).Text
                    MTYE = Text1(8).Text
                    MTDS1 = Text1(9).Text
                    MTU = Text1(10).Text
                    MTPDL = Text1(11).Text
                    MTPDES = Text1(12).Text
                    MTPU = Text1(13).Text
                    ' Sizes, weights and prices fall back to 0 when not numeric, so an emptied box
                    ' clears that value on every member: box 17 left empty sets NW to 0 across the
                    ' group.
                    If IsNumeric(Text1(14).Text) = True Then
                        MTMEA = CDbl(Text1(14).Text)
                    Else
                        MTMEA = 0
                    End If
                    If IsNumeric(Text1(15).Text) = True Then
                        MTPQ = CDbl(Text1(15).Text)
                    Else
                        MTPQ = 0
                    End If
                    If IsNumeric(Text1(16).Text) = True Then
                        TCFT = CDbl(Text1(16).Text)
                    Else
                        TCFT = 0
                    End If
                    If IsNumeric(Text1(17).Text) = True Then
                        TNW = CDbl(Text1(17).Text)
                    Else
                        TNW = 0
                    End If
                    If IsNumeric(Text1(18).Text) = True Then
                        TGW = CDbl(Text1(18).Text)
                    Else
                        TGW = 0
                    End If
                    If IsNumeric(Text1(19).Text) = True Then
                        MTNOW = CDbl(Text1(19).Text)
                    Else
                        MTNOW = 0
                    End If
                    If IsNumeric(Text1(20).Text) = True Then
                        MTBPRC = CDbl(Text1(20).Text)
                    Else
                        MTBPRC = 0
                    End If
                    If IsNumeric(Text1(21).Text) = True Then
                        MTCPRC = CDbl(Text1(21).Text)
                    Else
                        MTCPRC = 0
                    End If
                    If IsNumeric(Text1(22).Text) = True Then
                        MTDPRC = CDbl(Text1(22).Text)
                    Else
                        MTDPRC = 0
                    End If
                    If IsNumeric(Text1(23).Text) = True Then
                        MTEPRC = CDbl(Text1(23).Text)
                    Else
                        MTEPRC = 0
                    End If
                    ' A non-numeric cost does not become 0. It keeps the value of the record that
                    ' the save step above left Rs1 on. Prices still fall back to 0.
                    If IsNumeric(Text1(24).Text) = True Then
                        MTC = CDbl(Text1(24).Text)
                    Else
                        ' Example: with FF "N" and box 24 holding "n/a", the save above already
                        ' wrote CST 0, so 0 is read back here; with FF "X" nothing was saved and
                        ' the stored CST of the ONBR record is used instead.
                        MTC = ProSinMdl01.Rs1.Fields("CST").Value
                    End If
                    If IsNumeric(Text1(25).Text) = True Then
                        MTBC = CDbl(Text1(25).Text)
                    Else
                        MTBC = ProSinMdl01.Rs1.Fields("BCST").Value
                    End If
                    If IsNumeric(Text1(26).Text) = True Then
                        MTCC = CDbl(Text1(26).Text)
                    Else
                        MTCC = ProSinMdl01.Rs1.Fields("CCST").Value
                    End If
                    If IsNumeric(Text1(27).Text) = True Then
                        MTDC = CDbl(Text1(27).Text)
                    Else
                        MTDC = ProSinMdl01.Rs1.Fields("DCST").Value
                    End If
                    If IsNumeric(Text1(28).Text) = True Then
                        MTEC = CDbl(Text1(28).Text)
                    Else
                        MTEC = ProSinMdl01.Rs1.Fields("ECST").Value
                    End If
                    ' AORB and MRP are copied as the box text with no check, the same way the save
                    ' step stored them.
                    MTAORB = Text1(29).Text
                    MTMRP = Text1(30).Text
                    If IsNumeric(Text1(31).Text) = True Then
                        MTRPRC = CDbl(Text1(31).Text)
                    Else
                        MTRPRC = 0
                    End If
                    MTPDS2 = Text1(32).Text
                    MTPDS3 = Text1(33).Text
                    MTPDS4 = Text1(34).Text
                    MTPDS5 = Text1(35).Text
                    MTPDS6 = Text1(36).Text
                    ' In this branch Text1(1) and OMON are equal once trimmed, so seeking on
                    ' Text1(1) starts the walk at the first record of the same group.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ProSinMdl01.Rs1.Seek(Text1(1).Text, 1)
                    Do Until ProSinMdl01.Rs1.EOF = True
                        If Trim(ProSinMdl01.Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                            For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                                If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                    If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        ProSinMdl01.Rs1.Fields(tp).Value = ""
                                    Else
                                        ProSinMdl01.Rs1.Fields(tp).Value = 0
                                    End If
                                End If
                            Next
                            ' Every member, the edited record included, receives the same values;
                            ' for the edited record this rewrites what the save step just stored,
                            ' except that PRONBR may now hold the OURNB2 fallback.
                            ProSinMdl01.Rs1.Fields("FCTYNBR").Value = FTN
                            ProSinMdl01.Rs1.Fields("OURNB2").Value = MTON2
                            ProSinMdl01.Rs1.Fields("PRONBR").Value = MTPRN
                            ProSinMdl01.Rs1.Fields("BRAND").Value = MTBND
                            ProSinMdl01.Rs1.Fields("MODELA").Value = MTDLA
                            ProSinMdl01.Rs1.Fields("MODELb").Value = MTDLB
                            ProSinMdl01.Rs1.Fields("YEA").Value = MTYE
                            ProSinMdl01.Rs1.Fields("DES1").Value = MTDS1
                            ProSinMdl01.Rs1.Fields("UNIT").Value = MTU
                            ProSinMdl01.Rs1.Fields("PROMDL").Value = MTPDL
                            ProSinMdl01.Rs1.Fields("PRODES").Value = MTPDES
                            ProSinMdl01.Rs1.Fields("PUNIT").Value = MTPU
                            ProSinMdl01.Rs1.Fields("MEA").Value = MTMEA
                            ProSinMdl01.Rs1.Fields("QNTY").Value = MTPQ
                            ProSinMdl01.Rs1.Fields("PACK").Value = TCFT
                            ProSinMdl01.Rs1.Fields("NW").Value = TNW
                            ProSinMdl01.Rs1.Fields("GW").Value = TGW
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = MTNOW
                            ProSinMdl01.Rs1.Fields("BPRC").Value = MTBPRC
                            ProSinMdl01.Rs1.Fields("CPRC").Value = MTCPRC
                            ProSinMdl01.Rs1.Fields("DPRC").Value = MTDPRC
                            ProSinMdl01.Rs1.Fields("EPRC").Value = MTEPRC
                            ProSinMdl01.Rs1.Fields("CST").Value = MTC
                            ProSinMdl01.Rs1.Fields("BCST").Value = MTBC
                            ProSinMdl01.Rs1.Fields("CCST").Value = MTCC
                            ProSinMdl01.Rs1.Fields("DCST").Value = MTDC
                            ProSinMdl01.Rs1.Fields("ECST").Value = MTEC
                            ProSinMdl01.Rs1.Fields("AORB").Value = MTAORB
                            ProSinMdl01.Rs1.Fields("MRP").Value = MTMRP
                            ProSinMdl01.Rs1.Fields("RPRC").Value = MTRPRC
                            ProSinMdl01.Rs1.Fields("PRODES2").Value = MTPDS2
                            ProSinMdl01.Rs1.Fields("PRODES3").Value = MTPDS3
                            ProSinMdl01.Rs1.Fields("PRODES4").Value = MTPDS4
                            ProSinMdl01.Rs1.Fields("PRODES5").Value = MTPDS5
                            ProSinMdl01.Rs1.Fields("PRODES6").Value = MTPDS6
                            ProSinMdl01.Rs1.Update()
                            ProSinMdl01.Rs1.MoveNext()
                        Else
                            ProSinMdl01.Rs1.MoveLast()
                            ProSinMdl01.Rs1.MoveNext()
                        End If
                    Loop
                End If
                ' OLD takes the first record stored under OMON, read after the save above, as the
                ' source. Its values replace the edits on every group member where they differ.
                If ProSinMdl01.GG = "OLD" Then
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ' OLD is chosen only when OURNBR is unchanged, so OMON names the group the
                    ' edited record still sits in; if that record happens to be first under OMON,
                    ' it is the source and its edits spread just as with NEW.
                    ProSinMdl01.Rs1.Seek(OMON, 1)
                    If ProSinMdl01.Rs1.EOF = False Then
                        MTNBR = ProSinMdl01.Rs1.Fields("NBR").Value
                        MTON = ProSinMdl01.Rs1.Fields("OURNBR").Value
                        FTN = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                        MTON2 = ProSinMdl01.Rs1.Fields("OURNB2").Value
                        If Trim(ProSinMdl01.Rs1.Fields("PRONBR").Value) = "" Then
                            MTPRN = ProSinMdl01.Rs1.Fields("OURNB2").Value
                        Else
                            MTPRN = ProSinMdl01.Rs1.Fields("PRONBR").Value
                        End If
                        MTBND = ProSinMdl01.Rs1.Fields("BRAND").Value
                        MTDLA = ProSinMdl01.Rs1.Fields("MODELA").Value
                        MTDLB = ProSinMdl01.Rs1.Fields("MODELB").Value
                        MTYE = ProSinMdl01.Rs1.Fields("YEA").Value
                        MTDS1 = ProSinMdl01.Rs1.Fields("DES1").Value
                        MTU = ProSinMdl01.Rs1.Fields("UNIT").Value
                        MTPDL = ProSinMdl01.Rs1.Fields("PROMDL").Value
                        MTPDES = ProSinMdl01.Rs1.Fields("PRODES").Value
                        MTPU = ProSinMdl01.Rs1.Fields("PUNIT").Value
                        ' Numbers are read as stored, so the costs need no fallback here, unlike
                        ' in the NEW step, which reads them from the boxes.
                        MTMEA = ProSinMdl01.Rs1.Fields("MEA").Value
                        MTPQ = ProSinMdl01.Rs1.Fields("QNTY").Value
                        TCFT = ProSinMdl01.Rs1.Fields("PACK").Value
                        TNW = ProSinMdl01.Rs1.Fields("NW").Value
                        TGW = ProSinMdl01.Rs1.Fields("GW").Value
                        MTNOW = ProSinMdl01.Rs1.Fields("NOWPRC").Value
                        MTBPRC = ProSinMdl01.Rs1.Fields("BPRC").Value
                        MTCPRC = ProSinMdl01.Rs1.Fields("CPRC").Value
                        MTDPRC = ProSinMdl01.Rs1.Fields("DPRC").Value
                        MTEPRC = ProSinMdl01.Rs1.Fields("EPRC").Value
                        MTC = ProSinMdl01.Rs1.Fields("CST").Value
                        MTBC = ProSinMdl01.Rs1.Fields("BCST").Value
                        MTCC = ProSinMdl01.Rs1.Fields("CCST").Value
                        MTDC = ProSinMdl01.Rs1.Fields("DCST").Value
                        MTEC = ProSinMdl01.Rs1.Fields("ECST").Value
                        MTAORB = ProSinMdl01.Rs1.Fields("AORB").Value
                        MTMRP = ProSinMdl01.Rs1.Fields("MRP").Value
                        MTRPRC = ProSinMdl01.Rs1.Fields("RPRC").Value
                        MTPDS2 = ProSinMdl01.Rs1.Fields("PRODES2").Value
                        MTPDS3 = ProSinMdl01.Rs1.Fields("PRODES3").Value
                        MTPDS4 = ProSinMdl01.Rs1.Fields("PRODES4").Value
                        MTPDS5 = ProSinMdl01.Rs1.Fields("PRODES5").Value
                        MTPDS6 = ProSinMdl01.Rs1.Fields("PRODES6").Value
                        ' Seeking again puts the cursor back on the first OMON record, so the
                        ' source itself is included in the walk.
                        ProSinMdl01.Rs1.Requery()
                        ProSinMdl01.Rs1.Index = "OURNBR"
                        ProSinMdl01.Rs1.Seek(OMON, 1)
                        ' In this branch OMON and Text1(1) are equal once trimmed, so the loop
                        ' test matches the key used for the seek.
                        Do Until ProSinMdl01.Rs1.EOF = True
                            If Trim(ProSinMdl01.Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                                For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                                    If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                        If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            ProSinMdl01.Rs1.Fields(tp).Value = ""
                                        Else
                                            ProSinMdl01.Rs1.Fields(tp).Value = 0
                                        End If
                                    End If
                                Next
                                ProSinMdl01.Rs1.Fields("FCTYNBR").Value = FTN
                                ProSinMdl01.Rs1.Fields("OURNB2").Value = MTON2
                                ProSinMdl01.Rs1.Fields("PRONBR").Value = MTPRN
                                ProSinMdl01.Rs1.Fields("BRAND").Value = MTBND
                                ProSinMdl01.Rs1.Fields("MODELA").Value = MTDLA
                                ProSinMdl01.Rs1.Fields("MODELb").Value = MTDLB
                                ProSinMdl01.Rs1.Fields("YEA").Value = MTYE
                                ProSinMdl01.Rs1.Fields("DES1").Value = MTDS1
                                ProSinMdl01.Rs1.Fields("UNIT").Value = MTU
                                ProSinMdl01.Rs1.Fields("PROMDL").Value = MTPDL
                                ProSinMdl01.Rs1.Fields("PRODES").Value = MTPDES
                                ProSinMdl01.Rs1.Fields("PUNIT").Value = MTPU
                                ProSinMdl01.Rs1.Fields("MEA").Value = MTMEA
                                ProSinMdl01.Rs1.Fields("QNTY").Value = MTPQ
                                ProSinMdl01.Rs1.Fields("PACK").Value = TCFT
                                ProSinMdl01.Rs1.Fields("NW").Value = TNW
                                ProSinMdl01.Rs1.Fields("GW").Value = TGW
                                ProSinMdl01.Rs1.Fields("NOWPRC").Value = MTNOW
                                ProSinMdl01.Rs1.Fields("BPRC").Value = MTBPRC
                                ProSinMdl01.Rs1.Fields("CPRC").Value = MTCPRC
                                ProSinMdl01.Rs1.Fields("DPRC").Value = MTDPRC
                                ProSinMdl01.Rs1.Fields("EPRC").Value = MTEPRC
                                ProSinMdl01.Rs1.Fields("CST").Value = MTC
                                ProSinMdl01.Rs1.Fields("BCST").Value = MTBC
                                ProSinMdl01.Rs1.Fields("CCST").Value = MTCC
                                ProSinMdl01.Rs1.Fields("DCST").Value = MTDC
                                ProSinMdl01.Rs1.Fields("ECST").Value = MTEC
                                ProSinMdl01.Rs1.Fields("AORB").Value = MTAORB
                                ProSinMdl01.Rs1.Fields("MRP").Value = MTMRP
                                ProSinMdl01.Rs1.Fields("RPRC").Value = MTRPRC
                                ProSinMdl01.Rs1.Fields("PRODES2").Value = MTPDS2
                                ProSinMdl01.Rs1.Fields("PRODES3").Value = MTPDS3
                                ProSinMdl01.Rs1.Fields("PRODES4").Value = MTPDS4
                                ProSinMdl01.Rs1.Fields("PRODES5").Value = MTPDS5
                                ProSinMdl01.Rs1.Fields("PRODES6").Value = MTPDS6
                                ' Example: a group of three under "A1" whose first record holds
                                ' BRAND "X" ends with BRAND "X" on all three, even if the form
                                ' said "Y" for the second.
                                ProSinMdl01.Rs1.Update()
                                ProSinMdl01.Rs1.MoveNext()
                            Else
                                ProSinMdl01.Rs1.MoveLast()
                                ProSinMdl01.Rs1.MoveNext()
                            End If
                        Loop
                    End If
                End If
                ' MIXNEW replaces every record still under OMON with the form values, OURNBR set
                ' to Text1(1) included.
                If ProSinMdl01.GG = "MIXNEW" Then
                    MTNBR = Text1(0).Text
                    MTON = Text1(1).Text
                    ' The box values are gathered exactly as in the NEW step, with the same PRONBR
                    ' fallback and the same 0 fallback for sizes, weights and prices.
                    FTN = Text1(2).Text
                    MTON2 = Text1(3).Text
                    If Trim(Text1(4).Text) = "" Then
                        MTPRN = Text1(3).Text
                    Else
                        MTPRN = Text1(4).Text
                    End If
                    MTBND = Text1(5).Text
                    MTDLA = Text1(6).Text
                    MTDLB = Text1(7).Text
                    MTYE = Text1(8).Text
                    MTDS1 = Text1(9).Text
                    MTU = Text1(10).Text
                    MTPDL = Text1(11).Text
                    MTPDES = Text1(12).Text
                    MTPU = Text1(13).Text
                    If IsNumeric(Text1(14).Text) = True Then
                        MTMEA = CDbl(Text1(14).Text)
                    Else
                        MTMEA = 0
                    End If
                    If IsNumeric(Text1(15).Text) = True Then
                        MTPQ = CDbl(Text1(15).Text)
                    Else
                        MTPQ = 0
                    End If
                    If IsNumeric(Text1(16).Text) = True Then
                        TCFT = CDbl(Text1(16).Text)
                    Else
                        TCFT = 0
                    End If
                    If IsNumeric(Text1(17).Text) = True Then
                        TNW = CDbl(Text1(17).Text)
                    Else
                        TNW = 0
                    End If
                    If IsNumeric(Text1(18).Text) = True Then
                        TGW = CDbl(Text1(18).Text)
                    Else
                        TGW = 0
                    End If
                    If IsNumeric(Text1(19).Text) = True Then
                        MTNOW = CDbl(Text1(19).Text)
                    Else
                        MTNOW = 0
                    End If
                    If IsNumeric(Text1(20).Text) = True Then
                        MTBPRC = CDbl(Text1(20).Text)
                    Else
                        MTBPRC = 0
                    End If
                    If IsNumeric(Text1(21).Text) = True Then
                        MTCPRC = CDbl(Text1(21).Text)
                    Else
                        MTCPRC = 0
                    End If
                    If IsNumeric(Text1(22).Text) = True Then
                        MTDPRC = CDbl(Text1(22).Text)
                    Else
                        MTDPRC = 0
                    End If
                    If IsNumeric(Text1(23).Text) = True Then
                        MTEPRC = CDbl(Text1(23).Text)
                    Else
                        MTEPRC = 0
                    End If
                    ' The costs use the same fallback as in NEW: non-numeric text keeps the
                    ' current record's value instead of 0.
                    If IsNumeric(Text1(24).Text) = True Then
                        MTC = CDbl(Text1(24).Text)
                    Else
                        ' With FF "N" the cursor rests on the edited record, already moved to
                        ' Text1(1) by the save, and with FF "Y" on the new record, so these
                        ' fallbacks read a cost just saved from the same boxes; with FF "X" they
                        ' read the ONBR record's stored cost.
                        MTC = ProSinMdl01.Rs1.Fields("CST").Value
                    End If
                    If IsNumeric(Text1(25).Text) = True Then
                        MTBC = CDbl(Text1(25).Text)
                    Else
                        MTBC = ProSinMdl01.Rs1.Fields("BCST").Value
                    End If
                    If IsNumeric(Text1(26).Text) = True Then
                        MTCC = CDbl(Text1(26).Text)
                    Else
                        MTCC = ProSinMdl01.Rs1.Fields("CCST").Value
                    End If
                    If IsNumeric(Text1(27).Text) = True Then
                        MTDC = CDbl(Text1(27).Text)
                    Else
                        MTDC = ProSinMdl01.Rs1.Fields("DCST").Value
                    End If
                    If IsNumeric(Text1(28).Text) = True Then
                        MTEC = CDbl(Text1(28).Text)
                    Else
                        MTEC = ProSinMdl01.Rs1.Fields("ECST").Value
                    End If
                    MTAORB = Text1(29).Text
                    MTMRP = Text1(30).Text
                    If IsNumeric(Text1(31).Text) = True Then
                        MTRPRC = CDbl(Text1(31).Text)
                    Else
                        MTRPRC = 0
                    End If
                    MTPDS2 = Text1(32).Text
                    MTPDS3 = Text1(33).Text
                    MTPDS4 = Text1(34).Text
                    MTPDS5 = Text1(35).Text
                    MTPDS6 = Text1(36).Text
                    ' EE starts as "Y" so the loop runs at least once.
                    ProSinMdl01.EE = "Y"
                    Do While ProSinMdl01.EE = "Y"
                        ProSinMdl01.Rs1.Requery()
                        ProSinMdl01.Rs1.Index = "OURNBR"
                        ' Each pass seeks OMON again instead of using MoveNext. The update changes
                        ' OURNBR, which moves the record elsewhere in the OURNBR index, so the
                        ' next OMON record has to be found afresh. The loop ends once no record is
                        ' left under OMON. That is guaranteed only because the MIX paths run when
                        ' OMON and Text1(1) differ after trimming.
                        ProSinMdl01.Rs1.Seek(OMON, 1)
                        ' Example: three records under OMON "A1" and a form holding "B2"; each
                        ' pass moves one record to "B2", and the fourth Seek hits EOF and sets EE
                        ' to "N". With FF "N" the edited record left "A1" during the save, so one
                        ' pass fewer runs.
                        If ProSinMdl01.Rs1.EOF = False Then
                            ' The Null fill comes before OURNBR is written, so a record with Null
                            ' columns is filled and moved in the same Update.
                            For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                                If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                    If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        ProSinMdl01.Rs1.Fields(tp).Value = ""
                                    Else
                                        ProSinMdl01.Rs1.Fields(tp).Value = 0
                                    End If
                                End If
                            Next
                            ' OURNBR is written here, unlike in the NEW and OLD copies, and that
                            ' is what takes the record out of the OMON group.
                            ProSinMdl01.Rs1.Fields("OURNBR").Value = MTON
                            ProSinMdl01.Rs1.Fields("FCTYNBR").Value = FTN
                            ProSinMdl01.Rs1.Fields("OURNB2").Value = MTON2
                            ProSinMdl01.Rs1.Fields("PRONBR").Value = MTPRN
                            ProSinMdl01.Rs1.Fields("BRAND").Value = MTBND
                            ProSinMdl01.Rs1.Fields("MODELA").Value = MTDLA
                            ProSinMdl01.Rs1.Fields("MODELb").Value = MTDLB
                            ProSinMdl01.Rs1.Fields("YEA").Value = MTYE
                            ProSinMdl01.Rs1.Fields("DES1").Value = MTDS1
                            ProSinMdl01.Rs1.Fields("UNIT").Value = MTU
                            ProSinMdl01.Rs1.Fields("PROMDL").Value = MTPDL
                            ProSinMdl01.Rs1.Fields("PRODES").Value = MTPDES
                            ProSinMdl01.Rs1.Fields("PUNIT").Value = MTPU
                            ProSinMdl01.Rs1.Fields("MEA").Value = MTMEA
                            ProSinMdl01.Rs1.Fields("QNTY").Value = MTPQ
                            ProSinMdl01.Rs1.Fields("PACK").Value = TCFT
                            ProSinMdl01.Rs1.Fields("NW").Value = TNW
                            ProSinMdl01.Rs1.Fields("GW").Value = TGW
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = MTNOW
                            ProSinMdl01.Rs1.Fields("BPRC").Value = MTBPRC
                            ProSinMdl01.Rs1.Fields("CPRC").Value = MTCPRC
                            ProSinMdl01.Rs1.Fields("DPRC").Value = MTDPRC
                            ProSinMdl01.Rs1.Fields("EPRC").Value = MTEPRC
                            ProSinMdl01.Rs1.Fields("CST").Value = MTC
                            ProSinMdl01.Rs1.Fields("BCST").Value = MTBC
                            ProSinMdl01.Rs1.Fields("CCST").Value = MTCC
                            ProSinMdl01.Rs1.Fields("DCST").Value = MTDC
                            ProSinMdl01.Rs1.Fields("ECST").Value = MTEC
                            ProSinMdl01.Rs1.Fields("AORB").Value = MTAORB
                            ProSinMdl01.Rs1.Fields("MRP").Value = MTMRP
                            ProSinMdl01.Rs1.Fields("RPRC").Value = MTRPRC
                            ProSinMdl01.Rs1.Fields("PRODES2").Value = MTPDS2
                            ProSinMdl01.Rs1.Fields("PRODES3").Value = MTPDS3
                            ProSinMdl01.Rs1.Fields("PRODES4").Value = MTPDS4
                            ProSinMdl01.Rs1.Fields("PRODES5").Value = MTPDS5
                            ProSinMdl01.Rs1.Fields("PRODES6").Value = MTPDS6
                            ProSinMdl01.Rs1.Update()
                            ' EE is set back to "Y" to keep the loop going; only an empty Seek
                            ' ends it, so the number of passes equals the records still under
                            ' OMON.
                            ProSinMdl01.EE = "Y"
                        Else
                            ProSinMdl01.EE = "N"
                        End If
                    Loop
                End If
                ' In MIXOLD, the first record under OMON supplies every value except OURNBR, which
                ' comes from the form. All OMON records are then moved to the new number carrying
                ' those values.
                If ProSinMdl01.GG = "MIXOLD" Then
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ' This Seek runs after the save step, so with FF "N" the edited record has
                    ' already left OMON and the source is one of the other original members; its
                    ' values, not the edits, go to every record moved off OMON below.
                    ProSinMdl01.Rs1.Seek(OMON, 1)
                    If ProSinMdl01.Rs1.EOF = False Then
                        MTNBR = ProSinMdl01.Rs1.Fields("NBR").Value
                        MTON = Text1(1).Text
                        FTN = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                        MTON2 = ProSinMdl01.Rs1.Fields("OURNB2").Value
                        If Trim(ProSinMdl01.Rs1.Fields("PRONBR").Value) = "" Then
                            MTPRN = ProSinMdl01.Rs1.Fields("OURNB2").Value
                        Else
                            MTPRN = ProSinMdl01.Rs1.Fields("PRONBR").Value
                        End If
                        MTBND = ProSinMdl01.Rs1.Fields("BRAND").Value
                        MTDLA = ProSinMdl01.Rs1.Fields("MODELA").Value
                        MTDLB = ProSinMdl01.Rs1.Fields("MODELB").Value
                        MTYE = ProSinMdl01.Rs1.Fields("YEA").Value
                        MTDS1 = ProSinMdl01.Rs1.Fields("DES1").Value
                        MTU = ProSinMdl01.Rs1.Fields("UNIT").Value
                        MTPDL = ProSinMdl01.Rs1.Fields("PROMDL").Value
                        MTPDES = ProSinMdl01.Rs1.Fields("PRODES").Value
                        MTPU = ProSinMdl01.Rs1.Fields("PUNIT").Value
                        MTMEA = ProSinMdl01.Rs1.Fields("MEA").Value
                        MTPQ = ProSinMdl01.Rs1.Fields("QNTY").Value
                        TCFT = ProSinMdl01.Rs1.Fields("PACK").Value
                        TNW = ProSinMdl01.Rs1.Fields("NW").Value
                        TGW = ProSinMdl01.Rs1.Fields("GW").Value
                        MTNOW = ProSinMdl01.Rs1.Fields("NOWPRC").Value
                        MTBPRC = ProSinMdl01.Rs1.Fields("BPRC").Value
                        MTCPRC = ProSinMdl01.Rs1.Fields("CPRC").Value
                        MTDPRC = ProSinMdl01.Rs1.Fields("DPRC").Value
                        MTEPRC = ProSinMdl01.Rs1.Fields("EPRC").Value
                        MTC = ProSinMdl01.Rs1.Fields("CST").Value
                        MTBC = ProSinMdl01.Rs1.Fields("BCST").Value
                        MTCC = ProSinMdl01.Rs1.Fields("CCST").Value
                        MTDC = ProSinMdl01.Rs1.Fields("DCST").Value
                        MTEC = ProSinMdl01.Rs1.Fields("ECST").Value
                        MTAORB = ProSinMdl01.Rs1.Fields("AORB").Value
                        MTMRP = ProSinMdl01.Rs1.Fields("MRP").Value
                        MTRPRC = ProSinMdl01.Rs1.Fields("RPRC").Value
                        MTPDS2 = ProSinMdl01.Rs1.Fields("PRODES2").Value
                        MTPDS3 = ProSinMdl01.Rs1.Fields("PRODES3").Value
                        MTPDS4 = ProSinMdl01.Rs1.Fields("PRODES4").Value
                        MTPDS5 = ProSinMdl01.Rs1.Fields("PRODES5").Value
                        MTPDS6 = ProSinMdl01.Rs1.Fields("PRODES6").Value
                        ProSinMdl01.EE = "Y"
                        ' This loop works the same way as the MIXNEW loop: it seeks OMON each pass
                        ' and stops when none is left.
                        Do While ProSinMdl01.EE = "Y"
                            ProSinMdl01.Rs1.Requery()
                            ProSinMdl01.Rs1.Index = "OURNBR"
                            ProSinMdl01.Rs1.Seek(OMON, 1)
                            If ProSinMdl01.Rs1.EOF = False Then
                                For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                                    If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                        If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            ProSinMdl01.Rs1.Fields(tp).Value = ""
                                        Else
                                            ProSinMdl01.Rs1.Fields(tp).Value = 0
                                        End If
                                    End If
                                Next
                                ' Writing OURNBR as MTON is what empties OMON pass by pass;
                                ' without it each Seek would find the same record again and the
                                ' loop would not end.
                                ProSinMdl01.Rs1.Fields("OURNBR").Value = MTON
                                ProSinMdl01.Rs1.Fields("FCTYNBR").Value = FTN
                                ProSinMdl01.Rs1.Fields("OURNB2").Value = MTON2
                                ProSinMdl01.Rs1.Fields("PRONBR").Value = MTPRN
                                ProSinMdl01.Rs1.Fields("BRAND").Value = MTBND
                                ProSinMdl01.Rs1.Fields("MODELA").Value = MTDLA
                                ProSinMdl01.Rs1.Fields("MODELb").Value = MTDLB
                                ProSinMdl01.Rs1.Fields("YEA").Value = MTYE
                                ProSinMdl01.Rs1.Fields("DES1").Value = MTDS1
                                ProSinMdl01.Rs1.Fields("UNIT").Value = MTU
                                ProSinMdl01.Rs1.Fields("PROMDL").Value = MTPDL
                                ProSinMdl01.Rs1.Fields("PRODES").Value = MTPDES
                                ProSinMdl01.Rs1.Fields("PUNIT").Value = MTPU
                                ProSinMdl01.Rs1.Fields("MEA").Value = MTMEA
                                ProSinMdl01.Rs1.Fields("QNTY").Value = MTPQ
                                ProSinMdl01.Rs1.Fields("PACK").Value = TCFT
                                ProSinMdl01.Rs1.Fields("NW").Value = TNW
                                ProSinMdl01.Rs1.Fields("GW").Value = TGW
                                ProSinMdl01.Rs1.Fields("NOWPRC").Value = MTNOW
                                ProSinMdl01.Rs1.Fields("BPRC").Value = MTBPRC
                                ProSinMdl01.Rs1.Fields("CPRC").Value = MTCPRC
                                ProSinMdl01.Rs1.Fields("DPRC").Value = MTDPRC
                                ProSinMdl01.Rs1.Fields("EPRC").Value = MTEPRC
                                ProSinMdl01.Rs1.Fields("CST").Value = MTC
                                ProSinMdl01.Rs1.Fields("BCST").Value = MTBC
                                ProSinMdl01.Rs1.Fields("CCST").Value = MTCC
                                ProSinMdl01.Rs1.Fields("DCST").Value = MTDC
                                ProSinMdl01.Rs1.Fields("ECST").Value = MTEC
                                ProSinMdl01.Rs1.Fields("AORB").Value = MTAORB
                                ProSinMdl01.Rs1.Fields("MRP").Value = MTMRP
                                ProSinMdl01.Rs1.Fields("RPRC").Value = MTRPRC
                                ProSinMdl01.Rs1.Fields("PRODES2").Value = MTPDS2
                                ProSinMdl01.Rs1.Fields("PRODES3").Value = MTPDS3
                                ProSinMdl01.Rs1.Fields("PRODES4").Value = MTPDS4
                                ProSinMdl01.Rs1.Fields("PRODES5").Value = MTPDS5
                                ProSinMdl01.Rs1.Fields("PRODES6").Value = MTPDS6
                                ' Example: two records left under OMON take two passes; each
                                ' Update moves one record to the new number carrying the source
                                ' values, and the third Seek ends the loop.
                                ProSinMdl01.Rs1.Update()
                                ProSinMdl01.EE = "Y"
                            Else
                                ProSinMdl01.EE = "N"
                            End If

                        Loop
                        ProSinMdl01.Rs1.Requery()
                        ProSinMdl01.Rs1.Index = "OURNBR"
                        ProSinMdl01.Rs1.Seek(Text1(0).Text, 1)
                        If ProSinMdl01.Rs1.EOF = False Then
                            For tp As Integer = 1 To ProSinMdl01.Rs1.Fields.Count - 1
                                If IsDBNull(ProSinMdl01.Rs1.Fields(tp).Value) = True Then
                                    If ProSinMdl01.Rs1.Fields(tp).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        ProSinMdl01.Rs1.Fields(tp).Value = ""
                                    Else
                                        ProSinMdl01.Rs1.Fields(tp).Value = 0
                                    End If
                                End If
                            Next
                            ProSinMdl01.Rs1.Fields("FCTYNBR").Value = FTN
                            ProSinMdl01.Rs1.Fields("OURNB2").Value = MTON2
                            ProSinMdl01.Rs1.Fields("PRONBR").Value = MTPRN
                            ProSinMdl01.Rs1.Fields("BRAND").Value = MTBND
                            ProSinMdl01.Rs1.Fields("MODELA").Value = MTDLA
                            ProSinMdl01.Rs1.Fields("MODELb").Value = MTDLB
                            ProSinMdl01.Rs1.Fields("YEA").Value = MTYE
                            ProSinMdl01.Rs1.Fields("DES1").Value = MTDS1
                            ProSinMdl01.Rs1.Fields("UNIT").Value = MTU
                            ProSinMdl01.Rs1.Fields("PROMDL").Value = MTPDL
                            ProSinMdl01.Rs1.Fields("PRODES").Value = MTPDES
                            ProSinMdl01.Rs1.Fields("PUNIT").Value = MTPU
                            ProSinMdl01.Rs1.Fields("MEA").Value = MTMEA
                            ProSinMdl01.Rs1.Fields("QNTY").Value = MTPQ
                            ProSinMdl01.Rs1.Fields("PACK").Value = TCFT
                            ProSinMdl01.Rs1.Fields("NW").Value = TNW
                            ProSinMdl01.Rs1.Fields("GW").Value = TGW
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = MTNOW
                            ProSinMdl01.Rs1.Fields("BPRC").Value = MTBPRC
                            ProSinMdl01.Rs1.Fields("CPRC").Value = MTCPRC
                            ProSinMdl01.Rs1.Fields("DPRC").Value = MTDPRC
                            ProSinMdl01.Rs1.Fields("EPRC").Value = MTEPRC
                            ProSinMdl01.Rs1.Fields("CST").Value = MTC
                            ProSinMdl01.Rs1.Fields("BCST").Value = MTBC
                            ProSinMdl01.Rs1.Fields("CCST").Value = MTCC
                            ProSinMdl01.Rs1.Fields("DCST").Value = MTDC
                            ProSinMdl01.Rs1.Fields("ECST").Value = MTEC
                            ProSinMdl01.Rs1.Fields("AORB").Value = MTAORB
                            ProSinMdl01.Rs1.Fields("MRP").Value = MTMRP
                            ProSinMdl01.Rs1.Fields("RPRC").Value = MTRPRC
                            ProSinMdl01.Rs1.Fields("PRODES2").Value = MTPDS2
                            ProSinMdl01.Rs1.Fields("PRODES3").Value = MTPDS3
                            ProSinMdl01.Rs1.Fields("PRODES4").Value = MTPDS4
                            ProSinMdl01.Rs1.Fields("PRODES5").Value = MTPDS5
                            ProSinMdl01.Rs1.Fields("PRODES6").Value = MTPDS6
                            ProSinMdl01.Rs1.Update()
                        End If

                    End If
                End If
            End If
            ' After an edit, the browse order is set back to IndexField and the item is shown
            ' again, with the NowIndex label that belongs to that index. If IndexField holds none
            ' of the five names, nothing is shown again.
            If ProSinMdl01.Para2 = "AM" Then
                ' IndexField and NowIndex live on ProSinMdl01, so the browse order chosen
                ' elsewhere survives the save; each branch pairs one index name with its own fixed
                ' NowIndex label.
                If ProSinMdl01.IndexField = "OURNBR" Then
                    ProSinMdl01.NowIndex = "本廠"
                    ProSinMdl01.IndexField = "OURNBR"
                    ' Requery so the display reads the rows written above. The index is set again
                    ' because the Seek calls above left it on NBR or OURNBR.
                    ProSinMdl01.Rs1.Requery()
                    ProSinMdl01.Rs1.Index = "OURNBR"
                    ' A000ItemShow is reached with Rs1 requeried and ordered by OURNBR; no Seek
                    ' here places the cursor on the record just saved.
                    A000ItemShow()
                Else
                    ' The remaining branches repeat the OURNBR case for OURNB2, FCTYNBR, PRONBR
                    ' and NBR, each setting its own label, requerying and choosing its own index
                    ' before A000ItemShow.
                    If ProSinMdl01.IndexField = "OURNB2" Then
                        ProSinMdl01.NowIndex = "美佳"
                        ProSinMdl01.IndexField = "OURNB2"
                        ProSinMdl01.Rs1.Requery()
                        ProSinMdl01.Rs1.Index = "OURNB2"
                        A000ItemShow()
                    Else
                        If ProSinMdl01.IndexField = "FCTYNBR" Then
                            ProSinMdl01.NowIndex = "工廠"
                            ProSinMdl01.IndexField = "FCTYNBR"
                            ProSinMdl01.Rs1.Requery()
                            ProSinMdl01.Rs1.Index = "FCTYNBR"
                            A000ItemShow()
                        Else
                            If ProSinMdl01.IndexField = "PRONBR" Then
                                ProSinMdl01.NowIndex = "生產"
                                ProSinMdl01.IndexField = "PRONBR"
                                ProSinMdl01.Rs1.Requery()
                                ProSinMdl01.Rs1.Index = "PRONBR"
                                A000ItemShow()
                            Else
                                If ProSinMdl01.IndexField = "NBR" Then
                                    ProSinMdl01.NowIndex = "原廠"
                                    ProSinMdl01.IndexField = "NBR"
                                    ProSinMdl01.Rs1.Requery()
                                    ProSinMdl01.Rs1.Index = "NBR"
                                    A000ItemShow()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' A000NbrAdd runs only after the AD save and group copy have finished.
            If ProSinMdl01.Para2 = "AD" Then
                ' AD does not pass through the IndexField block above; A000NbrAdd is the only call
                ' made after an add.
                A000NbrAdd()
            End If
        Else
            ' 保存
            A000ItemSave2()
        End If
    End Sub
End Class
