' Lays out this form as a paged pick list and fills the grid DGd1 with up to 15 rows read from the
' recordset Rs15. The top-row buttons Cmd00 to Cmd05 either switch editing modes or hand off to a
' print form. PkMeaItemChoose reads shared state (Para, Para2, FRTCAC, BeginShow, PageBeginItem,
' the totals TTPKG, TTMEA and TTGW) and writes PageBeginItem and PageEndItem back, so a later call
' can resume or move on. Each grid row is built by positioning Rs15, calling FieldValueAdd, then
' copying the 17 text boxes Txt0 to Txt16 into a string array. The mode handlers set Para2 and
' OperMode together before calling PkItemChoose or PiNbrChs.
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it is an Object; in this file it is only reset to an empty
    ''' string by the delete and insert handlers.
    ''' </summary>
    Dim VOTP1
    Public Sub PkMeaItemChoose()
        ControlHide()
        Me.AutoSize = False
        AutoScroll = False
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' The base size is 7200 by 9600 units, scaled by ScrRate vertically and ScrRate2
        ' horizontally; every position below uses the same two factors, so the layout stays
        ' proportional.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' Clearing first means the 15 rows added below are the whole grid, so Rows(0) to Rows(14)
        ' index exactly this page.
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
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

        ' The four labels stack 300 units apart, giving tops of 6000, 6300, 6600 and 6900 times
        ' ScrRate.
        For I As Integer = 0 To 3
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next I

        ' Instruction text is set only for Para "PKMEA" with Para2 "AM", "IN" or "DL"; any other
        ' combination leaves LblExp0 to LblExp2 with whatever text they already held.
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
        ' FRTCAC "2" labels the volume total in CBM and any other value labels it CFT; TTMEA is
        ' shown as is, with no unit conversion.
        If FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If

        For I As Integer = 0 To 2
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            ' Me.Left was set to 0 above, so the three 3200-wide buttons start at 0, 3200 and 6400
            ' and together span the 9600-wide form.
            Me.Controls("Cmd1" & I).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * I * 3200
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 3200
        Next I

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一工廠搜尋 "

        ShowColum = 8

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Places the grid directly under the button row, at ScrRate times 700 plus 500.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the 17 values taken from Txt0 to Txt16 for each row; only the
        ' first nine get names here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows get one sixteenth of the grid height, so a full page
        ' fills the grid; "/" divides in floating point and the result is converted to Integer on
        ' assignment.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "工廠"
        DGd1.Columns(1).Name = "簡名"
        DGd1.Columns(2).Name = "出貨訂單"
        DGd1.Columns(3).Name = "幾箱"
        DGd1.Columns(4).Name = "材積"
        DGd1.Columns(5).Name = "金額"
        DGd1.Columns(6).Name = "餘材積"
        DGd1.Columns(7).Name = "餘金額"
        DGd1.Columns(8).Name = "毛重"

        CC = 1
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"

        ' An empty recordset has BOF and EOF both true; the method returns with the grid empty and
        ' PageBeginItem unchanged.
        If Rs15.BOF And Rs15.EOF Then
            Exit Sub
        End If

        ' "Y" starts the page at the first record and is then reset to "N", so later calls resume
        ' at the saved PageBeginItem instead.
        If BeginShow = "Y" Then
            Rs15.MoveFirst()
            PageBeginItem = Rs15.Fields("FCTY").Value
            BeginShow = "N"
        Else
            Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

            ' If the saved key is no longer found, the seek leaves Rs15 at EOF and the page falls
            ' back to the first record.
            If Not Rs15.EOF Then
                PageBeginItem = Rs15.Fields("FCTY").Value
            Else
                Rs15.MoveFirst()
                PageBeginItem = Rs15.Fields("FCTY").Value
            End If
        End If

        ' Positions the cursor again on PageBeginItem, which the block above has just confirmed or
        ' replaced with an existing key.
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"
        Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

        ' The same rule repeats for all 16 positions. If Rs15 is on a record, GG is "1". Past the
        ' end, MovePrevious returns to the last record and GG is "0". After that, every later
        ' MoveNext hits EOF again, so the remaining slots all repeat the last record with GG "0".
        ' Example: three records from the page start give GG "1" for slots 1 to 3, and slots 4 to
        ' 16 reread record 3 with GG "0".
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Snapshots the text boxes right after FieldValueAdd; strings are immutable, so the array
        ' keeps these values when the next FieldValueAdd overwrites the boxes.
        Dim S1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim S15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This 16th position fills the text boxes but is not added to the grid. PageEndItem gets
        ' the FCTY of the record after the 15th one shown, or of the last record when the data ran
        ' out.
        Rs15.MoveNext()
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs15.Fields("FCTY").Value
        Else
            Rs15.MovePrevious()
            PageEndItem = Rs15.Fields("FCTY").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' The order of S1 to S15 becomes the top-to-bottom row order in the grid.
        Dim S() As Object = {S1, S2, S3, S4, S5, S6, S7, S8, S9, S10, S11, S12, S13, S14, S15}
        Dim arrItem() As String
        For Each arrItem In S
            DGd1.Rows.Add(arrItem)
        Next

        Dim row As DataGridViewRow
        ' Each of the 15 rows gets the same one-sixteenth height as the header; this indexing
        ' relies on the 15 rows just added.
        row = DGd1.Rows(0)
        row.Height = DGd1.Height / 16
        Dim row1 As DataGridViewRow
        row1 = DGd1.Rows(1)
        row1.Height = DGd1.Height / 16
        Dim row2 As DataGridViewRow
        row2 = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16
        Dim row3 As DataGridViewRow
        row3 = DGd1.Rows(3)
        row3.Height = DGd1.Height / 16
        Dim row4 As DataGridViewRow
        row4 = DGd1.Rows(4)
        row4.Height = DGd1.Height / 16
        Dim row5 As DataGridViewRow
        row5 = DGd1.Rows(5)
        row5.Height = DGd1.Height / 16
        Dim row6 As DataGridViewRow
        row6 = DGd1.Rows(6)
        row6.Height = DGd1.Height / 16
        Dim row7 As DataGridViewRow
        row7 = DGd1.Rows(7)
        row7.Height = DGd1.Height / 16
        Dim row8 As DataGridViewRow
        row8 = DGd1.Rows(8)
        row8.Height = DGd1.Height / 16
        Dim row9 As DataGridViewRow
        row9 = DGd1.Rows(9)
        row9.Height = DGd1.Height / 16
        Dim row10 As DataGridViewRow
        row10 = DGd1.Rows(10)
        row10.Height = DGd1.Height / 16
        Dim row11 As DataGridViewRow
        row11 = DGd1.Rows(11)
        row11.Height = DGd1.Height / 16
        Dim row12 As DataGridViewRow
        row12 = DGd1.Rows(12)
        row12.Height = DGd1.Height / 16
        Dim row13 As DataGridViewRow
        row13 = DGd1.Rows(13)
        row13.Height = DGd1.Height / 16
        Dim row14 As DataGridViewRow
        row14 = DGd1.Rows(14)
        row14.Height = DGd1.Height / 16
        ' Widths are fitted to every cell's content only after all rows exist, so the widest value
        ' on this page sets each column.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Acts only when Para is "PKAM" or "QTAM"; for any other Para the click does nothing.
    ''' </summary>
    Private Sub Cmd00_Click(sender As System.Object, e As System.EventArgs) Handles Cmd00.Click
        If Para = "PKAM" Or Para = "QTAM" Then
            Para2 = "AD"
            OperMode = "AD"

            ControlHide()
            ControlHide2()

            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' In ADO, MoveLast on an empty recordset raises an error, so Rs1 must hold at least
            ' one record here. PiNbrChs then starts from the last record in ITMREC order.
            Rs1.MoveLast()
            PiNbrChs()
        End If

    End Sub

    Private Sub Cmd01_Click(sender As System.Object, e As System.EventArgs) Handles Cmd01.Click

        If Para = "PKAM" Or Para = "QTAM" Then

            Para2 = "AM"
            OperMode = "AM"
            ' "Y" asks for the list to restart at its first record, as BeginShow does in
            ' PkMeaItemChoose above.
            BeginShow = "Y"
            PkItemChoose()
        End If

    End Sub

    Private Sub Cmd02_Click(sender As System.Object, e As System.EventArgs) Handles Cmd02.Click

        If Para = "PKAM" Or Para = "QTAM" Then
            ' Clears VOTP1 and keeps BeginShow "N", so the delete list resumes at the saved page
            ' position.
            VOTP1 = ""

            Para2 = "DL"
            OperMode = "DL"
            BeginShow = "N"

            PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other mode buttons, insert mode is entered whatever Para holds.
    ''' </summary>
    Private Sub Cmd03_Click(sender As System.Object, e As System.EventArgs) Handles Cmd03.Click
        VOTP1 = ""
        Para2 = "IN"
        OperMode = "IN"

        BeginShow = "N"

        PkItemChoose()
    End Sub

    Private Sub Cmd04_Click(sender As System.Object, e As System.EventArgs) Handles Cmd04.Click
        ' The mode variables are set for every Para, but only "PKAM" goes on to open the print
        ' form; otherwise this form stays open with the mode changed.
        Para2 = "PR"
        OperMode = "PR"
        ScreenTurns = "1"

        If Para = "PKAM" Then

            ' PINO carries the header number to the print form, and recordsets are closed before
            ' this form closes and the next one is shown.
            PINO = HeadPino
            Call CloseRsConn()
            PRTFORM = "PKPRNT"
            FromAorB = "A"
            Me.Close()
            ExpPkInvPrt.Show()
        End If


    End Sub

    Private Sub Cmd05_Click(sender As System.Object, e As System.EventArgs) Handles Cmd05.Click
        ' MAUT "1" gets a message box instead of the print form. Otherwise this follows the Cmd04
        ' path but opens ExpPkInvP and leaves Para2, OperMode and ScreenTurns unchanged.
        If MAUT <> "1" Then
            If Para = "PKAM" Then

                PINO = HeadPino
                Call CloseRsConn()
                PRTFORM = "PKPRNT"
                FromAorB = "A"
                Me.Close()
                ExpPkInvP.Show()
            End If
        Else
            MsgBox("專業版以上才有")
        End If

    End Sub


End Class
