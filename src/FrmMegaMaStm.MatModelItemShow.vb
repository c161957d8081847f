' Lays out a paged browsing screen for part records held in the ADODB recordset Rs1, plus the two
' prompts used to look a part up. MatModelItemShow hides other controls and places the exit
' button, three instruction labels and three buttons (previous page, next page, search). It then
' positions Rs1 at the page start, shows that record and notes PageEndItem. Page position is
' shared through BeginShow, PageBeginItem and PageEndItem. All sizes scale by ScrRate vertically
' and ScrRate2 horizontally.
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Sub MatModelItemShow()

        Call ControlHide()

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"


        For I = 0 To 2
            LblExp(I).Visible = True
            ' Labels stack 300 units apart starting at the exit button's top, so the third sits at
            ' ScrRate * 6600.
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 8000
        Next

        LblExp(0).Text = "1. 你要設定那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
        LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
        LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "

        For I = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * (3200)
            ' Each button is 3200 wide and placed at I * 3200, so they abut: the third starts at
            ' 6400 and the row ends at 9600, times ScrRate2.
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 3200

        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一分件編號搜尋 "


        TxtR0(0).Text = "分件編號"
        TxtR0(1).Text = "FELPRO編號"
        TxtR0(2).Text = "分件品名"
        TxtR0(3).Text = "模具總編號"

        ' On first show the page starts at the first record, and BeginShow is cleared so later
        ' calls resume from PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("MATNBR").Value

            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            ' A failed Seek leaves Rs1 at EOF, so the page falls back to the first record.
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("MATNBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("MATNBR").Value
            End If

        End If

        TxtR1(0).Text = Rs1.Fields("MATNBR").Value
        TxtR1(1).Text = Rs1.Fields("OURNBR").Value
        TxtR1(2).Text = Rs1.Fields("MATNME01").Value
        TxtR1(3).Text = Rs1.Fields("GMODELNBR").Value

        Rs1.MoveNext()

        ' Field values can't be read at EOF, so the cursor steps back to take the last record's
        ' MATNBR as PageEndItem, then moves forward again, leaving Rs1 at EOF with CC set to 16.
        If Rs1.EOF = True Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("MATNBR").Value
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("MATNBR").Value
        End If


    End Sub

    Sub MatDesCodeSeek()

        ' The prompt and box here are the same LblNbr(1) and TxtNbr(1) used by MatNbrSeek; only
        ' the prompt text and length limit differ.
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個品名代碼後, 按 ENTER 鍵 !  "

        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 300
        TxtNbr(1).Left = ScrRate2 * (6500)
        TxtNbr(1).Height = ScrRate * 300
        TxtNbr(1).Width = ScrRate2 * 2000
        TxtNbr(1).Text = ""
        ' Codes are limited to 8 characters, against 22 for part numbers in MatNbrSeek.
        TxtNbr(1).MaxLength = 8
        ' The box is emptied and focused so the user types straight into a fresh entry.
        TxtNbr(1).Focus()
    End Sub

    Sub MatNbrSeek()

        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個成品分件[物料]編號後, 按 ENTER 鍵 !  "
        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 300
        TxtNbr(1).Left = ScrRate2 * (6500)
        TxtNbr(1).Height = ScrRate * 300
        TxtNbr(1).Width = ScrRate2 * 2000
        TxtNbr(1).Text = ""
        TxtNbr(1).MaxLength = 22

        TxtNbr(1).Focus()

    End Sub

End Class
