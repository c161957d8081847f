' Looks up the material number typed in TxtNbr(1) in the Rs4 recordset and prepares the entry form
' for either a new record or an existing one. On a miss, NewItem becomes "Y" and defaults are
' seeded only when Para3 is "AD"; any other Para3 shows a large CmdReturn(0) button instead. On a
' hit, NewItem becomes "N", null columns of the current row are replaced and saved, and the row is
' copied into Text1(0) to Text1(60), with MON, MFA and TwOrCn derived from it. Screen turn "1"
' then lays out the first page from ScrRate (vertical) and ScrRate2 (horizontal), while turns "2"
' and "3" continue in MatListAdd2.
Imports System.Drawing.Color
Imports ADODB
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form


    Public Sub MatListAdd1()
        ' ControlHide runs before anything is positioned, so the Visible settings below are
        ' applied after it.
        ControlHide()
        ' Requery first so the seek sees rows saved since the recordset was opened; the index must
        ' be set before Seek, which matches against it, and EOF afterwards means no row has this
        ' trimmed number.
        Rs4.Requery()
        Rs4.Index = "MATNBR"
        Rs4.Seek(Trim(TxtNbr(1).Text))
        If Rs4.EOF Then
            NewItem = "Y"
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            ' Horizontal sizes scale by ScrRate2 and vertical ones by ScrRate throughout; e.g.
            ' ScrRate2 = 0.1 gives Left 100 and Width 960.
            LblExp(0).Left = ScrRate2 * 1000
            LblExp(0).Width = ScrRate2 * 9600
            LblExp(0).Height = ScrRate * 300
            If Para3 = "AD" Then
                ' Turns 1 and 2 tell the user PAGEDOWN moves to the next page, while turn 3 says
                ' PAGEDOWN saves.
                If ScreenTurns = "1" Or ScreenTurns = "2" Then
                    LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵到下一頁 !!"
                End If
                If ScreenTurns = "3" Then
                    LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                End If
                ' Boxes are cleared only on the first page, so values entered earlier are still in
                ' Text1/Text4 when turns 2 and 3 reach MatListAdd2.
                If ScreenTurns = "1" Then
                    For X = 0 To 140
                        Text1(X).Text = ""
                        Text4(X).Text = ""
                    Next X
                End If
                ' ALEX takes both numbers from MfaBom.MATN and MON; other cases put the typed
                ' number into both boxes.
                If CaseType = "ALEX" Then
                    Text1(0).Text = MfaBom.MATN
                    Text1(1).Text = MON
                Else
                    Text1(0).Text = Trim(TxtNbr(1).Text)
                    Text1(1).Text = Trim(TxtNbr(1).Text)
                End If
                Text1(7).Text = "NT$"
                ' Resetting MFA and TwOrCn means a new record gets the non-"A000", TwOrCn ""
                ' caption on CmdReturn(3) in the page-1 layout below.
                MFA = ""
                TwOrCn = ""
                ' A non-blank TxtGmakeNo pre-fills the process number and sets fields 31, 3 and 4
                ' to "1", "C" and "MAKE"; a blank one empties all four.
                If Trim(TxtGmakeNo.Text) <> "" Then
                    Text1(30).Text = Trim(TxtGmakeNo.Text)
                    Text1(31).Text = "1"
                    Text1(3).Text = "C"
                    Text1(4).Text = "MAKE"
                Else
                    Text1(30).Text = ""
                    Text1(31).Text = ""
                    Text1(3).Text = ""
                    Text1(4).Text = ""
                End If
            Else
                ' A lookup miss outside "AD" mode is treated as a database problem; the layout for
                ' ScreenTurns below still runs afterwards.
                CmdReturn(0).Visible = True
                CmdReturn(0).Top = ScrRate * 1000
                CmdReturn(0).Left = ScrRate2 * 1800
                CmdReturn(0).Height = ScrRate * 600
                CmdReturn(0).Width = ScrRate2 * 8000
                CmdReturn(0).Text = "此資料庫有問題了 !  請點此處離開 !!  請找專業人員維護資料庫 !!!"
            End If
        Else
            NewItem = "N"
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = ScrRate2 * 1000
            LblExp(0).Width = ScrRate2 * 9600
            LblExp(0).Height = ScrRate * 300
            ' The existing-record branch tests Para2, not Para3 as the new-record branch does.
            If Para2 = "AD" Then
                If ScreenTurns = "1" Or ScreenTurns = "2" Then
                    LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵到下一頁 !!"
                End If
                If ScreenTurns = "3" Then
                    LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
                End If
            End If
            ' AM, DL and CK also run ControlHide2; AM replaces the prompt with its own wording.
            If Para2 = "AM" Or Para2 = "DL" Or Para2 = "CK" Then
                ControlHide2()
                If Para2 = "AM" Then
                    If ScreenTurns = "1" Or ScreenTurns = "2" Then
                        LblExp(0).Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵到下一頁 !!"
                    End If
                    If ScreenTurns = "3" Then
                        LblExp(0).Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
                    End If
                End If
            End If
            ' This runs after the AM block, so in DL mode the delete confirmation (PAGEDOWN
            ' deletes, F4 cancels) is the prompt that remains.
            If Para2 = "DL" Then
                LblExp(0).Text = "你確定要刪除這筆資料, 請按 PAGEDOWN 鍵. 不要刪請按 F4 鍵 !"
            End If
            If ScreenTurns = "1" Then
                For dm = 0 To 140
                    Text1(dm).Text = ""
                    Text4(dm).Text = ""
                Next dm
            End If
            ' Replaces every DBNull in the current row: adVarWChar columns get "" and every other
            ' type gets 0, so the Trim and assignments below never see a null.
            For dn = 0 To Rs4.Fields.Count - 1
                If IsDBNull(Rs4.Fields(dn).Value) Then
                    If Rs4.Fields(dn).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs4.Fields(dn).Value = ""
                    Else
                        Rs4.Fields(dn).Value = 0
                    End If
                End If
            Next dn

            ' An all-space SFCTY is stored as an empty string before the row is written.
            If Trim(Rs4.Fields("SFCTY").Value) = "" Then Rs4.Fields("SFCTY").Value = ""
            ' Update writes the null replacements back, so merely opening an existing record can
            ' change the stored row.
            Rs4.Update()

            ' TwOrCn is "2" only when SFCTY is not "A000" and MAMK is "2"; e.g. SFCTY "B100" with
            ' MAMK "2" gives "2", while SFCTY "A000" gives "" whatever MAMK holds.
            If Trim(Rs4.Fields("SFCTY").Value) <> "A000" Then
                If Trim(Rs4.Fields("MAMK").Value) = "2" Then
                    TwOrCn = "2"
                Else
                    TwOrCn = ""
                End If
            Else
                TwOrCn = ""
            End If

            Text1(0).Text = Trim(Rs4.Fields("MATNBR").Value)
            Text1(1).Text = Trim(Rs4.Fields("OURNBR").Value)
            ' MON and MFA keep OURNBR and SFCTY outside the text boxes, so they survive Text1(1)
            ' being cleared in the page-1 layout.
            MON = Trim(Rs4.Fields("OURNBR").Value)
            Text1(2).Text = Trim(Rs4.Fields("PUNIT").Value)
            Text1(3).Text = Trim(Rs4.Fields("PH").Value)
            Text1(4).Text = Trim(Rs4.Fields("SFCTY").Value)
            MFA = Trim(Rs4.Fields("SFCTY").Value)
            ' Under ALEX the SCST value is shown only when RightGrade is "1", otherwise "0" is
            ' displayed; other case types always show it.
            If CaseType = "ALEX" Then
                If RightGrade = "1" Then
                    Text1(5).Text = Rs4.Fields("SCST").Value
                Else
                    Text1(5).Text = "0"
                End If
            Else
                Text1(5).Text = Rs4.Fields("SCST").Value
            End If
            Text1(6).Text = Trim(Rs4.Fields("SFN").Value)
            ' A blank stored currency falls back to the same "NT$" default used for new records.
            If Trim(Rs4.Fields("SCSTDLR").Value) = "" Then
                Text1(7).Text = "NT$"
            Else
                Text1(7).Text = Rs4.Fields("SCSTDLR").Value
            End If
            ' The 22 name lines MATNME01 to MATNME22 map in order to boxes 8 to 29.
            Text1(8).Text = Trim(Rs4.Fields("MATNME01").Value)
            Text1(9).Text = Trim(Rs4.Fields("MATNME02").Value)
            Text1(10).Text = Trim(Rs4.Fields("MATNME03").Value)
            Text1(11).Text = Trim(Rs4.Fields("MATNME04").Value)
            Text1(12).Text = Trim(Rs4.Fields("MATNME05").Value)
            Text1(13).Text = Trim(Rs4.Fields("MATNME06").Value)
            Text1(14).Text = Trim(Rs4.Fields("MATNME07").Value)
            Text1(15).Text = Trim(Rs4.Fields("MATNME08").Value)
            Text1(16).Text = Trim(Rs4.Fields("MATNME09").Value)
            Text1(17).Text = Trim(Rs4.Fields("MATNME10").Value)
            Text1(18).Text = Trim(Rs4.Fields("MATNME11").Value)
            Text1(19).Text = Trim(Rs4.Fields("MATNME12").Value)
            Text1(20).Text = Trim(Rs4.Fields("MATNME13").Value)
            Text1(21).Text = Trim(Rs4.Fields("MATNME14").Value)
            Text1(22).Text = Trim(Rs4.Fields("MATNME15").Value)
            Text1(23).Text = Trim(Rs4.Fields("MATNME16").Value)
            Text1(24).Text = Trim(Rs4.Fields("MATNME17").Value)
            Text1(25).Text = Trim(Rs4.Fields("MATNME18").Value)
            Text1(26).Text = Trim(Rs4.Fields("MATNME19").Value)
            Text1(27).Text = Trim(Rs4.Fields("MATNME20").Value)
            Text1(28).Text = Trim(Rs4.Fields("MATNME21").Value)
            Text1(29).Text = Trim(Rs4.Fields("MATNME22").Value)
            ' A process number typed in TxtGmakeNo takes precedence over the stored GMAKENBR.
            If Trim(TxtGmakeNo.Text) <> "" Then
                Text1(30).Text = Trim(TxtGmakeNo.Text)
            Else
                Text1(30).Text = Trim(Rs4.Fields("GMAKENBR").Value)
            End If
            Text1(31).Text = Trim(Rs4.Fields("MSTEP1").Value)
            ' Boxes 32 to 40 start empty for an existing record instead of being loaded from the
            ' row.
            Text1(32).Text = ""
            Text1(33).Text = ""
            Text1(34).Text = ""
            Text1(35).Text = ""
            Text1(36).Text = ""
            Text1(37).Text = ""
            Text1(38).Text = ""
            Text1(39).Text = ""
            Text1(40).Text = ""
            ' Boxes 41 to 60 come in five groups of four (FCTYn, INSPn, COSTn, then the F?NBR
            ' column); e.g. group 2 fills boxes 45 to 48, and the COST values are assigned without
            ' Trim.
            Text1(41).Text = Trim(Rs4.Fields("FCTY1").Value)
            Text1(42).Text = Trim(Rs4.Fields("INSP1").Value)
            Text1(43).Text = Rs4.Fields("COST1").Value
            Text1(44).Text = Trim(Rs4.Fields("FANBR").Value)
            Text1(45).Text = Trim(Rs4.Fields("FCTY2").Value)
            Text1(46).Text = Trim(Rs4.Fields("INSP2").Value)
            Text1(47).Text = Rs4.Fields("COST2").Value
            Text1(48).Text = Trim(Rs4.Fields("FBNBR").Value)
            Text1(49).Text = Trim(Rs4.Fields("FCTY3").Value)
            Text1(50).Text = Trim(Rs4.Fields("INSP3").Value)
            Text1(51).Text = Rs4.Fields("COST3").Value
            Text1(52).Text = Trim(Rs4.Fields("FCNBR").Value)
            Text1(53).Text = Trim(Rs4.Fields("FCTY4").Value)
            Text1(54).Text = Trim(Rs4.Fields("INSP4").Value)
            Text1(55).Text = Rs4.Fields("COST4").Value
            Text1(56).Text = Trim(Rs4.Fields("FDNBR").Value)
            Text1(57).Text = Trim(Rs4.Fields("FCTY5").Value)
            Text1(58).Text = Trim(Rs4.Fields("INSP5").Value)
            Text1(59).Text = Rs4.Fields("COST5").Value
            Text1(60).Text = Trim(Rs4.Fields("FENBR").Value)
        End If
        If ScreenTurns = "1" Then
            ' Rows 0 to 7 stack 300 units apart from a top of 300; e.g. dz = 3 gives Top = ScrRate
            ' * 1200, with each text box placed directly right of its label.
            For dz = 0 To 7
                Label1(dz).Visible = True
                Label1(dz).Top = ScrRate * 300 + (ScrRate * dz * 300)
                Label1(dz).Left = ScrRate2 * (0)
                Label1(dz).Width = ScrRate2 * 1500
                Label1(dz).Height = ScrRate * 300
                Label1(dz).TextAlign = ContentAlignment.MiddleLeft
                Text1(dz).Visible = True
                Text1(dz).Top = Label1(dz).Top
                Text1(dz).Left = Label1(dz).Left + Label1(dz).Width
                Text1(dz).Width = ScrRate2 * 3000
                Text1(dz).Height = Label1(dz).Height
            Next dz
            ' Set after the loop so it overrides the 3000 width given to every row, narrowing only
            ' the currency box.
            Text1(7).Width = ScrRate2 * 600
            Label1(0).Text = "分件編號"
            ' The caption for field 1 depends on CaseType, RightGrade and FelProOpen; in the last
            ' case the box is narrowed and emptied, so OURNBR is then kept only in MON.
            If CaseType = "ALEX" Then
                If RightGrade = "1" Then
                    Label1(1).Text = "原廠分件編號"
                Else
                    If FelProOpen = "Y" Then
                        Label1(1).Text = "FELPRO編號"
                    Else
                        Label1(1).Text = "保留用途"
                        Text1(1).Width = ScrRate2 * 300
                        Text1(1).Text = ""
                    End If
                End If
            Else
                Label1(1).Text = "FELPRO編號"
            End If
            Label1(2).Text = "單位 PC/SET..."
            Label1(3).Text = "1 自製 2 外購"
            Label1(4).Text = "MRP工廠代碼"
            Label1(5).Text = "該廠報價"
            Label1(6).Text = "該廠產品編號"
            Label1(7).Text = "採購幣別"
            ' Input limits per box: 22 for the two numbers, 5 for unit, 2 for type, 8 for factory
            ' code, 10 for price, 22 for product number and 3 for currency.
            Text1(0).MaxLength = 22
            Text1(1).MaxLength = 22
            Text1(2).MaxLength = 5
            Text1(3).MaxLength = 2
            Text1(4).MaxLength = 8
            Text1(5).MaxLength = 10
            Text1(6).MaxLength = 22
            Text1(7).MaxLength = 3

            ' For ALEX with RightGrade "1", Text1(4) shrinks to 1000 so CmdReturn(3) fits to its
            ' right, and the caption follows MFA and TwOrCn set earlier; "A000" gets a fixed
            ' caption instead.
            If CaseType = "ALEX" Then
                If RightGrade = "1" Then
                    Text1(4).Width = ScrRate2 * 1000
                    CmdReturn(3).Visible = True
                    CmdReturn(3).Top = Text1(4).Top
                    CmdReturn(3).Left = Text1(4).Left + Text1(4).Width
                    CmdReturn(3).Height = Text1(4).Height
                    CmdReturn(3).Width = ScrRate2 * 2000
                    If Trim(MFA) <> "A000" Then
                        If TwOrCn = "" Then
                            CmdReturn(3).Text = "點此改成台灣廠"
                        Else
                            CmdReturn(3).Text = "點此改成大陸廠"
                        End If
                    Else
                        CmdReturn(3).Text = "本廠自製, 不用管 !"
                    End If
                End If
            End If

            ' Label1(130) heads the name lines and sits directly under row 7.
            Label1(130).Visible = True
            Label1(130).Top = Label1(7).Top + Label1(7).Height
            Label1(130).Left = ScrRate2 * 500
            Label1(130).Width = ScrRate2 * 2500
            Label1(130).Height = ScrRate * 300
            Label1(130).ForeColor = Blue
            Label1(130).Text = "分件品名材質形狀...共 22 行"
            For eh = 8 To 19
                Label1(eh).Visible = True
                Label1(eh).Top = Label1(130).Top + Label1(130).Height + (ScrRate * (eh - 8) * 300)
                Label1(eh).Left = ScrRate2 * 0
                Label1(eh).Width = ScrRate2 * 800
                Label1(eh).Height = ScrRate * 300
                Label1(eh).TextAlign = ContentAlignment.MiddleRight
                Text1(eh).Visible = True
                Text1(eh).Top = Label1(eh).Top
                Text1(eh).Left = Label1(eh).Left + Label1(eh).Width
                Text1(eh).Width = ScrRate2 * 4000
                Text1(eh).Height = Label1(eh).Height
                Text1(eh).MaxLength = 30
            Next eh
            Label1(8).Text = "第 1 行"
            Label1(9).Text = "第 2 行"
            Label1(10).Text = "第 3 行"
            Label1(11).Text = "第 4 行"
            Label1(12).Text = "第 5 行"
            Label1(13).Text = "第 6 行"
            Label1(14).Text = "第 7 行"
            Label1(15).Text = "第 8 行"
            Label1(16).Text = "第 9 行"
            Label1(17).Text = "第10 行"
            Label1(18).Text = "第11 行"
            Label1(19).Text = "第12 行"
            ' Label1(127) shares row 0's Top and serves as the anchor for the right-hand column of
            ' name lines.
            Label1(127).Top = Label1(0).Top
            Label1(127).Left = ScrRate2 * 6300
            Label1(127).Width = ScrRate2 * 2500
            Label1(127).Height = ScrRate * 300
            Label1(127).ForeColor = Blue

            For ei = 20 To 29
                Label1(ei).Visible = True
                Label1(ei).Top = Label1(127).Top + (ScrRate * (ei - 20) * 300)
                Label1(ei).Left = ScrRate2 * 4800
                Label1(ei).Width = ScrRate2 * 800
                Label1(ei).Height = ScrRate * 300
                Label1(ei).TextAlign = ContentAlignment.MiddleRight
                Text1(ei).Visible = True
                Text1(ei).Top = Label1(ei).Top
                Text1(ei).Left = Label1(ei).Left + Label1(ei).Width
                Text1(ei).Width = ScrRate2 * 4000
                Text1(ei).Height = Label1(ei).Height
                Text1(ei).MaxLength = 30
            Next ei
            Label1(20).Text = "第13 行"
            Label1(21).Text = "第14 行"
            Label1(22).Text = "第15 行"
            Label1(23).Text = "第16 行"
            Label1(24).Text = "第17 行"
            Label1(25).Text = "第18 行"
            Label1(26).Text = "第19 行"
            Label1(27).Text = "第20 行"
            Label1(28).Text = "第21 行"
            Label1(29).Text = "第22 行"

            Label1(30).Visible = True
            Label1(30).Top = Label1(29).Top + Label1(29).Height
            Label1(30).Left = ScrRate2 * 4800
            Label1(30).Height = ScrRate * 300
            Label1(30).Width = ScrRate2 * 1500
            Label1(30).Text = "製程總編號"
            Text1(30).Visible = True
            Text1(30).Top = Label1(30).Top
            Text1(30).Left = ScrRate2 * 6300
            Text1(30).Height = ScrRate * 300
            Text1(30).Width = ScrRate2 * 2500
            Text1(30).MaxLength = 22

            Label1(31).Visible = True
            Label1(31).Top = Label1(30).Top + Label1(30).Height
            Label1(31).Left = ScrRate2 * 4800
            Label1(31).Height = ScrRate * 300
            Label1(31).Width = ScrRate2 * 1500
            Label1(31).Text = "是否一階"
            Text1(31).Visible = True
            Text1(31).Top = Label1(31).Top
            Text1(31).Left = ScrRate2 * 6300
            Text1(31).Height = ScrRate * 300
            Text1(31).Width = ScrRate2 * 300
            Text1(31).MaxLength = 1

            ' Boxes 32 to 40 and labels 32 to 37 are given positions and captions here, but their
            ' Visible property is not set in this method.
            Text1(32).Top = Label1(30).Top + (ScrRate * 300)
            Text1(32).Left = ScrRate2 * 8300
            Text1(32).Height = ScrRate * 300
            Text1(32).Width = ScrRate2 * 1300

            Label1(32).Top = Label1(31).Top + Label1(31).Height
            Label1(32).Left = ScrRate2 * 4800
            Label1(32).Height = ScrRate * 300
            Label1(32).Width = ScrRate2 * 4800
            Label1(32).Text = " 取料尺寸"

            Text1(33).Top = Label1(31).Top + (ScrRate * 300)
            Text1(33).Left = ScrRate2 * 5700
            Text1(33).Height = ScrRate * 300
            Text1(33).Width = ScrRate2 * 1300
            Text1(34).Top = Label1(31).Top + (ScrRate * 300)
            Text1(34).Left = ScrRate2 * 7000
            Text1(34).Height = ScrRate * 300
            Text1(34).Width = ScrRate2 * 1300
            Text1(35).Top = Label1(31).Top + (ScrRate * 300)
            Text1(35).Left = ScrRate2 * 8300
            Text1(35).Height = ScrRate * 300
            Text1(35).Width = ScrRate2 * 1300

            Label1(33).Top = Label1(32).Top + Label1(32).Height
            Label1(33).Left = ScrRate2 * 4800
            Label1(33).Height = ScrRate * 300
            Label1(33).Width = ScrRate2 * 1200
            Label1(33).Text = "  1單位淨重 g"
            Text1(36).Top = Label1(33).Top
            Text1(36).Left = Label1(33).Left + Label1(33).Width
            Text1(36).Height = ScrRate * 300
            Text1(36).Width = ScrRate2 * 1400

            Label1(34).Top = Label1(33).Top
            ' The offset uses Text1(35).Width (1300); e.g. 4800 + 1200 + 1300 puts the label at
            ' 7300 scaled units, and Text1(37) follows at 8100.
            Label1(34).Left = Label1(33).Left + Label1(33).Width + Text1(35).Width
            Label1(34).Height = ScrRate * 300
            Label1(34).Width = ScrRate2 * 800
            Label1(34).Text = "  毛重 g"
            Text1(37).Top = Label1(33).Top
            Text1(37).Left = Label1(33).Left + Label1(33).Width + Text1(35).Width + Label1(34).Width
            Text1(37).Height = ScrRate * 300
            Text1(37).Width = ScrRate2 * 1400

            Label1(35).Top = Label1(33).Top + ScrRate * 300
            Label1(35).Left = ScrRate2 * 4800
            Label1(35).Height = ScrRate * 300
            Label1(35).Width = ScrRate2 * 4000
            Label1(35).Text = "成本計算依 1 面積 2 重量 3 都要 4 單個"
            Text1(38).Top = Label1(35).Top
            Text1(38).Left = Label1(35).Left + Label1(35).Width
            Text1(38).Height = ScrRate * 300
            Text1(38).Width = ScrRate2 * 300

            Label1(36).Top = Label1(35).Top + (ScrRate * 300)
            Label1(36).Left = ScrRate2 * 4800
            Label1(36).Height = ScrRate * 300
            Label1(36).Width = ScrRate2 * 1000
            Label1(36).Text = "1分3編號"
            Text1(39).Top = Label1(36).Top
            Text1(39).Left = Label1(36).Left + Label1(36).Width
            Text1(39).Height = ScrRate * 300
            Text1(39).Width = ScrRate2 * 2000

            Label1(37).Top = Label1(36).Top + ScrRate * 300
            Label1(37).Left = ScrRate2 * 4800
            Label1(37).Height = ScrRate * 300
            Label1(37).Width = ScrRate2 * 1000
            Label1(37).Text = "永不買料 * "
            Text1(40).Top = Label1(37).Top
            Text1(40).Left = Label1(37).Left + Label1(37).Width
            Text1(40).Height = ScrRate * 300
            Text1(40).Width = ScrRate2 * 200

            ' For MEGA, when Rs6 has rows, a list below field 31 shows each MATDES in ITMREC index
            ' order, from MoveFirst until EOF.
            If CaseType = "MEGA" Then
                If Rs6.RecordCount > 0 Then
                    List1.Visible = True
                    List1.Top = Label1(31).Top + (ScrRate * 600)
                    List1.Left = ScrRate2 * 5000
                    List1.Height = ScrRate * 2000
                    List1.Width = ScrRate2 * 4500
                    LabelItem.Visible = True
                    LabelItem.Top = Label1(31).Top + (ScrRate * 300)
                    LabelItem.Left = ScrRate2 * 5000
                    LabelItem.Height = ScrRate * 295
                    LabelItem.Width = ScrRate2 * 4500
                    LabelItem.BackColor = Gray
                    LabelItem.Text = "可將點選ITEM放到品名 1 行[物料詞庫]"
                    Rs6.Requery()
                    Rs6.Index = "ITMREC"
                    Rs6.MoveFirst()
                    While Rs6.EOF = False
                        ITMSTRG = Rs6.Fields("ITMREC").Value
                        ITMSTRG2 = Rs6.Fields("MATDES").Value
                        List1.Font = New Font("細明體", FontRate * 9)
                        List1.Items.Add(ITMSTRG2)
                        Rs6.MoveNext()
                    End While
                End If
            End If
            ' Focus goes to the material number box once page 1 is laid out.
            Text1(0).Focus()
        End If


        ' Turns 2 and 3 are handed to MatListAdd2 only after the record is loaded, so it sees the
        ' Text1 values and the NewItem, MON, MFA and TwOrCn values set above.
        If ScreenTurns = "2" Or ScreenTurns = "3" Then
            MatListAdd2()
        End If

    End Sub

End Class
