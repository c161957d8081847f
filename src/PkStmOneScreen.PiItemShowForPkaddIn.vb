' Lays out the P/I item picking screen on this form and fills grid DGd5 with one page of twenty
' records from the ADODB recordset Rs5. Positioning runs in two passes. First the recordset is
' requeried under the index named by NowIndexRs5 (ITMREC alone, or FCTY plus ITMREC), and the
' saved start key BgnItemRs5/BgnRecNoRs5 is either found or reset to the first record. Then the
' cursor is seeked to that key again and stepped forward one record at a time. Each step calls
' FieldValueAdd with GG set to "1" or "0" and copies the seventeen text boxes Txt0 to Txt16 into a
' string array, so those boxes carry each record from the recordset to the grid. Form-level fields
' such as BeginShowRs5, NowIndexRs5, ChAllRs5Size and the screen ratios ScrRate/ScrRate2 are read
' here and must hold the wanted values before the call.
Imports ADODB

Partial Public Class PkStmOneScreen


    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned. The result is the form's layout, a refilled DGd5, and updated paging
    ''' fields BgnItemRs5, BgnRecNoRs5, EndItemRs5, EndRecNoRs5 and BeginShowRs5.
    ''' </summary>
    Public Sub PiItemShowForPkaddIn()
        Text = NowOPerType
        ' Only a record count of exactly zero stops here with a message. In that case no control
        ' is moved or shown, and the grid keeps whatever rows it had before.
        If Rs5.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
        Else


            ' Sizes are design values scaled by ScrRate for vertical measures and ScrRate2 for
            ' horizontal ones. For example, with ScrRate2 = 0.1 the form width becomes 0.1 * 10000
            ' = 1000 pixels.
            Me.Visible = True
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 8000
            Me.Width = ScrRate2 * 10000
            ' PanelRs2Pirc and these five buttons are hidden on every run, so calling the method
            ' after another layout also takes them off the screen.
            PanelRs2Pirc.Visible = False


            BtnChAll.Visible = False
            BtnToPkg.Visible = False
            BtnDoToPk.Visible = False
            BtnChRs5Size.Visible = False
            BtnMerge.Visible = False

            TxtR1Show = "ODAM"


            PanelRs5Pi.Visible = True

            ' A fixed border, scrolling on and AutoSize off let the panel keep the size set below
            ' and scroll any content that does not fit.
            PanelRs5Pi.BorderStyle = BorderStyle.FixedSingle
            PanelRs5Pi.AutoScroll = True
            PanelRs5Pi.AutoSize = False

            ' The panel starts ScrRate * 50 below the bottom edge of BtnMainPi, so moving or
            ' resizing that button moves the panel with it.
            PanelRs5Pi.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50


            NowRs5Size = "SMALL"
            ' NowRs5Size is set to "SMALL" just above, so this first branch is the one taken on
            ' every call. Rs5ColmSise is the factor applied to most column widths further down. It
            ' is 1 here and 1.66 in the wide layout, where column 1 would be 1.66 * 400 = 664
            ' ScrRate2 units instead of 400.
            If NowRs5Size = "SMALL" Then
                PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width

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

            ' Six buttons form the top row. Each Left is the previous button's Left plus its
            ' Width, so at 750 units apiece BtnChoOk starts at 5 * 750 = 3750 ScrRate2 units, and
            ' changing one width shifts every button to its right.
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

            ' The three packing-mode buttons are tinted light yellow and BtnChoOk light green,
            ' while BtnFcty and BtnItem keep their current BackColor.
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

            ' The pager row sits ScrRate * 20 below the top row. Up, Down, the label and the text
            ' box are chained left to right, so the text box ends 800 + 800 + 1500 + 1500 = 4600
            ' ScrRate2 units from BtnFcty's Left.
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


            ' The prompt follows the active index: with ITMREC the user searches by P/I serial,
            ' otherwise by factory code.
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
            ' Only text equal to the control's own name is cleared, so a search value typed
            ' earlier survives repeated calls.
            If Trim(TextRs5Seek.Text) = "TextRs5Seek" Then
                TextRs5Seek.Text = ""
            End If
            ' MaxLength matches the key being searched: up to 8 characters for ITMREC and 5 for a
            ' factory code. Keep it in step with the index chosen at the seek below.
            If NowIndexRs5 = "ITMREC" Then
                TextRs5Seek.MaxLength = 8
            Else
                TextRs5Seek.MaxLength = 5
            End If

            ' Rows are cleared before the twenty new rows are added, so the row indexes 0 to 19
            ' used at the end always refer to this page.
            DGd5.Rows.Clear()

            DGd5.Visible = True

            ' ChAllRs5Size = "Y" gives a shorter grid, 4000 instead of 4800 ScrRate units. The row
            ' heights at the end are derived from this height, so this setting also changes every
            ' row.
            If ChAllRs5Size = "Y" Then
                DGd5.Height = ScrRate * 4000
            Else
                DGd5.Height = ScrRate * 4800
            End If


            ' The grid is 20 pixels narrower than the panel and starts directly under the pager
            ' buttons at Left 0.
            DGd5.Width = PanelRs5Pi.Width - 20
            DGd5.Top = BtnRs5Up.Top + BtnRs5Up.Height
            DGd5.Left = 0
            DGd5.ScrollBars = ScrollBars.Both


            LabelProcessPi.Visible = True
            ' LabelProcessPi is tied to the grid's bottom edge, so it follows any change in grid
            ' height. Its text appends ExpTableStru.PINO to the fixed prompt.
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

            DGd5.RowHeadersVisible = False

            DGd5.GridColor = Color.LightGreen
            ' ColumnCount must stay at 17, because each row added later is a 17-element array
            ' built from Txt0 to Txt16, one text box per column.
            DGd5.ColumnCount = 17
            DGd5.ColumnHeadersVisible = True
            DGd5.AllowUserToAddRows = False
            DGd5.AllowUserToDeleteRows = False
            ' Header height is fixed at ScrRate * 400, and the user cannot resize it.
            DGd5.ColumnHeadersHeight = ScrRate * 400
            DGd5.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ' The editable columns are 0, 5, 8, 9, 10 and 11; all others are ReadOnly. Columns 5
            ' and 8 to 11 also get an aquamarine background, which sets the typed-in columns apart
            ' visually.
            DGd5.Columns(0).Name = "選"
            ' Most widths are ScrRate2 * Rs5ColmSise * the design width. Columns 4, 5 and 7 use
            ' ScrRate2 alone, and columns 3, 14, 15 and 16 get no width here, so they keep the
            ' width they already had.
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

            ' This is the first pass, which fixes the start key of the page. Requery reloads Rs5
            ' before the index is chosen, and Seek can only search once Index names the index to
            ' use.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                ' BeginShowRs5 = "Y" means start from the first record. It is reset to "N" so that
                ' later calls resume from the saved BgnItemRs5 instead.
                If BeginShowRs5 = "Y" Then
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value

                    BeginShowRs5 = "N"
                Else
                    ' This looks up the saved start serial. If no record matches, EOF is set and
                    ' the page falls back to the first record, so an unmatched start key restarts
                    ' the list from the top instead of showing nothing.
                    Rs5.Seek(BgnItemRs5, SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = False Then
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value

                    Else
                        Rs5.MoveFirst()
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value

                    End If
                End If

            Else
                Rs5.Requery()
                ' The FCTY index is searched with two values, factory then ITMREC, so the start
                ' position is exact even when many records share one factory code. Both parts of
                ' the key are saved for the next call.
                Rs5.Index = "FCTY"
                If BeginShowRs5 = "Y" Then
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                    BeginShowRs5 = "N"
                Else
                    ' Seek takes the composite key as an object array in index column order. A
                    ' miss gives EOF and the same fallback to the first record.
                    Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5}, SeekEnum.adSeekFirstEQ)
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

            ' This is the second pass. It requeries again and seeks the start key settled above,
            ' so the cursor sits on the first record of the page before reading begins. In the
            ' ITMREC case, Seek is called with the default seek option.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(BgnItemRs5)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5}, SeekEnum.adSeekFirstEQ)
            End If
            ' Each of the twenty slots follows the same pattern. If a record is current,
            ' FieldValueAdd is called with GG = "1". Once EOF is reached, the cursor steps back
            ' with MovePrevious and FieldValueAdd is called with GG = "0". Past the end, every
            ' further slot therefore lands on the last record again.
            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            ' The row is copied from the text boxes after FieldValueAdd returns and before
            ' MoveNext. The order call, copy, move has to be kept, because copying after the next
            ' FieldValueAdd would capture the following record instead.
            Dim rr0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' Advancing here feeds the next slot. The twenty arrays rr0, rr00 and rr01 to rr18 are
            ' all filled in this same way.
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr00() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()

            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr01() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()

            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr02() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()

            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr03() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()

            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr04() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()

            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr05() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()

            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr06() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr07() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr08() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            ' rr09 is the eleventh row: rr0 and rr00 come first, then rr01 onward in numeric
            ' order, which is also their order in rr1.
            Dim rr09() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim rr13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            ' rr17 and rr18 are the last two rows of the page. The read that follows rr18 is not
            ' stored in any array.
            Dim rr17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim rr18() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                   Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
                                   Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()


            ' This twenty-first read is not added to the grid. It records the key of the record
            ' after the page in EndItemRs5, plus EndRecNoRs5 under the FCTY index; when the data
            ' has run out, it records the last record's key instead.
            If Rs5.EOF = False Then
                GG = "1"
                FieldValueAdd()
                If NowIndexRs5 = "ITMREC" Then
                    EndItemRs5 = Rs5.Fields("ITMREC").Value

                Else

                    EndItemRs5 = Rs5.Fields("FCTY").Value
                    EndRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
            Else
                ' In this branch the cursor first steps back, so the end key is taken from the
                ' last record of the recordset.
                Rs5.MovePrevious()

                If NowIndexRs5 = "ITMREC" Then
                    EndItemRs5 = Rs5.Fields("ITMREC").Value

                Else

                    EndItemRs5 = Rs5.Fields("FCTY").Value
                    EndRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
                GG = "0"
                FieldValueAdd()
            End If


            ' rr1 lists the arrays in reading order, so grid row 0 holds the start record and row
            ' 19 holds the twentieth read.
            Dim rr1() As Object = {rr0, rr00, rr01, rr02, rr03, rr04, rr05, rr06, rr07, rr08, rr09, rr10, rr11, rr12, rr13, rr14, rr15, rr16, rr17, rr18}


            ' Each element is a String() passed to Rows.Add as the cell values, one string per
            ' column.
            For Each r As String() In (rr1)
                DGd5.Rows.Add(r)

            Next

            ' Column 5 becomes read-only on rows whose value there is the string "0", so nothing
            ' can be typed in that cell; other rows stay editable. After the loop, GG1 holds the
            ' value from row 19.
            For I As Object = 0 To 19

                GG1 = DGd5.Rows(I).Cells(5).Value
                If DGd5.Rows(I).Cells(5).Value = "0" Then
                    DGd5.Rows(I).Cells(5).ReadOnly = True
                End If

            Next

            ' All twenty rows get the same height, the grid height divided by 24. With DGd5.Height
            ' = 480, each row is 20 pixels, so twenty rows take 400 and leave 80 pixels of the
            ' grid for the header. A non-whole result is rounded when stored: 500 / 24 = 20.83
            ' gives 21.
            Dim r0 As DataGridViewRow = DGd5.Rows(0)
            r0.Height = DGd5.Height / 24


            Dim r1 As DataGridViewRow = DGd5.Rows(1)
            r1.Height = DGd5.Height / 24

            Dim r2 As DataGridViewRow = DGd5.Rows(2)
            r2.Height = DGd5.Height / 24


            Dim r3 As DataGridViewRow = DGd5.Rows(3)
            r3.Height = DGd5.Height / 24

            Dim r4 As DataGridViewRow = DGd5.Rows(4)
            r4.Height = DGd5.Height / 24

            Dim r5 As DataGridViewRow = DGd5.Rows(5)
            r5.Height = DGd5.Height / 24

            Dim r6 As DataGridViewRow = DGd5.Rows(6)
            r6.Height = DGd5.Height / 24


            Dim r7 As DataGridViewRow = DGd5.Rows(7)
            r7.Height = DGd5.Height / 24

            Dim r8 As DataGridViewRow = DGd5.Rows(8)
            r8.Height = DGd5.Height / 24


            Dim r9 As DataGridViewRow = DGd5.Rows(9)
            r9.Height = DGd5.Height / 24

            Dim r10 As DataGridViewRow = DGd5.Rows(10)
            r10.Height = DGd5.Height / 24


            Dim r11 As DataGridViewRow = DGd5.Rows(11)
            r11.Height = DGd5.Height / 24


            Dim r12 As DataGridViewRow = DGd5.Rows(12)
            r12.Height = DGd5.Height / 24


            Dim r13 As DataGridViewRow = DGd5.Rows(13)
            r13.Height = DGd5.Height / 24


            Dim r14 As DataGridViewRow = DGd5.Rows(14)
            r14.Height = DGd5.Height / 24


            Dim r15 As DataGridViewRow = DGd5.Rows(15)
            r15.Height = DGd5.Height / 24


            Dim r16 As DataGridViewRow = DGd5.Rows(16)
            r16.Height = DGd5.Height / 24

            Dim r17 As DataGridViewRow = DGd5.Rows(17)
            r17.Height = DGd5.Height / 24
            Dim r18 As DataGridViewRow = DGd5.Rows(18)
            r18.Height = DGd5.Height / 24

            ' Indexes 0 to 19 always exist here, because exactly twenty arrays were added after
            ' Rows.Clear.
            Dim r19 As DataGridViewRow = DGd5.Rows(19)
            r19.Height = DGd5.Height / 24

        End If

    End Sub
End Class
