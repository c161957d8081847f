' Builds a paged list screen over the Rs1 recordset and routes a clicked row to the matching edit
' layout. FldsNameShow lays out the return button, help labels, four command buttons and a
' 17-column grid. It then fills the grid with 15 rows read forward from the record keyed by
' PageBeginItem and stores PageEndItem for paging. A click on the grid passes the first cell of
' the current row to CsFaListItemSeek, which seeks that key in Rs1, loads the record into Text10
' to Text12 according to Para, sets Para2 to "AM" and opens the edit layout, with FldsNameAmd
' serving the FLDSNAME case. Rs1, Para, Para2, GG and the page markers are shared form state that
' these steps read and change in turn.
Imports ADODB
Imports DataTypeEnum = ADODB.DataTypeEnum
Imports System.Data.OleDb
Imports ADOX
Imports JRO
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography


Partial Public Class ExpMix

    '-------------FldsNameShow--------------------------------------
    Sub FldsNameShow()

        Dim XP As Integer, CNT1 As Integer, CNT2 As Integer, CNT3 As Integer
        Dim CNTA As Integer, CNTB As Integer

        ' Y1 to Y15 each hold one grid row of 17 strings taken from Txt0 to Txt16; fifteen of them
        ' make one page.
        Dim Y1() As String, Y2() As String, Y3() As String, Y4() As String
        Dim Y5() As String, Y6() As String, Y7() As String, Y8() As String
        Dim Y9() As String, Y10() As String, Y11() As String, Y12() As String
        Dim Y13() As String, Y14() As String, Y15() As String

        ControlHide()

        ' Rows are cleared so the 15 added further down form the whole page; without this each
        ' call would append another page.
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' Positions scale by ScrRate vertically and ScrRate2 horizontally; with ScrRate2 = 0.1 the
        ' button starts 850 right of the form's Left and is 110 wide.
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = Me.Left + (ScrRate2 * 8500)
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' LblExp0 to LblExp2 are stacked ScrRate*300 apart from ScrRate*6000, each as tall as that
        ' gap, so they touch without overlapping.
        For CNTA = 0 To 2
            Me.Controls("LblExp" & CNTA).Visible = True
            Me.Controls("LblExp" & CNTA).Top = (ScrRate * 6000) + (ScrRate * 300 * CNTA)
            Me.Controls("LblExp" & CNTA).Left = Me.Left + (ScrRate2 * 500)
            Me.Controls("LblExp" & CNTA).Height = ScrRate * 300
            Me.Controls("LblExp" & CNTA).Width = ScrRate2 * 8500
        Next CNTA

        ' The modify wording is the default; the Para2 checks below replace it for DL, PR and CP,
        ' and any other Para2 keeps it.
        LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"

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

        If (Para2 = "CP" Or Para2 = "CP") Then
            LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Cmd10 to Cmd13 form one row, each ScrRate2*2400 wide and starting CNTB*2400*ScrRate2
        ' past Left, so with ScrRate2 = 0.1 they start at 0, 240, 480 and 720 and abut.
        For CNTB = 0 To 3
            Me.Controls("Cmd1" & CNTB).Visible = True
            Me.Controls("Cmd1" & CNTB).Top = (ScrRate * 700)
            Me.Controls("Cmd1" & CNTB).Left = Me.Left + (ScrRate2 * 0) + (ScrRate2 * CNTB * 2400)
            Me.Controls("Cmd1" & CNTB).Height = ScrRate * 500
            Me.Controls("Cmd1" & CNTB).Width = ScrRate2 * 2400
        Next CNTB

        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸單位名稱搜尋"
        Cmd13.Text = "新增一筆"

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid begins where the button row ends, so its top follows any change to Cmd10's Top
        ' or Height.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen values Txt0 to Txt16 copied into each row; only
        ' the first four get headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        ' With no user-added rows there is no blank new-row line, so Rows(14) below is the last
        ' page row.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "欄位名稱"
        DGd1.Columns(2).Name = "中文顯示"
        DGd1.Columns(3).Name = "英文顯示"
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

        ' BeginShow = "Y" starts at the first record and is then cleared so later calls resume
        ' from PageBeginItem; if no record has that key, the page falls back to the first record.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            Rs1.Seek((PageBeginItem), SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' Null fields in the record under the cursor become an empty string for adVarWChar fields
        ' and 0 for any other type, each written at once by Update; other records are not touched.
        For XP = 0 To (Rs1.Fields.Count - 1)
            If IsDBNull(Rs1.Fields(XP).Value) Then
                If Rs1.Fields(XP).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(XP).Value = ""
                Else
                    Rs1.Fields(XP).Value = 0
                End If
                Rs1.Update()
            End If
        Next XP
        ' Requery reloads the recordset and loses the position, so the ITMREC index is set and the
        ' page's first record is sought again before reading.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek((PageBeginItem), SeekEnum.adSeekFirstEQ)
        ' Each of the 15 steps reads one record: before EOF it sets GG to "1"; at EOF it steps
        ' back to the last record and sets GG to "0" before FieldValueAdd.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Txt0 to Txt16 are read right after FieldValueAdd returns, so the row holds whatever
        ' those boxes contain at that point.
        Y1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Once EOF is reached, every later step moves back to the last record and hits EOF again
        ' here, so the final record repeats.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' For example, with 3 records from PageBeginItem on, rows 1 to 3 come from them with GG
        ' "1" and rows 4 to 15 all repeat the third with GG "0".
        Y5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth step's key becomes PageEndItem; when the data ran out earlier, it is the
        ' last record's key, reached again by MovePrevious.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If
        Y15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The arrays are added in order, so grid row n-1 shows Yn.
        Dim strArr As Object() = {Y1, Y2, Y3, Y4, Y5, Y6, Y7, Y8, Y9, Y10, Y11, Y12, Y13, Y14, Y15}
        Dim Y As Object
        For Each Y In strArr
            Dim Yrw1 As String() = Y
            DGd1.Rows.Add(Yrw1)
        Next

        ' Each row gets a fifteenth of the grid height: with ScrRate = 0.1 the grid is 405 high
        ' and each row 27, the Double from / being rounded to Integer on assignment.
        Dim dgvrowX1 As DataGridViewRow = Me.DGd1.Rows(0)
        dgvrowX1.Height = DGd1.Height / 15

        Dim dgvrowX2 As DataGridViewRow = Me.DGd1.Rows(1)
        dgvrowX2.Height = DGd1.Height / 15

        Dim dgvrowX3 As DataGridViewRow = Me.DGd1.Rows(2)
        dgvrowX3.Height = DGd1.Height / 15

        Dim dgvrowX4 As DataGridViewRow = Me.DGd1.Rows(3)
        dgvrowX4.Height = DGd1.Height / 15

        Dim dgvrowX5 As DataGridViewRow = Me.DGd1.Rows(4)
        dgvrowX5.Height = DGd1.Height / 15

        Dim dgvrowX6 As DataGridViewRow = Me.DGd1.Rows(5)
        dgvrowX6.Height = DGd1.Height / 15

        Dim dgvrowX7 As DataGridViewRow = Me.DGd1.Rows(6)
        dgvrowX7.Height = DGd1.Height / 15

        Dim dgvrowX8 As DataGridViewRow = Me.DGd1.Rows(7)
        dgvrowX8.Height = DGd1.Height / 15

        Dim dgvrowX9 As DataGridViewRow = Me.DGd1.Rows(8)
        dgvrowX9.Height = DGd1.Height / 15

        Dim dgvrowX10 As DataGridViewRow = Me.DGd1.Rows(9)
        dgvrowX10.Height = DGd1.Height / 15

        Dim dgvrowX11 As DataGridViewRow = Me.DGd1.Rows(10)
        dgvrowX11.Height = DGd1.Height / 15

        Dim dgvrowX12 As DataGridViewRow = Me.DGd1.Rows(11)
        dgvrowX12.Height = DGd1.Height / 15

        Dim dgvrowX13 As DataGridViewRow = Me.DGd1.Rows(12)
        dgvrowX13.Height = DGd1.Height / 15

        Dim dgvrowX14 As DataGridViewRow = Me.DGd1.Rows(13)
        dgvrowX14.Height = DGd1.Height / 15

        Dim dgvrowX15 As DataGridViewRow = Me.DGd1.Rows(14)
        dgvrowX15.Height = DGd1.Height / 15

        ' AutoResizeRows then sizes each row to its cell contents, which can replace the fixed
        ' heights set above.
        Me.DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)


    End Sub
    '------------------------------------------------| 
    '  DGd1 Click event                              |
    '------------------------------------------------| 
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick

        ' Only the three list modes react to a click; under any other Para the click does nothing.
        If Para = "SETUNIT" Or Para = "EXCHANGE" Or Para = "FLDSNAME" Then

            ' The key is taken from column 0 of CurrentRow, the row holding the current cell after
            ' the click, not from the mouse position.
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            ' A blank key skips the lookup and leaves the form unchanged.
            If Trim(TxtNbr0.Text) = "" Then

            Else
                CsFaListItemSeek()
            End If

        Else
        End If

    End Sub
    '-------------CsFaListItemSeek--------------------------------------
    Sub CsFaListItemSeek()

        ' Each Para case is a separate If; SETUNIT seeks with Rs1's current index, calls FormReNew
        ' on a miss, and on a hit loads UNIT and CUNIT before UnitAmdAdd.
        If Para = "SETUNIT" Then
            Rs1.Seek((TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                Text10.Text = Rs1.Fields("UNIT").Value
                Text11.Text = Rs1.Fields("CUNIT").Value
                Para2 = "AM"
                UnitAmdAdd()
            End If
        End If

        If Para = "EXCHANGE" Then
            ' EXCHANGE requeries and sets the DLR index before seeking, so it does not depend on
            ' the index left by earlier code; a miss only shows the message.
            Rs1.Requery()
            Rs1.Index = "DLR"
            Rs1.Seek((TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                Text10.Text = Rs1.Fields("DLR").Value
                Text11.Text = Rs1.Fields("RATE").Value
                ' A blank DLRTITLE gets "N. T. DOLLARS" for TW and an empty string for CN, and
                ' Update runs for any Version, writing what the field then holds.
                If Trim(Rs1.Fields("DLRTITLE").Value) = "" Then
                    If Version = "CN" Then
                        Rs1.Fields("DLRTITLE").Value = ""
                    End If
                    If Version = "TW" Then
                        Rs1.Fields("DLRTITLE").Value = "N. T. DOLLARS"
                    End If
                    Rs1.Update()
                End If
                ' Read after that step, Text12 shows the stored title, defaulted if it was blank.
                Text12.Text = Rs1.Fields("DLRTITLE").Value
                Para2 = "AM"

                ExchangeAmdAdd()
            End If
        End If

        If Para = "FLDSNAME" Then
            ' FLDSNAME seeks with whatever index Rs1 currently has; FldsNameShow sets it to
            ' ITMREC.
            Rs1.Seek((TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
                FormReNew()
            Else
                ' FldsNameAmd then shows these same two fields in Label10 and Label11, read from
                ' the record still under the cursor.
                Text10.Text = Rs1.Fields("CHTCHS").Value
                Text11.Text = Rs1.Fields("ENG").Value
                Para2 = "AM"
                FldsNameAmd()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Lays out two label and text-box pairs for editing CHTCHS and ENG; Rs1 must already sit on
    ''' the chosen record, as CsFaListItemSeek leaves it.
    ''' </summary>
    Sub FldsNameAmd()

        Dim CNT1 As Integer

        ' Pair CNT1 sits ScrRate*300*CNT1 below ScrRate*2500; each box shares its label's Top and
        ' starts where the label ends, label at 6000 and 1500 wide, box at 7500, times ScrRate2.
        For CNT1 = 0 To 1
            Me.Controls("Label1" & CNT1).Visible = True
            Me.Controls("Label1" & CNT1).Top = (ScrRate * 2500) + (ScrRate * CNT1 * 300)
            Me.Controls("Label1" & CNT1).Left = Me.Left + (ScrRate2 * 6000)
            Me.Controls("Label1" & CNT1).Height = ScrRate * 300
            Me.Controls("Label1" & CNT1).Width = ScrRate2 * 1500
            Me.Controls("Text1" & CNT1).Visible = True
            Me.Controls("Text1" & CNT1).Top = Me.Controls("Label1" & CNT1).Top
            Me.Controls("Text1" & CNT1).Left = Me.Left + (ScrRate2 * 7500)
            Me.Controls("Text1" & CNT1).Height = ScrRate * 300
            Me.Controls("Text1" & CNT1).Width = ScrRate2 * 1200
        Next CNT1

        Label10.Text = Rs1.Fields("CHTCHS").Value
        Label11.Text = Rs1.Fields("ENG").Value

        ' MaxLength limits typing to 8 characters for CHTCHS and 20 for ENG; it does not cut text
        ' already put in the boxes by code.
        Text10.MaxLength = 8
        Text11.MaxLength = 20


        ' Focus goes to Text10 so typing starts in the CHTCHS box.
        Text10.Focus()

    End Sub
End Class
