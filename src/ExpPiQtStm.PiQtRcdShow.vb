' Shows fifteen consecutive records of recordset Rs2, in PINUMBER index order, as rows of grid
' DGd1 so the user can pick one. PiQtRcdShow sizes the form and its controls, sets help text from
' Para, then places the Rs2 cursor at PageBeginItem. For each row it moves the cursor, sets GG,
' calls FieldValueAdd and copies Txt0 through Txt16 into a string array, so each grid row holds
' whatever those text boxes contain after that call. BeginShow, PageBeginItem and PageEndItem keep
' the page position between calls.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt1 to Txt16 are read back after every FieldValueAdd call to build a grid row. In VB.NET
    ''' the comma list on Txt12 to Txt16 gives every name in it the TextBox type.
    ''' </summary>
    Dim Txt1 As System.Windows.Forms.TextBox
    Dim Txt2 As System.Windows.Forms.TextBox
    Dim Txt3 As System.Windows.Forms.TextBox
    Dim Txt4 As System.Windows.Forms.TextBox
    Dim Txt5 As System.Windows.Forms.TextBox
    Dim Txt6 As System.Windows.Forms.TextBox
    Dim Txt7 As System.Windows.Forms.TextBox
    Dim Txt8 As System.Windows.Forms.TextBox
    Dim Txt9 As System.Windows.Forms.TextBox
    Dim Txt10 As System.Windows.Forms.TextBox
    Dim Txt11 As System.Windows.Forms.TextBox
    Dim Txt12, Txt13, Txt14, Txt15, Txt16 As System.Windows.Forms.TextBox
    Dim Txt17 As System.Windows.Forms.TextBox
    Dim NowPiRec As Double, OLDUP As Double, OLDQNTY As Double, OLDMEA As Double, OLDGW As Double, OPUP As Double, OPIC As Double
    ''' <summary>
    ''' In VB.NET the single As Object clause applies to every name in this list, so all ten fields
    ''' are Object.
    ''' </summary>
    Dim CSTMON, CNTYON, MDBCHKON, ChkNbr, OMFA, NowFaDlr, NowFaMea, SPFT, MTIT, PiPict2 As Object
    Dim CNDO As String, FADO As String, FAMEA As String, NewAdd As String
    Dim PageBeginItem2 As String, PageEndItem2 As String
    Dim DoNotDo As String, RsAutoNbrNoHave As String, RsAutoOnHave As String, PICTOPON As String
    Dim WkFa As String, WkPft As Object

    ''' <summary>
    ''' Rebuilds the selection page each time it is called. It takes its start from PageBeginItem
    ''' and records PageEndItem so the caller knows both ends of the page shown.
    ''' </summary>
    Public Sub PiQtRcdShow()
        ControlHide()

        ' Clearing first makes a repeated call replace the page rather than append another fifteen
        ' rows.
        DGd1.Rows.Clear()
        ' Vertical sizes scale by ScrRate and horizontal sizes by ScrRate2, so the layout follows
        ' both screen factors.
        Top = 0
        Left = ScrRate2 * 50
        Height = ScrRate * 7200
        Width = ScrRate2 * 9500
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        Dim LL As Double
        ' LL is a Double, and concatenation turns 0 into "0", giving the names LblExp0 to LblExp2.
        ' The labels stack 300 units apart at 6000, 6300 and 6600 times ScrRate, level with the
        ' end button at 6000. The Controls name lookup yields Nothing for an unknown name, so
        ' these control names must exist.
        For LL = 0 To 2
            Controls("LblExp" & LL).Visible = True
            Controls("LblExp" & LL).Top = ScrRate * 6000 + ScrRate * 300 * LL
            Controls("LblExp" & LL).Left = ScrRate2 * 500
            Controls("LblExp" & LL).Height = ScrRate * 300
            Controls("LblExp" & LL).Width = ScrRate2 * 8500
        Next LL

        ' The help text depends on the mode in Para: modify a P/I, modify a quotation, print an
        ' order, or convert an order. If Para matches none of the six codes, the labels keep their
        ' previous text.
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

        If Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Each button is 3200 units wide, with left edges at 0, 3200 and 6400 times ScrRate2, so
        ' the three sit side by side with no gap.
        For LL = 0 To 2
            Controls("Cmd1" & LL).Visible = True
            Controls("Cmd1" & LL).Top = ScrRate * 700
            Controls("Cmd1" & LL).Left = ScrRate2 * 0 + ScrRate2 * LL * 3200
            Controls("Cmd1" & LL).Height = ScrRate * 500
            Controls("Cmd1" & LL).Width = ScrRate2 * 3200
        Next LL
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一訂單編號搜尋 F2"

        ' DGd1.Top is taken from Cmd10's position, so this must run after the button loop above.
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The 17 columns match the 17 text values in each row array. Only the first 14 get names
        ' here, and columns 14 to 16 keep their default names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and the fifteen rows each get one sixteenth of the grid height. With ScrRate
        ' 1, 4050 / 16 = 253.125, which converts to 253 when stored as an Integer.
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

        ' On the first show the page starts at the lowest PINUMBER, and BeginShow is set to "N" so
        ' later calls resume from the saved PageBeginItem.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2("PINUMBER").Value
            BeginShow = "N"
        Else
            ' If the saved number is no longer found, the seek leaves the cursor at EOF and the
            ' page falls back to the first record.
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2("PINUMBER").Value
            End If
        End If

        ' After Requery the index is assigned again before Seek, because Seek works through the
        ' current Index.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)


        ' GG is "1" when the cursor is on a real record. It is "0" when the cursor ran past the
        ' end and was stepped back to the last record.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Each snapshot must be taken before the next FieldValueAdd call, because that call
        ' refills the same text boxes.
        Dim AA1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The same move, check and snapshot pattern repeats for all fifteen rows. After EOF,
        ' MovePrevious returns to the last record and the next MoveNext hits EOF again, so every
        ' remaining row repeats the last record with GG "0". Example: with 10 records from
        ' PageBeginItem, rows 1–10 carry GG "1" and rows 11–15 come from the 10th record with GG
        ' "0".
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        ' PageEndItem becomes the fifteenth record's PINUMBER, or the last record's number when
        ' fewer than fifteen remain.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each element is cast back to String(). Array covariance lets it pass as the Object
        ' ParamArray of Rows.Add, so each string fills its own cell rather than one cell holding
        ' the array.
        For Each s As String() In New Object() {AA1, AA2, AA3, AA4, AA5, AA6, AA7, AA8, AA9, AA10, AA11, AA12, AA13, AA14, AA15}
            Me.DGd1.Rows.Add(s)
        Next

        ' Rows 0 to 14 always exist here because exactly fifteen arrays were added above.
        With Me.DGd1.Rows(0)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(1)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(2)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(3)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(4)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(5)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(6)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(7)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(8)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(9)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(10)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(11)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(12)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(13)
            .Height = DGd1.Height / 16
        End With
        With Me.DGd1.Rows(14)
            .Height = DGd1.Height / 16
        End With


        ' Column widths are fitted after the rows are added, so they account for both headers and
        ' every cell's content.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
