' Saves the factory item typed on this form into the Rs1 product table, choosing what to do from
' two index lookups: one by the original number (NBR) and one by the company number (OURNBR). If
' NBR is not found, the method either asks whether to attach the item to an existing OURNBR or
' inserts a new record; if NBR is found, it updates that record. Each update path fills
' descriptive fields from the text boxes, sets the best, high and current prices from the price
' box, fills exchange rates from Rs100, and copies shared fields to all rows with the same OURNBR.
' The OnbNoSame flag decides whether the final block runs; that block reloads the record into the
' ExpTableStru globals, calls PiToMdb and, for the HKS case type, mirrors the item into Rs9.
Imports System.IO
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb

Imports PELNEREX.ExpTableStru


Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the shared recordsets Rs1, Rs100 and Rs9, the ExpTableStru globals and the
    ''' OnbNoSame flag, so callers must have those open and set. Rs1 must support Index and Seek,
    ''' which in ADO means a table-direct, server-side recordset. The record Rs1 is positioned on
    ''' when each Update runs is the one that changes, so the Requery, Index and Seek steps below
    ''' decide which row each block edits.
    ''' </summary>
    Public Sub FctyAddSaveItem()
        ' Both keys are trimmed before they are used to seek. Later inserts still write the
        ' untrimmed box text, so stored values can carry spaces that these seeks would not match.
        ExpTableStru.MNBR = Trim(Me.Text10.Text)
        ExpTableStru.MON = Trim(Me.Text11.Text)
        ' OON is the company number to compare against when the NBR lookup succeeds. If no earlier
        ' code set it, it falls back to the number just typed, so the comparison on the
        ' found-by-NBR path then matches unless the stored OURNBR differs from the box.
        If Trim(ExpTableStru.OON) = "" Then
            ExpTableStru.OON = ExpTableStru.MON
        End If
        ' Requery drops the current position, and Index must be set before Seek. adSeekFirstEQ
        ' leaves the cursor on the first equal key, or at EOF when there is no match, and EOF is
        ' what the branch below tests.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
        ' No record has this original number yet. The next lookup decides between attaching it to
        ' an existing company number and creating a completely new item.
        If Rs1.EOF Then
            ' A second Requery is needed before changing Index and seeking again, because the
            ' previous failed Seek left the cursor at EOF.
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            Rs1.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                ' The number of the record that already owns this OURNBR is kept only so the
                ' message can show the user which original number it maps to.
                ExpTableStru.OUREX = Rs1.Fields("NBR").Value  '取得原廠品名作為參考用
                ' Asks the user to confirm that the existing original number and the typed one are
                ' the same product. Yes adds a second row under the same company number, and No
                ' hands the item to FctyNbrAdd instead.
                MsgResponse = MsgBox("此工廠已經有此 " & Trim(ExpTableStru.MON) & " 公司編號了 ! 但所對應的原廠編號是 " & ExpTableStru.OUREX & " 不是 " & Trim(ExpTableStru.MNBR) & " 如你確定這兩個編號是同一個產品, 請點選 YES(Y), 以便系統替你加一筆資料到各資料庫 ! ", MsgBoxStyle.YesNo)
                If MsgResponse = MsgBoxResult.No Then
                    ' OnbNoSame is not changed on this path, so whether the final block below runs
                    ' depends on the value it had before the call.
                    FctyNbrAdd()
                Else
                    ' A new row starts with every field defaulted before the keys are written.
                    ' Without this, fields the form never sets (for example QDTE-type or rate
                    ' columns) would be left for the provider to fill.
                    Rs1.AddNew()
                    For i As Integer = 0 To Rs1.Fields.Count - 1
                        ' Type 202 is ADO's adVarWChar, so text columns get an empty string. Every
                        ' other column, including date and numeric ones, gets 0.
                        If Rs1.Fields(i).Type = 202 Then Rs1.Fields(i).Value = "" Else Rs1.Fields(i).Value = 0
                    Next i
                    ' Only the trimmed keys go in before the first Update, so the row exists in
                    ' the index before the descriptive fields are added.
                    Rs1.Fields("NBR").Value = ExpTableStru.MNBR
                    Rs1.Fields("OURNBR").Value = ExpTableStru.MON
                    Rs1.Update()
                    '
                    '再抓一次
                    '
                    Rs1.Requery()
                    ' The re-seek lands on the first row with this OURNBR in index order. That can
                    ' be the row that already existed rather than the one just added, and the
                    ' fields below are written to whichever row that is.
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                    '-------------------------------------------
                    '將Combo 2 的資料 COPY 一份到Q-Fctyp 檔
                    '-------------------------------------------
                    '
                    ' COPY 工廠報價中所在畫面資料到 Q-Fctyp
                    '
                    Rs1.Fields("BRAND").Value = Me.Text13.Text
                    ' The descriptive fields come straight from the text boxes without trimming.
                    ' An empty box writes an empty string and does not keep the old value.
                    Rs1.Fields("MODELA").Value = Me.Text14.Text
                    Rs1.Fields("MODELB").Value = Me.Text15.Text
                    Rs1.Fields("YEA").Value = Me.Text16.Text
                    Rs1.Fields("DES1").Value = Me.Text17.Text
                    Rs1.Fields("DES2").Value = Me.Text18.Text
                    Rs1.Fields("DES3").Value = Me.Text19.Text
                    Rs1.Fields("DES4").Value = Me.Text110.Text
                    Rs1.Fields("DES5").Value = Me.Text111.Text
                    Rs1.Fields("DES6").Value = Me.Text112.Text
                    Rs1.Fields("DES7").Value = Me.Text113.Text
                    Rs1.Fields("DES8").Value = Me.Text114.Text
                    Rs1.Fields("DES9").Value = Me.Text115.Text
                    Rs1.Fields("DES10").Value = Me.Text116.Text
                    Rs1.Fields("FCTYNBR").Value = Me.Text12.Text
                    Rs1.Fields("UNIT").Value = Text117.Text
                    ' This FCTY value is replaced by Text124 a few lines below before the Update,
                    ' so only the later assignment reaches the table.
                    Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                    Rs1.Fields("HCRY").Value = Text128.Text '幣別
                    Rs1.Fields("PCRY").Value = Text125.Text
                    Rs1.Fields("LCRY").Value = Text131.Text '幣別

                    ' MC holds the price typed on the form, and any non-numeric entry becomes 0. A
                    ' price of 0 is treated below as "no price given": it only fills empty price
                    ' fields and never lowers or replaces existing ones.
                    If IsNumeric(Text118.Text) Then
                        ExpTableStru.MC = CDbl(Text118.Text)
                    Else
                        ExpTableStru.MC = 0
                    End If
                    ' Each numeric box follows the same rule: IsNumeric first, then CDbl,
                    ' otherwise 0. The stored value is therefore 0, not the old value, when the
                    ' box is blank or holds text.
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
                    If VB.IsNumeric(Text122.Text) Then
                        Rs1.Fields("GW").Value = CDbl(Text122.Text)
                    Else
                        Rs1.Fields("GW").Value = 0
                    End If
                    ' These three are copied as raw text even though CFTCBM sits beside numeric
                    ' fields. No IsNumeric check is applied to them.
                    Rs1.Fields("SASONBR").Value = Text133.Text
                    Rs1.Fields("CSTDLR").Value = Text134.Text
                    Rs1.Fields("CFTCBM").Value = Text135.Text
                    ' The quotation fields are reset on every save. Any earlier quotation price,
                    ' currency, rate or date on this row is cleared.
                    Rs1.Fields("QUP").Value = 0
                    Rs1.Fields("QQRAT").Value = 0
                    Rs1.Fields("QCRY").Value = ""
                    Rs1.Fields("QPRC").Value = 0
                    Rs1.Fields("QDTE").Value = 0
                    ' MEA is PACK divided by QNTY, rounded to 4 places, when both are positive
                    ' numbers. For example, QNTY 12 and PACK 1.5 give 0.125. When either is zero,
                    ' negative or not numeric, the Text123 box is used instead, or 0.
                    If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                        If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                            Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
                        Else
                            ' Both boxes were checked with IsNumeric first, so CDbl cannot fail
                            ' here. VB's And evaluates both sides, which is harmless only because
                            ' of that outer check.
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
                    ' This is the FCTY value that is stored for the row by this Update. The
                    ' propagation loop further down writes ExpTableStru.MFA into FCTY on every row
                    ' it visits.
                    Rs1.Fields("FCTY").Value = Trim(Text124.Text)
                    ' Empty or null price fields are seeded with MC and their date is set to
                    ' today. With MC 0, the price stays 0 but the date is still set to today.
                    If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                        Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                        Rs1.Fields("LDTE").Value = Today
                    End If
                    If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                        Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                        Rs1.Fields("HDTE").Value = Today
                    End If
                    If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                        Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs1.Fields("PDTE").Value = Today
                    End If
                    ' The best price only moves down. For example, a stored 10 with MC 8 becomes 8
                    ' and LDTE is set to today, while MC 12 leaves 10 alone.
                    If ExpTableStru.MC <> 0 And Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                        Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                        Rs1.Fields("LDTE").Value = Today
                    End If
                    ' The high price only moves up. There is no MC guard because MC 0 cannot
                    ' exceed a stored non-negative price; for example, a stored 15 with MC 20
                    ' becomes 20 with HDTE set to today.
                    If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                        Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                        Rs1.Fields("HDTE").Value = Today
                    End If
                    ' The current price follows MC whenever a non-zero price was typed, even if it
                    ' went up or down. Its date changes only when the value changes.
                    If ExpTableStru.MC <> 0 Then
                        If Rs1.Fields("NOWPRC").Value <> ExpTableStru.MC Then
                            Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                            Rs1.Fields("PDTE").Value = Today
                        End If
                        '如果採購單價 <> 廠商MASTER單價, Update 廠商MASTER單價 = 採購單價
                    End If
                    ' The row is saved before the rate lookups. The rate fields set next are then
                    ' written by the second Update after the dimensions.
                    Rs1.Update()
                    ' Each non-blank currency code is looked up in Rs100 on whatever index Rs100
                    ' already has, and its RATE is copied into the matching rate field. A blank
                    ' code leaves that rate field untouched.
                    If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Seek(Rs1.Fields("HCRY").Value, SeekEnum.adSeekFirstEQ)
                        If Not Rs100.EOF Then
                            Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                        Else
                            ' An unknown currency code gets a rate of 1 rather than an error, so
                            ' amounts in that currency are taken at face value.
                            Rs1.Fields("HQRAT").Value = 1
                        End If
                    End If
                    ' Same lookup for the currency in LCRY. The Requery is repeated because the
                    ' previous Seek may have left Rs100 at EOF.
                    If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Seek(Rs1.Fields("LCRY").Value, SeekEnum.adSeekFirstEQ)
                        If Not Rs100.EOF Then
                            Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                        Else
                            Rs1.Fields("LQRAT").Value = 1
                        End If
                    End If
                    ' Same lookup for the currency in PCRY.
                    If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Seek(Rs1.Fields("PCRY").Value, SeekEnum.adSeekFirstEQ)
                        If Not Rs100.EOF Then
                            Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                        Else
                            Rs1.Fields("PQRAT").Value = 1
                        End If
                    End If
                    ' The dimensions are only overwritten when the box holds a number. A blank box
                    ' keeps the stored value, which is 0 for a freshly added row.
                    If IsNumeric(Text70.Text) Then
                        Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
                    End If
                    If IsNumeric(Text71.Text) Then
                        Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
                    End If
                    If IsNumeric(Text72.Text) Then
                        Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
                    End If
                    ' CMINCH is stored as raw text.
                    Rs1.Fields("CMINCH").Value = Text73.Text
                    ' This second Update saves the three rates and the dimensions set after the
                    ' first one.
                    Rs1.Update()
                    '-------------------------------------------------
                    '回到 Rs1 檔頭第一筆及碰到Header 要Sasy之資料
                    ' ( Change Header 時, 全部 Detail 才不會有錯 !
                    '-------------------------------------------------
                    Rs1.Requery()
                    ' The Requery and re-seek put the cursor back on the first row of this OURNBR,
                    ' which is where the snapshot and copy below start.
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        ' Takes a snapshot of the first row for this company number. Every later
                        ' row with the same OURNBR is then overwritten with these values, so all
                        ' entries under one company number share description, packing, prices and
                        ' dates.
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
                        MTMFA = ExpTableStru.MFA
                        MTHD = Rs1.Fields("HDTE").Value
                        MTLD = Rs1.Fields("LDTE").Value
                        MTPD = Rs1.Fields("PDTE").Value
                        MTSASON = Rs1.Fields("SASONBR").Value
                        ' The loop walks forward in OURNBR index order. Rows with the same key sit
                        ' next to each other there, so it only has to run until the key changes.
                        While Not Rs1.EOF
                            ' The first pass is always a match, because it is the row the snapshot
                            ' came from.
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
                                ' FCTY is written from ExpTableStru.MFA here, not from the
                                ' snapshot. This replaces the Text124 value stored above on every
                                ' row the loop visits.
                                Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                                Rs1.Fields("HDTE").Value = MTHD
                                Rs1.Fields("LDTE").Value = MTLD
                                Rs1.Fields("PDTE").Value = MTPD
                                Rs1.Fields("SASONBR").Value = MTSASON
                                ' Each matching row is saved before the cursor moves on.
                                Rs1.Update()
                                Rs1.MoveNext()
                            Else
                                ' The first row with a different OURNBR ends the loop. MoveLast
                                ' followed by MoveNext puts the cursor at EOF, which the While
                                ' test checks.
                                Rs1.MoveLast()
                                Rs1.MoveNext()
                            End If
                        End While
                    End If
                    ' Passes the saved item on to the group tables and then resolves the OURNBR
                    ' mismatch. Setting OnbNoSame to "Y" here also stops the final block of this
                    ' method from running again for this item.
                    Call DoFctyToAllgroup()
                    OnbNoSame = "Y"
                    Call CorrectNotSameOurnbr()
                End If
            Else
                ' Neither the original number nor the company number exists, so a fresh row is
                ' built completely from the form.
                Rs1.AddNew()
                For i As Integer = 0 To Rs1.Fields.Count - 1
                    ' Same defaulting as above: adVarWChar (type 202) columns get "" and all
                    ' others get 0.
                    If Rs1.Fields(i).Type = 202 Then Rs1.Fields(i).Value = "" Else Rs1.Fields(i).Value = 0
                Next i
                ' Unlike the first branch, the keys here are the untrimmed box texts.
                Rs1.Fields("NBR").Value = Text10.Text
                ' With no company number typed, the original number is also used as OURNBR.
                If Trim(Text11.Text) <> "" Then
                    Rs1.Fields("OURNBR").Value = Text11.Text
                Else
                    Rs1.Fields("OURNBR").Value = Text10.Text
                End If
                Rs1.Fields("FCTYNBR").Value = Me.Text12.Text
                Rs1.Fields("BRAND").Value = Me.Text13.Text
                Rs1.Fields("MODELA").Value = Me.Text14.Text
                Rs1.Fields("MODELB").Value = Me.Text15.Text
                Rs1.Fields("YEA").Value = Me.Text16.Text
                Rs1.Fields("DES1").Value = Me.Text17.Text
                Rs1.Fields("DES2").Value = Me.Text18.Text
                Rs1.Fields("DES3").Value = Me.Text19.Text
                Rs1.Fields("DES4").Value = Me.Text110.Text
                Rs1.Fields("DES5").Value = Me.Text111.Text
                Rs1.Fields("DES6").Value = Me.Text112.Text
                Rs1.Fields("DES7").Value = Me.Text113.Text
                Rs1.Fields("DES8").Value = Me.Text114.Text
                Rs1.Fields("DES9").Value = Me.Text115.Text
                Rs1.Fields("DES10").Value = Me.Text116.Text
                Rs1.Fields("UNIT").Value = Text117.Text
                Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                ' On a new row every price field, meaning the H, P and L unit prices and the high,
                ' current and best prices, starts from the same typed price. Each of their dates
                ' is today. A non-numeric price gives 0 in all of them.
                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("HUP").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("HUP").Value = 0
                End If
                Rs1.Fields("HCRY").Value = Text128.Text '幣別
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
                ' LCRY is filled from Text125 here, while the other update paths take it from
                ' Text131. The LQRAT lookup below therefore uses that currency.
                Rs1.Fields("LCRY").Value = Text125.Text  '改為報價幣別
                If IsNumeric(Text118.Text) Then
                    Rs1.Fields("BSTPRC").Value = CDbl(Text118.Text)
                Else
                    Rs1.Fields("BSTPRC").Value = 0
                End If
                Rs1.Fields("LDTE").Value = Today
                ' MC is set on this path as well. It is not used for the prices of this row, which
                ' were set directly above.
                If IsNumeric(Text118.Text) Then
                    ExpTableStru.MC = CDbl(Text118.Text)
                Else
                    ExpTableStru.MC = 0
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
                If VB.IsNumeric(Text122.Text) Then
                    Rs1.Fields("GW").Value = CDbl(Text122.Text)
                Else
                    Rs1.Fields("GW").Value = 0
                End If
                Rs1.Fields("QUP").Value = 0
                Rs1.Fields("QQRAT").Value = 0
                Rs1.Fields("QCRY").Value = ""
                Rs1.Fields("QPRC").Value = 0
                Rs1.Fields("QDTE").Value = 0
                ' Same MEA rule as above. For example, QNTY 24 and PACK 3 give 0.125, and
                ' otherwise Text123 or 0 is used.
                If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                    If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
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

                ' The new row is saved before the rate lookups. The rates are then written by the
                ' Update that follows the dimensions.
                Rs1.Update()

                ' Same Rs100 rate lookups as above. A blank code leaves the rate at the 0 it got
                ' from the defaulting loop, and an unknown code gives 1.
                If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("HCRY").Value, SeekEnum.adSeekFirstEQ)
                    If Not Rs100.EOF Then
                        Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("HQRAT").Value = 1
                    End If
                End If
                If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("LCRY").Value, SeekEnum.adSeekFirstEQ)
                    If Not Rs100.EOF Then
                        Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("LQRAT").Value = 1
                    End If
                End If
                If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("PCRY").Value, SeekEnum.adSeekFirstEQ)
                    If Not Rs100.EOF Then
                        Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("PQRAT").Value = 1
                    End If
                End If
                ' Non-numeric dimension boxes leave the 0 from the defaulting loop.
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
                ' This Update saves the rates and dimensions added after the first save.
                Rs1.Update()
                ' A new row has no siblings under its OURNBR, so there is no propagation loop on
                ' this path. It only calls the group update and then the OURNBR correction.
                Call DoFctyToAllgroup()
                '-----------------------------------------------
                ' Add Rs1 檔頭第一筆及碰到Header 要Sasy之資料
                '-----------------------------------------------
                OnbNoSame = "Y"
                Call CorrectNotSameOurnbr()
            End If
        Else
            ' The original number already exists. If its stored company number differs from OON,
            ' CorrectNotSameOurnbr is called and OnbNoSame is set to "Y", so the two update blocks
            ' that follow are both skipped.
            If Trim(Rs1.Fields("OURNBR").Value) <> Trim(ExpTableStru.OON) Then
                OnbNoSame = "Y"
                Call CorrectNotSameOurnbr()
            End If
            ' The update below runs only when OnbNoSame is exactly "N". Any other value that is
            ' not "Y" skips it, but still lets the final block run.
            If OnbNoSame = "N" Then
                ' OURNBR is replaced by the untrimmed box text and saved at once. MON then takes
                ' the trimmed stored value, so the re-seek by OURNBR uses the new key.
                Rs1.Fields("OURNBR").Value = Text11.Text
                Rs1.Update()
                ExpTableStru.MON = Trim(Rs1.Fields("OURNBR").Value)
                ' After the Requery the cursor is moved to the first row under the new company
                ' number, which may not be the row found by NBR. The fields below are written to
                ' that row.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                '-------------------------------------------
                '將Combo 2 的資料 COPY 一份到Q-Fctyp 檔
                '-------------------------------------------
                '
                ' COPY 工廠報價中所在畫面資料到 Q-Fctyp
                '
                Rs1.Fields("BRAND").Value = Me.Text13.Text
                ' Descriptive fields are copied from the form exactly as in the confirmed-alias
                ' branch above.
                Rs1.Fields("MODELA").Value = Me.Text14.Text
                Rs1.Fields("MODELB").Value = Me.Text15.Text
                Rs1.Fields("YEA").Value = Me.Text16.Text
                Rs1.Fields("DES1").Value = Me.Text17.Text
                Rs1.Fields("DES2").Value = Me.Text18.Text
                Rs1.Fields("DES3").Value = Me.Text19.Text
                Rs1.Fields("DES4").Value = Me.Text110.Text
                Rs1.Fields("DES5").Value = Me.Text111.Text
                Rs1.Fields("DES6").Value = Me.Text112.Text
                Rs1.Fields("DES7").Value = Me.Text113.Text
                Rs1.Fields("DES8").Value = Me.Text114.Text
                Rs1.Fields("DES9").Value = Me.Text115.Text
                Rs1.Fields("DES10").Value = Me.Text116.Text
                Rs1.Fields("FCTYNBR").Value = Me.Text12.Text
                Rs1.Fields("UNIT").Value = Text117.Text
                Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                Rs1.Fields("HCRY").Value = Text128.Text '幣別
                Rs1.Fields("PCRY").Value = Text125.Text
                Rs1.Fields("LCRY").Value = Text131.Text '幣別
                ' Any non-numeric price becomes 0, which leaves existing prices unchanged in the
                ' checks below.
                If IsNumeric(Text118.Text) Then
                    ExpTableStru.MC = CDbl(Text118.Text)
                Else
                    ExpTableStru.MC = 0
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
                If VB.IsNumeric(Text122.Text) Then
                    Rs1.Fields("GW").Value = CDbl(Text122.Text)
                Else
                    Rs1.Fields("GW").Value = 0
                End If

                Rs1.Fields("QUP").Value = 0
                Rs1.Fields("QQRAT").Value = 0
                Rs1.Fields("QCRY").Value = ""
                Rs1.Fields("QPRC").Value = 0
                Rs1.Fields("QDTE").Value = 0
                ' MEA rule as above: PACK / QNTY to 4 places when both are positive, else Text123,
                ' else 0.
                If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                    If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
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
                ' Empty or null prices are seeded with the typed price, and their dates are set to
                ' today.
                If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                    Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                    Rs1.Fields("LDTE").Value = Today
                End If
                If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                    Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                    Rs1.Fields("HDTE").Value = Today
                End If

                If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                    Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                    Rs1.Fields("PDTE").Value = Today
                End If
                '如果採購單價Ｐullprice<>廠商Ｍaster,Update廠商Ｍaster
                If ExpTableStru.MC <> 0 And Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                    ' The best price only moves down and the high price only moves up. For
                    ' example, stored best 10 and high 15 with MC 8 give best 8 and high 15.
                    Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                    Rs1.Fields("LDTE").Value = Today
                End If
                If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                    Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                    Rs1.Fields("HDTE").Value = Today
                End If
                '如果採購單價Ｐullprice<>廠商Ｍaster,Update廠商Ｍaster
                If ExpTableStru.MC <> 0 Then
                    ' With a non-zero price, the current price is set to it whenever it differs,
                    ' and PDTE is updated.
                    If Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                        Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                        Rs1.Fields("LDTE").Value = Today
                    End If
                    If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                        Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                        Rs1.Fields("HDTE").Value = Today
                    End If
                    If Rs1.Fields("NOWPRC").Value <> ExpTableStru.MC Then
                        Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs1.Fields("PDTE").Value = Today
                    End If
                End If
                ' The row is saved before the rates are looked up.
                Rs1.Update()
                ' Same Rs100 rate lookups for the H, L and P currencies, with 1 used for an
                ' unknown code.
                If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("HCRY").Value, SeekEnum.adSeekFirstEQ)
                    If Not Rs100.EOF Then
                        Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("HQRAT").Value = 1
                    End If
                End If
                If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("LCRY").Value, SeekEnum.adSeekFirstEQ)
                    If Not Rs100.EOF Then
                        Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("LQRAT").Value = 1
                    End If
                End If
                If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Seek(Rs1.Fields("PCRY").Value, SeekEnum.adSeekFirstEQ)
                    If Not Rs100.EOF Then
                        Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                    Else
                        Rs1.Fields("PQRAT").Value = 1
                    End If
                End If
                ' The dimensions change only when numeric, and CMINCH is copied as text.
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
                ' This Update saves the rates and dimensions.
                Rs1.Update()
                '-------------------------------------------------
                '回到 Rs1 檔頭第一筆及碰到Header 要Sasy之資料
                ' ( Change Header 時, 全部Ｄetail_file才不會有錯 !
                '-------------------------------------------------
                Rs1.Requery()
                ' The Requery and re-seek put the cursor back on the first row of the new OURNBR
                ' before the snapshot is taken.
                Rs1.Index = "OURNBR"
                Rs1.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    ' Snapshot of the first row under this company number. It is copied to every
                    ' following row with the same OURNBR, just as in the alias branch.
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
                    MTMFA = ExpTableStru.MFA
                    MTHD = Rs1.Fields("HDTE").Value
                    MTLD = Rs1.Fields("LDTE").Value
                    MTPD = Rs1.Fields("PDTE").Value
                    MTSASON = Rs1.Fields("SASONBR").Value
                    ' The loop walks forward in OURNBR order and updates each matching row. The
                    ' cursor ends at EOF when it finishes.
                    While Not Rs1.EOF
                        ' All rows with the same company number are adjacent in this index, so the
                        ' first mismatch means no further matches follow.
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
                            Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                            Rs1.Fields("HDTE").Value = MTHD
                            Rs1.Fields("LDTE").Value = MTLD
                            Rs1.Fields("PDTE").Value = MTPD
                            Rs1.Fields("SASONBR").Value = MTSASON
                            Rs1.Update()
                            Rs1.MoveNext()
                        Else
                            ' MoveLast followed by MoveNext forces EOF and ends the loop.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                        End If
                    End While
                End If
            End If
        End If
        ' Runs whenever no call above set OnbNoSame to "Y". This includes the FctyNbrAdd path and
        ' the found-by-NBR path. The form values are written onto whichever record Rs1 is
        ' positioned on at this point.
        If OnbNoSame <> "Y" Then
            ' The keys are rewritten from the untrimmed boxes. With Text11 blank, OURNBR becomes
            ' the original number.
            Rs1.Fields("NBR").Value = Text10.Text
            If Trim(Text11.Text) <> "" Then
                Rs1.Fields("OURNBR").Value = Text11.Text
            Else
                Rs1.Fields("OURNBR").Value = Text10.Text
            End If
            Rs1.Fields("FCTYNBR").Value = Me.Text12.Text
            Rs1.Fields("BRAND").Value = Me.Text13.Text
            Rs1.Fields("MODELA").Value = Me.Text14.Text
            Rs1.Fields("MODELB").Value = Me.Text15.Text
            Rs1.Fields("YEA").Value = Me.Text16.Text
            Rs1.Fields("DES1").Value = Me.Text17.Text
            Rs1.Fields("DES2").Value = Me.Text18.Text
            Rs1.Fields("DES3").Value = Me.Text19.Text
            Rs1.Fields("DES4").Value = Me.Text110.Text
            Rs1.Fields("DES5").Value = Me.Text111.Text
            Rs1.Fields("DES6").Value = Me.Text112.Text
            Rs1.Fields("DES7").Value = Me.Text113.Text
            Rs1.Fields("DES8").Value = Me.Text114.Text
            Rs1.Fields("DES9").Value = Me.Text115.Text
            Rs1.Fields("DES10").Value = Me.Text116.Text
            Rs1.Fields("UNIT").Value = Text117.Text
            ' As in the other paths, FCTY is first set from MFA and then replaced by Text124
            ' before the Update.
            Rs1.Fields("FCTY").Value = ExpTableStru.MFA
            Rs1.Fields("HCRY").Value = Text128.Text '幣別
            Rs1.Fields("PCRY").Value = Text125.Text
            ' LCRY takes Text125 here, the same as the new-row branch, so the LQRAT lookup follows
            ' that currency.
            Rs1.Fields("LCRY").Value = Text125.Text
            ' MC drives the price checks that follow, and a non-numeric price becomes 0.
            If IsNumeric(Text118.Text) Then
                ExpTableStru.MC = CDbl(Text118.Text)
            Else
                ExpTableStru.MC = 0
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
            If VB.IsNumeric(Text122.Text) Then
                Rs1.Fields("GW").Value = CDbl(Text122.Text)
            Else
                Rs1.Fields("GW").Value = 0
            End If

            ' The quotation fields are cleared on this path as well.
            Rs1.Fields("QUP").Value = 0
            Rs1.Fields("QQRAT").Value = 0
            Rs1.Fields("QCRY").Value = ""
            Rs1.Fields("QPRC").Value = 0
            Rs1.Fields("QDTE").Value = 0
            ' Same MEA rule: PACK / QNTY rounded to 4 places when both are positive, else Text123,
            ' else 0.
            If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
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

            ' Null or zero prices take the typed price and today's date. Non-zero prices are then
            ' only lowered (best), raised (high) or replaced (current).
            If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                Rs1.Fields("LDTE").Value = Today
            End If
            If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                Rs1.Fields("HDTE").Value = Today
            End If

            If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                Rs1.Fields("PDTE").Value = Today
            End If
            '如果採購單價Ｐullprice<>廠商Ｍaster,Update廠商Ｍaster
            If ExpTableStru.MC <> 0 And Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                Rs1.Fields("LDTE").Value = Today
            End If
            If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                Rs1.Fields("HDTE").Value = Today
            End If
            '如果採購單價Ｐullprice<>廠商Ｍaster,Update廠商Ｍaster
            If ExpTableStru.MC <> 0 Then
                If Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                    Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                    Rs1.Fields("LDTE").Value = Today
                End If
                If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                    Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                    Rs1.Fields("HDTE").Value = Today
                End If
                ' The current price follows any non-zero typed price, and PDTE changes only when
                ' the value differs.
                If Rs1.Fields("NOWPRC").Value <> ExpTableStru.MC Then
                    Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                    Rs1.Fields("PDTE").Value = Today
                End If
            End If
            ' The row is saved before the rates are looked up.
            Rs1.Update()
            ' Rates for the three currencies come from Rs100, with 1 used for an unknown code and
            ' no change for a blank code.
            If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("HCRY").Value, SeekEnum.adSeekFirstEQ)
                If Not Rs100.EOF Then
                    Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("HQRAT").Value = 1
                End If
            End If
            If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("LCRY").Value, SeekEnum.adSeekFirstEQ)
                If Not Rs100.EOF Then
                    Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("LQRAT").Value = 1
                End If
            End If
            If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("PCRY").Value, SeekEnum.adSeekFirstEQ)
                If Not Rs100.EOF Then
                    Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("PQRAT").Value = 1
                End If
            End If
            ' Only numeric dimension entries replace the stored ones.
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
            ' This Update saves the rates and dimensions.
            Rs1.Update()
            '-------------------------------------------------
            '回到 Rs1 檔頭第一筆及碰到Header 要Sasy之資料
            ' ( Change Header 時, 全部 Detail 才不會有錯 !
            '-------------------------------------------------
            Rs1.Requery()
            ' The saved item is reloaded by its original number. If no row has MNBR, none of the
            ' globals below change and Rs9 is not touched.
            Rs1.Index = "NBR"
            Rs1.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                ' The ExpTableStru globals are refreshed from the stored row, not from the boxes,
                ' so they reflect the trims, defaults and price rules applied above.
                ExpTableStru.MNBR = Rs1.Fields("NBR").Value
                ExpTableStru.MON = Rs1.Fields("OURNBR").Value
                ExpTableStru.FNBR = Rs1.Fields("FCTYNBR").Value
                ExpTableStru.MBND = Rs1.Fields("BRAND").Value
                ExpTableStru.MDLA = Rs1.Fields("MODELA").Value
                ExpTableStru.MDLB = Rs1.Fields("MODELB").Value
                ExpTableStru.MYE = Rs1.Fields("YEA").Value
                ExpTableStru.MDS1 = Rs1.Fields("DES1").Value
                ExpTableStru.MDS2 = Rs1.Fields("DES2").Value
                ExpTableStru.MDS3 = Rs1.Fields("DES3").Value
                ExpTableStru.MDS4 = Rs1.Fields("DES4").Value
                ExpTableStru.MDS5 = Rs1.Fields("DES5").Value
                ExpTableStru.MDS6 = Rs1.Fields("DES6").Value
                ExpTableStru.MDS7 = Rs1.Fields("DES7").Value
                ExpTableStru.MDS8 = Rs1.Fields("DES8").Value
                ExpTableStru.MDS9 = Rs1.Fields("DES9").Value
                ExpTableStru.MDS10 = Rs1.Fields("DES10").Value
                ' The order quantity and unit prices are reset to 0 rather than read from the row.
                ExpTableStru.MQ = 0
                ExpTableStru.MU = Rs1.Fields("UNIT").Value
                ExpTableStru.MQUP = 0
                ExpTableStru.MUP = 0
                ExpTableStru.MFA = Rs1.Fields("FCTY").Value
                ' MC, MNOW and MPIC all take the stored current price. For example, a row with
                ' NOWPRC 8 makes all three 8, whatever price was typed.
                ExpTableStru.MC = Rs1.Fields("NOWPRC").Value
                ExpTableStru.MNOW = Rs1.Fields("NOWPRC").Value '更新Nowprice
                ExpTableStru.MPIC = Rs1.Fields("NOWPRC").Value
                ExpTableStru.MMEA = Rs1.Fields("MEA").Value
                ExpTableStru.MPQ = Rs1.Fields("QNTY").Value
                ExpTableStru.MCFT = Rs1.Fields("PACK").Value
                ExpTableStru.MNW = Rs1.Fields("NW").Value
                ExpTableStru.MGW = Rs1.Fields("GW").Value
                ' The two check boxes become "Y"/"N" flags in the globals. They are set before
                ' PiToMdb is called.
                If Me.ChkToDes.Checked = True Then
                    ExpTableStru.TODES = "Y"
                Else
                    ExpTableStru.TODES = "N"
                End If
                If Me.ChkToDbs.Checked = False Then
                    ExpTableStru.TODBS = "N"
                Else
                    ExpTableStru.TODBS = "Y"
                End If

                ' MNBR is reset to the trimmed original-number box. It matches the key this block
                ' was just found with, since MNBR held that same trimmed text at the Seek.
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = ExpTableStru.MON
                ' PiToMdb is called only after the globals above have been refreshed and the flags
                ' set.
                ExpOdrToHistory.PiToMdb()
                ' Only the HKS case type mirrors the item into Rs9.
                If ProSinMdl01.CaseType = "HKS" Then
                    Rs9.Requery()
                    ' NBRFCTY is a two-part key, so Seek gets an object array of original number
                    ' and factory in that order. The lookup finds the row only when both match.
                    Rs9.Index = "NBRFCTY"
                    Rs9.Seek(New Object() {ExpTableStru.MNBR, ExpTableStru.MFA}, SeekEnum.adSeekFirstEQ)
                    '傳回單價,自動放於PRCENT FILE 
                    If Rs9.EOF Then
                        ' Missing pair: a defaulted row is added. adVarWChar columns get "" and
                        ' the rest get 0.
                        Rs9.AddNew()
                        For i As Integer = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(i).Type = 202 Then Rs9.Fields(i).Value = "" Else Rs9.Fields(i).Value = 0
                        Next i
                        ' The blank row is saved first, and the following field writes go to that
                        ' same current row. They are committed by the Update at the end of this
                        ' branch.
                        Rs9.Update()
                        ' The item gets the next sequence number from WksRec, and the counter
                        ' moves with it. For example, WksRec 7 gives ITMREC 8 and leaves WksRec at
                        ' 8.
                        Rs9.Fields("ITMREC").Value = WksRec + 1
                        WksRec = WksRec + 1
                        Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        Rs9.Fields("NW").Value = ExpTableStru.MNW
                        Rs9.Fields("GW").Value = ExpTableStru.MGW
                        ' PDTE is taken from the Rs1 row found by NBR, which is still current
                        ' here.
                        Rs9.Fields("PDTE").Value = Rs1.Fields("PDTE").Value
                        Rs9.Update()
                    Else
                        ' For an existing pair, every mirrored field is overwritten from the
                        ' refreshed globals, but ITMREC and WksRec are left unchanged.
                        Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        Rs9.Fields("NW").Value = ExpTableStru.MNW
                        Rs9.Fields("GW").Value = ExpTableStru.MGW
                        Rs9.Fields("PDTE").Value = Rs1.Fields("PDTE").Value
                        Rs9.Update()
                    End If
                End If
            End If
        End If
        ' The counter is incremented once per call on every path, including the FctyNbrAdd path
        ' and a failed NBR reload.
        PiQtItemTrn += 1
    End Sub
End Class
