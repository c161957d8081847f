' Builds the record-picking screen of ExpOdrP and fills its grid DGd1 with one page of 15 records
' from Rs2. PiQtRcdShow first sizes the form and its labels, buttons and grid from a 9600 by 7200
' layout scaled by ScrRate and ScrRate2, and picks the instruction texts from Para and
' ExpTableStru.PRTFORM. It then finds the page top: the first record when BeginShow is "Y",
' otherwise the record saved in PageBeginItem, which it seeks again on the PINUMBER index after
' Requery. For each of the 15 rows it steps Rs2 forward, sets GG, calls FieldValueAdd and copies
' Txt0–Txt16 into a row array, and it keeps the last row's PINUMBER in PageEndItem. PageBeginItem,
' PageEndItem, BeginShow, GG and the position of Rs2 are state shared with the rest of the form.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt0 through Txt16 are read right after each FieldValueAdd call, and their Text values, in
    ''' this order, become the 17 cells of one grid row. Their count must therefore stay equal to
    ''' DGd1.ColumnCount.
    ''' </summary>
    Dim Txt0 As TextBox
    Dim Txt1 As TextBox
    Dim Txt2 As TextBox
    Dim Txt3 As TextBox
    Dim Txt4 As TextBox
    Dim Txt5 As TextBox
    Dim Txt6 As TextBox
    Dim Txt7 As TextBox
    Dim Txt8 As TextBox
    Dim Txt9 As TextBox
    Dim Txt10 As TextBox
    Dim Txt11 As TextBox
    Dim Txt12 As TextBox
    Dim Txt13 As TextBox
    Dim Txt14 As TextBox
    Dim Txt15 As TextBox
    Dim Txt16 As TextBox
    ''' <summary>
    ''' Set from the fifteenth grid row. Because it is a String, it holds the PINUMBER value
    ''' converted to text.
    ''' </summary>
    Dim PageEndItem As String '每頁最後一筆
    ''' <summary>
    ''' These are declared As Object, so each holds whatever type is assigned to it, and any
    ''' arithmetic or comparison on them is resolved at run time.
    ''' </summary>
    Dim DESVAR1, DifLen, EaMLen, FASNME, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, LASTDO, LeftSpace, LENPCNT As Object
    Dim LinhTwip, NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3, NowRec, PIQTTLE, SAMT, TAMT, TopLine As Object
    Dim TopSpace, TtlWidth As Object
    Dim BndLin As Integer
    Dim BigC, OldBigC, QtyAll0, Text7NotDecide As String
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim LastOdrAmt, PIRECNO, PrintQty, TaxAmt, TutorQty, ZZD As Double
    Dim R As Microsoft.Office.Interop.Excel.Range
    Dim TTL1, TTL2 As TextBox
    Dim MTEXT80, MTEXT81 As Date
    ''' <summary>
    ''' Lays out the form and fills DGd1 with one page of 15 rows from Rs2. The rows follow the
    ''' PINUMBER index and start at PageBeginItem. Heights and tops scale by ScrRate, lefts and
    ''' widths by ScrRate2.
    ''' </summary>
    Sub PiQtRcdShow()
        ControlHide()
        ControlHide()
        ' The base layout is 9600 wide and 7200 high. For example, ScrRate = 0.5 and ScrRate2 =
        ' 0.5 give a 4800 by 3600 form with a left of 25.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        CmdReturn0.Visible = True
        ' The return button sits at the same top, 6000, as the first explanation label.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        ' This caption matches the button that the third explanation line tells the user to press.
        CmdReturn0.Text = "結束"
        '說明欄位
        Dim J As Double
        ' J is a Double, but whole values concatenate without decimals, which gives
        ' LblExp0–LblExp2.
        For J = 0 To 2
            Controls("LblExp" & J).Visible = True
            ' The labels stack 300 apart. With ScrRate = 1 their tops are 6000, 6300 and 6600,
            ' each is 300 high, and the last ends at 6900, inside the 7200 form.
            Controls("LblExp" & J).Top = ScrRate * 6000 + (ScrRate * 300) * J
            Controls("LblExp" & J).Left = ScrRate2 * 500
            Controls("LblExp" & J).Height = ScrRate * 300
            Controls("LblExp" & J).Width = ScrRate2 * 8500
        Next
        ' The P/I modes ask the user to click a P/I row, to use the buttons above to search, and
        ' to press 結束 to finish.
        If Para = "ODAM" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' The quotation modes use the same three steps, worded for quotations.
        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' This check runs after the P/I and quotation checks, so a matching PRTFORM overwrites
        ' their texts. If no case matches, the labels keep their earlier text.
        If Para = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "ODRBIG" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' This is tested last, so ODEXCEL replaces any text set above. Its second line speaks of
        ' converting an order rather than printing it.
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' The name lookup ignores case, so "cmd1" & J finds Cmd10, Cmd11 and Cmd12. Renaming those
        ' buttons breaks this loop.
        For J = 0 To 2
            Controls("cmd1" & J).Visible = True
            ' All three buttons share a top of 700 and a height of 500, so with ScrRate = 1 they
            ' end at 1200, which is where the grid begins.
            Controls("cmd1" & J).Top = ScrRate * 700
            ' The three buttons are 3200 wide and start at 0, 3200 and 6400. Together they span
            ' the 9600 form width.
            Controls("cmd1" & J).Left = ScrRate2 * 0 + ScrRate2 * J * 3200
            Controls("cmd1" & J).Height = ScrRate * 500
            Controls("cmd1" & J).Width = ScrRate2 * 3200
        Next
        ' The captions pair the PageUp, PageDown and F2 keys with the page-back, page-forward and
        ' search-by-order-number actions.
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一訂單編號搜尋 F2"
        DGd1.Visible = True
        ' With ScrRate = 1 the grid runs from 1200 to 5250, so it ends above the explanation
        ' labels at 6000.
        DGd1.Height = ScrRate * 4050
        ' The width follows ScrRate2 through Me.Width, less 20.
        DGd1.Width = Me.Width - 20
        ' Places the grid directly under the page buttons.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Add columns
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        ' Users cannot add or delete rows, so the grid holds only the rows that this method adds.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and the 15 rows share DGd1.Height in 16 equal slots. With ScrRate = 1 the
        ' height is 4050, so each slot is 253 after 253.125 is rounded.
        DGd1.ColumnHeadersHeight = (DGd1.Height) / 16
        ' Only columns 0 to 13 are named here. Columns 14 to 16 keep their default names but still
        ' receive Txt14–Txt16.
        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "發文日期"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "交貨條件"
        DGd1.Columns(6).Name = "幣別"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "利計"
        DGd1.Columns(9).Name = "小數"
        DGd1.Columns(10).Name = "下單"
        DGd1.Columns(11).Name = "客戶全名"
        DGd1.Columns(12).Name = "地址"
        DGd1.Columns(13).Name = "城市國家"
        '計算RS2.RECODD是針對哪一筆,讓他保留在TOP 1筆,以利一直上查時,不會掉下一筆
        If BeginShow = "Y" Then
            ' On the first show the page starts at whatever record the current order puts first.
            ' BeginShow is then cleared so that later calls reuse PageBeginItem.
            Rs2.MoveFirst()
            PageBeginItem = Rs2!PINUMBER
            BeginShow = "N"
        Else
            ' This Seek runs before Index is set to PINUMBER below, so it uses whatever index Rs2
            ' already has. If PageBeginItem is not found, the page falls back to the first record.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2!PINUMBER
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2!PINUMBER
            End If
        End If
        ' Requery reloads the records so edits show up, and it loses the current position. The
        ' index is set again and PageBeginItem is looked up again after it.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            ' GG is "1" when Rs2 stands on a record reached normally, and "0" when it ran past the
            ' end and stepped back to the last record.
            GG = "1"
            FieldValueAdd()
        Else
            ' From EOF, MovePrevious lands on the last record, so a missing page top shows the
            ' last record instead.
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row copies Txt0–Txt16 after FieldValueAdd, giving 17 values to match ColumnCount
        ' 17.
        Dim DgvRowValue0 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '1
        Rs2.MoveNext()
        ' Each later row advances one record. Once EOF is hit, the step back leaves Rs2 on the
        ' last record, so every remaining row repeats it. For example, if three records remain
        ' from the page top, rows 3 to 14 all show the third record with GG set to "0".
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '2
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '3
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '4
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '5
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '6
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '7
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '8
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '9
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        '10
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        '11
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        '12
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        '13
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        '14
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
            ' PageEndItem is the record in row 14. On a short page it is the last record,
            ' repeated.
            PageEndItem = Rs2!PINUMBER
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2!PINUMBER
            GG = "0"
            FieldValueAdd()
        End If
        Dim DgvRowValue14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteen row arrays, in display order from the page top down.
        Dim rowss As Object() = New Object() {DgvRowValue0, DgvRowValue1, DgvRowValue2, DgvRowValue3, DgvRowValue4, DgvRowValue5, DgvRowValue6, DgvRowValue7, DgvRowValue8, DgvRowValue9, DgvRowValue10, DgvRowValue11, DgvRowValue12, DgvRowValue13, DgvRowValue14}
        ' The loop variable is typed String(), so Rows.Add receives each array as its list of 17
        ' cell values rather than as a single value.
        For Each DgvRowValuex As String() In rowss
            ' Rows.Add appends after any rows already in the grid.
            DGd1.Rows.Add(DgvRowValuex)
        Next
        ' Indexes 0 to 14 point at this page's rows only when the grid held no rows before this
        ' call.
        Dim RowN0 As DataGridViewRow = DGd1.Rows(0)
        ' Uses the same 1/16 slot as the header so all 15 rows fit without scrolling.
        RowN0.Height = DGd1.Height / 16
        Dim RowN1 As DataGridViewRow = DGd1.Rows(1)
        RowN1.Height = DGd1.Height / 16
        Dim RowN2 As DataGridViewRow = DGd1.Rows(2)
        RowN2.Height = DGd1.Height / 16
        Dim RowN3 As DataGridViewRow = DGd1.Rows(3)
        RowN3.Height = DGd1.Height / 16
        Dim RowN4 As DataGridViewRow = DGd1.Rows(4)
        RowN4.Height = DGd1.Height / 16
        Dim RowN5 As DataGridViewRow = DGd1.Rows(5)
        RowN5.Height = DGd1.Height / 16
        Dim RowN6 As DataGridViewRow = DGd1.Rows(6)
        RowN6.Height = DGd1.Height / 16
        Dim RowN7 As DataGridViewRow = DGd1.Rows(7)
        RowN7.Height = DGd1.Height / 16
        Dim RowN8 As DataGridViewRow = DGd1.Rows(8)
        RowN8.Height = DGd1.Height / 16
        Dim RowN9 As DataGridViewRow = DGd1.Rows(9)
        RowN9.Height = DGd1.Height / 16
        Dim RowN10 As DataGridViewRow = DGd1.Rows(10)
        RowN10.Height = DGd1.Height / 16
        Dim RowN11 As DataGridViewRow = DGd1.Rows(11)
        RowN11.Height = DGd1.Height / 16
        Dim RowN12 As DataGridViewRow = DGd1.Rows(12)
        RowN12.Height = DGd1.Height / 16
        Dim RowN13 As DataGridViewRow = DGd1.Rows(13)
        RowN13.Height = DGd1.Height / 16
        Dim RowN14 As DataGridViewRow = DGd1.Rows(14)
        RowN14.Height = DGd1.Height / 16
        ' Column widths are fitted only after all 15 rows are filled, so they match the page's
        ' content.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        '設定PAGEBEGINITEM=PAGETOP(),PAGEENDITEM=PAGEBOTTOM(),尚未設定,所以先以每頁15筆控制
    End Sub
End Class
