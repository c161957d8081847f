' Builds a 15-row grid listing from the Rs15 recordset in FCTYPINO index order, pages it
' backwards, and handles the form's buttons for adding, modifying, deleting, inserting and
' printing items. PkMeaItemChoose lays out the help labels and paging buttons. It positions Rs15
' at PageBeginItem, or at the first record when BeginShow is "Y", and copies 15 snapshots of
' Txt0–Txt16 into DGd1, recording PageEndItem from the last row. The action handlers set Para2,
' OperMode and BeginShow before they call a listing routine, which reads those values. Cmd10 moves
' PageBeginItem back by up to 15 records in the recordset chosen by TxtR1Show and then redraws the
' matching listing.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Untyped form-level value, so it holds Object. The delete and insert handlers reset it to an
    ''' empty string before they open the item listing.
    ''' </summary>
    Dim VOTP1

    ''' <summary>
    ''' Redraws the whole page from scratch on every call, so Cmd10 can change PageBeginItem and
    ''' call this again. BeginShow = "Y" restarts at the first record and is then cleared to "N", so
    ''' later calls keep the current page start.
    ''' </summary>
    Public Sub PkMeaItemChoose()
        ControlHide()
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' ScrRate scales vertical values (Top, Height) and ScrRate2 scales horizontal ones (Left,
        ' Width), so the layout follows the screen size.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "回裝箱單"

        CmdMea1.Visible = True
        CmdMea1.Top = ScrRate * 6600
        CmdMea1.Left = ScrRate2 * 7500
        CmdMea1.Height = ScrRate * 300
        CmdMea1.Width = ScrRate2 * 2100
        CmdMea1.Text = "重整剩餘材積金額"

        ' Stacks LblExp0–LblExp3 at 300 scaled units apart, so their tops fall at 6000, 6300, 6600
        ' and 6900 before scaling.
        For J = 0 To 3
            Controls("LblExp" & J).Visible = True

            Controls("LblExp" & J).Top = ScrRate * 6000 + ScrRate * 300 * J
            Controls("LblExp" & J).Left = ScrRate2 * 500
            Controls("LblExp" & J).Height = ScrRate * 300
            Controls("LblExp" & J).Width = ScrRate2 * 8500
        Next
        ' Instruction text is set only when Para is "PKMEA". Para2 picks among the modify (AM),
        ' insert-after (IN) and delete (DL) wordings. Any other combination leaves the labels with
        ' whatever text they already had.
        If Para = "PKMEA" Then
            If Para2 = "AM" Then
                LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "IN" Then
                LblExp0.Text = "1. 你要在那一筆資料後面插一項, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要插的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "DL" Then
                LblExp0.Text = "1. 你要刪除那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
        End If
        ' FRTCAC "2" shows the total volume in CBM. Any other value shows the same TTMEA number
        ' labelled CFT, with no conversion.
        If FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If
        ' Places Cmd10, Cmd11 and Cmd12 side by side, each 3200 scaled units wide, at lefts 0,
        ' 3200 and 6400.
        For I = 0 To 2
            Controls("Cmd1" & I).Visible = True
            Controls("Cmd1" & I).Top = ScrRate * 700
            Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Controls("Cmd1" & I).Height = ScrRate * 500
            Controls("Cmd1" & I).Width = ScrRate2 * 3200
        Next

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一工廠搜尋 "
        ' These shared values are set before the FieldValueAdd calls below.
        ShowColum = 8
        CC = 1
        ' The FCTYPINO index must be current before Seek, because Seek searches on the recordset's
        ' active index.
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"

        If BeginShow = "Y" Then
            Rs15.Movefirst()
            PageBeginItem = Rs15.Fields("FCTY").Value
            BeginShow = "N"
        Else
            ' If no record matches PageBeginItem, the page falls back to the first record instead
            ' of failing.
            Rs15.Seek(PageBeginItem)    'Type
            If Rs15.EOF = False Then
                PageBeginItem = Rs15.Fields("FCTY").Value
            Else
                Rs15.Movefirst()
                PageBeginItem = Rs15.Fields("FCTY").Value
            End If
        End If

        ' After requerying and resetting the index, seeks the first key equal to PageBeginItem, so
        ' duplicate keys start the page at their earliest match. If that seek still hits EOF, it
        ' steps back one record and uses GG = "0".
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"
        Rs15.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)    'Type
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The 17 text boxes are copied into an array right after each FieldValueAdd call, so each
        ' grid row keeps the values present at that point.
        Dim Val0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each block repeats one step. It advances one record, and on EOF it moves back onto the
        ' last record and sets GG = "0". For example, if only 3 records remain from the page
        ' start, rows 0–2 use GG = "1", and rows 3–14 are all taken from the last record with GG =
        ' "0".
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.Moveprevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Val14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row also records PageEndItem. In the EOF branch the key is read only after
        ' moving back, because no field can be read at EOF.
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs15.Fields("FCTY").Value
        Else
            Rs15.Moveprevious()
            PageEndItem = Rs15.Fields("FCTY").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Exactly 15 rows are always added, whatever the number of records left.
        Dim AllVal = {Val0, Val1, Val2, Val3, Val4, Val5, Val6, Val7, Val8, Val9, Val10, Val11, Val12, Val13, Val14}
        For Each Item In AllVal
            DGd1.Rows.Add(Item)
        Next

        ' Each row gets one sixteenth of the grid height, which Option Strict Off converts to an
        ' integer. For example, a grid 480 high gives rows of 30, so the 15 rows use 450.
        Dim RowX0 As DataGridViewRow = DGd1.Rows(0)
        RowX0.Height = DGd1.Height / 16
        Dim RowX1 As DataGridViewRow = DGd1.Rows(1)
        RowX1.Height = DGd1.Height / 16
        Dim RowX2 As DataGridViewRow = DGd1.Rows(2)
        RowX2.Height = DGd1.Height / 16
        Dim RowX3 As DataGridViewRow = DGd1.Rows(3)
        RowX3.Height = DGd1.Height / 16
        Dim RowX4 As DataGridViewRow = DGd1.Rows(4)
        RowX4.Height = DGd1.Height / 16
        Dim RowX5 As DataGridViewRow = DGd1.Rows(5)
        RowX5.Height = DGd1.Height / 16
        Dim RowX6 As DataGridViewRow = DGd1.Rows(6)
        RowX6.Height = DGd1.Height / 16
        Dim RowX7 As DataGridViewRow = DGd1.Rows(7)
        RowX7.Height = DGd1.Height / 16
        Dim RowX8 As DataGridViewRow = DGd1.Rows(8)
        RowX8.Height = DGd1.Height / 16
        Dim RowX9 As DataGridViewRow = DGd1.Rows(9)
        RowX9.Height = DGd1.Height / 16
        Dim RowX10 As DataGridViewRow = DGd1.Rows(10)
        RowX10.Height = DGd1.Height / 16
        Dim RowX11 As DataGridViewRow = DGd1.Rows(11)
        RowX11.Height = DGd1.Height / 16
        Dim RowX12 As DataGridViewRow = DGd1.Rows(12)
        RowX12.Height = DGd1.Height / 16
        Dim RowX13 As DataGridViewRow = DGd1.Rows(13)
        RowX13.Height = DGd1.Height / 16
        Dim RowX14 As DataGridViewRow = DGd1.Rows(14)
        RowX14.Height = DGd1.Height / 16

        ' Fits each column to its header and cell contents after the rows are filled.
        DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
  
    ''' <summary>
    ''' Works only in the PKAM or QTAM screens. It moves Rs1 to its last record by ITMREC before
    ''' PiNbrChs runs.
    ''' </summary>
    Private Sub Cmd00_Click(sender As Object, e As System.EventArgs) Handles Cmd00.Click   '新增
        If Para = "PKAM" Or Para = "QTAM" Then
            Para2 = "AD" : OperMode = "AD" : ControlHide() : ControlHide2()
            Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.Movelast()
            PiNbrChs()
        End If
    End Sub
    Private Sub Cmd01_Click(sender As Object, e As System.EventArgs) Handles Cmd01.Click   '修改
        If Para = "PKAM" Or Para = "QTAM" Then
            ' BeginShow = "Y" makes the modify listing start from the first record.
            Para2 = "AM" : OperMode = "AM" : BeginShow = "Y" : PkItemChoose()
        End If
    End Sub
    Private Sub Cmd02_Click(sender As Object, e As System.EventArgs) Handles Cmd02.Click  '項刪除
        If Para = "PKAM" Or Para = "QTAM" Then
            ' BeginShow = "N" keeps the delete listing on the current PageBeginItem.
            VOTP1 = "" : Para2 = "DL" : OperMode = "DL" : BeginShow = "N" : PkItemChoose()
        End If
    End Sub
    Private Sub Cmd03_Click(sender As Object, e As System.EventArgs) Handles Cmd03.Click  '項插入
        ' Unlike add, modify and delete, insert does not check Para.
        VOTP1 = "" : Para2 = "IN" : OperMode = "IN" : BeginShow = "N" : PkItemChoose()
    End Sub
    Private Sub Cmd04_Click(sender As Object, e As System.EventArgs) Handles Cmd04.Click
        Para2 = "PR" : OperMode = "PR" : ScreenTurns = "1"
        ' In this branch the recordset connections are closed before this form closes and the
        ' print form opens. The other assignments still run for any Para.
        If Para = "PKAM" Then : PINO = HeadPino : CloseRsConn() : PRTFORM = "PKPRNT" : Me.Close() : ExpPkInvPrt.Show() : End If
    End Sub
    Private Sub Cmd05_Click(sender As Object, e As System.EventArgs) Handles Cmd05.Click
        ' The print path opens only when MAUT is not "1". Otherwise the user is told it requires
        ' the professional edition or above.
        If MAUT <> "1" Then
            If Para = "PKAM" Then
                PINO = HeadPino : AA = PKNO : CloseRsConn() : PRTFORM = "PKPRNT" : Me.Close() : ExpPkInvP.Show()
            End If

        Else
            MsgBox("專業版以上才有")
        End If
    End Sub
    ''' <summary>
    ''' Tests three independent TxtR1Show cases. Their values differ, so at most one case runs, and
    ''' each case redraws its own listing.
    ''' </summary>
    Private Sub Cmd10_Click(sender As Object, e As System.EventArgs) Handles Cmd10.Click '上頁
        If TxtR1Show = "ODQTRCD" Then
            ' When the current page start is found, the loop steps back up to 15 records. For
            ' example, if the page starts at the 20th record, the new start is the 5th. If it
            ' starts at the 8th, the eighth step reaches BOF, moves forward again and uses the 1st
            ' record.
            Rs2.Seek(PageBeginItem)   'Type
            If Rs2.EOF = False Then
                DD = 1
                Do Until DD > 15
                    Rs2.Moveprevious()
                    If Rs2.BOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value : DD = DD + 1
                    Else
                        Rs2.MoveNext() : PageBeginItem = Rs2.Fields("PINUMBER").Value : DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' When the page start is not found, PageBeginItem is left as it was and the
                ' listing is redrawn from it anyway.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "PKMEA" Then
            ' Same backward step over Rs15 by FCTY. PkMeaItemChoose then seeks this key again and
            ' refills all 15 rows.
            Rs15.Seek(PageBeginItem)   'Type
            If Rs15.EOF = False Then
                DD = 1
                Do Until DD > 15
                    Rs15.Moveprevious()
                    If Rs15.BOF = False Then
                        PageBeginItem = Rs15.Fields("FCTY").Value : DD = DD + 1
                    Else
                        Rs15.MoveNext() : PageBeginItem = Rs15.Fields("FCTY").Value : DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkMeaItemChoose()
        End If
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            ' Used for both the PKAM and PKAD listings, stepping back over Rs1 by ITMREC before
            ' PkItemChoose redraws.
            Rs1.Seek(PageBeginItem)   'Type
            If Rs1.EOF = False Then
                DD = 1
                Do Until DD > 15
                    Rs1.Moveprevious()
                    If Rs1.BOF = False Then
                        PageBeginItem = Rs1.Fields("ITMREC").Value : DD = DD + 1
                    Else
                        Rs1.MoveNext() : PageBeginItem = Rs1.Fields("ITMREC").Value : DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkItemChoose()
        End If
    End Sub
End Class
