' Shows the master record of one part: it seeks Rs4 on the part number typed in TxtNbr(1), fills
' the ExpModule1 Text1 boxes from the found row or, for a new record, from the key boxes, then
' lays out the page named by ScreenTurns. Para3 selects the mode (AD, AM, DL, CK) and with it the
' banner text in LblExp(0) or the error button. CaseType "SELRELIA" changes where a new record's
' first two values come from and how the second field is labelled. Data loading runs on every
' page; page 1 is laid out here, and pages "2" and "3" are passed to MatListAdd2 only after the
' boxes hold their values.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    '顯示分件主檔
    Public Sub MatListAdd1RightOne() '顯示分件主檔資料
        ControlHide()
        ' ADODB Seek needs an index already chosen on Rs4. The key is passed trimmed, the same
        ' way the new-record path below stores it.
        Rs4.Seek(Trim(ExpModule1.TxtNbr(1).Text), ADODB.SeekEnum.adSeekFirstEQ)
        ' adSeekFirstEQ leaves Rs4 at EOF when no row has that key, which is how a new part is
        ' told apart from one already on file; the found branch reads the current row of Rs4
        ' directly.
        If Rs4.EOF Then 'no record
            ' The banner takes the top row, from 0 to 300 * ScrRate, and the page-1 rows below
            ' start at 300 * ScrRate, just under it. Vertical sizes scale by ScrRate and
            ' horizontal ones by ScrRate2; with both at 1 the banner spans 1000 to 10600 across.
            ExpModule1.LblExp(0).Visible = True
            ExpModule1.LblExp(0).Top = 0
            ExpModule1.LblExp(0).Left = 1000 * ScrRate2
            ExpModule1.LblExp(0).Width = 9600 * ScrRate2
            ExpModule1.LblExp(0).Height = 300 * ScrRate
            ' Only mode AD may start a record; any other mode with no matching row gets the error
            ' button instead of an empty form.
            If Para3 = "AD" Then
                ' ScreenTurns "1" and "2" tell the user PAGEDOWN moves to the next page, while "3"
                ' says PAGEDOWN saves, so "3" is handled as the last page.
                If ScreenTurns = "1" Or ScreenTurns = "2" Then ExpModule1.LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵到下一頁 !!"
                If ScreenTurns = "3" Then ExpModule1.LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                ' Clearing happens only on page 1 and before the key boxes are filled below; done
                ' afterwards it would wipe Text1(0) and Text1(7). Both arrays must hold at least
                ' 141 boxes, indexes 0 to 140. On pages 2 and 3 the boxes keep what they already
                ' hold.
                If ScreenTurns = "1" Then 'new record
                    For xb As Integer = 0 To 140
                        ExpModule1.Text1(xb).Text = ""
                        ExpModule1.Text4(xb).Text = ""
                    Next
                End If
                ' In the SELRELIA case the part number and Text1(1) come from MfaBom.MATN and
                ' ExpTableStru.MON, not from the typed key.
                If CaseType = "SELRELIA" Then
                    ExpModule1.Text1(0).Text = MfaBom.MATN
                    ExpModule1.Text1(1).Text = ExpTableStru.MON
                Else
                    ExpModule1.Text1(0).Text = Trim(ExpModule1.TxtNbr(1).Text)
                End If
                ' The name code typed in TxtNbr(2) goes into Text1(7) in both cases, so the name
                ' code lookup below can run on it.
                ExpModule1.Text1(7).Text = Trim(ExpModule1.TxtNbr(2).Text)
                ' Each lookup runs only when its key box holds non-blank text after trimming; an
                ' empty key skips it.
                If Trim(ExpModule1.Text1(0).Text) <> "" Then
                    MatListB4Seek()
                End If
                If Trim(ExpModule1.Text1(7).Text) <> "" Then
                    MatDesCodeSeek()
                End If

            Else
                ' With no record and a mode other than AD, this wide return button is shown
                ' instead, 8000 * ScrRate2 wide from 1800 * ScrRate2; no fields are filled, and
                ' the page-1 layout below still runs if ScreenTurns is "1".
                ExpModule1.CmdReturn(0).Visible = True
                ExpModule1.CmdReturn(0).Top = 1000 * ScrRate
                ExpModule1.CmdReturn(0).Left = 1800 * ScrRate2
                ExpModule1.CmdReturn(0).Height = 600 * ScrRate
                ExpModule1.CmdReturn(0).Width = 8000 * ScrRate2
                ' The button text says the database has a problem, asks the user to click here to
                ' leave, and to have a specialist maintain it.
                ExpModule1.CmdReturn(0).Text = "此資料庫有問題了 !  請點此處離開 !!  請找專業人員維護資料庫 !!!"
            End If
        Else 'has record
            ' Same banner geometry as the new-record branch; its text is chosen below from Para3.
            ExpModule1.LblExp(0).Visible = True
            ExpModule1.LblExp(0).Top = 0
            ExpModule1.LblExp(0).Left = 1000 * ScrRate2
            ExpModule1.LblExp(0).Width = 9600 * ScrRate2
            ExpModule1.LblExp(0).Height = 300 * ScrRate
            ' In mode AD an existing row is shown for editing rather than added; the wording says
            ' the record is already on file.
            If Para3 = "AD" Then 'here is BOM for additional data
                If ScreenTurns = "1" Or ScreenTurns = "2" Then ExpModule1.LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵到下一頁 !!"
                If ScreenTurns = "3" Then ExpModule1.LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            End If
            ' AM, DL and CK all call ControlHide2 before the fields are loaded; only AM gets its
            ' own text here. With CK no banner text is set in this method, so LblExp(0) keeps
            ' whatever text it held.
            If Para3 = "AM" Or Para3 = "DL" Or Para3 = "CK" Then
                ControlHide2()
                If Para3 = "AM" Then 'modify record
                    If ScreenTurns = "1" Or ScreenTurns = "2" Then ExpModule1.LblExp(0).Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵到下一頁 !!"
                    If ScreenTurns = "3" Then ExpModule1.LblExp(0).Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
                End If
            End If
            ' DL overrides any earlier text whatever ScreenTurns is: PAGEDOWN confirms the delete
            ' and F4 backs out.
            If Para3 = "DL" Then 'delete record
                ExpModule1.LblExp(0).Text = "你確定要刪除這筆資料, 請按 PAGEDOWN 鍵. 不要刪請按 F4 鍵 !"
            End If
            ' As in the new-record branch, only page 1 clears all 141 Text1 and Text4 boxes; the
            ' row's fields are then written into the Text1 boxes on every page.
            If ScreenTurns = "1" Then
                For xc As Integer = 0 To 140
                    ExpModule1.Text1(xc).Text = ""
                    ExpModule1.Text4(xc).Text = ""
                Next
            End If
            ' Text1 indexes follow the column order: 0 to 7 hold the key and source fields, 8 to
            ' 29 hold MATNME01 to MATNME22, 30 to 37 sizes and weights, 38 to 40 codes and flags,
            ' and 41 to 60 five groups of four columns (FCTYn, INSPn, COSTn and a number column).
            ExpModule1.Text1(0).Text = Trim(Rs4.Fields("MATNBR").Value)
            ExpModule1.Text1(1).Text = Trim(Rs4.Fields("OURNBR").Value)
            ' This keeps MON equal to the Text1(1) shown, which is the value the SELRELIA
            ' new-record path reads back into Text1(1).
            ExpTableStru.MON = Trim(Rs4.Fields("OURNBR").Value)
            ExpModule1.Text1(2).Text = Trim(Rs4.Fields("PUNIT").Value)
            ExpModule1.Text1(3).Text = Trim(Rs4.Fields("PH").Value)
            ExpModule1.Text1(4).Text = Trim(Rs4.Fields("SFCTY").Value)
            ' SCST, the size and weight columns and COST1 to COST5 are assigned without Trim;
            ' their values are converted to text implicitly.
            ExpModule1.Text1(5).Text = Rs4.Fields("SCST").Value
            ExpModule1.Text1(6).Text = Trim(Rs4.Fields("SFN").Value)
            ExpModule1.Text1(7).Text = Trim(Rs4.Fields("DESCODE").Value)
            ExpModule1.Text1(8).Text = Trim(Rs4.Fields("MATNME01").Value)
            ExpModule1.Text1(9).Text = Trim(Rs4.Fields("MATNME02").Value)
            ExpModule1.Text1(10).Text = Trim(Rs4.Fields("MATNME03").Value)
            ExpModule1.Text1(11).Text = Trim(Rs4.Fields("MATNME04").Value)
            ExpModule1.Text1(12).Text = Trim(Rs4.Fields("MATNME05").Value)
            ExpModule1.Text1(13).Text = Trim(Rs4.Fields("MATNME06").Value)
            ExpModule1.Text1(14).Text = Trim(Rs4.Fields("MATNME07").Value)
            ExpModule1.Text1(15).Text = Trim(Rs4.Fields("MATNME08").Value)
            ExpModule1.Text1(16).Text = Trim(Rs4.Fields("MATNME09").Value)
            ExpModule1.Text1(17).Text = Trim(Rs4.Fields("MATNME10").Value)
            ExpModule1.Text1(18).Text = Trim(Rs4.Fields("MATNME11").Value)
            ExpModule1.Text1(19).Text = Trim(Rs4.Fields("MATNME12").Value)
            ExpModule1.Text1(20).Text = Trim(Rs4.Fields("MATNME13").Value)
            ExpModule1.Text1(21).Text = Trim(Rs4.Fields("MATNME14").Value)
            ExpModule1.Text1(22).Text = Trim(Rs4.Fields("MATNME15").Value)
            ExpModule1.Text1(23).Text = Trim(Rs4.Fields("MATNME16").Value)
            ExpModule1.Text1(24).Text = Trim(Rs4.Fields("MATNME17").Value)
            ExpModule1.Text1(25).Text = Trim(Rs4.Fields("MATNME18").Value)
            ExpModule1.Text1(26).Text = Trim(Rs4.Fields("MATNME19").Value)
            ExpModule1.Text1(27).Text = Trim(Rs4.Fields("MATNME20").Value)
            ExpModule1.Text1(28).Text = Trim(Rs4.Fields("MATNME21").Value)
            ExpModule1.Text1(29).Text = Trim(Rs4.Fields("MATNME22").Value)
            ExpModule1.Text1(30).Text = Rs4.Fields("MLEN").Value
            ExpModule1.Text1(31).Text = Rs4.Fields("MWID").Value
            ExpModule1.Text1(32).Text = Rs4.Fields("MHIG").Value
            ExpModule1.Text1(33).Text = Rs4.Fields("GLEN").Value
            ExpModule1.Text1(34).Text = Rs4.Fields("GWID").Value
            ExpModule1.Text1(35).Text = Rs4.Fields("GHIG").Value
            ExpModule1.Text1(36).Text = Rs4.Fields("MANW").Value
            ExpModule1.Text1(37).Text = Rs4.Fields("MAGW").Value
            ExpModule1.Text1(38).Text = Trim(Rs4.Fields("CACTYPE").Value)
            ExpModule1.Text1(39).Text = Trim(Rs4.Fields("CODE1TO3").Value)
            ExpModule1.Text1(40).Text = Trim(Rs4.Fields("NOBUYMAT").Value)
            ExpModule1.Text1(41).Text = Trim(Rs4.Fields("FCTY1").Value)
            ExpModule1.Text1(42).Text = Trim(Rs4.Fields("INSP1").Value)
            ExpModule1.Text1(43).Text = Rs4.Fields("COST1").Value
            ExpModule1.Text1(44).Text = Trim(Rs4.Fields("FANBR").Value)
            ExpModule1.Text1(45).Text = Trim(Rs4.Fields("FCTY2").Value)
            ExpModule1.Text1(46).Text = Trim(Rs4.Fields("INSP2").Value)
            ExpModule1.Text1(47).Text = Rs4.Fields("COST2").Value
            ExpModule1.Text1(48).Text = Trim(Rs4.Fields("FBNBR").Value)
            ExpModule1.Text1(49).Text = Trim(Rs4.Fields("FCTY3").Value)
            ExpModule1.Text1(50).Text = Trim(Rs4.Fields("INSP3").Value)
            ExpModule1.Text1(51).Text = Rs4.Fields("COST3").Value
            ExpModule1.Text1(52).Text = Trim(Rs4.Fields("FCNBR").Value)
            ExpModule1.Text1(53).Text = Trim(Rs4.Fields("FCTY4").Value)
            ExpModule1.Text1(54).Text = Trim(Rs4.Fields("INSP4").Value)
            ExpModule1.Text1(55).Text = Rs4.Fields("COST4").Value
            ExpModule1.Text1(56).Text = Trim(Rs4.Fields("FDNBR").Value)
            ExpModule1.Text1(57).Text = Trim(Rs4.Fields("FCTY5").Value)
            ExpModule1.Text1(58).Text = Trim(Rs4.Fields("INSP5").Value)
            ExpModule1.Text1(59).Text = Rs4.Fields("COST5").Value
            ExpModule1.Text1(60).Text = Trim(Rs4.Fields("FENBR").Value)
            ' The lookups run after the row's fields are in place, so they use the stored MATNBR
            ' and DESCODE rather than the typed keys.
            If Trim(ExpModule1.Text1(0).Text) <> "" Then
                MatListB4Seek()
            End If
            If Trim(ExpModule1.Text1(7).Text) <> "" Then
                MatDesCodeSeek()
            End If
        End If
        ' Page-1 layout runs for both branches above, after the boxes hold their values. Fields 0
        ' to 29 go into two columns, and fields 30 to 40 into a block under the right column.
        If ScreenTurns = "1" Then
            For xb As Integer = 0 To 7
                ExpModule1.Label1(xb).Visible = True
                ' Row xb sits at 300 * ScrRate * (xb + 1), one row under the banner; with ScrRate
                ' = 1, row 3 is at 1200 and row 7 at 2400.
                ExpModule1.Label1(xb).Top = 300 * ScrRate + (300 * ScrRate * xb)
                ExpModule1.Label1(xb).Left = 0 * ScrRate2
                ExpModule1.Label1(xb).Width = 1500 * ScrRate2
                ExpModule1.Label1(xb).Height = 300 * ScrRate
                ExpModule1.Label1(xb).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                ExpModule1.Text1(xb).Visible = True
                ExpModule1.Text1(xb).Top = ExpModule1.Label1(xb).Top
                ' Each box starts where its label ends: left 0 plus width 1500 * ScrRate2 puts the
                ' box at 1500 * ScrRate2, and it is 3000 * ScrRate2 wide.
                ExpModule1.Text1(xb).Left = ExpModule1.Label1(xb).Left + ExpModule1.Label1(xb).Width
                ExpModule1.Text1(xb).Width = 3000 * ScrRate2
                ExpModule1.Text1(xb).Height = ExpModule1.Label1(xb).Height
            Next
            ' The labels read: part number, original part number, unit PC/SET, 1 self-made 2
            ' bought, MRP factory code, that factory's quote, that factory's product number, and
            ' part name code.
            ExpModule1.Label1(0).Text = "分件編號"
            ' Under SELRELIA the second field's label depends on RightGrade and AldaRixOpen;
            ' otherwise it is labelled as the original part number.
            If CaseType = "SELRELIA" Then
                ' With RightGrade "1" the field is always labelled ALDARIX. Otherwise
                ' AldaRixOpen decides.
                If RightGrade <> "1" Then
                    If AldaRixOpen = "Y" Then
                        ExpModule1.Label1(1).Text = "FELPRO編號"
                    Else
                        ExpModule1.Label1(1).Text = "保留用途"
                        ' When AldaRixOpen is not "Y" the second field is labelled as reserved,
                        ' shrunk to 300 * ScrRate2 and emptied. Only the box is emptied;
                        ' ExpTableStru.MON keeps the value it held.
                        ExpModule1.Text1(1).Width = 300 * ScrRate2
                        ExpModule1.Text1(1).Text = ""
                    End If
                Else
                    ' With RightGrade "1" the label set is the FELPRO text, and AldaRixOpen is not
                    ' checked.
                    ExpModule1.Label1(1).Text = "FELPRO編號"
                End If
            Else
                ExpModule1.Label1(1).Text = "原廠分件編號"
            End If
            ExpModule1.Label1(2).Text = "單位 PC/SET..."
            ExpModule1.Label1(3).Text = "1 自製 2 外購"
            ExpModule1.Label1(4).Text = "MRP工廠代碼"
            ExpModule1.Label1(5).Text = "該廠報價"
            ExpModule1.Label1(6).Text = "該廠產品編號"
            ExpModule1.Label1(7).Text = "分件品名代碼"
            ' MaxLength caps what the user types in the first eight boxes at 22, 22, 5, 2, 8, 10,
            ' 22 and 8 characters; it does not shorten text already loaded from Rs4.
            ExpModule1.Text1(0).MaxLength = 22
            ExpModule1.Text1(1).MaxLength = 22
            ExpModule1.Text1(2).MaxLength = 5
            ExpModule1.Text1(3).MaxLength = 2
            ExpModule1.Text1(4).MaxLength = 8
            ExpModule1.Text1(5).MaxLength = 10
            ExpModule1.Text1(6).MaxLength = 22
            ExpModule1.Text1(7).MaxLength = 8
            ' Each multi-line group has a blue heading label (130, 129, 128, 127, 126) with its
            ' rows under it. The five groups hold 3 + 2 + 5 + 4 + 8 = 22 lines, matching MATNME01
            ' to MATNME22 in Text1(8) to Text1(29).
            ExpModule1.Label1(130).Visible = True
            ' With ScrRate = 1, Label1(7) ends at 2400 + 300, so this part name heading sits at
            ' 2700 and its three rows at 3000, 3300 and 3600.
            ExpModule1.Label1(130).Top = ExpModule1.Label1(7).Top + ExpModule1.Label1(7).Height
            ExpModule1.Label1(130).Left = 1500 * ScrRate2
            ExpModule1.Label1(130).Width = 2500 * ScrRate2
            ExpModule1.Label1(130).Height = 300 * ScrRate
            ExpModule1.Label1(130).ForeColor = Color.Blue
            ExpModule1.Label1(130).Text = "分件品名3行"
            For xb As Integer = 8 To 10
                ExpModule1.Label1(xb).Visible = True
                ' The offset uses (xb - 8) so the group's first row lies directly under its
                ' heading; the later groups use 11, 13, 18 and 22 the same way.
                ExpModule1.Label1(xb).Top = ExpModule1.Label1(130).Top + ExpModule1.Label1(130).Height + (ScrRate * (xb - 8) * 300)
                ExpModule1.Label1(xb).Left = 0 * ScrRate2
                ExpModule1.Label1(xb).Width = 800 * ScrRate2
                ExpModule1.Label1(xb).Height = 300 * ScrRate
                ExpModule1.Label1(xb).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                ExpModule1.Text1(xb).Visible = True
                ExpModule1.Text1(xb).Top = ExpModule1.Label1(xb).Top
                ' An 800-wide label leaves room for a 4000-wide box; with ScrRate2 = 1 the box
                ' runs from 800 to 4800, where the right column's labels begin.
                ExpModule1.Text1(xb).Left = ExpModule1.Label1(xb).Left + ExpModule1.Label1(xb).Width
                ExpModule1.Text1(xb).Width = 4000 * ScrRate2
                ExpModule1.Text1(xb).Height = ExpModule1.Label1(xb).Height
                ExpModule1.Text1(xb).MaxLength = 30
            Next
            ExpModule1.Label1(8).Text = "第 1 行"
            ExpModule1.Label1(9).Text = "第 2 行"
            ExpModule1.Label1(10).Text = "第 3 行"

            ' With ScrRate = 1 this heading is at 3900, and the two material short-name rows
            ' follow at 4200 and 4500.
            ExpModule1.Label1(129).Visible = True
            ExpModule1.Label1(129).Top = ExpModule1.Label1(10).Top + ExpModule1.Label1(10).Height
            ExpModule1.Label1(129).Left = 1500 * ScrRate2
            ExpModule1.Label1(129).Width = 2500 * ScrRate2
            ExpModule1.Label1(129).Height = 300 * ScrRate
            ExpModule1.Label1(129).ForeColor = Color.Blue
            ExpModule1.Label1(129).Text = "材質簡名2行"
            For xb As Integer = 11 To 12
                ExpModule1.Label1(xb).Visible = True
                ExpModule1.Label1(xb).Top = ExpModule1.Label1(129).Top + ExpModule1.Label1(129).Height + (ScrRate * (xb - 11) * 300)
                ExpModule1.Label1(xb).Left = 0 * ScrRate2
                ExpModule1.Label1(xb).Width = 800 * ScrRate2
                ExpModule1.Label1(xb).Height = 300 * ScrRate
                ExpModule1.Label1(xb).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                ExpModule1.Text1(xb).Visible = True
                ExpModule1.Text1(xb).Top = ExpModule1.Label1(xb).Top
                ExpModule1.Text1(xb).Left = ExpModule1.Label1(xb).Left + ExpModule1.Label1(xb).Width
                ExpModule1.Text1(xb).Width = 4000 * ScrRate2
                ExpModule1.Text1(xb).Height = ExpModule1.Label1(xb).Height
                ExpModule1.Text1(xb).MaxLength = 30
            Next
            ExpModule1.Label1(11).Text = "第 1 行"
            ExpModule1.Label1(12).Text = "第 2 行"

            ' With ScrRate = 1 this heading is at 4800, and the five material description rows run
            ' from 5100 to 6300.
            ExpModule1.Label1(128).Visible = True
            ExpModule1.Label1(128).Top = ExpModule1.Label1(12).Top + ExpModule1.Label1(12).Height
            ExpModule1.Label1(128).Left = 1500 * ScrRate2
            ExpModule1.Label1(128).Width = 2500 * ScrRate2
            ExpModule1.Label1(128).Height = 300 * ScrRate
            ExpModule1.Label1(128).ForeColor = Color.Blue
            ExpModule1.Label1(128).Text = "材質說明5行"
            For xb As Integer = 13 To 17
                ExpModule1.Label1(xb).Visible = True
                ExpModule1.Label1(xb).Top = ExpModule1.Label1(128).Top + ExpModule1.Label1(128).Height + (ScrRate * (xb - 13) * 300)
                ExpModule1.Label1(xb).Left = 0 * ScrRate2
                ExpModule1.Label1(xb).Width = 800 * ScrRate2
                ExpModule1.Label1(xb).Height = 300 * ScrRate
                ExpModule1.Label1(xb).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                ExpModule1.Text1(xb).Visible = True
                ExpModule1.Text1(xb).Top = ExpModule1.Label1(xb).Top
                ExpModule1.Text1(xb).Left = ExpModule1.Label1(xb).Left + ExpModule1.Label1(xb).Width
                ExpModule1.Text1(xb).Width = 4000 * ScrRate2
                ExpModule1.Text1(xb).Height = ExpModule1.Label1(xb).Height
                ExpModule1.Text1(xb).MaxLength = 30
            Next
            ExpModule1.Label1(13).Text = "第 1 行"
            ExpModule1.Label1(14).Text = "第 2 行"
            ExpModule1.Label1(15).Text = "第 3 行"
            ExpModule1.Label1(16).Text = "第 4 行"
            ExpModule1.Label1(17).Text = "第 5 行"
            ' The right column starts again at the top: Label1(127) shares the top of Label1(0),
            ' and its four rows of other notes sit at 600 to 1500 with ScrRate = 1, with labels
            ' from 4800 and boxes from 5600 to 9600 * ScrRate2.
            ExpModule1.Label1(127).Visible = True
            ExpModule1.Label1(127).Top = ExpModule1.Label1(0).Top
            ExpModule1.Label1(127).Left = 6300 * ScrRate2
            ExpModule1.Label1(127).Width = 2500 * ScrRate2
            ExpModule1.Label1(127).Height = 300 * ScrRate
            ExpModule1.Label1(127).ForeColor = Color.Blue
            ExpModule1.Label1(127).Text = "其它說明4行"
            For xb As Integer = 18 To 21
                ExpModule1.Label1(xb).Visible = True
                ExpModule1.Label1(xb).Top = ExpModule1.Label1(127).Top + ExpModule1.Label1(127).Height + (ScrRate * (xb - 18) * 300)
                ExpModule1.Label1(xb).Left = 4800 * ScrRate2
                ExpModule1.Label1(xb).Width = 800 * ScrRate2
                ExpModule1.Label1(xb).Height = 300 * ScrRate
                ExpModule1.Label1(xb).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                ExpModule1.Text1(xb).Visible = True
                ExpModule1.Text1(xb).Top = ExpModule1.Label1(xb).Top
                ExpModule1.Text1(xb).Left = ExpModule1.Label1(xb).Left + ExpModule1.Label1(xb).Width
                ExpModule1.Text1(xb).Width = 4000 * ScrRate2
                ExpModule1.Text1(xb).Height = ExpModule1.Label1(xb).Height
                ExpModule1.Text1(xb).MaxLength = 30
            Next
            ExpModule1.Label1(18).Text = "第 1 行"
            ExpModule1.Label1(19).Text = "第 2 行"
            ExpModule1.Label1(20).Text = "第 3 行"
            ExpModule1.Label1(21).Text = "第 4 行"
            ' This heading sits under the last notes row, at 1800 with ScrRate = 1; the eight
            ' inspection spec rows follow from 2100 to 4200.
            ExpModule1.Label1(126).Visible = True
            ExpModule1.Label1(126).Top = ExpModule1.Label1(21).Top + ExpModule1.Label1(21).Height
            ExpModule1.Label1(126).Left = 6300 * ScrRate2
            ExpModule1.Label1(126).Width = 2500 * ScrRate2
            ExpModule1.Label1(126).Height = 300 * ScrRate
            ExpModule1.Label1(126).ForeColor = Color.Blue
            ExpModule1.Label1(126).Text = "檢驗規範8行"
            For xb As Integer = 22 To 29
                ExpModule1.Label1(xb).Visible = True
                ExpModule1.Label1(xb).Top = ExpModule1.Label1(126).Top + ExpModule1.Label1(126).Height + (ScrRate * (xb - 22) * 300)
                ExpModule1.Label1(xb).Left = 4800 * ScrRate2
                ExpModule1.Label1(xb).Width = 800 * ScrRate2
                ExpModule1.Label1(xb).Height = 300 * ScrRate
                ExpModule1.Label1(xb).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                ExpModule1.Text1(xb).Visible = True
                ExpModule1.Text1(xb).Top = ExpModule1.Label1(xb).Top
                ExpModule1.Text1(xb).Left = ExpModule1.Label1(xb).Left + ExpModule1.Label1(xb).Width
                ExpModule1.Text1(xb).Width = 4000 * ScrRate2
                ExpModule1.Text1(xb).Height = ExpModule1.Label1(xb).Height
                ExpModule1.Text1(xb).MaxLength = 30
            Next
            ExpModule1.Label1(22).Text = "第 1 行"
            ExpModule1.Label1(23).Text = "第 2 行"
            ExpModule1.Label1(24).Text = "第 3 行"
            ExpModule1.Label1(25).Text = "第 4 行"
            ExpModule1.Label1(26).Text = "第 5 行"
            ExpModule1.Label1(27).Text = "第 6 行"
            ExpModule1.Label1(28).Text = "第 7 行"
            ExpModule1.Label1(29).Text = "第 8 行"
            ' Label1(30) is a header row naming the length, width and height columns; no boxes sit
            ' on it, since the size boxes are placed one row lower.
            ExpModule1.Label1(30).Visible = True
            ExpModule1.Label1(30).Top = ExpModule1.Label1(29).Top + ExpModule1.Label1(29).Height
            ExpModule1.Label1(30).Left = 4800 * ScrRate2
            ExpModule1.Label1(30).Height = 300 * ScrRate
            ExpModule1.Label1(30).Width = 4800 * ScrRate2
            ExpModule1.Label1(30).Text = "  尺寸mm      長:          寬:         高:"
            ExpModule1.Label1(31).Visible = True
            ExpModule1.Label1(31).Top = ExpModule1.Label1(30).Top + ExpModule1.Label1(30).Height
            ExpModule1.Label1(31).Left = 4800 * ScrRate2
            ExpModule1.Label1(31).Height = 300 * ScrRate
            ExpModule1.Label1(31).Width = 4800 * ScrRate2
            ExpModule1.Label1(31).Text = " 樣品尺寸"
            ExpModule1.Text1(30).Visible = True
            ' The header's top plus one row equals Label1(31).Top, so the sample-size boxes for
            ' MLEN, MWID and MHIG line up with that label, at lefts 5700, 7000 and 8300 *
            ' ScrRate2.
            ExpModule1.Text1(30).Top = ExpModule1.Label1(30).Top + (300 * ScrRate)
            ExpModule1.Text1(30).Left = 5700 * ScrRate2
            ExpModule1.Text1(30).Height = 300 * ScrRate
            ExpModule1.Text1(30).Width = 1300 * ScrRate2
            ExpModule1.Text1(30).MaxLength = 10
            ExpModule1.Text1(31).Visible = True
            ExpModule1.Text1(31).Top = ExpModule1.Label1(30).Top + (300 * ScrRate)
            ExpModule1.Text1(31).Left = 7000 * ScrRate2
            ExpModule1.Text1(31).Height = 300 * ScrRate
            ExpModule1.Text1(31).Width = 1300 * ScrRate2
            ExpModule1.Text1(31).MaxLength = 10
            ExpModule1.Text1(32).Visible = True
            ExpModule1.Text1(32).Top = ExpModule1.Label1(30).Top + (300 * ScrRate)
            ExpModule1.Text1(32).Left = 8300 * ScrRate2
            ExpModule1.Text1(32).Height = 300 * ScrRate
            ExpModule1.Text1(32).Width = 1300 * ScrRate2
            ExpModule1.Text1(32).MaxLength = 10

            ExpModule1.Label1(32).Visible = True
            ExpModule1.Label1(32).Top = ExpModule1.Label1(31).Top + ExpModule1.Label1(31).Height
            ExpModule1.Label1(32).Left = 4800 * ScrRate2
            ExpModule1.Label1(32).Height = 300 * ScrRate
            ExpModule1.Label1(32).Width = 4800 * ScrRate2
            ExpModule1.Label1(32).Text = " 取料尺寸"
            ExpModule1.Text1(33).Visible = True
            ' Same pattern one row lower: Label1(31).Top plus one row equals Label1(32).Top, so
            ' GLEN, GWID and GHIG sit beside the cut-size label.
            ExpModule1.Text1(33).Top = ExpModule1.Label1(31).Top + (300 * ScrRate)
            ExpModule1.Text1(33).Left = 5700 * ScrRate2
            ExpModule1.Text1(33).Height = 300 * ScrRate
            ExpModule1.Text1(33).Width = 1300 * ScrRate2
            ExpModule1.Text1(33).MaxLength = 10
            ExpModule1.Text1(34).Visible = True
            ExpModule1.Text1(34).Top = ExpModule1.Label1(31).Top + (300 * ScrRate)
            ExpModule1.Text1(34).Left = 7000 * ScrRate2
            ExpModule1.Text1(34).Height = 300 * ScrRate
            ExpModule1.Text1(34).Width = 1300 * ScrRate2
            ExpModule1.Text1(34).MaxLength = 10
            ExpModule1.Text1(35).Visible = True
            ExpModule1.Text1(35).Top = ExpModule1.Label1(31).Top + (300 * ScrRate)
            ExpModule1.Text1(35).Left = 8300 * ScrRate2
            ExpModule1.Text1(35).Height = 300 * ScrRate
            ExpModule1.Text1(35).Width = 1300 * ScrRate2
            ExpModule1.Text1(35).MaxLength = 10

            ' Net and gross weight share one row, and each item is placed from the running sum of
            ' the widths before it. With ScrRate2 = 1 the net box starts at 4800 + 1200 = 6000,
            ' the gross label at 6000 + 1400 = 7400, and the gross box at 7400 + 800 = 8200.
            ExpModule1.Label1(33).Visible = True
            ExpModule1.Label1(33).Top = ExpModule1.Label1(32).Top + ExpModule1.Label1(32).Height
            ExpModule1.Label1(33).Left = 4800 * ScrRate2
            ExpModule1.Label1(33).Height = 300 * ScrRate
            ExpModule1.Label1(33).Width = 1200 * ScrRate2
            ExpModule1.Label1(33).Text = "  1單位淨重 g"
            ExpModule1.Text1(36).Visible = True
            ExpModule1.Text1(36).Top = ExpModule1.Label1(33).Top
            ExpModule1.Text1(36).Left = ExpModule1.Label1(33).Left + ExpModule1.Label1(33).Width
            ExpModule1.Text1(36).Height = 300 * ScrRate
            ExpModule1.Text1(36).Width = 1400 * ScrRate2
            ExpModule1.Text1(36).MaxLength = 10
            ExpModule1.Label1(34).Visible = True
            ExpModule1.Label1(34).Top = ExpModule1.Label1(33).Top
            ExpModule1.Label1(34).Left = ExpModule1.Label1(33).Left + ExpModule1.Label1(33).Width + ExpModule1.Text1(36).Width
            ExpModule1.Label1(34).Height = 300 * ScrRate
            ExpModule1.Label1(34).Width = 800 * ScrRate2
            ExpModule1.Label1(34).Text = "  毛重 g"
            ExpModule1.Text1(37).Visible = True
            ExpModule1.Text1(37).Top = ExpModule1.Label1(33).Top
            ExpModule1.Text1(37).Left = ExpModule1.Label1(33).Left + ExpModule1.Label1(33).Width + ExpModule1.Text1(36).Width + ExpModule1.Label1(34).Width
            ExpModule1.Text1(37).Height = 300 * ScrRate
            ExpModule1.Text1(37).Width = 1400 * ScrRate2
            ExpModule1.Text1(37).MaxLength = 10

            ExpModule1.Label1(35).Visible = True
            ExpModule1.Label1(35).Top = ExpModule1.Label1(33).Top + (300 * ScrRate)
            ExpModule1.Label1(35).Left = 4800 * ScrRate2
            ExpModule1.Label1(35).Height = 300 * ScrRate
            ExpModule1.Label1(35).Width = 4000 * ScrRate2
            ' The label lists the cost basis choices: 1 area, 2 weight, 3 both, 4 single piece.
            ' The one-character box after it, at (4800 + 4000) * ScrRate2 = 8800 with ScrRate2 =
            ' 1, holds CACTYPE.
            ExpModule1.Label1(35).Text = "成本計算依 1 面積 2 重量 3 都要 4 單個"
            ExpModule1.Text1(38).Visible = True
            ExpModule1.Text1(38).Top = ExpModule1.Label1(35).Top
            ExpModule1.Text1(38).Left = ExpModule1.Label1(35).Left + ExpModule1.Label1(35).Width
            ExpModule1.Text1(38).Height = 300 * ScrRate
            ExpModule1.Text1(38).Width = 300 * ScrRate2
            ExpModule1.Text1(38).MaxLength = 1

            ExpModule1.Label1(36).Visible = True
            ExpModule1.Label1(36).Top = ExpModule1.Label1(35).Top + (300 * ScrRate)
            ExpModule1.Label1(36).Left = 4800 * ScrRate2
            ExpModule1.Label1(36).Height = 300 * ScrRate
            ExpModule1.Label1(36).Width = 1000 * ScrRate2
            ExpModule1.Label1(36).Text = "1分3編號"
            ExpModule1.Text1(39).Visible = True
            ExpModule1.Text1(39).Top = ExpModule1.Label1(36).Top
            ExpModule1.Text1(39).Left = ExpModule1.Label1(36).Left + ExpModule1.Label1(36).Width
            ExpModule1.Text1(39).Height = 300 * ScrRate
            ExpModule1.Text1(39).Width = 2000 * ScrRate2
            ExpModule1.Text1(39).MaxLength = 8

            ExpModule1.Label1(37).Visible = True
            ExpModule1.Label1(37).Top = ExpModule1.Label1(36).Top + (300 * ScrRate)
            ExpModule1.Label1(37).Left = 4800 * ScrRate2
            ExpModule1.Label1(37).Height = 300 * ScrRate
            ExpModule1.Label1(37).Width = 1000 * ScrRate2
            ' The never-buy-material flag box holds NOBUYMAT, one character in a 200 * ScrRate2
            ' wide box.
            ExpModule1.Label1(37).Text = "永不買料 * "
            ExpModule1.Text1(40).Visible = True
            ExpModule1.Text1(40).Top = ExpModule1.Label1(37).Top
            ExpModule1.Text1(40).Left = ExpModule1.Label1(37).Left + ExpModule1.Label1(37).Width
            ExpModule1.Text1(40).Height = 300 * ScrRate
            ExpModule1.Text1(40).Width = 200 * ScrRate2
            ExpModule1.Text1(40).MaxLength = 1

            ' Focus is set last, after every page-1 box has been made visible, so the cursor lands
            ' on the part number box.
            ExpModule1.Text1(0).Focus()
        End If
        ' Pages 2 and 3 are built by MatListAdd2, called only after the row or key values are in
        ' the Text1 boxes. Text1(41) to Text1(60) receive values above but get no place on page 1.
        If ScreenTurns = "2" Or ScreenTurns = "3" Then
            MatListAdd2()
        End If
    End Sub

End Class
