' Looks up the number typed in TxtNbr0, first in the master catalogue recordset RsAuto and then in
' the factory file recordset Rs1, and loads the matching record's values into the form's Text1xx
' boxes. Each lookup tries several indexes in turn (NBR, then OURNBR, and for Rs1 also FCTYNBR)
' and records which one matched in CHK, with the found numbers in MNBR, MON and FNBR. The second
' lookup overwrites all of these, so only the local MbHave carries forward whether a master record
' was loaded. When a lookup misses, the boxes are cleared and refilled from MODS1–MODS10, MfaDlr,
' MfaMea and MFA, unless TutorStatus is "Y" or "X", in which case they keep their current
' contents. Both recordsets must be open and support Index and Seek before the call, and the
' method always ends by calling FctyItemInput.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Sub ChkFctyMdbHaveNbrOrNo()
        ' Set to True only when the master record is actually loaded into the boxes below; the
        ' company-number check on Rs1 later depends on it, because CHK is overwritten by then.
        Dim MbHave As Boolean = False
        With RsAuto
            ' Requery reloads the recordset and resets its position, so each Seek below starts
            ' from the current table contents rather than a position left by an earlier seek.
            .Requery()
            .Index = "NBR"
            ' A Seek that finds no equal key leaves the recordset at EOF, which is the test used
            ' for "not found" throughout this method.
            .Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Not .EOF Then                                        '注意：關聯到主資料庫，有以"填寫廠別編號，主選單填寫"(公司編號=原廠編號)的
                CHK = "MBPNHAVE"
                MNBR = .Fields("NBR").Value
                MON = .Fields("OURNBR").Value
            Else
                ' Falls back to the OURNBR index, so the typed number is accepted either as the
                ' record's NBR or as its OURNBR; for example, typing a value that exists only in
                ' OURNBR gives CHK = "MBONHAVE".
                .Requery()
                .Index = "OURNBR"
                .Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then
                    CHK = "MBONHAVE"
                    MNBR = .Fields("NBR").Value
                    MON = .Fields("OURNBR").Value
                Else
                    CHK = "MBNOHAVE"                               '本段為檢查主資料庫有無：資料已存在
                End If
            End If
        End With

        ' Runs for either "MBPNHAVE" or "MBONHAVE"; both left the matching record's NBR in MNBR,
        ' so the seek below finds the same row by the unique path.
        If CHK <> "MBNOHAVE" Then                                  '當主資料庫有資料存在時,載入供檢查是否需輸入
            With RsAuto
                .Requery()
                .Index = "NBR"
                ' Seeks again by NBR using MNBR, which lands on the same row whichever index
                ' produced the match.
                .Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)   '此動作僅為配合程式設計方便，無任何實質意義
                If Not .EOF Then
                    Text10.Text = .Fields("NBR").Value   '公司EXCEL檔編號，取總資料庫此筆記錄的 NBR
                    ' ONBR and OON keep copies of the master NBR and OURNBR; OON is what the
                    ' factory record's OURNBR is compared against further down.
                    ONBR = Text10.Text
                    Text11.Text = .Fields("OURNBR").Value  '原廠編號(本程式僅用TxtNbr0，其它字串變數是配合"填寫廠別編號，主選單填寫"而新增的，因為要分公司編號與原廠編號)
                    OON = Text11.Text : MbHave = True
                    ' The factory's own number is not held in the master catalogue; it is filled
                    ' in from Rs1's FCTYNBR later, or left for the user.
                    Text12.Text = ""     '廠別原始檔編號(是配合"填寫廠別編號，主選單填寫"而新增的)，由廠別自行輸入
                    ' Each nullable field is tested with IsDBNull before assignment, because
                    ' assigning DBNull to a Text property would fail; null values show as an empty
                    ' box.
                    If Not IsDBNull(.Fields("BRAND").Value) Then
                        Text13.Text = .Fields("BRAND").Value
                    Else
                        Text13.Text = ""
                    End If
                    If Not IsDBNull(.Fields("MODELA").Value) Then
                        Text14.Text = .Fields("MODELA").Value
                    Else
                        Text14.Text = ""
                    End If
                    If Not IsDBNull(.Fields("MODELB").Value) Then
                        Text15.Text = .Fields("MODELB").Value
                    Else
                        Text15.Text = ""
                    End If
                    If Not IsDBNull(.Fields("YEA").Value) Then
                        Text16.Text = .Fields("YEA").Value
                    Else
                        Text16.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES1").Value) Then
                        Text17.Text = .Fields("DES1").Value
                    Else
                        Text17.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES2").Value) Then
                        Text18.Text = .Fields("DES2").Value
                    Else
                        Text18.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES3").Value) Then
                        Text19.Text = .Fields("DES3").Value
                    Else
                        Text19.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES4").Value) Then
                        Text110.Text = .Fields("DES4").Value
                    Else
                        Text110.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES5").Value) Then
                        Text111.Text = .Fields("DES5").Value
                    Else
                        Text111.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES6").Value) Then
                        Text112.Text = .Fields("DES6").Value
                    Else
                        Text112.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES7").Value) Then
                        Text113.Text = .Fields("DES7").Value
                    Else
                        Text113.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES8").Value) Then
                        Text114.Text = .Fields("DES8").Value
                    Else
                        Text114.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES9").Value) Then
                        Text115.Text = .Fields("DES9").Value
                    Else
                        Text115.Text = ""
                    End If
                    If Not IsDBNull(.Fields("DES10").Value) Then
                        Text116.Text = .Fields("DES10").Value
                    Else
                        Text116.Text = ""
                    End If
                    If Not IsDBNull(.Fields("UNIT").Value) Then
                        Text117.Text = .Fields("UNIT").Value
                    Else
                        Text117.Text = ""
                    End If
                Else        '若主資料檔由總公司編輸 -- 0209
                    ' For "Y" or "X" the empty Then branch leaves every box as it was; any other
                    ' value clears and refills them.
                    If TutorStatus = "Y" Or TutorStatus = "X" Then
                    Else
                        ' With no master record, both the company number and the original number
                        ' default to what the user typed.
                        Text10.Text = TxtNbr0.Text   '公司EXCEL檔編號，抓用戶在開窗時所 KEY的 "廠別原始檔編號"
                        Text11.Text = TxtNbr0.Text  '原廠編號(本程式僅用TxtNbr0，其它字串變數是配合"填寫廠別編號，主選單填寫"而新增的，因為要分公司編號與原廠編號)
                        ' Builds control names by appending DP to "Text1": DP = 2 gives "Text12"
                        ' and DP = 17 gives "Text117", so this clears Text12 through Text117.
                        For DP As Integer = 2 To 17
                            Me.Controls("Text1" & DP).Text = ""
                        Next DP
                        ' These run after the clearing loop, which also blanked Text17–Text116, so
                        ' MODS1–MODS10 take effect rather than being wiped.
                        Text17.Text = MODS1
                        Text18.Text = MODS2
                        Text19.Text = MODS3
                        Text110.Text = MODS4
                        Text111.Text = MODS5
                        Text112.Text = MODS6
                        Text113.Text = MODS7
                        Text114.Text = MODS8
                        Text115.Text = MODS9
                        Text116.Text = MODS10
                    End If
                    '-- 0209
                End If
            End With
        Else '若主資料檔由總公司編輸 -- 0209
            ' Same default fill as the branch above, here for the case where no master record
            ' matched at all (CHK = "MBNOHAVE").
            If TutorStatus = "Y" Or TutorStatus = "X" Then
            Else
                Text10.Text = TxtNbr0.Text   '公司EXCEL檔編號，抓用戶在開窗時所 KEY的 "廠別原始檔編號"
                Text11.Text = TxtNbr0.Text   '原廠編號 (本程式僅用TxtNbr0，其它字串變數是配合"填寫廠別編號，主選單填寫"而新增的，因為要分公司編號與原廠編號)
                For DR As Integer = 2 To 17
                    Me.Controls("Text1" & DR).Text = ""
                Next DR
                Text17.Text = MODS1
                Text18.Text = MODS2
                Text19.Text = MODS3
                Text110.Text = MODS4
                Text111.Text = MODS5
                Text112.Text = MODS6
                Text113.Text = MODS7
                Text114.Text = MODS8
                Text115.Text = MODS9
                Text116.Text = MODS10
            End If
            '-- 0209
        End If

        ' The factory file is searched by three indexes in order (NBR, OURNBR, FCTYNBR); the first
        ' match wins and sets CHK, MNBR, MON and FNBR, replacing the master lookup's values.
        With Rs1
            .Requery()
            .Index = "NBR"
            .Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Not .EOF Then
                ' FCTYNBR is read without an IsDBNull test here, unlike the later reads of the
                ' same field.
                CHK = "FAPNHAVE"
                MNBR = .Fields("NBR").Value
                MON = .Fields("OURNBR").Value
                FNBR = .Fields("FCTYNBR").Value
            Else
                .Requery()
                .Index = "OURNBR"
                .Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then
                    CHK = "FAONHAVE"
                    MNBR = .Fields("NBR").Value
                    MON = .Fields("OURNBR").Value
                    FNBR = .Fields("FCTYNBR").Value
                Else
                    ' The third try lets the typed value match the factory's own number, so a
                    ' factory-side number still finds the record and yields its NBR and OURNBR.
                    .Requery()
                    .Index = "FCTYNBR"
                    .Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not .EOF Then
                        CHK = "FAFNHAVE"                               '本段檢查FA檔有無：資料已存在(本段與以上不同，用意在於自動比對原廠編號與公司編號)
                        MNBR = .Fields("NBR").Value
                        MON = .Fields("OURNBR").Value
                        FNBR = .Fields("FCTYNBR").Value
                    Else
                        CHK = "FANOHAVE"
                    End If
                End If
            End If
        End With

        ' Any of the three "FA…HAVE" outcomes reaches here; only "FANOHAVE" takes the default
        ' branch.
        If CHK <> "FANOHAVE" Then       '檢查原廠編號與公司EXCEL檔編號是否有不同，有不一樣者，以 xls或mdb 為主資料庫
            ' OON is the company number from the master catalogue, and it is only set when the
            ' master record was found by this lookup (MbHave). When the two differ, the master
            ' catalogue wins.
            If MbHave And Trim(MON) <> Trim(OON) Then
                MsgBox("請注意 ! 此工廠此原廠編號所對應的公司編號是 " & MON & " 與總資料庫所對應的公司編號 " & OON & " 不一樣 !! 系統將以總資料庫的公司編號為準 !!")
                ' Rs1 is still positioned on the row the lookup found, so this overwrites that
                ' row's OURNBR with the trimmed master value and saves it immediately with Update.
                Rs1.Fields("OURNBR").Value = Trim(OON)
                Rs1.Update()

                ' MON is brought in line with the stored value so later code sees the corrected
                ' company number.
                MON = Trim(OON)
            End If

            ' Repositions by NBR using MNBR, which also refreshes the row after the Update above;
            ' the same row is reached whichever index produced the match.
            With Rs1
                .Requery()
                .Index = "NBR"
                .Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)       '此動作僅為配合程式設計方便，無任何實質意義
                If Not .EOF Then
                    If Not IsDBNull(.Fields("FCTYNBR").Value) Then
                        Text12.Text = .Fields("FCTYNBR").Value     '將"廠別原始檔編號"帶入，方便check碼使用
                    Else
                        Text12.Text = ""
                    End If
                    ' The factory code in Text124 is filled with MFA only when the record's FCTY
                    ' is null or blank; otherwise Text124 is left unchanged by this method.
                    If IsDBNull(.Fields("FCTY").Value) OrElse Trim(.Fields("FCTY").Value) = "" Then          '85.05.05：若已有FCTY本欄不用自動判斷
                        Text124.Text = Trim(MFA)                       '自動帶入公司廠別
                    End If
                    If Not IsDBNull(.Fields("NOWPRC").Value) Then
                        Text118.Text = .Fields("NOWPRC").Value
                    Else
                        Text118.Text = ""
                    End If
                    If Not IsDBNull(.Fields("QNTY").Value) Then
                        Text119.Text = .Fields("QNTY").Value
                    Else
                        Text119.Text = ""
                    End If
                    If Not IsDBNull(.Fields("PACK").Value) Then
                        Text120.Text = .Fields("PACK").Value
                    Else
                        Text120.Text = ""
                    End If
                    If Not IsDBNull(.Fields("NW").Value) Then
                        Text121.Text = .Fields("NW").Value
                    Else
                        Text121.Text = ""
                    End If
                    If Not IsDBNull(.Fields("GW").Value) Then
                        Text122.Text = .Fields("GW").Value
                    Else
                        Text122.Text = ""
                    End If
                    If Not IsDBNull(.Fields("MEA").Value) Then
                        Text123.Text = .Fields("MEA").Value
                    Else
                        Text123.Text = ""
                    End If
                    ' A currency field that is null or only whitespace falls back to MfaDlr; the
                    ' same rule applies to HCRY, LCRY and CSTDLR, and CFTCBM falls back to MfaMea.
                    If Not IsDBNull(.Fields("PCRY").Value) AndAlso Trim(.Fields("PCRY").Value) <> "" Then
                        Text125.Text = .Fields("PCRY").Value
                    Else
                        Text125.Text = MfaDlr
                    End If
                    ' A date equal to 1900-01-01 is treated like null and shown as an empty box;
                    ' HDTE and LDTE follow the same rule.
                    If Not IsDBNull(.Fields("PDTE").Value) AndAlso .Fields("PDTE").Value <> #1/1/1900# Then
                        Text126.Text = .Fields("PDTE").Value
                    Else
                        Text126.Text = ""
                    End If
                    If Not IsDBNull(.Fields("HIPRC").Value) Then
                        Text127.Text = .Fields("HIPRC").Value
                    Else
                        Text127.Text = ""
                    End If
                    If Not IsDBNull(.Fields("HCRY").Value) AndAlso Trim(.Fields("HCRY").Value) <> "" Then
                        Text128.Text = .Fields("HCRY").Value
                    Else
                        Text128.Text = MfaDlr
                    End If
                    If Not IsDBNull(.Fields("HDTE").Value) AndAlso .Fields("HDTE").Value <> #1/1/1900# Then
                        Text129.Text = .Fields("HDTE").Value
                    Else
                        Text129.Text = ""
                    End If
                    If Not IsDBNull(.Fields("BSTPRC").Value) Then
                        Text130.Text = .Fields("BSTPRC").Value
                    Else
                        Text130.Text = ""
                    End If
                    If Not IsDBNull(.Fields("LCRY").Value) AndAlso Trim(.Fields("LCRY").Value) <> "" Then
                        Text131.Text = .Fields("LCRY").Value
                    Else
                        Text131.Text = MfaDlr
                    End If
                    If Not IsDBNull(.Fields("LDTE").Value) AndAlso .Fields("LDTE").Value <> #1/1/1900# Then
                        Text132.Text = .Fields("LDTE").Value
                    Else
                        Text132.Text = ""
                    End If
                    If Not IsDBNull(.Fields("SASONBR").Value) Then
                        Text133.Text = .Fields("SASONBR").Value
                    Else
                        Text133.Text = ""
                    End If
                    If Not IsDBNull(.Fields("CSTDLR").Value) AndAlso Trim(.Fields("CSTDLR").Value) <> "" Then
                        Text134.Text = .Fields("CSTDLR").Value
                    Else
                        Text134.Text = MfaDlr
                    End If
                    If Not IsDBNull(.Fields("CFTCBM").Value) AndAlso Trim(.Fields("CFTCBM").Value) <> "" Then
                        Text135.Text = .Fields("CFTCBM").Value
                    Else
                        Text135.Text = MfaMea
                    End If
                Else      '若RsAuto主資料檔由總公司編輸 -- 0209
                    If TutorStatus = "Y" Or TutorStatus = "X" Then
                    Else
                        ' Clears Text118 through Text130 ("Text1" & 18 to "Text1" & 30), which
                        ' includes Text124, the price dates and the currency boxes, before the
                        ' defaults below are set.
                        For ES As Integer = 18 To 30
                            Me.Controls("Text1" & ES).Text = ""
                        Next ES
                        Text132.Text = "" : Text133.Text = ""
                        ' After clearing, the four currency boxes get MfaDlr and the measure box
                        ' gets MfaMea, matching the fallbacks used when a record is found.
                        Text125.Text = MfaDlr : Text128.Text = MfaDlr : Text131.Text = MfaDlr : Text134.Text = MfaDlr : Text135.Text = MfaMea
                    End If
                    '-- 0209
                End If
            End With
        Else  '若RsAuto主資料檔由總公司編輸 -- 0209
            ' Same default fill as above, here for when the factory file has no match at all (CHK
            ' = "FANOHAVE").
            If TutorStatus = "Y" Or TutorStatus = "X" Then
            Else
                For EU As Integer = 18 To 30
                    Me.Controls("Text1" & EU).Text = ""
                Next EU
                Text132.Text = "" : Text133.Text = ""
                Text125.Text = MfaDlr : Text128.Text = MfaDlr : Text131.Text = MfaDlr : Text134.Text = MfaDlr : Text135.Text = MfaMea
            End If
            ' Outside the TutorStatus test, so Text124 gets MFA in this branch even for "Y" or
            ' "X", and it also replaces the blank left by the clearing loop.
            Text124.Text = Trim(MFA)                       '自動帶入公司廠別
            '-- 0209
        End If


        ' Runs whichever lookups succeeded, after all the boxes have been filled or cleared.
        FctyItemInput()

    End Sub
End Class
