' Shows one page of 15 records from the recordset Rs15 in the grid DGd1 and handles the form's
' command buttons. PkMeaItemChoose lays out help labels and paging buttons, positions Rs15 on its
' FCTYPINO index at PageBeginItem, and calls FieldValueAdd once per record. After each call it
' copies the text boxes Txt0 to Txt16 into one grid row. The click handlers set the shared Para2
' and OperMode flags, then hand off to PkItemChoose, PiNbrChs or a print form. Cmd10 moves
' PageBeginItem back up to 15 records in whichever recordset TxtR1Show names, then redraws;
' PageBeginItem, PageEndItem and BeginShow carry the position between these calls.
Imports ADODB
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it is an Object; the delete and insert buttons reset it to an
    ''' empty string before PkItemChoose runs.
    ''' </summary>
    Dim VOTP1

    ''' <summary>
    ''' Rebuilds the page from PageBeginItem; Cmd10 calls it again after moving that key back, so it
    ''' must be safe to rerun on a form already showing a page.
    ''' </summary>
    Sub PkMeaItemChoose()
        ControlHide()
        ' Clearing first matters because 15 rows are appended below and then rows 0 to 14 are
        ' resized by index; leftover rows would keep those indexes and push the new page down.
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Top and Height are multiplied by ScrRate, Left and Width by ScrRate2, so every layout
        ' constant in this method is scaled before use.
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

        ' Each label is found by name in the form's Controls collection and stacked 300 units
        ' apart: LblExp0 at 6000, LblExp1 at 6300, LblExp2 at 6600 and LblExp3 at 6900, each times
        ' ScrRate.
        For i = 0 To 3
            Controls("LblExp" & i).Visible = True
            Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i
            Controls("LblExp" & i).Left = ScrRate2 * 500
            Controls("LblExp" & i).Height = ScrRate * 300
            Controls("LblExp" & i).Width = ScrRate2 * 8500
        Next
        ' Help texts are set only when Para is PKMEA and Para2 is AM, IN or DL; in any other case
        ' the three labels keep whatever text they already had.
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
        ' A FRTCAC of 2 labels the volume total TTMEA as CBM and any other value labels it CFT;
        ' the number itself is shown unchanged, with box count TTPKG and gross weight TTGW beside
        ' it.
        If FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If

        ' The three paging buttons sit side by side, 3200 wide each, at Left 0, 3200 and 6400
        ' times ScrRate2.
        For i = 0 To 2
            Controls("Cmd1" & i).Visible = True
            Controls("Cmd1" & i).Top = ScrRate * 700
            Controls("Cmd1" & i).Left = ScrRate2 * 0 + ScrRate2 * i * 3200
            Controls("Cmd1" & i).Height = ScrRate * 500
            Controls("Cmd1" & i).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一工廠搜尋 "
        ShowColum = 8
        CC = 1
        ' Requery refreshes Rs15 before the index is set; on an empty recordset the method stops
        ' here, leaving labels and buttons shown over an empty grid.
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"
        If Rs15.BOF And Rs15.EOF Then Exit Sub
        ' On a first show the page starts at the first FCTY and BeginShow is cleared; later calls
        ' Seek the saved key and fall back to the first record when Seek finds no match and leaves
        ' the recordset at EOF.
        If BeginShow = "Y" Then
            Rs15.MoveFirst()
            PageBeginItem = Rs15("FCTY").Value
            BeginShow = "N"
        Else
            Rs15.Seek(PageBeginItem)
            If Not Rs15.EOF Then
                PageBeginItem = Rs15("FCTY").Value
            Else
                Rs15.MoveFirst()
                PageBeginItem = Rs15("FCTY").Value
            End If
        End If
        '==============
        Rs15.Requery()
        ' After the second Requery the index must be set again before Seek; the key sought was
        ' just read from a record, so the fill starts on a real record unless the data changed
        ' between the two queries.
        Rs15.Index = "FCTYPINO"
        Rs15.Seek(PageBeginItem)
        If Not Rs15.EOF Then
            ' GG is set before each FieldValueAdd call: 1 when the cursor reached a new record, 0
            ' when it hit EOF and was stepped back onto the last record.
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

