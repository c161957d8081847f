' Fills a paged list screen with fifteen records from the Rs2 recordset, taken in PINUMBER index
' order and shown in the DGd1 grid, along with three paging and search buttons, a return button
' and three help labels whose wording depends on Para. PiQtRcdShow first positions Rs2 at the
' shared PageBeginItem key, or at the first record when BeginShow is "Y". It then walks forward
' one record at a time, calling FieldValueAdd after each move and copying the seventeen text boxes
' Txt0 to Txt16 into a string array that becomes one grid row. Because those text boxes are the
' only channel between FieldValueAdd and the grid, each copy has to come after its load and before
' the next move. When it finishes, PageBeginItem holds the page's first key and PageEndItem holds
' the key of the last record loaded.
Imports ADODB

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Staging boxes for one record: after each FieldValueAdd call their Text values are read in
    ''' order Txt0 to Txt16, so box N lands in grid column N.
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
    ''' Key of the record at the sixteenth load; when the index runs out sooner, it is the key of
    ''' the last record in PINUMBER order.
    ''' </summary>
    Dim PageEndItem As String
    Dim BarLin, FAQTY, LastOdrAmt, PIRECNO, PrintQty, SignSpaceLin, TaxAmt, xxi, ZZD As Double
    Dim CX, CY, DESVAR1, DifLen, EaMLen, FASNME, FLD1, FLD2, FLD3, FLD4, FLD5, FLD6 As Object
    Dim FLD7, FLD8, FLD9, FLD10, FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8 As Object
    Dim FldChr9, FldChr10, FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldPnt1 As Object
    Dim FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8, FONTSZ, LASTDO, LENPCNT, MTIT, NBRATLE1 As Object
    Dim NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3, OTAMT, PAGEHIGH, PAGEREST, PAGTRN, PIQTTLE, SAMT, TAMT As Object
    Dim TtlLin, TtlWidth, TX As Object
    Dim MTEXT80, MTEXT81 As Date
    Dim Xsz As System.Drawing.SizeF
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim XFont As System.Drawing.Font
    Dim LINH As Single
    Dim QtyAll0, Text7NotDecide As String
    Dim BndLin, Pag, Rect As Integer
    Dim TTL1, TTL2 As TextBox
    ''' <summary>
    ''' Lays out the screen, then loads the page of records starting at PageBeginItem into DGd1; it
    ''' reads the shared fields Para, BeginShow, PageBeginItem, ScrRate and ScrRate2.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Call ControlHide()
        Me.Top = 0
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2; with both at 1 the form
        ' is 9500 wide and 7200 high.
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9500
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        Dim ii As Double
        ii = 0
        '說明文字, 共三個, 第二個標明 [如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 ]
        'modify as 2021/06/27
        For ii = 0 To 2
            ' Labels LblExp0 to LblExp2 are stacked 300 apart, with tops at 6000, 6300 and 6600
            ' times ScrRate, sharing the band that holds the return button.
            Me.Controls("LblExp" & ii).Visible = True
            Me.Controls("LblExp" & ii).Top = ScrRate * 6000 + ScrRate * 300 * ii
            Me.Controls("LblExp" & ii).Left = ScrRate2 * 500
            Me.Controls("LblExp" & ii).Height = ScrRate * 300
            Me.Controls("LblExp" & ii).Width = ScrRate2 * 8500
        Next ii
        ' If Para matches none of the four branches, the labels keep whatever text they had
        ' before.
        If Para = "ODAM" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODPRNT" Or Para = "FALST" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        For ii = 0 To 2
            Me.Controls("Cmd1" & ii).Visible = True
            Me.Controls("Cmd1" & ii).Top = ScrRate * 700
            ' Buttons Cmd10 to Cmd12 sit side by side, with lefts at 0, 3200 and 6400 times
            ' ScrRate2 and each 3200 wide.
            Me.Controls("Cmd1" & ii).Left = ScrRate2 * 0 + ScrRate2 * ii * 3200
            Me.Controls("Cmd1" & ii).Height = ScrRate * 500
            Me.Controls("Cmd1" & ii).Width = ScrRate2 * 3200
        Next ii
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一訂單編號搜尋 F2"
        '設定 dataGridView 基本資料
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns, one per staging text box; only columns 0 to 13 get names here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        '設定不能新增 及 刪除 row
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        '設定單列標題高度高度
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        '設定單欄標題字串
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
        '-------------------------------------------------------------------------------------------
        If BeginShow = "Y" Then
            Rs2.Requery() : Rs2.Index = "PINUMBER" : Rs2.MoveFirst() : PageBeginItem = Rs2.Fields("PINUMBER").Value : BeginShow = "N"
        Else
            ' Seek relies on the PINUMBER index already being set on Rs2; if the saved key is no
            ' longer found, Rs2 is at EOF and the page restarts from the first record.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst() : PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' The index is set again after Requery before seeking, so the walk below always runs in
        ' PINUMBER order from PageBeginItem.
        Rs2.Requery() : Rs2.Index = "PINUMBER" : Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            ' GG is "1" when Rs2 stands on the record just reached and "0" when the cursor had to
            ' step back from EOF; it is set before every FieldValueAdd call.
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第二筆
        Dim TxtAry0() As String
        ' Snapshots the boxes right after the load; the next FieldValueAdd overwrites them, so
        ' moving this line below the MoveNext block would shift every row by one record.
        TxtAry0 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each of the following blocks repeats the same step: move on, and at EOF step back to the
        ' last record and load it with GG "0". For example, with only 10 records from the start
        ' key, rows 1 to 10 hold those records and rows 11 to 15 come from loads of record 10 with
        ' GG "0".
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第三筆
        Dim TxtAry() As String
        TxtAry = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第四筆
        Dim TxtAry1() As String
        TxtAry1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第五筆
        Dim TxtAryE() As String
        TxtAryE = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第六筆
        Dim TxtAryQ() As String
        TxtAryQ = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第七筆
        Dim TxtAryK() As String
        TxtAryK = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第八筆
        Dim TxtAryQa() As String
        TxtAryQa = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第九筆
        Dim TxtAryQs() As String
        TxtAryQs = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第十筆
        Dim TxtAryQw() As String
        TxtAryQw = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第十一筆
        Dim TxtAryQr() As String
        TxtAryQr = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第十二筆
        Dim TxtAryQt() As String
        TxtAryQt = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第十三筆
        Dim TxtAryQq() As String
        TxtAryQq = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第十四筆
        Dim TxtAryQe() As String
        TxtAryQe = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If

        '第15筆
        Dim TxtAryQa1() As String
        TxtAryQa1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        '第16筆
        Dim TxtAryQa2() As String
        TxtAryQa2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            ' The sixteenth load is never copied into a row; it only fixes PageEndItem, which is
            ' the first record past the page when one exists.
            GG = "1" : Call FieldValueAdd() : PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            ' PageEndItem is read after the MovePrevious, so at the end of the index it is the
            ' last record's key.
            Rs2.MovePrevious() : PageEndItem = Rs2.Fields("PINUMBER").Value : GG = "0" : Call FieldValueAdd()
        End If
        Dim aryTemp() As Object
        ' Fifteen arrays in page order, each with 17 strings matching ColumnCount, so Rows.Add
        ' fills one complete row from each.
        aryTemp = {TxtAry0, TxtAry, TxtAry1, TxtAryE, TxtAryQ, TxtAryK, TxtAryQa, TxtAryQs, TxtAryQw, TxtAryQr, TxtAryQt, TxtAryQq, TxtAryQe, TxtAryQa1, TxtAryQa2}
        For Each item As String() In aryTemp
            DGd1.Rows.Add(item)
        Next
        Dim row0 As DataGridViewRow = DGd1.Rows(0)
        ' Rows use the same height as the header, one sixteenth of the grid, so the header and
        ' fifteen rows fill it. With ScrRate 1 the grid is 4050 high and each row is about 253.
        row0.Height = DGd1.Height / 16
        Dim row1 As DataGridViewRow = DGd1.Rows(1)
        row1.Height = DGd1.Height / 16
        Dim row2 As DataGridViewRow = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16
        Dim row3 As DataGridViewRow = DGd1.Rows(3)
        row3.Height = DGd1.Height / 16
        Dim row4 As DataGridViewRow = DGd1.Rows(4)
        row4.Height = DGd1.Height / 16
        Dim row5 As DataGridViewRow = DGd1.Rows(5)
        row5.Height = DGd1.Height / 16
        Dim row6 As DataGridViewRow = DGd1.Rows(6)
        row6.Height = DGd1.Height / 16
        Dim row7 As DataGridViewRow = DGd1.Rows(7)
        row7.Height = DGd1.Height / 16
        Dim row8 As DataGridViewRow = DGd1.Rows(8)
        row8.Height = DGd1.Height / 16
        Dim row9 As DataGridViewRow = DGd1.Rows(9)
        row9.Height = DGd1.Height / 16
        Dim row10 As DataGridViewRow = DGd1.Rows(10)
        row10.Height = DGd1.Height / 16
        Dim row11 As DataGridViewRow = DGd1.Rows(11)
        row11.Height = DGd1.Height / 16
        Dim row12 As DataGridViewRow = DGd1.Rows(12)
        row12.Height = DGd1.Height / 16
        Dim row13 As DataGridViewRow = DGd1.Rows(13)
        row13.Height = DGd1.Height / 16
        Dim row14 As DataGridViewRow = DGd1.Rows(14)
        row14.Height = DGd1.Height / 16
        ' Runs after all rows are added, so the column widths fit both the headers and the loaded
        ' cell text.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
