' Prepares the data-entry page for one mold record, keyed by the number typed in
' ExpModule1.TxtNbr(0). It seeks that key in the ADO recordset Rs2. On a miss it clears the entry
' boxes and pre-fills the key, MON and group-based numbers; on a hit it copies the record's fields
' into Text1(0) to Text1(31). Both paths then lay out the same page of Label1/Text1 pairs: a left
' column for boxes 0 to 19 and a right column for 20 to 31, with helper captions in Label1(70) to
' Label1(76). ScrRate2 scales horizontal measures and ScrRate vertical ones, so positions follow
' the screen scale.
Imports ADODB

Partial Public Class FrmMegaMaStm
    Inherits Form

    ''' <summary>
    ''' Shared by the new-record and existing-record cases: only the data-loading step differs, and
    ''' the layout after the If block is the same for both.
    ''' </summary>
    Public Sub SetOpenModel()
        ' Runs before any layout, so every Visible = True set later in this method wins over
        ' whatever these two calls change.
        Call ControlHide()
        Call ControlHide2()

        ' ADO Seek positions Rs2 on the first record whose current index key equals the typed
        ' number and leaves EOF set when there is none. Rs2 must therefore be open with an index
        ' chosen beforehand. The key is passed untrimmed here, though it is trimmed everywhere
        ' else it is used.
        Rs2.Seek(ExpModule1.TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)

        ' EOF after the seek means no match, so this branch starts a new record rather than
        ' editing one.
        If Rs2.EOF Then
            ExpModule1.LblExp(0).Visible = True
            ExpModule1.LblExp(0).Top = 0
            ExpModule1.LblExp(0).Left = ScrRate2 * 1000
            ExpModule1.LblExp(0).Width = ScrRate2 * 9600
            ExpModule1.LblExp(0).Height = ScrRate * 300
            ' The message label takes the strip above the first row, which starts at ScrRate *
            ' 300, the same height this label is given.
            ExpModule1.LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵到下一頁 !! "
            ' Clears all 141 boxes, not just the 32 this page shows, so nothing from an earlier
            ' record survives into the new one.
            For J = 0 To 140
                ExpModule1.Text1(J).Text = ""
            Next
            ExpModule1.Text1(0).Text = Trim(ExpModule1.TxtNbr(0).Text)
            ' MON is used as it stands; for SELRELIA users below grade 1 the layout code later
            ' empties this box again.
            ExpModule1.Text1(1).Text = MON
            ' The group digit in TxtNbr(2) picks a two-letter prefix pair for the mold and process
            ' numbers. For example, key " A123 " with group "2" gives Text1(2) = "SMA123" and
            ' Text1(3) = "SPA123". Any other digit matches none of the three tests, so both boxes
            ' stay empty from the clearing loop.
            If Trim(ExpModule1.TxtNbr(2).Text) = "1" Then
                ExpModule1.Text1(2).Text = "WM" + Trim(ExpModule1.TxtNbr(0).Text)
                ExpModule1.Text1(3).Text = "WP" + Trim(ExpModule1.TxtNbr(0).Text)
            End If

            If Trim(ExpModule1.TxtNbr(2).Text) = "2" Then
                ExpModule1.Text1(2).Text = "SM" + Trim(ExpModule1.TxtNbr(0).Text)
                ExpModule1.Text1(3).Text = "SP" + Trim(ExpModule1.TxtNbr(0).Text)
            End If

            If Trim(ExpModule1.TxtNbr(2).Text) = "3" Then
                ExpModule1.Text1(2).Text = "CM" + Trim(ExpModule1.TxtNbr(0).Text)
                ExpModule1.Text1(3).Text = "CP" + Trim(ExpModule1.TxtNbr(0).Text)
            End If
            ' The group digit is also kept in box 4, which drives the group caption in Label1(70)
            ' further down.
            ExpModule1.Text1(4).Text = Trim(ExpModule1.TxtNbr(2).Text)

        Else
            ' Same placement as the new-record message; only the text differs.
            ExpModule1.LblExp(0).Visible = True
            ExpModule1.LblExp(0).Top = 0
            ExpModule1.LblExp(0).Left = ScrRate2 * 1000
            ExpModule1.LblExp(0).Width = ScrRate2 * 9600
            ExpModule1.LblExp(0).Height = ScrRate * 300
            ExpModule1.LblExp(0).Text = "這筆資料已經建擋, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "

            ' Boxes 0 to 8 map one-to-one onto the first nine fields. Boxes 13 to 31 take MATNME04
            ' to MATNME22, with the four date boxes 9 to 12 placed between them.
            ExpModule1.Text1(0).Text = Trim(Rs2.Fields("PRONBR").Value)
            ExpModule1.Text1(1).Text = Trim(Rs2.Fields("OURNBR").Value)
            ExpModule1.Text1(2).Text = Trim(Rs2.Fields("GMODELNBR").Value)
            ExpModule1.Text1(3).Text = Trim(Rs2.Fields("GMAKENBR").Value)
            ExpModule1.Text1(4).Text = Trim(Rs2.Fields("MODELDEPT").Value)
            ExpModule1.Text1(5).Text = Trim(Rs2.Fields("MODELKIND").Value)
            ExpModule1.Text1(6).Text = Trim(Rs2.Fields("MATNME01").Value)
            ExpModule1.Text1(7).Text = Trim(Rs2.Fields("MATNME02").Value)
            ExpModule1.Text1(8).Text = Trim(Rs2.Fields("MATNME03").Value)

            ' A zero in a date field is treated as no date and shown blank. Any other value is
            ' formatted as yyyy/MM/dd, whose 10 characters match the MaxLength of 10 given to
            ' boxes 9 to 12 below.
            If Rs2.Fields("PREOPENDTE").Value = 0 Then
                ExpModule1.Text1(9).Text = ""
            Else
                ExpModule1.Text1(9).Text = Format(Rs2.Fields("PREOPENDTE").Value, "yyyy/MM/dd")
            End If

            If Rs2.Fields("OPENDTE").Value = 0 Then
                ExpModule1.Text1(10).Text = ""
            Else
                ExpModule1.Text1(10).Text = Format(Rs2.Fields("OPENDTE").Value, "yyyy/MM/dd")
            End If

            If Rs2.Fields("PREDONEDTE").Value = 0 Then
                ExpModule1.Text1(11).Text = ""
            Else
                ExpModule1.Text1(11).Text = Format(Rs2.Fields("PREDONEDTE").Value, "yyyy/MM/dd")
            End If

            If Rs2.Fields("DONEDTE").Value = 0 Then
                ExpModule1.Text1(12).Text = ""
            Else
                ExpModule1.Text1(12).Text = Format(Rs2.Fields("DONEDTE").Value, "yyyy/MM/dd")
            End If

            ' Only boxes 0 to 31 are loaded in this branch; boxes above 31 keep whatever they last
            ' held.
            ExpModule1.Text1(13).Text = Trim(Rs2.Fields("MATNME04").Value)
            ExpModule1.Text1(14).Text = Trim(Rs2.Fields("MATNME05").Value)
            ExpModule1.Text1(15).Text = Trim(Rs2.Fields("MATNME06").Value)
            ExpModule1.Text1(16).Text = Trim(Rs2.Fields("MATNME07").Value)
            ExpModule1.Text1(17).Text = Trim(Rs2.Fields("MATNME08").Value)
            ExpModule1.Text1(18).Text = Trim(Rs2.Fields("MATNME09").Value)
            ExpModule1.Text1(19).Text = Trim(Rs2.Fields("MATNME10").Value)
            ExpModule1.Text1(20).Text = Trim(Rs2.Fields("MATNME11").Value)
            ExpModule1.Text1(21).Text = Trim(Rs2.Fields("MATNME12").Value)
            ExpModule1.Text1(22).Text = Trim(Rs2.Fields("MATNME13").Value)
            ExpModule1.Text1(23).Text = Trim(Rs2.Fields("MATNME14").Value)
            ExpModule1.Text1(24).Text = Trim(Rs2.Fields("MATNME15").Value)
            ExpModule1.Text1(25).Text = Trim(Rs2.Fields("MATNME16").Value)
            ExpModule1.Text1(26).Text = Trim(Rs2.Fields("MATNME17").Value)
            ExpModule1.Text1(27).Text = Trim(Rs2.Fields("MATNME18").Value)
            ExpModule1.Text1(28).Text = Trim(Rs2.Fields("MATNME19").Value)
            ExpModule1.Text1(29).Text = Trim(Rs2.Fields("MATNME20").Value)
            ExpModule1.Text1(30).Text = Trim(Rs2.Fields("MATNME21").Value)
            ExpModule1.Text1(31).Text = Trim(Rs2.Fields("MATNME22").Value)
        End If

        ' Rows are ScrRate * 290 tall and start below the message strip. With ScrRate = 1, row 0
        ' has Top 300 and row 5 has Top 300 + 5 * 290 = 1750. Each text box sits directly right of
        ' its 1500-wide label.
        For J = 0 To 5
            ExpModule1.Label1(J).Visible = True
            ExpModule1.Label1(J).Top = ScrRate * 300 + ScrRate * J * 290
            ExpModule1.Label1(J).Left = ScrRate2 * 0
            ExpModule1.Label1(J).Width = ScrRate2 * 1500
            ExpModule1.Label1(J).Height = ScrRate * 290
            ExpModule1.Label1(J).TextAlign = 0
            ExpModule1.Text1(J).Visible = True
            ExpModule1.Text1(J).Top = ExpModule1.Label1(J).Top
            ExpModule1.Text1(J).Left = ExpModule1.Label1(J).Left + ExpModule1.Label1(J).Width
            ExpModule1.Text1(J).Height = ExpModule1.Label1(J).Height
        Next

        ExpModule1.Label1(0).Text = "分件生產編號"
        ' Reassigned in both branches, so box 0 always shows the trimmed search key, even when a
        ' record was loaded from PRONBR.
        ExpModule1.Text1(0).Text = Trim(ExpModule1.TxtNbr(0).Text)
        ExpModule1.Text1(0).Width = ScrRate2 * 2500
        ' The key, the reserve/number box and the two master numbers get MaxLength values of 22,
        ' 22, 30 and 30. The typed limit therefore varies by box.
        ExpModule1.Text1(0).MaxLength = 22

        ' For SELRELIA with a grade other than 1, field 1 is emptied and limited to one character,
        ' so a loaded OURNBR is not shown.
        If CaseType = "SELRELIA" Then
            If RightGrade = "1" Then
                ExpModule1.Label1(1).Text = "FELPRO編號"
                ExpModule1.Text1(1).Width = ScrRate2 * 2500
                ExpModule1.Text1(1).MaxLength = 22
            Else
                ExpModule1.Label1(1).Text = "保留用途"
                ExpModule1.Text1(1).Width = ScrRate2 * 300
                ExpModule1.Text1(1).Text = ""
                ExpModule1.Text1(1).MaxLength = 1
            End If
        Else
            ExpModule1.Label1(1).Text = "分件公司編號"
            ExpModule1.Text1(1).Width = ScrRate2 * 2500
            ExpModule1.Text1(1).MaxLength = 22
        End If

        ExpModule1.Label1(2).Text = "模具總編號"
        ExpModule1.Text1(2).Width = ScrRate2 * 2800
        ExpModule1.Text1(2).MaxLength = 30

        ExpModule1.Label1(3).Text = "製程總編號"
        ExpModule1.Text1(3).Width = ScrRate2 * 2800
        ExpModule1.Text1(3).MaxLength = 30

        ExpModule1.Label1(4).Text = "模具所屬群體"
        ExpModule1.Text1(4).Width = ScrRate2 * 300
        ExpModule1.Text1(4).MaxLength = 1

        ' Label1(70) sits 100 units right of the one-character group box and names the group. Any
        ' value other than 2 or 3 gets the wood-mold caption.
        ExpModule1.Label1(70).Visible = True
        ExpModule1.Label1(70).Top = ExpModule1.Label1(4).Top
        ExpModule1.Label1(70).Left = ExpModule1.Text1(4).Left + ExpModule1.Text1(4).Width + ScrRate2 * 100
        ExpModule1.Label1(70).Height = ExpModule1.Label1(4).Height
        ExpModule1.Label1(70).Width = ScrRate2 * 2000

        If Trim(ExpModule1.Text1(4).Text) = "2" Then
            ExpModule1.Label1(70).Text = "鋼模群"
        Else
            If Trim(ExpModule1.Text1(4).Text) = "3" Then
                ExpModule1.Label1(70).Text = "合模群"
            Else
                ExpModule1.Label1(70).Text = "木模群"
            End If
        End If
        ' This repeats the geometry the first loop already gave Label1(5). It is anchored to
        ' Label1(4), so it stays one row below even if row 4 moves.
        ExpModule1.Label1(5).Visible = True
        ExpModule1.Label1(5).Top = ExpModule1.Label1(4).Top + ExpModule1.Label1(4).Height
        ExpModule1.Label1(5).Left = ScrRate2 * 0
        ExpModule1.Label1(5).Height = ScrRate * 290
        ExpModule1.Label1(5).Width = ScrRate2 * 1500

        ExpModule1.Label1(5).Text = "所屬模具種類"
        ExpModule1.Text1(5).Width = ScrRate2 * 300
        ExpModule1.Text1(5).MaxLength = 1

        ' The hint beside the one-character kind box uses the same offset as the group caption:
        ' with ScrRate2 = 1, Left = 1500 + 300 + 100 = 1900.
        ExpModule1.Label1(71).Visible = True
        ExpModule1.Label1(71).Top = ExpModule1.Label1(5).Top
        ExpModule1.Label1(71).Left = ExpModule1.Text1(5).Left + ExpModule1.Text1(5).Width + ScrRate2 * 100
        ExpModule1.Label1(71).Height = ExpModule1.Label1(5).Height
        ExpModule1.Label1(71).Width = ScrRate2 * 2000

        ' These hint captions list kinds 1 to 5 as a reference only; nothing in this method checks
        ' the typed kind against them.
        ExpModule1.Label1(71).Text = "1 木 2 鋼 3 鋼木模"

        ' The second line of the kind hint takes a row of its own below row 5, with no text box on
        ' its left.
        ExpModule1.Label1(72).Visible = True
        ExpModule1.Label1(72).Top = ExpModule1.Label1(5).Top + ExpModule1.Label1(5).Height
        ExpModule1.Label1(72).Left = ExpModule1.Text1(5).Left + ExpModule1.Text1(5).Width + ScrRate2 * 100
        ExpModule1.Label1(72).Height = ExpModule1.Label1(5).Height
        ExpModule1.Label1(72).Width = ScrRate2 * 2000

        ExpModule1.Label1(72).Text = "4 鋼木+鋼  5 木+鋼"
        ' The product-name rows start below Label1(72), not at their own row index. With ScrRate =
        ' 1, Label1(72).Top is 2040, so Label1(6) gets 2040 + 290 = 2330, one row lower than the
        ' first loop's spacing would put it.
        For J = 6 To 8
            ExpModule1.Label1(J).Visible = True
            ExpModule1.Label1(J).Top = ExpModule1.Label1(72).Top + ExpModule1.Label1(72).Height + ScrRate * (J - 6) * 290
            ExpModule1.Label1(J).Left = ScrRate2 * 0
            ExpModule1.Label1(J).Width = ScrRate2 * 1500
            ExpModule1.Label1(J).Height = ScrRate * 290
            ExpModule1.Label1(J).TextAlign = 0
            ExpModule1.Text1(J).Visible = True
            ExpModule1.Text1(J).Top = ExpModule1.Label1(J).Top
            ExpModule1.Text1(J).Left = ExpModule1.Label1(J).Left + ExpModule1.Label1(J).Width
            ExpModule1.Text1(J).Height = ExpModule1.Label1(J).Height
        Next

        ' The "(30)" in the captions matches the MaxLength of 30 set on these three boxes.
        ExpModule1.Label1(6).Text = "模具品名3行"
        ExpModule1.Label1(7).Text = "第 2 行(30)"
        ExpModule1.Label1(8).Text = "第 3 行(30)"

        ExpModule1.Text1(6).Width = ScrRate2 * 3200
        ExpModule1.Text1(7).Width = ScrRate2 * 3200
        ExpModule1.Text1(8).Width = ScrRate2 * 3200

        ExpModule1.Text1(6).MaxLength = 30
        ExpModule1.Text1(7).MaxLength = 30
        ExpModule1.Text1(8).MaxLength = 30
        ' Each date row is chained to the row above it, so moving Label1(8) moves rows 9 to 12
        ' with it.
        ExpModule1.Label1(9).Visible = True
        ExpModule1.Label1(9).Top = ExpModule1.Label1(8).Top + ExpModule1.Label1(8).Height
        ExpModule1.Label1(9).Left = ScrRate2 * 0
        ExpModule1.Label1(9).Height = ScrRate * 290
        ExpModule1.Label1(9).Width = ScrRate2 * 1500

        ExpModule1.Label1(9).Text = "預計開發日"
        ExpModule1.Text1(9).Visible = True
        ExpModule1.Text1(9).Top = ExpModule1.Label1(9).Top
        ExpModule1.Text1(9).Left = ExpModule1.Label1(9).Left + ExpModule1.Label1(9).Width
        ExpModule1.Text1(9).Height = ExpModule1.Label1(9).Height
        ExpModule1.Text1(9).Width = ScrRate2 * 1500
        ' Ten characters is exactly the length of a yyyy/MM/dd date, the form this method itself
        ' writes.
        ExpModule1.Text1(9).MaxLength = 10

        ' Format hints sit 20 units right of each date box. With ScrRate2 = 1 that is 1500 + 1500
        ' + 20 = 3020.
        ExpModule1.Label1(73).Visible = True
        ExpModule1.Label1(73).Top = ExpModule1.Label1(9).Top
        ExpModule1.Label1(73).Left = ExpModule1.Text1(9).Left + ExpModule1.Text1(9).Width + ScrRate2 * 20
        ExpModule1.Label1(73).Height = ExpModule1.Label1(9).Height
        ExpModule1.Label1(73).Width = ScrRate2 * 1750

        ExpModule1.Label1(73).Text = "格式:如 2009/05/28"

        ExpModule1.Label1(10).Visible = True
        ExpModule1.Label1(10).Top = ExpModule1.Label1(9).Top + ExpModule1.Label1(9).Height
        ExpModule1.Label1(10).Left = ScrRate2 * 0
        ExpModule1.Label1(10).Height = ScrRate * 290
        ExpModule1.Label1(10).Width = ScrRate2 * 1500

        ExpModule1.Label1(10).Text = "起始開發日"
        ExpModule1.Text1(10).Visible = True
        ExpModule1.Text1(10).Top = ExpModule1.Label1(10).Top
        ExpModule1.Text1(10).Left = ExpModule1.Label1(10).Left + ExpModule1.Label1(10).Width
        ' Height here and in row 11 is copied from the row above instead of the row's own label;
        ' all date rows share the same ScrRate * 290 height, so the result is the same.
        ExpModule1.Text1(10).Height = ExpModule1.Label1(9).Height
        ExpModule1.Text1(10).Width = ScrRate2 * 1500
        ExpModule1.Text1(10).MaxLength = 10

        ExpModule1.Label1(74).Visible = True
        ExpModule1.Label1(74).Top = ExpModule1.Label1(10).Top
        ExpModule1.Label1(74).Left = ExpModule1.Text1(10).Left + ExpModule1.Text1(10).Width + ScrRate2 * 20
        ExpModule1.Label1(74).Height = ExpModule1.Label1(10).Height
        ExpModule1.Label1(74).Width = ScrRate2 * 1750

        ExpModule1.Label1(74).Text = "格式:如 2009/07/01"

        ExpModule1.Label1(11).Visible = True
        ExpModule1.Label1(11).Top = ExpModule1.Label1(10).Top + ExpModule1.Label1(10).Height
        ExpModule1.Label1(11).Left = ScrRate2 * 0
        ExpModule1.Label1(11).Height = ScrRate * 290
        ExpModule1.Label1(11).Width = ScrRate2 * 1500

        ExpModule1.Label1(11).Text = "預計完成日"
        ExpModule1.Text1(11).Visible = True
        ExpModule1.Text1(11).Top = ExpModule1.Label1(11).Top
        ExpModule1.Text1(11).Left = ExpModule1.Label1(11).Left + ExpModule1.Label1(11).Width
        ExpModule1.Text1(11).Height = ExpModule1.Label1(10).Height
        ExpModule1.Text1(11).Width = ScrRate2 * 1500
        ExpModule1.Text1(11).MaxLength = 10

        ExpModule1.Label1(75).Visible = True
        ExpModule1.Label1(75).Top = ExpModule1.Label1(11).Top
        ExpModule1.Label1(75).Left = ExpModule1.Text1(11).Left + ExpModule1.Text1(11).Width + ScrRate2 * 20
        ExpModule1.Label1(75).Height = ExpModule1.Label1(11).Height
        ExpModule1.Label1(75).Width = ScrRate2 * 1750

        ' Rows 11 and 12 refer back to the example format shown on the two rows above.
        ExpModule1.Label1(75).Text = "格式: 同上 "

        ExpModule1.Label1(12).Visible = True
        ExpModule1.Label1(12).Top = ExpModule1.Label1(11).Top + ExpModule1.Label1(11).Height
        ExpModule1.Label1(12).Left = ScrRate2 * 0
        ExpModule1.Label1(12).Height = ScrRate * 290
        ExpModule1.Label1(12).Width = ScrRate2 * 1500

        ExpModule1.Label1(12).Text = "開發完成日"
        ExpModule1.Text1(12).Visible = True
        ExpModule1.Text1(12).Top = ExpModule1.Label1(12).Top
        ExpModule1.Text1(12).Left = ExpModule1.Label1(12).Left + ExpModule1.Label1(12).Width
        ExpModule1.Text1(12).Height = ExpModule1.Label1(12).Height
        ExpModule1.Text1(12).Width = ScrRate2 * 1500
        ExpModule1.Text1(12).MaxLength = 10

        ExpModule1.Label1(76).Visible = True
        ExpModule1.Label1(76).Top = ExpModule1.Label1(12).Top
        ExpModule1.Label1(76).Left = ExpModule1.Text1(12).Left + ExpModule1.Text1(12).Width + ScrRate2 * 20
        ExpModule1.Label1(76).Height = ExpModule1.Label1(12).Height
        ExpModule1.Label1(76).Width = ScrRate2 * 1750

        ExpModule1.Label1(76).Text = "格式: 同上"
        ' Material rows continue one row below Label1(12): row 13 is placed at Label1(12).Top plus
        ' one row, and each later row adds another ScrRate * 290.
        For J = 13 To 19
            ExpModule1.Label1(J).Visible = True
            ' With Label1(12).Top at T, J = 15 gives T + 290 + 2 * 290 = T + 870 when ScrRate = 1.
            ExpModule1.Label1(J).Top = ExpModule1.Label1(12).Top + ScrRate * 290 + ScrRate * (J - 13) * 290
            ExpModule1.Label1(J).Left = ScrRate2 * 0
            ExpModule1.Label1(J).Width = ScrRate2 * 1500
            ExpModule1.Label1(J).Height = ScrRate * 290
            ExpModule1.Label1(J).TextAlign = 0
            ExpModule1.Text1(J).Visible = True
            ExpModule1.Text1(J).Top = ExpModule1.Label1(J).Top
            ExpModule1.Text1(J).Left = ExpModule1.Label1(J).Left + ExpModule1.Label1(J).Width
            ExpModule1.Text1(J).Height = ExpModule1.Label1(J).Height
        Next

        ExpModule1.Label1(13).Text = "材質簡名2行"
        ExpModule1.Text1(13).Width = ScrRate2 * 3200
        ExpModule1.Text1(13).MaxLength = 30

        ExpModule1.Label1(14).Text = "第 2 行"
        ExpModule1.Text1(14).Width = ScrRate2 * 3200
        ExpModule1.Text1(14).MaxLength = 30

        ExpModule1.Label1(15).Text = "材質說明5行"
        ExpModule1.Text1(15).Width = ScrRate2 * 3200
        ExpModule1.Text1(15).MaxLength = 30

        ExpModule1.Label1(16).Text = "第 2 行"
        ExpModule1.Text1(16).Width = ScrRate2 * 3200
        ExpModule1.Text1(16).MaxLength = 30

        ExpModule1.Label1(17).Text = "第 3 行"
        ExpModule1.Text1(17).Width = ScrRate2 * 3200
        ExpModule1.Text1(17).MaxLength = 30

        ExpModule1.Label1(18).Text = "第 4 行"
        ExpModule1.Text1(18).Width = ScrRate2 * 3200
        ExpModule1.Text1(18).MaxLength = 30

        ExpModule1.Label1(19).Text = "第 5 行"
        ExpModule1.Text1(19).Width = ScrRate2 * 3200
        ExpModule1.Text1(19).MaxLength = 30

        ' The right-hand column starts at the same Top as row 0 (ScrRate * 300) and sits at
        ' ScrRate2 * 4800 from the left. Its boxes therefore start at 4800 + 1500 = 6300 when
        ' ScrRate2 = 1.
        For J = 20 To 31
            ExpModule1.Label1(J).Visible = True
            ' With ScrRate = 1, row 31 is at 300 + 11 * 290 = 3490, so the right column needs 12
            ' rows against the left column's deeper stack.
            ExpModule1.Label1(J).Top = ScrRate * 300 + ScrRate * (J - 20) * 290
            ExpModule1.Label1(J).Left = ScrRate2 * 4800
            ExpModule1.Label1(J).Width = ScrRate2 * 1500
            ExpModule1.Label1(J).Height = ScrRate * 290
            ExpModule1.Label1(J).TextAlign = 0
            ExpModule1.Text1(J).Visible = True
            ExpModule1.Text1(J).Top = ExpModule1.Label1(J).Top
            ExpModule1.Text1(J).Left = ExpModule1.Label1(J).Left + ExpModule1.Label1(J).Width
            ExpModule1.Text1(J).Height = ExpModule1.Label1(J).Height
        Next

        ' Boxes 20 to 23 hold a four-line block and boxes 24 to 31 an eight-line block. Every
        ' right-column box gets width 3200 and a limit of 30 characters.
        ExpModule1.Label1(20).Text = "其它說明4行"
        ExpModule1.Text1(20).Width = ScrRate2 * 3200
        ExpModule1.Text1(20).MaxLength = 30

        ExpModule1.Label1(21).Text = "第 2 行"
        ExpModule1.Text1(21).Width = ScrRate2 * 3200
        ExpModule1.Text1(21).MaxLength = 30

        ExpModule1.Label1(22).Text = "第 3 行"
        ExpModule1.Text1(22).Width = ScrRate2 * 3200
        ExpModule1.Text1(22).MaxLength = 30

        ExpModule1.Label1(23).Text = "第 4 行"
        ExpModule1.Text1(23).Width = ScrRate2 * 3200
        ExpModule1.Text1(23).MaxLength = 30

        ' The eight-line block starts mid-column at box 24, straight after the four-line block,
        ' with no spacer row.
        ExpModule1.Label1(24).Text = "檢驗規範8行"
        ExpModule1.Text1(24).Width = ScrRate2 * 3200
        ExpModule1.Text1(24).MaxLength = 30

        ExpModule1.Label1(25).Text = "第 2 行"
        ExpModule1.Text1(25).Width = ScrRate2 * 3200
        ExpModule1.Text1(25).MaxLength = 30

        ExpModule1.Label1(26).Text = "第 3 行"
        ExpModule1.Text1(26).Width = ScrRate2 * 3200
        ExpModule1.Text1(26).MaxLength = 30

        ExpModule1.Label1(27).Text = "第 4 行"
        ExpModule1.Text1(27).Width = ScrRate2 * 3200
        ExpModule1.Text1(27).MaxLength = 30

        ExpModule1.Label1(28).Text = "第 5 行"
        ExpModule1.Text1(28).Width = ScrRate2 * 3200
        ExpModule1.Text1(28).MaxLength = 30

        ExpModule1.Label1(29).Text = "第 6 行"
        ExpModule1.Text1(29).Width = ScrRate2 * 3200
        ExpModule1.Text1(29).MaxLength = 30

        ExpModule1.Label1(30).Text = "第 7 行"
        ExpModule1.Text1(30).Width = ScrRate2 * 3200
        ExpModule1.Text1(30).MaxLength = 30

        ExpModule1.Label1(31).Text = "第 8 行"
        ExpModule1.Text1(31).Width = ScrRate2 * 3200
        ExpModule1.Text1(31).MaxLength = 30

        ' Focus goes to the key box, so typing on this page begins at box 0 in both the new and
        ' existing cases.
        ExpModule1.Text1(0).Focus()
    End Sub
End Class
