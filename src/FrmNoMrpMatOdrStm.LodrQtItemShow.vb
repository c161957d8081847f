' Builds the paged item screen of this form. LodrQtItemShow positions the labels, paging buttons,
' mode buttons and a 17-column grid, then reads fifteen consecutive Rs1 records in ITMREC order
' and adds them as grid rows. Each row is copied from the text boxes Txt0 to Txt16 right after
' FieldValueAdd runs, so those boxes carry the data from the recordset to the grid. BeginShow,
' PageBeginItem and PageEndItem keep their values between calls, so a later call resumes from the
' stored PageBeginItem. TxtR1Show, set here from Para, later decides which lookup the TxtR1 and
' TxtR2 click handlers start.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    REM Show Item
    ''' <summary>
    ''' This lays out the item screen and fills the grid with fifteen items starting at
    ''' PageBeginItem. It also sets PageBeginItem and PageEndItem for paging.
    ''' </summary>
    Sub LodrQtItemShow()
        ' Every control this screen uses is made visible explicitly below, after ControlHide runs.
        ControlHide()
        ' Only these two Para values are copied into TxtR1Show; any other Para leaves TxtR1Show
        ' unchanged, so the click handlers keep the lookup that was set before.
        If Para = "QTAM" Then TxtR1Show = "QTAM"
        If Para = "ODAM" Then TxtR1Show = "ODAM"
        REM Label5
        LblExp(5).Visible = True
        LblExp(5).AutoSize = True
        LblExp(5).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' Vertical positions and heights scale by ScrRate and horizontal ones by ScrRate2, so a
        ' design value of 300 becomes 300 * ScrRate on screen.
        LblExp(5).Top = ScrRate * 300
        LblExp(5).Left = ScrRate2 * 0
        LblExp(5).Height = ScrRate * 300
        LblExp(5).Width = ScrRate2 * 6500
        ' Shows the order's running totals; with MAMT 1234567.5 the amount reads 1,234,567.50, and
        ' with MMM 12.3 the volume reads 12.30.
        LblExp(5).Text = "訂單 " & MfaBom.MAODR & " 目前總金額 " & Format(MAMT, "###,###,##0.00") & " 總材積 " & Format(MMM, "##,##0.00") & " 材"
        REM Cmd Quit
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        REM Label0 Label1 Label2
        For I As Integer = 0 To 2
            LblExp(I).Visible = True
            ' The three help lines stack 300 apart, at 6000, 6300 and 6600 times ScrRate, below
            ' the mode buttons at 5700.
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * (I)
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 8000
        Next
        ' Para2 picks the help text for modify, insert or delete; any other value leaves whatever
        ' text the labels already held.
        If Para2 = "AM" Then
            LblExp(0).Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "IN" Then
            LblExp(0).Text = "1. 你要在那一筆資料前面插一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "
        End If
        REM Cmd1 Cmd2 Cmd3
        For I As Integer = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            ' The three paging buttons sit side by side, each 3200 wide, at left 0, 3200 and 6400
            ' times ScrRate2.
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        ' In insert mode the third button is captioned for choosing a sequence number to insert
        ' before; otherwise it searches by sequence number.
        If Para2 = "IN" Then Cmd1(2).Text = "在某一序號前面插一項" Else Cmd1(2).Text = "輸某一序號搜尋 "
        REM Data Grid Layout
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts just under the paging buttons, at 700 + 500 = 1200 times ScrRate, and
        ' with height 4050 it ends at 5250, above the mode buttons at 5700.
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Me.Left + 20
        DGd1.RowHeadersVisible = False
        ' Seventeen columns, one for each of Txt0 to Txt16 copied into every row; columns 9 to 16
        ' get empty headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        REM Name Columns
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "物料編號"
        DGd1.Columns(2).Name = "物料品名"
        DGd1.Columns(3).Name = "實訂/預訂"
        DGd1.Columns(4).Name = "單位"
        DGd1.Columns(5).Name = "單價"
        DGd1.Columns(6).Name = "工廠"
        DGd1.Columns(7).Name = "屬性"
        DGd1.Columns(8).Name = "下階"
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        REM Query Data By Index
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        ' On the first display BeginShow is "Y". The page then starts at the first record and
        ' BeginShow flips to "N", so later calls seek the stored PageBeginItem instead.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            REM Begin Data field(0)
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' If the seek finds no record for PageBeginItem the cursor is at EOF, and the page
            ' wraps back to the first record, resetting PageBeginItem to its key.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If
        REM set all empty field so update wont get error
        For Lti = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(Lti).Value) Then
                If Rs1.Fields(Lti).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(Lti).Value = ""
                Else
                    Rs1.Fields(Lti).Value = 0
                End If
            End If
        Next
        Rs1.Update()
        ' After the update the recordset is requeried, so the index and the seek to PageBeginItem
        ' are set again before any row is read.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem)
        ' GG is "1" when the cursor landed on a record and "0" when it had to step back from EOF.
        ' Either way FieldValueAdd runs, and the next line copies Txt0 to Txt16 into the row.
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row array takes a copy of the seventeen text values, so they are kept when the next
        ' FieldValueAdd call refills the boxes.
        Dim Row1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Every later block advances one record. Once the end is reached, each MoveNext hits EOF
        ' and MovePrevious puts the cursor back on the last record, so each remaining row on the
        ' page is built there with GG "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Row15 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This sixteenth move goes past the last displayed row. With keys 1 to 20 and a page
        ' starting at 1, rows show 1 to 15 and PageEndItem becomes 16; when the records end
        ' sooner, PageEndItem is the last record's key.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If
        REM DataGridView Data Add
        Dim AStr() As Object = New Object() {Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9, Row10, Row11, Row12, Row13, Row14, Row15}
        Dim ISTR As String()
        For Each ISTR In AStr
            DGd1.Rows.Add(ISTR)
        Next
        REM Setting Height
        With DGd1.Rows(0) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(1) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(2) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(3) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(4) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(5) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(6) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(7) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(8) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(9) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(10) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(11) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(12) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(13) : .Height = (DGd1.Height / 16) : End With
        With DGd1.Rows(14) : .Height = (DGd1.Height / 16) : End With
        ' Column widths are fitted after the rows are added, so they cover the cell text as well
        ' as the headers.
        DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
        REM Command Button
        For I As Integer = 0 To 5
            Cmd0(I).Font = New Font("細明體", 9 * FontRate)
            Cmd0(I).Font = New Font("細明體", 9 * FontRate)
            Cmd0(I).Visible = True
            ' Six mode buttons share one strip at 5700. Buttons 0 to 4 are 1200 wide at left 0,
            ' 1200, 2400, 3600 and 4800, and button 5 starts at 6000.
            Cmd0(I).Top = ScrRate * 5700
            If I = 5 Then
                Cmd0(I).Left = ScrRate2 * I * 9600 / 8
            Else
                Cmd0(I).Left = ScrRate2 * I * 9600 / 8
            End If
            Cmd0(I).Height = ScrRate * 300
            ' Button 5 is three slots wide, 3600, so it spans 6000 to 9600 and shows the current
            ' operation.
            If I = 5 Then
                Cmd0(I).Width = ScrRate2 * 9600 / 8 * 3
            Else
                Cmd0(I).Width = ScrRate2 * 9600 / 8
            End If
        Next
        ' With CloseA equal to "N" the normal mode captions appear; any other value turns the
        ' strip into a notice and forces OperMode to "PR".
        If CloseA = "N" Then
            Cmd0(0).Text = "新增模式"
            Cmd0(1).Text = "修改模式"
            Cmd0(2).Text = "刪除模式"
            Cmd0(3).Text = "插項模式"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).BackColor = System.Drawing.Color.LightBlue
            ' OperMode codes AM, AD, DL, IN and PR map to their mode captions; any other code
            ' shows dashes.
            If OperMode = "AM" Then
                Cmd0(5).Text = "目前操作: 修改模式"
            Else
                If OperMode = "AD" Then
                    Cmd0(5).Text = "目前操作: 新增模式"
                Else
                    If OperMode = "DL" Then
                        Cmd0(5).Text = "目前操作: 刪除模式"
                    Else
                        If OperMode = "IN" Then
                            Cmd0(5).Text = "目前操作: 插項模式"
                        Else
                            If OperMode = "PR" Then
                                Cmd0(5).Text = "目前操作: 印表模式"
                            Else
                                Cmd0(5).Text = "目前操作: --------"
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Read across, the first four captions form one sentence saying a closed order cannot
            ' have items added, changed, deleted or inserted, and can only be printed.
            Cmd0(0).Text = "已結案的"
            Cmd0(1).Text = "訂單不能"
            Cmd0(2).Text = "添修刪插"
            Cmd0(3).Text = "項, 只能"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).BackColor = System.Drawing.Color.LightBlue
            ' After this call OperMode is "PR", whatever mode was set before.
            OperMode = "PR"
            Cmd0(5).Text = "目前操作: 印表模式"
        End If
    End Sub
    ''' <summary>
    ''' Runs ControlHide, then only shows a message box; no data is loaded.
    ''' </summary>
    Sub LodrShipQtyShow()
        ControlHide()
        MsgBox("NO USE HERE !!!")
    End Sub
    ''' <summary>
    ''' Mouse movement over boxes 0 to 12 moves focus to TxtR1(0); higher indexes do nothing.
    ''' </summary>
    Private Sub TxtR1_MouseMove(ByVal Index As Integer, ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Single, ByVal Y As Single)
        REM Here Just Use To MoveCursor
        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Or Index = 10 Or Index = 11 Or Index = 12 Then
            TxtR1(0).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same as the TxtR1 handler, moving focus to TxtR2(0).
    ''' </summary>
    Private Sub TxtR2_MouseMove(ByVal Index As Integer, ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Single, ByVal Y As Single)
        REM Here Just Use To MoveCursor
        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Or Index = 10 Or Index = 11 Or Index = 12 Then
            TxtR2(0).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Clicks on boxes 0 to 11 start a lookup chosen by TxtR1Show; any other TxtR1Show value, or an
    ''' index of 12 or more, does nothing.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal Index As Integer)
        If TxtR1Show = "ODQTRCD" Then
            REM Quantity Requirement Sequence No. Seek
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Or Index = 10 Or Index = 11 Then
                ' The number is read from TxtR1(0) whichever box was clicked, and reaches
                ' LodQtRcdSeek through TxtNbr(0).
                TxtNbr(0).Text = TxtR1(0).Text
                Call LodQtRcdSeek()
            End If
        Else
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                REM Item No Seek
                If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Or Index = 10 Or Index = 11 Then
                    ' In item mode the clicked box's own text goes to TxtShowItem before
                    ' LodQtItemSeek runs.
                    TxtShowItem.Text = TxtR1(Index).Text
                    Call LodQtItemSeek()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors TxtR1_Click for the TxtR2 boxes and still branches on TxtR1Show; the record lookup
    ''' reads TxtR2(0) and the item lookup reads the clicked TxtR2 box.
    ''' </summary>
    Private Sub TxtR2_Click(ByVal Index As Integer)
        If TxtR1Show = "ODQTRCD" Then
            REM Quantity Requirement Sequence No. Seek
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Or Index = 10 Or Index = 11 Then
                TxtNbr(0).Text = TxtR2(0).Text
                Call LodQtRcdSeek()
            End If
        Else
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                REM Item No Seek
                If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Or Index = 10 Or Index = 11 Then
                    TxtShowItem.Text = TxtR2(Index).Text
                    Call LodQtItemSeek()
                End If
            End If
        End If
    End Sub
End Class
