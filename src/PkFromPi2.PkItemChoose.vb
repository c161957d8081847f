' Builds the packing-list screen of the PkFromPi2 form: it sizes and places the toolbar buttons,
' picks the panel and grid layout from NowOPerType, Para2 and NowRs1Size, defines the 21 columns
' of DGd1, and then fills DGd1 with a 20-row page read from the ADO recordset Rs1. The page starts
' at the key held in BgnItemRs1 and ends at EndItemRs1, so these two shared fields carry the
' paging position from one call to the next. Each grid row is made by positioning Rs1, calling
' FieldValueAdd and copying the texts of Txt0 to Txt20, so FieldValueAdd must leave those 21 text
' boxes holding the values for that position. After the rows are added, each row is tinted by the
' first character of column 16, and all rows get the same height.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every size and position is a design value multiplied by ScrRate (vertical) or ScrRate2
    ''' (horizontal), so the whole layout scales with those two factors. With ScrRate = 0.1 and
    ''' ScrRate2 = 0.1, for example, the form becomes 800 high and 960 wide. The results go into
    ''' Integer properties, so fractional values are rounded when they are stored.
    ''' </summary>
    Sub PkItemChoose()
        ' BtnMainPi is disabled here, and nothing in this method enables it again.
        BtnMainPi.Enabled = False
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600
        PanelRs2Pirc.Visible = False

        TxtR1Show = "PKAM"
        '加項
        BtnPkAdd.Visible = True
        ' A mode button turns yellow only when Para2 names its mode and NowOPerType is "PK";
        ' otherwise it is light yellow. The PK branch further down sets all four toolbar colours
        ' again for the chosen mode.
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
        BtnPkAdd.Text = "加項[直接由裝箱單做]"
        '修項
        BtnPkAmd.Visible = True
        If Para2 = "AM" And NowOPerType = "PK" Then
            BtnPkAmd.BackColor = Color.Yellow
        Else
            BtnPkAmd.BackColor = Color.LightYellow
        End If
        BtnPkAmd.Top = 0
        ' Buttons are chained left to right: each Left is the previous button's Left plus its
        ' Width, so changing one width shifts every button after it. With ScrRate2 = 0.1 the
        ' toolbar spans Add 0–80, Amd 80–145, Del 145–210, Insert 210–275, Prt 275–340, Excel
        ' 340–410 and ChRs1Size 410–490.
        BtnPkAmd.Left = BtnPkAdd.Left + BtnPkAdd.Width
        BtnPkAmd.Height = ScrRate * 250
        BtnPkAmd.Width = ScrRate2 * 650
        BtnPkAmd.Text = "修 改"
        '刪除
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

        '插入項
        BtnInsert.Visible = True
        BtnInsert.BackColor = Color.LightYellow
        BtnInsert.Top = 0
        BtnInsert.Left = BtnPkDel.Left + BtnPkDel.Width
        BtnInsert.Height = ScrRate * 250
        BtnInsert.Width = ScrRate2 * 650
        BtnInsert.Text = "插 項"

        '印表
        BtnPrt.Visible = True
        BtnPrt.BackColor = Color.LightYellow
        BtnPrt.Top = 0
        BtnPrt.Left = BtnInsert.Left + BtnInsert.Width
        BtnPrt.Height = ScrRate * 250
        BtnPrt.Width = ScrRate2 * 650
        BtnPrt.Text = "印 表"


        '轉 excel
        BtnExcel.Visible = True
        BtnExcel.BackColor = Color.LightYellow
        BtnExcel.Top = 0
        BtnExcel.Left = BtnPrt.Left + BtnPrt.Width
        BtnExcel.Height = ScrRate * 250
        BtnExcel.Width = ScrRate2 * 700
        BtnExcel.Text = "轉EXCEL"


        '放大編輯 
        BtnChRs1Size.Visible = True
        BtnChRs1Size.BackColor = Color.LightYellow
        BtnChRs1Size.Top = 0
        BtnChRs1Size.Left = BtnExcel.Left + BtnExcel.Width
        BtnChRs1Size.Height = ScrRate * 250
        BtnChRs1Size.Width = ScrRate2 * 800
        ' The caption offers the opposite of the current size. "SMALL" shows the enlarge caption,
        ' and any other value shows the shrink caption.
        If NowRs1Size = "SMALL" Then
            BtnChRs1Size.Text = "放大編輯"
        Else
            BtnChRs1Size.Text = "縮小編輯"
        End If

        BtnRs1Up.Visible = True
        ' The paging row sits ScrRate * 20 below the toolbar. With ScrRate = 0.1 that is 0 + 25 +
        ' 2 = 27, and the search label and text box share this Top.
        BtnRs1Up.Top = BtnPkAdd.Top + BtnPkAdd.Height + (ScrRate * 20)
        BtnRs1Up.Left = BtnPkAdd.Left
        BtnRs1Up.Height = ScrRate * 250
        BtnRs1Up.Width = ScrRate2 * 800
        BtnRs1Up.Text = "上一頁"

        BtnRs1Down.Visible = True
        BtnRs1Down.Top = BtnPkAdd.Top + BtnPkAdd.Height + (ScrRate * 20)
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
        LabelRs1Seek.Left = BtnRs1Down.Left + BtnRs1Down.Width
        LabelRs1Seek.Height = ScrRate * 250
        LabelRs1Seek.Width = ScrRate2 * 1500
        LabelRs1Seek.Text = "輸PK序號搜尋->"

        TextRs1Seek.Visible = True
        TextRs1Seek.Top = (BtnRs1Up.Top)
        TextRs1Seek.Left = LabelRs1Seek.Left + LabelRs1Seek.Width
        TextRs1Seek.Width = ScrRate2 * 1500
        TextRs1Seek.Height = ScrRate * 250
        ' The text is cleared only while it still holds the control's own name, so a key the user
        ' has already typed survives a redisplay.
        If Trim(TextRs1Seek.Text) = "TextRs1Seek" Then
            TextRs1Seek.Text = ""
        End If
        TextRs1Seek.MaxLength = 5
        ' The grid is emptied before any early exit, so when Rs1 has no records it is left with no
        ' rows.
        DGd1.Rows.Clear()

        PanelRs1Pk.Visible = True
        PanelRs1Pk.BorderStyle = BorderStyle.FixedSingle
        PanelRs1Pk.AutoScroll = False
        PanelRs1Pk.AutoSize = False
        ' The panel's Top is taken from BtnMainPi, not from the toolbar placed above. Its Left is
        ' set only in the display branch below, so in PK mode it keeps whatever Left it had
        ' before.
        PanelRs1Pk.Top = BtnMainPi.Top + BtnMainPi.Height + (ScrRate * 50)

        ' In PK mode the layout depends on Para2 being "AD", "AM" or "DL"; any other Para2 leaves
        ' the panels as they were, apart from the grid settings just below. Outside PK mode only
        ' NowRs1Size matters. Rs1ColmSize is set only outside PK mode, so in PK mode the columns
        ' keep the scale from the last display.
        If NowOPerType = "PK" Then
            DGd1.Visible = True
            DGd1.Height = ScrRate * 4800
            ' The grid width follows the panel width as it stands now. The add branch narrows the
            ' panel afterwards and therefore assigns the grid width again.
            DGd1.Width = PanelRs1Pk.Width
            DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
            DGd1.Left = 0

            ' Add mode disables ChosePkBth and BtnChRs1Size, so the grid size cannot be toggled
            ' while adding.
            If Para2 = "AD" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.Yellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.LightYellow
                BtnInsert.BackColor = Color.LightYellow
                ' Add mode keeps the P/I panel visible and places it directly to the right of the
                ' narrowed packing panel, so both lists are on screen side by side.
                PanelRs1Pk.Width = ScrRate2 * 4800
                DGd1.Visible = True
                DGd1.Height = ScrRate * 4800
                DGd1.Width = PanelRs1Pk.Width
                DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
                DGd1.Left = 0
                PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width
                BtnChRs1Size.Enabled = False
                ' This loop hides LblPkExp0 to LblPkExp5, Label10 to Label16 and Text10 to Text16.
                ' The names are looked up in PanelRs1Pk.Controls, so each of these controls must
                ' sit directly in that panel; a missing one yields Nothing and the Visible
                ' assignment throws.
                For J As Integer = 0 To 6
                    If J <= 5 Then
                        PanelRs1Pk.Controls("LblPkExp" & J).Visible = False
                    End If
                    PanelRs1Pk.Controls("Label1" & J).Visible = False
                    PanelRs1Pk.Controls("Text1" & J).Visible = False
                Next
                LblPkStatu.Visible = True
                LblPkStatu.Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblPkStatu.ForeColor = Color.SeaGreen
                ' The status label is positioned from LabelNwGw as it stands at this point.
                ' LabelNwGw itself is moved further down in this method.
                LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + (ScrRate * 300)
                LblPkStatu.Left = LabelNwGw.Left
                LblPkStatu.Height = LabelNwGw.Height
                LblPkStatu.Width = LabelNwGw.Width
                LblPkStatu.Text = "由裝箱單添加只限於[多樣一箱][多樣多箱][零件分裝]"
                BtnRtnToChoPi.Visible = True
                BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + (ScrRate * 100)
                BtnRtnToChoPi.Left = LblPkStatu.Left + (ScrRate2 * 1500)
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
                ' Amend mode hides the P/I panel and widens the packing panel to ScrRate2 * 9000,
                ' while the grid is held at ScrRate2 * 6400. Unlike delete mode, it also disables
                ' BtnShowPi.
                PanelRs5Pi.Visible = False
                PanelRs1Pk.Width = ScrRate2 * 9000
                DGd1.Width = ScrRate2 * 6400
                BtnShowPi.Enabled = False
                BtnChRs1Size.Enabled = False
                For J As Integer = 0 To 6
                    If J <= 5 Then
                        PanelRs1Pk.Controls("LblPkExp" & J).Visible = False
                    End If
                    PanelRs1Pk.Controls("Label1" & J).Visible = False
                    PanelRs1Pk.Controls("Text1" & J).Visible = False
                Next
                LblPkStatu.Visible = True
                LblPkStatu.Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblPkStatu.ForeColor = Color.SeaGreen
                LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + (ScrRate * 300)
                LblPkStatu.Left = LabelNwGw.Left
                LblPkStatu.Height = LabelNwGw.Height
                LblPkStatu.Width = LabelNwGw.Width
                LblPkStatu.Text = "進入由裝箱單直接修改模式, 請在裝箱單點選你要修改的那筆資料 !"

                BtnRtnToChoPi.Visible = True
                BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + (ScrRate * 100)
                BtnRtnToChoPi.Left = LblPkStatu.Left + (ScrRate2 * 1500)
                BtnRtnToChoPi.Height = ScrRate * 400
                BtnRtnToChoPi.Width = ScrRate2 * 2500
                BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
            End If
            ' Delete mode differs from amend mode in three ways: it leaves BtnShowPi as it is,
            ' shows the status text in red, and places that text ScrRate * 100 below LabelNwGw
            ' instead of ScrRate * 300.
            If Para2 = "DL" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = Color.LightYellow
                BtnPkAmd.BackColor = Color.LightYellow
                BtnPkDel.BackColor = Color.Yellow
                BtnInsert.BackColor = Color.LightYellow
                PanelRs5Pi.Visible = False
                PanelRs1Pk.Width = ScrRate2 * 9000
                DGd1.Width = ScrRate2 * 6400
                BtnChRs1Size.Enabled = False
                For J As Integer = 0 To 6
                    If J <= 5 Then
                        PanelRs1Pk.Controls("LblPkExp" & J).Visible = False
                    End If
                    PanelRs1Pk.Controls("Label1" & J).Visible = False
                    PanelRs1Pk.Controls("Text1" & J).Visible = False
                Next
                LblPkStatu.Visible = True
                LblPkStatu.Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblPkStatu.ForeColor = Color.Red
                LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + (ScrRate * 100)
                LblPkStatu.Left = LabelNwGw.Left
                LblPkStatu.Height = LabelNwGw.Height
                LblPkStatu.Width = LabelNwGw.Width
                LblPkStatu.Text = "進入由裝箱單[刪項] 模式, 請在裝箱單點選你要刪除的那筆資料 !"

                BtnRtnToChoPi.Visible = True
                BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + (ScrRate * 100)
                BtnRtnToChoPi.Left = LblPkStatu.Left + (ScrRate2 * 1500)
                BtnRtnToChoPi.Height = ScrRate * 400
                BtnRtnToChoPi.Width = ScrRate2 * 2500
                BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
            End If
        Else '顯示
            ' "SMALL" splits the form into two equal panels of ScrRate2 * 4800. Any other value
            ' gives the packing panel ScrRate2 * 8500 and squeezes the P/I panel to ScrRate2 *
            ' 1100 at its right edge.
            If NowRs1Size = "SMALL" Then
                PanelRs1Pk.Left = 0
                PanelRs1Pk.Height = ScrRate * 8000
                PanelRs1Pk.Width = ScrRate2 * 4800
                PanelRs5Pi.Left = ScrRate2 * 4800
                PanelRs5Pi.Height = ScrRate * 8000
                PanelRs5Pi.Width = ScrRate2 * 4800
                ' Rs1ColmSize scales the widths of the data columns below; 1 keeps the design
                ' widths.
                Rs1ColmSize = 1
                DGd1.Visible = True
                DGd1.Height = ScrRate * 4800
                DGd1.Width = PanelRs1Pk.Width
                DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
                DGd1.Left = 0
            Else
                PanelRs1Pk.Left = 0
                PanelRs1Pk.Height = ScrRate * 8000
                PanelRs1Pk.Width = ScrRate2 * 8500
                PanelRs5Pi.Left = PanelRs1Pk.Left + PanelRs1Pk.Width
                PanelRs5Pi.Height = ScrRate * 8000
                PanelRs5Pi.Width = ScrRate2 * 1100
                ' With 1.66 and ScrRate2 = 0.1, the first column becomes 0.1 * 1.66 * 370 = 61.42
                ' and is stored as 61.
                Rs1ColmSize = 1.66
                DGd1.Visible = True
                DGd1.Height = ScrRate * 4800
                DGd1.Width = PanelRs1Pk.Width
                DGd1.Top = BtnRs1Up.Top + BtnRs1Up.Height
                DGd1.Left = 0
            End If
        End If
        DGd1.GridColor = Color.LightBlue
        DGd1.RowHeadersVisible = False
        ' The grid is fixed at 21 columns. Every row array built below holds exactly 21 texts,
        ' Txt0 to Txt20, in the same order as these columns.
        DGd1.ColumnCount = 21
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.ColumnHeadersHeight = ScrRate * 400
        DGd1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGd1.Columns(0).Name = "序號"
        ' Columns 0, 3, 5, 6, 9, 10, 11 and 12 are light yellow and carry no ReadOnly flag;
        ' neither do the unnamed columns 18 to 20. All other columns are marked ReadOnly.
        DGd1.Columns(0).Width = ScrRate2 * Rs1ColmSize * 370
        DGd1.Columns(0).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(1).Name = "何單出貨"
        DGd1.Columns(1).Width = ScrRate2 * Rs1ColmSize * 900
        DGd1.Columns(1).ReadOnly = True
        ' The header of column 2 depends on CaseType: "RT" gets the customer-sequence caption and
        ' anything else gets the ordinal caption. Either way the data placed there comes from
        ' Txt2.
        If CaseType = "RT" Then
            DGd1.Columns(2).Name = "客序號"
        Else
            DGd1.Columns(2).Name = "第幾筆"
        End If
        DGd1.Columns(2).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(2).ReadOnly = True
        DGd1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(3).Name = "箱"
        DGd1.Columns(3).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(3).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(4).Name = "-"
        ' Columns 4, 6, 8, 16 and 17 use fixed widths that ignore Rs1ColmSize, so they do not grow
        ' in the large layout.
        DGd1.Columns(4).Width = ScrRate2 * 160
        DGd1.Columns(4).ReadOnly = True
        DGd1.Columns(5).Name = "號"
        DGd1.Columns(5).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(5).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(6).Name = "附"
        DGd1.Columns(6).Width = ScrRate2 * 300
        DGd1.Columns(6).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(7).Name = "箱數"
        DGd1.Columns(7).Width = ScrRate2 * Rs1ColmSize * 300
        DGd1.Columns(7).ReadOnly = True
        DGd1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(8).Name = "@"
        DGd1.Columns(8).Width = ScrRate2 * 180
        DGd1.Columns(8).ReadOnly = True
        DGd1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(9).Name = "數量"
        DGd1.Columns(9).Width = ScrRate2 * Rs1ColmSize * 350
        DGd1.Columns(9).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(10).Name = "淨重"
        DGd1.Columns(10).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(10).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(11).Name = "毛重"
        DGd1.Columns(11).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(11).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(12).Name = "材積"
        DGd1.Columns(12).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(12).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Columns 13 to 15 and 18 to 20 are given no width and keep the grid's default column
        ' width.
        DGd1.Columns(13).Name = "原廠編號"
        DGd1.Columns(13).ReadOnly = True
        DGd1.Columns(14).Name = "P/I品名"
        DGd1.Columns(14).ReadOnly = True
        DGd1.Columns(15).Name = "工廠"
        DGd1.Columns(15).ReadOnly = True
        DGd1.Columns(16).Name = "C"
        DGd1.Columns(16).Width = ScrRate2 * 180
        DGd1.Columns(16).ReadOnly = True
        DGd1.Columns(17).Name = "裝箱種類及明細"
        DGd1.Columns(17).Width = ScrRate2 * 1800
        DGd1.Columns(17).ReadOnly = True
        ' Columns 18 to 20 have no header text, but each row still places Txt18 to Txt20 in them.
        DGd1.Columns(18).Name = ""
        DGd1.Columns(18).Name = ""
        DGd1.Columns(19).Name = ""
        DGd1.Columns(20).Name = ""
        TxtR1Show = "PKAM"
        ' The totals label sits directly under the grid and matches its width. With ScrRate = 0.1
        ' the grid has Top 52 and Height 480, so the label starts at 532 and is 30 high.
        LabelNwGw.Top = DGd1.Top + DGd1.Height
        LabelNwGw.Left = 0
        LabelNwGw.Width = DGd1.Width
        LabelNwGw.Height = ScrRate * 300
        LabelNwGw.AutoEllipsis = True
        LabelNwGw.TextAlign = ContentAlignment.MiddleLeft
        LabelNwGw.BorderStyle = BorderStyle.FixedSingle
        LabelNwGw.BackColor = Color.White
        LabelNwGw.ForeColor = Color.Blue
        ' Only the unit text depends on FRTCAC: "2" prints CBM and every other value prints CFT.
        ' TTMEA is shown as stored, not converted.
        If ExpTableStru.FRTCAC = "2" Then
            LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        Else
            LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        End If

        ' Outside PK mode, the six help labels are stacked ScrRate * 225 apart, starting ScrRate *
        ' 50 below the totals label. With ScrRate = 0.1 the first Top is 532 + 30 + 5 = 567, and
        ' each following label is 22.5 further down before rounding.
        If NowOPerType <> "PK" Then '說明
            For J As Integer = 0 To 5
                PanelRs1Pk.Controls("LblPkExp" & J).Visible = True
                PanelRs1Pk.Controls("LblPkExp" & J).ForeColor = Color.Purple
                PanelRs1Pk.Controls("LblPkExp" & J).Font = New System.Drawing.Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
                PanelRs1Pk.Controls("LblPkExp" & J).Top = LabelNwGw.Top + LabelNwGw.Height + (ScrRate * 50) + (ScrRate * J * 225)
                ' Horizontal placement is copied from DGd5, whose layout is not set in this
                ' method.
                PanelRs1Pk.Controls("LblPkExp" & J).Left = DGd5.Left
                PanelRs1Pk.Controls("LblPkExp" & J).Width = DGd5.Width
                PanelRs1Pk.Controls("LblPkExp" & J).Height = ScrRate * 225
            Next
            ' Only the first two help labels get AutoEllipsis, so long text there is cut off with
            ' an ellipsis. The last two labels are emptied.
            LblPkExp0.AutoEllipsis = True
            LblPkExp0.Text = "1. [多樣1箱][多樣多箱][零件分裝]的加項. 請點[加項直接由裝箱單做]"
            LblPkExp1.AutoEllipsis = True
            LblPkExp1.Text = "2. 點[修改]或[刪項]時, 可以滑鼠直接點某一項, 就會跳出修改畫面. "
            LblPkExp2.Text = "3. 如發現有ITEM沒有填重量或材積者, 請填上重量材積. 系統會幫你"
            LblPkExp3.Text = "   修改到 P/I 及 工廠檔. 以後再打 P/I 時就會有材積重量."
            LblPkExp4.Text = ""
            LblPkExp5.Text = ""
        End If

        ' With no records the method stops after the layout. The grid keeps no rows, and
        ' BgnItemRs1 and EndItemRs1 keep their old values.
        If Rs1.RecordCount = 0 Then
            Exit Sub
        End If

        ' Requery reloads Rs1, and Index must then be set to "ITMREC" again, because Seek locates
        ' records by the key of the current index.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        ' On the first display (BeginShowRs1 = "Y") the page starts at the first record, and the
        ' flag is cleared so later calls reuse the start key in BgnItemRs1. Otherwise the stored
        ' key is looked up; if no record has that key, Seek leaves Rs1 at EOF and the page falls
        ' back to the first record.
        If BeginShowRs1 = "Y" Then
            Rs1.MoveFirst()
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            BeginShowRs1 = "N"
        Else
            Rs1.Seek(BgnItemRs1)
            If Not Rs1.EOF Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' Each field of the current record that holds DBNull is replaced and saved with Update,
        ' one field at a time. Fields of ADO type 202 get an empty string and all other types get
        ' 0. Only the record the page starts on is treated here, not the other 19 rows.
        For I As Integer = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Because fields were just written, Rs1 is reloaded, the index restored and the start key
        ' sought again, which puts the cursor back on the page's first record.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1)
        ' If the key is not found at this point, the cursor steps back from EOF onto the last
        ' record, and GG is "0" instead of "1" when FieldValueAdd runs.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Row 0 is captured right after FieldValueAdd. The array copies the current Text strings,
        ' so later calls that change the text boxes do not alter rows already captured.
        Dim BBB0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' Each of the remaining 19 steps moves forward one record. When MoveNext reaches EOF, the
        ' cursor goes back to the last record and GG is "0"; every later step repeats this, so the
        ' page always has 20 entries. Example: starting three records from the end, rows 0 to 2
        ' are built with GG "1" and rows 3 to 19 with GG "0" on the last record.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                  Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB18() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim BBB19() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' The last step also stores EndItemRs1, the key of the record the cursor ends on. On a
        ' short page that is the last record of Rs1.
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
        ' Rows are added only after all 20 arrays are captured. Each String() is passed as the
        ' ParamArray of cell values, giving one string per column.
        For Each BBBB As String() In {BBB0, BBB1, BBB2, BBB3, BBB4, BBB5, BBB6, BBB7, BBB8, BBB9,
                BBB10, BBB11, BBB12, BBB13, BBB14, BBB15, BBB16, BBB17, BBB18, BBB19}
            DGd1.Rows.Add(BBBB)
        Next

        ' Ten cells of each row (0, 1, 2, 6, 7 and 12 to 16) are tinted by the first character of
        ' column 16: "1" light green, "2" light pink, "3" white, "4" light sea green, "5" aqua.
        ' Any other first character leaves the column default colours, and columns 3, 5, 9, 10 and
        ' 11 are never recoloured. Indexing rows 0 to 19 relies on the grid holding exactly the 20
        ' rows just added.
        For J As Object = 0 To 19
            If Mid(DGd1.Rows(J).Cells(16).Value, 1, 1) = "1" Then
                DGd1.Rows(J).Cells(0).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(1).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(2).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(6).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(7).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(12).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(13).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(14).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(15).Style.BackColor = Color.LightGreen
                DGd1.Rows(J).Cells(16).Style.BackColor = Color.LightGreen
            End If
            If Mid(DGd1.Rows(J).Cells(16).Value, 1, 1) = "2" Then
                DGd1.Rows(J).Cells(0).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(1).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(2).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(6).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(7).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(12).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(13).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(14).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(15).Style.BackColor = Color.LightPink
                DGd1.Rows(J).Cells(16).Style.BackColor = Color.LightPink
            End If
            If Mid(DGd1.Rows(J).Cells(16).Value, 1, 1) = "4" Then
                DGd1.Rows(J).Cells(0).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(1).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(2).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(6).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(7).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(12).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(13).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(14).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(15).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(J).Cells(16).Style.BackColor = Color.LightSeaGreen
            End If
            If Mid(DGd1.Rows(J).Cells(16).Value, 1, 1) = "5" Then
                DGd1.Rows(J).Cells(0).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(1).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(2).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(6).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(7).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(12).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(13).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(14).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(15).Style.BackColor = Color.Aqua
                DGd1.Rows(J).Cells(16).Style.BackColor = Color.Aqua
            End If
            If Mid(DGd1.Rows(J).Cells(16).Value, 1, 1) = "3" Then
                DGd1.Rows(J).Cells(0).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(1).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(2).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(6).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(7).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(12).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(13).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(14).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(15).Style.BackColor = Color.White
                DGd1.Rows(J).Cells(16).Style.BackColor = Color.White
            End If
        Next

        ' Each of the 20 rows gets one twenty-fourth of the grid height, leaving room for the
        ' header. With ScrRate = 0.1 the grid is 480 high and each row is 20, so the 20 rows plus
        ' the 40-high header take 440.
        Dim DDDD As DataGridViewRow = DGd1.Rows(0)
        DDDD.Height = DGd1.Height / 24
        Dim DDDD1 As DataGridViewRow = DGd1.Rows(1)
        DDDD1.Height = DGd1.Height / 24
        Dim DDDD2 As DataGridViewRow = DGd1.Rows(2)
        DDDD2.Height = DGd1.Height / 24
        Dim DDDD3 As DataGridViewRow = DGd1.Rows(3)
        DDDD3.Height = DGd1.Height / 24
        Dim DDDD4 As DataGridViewRow = DGd1.Rows(4)
        DDDD4.Height = DGd1.Height / 24
        Dim DDDD5 As DataGridViewRow = DGd1.Rows(5)
        DDDD5.Height = DGd1.Height / 24
        Dim DDDD6 As DataGridViewRow = DGd1.Rows(6)
        DDDD6.Height = DGd1.Height / 24
        Dim DDDD7 As DataGridViewRow = DGd1.Rows(7)
        DDDD7.Height = DGd1.Height / 24
        Dim DDDD8 As DataGridViewRow = DGd1.Rows(8)
        DDDD8.Height = DGd1.Height / 24
        Dim DDDD9 As DataGridViewRow = DGd1.Rows(9)
        DDDD9.Height = DGd1.Height / 24
        Dim DDDD10 As DataGridViewRow = DGd1.Rows(10)
        DDDD10.Height = DGd1.Height / 24
        Dim DDDD11 As DataGridViewRow = DGd1.Rows(11)
        DDDD11.Height = DGd1.Height / 24
        Dim DDDD12 As DataGridViewRow = DGd1.Rows(12)
        DDDD12.Height = DGd1.Height / 24
        Dim DDDD13 As DataGridViewRow = DGd1.Rows(13)
        DDDD13.Height = DGd1.Height / 24
        Dim DDDD14 As DataGridViewRow = DGd1.Rows(14)
        DDDD14.Height = DGd1.Height / 24
        Dim DDDD15 As DataGridViewRow = DGd1.Rows(15)
        DDDD15.Height = DGd1.Height / 24
        Dim DDDD16 As DataGridViewRow = DGd1.Rows(16)
        DDDD16.Height = DGd1.Height / 24
        Dim DDDD17 As DataGridViewRow = DGd1.Rows(17)
        DDDD17.Height = DGd1.Height / 24
        Dim DDDD18 As DataGridViewRow = DGd1.Rows(18)
        DDDD18.Height = DGd1.Height / 24
        Dim DDDD19 As DataGridViewRow = DGd1.Rows(19)
        DDDD19.Height = DGd1.Height / 24
    End Sub

End Class
