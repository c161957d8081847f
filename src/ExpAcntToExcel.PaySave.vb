' Records a cheque payment typed on the form against a supplier's payable rows in Rs5 and the
' matching rows of the sub-file Rs7, then writes paid and advance totals back onto every row of
' each group. PaySave reads the eight Text1 boxes into the MCHK* variables, positions Rs5 on the
' first row whose CODE equals OFA and takes the advance balances from it. When SORM is "2", only
' that first row and its Rs7 rows are written, and the amount is capped at the MBEPAY held on
' entry. Otherwise the entered total is spread over every Rs5 row of that CODE in index order,
' each row receiving up to its own computed payable. In both paths ACFA is set and OpenFaAcnt
' called, Rs7 is requeried, its rows for the PINUMBER are updated and summed, and Rs7 and Conn7
' are closed afterwards.
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads shared state on entry: OFA must hold the CODE to pay, and the SORM "2" branch uses
    ''' MBEPAY, BRDPAY and MINVNB as they already stand, without computing them. The Rs5 seek and
    ''' the field reads after it assume a row with that CODE exists.
    ''' </summary>
    Public Sub PaySave()
        MFA = OFA
        MCHKN = Trim(Text1(0).Text)   '支票號碼
        ' Any text that IsNumeric rejects, a blank box included, counts as 0. A blank personal
        ' amount therefore lets the company amount stand alone, and the same rule applies to both
        ' amount boxes.
        If Not IsNumeric(Text1(1).Text) Then  '公司應付帳款付款金額
            MCHKA = 0
        Else
            MCHKA = Format(Text1(1).Text, "#######0.0")
        End If
        MCHKB = Trim(Text1(2).Text) '公司票號
        MCHKC = Trim(Text1(3).Text) '公司備註
        MCHKN2 = Trim(Text1(4).Text)   '個人支票號碼
        If Not IsNumeric(Text1(5).Text) Then
            MCHKA2 = 0
        Else
            MCHKA2 = Format(Text1(5).Text, "#######0.0")
        End If
        MCHKB2 = Trim(Text1(6).Text) '個人票號
        MCHKC2 = Trim(Text1(7).Text) '個人備註

        OCHKN = Trim(OCHKN)
        OCHKA = Format(OCHKA, "#######0.0")  ' 付款金額
        OCHKB = Trim(OCHKB)
        OCHKC = Trim(OCHKC)
        OCHKN2 = Trim(OCHKN2)
        OCHKA2 = Format(OCHKA2, "#######0.0")  ' 付款金額
        OCHKB2 = Trim(OCHKB2)
        OCHKC2 = Trim(OCHKC2)

        ' Positions Rs5 on the first row of the code through the CODE index. The petty-cash branch
        ' writes to this same row, while the other branch requeries and seeks again.
        Rs5.Index = "CODE"      'SEARCH PI LOOP *****************************************************
        Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)

        ' MADR and MADU are read here from the first record found for this CODE. The loop
        ' branch reads MADU again from each invoice record and carries MADR from one to the next.
        MADR = Rs5.Fields("ADVREST").Value   '取前筆未付待扺之預付額
        MADU = Rs5.Fields("ADVUSED").Value  '取前筆已使用
        ' PKPI and PKBT from this first row choose the sub-file rows in the petty-cash branch. The
        ' other branch reloads both from each row it visits.
        MFA = Rs5.Fields("CODE").Value
        PKPI = Rs5.Fields("PINUMBER").Value
        PKBT = Rs5.Fields("PKNO").Value
        ' Running totals of PPAIDAMT and ADVUSED over all rows of one CODE. Only the non-"2"
        ' branch uses them, to fill PAIDAMT and ADVREST after its loop.
        Dim TTERM1, TTERM2 As Double
        ' Petty-cash path: pays only the first Rs5 row of the code and checks the entered total
        ' against MBEPAY as it stood on entry.
        If Trim(SORM) = "2" Then  '如果來源為零用金支票
            If Trim(Rs5.Fields("PAIDMRK").Value) = "J" Then
                ' A row already marked "J" by the other branch is left as it is: control jumps to
                ' the end of the method with no write and no message.
                GoTo 1000
            End If
            ' A rejection writes nothing to Rs5 or Rs7. Example: MBEPAY 500, company 300, personal
            ' 250 gives 550 > 500, so the save is rejected.
            If MCHKA + MCHKA2 > MBEPAY Then   '付款金額當次加先前付款金額
                MsgBox("付款金額已經超過應付總額了 !!! ")
                List2.Focus()
            Else
                Rs5.Fields("CHKNBR").Value = MCHKN   '寫入支票號碼
                Rs5.Fields("CHKAMT").Value = MCHKA   ' 公司付款金額
                Rs5.Fields("CHKBNK").Value = MCHKB
                Rs5.Fields("CHKACNT").Value = MCHKC
                Rs5.Fields("CHKNB2").Value = MCHKN2  '個人支票號碼
                Rs5.Fields("CHKAM2").Value = MCHKA2  '個人付款金額
                Rs5.Fields("CHKBN2").Value = MCHKB2  '個人票號
                Rs5.Fields("CHKACN2").Value = MCHKC2  '個人備註
                Rs5.Fields("UNINVNBR").Value = MINVNB
                ' The test above already rejected totals over MBEPAY, so here the total is at most
                ' MBEPAY and the first arm runs only when the two are equal.
                If MCHKA + MCHKA2 >= MBEPAY Then   '付款金額加先前付款金額大於應付總額*******************
                    Rs5.Fields("PPAIDAMT").Value = MBEPAY  '已付金額
                Else
                    Rs5.Fields("PPAIDAMT").Value = MCHKA + MCHKA2  '已付金額
                End If
                ' Splits the advance pool so that ADVUSED stays within BRDPAY and ADVUSED +
                ' ADVREST always equals MADR + MADU. Example: MADR 300, MADU 100, BRDPAY 250 gives
                ' ADVUSED 250 and ADVREST 300-(250-100) = 150. With MADR 50, the sum 150 < 250
                ' gives ADVUSED 150 and ADVREST 0.
                If MADR + MADU >= BRDPAY Then   '預付加已用之溢付額大於實際應付額
                    Rs5.Fields("ADVUSED").Value = BRDPAY '已使用預付金額
                    Rs5.Fields("ADVREST").Value = MADR - (BRDPAY - MADU) '未使用預付金額
                Else
                    Rs5.Fields("ADVUSED").Value = MADU + MADR '已使用預付金額
                    Rs5.Fields("ADVREST").Value = 0  '未使用預付金額
                End If
                ' "S" and "*" mark a row as paid and waiting to be sent. A zero payment blanks
                ' both marks, clearing any mark the row had before.
                If MCHKA + MCHKA2 <> 0 Then   '先前付款金額及本次付款金額不等於零
                    Rs5.Fields("SENDMRK").Value = "*"
                    Rs5.Fields("PAIDMRK").Value = "S"  '已付款待匯店註記
                Else
                    Rs5.Fields("SENDMRK").Value = ""
                    Rs5.Fields("PAIDMRK").Value = ""
                End If
                Rs5.Update()       '更新

                ' ACFA carries the code into OpenFaAcnt before Rs7 is used. Rs7 is then requeried
                ' and placed by its PINUMBER index on the first row for PKPI.
                ACFA = MFA
                OpenFaAcnt()
                Rs7.Requery()                      '搜尋廠商子檔
                Rs7.Index = "PINUMBER"
                Rs7.Seek(PKPI, ADODB.SeekEnum.adSeekFirstEQ)

                ' If no sub-file row has this PINUMBER, nothing in Rs7 changes, but Rs7 and Conn7
                ' are still closed below.
                If Not Rs7.EOF Then
                    MTPAID = 0  '總付款金額為零
                    MTUSED = 0  '總用預付金額為零

                    Do While Not Rs7.EOF  '子檔未碰檔尾
                        ' Only rows matching both PKNO and PINUMBER receive the cheque data. Other
                        ' rows with the same PINUMBER only get nulls filled and their amounts
                        ' counted. The updated row's amounts are added to MTPAID and MTUSED as
                        ' well.
                        If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then   '如果發票碼與付款字號相同
                            ' Null fields are replaced before Update: "" for text fields
                            ' and 0 for the rest. This keeps the additions into MTPAID and MTUSED
                            ' away from DBNull.
                            For I As Integer = 0 To Rs7.Fields.Count - 1 Step +1  '子檔資料欄位個數
                                If IsDBNull(Rs7.Fields(I)) Then       '資料欄位值為空值時
                                    If Rs7.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs7.Fields(I).Value = ""     'SET FIELDS VALUE = ""
                                    Else
                                        Rs7.Fields(I).Value = 0   'SET FIELDS VALUE = 0
                                    End If
                                End If
                            Next
                            ' Cheque fields, paid amount and advance split are the same values
                            ' written to the Rs5 row above, so both files agree for this PKNO.
                            Rs7.Fields("CHKNBR").Value = MCHKN   '寫入支票號碼
                            Rs7.Fields("CHKAMT").Value = MCHKA  '公司付款金額
                            Rs7.Fields("CHKBNK").Value = MCHKB  '公司票號
                            Rs7.Fields("CHKACNT").Value = MCHKC  '公司備註
                            Rs7.Fields("CHKNB2").Value = MCHKN2  '個人支票號碼
                            Rs7.Fields("CHKAM2").Value = MCHKA2  '個人付款金額
                            Rs7.Fields("CHKBN2").Value = MCHKB2  '個人票號
                            Rs7.Fields("CHKACN2").Value = MCHKC2  '個人備註
                            Rs7.Fields("UNINVNBR").Value = MINVNB  '未開發票原因
                            If MCHKA + MCHKA2 >= MBEPAY Then   '付款金額加先前付款金額大於應付總額
                                Rs7.Fields("PPAIDAMT").Value = MBEPAY  '已付金額
                            Else
                                Rs7.Fields("PPAIDAMT").Value = MCHKA + MCHKA2  '已付金額
                            End If
                            If MADR + MADU >= BRDPAY Then    '預付加已用之溢付額大於實際應付額
                                Rs7.Fields("ADVUSED").Value = BRDPAY '已使用預付金額
                                Rs7.Fields("ADVREST").Value = MADR - (BRDPAY - MADU) '未使用預付金額
                            Else
                                Rs7.Fields("ADVUSED").Value = MADU + MADR '已使用預付金額
                                Rs7.Fields("ADVREST").Value = 0   '未使用預付金額
                            End If
                            ' The sub-file row gets only PAIDMRK here; SENDMRK is written on Rs5
                            ' alone.
                            If MCHKA + MCHKA2 <> 0 Then     '先前付款金額及本次付款金額不等於零
                                Rs7.Fields("PAIDMRK").Value = "S"  '已付款待匯店註記
                            Else
                                Rs7.Fields("PAIDMRK").Value = ""
                            End If
                            Rs7.Update()       '更新
                            ' Read back after Update, so the totals include the values just
                            ' written for this payment.
                            MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value   '計算ㄧ個付款字號上之總付款金額
                            MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value   '計算ㄧ個付款字號上之總使用預付金額
                            Rs7.MoveNext()     '移迴後鍵
                        Else                   '如果發票碼與付款字號不同
                            ' The index orders rows by PINUMBER, so the first row with another
                            ' PINUMBER ends the group. MoveLast followed by MoveNext leaves Rs7 at
                            ' EOF, which ends the loop.
                            If Rs7.Fields("PINUMBER").Value <> PKPI Then   '如果發票碼與付款字號不同
                                Rs7.MoveLast() : Rs7.MoveNext()
                            Else
                                For I As Integer = 0 To Rs7.Fields.Count - 1 Step +1  '子檔資料欄位個數
                                    If IsDBNull(Rs7.Fields(I)) Then       '資料欄位值為空值時
                                        If Rs7.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""     'SET FIELDS VALUE = ""
                                        Else
                                            Rs7.Fields(I).Value = 0   'SET FIELDS VALUE = 0
                                        End If
                                    End If
                                Next
                                Rs7.Update()       '更新

                                ' Rows with the same PINUMBER but another PKNO add their stored
                                ' amounts, with a null read as the 0 written above. MTPAID and
                                ' MTUSED thus cover the whole PINUMBER group, not only this
                                ' payment.
                                MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value   '計算ㄧ個付款字號上之總付款金額
                                MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value   '計算ㄧ個付款字號上之總使用預付金額
                                Rs7.MoveNext()     '移迴後鍵
                            End If
                        End If
                    Loop

                    ' Second pass over the same group after a Requery: every row, the one just
                    ' paid included, gets the group totals. Example: rows with ADVUSED 250 and 100
                    ' and ADVAMT 500 give MTUSED 350, so each row gets ADVREST 150, replacing the
                    ' per-row ADVREST written above.
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(PKPI, ADODB.SeekEnum.adSeekFirstEQ)
                    Do While Not Rs7.EOF
                        If Rs7.Fields("PINUMBER").Value = PKPI Then
                            For I As Integer = 0 To Rs7.Fields.Count - 1 Step +1  '子檔資料欄位個數
                                If IsDBNull(Rs7.Fields(I)) Then       '資料欄位值為空值時
                                    If Rs7.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs7.Fields(I).Value = ""     'SET FIELDS VALUE = ""
                                    Else
                                        Rs7.Fields(I).Value = 0   'SET FIELDS VALUE = 0
                                    End If
                                End If
                            Next

                            Rs7.Fields("PAIDAMT").Value = MTPAID
                            Rs7.Fields("ADVREST").Value = Rs7.Fields("ADVAMT").Value - MTUSED '預付金額減已使用預付金額、未使用預付金額
                            Rs7.Update()
                            Rs7.MoveNext()
                        Else
                            ' As in the first pass, the first row outside the group moves Rs7 to
                            ' EOF.
                            Rs7.MoveLast()
                            Rs7.MoveNext()
                        End If
                    Loop
                End If
                ' Reached on every path through this block, including when the seek found no
                ' sub-file row.
                Rs7.Close()
                Conn7.Close()          '關閉SQL資料庫子檔
            End If
        Else
            ' TRESTA is the cheque amount still to be spread over this CODE's rows. The whole
            ' amount is checked against GBEPAY before any row is written. Example: GBEPAY 1200
            ' with entries 800 and 500 gives 1300 > 1200, so a message is shown and nothing is
            ' saved.
            TRESTA = MCHKA + MCHKA2 '計算可用金額
            If TRESTA > GBEPAY Then   '付款金額當次加先前付款金額
                MsgBox("付款金額已經超過應付總額了 !!! ")
                List2.Focus()
                Exit Sub
            End If
            ' The requery and seek start the loop from the first CODE row with current values. OFA
            ' is reset to the code found, and the loop compares each row against it.
            Rs5.Requery()
            Rs5.Index = "CODE"      'SEARCH PI LOOP *****************************************************
            Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
            MFA = Rs5.Fields("CODE").Value
            OFA = Rs5.Fields("CODE").Value

            TTERM1 = 0
            TTERM2 = 0
            ' Walks rows in CODE index order. It stops at the first row of another CODE, or at EOF
            ' after MoveNext. The first pass has no EOF test before it and relies on the seek
            ' having found a row.
            Do While True
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                MADU = Rs5.Fields("ADVUSED").Value
                If Rs5.Fields("CODE").Value = OFA Then        ' SEARCH PI LOOP1 ***************************************
                    ' BRDPAY is the row's full amount before advances, and MBEPAY is that amount
                    ' less the row's stored ADVREST and ADVUSED. Any TXJN other than "Y" or "y"
                    ' adds UNTAXAMT to both. Example: PSHAMT 1000, PDCNTAMT 50, other adjustments
                    ' 0, ADVREST 100, ADVUSED 50 gives BRDPAY 950 and MBEPAY 800.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then '是否含稅
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                    End If

                    ' A row whose advances already cover it counts as owing 0. It then takes none
                    ' of TRESTA, and subtracting it below leaves TRESTA unchanged.
                    If MBEPAY < 0 Then
                        MBEPAY = 0
                    Else
                        MBEPAY = MBEPAY
                    End If
                    ' Every row of the CODE receives the same cheque numbers and amounts, even a
                    ' row that ends up with PPAIDAMT 0.
                    Rs5.Fields("CHKNBR").Value = MCHKN   '寫入支票號碼
                    Rs5.Fields("CHKAMT").Value = MCHKA   ' 公司付款金額
                    Rs5.Fields("CHKBNK").Value = MCHKB
                    Rs5.Fields("CHKACNT").Value = MCHKC
                    Rs5.Fields("CHKNB2").Value = MCHKN2  '個人支票號碼
                    Rs5.Fields("CHKAM2").Value = MCHKA2  '個人付款金額
                    Rs5.Fields("CHKBN2").Value = MCHKB2  '個人票號
                    Rs5.Fields("CHKACN2").Value = MCHKC2  '個人備註
                    Rs5.Fields("UNINVNBR").Value = MINVNB
                    ' Hands out TRESTA in index order: a row gets its full MBEPAY while enough
                    ' remains, then whatever is left, then 0. Example: TRESTA 1000 over rows owing
                    ' 800, 500 and 300 gives PPAIDAMT 800, 200 and 0, while TRESTA goes 1000, 200,
                    ' -300.
                    If TRESTA >= MBEPAY Then   '付款金額加先前付款金額大於應付總額*******************
                        Rs5.Fields("PPAIDAMT").Value = MBEPAY  '已付金額
                    Else
                        If TRESTA > 0 Then
                            Rs5.Fields("PPAIDAMT").Value = TRESTA  '已付金額
                        Else
                            Rs5.Fields("PPAIDAMT").Value = 0  '已付金額
                        End If

                    End If
                    ' Same split as in the petty-cash path, but MADR here is the advance still
                    ' left after the earlier rows of this CODE.
                    If MADR + MADU >= BRDPAY Then   '預付加已用之溢付額大於實際應付額
                        Rs5.Fields("ADVUSED").Value = BRDPAY '已使用預付金額
                        Rs5.Fields("ADVREST").Value = MADR - (BRDPAY - MADU) '未使用預付金額
                    Else
                        Rs5.Fields("ADVUSED").Value = MADU + MADR '已使用預付金額
                        Rs5.Fields("ADVREST").Value = 0  '未使用預付金額

                    End If
                    ' "J" marks a row paid through this path. The petty-cash path leaves its first
                    ' row untouched when that row carries this mark.
                    If MCHKA + MCHKA2 <> 0 Then   '先前付款金額及本次付款金額不等於零
                        Rs5.Fields("PAIDMRK").Value = "J"  '已付款註記
                        Rs5.Fields("SENDMRK").Value = "J"
                    Else
                        Rs5.Fields("PAIDMRK").Value = ""
                        Rs5.Fields("SENDMRK").Value = ""
                    End If
                    Rs5.Update()       '更新
                    ' Read back after Update, so the totals hold this row's new amounts. They feed
                    ' PAIDAMT and ADVREST on every row of the CODE once the loop ends.
                    TTERM1 = TTERM1 + Rs5.Fields("PPAIDAMT").Value
                    TTERM2 = TTERM2 + Rs5.Fields("ADVUSED").Value

                    ' Sub-file handling runs once per Rs5 row, with OpenFaAcnt called and Rs7
                    ' closed each time. It matches the petty-cash path, except that the mark is
                    ' "J" and the paid amount is based on TRESTA.
                    ACFA = MFA
                    OpenFaAcnt()
                    Rs7.Requery()       '搜尋廠商子檔
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(PKPI, ADODB.SeekEnum.adSeekFirstEQ)

                    If Not Rs7.EOF Then
                        MTPAID = 0  '總付款金額為零
                        MTUSED = 0  '總用預付金額為零
                        Do While Not Rs7.EOF  '子檔未碰檔尾
                            If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then   '如果發票碼與付款字號相同
                                For I As Integer = 0 To Rs7.Fields.Count - 1 Step +1  '子檔資料欄位個數
                                    If IsDBNull(Rs7.Fields(I)) Then       '資料欄位值為空值時
                                        If Rs7.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""     'SET FIELDS VALUE = ""
                                        Else
                                            Rs7.Fields(I).Value = 0   'SET FIELDS VALUE = 0
                                        End If
                                    End If
                                Next
                                Rs7.Fields("CHKNBR").Value = MCHKN   '寫入支票號碼
                                Rs7.Fields("CHKAMT").Value = MCHKA   ' 公司付款金額
                                Rs7.Fields("CHKBNK").Value = MCHKB
                                Rs7.Fields("CHKACNT").Value = MCHKC
                                Rs7.Fields("CHKNB2").Value = MCHKN2  '個人支票號碼
                                Rs7.Fields("CHKAM2").Value = MCHKA2  '個人付款金額
                                Rs7.Fields("CHKBN2").Value = MCHKB2  '個人票號
                                Rs7.Fields("CHKACN2").Value = MCHKC2  '個人備註
                                Rs7.Fields("UNINVNBR").Value = MINVNB
                                ' Same three-way choice as on the Rs5 row, using TRESTA before it
                                ' is reduced for this row, so both files get the same PPAIDAMT.
                                If TRESTA >= MBEPAY Then   '付款金額加先前付款金額大於應付總額*******************
                                    Rs7.Fields("PPAIDAMT").Value = MBEPAY  '已付金額
                                Else
                                    If TRESTA > 0 Then
                                        Rs7.Fields("PPAIDAMT").Value = TRESTA  '已付金額
                                    Else
                                        Rs7.Fields("PPAIDAMT").Value = 0  '已付金額
                                    End If

                                End If
                                If MADR + MADU >= BRDPAY Then   '預付加已用之溢付額大於實際應付額
                                    Rs7.Fields("ADVUSED").Value = BRDPAY '已使用預付金額
                                    Rs7.Fields("ADVREST").Value = MADR - (BRDPAY - MADU) '未使用預付金額

                                Else
                                    Rs7.Fields("ADVUSED").Value = MADU + MADR '已使用預付金額
                                    Rs7.Fields("ADVREST").Value = 0  '未使用預付金額

                                End If
                                If MCHKA + MCHKA2 <> 0 Then   '先前付款金額及本次付款金額不等於零
                                    Rs7.Fields("PAIDMRK").Value = "J"  '已付款註記
                                Else
                                    Rs7.Fields("PAIDMRK").Value = ""
                                End If
                                Rs7.Update()       '更新
                                MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value   '計算ㄧ個付款字號上之總付款金額
                                MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value   '計算ㄧ個付款字號上之總使用預付金額
                                Rs7.MoveNext()     '移迴後鍵
                            Else
                                ' Reaching a row of another PINUMBER forces EOF and ends the loop.
                                If Rs7.Fields("PINUMBER").Value <> PKPI Then   '如果發票碼與付款字號不同
                                    Rs7.MoveLast() : Rs7.MoveNext()
                                Else
                                    For I As Integer = 0 To Rs7.Fields.Count - 1 Step +1  '子檔資料欄位個數
                                        If IsDBNull(Rs7.Fields(I)) Then       '資料欄位值為空值時
                                            If Rs7.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs7.Fields(I).Value = ""     'SET FIELDS VALUE = ""
                                            Else
                                                Rs7.Fields(I).Value = 0   'SET FIELDS VALUE = 0
                                            End If
                                        End If
                                    Next
                                    Rs7.Update()       '更新

                                    ' Rows of this PINUMBER with another PKNO add their stored
                                    ' amounts, so the totals cover the whole group.
                                    MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value   '計算ㄧ個付款字號上之總付款金額
                                    MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value   '計算ㄧ個付款字號上之總使用預付金額
                                    Rs7.MoveNext()     '移迴後鍵
                                End If
                            End If
                        Loop

                        ' PAIDAMT and ADVREST on each row of this PINUMBER are rebuilt from MTPAID
                        ' and MTUSED, replacing the per-row ADVREST written above.
                        Rs7.Requery()
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        Rs7.Seek(PKPI, ADODB.SeekEnum.adSeekFirstEQ)
                        Do While Not Rs7.EOF
                            If Rs7.Fields("PINUMBER").Value = PKPI Then
                                For I As Integer = 0 To Rs7.Fields.Count - 1 Step +1  '子檔資料欄位個數
                                    If IsDBNull(Rs7.Fields(I)) Then       '資料欄位值為空值時
                                        If Rs7.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""     'SET FIELDS VALUE = ""
                                        Else
                                            Rs7.Fields(I).Value = 0   'SET FIELDS VALUE = 0
                                        End If
                                    End If
                                Next

                                Rs7.Fields("PAIDAMT").Value = MTPAID
                                Rs7.Fields("ADVREST").Value = Rs7.Fields("ADVAMT").Value - MTUSED '預付金額減已使用預付金額、未使用預付金額
                                Rs7.Update()
                                Rs7.MoveNext()
                            Else
                                Rs7.MoveLast()
                                Rs7.MoveNext()
                            End If

                        Loop

                    End If
                    Rs7.Close()
                    Conn7.Close()          '關閉SQL資料庫子檔

                    ' TRESTA falls by the full MBEPAY, not by PPAIDAMT, so it goes negative once
                    ' the cheque is used up and later rows get 0. MADR falls by the advance this
                    ' row newly took. Example: MADR 300, MADU 0, BRDPAY 250 gives the row ADVUSED
                    ' 250, leaving 50 for the next row.
                    TRESTA = TRESTA - MBEPAY
                    MADR = MADR - (Rs5.Fields("ADVUSED").Value - MADU)
                    ' MoveNext past the last row gives EOF and ends the loop; otherwise the CODE
                    ' test at the top ends it.
                    Rs5.MoveNext()
                    If Rs5.EOF Then Exit Do
                Else
                    Exit Do
                End If
            Loop
            ' Final pass over all rows of the code. Each row gets PAIDAMT = TTERM1 and ADVREST =
            ' ADVAMT - TTERM2, replacing the ADVREST written in the loop. Example: TTERM1 1000,
            ' TTERM2 250 and ADVAMT 300 give PAIDAMT 1000 and ADVREST 50.
            Rs5.Requery()
            Rs5.Index = "CODE"      'SEARCH PI LOOP *****************************************************
            Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)

            Do While Not Rs5.EOF
                If Rs5.Fields("CODE").Value = MFA Then
                    Rs5.Fields("PAIDAMT").Value = TTERM1
                    Rs5.Fields("ADVREST").Value = Rs5.Fields("ADVAMT").Value - TTERM2  '預付金額減已使用預付金額、未使用預付金額
                    Rs5.Update()
                    Rs5.MoveNext()
                Else
                    ' The first row of another code moves Rs5 to EOF and ends the pass.
                    Rs5.MoveLast()
                    Rs5.MoveNext()
                End If
            Loop


        End If
1000:
    End Sub
End Class
