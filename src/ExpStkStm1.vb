Imports ADODB

Public Class ExpStkStm1
    ''' <summary>
    ''' Scratch boxes for one record. FieldValueAdd replaces Txt0 to Txt17 with new TextBox objects
    ''' on every call and fills Txt0 to Txt16. PiQtRcdShow copies their Text into a 17-item row
    ''' array right after each call. FieldValueAdd does not add the boxes to any container, so they
    ''' only hold the current record's values.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15 As TextBox
    Dim Txt16, Txt17, Txt18, Txt19, Txt20, Txt21, Txt22, Txt23, Txt24, Txt25, Txt26, Txt27, Txt28, Txt29, Txt30 As TextBox
    Dim Txt31, Txt32, Txt33, Txt34, Txt35, Txt36, Txt37, Txt38, Txt39, Txt40, Txt41, Txt42, Txt43, Txt44, Txt45 As TextBox
    Dim Txt46, Txt47, Txt48, Txt49 As TextBox
    Dim T1, T2 As Integer
    ''' <summary>
    ''' Key of the first record on the current page: PINUMBER for Rs2, or FCTY or ITMREC for Rs1.
    ''' PiQtRcdShow seeks it to start a page, and the page buttons move it backward or forward.
    ''' </summary>
    Dim PageBeginItem As String
    Dim PageNowItem As String
    ''' <summary>
    ''' Key of the 16th record read by PiQtRcdShow, one past the 15 rows shown. Cmd11 turns it into
    ''' the next page's PageBeginItem, so consecutive pages neither overlap nor skip. When the data
    ''' runs out it holds the last record's key instead.
    ''' </summary>
    Dim PageEndItem As String
    ''' <summary>
    ''' 'Y' makes the next PiQtRcdShow requery Rs2 and start from its first record. PiQtRcdShow then
    ''' sets it to 'N', and Cmd13 sets it back to 'Y' after changing the sort order.
    ''' </summary>
    Dim BeginShow As String
    ''' <summary>
    ''' Second half of the composite seek key used with Rs1 when its index is FCTY: the ITMREC value
    ''' that goes with PageBeginItem and PageEndItem respectively.
    ''' </summary>
    Dim PageBgnRec, PageEndRec As Double
    Dim ScreenTurns As String
    Dim Lti As Double
    ''' <summary>
    ''' Selects which recordset and column layout the display and click handlers use: 'ODQTRCD'
    ''' reads Rs2, 'ODITEM' reads Rs1 and 'QTSTATU' reads RsQtst. Any other value falls through
    ''' every branch.
    ''' </summary>
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    Private Sub ExpStkStm1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Resets the form's fixed controls to hidden, with a font scaled by FontRate and TabIndex 0,
    ''' and clears their text when FormBgn is 'Y'. Names are built by concatenating prefix and
    ''' counter, so I = 3 addresses LblExp3, Cmd03, Cmd13 and TxtNbr3. LblExp and TxtNbr stop at 5,
    ''' while Cmd0 and Cmd1 run to 10, giving names such as Cmd010 and Cmd110.
    ''' </summary>
    Public Sub ControlHide()
        For I = 0 To 10
            If I <= 5 Then
                Controls("LblExp" & I).Font = New Font("細明體", FontRate * 9)
                Controls("LblExp" & I).Visible = False
                Controls("LblExp" & I).TabIndex = 0
                Controls("LblExp" & I).ForeColor = Color.Blue
                If FormBgn = "Y" Then
                    Controls("LblExp" & I).Text = ""
                End If
            End If
            If I <= 10 Then
                Controls("Cmd0" & I).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd0" & I).Visible = False
                Controls("Cmd0" & I).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Cmd0" & I).Text = ""
                End If
            End If
            If I <= 10 Then
                Controls("Cmd1" & I).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd1" & I).Visible = False
                Controls("Cmd1" & I).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Cmd1" & I).Text = ""
                End If
            End If
            If I <= 5 Then
                Controls("TxtNBr" & I).Font = New Font("細明體", FontRate * 9)
                Controls("TxtNbr" & I).Visible = False
                Controls("TxtNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("TxtNBr" & I).Text = ""
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Lays out the picker screen and fills DGd1 with one page of Rs2 records. It seeks
    ''' PageBeginItem, reads 15 consecutive records through FieldValueAdd into rows, then reads one
    ''' more to remember as PageEndItem. Cmd10 and Cmd11 clear DGd1.Rows before calling it, since
    ''' this method only adds rows. Vertical measures use ScrRate and horizontal ones ScrRate2, so
    ''' the 9500 by 7200 layout scales with both factors.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Top = 0
        Left = ScrRate2 * 50
        Height = ScrRate * 7200
        Width = ScrRate2 * 9500
        ' The exit button sits at the same height as the first help label, near the right edge.
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        Dim I As Double
        ' Three help lines are stacked 300 units apart starting at 6000, so LblExp2 sits at
        ' ScrRate * 6600.
        For I = 0 To 2
            Controls("LblExp" & I).Visible = True
            Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Controls("LblExp" & I).Left = ScrRate2 * 500
            Controls("LblExp" & I).Height = ScrRate * 300
            Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next
        ' The help text depends on Para: the first pair of codes describes choosing a P/I to
        ' modify, the second a quotation. Any other Para leaves whatever text the labels already
        ' held.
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
        ' Three buttons side by side, each 3200 wide and starting at I * 3200, so Cmd11 begins at
        ' ScrRate2 * 3200 exactly where Cmd10 ends.
        For I = 0 To 2
            Controls("Cmd1" & I).Visible = True
            Controls("Cmd1" & I).Top = ScrRate * 700
            Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Controls("Cmd1" & I).Height = ScrRate * 500
            Controls("Cmd1" & I).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一訂單編號搜尋"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        ' The grid starts directly under the button row.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Left + 20
        ' The 17 columns match the 17 entries of each row array. Only columns 0 to 13 are named
        ' here, yet column 14 still receives Txt14's value, which is ODRDTE in ODQTRCD mode.
        DGd1.ColumnCount = 17
        '設定隱藏欄位名稱
        DGd1.ColumnHeadersVisible = True
        '設定表格是否可自動增行與刪行
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        '設定表格第一行顯示欄位名稱。
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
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
        ' First display: requery, switch to the PINUMBER index, and take the first record's key as
        ' the page start.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ' Later displays re-seek the saved start key under Rs2's current index. If the key is
            ' gone (EOF), they fall back to the first record.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery and reselect the PINUMBER index before the final seek, so the page reflects
        ' current data and the seek is by PINUMBER.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG tells FieldValueAdd whether the cursor is on a real record ('1') or has run past the
        ' end ('0', which gives a blank row).
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            ' On a missed seek the cursor steps back off EOF, and the row is filled with blanks
            ' instead of that record.
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Snapshot of the 17 values as strings. FieldValueAdd builds new boxes on its next call,
        ' so each RecN keeps its own row.
        Dim Rec1() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
            Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
            Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each following block advances one record; at EOF it steps back to the last record and
        ' produces a blank row. Once at the end, every later MoveNext hits EOF again, so a short
        ' tail yields its remaining records followed by blank rows up to 15.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec2() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
            Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
            Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec3() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
           Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
           Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
           Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec4() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
         Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
         Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
         Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec5() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec6() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec7() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec8() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec9() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec10() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec11() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec12() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec13() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec14() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Rec15() As String = {Txt0.Text, Txt1.Text, Txt2.Text,
        Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
        Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Sixteenth read: its values load into the boxes but never become a row; only its key is
        ' kept as PageEndItem. With 40 records and a page starting at record 1, the rows show
        ' records 1 to 15 and PageEndItem is record 16's key. At EOF the last record's key is
        ' taken instead.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If
        ' The 15 arrays are held as Object and cast back to String() by For Each, each becoming
        ' one grid row in order.
        Dim Rcd() As Object = {Rec1, Rec2, Rec3, Rec4, Rec5, Rec6,
            Rec7, Rec8, Rec9, Rec10, Rec11, Rec12, Rec13, Rec14, Rec15}

        For Each RowData As String() In Rcd
            DGd1.Rows.Add(RowData)
        Next

        ' Rows are sized after they are added, so each matches the header's one-sixteenth height.
        Dim row1 As DataGridViewRow = DGd1.Rows(0)
        row1.Height = DGd1.Height / 16
        Dim row2 As DataGridViewRow = DGd1.Rows(1)
        row2.Height = DGd1.Height / 16
        Dim row3 As DataGridViewRow = DGd1.Rows(2)
        row3.Height = DGd1.Height / 16
        Dim row4 As DataGridViewRow = DGd1.Rows(3)
        row4.Height = DGd1.Height / 16
        Dim row5 As DataGridViewRow = DGd1.Rows(4)
        row5.Height = DGd1.Height / 16
        Dim row6 As DataGridViewRow = DGd1.Rows(5)
        row6.Height = DGd1.Height / 16
        Dim row7 As DataGridViewRow = DGd1.Rows(6)
        row7.Height = DGd1.Height / 16
        Dim row8 As DataGridViewRow = DGd1.Rows(7)
        row8.Height = DGd1.Height / 16
        Dim row9 As DataGridViewRow = DGd1.Rows(8)
        row9.Height = DGd1.Height / 16
        Dim row10 As DataGridViewRow = DGd1.Rows(9)
        row10.Height = DGd1.Height / 16
        Dim row11 As DataGridViewRow = DGd1.Rows(10)
        row11.Height = DGd1.Height / 16
        Dim row12 As DataGridViewRow = DGd1.Rows(11)
        row12.Height = DGd1.Height / 16
        Dim row13 As DataGridViewRow = DGd1.Rows(12)
        row13.Height = DGd1.Height / 16
        Dim row14 As DataGridViewRow = DGd1.Rows(13)
        row14.Height = DGd1.Height / 16
        Dim row15 As DataGridViewRow = DGd1.Rows(14)
        row15.Height = DGd1.Height / 16
        ' Column widths are fitted to the loaded text, headers included.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
    ''' <summary>
    ''' Replaces Txt0 to Txt17 with fresh TextBoxes (scaled font and height) and loads Txt0 to Txt16
    ''' from the current record of the recordset chosen by TxtR1Show. GG '1' copies field values and
    ''' GG '0' blanks every box. Trailing slots are set empty so every row array still has 17
    ''' entries. Nothing here moves the recordset, so the caller must position it first.
    ''' </summary>
    Public Sub FieldValueAdd()
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", ScrRate2 * 12)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ScrRate2 * 12)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ScrRate2 * 12)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ScrRate2 * 12)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ScrRate2 * 12)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ScrRate2 * 12)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ScrRate2 * 12)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ScrRate2 * 12)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ScrRate2 * 12)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ScrRate2 * 12)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ScrRate2 * 12)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ScrRate2 * 12)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ScrRate2 * 12)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ScrRate2 * 12)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ScrRate2 * 12)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ScrRate2 * 12)
        Txt15.Height = ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ScrRate2 * 12)
        Txt16.Height = ScrRate * 400

        ' Txt17 is recreated but not filled; the row arrays stop at Txt16.
        Txt17 = New TextBox

        ' Rs2 layout: boxes 0 to 14 take PINUMBER through ODRDTE. Only PINUMBER and ODRNBR are
        ' tested for DBNull; the other fields are assigned as they come.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' Rs1 layout: eight fields, the first two tested for DBNull, and the remaining boxes
        ' blank.
        If TxtR1Show = "ODITEM" Then
            If GG = "1" Then
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then ' 06/01/2015 增加 if Not isdbnull
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then ' 06/01/2015 增加 if Not isdbnull
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                Txt3.Text = Rs1.Fields("QTY").Value
                Txt4.Text = Rs1.Fields("CST").Value
                Txt5.Text = Rs1.Fields("FCTY").Value
                Txt6.Text = Rs1.Fields("OTRB").Value
                Txt7.Text = Rs1.Fields("DES1").Value
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' RsQtst layout: fourteen fields assigned without DBNull tests, and the remaining boxes
        ' blank.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picking a row copies column 0 of the current row into TxtNbr0: PINUMBER in ODQTRCD mode,
    ''' ITMREC in ODITEM mode. The grid is emptied only when that key is non-blank, so clicking a
    ''' blank padding row leaves the page as it is. QTSTATU mode ignores clicks.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' No current row, as with an empty grid, means there is nothing to pick.
        If DGd1.CurrentRow Is Nothing Then Exit Sub
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        Else
            If TxtR1Show = "ODITEM" Then
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) <> "" Then
                    DGd1.Rows.Clear()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Page up walks back up to 15 records from the current page start, updating PageBeginItem at
    ''' each step. Starting at record 20, the loop lands on record 5. Starting at record 7, six
    ''' steps reach record 1; the seventh MovePrevious hits BOF, MoveNext returns to record 1, and
    ''' the loop stops there.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                ' DD counts the steps taken. Setting it to 16 before leaving the loop marks that
                ' the first record was reached.
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' If the start key is missing, the user is told and the start key stays as it was,
                ' yet the page is still cleared and redrawn.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            DGd1.Rows.Clear()
            PiQtRcdShow()
        End If
        ' ODITEM paging works on Rs1 in whichever index Cmd13 last chose. Under FCTY the seek key
        ' is the pair of factory and ITMREC, and both parts are carried along; under any other
        ' index ITMREC alone is the key. Only the grid is cleared in this branch.
        If TxtR1Show = "ODITEM" Then
            If Rs1.Index = "FCTY" Then
                Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            End If
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            DGd1.Rows.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Page down makes the remembered 16th key the new start if it still exists, so the next page
    ''' begins right after the last row shown. At the end of data PageEndItem is the last record's
    ''' key, so that page shows the last record followed by blank rows.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            DGd1.Rows.Clear()
            PiQtRcdShow()
        End If
        ' ODITEM version: under the FCTY index, PageEndItem and PageEndRec are sought together and
        ' copied into the start pair. A failed seek keeps the old start.
        If TxtR1Show = "ODITEM" Then
            If Rs1.Index = "FCTY" Then
                Rs1.Seek(New Object() {PageEndItem, PageEndRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            End If
            If Not Rs1.EOF Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageEndItem
                    PageBgnRec = PageEndRec
                Else
                    PageBeginItem = PageEndItem
                End If
            Else
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            DGd1.Rows.Clear()
        End If
    End Sub
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If TxtR1Show = "ODQTRCD" Then
        End If
        If TxtR1Show = "ODITEM" Then
        End If
    End Sub
    ''' <summary>
    ''' In ODITEM mode, toggles Rs1 between the FCTY and ITMREC indexes and relabels Cmd12 (search
    ''' by serial number or by factory) and Cmd14 (the order it would switch to). It records the
    ''' choice in NowIndex and sets BeginShow so the next display starts from the first record. The
    ''' grid is cleared because its rows follow the old order.
    ''' </summary>
    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        If TxtR1Show = "ODITEM" Then
            If Rs1.Index = "FCTY" Then
                Rs1.Index = "ITMREC"
                Cmd12.Text = "序號搜尋 "
                Cmd14.Text = "改工廠順序"
                NowIndex = "ITMREC"
            Else
                Rs1.Index = "FCTY"
                Cmd12.Text = "工廠搜尋 "
                Cmd14.Text = "改序號順序"
                NowIndex = "FCTY"
            End If
            BeginShow = "Y"
            DGd1.Rows.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Builds the edit panel for the current Rs6 record and fills it. The first call
    ''' (Text3ControlAdd not 'N') creates a save button plus 25 rows of label and textbox pairs,
    ''' stores them in the shared Label3 and Text3 arrays, and wires the key and click handlers.
    ''' Later calls reuse those controls and only refresh captions, values and limits. Rs6 must
    ''' already sit on the record to show; BtnSave later reseeks by EE under the CODE index.
    ''' </summary>
    Public Sub PanTex3ConTrolAdd()
        Dim I As Integer
        Dim G As GraphicsUnit = Convert.ToUInt32(ScrRate)
        AutoSize = True
        Top = 0
        Left = 0
        Width = 1200
        PanText3.AutoSize = True
        PanText3.Visible = True
        PanText3.Top = Top
        ' The panel is offset from the form's left edge by ScrRate2 * 2250.
        PanText3.Left = Left + ScrRate2 * 15 * 150
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure
        AutoScroll = True
        AllowDrop = True
        If Text3ControlAdd <> "N" Then
            Dim BtnSave As New Button
            BtnSave.Name = "BtnSave"
            BtnSave.Visible = True
            BtnSave.AutoSize = True
            BtnSave.Text = "修改完您要改的資料後請點此存檔"
            BtnSave.Font = New Font("細明體", FontRate * 9)
            BtnSave.Top = 0
            BtnSave.Left = 100
            BtnSave.Width = 700
            BtnSave.ForeColor = Color.Blue
            PanText3.Controls.Add(BtnSave)
            AddHandler BtnSave.Click, AddressOf BtnSave_Click
            For I = 0 To 24
                Dim Lbl1 As New Label
                Dim Lbl2 As New Label
                Dim Txt1 As New TextBox
                Dim Txt2 As New TextBox
                Lbl1.Name = "Label" & I
                Lbl1.Text = "Label" & I
                Lbl1.Visible = True
                Lbl1.AutoSize = True
                Lbl1.Top = PanText3.Top + 30 + I * 24
                Lbl1.Left = 0
                Lbl1.Width = 90
                Lbl1.Font = New Font("細明體", FontRate * 9)
                Label3(I) = Lbl1
                PanText3.Controls.Add(Lbl1)
                Txt1.Name = "Text" & I
                Txt1.Text = ""
                Txt1.Visible = True
                Txt1.Top = PanText3.Top + 30 + I * 24
                Txt1.Left = 95
                Txt1.Width = 350
                Txt1.Font = New Font("細明體", FontRate * 9)
                ' TabIndex equals the array index. Text3_KeyDown and Text3_MouseClick use TabIndex
                ' to find neighbours in Text3 and Label3, and KeyDown also checks the name 'Text'
                ' plus that index.
                Txt1.TabIndex = I
                Text3(I) = Txt1
                ' + binds tighter than &, so I = 0 gives 'Label25', not 'Label025'.
                Lbl2.Name = "Label" & I + 25
                Lbl2.Text = "Label" & I + 25
                Lbl2.Visible = True
                Lbl2.AutoSize = True
                Lbl2.Top = PanText3.Top + 30 + I * 24
                Lbl2.Left = 450
                Lbl2.Width = 90
                Lbl2.Font = New Font("細明體", FontRate * 9)
                Label3(I + 25) = Lbl2
                PanText3.Controls.Add(Lbl2)
                Txt2.Name = "Text" & I + 25
                Txt2.Text = ""
                Txt2.TabIndex = I + 25
                Txt2.Visible = True
                Txt2.Top = PanText3.Top + 30 + I * 24
                Txt2.Left = 540
                Txt2.Width = 350
                Txt2.Font = New Font("細明體", FontRate * 9)
                Text3(I + 25) = Txt2
                PanText3.Controls.Add(Txt1)
                AddHandler Txt1.KeyDown, AddressOf Text3_KeyDown
                AddHandler Txt1.MouseClick, AddressOf Text3_MouseClick
                PanText3.Controls.Add(Txt2)
                AddHandler Txt2.KeyDown, AddressOf Text3_KeyDown
                AddHandler Txt2.MouseClick, AddressOf Text3_MouseClick
            Next
            ' Blocks a second set of controls from being created on later calls.
            Text3ControlAdd = "N"
        End If
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
        Label3(2).Text = "訂單別號"
        Label3(3).Text = "下單日期"
        Label3(4).Text = "交貨日期"
        Label3(5).Text = "訂單金額"
        Label3(6).Text = "折扣%"
        Label3(7).Text = "金額折扣"
        Label3(8).Text = "預付貨款"
        Label3(9).Text = "發票開%"
        Label3(10).Text = "稅金"
        Label3(11).Text = "扣款名目A"
        Label3(12).Text = "扣款金額A"
        Label3(13).Text = "扣款名目B"
        Label3(14).Text = "扣款金額B"
        Label3(15).Text = "補款名目A"
        Label3(16).Text = "補款金額A"
        Label3(17).Text = "補款名目B"
        Label3(18).Text = "補款金額B"
        Label3(19).Text = "附註每行75"
        Label3(20).Text = "碼,中文只"
        Label3(21).Text = "能輸37個字"
        Label3(22).Text = "附註 4行 "
        Label3(23).Text = "附註 5行 "
        Label3(24).Text = "附註 6行 "
        Label3(25).Text = "附註 7行 "
        Label3(26).Text = "附註 8行 "
        Label3(27).Text = "附註 9行 "
        Label3(28).Text = "附註10行 "
        Label3(29).Text = "附註11行 "
        Label3(30).Text = "附註12行 "
        Label3(31).Text = "附註13行 "
        Label3(32).Text = "附註14行 "
        Label3(33).Text = "附註15行 "
        Label3(34).Text = "附註16行 "
        Label3(35).Text = "附註17行 "
        Label3(36).Text = "附註18行 "
        Label3(37).Text = "附註19行 "
        Label3(38).Text = "附註20行 "
        Label3(39).Text = "附註21行 "
        Label3(40).Text = "附註22行 "
        Label3(41).Text = "附註23行 "
        Label3(42).Text = "附註24行 "
        Label3(43).Text = "附註25行 "
        Label3(44).Text = "附註26行 "
        Label3(45).Text = "附註27行 "
        Label3(46).Text = "附註28行 "
        Label3(47).Text = "附註29行 "
        Label3(48).Text = "附註30行 "
        Label3(49).Text = "無用途"
        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        Text3(2).Text = Rs6.Fields("ODRNBR").Value
        ' 12/30/1899 is the stored 'no date' value. It is shown as blank here, and BtnSave writes
        ' it back when the box is left blank, so the round trip preserves it.
        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
            Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            Text3(3).Text = ""
        End If

        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
            Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            Text3(4).Text = ""
        End If
        Text3(5).Text = Rs6.Fields("ODRAMT").Value
        Text3(6).Text = Rs6.Fields("DSCNT").Value
        Text3(7).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(8).Text = Rs6.Fields("ADVAMT").Value
        ' A zero UNPCNT is shown as 100 and a zero TAXPCNT as the shared Mtax value. Because
        ' BtnSave saves boxes 9 and 10, saving turns those zeros into the displayed defaults.
        If Rs6.Fields("UNPCNT").Value = 0 Then
            Text3(9).Text = 100
        Else
            Text3(9).Text = Rs6.Fields("UNPCNT").Value
        End If
        If Rs6.Fields("TAXPCNT").Value = 0 Then
            Text3(10).Text = Mtax
        Else
            Text3(10).Text = Rs6.Fields("TAXPCNT").Value
        End If
        Text3(11).Text = Rs6.Fields("INARMK").Value
        Text3(12).Text = Rs6.Fields("OTINA").Value
        Text3(13).Text = Rs6.Fields("INBRMK").Value
        Text3(14).Text = Rs6.Fields("OTINB").Value
        Text3(15).Text = Rs6.Fields("OUTARMK").Value
        Text3(16).Text = Rs6.Fields("OTOUTA").Value
        Text3(17).Text = Rs6.Fields("OUTBRMK").Value
        Text3(18).Text = Rs6.Fields("OTOUTB").Value
        Text3(19).Text = Rs6.Fields("RMK01").Value
        Text3(20).Text = Rs6.Fields("RMK02").Value
        Text3(21).Text = Rs6.Fields("RMK03").Value
        Text3(22).Text = Rs6.Fields("RMK04").Value
        Text3(23).Text = Rs6.Fields("RMK05").Value
        Text3(24).Text = Rs6.Fields("RMK06").Value
        Text3(25).Text = Rs6.Fields("RMK07").Value
        Text3(26).Text = Rs6.Fields("RMK08").Value
        Text3(27).Text = Rs6.Fields("RMK09").Value
        Text3(28).Text = Rs6.Fields("RMK10").Value
        Text3(29).Text = Rs6.Fields("RMK11").Value
        Text3(30).Text = Rs6.Fields("RMK12").Value
        Text3(31).Text = Rs6.Fields("RMK13").Value
        Text3(32).Text = Rs6.Fields("RMK14").Value
        Text3(33).Text = Rs6.Fields("RMK15").Value
        Text3(34).Text = Rs6.Fields("RMK16").Value
        Text3(35).Text = Rs6.Fields("RMK17").Value
        Text3(36).Text = Rs6.Fields("RMK18").Value
        Text3(37).Text = Rs6.Fields("RMK19").Value
        Text3(38).Text = Rs6.Fields("RMK20").Value
        Text3(39).Text = Rs6.Fields("RMK21").Value
        Text3(40).Text = Rs6.Fields("RMK22").Value
        Text3(41).Text = Rs6.Fields("RMK23").Value
        Text3(42).Text = Rs6.Fields("RMK24").Value
        Text3(43).Text = Rs6.Fields("RMK25").Value
        Text3(44).Text = Rs6.Fields("RMK26").Value
        Text3(45).Text = Rs6.Fields("RMK27").Value
        Text3(46).Text = Rs6.Fields("RMK28").Value
        Text3(47).Text = Rs6.Fields("RMK29").Value
        Text3(48).Text = Rs6.Fields("RMK30").Value
        Text3(49).Text = ""
        Text3(2).MaxLength = 14  '訂單別號
        Text3(3).MaxLength = 10  '下單日期
        Text3(4).MaxLength = 10  '交貨日期
        Text3(5).MaxLength = 10  '訂單金額
        Text3(6).MaxLength = 5  '折扣%
        Text3(7).MaxLength = 10  '金額折扣
        Text3(8).MaxLength = 10  '預付貨款
        Text3(9).MaxLength = 6  ''發票開%
        Text3(10).MaxLength = 7  '稅金%
        Text3(11).MaxLength = 10  '扣款名目A
        Text3(12).MaxLength = 10 '扣款金額A
        Text3(13).MaxLength = 10  '扣款名目B
        Text3(14).MaxLength = 10  '扣款金額B
        Text3(15).MaxLength = 10  '補款名目A
        Text3(16).MaxLength = 10  '補款金額A
        Text3(17).MaxLength = 10  '補款名目B
        Text3(18).MaxLength = 10  '補款金額B
        Text3(19).MaxLength = 75  '附註1
        Text3(20).MaxLength = 75  '附註2
        Text3(21).MaxLength = 75  '附註3
        Text3(22).MaxLength = 75  '附註4
        Text3(23).MaxLength = 75  '附註5
        Text3(24).MaxLength = 75  '附註6
        Text3(25).MaxLength = 75  '附註7
        Text3(26).MaxLength = 75  '附註8
        Text3(27).MaxLength = 75  '附註9
        Text3(28).MaxLength = 75  '附註10
        Text3(29).MaxLength = 75  '附註11
        Text3(30).MaxLength = 75  '附註12
        Text3(31).MaxLength = 75  '附註13
        Text3(32).MaxLength = 75  '附註14
        Text3(33).MaxLength = 75  '附註15
        Text3(34).MaxLength = 75  '附註16
        Text3(35).MaxLength = 75  '附註17
        Text3(36).MaxLength = 75  '附註18
        Text3(37).MaxLength = 75  '附註19
        Text3(38).MaxLength = 75  '附註20
        Text3(39).MaxLength = 75  '附註21
        Text3(40).MaxLength = 75  '附註22
        Text3(41).MaxLength = 75  '附註23
        Text3(42).MaxLength = 75  '附註24
        Text3(43).MaxLength = 75  '附註25
        Text3(44).MaxLength = 75  '附註26
        Text3(45).MaxLength = 75  '附註27
        Text3(46).MaxLength = 75  '附註28
        Text3(47).MaxLength = 75  '附註29
        Text3(48).MaxLength = 75  '附註30
        Text3(49).MaxLength = 1   '無用途
        ' Editing starts on the factory code box.
        Text3(0).Focus()
    End Sub
    ''' <summary>
    ''' Clicking a remark box (TabIndex 19 and up) gives it the 700 width for a 75-character line,
    ''' narrows the box before it back to 350, and shows its own label. A widened left-column box
    ''' runs over the right-column label at x 450. So for indexes up to 23, the label on the same
    ''' row is hidden and the one on the previous row reshown: clicking Text3(20) hides Label3(45)
    ''' and shows Label3(44). Indexes above 23 reset rows 18 to 23 to normal. Clicking box 49 also
    ''' raises its limit from 1 to 75.
    ''' </summary>
    Private Sub Text3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim TT As TextBox
        TT = sender
        If TT.TabIndex > 18 Then
            Text3(TT.TabIndex).MaxLength = 75
            Text3(TT.TabIndex).Width = 700
            Text3(TT.TabIndex - 1).Width = 350
            Label3(TT.TabIndex).Visible = True
            If TT.TabIndex <= 23 Then
                Label3(TT.TabIndex + 25).Visible = False
                Label3(TT.TabIndex + 24).Visible = True
            End If
            If TT.TabIndex > 23 Then
                Label3(18).Visible = True
                Text3(18).Width = 350
                Label3(19).Visible = True
                Text3(19).Width = 350
                Label3(20).Visible = True
                Text3(20).Width = 350
                Label3(21).Visible = True
                Text3(21).Width = 350
                Label3(22).Visible = True
                Text3(22).Width = 350
                Label3(23).Visible = True
                Text3(23).Width = 350
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles keys for every Text3 box. Remark boxes get a length check, boxes 6 and 7 recompute
    ''' the discount, and Enter, Down and Up move focus by TabIndex.
    ''' </summary>
    Private Sub Text3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim TT As TextBox
        TT = sender
        ' ChrChk reads the trimmed text from CHRTYPE and reports counts in CCHI and CENG; the
        ' message counts a Chinese character as two. KeyDown fires before the pressed key's
        ' character is inserted, so the count covers the text already present. Above 75, the text
        ' is cut to 75 - CCHI / 2 - 1 characters, so CCHI = 20 keeps the first 64.
        If TT.TabIndex > 18 Then
            CHRTYPE = Trim(Text3(TT.TabIndex).Text)
            ChrChk()
            If CCHI + CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                Text3(TT.TabIndex).Text = Mid(CHRTYPE, 1, 75 - CCHI / 2 - 1)
                Text3(TT.TabIndex).Refresh()
            End If
        End If
        ' Boxes 6 and 7 write DSCNT, DSCNTAMT and NETAMT straight to the current Rs6 record and
        ' call Update when Enter, Down or Up is pressed. These values are therefore stored even if
        ' the save button is never clicked. Those keys do not change Text, so each calculation
        ' uses the text as typed.
        If (TT.TabIndex = 6 Or TT.TabIndex = 7) And (e.KeyCode = 13 Or e.KeyCode = 40 Or e.KeyCode = 38) Then
            '計算折扣金額
            If IsNumeric(Text3(6).Text) = True Then
                ' A positive percentage overrides any amount typed in box 7, with DSCNTAMT =
                ' Int(percent * ODRAMT / 100). For example, 5 percent of 12345 gives Int(617.25) =
                ' 617 and a NETAMT of 11728.
                If CDbl(Text3(6).Text) > 0 Then
                    Rs6.Fields("DSCNT").Value = CDbl(Text3(6).Text)
                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Text3(6).Text) * Rs6.Fields("ODRAMT").Value / 100)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    ' With a zero or negative percentage, the percentage is stored as 0 and the
                    ' amount in box 7 is used as typed, or 0 if it is not numeric.
                    Rs6.Fields("DSCNT").Value = 0
                    If IsNumeric(Text3(7).Text) = True Then
                        Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    Else
                        Rs6.Fields("DSCNTAMT").Value = 0
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value

                        Rs6.Update()
                    End If
                End If
            Else
                ' A non-numeric percentage is reset to 0 in both the record and the box, and then
                ' the amount rule applies.
                Rs6.Fields("DSCNT").Value = 0
                Text3(6).Text = 0

                If IsNumeric(Text3(7).Text) = True Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value

                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value

                    Rs6.Update()
                End If
            End If
            ' Boxes are refreshed from the stored values, so a percentage entry shows its computed
            ' amount in box 7 and a negative percentage shows as 0.
            Text3(6).Text = Rs6.Fields("DSCNT").Value
            Text3(7).Text = Rs6.Fields("DSCNTAMT").Value
        End If
        ' Enter moves to the next box up to index 47, where it wraps to box 0, so Enter never
        ' lands on box 48 or 49. From box 18 on, it hands the 700 width to the next box. Up to
        ' index 23, it also hides the right-hand label the widened box would cover: Enter in
        ' Text3(20) widens Text3(21), hides Label3(46) and reshows Label3(45).
        If e.KeyCode = 13 Then
            If TT.TabIndex < 47 Then
                If TT.Name = "Text" & TT.TabIndex Then
                    If TT.TabIndex > 17 Then
                        Text3(TT.TabIndex + 1).Width = 700
                        Text3(TT.TabIndex).Width = 350
                        If TT.TabIndex <= 23 Then
                            Label3(TT.TabIndex + 26).Visible = False
                            Label3(TT.TabIndex + 25).Visible = True
                        End If
                    End If
                    Text3(TT.TabIndex + 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
        ' Down follows the same widening rule but stops at box 48; from 48 or 49 focus goes to, or
        ' stays on, box 48.
        If e.KeyCode = 40 Then
            If TT.TabIndex < 48 Then
                If TT.Name = "Text" & TT.TabIndex Then
                    If TT.TabIndex > 17 Then
                        Text3(TT.TabIndex + 1).Width = 700
                        Text3(TT.TabIndex).Width = 350
                        If TT.TabIndex <= 23 Then
                            Label3(TT.TabIndex + 26).Visible = False
                            Label3(TT.TabIndex + 25).Visible = True
                        End If
                    End If
                    Text3(TT.TabIndex + 1).Focus()
                End If
            Else
                Text3(48).Focus()
            End If
        End If
        ' Up moves to the previous box without changing widths; from box 0 focus stays on box 0.
        If e.KeyCode = 38 Then
            If TT.TabIndex > 0 Then
                If TT.Name = "Text" & TT.TabIndex Then
                    Text3(TT.TabIndex - 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the panel into Rs6. It hides the panel, requeries Rs6 and reseeks the record by EE
    ''' under the CODE index. It then replaces null fields, writes the boxes back, and copies the
    ''' stored discount percent and amount into columns 6 and 7 of DGd3's current row, which must
    ''' exist. If EE is not found, nothing is written but the panel stays hidden.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I As Integer
        PanText3.Visible = False
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE, SeekEnum.adSeekFirstEQ)
        If Not Rs6.EOF Then
            ' Each null field is replaced, with an empty string for type 202 and 0 for any other
            ' type, and updated at once, before the arithmetic below reads ODRAMT and DSCNTAMT.
            For I = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(I).Value) Then
                    If Rs6.Fields(I).Type = 202 Then
                        Rs6.Fields(I).Value = ""
                    Else
                        Rs6.Fields(I).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            ' CODE, SNME and ODRAMT (boxes 0, 1 and 5) are not written back. NETAMT is computed
            ' here from ODRAMT and the discount.
            Rs6.Fields("ODRNBR").Value = Text3(2).Text
            ' A blank date box stores the 12/30/1899 no-date value, which loads back as blank.
            If Trim(Text3(3).Text) <> "" Then
                Rs6.Fields("ODRDTE").Value = Text3(3).Text
            Else
                Rs6.Fields("ODRDTE").Value = #12/30/1899#
            End If
            If Trim(Text3(4).Text) <> "" Then
                Rs6.Fields("DELDTE").Value = Text3(4).Text
            Else
                Rs6.Fields("DELDTE").Value = #12/30/1899#
            End If
            ' Same discount rule as the key handler; AndAlso keeps CDbl from running on
            ' non-numeric text. With 10 percent and an ODRAMT of 999, the amount is Int(99.9) =
            ' 99.
            If IsNumeric(Text3(6).Text) AndAlso CDbl(Text3(6).Text) > 0 Then
                Rs6.Fields("DSCNT").Value = CDbl(Text3(6).Text)
                Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Text3(6).Text) * Rs6.Fields("ODRAMT").Value / 100)
            Else
                Rs6.Fields("DSCNT").Value = 0
                If IsNumeric(Text3(7).Text) Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                End If
            End If
            Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
            Rs6.Fields("ADVAMT").Value = Text3(8).Text
            Rs6.Fields("UNPCNT").Value = Text3(9).Text
            Rs6.Fields("TAXPCNT").Value = Text3(10).Text
            Rs6.Fields("INARMK").Value = Text3(11).Text
            Rs6.Fields("OTINA").Value = Text3(12).Text
            Rs6.Fields("INBRMK").Value = Text3(13).Text
            Rs6.Fields("OTINB").Value = Text3(14).Text
            Rs6.Fields("OUTARMK").Value = Text3(15).Text
            Rs6.Fields("OTOUTA").Value = Text3(16).Text
            Rs6.Fields("OUTBRMK").Value = Text3(17).Text
            Rs6.Fields("OTOUTB").Value = Text3(18).Text
            Rs6.Fields("RMK01").Value = Text3(19).Text
            Rs6.Fields("RMK02").Value = Text3(20).Text
            Rs6.Fields("RMK03").Value = Text3(21).Text
            Rs6.Fields("RMK04").Value = Text3(22).Text
            Rs6.Fields("RMK05").Value = Text3(23).Text
            Rs6.Fields("RMK06").Value = Text3(24).Text
            Rs6.Fields("RMK07").Value = Text3(25).Text
            Rs6.Fields("RMK08").Value = Text3(26).Text
            Rs6.Fields("RMK09").Value = Text3(27).Text
            Rs6.Fields("RMK10").Value = Text3(28).Text
            Rs6.Fields("RMK11").Value = Text3(29).Text
            Rs6.Fields("RMK12").Value = Text3(30).Text
            Rs6.Fields("RMK13").Value = Text3(31).Text
            Rs6.Fields("RMK14").Value = Text3(32).Text
            Rs6.Fields("RMK15").Value = Text3(33).Text
            Rs6.Fields("RMK16").Value = Text3(34).Text
            Rs6.Fields("RMK17").Value = Text3(35).Text
            Rs6.Fields("RMK18").Value = Text3(36).Text
            Rs6.Fields("RMK19").Value = Text3(37).Text
            Rs6.Fields("RMK20").Value = Text3(38).Text
            Rs6.Fields("RMK21").Value = Text3(39).Text
            Rs6.Fields("RMK22").Value = Text3(40).Text
            Rs6.Fields("RMK23").Value = Text3(41).Text
            Rs6.Fields("RMK24").Value = Text3(42).Text
            Rs6.Fields("RMK25").Value = Text3(43).Text
            Rs6.Fields("RMK26").Value = Text3(44).Text
            Rs6.Fields("RMK27").Value = Text3(45).Text
            Rs6.Fields("RMK28").Value = Text3(46).Text
            Rs6.Fields("RMK29").Value = Text3(47).Text
            Rs6.Fields("RMK30").Value = Text3(48).Text
            Rs6.Update()
            ' Copying into the grid keeps DGd3 in step with what was saved, without reloading it.
            DGd3(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value

        End If
        ' The refresh runs whether or not the record was found.
        DGd3.Refresh()
    End Sub
End Class
