' Builds one page of the finished-goods quote or order record browser on the form. It lays out the
' search, filter and paging controls, scaling vertical sizes by ScrRate and horizontal sizes by
' ScrRate2, then fills the 17-column grid DGd1 with 15 records read from the recordset Rs1. The
' page start is kept across calls in PageBeginItem and BeginRecNo, and the page end is left in
' PageEndItem and EndRecNo for code that pages onward. Each grid row is copied from the boxes Txt0
' to Txt16 right after FieldValueAdd runs on the current record, so that call must come before
' each copy. AllNbrSeek shows only the number prompt and puts the cursor in it.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the controls for the mode held in Para and Para2, then shows 15 records starting at
    ''' the saved page start; calling it again after PageBeginItem or BeginRecNo change redraws the
    ''' grid from the new position.
    ''' </summary>
    Public Sub QtOdStaItemShowRt()
        Dim I As Integer
        ' Runs before any layout step, so every control this method needs is set Visible = True
        ' again further down.
        ControlHide()
        ' Clearing first keeps the grid at exactly the 15 rows added below, which the fixed row
        ' indexes 0 to 14 in the height settings rely on.
        DGd1.Rows.Clear()
        ' Para2 picks which exit control appears: the modes AM, CK, DL and CP get the close
        ' button, PR gets the print button instead, and any other value gets neither.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
            CmdReturn0.Visible = True
            CmdReturn0.Top = ScrRate * 6000
            CmdReturn0.Left = ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If

        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6000
            CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2800
            CmdPrtA.Text = "選好後點此印表"
        End If

        ' Controls are looked up by name on the form, so LblExp0 to LblExp2 must be direct
        ' children of the form; they stack 280 units apart, e.g. tops of 6000, 6280 and 6560 when
        ' ScrRate is 1.
        For I = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 280 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 280
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500

        Next
        ' Help texts are filled only for AM and CK; in other modes the three labels are shown with
        ' whatever text they already hold.
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp0.Text = "1. 你要看那一筆資料的相關編號, 就將滑鼠移到那筆資料 !!!!"
            LblExp1.Text = "2. 以編號搜尋時, 可輸入的編號除[原廠]外, 尚有[公司][他廠][客戶] 編號 !!!!"
            LblExp2.Text = "3. 有輸客戶搜尋時, 請將 [排序] 調到 [編號-客戶-日期] ! "
        End If

        ' AutoSize is on, so the label's text sets its real size rather than the Height and Width
        ' given here; its nominal width of 4500 matches the input box's left edge.
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.TextAlign = ContentAlignment.MiddleRight
        LblNbr1.Top = ScrRate * 50
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 280
        LblNbr1.Width = ScrRate2 * 4500
        LblNbr1.Text = "請先輸入一個編號後, 按 ENTER 鍵 !  "


        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 50
        TxtNbr1.Left = ScrRate2 * 4500
        TxtNbr1.Height = ScrRate * 280
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        ' Caps the typed number at 22 characters.
        TxtNbr1.MaxLength = 22

        Label21.Visible = True
        Label21.Top = ScrRate * 400
        Label21.Left = ScrRate2 * 50
        Label21.Height = ScrRate * 280
        Label21.Width = ScrRate2 * 1500
        Label21.Text = "客戶簡名:"

        TxtCstm.Visible = True
        TxtCstm.Top = ScrRate * 400
        TxtCstm.Left = ScrRate2 * 1500
        TxtCstm.Height = ScrRate * 280
        TxtCstm.Width = ScrRate2 * 2000

        Label20.Visible = True
        Label20.Top = ScrRate * 400
        Label20.Left = ScrRate2 * 4850
        Label20.Height = ScrRate * 280
        Label20.Width = ScrRate2 * 1500
        Label20.Text = "國家代碼:"


        TxtCnty.Visible = True
        TxtCnty.Top = ScrRate * 400
        TxtCnty.Left = ScrRate2 * 6350
        TxtCnty.Height = ScrRate * 280
        TxtCnty.Width = ScrRate2 * 2000

        ' Cmd10 to Cmd13 sit in one row, each 2400 wide and shifted by its index, so with ScrRate2
        ' = 1 their left edges are 0, 2400, 4800 and 7200.
        For I = 0 To 3
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            Me.Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 2400
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 2400
        Next

        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一編號搜尋 F2"
        ' The sort button shows the current sort choice from NowIndex in its caption.
        Cmd13.Text = "排序[" & NowIndex & "]"

        ' The record total TtlRecQty is shown in the caption only for ODSTATU and QTSTATU; any
        ' other Para leaves the window title unchanged.
        If Para = "ODSTATU" Then
            Me.Text = "成品成交記錄檔資料庫共有  " & TtlRecQty & "  筆資料 !!!"
        End If

        If Para = "QTSTATU" Then
            Me.Text = "成品報價記錄檔資料庫共有  " & TtlRecQty & "  筆資料 !!!"
        End If


        DGd1.Visible = True
        DGd1.Height = ScrRate * 4150
        DGd1.Width = Me.Width - 20
        ' Places the grid directly under the button row, which works only because the Cmd1 loop
        ' above has already set Cmd10's Top and Height.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the 17 boxes Txt0 to Txt16 copied into each row array below;
        ' columns 13 to 16 carry no header text.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "公司編號"
        DGd1.Columns(1).Name = "原廠編號"
        ' Columns 2 and 4 change their headers between order mode (ODSTATU) and any other Para,
        ' which gets the quote headers.
        If Para = "ODSTATU" Then
            DGd1.Columns(2).Name = "P/I 號"
        Else
            DGd1.Columns(2).Name = "報單號"
        End If
        DGd1.Columns(3).Name = "筆號"
        If Para = "ODSTATU" Then
            DGd1.Columns(4).Name = "下單日"
        Else
            DGd1.Columns(4).Name = "報價日"
        End If
        DGd1.Columns(5).Name = "數量"
        DGd1.Columns(6).Name = "單價"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "一箱"
        DGd1.Columns(9).Name = "材積"
        DGd1.Columns(10).Name = "工廠"
        DGd1.Columns(11).Name = "成本"
        DGd1.Columns(12).Name = "品名"
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' On the first display the page starts at the first record in index order, and both its
        ' key value (IndexField) and its ITMREC are saved so later calls can return to it.
        If BeginShow = "Y" Then
            ' Assumes Rs1 holds at least one record; MoveFirst on an empty recordset raises an
            ' error.
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields(IndexField).Value
            BeginRecNo = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Seek with adSeekFirstEQ lands on the first record whose index key equals
            ' PageBeginItem and leaves Rs1 at EOF when no record has that key; it needs the Index
            ' of Rs1 set beforehand.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                ' Several records can share one key, so ITMREC tells them apart; when the first
                ' match is not the saved record, the loop walks forward through that key until
                ' ITMREC = BeginRecNo. Example: key A with ITMREC 5, 8 and 9 and BeginRecNo 8:
                ' Seek stops at 5, the loop moves to 8 and stops there.
                If Rs1.Fields("ITMREC").Value <> BeginRecNo Then
                    YBY = True
                    Do While YBY
                        If Rs1.EOF Then
                            YBY = False
                            Exit Do
                        End If
                        If Rs1.Fields("ITMREC").Value = BeginRecNo And Rs1.Fields(IndexField).Value = PageBeginItem Then
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        End If
                        ' Stops on the first record with a different key, so if the saved ITMREC
                        ' is no longer under that key the page starts at the next key instead;
                        ' with ITMREC 5 and 9 only, the loop passes both and stops on the
                        ' following key.
                        If Rs1.Fields(IndexField).Value <> PageBeginItem Then
                            YBY = False
                            Exit Do
                        End If
                        Rs1.MoveNext()
                    Loop

                End If
            Else
                ' When the saved key no longer exists, the page falls back to the start of the
                ' recordset and the saved start is reset to it.
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' Each of the 15 blocks below fills the text boxes from one record; at EOF it steps back
        ' to the last record and sets GG to "0" instead of "1" before calling FieldValueAdd.
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The row is a copy of Txt0 to Txt16 taken right after FieldValueAdd, so the next block
        ' can reuse the same boxes.
        Dim R0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Once the end is reached, each later MoveNext hits EOF again and MovePrevious returns to
        ' the last record, so that record repeats in every remaining row; with 3 records left,
        ' rows 0 to 2 show them and rows 3 to 14 all show the third.
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim R13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
            ' The fifteenth row also stores its key and ITMREC as the page end, taken from the
            ' last record when the recordset ran out.
            PageEndItem = Rs1.Fields(IndexField).Value
            EndRecNo = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields(IndexField).Value
            EndRecNo = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()

        End If
        Dim R14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each element is a 17-string array handed to Rows.Add as the cell values of one row, in
        ' the order R0 to R14.
        Dim AllRow() As Object = {R0, R1, R2, R3, R4, R5, R6, R7, R8, R9, R10, R11, R12, R13, R14}
        ' 下一行開始使用陣列增加DataBase內嵌程式
        For Each Row2() As String In AllRow
            DGd1.Rows.Add(Row2)
        Next
        ' Each of the 15 rows gets one eighteenth of the grid height; the Double result is rounded
        ' to an integer height, e.g. a grid 4150 high gives 4150 / 18 = 230.56, so 231.
        DGd1.Rows(0).Height = DGd1.Height / 18
        DGd1.Rows(1).Height = DGd1.Height / 18
        DGd1.Rows(2).Height = DGd1.Height / 18
        DGd1.Rows(3).Height = DGd1.Height / 18
        DGd1.Rows(4).Height = DGd1.Height / 18
        DGd1.Rows(5).Height = DGd1.Height / 18
        DGd1.Rows(6).Height = DGd1.Height / 18
        DGd1.Rows(7).Height = DGd1.Height / 18
        DGd1.Rows(8).Height = DGd1.Height / 18
        DGd1.Rows(9).Height = DGd1.Height / 18
        DGd1.Rows(10).Height = DGd1.Height / 18
        DGd1.Rows(11).Height = DGd1.Height / 18
        DGd1.Rows(12).Height = DGd1.Height / 18
        DGd1.Rows(13).Height = DGd1.Height / 18
        DGd1.Rows(14).Height = DGd1.Height / 18

        ' Column widths are fitted to the headers and all 15 rows only after the rows exist, so
        ' they follow the data of this page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Shows the same number prompt and input box as the page layout, but 300 high instead of 280,
    ''' clears the box and moves keyboard focus into it so a number can be typed at once.
    ''' </summary>
    Public Sub AllNbrSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 50
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 4500
        LblNbr1.Text = "請先輸入一個編號後, 按 ENTER 鍵 !  "


        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 50
        TxtNbr1.Left = ScrRate2 * 4500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub
 
End Class
