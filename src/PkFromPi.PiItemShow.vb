' Fills the PI item picker on the PkFromPi form. After checking that Rs5 holds records, it sizes
' the form and PanelRs5Pi, then lays out the button row, seek box, grid DGd5, status label and six
' help labels, with every size scaled by ScrRate and ScrRate2. It then positions Rs5 on a saved
' start key under either the ITMREC or the FCTY index and steps through twenty records, calling
' FieldValueAdd at each step. After each call it copies Txt0 to Txt16 into one row array, and the
' twenty arrays become the grid rows. Shared fields carry the paging state: BeginShowRs5,
' BgnItemRs5 and BgnRecNoRs5 hold where the page starts, EndItemRs5 and EndRecNoRs5 where it ends,
' and GG is set to "1" or "0" before each FieldValueAdd call.
Imports ADODB
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every call clears and rebuilds DGd5 with exactly twenty rows, so Rs5 must be open with at
    ''' least one record and must support Seek on the ITMREC and FCTY indexes.
    ''' </summary>
    Sub PiItemShow()
        ' With no records, the MoveFirst and field reads below would fail, so the form is left
        ' untouched and nothing is drawn.
        If Rs5.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Exit Sub
        End If
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' ScrRate scales heights and ScrRate2 scales widths. For example, with ScrRate2 = 0.1 the
        ' form is 960 wide.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600

        ' Controls used by other modes of the form are hidden so that only the PI panel and its
        ' buttons show.
        PanelRs2Pirc.Visible = False :
        Btn2to1.Visible = False :
        Btnmtom.Visible = False :
        Btnparts.Visible = False :
        BtnChoOk.Visible = False
        TxtR1Show = "ODAM"
        PanelRs5Pi.Visible = True
        PanelRs5Pi.BorderStyle = BorderStyle.FixedSingle
        PanelRs5Pi.AutoScroll = False
        PanelRs5Pi.AutoSize = False
        PanelRs5Pi.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50

        ' SMALL mode puts a 4800-wide panel in the right half of the 9600-wide form. Otherwise the
        ' panel is 8000 wide and starts at 1000, and Rs5ColmSise = 1.66 widens the scaled grid
        ' columns to fill it.
        If NowRs5Size = "SMALL" Then
            PanelRs5Pi.Left = ScrRate2 * 4800
            PanelRs5Pi.Height = ScrRate * 8000
            PanelRs5Pi.Width = ScrRate2 * 4800
            Rs5ColmSise = 1
        Else
            PanelRs5Pi.Left = ScrRate2 * 1000
            PanelRs5Pi.Height = ScrRate * 8000
            PanelRs5Pi.Width = ScrRate2 * 8000
            Rs5ColmSise = 1.66
        End If

        ' The first row of buttons is chained: each Left is the previous button's Left plus Width,
        ' with 100-unit gaps before BtnChAll and BtnChRs5Size. Resizing one button shifts every
        ' button after it.
        BtnFcty.Visible = True
        BtnFcty.Top = 0
        BtnFcty.Left = 0
        BtnFcty.Height = ScrRate * 250
        BtnFcty.Width = ScrRate2 * 800
        BtnFcty.Text = "工廠順序"

        BtnItem.Visible = True
        BtnItem.Top = 0
        BtnItem.Left = BtnFcty.Left + BtnFcty.Width
        BtnItem.Height = ScrRate * 250
        BtnItem.Width = ScrRate2 * 800
        BtnItem.Text = "序號順序"

        BtnChAll.Visible = True
        BtnChAll.Top = 0
        BtnChAll.Left = BtnItem.Left + BtnItem.Width + ScrRate2 * 100
        BtnChAll.Height = ScrRate * 250
        BtnChAll.Width = ScrRate2 * 800
        BtnChAll.Text = "實出全選"

        BtnToPkg.Visible = True
        BtnToPkg.Top = 0
        BtnToPkg.Left = BtnChAll.Left + BtnChAll.Width
        BtnToPkg.Height = ScrRate * 250
        BtnToPkg.Width = ScrRate2 * 950
        BtnToPkg.Text = "轉入裝箱單"

        BtnChRs5Size.Visible = True
        BtnChRs5Size.Top = 0
        BtnChRs5Size.Left = BtnToPkg.Left + BtnToPkg.Width + ScrRate2 * 100
        BtnChRs5Size.Height = ScrRate * 250
        BtnChRs5Size.Width = ScrRate2 * 800
        ' The caption offers the opposite of the current size mode.
        If NowRs5Size = "SMALL" Then BtnChRs5Size.Text = "放大編輯" Else BtnChRs5Size.Text = "縮小編輯"

        ' The second row starts 20 units below BtnFcty and holds the paging buttons, then the seek
        ' label and seek box, each placed right of the one before.
        BtnRs5Up.Visible = True
        BtnRs5Up.Top = BtnFcty.Top + BtnFcty.Height + ScrRate * 20
        BtnRs5Up.Left = BtnFcty.Left
        BtnRs5Up.Height = ScrRate * 250
        BtnRs5Up.Width = ScrRate2 * 800
        BtnRs5Up.Text = "上一頁"

        BtnRs5Down.Visible = True
        BtnRs5Down.Top = BtnFcty.Top + BtnFcty.Height + ScrRate * 20
        BtnRs5Down.Left = BtnRs5Up.Left + BtnRs5Up.Width
        BtnRs5Down.Height = ScrRate * 250
        BtnRs5Down.Width = ScrRate2 * 800
        BtnRs5Down.Text = "下一頁"

        LabelRs5Seek.Visible = True
        LabelRs5Seek.AutoEllipsis = True
        LabelRs5Seek.AutoSize = False
        LabelRs5Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs5Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs5Seek.BackColor = Color.White
        LabelRs5Seek.ForeColor = Color.Blue
        LabelRs5Seek.Top = BtnRs5Up.Top
        LabelRs5Seek.Left = BtnRs5Down.Left + BtnRs5Down.Width
        LabelRs5Seek.Height = ScrRate * 250
        LabelRs5Seek.Width = ScrRate2 * 1500
        ' The seek prompt follows the active index: an item number under ITMREC, a factory code
        ' otherwise.
        If NowIndexRs5 = "ITMREC" Then LabelRs5Seek.Text = "輸某一PI序號搜尋->" Else LabelRs5Seek.Text = "輸某一工廠代碼搜尋->"

        TextRs5Seek.Visible = True
        TextRs5Seek.Top = BtnRs5Up.Top
        TextRs5Seek.Left = LabelRs5Seek.Left + LabelRs5Seek.Width
        TextRs5Seek.Width = ScrRate2 * 1500
        TextRs5Seek.Height = ScrRate * 250
        ' Clears the box when it still holds the control's own name as its text.
        If Trim(TextRs5Seek.Text) = "TextRs5Seek" Then TextRs5Seek.Text = ""
        ' The input length matches the key being sought: 8 characters for ITMREC, 5 for a factory
        ' code.
        If NowIndexRs5 = "ITMREC" Then TextRs5Seek.MaxLength = 8 Else TextRs5Seek.MaxLength = 5
        ' Rows are cleared before the columns are set and refilled, so repeated calls do not stack
        ' rows.
        DGd5.Rows.Clear()

        DGd5.Visible = True
        ' ChAllRs5Size = "Y" gives a shorter grid. Because the header and rows are sized as
        ' Height/24 further down, each row shrinks with it.
        If ChAllRs5Size = "Y" Then DGd5.Height = ScrRate * 4000 Else DGd5.Height = ScrRate * 4800
        DGd5.Width = PanelRs5Pi.Width - 20

        ' The grid sits under the second row. LabelProcessPi sits under the grid, and the help
        ' labels sit under that, so all of their Top values depend on the grid height.
        DGd5.Top = BtnRs5Up.Top + BtnRs5Up.Height
        DGd5.Left = 0
        DGd5.ScrollBars = ScrollBars.Both

        LabelProcessPi.Visible = True
        LabelProcessPi.Top = DGd5.Top + DGd5.Height
        LabelProcessPi.Left = 0
        LabelProcessPi.Width = DGd5.Width
        LabelProcessPi.Height = ScrRate * 300
        LabelProcessPi.AutoEllipsis = True
        LabelProcessPi.TextAlign = ContentAlignment.MiddleLeft
        LabelProcessPi.BorderStyle = BorderStyle.FixedSingle
        LabelProcessPi.BackColor = Color.White
        LabelProcessPi.ForeColor = Color.Blue
        LabelProcessPi.Text = ">> 目前要加入這批裝箱單出貨的 P/I -->" + ExpTableStru.PINO

        If Rs5NoStdPk = "Y" Then
        End If

        ' Looks up LblPiExp0 to LblPiExp5 by name in PanelRs5Pi.Controls. Each must be a direct
        ' child of the panel, or the lookup yields Nothing and setting its properties throws.
        ' Labels are stacked 225 apart, starting 50 below LabelProcessPi; for example, j = 2 sits
        ' at the label's bottom plus 50 + 450, scaled by ScrRate.
        For j As Integer = 0 To 5
            PanelRs5Pi.Controls("LblPiExp" & j).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & j).ForeColor = Color.Purple
            PanelRs5Pi.Controls("LblPiExp" & j).Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            PanelRs5Pi.Controls("LblPiExp" & j).Top = LabelProcessPi.Top + LabelProcessPi.Height + ScrRate * 50 + ScrRate * j * 225
            PanelRs5Pi.Controls("LblPiExp" & j).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & j).Width = DGd5.Width
            PanelRs5Pi.Controls("LblPiExp" & j).Height = ScrRate * 225
        Next

        LblPiExp0.AutoEllipsis = True
        LblPiExp0.Text = "1. 從P/I選項做裝箱單以[1樣1箱][1樣多箱]為主.以[實出量]來計算."
        LblPiExp1.AutoEllipsis = True
        LblPiExp1.Text = "2. 那些有淺綠色的表示這些格子裏的數字是可以直接點選修改的."
        LblPiExp2.AutoEllipsis = True
        LblPiExp2.Text = "3. [實出全選]會根據有無1箱數量判斷.即使全選後,還是可以將*號點掉."
        LblPiExp3.AutoEllipsis = True
        LblPiExp3.Text = "4. 用滑鼠在[選]的欄位點某一項, 出現*號表示選了.*消失表示不選了"
        LblPiExp4.AutoEllipsis = True
        LblPiExp4.Text = "5. 都選好了就點[轉入裝箱單]按鈕. 準備選擇如何填入裝箱單. "
        LblPiExp5.AutoEllipsis = True
        LblPiExp5.Text = "6. [工廠順序][序號順序]表示編箱號時會依照你選擇的順序來排."

        DGd5.RowHeadersVisible = False
        DGd5.GridColor = Color.LightGreen
        ' The seventeen columns match the seventeen values Txt0 to Txt16 copied into each row
        ' array. Changing one count without the other misaligns the cells.
        DGd5.ColumnCount = 17

        DGd5.ColumnHeadersVisible = True
        DGd5.AllowUserToAddRows = False
        DGd5.AllowUserToDeleteRows = False
        ' With ScrRate = 1 and a 4800-high grid, the header is 200 high. Twenty rows of 200 plus
        ' the header fill 4200, leaving space at the bottom.
        DGd5.ColumnHeadersHeight = (DGd5.Height / 24)

        ' Column 0, the selection column, is left editable.
        DGd5.Columns(0).Name = "選"
        DGd5.Columns(0).Width = ScrRate2 * Rs5ColmSise * 250
        DGd5.Columns(1).Name = "序號"
        DGd5.Columns(1).ReadOnly = True
        DGd5.Columns(1).Width = ScrRate2 * Rs5ColmSise * 400
        DGd5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(2).Name = "工廠"
        DGd5.Columns(2).ReadOnly = True
        DGd5.Columns(2).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(3).Name = "原廠編號"
        DGd5.Columns(3).ReadOnly = True
        DGd5.Columns(4).Name = "未出量"
        DGd5.Columns(4).ReadOnly = True
        DGd5.Columns(4).Width = ScrRate2 * 500
        DGd5.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Only columns 0, 5, 8, 9, 10 and 11 lack ReadOnly, and the editable value columns are
        ' tinted Aquamarine. Columns 4, 5 and 7 get fixed widths that ignore Rs5ColmSise, while
        ' columns 3 and 14 to 16 keep the default width.
        DGd5.Columns(5).Name = "實出量"
        DGd5.Columns(5).Width = ScrRate2 * 500
        DGd5.Columns(5).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(6).Name = "箱數"
        DGd5.Columns(6).ReadOnly = True
        DGd5.Columns(6).Width = ScrRate2 * Rs5ColmSise * 350
        DGd5.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(7).Name = "餘數"
        DGd5.Columns(7).ReadOnly = True
        DGd5.Columns(7).Width = ScrRate2 * 350
        DGd5.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(8).Name = "1箱裝"
        DGd5.Columns(8).Width = ScrRate2 * Rs5ColmSise * 400
        DGd5.Columns(8).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(9).Name = "淨重"
        DGd5.Columns(9).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(9).Width = ScrRate2 * Rs5ColmSise * 400
        DGd5.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(10).Name = "毛重"
        DGd5.Columns(10).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(10).Width = ScrRate2 * Rs5ColmSise * 400
        DGd5.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(11).Name = "材積"
        DGd5.Columns(11).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(11).Width = ScrRate2 * Rs5ColmSise * 400
        DGd5.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(12).Name = "訂單量"
        DGd5.Columns(12).ReadOnly = True
        DGd5.Columns(12).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(13).Name = "總出量"
        DGd5.Columns(13).ReadOnly = True
        DGd5.Columns(13).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(14).Name = "1次出/裝箱單"
        DGd5.Columns(14).ReadOnly = True
        DGd5.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(15).Name = "2次出/裝箱單"
        DGd5.Columns(15).ReadOnly = True
        DGd5.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(16).Name = "3次出/裝箱單"
        DGd5.Columns(16).ReadOnly = True
        DGd5.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Settles the start key of the page. Seek searches under the current Index, so the index
        ' is set before each Seek. On first display (BeginShowRs5 = "Y") the page starts at the
        ' first record, and the flag is cleared so later calls resume from the saved key.
        ' Otherwise the saved key is sought, and if Seek finds no match and lands on EOF, the page
        ' falls back to the first record.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                Rs5.Seek(BgnItemRs5)
                If Not Rs5.EOF Then
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If
        Else
            ' The FCTY index is sought with a two-part key, factory code then ITMREC, so both
            ' BgnItemRs5 and BgnRecNoRs5 are kept. Under this index BgnItemRs5 holds a factory
            ' code, not an item number.
            Rs5.Requery()
            Rs5.Index = "FCTY"
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("FCTY").Value
                BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
                If Not Rs5.EOF Then
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If
        End If

        ' Requeries again and seeks the start key settled above; the record found becomes row 0 of
        ' the page.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(BgnItemRs5)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
        End If

        ' Each of the twenty steps follows one pattern: at EOF the cursor steps back to the last
        ' record and GG becomes "0", otherwise GG is "1". Because the next MoveNext from the last
        ' record hits EOF again, every row after the end repeats the last record with GG = "0".
        ' Example: starting at the third-last record, rows 0 to 2 get GG = "1" and rows 3 to 19
        ' show the last record with GG = "0".
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The array copies Txt0 to Txt16 in grid column order as they read right after
        ' FieldValueAdd. The copy is taken before the next move, so each array holds the text box
        ' contents for a single step.
        Dim X0() As String : X0 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Steps 1 to 18 repeat the same move, FieldValueAdd and copy pattern, one row array each.
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X1() As String : X1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X2() As String : X2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X3() As String : X3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X4() As String : X4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X5() As String : X5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X6() As String : X6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X7() As String : X7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X8() As String : X8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X9() As String : X9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X10() As String : X10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X11() As String : X11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X12() As String : X12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X13() As String : X13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X14() As String : X14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X15() As String : X15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X16() As String : X16 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X17() As String : X17 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X18() As String : X18 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim X19() As String : X19 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The twentieth step also records the page's end key in EndItemRs5, plus EndRecNoRs5 under
        ' FCTY. When past EOF it reads the key after stepping back, so the key comes from a real
        ' record rather than EOF.
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
            If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
        Else
            Rs5.MovePrevious() : If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
            GG = "0"
            FieldValueAdd()
        End If

        ' The twenty arrays are added in page order, each String() filling the cells of one row
        ' left to right.
        Dim inputs() As Object = New Object() {X0, X1, X2, X3, X4, X5, X6, X7, X8, X9, X10, X11, X12, X13, X14, X15, X16, X17, X18, X19}

        For Each col As String() In inputs : DGd5.Rows.Add(col) : Next
        ' Rows whose 實出量 cell (column 5) reads "0" are locked so that quantity cannot be edited.
        ' GG1 ends the loop holding row 19's column 5 value.
        For i As Object = 0 To 19
            GG1 = DGd5.Rows(i).Cells(5).Value
            If DGd5.Rows(i).Cells(5).Value = "0" Then DGd5.Rows(i).Cells(5).ReadOnly = True
        Next

        ' Each of the twenty rows gets Height/24, the same as the header. For example, a 4000-high
        ' grid gives rows of about 167, so the 21 bands stay inside the grid.
        Dim dr As DataGridViewRow = DGd5.Rows(0) : dr.Height = DGd5.Height / 24
        Dim dr1 As DataGridViewRow = DGd5.Rows(1) : dr1.Height = DGd5.Height / 24
        Dim dr2 As DataGridViewRow = DGd5.Rows(2) : dr2.Height = DGd5.Height / 24
        Dim dr3 As DataGridViewRow = DGd5.Rows(3) : dr3.Height = DGd5.Height / 24
        Dim dr4 As DataGridViewRow = DGd5.Rows(4) : dr4.Height = DGd5.Height / 24
        Dim dr5 As DataGridViewRow = DGd5.Rows(5) : dr5.Height = DGd5.Height / 24
        Dim dr6 As DataGridViewRow = DGd5.Rows(6) : dr6.Height = DGd5.Height / 24
        Dim dr7 As DataGridViewRow = DGd5.Rows(7) : dr7.Height = DGd5.Height / 24
        Dim dr8 As DataGridViewRow = DGd5.Rows(8) : dr8.Height = DGd5.Height / 24
        Dim dr9 As DataGridViewRow = DGd5.Rows(9) : dr9.Height = DGd5.Height / 24
        Dim dr10 As DataGridViewRow = DGd5.Rows(10) : dr10.Height = DGd5.Height / 24

        Dim dr11 As DataGridViewRow = DGd5.Rows(11) : dr11.Height = DGd5.Height / 24
        Dim dr12 As DataGridViewRow = DGd5.Rows(12) : dr12.Height = DGd5.Height / 24
        Dim dr13 As DataGridViewRow = DGd5.Rows(13) : dr13.Height = DGd5.Height / 24
        Dim dr14 As DataGridViewRow = DGd5.Rows(14) : dr14.Height = DGd5.Height / 24
        Dim dr15 As DataGridViewRow = DGd5.Rows(15) : dr15.Height = DGd5.Height / 24
        Dim dr16 As DataGridViewRow = DGd5.Rows(16) : dr16.Height = DGd5.Height / 24
        Dim dr17 As DataGridViewRow = DGd5.Rows(17) : dr17.Height = DGd5.Height / 24
        Dim dr18 As DataGridViewRow = DGd5.Rows(18) : dr18.Height = DGd5.Height / 24
        Dim dr19 As DataGridViewRow = DGd5.Rows(19) : dr19.Height = DGd5.Height / 24

    End Sub
End Class
