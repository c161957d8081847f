' Fills the item screen from the RsAuto item table and then, for each of up to five factory codes
' on that item, from that factory's own price table reached through Rs8. Form-level state carries
' the work from step to step. ChkNbr holds the OURNBR of the latest hit and is reused, first for
' the item and then for each factory table. ALLDO and FADO record whether a search succeeded, and
' MFA and MfaDlr hold the current factory's code and CSTDLR value around each ConnFctyTbl call.
' Rs8, and Conn8 depending on GoVer, are opened and closed in a chain across the five blocks, so
' consecutive equal factory codes share one open table. RsOp8 then decides the close that ends the
' chain.
Imports System.Drawing.Printing

Imports Microsoft.VisualBasic.PowerPacks

Imports ADODB
Imports JRO
Imports Microsoft.Office.Core
Imports System.Data.OleDb

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form
#Region "BUTTON"
#Region "PrcHighLow"
    ''' <summary>
    ''' Finds the item in RsAuto by three keys in order: NBR with TxtNbr0, then OURNBR with TxtNbr1,
    ''' then OURNBR with TxtNbr0. If one matches, it fills the item header and up to five factory
    ''' blocks from FCTY1 to FCTY5. If none matches, it takes the NEWITEM path, which clears the
    ''' screen and prefills the numbers. The form caption shows a status while factory files are
    ''' read and is blanked at the end.
    ''' </summary>
    Public Sub PrcHighLowB()
        ' Requery re-reads RsAuto, so changes made since the last call are seen. It comes before
        ' the Index assignment because Seek always works on whichever Index is current when it
        ' runs. The same Requery, Index, Seek triple opens every later search in this method, both
        ' on RsAuto and on Rs8.
        RsAuto.Requery()
        ' NBR is tried first with the first box, so a number that matches some item's NBR wins
        ' even if it also equals another item's OURNBR.
        RsAuto.index = "NBR"
        ' Seek with 1 (adSeekFirstEQ) positions on the first exact match of the current index. On
        ' no match the recordset is at EOF, which is what every test below checks.
        RsAuto.Seek(Trim(TxtNbr0.Text), 1)
        ' Control falls to the OURNBR index only when no NBR matches the trimmed TxtNbr0. For
        ' example, a TxtNbr0 of " A12 " is sought as "A12", and only if that misses does the
        ' search move on.
        If RsAuto.EOF Then
            RsAuto.Requery()
            ' Each fallback requeries the recordset again before the Index changes, so every
            ' attempt starts from a fresh read of the table rather than from the EOF position left
            ' by the failed Seek.
            RsAuto.index = "OURNBR"
            ' The second try uses the second box, TxtNbr1, so an item can be found by its OURNBR
            ' when that number was typed there, even though the first box holds something else.
            RsAuto.Seek(Trim(TxtNbr1.Text), 1)
            If RsAuto.EOF Then
                ' The index is already OURNBR, so this second try only changes the key from
                ' TxtNbr1 to TxtNbr0.
                RsAuto.index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text), 1)
                ' When this third search also fails, ChkNbr is emptied, so no OURNBR left from an
                ' earlier call or an earlier search can survive into the later steps.
                If RsAuto.EOF Then
                    ' Nothing matched. ALLDO "N" sends control to the NEWITEM branch at the end.
                    ChkNbr = ""
                    ALLDO = "N"
                Else
                    ' ChkNbr takes the record's own OURNBR, trimmed. That value, not the text
                    ' typed by the user, is the key for the re-seek that follows the cascade.
                    ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
                    ' The OURNBR was typed into the first box, so it is copied into TxtNbr1. The
                    ' factory-table search then tries it as OURNBR after NBR fails.
                    TxtNbr1.Text = Trim(TxtNbr0.Text)
                    ALLDO = "Y"
                End If
            Else
                ' Found through TxtNbr1 on the OURNBR index. ChkNbr again stores the trimmed
                ' OURNBR of the hit, and TxtNbr1 is left as the user typed it.
                ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
                ALLDO = "Y"
            End If
        Else
            ' Found by NBR on the first try. ChkNbr holds that record's trimmed OURNBR rather than
            ' the NBR that was typed, so every later step on this path works by OURNBR.
            ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
            ALLDO = "Y"
        End If
        ' ALLDO is the only link between the search cascade and the two screen-filling paths. Each
        ' leaf of the cascade sets it to exactly "Y" or "N", so no value from an earlier call
        ' decides this test.
        If ALLDO = "Y" Then
            ' CHK records which path ran: OLDITEM on this branch and NEWITEM on the Else branch at
            ' the end. This method only writes it.
            CHK = "OLDITEM"
            ' The item is sought again by ChkNbr on the OURNBR index, so the cursor sits on the
            ' same row whichever of the three searches found it.
            RsAuto.Requery()
            RsAuto.index = "OURNBR"
            ' ChkNbr was trimmed when it was stored, so unlike the earlier seeks it is passed
            ' without another Trim.
            RsAuto.Seek(ChkNbr, 1)
            ' If this re-seek misses, only the 45 factory boxes are blanked. The header boxes, the
            ' description boxes, MNBR and MON keep whatever they held before this call.
            If RsAuto.EOF Then
                ' Factory fields are named by number, so "Text4" & 42 gives Text442 and 86 gives
                ' Text486. Each of the five factory blocks owns nine boxes in order: code, name,
                ' factory number, high price, high date, low price, low date, current price,
                ' current date. Block 1 is Text442-450, block 2 Text451-459, block 3 Text460-468,
                ' block 4 Text469-477 and block 5 Text478-486. Every name in a cleared range must
                ' exist directly inside Panel4.
                For i As Integer = 42 To 86
                    Panel4.Controls("Text4" & i).Text = ""
                Next i
            Else
                ' Text10 takes TxtNbr0 untrimmed, while MNBR and MON keep the trimmed values.
                Text10.Text = TxtNbr0.Text
                ' Text11 shows OURNBR exactly as stored, untrimmed. It is the same OURNBR the
                ' re-seek just matched, so it cannot be Null here.
                Text11.Text = RsAuto.Fields("OURNBR").Value
                MNBR = Trim(Text10.Text)
                MON = Trim(Text11.Text)
                ' Text12 and Text13 are filled from the form-level PIN and FNBR values, not from
                ' this record, so they show whatever those hold when this method runs.
                Text12.Text = PIN
                Text13.Text = FNBR
                ' HPLINKADD is copied untrimmed, unlike the header fields that follow, and a Null
                ' shows as an empty box.
                If IsDBNull(RsAuto.Fields("HPLINKADD").Value) Then
                    Text1105.Text = ""
                Else
                    Text1105.Text = RsAuto.Fields("HPLINKADD").Value
                End If
                ' Every header field from here to SPMARK follows one rule: a Null gives an empty
                ' box, and otherwise the value is trimmed. For example, a BRAND of "XK  " shows as
                ' "XK".
                If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then
                    Text14.Text = Trim(RsAuto.Fields("BRAND").Value)
                Else
                    Text14.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then
                    Text15.Text = Trim(RsAuto.Fields("MODELA").Value)
                Else
                    Text15.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then
                    Text16.Text = Trim(RsAuto.Fields("MODELB").Value)
                Else
                    Text16.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("YEA").Value) Then
                    Text17.Text = Trim(RsAuto.Fields("YEA").Value)
                Else
                    Text17.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then
                    Text19.Text = Trim(RsAuto.Fields("UNIT").Value)
                Else
                    Text19.Text = ""
                End If
                ' SPMARK goes to Text142, outside the Text14-Text19 run used by the other header
                ' fields. Text18 is not written on this path.
                If Not IsDBNull(RsAuto.Fields("SPMARK").Value) Then
                    Text142.Text = Trim(RsAuto.Fields("SPMARK").Value)
                Else
                    Text142.Text = ""
                End If
                ' For CaseType LAUREL with CSDO "Y", the ten description boxes come from
                ' MDS1-MDS10 instead of DES1-DES10 of the record.
                If CSDO = "Y" And CaseType = "LAUREL" Then
                    ' MDS1-MDS10 are copied as they are, with no Trim and no Null check, into
                    ' Text120-Text129 in order.
                    Text120.Text = MDS1
                    Text121.Text = MDS2
                    Text122.Text = MDS3
                    Text123.Text = MDS4
                    Text124.Text = MDS5
                    Text125.Text = MDS6
                    Text126.Text = MDS7
                    Text127.Text = MDS8
                    Text128.Text = MDS9
                    Text129.Text = MDS10
                Else
                    ' Each DESn goes to Text(119+n), so DES1 goes to Text120, DES5 to Text124 and
                    ' DES10 to Text129. Each value is trimmed, and a Null clears the box.
                    If Not IsDBNull(RsAuto.Fields("DES1").Value) Then
                        Text120.Text = Trim(RsAuto.Fields("DES1").Value)
                    Else
                        Text120.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES2").Value) Then
                        Text121.Text = Trim(RsAuto.Fields("DES2").Value)
                    Else
                        Text121.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES3").Value) Then
                        Text122.Text = Trim(RsAuto.Fields("DES3").Value)
                    Else
                        Text122.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES4").Value) Then
                        Text123.Text = Trim(RsAuto.Fields("DES4").Value)
                    Else
                        Text123.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES5").Value) Then
                        Text124.Text = Trim(RsAuto.Fields("DES5").Value)
                    Else
                        Text124.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES6").Value) Then
                        Text125.Text = Trim(RsAuto.Fields("DES6").Value)
                    Else
                        Text125.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES7").Value) Then
                        Text126.Text = Trim(RsAuto.Fields("DES7").Value)
                    Else
                        Text126.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES8").Value) Then
                        Text127.Text = Trim(RsAuto.Fields("DES8").Value)
                    Else
                        Text127.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES9").Value) Then
                        Text128.Text = Trim(RsAuto.Fields("DES9").Value)
                    Else
                        Text128.Text = ""
                    End If
                    If Not IsDBNull(RsAuto.Fields("DES10").Value) Then
                        Text129.Text = Trim(RsAuto.Fields("DES10").Value)
                    Else
                        Text129.Text = ""
                    End If
                End If
                ' Text here is the form's own caption, so the status shows while the factory
                ' tables are opened. It is set once, before block 1, whether or not the item has
                ' any factory code.
                Text = "開啟工廠擋 !!!"
                '開啟地1工廠檔
                If Not IsDBNull(RsAuto.Fields("FCTY1").Value) And Trim(RsAuto.Fields("FCTY1").Value) <> "" Then
                    ' MFA holds the code of the factory being processed. It is set before
                    ' ConnFctyTbl is called in this and every later block.
                    MFA = Trim(RsAuto.Fields("FCTY1").Value)
                    ' Block 1 runs only for an FCTY1 that is not Null and not blank. The trimmed
                    ' code goes into both MFA and Text442, and Text442 then serves as the key for
                    ' the Rs5 lookup.
                    Text442.Text = Trim(RsAuto.Fields("FCTY1").Value)
                    Rs5.Requery()
                    Rs5.index = "CODE"
                    ' Rs5 is searched on its CODE index by the factory code. A hit supplies the
                    ' name shown in Text443 and the CSTDLR value kept in MfaDlr.
                    Rs5.Seek(Trim(Text442.Text), 1)
                    ' An unknown factory code leaves the name box and MfaDlr empty, but processing
                    ' still goes on to open and search that factory's table.
                    If Rs5.EOF Then
                        Text443.Text = ""
                        MfaDlr = ""
                    Else
                        ' SNME and CSTDLR are assigned without Trim and without a Null check,
                        ' unlike the header fields of the item.
                        Text443.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    End If
                    ' The first block always calls ConnFctyTbl, because no previous factory table
                    ' can still be open.
                    Call ConnFctyTbl()
                    ' This first Requery refreshes Rs8, whether it was just opened by ConnFctyTbl
                    ' or kept open from an earlier block, before the NBR index is chosen.
                    Rs8.Requery()
                    Rs8.index = "NBR"
                    ' The factory table is searched with the same fallback as the item: NBR with
                    ' TxtNbr0, OURNBR with TxtNbr1, then FCTYNBR with TxtNbr3. Only the OURNBR of
                    ' the hit is kept in ChkNbr.
                    Rs8.Seek(Trim(TxtNbr0.Text), 1)
                    ' Unlike the item search, whose third try used TxtNbr0 again, the factory
                    ' table's third try uses TxtNbr3 against FCTYNBR. A row can therefore be found
                    ' there even when neither item number appears in this table.
                    If Rs8.EOF Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text), 1)
                        If Rs8.EOF Then
                            Rs8.Requery()
                            Rs8.index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text), 1)
                            If Rs8.EOF Then
                                ' From here on ChkNbr no longer holds the item's OURNBR. It holds
                                ' this factory table's OURNBR, or is empty, and the next block
                                ' overwrites it again.
                                ChkNbr = ""
                                ' FADO "N" means no key matched in this factory's table. The price
                                ' boxes are then cleared and the not-found text is shown.
                                FADO = "N"
                            Else
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            End If
                        Else
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        End If
                    Else
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    End If
                    ' Every factory block sets FADO on each of its search outcomes before reading
                    ' it, so a "Y" left by one block never decides the next block's branch.
                    If FADO = "Y" Then
                        ' The row is sought again by OURNBR so the displayed row is the first one
                        ' for that OURNBR, whichever index found it.
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr), 1)
                        If Rs8.EOF Then
                            ' Only the price and date boxes (Text445-450) are cleared. The code
                            ' and name already shown for this factory stay, and Text444 carries
                            ' the not-found text.
                            For i As Integer = 45 To 50
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                            Text444.Text = "工廠檔無此項"
                        Else
                            ' Null fields in the matched factory row are written back to the
                            ' factory table before display. Text fields (ADO type 202, adVarWChar)
                            ' become "" and every other type becomes 0, with one Update per field.
                            ' So simply viewing an item changes stored data, and the Trim and "<>
                            ' 0" tests below never meet Null on this row.
                            For i As Integer = 0 To Rs8.Fields.Count - 1
                                ' Fields.Count covers every column of Rs8, including the key and
                                ' price columns read below. After this loop, HCRY, LCRY and PCRY
                                ' are never Null, even where the stored value was.
                                If IsDBNull(Rs8.Fields(i).Value) Then
                                    If Rs8.Fields(i).Type = 202 Then
                                        Rs8.Fields(i).Value = ""
                                    Else
                                        Rs8.Fields(i).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            ' Text444 shows the factory number when one exists. With the marker
                            ' added, the same box also warns that a currency code is missing, so
                            ' it carries two pieces of information.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                ' The marker is appended to the factory number when any of the
                                ' three currency codes HCRY, LCRY or PCRY is blank.
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    ' For example, an FCTYNBR of "F-88" with LCRY blank shows
                                    ' "F-88[未設幣別]". When all three codes are set, only "F-88"
                                    ' shows.
                                    Text444.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text444.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                ' When FCTYNBR is Null, the box shows just the marker, or stays
                                ' empty when all three currency codes are present.
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text444.Text = "[未設幣別]"
                                Else
                                    Text444.Text = ""
                                End If
                            End If
                            ' For CaseType HKS the high-price pair shows PACK/QNTY and the
                            ' per-unit value instead. For example, PACK 12.5 and QNTY 100 show
                            ' "12.50/100" and " =0.125". Both must be non-zero, which also keeps
                            ' the division from dividing by zero.
                            If CaseType = "HKS" Then
                                ' PACK and QNTY must both be non-Null and non-zero. If either
                                ' fails, both boxes of the high pair are blanked. For HKS, HIPRC
                                ' and HDTE are never shown in this pair.
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    ' The "#0.00" format always shows two decimals and at least
                                    ' one integer digit, so a PACK of 0.5 shows "0.50". The "###0"
                                    ' format shows QNTY with no decimals, so 24 shows "24".
                                    Text445.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    ' The ratio is rounded to three places, so a PACK of 10 and a
                                    ' QNTY of 3 give " =3.333".
                                    Text446.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else
                                    Text445.Text = ""
                                    Text446.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    ' A zero or Null price shows blank. Otherwise the value is
                                    ' rounded to three decimals and the currency code is appended
                                    ' with no space, so 12.3456 with USD shows "12.346USD".
                                    Text445.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text445.Text = ""
                                End If
                                ' HDTE is shown as the value converts to a string. Its text
                                ' therefore follows the field's type and the current culture
                                ' rather than a fixed pattern in this code.
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                    Text446.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text446.Text = ""
                                End If
                            End If
                            ' The low pair uses BSTPRC with LCRY and LDTE, under the same rule
                            ' that a zero or Null price shows blank. A BSTPRC of 8 with LCRY "EUR"
                            ' shows "8.000EUR".
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text447.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text447.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                Text448.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text448.Text = ""
                            End If
                            ' The current pair uses NOWPRC with PCRY and PDTE. Each of the three
                            ' prices carries its own currency code, so the three boxes of one
                            ' factory may show different currencies.
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text449.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text449.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                                Text450.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text450.Text = ""
                            End If
                        End If
                    Else
                        ' Reached when none of the three keys matched in this factory table. The
                        ' screen ends up the same as after a miss on the re-seek: code and name
                        ' stay, the prices are blank and the not-found text shows.
                        For i As Integer = 45 To 50
                            Panel4.Controls("Text4" & i).Text = ""
                        Next i
                        Text444.Text = "工廠檔無此項"
                    End If
                    ' Rs8 is closed here only when the next factory code differs, and the next
                    ' block reopens it through ConnFctyTbl only under the same comparison. Both
                    ' tests must compare the same pair of codes, or the next block will use a
                    ' closed Rs8 or open it a second time. Conn8 is closed only when GoVer is
                    ' neither LOCAL nor AZURE; otherwise the connection stays open and only the
                    ' recordset is closed.
                    If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY1").Value) Then
                        ' For example, with FCTY1 "K01" and FCTY2 "K01" this close is skipped, and
                        ' block 2 then reuses the same Rs8 without calling ConnFctyTbl. With FCTY2
                        ' "K02", Rs8 is closed here and reopened when block 2 calls ConnFctyTbl.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            ' This method writes only "N" to RsOp8. Its tests for "Y" in block 5
                            ' therefore see a value set outside this method.
                            RsOp8 = "N"
                        Else
                            ' In the LOCAL and AZURE case only Rs8 is closed, so Conn8 is still
                            ' open when the next block calls ConnFctyTbl.
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' With no FCTY1 code, all nine boxes of block 1 are cleared, including code
                    ' and name.
                    For i As Integer = 42 To 50
                        Panel4.Controls("Text4" & i).Text = ""
                    Next i
                End If
                '開啟地2工廠檔
                If Not IsDBNull(RsAuto.Fields("FCTY2").Value) And Trim(RsAuto.Fields("FCTY2").Value) <> "" Then
                    ' Block 2 repeats block 1 with FCTY2 and boxes Text451-459. MFA and MfaDlr are
                    ' overwritten here, so after the last block they hold the values of the last
                    ' factory code that was processed.
                    MFA = Trim(RsAuto.Fields("FCTY2").Value)
                    Text451.Text = Trim(RsAuto.Fields("FCTY2").Value)
                    Rs5.Requery()
                    Rs5.index = "CODE"
                    Rs5.Seek(Trim(Text451.Text), 1)
                    If Rs5.EOF Then
                        Text452.Text = ""
                        MfaDlr = ""
                    Else
                        Text452.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    End If
                    ' The factory table is reopened only when this code differs from the previous
                    ' one. When they are equal, Rs8 from the previous block is still open and is
                    ' reused.
                    If Trim(RsAuto.Fields("FCTY1").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                        Call ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.index = "NBR"
                    ' Every block searches with the same three text boxes, TxtNbr0, TxtNbr1 and
                    ' TxtNbr3. Only the table behind Rs8 changes from one block to the next.
                    Rs8.Seek(Trim(TxtNbr0.Text), 1)
                    If Rs8.EOF Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text), 1)
                        If Rs8.EOF Then
                            Rs8.Requery()
                            Rs8.index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text), 1)
                            If Rs8.EOF Then
                                ChkNbr = ""
                                FADO = "N"
                            Else
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            End If
                        Else
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        End If
                    Else
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr), 1)
                        If Rs8.EOF Then
                            ' In block 2 a miss clears Text454-459 and puts the not-found text in
                            ' Text453. The code in Text451 and the name in Text452 stay visible.
                            For i As Integer = 54 To 59
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                            Text453.Text = "工廠檔無此項"
                        Else
                            For i As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(i).Value) Then
                                    If Rs8.Fields(i).Type = 202 Then
                                        Rs8.Fields(i).Value = ""
                                    Else
                                        Rs8.Fields(i).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text453.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text453.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text453.Text = "[未設幣別]"
                                Else
                                    Text453.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text455.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else
                                    Text454.Text = ""
                                    Text455.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text454.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text454.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                    Text455.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text455.Text = ""
                                End If
                            End If
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text456.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                Text457.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text457.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text458.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text458.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                                Text459.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text459.Text = ""
                            End If
                        End If
                    Else
                        For i As Integer = 54 To 59
                            Panel4.Controls("Text4" & i).Text = ""
                        Next i
                        Text453.Text = "工廠檔無此項"
                    End If
                    ' Example: if FCTY2 and FCTY3 are both "M5", Rs8 stays open across this
                    ' boundary, and block 3 neither reopens it nor calls ConnFctyTbl.
                    If Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' With no FCTY2 code, all nine boxes of block 2 (Text451-459) are cleared.
                    For i As Integer = 51 To 59
                        Panel4.Controls("Text4" & i).Text = ""
                    Next i
                End If
                '開啟地3工廠檔
                If Not IsDBNull(RsAuto.Fields("FCTY3").Value) And Trim(RsAuto.Fields("FCTY3").Value) <> "" Then
                    ' Block 3 maps FCTY3 to Text460-468. The factory number or not-found text goes
                    ' to Text462, and the prices and dates to Text463-468.
                    MFA = Trim(RsAuto.Fields("FCTY3").Value)
                    Text460.Text = Trim(RsAuto.Fields("FCTY3").Value)
                    Rs5.Requery()
                    Rs5.index = "CODE"
                    Rs5.Seek(Trim(Text460.Text), 1)
                    If Rs5.EOF Then
                        Text461.Text = ""
                        MfaDlr = ""
                    Else
                        Text461.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    End If
                    If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                        Call ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text), 1)
                    If Rs8.EOF Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text), 1)
                        If Rs8.EOF Then
                            Rs8.Requery()
                            Rs8.index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text), 1)
                            If Rs8.EOF Then
                                ChkNbr = ""
                                FADO = "N"
                            Else
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            End If
                        Else
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        End If
                    Else
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr), 1)
                        If Rs8.EOF Then
                            ' Text463-468 are block 3's price and date boxes. Text460 and Text461
                            ' keep the code and name on this miss.
                            For i As Integer = 63 To 68
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                            Text462.Text = "工廠檔無此項"
                        Else
                            For i As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(i).Value) Then
                                    If Rs8.Fields(i).Type = 202 Then
                                        Rs8.Fields(i).Value = ""
                                    Else
                                        Rs8.Fields(i).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text462.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text462.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text462.Text = "[未設幣別]"
                                Else
                                    Text462.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text464.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else
                                    Text463.Text = ""
                                    Text464.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text463.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text463.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                    Text464.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text464.Text = ""
                                End If
                            End If
                            If Not IsDBNull(Rs8.Fields("BSTPRC")) And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text465.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("LDTE")) Then
                                Text466.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text466.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NOWPRC")) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text467.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text467.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PDTE")) Then
                                Text468.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text468.Text = ""
                            End If
                        End If
                    Else
                        For i As Integer = 63 To 68
                            Panel4.Controls("Text4" & i).Text = ""
                        Next i
                        Text462.Text = "工廠檔無此項"
                    End If
                    If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' With no FCTY3 code, all nine boxes of block 3 (Text460-468) are cleared.
                    For i As Integer = 60 To 68
                        Panel4.Controls("Text4" & i).Text = ""
                    Next i
                End If
                '開啟地4工廠檔
                If Not IsDBNull(RsAuto.Fields("FCTY4").Value) And Trim(RsAuto.Fields("FCTY4").Value) <> "" Then
                    ' Block 4 maps FCTY4 to Text469-477. Text471 takes the factory number or
                    ' not-found text, and Text472-477 the prices and dates.
                    MFA = Trim(RsAuto.Fields("FCTY4").Value)
                    Text469.Text = Trim(RsAuto.Fields("FCTY4").Value)
                    Rs5.Requery()
                    Rs5.index = "CODE"
                    Rs5.Seek(Trim(Text469.Text), 1)
                    If Rs5.EOF Then
                        Text470.Text = ""
                        MfaDlr = ""
                    Else
                        Text470.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    End If
                    If Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then
                        Call ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text), 1)
                    If Rs8.EOF Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text), 1)
                        If Rs8.EOF Then
                            Rs8.Requery()
                            Rs8.index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text), 1)
                            If Rs8.EOF Then
                                ChkNbr = ""
                                FADO = "N"
                            Else
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            End If
                        Else
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        End If
                    Else
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr), 1)
                        If Rs8.EOF Then
                            For i As Integer = 72 To 77
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                            Text471.Text = "工廠檔無此項"
                        Else
                            For i As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(i).Value) Then
                                    If Rs8.Fields(i).Type = 202 Then
                                        Rs8.Fields(i).Value = ""
                                    Else
                                        Rs8.Fields(i).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text471.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text471.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text471.Text = "[未設幣別]"
                                Else
                                    Text471.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text473.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else
                                    Text472.Text = ""
                                    Text473.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text472.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text472.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                    Text473.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text473.Text = ""
                                End If
                            End If
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text474.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                Text475.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text475.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text476.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text476.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                                Text477.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text477.Text = ""
                            End If
                        End If
                    Else
                        For i As Integer = 72 To 77
                            Panel4.Controls("Text4" & i).Text = ""
                        Next i
                        Text471.Text = "工廠檔無此項"
                    End If
                    ' Before block 5, Rs8 is closed when FCTY5 differs from FCTY4. That includes
                    ' the case where FCTY5 holds a blank string while FCTY4 holds a code.
                    If Trim(RsAuto.Fields("FCTY5").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' With no FCTY4 code, all nine boxes of block 4 (Text469-477) are cleared.
                    For i As Integer = 69 To 77
                        Panel4.Controls("Text4" & i).Text = ""
                    Next i
                End If
                '開啟地5工廠檔
                If Not IsDBNull(RsAuto.Fields("FCTY5").Value) And Trim(RsAuto.Fields("FCTY5").Value) <> "" Then
                    ' Block 5 maps FCTY5 to Text478-486. Text480 takes the factory number with or
                    ' without the marker.
                    MFA = Trim(RsAuto.Fields("FCTY5").Value)
                    Text478.Text = Trim(RsAuto.Fields("FCTY5").Value)
                    Rs5.Requery()
                    Rs5.index = "CODE"
                    Rs5.Seek(Trim(Text478.Text), 1)
                    If Rs5.EOF Then
                        Text479.Text = ""
                        MfaDlr = ""
                    Else
                        Text479.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    End If
                    If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY5").Value) Then
                        Call ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text), 1)
                    If Rs8.EOF Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text), 1)
                        If Rs8.EOF Then
                            Rs8.Requery()
                            Rs8.index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text), 1)
                            If Rs8.EOF Then
                                ChkNbr = ""
                                FADO = "N"
                            Else
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            End If
                        Else
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        End If
                    Else
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr), 1)
                        If Rs8.EOF Then
                            ' Unlike blocks 1-4, a miss in the fifth block clears all nine boxes,
                            ' including code and name, and sets no not-found text.
                            For i As Integer = 78 To 86
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                        Else
                            For i As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(i).Value) Then
                                    If Rs8.Fields(i).Type = 202 Then
                                        Rs8.Fields(i).Value = ""
                                    Else
                                        Rs8.Fields(i).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text480.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text480.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text480.Text = "[未設幣別]"
                                Else
                                    Text480.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text482.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else
                                    Text481.Text = ""
                                    Text482.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text481.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text481.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                    Text482.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text482.Text = ""
                                End If
                            End If
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text483.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                Text484.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text484.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text485.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text485.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                                Text486.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text486.Text = ""
                            End If
                        End If
                    Else
                        ' A miss on all three keys in block 5 also clears all nine boxes and sets
                        ' no not-found text. This matches block 5's re-seek miss rather than the
                        ' behaviour of blocks 1-4.
                        For i As Integer = 78 To 86
                            Panel4.Controls("Text4" & i).Text = ""
                        Next i
                    End If
                    ' This is the last block, so Rs8 is closed whenever it is still open,
                    ' following the same GoVer rule for Conn8.
                    If RsOp8 = "Y" Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' With no FCTY5 code, block 5's nine boxes Text478-486 are blanked, just as
                    ' blocks 1-4 do for a blank code.
                    For i As Integer = 78 To 86
                        Panel4.Controls("Text4" & i).Text = ""
                    Next i
                    ' With no FCTY5 code, Rs8 may still be open from block 4 when its code matched
                    ' an empty FCTY5. RsOp8 decides whether to close it.
                    If RsOp8 = "Y" Then
                        ' Here Rs8 and Conn8 are both closed and RsOp8 is reset, with no GoVer
                        ' test.
                        Rs8.Close()
                        Conn8.Close()
                        RsOp8 = "N"
                    End If
                End If
            End If
            ' When MAUT is "1", every factory box is blanked after being filled, so no supplier or
            ' price shows.
            If MAUT = "1" Then
                ' Only the factory boxes are blanked. The header and description boxes stay
                ' filled, and any Null fields written back to the factory tables during the blocks
                ' remain written.
                For i As Integer = 42 To 86
                    Panel4.Controls("Text4" & i).Text = ""
                Next i
            End If
        Else
            ''----新對照號碼不在本檔內
            CHK = "NEWITEM"   '新增
            ''----空下此筆資料在螢幕上
            For i As Integer = 42 To 86
                ' The NEWITEM path first blanks all 45 factory boxes, so nothing from an item
                ' shown earlier remains in blocks 1-5.
                Panel4.Controls("Text4" & i).Text = ""
            Next i
            ' Text10 receives TxtNbr0 untrimmed, by the same rule as on the existing-item path.
            Text10.Text = TxtNbr0.Text
            If Trim(TxtNbr1.Text) = "" Then
                ' Text11 falls back to TxtNbr0 when TxtNbr1 is blank.
                Text11.Text = TxtNbr0.Text  ''先放入
            Else
                Text11.Text = TxtNbr1.Text ''先放入
            End If
            If Trim(TxtNbr2.Text) = "" Then
                ' Text12 falls back to TxtNbr0 when TxtNbr2 is blank.
                Text12.Text = TxtNbr0.Text ''先放入
            Else
                Text12.Text = TxtNbr2.Text ''先放入
            End If
            ' Me.Controls finds Text13-Text19 by name among the form's direct children.
            ' Text10-Text12 keep the numbers just prefilled, and Text13 onward are emptied.
            For i As Integer = 3 To 9
                Me.Controls("Text1" & i).Text = ""
            Next i
            ' The new item takes the department code in MPFT.
            Text110.Text = MPFT ''--帶部門代號
            ' Here i builds the names Text120-Text129, the ten description boxes that the
            ' existing-item path fills from DES1-DES10 or MDS1-MDS10.
            For i As Integer = 20 To 29
                Me.Controls("Text1" & i).Text = ""
            Next i
            ' MNBR and MON are set from the prefilled boxes, as on the existing-item path.
            MNBR = Trim(Text10.Text)
            MON = Trim(Text11.Text)
        End If    '     end of ALLDO ="Y"
        ' This clears the status caption set while factory files were read. It also runs on the
        ' NEWITEM path, where no caption was set.
        Text = ""

    End Sub '  ----------PRC HIGH BUT
#End Region
#End Region
End Class
