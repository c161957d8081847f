Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Lays out one page of the entry form for the current OTEXPN and ExpTableStru.PRTFORM.
    ''' Positions are given against a 9600 by 7200 base and scaled by ScrRate for tops and heights
    ''' and by ScrRate2 for lefts and widths.
    ''' </summary>
    Public Sub PkInRcdChk()
        ' ControlHide runs before the resize and before any branch. After it, the branches only
        ' set Visible on the controls they lay out, apart from a few explicit Visible = False
        ' lines, so any control a page leaves alone keeps whatever state it had after this call.
        Call ControlHide()
        ' The form is pinned to the top-left corner. Its size is the 9600 by 7200 base scaled the
        ' same way as the controls, so every "ScrRate2 * 9600 - Left" width below ends exactly at
        ' the form's right edge.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' The one loop index serves all four page branches. Only one branch runs per call, so
        ' reusing it does no harm.
        Dim I As Integer
        ' The four page tests are separate Ifs on string values, not ElseIf. Each value matches at
        ' most one of them, and a value other than "1" to "4" leaves the form resized with nothing
        ' laid out here.
        If OTEXPN = "1" Then
            ' For this print form nothing on the first page is laid out here; only the resize
            ' above takes effect.
            If ExpTableStru.PRTFORM = "XXXPIPRT" Then
            Else
                ' The first page has no previous-page button.
                CmdAray2.Visible = False
                ' Label10 sits at 50 and is 1000 wide, so it ends at 1050, where the left column
                ' of mark boxes begins. Label11 at 4850 ends at 5850, where the right column
                ' begins, so each label heads its column from the left.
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
                ' Names "Text80" to "Text819" are built by concatenation and looked up through
                ' Me.Controls by name. That lookup searches only the form's own collection and
                ' returns Nothing for an unknown name, so a renamed or nested box makes the next
                ' member access throw.
                For I = 0 To 19
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Height = ScrRate * 280
                    ' At 2700 wide, the left column spans 1050 to 3750 and the right column 5850
                    ' to 8550, leaving both inside the 9600 width.
                    Me.Controls("Text8" & I).Width = ScrRate2 * 2700
                    If I < 10 Then
                        ' Marks are laid out in two columns of ten rows, 280 apart and 10 from the
                        ' top. For example, I = 13 goes to the right column, row 3, with Top =
                        ' ScrRate * 850.
                        Me.Controls("Text8" & I).Top = ScrRate * I * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 1050
                    Else
                        Me.Controls("Text8" & I).Top = ScrRate * (I - 10) * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 5850
                    End If
                Next I
                ' Main marks take 30 characters per line and side marks 20.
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
                ' The switch from 30 to 20 characters at Text810 follows the loop's column split
                ' at I = 10: the first ten boxes form the left column and the next ten the right.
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
                ' This needs the loop above to have placed Text89, the last main-mark row. The
                ' item-name block starts 50 below it.
                Label12.Top = Text89.Top + Text89.Height + ScrRate * 50
                ' With Text89 ending at 2810, Label12 lands at 2860, Label13 at 3140 and Label14
                ' at 3420 in ScrRate units, each 280 below the one before.
                Label12.Height = ScrRate * 280
                Label12.Left = ScrRate2 * 0
                Label12.Width = ScrRate2 * 750
                Label12.Text = "大品名"
                Label13.Visible = True
                Label13.Top = Label12.Top + ScrRate * 280
                Label13.Height = ScrRate * 280
                Label13.Left = ScrRate2 * 0
                Label13.Width = ScrRate2 * 750
                Label13.Text = "共兩行"
                ' The item name takes two full-width lines of 80 characters each, Text820 and
                ' Text821.
                Text820.Visible = True
                Text820.Top = Label12.Top
                ' Labels in this block sit at 0 and are 750 wide, so every box beside one starts
                ' at 750. Text820 is therefore 8850 wide.
                Text820.Left = Label12.Left + Label12.Width
                Text820.Height = ScrRate * 280
                ' The width runs from the box's left edge to 9600, the form width set at the top,
                ' so the box ends at the form's right edge whatever the label width. The other
                ' full-width boxes use the same pattern.
                Text820.Width = ScrRate2 * 9600 - Text820.Left
                Text820.MaxLength = 80
                Text821.Visible = True
                Text821.Top = Label13.Top
                Text821.Left = Label13.Left + Label13.Width
                Text821.Height = ScrRate * 280
                Text821.Width = ScrRate2 * 9600 - Text821.Left
                Text821.MaxLength = 80
                Label14.Visible = True
                Label14.Top = Label13.Top + ScrRate * 280
                Label14.Width = ScrRate2 * 750
                Label14.Height = ScrRate * 280
                Label14.Left = Label13.Left
                Label14.Text = "發票日"
                Text822.Visible = True
                ' Text822 starts at 750 and stops at 4800, so it is 4050 wide.
                Text822.Top = Label14.Top
                Text822.Left = Label14.Left + Label14.Width
                Text822.Height = ScrRate * 280
                ' The invoice date stops at the middle (4800) so the shipping date can share the
                ' row.
                Text822.Width = ScrRate2 * 4800 - Text822.Left
                Text822.MaxLength = 30
                ' For these print forms the boxes Text823 to Text832 hold shipping and L/C
                ' details. For every other form the same boxes hold delivery, payment, packing,
                ' remark and customer data with different lengths (Text823 takes 14 characters
                ' here and 80 below). Whatever reads these boxes must apply the same form list.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Label15.Visible = True
                    Label15.Top = Label14.Top
                    Label15.Width = ScrRate2 * 750
                    Label15.Height = ScrRate * 280
                    ' Label15 starts 100 past the end of the invoice-date box, at 750 + 4050 + 100
                    ' = 4900. Text823 then runs from 4900 + 750 = 5650 to the right edge, 3950
                    ' wide.
                    Label15.Left = Text822.Left + Text822.Width + ScrRate2 * 100
                    Label15.Text = "開船日"
                    Text823.Visible = True
                    Text823.Top = Label15.Top
                    Text823.Left = Label15.Left + Label15.Width
                    Text823.Height = ScrRate * 280
                    Text823.Width = ScrRate2 * 9600 - Text823.Left
                    Text823.MaxLength = 14
                    Label16.Visible = True
                    ' From here each shipping row sits 280 below the label above it, so inserting
                    ' a row means repointing the Top of the row that follows.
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
                    ' The limits differ from row to row here (50, 30, 50, 60, 60, 60, 55, 51, 51).
                    ' Moving or copying a row must carry its own MaxLength along with its
                    ' position.
                    Text824.MaxLength = 50
                    Label17.Visible = True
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
                    Text832.Visible = True
                    Text832.Top = Label114.Top
                    Text832.Left = Label114.Left + Label114.Width
                    Text832.Height = ScrRate * 280
                    Text832.Width = ScrRate2 * 9600 - Text832.Left
                    Text832.MaxLength = 51
                    Label140.Visible = True
                    ' Label140 has no gap above it and sits directly under Text832: 5940 + 280 =
                    ' 6220 in ScrRate units.
                    Label140.Top = Text832.Top + Text832.Height
                    Label140.Left = ScrRate2 * 0
                    Label140.Height = ScrRate * 280
                    ' Label140 is 1500 wide, twice the other labels. Text8101 therefore starts at
                    ' 1500 and, at a fixed 8000 wide, ends at 9500 instead of at the form edge
                    ' like the boxes above.
                    Label140.Width = ScrRate2 * 1500
                    Label140.Text = "客戶地址第 3 行"
                    Text8101.Visible = True
                    Text8101.Top = Label140.Top
                    Text8101.Height = Label140.Height
                    Text8101.Left = Label140.Left + Label140.Width
                    Text8101.Width = ScrRate2 * 8000
                    Text8101.MaxLength = 60
                    ' The print and remarks buttons split the width at 4800.
                    CmdAray0.Visible = True
                    ' The buttons start 280 below Text8101's top, just under that box, at 6500. At
                    ' 300 high they end at 6800, inside the 7200 form height.
                    CmdAray0.Top = Text8101.Top + ScrRate * 280
                    CmdAray0.Height = ScrRate * 300
                    CmdAray0.Width = ScrRate2 * 4800
                    CmdAray0.Left = ScrRate2 * 0
                    CmdAray0.Text = "點這裏一下開始印表"
                    ' CmdAray1 carries this remarks caption on page 1 and the next-page caption on
                    ' pages 2 and 3. Only its caption and position change between pages; it is the
                    ' same control.
                    CmdAray1.Visible = True
                    CmdAray1.Top = Text8101.Top + ScrRate * 280
                    CmdAray1.Height = ScrRate * 300
                    CmdAray1.Width = ScrRate2 * 4800
                    CmdAray1.Left = ScrRate2 * 4800
                    CmdAray1.Text = "點這裏一下增修附註條款"
                Else
                    Label16.Visible = True
                    ' This branch also starts its rows at 3700. Text823 to Text831 take nine rows
                    ' here, matching the nine rows the shipping branch gives Text824 to Text832,
                    ' so Label140 and the buttons land at the same heights in both layouts.
                    Label16.Top = Label14.Top + ScrRate * 280
                    Label16.Width = ScrRate2 * 750
                    Label16.Height = ScrRate * 280
                    Label16.Left = ScrRate2 * 0
                    ' This layout has no shipping-date label, so Label15 stays unused and Text823
                    ' gets its own row as the delivery period.
                    Label16.Text = "交貨期間"
                    Text823.Visible = True
                    Text823.Top = Label16.Top
                    Text823.Left = Label16.Left + Label16.Width
                    Text823.Height = ScrRate * 280
                    Text823.Width = ScrRate2 * 9600 - Text823.Left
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
                    Label140.Visible = True
                    ' Here Label140 hangs under Text831, because Text832 is not placed in this
                    ' branch. It still comes out at 5940 + 280 = 6220, the same height as in the
                    ' shipping branch.
                    Label140.Top = Text831.Top + Text831.Height
                    Label140.Left = ScrRate2 * 0
                    Label140.Height = ScrRate * 280
                    Label140.Width = ScrRate2 * 1500
                    Label140.Text = "客戶地址第 3 行"
                    Text8101.Visible = True
                    Text8101.Top = Label140.Top
                    Text8101.Height = Label140.Height
                    Text8101.Left = Label140.Left + Label140.Width
                    Text8101.Width = ScrRate2 * 8000
                    Text8101.MaxLength = 60
                    CmdAray0.Visible = True
                    CmdAray0.Top = Text8101.Top + ScrRate * 280
                    CmdAray0.Height = ScrRate * 300
                    CmdAray0.Width = ScrRate2 * 4800
                    CmdAray0.Left = ScrRate2 * 0
                    CmdAray0.Text = "點這裏一下開始印表"
                    CmdAray1.Visible = True
                    CmdAray1.Top = Text8101.Top + ScrRate * 280
                    CmdAray1.Height = ScrRate * 300
                    CmdAray1.Width = ScrRate2 * 4800
                    CmdAray1.Left = ScrRate2 * 4800
                    CmdAray1.Text = "點這裏一下增修附註條款"
                End If
                ' Focus goes to the first main-mark box in both layouts but is skipped for
                ' XXXPIPRT. Focus returns False without raising an error when the box cannot take
                ' focus, for example before the form is shown.
                Text80.Focus()
            End If
        End If
        If OTEXPN = "2" Then
            ' Page 2 applies to every print form, with no PRTFORM test. Label114 is a row label on
            ' page 1 but the page heading here, and all its placement and text are set again so
            ' nothing carries over from page 1.
            Label114.Visible = True
            Label114.Top = ScrRate * 50
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290
            Label114.Width = ScrRate2 * 8000
            Label114.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"
            For I = 33 To 52
                Me.Controls("Text8" & I).Visible = True
                ' Twenty lines are placed 290 apart starting at 350. Text852 (I = 52) gets Top =
                ' ScrRate * 5860, so the buttons below start at 6150 and end at 6450.
                Me.Controls("Text8" & I).Top = ScrRate * (I - 33) * 290 + ScrRate * 350
                Me.Controls("Text8" & I).Left = ScrRate2 * 0
                Me.Controls("Text8" & I).Height = ScrRate * 290
                ' Each remark box is 9590 wide from Left 0, ending 10 short of the form's 9600
                ' edge.
                Me.Controls("Text8" & I).Width = ScrRate2 * 9590
            Next I
            ' Each remark line takes 78 characters.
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
            ' The three buttons split the width into thirds of 3200.
            CmdAray0.Visible = True
            ' The three buttons share one row directly under the last remark line: print on the
            ' left, next page in the middle and back on the right.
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
            ' CmdAray2 is hidden on page 1, and this is where it becomes visible again as the back
            ' button.
            CmdAray2.Visible = True
            CmdAray2.Top = Text852.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"
            ' The cursor starts on the first remark line.
            Text833.Focus()
        End If
        If OTEXPN = "3" Then
            ' This form list differs from the one on page 1: it adds the PI forms, NTURMK, NCMPI
            ' and MEXICOPI, and leaves out the packing-list and weight forms. Only these forms get
            ' the next-page button; the others get just print and back.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Label115 heads page 3 in both sub-branches. On page 4 it becomes a row label
                ' again, with every property reset.
                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = ScrRate2 * 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                For I = 53 To 72
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 53) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = ScrRate2 * 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next I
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
                ' There is no next-page button here, so print and back share the width in halves.
                CmdAray1.Visible = False
                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = ScrRate2 * 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                ' This loop and the MaxLength block repeat the first sub-branch exactly; only the
                ' buttons differ. Any change to the remark rows has to be made in both
                ' sub-branches.
                For I = 53 To 72
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 53) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = ScrRate2 * 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next I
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
                ' With only two buttons, print covers 0 to 4800 and back covers 4800 to 9600.
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = ScrRate2 * 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray2.Visible = True
                CmdAray2.Top = Text872.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 4800
                CmdAray2.Left = ScrRate2 * 4800
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()
            End If
        End If
        If OTEXPN = "4" Then
            ' This is the last page, so there is no next-page button.
            CmdAray1.Visible = False
            ' Page 4 applies to every print form. Label112 to Label115 serve other pages as row
            ' labels or headings, so each has its Top, Left, Height, Width and Text set again
            ' here.
            Label112.Visible = True
            ' The four term rows sit 300 apart at 350, 650, 950 and 1250. At 290 high, each leaves
            ' a gap of 10.
            Label112.Top = ScrRate * 350
            Label112.Left = ScrRate2 * 0
            Label112.Height = ScrRate * 290
            Label112.Width = ScrRate2 * 1200
            Label112.Text = "總計交貨條件:"
            Text873.Visible = True
            Text873.Top = Label112.Top
            ' The boxes start at 1200, after their 1200-wide labels, and at 8350 wide they end at
            ' 9550.
            Text873.Width = ScrRate2 * 8350
            ' The Left equals the label's width because the label sits at 0. Moving the label off
            ' 0 would make it overlap the box.
            Text873.Left = Label112.Width
            Text873.Height = Label112.Height
            ' The four term boxes accept 30, 30, 18 and 62 characters.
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
            ' The additions heading sits at 1600, which is 350 below the last term row at 1250.
            ' Both addition loops measure from this Top.
            Label116.Top = ScrRate * 1600
            Label116.Left = ScrRate2 * 0
            Label116.Height = ScrRate * 290
            Label116.Width = ScrRate2 * 9450
            Label116.Text = "如果總計以後要[加上]某些金額 (如 報關費, 運費), 可在下面 六 行輸入 !"
            For I = 1 To 6
                ' Control names are built by concatenation. For I = 1 the item label is Label117
                ' with box Text877, and the amount label is Label118 with box Text878. For I = 6
                ' they are Label127, Text887, Label128 and Text888. Renumbering any of these
                ' controls breaks the lookup.
                Me.Controls("Label1" & I * 2 - 1 + 16).Visible = True
                ' Six rows are placed 290 apart, starting 350 below Label116. With Label116 at
                ' 1600, the first row is at 1950.
                Me.Controls("Label1" & I * 2 - 1 + 16).Top = ScrRate * (I - 1) * 290 + ScrRate * 350 + Label116.Top
                Me.Controls("Label1" & I * 2 - 1 + 16).Left = ScrRate2 * 0
                ' Each item-name label is 500 wide at Left 0, and its box runs from 500 to 7100.
                Me.Controls("Label1" & I * 2 - 1 + 16).Width = ScrRate2 * 500
                Me.Controls("Label1" & I * 2 - 1 + 16).Height = ScrRate * 290
                Me.Controls("Label1" & I * 2 - 1 + 16).Text = "名目:"
                Me.Controls("Text8" & I * 2 - 1 + 76).Visible = True
                Me.Controls("Text8" & I * 2 - 1 + 76).Top = Me.Controls("Label1" & I * 2 - 1 + 16).Top
                Me.Controls("Text8" & I * 2 - 1 + 76).Left = ScrRate2 * 500
                Me.Controls("Text8" & I * 2 - 1 + 76).Height = ScrRate * 290
                Me.Controls("Text8" & I * 2 - 1 + 76).Width = ScrRate2 * 6600
                Me.Controls("Label1" & I * 2 - 1 + 17).Visible = True
                Me.Controls("Label1" & I * 2 - 1 + 17).Top = ScrRate * (I - 1) * 290 + ScrRate * 350 + Label116.Top
                ' Amount labels start at 7200, clear of the item-name boxes, which end at 7100.
                Me.Controls("Label1" & I * 2 - 1 + 17).Left = ScrRate2 * 7200
                Me.Controls("Label1" & I * 2 - 1 + 17).Width = ScrRate2 * 500
                Me.Controls("Label1" & I * 2 - 1 + 17).Height = ScrRate * 290
                Me.Controls("Label1" & I * 2 - 1 + 17).Text = "金額:"
                Me.Controls("Text8" & I * 2 - 1 + 77).Visible = True
                Me.Controls("Text8" & I * 2 - 1 + 77).Top = Me.Controls("Label1" & I * 2 - 1 + 17).Top
                Me.Controls("Text8" & I * 2 - 1 + 77).Left = Me.Controls("Label1" & I * 2 - 1 + 17).Left + Me.Controls("Label1" & I + 17).Width
                Me.Controls("Text8" & I * 2 - 1 + 77).Height = ScrRate * 290
                ' The amount box is 1000 wide and holds at most 9 characters, set further down.
                Me.Controls("Text8" & I * 2 - 1 + 77).Width = ScrRate2 * 1000
            Next I
            Label111.Visible = True
            ' This must run after the additions loop because it reads Label128.Top, the sixth
            ' addition row. With Label116 at 1600, the addition rows sit at 1950 to 3400, so this
            ' heading lands at 3750 in ScrRate units.
            Label111.Top = Label128.Top + ScrRate * 350
            Label111.Left = ScrRate2 * 0
            Label111.Height = ScrRate * 290
            Label111.Width = ScrRate2 * 9450
            Label111.Text = "如果總計以後要[減掉]某些金額 (如 折扣, 補償), 可在下面 六 行輸入 !"
            For I = 1 To 6
                ' This uses the same pairing shifted by 12. I = 1 uses Label129, Text889, Label130
                ' and Text890, and I = 6 ends with Text899 and Text8100, which the address row
                ' below is positioned from.
                Me.Controls("Label1" & I * 2 - 1 + 28).Visible = True
                ' The first deduction row is 350 below Label111, at 3750 + 350 = 4100. The rest
                ' follow 290 apart, down to 5550.
                Me.Controls("Label1" & I * 2 - 1 + 28).Top = Label111.Top + ScrRate * 350 + ScrRate * (I - 1) * 290
                Me.Controls("Label1" & I * 2 - 1 + 28).Left = ScrRate2 * 0
                Me.Controls("Label1" & I * 2 - 1 + 28).Width = ScrRate2 * 500
                Me.Controls("Label1" & I * 2 - 1 + 28).Height = ScrRate * 290
                Me.Controls("Label1" & I * 2 - 1 + 28).Text = "名目:"
                Me.Controls("Text8" & I * 2 - 1 + 88).Visible = True
                Me.Controls("Text8" & I * 2 - 1 + 88).Top = Me.Controls("Label1" & I * 2 - 1 + 28).Top
                Me.Controls("Text8" & I * 2 - 1 + 88).Left = ScrRate2 * 500
                Me.Controls("Text8" & I * 2 - 1 + 88).Height = ScrRate * 290
                Me.Controls("Text8" & I * 2 - 1 + 88).Width = ScrRate2 * 6600
                ' Each deduction amount label and its box sit at 7200, in the same column as the
                ' addition amounts, so both lists line up.
                Me.Controls("Label1" & I * 2 - 1 + 29).Visible = True
                Me.Controls("Label1" & I * 2 - 1 + 29).Top = Label111.Top + ScrRate * 350 + ScrRate * (I - 1) * 290
                Me.Controls("Label1" & I * 2 - 1 + 29).Left = ScrRate2 * 7200
                Me.Controls("Label1" & I * 2 - 1 + 29).Width = ScrRate2 * 500
                Me.Controls("Label1" & I * 2 - 1 + 29).Height = ScrRate * 290
                Me.Controls("Label1" & I * 2 - 1 + 29).Text = "金額:"
                Me.Controls("Text8" & I * 2 - 1 + 89).Visible = True
                Me.Controls("Text8" & I * 2 - 1 + 89).Top = Me.Controls("Label1" & I * 2 - 1 + 29).Top
                Me.Controls("Text8" & I * 2 - 1 + 89).Left = Me.Controls("Label1" & I * 2 - 1 + 29).Left + Me.Controls("Label1" & I + 29).Width
                Me.Controls("Text8" & I * 2 - 1 + 89).Height = ScrRate * 290
                Me.Controls("Text8" & I * 2 - 1 + 89).Width = ScrRate2 * 1000
            Next I
            ' Item names take 55 characters and amounts 9, alternating through Text877 to
            ' Text8100.
            Text877.MaxLength = 55
            ' The pairs run name then amount: each odd-numbered box takes a name and the
            ' even-numbered box after it takes that row's amount.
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
            ' This row sits directly under the sixth deduction row. Those rows run from 4100 to
            ' 5550, so this one is at 5840 and the buttons at 6130, ending at 6430 inside the
            ' 7200-high form.
            Label140.Top = Text8100.Top + Text8100.Height
            Label140.Left = ScrRate2 * 0
            Label140.Height = ScrRate * 290
            Label140.Width = ScrRate2 * 1500
            Label140.Text = "客戶地址第 3 行"
            Text8101.Visible = True
            Text8101.Top = Label140.Top
            Text8101.Height = Label140.Height
            Text8101.Left = Label140.Left + Label140.Width
            Text8101.Width = ScrRate2 * 8000
            Text8101.MaxLength = 60
            CmdAray0.Visible = True
            ' The buttons sit 290 below the address box, at 6130. At 300 high they end at 6430,
            ' inside the 7200 form height.
            CmdAray0.Top = Text8101.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 4800
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            ' This is the last page, so CmdAray2 takes the right half as the back button, and
            ' CmdAray1 stays hidden.
            CmdAray2.Visible = True
            CmdAray2.Top = Text8101.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 4800
            CmdAray2.Left = ScrRate2 * 4800
            CmdAray2.Text = "點這裏一下回上一頁"
            ' The cursor starts on the first trade-term box.
            Text873.Focus()
        End If
    End Sub
End Class
