' Prepares the entry screen for the number typed in TxtNbr(0). It clears the form with
' ControlHide, looks the number up in Rs1 with an ADO Seek, and lays out 22 caption and text-box
' rows grouped under five blue headings. When no record matches, the boxes are emptied and limited
' to 30 characters for new entry. When one matches, the boxes are filled from that record's fields
' for editing. Either way a banner in LblExp(0) asks the user to press PAGEDOWN to save, and focus
' goes to the first box.
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments: its input is the current text of TxtNbr(0), and it moves the position of
    ''' Rs1.
    ''' </summary>
    Sub MatDesAdd()
        Dim I As Integer

        ' Hiding controls first leaves only the banner, headings and rows set up below visible.
        ControlHide()

        ' adSeekFirstEQ moves Rs1 to the first index entry equal to the typed number, and EOF
        ' afterwards means there was no match, which picks the new-record branch.
        Rs1.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)

        If Rs1.EOF Then
            ' The banner's width and height are scaled by ScrRate2 and ScrRate, but its Top and
            ' Left are fixed values.
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = 1000
            LblExp(0).Width = ScrRate2 * 9600
            LblExp(0).Height = ScrRate * 300
            LblExp(0).Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !! "


            ' Rows 0 to 21 form five groups (0-2, 3-4, 5-9, 10-13 and 14-21), matching the line
            ' counts in the heading texts: 3, 2, 5, 4 and 8.
            For I = 0 To 21
                ' The headings and captions do not depend on I, so setting them on every pass
                ' gives the same result as setting them once.
                Label1(70).Visible = True
                Label1(70).Top = ScrRate * 400
                Label1(70).Left = ScrRate2 * 500
                Label1(70).Width = ScrRate2 * 1500
                Label1(70).Height = ScrRate * 300
                Label1(70).ForeColor = Color.Blue
                Label1(70).Text = "分件品名3行"
                Label1(69).Visible = True
                ' Each heading's Top equals the Top of its group's first row: for row 3, 400 + 300
                ' * 3 = 1300, scaled by ScrRate, and rows 5, 10 and 14 give 1900, 3400 and 4600
                ' the same way.
                Label1(69).Top = ScrRate * 1300
                Label1(69).Left = ScrRate2 * 500
                Label1(69).Width = ScrRate2 * 1500
                Label1(69).Height = ScrRate * 300
                Label1(69).ForeColor = Color.Blue
                Label1(69).Text = "材質簡名2行"
                Label1(68).Visible = True
                Label1(68).Top = ScrRate * 1900
                Label1(68).Left = ScrRate2 * 500
                Label1(68).Width = ScrRate2 * 1500
                Label1(68).Height = ScrRate * 300
                Label1(68).ForeColor = Color.Blue
                Label1(68).Text = "材質說明5行"
                Label1(67).Visible = True
                Label1(67).Top = ScrRate * 3400
                Label1(67).Left = ScrRate2 * 500
                Label1(67).Width = ScrRate2 * 1500
                Label1(67).Height = ScrRate * 300
                Label1(67).ForeColor = Color.Blue
                Label1(67).Text = "其它說明4行"
                Label1(66).Visible = True
                Label1(66).Top = ScrRate * 4600
                Label1(66).Left = ScrRate2 * 500
                Label1(66).Width = ScrRate2 * 1500
                Label1(66).Height = ScrRate * 300
                Label1(66).ForeColor = Color.Blue
                Label1(66).Text = "檢驗規範8行"
                Label1(I).Visible = True
                ' Rows stack 300 units apart starting at 400, so row 21 sits at (400 + 6300) *
                ' ScrRate = 6700 * ScrRate.
                Label1(I).Top = ScrRate * 400 + ScrRate * 300 * I
                ' Captions span 2000 to 2800 and text boxes start at 2800 (both scaled by
                ' ScrRate2), so the two columns meet without overlapping, and the headings sit
                ' further left at 500.
                Label1(I).Left = ScrRate2 * 2000
                Label1(I).Width = ScrRate2 * 800
                Label1(I).Height = ScrRate * 300
                Text1(I).Visible = True
                Text1(I).Top = ScrRate * 400 + ScrRate * 300 * I
                Text1(I).Left = ScrRate2 * 2800
                Text1(I).Width = ScrRate2 * 5000
                Text1(I).Height = ScrRate * 300

                ' Clearing the text and setting the 30-character limit happen only in the
                ' new-record branch; the edit branch leaves MaxLength as it was.
                Text1(I).Text = ""
                Text1(I).MaxLength = 30
                ' Caption numbers restart at 1 in each group, so each one gives the line's
                ' position under its heading.
                Label1(0).Text = "第 1 行"
                Label1(1).Text = "第 2 行"
                Label1(2).Text = "第 3 行"
                Label1(3).Text = "第 1 行"
                Label1(4).Text = "第 2 行"
                Label1(5).Text = "第 1 行"
                Label1(6).Text = "第 2 行"
                Label1(7).Text = "第 3 行"
                Label1(8).Text = "第 4 行"
                Label1(9).Text = "第 5 行"
                Label1(10).Text = "第 1 行"
                Label1(11).Text = "第 2 行"
                Label1(12).Text = "第 3 行"
                Label1(13).Text = "第 4 行"
                Label1(14).Text = "第 1 行"
                Label1(15).Text = "第 2 行"
                Label1(16).Text = "第 3 行"
                Label1(17).Text = "第 4 行"
                Label1(18).Text = "第 5 行"
                Label1(19).Text = "第 6 行"
                Label1(20).Text = "第 7 行"
                Label1(21).Text = "第 8 行"
            Next I
            Text1(0).Focus()
        Else
            ' Same banner placement as the new-record branch, with text saying the record already
            ' exists and can be changed here.
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = 1000
            LblExp(0).Width = ScrRate2 * 9600
            LblExp(0).Height = ScrRate * 300
            LblExp(0).Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "


            ' Same layout loop as the new-record branch, except that each box is filled from Rs1
            ' and its length limit is not touched.
            For I = 0 To 21
                If I <= 9 Then
                    DD = "0" & Str(I + 1)
                Else : DD = Str(I + 1)
                End If
                Text1(I).Text = Rs1.Fields(I + 1).Value
                Label1(70).Visible = True
                Label1(70).Top = ScrRate * 400
                Label1(70).Left = ScrRate2 * 500
                Label1(70).Width = ScrRate2 * 1500
                Label1(70).Height = ScrRate * 300
                Label1(70).ForeColor = Color.Blue
                Label1(70).Text = "分件品名3行"
                Label1(69).Visible = True
                Label1(69).Top = ScrRate * 1300
                Label1(69).Left = ScrRate2 * 500
                Label1(69).Width = ScrRate2 * 1500
                Label1(69).Height = ScrRate * 300
                Label1(69).ForeColor = Color.Blue
                Label1(69).Text = "材質簡名2行"
                Label1(68).Visible = True
                Label1(68).Top = ScrRate * 1900
                Label1(68).Left = ScrRate2 * 500
                Label1(68).Width = ScrRate2 * 1500
                Label1(68).Height = ScrRate * 300
                Label1(68).ForeColor = Color.Blue
                Label1(68).Text = "材質說明5行"
                Label1(67).Visible = True
                Label1(67).Top = ScrRate * 3400
                Label1(67).Left = ScrRate2 * 500
                Label1(67).Width = ScrRate2 * 1500
                Label1(67).Height = ScrRate * 300
                Label1(67).ForeColor = Color.Blue
                Label1(67).Text = "其它說明4行"
                Label1(66).Visible = True
                Label1(66).Top = ScrRate * 4600
                Label1(66).Left = ScrRate2 * 500
                Label1(66).Width = ScrRate2 * 1500
                Label1(66).Height = ScrRate * 300
                Label1(66).ForeColor = Color.Blue
                Label1(66).Text = "檢驗規範8行"
                Label1(I).Visible = True
                Label1(I).Top = ScrRate * 400 + ScrRate * 300 * I
                Label1(I).Left = ScrRate2 * 2000
                Label1(I).Width = ScrRate2 * 800
                Label1(I).Height = ScrRate * 300
                Text1(I).Visible = True
                Text1(I).Top = ScrRate * 400 + ScrRate * 300 * I
                Text1(I).Left = ScrRate2 * 2800
                Text1(I).Width = ScrRate2 * 5000
                Text1(I).Height = ScrRate * 300
                Label1(0).Text = "第 1 行"
                Label1(1).Text = "第 2 行"
                Label1(2).Text = "第 3 行"
                Label1(3).Text = "第 1 行"
                Label1(4).Text = "第 2 行"
                Label1(5).Text = "第 1 行"
                Label1(6).Text = "第 2 行"
                Label1(7).Text = "第 3 行"
                Label1(8).Text = "第 4 行"
                Label1(9).Text = "第 5 行"
                Label1(10).Text = "第 1 行"
                Label1(11).Text = "第 2 行"
                Label1(12).Text = "第 3 行"
                Label1(13).Text = "第 4 行"
                Label1(14).Text = "第 1 行"
                Label1(15).Text = "第 2 行"
                Label1(16).Text = "第 3 行"
                Label1(17).Text = "第 4 行"
                Label1(18).Text = "第 5 行"
                Label1(19).Text = "第 6 行"
                Label1(20).Text = "第 7 行"
                Label1(21).Text = "第 8 行"
            Next I
            Text1(0).Focus()
        End If
    End Sub
End Class
