' Opens one record for adding or amending on a single screen. The routine looks up the number in
' TxtNbr0 in the recordset Rs1. It sets NewItem to "Y" or "N", then either clears the thirty entry
' boxes or fills them from the matching row. It then lays the boxes out as two columns of fifteen
' caption/box rows, sets captions, input limits and widths, and places a hint label to the right
' of each box. Box widths must be final before the hint loops run, because each hint's position is
' worked out from them.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub SasoItemAmd()
        ControlHide()
        ' With adSeekFirstEQ, Seek moves to the first index entry equal to the key, and it leaves
        ' the recordset at EOF when nothing matches; the branch below tests that. ADO Seek works
        ' only on a recordset opened with an index chosen, so Rs1 must be prepared that way before
        ' this runs.
        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF Then
            ' NewItem records which branch ran: "Y" when no row matched the key, "N" when one did.
            NewItem = "Y"
            '提示訊息
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = 1000
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Height = ScrRate * 300
            LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"

            ' In the left column, each row is 300 units (scaled by ScrRate) below the one before,
            ' starting at 1000. With ScrRate 1, the last row, I = 14, sits at 1000 + 4200 = 5200.
            ' Each box starts where its 800-wide caption ends.
            For I = 0 To 14
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
                Me.Controls("Label1" & I).Left = ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ScrRate * 300

                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ScrRate2 * 3000
                Me.Controls("Text1" & I).Height = ScrRate * 300
                ' Every box is emptied so a new record starts blank; the shared layout after the
                ' If never touches Text.
                Me.Controls("Text1" & I).Text = ""
            Next
            ' I - 15 restarts the row count, so Text115 shares the first row with Text10, and I =
            ' 29 lands at 5200, the same as I = 14.
            For I = 15 To 29
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * 300 * (I - 15)
                Me.Controls("Label1" & I).Left = ScrRate2 * 4800
                Me.Controls("Label1" & I).Width = ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ScrRate * 300

                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ScrRate2 * 3000
                Me.Controls("Text1" & I).Height = ScrRate * 300
                Me.Controls("Text1" & I).Text = ""
            Next
            ' Only the SASO number box is prefilled, with the searched key trimmed of spaces.
            Text11.Text = Trim(TxtNbr0.Text)
        Else
            NewItem = "N"

            '提示訊息
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = 1000
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Height = ScrRate * 300
            LblExp0.Text = "這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"

            ' The fields fill the boxes in order: ITMREC, SASONBR and FCTY go to Text10 through
            ' Text12, SDES1 and SDES2 go to Text13 and Text14, and DES1 through DES20 go to Text15
            ' through Text124.
            Text10.Text = Rs1.Fields("ITMREC").Value
            Text11.Text = Rs1.Fields("SASONBR").Value
            Text12.Text = Rs1.Fields("FCTY").Value
            Text13.Text = Rs1.Fields("SDES1").Value
            Text14.Text = Rs1.Fields("SDES2").Value
            Text15.Text = Rs1.Fields("DES1").Value
            Text16.Text = Rs1.Fields("DES2").Value
            Text17.Text = Rs1.Fields("DES3").Value
            Text18.Text = Rs1.Fields("DES4").Value
            Text19.Text = Rs1.Fields("DES5").Value
            Text110.Text = Rs1.Fields("DES6").Value
            Text111.Text = Rs1.Fields("DES7").Value
            Text112.Text = Rs1.Fields("DES8").Value
            Text113.Text = Rs1.Fields("DES9").Value
            Text114.Text = Rs1.Fields("DES10").Value
            Text115.Text = Rs1.Fields("DES11").Value
            Text116.Text = Rs1.Fields("DES12").Value
            Text117.Text = Rs1.Fields("DES13").Value
            Text118.Text = Rs1.Fields("DES14").Value
            Text119.Text = Rs1.Fields("DES15").Value
            Text120.Text = Rs1.Fields("DES16").Value
            Text121.Text = Rs1.Fields("DES17").Value
            Text122.Text = Rs1.Fields("DES18").Value
            Text123.Text = Rs1.Fields("DES19").Value
            Text124.Text = Rs1.Fields("DES20").Value
            ' The last five boxes have no field behind them, so they are emptied and no text from
            ' an earlier record stays on screen.
            Text125.Text = ""
            Text126.Text = ""
            Text127.Text = ""
            Text128.Text = ""
            Text129.Text = ""
            Text129.Text = ""
        End If
        ' This layout runs in both branches and sets only position and size, so the values loaded
        ' above are kept.
        For I = 0 To 14
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
            Me.Controls("Label1" & I).Left = ScrRate2 * 0
            Me.Controls("Label1" & I).Width = ScrRate2 * 800
            Me.Controls("Label1" & I).Height = ScrRate * 300

            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Text1" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
            Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
            Me.Controls("Text1" & I).Width = ScrRate2 * 3000
            Me.Controls("Text1" & I).Height = ScrRate * 300
        Next
        For I = 15 To 29
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * 300 * (I - 15)
            Me.Controls("Label1" & I).Left = ScrRate2 * 4800
            Me.Controls("Label1" & I).Width = ScrRate2 * 800
            Me.Controls("Label1" & I).Height = ScrRate * 300

            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
            Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
            Me.Controls("Text1" & I).Width = ScrRate2 * 3000
            Me.Controls("Text1" & I).Height = ScrRate * 300
        Next
        ' Label15 through Label115 read together as one instruction spread over the rows: the
        ' twenty description rows take the general item names used with this SASO number, such as
        ' LAMP or MIRROR. The captions after that are blank, and the last five are marked unused.
        Label10.Text = "SASO序號 "
        Label11.Text = "SASO編號"
        Label12.Text = "對應工廠"
        Label13.Text = "品名 1行"
        Label14.Text = "品名 2行"
        Label15.Text = "此處 20"
        Label16.Text = "行是要你"
        Label17.Text = "將使用此"
        Label18.Text = "SASO編號"
        Label19.Text = "所對應的"
        Label110.Text = "一般品名"
        Label111.Text = "如 LAMP"
        Label112.Text = "LIGHT,"
        Label113.Text = "MIRROR,"
        Label114.Text = "BUMPER"
        Label115.Text = "... 等"
        Label116.Text = ""
        Label117.Text = ""
        Label118.Text = ""
        Label119.Text = ""
        Label120.Text = ""
        Label121.Text = ""
        Label122.Text = ""
        Label123.Text = ""
        Label124.Text = ""
        Label125.Text = "無用途"
        Label126.Text = "無用途"
        Label127.Text = "無用途"
        Label128.Text = "無用途"
        Label129.Text = "無用途"

        ' MaxLength limits only what the user types; text already loaded from the record is not
        ' cut to these lengths.
        Text10.MaxLength = 8
        Text11.MaxLength = 22
        Text12.MaxLength = 8
        Text13.MaxLength = 30
        Text14.MaxLength = 30
        Text15.MaxLength = 30
        Text16.MaxLength = 30
        Text17.MaxLength = 30
        Text18.MaxLength = 30
        Text19.MaxLength = 30
        Text110.MaxLength = 30
        Text111.MaxLength = 30
        Text112.MaxLength = 30
        Text113.MaxLength = 30
        Text114.MaxLength = 30
        Text115.MaxLength = 30
        Text116.MaxLength = 30
        Text117.MaxLength = 30
        Text118.MaxLength = 30
        Text119.MaxLength = 30
        Text120.MaxLength = 30
        Text121.MaxLength = 30
        Text122.MaxLength = 30
        Text123.MaxLength = 30
        Text124.MaxLength = 30
        Text125.MaxLength = 30
        Text126.MaxLength = 30
        Text127.MaxLength = 30
        Text128.MaxLength = 30
        Text129.MaxLength = 30

        ' These widths replace the 3000 set by the layout loops for Text10 through Text12. They
        ' must come before the hint loops, which place each hint from its box's final width.
        Text10.Width = ScrRate2 * 1400
        Text11.Width = ScrRate2 * 2500
        Text12.Width = ScrRate2 * 1400
        Text13.Width = ScrRate2 * 3000
        Text14.Width = ScrRate2 * 3000
        Text15.Width = ScrRate2 * 3000
        Text16.Width = ScrRate2 * 3000
        Text17.Width = ScrRate2 * 3000
        Text18.Width = ScrRate2 * 3000
        Text19.Width = ScrRate2 * 3000
        Text110.Width = ScrRate2 * 3000
        Text111.Width = ScrRate2 * 3000
        Text112.Width = ScrRate2 * 3000
        Text113.Width = ScrRate2 * 3000
        Text114.Width = ScrRate2 * 3000
        Text115.Width = ScrRate2 * 3000
        Text116.Width = ScrRate2 * 3000
        Text117.Width = ScrRate2 * 3000
        Text118.Width = ScrRate2 * 3000
        Text119.Width = ScrRate2 * 3000
        Text120.Width = ScrRate2 * 3000
        Text121.Width = ScrRate2 * 3000
        Text122.Width = ScrRate2 * 3000
        Text123.Width = ScrRate2 * 3000
        Text124.Width = ScrRate2 * 3000
        Text125.Width = ScrRate2 * 3000
        Text126.Width = ScrRate2 * 3000
        Text127.Width = ScrRate2 * 3000
        Text128.Width = ScrRate2 * 3000
        Text129.Width = ScrRate2 * 3000
        For I = 70 To 84
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Top = Me.Controls("Label1" & (I - 70)).Top
            Me.Controls("Label1" & I).Left = Me.Controls("Label1" & (I - 70)).Left + Me.Controls("Label1" & (I - 70)).Width + Me.Controls("Text1" & (I - 70)).Width
            ' A left-column hint stretches to the right column's start at 4800. With ScrRate2 1,
            ' the hint for Text10 starts at 0 + 800 + 1400 = 2200 and is 4800 -
            ' 2200 = 2600 wide. The hint for Text11 starts at 800 + 2500 = 3300 and is 1500 wide.
            Me.Controls("Label1" & I).Width = ScrRate2 * 4800 - Me.Controls("Label1" & I).Left
            Me.Controls("Label1" & I).Height = ScrRate * 300
        Next
        ' The right-column hints work the same way: I - 70 runs from 15 to 29, pairing Label185
        ' with Text115 and Label199 with Text129.
        For I = 85 To 99
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Top = Me.Controls("Label1" & (I - 70)).Top
            Me.Controls("Label1" & I).Left = Me.Controls("Label1" & (I - 70)).Left + Me.Controls("Label1" & (I - 70)).Width + Me.Controls("Text1" & (I - 70)).Width
            ' A right-column hint stretches to 9600, the same width as LblExp0. With ScrRate2 1,
            ' it starts at 4800 + 800 + 3000 = 8600 and is 1000 wide.
            Me.Controls("Label1" & I).Width = ScrRate2 * 9600 - Me.Controls("Label1" & I).Left
            Me.Controls("Label1" & I).Height = ScrRate * 300
        Next

        ' The hint texts state each box's limit in characters and repeat the MaxLength values set
        ' above, so the two must change together; the last five say no input is needed.
        Label170.Text = "最多8碼"
        Label171.Text = "最多22碼"
        Label172.Text = "最多8碼"
        Label173.Text = "最多30碼"
        Label174.Text = "最多30碼"
        Label175.Text = "最多30碼"
        Label176.Text = "最多30碼"
        Label177.Text = "最多30碼"
        Label178.Text = "最多30碼"
        Label179.Text = "最多30碼"
        Label180.Text = "最多30碼"
        Label181.Text = "最多30碼"
        Label182.Text = "最多30碼"
        Label183.Text = "最多30碼"
        Label184.Text = "最多30碼"
        Label185.Text = "最多30碼"
        Label186.Text = "最多30碼"
        Label187.Text = "最多30碼"
        Label188.Text = "最多30碼"
        Label189.Text = "最多30碼"
        Label190.Text = "最多30碼"
        Label191.Text = "最多30碼"
        Label192.Text = "最多30碼"
        Label193.Text = "最多30碼"
        Label194.Text = "最多30碼"
        Label195.Text = "不用輸"
        Label196.Text = "不用輸"
        Label197.Text = "不用輸"
        Label198.Text = "不用輸"
        Label199.Text = "不用輸"

        ' Focus goes to the SASO number box, Text11, not to the first box, Text10.
        Text11.Focus()
    End Sub
End Class
