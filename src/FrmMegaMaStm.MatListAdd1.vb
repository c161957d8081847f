' Loads one material record into the data-entry form and arranges the form's first page.
' MatListAdd1 first hides the current controls. It then seeks the record set Rs1 on the number in
' TxtNbr(0), plus TxtGmkNbr when that is given. With no match it starts a new entry with defaults.
' With a match it replaces nulls, writes them back to the row, and copies the row's columns into
' the Text1 box array. NewItem, TwOrCn and ExpTableStru.MON/MFA are left set as shared form state.
' When ScreenTurns is "1" it positions the page-1 labels and boxes, and on "2" or "3" it calls
' MatListAdd2.
Imports ADODB
Imports System.Data.OleDb

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared form state steers every branch. Para2 picks the mode (AD, AM, DL, CK), ScreenTurns
    ''' picks the page (1, 2 or 3), and CaseType with RightGrade decide what is shown. Rs1 must
    ''' already be open and able to Seek.
    ''' </summary>
    Sub MatListAdd1() '新增原料--建立一項新的
        Dim LonRec As System.Int32
        Dim LonCnt As System.Int32

        '畫面重新排列

        Call ControlHide()

        ' With a second key, the record set is requeried and switched to the MATGMKNO index, so
        ' Seek matches both the material number and TxtGmkNbr. The first matching row becomes
        ' current.
        If Trim(TxtGmkNbr) <> "" Then
            Rs1.Requery()
            Rs1.Index = "MATGMKNO"
            Rs1.Seek(New Object() {TxtNbr(0).Text, TxtGmkNbr}, SeekEnum.adSeekFirstEQ)
        Else
            ' Without the second key, Seek matches the material number alone, using whatever index
            ' Rs1 already has; this branch does not set one.
            Rs1.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)
        End If

        ' EOF after Seek means nothing matched, so the number is treated as a new material.
        If (Rs1.EOF) Then

            NewItem = "Y" '判斷為新建項目

            ' The hint label sits across the top row in both branches; ScrRate scales vertical
            ' sizes and ScrRate2 horizontal ones.
            LblExp(0).Visible = True
            LblExp(0).ForeColor = Drawing.Color.Blue
            LblExp(0).Top = 0
            LblExp(0).Left = ScrRate2 * 1000
            LblExp(0).Width = ScrRate2 * 9600
            LblExp(0).Height = ScrRate * 300
            ' Only add mode (AD) starts a new record. Any other mode that reaches a missing record
            ' gets just the wide CmdReturn(0) button with the database-problem message.
            If Para2 = "AD" Then
                ' On pages 1 and 2 the hint says PAGEDOWN moves to the next page; on page 3 it
                ' says PAGEDOWN saves.
                If ScreenTurns = "1" Or ScreenTurns = "2" Then LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵到下一頁 !! "
                If ScreenTurns = "3" Then LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !! "

                ' Boxes 0 to 140 of both arrays are cleared only on page 1, so values already in
                ' the boxes are kept when this runs for pages 2 or 3.
                If ScreenTurns = "1" Then
                    For LonCnt = 0 To 140
                        Text1(LonCnt).Text = "" '該項的所有資料清空
                        Text4(LonCnt).Text = "" '該項的所有資料清空
                    Next
                End If

                ' For ALEX the number and the owner come from MfaBom and ExpTableStru instead of
                ' the search box.
                If CaseType = "ALEX" Then
                    Text1(0).Text = MfaBom.MPRN '料號
                    Text1(1).Text = ExpTableStru.MON '委託單位
                Else
                    Text1(0).Text = Trim(TxtNbr(0).Text)

                End If

                ' A new record defaults the purchase currency to NT$, the same default used
                ' further down when a stored SCSTDLR is blank.
                Text1(7).Text = "NT$" '這是本身的批型
                ExpTableStru.MFA = "" '原廠 塞空字串,方便停單時清空
                ' An empty TwOrCn selects the plain FCTY/INSP/COST column set used by boxes 41 to
                ' 60.
                TwOrCn = "" 'Modify 940112
            Else
                CmdReturn(0).Visible = True
                CmdReturn(0).Top = ScrRate * 1000
                CmdReturn(0).Left = ScrRate2 * 1800
                CmdReturn(0).Height = ScrRate * 600
                CmdReturn(0).Width = ScrRate2 * 8000
                CmdReturn(0).Text = "此資料庫有問題了 !  請點此處離開 !!  請找專業人員維護資料庫 !!! "
            End If
        Else '有資料時
            ' A match was found, so the row's values are loaded for editing, deleting or checking.
            NewItem = "N" '判斷為已建檔
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = ScrRate2 * 1000
            LblExp(0).Width = ScrRate2 * 9600
            LblExp(0).Height = ScrRate * 300
            If Para2 = "AD" Then
                LblExp(0).ForeColor = Drawing.Color.Blue
                If ScreenTurns = "1" Or ScreenTurns = "2" Then LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵到下一頁 !! "
                If ScreenTurns = "3" Then LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "
            End If

            ' AM, DL and CK also call ControlHide2. For DL the next block then replaces the hint
            ' with the delete prompt: PAGEDOWN deletes, F4 backs out.
            If Para2 = "AM" Or Para2 = "DL" Or Para2 = "CK" Then  'CK 105.01.09 add
                Call ControlHide2()
                LblExp(0).ForeColor = Drawing.Color.Blue
                If Para2 = "AM" Then
                    If ScreenTurns = "1" Or ScreenTurns = "2" Then LblExp(0).Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵到下一頁 !! "
                    If ScreenTurns = "3" Then LblExp(0).Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "
                End If
            End If
            If Para2 = "DL" Then
                LblExp(0).ForeColor = Drawing.Color.Blue
                LblExp(0).Text = "你確定要刪除這筆資料, 請按 PAGEDOWN 鍵. 不要刪請按 F4 鍵 ! "

            End If


            ' As in the new-record branch, boxes are cleared only on page 1, before the stored
            ' values are copied in.
            If ScreenTurns = "1" Then
                For LonRec = 0 To 140
                    Text1(LonRec).Text = "" '該項的所有資料清空
                    Text4(LonRec).Text = "" '該項的所有資料清空
                Next
            End If
            '找到了原來資料庫中的資料，將該項的欄位值塞入
            For LonCnt = 0 To Rs1.Fields.Count - 1
                ' Each DBNull column is overwritten in place. An adVarWChar column gets an empty
                ' string and any other type gets 0. The Trim calls below depend on this, because a
                ' DBNull value cannot be converted to a string.
                If IsDBNull(Rs1.Fields(LonCnt).Value) Then
                    If Rs1.Fields(LonCnt).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(LonCnt).Value = ""
                    Else
                        Rs1.Fields(LonCnt).Value = 0
                    End If
                End If
            Next LonCnt

            ' A blank SFCTY also blanks MAMK, so such a record always ends up with TwOrCn ""
            ' below.
            If Trim(Rs1.Fields("SFCTY").Value) = "" Then
                Rs1.Fields("MAMK").Value = ""
            End If
            ' Update writes the defaulted nulls and the MAMK reset back to the stored row in every
            ' mode that gets here, including DL and CK, before the user edits anything.
            Rs1.Update()

            ' TwOrCn becomes "2" only when SFCTY is not A000 and MAMK is "2". For example, SFCTY
            ' "B123" with MAMK "2" gives "2", while SFCTY "A000" gives "" whatever MAMK holds.
            If Trim(Rs1.Fields("SFCTY").Value) <> "A000" Then
                If Trim(Rs1.Fields("MAMK").Value) = "2" Then
                    TwOrCn = "2"
                Else
                    TwOrCn = ""
                End If
            Else
                TwOrCn = ""
            End If

            Text1(0).Text = Trim(Rs1.Fields("MATNBR").Value) '料號
            Text1(1).Text = Trim(Rs1.Fields("OURNBR").Value) '本廠料號
            ' OURNBR is also kept in ExpTableStru.MON. SFCTY is kept in ExpTableStru.MFA, which
            ' the CmdReturn(3) caption test on page 1 reads.
            ExpTableStru.MON = Trim(Rs1.Fields("OURNBR").Value) '本廠料號
            Text1(2).Text = Trim(Rs1.Fields("PUNIT").Value) '採購單位
            Text1(3).Text = Trim(Rs1.Fields("PH").Value) '自製 or 採購
            Text1(4).Text = Trim(Rs1.Fields("SFCTY").Value) '原廠志認
            ExpTableStru.MFA = Trim(Rs1.Fields("SFCTY").Value) '原廠志認

            ' ALEX users below RightGrade 1 see the quote as 0; every other case shows the stored
            ' SCST.
            If CaseType = "ALEX" Then
                If RightGrade = "1" Then
                    Text1(5).Text = Rs1.Fields("SCST").Value '該廠報價
                Else
                    Text1(5).Text = "0"
                End If
            Else
                Text1(5).Text = Rs1.Fields("SCST").Value '該廠報價
            End If
            Text1(6).Text = Trim(Rs1.Fields("SFN").Value) '該廠編號
            If Trim(Rs1.Fields("SCSTDLR").Value) = "" Then
                Text1(7).Text = "NT$" '這是本身的批型
            Else
                Text1(7).Text = Rs1.Fields("SCSTDLR").Value  '該廠批型
            End If

            ' The 22 name lines MATNME01 to MATNME22 map in order onto Text1(8) to Text1(29).
            Text1(8).Text = Trim(Rs1.Fields("MATNME01").Value) '品名
            Text1(9).Text = Trim(Rs1.Fields("MATNME02").Value) '品名
            Text1(10).Text = Trim(Rs1.Fields("MATNME03").Value) '品名
            Text1(11).Text = Trim(Rs1.Fields("MATNME04").Value) '品名
            Text1(12).Text = Trim(Rs1.Fields("MATNME05").Value) '品名
            Text1(13).Text = Trim(Rs1.Fields("MATNME06").Value) '品名
            Text1(14).Text = Trim(Rs1.Fields("MATNME07").Value) '品名
            Text1(15).Text = Trim(Rs1.Fields("MATNME08").Value) '品名
            Text1(16).Text = Trim(Rs1.Fields("MATNME09").Value) '品名
            Text1(17).Text = Trim(Rs1.Fields("MATNME10").Value) '品名
            Text1(18).Text = Trim(Rs1.Fields("MATNME11").Value) '品名
            Text1(19).Text = Trim(Rs1.Fields("MATNME12").Value) '品名
            Text1(20).Text = Trim(Rs1.Fields("MATNME13").Value) '品名
            Text1(21).Text = Trim(Rs1.Fields("MATNME14").Value) '品名
            Text1(22).Text = Trim(Rs1.Fields("MATNME15").Value) '品名
            Text1(23).Text = Trim(Rs1.Fields("MATNME16").Value) '品名
            Text1(24).Text = Trim(Rs1.Fields("MATNME17").Value) '品名
            Text1(25).Text = Trim(Rs1.Fields("MATNME18").Value) '品名
            Text1(26).Text = Trim(Rs1.Fields("MATNME19").Value) '品名
            Text1(27).Text = Trim(Rs1.Fields("MATNME20").Value) '品名
            Text1(28).Text = Trim(Rs1.Fields("MATNME21").Value) '品名
            Text1(29).Text = Trim(Rs1.Fields("MATNME22").Value) '品名
            ' These numeric and untrimmed values go into Text through implicit conversion to text.
            Text1(30).Text = Rs1.Fields("STDPKQ").Value
            Text1(31).Text = Rs1.Fields("IMPCNTY").Value
            Text1(32).Text = Rs1.Fields("GMAKENBR").Value
            Text1(33).Text = Rs1.Fields("MSTEP1").Value
            Text1(34).Text = Rs1.Fields("MKLOW1").Value
            Text1(35).Text = Rs1.Fields("GHIG").Value
            Text1(36).Text = Rs1.Fields("MANW").Value '材料重量
            Text1(37).Text = Rs1.Fields("MAGW").Value '良品重量
            Text1(38).Text = Trim(Rs1.Fields("CACTYPE").Value)  'Modify 970211 add
            Text1(39).Text = Trim(Rs1.Fields("CODE1TO3").Value)  'Modify 980320 add
            Text1(40).Text = Trim(Rs1.Fields("NOBUYMAT").Value)  'Modify 000718 add

            ' Boxes 41 to 60 hold five supplier groups of four: factory, inspection, cost and
            ' number. TwOrCn "" reads the plain columns and "2" reads the TW-prefixed ones, so
            ' Text1(43) shows either COST1 or TWCOST1.
            If TwOrCn = "" Then  'Modify 940112
                Text1(41).Text = Trim(Rs1.Fields("FCTY1").Value) + ""
                Text1(42).Text = Trim(Rs1.Fields("INSP1").Value) + ""
                Text1(43).Text = Rs1.Fields("COST1").Value
                Text1(44).Text = Trim(Rs1.Fields("FANBR").Value) + ""
                Text1(45).Text = Trim(Rs1.Fields("FCTY2").Value) + ""
                Text1(46).Text = Trim(Rs1.Fields("INSP2").Value) + ""
                Text1(47).Text = Rs1.Fields("COST2").Value
                Text1(48).Text = Trim(Rs1.Fields("FBNBR").Value) + ""
                Text1(49).Text = Trim(Rs1.Fields("FCTY3").Value) + ""
                Text1(50).Text = Trim(Rs1.Fields("INSP3").Value) + ""
                Text1(51).Text = Rs1.Fields("COST3").Value
                Text1(52).Text = Trim(Rs1.Fields("FCNBR").Value) + ""
                Text1(53).Text = Trim(Rs1.Fields("FCTY4").Value) + ""
                Text1(54).Text = Trim(Rs1.Fields("INSP4").Value) + ""
                Text1(55).Text = Rs1.Fields("COST4").Value
                Text1(56).Text = Trim(Rs1.Fields("FDNBR").Value) + ""
                Text1(57).Text = Trim(Rs1.Fields("FCTY5").Value) + ""
                Text1(58).Text = Trim(Rs1.Fields("INSP5").Value) + ""
                Text1(59).Text = Rs1.Fields("COST5").Value
                Text1(60).Text = Trim(Rs1.Fields("FENBR").Value) + ""
            Else
                Text1(41).Text = Trim(Rs1.Fields("TWFCTY1").Value) + ""
                Text1(42).Text = Trim(Rs1.Fields("TWINSP1").Value) + ""
                Text1(43).Text = Rs1.Fields("TWCOST1").Value
                Text1(44).Text = Trim(Rs1.Fields("TWFANBR").Value) + ""
                Text1(45).Text = Trim(Rs1.Fields("TWFCTY2").Value) + ""
                Text1(46).Text = Trim(Rs1.Fields("TWINSP2").Value) + ""
                Text1(47).Text = Rs1.Fields("TWCOST2").Value
                Text1(48).Text = Trim(Rs1.Fields("TWFBNBR").Value) + ""
                Text1(49).Text = Trim(Rs1.Fields("TWFCTY3").Value) + ""
                Text1(50).Text = Trim(Rs1.Fields("TWINSP3").Value) + ""
                Text1(51).Text = Rs1.Fields("TWCOST3").Value
                Text1(52).Text = Trim(Rs1.Fields("TWFCNBR").Value) + ""
                Text1(53).Text = Trim(Rs1.Fields("TWFCTY4").Value) + ""
                Text1(54).Text = Trim(Rs1.Fields("TWINSP4").Value) + ""
                Text1(55).Text = Rs1.Fields("TWCOST4").Value
                Text1(56).Text = Trim(Rs1.Fields("TWFDNBR").Value) + ""
                Text1(57).Text = Trim(Rs1.Fields("TWFCTY5").Value) + ""
                Text1(58).Text = Trim(Rs1.Fields("TWINSP5").Value) + ""
                Text1(59).Text = Rs1.Fields("TWCOST5").Value
                Text1(60).Text = Trim(Rs1.Fields("TWFENBR").Value) + ""
            End If
            ' Boxes 35 to 62 are filled here, but this method does not position them.
            Text1(61).Text = Trim(Rs1.Fields("ATTR").Value) '特性
            Text1(62).Text = Trim(Rs1.Fields("MATCODE").Value) '1.RM 2.PACKING
        End If

        ' On page 1, rows 0 to 7 stack down the left starting at ScrRate*300, each 300 high. For
        ' example, row 3 sits at ScrRate*(300+900) = ScrRate*1200, and its box starts at
        ' ScrRate2*1500, just right of its label.
        If ScreenTurns = "1" Then '第一次先處理第一筆
            For LonRec = 0 To 7
                Label1(LonRec).Visible = True
                Label1(LonRec).Top = ScrRate * 300 + ScrRate * LonRec * 300
                Label1(LonRec).Left = ScrRate2 * 0
                Label1(LonRec).Width = ScrRate2 * 1500
                Label1(LonRec).Height = ScrRate * 300
                Text1(LonRec).Visible = True
                Text1(LonRec).Top = Label1(LonRec).Top
                Text1(LonRec).Left = Label1(LonRec).Left + Label1(LonRec).Width
                Text1(LonRec).Width = ScrRate2 * 3000
                Text1(LonRec).Height = Label1(LonRec).Height
            Next LonRec

            ' The currency box is narrowed to suit its 3-character limit.
            Text1(7).Width = ScrRate2 * 600

            Label1(0).Text = "分件編號"
            ' The caption of row 1 depends on the user. ALEX users below RightGrade 1 see FELPRO
            ' only when FelProOpen is Y. Otherwise the row is relabelled, shrunk and emptied,
            ' which drops the OURNBR just loaded into Text1(1); ExpTableStru.MON still holds it.
            If CaseType = "ALEX" Then
                If RightGrade <> "1" Then
                    If FelProOpen = "Y" Then
                        Label1(1).Text = "FELPRO編號"
                    Else
                        Label1(1).Text = "保留用途"
                        Text1(1).Width = ScrRate2 * 300 '本廠編號
                        Text1(1).Text = ""
                    End If
                Else
                    Label1(1).Text = "FELPRO編號"
                End If
            Else
                Label1(1).Text = "原廠分件編號"
            End If
            Label1(2).Text = "單位 PC/SET..."
            Label1(3).Text = "1 自製 2 外購"
            Label1(4).Text = "MRP工廠代碼"
            Label1(5).Text = "該廠報價"
            Label1(6).Text = "該廠產品編號"
            Label1(7).Text = "採購幣別"

            ' MaxLength caps what the user can type in each page-1 box, from 22 characters for the
            ' numbers down to 2 for the make-or-buy code.
            Text1(0).MaxLength = 22
            Text1(1).MaxLength = 22
            Text1(2).MaxLength = 5
            Text1(3).MaxLength = 2
            Text1(4).MaxLength = 8
            Text1(5).MaxLength = 10
            Text1(6).MaxLength = 22
            Text1(7).MaxLength = 3

            ' ALEX grade-1 users get CmdReturn(3) beside the narrowed MRP factory box. Its caption
            ' follows ExpTableStru.MFA and TwOrCn: it offers to switch to the other factory set,
            ' or says nothing is needed for A000.
            If CaseType = "ALEX" Then
                If RightGrade = "1" Then
                    Text1(4).Width = ScrRate2 * 1000
                    CmdReturn(3).Visible = True
                    CmdReturn(3).Top = Text1(4).Top
                    CmdReturn(3).Left = Text1(4).Left + Text1(4).Width
                    CmdReturn(3).Height = Text1(4).Height
                    CmdReturn(3).Width = ScrRate2 * 2000
                    If Trim(ExpTableStru.MFA) <> "A000" Then
                        If TwOrCn = "" Then  'Modify 940112
                            CmdReturn(3).Text = "點此改成台灣廠"
                        Else
                            CmdReturn(3).Text = "點此改成大陸廠"
                        End If
                    Else
                        CmdReturn(3).Text = "本廠自製, 不用管 ! "
                    End If
                End If
            End If
            '第一筆
            Label1(130).Visible = True
            ' The left-column name rows chain downward from row 7, in units of ScrRate. Heading
            ' 130 is at 2700, rows 8-10 at 3000 to 3600, heading 129 at 3900, rows 11-12 at 4200
            ' and 4500, heading 128 at 4800, and rows 13-17 at 5100 to 6300.
            Label1(130).Top = Label1(7).Top + Label1(7).Height
            Label1(130).Left = ScrRate2 * 500
            Label1(130).Width = ScrRate2 * 2500
            Label1(130).Height = ScrRate * 300
            Label1(130).ForeColor = Drawing.Color.Blue
            Label1(130).Text = "分件品名材質形狀...共 22 行"

            ' Each name row is a 30-character box with a narrow, left-aligned line-number label to
            ' its left.
            For LonRec = 8 To 10
                Label1(LonRec).Visible = True
                Label1(LonRec).Top = Label1(130).Top + Label1(130).Height + ScrRate * (LonRec - 8) * 300
                Label1(LonRec).Left = ScrRate2 * 0
                Label1(LonRec).Width = ScrRate2 * 800
                Label1(LonRec).Height = ScrRate * 300
                Label1(LonRec).TextAlign = Drawing.ContentAlignment.TopLeft
                Text1(LonRec).Visible = True
                Text1(LonRec).Top = Label1(LonRec).Top
                Text1(LonRec).Left = Label1(LonRec).Left + Label1(LonRec).Width
                Text1(LonRec).Width = ScrRate2 * 4000
                Text1(LonRec).Height = Label1(LonRec).Height
                Text1(LonRec).MaxLength = 30
            Next LonRec
            Label1(8).Text = "第 1 行"
            Label1(9).Text = "第 2 行"
            Label1(10).Text = "第 3 行"
            '第二筆
            Label1(129).Top = Label1(10).Top + Label1(10).Height
            Label1(129).Left = ScrRate2 * 1500
            Label1(129).Width = ScrRate2 * 2500
            Label1(129).Height = ScrRate * 300
            Label1(129).ForeColor = Drawing.Color.Blue

            For LonRec = 11 To 12
                Label1(LonRec).Visible = True
                Label1(LonRec).Top = Label1(129).Top + Label1(129).Height + ScrRate * (LonRec - 11) * 300
                Label1(LonRec).Left = ScrRate2 * 0
                Label1(LonRec).Width = ScrRate2 * 800
                Label1(LonRec).Height = ScrRate * 300
                Label1(LonRec).TextAlign = Drawing.ContentAlignment.TopLeft
                Text1(LonRec).Visible = True
                Text1(LonRec).Top = Label1(LonRec).Top
                Text1(LonRec).Left = Label1(LonRec).Left + Label1(LonRec).Width
                Text1(LonRec).Width = ScrRate2 * 4000
                Text1(LonRec).Height = Label1(LonRec).Height
                Text1(LonRec).MaxLength = 30
            Next LonRec
            Label1(11).Text = "第 4 行"
            Label1(12).Text = "第 5 行"
            '第三筆
            Label1(128).Top = Label1(12).Top + Label1(12).Height
            Label1(128).Left = ScrRate2 * 1500
            Label1(128).Width = ScrRate2 * 2500
            Label1(128).Height = ScrRate * 300
            Label1(128).ForeColor = Drawing.Color.Blue

            For LonRec = 13 To 17
                Label1(LonRec).Visible = True
                Label1(LonRec).Top = Label1(128).Top + Label1(128).Height + ScrRate * (LonRec - 13) * 300
                Label1(LonRec).Left = ScrRate2 * 0
                Label1(LonRec).Width = ScrRate2 * 800
                Label1(LonRec).Height = ScrRate * 300
                Label1(LonRec).TextAlign = Drawing.ContentAlignment.TopLeft
                Text1(LonRec).Visible = True
                Text1(LonRec).Top = Label1(LonRec).Top
                Text1(LonRec).Left = Label1(LonRec).Left + Label1(LonRec).Width
                Text1(LonRec).Width = ScrRate2 * 4000
                Text1(LonRec).Height = Label1(LonRec).Height
                Text1(LonRec).MaxLength = 30
            Next LonRec

            Label1(13).Text = "第 6 行"
            Label1(14).Text = "第 7 行"
            Label1(15).Text = "第 8 行"
            Label1(16).Text = "第 9 行"
            Label1(17).Text = "第10 行"
            '第四筆
            Label1(127).Top = Label1(0).Top
            Label1(127).Left = ScrRate2 * 6300
            Label1(127).Width = ScrRate2 * 2500
            Label1(127).Height = ScrRate * 300
            Label1(127).ForeColor = Drawing.Color.Blue

            For LonRec = 18 To 24
                Label1(LonRec).Visible = True
                Label1(LonRec).Top = Label1(127).Top + Label1(127).Height + ScrRate * (LonRec - 18) * 300
                Label1(LonRec).Left = ScrRate2 * 4800
                Label1(LonRec).Width = ScrRate2 * 800
                Label1(LonRec).Height = ScrRate * 300
                Label1(LonRec).TextAlign = Drawing.ContentAlignment.TopLeft
                Text1(LonRec).Visible = True
                Text1(LonRec).Top = Label1(LonRec).Top
                Text1(LonRec).Left = Label1(LonRec).Left + Label1(LonRec).Width
                Text1(LonRec).Width = ScrRate2 * 4000
                Text1(LonRec).Height = Label1(LonRec).Height
                Text1(LonRec).MaxLength = 30
            Next LonRec

            Label1(18).Text = "第11 行"
            Label1(19).Text = "第12 行"
            Label1(20).Text = "第13 行"
            Label1(21).Text = "第14 行"
            Label1(22).Text = "第15 行"
            Label1(23).Text = "第16 行"
            Label1(24).Text = "第17 行"
            '第五筆
            Label1(126).Top = Label1(24).Top + Label1(24).Height
            Label1(126).Left = ScrRate2 * 6300
            Label1(126).Width = ScrRate2 * 2500
            Label1(126).Height = ScrRate * 300
            Label1(126).ForeColor = Drawing.Color.Blue

            For LonRec = 25 To 29
                Label1(LonRec).Visible = True
                Label1(LonRec).Top = Label1(126).Top + Label1(126).Height + ScrRate * (LonRec - 25) * 300
                Label1(LonRec).Left = ScrRate2 * 4800
                Label1(LonRec).Width = ScrRate2 * 800
                Label1(LonRec).Height = ScrRate * 300
                Label1(LonRec).TextAlign = Drawing.ContentAlignment.TopLeft
                Text1(LonRec).Visible = True
                Text1(LonRec).Top = Label1(LonRec).Top
                Text1(LonRec).Left = Label1(LonRec).Left + Label1(LonRec).Width
                Text1(LonRec).Width = ScrRate2 * 4000
                Text1(LonRec).Height = Label1(LonRec).Height
                Text1(LonRec).MaxLength = 30
            Next LonRec

            Label1(25).Text = "第18 行"
            Label1(26).Text = "第19 行"
            Label1(27).Text = "第20 行"
            Label1(28).Text = "第21 行"
            Label1(29).Text = "第22 行"
            '第六筆
            Label1(30).Visible = True
            Label1(30).Top = Label1(29).Top + Label1(29).Height
            Label1(30).Left = ScrRate2 * 4800
            Label1(30).Height = ScrRate * 300
            Label1(30).Width = ScrRate2 * 3000
            Label1(30).Text = "此項一定要補滿一箱的一箱數量:"

            Text1(30).Visible = True
            Text1(30).Top = Label1(30).Top
            Text1(30).Left = ScrRate2 * 7800
            Text1(30).Height = ScrRate * 300
            Text1(30).Width = ScrRate2 * 1300

            Text1(30).MaxLength = 6

            '第七筆
            Label1(31).Visible = True
            Label1(31).Top = Label1(30).Top + Label1(30).Height
            Label1(31).Left = ScrRate2 * 4800
            Label1(31).Height = ScrRate * 300
            Label1(31).Width = ScrRate2 * 1000
            Label1(31).Text = "進口國家:"

            Text1(31).Visible = True
            ' This top equals Label1(31).Top because Label1(30) is exactly ScrRate*300 high; rows
            ' 32 to 34 use the same rule.
            Text1(31).Top = Label1(30).Top + ScrRate * 300
            Text1(31).Left = ScrRate2 * 5800
            Text1(31).Height = ScrRate * 300
            Text1(31).Width = ScrRate2 * 2500

            Text1(31).MaxLength = 20

            '第八筆
            Label1(32).Visible = True
            Label1(32).Top = Label1(31).Top + Label1(31).Height
            Label1(32).Left = ScrRate2 * 4800
            Label1(32).Height = ScrRate * 300
            Label1(32).Width = ScrRate2 * 1000
            Label1(32).Text = "製程編號"

            Text1(32).Visible = True
            Text1(32).Top = Label1(31).Top + ScrRate * 300
            Text1(32).Left = ScrRate2 * 5800
            Text1(32).Height = ScrRate * 300
            Text1(32).Width = ScrRate2 * 2000

            Text1(32).MaxLength = 22

            '第九筆
            Label1(33).Visible = True
            Label1(33).Top = Label1(32).Top + Label1(32).Height
            Label1(33).Left = ScrRate2 * 4800
            Label1(33).Height = ScrRate * 300
            Label1(33).Width = ScrRate2 * 1000
            Label1(33).Text = "一階輸 1"

            Text1(33).Visible = True
            Text1(33).Top = Label1(32).Top + ScrRate * 300
            Text1(33).Left = ScrRate2 * 5800
            Text1(33).Height = ScrRate * 300
            Text1(33).Width = ScrRate2 * 300

            ' This box takes a single character.
            Text1(33).MaxLength = 1

            '第10筆
            Label1(34).Visible = True
            Label1(34).Top = Label1(33).Top + Label1(33).Height
            Label1(34).Left = ScrRate2 * 4800
            Label1(34).Height = ScrRate * 300
            Label1(34).Width = ScrRate2 * 1000
            Label1(34).Text = "下階製程"

            Text1(34).Visible = True
            Text1(34).Top = Label1(33).Top + ScrRate * 300
            Text1(34).Left = ScrRate2 * 5800
            Text1(34).Height = ScrRate * 300
            Text1(34).Width = ScrRate2 * 2000

            Text1(34).MaxLength = 22

            ' Typing starts at the number box once page 1 is laid out.
            Text1(0).Focus()
        End If

        ' Pages 2 and 3 skip the page-1 layout and call MatListAdd2 after the record data above
        ' has been loaded or defaulted.
        If ScreenTurns = "2" Or ScreenTurns = "3" Then
            Call MatListAdd2()
        End If
    End Sub
End Class
