' Lays out this form's PK view and fills DGd1 with one page of Rs1 records. PkItemChoose first
' places the form, the two rows of buttons and the search box, then picks panel and grid widths
' from NowOPerType, Para2 and NowRs1Size, and names and sizes the 21 grid columns. It then
' positions Rs1 at the page's start record BgnItemRs1 and, for each of 20 rows, calls
' FieldValueAdd and copies Txt0 to Txt20 into a row array. The rows are added to DGd1, tinted by
' the first character of column 16 and given equal heights. BgnItemRs1, EndItemRs1, BeginShowRs1
' and GG are not local, so their values carry over between calls.
Partial Public Class PkFromPi
    Inherits Form

    ''' <summary>
    ''' Each call rebuilds the whole view. It resets control geometry, clears DGd1 and, unless Rs1
    ''' is empty, adds exactly 20 rows, so a second call replaces what is shown instead of adding to
    ''' it. It moves Rs1's cursor and leaves it on the record behind the last row read.
    ''' </summary>
    Sub PkItemChoose()

        ' Disabled on every call, and nothing in this method turns it back on.
        BtnMainPi.Enabled = False '2013/05/17
        Me.Visible = True
        ' The form is placed at 0,0 before it is resized.
        Me.Top = 0
        Me.Left = 0
        ' All sizes are base units scaled by ScrRate for heights and tops and by ScrRate2 for
        ' widths and lefts. The form is 9600 × 8000 base units.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600
        ' PanelRs2Pirc is hidden on every path. Only PanelRs1Pk, and PanelRs5Pi depending on the
        ' mode, stay visible.
        PanelRs2Pirc.Visible = False
        ' The same value is assigned again after the columns are named, and nothing in between
        ' reads it here.
        TxtR1Show = "PKAM"
        '=========for 資料加入一欄==================================
        BtnPkAdd.Visible = True
        ' The button for the current mode is highlighted only in PK mode. The PK branch below sets
        ' the same colours again.
        If Para2 = "AD" And NowOPerType = "PK" Then
            BtnPkAdd.BackColor = Color.Yellow
        Else
            BtnPkAdd.BackColor = Color.LightYellow
        End If

        ' AutoEllipsis makes this button's longer caption end in an ellipsis when it doesn't fit
        ' the 800-unit width, instead of cutting it off.
        BtnPkAdd.AutoEllipsis = True
        BtnPkAdd.Top = 0
        BtnPkAdd.Left = 0
        ' In base units the first row runs Add 0–800, Amd 800–1450, Del 1450–2100, Insert
        ' 2100–2750, Prt 2750–3400, Excel 3400–4100 and ChRs1Size 4100–4900. All are 250 high at
        ' top 0.
        BtnPkAdd.Height = ScrRate * 250
        BtnPkAdd.Width = ScrRate2 * 800
        BtnPkAdd.Text = "加項[直接由裝箱單做]"
        '=========for 資料修改一欄==================================
        BtnPkAmd.Visible = True
        ' Amd and Del follow the same rule as Add: Yellow only when Para2 names their mode and
        ' NowOPerType is PK.
        If Para2 = "AM" And NowOPerType = "PK" Then
            BtnPkAmd.BackColor = Color.Yellow
        Else
            BtnPkAmd.BackColor = Color.LightYellow
        End If
        BtnPkAmd.Top = 0
        ' Buttons are chained left to right, each starting where the previous one ends, so
        ' changing one width shifts every button after it.
        BtnPkAmd.Left = BtnPkAdd.Left + BtnPkAdd.Width
        BtnPkAmd.Height = ScrRate * 250
        BtnPkAmd.Width = ScrRate2 * 650
        BtnPkAmd.Text = "修 改"
        '=========for 資料刪除一欄==================================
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
        '=========for 資料插入一欄==================================
        BtnInsert.Visible = True
        ' Insert has no mode of its own. It is LightYellow here, and each of the AD, AM and DL
        ' branches below sets LightYellow again.
        BtnInsert.BackColor = Color.LightYellow
        BtnInsert.Top = 0
        BtnInsert.Left = BtnPkDel.Left + BtnPkDel.Width
        BtnInsert.Height = ScrRate * 250
        BtnInsert.Width = ScrRate2 * 650
        BtnInsert.Text = "插 項"

        'if 欄插入，原有的 line 會跑到下一行 
        '=========for 印表按鈕一欄================================
        BtnPrt.Visible = True
        BtnPrt.BackColor = Color.LightYellow
        BtnPrt.Top = 0
        BtnPrt.Left = BtnInsert.Left + BtnInsert.Width
        BtnPrt.Height = ScrRate * 250
        BtnPrt.Width = ScrRate2 * 650
        BtnPrt.Text = "印 表"
        '=========for EXCEL按鈕一欄================================
        BtnExcel.Visible = True
        BtnExcel.BackColor = Color.LightYellow
        BtnExcel.Top = 0
        BtnExcel.Left = BtnPrt.Left + BtnPrt.Width
        BtnExcel.Height = ScrRate * 250
        BtnExcel.Width = ScrRate2 * 700
        BtnExcel.Text = "轉EXCEL"
        '=========for 欄位放大按鈕一欄||||
        BtnChRs1Size.Visible = True
        BtnChRs1Size.BackColor = Color.LightYellow
        BtnChRs1Size.Top = 0
        ' The size button ends at 4100 + 800 = 4900 units, about half of the 9600-wide form.
        BtnChRs1Size.Left = BtnExcel.Left + BtnExcel.Width
        BtnChRs1Size.Height = ScrRate * 250
        BtnChRs1Size.Width = ScrRate2 * 800
        ' The caption follows NowRs1Size, the same flag that picks the 4800 or 8500 panel width
        ' outside PK mode further down.
        If NowRs1Size = "SMALL" Then
            BtnChRs1Size.Text = "放大編輯"
        Else
            BtnChRs1Size.Text = "縮小編輯"
        End If
        '=========for 上一頁按鈕一欄================================
        BtnRs1Up.Visible = True
        ' The paging row sits below the first row of buttons with a 20-unit gap, and the search
        ' label and box line up with it.
        BtnRs1Up.Top = BtnPkAdd.Top + BtnPkAdd.Height + ScrRate * 20
        ' The second row in base units: Up 0–800, Down 800–1600, search label 1600–3100 and search
        ' box 3100–4600, all at top 250 + 20 = 270.
        BtnRs1Up.Left = BtnPkAdd.Left
        BtnRs1Up.Height = ScrRate * 250
        BtnRs1Up.Width = ScrRate2 * 800
        BtnRs1Up.Text = "上一頁"
        '=========for 下一頁按鈕一欄================================
        BtnRs1Down.Visible = True
        ' Down shares Up's top of 270 and starts at 800, where Up ends.
        BtnRs1Down.Top = BtnPkAdd.Top + BtnPkAdd.Height + ScrRate * 20
        BtnRs1Down.Left = BtnRs1Up.Left + BtnRs1Up.Width
        BtnRs1Down.Height = ScrRate * 250
        BtnRs1Down.Width = ScrRate2 * 800
        BtnRs1Down.Text = "下一頁"
        '=========for 搜尋欄位一欄================================
        LabelRs1Seek.Visible = True
        LabelRs1Seek.AutoEllipsis = True
        ' With AutoSize off, the label keeps its fixed 1500 width, and its text is right-aligned
        ' against the search box that follows.
        LabelRs1Seek.AutoSize = False
        LabelRs1Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs1Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs1Seek.BackColor = Color.White
        LabelRs1Seek.ForeColor = Color.Blue
        LabelRs1Seek.Top = BtnRs1Up.Top
        LabelRs1Seek.Left = BtnRs1Down.Left + BtnRs1Down.Width
        LabelRs1Seek.Height = ScrRate * 250
        LabelRs1Seek.Width = ScrRate2 * 1500
        LabelRs1Seek.Text = "輸PK序號搜尋->"
        TextRs1Seek.Visible = True
        ' The box takes the paging row's top but has its own 1500 width, so it ends at 3100 + 1500
        ' = 4600.
        TextRs1Seek.Top = BtnRs1Up.Top
        TextRs1Seek.Left = LabelRs1Seek.Left + LabelRs1Seek.Width
        TextRs1Seek.Width = ScrRate2 * 1500
        TextRs1Seek.Height = ScrRate * 250
        ' Clears the designer's default text, which is the control's own name.
        If Trim(TextRs1Seek.Text) = "TextRs1Seek" Then
            TextRs1Seek.Text = ""
        End If
        ' Keeps the search input to five characters.
        TextRs1Seek.MaxLength = 5
        ' Rows are cleared before the 20 new rows are added. Without this, each call would append
        ' another 20.
        DGd1.Rows.Clear()
        ' With AutoScroll and AutoSize off, the panel keeps the size set below, and anything
        ' placed outside it is clipped instead of reachable by scrolling.
        PanelRs1Pk.Visible = True
        PanelRs1Pk.BorderStyle = BorderStyle.FixedSingle
        PanelRs1Pk.AutoScroll = False
        PanelRs1Pk.AutoSize = False

        '-------控制 [編輯PK][裝箱單] 及 [P/I]的欄位寬度 ---------
        PanelRs1Pk.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        ' In PK mode the layout follows Para2. AD keeps PanelRs5Pi beside a 4800-wide panel, while
        ' AM and DL hide PanelRs5Pi and widen the panel to 9000 with a 6400-wide grid.
        If NowOPerType = "PK" Then
            DGd1.Visible = True
            ' The grid top is 270 + 250 = 520 base units, directly under the paging row, so its
            ' 4800 height ends at 5320.
            DGd1.Height = ScrRate * 4800
            ' The grid takes the panel's width as it stands now. AD sets it again after narrowing
            ' the panel.
            DGd1.Width = PanelRs1Pk.Width
            DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
            DGd1.Left = 0

            ' The three Para2 checks are separate Ifs on one value, so at most one of them runs.
            ' With any other Para2, PK mode keeps the panel's current width and PanelRs5Pi's
            ' current place.
            If Para2 = "AD" Then

                ' ChosePkBth is disabled in all three modes, and this method never enables it
                ' again.
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.Yellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.LightYellow
                BtnInsert.BackColor = Color.LightYellow
                '-------控制 [編輯PK][裝箱單] 及 [P/I]的欄位寬度 ---------
                PanelRs1Pk.Width = ScrRate2 * 4800
                DGd1.Visible = True
                DGd1.Height = ScrRate * 4800
                DGd1.Width = PanelRs1Pk.Width
                DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
                DGd1.Left = 0
                ' In AD mode PanelRs5Pi is moved to start where the 4800-wide panel ends.
                PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width
                '-------關閉影響 [裝箱單整頁] 的按鈕 ----------
                BtnChRs1Size.Enabled = False
                ' Hides LblPkExp0 to LblPkExp5, Label10 to Label16 and Text10 to Text16. LblPkExp
                ' stops at 5, hence the guard. Every name looked up must be a direct child of
                ' PanelRs1Pk, or the indexer returns Nothing and the property set fails.
                For LblNo As Integer = 0 To 6
                    If LblNo <= 5 Then
                        PanelRs1Pk.Controls("LblPkExp" & CStr(LblNo)).Visible = False
                    End If
                    PanelRs1Pk.Controls("Label1" & CStr(LblNo)).Visible = False
                    PanelRs1Pk.Controls("Text1" & CStr(LblNo)).Visible = False
                Next
                ' LblPkStatu copies LabelNwGw's position and size as they are on entry to this
                ' method. LabelNwGw itself is moved only later, after the column setup.
                LblPkStatu.Visible = True
                ' The font size is 9 times FontRate, and the same expression is used in all three
                ' branches.
                LblPkStatu.Font = New Font("細明體", FontRate * 9)
                LblPkStatu.ForeColor = Color.SeaGreen
                ' In AD and AM the status label sits 300 units under LabelNwGw. DL uses 100.
                LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 300
                LblPkStatu.Left = LabelNwGw.Left
                LblPkStatu.Height = LabelNwGw.Height
                LblPkStatu.Width = LabelNwGw.Width
                LblPkStatu.Text = "由裝箱單添加只限於[多樣一箱][多樣多箱][零件分裝]"
                BtnRtnToChoPi.Visible = True
                ' The return button sits 100 units under the status label and 1500 to the right of
                ' its left edge. The AM and DL branches repeat the same geometry and caption.
                BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
                BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
                BtnRtnToChoPi.Height = ScrRate * 400
                BtnRtnToChoPi.Width = ScrRate2 * 2500
                BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
            End If
            If Para2 = "AM" Then
                ChosePkBth.Enabled = False
                BtnPkAmd.BackColor = Color.Yellow
                BtnPkAdd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.LightYellow
                BtnInsert.BackColor = Color.LightYellow
                '-------控制 [編輯PK][裝箱單] 及 [P/I]的欄位寬度 ---------
                PanelRs5Pi.Visible = False
                PanelRs1Pk.Width = ScrRate2 * 9000
                DGd1.Width = ScrRate2 * 6400
                '-------關閉影響 [裝箱單整頁] 的按鈕 ----------
                BtnShowPi.Enabled = False
                BtnChRs1Size.Enabled = False
                For LblNo As Integer = 0 To 6
                    If LblNo <= 5 Then
                        PanelRs1Pk.Controls("LblPkExp" & CStr(LblNo)).Visible = False
                    End If
                    PanelRs1Pk.Controls("Label1" & CStr(LblNo)).Visible = False
                    PanelRs1Pk.Controls("Text1" & CStr(LblNo)).Visible = False
                Next
                LblPkStatu.Visible = True
                LblPkStatu.Font = New Font("細明體", FontRate * 9)
                LblPkStatu.ForeColor = Color.SeaGreen
                LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 300
                LblPkStatu.Left = LabelNwGw.Left
                LblPkStatu.Height = LabelNwGw.Height
                LblPkStatu.Width = LabelNwGw.Width
                LblPkStatu.Text = "進入由裝箱單直接修改模式, 請在裝箱單點選你要修改的那筆資料 !"
                BtnRtnToChoPi.Visible = True
                BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
                BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
                BtnRtnToChoPi.Height = ScrRate * 400
                BtnRtnToChoPi.Width = ScrRate2 * 2500
                BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
            End If
            If Para2 = "DL" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.LightYellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.Yellow
                BtnInsert.BackColor = Color.LightYellow
                '-------控制 [編輯PK][裝箱單] 及 [P/I]的欄位寬度 ---------
                PanelRs5Pi.Visible = False
                PanelRs1Pk.Width = ScrRate2 * 9000
                DGd1.Width = ScrRate2 * 6400
                '-------關閉影響 [裝箱單整頁] 的按鈕 ----------
                BtnChRs1Size.Enabled = False
                For LblNo As Integer = 0 To 6
                    If LblNo <= 5 Then
                        PanelRs1Pk.Controls("LblPkExp" & CStr(LblNo)).Visible = False
                    End If
                    PanelRs1Pk.Controls("Label1" & CStr(LblNo)).Visible = False
                    PanelRs1Pk.Controls("Text1" & CStr(LblNo)).Visible = False
                Next
                LblPkStatu.Visible = True
                LblPkStatu.Font = New Font("細明體", FontRate * 9)
                ' DL differs from AM in the red status colour, the 100-unit gap under LabelNwGw
                ' and leaving BtnShowPi untouched.
                LblPkStatu.ForeColor = Color.Red
                LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 100
                LblPkStatu.Left = LabelNwGw.Left
                LblPkStatu.Height = LabelNwGw.Height
                LblPkStatu.Width = LabelNwGw.Width
                LblPkStatu.Text = "進入由裝箱單[刪項] 模式, 請在裝箱單點選你要刪除的那筆資料 !"
                BtnRtnToChoPi.Visible = True
                BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
                BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
                BtnRtnToChoPi.Height = ScrRate * 400
                BtnRtnToChoPi.Width = ScrRate2 * 2500
                BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
            End If
        Else
            ' Outside PK mode the two panels share the 9600-wide form: SMALL gives 4800 + 4800,
            ' otherwise 8500 + 1100. Rs1ColmSize widens the scalable columns to match.
            If NowRs1Size = "SMALL" Then
                PanelRs1Pk.Left = 0
                PanelRs1Pk.Height = ScrRate * 8000
                PanelRs1Pk.Width = ScrRate2 * 4800
                ' PanelRs5Pi's left is fixed at 4800, the same as the panel width set just above,
                ' so the two panels meet edge to edge.
                PanelRs5Pi.Left = ScrRate2 * 4800
                PanelRs5Pi.Height = ScrRate * 8000
                PanelRs5Pi.Width = ScrRate2 * 4800
                ' A Rs1ColmSize of 1 keeps the base column widths, so column 0 stays at 370 and
                ' column 1 at 900.
                Rs1ColmSize = 1
                DGd1.Visible = True
                DGd1.Height = ScrRate * 4800
                ' The grid is as wide as the panel, so the totals label below spans 4800 here and
                ' 8500 in the other branch.
                DGd1.Width = PanelRs1Pk.Width
                DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
                DGd1.Left = 0
            Else
                PanelRs1Pk.Left = 0
                PanelRs1Pk.Height = ScrRate * 8000
                PanelRs1Pk.Width = ScrRate2 * 8500
                ' PanelRs5Pi starts where the 8500-wide panel ends, so it runs from 8500 to 9600.
                PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width
                PanelRs5Pi.Height = ScrRate * 8000
                PanelRs5Pi.Width = ScrRate2 * 1100
                ' Scales every column width multiplied by it. For example, column 1 becomes 900 ×
                ' 1.66 = 1494 times ScrRate2 instead of 900.
                Rs1ColmSize = 1.66
                DGd1.Visible = True
                DGd1.Height = ScrRate * 4800
                DGd1.Width = PanelRs1Pk.Width
                DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
                DGd1.Left = 0
            End If
        End If
        ' The grid and column setup from here on runs on every path, PK or not.
        DGd1.GridColor = Color.LightBlue
        DGd1.RowHeadersVisible = False
        ' Twenty-one columns match the 21 strings in each row array built later, one string per
        ' column.
        DGd1.ColumnCount = 21
        ' With AllowUserToAddRows off, the grid has no blank new-row at the end. After the 20
        ' adds, Rows.Count is 20, and rows 0 to 19 are all data rows.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(0).Name = "序號"
        ' Widths are base units times ScrRate2, and for most columns also times Rs1ColmSize.
        ' Columns 4, 6, 8, 16 and 17 use a fixed width. In PK mode Rs1ColmSize is not set in this
        ' method, so it keeps its last value.
        DGd1.Columns.Item(0).Width = ScrRate2 * Rs1ColmSize * 370
        ' The LightYellow column style marks the editable columns. Columns 0, 3, 5, 6, 9, 10, 11
        ' and 12 are shaded and not ReadOnly, while 1, 2, 4, 7, 8 and 13 to 17 are ReadOnly.
        ' Columns 18 to 20 are editable but not shaded.
        DGd1.Columns.Item(0).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(1).Name = "何單出貨"
        DGd1.Columns.Item(1).Width = ScrRate2 * Rs1ColmSize * 900
        DGd1.Columns.Item(1).ReadOnly = True
        '-------提供使用自訂NAME ------------
        If CaseType = "RT" Then
            DGd1.Columns.Item(2).Name = "客序號"
        Else
            DGd1.Columns.Item(2).Name = "第幾筆"
        End If
        ' With Rs1ColmSize at 1.66, scaled widths are fractional and are converted to whole
        ' numbers on assignment. For example, column 2 becomes 400 × 1.66 = 664 times ScrRate2.
        DGd1.Columns.Item(2).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns.Item(2).ReadOnly = True
        DGd1.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(3).Name = "箱"
        DGd1.Columns.Item(3).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns.Item(3).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(4).Name = "-"
        ' Column 4 is a narrow fixed 160-unit column between columns 3 and 5, and it doesn't grow
        ' with Rs1ColmSize.
        DGd1.Columns.Item(4).Width = ScrRate2 * 160
        DGd1.Columns.Item(4).ReadOnly = True
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(5).Name = "號"
        DGd1.Columns.Item(5).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns.Item(5).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(6).Name = "附"
        DGd1.Columns.Item(6).Width = ScrRate2 * 300
        DGd1.Columns.Item(6).DefaultCellStyle.BackColor = Color.LightYellow

        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(7).Name = "箱數"
        DGd1.Columns.Item(7).Width = ScrRate2 * Rs1ColmSize * 300
        DGd1.Columns.Item(7).ReadOnly = True
        DGd1.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(8).Name = "@"
        DGd1.Columns.Item(8).Width = ScrRate2 * 180
        DGd1.Columns.Item(8).ReadOnly = True
        DGd1.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(9).Name = "數量"
        DGd1.Columns.Item(9).Width = ScrRate2 * Rs1ColmSize * 350
        DGd1.Columns.Item(9).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(10).Name = "淨重"
        DGd1.Columns.Item(10).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns.Item(10).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(11).Name = "毛重"
        DGd1.Columns.Item(11).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns.Item(11).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(12).Name = "材積"
        DGd1.Columns.Item(12).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns.Item(12).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns.Item(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(13).Name = "原廠編號"
        ' Columns 13 to 15 get no width here, so they keep whatever width they already have, and
        ' Rs1ColmSize has no effect on them.
        DGd1.Columns.Item(13).ReadOnly = True
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(14).Name = "P/I品名"
        DGd1.Columns.Item(14).ReadOnly = True
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(15).Name = "工廠"
        DGd1.Columns.Item(15).ReadOnly = True
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(16).Name = "C"
        DGd1.Columns.Item(16).Width = ScrRate2 * 180
        DGd1.Columns.Item(16).ReadOnly = True
        '-------提供使用自訂NAME ------------
        DGd1.Columns.Item(17).Name = "裝箱種類及明細"
        ' Column 17 is fixed at 1800 units, wider than any scaled column. The largest scaled
        ' column is 900 × 1.66 = 1494.
        DGd1.Columns.Item(17).Width = ScrRate2 * 1800
        DGd1.Columns.Item(17).ReadOnly = True
        ' Columns 18 to 20 get blank headers but still receive the values from Txt18 to Txt20.
        DGd1.Columns.Item(18).Name = ""
        DGd1.Columns.Item(18).Name = ""
        DGd1.Columns.Item(19).Name = ""
        DGd1.Columns.Item(20).Name = ""
        TxtR1Show = "PKAM"
        ' The totals label sits right under the grid and spans its width.
        LabelNwGw.Top = DGd1.Top + DGd1.Height
        LabelNwGw.Left = 0
        ' The label is as wide as the grid: 4800 or 8500 outside PK mode, 6400 in AM and DL, and
        ' 4800 in AD.
        LabelNwGw.Width = DGd1.Width
        ' A 300-unit height puts the label's bottom at 5320 + 300 = 5620 units, so the first help
        ' label below starts at 5620 + 50 = 5670.
        LabelNwGw.Height = ScrRate * 300
        LabelNwGw.AutoEllipsis = True
        LabelNwGw.TextAlign = ContentAlignment.MiddleLeft
        LabelNwGw.BorderStyle = BorderStyle.FixedSingle
        LabelNwGw.BackColor = Color.White
        LabelNwGw.ForeColor = Color.Blue
        ' Only the unit in the text depends on FRTCAC. TTMEA is shown as it is, labelled CBM when
        ' FRTCAC is "2" and CFT otherwise.
        If ExpTableStru.FRTCAC = "2" Then
            ' TTPKG, TTMEA, TTGW and LASTPKG aren't computed here. The label shows whatever values
            ' they hold when this method runs.
            LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        Else
            LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        End If

        ' Outside PK mode, six help labels are stacked under the totals label. Each top is 50 +
        ' 225 × ExpNo units below it, with height 225, so the labels touch. LblPkExp2 starts at 50
        ' + 450 = 500.
        If NowOPerType <> "PK" Then
            For ExpNo As Integer = 0 To 5
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).Visible = True
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).ForeColor = Color.Purple
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 50 + ScrRate * ExpNo * (250 - 25)
                ' Left and width come from DGd5, not DGd1, and this method doesn't position DGd5.
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).Left = DGd5.Left
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).Width = DGd5.Width
                PanelRs1Pk.Controls("LblPkExp" & CStr(ExpNo)).Height = ScrRate * 225
            Next
            ' Only the first two help lines get AutoEllipsis. LblPkExp4 and LblPkExp5 are made
            ' visible but have their text emptied.
            LblPkExp0.AutoEllipsis = True
            LblPkExp0.Text = "1. [多樣1箱][多樣多箱][零件分裝]的加項. 請點[加項直接由裝箱單做]"
            LblPkExp1.AutoEllipsis = True
            LblPkExp1.Text = "2. 點[修改]或[刪項]時, 可以滑鼠直接點某一項, 就會跳出修改畫面. "
            LblPkExp2.Text = "3. 如發現有ITEM沒有填重量或材積者, 請填上重量材積. 系統會幫你"
            LblPkExp3.Text = "   修改到 P/I 及 工廠檔. 以後再打 P/I 時就會有材積重量."
            LblPkExp4.Text = ""
            LblPkExp5.Text = ""
        End If
        ' With no records, the grid keeps its columns and has no rows. Returning here also keeps
        ' the colouring and row-height code below, which indexes rows 0 to 19, from running on an
        ' empty grid.
        If Rs1.RecordCount = 0 Then
            Exit Sub
        End If
        ' Seek works only through an index, so Index is set to ITMREC after each Requery.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        '-----讓第一筆資料顯示在畫面上 --
        If BeginShowRs1 = "Y" Then
            Rs1.MoveFirst()
            ' BgnItemRs1 is not local, so this start ITMREC lasts until the next call, which uses
            ' it as the Seek key.
            BgnItemRs1 = Rs1.Fields("ITMREC").Value

            BeginShowRs1 = "N"
        Else
            ' Seek looks for an exact ITMREC match. If that record no longer exists, the recordset
            ' is left at EOF and the page falls back to the first record.
            Rs1.Seek(BgnItemRs1)
            If Rs1.EOF = False Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            Else   '---其實是蓋掉刪除的項目===
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            End If
        End If

        '---解決dbnull 欄位的問題
        For itx As Integer = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields.Item(itx).Value) Then
                If Rs1.Fields.Item(itx).Type = 202 Then
                    Rs1.Fields.Item(itx).Value = ""
                Else
                    Rs1.Fields.Item(itx).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Requery repositions the recordset after the updates above, so the index is set again and
        ' the start record is sought a second time before any row is read.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1)
        If Rs1.EOF = False Then
            ' GG is set before every FieldValueAdd call: "1" when the cursor has landed on a
            ' record after a Seek or MoveNext, "0" when it was reached by stepping back from EOF.
            GG = "1"
            FieldValueAdd()
        Else
            ' Reached when Seek finds no match. MovePrevious from EOF lands on the last record, so
            ' the first row is built from it with GG set to "0".
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row is a snapshot of Txt0 to Txt20 taken right after FieldValueAdd. The strings are
        ' copied into the array, so filling the text boxes for the next record leaves it
        ' unchanged. The 21 values match DGd1.ColumnCount.
        Dim A01() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' Every row repeats this step: move to the next record, and on EOF step back to the last
        ' one. This always yields exactly 20 rows. With 3 records from BgnItemRs1 onward, rows 4
        ' to 20 are all built from record 3 with GG set to "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A02() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' Rows 3 to 19 repeat the same move, EOF check, GG setting and snapshot as row 2.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A03() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A04() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A05() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A06() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A07() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A08() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A09() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A18() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim A19() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()          '20211104
            ' EndItemRs1 holds the ITMREC of the 20th row, or of the last record when fewer than
            ' 20 remain from BgnItemRs1.
            EndItemRs1 = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            EndItemRs1 = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim A20() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' Twenty arrays give exactly twenty grid rows, and the colouring and row-height code below
        ' relies on that count.
        Dim AllData() As Object = {A01, A02, A03, A04, A05, A06, A07, A08, A09, A10, A11, A12, A13, A14, A15, A16, A17, A18, A19, A20}
        ' Each String() array is passed to Rows.Add as its full list of values, one string per
        ' column, so grid row N shows snapshot AN in columns 0 to 20.
        For Each L As String() In AllData
            DGd1.Rows.Add(L)
        Next
        '------------變色-----------
        For RowIdx As Object = 0 To 19
            ' A cell's style overrides its column's default style. A code of "3" therefore turns
            ' the LightYellow cells 0, 6 and 12 white, while cells 3, 5 and 9 to 11 keep
            ' LightYellow whatever the code.
            If Mid(DGd1.Rows(RowIdx).Cells(16).Value, 1, 1) = "1" Then
                DGd1.Rows(RowIdx).Cells(0).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(1).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(2).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(6).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(7).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(12).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(13).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(14).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(15).Style.BackColor = Color.LightGreen
                DGd1.Rows(RowIdx).Cells(16).Style.BackColor = Color.LightGreen
            End If
            If Mid(DGd1.Rows(RowIdx).Cells(16).Value, 1, 1) = "2" Then
                DGd1.Rows(RowIdx).Cells(0).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(1).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(2).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(6).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(7).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(12).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(13).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(14).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(15).Style.BackColor = Color.LightPink
                DGd1.Rows(RowIdx).Cells(16).Style.BackColor = Color.LightPink
            End If
            If Mid(DGd1.Rows(RowIdx).Cells(16).Value, 1, 1) = "4" Then
                DGd1.Rows(RowIdx).Cells(0).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(1).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(2).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(6).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(7).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(12).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(13).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(14).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(15).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(RowIdx).Cells(16).Style.BackColor = Color.LightSeaGreen
            End If
            If Mid(DGd1.Rows(RowIdx).Cells(16).Value, 1, 1) = "5" Then
                DGd1.Rows(RowIdx).Cells(0).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(1).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(2).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(6).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(7).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(12).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(13).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(14).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(15).Style.BackColor = Color.Aqua
                DGd1.Rows(RowIdx).Cells(16).Style.BackColor = Color.Aqua
            End If
            If Mid(DGd1.Rows(RowIdx).Cells(16).Value, 1, 1) = "3" Then
                DGd1.Rows(RowIdx).Cells(0).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(1).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(2).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(6).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(7).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(12).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(13).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(14).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(15).Style.BackColor = Color.White
                DGd1.Rows(RowIdx).Cells(16).Style.BackColor = Color.White
            End If
        Next
        ' Each of the 20 rows gets a 24th of the grid height. With DGd1.Height at 4800, each row
        ' is 200 and the rows take 4000 of it.
        Dim HH As DataGridViewRow
        HH = DGd1.Rows(0)
        ' DGd1.Height / 24 gives a Double that is converted to Integer on assignment, rounding to
        ' the nearest whole value. For example, a grid 4810 high gives 200.42, which is stored as
        ' 200.
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(1)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(2)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(3)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(4)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(5)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(6)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(7)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(8)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(9)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(10)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(11)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(12)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(13)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(14)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(15)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(16)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(17)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(18)
        HH.Height = DGd1.Height / 24
        HH = DGd1.Rows(19)
        HH.Height = DGd1.Height / 24

    End Sub
End Class
