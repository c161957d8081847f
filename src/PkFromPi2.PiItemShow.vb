' Lays out the form's P/I item screen and fills it with one page of records from the ADO recordset
' Rs5. The code sizes the form and panel, hides controls that this screen does not use, and chains
' the command buttons, paging buttons, search box, a 17-column grid and six legend labels from the
' top down. BeginEndMerge, NowRs5Size, ChAllRs5Size and CaseType decide which buttons appear, how
' wide things are and which grid columns can be edited. NowIndexRs5 picks the ITMREC index or the
' two-part FCTY index for positioning. BgnItemRs5/BgnRecNoRs5 and EndItemRs5/EndRecNoRs5 are
' form-level fields that carry the page position between calls. Each grid row is copied from the
' text boxes Txt0 to Txt16 right after a call to FieldValueAdd, so those boxes are the only path
' from a record to the grid.
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Sub PiItemShow()
        Me.Text = NowOPerType & MergeQty
        ' With an empty recordset only the message box appears and nothing else on the form is
        ' touched. Everything after this needs at least one record, because MoveFirst and the
        ' Fields reads below cannot work on an empty ADO recordset.
        If (Rs5.RecordCount = 0) Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
        Else
            ' Heights scale with ScrRate and widths with ScrRate2 throughout the method. For
            ' example, if both were 0.1, the form would be 1000 wide and 800 tall.
            Me.Visible = True
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 8000
            Me.Width = ScrRate2 * 10000
            ' These controls start hidden. BtnMerge, BtnToPkg and BtnDoToPk are shown again below
            ' depending on BeginEndMerge, while the rest stay hidden on this screen.
            PanelRs2Pirc.Visible = False
            Btn2to1.Visible = False
            Btnmtom.Visible = False
            Btnparts.Visible = False
            BtnChoOk.Visible = False
            BtnMerge.Visible = False
            BtnToPkg.Visible = False
            BtnDoToPk.Visible = False

            ' The names are built by suffix, so i = 3 gives "Rs5Label13" and "Rs5Text13". Each
            ' name from 10 to 16 must exist in PanelRs5Pi.Controls: the string indexer returns
            ' Nothing for a missing key, and setting Visible on it would then throw.
            For i As Int32 = 0 To 6 '應該是洗掉所有的短的欄位標題 LABEL1
                PanelRs5Pi.Controls("Rs5Label1" & i).Visible = False
                PanelRs5Pi.Controls("Rs5Text1" & i).Visible = False
            Next

            TxtR1Show = "ODAM"
            PanelRs5Pi.Visible = True
            PanelRs5Pi.BorderStyle = BorderStyle.FixedSingle
            PanelRs5Pi.AutoScroll = False
            PanelRs5Pi.AutoSize = False
            ' The panel sits ScrRate * 50 below BtnMainPi. NowRs5Size = "SMALL" gives a narrow
            ' panel (left 4800, width 4800); any other value gives a wide one (left 1000, width
            ' 8000). Rs5ColmSise stores the choice as a width factor, 1 or 1.15, which is applied
            ' later to grid columns 2 to 7 and 12.
            PanelRs5Pi.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
            If (NowRs5Size = "SMALL") Then
                PanelRs5Pi.Left = ScrRate2 * 4800
                PanelRs5Pi.Height = ScrRate * 8000
                PanelRs5Pi.Width = ScrRate2 * 4800
                Rs5ColmSise = 1
            Else
                PanelRs5Pi.Left = ScrRate2 * 1000
                PanelRs5Pi.Height = ScrRate * 8000
                PanelRs5Pi.Width = ScrRate2 * 8000
                Rs5ColmSise = 1.15
            End If
            ' The top row is chained left to right: each control's Left is the previous control's
            ' Left plus Width, with an extra ScrRate2 * 100 gap before BtnMerge and before
            ' BtnChRs5Size. With ScrRate2 = 1, BtnFcty spans 0–800, BtnItem 800–1600, BtnMerge
            ' 1700–2500, the packing button 2500–3450, and BtnChRs5Size starts at 3550.
            BtnFcty.Visible = True
            BtnFcty.Top = 0
            BtnFcty.Left = 0  '要在下一頁的上面
            BtnFcty.Height = ScrRate * 250
            BtnFcty.Width = ScrRate2 * 800
            BtnFcty.Text = "工廠順序"
            BtnItem.Visible = True
            BtnItem.Top = 0
            BtnItem.Left = BtnFcty.Left + BtnFcty.Width
            BtnItem.Height = ScrRate * 250
            BtnItem.Width = ScrRate2 * 800
            BtnItem.Text = "序號順序"
            ' Only the exact value "Y" takes the merge path, where BtnToPkg follows BtnMerge and
            ' BtnDoToPk stays hidden. Any other value, including an empty string, shows BtnDoToPk
            ' in the same slot instead. The same flag later decides which grid columns are
            ' editable and the colour of the legend text.
            If (BeginEndMerge = "Y") Then
                BtnDoToPk.Visible = False
                BtnMerge.Visible = True
                BtnMerge.Top = 0
                BtnMerge.Left = BtnItem.Left + BtnItem.Width + ScrRate2 * 100
                BtnMerge.Height = ScrRate * 250
                BtnMerge.Width = ScrRate2 * 800
                BtnMerge.Text = "併箱模式"

                BtnToPkg.Visible = True
                BtnToPkg.Top = 0
                BtnToPkg.Left = BtnMerge.Left + BtnMerge.Width '要在下一頁的上面
                BtnToPkg.Height = ScrRate * 250
                BtnToPkg.Width = ScrRate2 * 950
                BtnToPkg.Text = "輸入箱號.."

                BtnChRs5Size.Visible = True
                BtnChRs5Size.Top = 0
                BtnChRs5Size.Left = BtnToPkg.Left + BtnToPkg.Width + ScrRate2 * 100 '要在下一頁的上面
                BtnChRs5Size.Height = ScrRate * 250
                BtnChRs5Size.Width = ScrRate2 * 800
                ' The caption offers the opposite of the current size: "SMALL" shows 放大編輯 and
                ' anything else shows 縮小編輯, which matches the panel width chosen above.
                If (NowRs5Size = "SMALL") Then
                    BtnChRs5Size.Text = "放大編輯"
                Else
                    BtnChRs5Size.Text = "縮小編輯"
                End If
            Else '要單箱做出貨單
                BtnToPkg.Visible = False
                BtnMerge.Visible = True
                BtnMerge.Top = 0
                BtnMerge.Left = BtnItem.Left + BtnItem.Width + ScrRate2 * 100  '要在下一頁的上面
                BtnMerge.Height = ScrRate * 250
                BtnMerge.Width = ScrRate2 * 800
                BtnMerge.Text = "非併箱"

                BtnDoToPk.Visible = True
                BtnDoToPk.Top = 0
                BtnDoToPk.Left = BtnMerge.Left + BtnMerge.Width
                BtnDoToPk.Height = ScrRate * 250
                BtnDoToPk.Width = ScrRate2 * 950
                BtnDoToPk.Text = "轉入裝箱單"
                BtnChRs5Size.Visible = True
                BtnChRs5Size.Top = 0
                BtnChRs5Size.Left = BtnDoToPk.Left + BtnDoToPk.Width + ScrRate2 * 100 '要在下一頁的上面
                BtnChRs5Size.Height = ScrRate * 250
                BtnChRs5Size.Width = ScrRate2 * 800
                ' Same caption rule as in the merge branch, so the two branches differ only in
                ' which packing button precedes BtnChRs5Size.
                If (NowRs5Size = "SMALL") Then
                    BtnChRs5Size.Text = "放大編輯"
                Else
                    BtnChRs5Size.Text = "縮小編輯"
                End If
            End If
            ' The second row sits ScrRate * 20 below the top row. The search label and text box
            ' continue the same left-to-right chain after BtnRs5Down, and all four share
            ' BtnRs5Up.Top.
            BtnRs5Up.Visible = True
            BtnRs5Up.Top = BtnFcty.Top + BtnFcty.Height + (ScrRate * 20) '要在下一頁的上面
            BtnRs5Up.Left = BtnFcty.Left
            BtnRs5Up.Height = ScrRate * 250
            BtnRs5Up.Width = ScrRate2 * 800
            BtnRs5Up.Text = "上一頁"

            BtnRs5Down.Visible = True
            BtnRs5Down.Top = BtnFcty.Top + BtnFcty.Height + (ScrRate * 20) '要在下一頁的上面
            BtnRs5Down.Left = BtnRs5Up.Left + BtnRs5Up.Width
            BtnRs5Down.Height = ScrRate * 250
            BtnRs5Down.Width = ScrRate2 * 800
            BtnRs5Down.Text = "下一頁"

            LabelRs5Seek.Visible = True    '序號/工廠代碼搜尋時,拿來當標籤的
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
            ' The prompt follows NowIndexRs5: "ITMREC" asks for an item number, and any other
            ' value asks for a factory code. This matches the index used to position Rs5 further
            ' down.
            If (NowIndexRs5 = "ITMREC") Then
                LabelRs5Seek.Text = "輸某一PI序號搜尋->"
            Else
                LabelRs5Seek.Text = "輸某一工廠代碼搜尋->"
            End If

            TextRs5Seek.Visible = True     ' 貨號-序號
            TextRs5Seek.Top = BtnRs5Up.Top
            TextRs5Seek.Left = LabelRs5Seek.Left + LabelRs5Seek.Width
            TextRs5Seek.Width = ScrRate2 * 1500
            TextRs5Seek.Height = ScrRate * 250
            ' When the box still holds its own control name as text, it is cleared so the search
            ' field starts blank. Any other text already in it is kept from call to call.
            If (Trim(TextRs5Seek.Text) = "TextRs5Seek") Then TextRs5Seek.Text = ""
            If (NowIndexRs5 = "ITMREC") Then
                TextRs5Seek.MaxLength = 8  '意思是序號<= 8碼..
            Else
                TextRs5Seek.MaxLength = 5  ' 先給工廠代號5碼..'其實要不要給都是....
            End If
            ' Existing rows are cleared before the columns are rebuilt and 20 new rows are added,
            ' so each call replaces the whole page rather than appending to it.
            DGd5.Rows.Clear()
            DGd5.Visible = True
            ' The grid height chosen here feeds the row heights set at the end, so changing it
            ' also changes every row's height.
            If (ChAllRs5Size = "Y") Then
                DGd5.Height = ScrRate * 4000 '在第二種模式下..一樣大的工廠會是2個ITEM..也就是要呈現兩樣不同的東西..所以要變長
            Else
                DGd5.Height = ScrRate * 4800
            End If
            ' The grid is 20 pixels narrower than the panel. LabelProcessPi and the legend labels
            ' copy this width and Left, so changing the panel width resizes the whole stack of
            ' controls.
            DGd5.Width = PanelRs5Pi.Width - 20
            DGd5.Top = BtnRs5Up.Top + BtnRs5Up.Height   '接在上一頁/下一頁按鈕下面 ,上一頁/下一頁按鈕在搜尋標籤的左邊,所以搜尋標籤要比他們還高
            DGd5.Left = 0
            DGd5.ScrollBars = ScrollBars.Both
            ' LabelProcessPi sits directly under the grid. Its text appends ExpTableStru.PINO with
            ' +, which joins the two strings.
            LabelProcessPi.Visible = True
            LabelProcessPi.Top = DGd5.Top + DGd5.Height
            LabelProcessPi.Left = 0
            LabelProcessPi.Width = DGd5.Width '它會一直動
            LabelProcessPi.Height = ScrRate * 300
            LabelProcessPi.AutoEllipsis = True
            LabelProcessPi.TextAlign = ContentAlignment.MiddleLeft
            LabelProcessPi.BorderStyle = BorderStyle.FixedSingle
            LabelProcessPi.BackColor = Color.White
            LabelProcessPi.ForeColor = Color.Blue
            LabelProcessPi.Text = ">> 目前要加入這批裝箱單出貨的 P/I -->" + ExpTableStru.PINO
            If (Rs5NoStdPk = "Y") Then
            End If

            ' Label i starts ScrRate * (50 + 225 * i) below LabelProcessPi's bottom and is ScrRate
            ' * 225 tall, so the six labels touch without overlapping; for example, i = 2 starts
            ' ScrRate * 500 down. Purple text marks merge mode and blue marks the other mode.
            For i As Int32 = 0 To 5
                PanelRs5Pi.Controls("LblPiExp" & i).Visible = True
                If (BeginEndMerge = "Y") Then
                    PanelRs5Pi.Controls("LblPiExp" & i).ForeColor = Color.Purple
                Else
                    PanelRs5Pi.Controls("LblPiExp" & i).ForeColor = Color.Blue
                End If

                ' The font size is FontRate * 8 points, so FontRate = 1.25 gives 10-point bold. A
                ' new Font is created for each label on every call.
                PanelRs5Pi.Controls("LblPiExp" & i).Font = New Font("細明體", (CType(FontRate * 8, Single)), FontStyle.Bold)
                PanelRs5Pi.Controls("LblPiExp" & i).Top = LabelProcessPi.Top + LabelProcessPi.Height + ScrRate * 50 + ScrRate * i * 225
                PanelRs5Pi.Controls("LblPiExp" & i).Left = DGd5.Left
                PanelRs5Pi.Controls("LblPiExp" & i).Width = DGd5.Width
                PanelRs5Pi.Controls("LblPiExp" & i).Height = ScrRate * 225
            Next

            ' The two legend sets differ only in the first and fifth labels, which name the
            ' current mode and the button to press next: BtnToPkg's caption in merge mode,
            ' BtnDoToPk's caption otherwise.
            If (BeginEndMerge = "Y") Then
                LblPiExp0.AutoEllipsis = True
                LblPiExp0.Text = "1. [併箱模式]以[多樣1箱][1樣1箱]為主.."
                LblPiExp1.AutoEllipsis = True
                LblPiExp1.Text = "2. 那些有淺綠色的表示這些格子裏的數字是可以直接點選修改的."
                LblPiExp2.AutoEllipsis = True
                LblPiExp2.Text = "3. 有淺黃色的表示這些ITEM已經轉到裝箱單了, 要到裝箱單才能修改."
                LblPiExp3.AutoEllipsis = True
                LblPiExp3.Text = "4. 用滑鼠在[選]的欄位點某一項, 出現*號表示選了.*消失表示不選了"
                LblPiExp4.AutoEllipsis = True
                LblPiExp4.Text = "5. 都選好了就點[輸入箱號]按鈕. 準備輸入箱號重量材積. "
                LblPiExp5.AutoEllipsis = True
                LblPiExp5.Text = "6. [工廠順序][序號順序]表示編箱號時會依照你選擇的順序來排."
            Else
                LblPiExp0.AutoEllipsis = True
                LblPiExp0.Text = "1. [非併箱模式]以[1樣多箱][1樣1箱]為主.併箱請點 [非併箱]按鈕."
                LblPiExp1.AutoEllipsis = True
                LblPiExp1.Text = "2. 那些有淺綠色的表示這些格子裏的數字是可以直接點選修改的."
                LblPiExp2.AutoEllipsis = True
                LblPiExp2.Text = "3. 有淺黃色的表示這些ITEM已經轉到裝箱單了, 要到裝箱單才能修改."
                LblPiExp3.AutoEllipsis = True
                LblPiExp3.Text = "4. 用滑鼠在[選]的欄位點某一項, 出現*號表示選了.*消失表示不選了"
                LblPiExp4.AutoEllipsis = True
                LblPiExp4.Text = "5. 都選好了就點[轉入裝箱單]按鈕. 準備選擇如何填入裝箱單. "
                LblPiExp5.AutoEllipsis = True
                LblPiExp5.Text = "6. [工廠順序][序號順序]表示編箱號時會依照你選擇的順序來排."
            End If

            ''顯示 P/I 明細..
            DGd5.RowHeadersVisible = False
            DGd5.GridColor = Color.LightGreen
            ' ColumnCount must stay 17, because each row array built below has exactly 17 entries
            ' taken from Txt0 to Txt16 in order. Entry k lands in column k.
            DGd5.ColumnCount = 17          ' 建立表格欄數 IMP !
            DGd5.ColumnHeadersVisible = True
            DGd5.AllowUserToAddRows = False
            DGd5.AllowUserToDeleteRows = False
            ' The header height is fixed at ScrRate * 400, and users can neither add nor delete
            ' rows, so they cannot change the 20-row page set below.
            DGd5.ColumnHeadersHeight = ScrRate * 400
            DGd5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ' Column 0 keeps the grid's default editability here. It becomes read-only only on
            ' rows locked by the column 13 check further down.
            DGd5.Columns(0).Name = "選"
            DGd5.Columns(0).Width = ScrRate2 * 1 * 250
            DGd5.Columns(1).Name = "序號"
            DGd5.Columns(1).ReadOnly = True                      '鎖定
            DGd5.Columns(1).Width = ScrRate2 * 1 * 420
            DGd5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(2).Name = "箱號1"
            ' Columns 2 to 8 share one rule: in merge mode they are read-only and white; otherwise
            ' they are editable and Aquamarine, which is the editable shading the legend refers
            ' to. Columns 2 to 7 are ScrRate2 * Rs5ColmSise * 500 wide, so 500 or 575 when
            ' ScrRate2 is 1.
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(2).ReadOnly = True
                DGd5.Columns(2).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(2).ReadOnly = False
                DGd5.Columns(2).DefaultCellStyle.BackColor = Color.Aquamarine
            End If

            DGd5.Columns(2).Width = ScrRate2 * Rs5ColmSise * 500
            DGd5.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(3).Name = "箱號2"
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(3).ReadOnly = True
                DGd5.Columns(3).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(3).ReadOnly = False
                DGd5.Columns(3).DefaultCellStyle.BackColor = Color.Aquamarine
            End If

            DGd5.Columns(3).Width = ScrRate2 * Rs5ColmSise * 500
            DGd5.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGd5.Columns(4).Name = "1箱數量"
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(4).ReadOnly = True
                DGd5.Columns(4).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(4).ReadOnly = False
                DGd5.Columns(4).DefaultCellStyle.BackColor = Color.Aquamarine
            End If

            DGd5.Columns(4).Width = ScrRate2 * Rs5ColmSise * 500
            DGd5.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGd5.Columns(5).Name = "淨重"
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(5).ReadOnly = True
                DGd5.Columns(5).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(5).ReadOnly = False
                DGd5.Columns(5).DefaultCellStyle.BackColor = Color.Aquamarine
            End If

            DGd5.Columns(5).Width = ScrRate2 * Rs5ColmSise * 500
            DGd5.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGd5.Columns(6).Name = "毛重"
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(6).ReadOnly = True
                DGd5.Columns(6).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(6).ReadOnly = False
                DGd5.Columns(6).DefaultCellStyle.BackColor = Color.Aquamarine
            End If

            DGd5.Columns(6).Width = ScrRate2 * Rs5ColmSise * 500
            DGd5.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(7).Name = "材積"
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(7).ReadOnly = True
                DGd5.Columns(7).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(7).ReadOnly = False
                DGd5.Columns(7).DefaultCellStyle.BackColor = Color.Aquamarine
            End If

            DGd5.Columns(7).Width = ScrRate2 * Rs5ColmSise * 500
            DGd5.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(8).Name = "字母"
            ' Column 8 follows the same editable rule as columns 2 to 7, but its width of 300 is
            ' not scaled by Rs5ColmSise.
            DGd5.Columns(8).Width = ScrRate2 * 1 * 300
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(8).ReadOnly = True
                DGd5.Columns(8).DefaultCellStyle.BackColor = Color.White
            Else
                DGd5.Columns(8).ReadOnly = False
                DGd5.Columns(8).DefaultCellStyle.BackColor = Color.Aquamarine
            End If
            DGd5.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGd5.Columns(9).Name = "餘數"
            DGd5.Columns(9).ReadOnly = True  '要裝箱單才能改.
            ' Column 9 uses the opposite rule from columns 2 to 8: it is editable and Aquamarine
            ' only in merge mode, and read-only and white otherwise.
            If (BeginEndMerge = "Y") Then
                DGd5.Columns(9).ReadOnly = False
                DGd5.Columns(9).DefaultCellStyle.BackColor = Color.Aquamarine
            Else
                DGd5.Columns(9).ReadOnly = True
                DGd5.Columns(9).DefaultCellStyle.BackColor = Color.White
            End If
            DGd5.Columns(9).Width = ScrRate2 * 1 * 250
            DGd5.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Columns 10 to 16 are read-only, except that column 11 depends on CaseType. Column 10
            ' has a fixed width of 1.2 * 1000, and columns 15 and 16 keep the grid's default
            ' width. Column 13's text is compared with "0" later to lock whole rows.
            DGd5.Columns(10).Name = "原廠編號"
            DGd5.Columns(10).ReadOnly = True
            DGd5.Columns(10).Width = ScrRate2 * 1.2 * 1000
            DGd5.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGd5.Columns(11).Name = "訂購量"
            ' Ordered quantity is editable only when CaseType is "ELLEVAN".
            If (CaseType = "ELLEVAN") Then
                DGd5.Columns(11).ReadOnly = False
            Else
                DGd5.Columns(11).ReadOnly = True
            End If
            DGd5.Columns(11).Width = ScrRate2 * 1.2 * 400
            DGd5.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(12).Name = "工廠"
            DGd5.Columns(12).ReadOnly = True
            DGd5.Columns(12).Width = ScrRate2 * Rs5ColmSise * 400
            DGd5.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(13).Name = "未出貨"
            DGd5.Columns(13).ReadOnly = True
            DGd5.Columns(13).Width = ScrRate2 * 1 * 400
            DGd5.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(14).Name = "箱數"
            DGd5.Columns(14).ReadOnly = True
            DGd5.Columns(14).Width = ScrRate2 * 1 * 400
            DGd5.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(15).Name = "1次出/裝箱單"
            DGd5.Columns(15).ReadOnly = True
            DGd5.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGd5.Columns(16).Name = "2次出/裝箱單"
            DGd5.Columns(16).ReadOnly = True
            DGd5.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            '開始就取第一筆資料給它秀出來吧.
            '因為來這裡之前, 序號已經輸入好了進來搜尋 NowIndexRs5 就是"ITMREC", 如果是工廠代碼, 它會是"FCTY"
            If (NowIndexRs5 = "ITMREC") Then
                ' Seek searches through the recordset's current Index, so Index is set after each
                ' Requery and before any Seek. When BeginShowRs5 is "Y", the page starts at the
                ' first record and the flag is set to "N". Later calls then resume from the saved
                ' BgnItemRs5 instead.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                If (BeginShowRs5 = "Y") Then
                    Rs5.MoveFirst() 'BeginShowRs5初始化在Initialize
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                    BeginShowRs5 = "N"
                Else
                    ' If the saved key is no longer found, Seek leaves the cursor at EOF and the
                    ' page falls back to the first record. For example, if the record that started
                    ' the last page was removed, the next call starts over from the top.
                    Rs5.Seek(BgnItemRs5, SeekEnum.adSeekFirstEQ)
                    If (Not Rs5.EOF) Then
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value
                    Else
                        Rs5.MoveFirst()
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value
                    End If
                End If
            Else
                ' Under the FCTY index the page start is kept as a pair, BgnItemRs5 from FCTY and
                ' BgnRecNoRs5 from ITMREC. The pair is passed to Seek as an object array in that
                ' order, so both values must be saved together whenever the start changes.
                Rs5.Requery()
                Rs5.Index = "FCTY"
                If (BeginShowRs5 = "Y") Then
                    Rs5.MoveFirst() 'BeginShowRs5初始化在Initialize
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                    BeginShowRs5 = "N"
                Else
                    ' This is the same fallback as in the ITMREC branch: a pair that is no longer
                    ' found restarts at the first record, and both parts of the key are read again
                    ' from it.
                    Rs5.Seek((New Object() {BgnItemRs5, BgnRecNoRs5}), SeekEnum.adSeekFirstEQ)
                    If (Not Rs5.EOF) Then
                        BgnItemRs5 = Rs5.Fields("FCTY").Value
                        BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                    Else
                        Rs5.MoveFirst()
                        BgnItemRs5 = Rs5.Fields("FCTY").Value
                        BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                    End If
                End If
            End If
            '開始來秀資料吧
            If (NowIndexRs5 = "ITMREC") Then
                ' After another Requery the cursor goes to the page start chosen above. The key
                ' was just read from this recordset, but if the Seek still ends at EOF, the Else
                ' branch steps back onto the last record.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(BgnItemRs5, SeekEnum.adSeekFirstEQ)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek((New Object() {BgnItemRs5, BgnRecNoRs5}), SeekEnum.adSeekFirstEQ)
            End If
            ' GG is set to "1" when the cursor is on a record reached directly and to "0" when it
            ' had to step back from EOF. FieldValueAdd is then called, and the Txt0–Txt16 boxes
            ' read on the next line supply the row.
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                ' If the Seek missed, MovePrevious puts the cursor on the last record. Each later
                ' MoveNext then hits EOF again, so all 20 rows are built from that one record with
                ' GG = "0".
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            ' X0 copies the text boxes at this moment. It must be built before the next MoveNext
            ' and FieldValueAdd overwrite them; the same pattern repeats for X1 to X19.
            Dim X0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' Once MoveNext hits EOF, MovePrevious returns to the last record, and every later
            ' MoveNext hits EOF again. The remaining rows of a short page are therefore read from
            ' that same last record with GG = "0". For example, with 13 records from the page
            ' start, X13 to X19 all come from the 13th record.
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If


            Dim X10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X18() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs5.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If

            Dim X19() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' This step moves past the twentieth row, since X19 has already been taken, and the
            ' boxes filled here are not added to the grid. The key stored is that of the record
            ' after the page: with 25 records from the page start, EndItemRs5 gets the 21st
            ' record's key. If no such record exists, the cursor steps back and the last record's
            ' key is stored instead. Under FCTY, EndRecNoRs5 holds the matching ITMREC.
            Rs5.MoveNext()
            If (Not Rs5.EOF) Then
                GG = "1"
                FieldValueAdd()
                If (NowIndexRs5 = "ITMREC") Then
                    EndItemRs5 = Rs5.Fields("ITMREC").Value   '這裡一定是序號
                Else
                    EndItemRs5 = Rs5.Fields("FCTY").Value
                    EndRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
            Else
                Rs5.MovePrevious()
                If (NowIndexRs5 = "ITMREC") Then
                    EndItemRs5 = Rs5.Fields("ITMREC").Value   '這裡一定是序號
                Else
                    EndItemRs5 = Rs5.Fields("FCTY").Value
                    EndRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If

                GG = "0"
                FieldValueAdd()
            End If

            ' The 20 arrays are added in order from X0 to X19. For Each converts each Object
            ' element back to String(), and Rows.Add takes that array as the row's cell values.
            Dim aList() As Object = New Object() {X0, X1, X2, X3, X4, X5, X6, X7, X8, X9, X10, X11, X12, X13, X14, X15, X16, X17, X18, X19}
            For Each vehicle As String() In aList
                DGd5.Rows.Add(vehicle)
            Next vehicle
            ' Row i is locked when its column 13 cell equals the string "0". Columns 0 to 9 then
            ' become read-only and light yellow, the shading the legend describes, while columns
            ' 10 to 16 keep their column settings. The loop relies on the 20 rows just added, and
            ' GG1 is left holding row 19's value.
            For i As Object = 0 To 19
                GG1 = DGd5.Rows(i).Cells(13).Value
                If (DGd5.Rows(i).Cells(13).Value = "0") Then
                    DGd5.Rows(i).Cells(0).ReadOnly = True
                    DGd5.Rows(i).Cells(0).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(1).ReadOnly = True
                    DGd5.Rows(i).Cells(1).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(2).ReadOnly = True
                    DGd5.Rows(i).Cells(2).Style.BackColor = Color.LightYellow

                    DGd5.Rows(i).Cells(3).ReadOnly = True
                    DGd5.Rows(i).Cells(3).Style.BackColor = Color.LightYellow

                    DGd5.Rows(i).Cells(4).ReadOnly = True
                    DGd5.Rows(i).Cells(4).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(5).ReadOnly = True
                    DGd5.Rows(i).Cells(5).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(6).ReadOnly = True
                    DGd5.Rows(i).Cells(6).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(7).ReadOnly = True
                    DGd5.Rows(i).Cells(7).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(8).ReadOnly = True
                    DGd5.Rows(i).Cells(8).Style.BackColor = Color.LightYellow
                    DGd5.Rows(i).Cells(9).ReadOnly = True
                    DGd5.Rows(i).Cells(9).Style.BackColor = Color.LightYellow
                End If
            Next

            ' These references exist only to set each row's height in the block that follows.
            Dim Rows5 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(0)
            Dim Rows51 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(1)
            Dim Rows52 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(2)
            Dim Rows53 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(3)
            Dim Rows54 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(4)
            Dim Rows55 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(5)
            Dim Rows56 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(6)
            Dim Rows57 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(7)
            Dim Rows58 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(8)
            Dim Rows59 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(9)
            Dim Rows510 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(10)
            Dim Rows511 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(11)
            Dim Rows512 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(12)
            Dim Rows513 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(13)
            Dim Rows514 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(14)
            Dim Rows515 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(15)
            Dim Rows516 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(16)
            Dim Rows517 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(17)
            Dim Rows518 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(18)
            Dim Rows519 As System.Windows.Forms.DataGridViewRow = DGd5.Rows(19)

            ' Each row is DGd5.Height / 24 tall, rounded to the nearest integer by CType. For
            ' example, a grid 480 pixels tall gives rows of 20, or 400 for all 20 rows, which
            ' leaves room for a header of ScrRate * 400 (40 when ScrRate is 0.1). A 500-pixel grid
            ' gives 20.83, which rounds to 21.
            Rows5.Height = CType(DGd5.Height / 24, Integer)
            Rows51.Height = CType(DGd5.Height / 24, Integer)
            Rows52.Height = CType(DGd5.Height / 24, Integer)
            Rows53.Height = CType(DGd5.Height / 24, Integer)
            Rows54.Height = CType(DGd5.Height / 24, Integer)
            Rows55.Height = CType(DGd5.Height / 24, Integer)
            Rows56.Height = CType(DGd5.Height / 24, Integer)
            Rows57.Height = CType(DGd5.Height / 24, Integer)
            Rows58.Height = CType(DGd5.Height / 24, Integer)
            Rows59.Height = CType(DGd5.Height / 24, Integer)
            Rows510.Height = CType(DGd5.Height / 24, Integer)
            Rows511.Height = CType(DGd5.Height / 24, Integer)
            Rows512.Height = CType(DGd5.Height / 24, Integer)
            Rows513.Height = CType(DGd5.Height / 24, Integer)
            Rows514.Height = CType(DGd5.Height / 24, Integer)
            Rows515.Height = CType(DGd5.Height / 24, Integer)
            Rows516.Height = CType(DGd5.Height / 24, Integer)
            Rows517.Height = CType(DGd5.Height / 24, Integer)
            Rows518.Height = CType(DGd5.Height / 24, Integer)
            Rows519.Height = CType(DGd5.Height / 24, Integer)

        End If
    End Sub
End Class
