' Builds a 15-row page of records from the recordset Rs2, ordered by its PINUMBER index, into the
' grid DGd1, and lays out the form, its three buttons and its help labels. The page starts at the
' PINUMBER kept in PageBeginItem, or at the first record when BeginShow is "Y". For each row,
' FieldValueAdd is called with GG set, and the row is read from whatever Txt0–Txt16 hold
' afterwards. The method ends by storing the page's last PINUMBER in PageEndItem. When TutorStatus
' is "Y" or "X", it also shows a step label and starts Timer1.
Imports PELNEREX.QuareTecMdl01
Imports PELNEREX.QuareTecMdlAPI
Imports ADODB
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Per-row buffer: after each FieldValueAdd call, the texts of these seventeen boxes become one
    ''' grid row, in the grid's column order 0–16.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16 As TextBox
    ''' <summary>
    ''' PINUMBER values of the first and last record on the page now shown; PageBeginItem is where
    ''' the next call to PiQtRcdShow seeks to rebuild the page.
    ''' </summary>
    Dim PageBeginItem As Object, PageEndItem As Object
    ''' <summary>
    ''' When "Y", the next PiQtRcdShow starts from the first record by PINUMBER, then sets this to
    ''' "N" so later calls resume from PageBeginItem.
    ''' </summary>
    Dim BeginShow As String
    ''' <summary>
    ''' Order matters: the grid is cleared before any row is added, and PageBeginItem is settled
    ''' before the recordset is walked, so rows and page bounds always come from the same pass.
    ''' </summary>
    Sub PiQtRcdShow()
        ControlHide()
        DGd1.Rows.Clear()
        Top = 0
        ' Vertical sizes use ScrRate and horizontal ones use ScrRate2, so a form laid out for 9500
        ' x 7200 units scales separately on each axis.
        Left = ScrRate2 * 50
        Height = ScrRate * 7200
        Width = ScrRate2 * 9500
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' Stacks LblExp0–LblExp2 under the grid at ScrRate*6000, 6300 and 6600, next to the return
        ' button, which also sits at ScrRate*6000.
        For II As Double = 0 To 2
            Controls("LblExp" & II).Visible = True
            Controls("LblExp" & II).Top = ScrRate * 6000 + ScrRate * 300 * II
            Controls("LblExp" & II).Left = Left + ScrRate2 * 500
            Controls("LblExp" & II).Height = ScrRate * 300
            Controls("LblExp" & II).Width = ScrRate2 * 8500
        Next
        ' Picks the three help lines by Para; for any Para value not listed, the labels keep their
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

        ' Places Cmd10–Cmd12 side by side at horizontal offsets 0, 3200 and 6400 (times ScrRate2),
        ' each 3200 wide.
        For II As Double = 0 To 2
            Controls("Cmd1" & II).Visible = True
            Controls("Cmd1" & II).Top = ScrRate * 700
            Controls("Cmd1" & II).Left = Left + ScrRate2 * 0 + ScrRate2 * II * 3200
            Controls("Cmd1" & II).Height = ScrRate * 500
            Controls("Cmd1" & II).Width = ScrRate2 * 3200
        Next

        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一訂單編號搜尋 F2"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Left + 20
        ' Seventeen columns match the seventeen Txt values in each row array; only columns 0–13
        ' get a name here, so columns 14–16 show no header text.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Sets the header to one sixteenth of the grid height; the fifteen rows below get the same
        ' height, so header plus rows fill the grid exactly.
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
        ' First display: requery, switch to the PINUMBER index and take the lowest PINUMBER as the
        ' page start; on an empty recordset MoveFirst fails before any value is read.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ' Later displays: if PageBeginItem no longer exists, Seek with adSeekFirstEQ leaves
            ' the recordset at EOF, and the page falls back to the first record.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery again so the rows show current data; the index is set again before Seek, since
        ' ADO Seek works against the current Index.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            ' If the start record vanished between the two seeks, MovePrevious from EOF lands on
            ' the last record, and that row is built with GG "0".
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row array is copied right after FieldValueAdd, before the next move, so the Txt
        ' boxes can be reused for the following record.
        Dim LL0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each of rows 1–14 steps forward once. At EOF it steps back and uses GG "0", so every
        ' later step hits EOF again. Example: with 3 records from the start, rows 0–2 use GG "1"
        ' and rows 3–14 all take the GG "0" branch on the last record.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LL14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row also records PageEndItem, either the record just reached or, at EOF,
        ' the last record stepped back to.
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
        ' Adds the fifteen arrays in page order, each one filling the 17 grid columns.
        Dim AllList As Object() = {LL0, LL1, LL2, LL3, LL4, LL5, LL6, LL7, LL8, LL9, LL10, LL11, LL12, LL13, LL14}
        Dim X() As String
        For Each X In AllList
            DGd1.Rows.Add(X)
        Next
        ' Row height is DGd1.Height / 16, a Double rounded to a whole number on assignment.
        ' Example: a grid 4050 high gives 253.125, stored as 253.
        With DGd1.Rows(0)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(1)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(2)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(3)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(4)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(5)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(6)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(7)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(8)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(9)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(10)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(11)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(12)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(13)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(14)
            .Height = DGd1.Height / 16
        End With
        ' Runs after the rows are added so column widths fit the loaded cell text as well as the
        ' headers.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' Tutorial steps run only when TutorStatus is "Y" or "X"; ShowOrNo01 then picks which step
        ' label is shown.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' Step 1 points at the search button Cmd12 and sets FlashObj to "PiQtRcdShow".
            If ShowOrNo01 = "1" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Top + ScrRate * 100
                LblExp20.Left = Left + ScrRate2 * 4500
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 1 : 將滑鼠移動到 [輸某一訂單編號搜尋] 點一下 [由系統做] !" & vbCrLf & " "
                Cmd12.Text = Cmd12.Text
                FlashObj = "PiQtRcdShow"

                ' TextFlash and FlashObj are set before Timer1 starts, so both are in place by the
                ' first 200 ms tick.
                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()

            End If
            ' Step 3 points at the grid rows instead and sets FlashObj to "DGD1GOTFOCUS", then
            ' restarts Timer1 the same way as step 1.
            If ShowOrNo01 = "2" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Top + ScrRate * 100
                LblExp20.Left = Left + ScrRate2 * 4500
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 3 : 將滑鼠移動到 你要找的那張 P/I 或報價單處,  點一下 !" & vbCrLf & " "
                FlashObj = "DGD1GOTFOCUS"

                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()

            End If

        End If

    End Sub
End Class
