' Sets positions, sizes, captions and length limits in code for whichever page of a multi-page
' entry form the shared OTEXPN value selects, and ExpTableStru.PRTFORM chooses between alternative
' layouts on pages 1 and 3. A call first runs ControlHide and resizes the form. It then shows and
' places only the labels, numbered Text8 boxes and CmdAray buttons that the page uses, and except
' for the "XXXPIPRT" page 1 it ends by moving focus to the page's first box. Many positions are
' chained off a control placed earlier in the same call, so the order of the blocks matters. Label
' captions and button texts are rewritten on each call, but the method never assigns the text of
' the Text8 boxes.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out one page of the entry screen, chosen by OTEXPN ("1" to "4"); the page-1 fields and
    ''' the page-3 buttons also depend on ExpTableStru.PRTFORM. Sizes are written against a 9600 by
    ''' 7200 base. Top and Height are scaled by ScrRate, Left and Width by ScrRate2. Any other
    ''' OTEXPN value leaves the form resized with nothing laid out by this method.
    ''' </summary>
    Public Sub PkInRcdChk()
        ' The branches below set controls visible but hide only CmdAray1 or CmdAray2. This call
        ' has to come first for anything from an earlier page to be cleared.
        ControlHide()
        ' Multiplying 0 by the scale pins the form to the top-left corner.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        ' The 7200 by 9600 size is the frame that later widths are cut against. Boxes that use
        ' ScrRate2 * 9600 - Left end exactly at the form's right edge, so changing this width
        ' without changing those expressions would misalign them.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' One counter serves every loop in the method. Each loop resets it in its own For header,
        ' so no loop depends on the value a previous loop left behind.
        Dim iLoopX As Integer
        ' The four pages are tested with separate If blocks rather than ElseIf. OTEXPN is compared
        ' for equality with four distinct strings, so at most one block runs on a call.
        If OTEXPN = "1" Then
            ' For "XXXPIPRT" page 1 gets no fields, no buttons and no focus from this method.
            If ExpTableStru.PRTFORM = "XXXPIPRT" Then
            Else
                ' Page 1 has print and notes buttons but no previous-page button, so CmdAray2 is
                ' switched off here explicitly.
                CmdAray2.Visible = False
                ' Label10 spans 50 to 1050 and Label11 spans 4850 to 5850, so each heading ends
                ' exactly where its column of boxes begins. Both sit on the first row, level with
                ' Text80 and Text810.
                Label10.Visible = True
                Label10.Top = ScrRate * 50
                Label10.Left = ScrRate2 * 50
                Label10.Height = ScrRate * 280
                Label10.Width = ScrRate2 * 1000
                Label10.Text = "正嘜共10行"
                Label11.Visible = True
                Label11.Top = ScrRate * 50
                Label11.Left = ScrRate2 * 4850
                Label11.Height = ScrRate * 280
                Label11.Width = ScrRate2 * 1000
                Label11.Text = "側嘜共10行"

                ' Twenty mark lines sit in two columns of ten rows, each row 280 high with a 10
                ' offset. Text80 to Text89 go at Left 1050 and Text810 to Text819 at Left 5850.
                ' For example, Text83 and Text813 both get Top = ScrRate * (3 * 280 + 10) =
                ' ScrRate * 850. Names are built as "Text8" plus the unpadded index, so index 10
                ' gives "Text810". The string lookup only finds controls placed directly on the
                ' form, and a name it cannot find makes Controls(...) return Nothing, so the line
                ' throws.
                For iLoopX = 0 To 19
                    Controls("Text8" & iLoopX).Visible = True
                    Controls("Text8" & iLoopX).Height = ScrRate * 280
                    Controls("Text8" & iLoopX).Width = ScrRate2 * 2700
                    ' Indices 0 to 9 fill the left column and 10 to 19 the right. Both columns use
                    ' the same row formula, so the two halves line up row by row.
                    If iLoopX < 10 Then
                        Controls("Text8" & iLoopX).Top = ScrRate * iLoopX * 280 + ScrRate * 10
                        Controls("Text8" & iLoopX).Left = ScrRate2 * 1050
                    Else
                        ' Subtracting 10 restarts the right column at row 0. For example, Text819
                        ' (index 19) gets (19 - 10) * 280 + 10 = 2530, the same Top as Text89.
                        Controls("Text8" & iLoopX).Top = ScrRate * (iLoopX - 10) * 280 + ScrRate * 10
                        Controls("Text8" & iLoopX).Left = ScrRate2 * 5850
                    End If
                Next

                ' Left-column mark lines take 30 characters and right-column lines take 20,
                ' although both columns are 2700 wide.
                Text80.MaxLength = 30
                Text81.MaxLength = 30
                Text82.MaxLength = 30
                Text83.MaxLength = 30
                Text84.MaxLength = 30
                Text85.MaxLength = 30
                Text86.MaxLength = 30
                Text87.MaxLength = 30
                Text88.MaxLength = 30
                Text89.MaxLength = 30
                Text810.MaxLength = 20
                Text811.MaxLength = 20
                Text812.MaxLength = 20
                Text813.MaxLength = 20
                Text814.MaxLength = 20
                Text815.MaxLength = 20
                Text816.MaxLength = 20
                Text817.MaxLength = 20
                Text818.MaxLength = 20
                Text819.MaxLength = 20


                Label12.Visible = True
                ' This must come after the marks loop because it reads Text89, the bottom row of
                ' the left column. The product-name rows start at 10 + 9 * 280 + 280 + 50 = 2860
                ' before scaling.
                Label12.Top = Text89.Top + Text89.Height + ScrRate * 50
                Label12.Height = ScrRate * 280
                Label12.Left = ScrRate2 * 0
                Label12.Width = ScrRate2 * 750
                Label12.Text = "大品名"
                Label13.Visible = True
                ' Label13 is a second line of the caption beside the two product-name boxes.
                ' Text820 follows Label12 and Text821 follows Label13, each taking Top and Left
                ' from its label, so moving or widening a label carries its box with it.
                Label13.Top = Label12.Top + ScrRate * 280
                Label13.Height = ScrRate * 280
                Label13.Left = ScrRate2 * 0
                Label13.Width = ScrRate2 * 750
                Label13.Text = "共兩行"
                Text820.Visible = True
                Text820.Top = Label12.Top
                Text820.Left = Label12.Left + Label12.Width
                Text820.Height = ScrRate * 280
                ' The box fills from its left edge to the 9600 right edge; with the label 750 wide
                ' this leaves 8850.
                Text820.Width = ScrRate2 * 9600 - Text820.Left
                ' Both product-name rows accept 80 characters, the same limit as the wider text
                ' rows in the second layout below.
                Text820.MaxLength = 80
                Text821.Visible = True
                Text821.Top = Label13.Top
                Text821.Left = Label13.Left + Label13.Width
                Text821.Height = ScrRate * 280
                Text821.Width = ScrRate2 * 9600 - Text821.Left
                Text821.MaxLength = 80

                Label14.Visible = True
                ' The invoice-date row lands at 2860 + 280 + 280 = 3420 before scaling. Every row
                ' after it on this page is stacked from that value.
                Label14.Top = Label13.Top + ScrRate * 280
                Label14.Width = ScrRate2 * 750
                Label14.Height = ScrRate * 280
                Label14.Left = Label13.Left
                Label14.Text = "發票日"
                Text822.Visible = True
                Text822.Top = Label14.Top
                Text822.Left = Label14.Left + Label14.Width
                Text822.Height = ScrRate * 280
                ' The box stops at the 4800 midpoint so the shipping-date pair can share the row.
                ' In the other branch that half of the row stays empty.
                Text822.Width = ScrRate2 * 4800 - Text822.Left
                Text822.MaxLength = 30

                ' The listed print forms get shipping date, vessel, ports and L/C rows. Every
                ' other form reuses the same boxes, Text823 to Text831, for delivery, payment,
                ' packing, remark and customer rows with different MaxLength values. What a box
                ' holds therefore depends on PRTFORM, and code that reads these boxes has to
                ' branch on the same list.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "NCMINV" _
                    Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                    Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "WTEXCEL" _
                    Or ExpTableStru.PRTFORM = "PIFBND" _
                    Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    ' Label15 shares the invoice-date row. Text822 spans 750 to 4800, so Label15
                    ' starts at 4800 + 100 = 4900, and Text823 runs from 5650 to 9600, a width of
                    ' 3950.
                    Label15.Visible = True
                    Label15.Top = Label14.Top
                    Label15.Width = ScrRate2 * 750
                    Label15.Height = ScrRate * 280
                    Label15.Left = Text822.Left + Text822.Width + ScrRate2 * 100
                    Label15.Text = "開船日"
                    Text823.Visible = True
                    Text823.Top = Label15.Top
                    Text823.Left = Label15.Left + Label15.Width
                    Text823.Height = ScrRate * 280
                    Text823.Width = ScrRate2 * 9600 - Text823.Left
                    ' In this layout Text823 accepts 14 characters. In the other layout the same
                    ' box accepts 80.
                    Text823.MaxLength = 14

                    ' From here on, each label pairs with the box one number higher than in the
                    ' other layout: Label16 with Text824 here and with Text823 there, because
                    ' Text823 already sits on the invoice-date row. Both layouts still stack nine
                    ' rows below that row, so their buttons end up at the same height.
                    Label16.Visible = True
                    Label16.Top = Label14.Top + ScrRate * 280
                    Label16.Width = ScrRate2 * 750
                    Label16.Height = ScrRate * 280
                    Label16.Left = ScrRate2 * 0
                    Label16.Text = "船名航次"
                    Text824.Visible = True
                    Text824.Top = Label16.Top
                    Text824.Left = Label16.Left + Label16.Width
                    Text824.Height = ScrRate * 280
                    Text824.Width = ScrRate2 * 9600 - Text824.Left
                    Text824.MaxLength = 50

                    Label17.Visible = True
                    ' Rows step 280 apart, so Label17 is at 3980, Label18 at 4260, and so on down
                    ' to Label114 at 5940 before scaling.
                    Label17.Top = Label16.Top + ScrRate * 280
                    Label17.Width = ScrRate2 * 750
                    Label17.Height = ScrRate * 280
                    Label17.Left = ScrRate2 * 0
                    Label17.Text = "裝貨港"
                    Text825.Visible = True
                    Text825.Top = Label17.Top
                    Text825.Left = Label17.Left + Label17.Width
                    Text825.Height = ScrRate * 280
                    Text825.Width = ScrRate2 * 9600 - Text825.Left
                    Text825.MaxLength = 30

                    Label18.Visible = True
                    Label18.Top = Label17.Top + ScrRate * 280
                    Label18.Width = ScrRate2 * 750
                    Label18.Height = ScrRate * 280
                    Label18.Left = ScrRate2 * 0
                    Label18.Text = "目的港"
                    Text826.Visible = True
                    Text826.Top = Label18.Top
                    Text826.Left = Label18.Left + Label18.Width
                    Text826.Height = ScrRate * 280
                    Text826.Width = ScrRate2 * 9600 - Text826.Left
                    Text826.MaxLength = 50

                    Label19.Visible = True
                    Label19.Top = Label18.Top + ScrRate * 280
                    Label19.Width = ScrRate2 * 750
                    Label19.Height = ScrRate * 280
                    Label19.Left = ScrRate2 * 0
                    Label19.Text = "開狀人"
                    Text827.Visible = True
                    Text827.Top = Label19.Top
                    Text827.Left = Label19.Left + Label19.Width
                    Text827.Height = ScrRate * 280
                    Text827.Width = ScrRate2 * 9600 - Text827.Left
                    Text827.MaxLength = 60

                    ' The label after Label19 is Label110, formed by appending digits rather than
                    ' counting on to Label20. Code that builds these names from numbers has to
                    ' follow the same pattern.
                    Label110.Visible = True
                    Label110.Top = Label19.Top + ScrRate * 280
                    Label110.Width = ScrRate2 * 750
                    Label110.Height = ScrRate * 280
                    Label110.Left = ScrRate2 * 0
                    Label110.Text = "地址 1"
                    Text828.Visible = True
                    Text828.Top = Label110.Top
                    Text828.Left = Label110.Left + Label110.Width
                    Text828.Height = ScrRate * 280
                    Text828.Width = ScrRate2 * 9600 - Text828.Left
                    Text828.MaxLength = 60

                    Label111.Visible = True
                    Label111.Top = Label110.Top + ScrRate * 280
                    Label111.Width = ScrRate2 * 750
                    Label111.Height = ScrRate * 280
                    Label111.Left = ScrRate2 * 0
                    Label111.Text = "地址 2"
                    Text829.Visible = True
                    Text829.Top = Label111.Top
                    Text829.Left = Label111.Left + Label111.Width
                    Text829.Height = ScrRate * 280
                    Text829.Width = ScrRate2 * 9600 - Text829.Left
                    Text829.MaxLength = 60

                    Label112.Visible = True
                    Label112.Top = Label111.Top + ScrRate * 280
                    Label112.Width = ScrRate2 * 750
                    Label112.Height = ScrRate * 280
                    Label112.Left = ScrRate2 * 0
                    Label112.Text = "L/C 號"
                    Text830.Visible = True
                    Text830.Top = Label112.Top
                    Text830.Left = Label112.Left + Label112.Width
                    Text830.Height = ScrRate * 280
                    Text830.Width = ScrRate2 * 9600 - Text830.Left
                    Text830.MaxLength = 55

                    Label113.Visible = True
                    Label113.Top = Label112.Top + ScrRate * 280
                    Label113.Width = ScrRate2 * 750
                    Label113.Height = ScrRate * 280
                    Label113.Left = ScrRate2 * 0
                    Label113.Text = "開狀日"
                    Text831.Visible = True
                    Text831.Top = Label113.Top
                    Text831.Left = Label113.Left + Label113.Width
                    Text831.Height = ScrRate * 280
                    Text831.Width = ScrRate2 * 9600 - Text831.Left
                    Text831.MaxLength = 51

                    Label114.Visible = True
                    Label114.Top = Label113.Top + ScrRate * 280
                    Label114.Width = ScrRate2 * 750
                    Label114.Height = ScrRate * 280
                    Label114.Left = ScrRate2 * 0
                    Label114.Text = "開狀行"
                    ' Text832 is laid out only in this layout. It takes the ninth row below the
                    ' invoice date, at 5940 before scaling.
                    Text832.Visible = True
                    Text832.Top = Label114.Top
                    Text832.Left = Label114.Left + Label114.Width
                    Text832.Height = ScrRate * 280
                    Text832.Width = ScrRate2 * 9600 - Text832.Left
                    Text832.MaxLength = 51

                    CmdAray0.Visible = True
                    ' The buttons go one row below the last box: 5940 + 280 = 6220, ending at 6520
                    ' with the 300 height.
                    CmdAray0.Top = Text832.Top + ScrRate * 280
                    CmdAray0.Height = ScrRate * 300
                    CmdAray0.Width = ScrRate2 * 4800
                    CmdAray0.Left = ScrRate2 * 0
                    CmdAray0.Text = "點這裏一下開始印表"
                    CmdAray1.Visible = True
                    CmdAray1.Top = Text832.Top + ScrRate * 280
                    CmdAray1.Height = ScrRate * 300
                    CmdAray1.Width = ScrRate2 * 4800
                    ' The two buttons split the 9600 width into halves of 4800, with the second
                    ' starting where the first ends.
                    CmdAray1.Left = ScrRate2 * 4800
                    CmdAray1.Text = "點這裏一下增修附註條款"
                Else
                    ' This branch uses the same controls as the one above but has no shipping-date
                    ' row. Label16 and Text823 take the row under the invoice date, and the rows
                    ' end at Text831, so Text832 is not laid out here.
                    Label16.Visible = True
                    ' Label15 is not made visible in this layout, so the right half of the
                    ' invoice-date row shows nothing.
                    Label16.Top = Label14.Top + ScrRate * 280
                    Label16.Width = ScrRate2 * 750
                    Label16.Height = ScrRate * 280
                    Label16.Left = ScrRate2 * 0
                    Label16.Text = "交貨期間"
                    Text823.Visible = True
                    Text823.Top = Label16.Top
                    Text823.Left = Label16.Left + Label16.Width
                    Text823.Height = ScrRate * 280
                    Text823.Width = ScrRate2 * 9600 - Text823.Left
                    ' In this layout the delivery, payment, packing, note and unused rows all
                    ' accept 80 characters. The customer name and address rows from Text829 onward
                    ' accept 60.
                    Text823.MaxLength = 80

                    Label17.Visible = True
                    Label17.Top = Label16.Top + ScrRate * 280
                    Label17.Width = ScrRate2 * 750
                    Label17.Height = ScrRate * 280
                    Label17.Left = ScrRate2 * 0
                    Label17.Text = "付款條件"
                    Text824.Visible = True
                    Text824.Top = Label17.Top
                    Text824.Left = Label17.Left + Label17.Width
                    Text824.Height = ScrRate * 280
                    Text824.Width = ScrRate2 * 9600 - Text824.Left
                    Text824.MaxLength = 80

                    Label18.Visible = True
                    Label18.Top = Label17.Top + ScrRate * 280
                    Label18.Width = ScrRate2 * 750
                    Label18.Height = ScrRate * 280
                    Label18.Left = ScrRate2 * 0
                    Label18.Text = "包裝方式"
                    Text825.Visible = True
                    Text825.Top = Label18.Top
                    Text825.Left = Label18.Left + Label18.Width
                    Text825.Height = ScrRate * 280
                    Text825.Width = ScrRate2 * 9600 - Text825.Left
                    Text825.MaxLength = 80

                    Label19.Visible = True
                    Label19.Top = Label18.Top + ScrRate * 280
                    Label19.Width = ScrRate2 * 750
                    Label19.Height = ScrRate * 280
                    Label19.Left = ScrRate2 * 0
                    Label19.Text = "附註一行"
                    Text826.Visible = True
                    Text826.Top = Label19.Top
                    Text826.Left = Label19.Left + Label19.Width
                    Text826.Height = ScrRate * 280
                    Text826.Width = ScrRate2 * 9600 - Text826.Left
                    Text826.MaxLength = 80

                    Label110.Visible = True
                    Label110.Top = Label19.Top + ScrRate * 280
                    Label110.Width = ScrRate2 * 750
                    Label110.Height = ScrRate * 280
                    Label110.Left = ScrRate2 * 0
                    Label110.Text = "附註二行"
                    Text827.Visible = True
                    Text827.Top = Label110.Top
                    Text827.Left = Label110.Left + Label110.Width
                    Text827.Height = ScrRate * 280
                    Text827.Width = ScrRate2 * 9600 - Text827.Left
                    Text827.MaxLength = 80

                    Label111.Visible = True
                    Label111.Top = Label110.Top + ScrRate * 280
                    Label111.Width = ScrRate2 * 750
                    Label111.Height = ScrRate * 280
                    Label111.Left = ScrRate2 * 0
                    Label111.Text = "暫時無用"
                    Text828.Visible = True
                    Text828.Top = Label111.Top
                    Text828.Left = Label111.Left + Label111.Width
                    Text828.Height = ScrRate * 280
                    Text828.Width = ScrRate2 * 9600 - Text828.Left
                    Text828.MaxLength = 80

                    Label112.Visible = True
                    Label112.Top = Label111.Top + ScrRate * 280
                    Label112.Width = ScrRate2 * 750
                    Label112.Height = ScrRate * 280
                    Label112.Left = ScrRate2 * 0
                    Label112.Text = "客戶名稱"
                    Text829.Visible = True
                    Text829.Top = Label112.Top
                    Text829.Left = Label112.Left + Label112.Width
                    Text829.Height = ScrRate * 280
                    Text829.Width = ScrRate2 * 9600 - Text829.Left
                    Text829.MaxLength = 60

                    Label113.Visible = True
                    Label113.Top = Label112.Top + ScrRate * 280
                    Label113.Width = ScrRate2 * 750
                    Label113.Height = ScrRate * 280
                    Label113.Left = ScrRate2 * 0
                    Label113.Text = "地址一行"
                    Text830.Visible = True
                    Text830.Top = Label113.Top
                    Text830.Left = Label113.Left + Label113.Width
                    Text830.Height = ScrRate * 280
                    Text830.Width = ScrRate2 * 9600 - Text830.Left
                    Text830.MaxLength = 60

                    Label114.Visible = True
                    Label114.Top = Label113.Top + ScrRate * 280
                    Label114.Width = ScrRate2 * 750
                    Label114.Height = ScrRate * 280
                    Label114.Left = ScrRate2 * 0
                    Label114.Text = "地址二行"
                    Text831.Visible = True
                    Text831.Top = Label114.Top
                    Text831.Left = Label114.Left + Label114.Width
                    Text831.Height = ScrRate * 280
                    Text831.Width = ScrRate2 * 9600 - Text831.Left
                    Text831.MaxLength = 60

                    CmdAray0.Visible = True
                    ' Text831 is also at 5940 in this layout, so the buttons land at 6220, exactly
                    ' where the other layout puts them.
                    CmdAray0.Top = Text831.Top + ScrRate * 280
                    CmdAray0.Height = ScrRate * 300
                    CmdAray0.Width = ScrRate2 * 4800
                    CmdAray0.Left = ScrRate2 * 0
                    CmdAray0.Text = "點這裏一下開始印表"
                    CmdAray1.Visible = True
                    CmdAray1.Top = Text831.Top + ScrRate * 280
                    CmdAray1.Height = ScrRate * 300
                    CmdAray1.Width = ScrRate2 * 4800
                    CmdAray1.Left = ScrRate2 * 4800
                    CmdAray1.Text = "點這裏一下增修附註條款"
                End If
                ' Focus is set only after all layout on this page is done. Focus has no effect on
                ' a control that cannot take focus at that moment.
                Text80.Focus()
            End If
        End If
        If OTEXPN = "2" Then
            ' On page 2, Label114 becomes a full-width heading at the top. It also serves as a row
            ' label on page 1 and as a caption on page 4, so its Top, Left, Width, Height and Text
            ' are all reassigned here.
            Label114.Visible = True
            Label114.Top = ScrRate * 50
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290
            Label114.Width = ScrRate2 * 8000
            Label114.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"

            ' Twenty boxes, Text833 to Text852, form one column of rows 290 high starting at 350.
            ' Text852 lands at 350 + 19 * 290 = 5860 before scaling.
            For iLoopX = 33 To 52
                Controls("Text8" & iLoopX).Visible = True
                Controls("Text8" & iLoopX).Top = ScrRate * (iLoopX - 33) * 290 + ScrRate * 350
                Controls("Text8" & iLoopX).Left = ScrRate2 * 0
                Controls("Text8" & iLoopX).Height = ScrRate * 290
                ' Each box is 9590 wide, which leaves a 10 margin against the 9600 form width.
                Controls("Text8" & iLoopX).Width = ScrRate2 * 9590
            Next

            ' All twenty rows on this page accept 78 characters.
            Text833.MaxLength = 78
            Text834.MaxLength = 78
            Text835.MaxLength = 78
            Text836.MaxLength = 78
            Text837.MaxLength = 78
            Text838.MaxLength = 78
            Text839.MaxLength = 78
            Text840.MaxLength = 78
            Text841.MaxLength = 78
            Text842.MaxLength = 78
            Text843.MaxLength = 78
            Text844.MaxLength = 78
            Text845.MaxLength = 78
            Text846.MaxLength = 78
            Text847.MaxLength = 78
            Text848.MaxLength = 78
            Text849.MaxLength = 78
            Text850.MaxLength = 78
            Text851.MaxLength = 78
            Text852.MaxLength = 78

            ' Three buttons of 3200 each span the full 9600 width: print, next page and previous
            ' page.
            CmdAray0.Visible = True
            ' The buttons sit one row below Text852: 5860 + 290 = 6150, ending at 6450.
            CmdAray0.Top = Text852.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 3200
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray1.Visible = True
            CmdAray1.Top = Text852.Top + ScrRate * 290
            CmdAray1.Height = ScrRate * 300
            CmdAray1.Width = ScrRate2 * 3200
            CmdAray1.Left = ScrRate2 * 3200
            CmdAray1.Text = "點這裏一下到下一頁"
            CmdAray2.Visible = True
            CmdAray2.Top = Text852.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"
            ' Focus goes to the first of the twenty rows. Page 2 does not depend on PRTFORM, so
            ' this happens on every call with OTEXPN "2".
            Text833.Focus()
        End If

        If OTEXPN = "3" Then
            ' Both branches lay out Text853 to Text872 identically, with the same heading in
            ' Label115. They differ only in the buttons. This form list differs from the one used
            ' on page 1, so the two pages can choose differently for the same PRTFORM.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "INMAIL" _
                Or ExpTableStru.PRTFORM = "PIFBND" _
                Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NTURMK" _
                Or ExpTableStru.PRTFORM = "RTMEXICO" _
                Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = ScrRate2 * 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"

                ' This loop continues the numbering from page 2. It reuses that page's geometry
                ' with the base index changed to 53, so Text872 also ends at 5860.
                For iLoopX = 53 To 72
                    Controls("Text8" & iLoopX).Visible = True
                    Controls("Text8" & iLoopX).Top = ScrRate * (iLoopX - 53) * 290 + ScrRate * 350
                    Controls("Text8" & iLoopX).Left = ScrRate2 * 0
                    Controls("Text8" & iLoopX).Height = ScrRate * 290
                    Controls("Text8" & iLoopX).Width = ScrRate2 * 9590
                Next

                Text853.MaxLength = 78
                Text854.MaxLength = 78
                Text855.MaxLength = 78
                Text856.MaxLength = 78
                Text857.MaxLength = 78
                Text858.MaxLength = 78
                Text859.MaxLength = 78
                Text860.MaxLength = 78
                Text861.MaxLength = 78
                Text862.MaxLength = 78
                Text863.MaxLength = 78
                Text864.MaxLength = 78
                Text865.MaxLength = 78
                Text866.MaxLength = 78
                Text867.MaxLength = 78
                Text868.MaxLength = 78
                Text869.MaxLength = 78
                Text870.MaxLength = 78
                Text871.MaxLength = 78
                Text872.MaxLength = 78

                ' Listed forms get three buttons of 3200 each, including CmdAray1 as a next-page
                ' button.
                CmdAray0.Visible = True
                CmdAray0.Top = Text872.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 3200
                CmdAray0.Left = ScrRate2 * 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text872.Top + ScrRate * 290
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 3200
                CmdAray1.Left = ScrRate2 * 3200
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = Text872.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 3200
                CmdAray2.Left = ScrRate2 * 6400
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()
            Else
                ' For forms outside the list, page 3 offers no next-page button. CmdAray1 is
                ' hidden, and the remaining two buttons are widened to 4800 each.
                CmdAray1.Visible = False
                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = ScrRate2 * 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"

                For iLoopX = 53 To 72
                    Controls("Text8" & iLoopX).Visible = True
                    Controls("Text8" & iLoopX).Top = ScrRate * (iLoopX - 53) * 290 + ScrRate * 350
                    Controls("Text8" & iLoopX).Left = ScrRate2 * 0
                    Controls("Text8" & iLoopX).Height = ScrRate * 290
                    Controls("Text8" & iLoopX).Width = ScrRate2 * 9590
                Next

                Text853.MaxLength = 78
                Text854.MaxLength = 78
                Text855.MaxLength = 78
                Text856.MaxLength = 78
                Text857.MaxLength = 78
                Text858.MaxLength = 78
                Text859.MaxLength = 78
                Text860.MaxLength = 78
                Text861.MaxLength = 78
                Text862.MaxLength = 78
                Text863.MaxLength = 78
                Text864.MaxLength = 78
                Text865.MaxLength = 78
                Text866.MaxLength = 78
                Text867.MaxLength = 78
                Text868.MaxLength = 78
                Text869.MaxLength = 78
                Text870.MaxLength = 78
                Text871.MaxLength = 78
                Text872.MaxLength = 78

                CmdAray0.Visible = True
                CmdAray0.Top = Text872.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = ScrRate2 * 0
                CmdAray0.Text = "點這裏一下開始印表"
                ' CmdAray2 takes the right half here, at Left 4800, instead of the third slot at
                ' 6400 used in the other branch.
                CmdAray2.Visible = True
                CmdAray2.Top = Text872.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 4800
                CmdAray2.Left = ScrRate2 * 4800
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()


            End If
        End If


        ' Page 4 holds the totals terms, the currency wording, a last line, six rows to add and
        ' six to subtract, and a third customer address line. CmdAray1 is hidden, so this page
        ' offers only print and back.
        If OTEXPN = "4" Then
            CmdAray1.Visible = False
            Label112.Visible = True
            ' The first four rows use fixed Tops of 350, 650, 950 and 1250. Each row is 290 high,
            ' leaving a gap of 10 between rows.
            Label112.Top = ScrRate * 350
            Label112.Left = ScrRate2 * 0
            Label112.Height = ScrRate * 290
            Label112.Width = ScrRate2 * 1200
            Label112.Text = "總計交貨條件:"
            Text873.Visible = True
            Text873.Top = Label112.Top
            ' Each of the first four boxes runs from 1200 to 1200 + 8350 = 9550, stopping just
            ' short of the 9600 edge.
            Text873.Width = ScrRate2 * 8350
            ' Left equals the label's width because every label on this page sits at Left 0.
            ' Moving a label off 0 would make it overlap its box.
            Text873.Left = Label112.Width
            ' The box takes its Height from its label rather than from a constant, so changing the
            ' label's height also changes the box.
            Text873.Height = Label112.Height
            Text873.MaxLength = 30

            Label113.Visible = True
            Label113.Top = ScrRate * 650
            Label113.Left = ScrRate2 * 0
            Label113.Height = ScrRate * 290
            Label113.Width = ScrRate2 * 1200
            Label113.Text = "報價交貨條件:"
            Text874.Visible = True
            Text874.Top = Label113.Top
            Text874.Width = ScrRate2 * 8350
            Text874.Left = Label113.Width
            Text874.Height = Label113.Height
            Text874.MaxLength = 30

            Label114.Visible = True
            Label114.Top = ScrRate * 950
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290
            Label114.Width = ScrRate2 * 1200
            Label114.Text = "大寫金額幣別:"
            Text875.Visible = True
            Text875.Top = Label114.Top
            Text875.Width = ScrRate2 * 8350
            Text875.Left = Label114.Width
            Text875.Height = Label114.Height
            ' The four boxes accept 30, 30, 18 and 62 characters respectively, so their limits
            ' differ even though their widths are equal.
            Text875.MaxLength = 18

            Label115.Visible = True
            Label115.Top = ScrRate * 1250
            Label115.Left = ScrRate2 * 0
            Label115.Height = ScrRate * 290
            Label115.Width = ScrRate2 * 1200
            Label115.Text = "最後一行顯式:"
            Text876.Visible = True
            Text876.Top = Label115.Top
            Text876.Width = ScrRate2 * 8350
            Text876.Left = Label115.Width
            Text876.Height = Label115.Height
            Text876.MaxLength = 62

            Label116.Visible = True
            ' Label116 is the heading for the add rows. The rows below it take their Top from
            ' Label116.Top, so moving this heading moves all six rows with it.
            Label116.Top = ScrRate * 1600
            Label116.Left = ScrRate2 * 0
            Label116.Height = ScrRate * 290
            Label116.Width = ScrRate2 * 9450
            Label116.Text = "如果總計以後要[加上]某些金額 (如 報關費, 運費), 可在下面 六 行輸入 !"

            ' Each row i (1 to 6) uses two label/box pairs. The name pair is Label1(2i+15) with
            ' Text8(2i+75), and the amount pair is Label1(2i+16) with Text8(2i+76). For i = 1 that
            ' is Label117, Text877, Label118 and Text878; for i = 6 it is Label127, Text887,
            ' Label128 and Text888. Rows start 350 below Label116 and are 290 apart, so row 6 sits
            ' at 1600 + 350 + 5 * 290 = 3400 before scaling.
            For iLoopX = 1 To 6
                Controls("Label1" & (iLoopX * 2 - 1 + 16)).Visible = True
                ' For row 1 this gives 1600 + 350 = 1950 before scaling, and each further row adds
                ' 290.
                Controls("Label1" & (iLoopX * 2 - 1 + 16)).Top = ScrRate * (iLoopX - 1) * 290 + ScrRate * 350 + Label116.Top
                Controls("Label1" & (iLoopX * 2 - 1 + 16)).Left = ScrRate2 * 0
                Controls("Label1" & (iLoopX * 2 - 1 + 16)).Width = ScrRate2 * 500
                Controls("Label1" & (iLoopX * 2 - 1 + 16)).Height = ScrRate * 290
                Controls("Label1" & (iLoopX * 2 - 1 + 16)).Text = "名目:"
                Controls("Text8" & (iLoopX * 2 - 1 + 76)).Visible = True
                Controls("Text8" & (iLoopX * 2 - 1 + 76)).Top = Controls("Label1" & (iLoopX * 2 - 1 + 16)).Top
                ' The item-name box spans 500 to 7100. The amount label then starts at 7200,
                ' leaving a gap of 100 between the two pairs.
                Controls("Text8" & (iLoopX * 2 - 1 + 76)).Left = ScrRate2 * 500
                Controls("Text8" & (iLoopX * 2 - 1 + 76)).Height = ScrRate * 290
                Controls("Text8" & (iLoopX * 2 - 1 + 76)).Width = ScrRate2 * 6600

                Controls("Label1" & (iLoopX * 2 - 1 + 17)).Visible = True
                Controls("Label1" & (iLoopX * 2 - 1 + 17)).Top = ScrRate * (iLoopX - 1) * 290 + ScrRate * 350 + Label116.Top
                Controls("Label1" & (iLoopX * 2 - 1 + 17)).Left = ScrRate2 * 7200
                Controls("Label1" & (iLoopX * 2 - 1 + 17)).Width = ScrRate2 * 500
                Controls("Label1" & (iLoopX * 2 - 1 + 17)).Height = ScrRate * 290
                Controls("Label1" & (iLoopX * 2 - 1 + 17)).Text = "金額:"
                Controls("Text8" & (iLoopX * 2 - 1 + 77)).Visible = True
                Controls("Text8" & (iLoopX * 2 - 1 + 77)).Top = Controls("Label1" & (iLoopX * 2 - 1 + 17)).Top
                Controls("Text8" & (iLoopX * 2 - 1 + 77)).Left = Controls("Label1" & (iLoopX * 2 - 1 + 17)).Left + Controls("Label1" & (iLoopX + 17)).Width
                Controls("Text8" & (iLoopX * 2 - 1 + 77)).Height = ScrRate * 290
                ' Amount boxes are 1000 wide, while the name boxes on the same rows are 6600 wide.
                Controls("Text8" & (iLoopX * 2 - 1 + 77)).Width = ScrRate2 * 1000
            Next
            Label111.Visible = True
            ' This reads Label128, the last amount label placed by the add loop, so this heading
            ' must stay after that loop. With Label128 at 3400 it lands at 3750.
            Label111.Top = Label128.Top + ScrRate * 350
            Label111.Left = ScrRate2 * 0
            Label111.Height = ScrRate * 290
            Label111.Width = ScrRate2 * 9450
            Label111.Text = "如果總計以後要[減掉]某些金額 (如 折扣, 補償), 可在下面 六 行輸入 !"

            ' This loop uses the same pairing shifted up by 12: Label129 to Label140 and Text889
            ' to Text8100. Rows start 350 below Label111 and run from 4100 to 4100 + 5 * 290 =
            ' 5550 before scaling.
            For iLoopX = 1 To 6
                Controls("Label1" & (iLoopX * 2 - 1 + 28)).Visible = True
                ' These rows hang from Label111.Top instead of Label116.Top. Row 1 lands at 3750 +
                ' 350 = 4100 before scaling.
                Controls("Label1" & (iLoopX * 2 - 1 + 28)).Top = Label111.Top + ScrRate * 350 + ScrRate * (iLoopX - 1) * 290
                Controls("Label1" & (iLoopX * 2 - 1 + 28)).Left = ScrRate2 * 0
                Controls("Label1" & (iLoopX * 2 - 1 + 28)).Width = ScrRate2 * 500
                Controls("Label1" & (iLoopX * 2 - 1 + 28)).Height = ScrRate * 290
                ' The captions repeat those of the add rows. What separates the two groups on
                ' screen is only their heading and their position.
                Controls("Label1" & (iLoopX * 2 - 1 + 28)).Text = "名目:"
                Controls("Text8" & (iLoopX * 2 - 1 + 88)).Visible = True
                Controls("Text8" & (iLoopX * 2 - 1 + 88)).Top = Controls("Label1" & (iLoopX * 2 - 1 + 28)).Top
                Controls("Text8" & (iLoopX * 2 - 1 + 88)).Left = ScrRate2 * 500
                Controls("Text8" & (iLoopX * 2 - 1 + 88)).Height = ScrRate * 290
                Controls("Text8" & (iLoopX * 2 - 1 + 88)).Width = ScrRate2 * 6600

                Controls("Label1" & (iLoopX * 2 - 1 + 29)).Visible = True
                Controls("Label1" & (iLoopX * 2 - 1 + 29)).Top = Label111.Top + ScrRate * 350 + ScrRate * (iLoopX - 1) * 290
                Controls("Label1" & (iLoopX * 2 - 1 + 29)).Left = ScrRate2 * 7200
                Controls("Label1" & (iLoopX * 2 - 1 + 29)).Width = ScrRate2 * 500
                Controls("Label1" & (iLoopX * 2 - 1 + 29)).Height = ScrRate * 290
                Controls("Label1" & (iLoopX * 2 - 1 + 29)).Text = "金額:"
                Controls("Text8" & (iLoopX * 2 - 1 + 89)).Visible = True
                Controls("Text8" & (iLoopX * 2 - 1 + 89)).Top = Controls("Label1" & (iLoopX * 2 - 1 + 29)).Top
                Controls("Text8" & (iLoopX * 2 - 1 + 89)).Left = Controls("Label1" & (iLoopX * 2 - 1 + 29)).Left + Controls("Label1" & (iLoopX + 29)).Width
                Controls("Text8" & (iLoopX * 2 - 1 + 89)).Height = ScrRate * 290
                Controls("Text8" & (iLoopX * 2 - 1 + 89)).Width = ScrRate2 * 1000
            Next

            ' Odd-numbered boxes hold item names (55 characters) and even-numbered boxes hold
            ' amounts (9 characters), following the pairing in both loops. Text8100 is the last
            ' amount.
            Text877.MaxLength = 55
            Text878.MaxLength = 9
            Text879.MaxLength = 55
            Text880.MaxLength = 9
            Text881.MaxLength = 55
            Text882.MaxLength = 9
            Text883.MaxLength = 55
            Text884.MaxLength = 9
            Text885.MaxLength = 55
            Text886.MaxLength = 9
            Text887.MaxLength = 55
            Text888.MaxLength = 9
            Text889.MaxLength = 55
            Text890.MaxLength = 9
            Text891.MaxLength = 55
            Text892.MaxLength = 9
            Text893.MaxLength = 55
            Text894.MaxLength = 9
            Text895.MaxLength = 55
            Text896.MaxLength = 9
            Text897.MaxLength = 55
            Text898.MaxLength = 9
            Text899.MaxLength = 55
            Text8100.MaxLength = 9

            Label140.Visible = True
            ' This reads Text8100, the last deduction amount box (5550 + 290 = 5840), so it must
            ' stay after the second loop.
            Label140.Top = Text8100.Top + Text8100.Height
            Label140.Left = ScrRate2 * 0
            Label140.Height = ScrRate * 290
            Label140.Width = ScrRate2 * 1500
            Label140.Text = "客戶地址第 3 行"
            Text8101.Visible = True
            Text8101.Top = Label140.Top
            Text8101.Height = Label140.Height
            ' The third address line box starts at 0 + 1500 = 1500 and is 8000 wide, so it ends at
            ' 9500.
            Text8101.Left = Label140.Left + Label140.Width
            Text8101.Width = ScrRate2 * 8000
            Text8101.MaxLength = 60

            CmdAray0.Visible = True
            ' The buttons go one row below the address: 5840 + 290 = 6130, ending at 6430 within
            ' the 7200 base.
            CmdAray0.Top = Text8101.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 4800
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray2.Visible = True
            CmdAray2.Top = Text8101.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 4800
            CmdAray2.Left = ScrRate2 * 4800
            CmdAray2.Text = "點這裏一下回上一頁"
            ' Focus goes to Text873, the first box at the top of page 4, rather than to the add or
            ' subtract rows.
            Text873.Focus()
        End If
    End Sub

End Class
