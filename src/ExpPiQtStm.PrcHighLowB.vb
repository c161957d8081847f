' Looks up an item in the master recordset RsAuto using the numbers typed in TxtNbr0, TxtNbr1 and
' TxtNbr3, then fills the form's text boxes with its descriptions and with price data from up to
' five factory tables. The master lookup tries three seeks in turn and sets ChkNbr, ALLDO and two
' have-flags; when nothing matches, the NEWITEM branch only seeds the number boxes. For a found
' item, each nonblank code in FCTY1–FCTY5 is resolved to a name through Rs5. ConnFctyTbl is then
' called before Rs8 is searched with a similar three-step cascade, and the results go into nine
' Panel4 boxes per factory. Rs8 stays open across adjacent factory slots that carry the same code
' and is closed when the next code differs, with RsOp8 tracking whether it is open. Null fields in
' matched master and factory rows are replaced with empty strings or zeros and saved back before
' anything is shown.
Imports ADODB
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing. It reads the number boxes and the form-level values
    ''' CaseType, CSDO, GoVer and MAUT, and it reports through shared fields such as ChkNbr, ALLDO,
    ''' CHK, DoNotDo, RsOp8 and ExpTableStru, as well as through the text boxes.
    ''' </summary>
    Public Sub PrcHighLowB()   'HK 與 KS 年間共用 r210612
        ' Both flags are reset first because they are only ever set to "Y" below. Values left over
        ' from an earlier call could otherwise raise the HKS warning for an item that this call
        ' found directly by its original number.
        RsAutoNbrNoHave = "" : RsAutoOnHave = "" '因為有可能總檔可以找到,也要做此09 jan 2019
        '檢查輸入的公司或原廠編號是否存在
        If Trim(TxtNbr1.Text) = "" Then TxtNbr1.Text = TxtNbr0.Text '九月 2018 因為有料號同客戶編號,但不能有相同的號碼
        '先找原廠編號 ==> r230222
        RsAuto.Requery() : RsAuto.Index = "NBR" : RsAuto.Seek(Trim(TxtNbr0.Text))
        ' Requery refreshes the recordset before Seek. A failed Seek leaves the recordset at EOF,
        ' which is the condition each branch tests.
        If Not (RsAuto.EOF) Then  '原廠編號存在已開始做資料
            ' On a hit through the NBR index, the row's company number goes into ChkNbr. ChkNbr is
            ' used later to position the recordset again by OURNBR.
            ChkNbr = Trim(RsAuto.Fields("OURNBR").Value) : ALLDO = "Y"
        Else    '原廠編號在總檔不存在
            ' Records that the original-number seek missed. Together with RsAutoOnHave below, this
            ' flag drives the HKS warning.
            RsAutoNbrNoHave = "Y" '因為有可能總檔可以找到,也要做此09 jan 2019
            '先找公司編號 ==> r230222
            RsAuto.Requery() : RsAuto.Index = "OURNBR" : RsAuto.Seek(Trim(TxtNbr1.Text))
            If Not (RsAuto.EOF) Then  '因為有可能總檔可以找到,也要做此09 jan 2019
                ' A hit through TxtNbr1 on OURNBR sets RsAutoOnHave. With RsAutoNbrNoHave also
                ' "Y", this marks an item that was found only by its company number.
                RsAutoOnHave = "Y" : ChkNbr = Trim(RsAuto.Fields("OURNBR").Value) : ALLDO = "Y"
            Else    '公司編號不存在,再找一次前面好像有相同(9 feb 2019 g8 get  so many staint one) 
                '因為有可能總檔可以找到,也要做此09 jan 2019
                RsAuto.Index = "OURNBR" : RsAuto.Seek(Trim(TxtNbr0.Text))
                ' The third seek searches TxtNbr0 on the OURNBR index, which catches an original
                ' number typed where a company number is stored. It runs without another Requery
                ' because the recordset was refreshed just before the previous seek.
                If Not (RsAuto.EOF) Then  '公司編號存在已開始做資料
                    ' TxtNbr1 is overwritten with the trimmed original number, so the later
                    ' factory seeks by TxtNbr1 use the value that actually matched.
                    RsAutoOnHave = "Y" : ChkNbr = Trim(RsAuto.Fields("OURNBR").Value) : TxtNbr1.Text = Trim(TxtNbr0.Text) : ALLDO = "Y"
                Else
                    ' When all three seeks miss, ALLDO becomes "N" and the NEWITEM branch at the
                    ' end handles the form instead.
                    ChkNbr = "" : ALLDO = "N"
                End If
            End If
        End If
        ' From here on ChkNbr identifies the master row, whichever of the three seeks found it.
        If ALLDO = "Y" Then 'R230222
            ' CHK records which branch ran: "OLDITEM" here and "NEWITEM" in the Else branch.
            CHK = "OLDITEM"
            ' Seeking again by OURNBR puts the recordset on the same index for all three hit
            ' paths. For example, a row found by NBR whose OURNBR is "A-100" is located again as
            ' "A-100".
            RsAuto.Requery() : RsAuto.Index = "OURNBR" : RsAuto.Seek(ChkNbr)
            If Not (RsAuto.EOF) Then
                ' Every DBNull field of the matched row is replaced and saved, so opening an
                ' existing item also writes to the master table. Variable-length Unicode text
                ' fields become an empty string; every other field type becomes 0.
                For CNT = 0 To RsAuto.Fields.Count - 1 '清除空白欄
                    If IsDBNull(RsAuto.Fields(CNT).Value) Then
                        If RsAuto.Fields(CNT).Type = DataTypeEnum.adVarWChar Then RsAuto.Fields(CNT).Value = "" Else RsAuto.Fields(CNT).Value = 0
                        ' Update runs once for each null field, saving that replacement
                        ' immediately.
                        RsAuto.Update()
                    End If
                Next
                '只有單邊有在總檔           
                If RsAutoNbrNoHave = "Y" And RsAutoOnHave = "Y" Then
                    ' Both flags are "Y" only when the NBR seek missed and an OURNBR seek hit.
                    ' Under CaseType "HKS" the user then sees the row's NBR and DoNotDo is set to
                    ' "DONTDO"; other case types carry on without a message.
                    Select Case CaseType
                        Case "HKS"  'hks r230222
                            MsgBox("總檔沒有此 [原廠編號], 但有此 [公司編號]. 公司編號對應的原廠編號是:  " & RsAuto.Fields("NBR").Value)
                            DoNotDo = "DONTDO"
                    End Select
                End If
                ' Text10 keeps the original number as typed, while Text11 takes the company number
                ' from the row, so the two can differ when the item was found through TxtNbr1.
                ' Trimmed copies of both go into ExpTableStru.MNBR and MON.
                Text10.Text = TxtNbr0.Text
                Text11.Text = RsAuto.Fields("OURNBR").Value
                ExpTableStru.MNBR = Trim(Text10.Text)
                    ExpTableStru.MON = Trim(Text11.Text)
                ' Text12 and Text13 are filled from ExpTableStru rather than from the master row,
                ' so they show whatever PIN and FNBR already hold.
                Text12.Text = ExpTableStru.PIN    'S/N 203
                Text13.Text = ExpTableStru.FNBR   'Fnbr 204
                ' Each optional master field is copied trimmed, or as an empty string when it is
                ' null. HPLINKADD is the one field copied without Trim.
                If IsDBNull(RsAuto.Fields("HPLINKADD").Value) Then Text1105.Text = "" Else Text1105.Text = RsAuto.Fields("HPLINKADD").Value
                If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then Text14.Text = Trim(RsAuto.Fields("BRAND").Value) Else Text14.Text = ""
                If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then Text15.Text = Trim(RsAuto.Fields("MODELA").Value) Else Text15.Text = ""
                If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then Text16.Text = Trim(RsAuto.Fields("MODELB").Value) Else Text16.Text = ""
                If Not IsDBNull(RsAuto.Fields("YEA").Value) Then Text17.Text = Trim(RsAuto.Fields("YEA").Value) Else Text17.Text = ""
                If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then Text19.Text = Trim(RsAuto.Fields("UNIT").Value) Else Text19.Text = ""
                ' Because the Then branch is empty, CaseType "RT" or "SOIKON" leaves Text142
                ' unchanged instead of loading SPMARK into it.
                If CaseType = "RT" Or CaseType = "SOIKON" Then  'R220516 
                Else
                    If Not IsDBNull(RsAuto.Fields("SPMARK").Value) Then Text142.Text = Trim(RsAuto.Fields("SPMARK").Value) Else Text142.Text = ""
                End If
                'R240403 IF NEWITEM USE COSTDESCRIBTION BUT CANNOP FIND ANY COSTDESCRIPTION USE DESCRIPTION
                If CSDO = "Y" And Trim(ExpTableStru.MDS1) <> "" Then
                    ' When CSDO is "Y" and MDS1 is not blank, Text120–Text129 come from
                    ' ExpTableStru.MDS1–MDS10. If MDS1 is blank, even with CSDO "Y", the row's
                    ' DES1–DES10 are used instead.
                    Text120.Text = ExpTableStru.MDS1 : Text121.Text = ExpTableStru.MDS2 : Text122.Text = ExpTableStru.MDS3 : Text123.Text = ExpTableStru.MDS4 : Text124.Text = ExpTableStru.MDS5
                    Text125.Text = ExpTableStru.MDS6 : Text126.Text = ExpTableStru.MDS7 : Text127.Text = ExpTableStru.MDS8 : Text128.Text = ExpTableStru.MDS9 : Text129.Text = ExpTableStru.MDS10
                Else
                    ' DES1–DES10 map in order onto Text120–Text129, and a null entry clears its
                    ' box.
                    If Not IsDBNull(RsAuto.Fields("DES1").Value) Then Text120.Text = Trim(RsAuto.Fields("DES1").Value) Else Text120.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES2").Value) Then Text121.Text = Trim(RsAuto.Fields("DES2").Value) Else Text121.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES3").Value) Then Text122.Text = Trim(RsAuto.Fields("DES3").Value) Else Text122.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES4").Value) Then Text123.Text = Trim(RsAuto.Fields("DES4").Value) Else Text123.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES5").Value) Then Text124.Text = Trim(RsAuto.Fields("DES5").Value) Else Text124.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES6").Value) Then Text125.Text = Trim(RsAuto.Fields("DES6").Value) Else Text125.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES7").Value) Then Text126.Text = Trim(RsAuto.Fields("DES7").Value) Else Text126.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES8").Value) Then Text127.Text = Trim(RsAuto.Fields("DES8").Value) Else Text127.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES9").Value) Then Text128.Text = Trim(RsAuto.Fields("DES9").Value) Else Text128.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES10").Value) Then Text129.Text = Trim(RsAuto.Fields("DES10").Value) Else Text129.Text = ""
                End If
                ' A nonblank DESC1 means the row has its own second description set, which is
                ' loaded into Text20–Text29. Otherwise those boxes copy whatever Text120–Text129
                ' received above, from either source.
                If Not IsDBNull(RsAuto.Fields("DESC1").Value) And Trim(RsAuto.Fields("DESC1").Value) <> "" Then   'TL => desc
                    If Not IsDBNull(RsAuto.Fields("DESC1").Value) Then Text20.Text = Trim(RsAuto.Fields("DESC1").Value) Else Text20.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC2").Value) Then Text21.Text = Trim(RsAuto.Fields("DESC2").Value) Else Text21.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC3").Value) Then Text22.Text = Trim(RsAuto.Fields("DESC3").Value) Else Text22.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC4").Value) Then Text23.Text = Trim(RsAuto.Fields("DESC4").Value) Else Text23.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC5").Value) Then Text24.Text = Trim(RsAuto.Fields("DESC5").Value) Else Text24.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC6").Value) Then Text25.Text = Trim(RsAuto.Fields("DESC6").Value) Else Text25.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC7").Value) Then Text26.Text = Trim(RsAuto.Fields("DESC7").Value) Else Text26.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC8").Value) Then Text27.Text = Trim(RsAuto.Fields("DESC8").Value) Else Text27.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC9").Value) Then Text28.Text = Trim(RsAuto.Fields("DESC9").Value) Else Text28.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DESC10").Value) Then Text29.Text = Trim(RsAuto.Fields("DESC10").Value) Else Text29.Text = ""
                Else
                    ' Copying from the boxes rather than from the row keeps Text20–Text29
                    ' consistent with the CSDO choice made above.
                    Text20.Text = Text120.Text : Text21.Text = Text121.Text : Text22.Text = Text122.Text : Text23.Text = Text123.Text : Text24.Text = Text124.Text
                    Text25.Text = Text125.Text : Text26.Text = Text126.Text : Text27.Text = Text127.Text : Text28.Text = Text128.Text : Text29.Text = Text129.Text
                End If
                ' The caption holds this message while the factory tables are read and is reset to
                ' empty at the end of the method.
                Me.Text = "開啟工廠擋 !!!"
                '檢查工廠檔
                If Not IsDBNull(RsAuto.Fields("FCTY1").Value) And Trim(RsAuto.Fields("FCTY1").Value) <> "" Then 'Fcty 1
                    ' Factory slot 1 uses Panel4 boxes Text442–Text450: code, name, factory number
                    ' with currency flag, then three value/date pairs. MFA is overwritten by every
                    ' nonblank factory code, so after the method it holds the last nonblank one
                    ' among FCTY1–FCTY5.
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY1").Value)
                    ' Rs5 is searched on its CODE index for the factory code. A hit shows SNME and
                    ' stores CSTDLR in ExpTableStru.MfaDlr; an unknown code blanks both.
                    Text442.Text = Trim(RsAuto.Fields("FCTY1").Value) : Rs5.Requery() : Rs5.Index = "CODE" : Rs5.Seek(Trim(Text442.Text))
                    If Not Rs5.EOF Then
                        Text443.Text = Rs5.Fields("SNME").Value : ExpTableStru.MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else : Text443.Text = "" : ExpTableStru.MfaDlr = ""
                    End If
                    ' Slot 1 always calls ConnFctyTbl before Rs8 is used. The later slots call it
                    ' only when their code differs from the previous slot's code.
                    ConnFctyTbl()
                    '取回資料
                    Rs8.Requery() : Rs8.Index = "NBR" : Rs8.Seek(Trim(TxtNbr0.Text))
                    ' The factory row is looked up in the same order as the master: TxtNbr0 on
                    ' NBR, then TxtNbr1 on OURNBR, then TxtNbr3 on FCTYNBR. FADO records whether
                    ' any of them hit.
                    If Not Rs8.EOF Then
                        ' ChkNbr is reused here and overwritten with the factory row's OURNBR. The
                        ' master's value is no longer read after the earlier repositioning.
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                    Else
                        ' TxtNbr1 may already hold the trimmed TxtNbr0 from the master search, in
                        ' which case this step repeats the original number against OURNBR.
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not (Rs8.EOF) Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                        Else
                            ' TxtNbr3 is searched only in the factory tables, against their
                            ' FCTYNBR index.
                            Rs8.Requery() : Rs8.Index = "FCTYNBR" : Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                            Else
                                ' When this factory table has no match, FADO becomes "N". That
                                ' blanks the slot's value boxes and puts 工廠檔無此項 in its status box.
                                ChkNbr = "" : FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        ' As with the master, the factory row is located again by OURNBR before
                        ' its nulls are filled and saved through Rs8.Update.
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(ChkNbr))
                        If Not (Rs8.EOF) Then
                            For ZZ = 0 To Rs8.Fields.Count - 1 '清除空白欄
                                If IsDBNull(Rs8.Fields(ZZ).Value) Then
                                    If Rs8.Fields(ZZ).Type = DataTypeEnum.adVarWChar Then Rs8.Fields(ZZ).Value = "" Else Rs8.Fields(ZZ).Value = 0
                                    Rs8.Update()
                                End If
                            Next
                            ' The status box shows FCTYNBR and appends [未設幣別] when any of HCRY,
                            ' LCRY or PCRY is blank. For example, FCTYNBR "F01" with LCRY "" gives
                            ' "F01[未設幣別]". A null FCTYNBR leaves only the flag, or an empty box.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text444.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else : Text444.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text444.Text = "[未設幣別]"
                                Else : Text444.Text = ""
                                End If
                            End If
                            ' Under HKS the first pair shows PACK over QNTY and the per-unit
                            ' quotient, filled only when both values are nonzero. For PACK 250 and
                            ' QNTY 4 the boxes read "250.00/4" and " =62.500".
                            If CaseType = "HKS" Then 'HK 年間進口成本 :: Quantity PACK 1398.00/2,  =699.000  100000000 R220607...
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text445.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text446.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else : Text445.Text = "" : Text446.Text = ""
                                End If
                            Else
                                ' Other case types show HIPRC with three decimals followed by its
                                ' currency code, with HDTE beside it. For example, 12.5 with HCRY
                                ' "USD" becomes "12.500USD"; a zero price leaves the box empty.
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text445.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else : Text445.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then Text446.Text = Rs8.Fields("HDTE").Value Else Text446.Text = ""
                            End If
                            ' BSTPRC and NOWPRC follow the same pattern with LCRY and PCRY. Each
                            ' is paired with its date field, LDTE or PDTE, which is shown without
                            ' formatting.
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then Text447.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value Else Text447.Text = ""
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then Text448.Text = Rs8.Fields("LDTE").Value Else Text448.Text = ""
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then Text449.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value Else Text449.Text = ""
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then Text450.Text = Rs8.Fields("PDTE").Value Else Text450.Text = ""
                        Else : For ii = 45 To 50 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text444.Text = "工廠檔無此項"
                        End If
                    Else : For ii = 45 To 50 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text444.Text = "工廠檔無此項"
                    End If
                    '將記錄值還有置換值及工廠關閉
                    If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY1").Value) Then
                        ' Rs8 is closed only when the next slot's code differs, so identical
                        ' adjacent codes reuse the open table. For example, FCTY1 "A", FCTY2 "A"
                        ' and FCTY3 "B" open once for slots 1–2 and again for slot 3. Conn8 is
                        ' also closed unless GoVer is "LOCAL" or "AZURE", and RsOp8 becomes "N".
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close() : Conn8.Close() : RsOp8 = "N"
                        Else : Rs8.Close() : RsOp8 = "N"
                        End If
                    End If
                Else : For ii = 42 To 50 : Panel4.Controls("Text4" & ii).Text = "" : Next
                End If
                'R180816
                'r150727 === fcty 2 here r170516 slike fcty1 =============================================================================
                If Not IsDBNull(RsAuto.Fields("FCTY2").Value) And Trim(RsAuto.Fields("FCTY2").Value) <> "" Then
                    ' Slot 2 repeats slot 1 with boxes Text451–Text459, and it overwrites MFA and
                    ' MfaDlr with its own factory's values.
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY2").Value)
                    Text451.Text = Trim(RsAuto.Fields("FCTY2").Value) : Rs5.Requery() : Rs5.Index = "CODE" : Rs5.Seek(Trim(Text451.Text))
                    If Not Rs5.EOF Then
                        ' An unknown FCTY2 code blanks Text452 and MfaDlr, even if slot 1 had
                        ' already set MfaDlr.
                        Text452.Text = Rs5.Fields("SNME").Value : ExpTableStru.MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else : Text452.Text = "" : ExpTableStru.MfaDlr = ""
                    End If
                    'fcty 2 and 1 same then only visible not read
                    If Trim(RsAuto.Fields("FCTY1").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then ConnFctyTbl()  'NOT SAMR ASK
                    '取回資料
                    Rs8.Requery() : Rs8.Index = "NBR" : Rs8.Seek(Trim(TxtNbr0.Text))
                    If Not Rs8.EOF Then
                        ' The cascade runs against whichever Rs8 is now open, either reconnected
                        ' for this slot or carried over from slot 1.
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                    Else
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not (Rs8.EOF) Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                        Else
                            Rs8.Requery() : Rs8.Index = "FCTYNBR" : Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                            Else
                                ChkNbr = "" : FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        ' Nulls in the factory row are written back here as well. A slot that
                        ' shares slot 1's table may therefore find them already filled.
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(ChkNbr))
                        If Not (Rs8.EOF) Then
                            For ZZ = 0 To Rs8.Fields.Count - 1 '清除空白欄
                                If IsDBNull(Rs8.Fields(ZZ).Value) Then
                                    If Rs8.Fields(ZZ).Type = DataTypeEnum.adVarWChar Then Rs8.Fields(ZZ).Value = "" Else Rs8.Fields(ZZ).Value = 0
                                    Rs8.Update()
                                End If
                            Next
                            ' Slot 2's status text goes into Text453, and a miss clears
                            ' Text454–Text459.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text453.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else : Text453.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text453.Text = "[未設幣別]"
                                Else : Text453.Text = ""
                                End If
                            End If
                            ' Depending on CaseType, Text454 and Text455 receive either the HKS
                            ' pack figures or HIPRC with HDTE.
                            If CaseType = "HKS" Then 'HK 年間進口成本 :: Quantity PACK 1398.00/2,  =699.000  100000000 R220607...
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text455.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else : Text454.Text = "" : Text455.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text454.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else : Text454.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then Text455.Text = Rs8.Fields("HDTE").Value Else Text455.Text = ""
                            End If
                            ' Text456–Text459 hold the BSTPRC/LDTE and NOWPRC/PDTE pairs for slot
                            ' 2.
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value Else Text456.Text = ""
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then Text457.Text = Rs8.Fields("LDTE").Value Else Text457.Text = ""
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then Text458.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value Else Text458.Text = ""
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then Text459.Text = Rs8.Fields("PDTE").Value Else Text459.Text = ""
                        Else : For ii = 54 To 59 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text453.Text = "工廠檔無此項"
                        End If
                    Else : For ii = 54 To 59 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text453.Text = "工廠檔無此項"
                    End If
                    '將記錄值還有置換值及工廠關閉
                    If Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                        ' Slot 2's table is released when FCTY3 differs from FCTY2, including when
                        ' FCTY3 is blank.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close() : Conn8.Close() : RsOp8 = "N"
                        Else : Rs8.Close() : RsOp8 = "N"
                        End If
                    End If
                Else : For ii = 51 To 59 : Panel4.Controls("Text4" & ii).Text = "" : Next
                End If
                'r150727 ===fcty 3 here =============================================================================
                If Not IsDBNull(RsAuto.Fields("FCTY3").Value) And Trim(RsAuto.Fields("FCTY3").Value) <> "" Then
                    ' Slot 3 uses Text460–Text468 and reconnects only if FCTY3 differs from FCTY2.
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY3").Value)
                    Text460.Text = Trim(RsAuto.Fields("FCTY3").Value) : Rs5.Requery() : Rs5.Index = "CODE" : Rs5.Seek(Trim(Text460.Text))
                    If Not Rs5.EOF Then
                        Text461.Text = Rs5.Fields("SNME").Value : ExpTableStru.MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else : Text461.Text = "" : ExpTableStru.MfaDlr = ""
                    End If
                    'fcty 2 and 1 same then only visible not read
                    If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then ConnFctyTbl()
                    '取回資料
                    Rs8.Requery() : Rs8.Index = "NBR" : Rs8.Seek(Trim(TxtNbr0.Text))
                    ' This is the same three-step search: original number, company number, then
                    ' factory number from TxtNbr3.
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                    Else
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not (Rs8.EOF) Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                        Else
                            Rs8.Requery() : Rs8.Index = "FCTYNBR" : Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                            Else
                                ChkNbr = "" : FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        ' The matched slot 3 row is positioned by OURNBR again, and its nulls are
                        ' filled and saved as before.
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(ChkNbr))
                        If Not (Rs8.EOF) Then
                            For ZZ = 0 To Rs8.Fields.Count - 1 '清除空白欄
                                If IsDBNull(Rs8.Fields(ZZ).Value) Then
                                    If Rs8.Fields(ZZ).Type = DataTypeEnum.adVarWChar Then Rs8.Fields(ZZ).Value = "" Else Rs8.Fields(ZZ).Value = 0
                                    Rs8.Update()
                                End If
                            Next
                            ' Text462 shows slot 3's factory number and currency flag, or 工廠檔無此項
                            ' when no row is found.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text462.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else : Text462.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text462.Text = "[未設幣別]"
                                Else : Text462.Text = ""
                                End If
                            End If
                            ' Text463 and Text464 show the HKS pack figures, or HIPRC with HDTE
                            ' for other case types.
                            If CaseType = "HKS" Then 'HK 年間進口成本 :: Quantity PACK 1398.00/2,  =699.000  100000000 R220607...
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text464.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else : Text463.Text = "" : Text464.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text463.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else : Text463.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then Text464.Text = Rs8.Fields("HDTE").Value Else Text464.Text = ""
                            End If
                            ' Text465–Text468 complete slot 3 with the remaining value/date pairs.
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value Else Text465.Text = ""
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then Text466.Text = Rs8.Fields("LDTE").Value Else Text466.Text = ""
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then Text467.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value Else Text467.Text = ""
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then Text468.Text = Rs8.Fields("PDTE").Value Else Text468.Text = ""
                        Else : For ii = 63 To 68 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text462.Text = "工廠檔無此項"
                        End If
                    Else : For ii = 63 To 68 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text462.Text = "工廠檔無此項"
                    End If
                    '將記錄值還有置換值及工廠關閉
                    If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                        ' The release check compares FCTY4 with FCTY3, in the same way as the
                        ' earlier slots.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close() : Conn8.Close() : RsOp8 = "N"
                        Else : Rs8.Close() : RsOp8 = "N"
                        End If
                    End If
                Else : For ii = 60 To 68 : Panel4.Controls("Text4" & ii).Text = "" : Next
                End If
                'r150727 ===fcty 4 here =============================================================================
                If Not IsDBNull(RsAuto.Fields("FCTY4").Value) And Trim(RsAuto.Fields("FCTY4").Value) <> "" Then
                    ' Slot 4 fills Text469–Text477 and reconnects only when FCTY4 differs from
                    ' FCTY3.
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY4").Value)
                    Text469.Text = Trim(RsAuto.Fields("FCTY4").Value) : Rs5.Requery() : Rs5.Index = "CODE" : Rs5.Seek(Trim(Text469.Text))
                    If Not Rs5.EOF Then
                        Text470.Text = Rs5.Fields("SNME").Value : ExpTableStru.MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else : Text470.Text = "" : ExpTableStru.MfaDlr = ""
                    End If
                    'fcty 2 and 1 same then only visible not read
                    If Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then ConnFctyTbl()
                    '取回資料
                    Rs8.Requery() : Rs8.Index = "NBR" : Rs8.Seek(Trim(TxtNbr0.Text))
                    ' The cascade is searched once more for slot 4, leaving ChkNbr and FADO set by
                    ' this table alone.
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                    Else
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not (Rs8.EOF) Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                        Else
                            Rs8.Requery() : Rs8.Index = "FCTYNBR" : Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                            Else
                                ChkNbr = "" : FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(ChkNbr))
                        If Not (Rs8.EOF) Then
                            For ZZ = 0 To Rs8.Fields.Count - 1 '清除空白欄
                                If IsDBNull(Rs8.Fields(ZZ).Value) Then
                                    If Rs8.Fields(ZZ).Type = DataTypeEnum.adVarWChar Then Rs8.Fields(ZZ).Value = "" Else Rs8.Fields(ZZ).Value = 0
                                    Rs8.Update()
                                End If
                            Next
                            ' Text471 holds slot 4's factory number or status. A miss clears
                            ' Text472–Text477.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text471.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else : Text471.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text471.Text = "[未設幣別]"
                                Else : Text471.Text = ""
                                End If
                            End If
                            ' Text472 and Text473 take the HKS PACK/QNTY view or the HIPRC/HDTE
                            ' view.
                            If CaseType = "HKS" Then 'HK 年間進口成本 :: Quantity PACK 1398.00/2,  =699.000  100000000 R220607...
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text473.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else : Text472.Text = "" : Text473.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text472.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else : Text472.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then Text473.Text = Rs8.Fields("HDTE").Value Else Text473.Text = ""
                            End If
                            ' Text474–Text477 take the BSTPRC/LDTE and NOWPRC/PDTE pairs for slot
                            ' 4.
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value Else Text474.Text = ""
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then Text475.Text = Rs8.Fields("LDTE").Value Else Text475.Text = ""
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then Text476.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value Else Text476.Text = ""
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then Text477.Text = Rs8.Fields("PDTE").Value Else Text477.Text = ""
                        Else : For ii = 72 To 77 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text471.Text = "工廠檔無此項"
                        End If
                    Else : For ii = 72 To 77 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text471.Text = "工廠檔無此項"
                    End If
                    '將記錄值還有置換值及工廠關閉
                    If Trim(RsAuto.Fields("FCTY5").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then
                        ' Slot 4's table is released when FCTY5 differs, so slot 5 opens its own.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close() : Conn8.Close() : RsOp8 = "N"
                        Else : Rs8.Close() : RsOp8 = "N"
                        End If
                    End If
                Else : For ii = 69 To 77 : Panel4.Controls("Text4" & ii).Text = "" : Next
                End If
                'r150727 ===fcty 5 here =============================================================================
                If Not IsDBNull(RsAuto.Fields("FCTY5").Value) And Trim(RsAuto.Fields("FCTY5").Value) <> "" Then
                    ' Slot 5, the last one, fills Text478–Text486. With no next code to compare,
                    ' its release step tests RsOp8 instead.
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY5").Value)
                    Text478.Text = Trim(RsAuto.Fields("FCTY5").Value) : Rs5.Requery() : Rs5.Index = "CODE" : Rs5.Seek(Trim(Text478.Text))
                    If Not Rs5.EOF Then
                        Text479.Text = Rs5.Fields("SNME").Value : ExpTableStru.MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else : Text479.Text = "" : ExpTableStru.MfaDlr = ""
                    End If
                    'fcty 2 and 1 same then only visible not read
                    If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY5").Value) Then ConnFctyTbl()
                    '取回資料
                    Rs8.Requery() : Rs8.Index = "NBR" : Rs8.Seek(Trim(TxtNbr0.Text))
                    ' Slot 5 searches the same way and reuses slot 4's table when FCTY4 equals
                    ' FCTY5.
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                    Else
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not (Rs8.EOF) Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                        Else
                            Rs8.Requery() : Rs8.Index = "FCTYNBR" : Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value) : FADO = "Y"
                            Else
                                ChkNbr = "" : FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery() : Rs8.Index = "OURNBR" : Rs8.Seek(Trim(ChkNbr))
                        If Not (Rs8.EOF) Then
                            For ZZ = 0 To Rs8.Fields.Count - 1 '清除空白欄
                                If IsDBNull(Rs8.Fields(ZZ).Value) Then
                                    If Rs8.Fields(ZZ).Type = DataTypeEnum.adVarWChar Then Rs8.Fields(ZZ).Value = "" Else Rs8.Fields(ZZ).Value = 0
                                    Rs8.Update()
                                End If
                            Next
                            ' Text480 shows slot 5's factory number with the currency flag, or
                            ' 工廠檔無此項 on a miss.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text480.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else : Text480.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or Trim(Rs8.Fields("LCRY").Value) = "" Or Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text480.Text = "[未設幣別]"
                                Else : Text480.Text = ""
                                End If
                            End If
                            ' Text481 and Text482 take the HKS pack figures or HIPRC with HDTE for
                            ' slot 5.
                            If CaseType = "HKS" Then 'HK 年間進口成本 :: Quantity PACK 1398.00/2,  =699.000  100000000 R220607...
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text482.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                                Else : Text481.Text = "" : Text482.Text = ""
                                End If
                            Else
                                If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text481.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else : Text481.Text = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("HDTE").Value) Then Text482.Text = Rs8.Fields("HDTE").Value Else Text482.Text = ""
                            End If
                            ' Text483–Text486 take the BSTPRC/LDTE and NOWPRC/PDTE pairs for slot
                            ' 5.
                            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value Else Text483.Text = ""
                            If Not IsDBNull(Rs8.Fields("LDTE").Value) Then Text484.Text = Rs8.Fields("LDTE").Value Else Text484.Text = ""
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then Text485.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value Else Text485.Text = ""
                            If Not IsDBNull(Rs8.Fields("PDTE").Value) Then Text486.Text = Rs8.Fields("PDTE").Value Else Text486.Text = ""
                        Else : For ii = 81 To 86 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text480.Text = "工廠檔無此項"
                        End If
                    Else : For ii = 81 To 86 : Panel4.Controls("Text4" & ii).Text = "" : Next : Text480.Text = "工廠檔無此項"
                    End If
                    '將記錄值還有置換值及工廠關閉
                    If RsOp8 = "Y" Then
                        ' Closing here when RsOp8 is "Y" means no factory table stays open after
                        ' slot 5, whether slot 5 opened it or inherited it from slot 4.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close() : Conn8.Close() : RsOp8 = "N"
                        Else : Rs8.Close() : RsOp8 = "N"
                        End If
                    End If
                Else
                    ' With FCTY5 blank, its boxes Text478–Text486 are cleared, and an Rs8 still
                    ' open from an earlier slot is closed together with Conn8.
                    For ii = 78 To 86 : Panel4.Controls("Text4" & ii).Text = "" : Next
                    If RsOp8 = "Y" Then Rs8.Close() : Conn8.Close() : RsOp8 = "N"
                End If
            Else : For ii = 42 To 86 : Panel4.Controls("Text4" & ii).Text = "" : Next
            End If
            ' MAUT "1" clears all factory boxes Text442–Text486 after they were filled. In that
            ' mode no factory data is shown, although the Rs8 reads and null write-backs above
            ' have still happened.
            If MAUT = "1" Then
                For ii = 42 To 86 : Panel4.Controls("Text4" & ii).Text = "" : Next
            End If
        Else   'r230222
            ' A new item clears every factory box and starts the number boxes from the typed
            ' inputs.
            CHK = "NEWITEM" : For ii = 42 To 86 : Panel4.Controls("Text4" & ii).Text = "" : Next
            Text10.Text = TxtNbr0.Text
            ' Text11 and Text12 fall back to TxtNbr0 when their own input is blank. For example,
            ' TxtNbr0 "X1" with a blank TxtNbr2 gives Text12 "X1".
            If Trim(TxtNbr1.Text) = "" Then Text11.Text = TxtNbr0.Text Else Text11.Text = TxtNbr1.Text
            If Trim(TxtNbr2.Text) = "" Then Text12.Text = TxtNbr0.Text Else Text12.Text = TxtNbr2.Text
            ' Me.Controls looks up Text13–Text19 by name and clears them, leaving Text10–Text12,
            ' which were just set, untouched.
            For ii = 3 To 9 : Me.Controls("Text1" & ii).Text = "" : Next
            ' Text110 is seeded from ExpTableStru.MPFT.
            Text110.Text = ExpTableStru.MPFT   'Price From 121 ='
            ' The name "Text1" & ii for ii from 20 to 29 resolves to Text120–Text129, the boxes
            ' that take DES1–DES10 for existing items.
            For ii = 20 To 29 : Me.Controls("Text1" & ii).Text = "" : Next 'Desc 01-10
            ' MNBR and MON get trimmed copies of Text10 and Text11, as in the OLDITEM branch.
            ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = Trim(Text11.Text)
        End If
        ' Clears the caption that was set while the factory tables were read. This runs on both
        ' branches.
        Me.Text = ""
    End Sub 'r230222

End Class
