' Builds the P/I item picking screen of the PkFromPi2 form and fills it with one page of Rs5
' records. After checking that Rs5 holds records, it sizes the form and the PanelRs5Pi panel,
' hides controls not used in this mode, and lays out option buttons, paging buttons and a search
' box, all scaled by ScrRate for heights and ScrRate2 for widths. It then configures the 17-column
' DGd5 grid and adds exactly 20 rows read from Rs5. Where the page starts depends on shared form
' fields: BeginShowRs5 = "Y" starts at the first record; otherwise the saved key in BgnItemRs5
' (plus BgnRecNoRs5 in factory order) is sought again. The key of the last row read is left in
' EndItemRs5 and EndRecNoRs5. Each row comes from calling FieldValueAdd and copying Txt0 to Txt16,
' so those text boxes are the hand-off between the record cursor and the grid.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Precondition: Rs5 must be open with both an ITMREC and an FCTY index, because the code
    ''' switches Index and calls Seek on each. Nothing here catches exceptions, so any failing
    ''' recordset call reaches the caller.
    ''' </summary>
    Sub PiItemShowForPkaddIn()
        Me.Text = NowOPerType
        ' An empty recordset would make MoveFirst and the field reads below fail. The method
        ' therefore warns the user and returns before any layout is changed.
        If Rs5.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Exit Sub
        End If
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' With ScrRate and ScrRate2 both 1, the form is 10000 wide and 8000 high, anchored at the
        ' screen's top-left corner.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
        ' Controls of the other working modes are hidden, so only the Rs5 picking panel and its
        ' own buttons remain visible.
        PanelRs2Pirc.Visible = False
        BtnChAll.Visible = False
        BtnToPkg.Visible = False
        BtnDoToPk.Visible = False
        BtnChRs5Size.Visible = False
        BtnMerge.Visible = False
        TxtR1Show = "ODAM"
        PanelRs5Pi.Visible = True
        PanelRs5Pi.BorderStyle = 1
        PanelRs5Pi.AutoScroll = True
        PanelRs5Pi.AutoSize = False
        ' The panel starts 50 scaled units below the bottom edge of BtnMainPi.
        PanelRs5Pi.Top = (BtnMainPi.Top + BtnMainPi.Height) + (ScrRate * 50)
        NowRs5Size = "SMALL"

        ' NowRs5Size is assigned just before this test, so the SMALL layout is the one applied on
        ' each call, and Rs5ColmSise stays 1.
        If NowRs5Size = "SMALL" Then
            PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width
            PanelRs5Pi.Left = (ScrRate2 * 4800)
            PanelRs5Pi.Height = ScrRate * 8000
            PanelRs5Pi.Width = ScrRate2 * 4800
            ' Rs5ColmSise multiplies most column widths. At 1.66 with ScrRate2 = 1, a 400-unit
            ' column becomes 664, while columns 4, 5 and 7 are sized without it and keep 500, 500
            ' and 350.
            Rs5ColmSise = 1
        Else
            PanelRs5Pi.Left = (ScrRate2 * 1000)
            PanelRs5Pi.Height = ScrRate * 8000
            PanelRs5Pi.Width = ScrRate2 * 8000
            Rs5ColmSise = 1.66
        End If
        ' The top button row is chained left to right, each Left being the previous button's Left
        ' plus its Width. With ScrRate2 = 1 the six buttons start at 0, 750, 1500, 2250, 3000 and
        ' 3750, so changing one width shifts every button after it.
        BtnFcty.Visible = True
        BtnFcty.Top = 0
        BtnFcty.Left = 0
        BtnFcty.Height = ScrRate * 250
        BtnFcty.Width = ScrRate2 * 750
        BtnFcty.Text = "工廠順序"
        BtnItem.Visible = True
        BtnItem.Top = 0
        BtnItem.Left = BtnFcty.Left + BtnFcty.Width
        BtnItem.Height = ScrRate * 250
        BtnItem.Width = ScrRate2 * 750
        BtnItem.Text = "序號順序"
        Btn2to1.Visible = True
        Btn2to1.BackColor = Color.LightYellow
        Btn2to1.Top = 0
        Btn2to1.Left = BtnItem.Left + BtnItem.Width
        Btn2to1.Height = ScrRate * 250
        Btn2to1.Width = ScrRate2 * 750
        Btn2to1.Text = "多樣1箱"
        Btnmtom.Visible = True
        Btnmtom.BackColor = Color.LightYellow
        Btnmtom.Top = 0
        Btnmtom.Left = Btn2to1.Left + Btn2to1.Width
        Btnmtom.Height = ScrRate * 250
        Btnmtom.Width = ScrRate2 * 750
        Btnmtom.Text = "多樣多箱"
        Btnparts.Visible = True
        Btnparts.BackColor = Color.LightYellow
        Btnparts.Top = 0
        Btnparts.Left = Btnmtom.Left + Btnmtom.Width
        Btnparts.Height = ScrRate * 250
        Btnparts.Width = ScrRate2 * 750
        Btnparts.Text = "零件分裝"
        BtnChoOk.Visible = True
        BtnChoOk.BackColor = Color.LightGreen
        BtnChoOk.Top = 0
        BtnChoOk.Left = Btnparts.Left + Btnparts.Width
        BtnChoOk.Height = ScrRate * 250
        BtnChoOk.Width = ScrRate2 * 750
        BtnChoOk.Text = "選項完成"
        BtnRs5Up.Visible = True
        ' Paging buttons form a second row, 20 scaled units below the top row and starting at the
        ' same Left as BtnFcty.
        BtnRs5Up.Top = BtnFcty.Top + BtnFcty.Height + (ScrRate * 20)
        BtnRs5Up.Left = BtnFcty.Left
        BtnRs5Up.Height = ScrRate * 250
        BtnRs5Up.Width = ScrRate2 * 800
        BtnRs5Up.Text = "上一頁"
        BtnRs5Down.Visible = True
        BtnRs5Down.Top = BtnFcty.Top + BtnFcty.Height + (ScrRate * 20)
        BtnRs5Down.Left = BtnRs5Up.Left + BtnRs5Up.Width
        BtnRs5Down.Height = ScrRate * 250
        BtnRs5Down.Width = ScrRate2 * 800
        BtnRs5Down.Text = "下一頁"
        LabelRs5Seek.Visible = True
        LabelRs5Seek.AutoEllipsis = True
        LabelRs5Seek.AutoSize = False
        LabelRs5Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs5Seek.BorderStyle = 1
        LabelRs5Seek.BackColor = Color.White
        LabelRs5Seek.ForeColor = Color.Blue
        LabelRs5Seek.Top = BtnRs5Up.Top
        ' The seek label and then the text box continue this second row after BtnRs5Down, each
        ' again placed at the previous control's Left plus Width.
        LabelRs5Seek.Left = BtnRs5Down.Left + BtnRs5Down.Width
        LabelRs5Seek.Height = ScrRate * 250
        LabelRs5Seek.Width = ScrRate2 * 1500
        ' The prompt follows the current ordering: ITMREC asks for a P/I serial number, and any
        ' other value asks for a factory code.
        If NowIndexRs5 = "ITMREC" Then
            LabelRs5Seek.Text = "輸某一PI序號搜尋->"
        Else
            LabelRs5Seek.Text = "輸某一工廠代碼搜尋->"
        End If
        TextRs5Seek.Visible = True
        TextRs5Seek.Top = BtnRs5Up.Top
        TextRs5Seek.Left = LabelRs5Seek.Left + LabelRs5Seek.Width
        TextRs5Seek.Width = ScrRate2 * 1500
        TextRs5Seek.Height = ScrRate * 250
        ' Clears the placeholder text equal to the control's own name so the box starts empty,
        ' while any search text the user has already typed is kept.
        If Trim(TextRs5Seek.Text) = "TextRs5Seek" Then TextRs5Seek.Text = ""
        ' Input length is capped to fit the key being sought: 8 characters in ITMREC order, 5 for
        ' a factory code.
        If NowIndexRs5 = "ITMREC" Then
            TextRs5Seek.MaxLength = 8
        Else
            TextRs5Seek.MaxLength = 5
        End If
        ' Clearing first means the grid ends this method with exactly the 20 rows added below. The
        ' loops indexing rows 0 to 19 rely on that, since AllowUserToAddRows is also turned off.
        DGd5.Rows.Clear()
        DGd5.Visible = True
        ' ChAllRs5Size = "Y" makes the grid 800 scaled units shorter (4000 instead of 4800), which
        ' also moves LabelProcessPi up, because the label is placed from the grid's bottom edge.
        If ChAllRs5Size = "Y" Then DGd5.Height = (ScrRate * 4000) Else DGd5.Height = ScrRate * 4800
        ' Keeps the grid 20 units narrower than its panel, and the label below copies this width.
        DGd5.Width = PanelRs5Pi.Width - 20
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
        LabelProcessPi.BorderStyle = 1
        LabelProcessPi.BackColor = Color.White
        LabelProcessPi.ForeColor = Color.Blue
        ' Shows the P/I number held in ExpTableStru.PINO next to a fixed prompt.
        LabelProcessPi.Text = ">> 目前要加入這批裝箱單出貨的 P/I -->" + (ExpTableStru.PINO)
        If Rs5NoStdPk = "Y" Then

        End If

        DGd5.RowHeadersVisible = False
        DGd5.GridColor = Color.LightGreen
        ' The 17 columns match the 17 strings (Txt0 to Txt16) in each row array, and Rows.Add
        ' places values by position, so column order and text-box order must stay aligned.
        DGd5.ColumnCount = 17
        DGd5.ColumnHeadersVisible = True
        DGd5.AllowUserToAddRows = False
        DGd5.AllowUserToDeleteRows = False
        DGd5.ColumnHeadersHeight = ScrRate * 400
        DGd5.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Columns 0, 5, 8, 9, 10 and 11 are never set ReadOnly here, and 5 and 8 to 11 are tinted
        ' aquamarine. Every other column is read-only.
        DGd5.Columns(0).Name = "選"
        DGd5.Columns(0).Width = ScrRate2 * Rs5ColmSise * 250
        DGd5.Columns(1).Name = "序號"
        DGd5.Columns(1).ReadOnly = True
        DGd5.Columns(1).Width = ScrRate2 * Rs5ColmSise * 400
        DGd5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(2).Name = "工廠"
        DGd5.Columns(2).ReadOnly = True
        DGd5.Columns(2).Width = ScrRate2 * Rs5ColmSise * 500
        ' Columns 3, 14, 15 and 16 are given no width here and keep whatever width they already
        ' have.
        DGd5.Columns(3).Name = "原廠編號"
        DGd5.Columns(3).ReadOnly = True
        DGd5.Columns(4).Name = "未出量"
        DGd5.Columns(4).ReadOnly = True
        DGd5.Columns(4).Width = ScrRate2 * 500
        DGd5.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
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

        ' ITMREC order uses a single-field key. Any other value uses the FCTY index, whose Seek
        ' takes the pair (FCTY, ITMREC), so both parts are saved and sought together.
        If NowIndexRs5 = "ITMREC" Then
            ' Requery refreshes the data and resets the cursor, so the index and position must be
            ' set again after it.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            ' BeginShowRs5 = "Y" means start at the first record. The flag is then set to "N", so
            ' later calls resume from the saved key instead.
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                ' Otherwise the saved page-start key is sought. If that record no longer exists,
                ' Seek leaves the cursor at EOF and the page falls back to the first record, whose
                ' key replaces the saved one.
                Rs5.Seek(BgnItemRs5)
                If Not Rs5.EOF Then
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("FCTY").Value
                BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                ' Both parts of the composite key are passed as one object array, in index order:
                ' factory code first, then ITMREC.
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
        ' The recordset is requeried and the start key sought a second time. Because the block
        ' above has just made BgnItemRs5 (and BgnRecNoRs5) name an existing record, this places
        ' the cursor on the page's first row.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(BgnItemRs5)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
        End If

        ' Each of the 20 slots uses the same pattern. On a record, GG is "1". Past the end, the
        ' cursor is stepped back to the last record and GG is "0". FieldValueAdd is called either
        ' way, and its results are read from Txt0 to Txt16.
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The text boxes are reused for every row, so their values must be copied into a new array
        ' right after each FieldValueAdd call, before the next call overwrites them.
        Dim D0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        ' Worked case: if the page starts three records before the end, D0 to D2 use GG = "1". For
        ' D3, MoveNext hits EOF, MovePrevious returns to the last record and GG becomes "0". Each
        ' later MoveNext repeats that, so D3 to D19 all take the GG = "0" path on the last record.
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        ' MoveNext comes before the EOF test, so each slot advances exactly one record. Removing
        ' or reordering one of these steps would shift every later row.
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim D7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                              Txt12.Text, Txt13.Text, Txt14.Text, _
                              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
              Txt12.Text, Txt13.Text, Txt14.Text, _
              Txt15.Text, Txt16.Text}
        ' Slots D8 to D18 follow the same step; only the spacing of their array literals differs.
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, _
                      Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, _
                      Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, _
                      Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, _
                      Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, _
                      Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, _
                      Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
              Txt12.Text, Txt13.Text, Txt14.Text, _
              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D16 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
              Txt12.Text, Txt13.Text, Txt14.Text, _
              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D17 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
              Txt12.Text, Txt13.Text, Txt14.Text, _
              Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D18 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
              Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
              Txt12.Text, Txt13.Text, Txt14.Text, _
              Txt15.Text, Txt16.Text}
        ' The twentieth slot also records the key of the record it reads, in EndItemRs5 (plus
        ' EndRecNoRs5 in factory order), next to the page-start fields.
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
            Rs5.MovePrevious()
            ' In the past-end case the end key is read only after MovePrevious, because fields
            ' cannot be read while the recordset is at EOF. The saved key is then that of the last
            ' record, the one repeated in the trailing rows.
            If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
            GG = "0"
            FieldValueAdd()
        End If

        Dim D19 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
            Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
            Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
            Txt12.Text, Txt13.Text, Txt14.Text, _
            Txt15.Text, Txt16.Text}

        ' Rows are added in D0 to D19 order, so grid order matches the record order read from Rs5.
        Dim RecName() As Object = {D0, D1, D2, D3, D4, D5, D6, D7, D8, D9, _
                                   D10, D11, D12, D13, D14, D15, D16, D17, D18, D19}
        For Each DRe As String() In RecName
            DGd5.Rows.Add(DRe)
        Next
        ' Locks the 實出量 cell of each row whose value is exactly "0". A value such as "0.00" or "
        ' 0" does not match and stays editable. GG1 is left holding row 19's value.
        For iI As Object = 0 To 19
            GG1 = DGd5.Rows(iI).Cells(5).Value
            If DGd5.Rows(iI).Cells(5).Value = "0" Then
                DGd5.Rows(iI).Cells(5).ReadOnly = True
            End If
        Next
        ' Each row gets one twenty-fourth of the grid height. With ScrRate = 1 and a 4800-high
        ' grid that is 200, so 20 rows take 4000 plus the 400 header. With 4000 it is 166.67,
        ' stored as 167 in the integer Height, giving 3340 plus 400.
        Dim itRow0 As DataGridViewRow = DGd5.Rows(0)
        itRow0.Height = DGd5.Height / 24
        Dim itRow1 As DataGridViewRow = DGd5.Rows(1)
        itRow1.Height = DGd5.Height / 24
        Dim itRow2 As DataGridViewRow = DGd5.Rows(2)
        itRow2.Height = DGd5.Height / 24
        Dim itRow3 As DataGridViewRow = DGd5.Rows(3)
        itRow3.Height = DGd5.Height / 24
        Dim itRow4 As DataGridViewRow = DGd5.Rows(4)
        itRow4.Height = DGd5.Height / 24
        Dim itRow5 As DataGridViewRow = DGd5.Rows(5)
        itRow5.Height = DGd5.Height / 24
        Dim itRow6 As DataGridViewRow = DGd5.Rows(6)
        itRow6.Height = DGd5.Height / 24
        Dim itRow7 As DataGridViewRow = DGd5.Rows(7)
        itRow7.Height = DGd5.Height / 24
        Dim itRow8 As DataGridViewRow = DGd5.Rows(8)
        itRow8.Height = DGd5.Height / 24
        Dim itRow9 As DataGridViewRow = DGd5.Rows(9)
        itRow9.Height = DGd5.Height / 24
        Dim itRow10 As DataGridViewRow = DGd5.Rows(10)
        itRow10.Height = DGd5.Height / 24
        Dim itRow11 As DataGridViewRow = DGd5.Rows(11)
        itRow11.Height = DGd5.Height / 24
        Dim itRow12 As DataGridViewRow = DGd5.Rows(12)
        itRow12.Height = DGd5.Height / 24
        Dim itRow13 As DataGridViewRow = DGd5.Rows(13)
        itRow13.Height = DGd5.Height / 24
        Dim itRow14 As DataGridViewRow = DGd5.Rows(14)
        itRow14.Height = DGd5.Height / 24
        Dim itRow15 As DataGridViewRow = DGd5.Rows(15)
        itRow15.Height = DGd5.Height / 24
        Dim itRow16 As DataGridViewRow = DGd5.Rows(16)
        itRow16.Height = DGd5.Height / 24
        Dim itRow17 As DataGridViewRow = DGd5.Rows(17)
        itRow17.Height = DGd5.Height / 24
        Dim itRow18 As DataGridViewRow = DGd5.Rows(18)
        itRow18.Height = DGd5.Height / 24
        ' The last row is sized the same way. All 20 rows fit inside the grid only while 20 row
        ' heights plus the header height stay below DGd5.Height; past that, the vertical scroll
        ' bar set earlier takes over.
        Dim itRow19 As DataGridViewRow = DGd5.Rows(19)
        itRow19.Height = DGd5.Height / 24
    End Sub
End Class
