' Lays out the item-browsing screen for the mode held in Para2 (AM, CK, DL, CP or PR), with paging
' buttons, column headers and three help lines. It then positions the shared recordset Rs1 at the
' remembered page start and fills the first display row from that record. It reads and updates
' form-level state: BeginShow, PageBeginItem, PageEndItem and CC. Rs1 must already be open and
' non-empty before this runs.
Imports ADODB

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Public Sub MatDesItemShow()
        ControlHide()
        ' Only these five modes show the end button; any other Para2 leaves it hidden after
        ' ControlHide.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ScrRate * 5800
            CmdReturn(0).Left = ScrRate2 * 8500
            CmdReturn(0).Height = ScrRate * 500
            CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
        End If
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6400
            CmdPrtA.Left = ScrRate2 * 7600
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' Help labels stack 300 units apart, so with I% = 2 the top is ScrRate * 6600.
        For I% = 0 To 2
            LblExp(I%).Visible = True
            LblExp(I%).Top = ScrRate * 6000 + ScrRate * 300 * I%
            LblExp(I%).Left = ScrRate2 * 500
            LblExp(I%).Height = ScrRate * 300
            LblExp(I%).Width = ScrRate2 * 8000
        Next
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "PR" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !! "
        End If
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        For I% = 0 To 2
            Cmd1(I%).Visible = True
            Cmd1(I%).Top = ScrRate * 700
            ' Three equal buttons sit side by side, so button 2 starts at ScrRate2 * 6400.
            Cmd1(I%).Left = ScrRate2 * 0 + ScrRate2 * I% * 3200
            Cmd1(I%).Height = ScrRate * 500
            Cmd1(I%).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一品名代碼搜尋 "
        TxtR0(0).Text = "品名代碼"
        TxtR0(1).Text = "分件品名 1 行"
        TxtR0(2).Text = "分件品名 2 行"
        ' In print mode column 3 shows the CHO1 field; every other mode shows CHOK.
        If Para2 = "PR" Then TxtR0(3).Text = "選" Else TxtR0(3).Text = "審好"
        ' The first display starts at the first record and clears BeginShow, so later calls
        ' reposition by seeking the remembered page start.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("DESCODE").Value
            BeginShow = "N"
        Else
            ' Seek relies on Rs1 being open on an index keyed by DESCODE; a miss leaves EOF, so it
            ' falls back to the first record.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("DESCODE").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("DESCODE").Value
            End If
        End If
        TxtR1(0).Text = Rs1.Fields("DESCODE").Value
        TxtR1(1).Text = Rs1.Fields("MATNME01").Value
        ' Convert.ToString turns a DBNull value into an empty string.
        TxtR1(2).Text = Convert.ToString(Rs1.Fields("MATNME02").Value)
        If Para2 = "PR" Then TxtR1(3).Text = Convert.ToString(Rs1.Fields("CHO1").Value) Else TxtR1(3).Text = Convert.ToString(Rs1.Fields("CHOK").Value)
        ' Stepping past the shown row finds PageEndItem; on the last record it steps back so
        ' PageEndItem is that row, then returns to EOF and sets CC to 16.
        Rs1.MoveNext()
        If Rs1.EOF Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("DESCODE").Value
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("DESCODE").Value
        End If
    End Sub
End Class
