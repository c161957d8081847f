' Builds a one-page browse grid of up to fifteen P/I records from the shared ADODB recordset Rs2,
' and routes a grid click to the lookup for the current mode. PiQtRcdShow lays out the form with
' ScrRate scaling and picks the page start from BeginShow and PageBeginItem. It then walks Rs2 in
' PINUMBER order, calling FieldValueAdd for each record and copying the seventeen Txt boxes into
' one row array. The shared GG flag tells FieldValueAdd whether the cursor moved to a new record
' ("1") or was pulled back after running past the end ("0"). DGd1_MouseClick reads the order
' number from column 0 of the clicked row and, depending on TxtR1Show, clears the grid and calls
' the seek routine for that mode.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Threading
Imports System.DirectoryServices
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PiQtRcdShow starts Timer1 at a 200 ms interval only in its tutorial branch, and resets
    ''' TextFlash to "0" just before each start.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextFlash As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Txt0 through Txt16 hold one record's values after each FieldValueAdd call; PiQtRcdShow
    ''' copies TxtN.Text into element N of a row array, so box N lands in grid column N of the 17
    ''' columns.
    ''' </summary>
    Dim Txt0 As System.Windows.Forms.TextBox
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
    Dim Txt12 As System.Windows.Forms.TextBox
    Dim Txt13 As System.Windows.Forms.TextBox
    Dim Txt14 As System.Windows.Forms.TextBox
    Dim Txt15 As System.Windows.Forms.TextBox
    Dim Txt16 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' PINUMBER of the record one past the fifteenth displayed row, or of the last record when Rs2
    ''' ends before that; set at the end of PiQtRcdShow.
    ''' </summary>
    Dim PageEndItem As String
    Dim T2, OPKTRN, NewPkTrn As Integer
    Dim CHK, PKCHG, WrongQty As String
    Dim Message, DefaultValue, Title, Myvalue, PKRCN, FASNME, IPK1, PKITMQTY, OTEXPN, TEMPI As Object
    Dim PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ, ModQty As Object
    Dim TTNW, MaxLen As Double
    Dim ODDTE, DLDTE As Date

    ''' <summary>
    ''' Rebuilds the whole screen on every call, so it can be called again for another page once
    ''' PageBeginItem has changed; it needs Rs2 open with a PINUMBER index, and it relies on
    ''' FieldValueAdd to refill Txt0 to Txt16 for the current record.
    ''' </summary>
    Sub PiQtRcdShow()
        ControlHide()
        DGd1.Rows.Clear()
        Me.AutoSize = False : Me.AutoScroll = False
        Me.Visible = True
        Me.Top = 0 : Me.Left = 0
        ' Sizes are written in 9600 x 7200 layout units and scaled by ScrRate vertically and
        ' ScrRate2 horizontally; for example, with ScrRate2 = 0.1 the form is 960 wide.
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2

        CmdReturn0.Visible = True
        CmdReturn0.Top = 6000 * ScrRate
        CmdReturn0.Left = 8500 * ScrRate2
        CmdReturn0.Height = 500 * ScrRate
        CmdReturn0.Width = 1100 * ScrRate2
        CmdReturn0.Text = "結束"

        ' LblExp0 to LblExp2 are stacked 300 units apart starting at 6000; for example, K = 2
        ' gives Top = 6600 * ScrRate, sharing the bottom strip with CmdReturn0 at Left 8500.
        For K = 0 To 2
            Me.Controls("LblExp" & K).Visible = True
            Me.Controls("LblExp" & K).Top = 6000 * ScrRate + ScrRate * 300 * K
            Me.Controls("LblExp" & K).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & K).Height = 300 * ScrRate
            Me.Controls("LblExp" & K).Width = 8500 * ScrRate2
        Next
        ' Only the PKAD and PKAM modes set instruction text; for any other Para the labels keep
        ' whatever text they already had.
        If Para = "PKAD" Then
            LblExp0.Text = "1. 你要添加那一份裝箱單資料, 就將滑鼠移到那筆 P/I, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "PKAM" Then
            LblExp0.Text = "1. 你要修改那一份裝箱單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Cmd10, Cmd11 and Cmd12 sit side by side, each 3200 wide, at Left 0, 3200 and 6400
        ' (scaled), which fills the 9600 form width.
        For K = 0 To 2
            Me.Controls("Cmd1" & K).Visible = True
            Me.Controls("Cmd1" & K).Top = 700 * ScrRate
            Me.Controls("Cmd1" & K).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * K * 3200
            Me.Controls("Cmd1" & K).Height = 500 * ScrRate
            Me.Controls("Cmd1" & K).Width = 3200 * ScrRate2
        Next

        ' Cmd10 was placed at Me.Left, which was set to 0 above, so HH1 takes that same left edge.
        HH1 = Cmd10.Left

        Cmd10.Text = "上一頁 " : Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一訂單編號搜尋 "
        DGd1.Visible = True
        DGd1.Height = 4050 * ScrRate
        DGd1.Width = Me.Width - 20
        ' The grid starts directly under the button row, at 1200 * ScrRate given the buttons' 700
        ' top and 500 height.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen Txt boxes copied per row; only columns 0 to 13 get
        ' header names here, and 14 to 16 keep their default names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        '0-5 0-13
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

        ' The first display starts at the first record and sets BeginShow to "N"; later calls try
        ' to reopen at the saved PageBeginItem and fall back to the first record if it is not
        ' found.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If

        ' Requery refreshes Rs2 and moves the cursor, so the index is set and the page start is
        ' sought again; on a miss the cursor is at EOF, so it steps back to the last record and
        ' FieldValueAdd is called with GG "0".
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' ARR1 must be filled right after FieldValueAdd and before the next MoveNext, because
        ' every FieldValueAdd call overwrites the Txt boxes.
        Dim ARR1(16) As String
        ARR1(0) = Txt0.Text : ARR1(1) = Txt1.Text : ARR1(2) = Txt2.Text : ARR1(3) = Txt3.Text
        ARR1(4) = Txt4.Text : ARR1(5) = Txt5.Text : ARR1(6) = Txt6.Text : ARR1(7) = Txt7.Text
        ARR1(8) = Txt8.Text : ARR1(9) = Txt9.Text : ARR1(10) = Txt10.Text : ARR1(11) = Txt11.Text
        ARR1(12) = Txt12.Text : ARR1(13) = Txt13.Text : ARR1(14) = Txt14.Text : ARR1(15) = Txt15.Text
        ARR1(16) = Txt16.Text

        ' Each block from here advances one record. Past the end, the cursor is pulled back to the
        ' last record and FieldValueAdd runs with GG "0", so a short tail still yields fifteen
        ' rows. For example, with two records from the page start, ARR3 to ARR15 all come from the
        ' second record with GG "0".
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR2(16) As String
        ARR2(0) = Txt0.Text : ARR2(1) = Txt1.Text : ARR2(2) = Txt2.Text : ARR2(3) = Txt3.Text
        ARR2(4) = Txt4.Text : ARR2(5) = Txt5.Text : ARR2(6) = Txt6.Text : ARR2(7) = Txt7.Text
        ARR2(8) = Txt8.Text : ARR2(9) = Txt9.Text : ARR2(10) = Txt10.Text : ARR2(11) = Txt11.Text
        ARR2(12) = Txt12.Text : ARR2(13) = Txt13.Text : ARR2(14) = Txt14.Text : ARR2(15) = Txt15.Text
        ARR2(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR3(16) As String
        ARR3(0) = Txt0.Text : ARR3(1) = Txt1.Text : ARR3(2) = Txt2.Text : ARR3(3) = Txt3.Text
        ARR3(4) = Txt4.Text : ARR3(5) = Txt5.Text : ARR3(6) = Txt6.Text : ARR3(7) = Txt7.Text
        ARR3(8) = Txt8.Text : ARR3(9) = Txt9.Text : ARR3(10) = Txt10.Text : ARR3(11) = Txt11.Text
        ARR3(12) = Txt12.Text : ARR3(13) = Txt13.Text : ARR3(14) = Txt14.Text : ARR3(15) = Txt15.Text
        ARR3(16) = Txt16.Text


        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR4(16) As String
        ARR4(0) = Txt0.Text : ARR4(1) = Txt1.Text : ARR4(2) = Txt2.Text : ARR4(3) = Txt3.Text
        ARR4(4) = Txt4.Text : ARR4(5) = Txt5.Text : ARR4(6) = Txt6.Text : ARR4(7) = Txt7.Text
        ARR4(8) = Txt8.Text : ARR4(9) = Txt9.Text : ARR4(10) = Txt10.Text : ARR4(11) = Txt11.Text
        ARR4(12) = Txt12.Text : ARR4(13) = Txt13.Text : ARR4(14) = Txt14.Text : ARR4(15) = Txt15.Text
        ARR4(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR5(16) As String
        ARR5(0) = Txt0.Text : ARR5(1) = Txt1.Text : ARR5(2) = Txt2.Text : ARR5(3) = Txt3.Text
        ARR5(4) = Txt4.Text : ARR5(5) = Txt5.Text : ARR5(6) = Txt6.Text : ARR5(7) = Txt7.Text
        ARR5(8) = Txt8.Text : ARR5(9) = Txt9.Text : ARR5(10) = Txt10.Text : ARR5(11) = Txt11.Text
        ARR5(12) = Txt12.Text : ARR5(13) = Txt13.Text : ARR5(14) = Txt14.Text : ARR5(15) = Txt15.Text
        ARR5(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR6(16) As String
        ARR6(0) = Txt0.Text : ARR6(1) = Txt1.Text : ARR6(2) = Txt2.Text : ARR6(3) = Txt3.Text
        ARR6(4) = Txt4.Text : ARR6(5) = Txt5.Text : ARR6(6) = Txt6.Text : ARR6(7) = Txt7.Text
        ARR6(8) = Txt8.Text : ARR6(9) = Txt9.Text : ARR6(10) = Txt10.Text : ARR6(11) = Txt11.Text
        ARR6(12) = Txt12.Text : ARR6(13) = Txt13.Text : ARR6(14) = Txt14.Text : ARR6(15) = Txt15.Text
        ARR6(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR7(16) As String
        ARR7(0) = Txt0.Text : ARR7(1) = Txt1.Text : ARR7(2) = Txt2.Text : ARR7(3) = Txt3.Text
        ARR7(4) = Txt4.Text : ARR7(5) = Txt5.Text : ARR7(6) = Txt6.Text : ARR7(7) = Txt7.Text
        ARR7(8) = Txt8.Text : ARR7(9) = Txt9.Text : ARR7(10) = Txt10.Text : ARR7(11) = Txt11.Text
        ARR7(12) = Txt12.Text : ARR7(13) = Txt13.Text : ARR7(14) = Txt14.Text : ARR7(15) = Txt15.Text
        ARR7(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR8(16) As String
        ARR8(0) = Txt0.Text : ARR8(1) = Txt1.Text : ARR8(2) = Txt2.Text : ARR8(3) = Txt3.Text
        ARR8(4) = Txt4.Text : ARR8(5) = Txt5.Text : ARR8(6) = Txt6.Text : ARR8(7) = Txt7.Text
        ARR8(8) = Txt8.Text : ARR8(9) = Txt9.Text : ARR8(10) = Txt10.Text : ARR8(11) = Txt11.Text
        ARR8(12) = Txt12.Text : ARR8(13) = Txt13.Text : ARR8(14) = Txt14.Text : ARR8(15) = Txt15.Text
        ARR8(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR9(16) As String
        ARR9(0) = Txt0.Text : ARR9(1) = Txt1.Text : ARR9(2) = Txt2.Text : ARR9(3) = Txt3.Text
        ARR9(4) = Txt4.Text : ARR9(5) = Txt5.Text : ARR9(6) = Txt6.Text : ARR9(7) = Txt7.Text
        ARR9(8) = Txt8.Text : ARR9(9) = Txt9.Text : ARR9(10) = Txt10.Text : ARR9(11) = Txt11.Text
        ARR9(12) = Txt12.Text : ARR9(13) = Txt13.Text : ARR9(14) = Txt14.Text : ARR9(15) = Txt15.Text
        ARR9(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR10(16) As String
        ARR10(0) = Txt0.Text : ARR10(1) = Txt1.Text : ARR10(2) = Txt2.Text : ARR10(3) = Txt3.Text
        ARR10(4) = Txt4.Text : ARR10(5) = Txt5.Text : ARR10(6) = Txt6.Text : ARR10(7) = Txt7.Text
        ARR10(8) = Txt8.Text : ARR10(9) = Txt9.Text : ARR10(10) = Txt10.Text : ARR10(11) = Txt11.Text
        ARR10(12) = Txt12.Text : ARR10(13) = Txt13.Text : ARR10(14) = Txt14.Text : ARR10(15) = Txt15.Text
        ARR10(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR11(16) As String
        ARR11(0) = Txt0.Text : ARR11(1) = Txt1.Text : ARR11(2) = Txt2.Text : ARR11(3) = Txt3.Text
        ARR11(4) = Txt4.Text : ARR11(5) = Txt5.Text : ARR11(6) = Txt6.Text : ARR11(7) = Txt7.Text
        ARR11(8) = Txt8.Text : ARR11(9) = Txt9.Text : ARR11(10) = Txt10.Text : ARR11(11) = Txt11.Text
        ARR11(12) = Txt12.Text : ARR11(13) = Txt13.Text : ARR11(14) = Txt14.Text : ARR11(15) = Txt15.Text
        ARR11(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR12(16) As String
        ARR12(0) = Txt0.Text : ARR12(1) = Txt1.Text : ARR12(2) = Txt2.Text : ARR12(3) = Txt3.Text
        ARR12(4) = Txt4.Text : ARR12(5) = Txt5.Text : ARR12(6) = Txt6.Text : ARR12(7) = Txt7.Text
        ARR12(8) = Txt8.Text : ARR12(9) = Txt9.Text : ARR12(10) = Txt10.Text : ARR12(11) = Txt11.Text
        ARR12(12) = Txt12.Text : ARR12(13) = Txt13.Text : ARR12(14) = Txt14.Text : ARR12(15) = Txt15.Text
        ARR12(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR13(16) As String
        ARR13(0) = Txt0.Text : ARR13(1) = Txt1.Text : ARR13(2) = Txt2.Text : ARR13(3) = Txt3.Text
        ARR13(4) = Txt4.Text : ARR13(5) = Txt5.Text : ARR13(6) = Txt6.Text : ARR13(7) = Txt7.Text
        ARR13(8) = Txt8.Text : ARR13(9) = Txt9.Text : ARR13(10) = Txt10.Text : ARR13(11) = Txt11.Text
        ARR13(12) = Txt12.Text : ARR13(13) = Txt13.Text : ARR13(14) = Txt14.Text : ARR13(15) = Txt15.Text
        ARR13(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR14(16) As String
        ARR14(0) = Txt0.Text : ARR14(1) = Txt1.Text : ARR14(2) = Txt2.Text : ARR14(3) = Txt3.Text
        ARR14(4) = Txt4.Text : ARR14(5) = Txt5.Text : ARR14(6) = Txt6.Text : ARR14(7) = Txt7.Text
        ARR14(8) = Txt8.Text : ARR14(9) = Txt9.Text : ARR14(10) = Txt10.Text : ARR14(11) = Txt11.Text
        ARR14(12) = Txt12.Text : ARR14(13) = Txt13.Text : ARR14(14) = Txt14.Text : ARR14(15) = Txt15.Text
        ARR14(16) = Txt16.Text

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ARR15(16) As String
        ARR15(0) = Txt0.Text : ARR15(1) = Txt1.Text : ARR15(2) = Txt2.Text : ARR15(3) = Txt3.Text
        ARR15(4) = Txt4.Text : ARR15(5) = Txt5.Text : ARR15(6) = Txt6.Text : ARR15(7) = Txt7.Text
        ARR15(8) = Txt8.Text : ARR15(9) = Txt9.Text : ARR15(10) = Txt10.Text : ARR15(11) = Txt11.Text
        ARR15(12) = Txt12.Text : ARR15(13) = Txt13.Text : ARR15(14) = Txt14.Text : ARR15(15) = Txt15.Text
        ARR15(16) = Txt16.Text

        ' A sixteenth read is made only to capture PageEndItem; its Txt values are never added to
        ' the grid.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Each String() goes to Rows.Add as the values array, so its 17 strings fill the 17
        ' columns in order, and rows appear in recordset order, ARR1 to ARR15.
        Dim ARRX() As Object = {ARR1, ARR2, ARR3, ARR4, ARR5, ARR6, ARR7, ARR8, ARR9, ARR10, ARR11, ARR12, ARR13, ARR14, ARR15}
        Dim ARR33 As String()
        For Each ARR33 In ARRX
            DGd1.Rows.Add(ARR33)
        Next

        ' The header and the fifteen rows each take one sixteenth of the grid height; for example,
        ' a grid 4050 high gives 253.125, stored as 253 in the Integer Height.
        DGd1.Rows(0).Height = DGd1.Height / 16
        DGd1.Rows(1).Height = DGd1.Height / 16
        DGd1.Rows(2).Height = DGd1.Height / 16
        DGd1.Rows(3).Height = DGd1.Height / 16
        DGd1.Rows(4).Height = DGd1.Height / 16
        DGd1.Rows(5).Height = DGd1.Height / 16
        DGd1.Rows(6).Height = DGd1.Height / 16
        DGd1.Rows(7).Height = DGd1.Height / 16
        DGd1.Rows(8).Height = DGd1.Height / 16
        DGd1.Rows(9).Height = DGd1.Height / 16
        DGd1.Rows(10).Height = DGd1.Height / 16
        DGd1.Rows(11).Height = DGd1.Height / 16
        DGd1.Rows(12).Height = DGd1.Height / 16
        DGd1.Rows(13).Height = DGd1.Height / 16
        DGd1.Rows(14).Height = DGd1.Height / 16
        ' AllCells widens each column to its longest header or cell text, so it must run after the
        ' rows are added.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' Tutorial guidance appears only when TutorStatus is Y or X; ShowOrNo01 chooses step 1,
        ' which points at Cmd12, or step 3, which points at the grid.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If ShowOrNo01 = "1" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 100
                LblExp20.Left = Me.Left + ScrRate2 * 4500
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 1 : 將滑鼠移動到 [輸某一訂單編號搜尋] 點一下 [由系統做] !" & vbCrLf & " "
                Cmd12.Text = Cmd12.Text
                ' FlashObj and TextFlash are set before Timer1 starts, so its first tick 200 ms
                ' later sees this step's values.
                FlashObj = "PiQtRcdShow"
                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If ShowOrNo01 = "2" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 100
                LblExp20.Left = Me.Left + ScrRate2 * 4500
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 3 : 將滑鼠移動到 你要找的那張 P/I 或報價單處,  點一下 !" & vbCrLf & " "

                ' Same start sequence as step 1, but FlashObj is "DGD1GOTFOCUS" instead of
                ' "PiQtRcdShow".
                FlashObj = "DGD1GOTFOCUS"
                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()

            End If
        End If

    End Sub

    Private Sub DGd1_GotFocusOLD(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Dispatches on TxtR1Show: ODQTRCD and PKAM pass the clicked order number in TxtNbr0 to
    ''' PiQtRcdSeek or PkAmItemSeek, and PKMEA only clears the grid; any other mode does nothing.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick

        If TxtR1Show = "ODQTRCD" Then
            ' Column 0 holds the order number, taken from the row that DataGridView marks as
            ' current after the click.
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' A blank key leaves the list as it is, so clicking an empty row does not wipe the
            ' page.
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                PiQtRcdSeek()
            End If
        Else
            If TxtR1Show = "PKAM" Then
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

                If Trim(TxtNbr0.Text) <> "" Then
                    DGd1.Rows.Clear()
                    ' T1 is set to 0 before PkAmItemSeek, in this branch only.
                    T1 = 0
                    PkAmItemSeek()
                End If
            Else
                ' This branch reads the row only when DGd1 has a current row; after a non-blank
                ' key it clears the grid without calling a seek routine.
                If TxtR1Show = "PKMEA" AndAlso DGd1.CurrentRow IsNot Nothing Then
                    TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                    If Trim(TxtNbr0.Text) <> "" Then
                        DGd1.Rows.Clear()
                    End If
                End If
            End If
        End If
    End Sub


End Class
