' Builds and fills the item-selection screen of the packing-list step. It sizes the form and the
' PanelRs5Pi panel and lays out a row of mode buttons, a paging and search row, the DGd5 grid and
' six help labels. It then reads one page of 20 records from Rs5 into the grid. Shared state
' drives the layout: NowRs5Size sets panel width and column scale, BeginEndMerge switches the
' button set and which grid columns can be edited, and NowIndexRs5 picks the ITMREC or FCTY index.
' The page start is kept in BgnItemRs5 and BgnRecNoRs5 so a later call resumes there, and the page
' end goes to EndItemRs5 and EndRecNoRs5.
Imports ADODB
Partial Public Class PkStmOneScreen
    Inherits Form

    ''' <summary>
    ''' Rs5 must already be open on an indexed table that supports Index and Seek. Each call redraws
    ''' the same controls, clears and refills the grid, and after the first call resumes at the
    ''' saved start key instead of the first record.
    ''' </summary>
    Public Sub PiItemShow()
        '二.確定後(PiItemShow), 若有錯'--------------------------------------
        Me.Text = NowOPerType & MergeQty
        ' An empty recordset stops here, before any control is moved or the grid is cleared, so
        ' everything except the caption keeps its previous layout.
        If Rs5.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Exit Sub
        End If
        Me.Visible = True
        ' The form is pinned to the top-left corner. Vertical sizes scale by ScrRate and
        ' horizontal sizes and positions by ScrRate2, and the whole method keeps that split.
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
        '======================================================
        PanelRs2Pirc.Visible = False
        ' Buttons for other steps are hidden first. The merge branch below turns on only the
        ' buttons that belong to the current mode.
        Btn2to1.Visible = False
        Btnmtom.Visible = False
        Btnparts.Visible = False
        BtnChoOk.Visible = False

        BtnMerge.Visible = False
        BtnToPkg.Visible = False
        BtnDoToPk.Visible = False

        ' Each name is built by appending the digit, so r5 from 0 to 6 hides Rs5Label10 through
        ' Rs5Label16 and Rs5Text10 through Rs5Text16. Every one of these names must exist in the
        ' panel, because the string lookup returns Nothing for an unknown key.
        For r5 = 0 To 6
            PanelRs5Pi.Controls("Rs5Label1" & r5).Visible = False
            PanelRs5Pi.Controls("Rs5Text1" & r5).Visible = False
        Next
        TxtR1Show = "ODAM"
        '=====================================================================
        '四: 先產生 panel (PanelRs5Pi) ,  顯示所有資料...才是重點.....
        '=====================================================================
        PanelRs5Pi.Visible = True
        PanelRs5Pi.BorderStyle = BorderStyle.FixedSingle
        PanelRs5Pi.AutoScroll = False
        PanelRs5Pi.AutoSize = False
        ' The panel is placed ScrRate * 50 below BtnMainPi, so BtnMainPi must already have its
        ' final position and height.
        PanelRs5Pi.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        '--------------------------------------------------------
        '將 RS5 放大 還是 縮小----2013.02.06 加入
        '--------------------------------------------------------
        If NowRs5Size = "SMALL" Then
            ' SMALL puts a narrow panel on the right, with left and width both 4800 scaled, while
            ' the other case is wider and starts further left. Rs5ColmSise scales the widths of
            ' columns 2 to 7 and 12. For example, with ScrRate2 = 0.1 a 500 column is 50 at scale
            ' 1 and 57.5, rounded to 58, at scale 1.15.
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
        ' BtnFcty
        BtnFcty.Visible = True
        ' The top-row buttons abut: each Left is the previous button's Left plus its Width. An
        ' extra ScrRate2 * 100 gap appears only before the merge button and before the size
        ' button.
        BtnFcty.Top = 0
        BtnFcty.Left = 0
        BtnFcty.Height = ScrRate * 250
        BtnFcty.Width = ScrRate2 * 800
        BtnFcty.Text = "工廠順序"
        '------------------------------------------------------
        '6.BtnItem
        BtnItem.Visible = True
        BtnItem.Top = 0
        BtnItem.Left = BtnFcty.Left + BtnFcty.Width
        BtnItem.Height = ScrRate * 250
        BtnItem.Width = ScrRate2 * 800
        BtnItem.Text = "序號順序"
        '=================================================
        If BeginEndMerge = "Y" Then '開始就是併箱狀態-------------------------------
            ' In merge mode the merge button shows the merge caption and BtnToPkg follows it.
            ' Otherwise the button shows the non-merge caption and BtnDoToPk takes that slot. In
            ' both cases BtnChRs5Size is placed after the second button, and its caption offers
            ' the opposite of the current NowRs5Size.
            BtnDoToPk.Visible = False
            BtnMerge.Visible = True
            BtnMerge.Top = 0
            BtnMerge.Left = BtnItem.Left + BtnItem.Width + ScrRate2 * 100
            BtnMerge.Height = ScrRate * 250
            BtnMerge.Width = ScrRate2 * 800
            BtnMerge.Text = "併箱模式"

            BtnToPkg.Visible = True
            BtnToPkg.Top = 0
            BtnToPkg.Left = BtnMerge.Left + BtnMerge.Width
            BtnToPkg.Height = ScrRate * 250
            BtnToPkg.Width = ScrRate2 * 950
            BtnToPkg.Text = "輸入箱號.."
            '17.改變RS5顯示大小---------------------------------------------------
            BtnChRs5Size.Visible = True
            BtnChRs5Size.Top = 0
            BtnChRs5Size.Left = BtnToPkg.Left + BtnToPkg.Width + ScrRate2 * 100
            BtnChRs5Size.Height = ScrRate * 250
            BtnChRs5Size.Width = ScrRate2 * 800
            If NowRs5Size = "SMALL" Then
                BtnChRs5Size.Text = "放大編輯"
            Else
                BtnChRs5Size.Text = "縮小編輯"
            End If
            '轉到裝箱單模式-----------------------------------------------
        Else
            BtnToPkg.Visible = False
            BtnMerge.Visible = True
            BtnMerge.Top = 0
            BtnMerge.Left = BtnItem.Left + BtnItem.Width + ScrRate2 * 100
            BtnMerge.Height = ScrRate * 250
            BtnMerge.Width = ScrRate2 * 800
            BtnMerge.Text = "非併箱"

            BtnDoToPk.Visible = True
            BtnDoToPk.Top = 0
            BtnDoToPk.Left = BtnMerge.Left + BtnMerge.Width
            BtnDoToPk.Height = ScrRate * 250
            BtnDoToPk.Width = ScrRate2 * 950
            BtnDoToPk.Text = "轉入裝箱單"
            '17.改變RS5顯示大小---------------------------------------------------
            BtnChRs5Size.Visible = True
            BtnChRs5Size.Top = 0
            BtnChRs5Size.Left = BtnDoToPk.Left + BtnDoToPk.Width + ScrRate2 * 100
            BtnChRs5Size.Height = ScrRate * 250
            BtnChRs5Size.Width = ScrRate2 * 800
            If NowRs5Size = "SMALL" Then
                BtnChRs5Size.Text = "放大編輯"
            Else
                BtnChRs5Size.Text = "縮小編輯"
            End If
        End If
        ' BtnRs5Up
        BtnRs5Up.Visible = True
        ' The paging buttons sit side by side, one button height plus ScrRate * 20 below the top
        ' row.
        BtnRs5Up.Top = BtnFcty.Top + BtnFcty.Height + ScrRate * 20
        BtnRs5Up.Left = BtnFcty.Left
        BtnRs5Up.Height = ScrRate * 250
        BtnRs5Up.Width = ScrRate2 * 800
        BtnRs5Up.Text = "上一頁"
        '=====================================================================
        ' BtnRs5Down
        BtnRs5Down.Visible = True
        BtnRs5Down.Top = BtnFcty.Top + BtnFcty.Height + ScrRate * 20
        BtnRs5Down.Left = BtnRs5Up.Left + BtnRs5Up.Width
        BtnRs5Down.Height = ScrRate * 250
        BtnRs5Down.Width = ScrRate2 * 800
        BtnRs5Down.Text = "下一頁"
        '------------------------------------------------------
        '12.Rs5的Seek條 Lbl
        LabelRs5Seek.Visible = True
        ' AutoSize is off so the label keeps its fixed width, and text that does not fit ends in
        ' an ellipsis.
        LabelRs5Seek.AutoEllipsis = True
        LabelRs5Seek.AutoSize = False
        LabelRs5Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs5Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs5Seek.BackColor = Color.White
        LabelRs5Seek.ForeColor = Color.Blue
        ' The seek label and box share the paging row. The label names the key that belongs to the
        ' active index.
        LabelRs5Seek.Top = BtnRs5Up.Top
        LabelRs5Seek.Left = BtnRs5Down.Left + BtnRs5Down.Width
        LabelRs5Seek.Height = ScrRate * 250
        LabelRs5Seek.Width = ScrRate2 * 1500
        If NowIndexRs5 = "ITMREC" Then
            LabelRs5Seek.Text = "輸某一PI序號搜尋->"
        Else
            LabelRs5Seek.Text = "輸某一工廠代碼搜尋->"
        End If
        '-------------------
        '14.RS5的Seek條 Text
        TextRs5Seek.Visible = True
        TextRs5Seek.Top = BtnRs5Up.Top
        TextRs5Seek.Left = LabelRs5Seek.Left + LabelRs5Seek.Width
        TextRs5Seek.Width = ScrRate2 * 1500
        TextRs5Seek.Height = ScrRate * 250
        ' A box that still holds its own control name as text is emptied, so that default text
        ' never reaches a search. Text the user typed is kept across redraws.
        If Trim(TextRs5Seek.Text) = "TextRs5Seek" Then
            TextRs5Seek.Text = ""
        End If
        '輸入序號, 要輸入 8 位-----------------------------------------------
        If NowIndexRs5 = "ITMREC" Then
            ' MaxLength follows the index: 8 characters for an ITMREC key and 5 for a FCTY key.
            TextRs5Seek.MaxLength = 8
        Else
            TextRs5Seek.MaxLength = 5
        End If
        '2.再來,將DGd5 清空
        '=====================================================================
        DGd5.Rows.Clear()
        DGd5.Visible = True
        ' When ChAllRs5Size is "Y" the grid is shorter, 4000 against 4800 scaled. Row height is
        ' later taken as one 24th of this value.
        If ChAllRs5Size = "Y" Then
            DGd5.Height = ScrRate * 4000
        Else
            DGd5.Height = ScrRate * 4800
        End If
        DGd5.Width = PanelRs5Pi.Width - 20
        ' The grid starts directly under the paging row at the panel's left edge and is 20
        ' narrower than the panel.
        DGd5.Top = BtnRs5Up.Top + BtnRs5Up.Height
        DGd5.Left = 0
        DGd5.ScrollBars = ScrollBars.Both
        '======================================================================
        'LabelProcessPi
        LabelProcessPi.Visible = True
        ' LabelProcessPi sits right under the grid, spans its width, and shows the PINO of
        ' ExpTableStru after a fixed prompt.
        LabelProcessPi.Top = DGd5.Top + DGd5.Height
        LabelProcessPi.Left = 0
        LabelProcessPi.Width = DGd5.Width
        LabelProcessPi.Height = ScrRate * 300
        LabelProcessPi.AutoEllipsis = True
        LabelProcessPi.TextAlign = ContentAlignment.MiddleLeft
        LabelProcessPi.BorderStyle = BorderStyle.FixedSingle
        LabelProcessPi.BackColor = Color.White
        LabelProcessPi.ForeColor = Color.Blue
        LabelProcessPi.Text = ">> 目前要加入這批裝箱單出貨的 P/I -->" & ExpTableStru.PINO
        '要用一層的話,就用 非標準包裝的顯示
        If Rs5NoStdPk = "Y" Then


        End If

        '6. 說明  
        '
        For RS2E = 0 To 5
            ' The help labels LblPiExp0 to LblPiExp5 are stacked below LabelProcessPi, starting
            ' after a ScrRate * 50 gap and stepping by ScrRate * 225. For RS2E = 3 the top is
            ' ScrRate * (50 + 675) = ScrRate * 725 below the label's bottom. Purple text marks
            ' merge mode and blue marks non-merge mode.
            PanelRs5Pi.Controls("LblPiExp" & RS2E).Visible = True
            If BeginEndMerge = "Y" Then
                PanelRs5Pi.Controls("LblPiExp" & RS2E).ForeColor = Color.Purple
            Else
                PanelRs5Pi.Controls("LblPiExp" & RS2E).ForeColor = Color.Blue
            End If
            ' The font size is FontRate * 8 points, converted to Single for the Font constructor;
            ' FontRate 1.25, for example, gives 10.
            PanelRs5Pi.Controls("LblPiExp" & RS2E).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 8), FontStyle.Bold)
            PanelRs5Pi.Controls("LblPiExp" & RS2E).Top = LabelProcessPi.Top + LabelProcessPi.Height + ScrRate * 50 + _
                    ScrRate * RS2E * 225
            PanelRs5Pi.Controls("LblPiExp" & RS2E).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & RS2E).Width = DGd5.Width
            PanelRs5Pi.Controls("LblPiExp" & RS2E).Height = ScrRate * 225
        Next
        ' Only the first and fifth help texts differ between the modes: they describe the mode and
        ' name the button to press when done. The others explain the cell colours and the ordering
        ' buttons.
        If BeginEndMerge = "Y" Then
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
        '=======================================================
        '
        DGd5.RowHeadersVisible = False
        DGd5.GridColor = Color.LightGreen
        ' ColumnCount 17 gives one column for each value from Txt0 to Txt16, so each row array
        ' added below fills a row exactly.
        DGd5.ColumnCount = 17
        DGd5.ColumnHeadersVisible = True
        ' With the blank new-row turned off, the grid holds only the 20 rows this method adds.
        DGd5.AllowUserToAddRows = False
        DGd5.AllowUserToDeleteRows = False
        DGd5.ColumnHeadersHeight = ScrRate * 400
        DGd5.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGd5.Columns(0).Name = "選"
        ' Column 0 is the selection column. It stays editable unless its row is locked in the loop
        ' near the end.
        DGd5.Columns(0).Width = ScrRate2 * 1 * 250


        DGd5.Columns(1).Name = "序號"
        DGd5.Columns(1).ReadOnly = True
        DGd5.Columns(1).Width = ScrRate2 * 1 * 420
        DGd5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(2).Name = "箱號1"
        '-------------------------------------------------------------
        '單一箱號改成 可打
        '--------------------------------------------------------------
        If BeginEndMerge = "Y" Then
            DGd5.Columns(2).ReadOnly = True
            DGd5.Columns(2).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(2).ReadOnly = False
            DGd5.Columns(2).DefaultCellStyle.BackColor = Color.Aquamarine
        End If
        DGd5.Columns(2).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(3).Name = "箱號2"
        If BeginEndMerge = "Y" Then
            DGd5.Columns(3).ReadOnly = True
            DGd5.Columns(3).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(3).ReadOnly = False
            DGd5.Columns(3).DefaultCellStyle.BackColor = Color.Aquamarine
        End If
        DGd5.Columns(3).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        DGd5.Columns(4).Name = "1箱數量"
        If BeginEndMerge = "Y" Then
            DGd5.Columns(4).ReadOnly = True
            DGd5.Columns(4).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(4).ReadOnly = False
            DGd5.Columns(4).DefaultCellStyle.BackColor = Color.Aquamarine
        End If
        DGd5.Columns(4).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(5).Name = "淨重"
        If BeginEndMerge = "Y" Then
            DGd5.Columns(5).ReadOnly = True
            DGd5.Columns(5).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(5).ReadOnly = False
            DGd5.Columns(5).DefaultCellStyle.BackColor = Color.Aquamarine
        End If
        DGd5.Columns(5).Width = ScrRate2 * Rs5ColmSise * 500

        DGd5.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(6).Name = "毛重"
        If BeginEndMerge = "Y" Then
            DGd5.Columns(6).ReadOnly = True
            DGd5.Columns(6).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(6).ReadOnly = False
            DGd5.Columns(6).DefaultCellStyle.BackColor = Color.Aquamarine
        End If
        DGd5.Columns(6).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(7).Name = "材積"
        If BeginEndMerge = "Y" Then
            DGd5.Columns(7).ReadOnly = True
            DGd5.Columns(7).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(7).ReadOnly = False
            DGd5.Columns(7).DefaultCellStyle.BackColor = Color.Aquamarine
        End If

        DGd5.Columns(7).Width = ScrRate2 * Rs5ColmSise * 500
        DGd5.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(8).Name = "字母"
        DGd5.Columns(8).Width = ScrRate2 * 1 * 300
        If BeginEndMerge = "Y" Then
            DGd5.Columns(8).ReadOnly = True
            DGd5.Columns(8).DefaultCellStyle.BackColor = Color.White
        Else
            DGd5.Columns(8).ReadOnly = False
            DGd5.Columns(8).DefaultCellStyle.BackColor = Color.Aquamarine
        End If
        DGd5.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        DGd5.Columns(9).Name = "餘數"
        DGd5.Columns(9).ReadOnly = True
        '-------------------------------------------------------
        '更改為單一箱號號 可修改
        '--------------------------------------------------------
        If BeginEndMerge = "Y" Then
            DGd5.Columns(9).ReadOnly = False
            DGd5.Columns(9).DefaultCellStyle.BackColor = Color.Aquamarine
        Else
            DGd5.Columns(9).ReadOnly = True
            DGd5.Columns(9).DefaultCellStyle.BackColor = Color.White
        End If
        DGd5.Columns(9).Width = ScrRate2 * 1 * 250
        DGd5.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(10).Name = "原廠編號"
        DGd5.Columns(10).ReadOnly = True
        DGd5.Columns(10).Width = ScrRate2 * 1.2 * 1000
        DGd5.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        DGd5.Columns(11).Name = "訂購量"
        '若是製造商Item.訂購量 可改
        If CaseType = "ELLEVAN" Then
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
        ' Columns 15 and 16 get no explicit width and keep the grid's default.
        DGd5.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd5.Columns(16).Name = "2次出/裝箱單"
        DGd5.Columns(16).ReadOnly = True
        DGd5.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '==============================================================
        If NowIndexRs5 = "ITMREC" Then

            ' This block settles the page start key, re-querying first so Index and Seek see the
            ' table's current rows. On the first call (BeginShowRs5 = "Y") it takes the first
            ' record in ITMREC order and clears the flag. On later calls it seeks the saved
            ' BgnItemRs5 and falls back to the first record when Seek finds nothing and leaves Rs5
            ' at EOF.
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
            '==============================================================
            ' 將 EXPITEMTMP 做 INDEX(FCTY, ITMREC)
            ' 第一筆 FCTY, ITMREC 為 起始
            '=====================================================================
            Rs5.Requery()
            ' In this mode BgnItemRs5 holds a FCTY value instead of an ITMREC, and BgnRecNoRs5
            ' holds the ITMREC. The same variable serves both index modes, so its meaning depends
            ' on NowIndexRs5.
            Rs5.Index = "FCTY"
            If BeginShowRs5 = "Y" Then
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("FCTY").Value
                BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                BeginShowRs5 = "N"
            Else
                ' The FCTY index is keyed on FCTY and then ITMREC, so Seek takes both saved values
                ' as an array in that order.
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
        '---------------------------------------------------------------------
        If NowIndexRs5 = "ITMREC" Then
            ' The set is re-queried and positioned once more at the start key settled above, so
            ' reading begins on that record.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek((BgnItemRs5))
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
        End If
        '===================================================================================
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        ' The texts of Txt0 to Txt16 are copied into a new array right after FieldValueAdd.
        ' Strings are immutable, so later changes to the text boxes do not alter this row.
        Dim Fi0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '==============================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '==============================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=============================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi16 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi17 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs5.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi18 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '=========================================================================================
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
            ' The 20th row also saves the end key from the record it shows: ITMREC alone, or FCTY
            ' and ITMREC in FCTY mode.
            If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
        Else
            Rs5.MovePrevious()
            ' Here the key is read after stepping back, so the end key is that of the set's last
            ' record.
            If NowIndexRs5 = "ITMREC" Then
                EndItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                EndItemRs5 = Rs5.Fields("FCTY").Value
                EndRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Fi19 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' ST holds the 20 row arrays in record order. Each String array is passed to Rows.Add as
        ' its value list, one element per column.
        Dim ST As Object() = {Fi0, Fi1, Fi2, Fi3, Fi4, Fi5, Fi6, Fi7, Fi8, Fi9, _
                        Fi10, Fi11, Fi12, Fi13, Fi14, Fi15, Fi16, Fi17, Fi18, Fi19}

        For Each Fim As String() In ST
            DGd5.Rows.Add(Fim)
        Next
        '================================================================
        '改變單列的背景顏色
        ' 12.0 把已未出出貨的資料 clear
        '===========================================================
        Dim I As Object
        ' Rows whose column 13 (not yet shipped) value equals "0" have cells 0 to 9 locked and
        ' shaded light yellow, which the help text describes as items already moved to the packing
        ' list. Columns 10 to 16 keep their column settings. GG1 receives each row's column 13
        ' value in turn, so after the loop it holds row 19's value.
        For I = 0 To 19
            ProSinMdl01.GG1 = DGd5.Rows(I).Cells(13).Value
            If DGd5.Rows(I).Cells(13).Value = "0" Then
                DGd5.Rows(I).Cells(0).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(0).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(1).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(1).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(2).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(2).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(3).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(3).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(4).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(4).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(5).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(5).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(6).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(6).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(7).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(7).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(8).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(8).Style.BackColor = Color.LightYellow
                DGd5.Rows(I).Cells(9).ReadOnly = True         'error, 未出貨為"0"
                DGd5.Rows(I).Cells(9).Style.BackColor = Color.LightYellow
            End If
        Next
        '--HEIGHT----------
        Dim RrTo0 As DataGridViewRow = DGd5.Rows(0)
        ' Every row gets one 24th of the grid height. With ScrRate 0.1 the 4800 grid is 480 high,
        ' so each row is 20, the header is 40, and the 20 rows plus header take 440. CInt rounds,
        ' so the 4000 case gives 400 / 24 = 16.67, which becomes 17.
        RrTo0.Height = CInt(DGd5.Height / 24)
        Dim RrTo1 As DataGridViewRow = DGd5.Rows(1)
        RrTo1.Height = CInt(DGd5.Height / 24)
        Dim RrTo2 As DataGridViewRow = DGd5.Rows(2)
        RrTo2.Height = CInt(DGd5.Height / 24)

        Dim RrTo3 As DataGridViewRow = DGd5.Rows(3)
        RrTo3.Height = CInt(DGd5.Height / 24)
        Dim RrTo4 As DataGridViewRow = DGd5.Rows(4)
        RrTo4.Height = CInt(DGd5.Height / 24)
        Dim RrTo5 As DataGridViewRow = DGd5.Rows(5)
        RrTo5.Height = CInt(DGd5.Height / 24)
        Dim RrTo6 As DataGridViewRow = DGd5.Rows(6)
        RrTo6.Height = CInt(DGd5.Height / 24)
        Dim RrTo7 As DataGridViewRow = DGd5.Rows(7)
        RrTo7.Height = CInt(DGd5.Height / 24)
        Dim RrTo8 As DataGridViewRow = DGd5.Rows(8)
        RrTo8.Height = CInt(DGd5.Height / 24)
        Dim RrTo9 As DataGridViewRow = DGd5.Rows(9)
        RrTo9.Height = CInt(DGd5.Height / 24)

        Dim RrTo10 As DataGridViewRow = DGd5.Rows(10)
        RrTo10.Height = CInt(DGd5.Height / 24)
        Dim RrTo11 As DataGridViewRow = DGd5.Rows(11)
        RrTo11.Height = CInt(DGd5.Height / 24)
        Dim RrTo12 As DataGridViewRow = DGd5.Rows(12)
        RrTo12.Height = CInt(DGd5.Height / 24)
        Dim RrTo13 As DataGridViewRow = DGd5.Rows(13)
        RrTo13.Height = CInt(DGd5.Height / 24)
        Dim RrTo14 As DataGridViewRow = DGd5.Rows(14)
        RrTo14.Height = CInt(DGd5.Height / 24)
        Dim RrTo15 As DataGridViewRow = DGd5.Rows(15)
        RrTo15.Height = CInt(DGd5.Height / 24)
        Dim RrTo16 As DataGridViewRow = DGd5.Rows(16)
        RrTo16.Height = CInt(DGd5.Height / 24)
        Dim RrTo17 As DataGridViewRow = DGd5.Rows(17)
        RrTo17.Height = CInt(DGd5.Height / 24)
        Dim RrTo18 As DataGridViewRow = DGd5.Rows(18)
        RrTo18.Height = CInt(DGd5.Height / 24)
        Dim RrTo19 As DataGridViewRow = DGd5.Rows(19)
        RrTo19.Height = CInt(DGd5.Height / 24)

        '-----------------------------------------------------------------------
    End Sub  ' PiItemShow()
End Class
