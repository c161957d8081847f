' Adds one packing-list row to the Rs1 recordset from a source item row in Rs5, then books the
' added quantity back against that source row. PkItemAddFromPi finds the Rs5 row and copies its
' descriptive columns into the form's text boxes. It normalizes the carton-range, quantity, weight
' and measure boxes, then builds the new Rs1 row from those boxes, the option buttons and shared
' form state such as PKREC, LASTPKG and the running totals TTPKG, TTGW and TTMEA. Finally it
' records the quantity in one of ten PKnn/BQnn slot pairs on the Rs5 row and recomputes TSHQTY.
' Both recordsets must already be open, and RECN, MFA and NowIndexRs5 must identify the source row
' before the call.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: find the source row, stage its columns in text boxes, clean
    ''' the numeric boxes, add and save the Rs1 row, then find the source row again and update its
    ''' quantity slots.
    ''' </summary>
    Public Sub PkItemAddFromPi()
        ' Para, Para2 and TXT1SHOW are form-level fields read further down. Setting them here
        ' selects the append path rather than the insert path, and it makes the TXT1SHOW = "1"
        ' block below always run.
        Para = "PKAD"
        Para2 = "AD"
        TXT1SHOW = "1"

        Dim I As Integer
        Dim J As Integer
        Dim J2 As Integer
        ' The loop runs exactly once and only wraps the body.
        For I = 1 To 1


            If Para2 = "AD" Then
                ' QTYCHK is the quantity later added to the Rs5 slot. For cartons 5 to 8 with 12
                ' per carton it is (8 - 5 + 1) * 12 = 48. When either end of the range is 0, only
                ' one carton's quantity is used. The value comes from the box text before the
                ' boxes are normalized below.
                If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then '只有重复件,从第1箱箱号到第2箱箱号进行加库
                    QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text) '总加库数量
                Else
                    QTYCHK = Text12.Text  '只有1箱
                End If
            End If

            ' Requery reloads the recordset, so the row is found again with Seek on the index that
            ' NowIndexRs5 names. The ITMREC index is searched by RECN alone; otherwise the FCTY
            ' index is searched by the pair MFA, RECN.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {MFA, RECN})
            End If

            ' The source row's columns are staged in the text boxes Text1147 to Text172, which are
            ' read back below when the Rs1 row is filled.
            Text1147.Text = Rs5("ITMREC").Value    '生成的系统编号
            ' When CSREC is null, the row's own ITMREC stands in as the source document number.
            If IsDBNull(Rs5("CSREC").Value) Then
                Text118.Text = Rs5("ITMREC").Value '源头制单编号
            Else
                Text118.Text = Rs5("CSREC").Value '源头制单编号
            End If

            Text119.Text = Rs5("NBR").Value '源编号（Source Code)
            Text120.Text = Rs5("OURNBR").Value '本公司型号
            ' Optional columns are checked with IsDBNull and shown as empty text. The DESnn,
            ' DESPnn, DESCnn, DESEnn and UNIT columns are assigned without that check.
            If IsDBNull(Rs5("PINBR").Value) Then
                Text121.Text = "" '客户型号
            Else
                Text121.Text = Rs5("PINBR").Value '客户型号
            End If
            If IsDBNull(Rs5("FCTYNBR").Value) Then
                Text122.Text = "" '工厂型号
            Else
                Text122.Text = Rs5("FCTYNBR").Value '工厂型号
            End If

            ' Customer brand, company brand, Text128 and the packing-mark box Text171 are always
            ' cleared rather than loaded from Rs5.
            Text123.Text = "" '客户品牌
            Text124.Text = "" '公司品牌

            If IsDBNull(Rs5("BRAND").Value) Then '本品牌
                Text125.Text = ""
            Else
                Text125.Text = Rs5("BRAND").Value '本品牌
            End If


            If IsDBNull(Rs5("MODELA").Value) Then '辅助型号1
                Text126.Text = ""
            Else
                Text126.Text = Rs5("MODELA").Value '辅助型号1
            End If


            If IsDBNull(Rs5("MODELB").Value) Then  '辅助型号2
                Text127.Text = ""
            Else
                Text127.Text = Rs5("MODELB").Value '辅助型号2
            End If

            Text128.Text = ""
            If IsDBNull(Rs5("YEA").Value) Then
                Text129.Text = ""
            Else
                Text129.Text = Rs5("YEA").Value
            End If
            Text130.Text = Rs5("DES1").Value '品名1
            Text131.Text = Rs5("DES2").Value '品名2
            Text132.Text = Rs5("DES3").Value '品名3
            Text133.Text = Rs5("DES4").Value '品名4
            Text134.Text = Rs5("DES5").Value '品名5
            Text135.Text = Rs5("DES6").Value '品名6
            Text136.Text = Rs5("DES7").Value '品名7
            Text137.Text = Rs5("DES8").Value '品名8
            Text138.Text = Rs5("DES9").Value '品名9
            Text139.Text = Rs5("DES10").Value '品名10

            Text140.Text = Rs5("DESP1").Value '品牌描述1
            Text141.Text = Rs5("DESP2").Value '品牌描述2
            Text142.Text = Rs5("DESP3").Value '品牌描述3
            Text143.Text = Rs5("DESP4").Value '品牌描述4
            Text144.Text = Rs5("DESP5").Value '品牌描述5
            Text145.Text = Rs5("DESP6").Value '品牌描述6
            Text146.Text = Rs5("DESP7").Value '品牌描述7
            Text147.Text = Rs5("DESP8").Value '品牌描述8
            Text148.Text = Rs5("DESP9").Value '品牌描述9
            Text149.Text = Rs5("DESP10").Value '品牌描述10


            Text150.Text = Rs5("DESC1").Value '产品描述1
            Text151.Text = Rs5("DESC2").Value '产品描述2
            Text152.Text = Rs5("DESC3").Value '产品描述3
            Text153.Text = Rs5("DESC4").Value '产品描述4
            Text154.Text = Rs5("DESC5").Value '产品描述5
            Text155.Text = Rs5("DESC6").Value '产品描述6
            Text156.Text = Rs5("DESC7").Value '产品描述7
            Text157.Text = Rs5("DESC8").Value '产品描述8
            Text158.Text = Rs5("DESC9").Value '产品描述9
            Text159.Text = Rs5("DESC10").Value '产品描述10


            Text160.Text = Rs5("DESE1").Value '客户描述1
            Text161.Text = Rs5("DESE2").Value '客户描述2
            Text162.Text = Rs5("DESE3").Value '客户描述3
            Text163.Text = Rs5("DESE4").Value '客户描述4
            Text164.Text = Rs5("DESE5").Value '客户描述5
            Text165.Text = Rs5("DESE6").Value '客户描述6
            Text166.Text = Rs5("DESE7").Value '客户描述7
            Text167.Text = Rs5("DESE8").Value '客户描述8
            Text168.Text = Rs5("DESE9").Value '客户描述9
            Text169.Text = Rs5("DESE10").Value '客户描述10
            Text170.Text = Rs5("UNIT").Value  '单位

            Text171.Text = "" '包装标识
            If Not IsDBNull(Rs5("FCTY").Value) Then
                Text172.Text = Rs5("FCTY").Value '工厂代码
            Else
                Text172.Text = ""
            End If
            ' MQUP keeps the item's QUP value for the QUP column of the new Rs1 row.
            MQUP = Rs5.Fields("QUP").Value   '保存商品单位倍数

            ' Both branches do the same work. Each of Text10 to Text15 becomes 0 when blank;
            ' otherwise it is rewritten as its numeric value, so the comparisons with 0 below see
            ' numbers. IPK1 is set only when Text10 holds a value. Because TXT1SHOW is "1" here,
            ' the Else branch is the one that runs.
            If MORE = "N" And TXT1SHOW = "2" Then
                If Trim(Text10.Text) = "" Then
                    Text10.Text = 0
                Else
                    Text10.Text = CDbl(Text10.Text)
                    IPK1 = CDbl(Text10.Text)
                End If
                If Trim(Text11.Text) = "" Then
                    Text11.Text = 0
                Else
                    Text11.Text = CDbl(Text11.Text)
                End If
                If Trim(Text12.Text) = "" Then
                    Text12.Text = 0
                Else
                    Text12.Text = CDbl(Text12.Text)
                End If
                If Trim(Text13.Text) = "" Then
                    Text13.Text = 0
                Else
                    Text13.Text = CDbl(Text13.Text)
                End If
                If Trim(Text14.Text) = "" Then
                    Text14.Text = 0
                Else
                    Text14.Text = CDbl(Text14.Text)
                End If
                If Trim(Text15.Text) = "" Then
                    Text15.Text = 0
                Else
                    Text15.Text = CDbl(Text15.Text)
                End If
            Else
                If Trim(Text10.Text) = "" Then
                    Text10.Text = 0
                Else
                    Text10.Text = CDbl(Text10.Text)
                    IPK1 = CDbl(Text10.Text)
                End If
                If Trim(Text11.Text) = "" Then
                    Text11.Text = 0
                Else
                    Text11.Text = CDbl(Text11.Text)
                End If
                If Trim(Text12.Text) = "" Then
                    Text12.Text = 0
                Else
                    Text12.Text = CDbl(Text12.Text)
                End If
                If Trim(Text13.Text) = "" Then
                    Text13.Text = 0
                Else
                    Text13.Text = CDbl(Text13.Text)
                End If
                If Trim(Text14.Text) = "" Then
                    Text14.Text = 0
                Else
                    Text14.Text = CDbl(Text14.Text)
                End If
                If Trim(Text15.Text) = "" Then
                    Text15.Text = 0
                Else
                    Text15.Text = CDbl(Text15.Text)
                End If
            End If
            ' This is always true here because TXT1SHOW is set to "1" at the top.
            If TXT1SHOW = "1" Then
                ' In insert mode, the loop walks back from the last row in ITMREC order. Every row
                ' numbered above PKREC is shifted up by one, which frees the number PKREC + 1 for
                ' the new row.
                If Para2 = "IN" Then ' INSERT A NEW RECORD
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do While Rs1("ITMREC").Value > PKREC
                        Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If
                ' Every field of the new row first gets a default so none stays null. Fields whose
                ' Type is 202 get an empty string, and every other field gets 0.
                Rs1.AddNew()
                For J = 0 To Rs1.Fields.Count - 1
                    If Rs1(J).Type = 202 Then
                        Rs1(J).Value = ""
                    Else
                        Rs1(J).Value = 0
                    End If
                Next J
                ' PK1 holds the first carton number. Outside insert mode, LASTPKG tracks the last
                ' carton number used: the range end when there is one, otherwise the single carton
                ' number.
                If Text10.Text <> 0 Then
                    Rs1("PK1").Value = Text10.Text
                    Rs1("S1").Value = "NO."
                    If Text11.Text = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Text10.Text)
                        End If
                        '第一部分:只有一箱
                    Else   'OPTION:  有重复的情况
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Text11.Text)
                        End If
                        '重复部分的第一行,从第1箱箱号开始
                    End If
                    Rs1("PKTYPE").Value = ""
                Else
                    Rs1("PK1").Value = 0
                    Rs1("S1").Value = ""
                End If
                ' For a carton range, PK2 holds the last carton, and S2 and A1 mark the row as a
                ' range.
                If Text11.Text <> 0 Then '只有重复件,从第1箱箱号到第2箱箱号进行加库
                    Rs1("PK2").Value = Text11.Text
                    Rs1("S2").Value = "-"
                    Rs1("A1").Value = "@"
                    ' A range with only an end number is treated as the single carton Text11.
                    ' Text10 is overwritten so the count below is 1 and the later weight and
                    ' measure totals see the same start.
                    If Text10.Text = 0 Then
                        Rs1("PK1").Value = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    ' The carton count is end - start + 1. With cartons 5 to 8 and 12 per carton,
                    ' CTN1 is 4 and Q is 48.
                    Rs1("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text) '总加库数量
                    Rs1("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) '总箱数
                    PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text11.Text)
                    End If
                    ' TTPKG is a running carton total kept across rows on the form.
                    TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                '第二部分, 重复部分的第二行,从第1箱箱号开始（已在第一部分了）
                Else
                    ' For a single carton or no carton number, Q is the per-carton quantity. The
                    ' carton count and TTPKG rise only when a carton number was given.
                    Rs1("PK2").Value = 0
                    Rs1("S2").Value = ""
                    Rs1("A1").Value = ""
                    Rs1("Q").Value = Text12.Text '只有1箱，给箱内数量给加库数量
                    If Text10.Text <> 0 Then
                        Rs1("CTN1").Value = 1
                        TTPKG = TTPKG + 1

                    End If
                    PKITMQTY = Text12.Text
                End If
                ' The option buttons are tested in the order 7, 5, 6, 8, 0, 1, 2, 3, 4, and the
                ' first checked one sets CTN. Options 5 and 6 leave PKTYPE as set above. Option 8
                ' picks "5PM" or "5P" depending on MORE.
                If OptItem7.Checked Then      ' If OPTION M:
                    Rs1("PKTYPE").Value = "M"
                    Rs1("CTN").Value = "4M7"
                Else
                    If OptItem5.Checked Then
                        Rs1("CTN").Value = "4M5"
                    Else
                        If OptItem6.Checked Then
                            Rs1("CTN").Value = "4M6"
                        Else
                            If OptItem8.Checked Then
                                Rs1("PKTYPE").Value = "P"
                                If MORE = "Y" Then
                                    Rs1("CTN").Value = "5PM"
                                Else
                                    Rs1("CTN").Value = "5P"
                                End If
                            Else
                                If OptItem0.Checked Then
                                    Rs1("PKTYPE").Value = ""
                                    Rs1("CTN").Value = "1O0"
                                Else
                                    If OptItem1.Checked Then
                                        Rs1("PKTYPE").Value = ""
                                        Rs1("CTN").Value = "2O1"
                                    Else
                                        If OptItem2.Checked Then
                                            Rs1("PKTYPE").Value = ""
                                            Rs1("CTN").Value = "2O2"
                                        Else
                                            If OptItem3.Checked Then
                                                Rs1("PKTYPE").Value = ""
                                                Rs1("CTN").Value = "2O3"
                                            Else
                                                If OptItem4.Checked Then
                                                    Rs1("PKTYPE").Value = ""
                                                    Rs1("CTN").Value = "3O4"
                                                Else
                                                    ' When no option is checked, CTN keeps the default
                                                    ' it got in the field initialization loop.
                                                    Rs1("PKTYPE").Value = ""
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If Text12.Text <> 0 Then
                    Rs1("SQ").Value = Text12.Text
                Else
                    Rs1("SQ").Value = 0
                End If
                ' Per-carton values go to NW, GW and MEA. Their totals are the per-carton value
                ' times the carton count when there is a range, otherwise the single value. For
                ' example, 4 cartons at 2.5 net gives TNW 10.
                If Text13.Text <> 0 Then
                    Rs1("NW").Value = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1("NW").Value = 0
                    Rs1("TNW").Value = 0
                End If
                If Text14.Text <> 0 Then
                    Rs1("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        ' TTGW accumulates gross weight across rows on the form; net weight has no
                        ' such running total here.
                        TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    Else
                        Rs1("TGW").Value = Text14.Text
                        TTGW = TTGW + CDbl(Text14.Text)
                    End If
                Else
                    Rs1("GW").Value = 0
                    Rs1("TGW").Value = 0
                End If
                ' MEA is rounded per carton before it is multiplied: to 4 decimals when FRTCAC is
                ' "2", otherwise to 2. With 0.123456 over 3 cartons, TMEA is 0.3705 in the first
                ' case and 0.36 in the second, and the same product is added to TTMEA.
                If Text15.Text <> 0 Then
                    If FRTCAC = "2" Then
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1("MEA").Value = 0
                    Rs1("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then
                    Rs1("PKTL").Value = Text16.Text
                Else
                    Rs1("PKTL").Value = ""
                End If
                ' PkTailChr keeps the raw tail text, even when it is blank.
                PkTailChr = Text16.Text
                ' HSCODE is written only when CaseType is "RT" and the box is not blank; otherwise
                ' it keeps its default.
                If CaseType = "RT" Then
                    If Trim(Text17.Text) <> "" Then
                        Rs1("HSCODE").Value = Text17.Text
                    End If
                End If
                ' The descriptive columns come from the text boxes filled from Rs5 above, not
                ' directly from Rs5.
                Rs1("RCN").Value = Text1147.Text
                Rs1("CSREC").Value = Text118.Text '源头制单编号
                Rs1("NBR").Value = Text119.Text '源编号（Source Code)
                Rs1("OURNBR").Value = Text120.Text '本公司型号
                Rs1("PINBR").Value = Text121.Text '客户型号
                Rs1("FCTYNBR").Value = Text122.Text '工厂型号
                Rs1("BRAND").Value = Text125.Text '本品牌
                Rs1("MODELA").Value = Text126.Text '辅助型号1
                Rs1("MODELB").Value = Text127.Text '辅助型号2
                Rs1("YEA").Value = Text129.Text
                Rs1("DES1").Value = Text130.Text '品名1
                Rs1("DES2").Value = Text131.Text '品名2
                Rs1("DES3").Value = Text132.Text '品名3
                Rs1("DES4").Value = Text133.Text '品名4
                Rs1("DES5").Value = Text134.Text '品名5
                Rs1("DES6").Value = Text135.Text '品名6
                Rs1("DES7").Value = Text136.Text '品名7
                Rs1("DES8").Value = Text137.Text '品名8
                Rs1("DES9").Value = Text138.Text '品名9
                Rs1("DES10").Value = Text139.Text '品名10

                Rs1("DESP1").Value = Text140.Text '品牌描述1
                Rs1("DESP2").Value = Text141.Text '品牌描述2
                Rs1("DESP3").Value = Text142.Text '品牌描述3
                Rs1("DESP4").Value = Text143.Text '品牌描述4
                Rs1("DESP5").Value = Text144.Text '品牌描述5
                Rs1("DESP6").Value = Text145.Text '品牌描述6
                Rs1("DESP7").Value = Text146.Text '品牌描述7
                Rs1("DESP8").Value = Text147.Text '品牌描述8
                Rs1("DESP9").Value = Text148.Text '品牌描述9
                Rs1("DESP10").Value = Text149.Text '品牌描述10


                Rs1("DESC1").Value = Text150.Text '产品描述1
                Rs1("DESC2").Value = Text151.Text '产品描述2
                Rs1("DESC3").Value = Text152.Text '产品描述3
                Rs1("DESC4").Value = Text153.Text '产品描述4
                Rs1("DESC5").Value = Text154.Text '产品描述5
                Rs1("DESC6").Value = Text155.Text '产品描述6
                Rs1("DESC7").Value = Text156.Text '产品描述7
                Rs1("DESC8").Value = Text157.Text '产品描述8
                Rs1("DESC9").Value = Text158.Text '产品描述9
                Rs1("DESC10").Value = Text159.Text '产品描述10


                Rs1("DESE1").Value = Text160.Text '客户描述1
                Rs1("DESE2").Value = Text161.Text '客户描述2
                Rs1("DESE3").Value = Text162.Text '客户描述3
                Rs1("DESE4").Value = Text163.Text '客户描述4
                Rs1("DESE5").Value = Text164.Text '客户描述5
                Rs1("DESE6").Value = Text165.Text '客户描述6
                Rs1("DESE7").Value = Text166.Text '客户描述7
                Rs1("DESE8").Value = Text167.Text '客户描述8
                Rs1("DESE9").Value = Text168.Text '客户描述9
                Rs1("DESE10").Value = Text169.Text '客户描述10

                Rs1("QUP").Value = MQUP
                Rs1("UNIT").Value = Text170.Text  '单位
                ' PINO, DEPTCODE and MainItemMea are form-level values this method only reads.
                Rs1("PIODNB").Value = PINO    'PI号
                Rs1("FCTY").Value = Text172.Text '工厂代码
                Rs1("OTR5").Value = DEPTCODE  '部门
                Rs1("SHMK").Value = "D"
                ' With Para fixed at "PKAD", this branch always applies here, so ITMREC and CTNIDX
                ' come from RecordCount plus one. The PKREC + 1 numbering pairs with the
                ' insert-mode shift above.
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1("ITMREC").Value = Rs1.RecordCount + 1 '行项目索引号
                    Rs1("CTNIDX").Value = Rs1.RecordCount + 1 '箱号
                Else
                    Rs1("ITMREC").Value = PKREC + 1 '行项目索引号
                    Rs1("CTNIDX").Value = PKREC + 1 '箱号
                End If
                Rs1("CFTCBM").Value = MainItemMea
                Rs1.Update()
                ' PKREC advances only in PKAM insert mode, so the next inserted row lands after
                ' this one. With the values set at the top of this method, PKREC stays unchanged.
                If Para = "PKAM" Then  ' 若作增加，则RECORD 自动加1
                    If Para2 = "IN" Then
                        PKREC = PKREC + 1
                    End If
                End If
                ' Rs5 is requeried and searched again so the slot update below lands on the same
                ' source row found at the start.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {MFA, RECN})
                End If
                ' VOTP1 records whether a slot already holding PKNO was found.
                VOTP1 = "N"
                ' The loop scans the slot pairs PK01/BQ01 to PK10/BQ10 and stops at the first slot
                ' that fits. A slot already holding PKNO gets QTYCHK added to its BQ. A null or
                ' blank slot is claimed for PKNO with QTYCHK. If all ten slots hold other values,
                ' nothing is recorded.
                For J2 = 1 To 10
                    OTEXPN = "PK" & Format(J2, "00")
                    BB = "BQ" & Format(J2, "00")
                    If Not IsDBNull(Rs5(OTEXPN).Value) AndAlso Trim(Rs5(OTEXPN).Value) <> "" Then
                        If Rs5(OTEXPN).Value = PKNO Then
                            VOTP1 = "Y"
                            Rs5(BB).Value = Rs5(BB).Value + QTYCHK
                            ' Setting J2 to 11 makes Next step past 10, which ends the loop.
                            J2 = 11
                        End If
                    Else
                        If VOTP1 = "N" Then
                            Rs5(OTEXPN).Value = PKNO
                            Rs5(BB).Value = QTYCHK
                            J2 = 11
                        End If
                    End If
                Next J2
                ' The first Update saves the slot change. TSHQTY is then recomputed as the sum of
                ' BQ01 to BQ10, and a second Update saves it.
                Rs5.Update()
                Rs5("TSHQTY").Value = Rs5("BQ01").Value + Rs5("BQ02").Value + Rs5("BQ03").Value + Rs5("BQ04").Value + Rs5("BQ05").Value + Rs5("BQ06").Value + Rs5("BQ07").Value + Rs5("BQ08").Value + Rs5("BQ09").Value + Rs5("BQ10").Value
                Rs5.Update()
                ' QTYCHK is cleared so the next call starts from zero.
                QTYCHK = 0
                TEMPI = "N"
            End If
        Next I

    End Sub
End Class
