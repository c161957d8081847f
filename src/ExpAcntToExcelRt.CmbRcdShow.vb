' Shows records from two Jet tables, opened through ADODB, fifteen at a time in the DGd1 grid.
' CmbRcChoose opens the PIRECORD and CMBRCRD tables with server-side keyset cursors and calls
' CmbRcdShow when CMBRCRD has rows; PiQtRcdShow pages over Rs2 in the same way. Each show method
' lays out the buttons and labels, then places the cursor at the saved start key, or at the first
' record when BeginShow is "Y". It then calls FieldValueAdd and copies Txt0–Txt16 into one row
' array, fifteen times. BeginShow, the PageBegin/PageEnd keys and GG carry state between calls, so
' a recordset must be open, with its index set, before its show method runs.
Imports ADODB
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one 15-row page of the CMBRCRD recordset Rs27 in DGd1, ordered by the PINOBTH index.
    ''' Rows are read through FieldValueAdd and the Txt text boxes, not from the fields directly.
    ''' The method relies on Rs27 holding at least one record; CmbRcChoose checks RecordCount before
    ''' calling it.
    ''' </summary>
    Public Sub CmbRcdShow()
        ControlHide()
        ' The grid must start empty so that the fifteen Rows.Add calls below land at indices 0–14,
        ' which the row-height code addresses directly.
        DGd1.Rows.Clear()
        CmdReturn(0).Visible = True                                             '按鈕增加
        ' Vertical values (Top, Height) are scaled by ScrRate and horizontal values (Left, Width)
        ' by ScrRate2. With both rates at 1, the button sits at top 6000 and left 8500 and is 1100
        ' wide.
        CmdReturn(0).Top = ProSinMdl01.ScrRate * 6000
        CmdReturn(0).Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn(0).Height = ProSinMdl01.ScrRate * 500
        CmdReturn(0).Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        ' The three labels are 300 tall and placed 300 apart, at tops 6000, 6300 and 6600 when
        ' ScrRate is 1, so they stack without gaps or overlap.
        For i As Integer = 0 To 2 Step 1
            LblExp(i).Visible = True
            LblExp(i).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * i
            LblExp(i).Left = ProSinMdl01.ScrRate2 * 500
            LblExp(i).Height = ProSinMdl01.ScrRate * 300
            LblExp(i).Width = ProSinMdl01.ScrRate2 * 8500
        Next
        ' Para picks the label wording. The checks are separate Ifs on distinct values, so at most
        ' one matches. A Para that matches none leaves whatever text the labels already held.
        If ProSinMdl01.Para = "CMB" Or ProSinMdl01.Para = "PIR" Then
            LblExp(0).Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTR" Then
            LblExp(0).Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        '-----------------------------列印訂單------------------------------------
        If ProSinMdl01.Para = "ODPRNT" Then
            LblExp(0).Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        '-------------------------------------------------------------------------
        '-----------------------------ODEXCEL------------------------------------
        If ProSinMdl01.Para = "ODEXCEL" Then
            LblExp(0).Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        '-------------------------------------------------------------------------
        For i2 As Integer = 0 To 2 Step 1
            Cmd1(i2).Visible = True                                             '按鈕增加
            Cmd1(i2).Top = ProSinMdl01.ScrRate * 700
            Cmd1(i2).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * i2 * 3200
            Cmd1(i2).Height = ProSinMdl01.ScrRate * 500
            Cmd1(i2).Width = ProSinMdl01.ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一為首P/I號搜尋"
        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts exactly at the bottom edge of the button row.
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = 20
        ' Seventeen columns match the seventeen entries in each row array built below. Only
        ' columns 0–11 get names here; columns 12–16 are left without one.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and the fifteen data rows each take one sixteenth of the grid height. "/"
        ' yields a Double that is converted to Integer; with ScrRate 1 the height is 4050, and
        ' 4050 / 16 = 253.125 becomes 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "為首P/I"
        DGd1.Columns(1).Name = "批"
        DGd1.Columns(2).Name = "部"
        DGd1.Columns(3).Name = "併入PI "
        DGd1.Columns(4).Name = "批"
        DGd1.Columns(5).Name = "部"
        DGd1.Columns(6).Name = "併入PI"
        DGd1.Columns(7).Name = "批"
        DGd1.Columns(8).Name = "部"
        DGd1.Columns(9).Name = "併入PI"
        DGd1.Columns(10).Name = "批"
        DGd1.Columns(11).Name = "部"
        '***************************先找出第一位******************************************************************************
        If BeginShow = "Y" Then
            Rs27.MoveFirst()
            PageBeginItem = Rs27.Fields("PI01").Value
            PageBeginItem2 = Rs27.Fields("BTH01").Value

            BeginShow = "N"
        Else
            ' Seek on the two-part key. When no record matches, the cursor is left at EOF, so the
            ' start falls back to the first record and the stored pair is overwritten with its
            ' keys.
            Rs27.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
            If Rs27.EOF() = False Then
                PageBeginItem = Rs27.Fields("PI01").Value
                PageBeginItem2 = Rs27.Fields("BTH01").Value
            Else
                Rs27.MoveFirst()
                PageBeginItem = Rs27.Fields("PI01").Value
                PageBeginItem2 = Rs27.Fields("BTH01").Value
            End If
        End If

        ' Null cleanup runs only on the current record, the one the page starts at. Text fields of
        ' type adVarWChar receive "", and a field of any other type receives 0. Update then writes
        ' those values back to the table.
        For Lti = 0 To Rs27.Fields.Count - 1
            If IsDBNull(Rs27.Fields(Lti).Value) Then
                If Rs27.Fields(Lti).Type = DataTypeEnum.adVarWChar Then
                    Rs27.Fields(Lti).Value = ""
                Else
                    Rs27.Fields(Lti).Value = 0
                End If
            End If
        Next
        Rs27.Update()
        ' After Requery the index is assigned again before Seek, because Seek searches on the
        ' recordset's current Index.
        Rs27.Requery(-1)
        Rs27.Index = "PINOBTH"
        ' The start record is located again in the re-read data. If it is gone, Seek leaves EOF,
        ' and MovePrevious then lands on the last record of the index order, which then becomes
        ' the first row shown.
        Rs27.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
        If Rs27.EOF() = False Then
            ' GG is "1" when the cursor sits on the record the move reached, and "0" when it
            ' stepped back from EOF. FieldValueAdd is called in both cases.
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '***************************找第一位over*****************************************************************************
        Dim datarowT(16) As String
        datarowT(0) = Txt0.Text
        datarowT(1) = Txt1.Text
        datarowT(2) = Txt2.Text
        datarowT(3) = Txt3.Text
        datarowT(4) = Txt4.Text
        datarowT(5) = Txt5.Text
        datarowT(6) = Txt6.Text
        datarowT(7) = Txt7.Text
        datarowT(8) = Txt8.Text
        datarowT(9) = Txt9.Text
        datarowT(10) = Txt10.Text
        datarowT(11) = Txt11.Text
        datarowT(12) = Txt12.Text
        datarowT(13) = Txt13.Text
        datarowT(14) = Txt14.Text
        datarowT(15) = Txt15.Text
        datarowT(16) = Txt16.Text
        ' At the end of the table MovePrevious returns to the last record, so every remaining row
        ' repeats it. For example, with 3 records from the start onward, rows 0–2 are distinct and
        ' rows 3–14 are all copies of the third.
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT1(16) As String
        datarowT1(0) = Txt0.Text
        datarowT1(1) = Txt1.Text
        datarowT1(2) = Txt2.Text
        datarowT1(3) = Txt3.Text
        datarowT1(4) = Txt4.Text
        datarowT1(5) = Txt5.Text
        datarowT1(6) = Txt6.Text
        datarowT1(7) = Txt7.Text
        datarowT1(8) = Txt8.Text
        datarowT1(9) = Txt9.Text
        datarowT1(10) = Txt10.Text
        datarowT1(11) = Txt11.Text
        datarowT1(12) = Txt12.Text
        datarowT1(13) = Txt13.Text
        datarowT1(14) = Txt14.Text
        datarowT1(15) = Txt15.Text
        datarowT1(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT2(16) As String
        datarowT2(0) = Txt0.Text
        datarowT2(1) = Txt1.Text
        datarowT2(2) = Txt2.Text
        datarowT2(3) = Txt3.Text
        datarowT2(4) = Txt4.Text
        datarowT2(5) = Txt5.Text
        datarowT2(6) = Txt6.Text
        datarowT2(7) = Txt7.Text
        datarowT2(8) = Txt8.Text
        datarowT2(9) = Txt9.Text
        datarowT2(10) = Txt10.Text
        datarowT2(11) = Txt11.Text
        datarowT2(12) = Txt12.Text
        datarowT2(13) = Txt13.Text
        datarowT2(14) = Txt14.Text
        datarowT2(15) = Txt15.Text
        datarowT2(16) = Txt16.Text

        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT3(16) As String
        datarowT3(0) = Txt0.Text
        datarowT3(1) = Txt1.Text
        datarowT3(2) = Txt2.Text
        datarowT3(3) = Txt3.Text
        datarowT3(4) = Txt4.Text
        datarowT3(5) = Txt5.Text
        datarowT3(6) = Txt6.Text
        datarowT3(7) = Txt7.Text
        datarowT3(8) = Txt8.Text
        datarowT3(9) = Txt9.Text
        datarowT3(10) = Txt10.Text
        datarowT3(11) = Txt11.Text
        datarowT3(12) = Txt12.Text
        datarowT3(13) = Txt13.Text
        datarowT3(14) = Txt14.Text
        datarowT3(15) = Txt15.Text
        datarowT3(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT4(16) As String
        datarowT4(0) = Txt0.Text
        datarowT4(1) = Txt1.Text
        datarowT4(2) = Txt2.Text
        datarowT4(3) = Txt3.Text
        datarowT4(4) = Txt4.Text
        datarowT4(5) = Txt5.Text
        datarowT4(6) = Txt6.Text
        datarowT4(7) = Txt7.Text
        datarowT4(8) = Txt8.Text
        datarowT4(9) = Txt9.Text
        datarowT4(10) = Txt10.Text
        datarowT4(11) = Txt11.Text
        datarowT4(12) = Txt12.Text
        datarowT4(13) = Txt13.Text
        datarowT4(14) = Txt14.Text
        datarowT4(15) = Txt15.Text
        datarowT4(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT5(16) As String
        datarowT5(0) = Txt0.Text
        datarowT5(1) = Txt1.Text
        datarowT5(2) = Txt2.Text
        datarowT5(3) = Txt3.Text
        datarowT5(4) = Txt4.Text
        datarowT5(5) = Txt5.Text
        datarowT5(6) = Txt6.Text
        datarowT5(7) = Txt7.Text
        datarowT5(8) = Txt8.Text
        datarowT5(9) = Txt9.Text
        datarowT5(10) = Txt10.Text
        datarowT5(11) = Txt11.Text
        datarowT5(12) = Txt12.Text
        datarowT5(13) = Txt13.Text
        datarowT5(14) = Txt14.Text
        datarowT5(15) = Txt15.Text
        datarowT5(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT6(16) As String
        datarowT6(0) = Txt0.Text
        datarowT6(1) = Txt1.Text
        datarowT6(2) = Txt2.Text
        datarowT6(3) = Txt3.Text
        datarowT6(4) = Txt4.Text
        datarowT6(5) = Txt5.Text
        datarowT6(6) = Txt6.Text
        datarowT6(7) = Txt7.Text
        datarowT6(8) = Txt8.Text
        datarowT6(9) = Txt9.Text
        datarowT6(10) = Txt10.Text
        datarowT6(11) = Txt11.Text
        datarowT6(12) = Txt12.Text
        datarowT6(13) = Txt13.Text
        datarowT6(14) = Txt14.Text
        datarowT6(15) = Txt15.Text
        datarowT6(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT7(16) As String
        datarowT7(0) = Txt0.Text
        datarowT7(1) = Txt1.Text
        datarowT7(2) = Txt2.Text
        datarowT7(3) = Txt3.Text
        datarowT7(4) = Txt4.Text
        datarowT7(5) = Txt5.Text
        datarowT7(6) = Txt6.Text
        datarowT7(7) = Txt7.Text
        datarowT7(8) = Txt8.Text
        datarowT7(9) = Txt9.Text
        datarowT7(10) = Txt10.Text
        datarowT7(11) = Txt11.Text
        datarowT7(12) = Txt12.Text
        datarowT7(13) = Txt13.Text
        datarowT7(14) = Txt14.Text
        datarowT7(15) = Txt15.Text
        datarowT7(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT8(16) As String
        datarowT8(0) = Txt0.Text
        datarowT8(1) = Txt1.Text
        datarowT8(2) = Txt2.Text
        datarowT8(3) = Txt3.Text
        datarowT8(4) = Txt4.Text
        datarowT8(5) = Txt5.Text
        datarowT8(6) = Txt6.Text
        datarowT8(7) = Txt7.Text
        datarowT8(8) = Txt8.Text
        datarowT8(9) = Txt9.Text
        datarowT8(10) = Txt10.Text
        datarowT8(11) = Txt11.Text
        datarowT8(12) = Txt12.Text
        datarowT8(13) = Txt13.Text
        datarowT8(14) = Txt14.Text
        datarowT8(15) = Txt15.Text
        datarowT8(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT9(16) As String
        datarowT9(0) = Txt0.Text
        datarowT9(1) = Txt1.Text
        datarowT9(2) = Txt2.Text
        datarowT9(3) = Txt3.Text
        datarowT9(4) = Txt4.Text
        datarowT9(5) = Txt5.Text
        datarowT9(6) = Txt6.Text
        datarowT9(7) = Txt7.Text
        datarowT9(8) = Txt8.Text
        datarowT9(9) = Txt9.Text
        datarowT9(10) = Txt10.Text
        datarowT9(11) = Txt11.Text
        datarowT9(12) = Txt12.Text
        datarowT9(13) = Txt13.Text
        datarowT9(14) = Txt14.Text
        datarowT9(15) = Txt15.Text
        datarowT9(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT10(16) As String
        datarowT10(0) = Txt0.Text
        datarowT10(1) = Txt1.Text
        datarowT10(2) = Txt2.Text
        datarowT10(3) = Txt3.Text
        datarowT10(4) = Txt4.Text
        datarowT10(5) = Txt5.Text
        datarowT10(6) = Txt6.Text
        datarowT10(7) = Txt7.Text
        datarowT10(8) = Txt8.Text
        datarowT10(9) = Txt9.Text
        datarowT10(10) = Txt10.Text
        datarowT10(11) = Txt11.Text
        datarowT10(12) = Txt12.Text
        datarowT10(13) = Txt13.Text
        datarowT10(14) = Txt14.Text
        datarowT10(15) = Txt15.Text
        datarowT10(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT11(16) As String
        datarowT11(0) = Txt0.Text
        datarowT11(1) = Txt1.Text
        datarowT11(2) = Txt2.Text
        datarowT11(3) = Txt3.Text
        datarowT11(4) = Txt4.Text
        datarowT11(5) = Txt5.Text
        datarowT11(6) = Txt6.Text
        datarowT11(7) = Txt7.Text
        datarowT11(8) = Txt8.Text
        datarowT11(9) = Txt9.Text
        datarowT11(10) = Txt10.Text
        datarowT11(11) = Txt11.Text
        datarowT11(12) = Txt12.Text
        datarowT11(13) = Txt13.Text
        datarowT11(14) = Txt14.Text
        datarowT11(15) = Txt15.Text
        datarowT11(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT12(16) As String
        datarowT12(0) = Txt0.Text
        datarowT12(1) = Txt1.Text
        datarowT12(2) = Txt2.Text
        datarowT12(3) = Txt3.Text
        datarowT12(4) = Txt4.Text
        datarowT12(5) = Txt5.Text
        datarowT12(6) = Txt6.Text
        datarowT12(7) = Txt7.Text
        datarowT12(8) = Txt8.Text
        datarowT12(9) = Txt9.Text
        datarowT12(10) = Txt10.Text
        datarowT12(11) = Txt11.Text
        datarowT12(12) = Txt12.Text
        datarowT12(13) = Txt13.Text
        datarowT12(14) = Txt14.Text
        datarowT12(15) = Txt15.Text
        datarowT12(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT13(16) As String
        datarowT13(0) = Txt0.Text
        datarowT13(1) = Txt1.Text
        datarowT13(2) = Txt2.Text
        datarowT13(3) = Txt3.Text
        datarowT13(4) = Txt4.Text
        datarowT13(5) = Txt5.Text
        datarowT13(6) = Txt6.Text
        datarowT13(7) = Txt7.Text
        datarowT13(8) = Txt8.Text
        datarowT13(9) = Txt9.Text
        datarowT13(10) = Txt10.Text
        datarowT13(11) = Txt11.Text
        datarowT13(12) = Txt12.Text
        datarowT13(13) = Txt13.Text
        datarowT13(14) = Txt14.Text
        datarowT13(15) = Txt15.Text
        datarowT13(16) = Txt16.Text
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs27.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim datarowT14(16) As String
        datarowT14(0) = Txt0.Text
        datarowT14(1) = Txt1.Text
        datarowT14(2) = Txt2.Text
        datarowT14(3) = Txt3.Text
        datarowT14(4) = Txt4.Text
        datarowT14(5) = Txt5.Text
        datarowT14(6) = Txt6.Text
        datarowT14(7) = Txt7.Text
        datarowT14(8) = Txt8.Text
        datarowT14(9) = Txt9.Text
        datarowT14(10) = Txt10.Text
        datarowT14(11) = Txt11.Text
        datarowT14(12) = Txt12.Text
        datarowT14(13) = Txt13.Text
        datarowT14(14) = Txt14.Text
        datarowT14(15) = Txt15.Text
        datarowT14(16) = Txt16.Text

        ' This is the fifteenth move, past row 14, which was captured before it.
        ' PageEndItem/PageEndItem2 therefore hold the keys of the record after the last displayed
        ' row, or of the last record when the table ends. The FieldValueAdd here fills the text
        ' boxes, but no row array captures them.
        Rs27.MoveNext()
        If Rs27.EOF() = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs27.Fields("PI01").Value
            PageEndItem2 = Rs27.Fields("BTH01").Value
        Else
            Rs27.MovePrevious()
            PageEndItem = Rs27.Fields("PI01").Value
            PageEndItem2 = Rs27.Fields("BTH01").Value
            GG = "0"
            FieldValueAdd()
        End If
        ' Fifteen references to the String arrays are gathered so they can be added in order.
        ' Index 0 is the start record and index 14 is the fourteenth record after it.
        Dim datarows(14)() As Object
        datarows(0) = datarowT
        datarows(1) = datarowT1
        datarows(2) = datarowT2
        datarows(3) = datarowT3
        datarows(4) = datarowT4
        datarows(5) = datarowT5
        datarows(6) = datarowT6
        datarows(7) = datarowT7
        datarows(8) = datarowT8
        datarows(9) = datarowT9
        datarows(10) = datarowT10
        datarows(11) = datarowT11
        datarows(12) = datarowT12
        datarows(13) = datarowT13
        datarows(14) = datarowT14

        For Each datarow() As String In datarows
            ' Each String array is passed as the values for one row, and its elements fill cells
            ' 0–16 in order.
            DGd1.Rows.Add(datarow)
        Next

        ' Every data row gets the same height as the header, so the header plus fifteen rows fill
        ' the grid height, apart from rounding.
        Dim rowT As DataGridViewRow = DGd1.Rows(0)
        rowT.Height = DGd1.Height / 16
        Dim rowT1 As DataGridViewRow = DGd1.Rows(1)
        rowT1.Height = DGd1.Height / 16
        Dim rowT2 As DataGridViewRow = DGd1.Rows(2)
        rowT2.Height = DGd1.Height / 16

        Dim rowT3 As DataGridViewRow = DGd1.Rows(3)
        rowT3.Height = DGd1.Height / 16

        Dim rowT4 As DataGridViewRow = DGd1.Rows(4)
        rowT4.Height = DGd1.Height / 16

        Dim rowT5 As DataGridViewRow = DGd1.Rows(5)
        rowT5.Height = DGd1.Height / 16

        Dim rowT6 As DataGridViewRow = DGd1.Rows(6)
        rowT6.Height = DGd1.Height / 16

        Dim rowT7 As DataGridViewRow = DGd1.Rows(7)
        rowT7.Height = DGd1.Height / 16

        Dim rowT8 As DataGridViewRow = DGd1.Rows(8)
        rowT8.Height = DGd1.Height / 16

        Dim rowT9 As DataGridViewRow = DGd1.Rows(9)
        rowT9.Height = DGd1.Height / 16
        Dim rowT10 As DataGridViewRow = DGd1.Rows(10)
        rowT10.Height = DGd1.Height / 16
        Dim rowT11 As DataGridViewRow = DGd1.Rows(11)
        rowT11.Height = DGd1.Height / 16
        Dim rowT12 As DataGridViewRow = DGd1.Rows(12)
        rowT12.Height = DGd1.Height / 16
        Dim rowT13 As DataGridViewRow = DGd1.Rows(13)
        rowT13.Height = DGd1.Height / 16
        Dim rowT14 As DataGridViewRow = DGd1.Rows(14)
        rowT14.Height = DGd1.Height / 16
        ' Column widths are then fitted to both the header text and the cell contents of all
        ' fifteen rows.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
    ''' <summary>
    ''' Builds a 15-row page of ProSinMdl01.Rs2 in DGd1, ordered by the single-field PINUMBER index,
    ''' with the same start, fallback and end-of-table handling as CmbRcdShow. Unlike CmbRcdShow, it
    ''' does no null cleanup and keeps only a single start key and a single end key.
    ''' </summary>
    Public Sub PiQtRcdShow()

        ControlHide()
        DGd1.Rows.Clear()

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ProSinMdl01.ScrRate * 6000
        CmdReturn(0).Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn(0).Height = ProSinMdl01.ScrRate * 500
        CmdReturn(0).Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        ' The labels are laid out as in CmbRcdShow but are 7500 wide instead of 8500.
        For I = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * I
            LblExp(I).Left = ProSinMdl01.ScrRate2 * 500
            LblExp(I).Height = ProSinMdl01.ScrRate * 300
            LblExp(I).Width = ProSinMdl01.ScrRate2 * 7500
        Next
        ' PRTFORM selects the wording, "CAC" for one text and "PAY" for the other. Any other value
        ' leaves the existing label text in place.
        If ExpTableStru.PRTFORM = "CAC" Then
            LblExp(0).Text = "1. 你要計算那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If
        If ExpTableStru.PRTFORM = "PAY" Then
            LblExp(0).Text = "1. 你要入那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If
        For I = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ProSinMdl01.ScrRate * 700
            Cmd1(I).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * I * 3200
            Cmd1(I).Height = ProSinMdl01.ScrRate * 500
            Cmd1(I).Width = ProSinMdl01.ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "

        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = 20

        'First, we add columns (ALWAYS BEFORE the rows!!!)
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.ColumnHeadersHeight = DGd1.Height / 16

        ' Columns 0–13 are named here. Columns 14–16 still receive Txt14–Txt16 values but have no
        ' name set.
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

        ' Same start rule as CmbRcdShow, applied to the single PINUMBER key. A key that is missing
        ' on Seek falls back to the first record.
        If BeginShow = "Y" Then
            ProSinMdl01.Rs2.MoveFirst()
            PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ProSinMdl01.Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If ProSinMdl01.Rs2.EOF = False Then
                PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            Else
                ProSinMdl01.Rs2.MoveFirst()
                PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery is called without an option, and the index is then set again so that the
        ' following Seek searches PINUMBER.
        ProSinMdl01.Rs2.Requery()
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ' If the start key vanished in the re-read data, the cursor goes from EOF to the last
        ' record, and GG is set to "0".
        ProSinMdl01.Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        ' The array initializer copies the text of the seventeen boxes as they stand after
        ' FieldValueAdd, giving the row for the start record.
        Dim s11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' As in CmbRcdShow, reaching EOF steps back, so short tails repeat the final record in
        ' every later row.
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim s21 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim s31 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s41 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s51 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s61 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s71 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s81 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s91 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s101 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim s111 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s121 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s131 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s141 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s151 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' After the fifteenth move, PageEndItem is the PINUMBER of the record following row 14, or
        ' of the last record if the table ended.
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
            PageEndItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
        Else
            ProSinMdl01.Rs2.MovePrevious()
            PageEndItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        ' The Object array holds the fifteen String arrays in display order, and the For Each loop
        ' treats each one as a row's cell values.
        Dim m As Object() = {s11, s21, s31, s41, s51, s61, s71, s81, s91, s101, s111, s121, s131, s141, s151}
        For Each n As String() In m
            DGd1.Rows.Add(n)
        Next
        ' The single row2 variable is re-pointed at each row in turn to give all fifteen rows the
        ' header's height.
        Dim row2 As DataGridViewRow = DGd1.Rows(0)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(1)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(3)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(4)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(5)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(6)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(7)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(8)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(9)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(10)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(11)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(12)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(13)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(14)
        row2.Height = DGd1.Height / 16
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
    ''' <summary>
    ''' Opens both databases and then shows the CMBRCRD records. Rs2 over PIRECORD and Rs27 over
    ''' CMBRCRD are stored in ProSinMdl01, and the paging methods seek on them later. ControlHide
    ''' runs first, so an empty CMBRCRD leaves the form with its controls hidden.
    ''' </summary>
    Public Sub CmbRcChoose()
        ControlHide()
        ExpTableStru.AdoPiRcFile()
        ' The trailing ";" in the file name ends the Data Source part of the connection string.
        ' With a folder of C:\X\ the string reads "...Data Source=C:\X\PIRECORD.MDB; Jet
        ' OLEDB:Database Password=...".
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ADODB.Connection
        ProSinMdl01.Rs2 = New ADODB.Recordset
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb2 & " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' A server-side cursor opened with adCmdTableDirect and an Index is what lets the Jet
        ' provider support the Seek calls the show methods make.
        ProSinMdl01.Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        ' The index is set before Open, so the recordset is ordered by PINUMBER from the start.
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp2 is set to "Y" only after Open returns, so it is set only when the table opened
        ' without error.
        ProSinMdl01.RsOp2 = "Y"

        ExpTableStru.AdoCmbRcFile()
        ProSinMdl01.Mdb27 = ExpTableStru.PkDir & "CMBRCRD.MDB;"
        ProSinMdl01.SqlString27 = "CMBRCRD"
        ProSinMdl01.Conn27 = New ADODB.Connection
        ProSinMdl01.Rs27 = New ADODB.Recordset
        ' There is no space before "Jet" here. The ";" carried in Mdb27 still separates it from
        ' Data Source, giving "...CMBRCRD.MDB;Jet OLEDB:Database Password=...".
        ProSinMdl01.Conn27.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb27 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs27.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The PINOBTH index is the one the two-value Seek keys in CmbRcdShow are looked up
        ' against.
        ProSinMdl01.Rs27.Index = "PINOBTH"
        ProSinMdl01.Rs27.Open(ProSinMdl01.SqlString27, ProSinMdl01.Conn27, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp27 = "Y"
        ' With a keyset cursor RecordCount reports the actual row count. A count of zero skips the
        ' display, since CmbRcdShow starts with MoveFirst.
        If ProSinMdl01.Rs27.RecordCount > 0 Then
            ' BeginShow "Y" makes CmbRcdShow start at the first record. ShowColum and TxtR1Show
            ' are set before the call so they are already in place while the page is built.
            BeginShow = "Y"
            ShowColum = 11
            TxtR1Show = "CMBRCRD"
            CmbRcdShow()
        Else
        End If
    End Sub

End Class
