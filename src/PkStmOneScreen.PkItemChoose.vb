' Lays out the packing-item screen and fills the 21-column grid DGd1 with one page of 20 rows
' taken from the shared recordset Rs1. The form, the text panel and PanelRs1Pk are sized from
' ScrRate for heights and ScrRate2 for widths. The action buttons are chained left to right, and
' the one matching the mode in Para2 is painted yellow. Rs1 is requeried, positioned through its
' ITMREC index at the saved start key BgnItemRs1, and walked forward; at each step FieldValueAdd
' runs and the Txt0–Txt20 text boxes are copied into a string array that becomes one grid row. The
' keys of the first and last shown records end up in BgnItemRs1 and EndItemRs1, and setting
' BeginShowRs1 to "Y" before the call restarts the page at the first record.
Option Strict Off
Option Explicit On
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Needs Rs1 open with an "ITMREC" index usable by Seek, and ScrRate and ScrRate2 already set.
    ''' It can run more than once on the same form, so every size, colour and caption it relies on
    ''' is set again here rather than kept from an earlier call.
    ''' </summary>
    Public Sub PkItemChoose()
        ' Each of the twenty arrays keeps a copy of one row. Txt0–Txt20 are overwritten by every
        ' FieldValueAdd call, so their text has to be copied out before the cursor moves on.
        Dim ZA(), ZB(), ZC(), ZD(), ZE(), ZF(), ZG(), ZH(), ZI(), ZJ(), ZK(), ZL(), ZM(), ZN(), ZO(), ZP(), ZQ(), ZR(), ZS(), ZT() As String

        Dim I, MyRowS, MyLen As Integer
        Dim Jj As Object

        ' BtnMainPi is disabled here and nothing in this method enables it again.
        BtnMainPi.Enabled = False

        ' The form is pinned to the top-left corner. Its size is a fixed base of 8000 by 9600
        ' scaled per axis; for example, ScrRate 0.1 gives a height of 800.
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = 8000 * ScrRate
        Me.Width = 9600 * ScrRate2

        ' Hiding the other two result panels leaves PanelText1 and PanelRs1Pk as the only panels
        ' shown.
        PanelRs2Pirc.Visible = False
        PanelRs5Pi.Visible = False

        PanelText1.Visible = True
        ' Panels stack downwards with a 50*ScrRate gap: PanelText1 starts under BtnMainPi, and
        ' PanelRs1Pk starts under PanelText1.
        PanelText1.Top = BtnMainPi.Top + BtnMainPi.Height + (50 * ScrRate)
        PanelText1.Left = 0
        PanelText1.Height = ScrRate * 1200
        PanelText1.Width = 9600 * ScrRate2
        ' PiodrItemInput is called only after PanelText1 is visible and placed, and before the
        ' grid panel is built.
        PiodrItemInput()

        PanelRs1Pk.Visible = True
        PanelRs1Pk.Top = PanelText1.Top + PanelText1.Height + (50 * ScrRate)
        ' Me.Left was set to 0 above, so the panel's Left is also 0.
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Height = ScrRate * 5700
        PanelRs1Pk.Width = 9600 * ScrRate2
        TxtR1Show = "PKAM"

        BtnPkAdd.Visible = True
        ' The first colouring marks a button only when both Para2 and NowOPerType match. It covers
        ' AD, AM and DL; the PK block further down sets the colours again.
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
        ' Each button's Left is the previous button's Left plus its Width. With ScrRate2 = 0.1 the
        ' buttons span 0–80, 80–145, 145–210, 210–275, 275–340, 340–410 and 410–660, so the row
        ' uses 6600 of the 9600 scaled width.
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
        BtnChRs1Size.BackColor = Color.LightGreen
        BtnChRs1Size.Top = 0
        BtnChRs1Size.Left = BtnExcel.Left + BtnExcel.Width
        BtnChRs1Size.Height = ScrRate * 250
        BtnChRs1Size.Width = ScrRate2 * 2500
        ' This wide green button carries an instruction caption: for modify, delete and insert, a
        ' serial number must be picked first.
        BtnChRs1Size.Text = "修改,刪項,插項 請先點選序號"

        BtnRs1Up.Visible = True
        ' The paging buttons, the search label and the search box form a second row 20*ScrRate
        ' below the first row of buttons.
        BtnRs1Up.Top = BtnPkAdd.Top + BtnPkAdd.Height + (20 * ScrRate)
        BtnRs1Up.Left = BtnPkAdd.Left
        BtnRs1Up.Height = ScrRate * 250
        BtnRs1Up.Width = ScrRate2 * 800
        BtnRs1Up.Text = "上一頁"
        BtnRs1Down.Visible = True
        BtnRs1Down.Top = BtnPkAdd.Top + BtnPkAdd.Height + (20 * ScrRate)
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
        TextRs1Seek.Top = BtnRs1Up.Top
        TextRs1Seek.Left = LabelRs1Seek.Left + LabelRs1Seek.Width
        TextRs1Seek.Width = ScrRate2 * 1500
        TextRs1Seek.Height = ScrRate * 250
        ' If the box still shows its own control name as text, that text is cleared so the search
        ' starts empty.
        If Trim(TextRs1Seek.Text) = "TextRs1Seek" Then
            TextRs1Seek.Text = ""
        End If
        ' Search input is limited to 5 characters.
        TextRs1Seek.MaxLength = 5


        ' The old rows are cleared first so that the rows added later start at index 0. The tint
        ' and height code at the end addresses rows 0–19 by index.
        DGd1.Rows.Clear()

        PanelRs1Pk.BorderStyle = BorderStyle.FixedSingle

        ' The panel neither scrolls nor grows. In scaled units the grid starts at 250+20+250 = 520
        ' and ends at 5020, and the summary label ends at 5320, which is inside the panel height
        ' of 5700.
        PanelRs1Pk.AutoScroll = False
        PanelRs1Pk.AutoSize = False

        ' Grid size and position are set only in PK mode. In other modes the grid keeps its
        ' earlier geometry, but it still gets columns and rows below.
        If NowOPerType = "PK" Then
            DGd1.Visible = True
            DGd1.Height = ScrRate * 4500
            DGd1.Width = PanelRs1Pk.Width
            DGd1.Top = (BtnRs1Up.Top + BtnRs1Up.Height)
            DGd1.Left = PanelRs1Pk.Left

            '由箱數INPUT回傳也會執行, 故判斷
            If Para2 = "AD" Then
                ' In each of the four modes ChosePkBth is disabled and exactly one of the four
                ' edit buttons is yellow. IN is highlighted only here, not by the earlier
                ' colouring.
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
            '可以先不用做, 只是多加一入口, 增加速度
        End If

        ' Rs1ColmSize multiplies most column widths. With 1, column 1 is 1200*ScrRate2 wide, and a
        ' value of 2 would double those columns.
        Rs1ColmSize = 1   '1:大畫面,  2:小畫面

        DGd1.GridColor = Color.LightBlue
        DGd1.RowHeadersVisible = False

        ' 21 columns match the 21 elements of each row array (Txt0–Txt20). Rows.Add puts element n
        ' into column n.
        DGd1.ColumnCount = 21
        DGd1.ColumnHeadersVisible = True
        ' Users cannot add or delete grid rows directly, so the grid always holds exactly the rows
        ' added by this method.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.ColumnHeadersHeight = ScrRate * 400
        DGd1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' LightYellow marks the columns left editable (0, 3, 5, 6, 9, 10, 11 and 12). The others
        ' are ReadOnly.
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(0).Width = ScrRate2 * Rs1ColmSize * 370
        DGd1.Columns(0).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(1).Name = "何單出貨"
        DGd1.Columns(1).Width = ScrRate2 * Rs1ColmSize * 1200
        DGd1.Columns(1).ReadOnly = True
        DGd1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The header of column 2 depends on CaseType; only "RT" gets the first caption.
        If CaseType = "RT" Then
            DGd1.Columns(2).Name = "客序號"
        Else
            DGd1.Columns(2).Name = "第幾筆"
        End If
        DGd1.Columns(2).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(2).ReadOnly = True
        DGd1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(3).Name = "箱"
        DGd1.Columns(3).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(3).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(4).Name = "-"
        ' Columns 4, 6, 8, 15, 16 and 17 use fixed widths that do not scale with Rs1ColmSize.
        DGd1.Columns(4).Width = ScrRate2 * 160
        DGd1.Columns(4).ReadOnly = True
        DGd1.Columns(5).Name = "號"
        DGd1.Columns(5).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(5).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(6).Name = "附"
        DGd1.Columns(6).Width = ScrRate2 * 300
        DGd1.Columns(6).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(7).Name = "箱數"
        DGd1.Columns(7).Width = ScrRate2 * Rs1ColmSize * 400
        DGd1.Columns(7).ReadOnly = True
        DGd1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(8).Name = "@"
        DGd1.Columns(8).Width = ScrRate2 * 180
        DGd1.Columns(8).ReadOnly = True
        DGd1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(9).Name = "數量"
        DGd1.Columns(9).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(9).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(10).Name = "淨重"
        DGd1.Columns(10).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(10).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(11).Name = "毛重"
        DGd1.Columns(11).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(11).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(12).Name = "材積"
        DGd1.Columns(12).Width = ScrRate2 * Rs1ColmSize * 450
        DGd1.Columns(12).DefaultCellStyle.BackColor = Color.LightYellow
        DGd1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(13).Name = "原廠編號"
        DGd1.Columns(13).ReadOnly = True
        DGd1.Columns(13).Width = ScrRate2 * Rs1ColmSize * 1400
        DGd1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Column 14 has no explicit width, so it keeps the grid's default.
        DGd1.Columns(14).Name = "P/I品名"
        DGd1.Columns(14).ReadOnly = True
        DGd1.Columns(15).Name = "工廠"
        DGd1.Columns(15).ReadOnly = True
        DGd1.Columns(15).Width = ScrRate2 * 700
        DGd1.Columns(16).Name = "C"
        DGd1.Columns(16).Width = ScrRate2 * 180
        DGd1.Columns(16).ReadOnly = True
        DGd1.Columns(17).Name = "裝箱種類"
        DGd1.Columns(17).Width = ScrRate2 * 1000
        DGd1.Columns(17).ReadOnly = True
        ' Columns 18–20 have empty headers but still receive the Txt18–Txt20 values.
        DGd1.Columns(18).Name = ""
        DGd1.Columns(18).Name = ""
        DGd1.Columns(19).Name = ""
        DGd1.Columns(20).Name = ""

        TxtR1Show = "PKAM"


        ' The summary label sits directly under the grid and is as wide as it.
        LabelNwGw.Top = DGd1.Top + DGd1.Height
        LabelNwGw.Left = 0
        LabelNwGw.Width = DGd1.Width
        LabelNwGw.Height = ScrRate * 300 '20171213 350===>300
        LabelNwGw.AutoEllipsis = True
        LabelNwGw.TextAlign = ContentAlignment.MiddleLeft
        LabelNwGw.BorderStyle = BorderStyle.FixedSingle
        LabelNwGw.BackColor = Color.White
        LabelNwGw.ForeColor = Color.Blue

        ' When FRTCAC is "2", the total volume is labelled in CBM; any other value labels the same
        ' TTMEA figure in CFT. TTPKG, TTMEA, TTGW and LASTPKG are shown as they are, with no
        ' conversion.
        If ExpTableStru.FRTCAC = "2" Then
            LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        Else
            LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
        End If
        ' With an empty recordset, BOF and EOF are both true. The method ends with layout, columns
        ' and the summary label set and the grid left with no rows, so the row-by-index code below
        ' never runs against an empty grid.
        If Rs1.BOF And Rs1.EOF Then
            Exit Sub
        End If
        Rs1.Requery()        'SHOW的記錄則RECCOUNT會變,,有SORT.PK,IT, AUT.SH,OR 不同, RECCOUNT就會變
        ' The index is set again after every Requery, before any Seek that depends on it.
        Rs1.Index = "ITMREC"
        ' On a first show, the page starts at the first record and the flag is cleared, so later
        ' calls resume from the saved key.
        If (BeginShowRs1 = "Y") Then
            Rs1.MoveFirst()
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            BeginShowRs1 = "N"
        Else    '用BGN SEEK資料
            ' If the saved key no longer exists, Seek leaves the cursor at EOF and the page falls
            ' back to the first record.
            Rs1.Seek(BgnItemRs1)
            If Rs1.EOF = False Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value 'BGN一定有值,因第一筆PKAD1.....
            Else
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' Only the record under the cursor, the page's start record, is checked. Each null field
        ' is replaced and written back at once.
        For I = 0 To Rs1.Fields.Count - 1 '填補空白欄位, 因ADD實會增加資料, 反而是別回傳
            If IsDBNull(Rs1.Fields(I).Value) Then
                ' Fields whose Type is 202 get an empty string; every other type gets 0.
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Requery drops the cursor position, so the start record is found again by its key before
        ' reading begins.
        Rs1.Requery()        'SHOW的記錄則RECCOUNT會變,,有SORT.PK,IT, AUT.SH,OR 不同, RECCOUNT就會變
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1)
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            ' If the key is not found, MovePrevious from EOF lands on the last record, and that
            ' record is used with GG "0".
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If

        ' The first row is copied right after the start record has been loaded.
        ZA = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' Each of the next nineteen steps follows one pattern. It moves forward; on EOF it steps
        ' back to the last record and uses GG "0". With three records R1–R3, rows one to three are
        ' R1–R3 with GG "1", and every later row reloads R3 with GG "0". The cursor never stays
        ' past EOF.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZB = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZC = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZD = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZE = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZF = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ' The number of steps is fixed, not taken from the record count, so the page always
        ' produces exactly 20 rows.
        ZG = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZH = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZI = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZJ = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZK = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZL = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZM = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ' Every step copies all 21 text boxes, including the empty-header columns, so each array
        ' has the same shape as the grid.
        ZN = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZO = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZP = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZQ = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZR = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZS = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}
        ' The last step also saves EndItemRs1. It is the key of the twentieth record when one
        ' exists, otherwise the key of the last record, read after stepping back from EOF.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"    '1克為BGN PI項
            FieldValueAdd()
            EndItemRs1 = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            EndItemRs1 = Rs1.Fields("ITMREC").Value
            GG = "0"    '0PKAD, 空白
            FieldValueAdd()
        End If
        ZT = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text, Txt17.Text, Txt18.Text, Txt19.Text, Txt20.Text}

        ' The arrays are added in order, so grid row n holds the values from step n.
        Dim A() As Object = {ZA, ZB, ZC, ZD, ZE, ZF, ZG, ZH, ZI, ZJ, ZK, ZL, ZM, ZN, ZO, ZP, ZQ, ZR, ZS, ZT}
        For Each x As String() In A
            DGd1.Rows.Add(x)
        Next
        ' Tints are applied after all rows exist. The loop runs over indices 0 to 19, matching the
        ' twenty added rows.
        For Jj = 0 To 19
            ' The first character of column 16 picks the colour: "1" LightGreen, "2" LightPink,
            ' "4" LightSeaGreen, "5" Aqua, "3" White. Any other value, including an empty one,
            ' leaves the column defaults.
            If Mid(DGd1.Rows(Jj).Cells(16).Value, 1, 1) = "1" Then
                ' Only cells 0, 1, 2, 6, 7 and 12–16 are tinted; the weight and quantity cells
                ' keep their column colour.
                DGd1.Rows(Jj).Cells(0).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(1).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(2).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(6).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(7).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(12).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(13).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(14).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(15).Style.BackColor = Color.LightGreen
                DGd1.Rows(Jj).Cells(16).Style.BackColor = Color.LightGreen
            End If
            If Mid(DGd1.Rows(Jj).Cells(16).Value, 1, 1) = "2" Then
                DGd1.Rows(Jj).Cells(0).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(1).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(2).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(6).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(7).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(12).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(13).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(14).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(15).Style.BackColor = Color.LightPink
                DGd1.Rows(Jj).Cells(16).Style.BackColor = Color.LightPink
            End If
            If Mid(DGd1.Rows(Jj).Cells(16).Value, 1, 1) = "4" Then
                DGd1.Rows(Jj).Cells(0).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(1).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(2).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(6).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(7).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(12).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(13).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(14).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(15).Style.BackColor = Color.LightSeaGreen
                DGd1.Rows(Jj).Cells(16).Style.BackColor = Color.LightSeaGreen
            End If
            If Mid(DGd1.Rows(Jj).Cells(16).Value, 1, 1) = "5" Then
                DGd1.Rows(Jj).Cells(0).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(1).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(2).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(6).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(7).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(12).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(13).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(14).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(15).Style.BackColor = Color.Aqua
                DGd1.Rows(Jj).Cells(16).Style.BackColor = Color.Aqua
            End If
            If Mid(DGd1.Rows(Jj).Cells(16).Value, 1, 1) = "3" Then
                ' For code "3", White replaces the LightYellow default on cells 0, 6 and 12 as
                ' well.
                DGd1.Rows(Jj).Cells(0).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(1).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(2).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(6).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(7).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(12).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(13).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(14).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(15).Style.BackColor = Color.White
                DGd1.Rows(Jj).Cells(16).Style.BackColor = Color.White
            End If
        Next
        ' Each row gets one twenty-third of the grid height. With ScrRate 0.2 the grid is 900, and
        ' 900/23 ≈ 39.1, stored as 39. Twenty rows (about 3913*ScrRate) plus the 400*ScrRate
        ' header stay under the 4500*ScrRate grid height.
        Dim row As DataGridViewRow = DGd1.Rows(0)
        row.Height = DGd1.Height / 23
        Dim row0 As DataGridViewRow = DGd1.Rows(1)
        row0.Height = DGd1.Height / 23
        Dim row1 As DataGridViewRow = DGd1.Rows(2)
        row1.Height = DGd1.Height / 23
        Dim row2 As DataGridViewRow = DGd1.Rows(3)
        row2.Height = DGd1.Height / 23
        Dim row3 As DataGridViewRow = DGd1.Rows(4)
        row3.Height = DGd1.Height / 23
        Dim row4 As DataGridViewRow = DGd1.Rows(5)
        row4.Height = DGd1.Height / 23
        Dim row5 As DataGridViewRow = DGd1.Rows(6)
        row5.Height = DGd1.Height / 23
        Dim row6 As DataGridViewRow = DGd1.Rows(7)
        row6.Height = DGd1.Height / 23
        Dim row7 As DataGridViewRow = DGd1.Rows(8)
        row7.Height = DGd1.Height / 23
        Dim row8 As DataGridViewRow = DGd1.Rows(9)
        row8.Height = DGd1.Height / 23
        Dim row9 As DataGridViewRow = DGd1.Rows(10)
        row9.Height = DGd1.Height / 23
        Dim row10 As DataGridViewRow = DGd1.Rows(11)
        row10.Height = DGd1.Height / 23
        Dim row11 As DataGridViewRow = DGd1.Rows(12)
        row11.Height = DGd1.Height / 23
        Dim row12 As DataGridViewRow = DGd1.Rows(13)
        row12.Height = DGd1.Height / 23
        Dim row13 As DataGridViewRow = DGd1.Rows(14)
        row13.Height = DGd1.Height / 23
        Dim row14 As DataGridViewRow = DGd1.Rows(15)
        row14.Height = DGd1.Height / 23
        Dim row15 As DataGridViewRow = DGd1.Rows(16)
        row15.Height = DGd1.Height / 23
        Dim row16 As DataGridViewRow = DGd1.Rows(17)
        row16.Height = DGd1.Height / 23
        Dim row17 As DataGridViewRow = DGd1.Rows(18)
        row17.Height = DGd1.Height / 23
        Dim row18 As DataGridViewRow = DGd1.Rows(19)
        row18.Height = DGd1.Height / 23
    End Sub
End Class
