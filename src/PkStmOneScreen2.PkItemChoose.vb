' Builds the packing-item screen: it lays out the form, the input panel and the list panel,
' colours the mode buttons, then fills the grid DGd1 with one page of 20 rows read from the
' recordset Rs1. Controls are stacked top to bottom, and each one's position is derived from the
' one placed before it, so the order of the layout steps matters. PiodrItemInput is called once
' PanelText1 has its size. The grid page is read from Rs1 in ITMREC index order, starting at the
' key held in BgnItemRs1. Each row is copied from Txt0–Txt20 after FieldValueAdd runs, and
' EndItemRs1 ends up holding the key of the page's last record.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work runs in a fixed order: form and panel layout, toolbar and paging controls, grid
    ''' columns, the totals label, then the recordset read that fills the rows. Vertical sizes are
    ''' scaled by ScrRate and horizontal sizes by ScrRate2, so a control's proportions follow those
    ''' two factors and not fixed pixels.
    ''' </summary>
    Public Sub PkItemChoose()
        BtnMainPi.Enabled = False

        ' The form is anchored at the top-left corner. Its size is 8000 vertical units by 9600
        ' horizontal units, each scaled by its own screen factor.
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600

        ' Both other result panels are hidden so that only PanelRs1Pk's list shows below the input
        ' panel.
        PanelRs2Pirc.Visible = False
        PanelRs5Pi.Visible = False

        PanelText1.Visible = True
        ' Each panel is placed below the control above it with a gap of ScrRate*50. With ScrRate =
        ' 0.1 and BtnMainPi at Top 10 and Height 30, PanelText1 starts at 10 + 30 + 5 = 45.
        PanelText1.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        PanelText1.Left = 0
        PanelText1.Height = ScrRate * 1200
        PanelText1.Width = ScrRate2 * 9600
        ' Called only after PanelText1 is visible and sized, so any layout done inside it sees the
        ' final panel bounds.
        PiodrItemInput()

        PanelRs1Pk.Visible = True
        ' PanelRs1Pk starts 50 scaled units below PanelText1's bottom edge. Its Left copies
        ' Me.Left, which is 0 after the form was moved above.
        PanelRs1Pk.Top = PanelText1.Top + PanelText1.Height + ScrRate * 50
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Height = ScrRate * 5700
        PanelRs1Pk.Width = ScrRate2 * 9600
        ' TxtR1Show gets the same "PKAM" value here and again after the grid columns are set up.
        TxtR1Show = "PKAM"

        BtnPkAdd.Visible = True
        ' Yellow marks the button of the current mode and light yellow marks the others. Here the
        ' highlight applies only when NowOPerType is "PK", and Para2 holds the mode code ("AD",
        ' "AM", "DL").
        If Para2 = "AD" And NowOPerType = "PK" Then
            BtnPkAdd.BackColor = Color.Yellow
        Else
            BtnPkAdd.BackColor = Color.LightYellow
        End If
        BtnPkAdd.AutoEllipsis = True
        BtnPkAdd.Top = 0
        BtnPkAdd.Left = 0
        BtnPkAdd.Height = ScrRate * 250
        BtnPkAdd.Width = ScrRate2 * 800
        BtnPkAdd.Text = "加項"

        BtnPkAmd.Visible = True
        If Para2 = "AM" And NowOPerType = "PK" Then
            BtnPkAmd.BackColor = Color.Yellow
        Else
            BtnPkAmd.BackColor = Color.LightYellow
        End If
        BtnPkAmd.Top = 0
        ' The toolbar buttons are chained left to right: each Left is the previous button's Left
        ' plus its Width. Inserting or resizing one button shifts every button after it.
        BtnPkAmd.Left = BtnPkAdd.Left + BtnPkAdd.Width
        BtnPkAmd.Height = ScrRate * 250
        BtnPkAmd.Width = ScrRate2 * 650
        BtnPkAmd.Text = "修 改"

        BtnPkDel.Visible = True
        If Para2 = "DL" And NowOPerType = "PK" Then
            BtnPkDel.BackColor = Color.Yellow
        Else
            BtnPkDel.BackColor = Color.LightYellow
        End If
        BtnPkDel.Top = 0
        BtnPkDel.Left = BtnPkAmd.Left + BtnPkAmd.Width
        BtnPkDel.Height = ScrRate * 250
        BtnPkDel.Width = ScrRate2 * 650
        BtnPkDel.Text = "刪 項"

        BtnInsert.Visible = True
        BtnInsert.BackColor = Color.LightYellow
        BtnInsert.Top = 0
        ' With ScrRate2 = 1 the offsets are 0 for add, 800 for amend, 1450 for delete and 2100 for
        ' insert. Print follows at 2750, Excel at 3400 and the hint button at 4100, so the row
        ' ends at 6600 of the 9600 units.
        BtnInsert.Left = BtnPkDel.Left + BtnPkDel.Width
        BtnInsert.Height = ScrRate * 250
        BtnInsert.Width = ScrRate2 * 650
        BtnInsert.Text = "插 項"

        BtnPrt.Visible = True
        BtnPrt.BackColor = Color.LightYellow
        BtnPrt.Top = 0
        BtnPrt.Left = BtnInsert.Left + BtnInsert.Width
        BtnPrt.Height = ScrRate * 250
        BtnPrt.Width = ScrRate2 * 650
        BtnPrt.Text = "印 表"

        BtnExcel.Visible = True
        BtnExcel.BackColor = Color.LightYellow
        BtnExcel.Top = 0
        BtnExcel.Left = BtnPrt.Left + BtnPrt.Width
        BtnExcel.Height = ScrRate * 250
        BtnExcel.Width = ScrRate2 * 700
        BtnExcel.Text = "轉EXCEL"

        BtnChRs1Size.Visible = True
        ' This wide green button carries instruction text: amend, delete item and insert item need
        ' a sequence number to be clicked first.
        BtnChRs1Size.BackColor = Color.LightGreen
        BtnChRs1Size.Top = 0
        BtnChRs1Size.Left = BtnExcel.Left + BtnExcel.Width
        BtnChRs1Size.Height = ScrRate * 250
        BtnChRs1Size.Width = ScrRate2 * 2500
        BtnChRs1Size.Text = "修改,刪項,插項 請先點選序號"

        BtnRs1Up.Visible = True
        ' The paging row sits 20 scaled units below the toolbar row. Since BtnPkAdd.Top is 0, its
        ' Top is ScrRate*(250 + 20) = ScrRate*270.
        BtnRs1Up.Top = BtnPkAdd.Top + BtnPkAdd.Height + ScrRate * 20
        BtnRs1Up.Left = BtnPkAdd.Left
        BtnRs1Up.Height = ScrRate * 250
        BtnRs1Up.Width = ScrRate2 * 800
        BtnRs1Up.Text = "上一頁"

        BtnRs1Down.Visible = True
        BtnRs1Down.Top = BtnPkAdd.Top + BtnPkAdd.Height + ScrRate * 20
        BtnRs1Down.Left = BtnRs1Up.Left + BtnRs1Up.Width
        BtnRs1Down.Height = ScrRate * 250
        BtnRs1Down.Width = ScrRate2 * 800
        BtnRs1Down.Text = "下一頁"

        LabelRs1Seek.Visible = True
        LabelRs1Seek.AutoEllipsis = True
        LabelRs1Seek.AutoSize = False
        LabelRs1Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs1Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs1Seek.BackColor = Color.White
        LabelRs1Seek.ForeColor = Color.Blue
        LabelRs1Seek.Top = BtnRs1Up.Top
        ' The label and the search box continue the same left-to-right chain after the two paging
        ' buttons.
        LabelRs1Seek.Left = BtnRs1Down.Left + BtnRs1Down.Width
        LabelRs1Seek.Height = ScrRate * 250
        LabelRs1Seek.Width = ScrRate2 * 1500
        LabelRs1Seek.Text = "輸PK序號搜尋->"

        TextRs1Seek.Visible = True
        TextRs1Seek.Top = BtnRs1Up.Top
        TextRs1Seek.Left = LabelRs1Seek.Left + LabelRs1Seek.Width
        TextRs1Seek.Width = ScrRate2 * 1500
        TextRs1Seek.Height = ScrRate * 250
        ' The text is cleared only when it still equals the control's own name. Any key the user
        ' typed earlier survives repeated calls.
        If Trim$(TextRs1Seek.Text) = "TextRs1Seek" Then
            TextRs1Seek.Text = ""
        End If
        ' The search key is limited to five characters.
        TextRs1Seek.MaxLength = 5

        ' Old rows are removed before the page is rebuilt. Without this, each call would append 20
        ' more rows, and the colouring and row-height steps, which address rows 0 to 19, would act
        ' on the previous page.
        DGd1.Rows.Clear()
        PanelRs1Pk.BorderStyle = BorderStyle.FixedSingle

        PanelRs1Pk.AutoScroll = False
        PanelRs1Pk.AutoSize = False

        ' Grid size and position, and the mode-specific button colours, are set only for "PK". For
        ' any other NowOPerType the grid keeps whatever size and visibility it had before.
        If NowOPerType = "PK" Then
            DGd1.Visible = True
            DGd1.Height = ScrRate * 4500
            DGd1.Width = PanelRs1Pk.Width
            ' The grid begins right under the paging row. With the numbers above, that is
            ' ScrRate*(270 + 250) = ScrRate*520 from the panel top.
            DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
            DGd1.Left = PanelRs1Pk.Left

            ' These branches repeat the earlier highlight and also cover BtnInsert. Each of the
            ' four codes disables ChosePkBth while an edit mode is active. Any other Para2 value
            ' leaves the earlier colours in place and ChosePkBth untouched.
            If Para2 = "AD" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.Yellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.LightYellow
                BtnInsert.BackColor = Color.LightYellow
            End If
            If Para2 = "AM" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.LightYellow
                BtnPkAmd.BackColor = Color.Yellow
                BtnPkDel.BackColor = Color.LightYellow
                BtnInsert.BackColor = Color.LightYellow
            End If
            If Para2 = "DL" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.LightYellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.Yellow
                BtnInsert.BackColor = Color.LightYellow
            End If
            ' "IN" is handled only here, so BtnInsert is yellow only when NowOPerType is "PK" and
            ' Para2 is "IN".
            If Para2 = "IN" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.LightYellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.LightYellow
                BtnInsert.BackColor = Color.Yellow
            End If
            ' In PK mode the status label and the return button are hidden.
            LblPkStatu.Visible = False
            BtnRtnToChoPi.Visible = False
        Else
        End If

        ' Rs1ColmSize scales the widths of most columns. Columns 5, 7, 9, 16, 17 and 18 use fixed
        ' widths, and columns 15, 19 and 20 get no width here.
        Rs1ColmSize = 1
        DGd1.GridColor = Color.LightBlue
        DGd1.RowHeadersVisible = False
        ' There are 21 columns, one for each of Txt0 to Txt20. Column i shows the Text of Txt{i}
        ' in every row built below.
        DGd1.ColumnCount = 21
        DGd1.ColumnHeadersVisible = True
        ' The user cannot add or delete rows in the grid. Rows exist only through the Rows.Add
        ' calls in this method.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header height is fixed at ScrRate*400 and cannot be resized. This height counts
        ' against the grid height when the rows are sized at the end.
        DGd1.ColumnHeadersHeight = ScrRate * 400

        DGd1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGd1.Columns(0).Name = "序號"
        ' Column 0 shows the sequence number. It is not marked ReadOnly and has a yellow
        ' background, like the other columns the user fills in.
        DGd1.Columns(0).Width = ScrRate2 * Rs1ColmSize * 370
        DGd1.Columns(0).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(1).Name = "何單出貨"
        DGd1.Columns(1).Width = ScrRate2 * Rs1ColmSize * 1200
        ' Columns marked ReadOnly here (1, 2, 3, 5, 8, 9, 14 to 18) only display data. Columns 0,
        ' 4, 6, 7, 10 to 13, 19 and 20 carry no ReadOnly setting.
        DGd1.Columns(1).ReadOnly = True
        DGd1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGd1.Columns(2).Name = "第幾筆"
        DGd1.Columns(2).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(2).ReadOnly = True
        DGd1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(3).Name = "客序號"
        DGd1.Columns(3).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(3).ReadOnly = True
        DGd1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(4).Name = "箱"

        DGd1.Columns(4).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(4).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The narrow column 5, headed "-", sits between the two editable columns 4 and 6.
        DGd1.Columns(5).Name = "-"
        DGd1.Columns(5).Width = ScrRate2 * 160
        DGd1.Columns(5).ReadOnly = True

        DGd1.Columns(6).Name = "號"
        DGd1.Columns(6).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(6).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(7).Name = "附"
        DGd1.Columns(7).Width = ScrRate2 * 300

        DGd1.Columns(8).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(8).Name = "箱數"
        DGd1.Columns(8).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(8).ReadOnly = True
        DGd1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(9).Name = "@"
        DGd1.Columns(9).Width = ScrRate2 * 180
        DGd1.Columns(9).ReadOnly = True
        DGd1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Columns 10 to 13 are editable, right-aligned and yellow, and they sit next to each
        ' other.
        DGd1.Columns(10).Name = "數量"
        DGd1.Columns(10).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(10).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(11).Name = "淨重"
        DGd1.Columns(11).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(11).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(12).Name = "毛重"
        DGd1.Columns(12).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(12).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Column 13 is also one of the cells recoloured by the status code in column 17.
        DGd1.Columns(13).Name = "材積"
        DGd1.Columns(13).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(13).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(14).Name = "原廠編號"
        DGd1.Columns(14).ReadOnly = True
        DGd1.Columns(14).Width = ScrRate2 * Rs1ColmSize * 1400
        DGd1.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Column 15 has no width set, so it keeps the grid's default column width.
        DGd1.Columns(15).Name = "P/I品名"
        DGd1.Columns(15).ReadOnly = True

        DGd1.Columns(16).Name = "工廠"
        DGd1.Columns(16).ReadOnly = True
        DGd1.Columns(16).Width = ScrRate2 * 700
        ' The first character of column 17's value selects the row colour in the loop after the
        ' rows are added.
        DGd1.Columns(17).Name = "C"
        DGd1.Columns(17).Width = ScrRate2 * 180
        DGd1.Columns(17).ReadOnly = True

        DGd1.Columns(18).Name = "裝箱種類"
        DGd1.Columns(18).Width = ScrRate2 * 1000
        DGd1.Columns(18).ReadOnly = True


        ' Columns 19 and 20 have empty headers but still receive Txt19 and Txt20 in every row.
        DGd1.Columns(19).Name = ""
        DGd1.Columns(20).Name = ""

        TxtR1Show = "PKAM"
        ' The totals label sits directly under the grid and matches its width.
        LabelNwGw.Top = DGd1.Top + DGd1.Height
        LabelNwGw.Left = 0
        LabelNwGw.Width = DGd1.Width
        LabelNwGw.Height = ScrRate * 300
        LabelNwGw.AutoEllipsis = True
        LabelNwGw.TextAlign = ContentAlignment.MiddleLeft
        LabelNwGw.BorderStyle = BorderStyle.FixedSingle
        LabelNwGw.BackColor = Color.White
        LabelNwGw.ForeColor = Color.Blue
        ' FRTCAC = "2" selects CBM as the volume unit, and any other value selects CFT. For
        ' example, TTPKG = 12, TTMEA = 3.5 and TTGW = 240 give "…12箱, 總材積:3.5CBM, 總毛重:240KGS…",
        ' followed by LASTPKG.
        If ExpTableStru.FRTCAC = "2" Then
            LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        Else
            LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        End If


        ' BOF and EOF are both true only when Rs1 has no records. In that case the grid stays
        ' empty, because its rows were cleared above.
        If Rs1.BOF And Rs1.EOF Then
        Else

            ' Requery reloads the data, so the emptiness check is repeated. If the refreshed set
            ' is empty, the method exits with the grid still empty.
            Rs1.Requery()
            If Rs1.BOF And Rs1.EOF Then Exit Sub
            ' Seek needs the ITMREC index to be active. Every Seek below looks up BgnItemRs1 by
            ' that key.
            Rs1.Index = "ITMREC"
            ' BeginShowRs1 = "Y" means the first display, which starts at the first record. The
            ' flag then becomes "N", so later calls return to the saved start key.
            If BeginShowRs1 = "Y" Then
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                BeginShowRs1 = "N"
            Else
                ' Seek finds the saved start key. If that record no longer exists, Seek leaves Rs1
                ' at EOF, and the page falls back to the first record, whose key is saved.
                Rs1.Seek(BgnItemRs1)
                If Not Rs1.EOF Then
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                Else
                    Rs1.MoveFirst()
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                End If
            End If
            ' Only the record under the cursor is scrubbed. Each null field becomes "" when its
            ' type is adVarWChar and 0 for any other type, and Update writes every change at once.
            For j As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(j).Value) Then
                    If Rs1.Fields(j).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(j).Value = ""
                    Else
                        Rs1.Fields(j).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next j
            ' The Requery after the updates loses the cursor position. The index is set again and
            ' the start key is sought again before reading.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(BgnItemRs1)
            ' GG is "1" when the cursor is on a real record. It is "0" when the cursor overshot to
            ' EOF and was moved back, and it is set before each FieldValueAdd call. If this Seek
            ' misses, MovePrevious from EOF lands on the last record.
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            ' FieldValueAdd runs before each row array is built. Every row is a snapshot of Txt0
            ' to Txt20 taken at that moment.
            FieldValueAdd()
            Dim Row0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            ' Each of the following steps advances one record. Past the end, MovePrevious returns
            ' to the last record with GG = "0". For example, with three records from the start
            ' key, Row0 to Row2 are real and Row3 to Row19 each re-read the last record with GG =
            ' "0".
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
            Else
                Rs1.MovePrevious()
                GG = "0"
            End If
            FieldValueAdd()
            Dim Row18() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            ' The twentieth step also stores the key of the record it lands on in EndItemRs1. If
            ' the step hits EOF, that is the last record in the set.
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
                EndItemRs1 = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MovePrevious()
                EndItemRs1 = Rs1.Fields("ITMREC").Value
                GG = "0"
                FieldValueAdd()
            End If
            Dim Row19() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
            ' Exactly 20 row arrays are always built when Rs1 is not empty. The colouring and
            ' row-height steps rely on rows 0 to 19 existing.
            Dim rowarray() As Object = {Row0, Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9, Row10, Row11, Row12, Row13, Row14, Row15, Row16, Row17, Row18, Row19}
            For Each s() As String In rowarray
                DGd1.Rows.Add(s)
            Next

            ' Each of the 20 rows is coloured by the first character of column 17. Only cells 0,
            ' 1, 3, 7, 8 and 13 to 18 are recoloured, so the editable numeric cells keep their
            ' column colours.
            For i As Object = 0 To 19
                ' Mid on an empty string returns "", which matches none of the codes, so such a
                ' row keeps its default colours. The per-cell Style overrides the column's
                ' DefaultCellStyle.
                If Mid(DGd1.Rows(i).Cells(17).Value, 1, 1) = "1" Then
                    DGd1.Rows(i).Cells(0).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(1).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(3).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(7).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(8).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(13).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(14).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(15).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(16).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(17).Style.BackColor = Color.LightGreen
                    DGd1.Rows(i).Cells(18).Style.BackColor = Color.LightGreen
                End If

                ' "2" gives light pink, "4" light sea green and "5" aqua, on the same set of
                ' cells.
                If Mid(DGd1.Rows(i).Cells(17).Value, 1, 1) = "2" Then
                    DGd1.Rows(i).Cells(0).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(1).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(3).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(7).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(8).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(13).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(14).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(15).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(16).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(17).Style.BackColor = Color.LightPink
                    DGd1.Rows(i).Cells(18).Style.BackColor = Color.LightPink
                End If
                If Mid(DGd1.Rows(i).Cells(17).Value, 1, 1) = "4" Then
                    DGd1.Rows(i).Cells(0).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(1).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(3).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(7).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(8).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(13).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(14).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(15).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(16).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(17).Style.BackColor = Color.LightSeaGreen
                    DGd1.Rows(i).Cells(18).Style.BackColor = Color.LightSeaGreen
                End If

                If Mid(DGd1.Rows(i).Cells(17).Value, 1, 1) = "5" Then
                    DGd1.Rows(i).Cells(0).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(1).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(3).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(7).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(8).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(13).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(14).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(15).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(16).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(17).Style.BackColor = Color.Aqua
                    DGd1.Rows(i).Cells(18).Style.BackColor = Color.Aqua
                End If

                ' "3" paints the same cells white. Any code other than 1 to 5 leaves the row
                ' unchanged.
                If Mid(DGd1.Rows(i).Cells(17).Value, 1, 1) = "3" Then
                    DGd1.Rows(i).Cells(0).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(1).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(3).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(7).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(8).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(13).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(14).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(15).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(16).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(17).Style.BackColor = Color.White
                    DGd1.Rows(i).Cells(18).Style.BackColor = Color.White
                End If


            Next

            ' Each of the 20 rows gets one twenty-third of the grid height, which leaves room for
            ' the header. With ScrRate = 0.1, Height is 450, so each row is 450/23 ≈ 19.57,
            ' rounded to 20. That makes 400 for the rows plus a 40 header, which fits inside 450
            ' without a scroll bar.
            Dim VDGrow As DataGridViewRow
            VDGrow = DGd1.Rows(0)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(1)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(2)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(3)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(4)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(5)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(6)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(7)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(8)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(9)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(10)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(11)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(12)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(13)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(14)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(15)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(16)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(17)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(18)
            VDGrow.Height = DGd1.Height / 23
            VDGrow = DGd1.Rows(19)
            VDGrow.Height = DGd1.Height / 23


        End If


    End Sub

End Class
