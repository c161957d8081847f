' Shows one page of up to 15 records from the shared Rs2 recordset, keyed by PINUMBER, in a
' 17-column grid, with help text and paging buttons around it. The form and its controls are sized
' with the ScrRate and ScrRate2 scale factors. The help wording depends on Para and PRTFORM. Each
' grid row is built the same way: move Rs2, set GG to "1" or "0", call FieldValueAdd, then copy
' the texts of Txt0 to Txt16 into a string array. BeginShow, PageBeginItem and PageEndItem carry
' the page position from one call to the next.
Imports ADODB
Imports ADOX
Imports JRO
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row array takes these seventeen Text values in order Txt0 to Txt16, so Txt0 fills grid
    ''' column 0 and Txt16 fills column 16.
    ''' </summary>
    Dim Txt0 As TextBox, Txt1 As TextBox, Txt2 As TextBox, Txt3 As TextBox, Txt4 As TextBox, Txt5 As TextBox
    Dim Txt6 As TextBox, Txt7 As TextBox, Txt8 As TextBox, Txt9 As TextBox, Txt10 As TextBox, Txt11 As TextBox
    Dim Txt12 As TextBox, Txt13 As TextBox, Txt14 As TextBox, Txt15 As TextBox, Txt16 As TextBox
    ''' <summary>
    ''' PageBeginItem holds the PINUMBER of the page's first record. PageEndItem holds the PINUMBER
    ''' reached after the fifteenth row. When BeginShow is "Y", the page starts at the first record,
    ''' and the flag is then set to "N" so later calls resume at PageBeginItem.
    ''' </summary>
    Dim PageBeginItem As String, PageEndItem As String, BeginShow As String

    ''' <summary>
    ''' Lays out the form, then fills DGd1 with fifteen rows read forward from PageBeginItem. It
    ''' also records PageEndItem, the key of the record that follows the page.
    ''' </summary>
    Sub PiQtRcdShow()
        '先隱藏所有控件
        ControlHide()
        ControlHide()
        '顯示更新資料庫之按紐跟結束按紐
        Me.Top = 0 : Me.Left = ScrRate2 * 50 : Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000 : CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500 : CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        '說明欄位
        Dim I As Double
        ' The three labels stack 300 units apart, at 6000, 6300 and 6600, below the grid. The End
        ' button sits at the same 6000 height, to their right.
        For I = 0 To 2
            Controls("LblExp" & I).Visible = True
            Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Controls("LblExp" & I).Left = ScrRate2 * 500
            Controls("LblExp" & I).Height = ScrRate * 300
            Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next I

        '顯示說明資料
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
        If Para = "ODPRNT" Or PRTFORM = "ODRPICTURE" Or PRTFORM = "ODRBIG" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        '顯示按紐資料
        For I = 0 To 2
            Controls("cmd1" & I).Visible = True
            Controls("cmd1" & I).Top = ScrRate * 700
            Controls("cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Controls("cmd1" & I).Height = ScrRate * 500
            Controls("cmd1" & I).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁 PageUp" : Cmd11.Text = "下一頁 PageDown" : Cmd12.Text = "輸某一訂單編號搜尋 F2"
        '顯示資料
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050 : DGd1.Width = Me.Width - 20
        ' The grid starts right under the buttons, at 700 + 500 = 1200 units, and is 4050 high, so
        ' it ends at 5250, above the help labels at 6000.
        DGd1.Top = Cmd10.Top + Cmd10.Height : DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen values in each row array. Only columns 0 to 13 are
        ' named here, so columns 14 to 16 have no header name.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False : DGd1.AllowUserToDeleteRows = False
        '設定DataGridView1的列標頭的相關屬性
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        '設定DataGridView1的標題名稱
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
        ' The first branch starts the page at the first record. The second branch checks that
        ' PageBeginItem still exists, and falls back to the first record's key when the Seek runs
        ' past the end.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst() : PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery reloads Rs2, and then the PINUMBER index is set before seeking, so the page
        ' begins at the record whose PINUMBER equals PageBeginItem.
        Rs2.Requery() : Rs2.Index = "PINUMBER" : Rs2.Seek(PageBeginItem)
        '顯示首筆資料
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            ' A Seek that finds no match leaves Rs2 at EOF, and MovePrevious from EOF lands on the
            ' last record.
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd() '資料已到最底筆的話, 搜尋的游標往前指一筆, 顯示最後一筆資料
        End If
        ' The array copies the text values as they are right now, so the next FieldValueAdd call
        ' cannot change this row.
        Dim RecTmp1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第二筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第三筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第四筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第五筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第六筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第七筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第八筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第九筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第十筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第十一筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第十二筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第十三筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第十四筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '顯示第十五筆資料
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs2.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim RecTmp15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text,
                   Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '取第十六筆資料編號
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1" : FieldValueAdd() : PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious() : PageEndItem = Rs2.Fields("PINUMBER").Value : GG = "0" : FieldValueAdd()
        End If
        '將資料放入Datagridview 控件中
        Dim EX() As Object = {RecTmp1, RecTmp2, RecTmp3, RecTmp4, RecTmp5, RecTmp6, RecTmp7, RecTmp8, RecTmp9, RecTmp10,
                              RecTmp11, RecTmp12, RecTmp13, RecTmp14, RecTmp15}
        Dim objArray As String()
        ' Each element of EX is a string array, and Rows.Add takes it as the row's cell values in
        ' column order. That gives exactly fifteen rows from this call.
        For Each objArray In EX
            DGd1.Rows.Add(objArray)
        Next
        '設置每列的高度
        Dim row As DataGridViewRow
        row = DGd1.Rows(0)
        ' Assigning Height / 16 to the integer Height rounds the quotient; for a 400-pixel grid
        ' each row is 25 pixels.
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(1)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(2)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(3)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(4)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(5)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(6)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(7)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(8)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(9)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(10)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(11)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(12)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(13)
        row.Height = DGd1.Height / 16
        row = DGd1.Rows(14)
        row.Height = DGd1.Height / 16
        ' Column widths are fitted to headers and cell contents, so this must run after the rows
        ' are added, or the columns would fit the headers alone.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
