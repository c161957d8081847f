' Builds the part maintenance screen for the number typed in TxtNbr(1), picking one of four
' layouts from two tests: whether CaseType equals "MEGA" and whether a seek on the OURNBR index of
' Rs1 finds a row. Apart from its loop counter, it works only on state declared outside the
' method: the Rs1 recordset, the Text1 and Label1 control arrays, LblExp(0), CmdOdQtSt(0), the
' AddTrn flag and the ScrRate and ScrRate2 scale factors. The calls run in a fixed order:
' ControlHide, then Requery, Index and Seek, then the EOF test. A found row is read from Rs1's
' current position after its null fields have been written back.
Partial Public Class FrmA000Stm
    Inherits Form

    ''' <summary>
    ''' Sets up the part screen for the number in the search boxes. It looks the part up by OURNBR,
    ''' then either prepares a blank entry or loads the stored record for editing. CaseType "MEGA"
    ''' gets a layout with five price and cost grades and six production descriptions. Any other
    ''' value gets ten description lines and a single price and cost.
    ''' </summary>
    Public Sub A000ItemAdd()
        ' One counter serves every layout loop and the walk over Rs1.Fields. Each loop sets its
        ' own bounds, so no value carries over from one loop to the next.
        Dim i As Integer

        ' All controls are hidden first, and each branch then shows only the ones in its own
        ' layout, so nothing from a previous layout stays on screen.
        ControlHide()

        ' Any other CaseType, including an empty one, takes the Else branch further down. Inside
        ' this branch a box index always stands for the same column of the MEGA field order that
        ' the edit path loads.
        If CaseType = "MEGA" Then
            ' The word-library button appears only for MEGA, placed at 8500. That is why the
            ' message label in this branch is 8000 wide rather than 8500.
            CmdOdQtSt(0).Visible = True: CmdOdQtSt(0).Top = 0: CmdOdQtSt(0).Left = ScrRate2 * 8500: CmdOdQtSt(0).Height = ScrRate * 300: CmdOdQtSt(0).Width = ScrRate2 * 1100
            CmdOdQtSt(0).Text = "調用詞庫"
            ' Requery runs first so that records saved since Rs1 was opened can be found. Index
            ' must be set before Seek, which searches only through the named index.
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            ' This seek decides the mode. EOF means no record has that OURNBR, and the screen is
            ' set up for a new entry. Otherwise Rs1 stays on the found row, and every field read
            ' below comes from it.
            Rs1.Seek(TxtNbr(1).Text, ADODB.SeekEnum.adSeekFirstEQ)
            ' adSeekFirstEQ stops at the first index entry equal to the key. If the same OURNBR
            ' appears more than once, the first one in index order is the record that gets edited.
            If Rs1.EOF Then
                ' The message covers ScrRate*0 to ScrRate*300 and the field rows start at
                ' ScrRate*400, so a strip ScrRate*100 high stays empty between them. The edit
                ' message below uses the same geometry.
                LblExp(0).Visible = True: LblExp(0).Top = 0: LblExp(0).Left = 0: LblExp(0).Width = ScrRate2 * 8000: LblExp(0).Height = ScrRate * 300
                ' The message only tells the user how to save. In the new-entry case this method
                ' writes nothing to Rs1; it only prepares the boxes.
                LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                ' With AddTrn "1", all 37 boxes are cleared and the two numbers are copied from
                ' the search boxes. Otherwise values already typed are carried into the new
                ' record.
                If AddTrn = "1" Then
                    ' Box 0 takes TxtNbr(0) and box 1 takes TxtNbr(1), the number the seek just
                    ' failed to find, both without Trim. The Else branch below fills these two
                    ' boxes from trimmed TxtNbr(0) instead, and only when they are empty or still
                    ' read "Text1".
                    Text1(0).Text = TxtNbr(0).Text
                    Text1(1).Text = TxtNbr(1).Text
                    ' Clearing comes before the layout code, so each box is already empty when it
                    ' is positioned and shown below.
                    Text1(2).Text = ""
                    Text1(3).Text = ""
                    Text1(4).Text = ""
                    Text1(5).Text = ""
                    Text1(6).Text = ""
                    Text1(7).Text = ""
                    Text1(8).Text = ""
                    Text1(9).Text = ""
                    Text1(10).Text = ""
                    Text1(11).Text = ""
                    Text1(12).Text = ""
                    Text1(13).Text = ""
                    Text1(14).Text = ""
                    Text1(15).Text = ""
                    Text1(16).Text = ""
                    Text1(17).Text = ""
                    Text1(18).Text = ""
                    Text1(19).Text = ""
                    Text1(20).Text = ""
                    Text1(21).Text = ""
                    Text1(22).Text = ""
                    Text1(23).Text = ""
                    Text1(24).Text = ""
                    Text1(25).Text = ""
                    Text1(26).Text = ""
                    Text1(27).Text = ""
                    Text1(28).Text = ""
                    Text1(29).Text = ""
                    Text1(30).Text = ""
                    Text1(31).Text = ""
                    Text1(32).Text = ""
                    Text1(33).Text = ""
                    Text1(34).Text = ""
                    Text1(35).Text = ""
                    Text1(36).Text = ""
                    ' Each row sits 280 below the previous one, starting from a top margin of 400,
                    ' all scaled by ScrRate. With ScrRate 1, row 18 is at 400 + 280*18 = 5440.
                    ' Boxes start at 800 and end at 4700, which leaves the right-hand column free
                    ' from 4800.
                    For i = 0 To 18
                        ' ScrRate scales every Top and Height and ScrRate2 every Left and Width,
                        ' so vertical and horizontal sizes can be scaled separately. The height
                        ' equals the 280 step, so neighbouring rows touch without overlapping.
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Text1(i).Left = ScrRate2 * 800: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                    Next
                    ' MaxLength limits only what the user types. Text loaded into a box by code,
                    ' as in the edit branch, is not cut to this length.
                    Text1(0).MaxLength = 22
                    Text1(1).MaxLength = 22
                    Text1(2).MaxLength = 22
                    Text1(3).MaxLength = 22
                    Text1(4).MaxLength = 22
                    ' Brand, model, engine and year in boxes 5 to 8 allow 15 characters. The
                    ' English name in box 9 and the production name in box 12 allow 30, and the
                    ' two unit boxes 10 and 13 allow 5.
                    Text1(5).MaxLength = 15
                    Text1(6).MaxLength = 15
                    Text1(7).MaxLength = 15
                    Text1(8).MaxLength = 15
                    Text1(9).MaxLength = 30
                    Text1(10).MaxLength = 5
                    Text1(11).MaxLength = 15
                    Text1(12).MaxLength = 30
                    Text1(13).MaxLength = 5
                    Text1(14).MaxLength = 7
                    Text1(15).MaxLength = 5
                    Text1(16).MaxLength = 6
                    Text1(17).MaxLength = 6
                    Text1(18).MaxLength = 6
                    Text1(19).MaxLength = 10
                    Text1(20).MaxLength = 10
                    ' Each Label1(i) captions the Text1(i) in the same row. Following the mapping
                    ' in the edit branch, label 9 sits beside DES1, label 11 beside PROMDL and
                    ' label 12 beside PRODES.
                    Label1(0).Text = "原廠編號"
                    If CaseType = "MEGA" Then Label1(1).Text = "本廠編號" Else Label1(1).Text = "公司編號"
                    Label1(2).Text = "他廠編號"
                    If CaseType = "MEGA" Then Label1(3).Text = "美佳編號" Else Label1(3).Text = "本廠編號"
                    Label1(4).Text = "生產編號"
                    Label1(5).Text = "廠    牌"
                    Label1(6).Text = "車    型"
                    Label1(7).Text = "引    擎"
                    Label1(8).Text = "年    份"
                    Label1(9).Text = "英文品名"
                    Label1(10).Text = "英文單位"
                    Label1(11).Text = "生產車型"
                    Label1(12).Text = "生產品名"
                    Label1(13).Text = "中文單位"
                    Label1(14).Text = "單位材積"
                    Label1(15).Text = "一箱數量"
                    Label1(16).Text = "一箱材積"
                    Label1(17).Text = "一箱淨重"
                    Label1(18).Text = "一箱毛重"
                    ' The grade header sits two rows below row 18, leaving one row blank. Its
                    ' spaced-out text lines up with the five grade columns, each 800 wide.
                    Label1(100).Visible = True: Label1(100).Top = Label1(18).Top + (ScrRate * 280 * 2): Label1(100).Left = ScrRate2 * 0: Label1(100).Width = ScrRate2 * 4800: Label1(100).Height = ScrRate * 280
                    Label1(100).Text = "等級:       A級      B級      C級      D級      E級"
                    ' These two rows hang from the header's Top, so they must be placed after it.
                    ' With ScrRate 1 the header sits at 5440 + 560 = 6000, label 19 at 6280 and
                    ' label 20 at 6560.
                    For i = 19 To 20
                        Label1(i).Visible = True: Label1(i).Top = Label1(100).Top + (ScrRate * 280 * (i - 18)): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                    Next
                    ' Label 19 marks the price row and label 20 the cost row. Each label is only
                    ' 800 wide, so the grade boxes start right after it.
                    Label1(19).Text = "牌價 NT$"
                    Label1(20).Text = "成本 NT$"
                    ' Boxes 19 to 23 are the list prices NOWPRC, BPRC, CPRC, DPRC and EPRC for
                    ' grades A to E, and boxes 24 to 28 are the matching costs. With ScrRate2 1,
                    ' box 19 starts at 0+800 and box 23 at 800+800*4 = 4000, ending at 4800 where
                    ' the right column begins. MaxLength 10 is applied to all ten boxes here.
                    For i = 19 To 23
                        ' Both rows of boxes take their Top and Left from labels 19 and 20, which
                        ' the loop above has already placed. That loop must therefore run first.
                        Text1(i).Visible = True: Text1(i).Top = Label1(19).Top: Text1(i).Left = Label1(19).Left + Label1(19).Width + (ScrRate2 * 800 * (i - 19)): Text1(i).Width = ScrRate2 * 800: Text1(i).Height = ScrRate * 280: Text1(i).MaxLength = 10
                        ' Text1(i + 5) places the cost for a grade directly under its price. With
                        ' ScrRate2 1 and i = 21, price box 21 (CPRC) and cost box 26 (CCST) both
                        ' start at Left 800 + 1600 = 2400.
                        Text1(i + 5).Visible = True: Text1(i + 5).Top = Label1(20).Top: Text1(i + 5).Left = Label1(20).Left + Label1(20).Width + (ScrRate2 * 800 * (i - 19)): Text1(i + 5).Width = ScrRate2 * 800: Text1(i + 5).Height = ScrRate * 280: Text1(i + 5).MaxLength = 10
                    Next
                    ' The right column starts level with row 0. Boxes 29 and 30 take a single
                    ' character: the prompts ask for A for an assembled item or B for first-level
                    ' material, and for * once the BOM is built and the part should join MRP.
                    For i = 29 To 31
                        ' With ScrRate 1, labels 29, 30 and 31 sit at 400, 680 and 960, level with
                        ' rows 0 to 2 on the left. Each 2000-wide label ends at 6800, where its
                        ' box begins.
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 29)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 2000: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 29)): Text1(i).Left = ScrRate2 * 6800: Text1(i).Width = ScrRate2 * 300: Text1(i).Height = ScrRate * 280
                    Next
                    ' Box 31 holds a price of up to ten characters, so it is widened to 800 after
                    ' the loop set it to the 300 flag width.
                    Text1(31).Width = ScrRate2 * 800
                    For i = 32 To 36
                        ' Rows 32 to 36 continue below label 31, whose Top and Height must already
                        ' be set. With ScrRate 1, label 32 is at 960 + 280 = 1240 and label 36 at
                        ' 1240 + 1120 = 2360.
                        Label1(i).Visible = True: Label1(i).Top = Label1(31).Top + Label1(31).Height + (ScrRate * 280 * (i - 32)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                        ' Each box takes its Top and Left from the label placed just before it in
                        ' the same pass. With ScrRate2 1 the box runs from 5600 to 9500.
                        Text1(i).Visible = True: Text1(i).Top = Label1(i).Top: Text1(i).Left = Label1(i).Left + Label1(i).Width: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                    Next
                    ' The three prompts sit beside boxes 29, 30 and 31 and say what to type: A or
                    ' B, an asterisk, or a threshold price.
                    Label1(29).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
                    Label1(30).Text = "BOM 已經建好要加入 MRP,  請輸 * "
                    Label1(31).Text = "接單或報價低於此價, 提出警告 !!!"
                    ' Labels 32 to 36 caption PRODES2 to PRODES6, the extra production names that
                    ' follow PRODES in box 12.
                    Label1(32).Text = "生產品名2"
                    Label1(33).Text = "生產品名3"
                    Label1(34).Text = "生產品名4"
                    Label1(35).Text = "生產品名5"
                    Label1(36).Text = "生產品名6"
                    ' The flag boxes 29 and 30 accept one character. Box 31 allows the same ten
                    ' characters as the grade price boxes, and boxes 32 to 36 allow the 30 that
                    ' box 12 allows.
                    Text1(29).MaxLength = 1
                    Text1(30).MaxLength = 1
                    Text1(31).MaxLength = 10
                    Text1(32).MaxLength = 30
                    Text1(33).MaxLength = 30
                    Text1(34).MaxLength = 30
                    Text1(35).MaxLength = 30
                    Text1(36).MaxLength = 30
                Else
                    ' Here "Text1" counts as empty. A box holding it, or only blanks, is reset,
                    ' and anything else on the screen is kept. Boxes 0 and 1 fall back to the
                    ' number typed in TxtNbr(0) instead of being cleared.
                    If Trim(Text1(0).Text) = "" Or Trim(Text1(0).Text) = "Text1" Then Text1(0).Text = Trim(TxtNbr(0).Text) Else Text1(0).Text = Text1(0).Text
                    If Trim(Text1(1).Text) = "" Or Trim(Text1(1).Text) = "Text1" Then Text1(1).Text = Trim(TxtNbr(0).Text) Else Text1(1).Text = Text1(1).Text
                    ' This block If behaves the same as the one-line tests around it: it resets
                    ' box 2 only when it is blank or reads "Text1".
                    If Trim(Text1(2).Text) = "" Or Trim(Text1(2).Text) = "Text1" Then
                        Text1(2).Text = ""
                    Else
                        Text1(2).Text = Text1(2).Text
                    End If
                    If Trim(Text1(3).Text) = "" Or Trim(Text1(3).Text) = "Text1" Then Text1(3).Text = "" Else Text1(3).Text = Text1(3).Text
                    If Trim(Text1(4).Text) = "" Or Trim(Text1(4).Text) = "Text1" Then Text1(4).Text = "" Else Text1(4).Text = Text1(4).Text
                    ' From box 5 on, the two tests are written in the reverse order. Or evaluates
                    ' both sides and either match resets the box, so the order does not change the
                    ' result.
                    If Trim(Text1(5).Text) = "Text1" Or Trim(Text1(5).Text) = "" Then Text1(5).Text = "" Else Text1(5).Text = Text1(5).Text
                    If Trim(Text1(6).Text) = "Text1" Or Trim(Text1(6).Text) = "" Then Text1(6).Text = "" Else Text1(6).Text = Text1(6).Text
                    If Trim(Text1(7).Text) = "Text1" Or Trim(Text1(7).Text) = "" Then Text1(7).Text = "" Else Text1(7).Text = Text1(7).Text
                    If Trim(Text1(8).Text) = "Text1" Or Trim(Text1(8).Text) = "" Then Text1(8).Text = "" Else Text1(8).Text = Text1(8).Text
                    If Trim(Text1(9).Text) = "Text1" Or Trim(Text1(9).Text) = "" Then Text1(9).Text = "" Else Text1(9).Text = Text1(9).Text
                    If Trim(Text1(10).Text) = "Text1" Or Trim(Text1(10).Text) = "" Then Text1(10).Text = "" Else Text1(10).Text = Text1(10).Text
                    If Trim(Text1(11).Text) = "Text1" Or Trim(Text1(11).Text) = "" Then Text1(11).Text = "" Else Text1(11).Text = Text1(11).Text
                    If Trim(Text1(12).Text) = "Text1" Or Trim(Text1(12).Text) = "" Then Text1(12).Text = "" Else Text1(12).Text = Text1(12).Text
                    If Trim(Text1(13).Text) = "" Or Trim(Text1(13).Text) = "Text1" Then Text1(13).Text = "" Else Text1(13).Text = Text1(13).Text
                    If Trim(Text1(14).Text) = "" Or Trim(Text1(14).Text) = "Text1" Then Text1(14).Text = "" Else Text1(14).Text = Text1(14).Text
                    If Trim(Text1(15).Text) = "Text1" Or Trim(Text1(15).Text) = "" Then Text1(15).Text = "" Else Text1(15).Text = Text1(15).Text
                    If Trim(Text1(16).Text) = "Text1" Or Trim(Text1(16).Text) = "" Then Text1(16).Text = "" Else Text1(16).Text = Text1(16).Text
                    If Trim(Text1(17).Text) = "Text1" Or Trim(Text1(17).Text) = "" Then Text1(17).Text = "" Else Text1(17).Text = Text1(17).Text
                    If Trim(Text1(18).Text) = "Text1" Or Trim(Text1(18).Text) = "" Then Text1(18).Text = "" Else Text1(18).Text = Text1(18).Text
                    If Trim(Text1(19).Text) = "Text1" Or Trim(Text1(19).Text) = "" Then Text1(19).Text = "" Else Text1(19).Text = Text1(19).Text
                    If Trim(Text1(20).Text) = "Text1" Or Trim(Text1(20).Text) = "" Then Text1(20).Text = "" Else Text1(20).Text = Text1(20).Text
                    If Trim(Text1(21).Text) = "Text1" Or Trim(Text1(21).Text) = "" Then Text1(21).Text = "" Else Text1(21).Text = Text1(21).Text
                    If Trim(Text1(22).Text) = "Text1" Or Trim(Text1(22).Text) = "" Then Text1(22).Text = "" Else Text1(22).Text = Text1(22).Text
                    If Trim(Text1(23).Text) = "Text1" Or Trim(Text1(23).Text) = "" Then Text1(23).Text = "" Else Text1(23).Text = Text1(23).Text
                    If Trim(Text1(24).Text) = "Text1" Or Trim(Text1(24).Text) = "" Then Text1(24).Text = "" Else Text1(24).Text = Text1(24).Text
                    If Trim(Text1(25).Text) = "Text1" Or Trim(Text1(25).Text) = "" Then Text1(25).Text = "" Else Text1(25).Text = Text1(25).Text
                    If Trim(Text1(26).Text) = "Text1" Or Trim(Text1(26).Text) = "" Then Text1(26).Text = "" Else Text1(26).Text = Text1(26).Text
                    If Trim(Text1(27).Text) = "Text1" Or Trim(Text1(27).Text) = "" Then Text1(27).Text = "" Else Text1(27).Text = Text1(27).Text
                    If Trim(Text1(28).Text) = "Text1" Or Trim(Text1(28).Text) = "" Then Text1(28).Text = "" Else Text1(28).Text = Text1(28).Text
                    If Trim(Text1(29).Text) = "Text1" Or Trim(Text1(29).Text) = "" Then Text1(29).Text = "" Else Text1(29).Text = Text1(29).Text
                    If Trim(Text1(30).Text) = "Text1" Or Trim(Text1(30).Text) = "" Then Text1(30).Text = "" Else Text1(30).Text = Text1(30).Text
                    If Trim(Text1(31).Text) = "Text1" Or Trim(Text1(31).Text) = "" Then Text1(31).Text = "" Else Text1(31).Text = Text1(31).Text
                    If Trim(Text1(32).Text) = "Text1" Or Trim(Text1(32).Text) = "" Then Text1(32).Text = "" Else Text1(32).Text = Text1(32).Text
                    If Trim(Text1(33).Text) = "Text1" Or Trim(Text1(33).Text) = "" Then Text1(33).Text = "" Else Text1(33).Text = Text1(33).Text
                    If Trim(Text1(34).Text) = "Text1" Or Trim(Text1(34).Text) = "" Then Text1(34).Text = "" Else Text1(34).Text = Text1(34).Text
                    If Trim(Text1(35).Text) = "Text1" Or Trim(Text1(35).Text) = "" Then Text1(35).Text = "" Else Text1(35).Text = Text1(35).Text
                    If Trim(Text1(36).Text) = "Text1" Or Trim(Text1(36).Text) = "" Then Text1(36).Text = "" Else Text1(36).Text = Text1(36).Text
                    ' The positions, lengths and captions from here to the end of this branch
                    ' match those of the AddTrn "1" branch. Each copy is a separate set of
                    ' statements, so a layout change has to be made in every copy.
                    For i = 0 To 18
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Text1(i).Left = ScrRate2 * 800: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                    Next
                    Text1(0).MaxLength = 22
                    Text1(1).MaxLength = 22
                    Text1(2).MaxLength = 22
                    Text1(3).MaxLength = 22
                    Text1(4).MaxLength = 22
                    Text1(5).MaxLength = 15
                    Text1(6).MaxLength = 15
                    Text1(7).MaxLength = 15
                    Text1(8).MaxLength = 15
                    Text1(9).MaxLength = 30
                    Text1(10).MaxLength = 5
                    Text1(11).MaxLength = 15
                    Text1(12).MaxLength = 30
                    Text1(13).MaxLength = 5
                    Text1(14).MaxLength = 7
                    Text1(15).MaxLength = 5
                    Text1(16).MaxLength = 6
                    Text1(17).MaxLength = 6
                    Text1(18).MaxLength = 6
                    Text1(19).MaxLength = 10
                    Text1(20).MaxLength = 10
                    Label1(0).Text = "原廠編號"
                    If CaseType = "MEGA" Then Label1(1).Text = "本廠編號" Else Label1(1).Text = "公司編號"
                    Label1(2).Text = "他廠編號"
                    If CaseType = "MEGA" Then Label1(3).Text = "美佳編號" Else Label1(3).Text = "本廠編號"
                    Label1(4).Text = "生產編號"
                    Label1(5).Text = "廠    牌"
                    Label1(6).Text = "車    型"
                    Label1(7).Text = "引    擎"
                    Label1(8).Text = "年    份"
                    Label1(9).Text = "英文品名"
                    Label1(10).Text = "英文單位"
                    Label1(11).Text = "生產車型"
                    Label1(12).Text = "生產品名"
                    Label1(13).Text = "中文單位"
                    Label1(14).Text = "單位材積"
                    Label1(15).Text = "一箱數量"
                    Label1(16).Text = "一箱材積"
                    Label1(17).Text = "一箱淨重"
                    Label1(18).Text = "一箱毛重"
                    ' As in the first branch, the header, the grade rows and the right-hand column
                    ' hang off the Tops of labels 18, 19 and 31. These statements have to keep
                    ' their order.
                    Label1(100).Visible = True: Label1(100).Top = Label1(18).Top + (ScrRate * 280 * 2): Label1(100).Left = ScrRate2 * 0: Label1(100).Width = ScrRate2 * 4800: Label1(100).Height = ScrRate * 280
                    Label1(100).Text = "等級:       A級      B級      C級      D級      E級"
                    For i = 19 To 20
                        Label1(i).Visible = True: Label1(i).Top = Label1(100).Top + (ScrRate * 280 * (i - 18)): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                    Next
                    Label1(19).Text = "牌價 NT$"
                    Label1(20).Text = "成本 NT$"
                    For i = 19 To 23
                        Text1(i).Visible = True: Text1(i).Top = Label1(19).Top: Text1(i).Left = Label1(19).Left + Label1(19).Width + (ScrRate2 * 800 * (i - 19)): Text1(i).Width = ScrRate2 * 800: Text1(i).Height = ScrRate * 280: Text1(i).MaxLength = 10
                        Text1(i + 5).Visible = True: Text1(i + 5).Top = Label1(20).Top: Text1(i + 5).Left = Label1(20).Left + Label1(20).Width + (ScrRate2 * 800 * (i - 19)): Text1(i + 5).Width = ScrRate2 * 800: Text1(i + 5).Height = ScrRate * 280: Text1(i + 5).MaxLength = 10
                    Next
                    ' The right-hand column sits at the same place as in the AddTrn "1" branch:
                    ' prompts from 4800, flag boxes from 6800, rows level with rows 0 to 2.
                    For i = 29 To 31
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 29)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 2000: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 29)): Text1(i).Left = ScrRate2 * 6800: Text1(i).Width = ScrRate2 * 300: Text1(i).Height = ScrRate * 280
                    Next
                    Text1(31).Width = ScrRate2 * 800
                    For i = 32 To 36
                        Label1(i).Visible = True: Label1(i).Top = Label1(31).Top + Label1(31).Height + (ScrRate * 280 * (i - 32)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = Label1(i).Top: Text1(i).Left = Label1(i).Left + Label1(i).Width: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                    Next
                    Label1(29).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
                    Label1(30).Text = "BOM 已經建好要加入 MRP,  請輸 * "
                    Label1(31).Text = "接單或報價低於此價, 提出警告 !!!"
                    Label1(32).Text = "生產品名2"
                    Label1(33).Text = "生產品名3"
                    Label1(34).Text = "生產品名4"
                    Label1(35).Text = "生產品名5"
                    Label1(36).Text = "生產品名6"
                    Text1(29).MaxLength = 1
                    Text1(30).MaxLength = 1
                    Text1(31).MaxLength = 10
                    Text1(32).MaxLength = 30
                    Text1(33).MaxLength = 30
                    Text1(34).MaxLength = 30
                    Text1(35).MaxLength = 30
                    Text1(36).MaxLength = 30
                End If
                ' Entry always starts at the first box, which the user works through in order
                ' before saving with PAGEDOWN.
                Text1(0).Focus()
            Else
                LblExp(0).Visible = True: LblExp(0).Top = 0: LblExp(0).Left = 0: LblExp(0).Width = ScrRate2 * 8000: LblExp(0).Height = ScrRate * 300
                LblExp(0).Text = "這筆資料已經建檔, 請依序修改, 修改完後按 PAGEDOWN 鍵存檔 !!"
                ' Walks every field of the current row, so a column added to the table is covered
                ' without changing this loop.
                For i = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        ' A null field is overwritten in the database, not only on screen:
                        ' adVarWChar fields become "" and every other type, including other text
                        ' types, becomes 0. Without this, copying the values into Text1 below
                        ' would fail, since VB cannot convert a DBNull to a String.
                        If Rs1.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then Rs1.Fields(i).Value = "" Else Rs1.Fields(i).Value = 0
                        ' Update runs inside the loop, once per null field. Opening an existing
                        ' record for editing therefore already stores these defaults, before the
                        ' user presses PAGEDOWN.
                        Rs1.Update()
                    End If
                Next
                ' Box 0 is always filled from TxtNbr(0), never from the record.
                Text1(0).Text = TxtNbr(0).Text
                ' In the MEGA layout the record's fields map onto boxes 1 to 36 in this order. Box
                ' 1 shows the OURNBR that was just sought.
                Text1(1).Text = Rs1.Fields("OURNBR").Value
                ' Box 2 takes FCTYNBR, box 3 OURNB2 and box 4 PRONBR. Their captions are set
                ' further down, after the values.
                Text1(2).Text = Rs1.Fields("FCTYNBR").Value
                Text1(3).Text = Rs1.Fields("OURNB2").Value
                Text1(4).Text = Rs1.Fields("PRONBR").Value
                ' Boxes 5, 9, 11, 12 and 29 are loaded from the record only while they still show
                ' the default text "Text1". Any other content already on the screen, including an
                ' empty string, is kept instead of the stored value.
                If Trim(Text1(5).Text) = "Text1" Then Text1(5).Text = Rs1.Fields("BRAND").Value Else Text1(5).Text = Text1(5).Text
                ' Boxes 6 to 8, like every box without the "Text1" test, always take the stored
                ' value and replace whatever the screen held.
                Text1(6).Text = Rs1.Fields("MODELA").Value
                Text1(7).Text = Rs1.Fields("MODELB").Value
                Text1(8).Text = Rs1.Fields("YEA").Value
                If Trim(Text1(9).Text) = "Text1" Then Text1(9).Text = Rs1.Fields("DES1").Value Else Text1(9).Text = Text1(9).Text
                Text1(10).Text = Rs1.Fields("UNIT").Value
                If Trim(Text1(11).Text) = "Text1" Then Text1(11).Text = Rs1.Fields("PROMDL").Value Else Text1(11).Text = Text1(11).Text
                If Trim(Text1(12).Text) = "Text1" Then Text1(12).Text = Rs1.Fields("PRODES").Value Else Text1(12).Text = Text1(12).Text
                Text1(13).Text = Rs1.Fields("PUNIT").Value
                Text1(14).Text = Rs1.Fields("MEA").Value
                ' QNTY fills the per-carton quantity under label 15. PACK, NW and GW fill the
                ' carton volume and weight boxes 16 to 18.
                Text1(15).Text = Rs1.Fields("QNTY").Value
                Text1(16).Text = Rs1.Fields("PACK").Value
                Text1(17).Text = Rs1.Fields("NW").Value
                Text1(18).Text = Rs1.Fields("GW").Value
                ' If NOWPRC is a numeric field that was null, the loop above stored 0 in it, so
                ' the box shows 0 rather than staying empty. The same holds for the other grade
                ' prices and costs.
                Text1(19).Text = Rs1.Fields("NOWPRC").Value
                Text1(20).Text = Rs1.Fields("BPRC").Value
                Text1(21).Text = Rs1.Fields("CPRC").Value
                Text1(22).Text = Rs1.Fields("DPRC").Value
                Text1(23).Text = Rs1.Fields("EPRC").Value
                ' CST is the grade A cost and appears under NOWPRC. BCST to ECST line up under
                ' BPRC to EPRC in the same column order.
                Text1(24).Text = Rs1.Fields("CST").Value
                Text1(25).Text = Rs1.Fields("BCST").Value
                Text1(26).Text = Rs1.Fields("CCST").Value
                Text1(27).Text = Rs1.Fields("DCST").Value
                Text1(28).Text = Rs1.Fields("ECST").Value
                If Trim(Text1(29).Text) = "Text1" Then Text1(29).Text = Rs1.Fields("AORB").Value Else Text1(29).Text = Text1(29).Text
                ' The MRP value goes into the one-character box 30, whose prompt asks for an
                ' asterisk.
                Text1(30).Text = Rs1.Fields("MRP").Value
                ' RPRC is the price its label describes: an order or quote below it should raise a
                ' warning.
                Text1(31).Text = Rs1.Fields("RPRC").Value
                Text1(32).Text = Rs1.Fields("PRODES2").Value
                Text1(33).Text = Rs1.Fields("PRODES3").Value
                Text1(34).Text = Rs1.Fields("PRODES4").Value
                Text1(35).Text = Rs1.Fields("PRODES5").Value
                Text1(36).Text = Rs1.Fields("PRODES6").Value
                ' From here the geometry and lengths repeat those of the new-entry MEGA layout. As
                ' separate statements, they must be kept in step with it by hand.
                For i = 0 To 18
                    Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                    Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Text1(i).Left = ScrRate2 * 800: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                Next
                Text1(0).MaxLength = 22
                Text1(1).MaxLength = 22
                Text1(2).MaxLength = 22
                Text1(3).MaxLength = 22
                Text1(4).MaxLength = 22
                Text1(5).MaxLength = 15
                Text1(6).MaxLength = 15
                Text1(7).MaxLength = 15
                Text1(8).MaxLength = 15
                Text1(9).MaxLength = 30
                Text1(10).MaxLength = 5
                Text1(11).MaxLength = 15
                Text1(12).MaxLength = 30
                Text1(13).MaxLength = 5
                Text1(14).MaxLength = 7
                Text1(15).MaxLength = 5
                Text1(16).MaxLength = 6
                Text1(17).MaxLength = 6
                Text1(18).MaxLength = 6
                Text1(19).MaxLength = 10
                Text1(20).MaxLength = 10
                ' In this layout label 2 reads 工廠編號, which sits beside the FCTYNBR value loaded
                ' into box 2.
                Label1(0).Text = "原廠編號"
                Label1(1).Text = "本廠編號"
                Label1(2).Text = "工廠編號"
                Label1(3).Text = "它廠編號"
                Label1(3).Text = "美佳編號"
                Label1(4).Text = "生產編號"
                Label1(5).Text = "廠    牌"
                Label1(6).Text = "車    型"
                Label1(7).Text = "引    擎"
                Label1(8).Text = "年    份"
                Label1(9).Text = "英文品名"
                Label1(10).Text = "英文單位"
                Label1(11).Text = "生產車型"
                Label1(12).Text = "生產品名"
                Label1(13).Text = "中文單位"
                Label1(14).Text = "單位材積"
                Label1(15).Text = "一箱數量"
                Label1(16).Text = "一箱材積"
                Label1(17).Text = "一箱敬重"
                Label1(18).Text = "一箱毛重"
                ' The header is placed two rows below label 18's Top, as in the new-entry layout,
                ' so it moves along with any change to the row formula.
                Label1(100).Visible = True: Label1(100).Top = Label1(18).Top + (ScrRate * 280 * 2): Label1(100).Left = ScrRate2 * 0: Label1(100).Width = ScrRate2 * 4800: Label1(100).Height = ScrRate * 280
                Label1(100).Text = "等級:       A級      B級      C級      D級      E級"
                For i = 19 To 20
                    Label1(i).Visible = True: Label1(i).Top = Label1(100).Top + (ScrRate * 280 * (i - 18)): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                Next
                Label1(19).Text = "牌價 NT$"
                Label1(20).Text = "成本 NT$"
                For i = 19 To 23
                    Text1(i).Visible = True: Text1(i).Top = Label1(19).Top: Text1(i).Left = Label1(19).Left + Label1(19).Width + (ScrRate2 * 800 * (i - 19)): Text1(i).Width = ScrRate2 * 800: Text1(i).Height = ScrRate * 280: Text1(i).MaxLength = 10
                    Text1(i + 5).Visible = True: Text1(i + 5).Top = Label1(20).Top: Text1(i + 5).Left = Label1(20).Left + Label1(20).Width + (ScrRate2 * 800 * (i - 19)): Text1(i + 5).Width = ScrRate2 * 800: Text1(i + 5).Height = ScrRate * 280: Text1(i + 5).MaxLength = 10
                Next
                ' The right-hand column is built exactly as in the new-entry layout: prompts from
                ' 4800 and flag boxes from 6800, with box 31 widened afterwards.
                For i = 29 To 31
                    Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 29)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 2000: Label1(i).Height = ScrRate * 280
                    Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 29)): Text1(i).Left = ScrRate2 * 6800: Text1(i).Width = ScrRate2 * 300: Text1(i).Height = ScrRate * 280
                Next
                Text1(31).Width = ScrRate2 * 800
                For i = 32 To 36
                    Label1(i).Visible = True: Label1(i).Top = Label1(31).Top + Label1(31).Height + (ScrRate * 280 * (i - 32)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                    Text1(i).Visible = True: Text1(i).Top = Label1(i).Top: Text1(i).Left = Label1(i).Left + Label1(i).Width: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                Next
                Label1(29).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
                Label1(30).Text = "BOM 已經建好要加入 MRP,  請輸 * "
                Label1(31).Text = "接單或報價低於此價, 提出警告 !!!"
                Label1(32).Text = "生產品名2"
                Label1(33).Text = "生產品名3"
                Label1(34).Text = "生產品名4"
                Label1(35).Text = "生產品名5"
                Label1(36).Text = "生產品名6"
                Text1(29).MaxLength = 1
                Text1(30).MaxLength = 1
                Text1(31).MaxLength = 10
                Text1(32).MaxLength = 30
                Text1(33).MaxLength = 30
                Text1(34).MaxLength = 30
                Text1(35).MaxLength = 30
                Text1(36).MaxLength = 30
                ' Focus is set last, after every box is visible. A hidden box cannot take the
                ' focus.
                Text1(0).Focus()
            End If
        Else
            ' This is the same lookup as in the MEGA branch: Requery, then the OURNBR index, then
            ' a seek on TxtNbr(1). If OURNBR values repeat, the seek stops on the first match.
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            Rs1.Seek(TxtNbr(1).Text, ADODB.SeekEnum.adSeekFirstEQ)
            ' AddTrn is not read in this branch, so a new entry always follows the mixed
            ' keep-or-clear rules below.
            If Rs1.EOF Then
                ' With no word-library button in this case type, the message can use the full 8500
                ' width.
                LblExp(0).Visible = True: LblExp(0).Top = 0: LblExp(0).Left = 0: LblExp(0).Width = ScrRate2 * 8500: LblExp(0).Height = ScrRate * 300
                LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                ' Boxes 0, 1 and 4 all start with the trimmed number from TxtNbr(0), although the
                ' lookup above used TxtNbr(1).
                Text1(0).Text = Trim(TxtNbr(0).Text)
                Text1(1).Text = Trim(TxtNbr(0).Text)
                ' Boxes 2, 3, 6 to 8, 19, 22 to 29 and 32 are always emptied. Boxes 5, 9 to 18,
                ' 20, 21, 30 and 31 keep anything except blanks or "Text1". Box 4 gets the trimmed
                ' search number.
                Text1(2).Text = ""
                Text1(3).Text = ""
                Text1(4).Text = Trim(TxtNbr(0).Text)
                If Trim(Text1(5).Text) = "Text1" Or Trim(Text1(5).Text) = "" Then Text1(5).Text = "" Else Text1(5).Text = Text1(5).Text
                Text1(6).Text = ""
                Text1(7).Text = ""
                Text1(8).Text = ""
                If Trim(Text1(9).Text) = "Text1" Or Trim(Text1(9).Text) = "" Then Text1(9).Text = "" Else Text1(9).Text = Text1(9).Text
                If Trim(Text1(10).Text) = "Text1" Or Trim(Text1(10).Text) = "" Then Text1(10).Text = "" Else Text1(10).Text = Text1(10).Text
                If Trim(Text1(11).Text) = "Text1" Or Trim(Text1(11).Text) = "" Then Text1(11).Text = "" Else Text1(11).Text = Text1(11).Text
                If Trim(Text1(12).Text) = "Text1" Or Trim(Text1(12).Text) = "" Then Text1(12).Text = "" Else Text1(12).Text = Text1(12).Text
                If Trim(Text1(13).Text) = "Text1" Or Trim(Text1(13).Text) = "" Then Text1(13).Text = "" Else Text1(13).Text = Text1(13).Text
                If Trim(Text1(14).Text) = "Text1" Or Trim(Text1(14).Text) = "" Then Text1(14).Text = "" Else Text1(14).Text = Text1(14).Text
                If Trim(Text1(15).Text) = "Text1" Or Trim(Text1(15).Text) = "" Then Text1(15).Text = "" Else Text1(15).Text = Text1(15).Text
                If Trim(Text1(16).Text) = "Text1" Or Trim(Text1(16).Text) = "" Then Text1(16).Text = "" Else Text1(16).Text = Text1(16).Text
                If Trim(Text1(17).Text) = "Text1" Or Trim(Text1(17).Text) = "" Then Text1(17).Text = "" Else Text1(17).Text = Text1(17).Text
                If Trim(Text1(18).Text) = "Text1" Or Trim(Text1(18).Text) = "" Then Text1(18).Text = "" Else Text1(18).Text = Text1(18).Text
                Text1(19).Text = ""
                If Trim(Text1(20).Text) = "Text1" Or Trim(Text1(20).Text) = "" Then Text1(20).Text = "" Else Text1(20).Text = Text1(20).Text
                If Trim(Text1(21).Text) = "Text1" Or Trim(Text1(21).Text) = "" Then Text1(21).Text = "" Else Text1(21).Text = Text1(21).Text
                Text1(22).Text = ""
                Text1(23).Text = ""
                Text1(24).Text = ""
                Text1(25).Text = ""
                Text1(26).Text = ""
                Text1(27).Text = ""
                Text1(28).Text = ""
                Text1(29).Text = ""
                If Trim(Text1(30).Text) = "Text1" Or Trim(Text1(30).Text) = "" Then Text1(30).Text = "" Else Text1(30).Text = Text1(30).Text
                If Trim(Text1(31).Text) = "Text1" Or Trim(Text1(31).Text) = "" Then Text1(31).Text = "" Else Text1(31).Text = Text1(31).Text
                Text1(32).Text = ""
                ' All of rows 0 to 20 go in the left column here; with ScrRate 1, row 20 sits at
                ' 400 + 280*20 = 6000. Boxes 33 to 36 are neither filled nor laid out in this
                ' layout.
                For i = 0 To 20
                    Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                    Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Text1(i).Left = ScrRate2 * 800: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                Next
                ' The lengths for boxes 0 to 9 match the MEGA layout, and boxes 10 to 18 allow the
                ' same 30 characters as the first description line in box 9.
                Text1(0).MaxLength = 22
                Text1(1).MaxLength = 22
                Text1(2).MaxLength = 22
                Text1(3).MaxLength = 22
                Text1(4).MaxLength = 22
                Text1(5).MaxLength = 15
                Text1(6).MaxLength = 15
                Text1(7).MaxLength = 15
                Text1(8).MaxLength = 15
                Text1(9).MaxLength = 30
                Text1(10).MaxLength = 30
                Text1(11).MaxLength = 30
                Text1(12).MaxLength = 30
                Text1(13).MaxLength = 30
                Text1(14).MaxLength = 30
                Text1(15).MaxLength = 30
                Text1(16).MaxLength = 30
                Text1(17).MaxLength = 30
                Text1(18).MaxLength = 30
                ' Boxes 19 to 29 carry the MEGA limits nine places later. UNIT in box 19 allows 5
                ' like MEGA box 10, PRODES in box 21 allows 30 like box 12, and NOWPRC and CST in
                ' boxes 28 and 29 allow 10.
                Text1(19).MaxLength = 5
                Text1(20).MaxLength = 15
                Text1(21).MaxLength = 30
                Text1(22).MaxLength = 5
                Text1(23).MaxLength = 7
                Text1(24).MaxLength = 5
                Text1(25).MaxLength = 6
                Text1(26).MaxLength = 6
                Text1(27).MaxLength = 6
                Text1(28).MaxLength = 10
                Text1(29).MaxLength = 10
                Label1(0).Text = "原廠編號"
                Label1(1).Text = "本廠編號"
                Label1(2).Text = "工廠編號"
                Label1(3).Text = "它廠編號"
                Label1(4).Text = "生產編號"
                Label1(5).Text = "廠    牌"
                Label1(6).Text = "車    型"
                Label1(7).Text = "引    擎"
                Label1(8).Text = "年    份"
                Label1(9).Text = "英文品名"
                Label1(10).Text = "英文單位"
                Label1(10).Text = "第 2 列"
                Label1(11).Text = "第 3 列"
                Label1(12).Text = "第 4 列"
                Label1(13).Text = "第 5 列"
                Label1(14).Text = "第 6 列"
                Label1(15).Text = "第 7 列"
                Label1(16).Text = "第 8 列"
                Label1(17).Text = "第 9 列"
                Label1(18).Text = "第10 列"
                ' Labels 19 to 29 carry the captions that labels 10 to 20 have in the MEGA layout,
                ' nine places later. Labels 19 and 20 stay in the left column, and 21 onward move
                ' right.
                Label1(19).Text = "英文單位"
                Label1(20).Text = "生產車型"
                Label1(21).Text = "生產品名"
                Label1(22).Text = "中文單位"
                Label1(23).Text = "單位材積"
                Label1(24).Text = "一箱數量"
                Label1(25).Text = "一箱材積"
                Label1(26).Text = "一箱淨重"
                Label1(27).Text = "一箱毛重"
                Label1(28).Text = "牌價 NT$"
                Label1(29).Text = "成本 NT$"
                ' Rows 21 to 29 go into a right-hand column, with the 280 step restarted at the
                ' top: row 29 sits at ScrRate*(400+280*8) = ScrRate*2640. Rows 30 to 32 stay in
                ' that column but use a 2000-wide prompt label and a 300-wide box for
                ' one-character flags.
                For i = 21 To 32
                    If i <= 29 Then
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Text1(i).Left = ScrRate2 * 5600: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                    Else
                        ' The flag rows continue the right-hand column's 280 step. With ScrRate 1,
                        ' rows 30, 31 and 32 sit at 2920, 3200 and 3480.
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 2000: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Text1(i).Left = ScrRate2 * 6800: Text1(i).Width = ScrRate2 * 300: Text1(i).Height = ScrRate * 280
                    End If
                Next
                ' The warning price takes up to ten characters, so its box is widened to 800 after
                ' the loop gave it the 300 flag width.
                Text1(32).Width = ScrRate2 * 800
                ' The prompts sit one place later than in the MEGA layout, at 30 to 32 instead of
                ' 29 to 31. The nine extra description boxes, less the eight grade boxes this
                ' layout leaves out, give a shift of one.
                Label1(30).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
                Label1(31).Text = "BOM 已經建好要加入 MRP,  請輸 * "
                Label1(32).Text = "接單或報價低於此價, 提出警告 !!!"
                Text1(30).MaxLength = 1
                Text1(31).MaxLength = 1
                Text1(32).MaxLength = 10
                ' Focus is set only after the layout has made box 0 visible.
                Text1(0).Focus()
            Else
                LblExp(0).Visible = True: LblExp(0).Top = 0: LblExp(0).Left = 0: LblExp(0).Width = ScrRate2 * 8500: LblExp(0).Height = ScrRate * 300
                LblExp(0).Text = "這筆資料已經建檔, 請依序修改, 修改完後按 PAGEDOWN 鍵存檔 !!"
                For i = 0 To Rs1.Fields.Count - 1
                    ' The null defaults are the same as in the MEGA branch, but here they are only
                    ' staged on the row. The single Update after the loop writes them.
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then Rs1.Fields(i).Value = "" Else Rs1.Fields(i).Value = 0
                    End If
                Next
                ' Update runs once after the loop, even when no field was null. As in the MEGA
                ' branch, the defaults are written back as soon as the record is opened for
                ' editing.
                Rs1.Update()
                ' As in every branch, box 0 reflects the search box; here the value is not
                ' trimmed.
                Text1(0).Text = TxtNbr(0).Text
                Text1(1).Text = Rs1.Fields("OURNBR").Value
                Text1(2).Text = Rs1.Fields("FCTYNBR").Value
                Text1(3).Text = Rs1.Fields("OURNB2").Value
                Text1(4).Text = Rs1.Fields("PRONBR").Value
                ' Same rule as in the MEGA branch, over a different set of boxes: 5, 9 to 18, 20,
                ' 21 and 30 take the record value only while they still show "Text1".
                If Trim(Text1(5).Text) = "Text1" Then Text1(5).Text = Rs1.Fields("BRAND").Value Else Text1(5).Text = Text1(5).Text
                ' Model, engine and year in boxes 6 to 8 always take the stored values, as in the
                ' MEGA edit branch.
                Text1(6).Text = Rs1.Fields("MODELA").Value
                Text1(7).Text = Rs1.Fields("MODELB").Value
                Text1(8).Text = Rs1.Fields("YEA").Value
                If Trim(Text1(9).Text) = "Text1" Then Text1(9).Text = Rs1.Fields("DES1").Value Else Text1(9).Text = Text1(9).Text
                If Trim(Text1(10).Text) = "Text1" Then Text1(10).Text = Rs1.Fields("DES2").Value Else Text1(10).Text = Text1(10).Text
                If Trim(Text1(11).Text) = "Text1" Then Text1(11).Text = Rs1.Fields("DES3").Value Else Text1(11).Text = Text1(11).Text
                If Trim(Text1(12).Text) = "Text1" Then Text1(12).Text = Rs1.Fields("DES4").Value Else Text1(12).Text = Text1(12).Text
                If Trim(Text1(13).Text) = "Text1" Then Text1(13).Text = Rs1.Fields("DES5").Value Else Text1(13).Text = Text1(13).Text
                If Trim(Text1(14).Text) = "Text1" Then Text1(14).Text = Rs1.Fields("DES6").Value Else Text1(14).Text = Text1(14).Text
                If Trim(Text1(15).Text) = "Text1" Then Text1(15).Text = Rs1.Fields("DES7").Value Else Text1(15).Text = Text1(15).Text
                If Trim(Text1(16).Text) = "Text1" Then Text1(16).Text = Rs1.Fields("DES8").Value Else Text1(16).Text = Text1(16).Text
                If Trim(Text1(17).Text) = "Text1" Then Text1(17).Text = Rs1.Fields("DES9").Value Else Text1(17).Text = Text1(17).Text
                If Trim(Text1(18).Text) = "Text1" Then Text1(18).Text = Rs1.Fields("DES10").Value Else Text1(18).Text = Text1(18).Text
                ' From here on, each field sits nine boxes further than in the MEGA layout,
                ' because boxes 10 to 18 hold the extra description lines.
                Text1(19).Text = Rs1.Fields("UNIT").Value
                If Trim(Text1(20).Text) = "Text1" Then Text1(20).Text = Rs1.Fields("PROMDL").Value Else Text1(20).Text = Text1(20).Text
                If Trim(Text1(21).Text) = "Text1" Then Text1(21).Text = Rs1.Fields("PRODES").Value Else Text1(21).Text = Text1(21).Text
                Text1(22).Text = Rs1.Fields("PUNIT").Value
                Text1(23).Text = Rs1.Fields("MEA").Value
                Text1(24).Text = Rs1.Fields("QNTY").Value
                Text1(25).Text = Rs1.Fields("PACK").Value
                Text1(26).Text = Rs1.Fields("NW").Value
                Text1(27).Text = Rs1.Fields("GW").Value
                ' Only the grade A price NOWPRC and cost CST have boxes in this layout. BPRC to
                ' EPRC, BCST to ECST and PRODES2 to PRODES6 are not loaded into any box.
                Text1(28).Text = Rs1.Fields("NOWPRC").Value
                Text1(29).Text = Rs1.Fields("CST").Value
                If Trim(Text1(30).Text) = "Text1" Then Text1(30).Text = Rs1.Fields("AORB").Value Else Text1(30).Text = Text1(30).Text
                Text1(31).Text = Rs1.Fields("MRP").Value
                ' RPRC goes into box 32. The layout below first gives it the 300 flag width and
                ' then widens it to 800.
                Text1(32).Text = Rs1.Fields("RPRC").Value
                ' The geometry and lengths repeat the new-entry layout of this case type. A change
                ' to one copy has to be made in the other.
                For i = 0 To 20
                    Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Label1(i).Left = ScrRate2 * 0: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                    Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * i): Text1(i).Left = ScrRate2 * 800: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                Next
                Text1(0).MaxLength = 22
                Text1(1).MaxLength = 22
                Text1(2).MaxLength = 22
                Text1(3).MaxLength = 22
                Text1(4).MaxLength = 22
                Text1(5).MaxLength = 15
                Text1(6).MaxLength = 15
                Text1(7).MaxLength = 15
                Text1(8).MaxLength = 15
                Text1(9).MaxLength = 30
                Text1(10).MaxLength = 30
                Text1(11).MaxLength = 30
                Text1(12).MaxLength = 30
                Text1(13).MaxLength = 30
                Text1(14).MaxLength = 30
                Text1(15).MaxLength = 30
                Text1(16).MaxLength = 30
                Text1(17).MaxLength = 30
                Text1(18).MaxLength = 30
                Text1(19).MaxLength = 5
                Text1(20).MaxLength = 15
                Text1(21).MaxLength = 30
                Text1(22).MaxLength = 5
                Text1(23).MaxLength = 7
                Text1(24).MaxLength = 5
                Text1(25).MaxLength = 6
                Text1(26).MaxLength = 6
                Text1(27).MaxLength = 6
                Text1(28).MaxLength = 10
                Text1(29).MaxLength = 10
                ' These captions match the new-entry layout of this case type, with description
                ' lines numbered 2 to 10 under labels 10 to 18.
                Label1(0).Text = "原廠編號"
                Label1(1).Text = "本廠編號"
                Label1(2).Text = "工廠編號"
                Label1(3).Text = "它廠編號"
                Label1(4).Text = "生產編號"
                Label1(5).Text = "廠    牌"
                Label1(6).Text = "車    型"
                Label1(7).Text = "引    擎"
                Label1(8).Text = "年    份"
                Label1(9).Text = "英文品名"
                Label1(10).Text = "第 2 列"
                Label1(11).Text = "第 3 列"
                Label1(12).Text = "第 4 列"
                Label1(13).Text = "第 5 列"
                Label1(14).Text = "第 6 列"
                Label1(15).Text = "第 7 列"
                Label1(16).Text = "第 8 列"
                Label1(17).Text = "第 9 列"
                Label1(18).Text = "第10 列"
                Label1(19).Text = "英文單位"
                Label1(20).Text = "生產車型"
                Label1(21).Text = "生產品名"
                Label1(22).Text = "中文單位"
                Label1(23).Text = "單位材積"
                Label1(24).Text = "一箱數量"
                Label1(25).Text = "一箱材積"
                Label1(26).Text = "一箱敬重"
                Label1(27).Text = "一箱毛重"
                Label1(28).Text = "牌價 NT$"
                Label1(29).Text = "成本 NT$"
                ' The right-hand column is rebuilt as in the new-entry layout: rows 21 to 29 start
                ' at ScrRate*400 from Left 4800, and the flags 30 to 32 start at ScrRate*2920.
                For i = 21 To 32
                    If i <= 29 Then
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 800: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Text1(i).Left = ScrRate2 * 5600: Text1(i).Width = ScrRate2 * 3900: Text1(i).Height = ScrRate * 280
                    Else
                        Label1(i).Visible = True: Label1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Label1(i).Left = ScrRate2 * 4800: Label1(i).Width = ScrRate2 * 2000: Label1(i).Height = ScrRate * 280
                        Text1(i).Visible = True: Text1(i).Top = (ScrRate * 400) + (ScrRate * 280 * (i - 21)): Text1(i).Left = ScrRate2 * 6800: Text1(i).Width = ScrRate2 * 300: Text1(i).Height = ScrRate * 280
                    End If
                Next
                Text1(32).Width = ScrRate2 * 800
                Label1(30).Text = "屬組合品者, 請輸 A, 一階物料輸 B"
                Label1(31).Text = "BOM 已經建好要加入 MRP,  請輸 * "
                Label1(32).Text = "接單或報價低於此價, 提出警告 !!!"
                Text1(30).MaxLength = 1
                Text1(31).MaxLength = 1
                Text1(32).MaxLength = 10
                ' Focus is set after the layout, so box 0 is visible and can take it.
                Text1(0).Focus()
            End If
        End If
    End Sub
End Class
