' Shows one record for entry or editing, looked up by the number typed in the first number box of
' ExpModule1. FctyListAdd first hides controls through ControlHide, then seeks Rs1 for that
' number. When nothing matches, it prepares blank fields and sets NewItem to "Y". When a record
' matches, it copies 30 columns into the 30 text boxes and sets NewItem to "N". ScreenTurns then
' picks the layout: "1" lays out, captions and limits the 30 fields, while "2" hands over to
' OdrRmkAdd.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    Public Sub FctyListAdd()
        ' Hides controls first, so that only the controls this method later makes visible are on
        ' screen.
        Call ControlHide()
        ' ADODB Seek with adSeekFirstEQ puts Rs1 on the first record whose index key equals the
        ' trimmed number. When no key matches, the cursor lands on EOF, and that is the test that
        ' picks between the new-record branch and the edit branch.
        Rs1.Seek(Trim(ExpModule1.TxtNbr(0).Text), ADODB.SeekEnum.adSeekFirstEQ)
        If Rs1.EOF Then
            ' NewItem records which branch ran: "Y" when the seek found no match, and "N" in the
            ' else branch when it did.
            NewItem = "Y"  ' 新加入
            '畫面顯示
            ExpModule1.LblExp(0).Visible = True
            ' The message line sits at the top of the form, above the field grid that starts at
            ' ScrRate * 1000. Its text asks the user to fill the fields in order and press
            ' PAGEDOWN to save.
            ExpModule1.LblExp(0).Top = 0
            ExpModule1.LblExp(0).Left = 1000
            ExpModule1.LblExp(0).Width = ScrRate2 * 9600
            ExpModule1.LblExp(0).Height = ScrRate * 300
            ExpModule1.LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !! "

            '畫面顯示
            For I As Integer = 0 To 29
                ' Splits the 30 fields into two columns of 15. Indexes 0 to 14 fill the left
                ' column at x = 0, and indexes 15 to 29 fill a right column that starts at
                ' ScrRate2 * 4800.
                If I <= 14 Then
                    ExpModule1.Label1(I).Visible = True
                    ' Each row sits 300 units below the one above it. With ScrRate = 1, index 3
                    ' lands at 1000 + 900 = 1900.
                    ExpModule1.Label1(I).Top = ScrRate * 1000 + ScrRate * 300 * I
                    ExpModule1.Label1(I).Left = ScrRate2 * 0
                    ExpModule1.Label1(I).Width = ScrRate2 * 800
                    ExpModule1.Label1(I).Height = ScrRate * 300

                    ExpModule1.Text1(I).Visible = True
                    ExpModule1.Text1(I).Top = ScrRate * 1000 + ScrRate * 300 * I
                    ' Placing the box at the label's Left plus Width puts it directly after its
                    ' caption. With ScrRate2 = 1 that is 0 + 800 = 800.
                    ExpModule1.Text1(I).Left = ExpModule1.Label1(I).Left + ExpModule1.Label1(I).Width
                    ExpModule1.Text1(I).Width = ScrRate2 * 3000
                    ExpModule1.Text1(I).Height = ScrRate * 300
                    ' Clears any value left over from an earlier record, so that a new entry
                    ' starts blank.
                    ExpModule1.Text1(I).Text = ""
                Else
                    ExpModule1.Label1(I).Visible = True
                    ' Subtracting 15 restarts the row count in the right column. With ScrRate = 1,
                    ' index 18 uses row 3 and lands at 1900, on the same line as index 3.
                    ExpModule1.Label1(I).Top = ScrRate * 1000 + ScrRate * 300 * (I - 15)
                    ExpModule1.Label1(I).Left = ScrRate2 * 4800
                    ExpModule1.Label1(I).Width = ScrRate2 * 800
                    ExpModule1.Label1(I).Height = ScrRate * 300

                    ExpModule1.Text1(I).Visible = True
                    ' Copies the label's Top instead of recomputing it, which keeps each box
                    ' aligned with its caption.
                    ExpModule1.Text1(I).Top = ExpModule1.Label1(I).Top
                    ExpModule1.Text1(I).Left = ExpModule1.Label1(I).Left + ExpModule1.Label1(I).Width
                    ExpModule1.Text1(I).Width = ScrRate2 * 3000
                    ExpModule1.Text1(I).Height = ScrRate * 300
                    ExpModule1.Text1(I).Text = ""
                End If
            Next I
            ' Runs after the clearing loop, because that loop also blanks Text1(0). The typed
            ' number is carried into the code field here, so the user does not have to type it
            ' again.
            ExpModule1.Text1(0).Text = Trim(ExpModule1.TxtNbr(0).Text)
        Else
            NewItem = "N"  ' 原有的資料
            '畫面顯示
            ExpModule1.LblExp(0).Visible = True
            ExpModule1.LblExp(0).Top = 0
            ExpModule1.LblExp(0).Left = 1000
            ExpModule1.LblExp(0).Width = ScrRate2 * 9600
            ExpModule1.LblExp(0).Height = ScrRate * 300
            ' The message for a matched record says the data already exists, can be changed here,
            ' and is saved with PAGEDOWN.
            ExpModule1.LblExp(0).Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "

            ' Box indexes map one-to-one onto record columns, 0 through 29. The caption and length
            ' limit set below for each index describe the same column.
            ExpModule1.Text1(0).Text = Rs1.Fields("CODE").Value
            ExpModule1.Text1(1).Text = Rs1.Fields("SNME").Value
            ExpModule1.Text1(2).Text = Rs1.Fields("NAME").Value
            ExpModule1.Text1(3).Text = Rs1.Fields("ADD1").Value
            ExpModule1.Text1(4).Text = Rs1.Fields("ADD2").Value
            ExpModule1.Text1(5).Text = Rs1.Fields("MAILCODE").Value
            ExpModule1.Text1(6).Text = Rs1.Fields("TEL1").Value
            ExpModule1.Text1(7).Text = Rs1.Fields("TEL2").Value
            ExpModule1.Text1(8).Text = Rs1.Fields("FAX1").Value
            ExpModule1.Text1(9).Text = Rs1.Fields("FAX2").Value
            ExpModule1.Text1(10).Text = Rs1.Fields("EMAIL1").Value
            ExpModule1.Text1(11).Text = Rs1.Fields("EMAIL2").Value
            ExpModule1.Text1(12).Text = Rs1.Fields("REGISNBR").Value
            ExpModule1.Text1(13).Text = Rs1.Fields("UNINBR").Value
            ExpModule1.Text1(14).Text = Rs1.Fields("PROD").Value
            ExpModule1.Text1(15).Text = Rs1.Fields("BOSS").Value
            ExpModule1.Text1(16).Text = Rs1.Fields("OPER").Value
            ExpModule1.Text1(17).Text = Rs1.Fields("ASIT").Value
            ExpModule1.Text1(18).Text = Rs1.Fields("SHIP").Value
            ExpModule1.Text1(19).Text = Rs1.Fields("SUBNAME").Value
            ExpModule1.Text1(20).Text = Rs1.Fields("SUBADD1").Value
            ExpModule1.Text1(21).Text = Rs1.Fields("SUBADD2").Value
            ExpModule1.Text1(22).Text = Rs1.Fields("SUBTEL1").Value
            ExpModule1.Text1(23).Text = Rs1.Fields("SUBTEL2").Value
            ExpModule1.Text1(24).Text = Rs1.Fields("SUBFAX1").Value
            ExpModule1.Text1(25).Text = Rs1.Fields("SUBFAX2").Value
            ExpModule1.Text1(26).Text = Rs1.Fields("SUBEMAIL1").Value
            ExpModule1.Text1(27).Text = Rs1.Fields("SUBEMAIL2").Value
            ExpModule1.Text1(28).Text = Rs1.Fields("SUBOPER").Value
            ' The last column fills box 29, whose caption below is the trading currency and whose
            ' limit is 3 characters.
            ExpModule1.Text1(29).Text = Rs1.Fields("SCSTDLR").Value

        End If
        ' I.第一部份顯示
        If ScreenTurns = "1" Then
            ' 第一部份顯示
            For I As Integer = 0 To 29
                ' Repeats the two-column geometry for both branches. In the matched branch this is
                ' the first time the boxes are positioned, and the loaded values are left as they
                ' are because this loop sets no Text.
                If I <= 14 Then
                    ExpModule1.Label1(I).Visible = True
                    ' Uses the same row formula as the new-record branch, so both paths give an
                    ' identical grid.
                    ExpModule1.Label1(I).Top = ScrRate * 1000 + ScrRate * 300 * I
                    ExpModule1.Label1(I).Left = ScrRate2 * 0
                    ExpModule1.Label1(I).Width = ScrRate2 * 800
                    ExpModule1.Label1(I).Height = ScrRate * 300

                    ExpModule1.Text1(I).Visible = True
                    ExpModule1.Text1(I).Top = ScrRate * 1000 + ScrRate * 300 * I
                    ExpModule1.Text1(I).Left = ExpModule1.Label1(I).Left + ExpModule1.Label1(I).Width
                    ExpModule1.Text1(I).Width = ScrRate2 * 3000
                    ExpModule1.Text1(I).Height = ScrRate * 300
                Else
                    ExpModule1.Label1(I).Visible = True
                    ExpModule1.Label1(I).Top = ScrRate * 1000 + ScrRate * 300 * (I - 15)
                    ExpModule1.Label1(I).Left = ScrRate2 * 4800
                    ExpModule1.Label1(I).Width = ScrRate2 * 800
                    ExpModule1.Label1(I).Height = ScrRate * 300

                    ExpModule1.Text1(I).Visible = True
                    ' Right-column boxes take their label's Top, keeping each pair on one line.
                    ExpModule1.Text1(I).Top = ExpModule1.Label1(I).Top
                    ExpModule1.Text1(I).Left = ExpModule1.Label1(I).Left + ExpModule1.Label1(I).Width
                    ExpModule1.Text1(I).Width = ScrRate2 * 3000
                    ExpModule1.Text1(I).Height = ScrRate * 300
                End If
            Next I
            ' Sets the captions in the same index order as the record columns above. They cover
            ' code and names, addresses and postal code, phones, faxes, email, registration and
            ' unified numbers, product, staff roles, branch data, and currency.
            ExpModule1.Label1(0).Text = "工廠代碼"
            ExpModule1.Label1(1).Text = "工廠簡名"
            ExpModule1.Label1(2).Text = "工廠全名"
            ExpModule1.Label1(3).Text = "地址1 行"
            ExpModule1.Label1(4).Text = "地止2 行"
            ExpModule1.Label1(5).Text = "郵遞區號"
            ExpModule1.Label1(6).Text = "電話   1"
            ExpModule1.Label1(7).Text = "電話   2"
            ExpModule1.Label1(8).Text = "傳真   1"
            ExpModule1.Label1(9).Text = "傳真   2"
            ExpModule1.Label1(10).Text = "EMAIL  1"
            ExpModule1.Label1(11).Text = "EMAIL  2"
            ExpModule1.Label1(12).Text = "登記證號"
            ExpModule1.Label1(13).Text = "統一編號"
            ExpModule1.Label1(14).Text = "產品項目"
            ExpModule1.Label1(15).Text = "  負責人"
            ExpModule1.Label1(16).Text = "業務經辦"
            ExpModule1.Label1(17).Text = "助理人員"
            ExpModule1.Label1(18).Text = "船務人員"
            ExpModule1.Label1(19).Text = "分廠全名"
            ExpModule1.Label1(20).Text = "分廠地址"
            ExpModule1.Label1(21).Text = "地址2 行"
            ExpModule1.Label1(22).Text = "分廠電話"
            ExpModule1.Label1(23).Text = "電話   2"
            ExpModule1.Label1(24).Text = "分廠傳真"
            ExpModule1.Label1(25).Text = "傳真   2"
            ExpModule1.Label1(26).Text = "分廠EMAIL"
            ExpModule1.Label1(27).Text = "EMAIL  2"
            ExpModule1.Label1(28).Text = "分廠經辦"
            ExpModule1.Label1(29).Text = "交易幣別"

            ' MaxLength caps typed input per field. Each value matches the hint text given to
            ' labels 70 to 99, for example 8 for the code and 3 for the currency.
            ExpModule1.Text1(0).MaxLength = 8
            ExpModule1.Text1(1).MaxLength = 8
            ExpModule1.Text1(2).MaxLength = 30
            ExpModule1.Text1(3).MaxLength = 30
            ExpModule1.Text1(4).MaxLength = 30
            ExpModule1.Text1(5).MaxLength = 7
            ExpModule1.Text1(6).MaxLength = 30
            ExpModule1.Text1(7).MaxLength = 30
            ExpModule1.Text1(8).MaxLength = 20
            ExpModule1.Text1(9).MaxLength = 20
            ExpModule1.Text1(10).MaxLength = 40
            ExpModule1.Text1(11).MaxLength = 40
            ExpModule1.Text1(12).MaxLength = 12
            ExpModule1.Text1(13).MaxLength = 10
            ExpModule1.Text1(14).MaxLength = 30
            ExpModule1.Text1(15).MaxLength = 30
            ExpModule1.Text1(16).MaxLength = 30
            ExpModule1.Text1(17).MaxLength = 30
            ExpModule1.Text1(18).MaxLength = 30
            ExpModule1.Text1(19).MaxLength = 30
            ExpModule1.Text1(20).MaxLength = 30
            ExpModule1.Text1(21).MaxLength = 30
            ExpModule1.Text1(22).MaxLength = 15
            ExpModule1.Text1(23).MaxLength = 15
            ExpModule1.Text1(24).MaxLength = 15
            ExpModule1.Text1(25).MaxLength = 15
            ExpModule1.Text1(26).MaxLength = 30
            ExpModule1.Text1(27).MaxLength = 30
            ExpModule1.Text1(28).MaxLength = 30
            ExpModule1.Text1(29).MaxLength = 3
            ' Overrides the uniform width of 3000 set in the loop, so each box roughly fits its
            ' limit. These widths must be set before the hint loop below, because that loop reads
            ' Text1(I - 70).Width.
            ExpModule1.Text1(0).Width = ScrRate2 * 1400
            ExpModule1.Text1(1).Width = ScrRate2 * 1400
            ExpModule1.Text1(2).Width = ScrRate2 * 3000
            ExpModule1.Text1(3).Width = ScrRate2 * 3000
            ExpModule1.Text1(4).Width = ScrRate2 * 3000
            ExpModule1.Text1(5).Width = ScrRate2 * 1400
            ExpModule1.Text1(6).Width = ScrRate2 * 3000
            ExpModule1.Text1(7).Width = ScrRate2 * 3000
            ExpModule1.Text1(8).Width = ScrRate2 * 2500
            ExpModule1.Text1(9).Width = ScrRate2 * 2500
            ExpModule1.Text1(10).Width = ScrRate2 * 3600
            ExpModule1.Text1(11).Width = ScrRate2 * 3600
            ExpModule1.Text1(12).Width = ScrRate2 * 1800
            ExpModule1.Text1(13).Width = ScrRate2 * 1800
            ExpModule1.Text1(14).Width = ScrRate2 * 3000
            ExpModule1.Text1(15).Width = ScrRate2 * 3000
            ExpModule1.Text1(16).Width = ScrRate2 * 3000
            ExpModule1.Text1(17).Width = ScrRate2 * 3000
            ExpModule1.Text1(18).Width = ScrRate2 * 3000
            ExpModule1.Text1(19).Width = ScrRate2 * 3000
            ExpModule1.Text1(20).Width = ScrRate2 * 3000
            ExpModule1.Text1(21).Width = ScrRate2 * 3000
            ExpModule1.Text1(22).Width = ScrRate2 * 2000
            ExpModule1.Text1(23).Width = ScrRate2 * 2000
            ExpModule1.Text1(24).Width = ScrRate2 * 2000
            ExpModule1.Text1(25).Width = ScrRate2 * 2000
            ExpModule1.Text1(26).Width = ScrRate2 * 3000
            ExpModule1.Text1(27).Width = ScrRate2 * 3000
            ExpModule1.Text1(28).Width = ScrRate2 * 3000
            ' Box 29 gets the narrowest width, matching its 3-character limit.
            ExpModule1.Text1(29).Width = ScrRate2 * 400
            ' Labels 70 to 99 are hint labels, each paired with field I - 70 and placed on the
            ' same row right after that field's box.
            For I As Integer = 70 To 99
                If I <= 84 Then
                    ExpModule1.Label1(I).Visible = True
                    ExpModule1.Label1(I).Top = ExpModule1.Label1(I - 70).Top
                    ' Hint Left is the field label's Left plus the label width plus the box width.
                    ' With ScrRate2 = 1, index 70 gets 0 + 800 + 1400 = 2200.
                    ExpModule1.Label1(I).Left = ExpModule1.Label1(I - 70).Left + ExpModule1.Label1(I - 70).Width + ExpModule1.Text1(I - 70).Width
                    ' A left-column hint stretches to the start of the right column at 4800. For
                    ' index 70 the width is 4800 - 2200 = 2600.
                    ExpModule1.Label1(I).Width = ScrRate2 * 4800 - ExpModule1.Label1(I).Left
                    ExpModule1.Label1(I).Height = ScrRate * 300
                Else
                    ExpModule1.Label1(I).Visible = True
                    ExpModule1.Label1(I).Top = ExpModule1.Label1(I - 70).Top
                    ExpModule1.Label1(I).Left = ExpModule1.Label1(I - 70).Left + ExpModule1.Label1(I - 70).Width + ExpModule1.Text1(I - 70).Width
                    ' A right-column hint stretches to 9600, the same right edge as the message
                    ' line. For index 99 the Left is 4800 + 800 + 400 = 6000, so the width is
                    ' 3600.
                    ExpModule1.Label1(I).Width = ScrRate2 * 9600 - ExpModule1.Label1(I).Left
                    ExpModule1.Label1(I).Height = ScrRate * 300
                End If
            Next I
            ' Each hint text states the length limit of its paired field.
            ExpModule1.Label1(70).Text = "最多8碼"
            ExpModule1.Label1(71).Text = "最多8碼,中文4字"
            ExpModule1.Label1(72).Text = "最多30碼"
            ExpModule1.Label1(73).Text = "最多30碼"
            ExpModule1.Label1(74).Text = "最多30碼"
            ExpModule1.Label1(75).Text = "最多7碼"
            ExpModule1.Label1(76).Text = "最多30碼"
            ExpModule1.Label1(77).Text = "最多30碼"
            ExpModule1.Label1(78).Text = "最多20碼"
            ExpModule1.Label1(79).Text = "最多20碼"
            ExpModule1.Label1(80).Text = "40碼"
            ExpModule1.Label1(81).Text = "40碼"
            ExpModule1.Label1(82).Text = "最多12碼"
            ExpModule1.Label1(83).Text = "最多10碼"
            ExpModule1.Label1(84).Text = "最多30碼"
            ExpModule1.Label1(85).Text = "最多30碼"
            ExpModule1.Label1(86).Text = "最多30碼"
            ExpModule1.Label1(87).Text = "最多30碼"
            ExpModule1.Label1(88).Text = "最多30碼"
            ExpModule1.Label1(89).Text = "最多30碼"
            ExpModule1.Label1(90).Text = "最多30碼"
            ExpModule1.Label1(91).Text = "最多30碼"
            ExpModule1.Label1(92).Text = "最多15碼"
            ExpModule1.Label1(93).Text = "最多15碼"
            ExpModule1.Label1(94).Text = "最多15碼"
            ExpModule1.Label1(95).Text = "最多15碼"
            ExpModule1.Label1(96).Text = "最多30碼"
            ExpModule1.Label1(97).Text = "最多30碼"
            ExpModule1.Label1(98).Text = "最多30碼"
            ' The currency hint gives the 3-character limit along with example codes.
            ExpModule1.Label1(99).Text = "3碼, NT$,US$,RMB..."

            ' Puts the cursor in the code field, the first field of the ordered entry the message
            ' line asks for.
            ExpModule1.Text1(0).Focus()
        End If
        ' This check runs apart from the "1" check. When ScreenTurns is neither "1" nor "2", the
        ' method ends with only the record values and the message line set.
        If ScreenTurns = "2" Then
            Call OdrRmkAdd()
        End If
    End Sub
End Class