' Each snapshot copies the 17 text boxes after FieldValueAdd has filled them, so arrays a1 to a15
' become the page's 15 rows in record order.
Dim a1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Past the end every remaining step goes to EOF and back, so with 3 records left rows 4 to
        ' 15 all repeat the last record with GG 0.
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            Call FieldValueAdd()
            ' PageEndItem keeps the FCTY of the 15th row, the last key of the page.
            PageEndItem = Rs15("FCTY").Value
        Else
            Rs15.MovePrevious()
            ' Read only after MovePrevious, because at EOF there is no current record whose FCTY
            ' could be read.
            PageEndItem = Rs15("FCTY").Value
            GG = "0"
            Call FieldValueAdd()
        End If
Dim a15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Dim list As Object
        Dim ss As String()
        ' Rows.Add takes each string array as that row's cell values in column order, Txt0 filling
        ' the first column.
        list = New Object() {a1, a2, a3, a4, a5, a6, a7, a8, _
                             a9, a10, a11, a12, a13, a14, a15}

        For Each ss In list
            DGd1.Rows.Add(ss)
        Next
        ' Dim ROW 0
        Dim Rows1 As DataGridViewRow = DGd1.Rows(0)
        ' Each of the 15 rows gets a sixteenth of the grid height; a 480-pixel grid gives 30,
        ' while 500 gives 31.25, rounded to 31 on assignment.
        Rows1.Height = DGd1.Height / 16
        '' Dim ROW 1
        Dim Rows2 As DataGridViewRow = DGd1.Rows(1)
        Rows2.Height = DGd1.Height / 16
        'Dim ROW 2
        Dim Rows3 As DataGridViewRow = DGd1.Rows(2)
        Rows3.Height = DGd1.Height / 16
        ' Dim ROW 3
        Dim Rows4 As DataGridViewRow = DGd1.Rows(3)
        Rows4.Height = DGd1.Height / 16
        ' Dim ROW 4
        Dim Rows5 As DataGridViewRow = DGd1.Rows(4)
        Rows5.Height = DGd1.Height / 16
        '' Dim ROW 5
        Dim Rows6 As DataGridViewRow = DGd1.Rows(5)
        Rows6.Height = DGd1.Height / 16
        'Dim ROW 6
        Dim Rows7 As DataGridViewRow = DGd1.Rows(6)
        Rows7.Height = DGd1.Height / 16
        ' Dim ROW 7
        Dim Rows8 As DataGridViewRow = DGd1.Rows(7)
        Rows8.Height = DGd1.Height / 16
        '' Dim ROW 8
        Dim Rows9 As DataGridViewRow = DGd1.Rows(8)
        Rows9.Height = DGd1.Height / 16
        'Dim ROW 9
        Dim Rows10 As DataGridViewRow = DGd1.Rows(9)
        Rows10.Height = DGd1.Height / 16
        '' Dim ROW 10
        Dim Rows11 As DataGridViewRow = DGd1.Rows(10)
        Rows11.Height = DGd1.Height / 16
        'Dim ROW 11
        Dim Rows12 As DataGridViewRow = DGd1.Rows(11)
        Rows12.Height = DGd1.Height / 16
        ' Dim ROW 12
        Dim Rows13 As DataGridViewRow = DGd1.Rows(12)
        Rows13.Height = DGd1.Height / 16
        '' Dim ROW 13
        Dim Rows14 As DataGridViewRow = DGd1.Rows(13)
        Rows14.Height = DGd1.Height / 16
        'Dim ROW 14
        Dim Rows15 As DataGridViewRow = DGd1.Rows(14)
        Rows15.Height = DGd1.Height / 16

        ' Column widths are fitted to every cell after the rows are added, so widths follow the
        ' contents of this page.
        Me.DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub


    ''' <summary>
    ''' Only in PKAM or QTAM mode: switches to add mode, hides both control sets and leaves Rs1 on
    ''' its last record by ITMREC when PiNbrChs runs.
    ''' </summary>
    Private Sub Cmd00_Click(sender As System.Object, e As System.EventArgs) Handles Cmd00.Click
        If Para = "PKAM" Or Para = "QTAM" Then
            Para2 = "AD"
            OperMode = "AD"
            ControlHide()
            ControlHide2()
            Rs1.Requery()
            RS1.Index = "ITMREC"
            Rs1.MoveLast()
            Call PiNbrChs()
        End If
    End Sub

    ''' <summary>
    ''' Edit mode sets BeginShow to Y, the flag PkMeaItemChoose treats as a request to restart at
    ''' the first record, before calling PkItemChoose.
    ''' </summary>
    Private Sub Cmd01_Click(sender As System.Object, e As System.EventArgs) Handles Cmd01.Click
        If Para = "PKAM" Or Para = "QTAM" Then
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            Call PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Unlike edit mode, delete mode clears VOTP1 and leaves BeginShow at N before calling
    ''' PkItemChoose.
    ''' </summary>
    Private Sub Cmd02_Click(sender As System.Object, e As System.EventArgs) Handles Cmd02.Click
        If Para = "PKAM" Or Para = "QTAM" Then
            VOTP1 = ""
            Para2 = "DL"
            OperMode = "DL"
            BeginShow = "N"
            Call PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Insert mode has no Para check, so it runs from any mode; it clears VOTP1 and sets BeginShow
    ''' to N as delete does.
    ''' </summary>
    Private Sub Cmd03_Click(sender As System.Object, e As System.EventArgs) Handles Cmd03.Click
        VOTP1 = ""
        Para2 = "IN"
        OperMode = "IN"
        BeginShow = "N"
        Call PkItemChoose()
    End Sub

    ''' <summary>
    ''' Para2, OperMode and ScreenTurns change even when Para is not PKAM; only in PKAM is HeadPino
    ''' copied to PINO, CloseRsConn called before this form closes, and ExpPkInvPrt shown with
    ''' PRTFORM PKPRNT.
    ''' </summary>
    Private Sub Cmd04_Click(sender As System.Object, e As System.EventArgs) Handles Cmd04.Click
        Para2 = "PR"
        OperMode = "PR"
        ScreenTurns = "1"
        If Para = "PKAM" Then
            PINO = HeadPino
            Call CloseRsConn()
            PRTFORM = "PKPRNT"
            Me.Close()
            ExpPkInvPrt.Show()
        End If
    End Sub
    ''' <summary>
    ''' A MAUT of 1 blocks this with a message saying it needs the professional edition or above;
    ''' otherwise, in PKAM only, PKNO is also copied to AA before switching to ExpPkInvP.
    ''' </summary>
    Private Sub Cmd05_Click(sender As System.Object, e As System.EventArgs) Handles Cmd05.Click
        If MAUT <> "1" Then
            If Para = "PKAM" Then
                PINO = HeadPino
                AA = PKNO
                Call CloseRsConn()
                PRTFORM = "PKPRNT"
                Me.Close()
                ExpPkInvP.Show()
            End If
        Else
            MsgBox("專業版以上才有")
        End If
    End Sub
    ''' <summary>
    ''' Moves PageBeginItem back one page in the recordset TxtR1Show names, then redraws that view;
    ''' each Seek uses whatever index that recordset currently has.
    ''' </summary>
    Private Sub Cmd10_Click(sender As System.Object, e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "ODQTRCD" Then
            ' Seek must find the current page start; if it fails a message appears and
            ' PageBeginItem keeps its value, so the redraw shows the same page.
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                DD = 1
                ' Steps back at most 15 records: from record 20 it lands on record 5; from record
                ' 5 it hits BOF on the fifth step, moves forward once and stops on record 1.
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2("PINUMBER").Value
                        ' MoveNext puts the cursor back on the first record so its key can be
                        ' read; DD 16 and Exit Do both end the loop.
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call PiQtRcdShow()
        End If
        ' Same walk over Rs15 by FCTY, relying on the FCTYPINO index PkMeaItemChoose set;
        ' BeginShow is N after that draw, so the redraw keeps the new key rather than restarting
        ' at the first record.
        If TxtR1Show = "PKMEA" Then
            Rs15.Seek(PageBeginItem)
            If Not Rs15.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs15.MovePrevious()
                    If Not Rs15.BOF Then
                        PageBeginItem = Rs15("FCTY").Value
                        DD = DD + 1
                    Else
                        Rs15.MoveNext()
                        PageBeginItem = Rs15("FCTY").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call PkMeaItemChoose()
        End If
        ' PKAM and PKAD both page over Rs1 by ITMREC and redraw through PkItemChoose; the three
        ' checks are separate Ifs, so each runs in turn.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1("ITMREC").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1("ITMREC").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call PkItemChoose()
        End If
    End Sub
End Class
