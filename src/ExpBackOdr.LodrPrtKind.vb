' Builds the screens of an order form at run time and acts on item records. LodQtItemSeekNoUse
' finds the item whose ITMREC number is typed in TxtNbr0 in the Rs1 recordset. Depending on Para2,
' it jumps to that item, deletes it and renumbers the rest, or marks it as the insert point; its
' "AM" branch sets ScreenTurns to "1". LodrPrtKind reads ScreenTurns and positions and captions
' one of three control layouts, scaling every coordinate by ScrRate vertically and ScrRate2
' horizontally. The Text4n click handlers store the clicked row's index in T1.
Partial Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when TxtR1Show is "ODAM" or "QTAM"; any other value leaves Rs1 and every shared
    ''' variable untouched.
    ''' </summary>
    Sub LodQtItemSeekNoUse()
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then

            Rs1.Requery()
            ' Seek needs a named index, so ITMREC is selected first; adSeekFirstEQ then lands on
            ' the first row whose ITMREC equals the typed number. CDbl raises an
            ' InvalidCastException when the text is empty or not numeric, since nothing checks it
            ' beforehand.
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(TxtNbr0.Text), ADODB.SeekEnum.adSeekFirstEQ)

            If Rs1.EOF Then 'Rs1.EOF = True 表示沒找到
                MsgBox("NOT FOUND !!")
                Exit Sub
            End If


            ' AM makes the found item the page start and switches to screen "1", the order-header
            ' layout that LodrPrtKind builds when it reads ScreenTurns.
            If Para2 = "AM" Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
                ScreenTurns = "1"
            End If

            If Para2 = "DL" Then
                ' Any answer other than Yes leaves the recordset unchanged.
                If MsgBox("你確定要刪除這筆資料 !", vbYesNo) <> vbYes Then Exit Sub
                Dim N As Integer
                Dim NnYesOrNo As Boolean
                NnYesOrNo = True
                ' Stepping back one row decides where the page starts after the delete. If the row
                ' before exists, its ITMREC is used; if the found item was the first row (BOF),
                ' the old PageBeginItem is kept. Example: deleting item 3 of 1–5 sets
                ' PageBeginItem to 2.
                Rs1.MovePrevious()
                If Rs1.BOF Then
                    ' MoveNext returns to the found row, so Delete removes the sought item and not
                    ' its neighbour.
                    Rs1.MoveNext()
                    Rs1.Delete()
                    PageBeginItem = PageBeginItem
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    Rs1.MoveNext()
                    Rs1.Delete()
                End If
                ' Renumbering from 1 closes the gap the delete left. Rows are numbered 1, 2, 3… in
                ' the order the loop visits them, so items 1, 2, 4, 5 become 1, 2, 3, 4.
                N = 1
                Rs1.MoveFirst()
                '接下去要全部排序

                Do Until Rs1.EOF
                    Rs1.Fields("ITMREC").Value = N : N = N + 1
                    Rs1.MoveNext()
                Loop
            End If

            ' IN gives both PageBeginItem and InsertRec the found item number; nothing is written
            ' to Rs1 here.
            If Para2 = "IN" Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
                InsertRec = Rs1.Fields("ITMREC").Value
            End If

            If Para2 = "PR" Then

            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' ControlHide and ControlHide2 run first. ScreenTurns is not changed inside, so at most one of
    ''' the "3", "1" and "2" blocks lays out controls; any other value adds nothing.
    ''' </summary>
    Sub LodrPrtKind()
        Dim TmpJ As Integer
        ControlHide()
        ControlHide2()
        ' Screen "3" is the print-or-convert dialog. When PRTFORM is "ODPRNT" the captions speak
        ' of printing, otherwise of converting, but the layout is identical. Frames start at
        ' ScrRate * 500, 1500 and 2500 and are each 1000 high, so they touch without overlapping.
        If ScreenTurns = "3" Then
            FramBnd.Visible = True
            FramBnd.Top = ScrRate * 500
            FramBnd.Left = ScrRate2 * 1000
            FramBnd.Height = ScrRate * 1000
            FramBnd.Width = ScrRate2 * 7600
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FramBnd.Text = "選擇列印範圍"
            Else
                FramBnd.Text = "選擇轉的範圍"
            End If
            OptBnd1.Visible = True
            OptBnd1.Top = ScrRate * 300
            OptBnd1.Left = ScrRate2 * 1000
            OptBnd1.Height = ScrRate * 400
            OptBnd1.Width = ScrRate2 * 2800

            OptBnd2.Visible = True
            OptBnd2.Top = ScrRate * 300
            OptBnd2.Left = ScrRate2 * 4000
            OptBnd2.Height = ScrRate * 400
            OptBnd2.Width = ScrRate2 * 2800

            If ExpTableStru.PRTFORM = "ODPRNT" Then
                OptBnd1.Text = "只印未出貨 ITEM"
                OptBnd2.Text = "列印全部 ITEM"
            Else
                OptBnd1.Text = "只轉未出貨 ITEM"
                OptBnd2.Text = "轉全部 ITEM"
            End If
            ' The default range is OptBnd1, unshipped items only.
            OptBnd1.Checked = True

            FramKind.Visible = True
            FramKind.Top = ScrRate * 1500
            FramKind.Left = ScrRate2 * 1000
            FramKind.Height = ScrRate * 1000
            FramKind.Width = ScrRate2 * 7600
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FramKind.Text = "選擇列印種類"
            Else
                FramKind.Text = "選擇轉的種類"
            End If
            ' The two kind options sit side by side. TmpJ = 1 gives Left = ScrRate2 * (1000 +
            ' 2800) = ScrRate2 * 3800, exactly where option 0's 2800-wide box ends. A lookup by
            ' name through FramKind.Controls finds only direct children of that frame.
            For TmpJ = 0 To 1
                FramKind.Controls("OptKind" & CStr(TmpJ)).Visible = True
                FramKind.Controls("OptKind" & CStr(TmpJ)).Top = ScrRate * 300
                FramKind.Controls("OptKind" & CStr(TmpJ)).Left = ScrRate2 * 1000 + ScrRate2 * TmpJ * 2800
                FramKind.Controls("OptKind" & CStr(TmpJ)).Height = ScrRate * 400
                FramKind.Controls("OptKind" & CStr(TmpJ)).Width = ScrRate2 * 2800
            Next TmpJ
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                OptKind0.Text = "印給客戶"
                OptKind1.Text = "印給工廠"
            Else
                OptKind0.Text = "轉給客戶"
                OptKind1.Text = "轉給工廠"
            End If
            ' The default kind is printing or converting for the customer.
            OptKind0.Checked = True
            FramIndex.Visible = True
            FramIndex.Top = ScrRate * 2500
            FramIndex.Left = ScrRate2 * 1000
            FramIndex.Height = ScrRate * 1000
            FramIndex.Width = ScrRate2 * 7600

            FramIndex.Text = "序號選項"
            For TmpJ = 0 To 1
                FramIndex.Controls("OptIndex" & CStr(TmpJ)).Visible = True
                FramIndex.Controls("OptIndex" & CStr(TmpJ)).Top = ScrRate * 300
                FramIndex.Controls("OptIndex" & CStr(TmpJ)).Left = ScrRate2 * 1000 + ScrRate2 * TmpJ * 2800
                FramIndex.Controls("OptIndex" & CStr(TmpJ)).Height = ScrRate * 400
                FramIndex.Controls("OptIndex" & CStr(TmpJ)).Width = ScrRate2 * 2800
            Next TmpJ
            OptIndex0.Text = "印 P/I 序號"
            OptIndex1.Text = "印客戶原始序號"
            ' A CaseType of "RT" defaults to the customer's original serial numbers; every other
            ' case type defaults to the P/I serial.
            If CaseType = "RT" Then
                OptIndex1.Checked = True
            Else
                OptIndex0.Checked = True
            End If

            ' FramNbr is placed relative to FramIndex, 100 units below its bottom at ScrRate *
            ' 3600, and takes its width, so resizing FramIndex moves and resizes it too.
            FramNbr.Visible = True
            FramNbr.Top = FramIndex.Top + FramIndex.Height + ScrRate * 100
            FramNbr.Left = FramIndex.Left

            FramNbr.Height = ScrRate * 2000
            FramNbr.Width = FramIndex.Width

            FramNbr.Text = "選擇編號'"
            ' Ten numbering options form two columns of five: indexes 0–4 sit at ScrRate2 * 1000
            ' and 5–9 at ScrRate2 * 2800, with rows 250 apart. OptNbr7, for example, is row 2 of
            ' the right column, so its Top is ScrRate * 800.
            For TmpJ = 0 To 9
                FramNbr.Controls("OptNbr" & CStr(TmpJ)).Visible = True
                If TmpJ <= 4 Then
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Top = ScrRate * 300 + ScrRate * TmpJ * 250
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Left = ScrRate2 * 1000
                Else
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Top = ScrRate * 300 + ScrRate * (TmpJ - 5) * 250
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Left = ScrRate2 * 2800
                End If


                FramNbr.Controls("OptNbr" & CStr(TmpJ)).Height = ScrRate * 250
                FramNbr.Controls("OptNbr" & CStr(TmpJ)).Width = ScrRate2 * 2800
            Next TmpJ
            OptNbr0.Text = "原廠編號"
            OptNbr1.Text = "公司編號"
            OptNbr2.Text = "工廠編號"
            ' OptNbr3 and OptNbr7 were still made visible in the loop above, only with empty
            ' captions.
            OptNbr3.Text = ""
            OptNbr4.Text = "客戶編號"
            OptNbr5.Text = "原廠+公司編號"
            OptNbr6.Text = "原廠+工廠編號"
            OptNbr7.Text = ""
            OptNbr8.Text = "原廠+客戶編號"
            OptNbr9.Text = "客戶+工廠編號"
            ' The first numbering option is preselected.
            OptNbr0.Checked = True

            ' Both buttons share Top = ScrRate * 6500. CmdReturn1 starts at 4800, which is 1000
            ' past CmdPrt's right edge at 3800.
            CmdPrt.Visible = True
            CmdPrt.Top = ScrRate * 6500
            CmdPrt.Left = ScrRate2 * 1000
            CmdPrt.Height = ScrRate * 500
            CmdPrt.Width = ScrRate2 * 3800
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                CmdPrt.Text = "選好以後請點此處一下列印 !!!!"
            Else
                CmdPrt.Text = "選好以後請點此處一下開始轉 !!!!"
            End If

            CmdReturn1.Visible = True
            CmdReturn1.Top = ScrRate * 6500
            CmdReturn1.Left = ScrRate2 * 4800
            CmdReturn1.Height = ScrRate * 500
            CmdReturn1.Width = ScrRate2 * 3800

            If ExpTableStru.PRTFORM = "ODPRNT" Then
                CmdReturn1.Text = "不要印表, 請點此處一下返回 !!!!"
            Else
                CmdReturn1.Text = "不要轉換, 請點此處一下返回 !!!!"
            End If


        End If
        ' Screen "1" edits the order header: two instruction lines, then 14 label and text rows
        ' with no gaps. Row n sits at LblExp1's bottom + ScrRate * n * 290, and each text box
        ' starts where its 5000-wide label ends.
        If ScreenTurns = "1" Then
            For TmpJ = 0 To 1
                Me.Controls("LblExp" & CStr(TmpJ)).Visible = True
                Me.Controls("LblExp" & CStr(TmpJ)).Top = ScrRate * 50 + ScrRate * TmpJ * 290
                Me.Controls("LblExp" & CStr(TmpJ)).Left = ScrRate2 * 0
                Me.Controls("LblExp" & CStr(TmpJ)).Height = ScrRate * 290
                Me.Controls("LblExp" & CStr(TmpJ)).Width = ScrRate2 * 9500

            Next TmpJ
            LblExp0.Text = "下列畫面如有資訊者係從訂單記錄檔調出來的 !  可於此修改 !!"
            LblExp1.Text = "修改好後請按 PAGEDOWN 鍵進入下一個畫面 !!"
            ' Names are built by concatenation, so TmpJ = 10 looks up "Label310" and "Text410".
            ' Each control must be a direct child of the form, because Me.Controls(name) does not
            ' search inside containers.
            For TmpJ = 0 To 13
                Me.Controls("Label3" & CStr(TmpJ)).Visible = True
                Me.Controls("Label3" & CStr(TmpJ)).Top = LblExp1.Top + LblExp1.Height + ScrRate * TmpJ * 290
                Me.Controls("Label3" & CStr(TmpJ)).Left = ScrRate2 * 0
                Me.Controls("Label3" & CStr(TmpJ)).Height = ScrRate * 290
                Me.Controls("Label3" & CStr(TmpJ)).Width = ScrRate2 * 5000

                Me.Controls("Text4" & CStr(TmpJ)).Visible = True
                Me.Controls("Text4" & CStr(TmpJ)).Top = Me.Controls("Label3" & CStr(TmpJ)).Top
                Me.Controls("Text4" & CStr(TmpJ)).Left = Me.Controls("Label3" & CStr(TmpJ)).Left + Me.Controls("Label3" & CStr(TmpJ)).Width
                Me.Controls("Text4" & CStr(TmpJ)).Height = Me.Controls("Label3" & CStr(TmpJ)).Height
                Me.Controls("Text4" & CStr(TmpJ)).Width = ScrRate2 * 3000
            Next TmpJ
            Label30.Text = "請輸入客戶下單日期(西元年/月/日): "
            Label31.Text = "請輸入客戶交貨日期(西元年/月/日): "
            ' Text42 takes a percentage discount and Text43 a fixed amount; the captions ask for 0
            ' in the percentage when the discount is an amount.
            Label32.Text = "如有百分比折扣, 有幾 % ! 如是金額折扣, 此處請輸 0 "
            Label33.Text = "如是固定金額折扣, 非百分比折扣, 此處才要輸金額 "
            Label34.Text = "訂單裝船嘜頭  "
            Label35.Text = "共 10 行  "
            Label36.Text = ""
            Label37.Text = ""
            Label38.Text = ""
            Label39.Text = ""
            Label310.Text = ""
            Label311.Text = ""
            Label312.Text = ""
            Label313.Text = ""
            ' The boxes are loaded from shared values in caption order: the two dates, the
            ' percentage, the amount, then the ten shipping-mark lines SPMK1–SPMK10.
            Text40.Text = ODDTE
            Text41.Text = DLDTE
            Text42.Text = ZZD
            Text43.Text = SSA
            Text44.Text = SPMK1
            Text45.Text = SPMK2
            Text46.Text = SPMK3
            Text47.Text = SPMK4
            Text48.Text = SPMK5
            Text49.Text = SPMK6
            Text410.Text = SPMK7
            Text411.Text = SPMK8
            Text412.Text = SPMK9
            Text413.Text = SPMK10
            ' MaxLength limits typing to 10 characters for the two dates (enough for yyyy/mm/dd),
            ' 8 for the percentage and 20 per mark line. It does not shorten text that was already
            ' assigned in code above.
            Text40.MaxLength = 10
            Text41.MaxLength = 10
            Text42.MaxLength = 8
            Text43.MaxLength = 10
            Text44.MaxLength = 20
            Text45.MaxLength = 20
            Text46.MaxLength = 20
            Text47.MaxLength = 20
            Text48.MaxLength = 20
            Text49.MaxLength = 20
            Text410.MaxLength = 20
            Text411.MaxLength = 20
            Text412.MaxLength = 20
            Text413.MaxLength = 20
            LblExp4.Visible = True
            ' LblExp4 sits directly under the last mark row, Label313.
            LblExp4.Top = Label313.Top + Label313.Height
            LblExp4.Left = ScrRate2 * 0
            LblExp4.Height = ScrRate * 290
            LblExp4.Width = ScrRate2 * 9500
            LblExp4.Text = "理貨參考表內容如下, 如需修改者, 請於此修改 !!"
            For TmpJ = 14 To 18
                Me.Controls("Label3" & CStr(TmpJ)).Visible = True
                ' The five note rows start 300 units below the last mark row, Label313. Row 16,
                ' for example, is at Label313 bottom + ScrRate * (300 + 2 * 290).
                Me.Controls("Label3" & CStr(TmpJ)).Top = ScrRate * 300 + Label313.Top + Label313.Height + ScrRate * (TmpJ - 14) * 290
                Me.Controls("Label3" & CStr(TmpJ)).Left = ScrRate2 * 50
                Me.Controls("Label3" & CStr(TmpJ)).Height = ScrRate * 290
                Me.Controls("Label3" & CStr(TmpJ)).Width = ScrRate2 * 450

                Me.Controls("Text4" & CStr(TmpJ)).Visible = True
                Me.Controls("Text4" & CStr(TmpJ)).Top = Me.Controls("Label3" & CStr(TmpJ)).Top
                Me.Controls("Text4" & CStr(TmpJ)).Left = Me.Controls("Label3" & CStr(TmpJ)).Left + Me.Controls("Label3" & CStr(TmpJ)).Width
                Me.Controls("Text4" & CStr(TmpJ)).Height = Me.Controls("Label3" & CStr(TmpJ)).Height
                Me.Controls("Text4" & CStr(TmpJ)).Width = ScrRate2 * 9000

            Next TmpJ
            Label314.Text = "01"
            Label315.Text = "02"
            Label316.Text = "03"
            Label317.Text = "04"
            Label318.Text = "05"
            ' The five notes rows load MNOTA–MNOTE and accept up to 75 typed characters each.
            Text414.Text = MNOTA
            Text415.Text = MNOTB
            Text416.Text = MNOTC
            Text417.Text = MNOTD
            Text418.Text = MNOTE
            Text414.MaxLength = 75
            Text415.MaxLength = 75
            Text416.MaxLength = 75
            Text417.MaxLength = 75
            Text418.MaxLength = 75
            ' Focus starts in Text40, the order-date box at the top of the screen.
            Text40.Focus()

        End If
        ' Screen "2" chooses between printing the factory order and the picking reference table,
        ' then offers one of 15 numbering options.
        If ScreenTurns = "2" Then
            FramKind.Visible = True
            FramKind.Top = ScrRate * 1000
            FramKind.Left = ScrRate2 * 1000
            FramKind.Height = ScrRate * 1000
            FramKind.Width = ScrRate2 * 7600

            FramKind.Text = "選擇列印種類"
            For TmpJ = 0 To 1
                FramKind.Controls("OptKind" & CStr(TmpJ)).Visible = True
                FramKind.Controls("OptKind" & CStr(TmpJ)).Top = ScrRate * 100
                FramKind.Controls("OptKind" & CStr(TmpJ)).Left = ScrRate2 * 1000 + ScrRate2 * TmpJ * 2800
                FramKind.Controls("OptKind" & CStr(TmpJ)).Height = ScrRate * 400
                FramKind.Controls("OptKind" & CStr(TmpJ)).Width = ScrRate2 * 2800
            Next TmpJ
            OptKind0.Text = "列印本廠訂單"
            OptKind1.Text = "列印理貨參考表"
            OptKind0.Checked = True

            FramNbr.Visible = True
            FramNbr.Top = FramKind.Top + FramKind.Height + ScrRate * 100
            FramNbr.Left = FramKind.Left
            FramNbr.Height = ScrRate * 2800
            FramNbr.Width = FramKind.Width

            FramNbr.Text = "選擇列印編號'"
            ' Fifteen options form three columns of five, at Left ScrRate2 * 600, 7000/3 and
            ' 14000/3, with rows 300 apart. OptNbr12 has TmpJ - 10 = 2, so Top = ScrRate * 900 and
            ' Left ≈ ScrRate2 * 4667. OptNbr10–14 must exist in FramNbr for this screen.
            For TmpJ = 0 To 14
                FramNbr.Controls("OptNbr" & CStr(TmpJ)).Visible = True
                If TmpJ <= 4 Then
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Top = ScrRate * 300 + ScrRate * TmpJ * 300
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Left = ScrRate2 * 600
                ElseIf TmpJ <= 9 Then
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Top = ScrRate * 300 + ScrRate * (TmpJ - 5) * 300
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Left = ScrRate2 * 7000 / 3
                Else
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Top = ScrRate * 300 + ScrRate * (TmpJ - 10) * 300
                    FramNbr.Controls("OptNbr" & CStr(TmpJ)).Left = ScrRate2 * 7000 / 3 * 2
                End If
                FramNbr.Controls("OptNbr" & CStr(TmpJ)).Height = ScrRate * 300
                FramNbr.Controls("OptNbr" & CStr(TmpJ)).Width = ScrRate2 * 2000
            Next TmpJ
            OptNbr0.Text = "原廠編號"
            OptNbr1.Text = "恆昌編號"
            OptNbr2.Text = "他廠編號"
            OptNbr3.Text = "生產編號"
            OptNbr4.Text = "客戶編號"
            OptNbr5.Text = "原廠+恆昌編號"
            OptNbr6.Text = "原廠+他廠編號"
            OptNbr7.Text = "原廠+生產編號"
            OptNbr8.Text = "原廠+客戶編號"
            OptNbr9.Text = "恆昌+他廠編號"
            OptNbr10.Text = "恆昌+生產編號"
            OptNbr11.Text = "恆昌+客戶編號"
            OptNbr12.Text = "他廠+生產編號"
            OptNbr13.Text = "他廠+客戶編號"
            OptNbr14.Text = "生產+客戶編號"

            OptNbr0.Checked = True

            ' The buttons sit at ScrRate * 6000 here, 500 higher than on screen "3".
            CmdPrt.Visible = True
            CmdPrt.Top = ScrRate * 6000
            CmdPrt.Left = ScrRate2 * 1000
            CmdPrt.Height = ScrRate * 500
            CmdPrt.Width = ScrRate2 * 3800
            CmdPrt.Text = "選好以後請點此處一下列印 !!!!"

            CmdReturn1.Visible = True
            CmdReturn1.Top = ScrRate * 6000
            CmdReturn1.Left = ScrRate2 * 4800
            CmdReturn1.Height = ScrRate * 500
            CmdReturn1.Width = ScrRate2 * 3800
            CmdReturn1.Text = "不要印表, 請點此處一下返回 !!!!"
        End If
    End Sub

    ''' <summary>
    ''' Each Text4n click stores n, the row index of the clicked box, in T1: 0–13 for the header
    ''' rows and 14–18 for the notes rows.
    ''' </summary>
    Private Sub Text40_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text40.Click
        T1 = 0
    End Sub

    Private Sub Text41_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text41.Click
        T1 = 1
    End Sub

    Private Sub Text42_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text42.Click
        T1 = 2
    End Sub

    Private Sub Text43_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text43.Click
        T1 = 3
    End Sub

    Private Sub Text44_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text44.Click
        T1 = 4
    End Sub

    Private Sub Text45_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text45.Click
        T1 = 5
    End Sub

    Private Sub Text46_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text46.Click
        T1 = 6
    End Sub

    Private Sub Text47_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text47.Click
        T1 = 7
    End Sub

    Private Sub Text48_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text48.Click
        T1 = 8
    End Sub

    Private Sub Text49_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text49.Click
        T1 = 9
    End Sub

    Private Sub Text410_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text410.Click
        T1 = 10
    End Sub

    Private Sub Text411_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text411.Click
        T1 = 11
    End Sub

    Private Sub Text412_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text412.Click
        T1 = 12
    End Sub

    Private Sub Text413_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text413.Click
        T1 = 13
    End Sub

    ''' <summary>
    ''' Rows 14–18 are the notes boxes filled from MNOTA–MNOTE.
    ''' </summary>
    Private Sub Text414_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text414.Click
        T1 = 14
    End Sub

    Private Sub Text415_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text415.Click
        T1 = 15
    End Sub

    Private Sub Text416_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text416.Click
        T1 = 16
    End Sub

    Private Sub Text417_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text417.Click
        T1 = 17
    End Sub

    ''' <summary>
    ''' 18 is the highest value T1 receives; it marks the last notes row, Text418.
    ''' </summary>
    Private Sub Text418_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Text418.Click
        T1 = 18
    End Sub

End Class
