' Lays out the PkFromPi form for picking PI items and fills grid DGd5 with one page of exactly 20
' rows read from recordset Rs5. ScrRate scales every vertical size or position and ScrRate2 every
' horizontal one, so the layout grows with the screen. Rs5 is walked in the order of the index
' named by NowIndexRs5 (ITMREC, or FCTY then ITMREC), starting at the key kept in
' BgnItemRs5/BgnRecNoRs5. The key reached on the 20th row is saved in EndItemRs5/EndRecNoRs5. Each
' row comes from a FieldValueAdd call with flag GG, after which the Text of Txt0 to Txt16 is
' copied as that row's 17 cells.
Imports System.Drawing.Text
Imports ADODB
Imports System.Data.OleDb

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form


    Sub PiItemShowForPkaddIn()
        '若資料庫沒資料則show所有來增加字串
        If Rs5.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Exit Sub
        End If
        ' The form is pinned to the screen origin and sized 9600 x 8000 scaled units; for example,
        ' with ScrRate and ScrRate2 both 0.1 it becomes 960 pixels wide and 800 high.
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = 8000 * ScrRate
        Me.Width = 9600 * ScrRate2

        ' The PanelRs2Pirc panel and the other-mode buttons are hidden so that only the PanelRs5Pi
        ' item list is shown for this add-in step.
        PanelRs2Pirc.Visible = False
        BtnChAll.Visible = False
        BtnToPkg.Visible = False
        BtnChRs5Size.Visible = False
        TxtR1Show = "ODAM"
        PanelRs5Pi.Visible = True
        PanelRs5Pi.BorderStyle = BorderStyle.FixedSingle
        PanelRs5Pi.AutoScroll = False
        PanelRs5Pi.AutoSize = False
        ' The panel starts just under BtnMainPi with a gap of 50 scaled units.
        PanelRs5Pi.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        NowRs5Size = "SMALL"
        ' Rs5ColmSise is the multiplier applied to most grid column widths further down: at 1 the
        ' widths are the base figures, while 1.66 would turn column 1's 400 into 664 units.
        If NowRs5Size = "SMALL" Then
            PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width
            PanelRs5Pi.Left = ScrRate2 * 4800
            PanelRs5Pi.Height = 8000 * ScrRate
            PanelRs5Pi.Width = ScrRate2 * 4800
            Rs5ColmSise = 1

        Else
            PanelRs5Pi.Left = ScrRate2 * 1000
            PanelRs5Pi.Height = ScrRate * 8000
            PanelRs5Pi.Width = ScrRate2 * 8000
            Rs5ColmSise = 1.66
        End If
        ' The six top buttons are chained left to right, each 750 scaled units wide, so they span
        ' 0 to 4500*ScrRate2, inside the 4800*ScrRate2 panel width set above.
        BtnFcty.Visible = True
        BtnFcty.Top = 0
        BtnFcty.Left = 0
        BtnFcty.Height = ScrRate * 250
        BtnFcty.Width = ScrRate2 * 750
        BtnFcty.Text = "工廠順序" 'UCASE
        BtnItem.Visible = True
        BtnItem.Top = 0
        BtnItem.Left = BtnFcty.Left + BtnFcty.Width
        BtnItem.Height = ScrRate * 250
        BtnItem.Width = ScrRate2 * 750
        BtnItem.Text = "序號順序" 'LCASE

        ' Btn2to1, Btnmtom and Btnparts are tinted light yellow to stand apart from the two
        ' ordering buttons before them.
        Btn2to1.Visible = True
        Btn2to1.BackColor = Color.LightYellow
        Btn2to1.Top = 0
        Btn2to1.Left = BtnItem.Left + BtnItem.Width
        Btn2to1.Height = ScrRate * 250
        Btn2to1.Width = ScrRate2 * 750
        Btn2to1.Text = "多樣1箱" 'Rs5SizeControl

        Btnmtom.Visible = True
        Btnmtom.BackColor = Color.LightYellow
        Btnmtom.Top = 0
        Btnmtom.Left = Btn2to1.Left + Btn2to1.Width
        Btnmtom.Height = ScrRate * 250
        Btnmtom.Width = ScrRate2 * 750
        Btnmtom.Text = "多樣多箱" 'Rs5SizeControl

        Btnparts.Visible = True
        Btnparts.BackColor = Color.LightYellow
        Btnparts.Top = 0
        Btnparts.Left = Btnmtom.Left + Btnmtom.Width
        Btnparts.Height = ScrRate * 250
        Btnparts.Width = ScrRate2 * 750
        Btnparts.Text = "零件分裝" 'Rs5SizeControl

        ' BtnChoOk is the last button in the row; its left edge works out to 5 * 750 = 3750 scaled
        ' units.
        BtnChoOk.Visible = True
        BtnChoOk.BackColor = Color.LightGreen
        BtnChoOk.Top = 0
        BtnChoOk.Left = Btnparts.Left + Btnparts.Width
        BtnChoOk.Height = ScrRate * 250
        BtnChoOk.Width = ScrRate2 * 750
        BtnChoOk.Text = "選項完成"

        ' The second row sits 270 scaled units down: the 250-unit button height plus a 20-unit
        ' gap.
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

        ' With AutoSize off and AutoEllipsis on, a prompt longer than the fixed 1500-unit width is
        ' cut short with an ellipsis instead of widening the label.
        LabelRs5Seek.Visible = True
        LabelRs5Seek.AutoEllipsis = True
        LabelRs5Seek.AutoSize = False
        LabelRs5Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs5Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs5Seek.BackColor = System.Drawing.Color.White
        LabelRs5Seek.ForeColor = System.Drawing.Color.Blue

        ' The label follows the two 800-wide paging buttons, so its left edge is at 1600 scaled
        ' units.
        LabelRs5Seek.Top = BtnRs5Up.Top
        LabelRs5Seek.Left = BtnRs5Down.Left + BtnRs5Down.Width
        LabelRs5Seek.Height = ScrRate * 250
        LabelRs5Seek.Width = ScrRate2 * 1500
        ' The prompt follows the active index, asking for a PI item number under ITMREC and for a
        ' factory code otherwise.
        If NowIndexRs5 = "ITMREC" Then
            LabelRs5Seek.Text = "輸某一PI序號搜尋->"
        Else
            LabelRs5Seek.Text = "輸某一工廠代碼搜尋->"
        End If

        TextRs5Seek.Visible = True
        TextRs5Seek.Top = BtnRs5Up.Top
        ' The search box starts at 1600 + 1500 = 3100 scaled units and ends at 4600, still inside
        ' the panel.
        TextRs5Seek.Left = LabelRs5Seek.Left + LabelRs5Seek.Width
        TextRs5Seek.Width = ScrRate2 * 1500
        TextRs5Seek.Height = ScrRate * 250
        ' Only the designer's default text is blanked; any other search text left in the box
        ' carries over between calls.
        If Trim(TextRs5Seek.Text) = "TextRs5Seek" Then TextRs5Seek.Text = ""

        If NowIndexRs5 = "ITMREC" Then '使用者搜尋項目
            TextRs5Seek.MaxLength = 8
        Else
            TextRs5Seek.MaxLength = 5   '輸入工廠的搜尋字數
        End If

        ' Rows are cleared on every call so the 20 Rows.Add calls below leave exactly 20 rows,
        ' which the indexing of rows 0 to 19 at the end relies on.
        DGd5.Rows.Clear()
        DGd5.Visible = True
        ' When ChAllRs5Size is "Y" the grid is 800 scaled units shorter (4000 against 4800).
        If ChAllRs5Size = "Y" Then
            DGd5.Height = ScrRate * 4000
        Else
            DGd5.Height = ScrRate * 4800
        End If
        DGd5.Width = PanelRs5Pi.Width - 20 '滾軸的大小問題
        ' The grid top lands 520 scaled units down, right under the paging row (270 + 250).
        DGd5.Top = BtnRs5Up.Top + BtnRs5Up.Height
        DGd5.Left = 0
        DGd5.ScrollBars = ScrollBars.Both
        LabelProcessPi.Visible = True
        ' The status label hangs under the grid: with the 4800-unit grid it spans 5320 to 5620
        ' scaled units, below the 8000-unit panel height.
        LabelProcessPi.Top = DGd5.Top + DGd5.Height
        LabelProcessPi.Left = 0
        LabelProcessPi.Width = DGd5.Width
        LabelProcessPi.Height = ScrRate * 300
        LabelProcessPi.AutoEllipsis = True
        LabelProcessPi.TextAlign = ContentAlignment.MiddleLeft
        LabelProcessPi.BorderStyle = BorderStyle.FixedSingle
        LabelProcessPi.BackColor = System.Drawing.Color.White
        LabelProcessPi.ForeColor = System.Drawing.Color.Blue
        LabelProcessPi.Text = ">> 目前要加入這批裝箱單出貨的 P/I -->" & ExpTableStru.PINO

        If Rs5NoStdPk = "Y" Then '少用SHOW是否要先推一英吋                                      
        End If

        DGd5.RowHeadersVisible = False
        DGd5.GridColor = Color.LightGreen
        ' The column count must equal the 17 entries of each Word array: Rows.Add puts one value
        ' per cell, fewer values leave trailing cells empty, and more values than columns make the
        ' add fail.
        DGd5.ColumnCount = 17
        DGd5.ColumnHeadersVisible = True
        DGd5.AllowUserToAddRows = False
        DGd5.AllowUserToDeleteRows = False
        ' The header takes the same Height/24 as each data row set at the end, so the header plus
        ' 20 rows use 21 of the 24 slots of the grid height.
        DGd5.ColumnHeadersHeight = DGd5.Height / 24
        ' Columns left editable are 0, 5, 8, 9, 10 and 11; all of these except column 0 get the
        ' Aquamarine background, which marks the user-editable figures.
        DGd5.Columns(0).Name = "選"
        DGd5.Columns(0).Width = ScrRate2 * Rs5ColmSise * 250

        DGd5.Columns(1).Name = "序號"
        DGd5.Columns(1).ReadOnly = True
        DGd5.Columns(1).Width = ScrRate2 * Rs5ColmSise * 400 'Trim(ITMREC)
        DGd5.Columns(1).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(2).Name = "工廠"
        DGd5.Columns(2).ReadOnly = True
        DGd5.Columns(2).Width = ScrRate2 * Rs5ColmSise * 500 'FCTY代號
        ' Column 3 gets no width, so it keeps the grid's default column width.
        DGd5.Columns(3).Name = "原廠編號"
        DGd5.Columns(3).ReadOnly = True

        ' Columns 4, 5 and 7 use fixed widths that ignore Rs5ColmSise, so they do not widen with
        ' the larger column multiplier.
        DGd5.Columns(4).Name = "未出量"
        DGd5.Columns(4).ReadOnly = True
        DGd5.Columns(4).Width = ScrRate2 * 500 'NOREQ
        DGd5.Columns(4).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(5).Name = "實出量"
        DGd5.Columns(5).Width = ScrRate2 * 500 'NOREQ
        DGd5.Columns(5).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(5).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(6).Name = "箱數"
        DGd5.Columns(6).ReadOnly = True
        DGd5.Columns(6).Width = ScrRate2 * Rs5ColmSise * 350 'NOREQ
        DGd5.Columns(6).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(7).Name = "餘數"
        DGd5.Columns(7).ReadOnly = True
        DGd5.Columns(7).Width = ScrRate2 * 350 'NOREQ
        DGd5.Columns(7).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(8).Name = "1箱裝"
        DGd5.Columns(8).Width = ScrRate2 * Rs5ColmSise * 400 'NOREQ
        DGd5.Columns(8).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(8).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight


        DGd5.Columns(9).Name = "淨重"
        DGd5.Columns(9).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(9).Width = ScrRate2 * Rs5ColmSise * 400 'STNWGT
        DGd5.Columns(9).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(10).Name = "毛重"
        DGd5.Columns(10).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(10).Width = ScrRate2 * Rs5ColmSise * 400 'RGRWGT
        DGd5.Columns(10).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(11).Name = "材積"
        DGd5.Columns(11).DefaultCellStyle.BackColor = Color.Aquamarine
        DGd5.Columns(11).Width = ScrRate2 * Rs5ColmSise * 400 'TOTCFT
        DGd5.Columns(11).DefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(12).Name = "訂單量"
        DGd5.Columns(12).ReadOnly = True
        DGd5.Columns(12).Width = ScrRate2 * Rs5ColmSise * 500 'TOTPCS
        DGd5.Columns(12).DefaultCellStyle.Alignment =
        DataGridViewContentAlignment.MiddleRight


        DGd5.Columns(13).Name = "總出量"
        DGd5.Columns(13).ReadOnly = True
        DGd5.Columns(13).Width = ScrRate2 * Rs5ColmSise * 500 'NOREQ
        DGd5.Columns(13).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight
        '有裝箱單才顯示
        DGd5.Columns(14).Name = "1次出/裝箱單"
        DGd5.Columns(14).ReadOnly = True
        DGd5.Columns(14).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight
        ' Columns 14 to 16, like column 3, keep the default width and are read-only.
        DGd5.Columns(15).Name = "2次出/裝箱單"
        DGd5.Columns(15).ReadOnly = True
        DGd5.Columns(15).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight
        DGd5.Columns(16).Name = "3次出/裝箱單"
        DGd5.Columns(16).ReadOnly = True
        DGd5.Columns(16).DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        ' First positioning pass: on the first display (BeginShowRs5 "Y") the page starts at the
        ' first record in index order and the flag is set to "N". On later calls the saved key is
        ' sought, and if Seek finds nothing Rs5 is at EOF, so it falls back to the first record.
        ' Either way BgnItemRs5 ends holding a key that exists. Requery comes before setting Index
        ' so that the seek runs on freshly read data.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                Rs5.Seek(BgnItemRs5)
                If Rs5.EOF = False Then
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If
        Else '先輸入工廠再輸入序號
            Rs5.Requery()
            Rs5.Index = "FCTY"
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("FCTY").Value
                BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                ' The FCTY index is sought with a two-value key in the order factory code then
                ' ITMREC, so both saved begin values are needed to return to the same record.
                Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
                If Rs5.EOF = False Then
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If
        End If
        ' Second pass: after another Requery the cursor is sought again to the begin key confirmed
        ' above, which leaves Rs5 on the first record of the page.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(BgnItemRs5)
        Else '先輸入工廠再輸入序號
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
        End If
        ' If the seek still ends at EOF, MovePrevious steps back to the last record in index
        ' order, and GG "0" tells FieldValueAdd that this fallback path was taken.
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The Text of Txt0 to Txt16 is copied as it stands after FieldValueAdd; element i becomes
        ' grid column i, so this array order must match the 17 columns defined above.
        Dim Word As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                           Txt3.Text, Txt4.Text, Txt5.Text,
                           Txt6.Text, Txt7.Text, Txt8.Text,
                           Txt9.Text, Txt10.Text, Txt11.Text,
                           Txt12.Text, Txt13.Text, Txt14.Text,
                           Txt15.Text, Txt16.Text}
        ' The same step is repeated for each of the remaining 19 rows: advance, test EOF, call
        ' FieldValueAdd with GG "1" on a real record or step back with GG "0", then copy the text
        ' boxes.
        Rs5.MoveNext()
        If Rs5.EOF = False Then
            GG = "1"

            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        ' For example, with only 3 records starting at the first, rows 0 to 2 hold records 1 to 3,
        ' and this MoveNext hits EOF, so the block steps back to record 3 and uses GG "0".
        Rs5.MoveNext()
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}

        ' Once EOF has been reached, every later block takes the Else path again, because MoveNext
        ' from the last record hits EOF and MovePrevious returns to it. The page therefore never
        ' ends early: the remaining rows repeat the last record with GG "0".
        Rs5.MoveNext()
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        ' Each block depends on the cursor state left by the one before it, so moving, removing or
        ' reordering a block shifts which record lands in which grid row.
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}

        ' Blocks that reach the last record through EOF do not move the cursor past it, so the key
        ' read at the 20th row stays valid even on a short recordset.
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word16 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word17 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word18 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        Rs5.MoveNext()

        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Word19 As String() = {Txt0.Text, Txt1.Text, Txt2.Text,
                          Txt3.Text, Txt4.Text, Txt5.Text,
                          Txt6.Text, Txt7.Text, Txt8.Text,
                          Txt9.Text, Txt10.Text, Txt11.Text,
                          Txt12.Text, Txt13.Text, Txt14.Text,
                          Txt15.Text, Txt16.Text}
        ' This 20th step also records where the page ends, saving one key under ITMREC and both
        ' factory code and ITMREC under FCTY, matching the key shapes used for
        ' BgnItemRs5/BgnRecNoRs5.
        Rs5.MoveNext()

        ' On this path the end key is read after FieldValueAdd runs, from whatever record Rs5 is
        ' then on.
        If Rs5.EOF = False Then
            GG = "1"
            FieldValueAdd()
            If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value '用於下一頁使用
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value '用於下一頁使用
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
        Else
            ' On the EOF path the end key is read after stepping back, that is from the last
            ' record, and before FieldValueAdd is called.
            Rs5.MovePrevious()
            If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value '用於下一頁使用
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value '用於下一頁使用
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
            GG = "0"
            FieldValueAdd()
        End If
        ' The order of this list is the on-screen row order, so grid row 0 is the begin record and
        ' row 19 the end record.
        Dim allRows As Object() = New Object() {Word, Word1, Word2,
                                            Word3, Word4, Word5,
                                            Word6, Word7, Word8, Word9,
                                            Word10, Word11, Word12, Word13,
                                            Word14, Word15, Word16, Word17,
                                            Word18, Word19}
        ' Each String() is passed to Rows.Add as its array of cell values, filling columns 0 to 16
        ' of one new row.
        For Each rowWords As String() In allRows
            DGd5.Rows.Add(rowWords)
        Next
        ' Exactly 20 rows were added, so indexes 0 to 19 are always in range here.
        For i As Integer = 0 To 19
            GG1 = DGd5.Rows(i).Cells(5).Value
            ' Only a cell whose text is exactly 0 is matched; that quantity cell becomes read-only
            ' while the other editable cells of the row stay open.
            If DGd5.Rows(i).Cells(5).Value = "0" Then DGd5.Rows(i).Cells(5).ReadOnly = True
        Next

        ' Every row gets Height/24, the same as the header; for example, a 4000-unit grid with
        ' ScrRate 0.1 is 400 pixels, and 400/24 = 16.67 rounds to 17 pixels per row, so 21 * 17 =
        ' 357 pixels fit.
        Dim row As DataGridViewRow = DGd5.Rows(0)
        row.Height = DGd5.Height / 24
        Dim row1 As DataGridViewRow = DGd5.Rows(1)
        row1.Height = DGd5.Height / 24

        Dim row2 As DataGridViewRow = DGd5.Rows(2)
        row2.Height = DGd5.Height / 24

        Dim row3 As DataGridViewRow = DGd5.Rows(3)
        row3.Height = DGd5.Height / 24

        Dim row4 As DataGridViewRow = DGd5.Rows(4)
        row4.Height = DGd5.Height / 24

        Dim row5 As DataGridViewRow = DGd5.Rows(5)
        row5.Height = DGd5.Height / 24

        Dim row6 As DataGridViewRow = DGd5.Rows(6)
        row6.Height = DGd5.Height / 24

        Dim row7 As DataGridViewRow = DGd5.Rows(7)
        row7.Height = DGd5.Height / 24

        Dim row8 As DataGridViewRow = DGd5.Rows(8)
        row8.Height = DGd5.Height / 24

        Dim row9 As DataGridViewRow = DGd5.Rows(9)
        row9.Height = DGd5.Height / 24

        Dim row10 As DataGridViewRow = DGd5.Rows(10)
        row10.Height = DGd5.Height / 24

        Dim row11 As DataGridViewRow = DGd5.Rows(11)
        row11.Height = DGd5.Height / 24
        Dim row12 As DataGridViewRow = DGd5.Rows(12)
        row12.Height = DGd5.Height / 24
        Dim row13 As DataGridViewRow = DGd5.Rows(13)
        row13.Height = DGd5.Height / 24
        Dim row14 As DataGridViewRow = DGd5.Rows(14)
        row14.Height = DGd5.Height / 24
        Dim row15 As DataGridViewRow = DGd5.Rows(15)
        row15.Height = DGd5.Height / 24
        Dim row16 As DataGridViewRow = DGd5.Rows(16)
        row16.Height = DGd5.Height / 24
        Dim row17 As DataGridViewRow = DGd5.Rows(17)
        row17.Height = DGd5.Height / 24
        Dim row18 As DataGridViewRow = DGd5.Rows(18)
        row18.Height = DGd5.Height / 24
        Dim row19 As DataGridViewRow = DGd5.Rows(19)
        row19.Height = DGd5.Height / 24

    End Sub

End Class
