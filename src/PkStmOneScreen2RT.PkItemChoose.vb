' Sets up the packing-list item screen of PkStmOneScreen2RT and fills its 21-column grid DGd1 with
' one page of 20 records read from the ADO recordset ProSinMdl01.Rs1. PkItemChoose sizes the form,
' the text panel and the item panel, places the toolbar and paging controls, and highlights the
' button that matches ProSinMdl01.Para2. It then repositions Rs1 on the ITMREC index at BgnItemRs1
' and steps forward record by record. After each step it calls FieldValueAdd and copies Txt0
' through Txt20 into one grid row. Finally it colours rows by the first character of column 17 and
' sets row heights. BgnItemRs1, EndItemRs1, BeginShowRs1 and ProSinMdl01.GG are shared with the
' rest of the class.
Imports ADODB

Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Run when the PK item screen is opened, either from the item button or by a jump from the
    ''' system area. Vertical sizes are scaled by ScrRate and horizontal sizes by ScrRate2. With
    ''' both at 0.1, for example, the form becomes 960 wide and 800 high. The layout is built first
    ''' and the data load comes last, so even an empty recordset still leaves a complete, empty
    ''' screen behind.
    ''' </summary>
    Sub PkItemChoose()
        '按下單身PK項目處理及手動系統區跳至PK項目處理（Call PkItemChoose()）
        Me.BtnMainPi.Enabled = False '防止重複點選
        Me.Visible = True '顯示這個FORM
        Me.Top = 0 '離顯示器最上面為0
        Me.Left = 0 '離左邊為0
        ' Every height and Top offset in this method is a multiple of ScrRate, and every width and
        ' Left offset is a multiple of ScrRate2. A change to either factor rescales the whole
        ' screen together.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600
        Me.PanelRs2Pirc.Visible = False
        Me.PanelRs5Pi.Visible = False
        Me.PanelText1.Visible = True

        '下面PanelText1的設定是在說明隱藏四張單的說明狀況（常態開啟）
        Me.PanelText1.Top = Me.BtnMainPi.Top + Me.BtnMainPi.Height + ScrRate * 50
        Me.PanelText1.Left = 0  '離表頭為0
        Me.PanelText1.Height = ScrRate * 1200
        Me.PanelText1.Width = ScrRate2 * 9600
        ' PiodrItemInput is called only after PanelText1 has its final position and size, so
        ' whatever it places there sees the finished panel.
        Call PiodrItemInput() '顯示在旁邊文字輸入隱藏起來的四個區
        '再來下面開始畫小的按鈕
        Me.PanelRs1Pk.Visible = True '將單身設定為可使用
        ' Chained to the bottom of PanelText1 plus a 50-unit gap, so the item panel never overlaps
        ' the text panel.
        Me.PanelRs1Pk.Top = Me.PanelText1.Top + Me.PanelText1.Height + ScrRate * 50
        Me.PanelRs1Pk.Left = Me.Left
        Me.PanelRs1Pk.Height = ScrRate * 5700
        Me.PanelRs1Pk.Width = ScrRate2 * 9600   '9600(改大的）
        TxtR1Show = "PKAM" '顯示PK資料（不全顯示）

        '在PanelRs1Pk的最上方PanelText1.Bottom畫BtnPkAdd按鈕
        Me.BtnPkAdd.Visible = True '設定這個按鈕可用
        ' The button of the current edit mode is drawn Yellow and the others LightYellow. Here
        ' that means Para2 "AD" together with operation type "PK". The same rule is applied again,
        ' with "IN" added, inside the NowOPerType = "PK" block further down.
        If ProSinMdl01.Para2 = "AD" And NowOPerType = "PK" Then
            Me.BtnPkAdd.BackColor = System.Drawing.Color.Yellow
        Else
            Me.BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        End If
        Me.BtnPkAdd.AutoEllipsis = True '自動顯示省略號
        Me.BtnPkAdd.Top = 0
        Me.BtnPkAdd.Left = 0
        Me.BtnPkAdd.Height = ScrRate * 250
        Me.BtnPkAdd.Width = ScrRate2 * 800
        Me.BtnPkAdd.Text = "加項"
        '在PanelRs1Pk的最上方BtnPkAdd.Right畫BtnPkAmd按鈕
        Me.BtnPkAmd.Visible = True '設定這個按鈕可用
        If ProSinMdl01.Para2 = "AM" And NowOPerType = "PK" Then
            Me.BtnPkAmd.BackColor = System.Drawing.Color.Yellow
        Else
            Me.BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        End If
        Me.BtnPkAmd.Top = 0
        ' Each toolbar button's Left is the previous button's Left plus its Width, so the row
        ' packs from 0 without gaps. With ScrRate2 = 0.1 the buttons run as follows: add 0–80,
        ' amend 80–145, delete 145–210, insert 210–275, print 275–340, Excel 340–410, hint
        ' 410–660.
        Me.BtnPkAmd.Left = BtnPkAdd.Left + BtnPkAdd.Width
        Me.BtnPkAmd.Height = ScrRate * 250
        Me.BtnPkAmd.Width = ScrRate2 * 650
        Me.BtnPkAmd.Text = "修 改"

        '在PanelRs1Pk的最上方BtnPkAmd.Right畫BtnPkDel按鈕
        Me.BtnPkDel.Visible = True '設定這個按鈕可用
        If ProSinMdl01.Para2 = "DL" And NowOPerType = "PK" Then
            Me.BtnPkDel.BackColor = System.Drawing.Color.Yellow
        Else
            Me.BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        End If
        Me.BtnPkDel.Top = 0
        Me.BtnPkDel.Left = Me.BtnPkAmd.Left + Me.BtnPkAmd.Width
        Me.BtnPkDel.Height = ScrRate * 250
        Me.BtnPkDel.Width = ScrRate2 * 650
        Me.BtnPkDel.Text = "刪 項"

        '在PanelRs1Pk的最上方BtnPkDel.Right畫BtnInsert按鈕20170121
        Me.BtnInsert.Visible = True '設定這個按鈕可用
        Me.BtnInsert.BackColor = System.Drawing.Color.LightYellow
        Me.BtnInsert.Top = 0
        Me.BtnInsert.Left = Me.BtnPkDel.Left + Me.BtnPkDel.Width
        Me.BtnInsert.Height = ScrRate * 250
        Me.BtnInsert.Width = ScrRate2 * 650
        Me.BtnInsert.Text = "插 項"

        'BtnPrt
        Me.BtnPrt.Visible = True '設定這個按鈕可用
        Me.BtnPrt.BackColor = System.Drawing.Color.LightYellow
        Me.BtnPrt.Top = 0
        Me.BtnPrt.Left = Me.BtnInsert.Left + Me.BtnInsert.Width
        Me.BtnPrt.Height = ScrRate * 250
        Me.BtnPrt.Width = ScrRate2 * 650
        Me.BtnPrt.Text = "印 表"

        '最後轉Excel
        Me.BtnExcel.Visible = True '設定這個按鈕可用
        Me.BtnExcel.BackColor = System.Drawing.Color.LightYellow
        Me.BtnExcel.Top = 0
        Me.BtnExcel.Left = Me.BtnPrt.Left + Me.BtnPrt.Width
        Me.BtnExcel.Height = ScrRate * 250
        Me.BtnExcel.Width = ScrRate2 * 700
        Me.BtnExcel.Text = "轉EXCEL"


        '在PanelRs1Pk的最上方畫改大小的BtnChRs1Size按鈕
        Me.BtnChRs1Size.Visible = True '設定這個按鈕可用
        Me.BtnChRs1Size.BackColor = System.Drawing.Color.LightGreen
        Me.BtnChRs1Size.Top = 0
        ' The last button in the chain is 2500 units wide and carries the hint to pick a sequence
        ' number first. The whole chain uses 6600 of the 9600 units of panel width.
        Me.BtnChRs1Size.Left = Me.BtnExcel.Left + Me.BtnExcel.Width
        Me.BtnChRs1Size.Height = ScrRate * 250
        Me.BtnChRs1Size.Width = ScrRate2 * 2500
        Me.BtnChRs1Size.Text = "修改,刪項,插項 請先點選序號"
        '再來在設於PanelRs1Pk的左下方畫BtnRs1Up、BtnRs1Down、LabelRs1Seek及TextRs1Seek共四個控制單身
        Me.BtnRs1Up.Visible = True  '開始設定上一頁的按鈕
        ' The second control row starts 20 scaled units below the toolbar buttons. Up, down, the
        ' seek label and the seek box are chained left to right in that order.
        Me.BtnRs1Up.Top = Me.BtnPkAdd.Top + Me.BtnPkAdd.Height + ScrRate * 20
        Me.BtnRs1Up.Left = Me.BtnPkAdd.Left
        Me.BtnRs1Up.Height = ScrRate * 250
        Me.BtnRs1Up.Width = ScrRate2 * 800
        Me.BtnRs1Up.Text = "上一頁"
        Me.BtnRs1Down.Visible = True '開始設定下一頁的按鈕
        Me.BtnRs1Down.Top = Me.BtnPkAdd.Top + Me.BtnPkAdd.Height + ScrRate * 20
        Me.BtnRs1Down.Left = Me.BtnRs1Up.Left + Me.BtnRs1Up.Width
        Me.BtnRs1Down.Height = ScrRate * 250
        Me.BtnRs1Down.Width = ScrRate2 * 800
        Me.BtnRs1Down.Text = "下一頁"
        LabelRs1Seek.Visible = True '輸入PK序號搜尋
        LabelRs1Seek.AutoEllipsis = True '自動顯示省略號
        LabelRs1Seek.AutoSize = False
        LabelRs1Seek.TextAlign = ContentAlignment.MiddleRight '對齊方式
        LabelRs1Seek.BorderStyle = BorderStyle.FixedSingle  ' 有單線外框
        LabelRs1Seek.BackColor = Color.White '設定背景顏色
        LabelRs1Seek.ForeColor = Color.Blue  '設定前景顏色為藍色
        LabelRs1Seek.Top = Me.BtnRs1Up.Top
        LabelRs1Seek.Left = Me.BtnRs1Down.Left + Me.BtnRs1Down.Width
        LabelRs1Seek.Height = ScrRate * 250  '顯示的高度
        LabelRs1Seek.Width = ScrRate2 * 1500
        LabelRs1Seek.Text = "輸PK序號搜尋->"
        TextRs1Seek.Visible = True '輸入PK序號搜尋
        TextRs1Seek.Top = Me.BtnRs1Up.Top
        TextRs1Seek.Left = LabelRs1Seek.Left + LabelRs1Seek.Width
        TextRs1Seek.Width = ScrRate2 * 1500
        TextRs1Seek.Height = ScrRate * 250
        ' Clears the box only when it still shows its own control name as text, so a value the
        ' user already typed survives re-entry to this screen.
        If Trim(TextRs1Seek.Text) = "TextRs1Seek" Then TextRs1Seek.Text = ""
        ' Limits the PK sequence number that can be typed for searching to five characters.
        TextRs1Seek.MaxLength = 5

        '下面設定為單身的出貨內容
        DGd1.Rows.Clear()
        ' From here on the grid is rebuilt from scratch. The earlier Rows.Clear removes all old
        ' rows before the column layout and the new page of data are applied.
        PanelRs1Pk.BorderStyle = BorderStyle.FixedSingle '單身周圍為線型
        PanelRs1Pk.AutoScroll = False  ' 單身不自動滾動
        PanelRs1Pk.AutoSize = False  '單身不自動調整大小
        ' Only in PK mode is DGd1 made visible and sized: 4500 units high, as wide as the item
        ' panel, and just below the paging buttons. In other modes the grid keeps its previous
        ' size and visibility but is still refilled below.
        If NowOPerType = "PK" Then
            DGd1.Visible = True '可用這個單身
            DGd1.Height = ScrRate * 4500
            DGd1.Width = PanelRs1Pk.Width
            DGd1.Top = Me.BtnRs1Up.Top + Me.BtnRs1Up.Height
            DGd1.Left = PanelRs1Pk.Left
            ' In PK mode each Para2 value ("AD", "AM", "DL", "IN") disables ChosePkBth and makes
            ' exactly one of the four edit buttons Yellow. Any other Para2 leaves ChosePkBth and
            ' the colours set above unchanged.
            If ProSinMdl01.Para2 = "AD" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = System.Drawing.Color.Yellow
                BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
                BtnPkDel.BackColor = System.Drawing.Color.LightYellow
                BtnInsert.BackColor = System.Drawing.Color.LightYellow
            End If
            If ProSinMdl01.Para2 = "AM" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
                BtnPkAmd.BackColor = System.Drawing.Color.Yellow
                BtnPkDel.BackColor = System.Drawing.Color.LightYellow
                BtnInsert.BackColor = System.Drawing.Color.LightYellow
            End If
            If ProSinMdl01.Para2 = "DL" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
                BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
                BtnPkDel.BackColor = System.Drawing.Color.Yellow
                BtnInsert.BackColor = System.Drawing.Color.LightYellow
            End If
            If ProSinMdl01.Para2 = "IN" Then
                ChosePkBth.Enabled = False
                BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
                BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
                BtnPkDel.BackColor = System.Drawing.Color.LightYellow
                BtnInsert.BackColor = System.Drawing.Color.Yellow
            End If
            ' In PK mode the status label and the return button are hidden.
            Me.LblPkStatu.Visible = False
            Me.BtnRtnToChoPi.Visible = False
        End If
        ' Rs1ColmSize multiplies the widths of most columns. Columns 5, 7, 9, 16, 17 and 18 use
        ' fixed widths that ignore it, and columns 15, 19 and 20 keep their default width.
        Rs1ColmSize = 1
        DGd1.GridColor = Color.LightBlue
        Me.DGd1.RowHeadersVisible = False
        ' Twenty-one columns are needed because each row array built below carries exactly 21
        ' values, Txt0 through Txt20, in column order.
        Me.DGd1.ColumnCount = 21
        Me.DGd1.ColumnHeadersVisible = True '顯示記錄分欄規格與名稱（標題）
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.ColumnHeadersHeight = ScrRate * 400
        DGd1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing '不可改變大小
        ' LightYellow default backgrounds mark input columns: 0, 4, 6, 8, 10, 11, 12 and 13. The
        ' row colouring further down overrides this for cells 0, 8 and 13 when column 17 starts
        ' with 1 to 5.
        Me.DGd1.Columns(0).Name = "序號"
        Me.DGd1.Columns(0).Width = ScrRate2 * Rs1ColmSize * 370
        Me.DGd1.Columns(0).DefaultCellStyle.BackColor = Color.LightYellow  '可輸入欄的顏色
        Me.DGd1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight  '資料的對應位置
        Me.DGd1.Columns(1).Name = "何單出貨"
        Me.DGd1.Columns(1).Width = ScrRate2 * Rs1ColmSize * 1200
        Me.DGd1.Columns(1).ReadOnly = True '這欄的資料不可修改
        Me.DGd1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DGd1.Columns(2).Name = "第幾筆"
        Me.DGd1.Columns(2).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(2).ReadOnly = True
        Me.DGd1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(3).Name = "客序號"
        Me.DGd1.Columns(3).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(3).ReadOnly = True
        Me.DGd1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(4).Name = "箱"
        Me.DGd1.Columns(4).Width = ScrRate2 * Rs1ColmSize * 450

        Me.DGd1.Columns(4).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(5).Name = "-"
        ' The narrow separator columns "-", "附" and "@" stay a fixed width, so they do not grow
        ' when Rs1ColmSize is changed.
        Me.DGd1.Columns(5).Width = ScrRate2 * 160
        Me.DGd1.Columns(5).ReadOnly = True
        Me.DGd1.Columns(6).Name = "號"
        Me.DGd1.Columns(6).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(6).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(7).Name = "附"
        Me.DGd1.Columns(7).Width = ScrRate2 * 300
        Me.DGd1.Columns(8).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(8).Name = "箱數"
        Me.DGd1.Columns(8).Width = ScrRate2 * Rs1ColmSize * 400
        Me.DGd1.Columns(8).ReadOnly = True
        Me.DGd1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(9).Name = "@"
        Me.DGd1.Columns(9).Width = ScrRate2 * 180
        Me.DGd1.Columns(9).ReadOnly = True
        Me.DGd1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(10).Name = "數量"
        Me.DGd1.Columns(10).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(10).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(11).Name = "淨重"
        Me.DGd1.Columns(11).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(11).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(12).Name = "毛重"
        Me.DGd1.Columns(12).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(12).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(13).Name = "材積"
        Me.DGd1.Columns(13).Width = ScrRate2 * Rs1ColmSize * 450
        Me.DGd1.Columns(13).DefaultCellStyle.BackColor = Color.LightYellow
        Me.DGd1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGd1.Columns(14).Name = "原廠編號"
        Me.DGd1.Columns(14).ReadOnly = True
        Me.DGd1.Columns(14).Width = ScrRate2 * Rs1ColmSize * 1400
        Me.DGd1.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DGd1.Columns(15).Name = "P/I品名"
        Me.DGd1.Columns(15).ReadOnly = True
        Me.DGd1.Columns(16).Name = "工廠"
        Me.DGd1.Columns(16).ReadOnly = True
        Me.DGd1.Columns(16).Width = ScrRate2 * 700
        Me.DGd1.Columns(17).Name = "C"
        Me.DGd1.Columns(17).Width = ScrRate2 * 180
        Me.DGd1.Columns(17).ReadOnly = True
        Me.DGd1.Columns(18).Name = "裝箱種類"
        Me.DGd1.Columns(18).Width = ScrRate2 * 1000
        Me.DGd1.Columns(18).ReadOnly = True
        ' Columns 19 and 20 get no header text but still receive Txt19 and Txt20 from every row
        ' array.
        Me.DGd1.Columns(19).Name = ""
        Me.DGd1.Columns(20).Name = ""

        '在PanelRs1Pk的下方畫LabelNwGw標籤
        TxtR1Show = "PKAM" '顯示PK資料（不全顯示）

        ' LabelNwGw is anchored to the bottom of DGd1. If the grid height changes, the label
        ' follows.
        Me.LabelNwGw.Top = Me.DGd1.Top + Me.DGd1.Height
        Me.LabelNwGw.Left = 0
        Me.LabelNwGw.Width = Me.DGd1.Width
        Me.LabelNwGw.Height = ScrRate * 300
        Me.LabelNwGw.AutoEllipsis = True
        Me.LabelNwGw.TextAlign = ContentAlignment.MiddleLeft '對齊方式
        Me.LabelNwGw.BorderStyle = BorderStyle.FixedSingle ' 有單線外型以方便顯示
        Me.LabelNwGw.BackColor = Color.White '設定背景顏色
        Me.LabelNwGw.ForeColor = Color.Blue '藍色
        ' The volume unit depends on ExpTableStru.FRTCAC: "2" labels the total as CBM, and any
        ' other value labels the same TTMEA figure as CFT. Boxes, gross weight and last box number
        ' are shown unchanged in both cases.
        If ExpTableStru.FRTCAC = "2" Then
            Me.LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        Else
            Me.LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        End If

        ' BOF and EOF are both true only for an empty recordset. In that case the method leaves
        ' with the layout done and the grid empty. All the cursor moves below therefore run only
        ' when Rs1 has at least one record.
        If ProSinMdl01.Rs1.BOF And ProSinMdl01.Rs1.EOF Then
            Exit Sub
        End If

        ' Requery discards the cursor position, so Index must be set again to "ITMREC" before Seek
        ' can look up BgnItemRs1 by that key.
        ProSinMdl01.Rs1.Requery() '這三行會執行比較久
        ProSinMdl01.Rs1.Index = "ITMREC"
        ' On the first showing, the page starts at the first record and BeginShowRs1 is switched
        ' to "N", so later calls resume from the stored BgnItemRs1. If Seek finds no matching key,
        ' it leaves Rs1 at EOF, and the page falls back to the first record.
        If BeginShowRs1 = "Y" Then
            ProSinMdl01.Rs1.MoveFirst()
            BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
            BeginShowRs1 = "N"  '用不著了馬上關掉
        Else
            ProSinMdl01.Rs1.Seek(BgnItemRs1)
            If ProSinMdl01.Rs1.EOF = False Then
                BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
            Else
                ProSinMdl01.Rs1.MoveFirst()
                BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
            End If
        End If

        ' Replaces Nulls in the record under the cursor only. Fields of type 202 (adVarWChar, a
        ' text field) get an empty string and all other types get 0. This lets the field values be
        ' read later without Null handling. Update is called once for each field changed.
        For ami As Integer = 0 To ProSinMdl01.Rs1.Fields.Count - 1      '開始將NUll變成其他值
            If IsDBNull(ProSinMdl01.Rs1.Fields(ami).Value) = True Then
                If ProSinMdl01.Rs1.Fields(ami).Type = 202 Then
                    ProSinMdl01.Rs1.Fields(ami).Value = ""
                Else
                    ProSinMdl01.Rs1.Fields(ami).Value = 0
                End If
                ProSinMdl01.Rs1.Update()
            End If
        Next

        ' The record was just updated, so the recordset is requeried, the ITMREC index is set
        ' again, and the cursor is sought back to BgnItemRs1. That record becomes the first grid
        ' row.
        ProSinMdl01.Rs1.Requery() '這三行會執行比較久
        ProSinMdl01.Rs1.Index = "ITMREC"
        ProSinMdl01.Rs1.Seek(BgnItemRs1)
        ' GG is set to "1" when the cursor stands on a real record. When the seek fails, the
        ' cursor steps back one record and GG becomes "0". FieldValueAdd is called in both cases.
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(1)   
        Dim DA = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}

        ' Every following block moves to the next record. When that hits EOF, it steps back so the
        ' cursor stays on the last record, and GG is set to "0". For example, with 8 records from
        ' the start key, rows 1–8 come from those records. Rows 9–20 each trigger MoveNext to EOF,
        ' MovePrevious back to record 8, and a FieldValueAdd call with GG "0".
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(2)
        Dim DB = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' This is the same step as above for row 3. The blocks up to row 20 differ only in the
        ' array that is filled afterwards.
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(3)
        Dim DC = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(4)
        Dim DD = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(5)
        Dim DE = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(6)
        Dim DF = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(7)
        Dim DG = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(8)
        Dim DH = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(9)
        Dim DI = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(10)
        Dim DJ = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(11)
        Dim DK = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(12)
        Dim DL = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(13)
        Dim DM = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(14)
        Dim DN = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(15)
        Dim DO1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(16)
        Dim DP = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(17)
        Dim DQ = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(18)
        Dim DR = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(19)
        Dim DS = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If
        '(20)
        Dim DT = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' This is a 21st MoveNext after the twentieth row has been copied. Its FieldValueAdd
        ' result is not put into the grid. The step serves to read EndItemRs1.
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd()
            ' EndItemRs1 receives the key of the record that follows the twentieth grid row. With
            ' fewer records, it receives the key of the last record. Example: with 25 records from
            ' the start, it holds record 21's key; with 8, it holds record 8's key.
            EndItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
        Else
            ProSinMdl01.Rs1.MovePrevious()
            EndItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
            ProSinMdl01.GG = "0"
            Call FieldValueAdd()
        End If

        ' All twenty row arrays are gathered in display order, so the grid always gets exactly 20
        ' rows when the recordset is not empty.
        Dim AD() As Object = {DA, DB, DC, DD, DE, DF, DG, DH, DI, DJ, DK, DL, DM, DN, DO1, DP, DQ, DR, DS, DT}
        Dim MA() As String
        ' Each element is a 21-string array. Rows.Add takes it as its parameter array, so the
        ' array positions map one to one onto columns 0 to 20.
        For Each MA In AD
            Me.DGd1.Rows.Add(MA) '在單身增加DB資料（資料庫的資料）
        Next
        '下面這段是在決定顏色型態======================================
        Dim I2 As Object
        ' The loop indexes rows 0 to 19 directly. This works because exactly 20 rows were added
        ' above, and it would fail if that count changed.
        For I2 = 0 To 19
            ' The first character of column 17 selects one colour for cells 0, 1, 3, 7, 8 and 13
            ' to 18: "1" LightGreen, "2" LightPink, "4" LightSeaGreen, "5" Aqua, "3" White. Any
            ' other value leaves the column defaults in place. Cells 2, 4, 5, 6, 9, 10, 11 and 12
            ' are never recoloured, so the input columns 4, 6 and 10 to 12 stay LightYellow.
            If Mid(CStr(DGd1.Rows(I2).Cells(17).Value), 1, 1) = "1" Then
                DGd1.Rows(I2).Cells(0).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(1).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(3).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(7).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(8).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(13).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(14).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(15).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(16).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(17).Style.BackColor = Color.LightGreen
                DGd1.Rows(I2).Cells(18).Style.BackColor = Color.LightGreen
            End If
            If Mid(CStr(DGd1.Rows(I2).Cells(17).Value), 1, 1) = "2" Then
                DGd1.Rows(I2).Cells(0).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(1).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(3).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(7).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(8).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(13).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(14).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(15).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(16).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(17).Style.BackColor = Color.LightPink
                DGd1.Rows(I2).Cells(18).Style.BackColor = Color.LightPink
            End If
            If Mid(CStr(DGd1.Rows(I2).Cells(17).Value), 1, 1) = "4" Then
                DGd1.Rows(I2).Cells(0).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(1).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(3).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(7).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(8).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(13).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(14).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(15).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(16).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(17).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(I2).Cells(18).Style.BackColor = Color.LightSeaGreen
            End If

            ' The tests are independent Ifs, but only one can match, because each checks a
            ' different first character of the same cell.
            If Mid(CStr(DGd1.Rows(I2).Cells(17).Value), 1, 1) = "5" Then
                DGd1.Rows(I2).Cells(0).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(1).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(3).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(7).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(8).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(13).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(14).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(15).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(16).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(17).Style.BackColor = Color.Aqua
                DGd1.Rows(I2).Cells(18).Style.BackColor = Color.Aqua
            End If
            ' "3" resets the coloured cells to White, which also removes the LightYellow default
            ' from input cells 0, 8 and 13.
            If Mid(CStr(DGd1.Rows(I2).Cells(17).Value), 1, 1) = "3" Then
                DGd1.Rows(I2).Cells(0).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(1).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(3).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(7).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(8).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(13).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(14).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(15).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(16).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(17).Style.BackColor = Color.White
                DGd1.Rows(I2).Cells(18).Style.BackColor = Color.White
            End If
        Next
        '再設定每一小格的高度
        Dim R0 As DataGridViewRow = DGd1.Rows(0)
        ' Each row gets one twenty-third of the grid height, so the header and all 20 rows fit
        ' inside the grid. Example: with ScrRate 0.1 the grid is 450 high. 450/23 = 19.57 rounds
        ' to a row height of 20, and 20 rows take 400. With the 40-high header, the total is 440.
        R0.Height = DGd1.Height / 23

        Dim R1 As DataGridViewRow = DGd1.Rows(1)
        R1.Height = DGd1.Height / 23

        Dim R2 As DataGridViewRow = DGd1.Rows(2)
        R2.Height = DGd1.Height / 23

        Dim R3 As DataGridViewRow = DGd1.Rows(3)
        R3.Height = DGd1.Height / 23

        Dim R4 As DataGridViewRow = DGd1.Rows(4)
        R4.Height = DGd1.Height / 23

        Dim R5 As DataGridViewRow = DGd1.Rows(5)
        R5.Height = DGd1.Height / 23

        Dim R6 As DataGridViewRow = DGd1.Rows(6)
        R6.Height = DGd1.Height / 23

        Dim R7 As DataGridViewRow = DGd1.Rows(7)
        R7.Height = DGd1.Height / 23

        Dim R8 As DataGridViewRow = DGd1.Rows(8)
        R8.Height = DGd1.Height / 23

        Dim R9 As DataGridViewRow = DGd1.Rows(9)
        R9.Height = DGd1.Height / 23

        Dim R10 As DataGridViewRow = DGd1.Rows(10)
        R10.Height = DGd1.Height / 23

        Dim R11 As DataGridViewRow = DGd1.Rows(11)
        R11.Height = DGd1.Height / 23

        Dim R12 As DataGridViewRow = DGd1.Rows(12)
        R12.Height = DGd1.Height / 23

        Dim R13 As DataGridViewRow = DGd1.Rows(13)
        R13.Height = DGd1.Height / 23

        Dim R14 As DataGridViewRow = DGd1.Rows(14)
        R14.Height = DGd1.Height / 23

        Dim R15 As DataGridViewRow = DGd1.Rows(15)
        R15.Height = DGd1.Height / 23

        Dim R16 As DataGridViewRow = DGd1.Rows(16)
        R16.Height = DGd1.Height / 23

        Dim R17 As DataGridViewRow = DGd1.Rows(17)
        R17.Height = DGd1.Height / 23

        Dim R18 As DataGridViewRow = DGd1.Rows(18)
        R18.Height = DGd1.Height / 23

        Dim R19 As DataGridViewRow = DGd1.Rows(19)
        ' Rows 0 to 19 all get the same height, matching the fixed 20-row page.
        R19.Height = DGd1.Height / 23
    End Sub


End Class
