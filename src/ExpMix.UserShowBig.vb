' Builds the user-list screen of this form: UserShowBig hides the other controls and lays out the
' fixed buttons, hint labels and a 17-column grid. It then walks the ADO recordset Rs1 from the
' username held in PageBeginItem and adds fifteen grid rows. Each row is read back from the
' Txt0–Txt16 boxes right after FieldValueAdd runs, with GG set to "1" when the cursor reached a
' record and "0" when it hit EOF and stepped back. Paging state sits in BeginShow, PageBeginItem
' and PageEndItem, which this method reads and rewrites. The hint texts depend on the mode code in
' Para2, and CmdReturn0_Click leaves the screen.
Imports ADODB
Imports System.Math

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''10/08/05

    Public Sub UserShowBig()
        '' 噴到輸入的畫面
        ControlHide()

        '' 先清資料
        DGd1.Rows.Clear()

        '' 控制下面結束的按鈕
        CmdReturn0.Visible = True
        ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2, and horizontal
        ' positions add the form's own Left; e.g. this button's top is 6000 × ScrRate.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ''=============================================
        ''控制中間的提示說明畫面 -- 開始
        Dim i1 As Integer
        For i1 = 0 To 2
            ' Controls are looked up by name, so LblExp0, LblExp1 and LblExp2 must be direct
            ' children of the form; each label sits 300 units below the previous one, at 5800,
            ' 6100 and 6400 times ScrRate.
            Me.Controls("LblExp" & CStr(i1)).Visible = True
            Me.Controls("LblExp" & CStr(i1)).Top = ScrRate * 5800 + ScrRate * 300 * i1
            Me.Controls("LblExp" & CStr(i1)).Left = Left + ScrRate2 * 500
            Me.Controls("LblExp" & CStr(i1)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(i1)).Width = ScrRate2 * 8500

        Next
        ''控制中間的提示說明畫面 -- 結束
        ''=============================================

        ''==========================================================
        ''顯示說明 說明畫面 - 開始

        If Para2 = "AM" Or Para2 = "CK" Then
            ' Para2 picks the hint wording: AM and CK share the edit text, DL gets the delete
            ' text, PR the print text and CP the copy text; any other code leaves the labels with
            ' whatever text they already held.
            LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para2 = "DL" Then
            LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para2 = "PR" Then
            LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If

        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ''顯示說明 - 結束
        ''==========================================================


        ''==========================================================
        ''控制上面四個功能查尋按鈕的顯示 - 開始

        Dim i2, ii As Integer
        For i2 = 0 To 3
            ii = i2 + 0
            ' The four top buttons Cmd10–Cmd13 sit side by side, each 2400 wide, so button i
            ' starts at i × 2400 × ScrRate2 and the row spans 9600 units.
            Me.Controls("Cmd1" & CStr(ii)).Visible = True
            Me.Controls("Cmd1" & CStr(ii)).Top = ScrRate * 700
            Me.Controls("Cmd1" & CStr(ii)).Left = Left + ScrRate2 * 0 + ScrRate2 * i2 * 2400
            Me.Controls("Cmd1" & CStr(ii)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(ii)).Width = ScrRate2 * 2400
        Next

        ' Captions for the top row: previous page, next page, search by user name and add one
        ' record.
        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸使用者名稱搜尋"
        Cmd13.Text = "新增一筆"

        ''==============================================================
        ''控制上面資料的顯示 - 開始

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20

        ' The grid starts right under the top button row, at (700 + 500) × ScrRate = 1200 ×
        ' ScrRate, so with its 4050 height it ends at 5250, above the bottom buttons at 5500.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Left + 20

        ' Seventeen columns match the seventeen text boxes Txt0–Txt16 captured for each row; only
        ' the first three get header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True

        '' 不可以 Clcik 最後一 Row
        DGd1.AllowUserToAddRows = False

        DGd1.AllowUserToDeleteRows = False

        DGd1.Columns(0).Name = "使用者名稱"
        DGd1.Columns(1).Name = "密      碼"
        DGd1.Columns(2).Name = "設定權限等級"

        DGd1.Columns(3).Name = ""
        DGd1.Columns(4).Name = ""
        DGd1.Columns(5).Name = ""
        DGd1.Columns(6).Name = ""
        DGd1.Columns(7).Name = ""
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' On the first display BeginShow is "Y", so the page starts at the first record and the
        ' flag is cleared; on later calls the page restarts from the stored PageBeginItem, falling
        ' back to the first record when Seek leaves the cursor at EOF.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("USERNAME").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("USERNAME").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("USERNAME").Value
            End If
        End If

        Dim j As Integer
        For j = 0 To Rs1.Fields.Count - 1
            ' Only the record at the cursor is checked: a null field becomes an empty string when
            ' its ADO type code is 202 and 0 otherwise, and Update writes each replacement back
            ' before the loop moves to the next field.
            If IsDBNull(Rs1.Fields(j).Value) Then
                If (Rs1.Fields(j).Type) = 202 Then
                    Rs1.Fields(j).Value = ""
                Else
                    Rs1.Fields(j).Value = 0
                End If

                Rs1.Update()
            End If
        Next

        ' Requery reloads the recordset, so the index is set again and Seek on USERNAME returns
        ' the cursor to the page's first record before the rows are read.
        Rs1.Requery()
        Rs1.Index = "USERNAME"

        '' 第一筆
        Rs1.Seek(PageBeginItem)
        ' This first step uses the record Seek found; each later step moves one record forward,
        ' and on EOF it steps back to the last record with GG = "0", so once the data runs out
        ' every remaining step stays on that last record. Example: with three records left from
        ' PageBeginItem, rows 1–3 are filled with GG = "1" and rows 4–15 with GG = "0".
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The row is captured from the text boxes right after FieldValueAdd, so each ItemName
        ' array holds whatever that call left in Txt0–Txt16, in column order.
        Dim ItemName1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                                    Txt16.Text}

        ' Second row; every block down to ItemName15 repeats the same move, EOF fallback and
        ' capture.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                                    Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                             Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                            Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                            Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                         Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                        Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                        Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                    Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                    Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                    Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                            Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                           Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                           Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                           Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                    Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
            Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
           Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
           Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
           Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
        Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
       Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
    Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
   Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
   Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
    Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
   Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
   Txt16.Text}
        Rs1.MoveNext()


        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                    Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                   Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                   Txt16.Text}

        ' Fifteenth and last row that goes into the grid.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ItemName15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text,
                    Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                   Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text,
                   Txt16.Text}

        ' This sixteenth step runs after the last array is built, so its record is not added to
        ' the grid; it only sets PageEndItem to the username of the record just past the page, or
        ' of the last record when the data ended within the page.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("USERNAME").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("USERNAME").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Each element is a String array of 17 values; Rows.Add receives it as its Object
        ' parameter array, so the values fill one row cell by cell in column order.
        Dim ItemNames() As Object = _
        {ItemName1, ItemName2, ItemName3, ItemName4, ItemName5, ItemName6, _
         ItemName7, ItemName8, ItemName9, ItemName10, ItemName11, ItemName12, _
         ItemName13, ItemName14, ItemName15}


        For Each str As String() In ItemNames
            DGd1.Rows.Add(str)
        Next

        ' Each row gets one fifteenth of the grid height so the fifteen rows fill it; the division
        ' yields a Double that is rounded to an Integer on assignment, e.g. a grid height of 405
        ' gives 27 per row. Rows 0–14 always exist here because exactly fifteen rows were added.
        DGd1.Rows(0).Height = DGd1.Height / 15
        DGd1.Rows(1).Height = DGd1.Height / 15
        DGd1.Rows(2).Height = DGd1.Height / 15
        DGd1.Rows(3).Height = DGd1.Height / 15
        DGd1.Rows(4).Height = DGd1.Height / 15
        DGd1.Rows(5).Height = DGd1.Height / 15
        DGd1.Rows(6).Height = DGd1.Height / 15
        DGd1.Rows(7).Height = DGd1.Height / 15
        DGd1.Rows(8).Height = DGd1.Height / 15
        DGd1.Rows(9).Height = DGd1.Height / 15
        DGd1.Rows(10).Height = DGd1.Height / 15

        DGd1.Rows(11).Height = DGd1.Height / 15
        DGd1.Rows(12).Height = DGd1.Height / 15
        DGd1.Rows(13).Height = DGd1.Height / 15
        DGd1.Rows(14).Height = DGd1.Height / 15

        ' Column widths follow the cell contents, so this must come after the rows are added.
        DGd1.AutoResizeColumns()

        ''控制上面資料的顯示 - 開始
        ''==============================================================

        Dim i111 As Integer
        For i111 = 0 To 3
            ii = i111 + 0
            ' The bottom action buttons Cmd00–Cmd03 split 9600 units into four 2400-wide slots at
            ' 5500 × ScrRate, just below the grid.
            Me.Controls("Cmd0" & CStr(ii)).Visible = True
            Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 5500
            Me.Controls("Cmd0" & CStr(ii)).Left = Left + ScrRate2 * i111 * 9600 / 4
            Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 300
            Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 4
        Next

        ' Captions for the bottom row: add user, change name and password, set user permissions,
        ' delete user.
        Cmd00.Text = "新增使用者"
        Cmd01.Text = "修改名稱密碼"
        Cmd02.Text = "設定使用者權限"
        Cmd03.Text = "刪除使用者"


    End Sub

    ''' <summary>
    ''' Leaves the user screen in a fixed order: CloseRsConn is called first, then this form closes
    ''' and the EXPALL form is shown.
    ''' </summary>
    Private Sub CmdReturn0_Click(sender As Object, e As EventArgs) Handles CmdReturn0.Click

        CloseRsConn()

        Me.Close()

        ''==============================================================
        ''一開始的 From 顯示
        EXPALL.Show()

    End Sub

End Class
