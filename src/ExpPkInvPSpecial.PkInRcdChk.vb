' Builds each page of a multi-page entry screen by showing, placing, sizing, captioning and
' length-capping one shared set of labels, text boxes and three command buttons, CmdAray0 to
' CmdAray2. PkInRcdChk takes its instructions from two values it never assigns: OTEXPN chooses the
' page and ExpTableStru.PRTFORM chooses which fields and buttons that page offers. Many controls
' are reached by composing names such as "Text8" plus a number, so the numbering of Text80 to
' Text8101 and Label110 to Label140 ties the loops to the explicit MaxLength lists. The same
' labels and boxes reappear on different pages with different captions and limits. Within a page,
' later rows are positioned from controls placed earlier, so the statements of a branch must keep
' their order.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out one page of the entry screen, chosen by OTEXPN ("1" to "4"), with fields depending
    ''' on ExpTableStru.PRTFORM. Everything is hidden first and each page then shows only its own
    ''' controls, so any other OTEXPN value leaves an empty, resized form. Positions are design
    ''' units scaled by ScrRate vertically and ScrRate2 horizontally.
    ''' </summary>
    Public Sub PkInRcdChk()
        ' Each page computes positions from constants and from controls placed earlier in this
        ' same call, so the layout a page produces does not depend on which page was shown before
        ' it.
        ControlHide()
        ' The form is pinned at the top-left and sized 9600 wide by 7200 tall. Many widths below
        ' are computed as 9600 minus Left, so a change in width here must be carried into those.
        Top = CType(ScrRate * 0, Integer)
        ' Both offsets are multiplied by zero, so the form's origin is the screen's top-left
        ' corner whatever ScrRate and ScrRate2 hold.
        Left = CType(ScrRate2 * 0, Integer)
        ' A form's Height and Width include its border and title bar, so the client area is
        ' smaller than 7200 by 9600 scaled; the lowest button row on every page ends at or above
        ' 6800 design units.
        Height = CType(ScrRate * 7200, Integer)
        Width = CType(ScrRate2 * 9600, Integer)
        ' OTEXPN is compared as a string, so a page number stored as "01" or with surrounding
        ' spaces matches none of the four pages and leaves only the blank, resized form.
        If OTEXPN = "1" Then
            ' Exits after ControlHide and the resize, so this format gets no fields and no buttons
            ' on page 1.
            If ExpTableStru.PRTFORM = "XXXPIPRT" Then Exit Sub '此格式不使用 part no 不加附註
            ' Page 1 has no page before it, so the back button stays hidden.
            CmdAray2.Visible = False
            ' Label10 ends at 50 + 1000 = 1050, exactly where the main-mark column begins, and
            ' Label11 ends at 4850 + 1000 = 5850, where the side-mark column begins, so each
            ' caption sits immediately left of its column's first row.
            Label10.Visible = True
            ' If ScrRate is a floating-point type, CType to Integer rounds half to even rather
            ' than truncating, so 12.5 becomes 12 and 13.5 becomes 14; boxes computed this way can
            ' differ by one pixel from row to row.
            Label10.Top = CType(ScrRate * 50, Integer)
            Label10.Left = CType(ScrRate2 * 50, Integer)
            Label10.Height = CType(ScrRate * 280, Integer)
            Label10.Width = CType(ScrRate2 * 1000, Integer)
            Label10.Text = "正嘜共10行"
            Label11.Visible = True
            Label11.Top = CType(ScrRate * 50, Integer)
            Label11.Left = CType(ScrRate2 * 4850, Integer)
            Label11.Height = CType(ScrRate * 280, Integer)
            Label11.Width = CType(ScrRate2 * 1000, Integer)
            Label11.Text = "側嘜共10行"
            ' Ten main-mark boxes, Text80–Text89, go in a left column at 1050. Ten side-mark
            ' boxes, Text810–Text819, go in a right column at 5850. Rows are 280 apart with a 10
            ' offset, so I1 = 3 or I1 = 13 sits at ScrRate * 850.
            For I1 As Integer = 0 To 19
                ' Controls(name) searches only the form's own Controls collection and returns
                ' Nothing for a name it can't find. Text80–Text819 must therefore sit directly on
                ' the form or this line throws. "Text8" & 1 gives Text81 and "Text8" & 10 gives
                ' Text810, so the names stay distinct.
                Controls("Text8" & CType(I1, String)).Visible = True
                ' No property of a box depends on another property of the same box, so the order
                ' of these four assignments within one pass does not matter.
                Controls("Text8" & CType(I1, String)).Height = CType(ScrRate * 280, Integer)
                Controls("Text8" & CType(I1, String)).Width = CType(ScrRate2 * 2700, Integer)
                If I1 < 10 Then
                    ' For I1 = 9, the last main-mark row, Top is ScrRate * (9 * 280 + 10) =
                    ' ScrRate * 2530, so with its height of 280 the column ends at ScrRate * 2810.
                    Controls("Text8" & CType(I1, String)).Top = CType(ScrRate * I1 * 280 + ScrRate * 10, Integer)
                    Controls("Text8" & CType(I1, String)).Left = CType(ScrRate2 * 1050, Integer)
                Else
                    ' Subtracting 10 restarts the row count for the right-hand column, so Text810
                    ' lines up with Text80 and Text819 with Text89.
                    Controls("Text8" & CType(I1, String)).Top = CType(ScrRate * (I1 - 10) * 280 + ScrRate * 10, Integer)
                    Controls("Text8" & CType(I1, String)).Left = CType(ScrRate2 * 5850, Integer)
                End If
            Next I1
            ' Main marks allow 30 characters per line, side marks 20.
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
            ' The cap drops to 20 at Text810, the first box of the right-hand column. MaxLength
            ' limits only what the user types, not text assigned to the box from code.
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
            ' Placed 50 below Text89, the last main-mark row, so the loop above must have
            ' positioned that box first.
            Label12.Top = CType(Text89.Top + Text89.Height + ScrRate * 50, Integer)
            ' With Text89 at 2530 and 280 high, Label12 lands at 2530 + 280 + 50 = 2860 design
            ' units, leaving a 50-unit gap under the mark columns.
            Label12.Height = CType(ScrRate * 280, Integer)
            Label12.Left = CType(ScrRate2 * 0, Integer)
            Label12.Width = CType(ScrRate2 * 750, Integer)
            Label12.Text = "大品名"
            Label13.Visible = True
            Label13.Top = CType(Label12.Top + ScrRate * 280, Integer)
            Label13.Height = CType(ScrRate * 280, Integer)
            Label13.Left = CType(ScrRate2 * 0, Integer)
            Label13.Width = CType(ScrRate2 * 750, Integer)
            Label13.Text = "共兩行"
            Text820.Visible = True
            Text820.Top = Label12.Top
            ' Text820 starts where Label12 ends, at 0 + 750 = 750, so the stretch to the right
            ' edge leaves it 9600 - 750 = 8850 wide.
            Text820.Left = CType(Label12.Left + Label12.Width, Integer)
            Text820.Height = CType(ScrRate * 280, Integer)
            ' Stretches the box to the form's right edge at 9600.
            Text820.Width = CType(ScrRate2 * 9600 - Text820.Left, Integer)
            Text820.MaxLength = 80
            Text821.Visible = True
            Text821.Top = Label13.Top
            Text821.Left = CType(Label13.Left + Label13.Width, Integer)
            Text821.Height = CType(ScrRate * 280, Integer)
            Text821.Width = CType(ScrRate2 * 9600 - Text821.Left, Integer)
            Text821.MaxLength = 80
            Label14.Visible = True
            ' The caption column keeps a 280 step below Label12: 2860, then 3140 for Label13, then
            ' 3420 for this invoice-date row.
            Label14.Top = CType(Label13.Top + ScrRate * 280, Integer)
            Label14.Width = CType(ScrRate2 * 750, Integer)
            Label14.Height = CType(ScrRate * 280, Integer)
            Label14.Left = Label13.Left
            Label14.Text = "發票日"
            Text822.Visible = True
            Text822.Top = Label14.Top
            Text822.Left = CType(Label14.Left + Label14.Width, Integer)
            Text822.Height = CType(ScrRate * 280, Integer)
            ' Stops at the middle of the form (4800) so the ship-date field can share this row in
            ' the branch below.
            Text822.Width = CType(ScrRate2 * 4800 - Text822.Left, Integer)
            ' With Left at 750, the invoice-date box is 4800 - 750 = 4050 wide in both branches,
            ' including the branch below that leaves the right half of this row empty.
            Text822.MaxLength = 30
            ' These print formats get shipment and letter-of-credit fields, and every other format
            ' gets terms and customer fields. Text823–Text831 are the same boxes in both branches
            ' but hold different data with different length limits. Only this branch shows Label15
            ' and Text832.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or
                ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or
                ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' The = tests are exact string matches unless Option Compare Text is in force, so
                ' a PRTFORM value that differs in case or has trailing spaces falls into the Else
                ' branch.
                Label15.Visible = True
                Label15.Top = Label14.Top
                Label15.Width = CType(ScrRate2 * 750, Integer)
                Label15.Height = CType(ScrRate * 280, Integer)
                ' The ship-date pair sits 100 to the right of the invoice-date box on the same
                ' row.
                Label15.Left = CType(Text822.Left + Text822.Width + ScrRate * 100, Integer)
                Label15.Text = "開船日"
                Text823.Visible = True
                Text823.Top = Label15.Top
                ' Label15 starts 100 past the invoice-date box's right edge at 4800, so with its
                ' 750 width Text823 begins at about 5650 and, stretched to 9600, is about 3950
                ' wide.
                Text823.Left = CType(Label15.Left + Label15.Width, Integer)
                Text823.Height = CType(ScrRate * 280, Integer)
                Text823.Width = CType(ScrRate2 * 9600 - Text823.Left, Integer)
                ' 14 is the smallest cap in this branch; this box is the only one here that shares
                ' its row with another field.
                Text823.MaxLength = 14
                Label16.Visible = True
                ' Label16 is placed from Label14 rather than Label15 because both of those sit on
                ' the same row, giving 3420 + 280 = 3700 for the first full-width row below.
                Label16.Top = CType(Label14.Top + ScrRate * 280, Integer)
                Label16.Width = CType(ScrRate2 * 750, Integer)
                Label16.Height = CType(ScrRate * 280, Integer)
                Label16.Left = CType(ScrRate2 * 0, Integer)
                Label16.Text = "船名航次"
                Text824.Visible = True
                Text824.Top = Label16.Top
                Text824.Left = CType(Label16.Left + Label16.Width, Integer)
                Text824.Height = CType(ScrRate * 280, Integer)
                Text824.Width = CType(ScrRate2 * 9600 - Text824.Left, Integer)
                Text824.MaxLength = 50
                Label17.Visible = True
                Label17.Top = CType(Label16.Top + ScrRate * 280, Integer)
                Label17.Width = CType(ScrRate2 * 750, Integer)
                Label17.Height = CType(ScrRate * 280, Integer)
                Label17.Left = CType(ScrRate2 * 0, Integer)
                Label17.Text = "裝貨港"
                Text825.Visible = True
                Text825.Top = Label17.Top
                Text825.Left = CType(Label17.Left + Label17.Width, Integer)
                Text825.Height = CType(ScrRate * 280, Integer)
                Text825.Width = CType(ScrRate2 * 9600 - Text825.Left, Integer)
                Text825.MaxLength = 30
                Label18.Visible = True
                Label18.Top = CType(Label17.Top + ScrRate * 280, Integer)
                Label18.Width = CType(ScrRate2 * 750, Integer)
                Label18.Height = CType(ScrRate * 280, Integer)
                Label18.Left = CType(ScrRate2 * 0, Integer)
                Label18.Text = "目的港"
                Text826.Visible = True
                Text826.Top = Label18.Top
                Text826.Left = CType(Label18.Left + Label18.Width, Integer)
                Text826.Height = CType(ScrRate * 280, Integer)
                Text826.Width = CType(ScrRate2 * 9600 - Text826.Left, Integer)
                Text826.MaxLength = 50
                Label19.Visible = True
                Label19.Top = CType(Label18.Top + ScrRate * 280, Integer)
                Label19.Width = CType(ScrRate2 * 750, Integer)
                Label19.Height = CType(ScrRate * 280, Integer)
                Label19.Left = CType(ScrRate2 * 0, Integer)
                Label19.Text = "開狀人"
                Text827.Visible = True
                Text827.Top = Label19.Top
                Text827.Left = CType(Label19.Left + Label19.Width, Integer)
                Text827.Height = CType(ScrRate * 280, Integer)
                Text827.Width = CType(ScrRate2 * 9600 - Text827.Left, Integer)
                Text827.MaxLength = 60
                Label110.Visible = True
                ' The caption column keeps stepping by 280: Label19 at 4540, Label110 at 4820 and
                ' Label111 at 5100.
                Label110.Top = CType(Label19.Top + ScrRate * 280, Integer)
                Label110.Width = CType(ScrRate2 * 750, Integer)
                Label110.Height = CType(ScrRate * 280, Integer)
                Label110.Left = CType(ScrRate2 * 0, Integer)
                Label110.Text = "地址 1"
                Text828.Visible = True
                Text828.Top = Label110.Top
                Text828.Left = CType(Label110.Left + Label110.Width, Integer)
                Text828.Height = CType(ScrRate * 280, Integer)
                Text828.Width = CType(ScrRate2 * 9600 - Text828.Left, Integer)
                Text828.MaxLength = 60
                Label111.Visible = True
                Label111.Top = CType(Label110.Top + ScrRate * 280, Integer)
                Label111.Width = CType(ScrRate2 * 750, Integer)
                Label111.Height = CType(ScrRate * 280, Integer)
                Label111.Left = CType(ScrRate2 * 0, Integer)
                Label111.Text = "地址 2"
                Text829.Visible = True
                Text829.Top = Label111.Top
                Text829.Left = CType(Label111.Left + Label111.Width, Integer)
                Text829.Height = CType(ScrRate * 280, Integer)
                Text829.Width = CType(ScrRate2 * 9600 - Text829.Left, Integer)
                Text829.MaxLength = 60
                Label112.Visible = True
                Label112.Top = CType(Label111.Top + ScrRate * 280, Integer)
                Label112.Width = CType(ScrRate2 * 750, Integer)
                Label112.Height = CType(ScrRate * 280, Integer)
                Label112.Left = CType(ScrRate2 * 0, Integer)
                Label112.Text = "L/C 號"
                Text830.Visible = True
                Text830.Top = Label112.Top
                Text830.Left = CType(Label112.Left + Label112.Width, Integer)
                Text830.Height = CType(ScrRate * 280, Integer)
                Text830.Width = CType(ScrRate2 * 9600 - Text830.Left, Integer)
                ' Text830 takes 55 here, and Text831 and Text832 take 51, while the Else branch
                ' gives Text830 and Text831 a cap of 60, so the same box accepts different lengths
                ' depending on PRTFORM.
                Text830.MaxLength = 55
                Label113.Visible = True
                Label113.Top = CType(Label112.Top + ScrRate * 280, Integer)
                Label113.Width = CType(ScrRate2 * 750, Integer)
                Label113.Height = CType(ScrRate * 280, Integer)
                Label113.Left = CType(ScrRate2 * 0, Integer)
                Label113.Text = "開狀日"
                Text831.Visible = True
                Text831.Top = Label113.Top
                Text831.Left = CType(Label113.Left + Label113.Width, Integer)
                Text831.Height = CType(ScrRate * 280, Integer)
                Text831.Width = CType(ScrRate2 * 9600 - Text831.Left, Integer)
                Text831.MaxLength = 51
                Label114.Visible = True
                Label114.Top = CType(Label113.Top + ScrRate * 280, Integer)
                Label114.Width = CType(ScrRate2 * 750, Integer)
                Label114.Height = CType(ScrRate * 280, Integer)
                Label114.Left = CType(ScrRate2 * 0, Integer)
                Label114.Text = "開狀行"
                Text832.Visible = True
                Text832.Top = Label114.Top
                Text832.Left = CType(Label114.Left + Label114.Width, Integer)
                Text832.Height = CType(ScrRate * 280, Integer)
                Text832.Width = CType(ScrRate2 * 9600 - Text832.Left, Integer)
                Text832.MaxLength = 51
                Label140.Visible = True
                ' Placed under Text832, the last field this branch shows; the other branch anchors
                ' on Text831 instead.
                Label140.Top = CType(Text832.Top + Text832.Height, Integer)
                Label140.Left = CType(ScrRate2 * 0, Integer)
                Label140.Height = CType(ScrRate * 280, Integer)
                ' Label140 is twice as wide as the other captions, 1500 instead of 750, so
                ' Text8101 starts at 1500 and its fixed 8000 width ends at 9500 rather than at the
                ' 9600 edge.
                Label140.Width = CType(ScrRate2 * 1500, Integer)
                Label140.Text = "客戶地址第 3 行"
                Text8101.Visible = True
                Text8101.Top = Label140.Top
                Text8101.Height = Label140.Height
                Text8101.Left = CType(Label140.Left + Label140.Width, Integer)
                Text8101.Width = CType(ScrRate2 * 8000, Integer)
                Text8101.MaxLength = 60
                CmdAray0.Visible = True
                ' The two buttons split the 9600 width into halves of 4800, one row below the
                ' address line.
                CmdAray0.Top = CType(Text8101.Top + ScrRate * 280, Integer)
                ' In this branch Label114 and Text832 sit at 5940, Label140 at 6220 and the
                ' buttons at 6500; with a height of 300 the buttons end at 6800 design units.
                CmdAray0.Height = CType(ScrRate * 300, Integer)
                CmdAray0.Width = CType(ScrRate2 * 4800, Integer)
                CmdAray0.Left = CType(ScrRate2 * 0, Integer)
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = CType(Text8101.Top + ScrRate * 280, Integer)
                CmdAray1.Height = CType(ScrRate * 300, Integer)
                CmdAray1.Width = CType(ScrRate2 * 4800, Integer)
                ' CmdAray1 starts exactly where CmdAray0 ends, at 4800, so the two buttons touch
                ' with no gap.
                CmdAray1.Left = CType(ScrRate2 * 4800, Integer)
                CmdAray1.Text = "點這裏一下增修附註條款"
            Else
                ' Label15 is not shown in this branch, so Text823 moves to its own row below the
                ' invoice date instead of sharing it.
                Label16.Visible = True
                ' Label16 sits at 3420 + 280 = 3700 here as well, so both branches use the same
                ' row grid even though the captions and caps differ.
                Label16.Top = CType(Label14.Top + ScrRate * 280, Integer)
                Label16.Width = CType(ScrRate2 * 750, Integer)
                Label16.Height = CType(ScrRate * 280, Integer)
                Label16.Left = CType(ScrRate2 * 0, Integer)
                Label16.Text = "交貨期間"
                Text823.Visible = True
                Text823.Top = Label16.Top
                Text823.Left = CType(Label16.Left + Label16.Width, Integer)
                Text823.Height = CType(ScrRate * 280, Integer)
                Text823.Width = CType(ScrRate2 * 9600 - Text823.Left, Integer)
                ' Text823 is capped at 80 here against 14 in the other branch, and here it fills a
                ' full-width row of its own.
                Text823.MaxLength = 80
                Label17.Visible = True
                Label17.Top = CType(Label16.Top + ScrRate * 280, Integer)
                Label17.Width = CType(ScrRate2 * 750, Integer)
                Label17.Height = CType(ScrRate * 280, Integer)
                Label17.Left = CType(ScrRate2 * 0, Integer)
                Label17.Text = "付款條件"
                Text824.Visible = True
                Text824.Top = Label17.Top
                Text824.Left = CType(Label17.Left + Label17.Width, Integer)
                Text824.Height = CType(ScrRate * 280, Integer)
                Text824.Width = CType(ScrRate2 * 9600 - Text824.Left, Integer)
                Text824.MaxLength = 80
                Label18.Visible = True
                Label18.Top = CType(Label17.Top + ScrRate * 280, Integer)
                Label18.Width = CType(ScrRate2 * 750, Integer)
                Label18.Height = CType(ScrRate * 280, Integer)
                Label18.Left = CType(ScrRate2 * 0, Integer)
                Label18.Text = "包裝方式"
                Text825.Visible = True
                Text825.Top = Label18.Top
                Text825.Left = CType(Label18.Left + Label18.Width, Integer)
                Text825.Height = CType(ScrRate * 280, Integer)
                Text825.Width = CType(ScrRate2 * 9600 - Text825.Left, Integer)
                Text825.MaxLength = 80
                Label19.Visible = True
                Label19.Top = CType(Label18.Top + ScrRate * 280, Integer)
                Label19.Width = CType(ScrRate2 * 750, Integer)
                Label19.Height = CType(ScrRate * 280, Integer)
                Label19.Left = CType(ScrRate2 * 0, Integer)
                Label19.Text = "附註一行"
                Text826.Visible = True
                Text826.Top = Label19.Top
                Text826.Left = CType(Label19.Left + Label19.Width, Integer)
                Text826.Height = CType(ScrRate * 280, Integer)
                Text826.Width = CType(ScrRate2 * 9600 - Text826.Left, Integer)
                Text826.MaxLength = 80
                Label110.Visible = True
                Label110.Top = CType(Label19.Top + ScrRate * 280, Integer)
                Label110.Width = CType(ScrRate2 * 750, Integer)
                Label110.Height = CType(ScrRate * 280, Integer)
                Label110.Left = CType(ScrRate2 * 0, Integer)
                Label110.Text = "附註二行"
                Text827.Visible = True
                Text827.Top = Label110.Top
                Text827.Left = CType(Label110.Left + Label110.Width, Integer)
                Text827.Height = CType(ScrRate * 280, Integer)
                Text827.Width = CType(ScrRate2 * 9600 - Text827.Left, Integer)
                Text827.MaxLength = 80
                Label111.Visible = True
                Label111.Top = CType(Label110.Top + ScrRate * 280, Integer)
                Label111.Width = CType(ScrRate2 * 750, Integer)
                Label111.Height = CType(ScrRate * 280, Integer)
                Label111.Left = CType(ScrRate2 * 0, Integer)
                Label111.Text = "暫時無用"
                Text828.Visible = True
                Text828.Top = Label111.Top
                Text828.Left = CType(Label111.Left + Label111.Width, Integer)
                Text828.Height = CType(ScrRate * 280, Integer)
                Text828.Width = CType(ScrRate2 * 9600 - Text828.Left, Integer)
                Text828.MaxLength = 80
                Label112.Visible = True
                Label112.Top = CType(Label111.Top + ScrRate * 280, Integer)
                Label112.Width = CType(ScrRate2 * 750, Integer)
                Label112.Height = CType(ScrRate * 280, Integer)
                Label112.Left = CType(ScrRate2 * 0, Integer)
                Label112.Text = "客戶名稱"
                Text829.Visible = True
                Text829.Top = Label112.Top
                Text829.Left = CType(Label112.Left + Label112.Width, Integer)
                Text829.Height = CType(ScrRate * 280, Integer)
                Text829.Width = CType(ScrRate2 * 9600 - Text829.Left, Integer)
                Text829.MaxLength = 60
                Label113.Visible = True
                Label113.Top = CType(Label112.Top + ScrRate * 280, Integer)
                Label113.Width = CType(ScrRate2 * 750, Integer)
                Label113.Height = CType(ScrRate * 280, Integer)
                Label113.Left = CType(ScrRate2 * 0, Integer)
                Label113.Text = "地址一行"
                Text830.Visible = True
                Text830.Top = Label113.Top
                Text830.Left = CType(Label113.Left + Label113.Width, Integer)
                Text830.Height = CType(ScrRate * 280, Integer)
                Text830.Width = CType(ScrRate2 * 9600 - Text830.Left, Integer)
                Text830.MaxLength = 60
                Label114.Visible = True
                Label114.Top = CType(Label113.Top + ScrRate * 280, Integer)
                Label114.Width = CType(ScrRate2 * 750, Integer)
                Label114.Height = CType(ScrRate * 280, Integer)
                Label114.Left = CType(ScrRate2 * 0, Integer)
                Label114.Text = "地址二行"
                Text831.Visible = True
                Text831.Top = Label114.Top
                Text831.Left = CType(Label114.Left + Label114.Width, Integer)
                Text831.Height = CType(ScrRate * 280, Integer)
                Text831.Width = CType(ScrRate2 * 9600 - Text831.Left, Integer)
                Text831.MaxLength = 60
                Label140.Visible = True
                ' Anchoring on Text831 gives 5940 + 280 = 6220, the same Top the other branch
                ' reaches through Text832, so both layouts end with Label140, Text8101 and the
                ' buttons on identical rows.
                Label140.Top = CType(Text831.Top + Text831.Height, Integer)
                Label140.Left = CType(ScrRate2 * 0, Integer)
                Label140.Height = CType(ScrRate * 280, Integer)
                Label140.Width = CType(ScrRate2 * 1500, Integer)
                Label140.Text = "客戶地址第 3 行"
                Text8101.Visible = True
                Text8101.Top = Label140.Top
                Text8101.Height = Label140.Height
                Text8101.Left = CType(Label140.Left + Label140.Width, Integer)
                Text8101.Width = CType(ScrRate2 * 8000, Integer)
                Text8101.MaxLength = 60
                CmdAray0.Visible = True
                CmdAray0.Top = CType(Text8101.Top + ScrRate * 280, Integer)
                CmdAray0.Height = CType(ScrRate * 300, Integer)
                CmdAray0.Width = CType(ScrRate2 * 4800, Integer)
                CmdAray0.Left = CType(ScrRate2 * 0, Integer)
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = CType(Text8101.Top + ScrRate * 280, Integer)
                CmdAray1.Height = CType(ScrRate * 300, Integer)
                CmdAray1.Width = CType(ScrRate2 * 4800, Integer)
                CmdAray1.Left = CType(ScrRate2 * 4800, Integer)
                CmdAray1.Text = "點這裏一下增修附註條款"
            End If
            ' Focus is set only after the box has been made visible; Control.Focus does nothing on
            ' a hidden control.
            Text80.Focus()
        End If
        ' The page checks are separate Ifs, but OTEXPN holds one value, so at most one of them
        ' runs.
        If OTEXPN = "2" Then
            ' Label114, the last field caption on page 1, is reused here as a heading at the top
            ' that spans 8000 of the 9600 width.
            Label114.Visible = True
            Label114.Top = CType(ScrRate * 50, Integer)
            Label114.Left = CType(ScrRate2 * 0, Integer)
            Label114.Height = CType(ScrRate * 290, Integer)
            Label114.Width = CType(ScrRate2 * 8000, Integer)
            Label114.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"
            ' Text833 to Text852 are twenty consecutive names, so this loop and the explicit
            ' MaxLength list that follows must cover the same range; a name missing from the form
            ' would make the lookup return Nothing.
            For I1 As Integer = 33 To 52
                Controls("Text8" & CType(I1, String)).Visible = True
                ' Rows are 290 apart starting at 350. Text833 sits at ScrRate * 350 and Text852 at
                ' ScrRate * 5860.
                Controls("Text8" & CType(I1, String)).Top = CType(ScrRate * (I1 - 33) * 290 + ScrRate * 350, Integer)
                ' Left 0 and width 9590 make every line span nearly the full 9600, leaving 10
                ' units at the right edge.
                Controls("Text8" & CType(I1, String)).Left = CType(ScrRate2 * 0, Integer)
                Controls("Text8" & CType(I1, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Text8" & CType(I1, String)).Width = CType(ScrRate2 * 9590, Integer)
            Next I1
            ' Every shipping-document line allows 78 characters, on this page and the next.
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
            CmdAray0.Visible = True
            ' The three buttons share one row below Text852, each 3200 wide across the 9600 width.
            ' With Text852 at 5860 they end near 6450, inside the 7200 height.
            CmdAray0.Top = CType(Text852.Top + ScrRate * 290, Integer)
            ' The three buttons at Left 0, 3200 and 6400 tile the row exactly, since 3 × 3200 =
            ' 9600.
            CmdAray0.Height = CType(ScrRate * 300, Integer)
            CmdAray0.Width = CType(ScrRate2 * 3200, Integer)
            CmdAray0.Left = CType(ScrRate2 * 0, Integer)
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray1.Visible = True
            CmdAray1.Top = CType(Text852.Top + ScrRate * 290, Integer)
            CmdAray1.Height = CType(ScrRate * 300, Integer)
            CmdAray1.Width = CType(ScrRate2 * 3200, Integer)
            CmdAray1.Left = CType(ScrRate2 * 3200, Integer)
            ' On this page CmdAray1 carries the next-page caption, while on page 1 the same button
            ' carries the notes caption.
            CmdAray1.Text = "點這裏一下到下一頁"
            CmdAray2.Visible = True
            CmdAray2.Top = CType(Text852.Top + ScrRate * 290, Integer)
            CmdAray2.Height = CType(ScrRate * 300, Integer)
            CmdAray2.Width = CType(ScrRate2 * 3200, Integer)
            CmdAray2.Left = CType(ScrRate2 * 6400, Integer)
            CmdAray2.Text = "點這裏一下回上一頁"
            ' Focus also has no effect while the form itself is not yet shown, because every
            ' parent up the chain must be visible, so the caret reaches the first line only when
            ' this runs after the form is displayed.
            Text833.Focus()
        End If
        If OTEXPN = "3" Then
            ' This list is not the one used on page 1. Only these formats get a next-page button
            ' on this page; all others see print and back only.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIFBND" Or
                ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Both PRTFORM branches build the same heading and the same twenty lines, Text853
                ' to Text872; they differ only in which buttons appear and how wide those buttons
                ' are.
                Label115.Visible = True
                Label115.Top = CType(ScrRate * 50, Integer)
                Label115.Left = CType(ScrRate2 * 0, Integer)
                Label115.Height = CType(ScrRate * 290, Integer)
                Label115.Width = CType(ScrRate2 * 8000, Integer)
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                For I1 As Integer = 53 To 72
                    Controls("Text8" & CType(I1, String)).Visible = True
                    ' Text853 sits at ScrRate * 350 down to Text872 at ScrRate * 5860, the same
                    ' spacing as page 2.
                    Controls("Text8" & CType(I1, String)).Top = CType(ScrRate * (I1 - 53) * 290 + ScrRate * 350, Integer)
                    Controls("Text8" & CType(I1, String)).Left = CType(ScrRate2 * 0, Integer)
                    Controls("Text8" & CType(I1, String)).Height = CType(ScrRate * 290, Integer)
                    Controls("Text8" & CType(I1, String)).Width = CType(ScrRate2 * 9590, Integer)
                Next I1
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
                ' The button row is anchored to Text872's actual Top rather than to a constant, so
                ' a change to the row spacing in the loop moves the buttons with it.
                CmdAray0.Top = CType(Text872.Top + ScrRate * 290, Integer)
                CmdAray0.Height = CType(ScrRate * 300, Integer)
                CmdAray0.Width = CType(ScrRate2 * 3200, Integer)
                CmdAray0.Left = CType(ScrRate2 * 0, Integer)
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = CType(Text872.Top + ScrRate * 290, Integer)
                CmdAray1.Height = CType(ScrRate * 300, Integer)
                CmdAray1.Width = CType(ScrRate2 * 3200, Integer)
                CmdAray1.Left = CType(ScrRate2 * 3200, Integer)
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = CType(Text872.Top + ScrRate * 290, Integer)
                CmdAray2.Height = CType(ScrRate * 300, Integer)
                CmdAray2.Width = CType(ScrRate2 * 3200, Integer)
                CmdAray2.Left = CType(ScrRate2 * 6400, Integer)
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()
            Else
                ' These formats get no next-page button here, so the two remaining buttons widen
                ' to 4800 each to fill the row.
                CmdAray1.Visible = False
                Label115.Visible = True
                Label115.Top = CType(ScrRate * 50, Integer)
                Label115.Left = CType(ScrRate2 * 0, Integer)
                Label115.Height = CType(ScrRate * 290, Integer)
                Label115.Width = CType(ScrRate2 * 8000, Integer)
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                For I1 As Integer = 53 To 72
                    Controls("Text8" & CType(I1, String)).Visible = True
                    Controls("Text8" & CType(I1, String)).Top = CType(ScrRate * (I1 - 53) * 290 + ScrRate * 350, Integer)
                    Controls("Text8" & CType(I1, String)).Left = CType(ScrRate2 * 0, Integer)
                    Controls("Text8" & CType(I1, String)).Height = CType(ScrRate * 290, Integer)
                    Controls("Text8" & CType(I1, String)).Width = CType(ScrRate2 * 9590, Integer)
                Next I1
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
                CmdAray0.Top = CType(Text872.Top + ScrRate * 290, Integer)
                CmdAray0.Height = CType(ScrRate * 300, Integer)
                CmdAray0.Width = CType(ScrRate2 * 4800, Integer)
                CmdAray0.Left = CType(ScrRate2 * 0, Integer)
                CmdAray0.Text = "點這裏一下開始印表"
                ' CmdAray2 moves from 6400 to 4800 in this variant, taking the right half that the
                ' missing next-page button would have shared, and keeps its back caption.
                CmdAray2.Visible = True
                CmdAray2.Top = CType(Text872.Top + ScrRate * 290, Integer)
                CmdAray2.Height = CType(ScrRate * 300, Integer)
                CmdAray2.Width = CType(ScrRate2 * 4800, Integer)
                CmdAray2.Left = CType(ScrRate2 * 4800, Integer)
                CmdAray2.Text = "點這裏一下回上一頁"
                Text853.Focus()
            End If
        End If
        If OTEXPN = "4" Then
            ' Page 4 shows only print and back; there is no next-page button.
            CmdAray1.Visible = False
            ' Label111–Label115 carry different text and positions on different pages, so each
            ' page sets all of their properties again.
            Label112.Visible = True
            ' The four caption and box pairs here step 300 apart, at 350, 650, 950 and 1250, which
            ' is 10 more than their 290 height, so a 10-unit gap separates the rows.
            Label112.Top = CType(ScrRate * 350, Integer)
            Label112.Left = CType(ScrRate2 * 0, Integer)
            Label112.Height = CType(ScrRate * 290, Integer)
            Label112.Width = CType(ScrRate2 * 1200, Integer)
            Label112.Text = "總計交貨條件:"
            Text873.Visible = True
            Text873.Top = Label112.Top
            ' Text873 spans 1200 to 1200 + 8350 = 9550, so its right edge stops 50 short of the
            ' form's width.
            Text873.Width = CType(ScrRate2 * 8350, Integer)
            ' Using the label's width as Left works only because the label sits at Left 0.
            Text873.Left = Label112.Width
            Text873.Height = Label112.Height
            ' Both trade-term boxes allow 30 characters, the currency box 18 and the last-line box
            ' 62.
            Text873.MaxLength = 30
            Label113.Visible = True
            Label113.Top = CType(ScrRate * 650, Integer)
            Label113.Left = CType(ScrRate2 * 0, Integer)
            Label113.Height = CType(ScrRate * 290, Integer)
            Label113.Width = CType(ScrRate2 * 1200, Integer)
            Label113.Text = "報價交貨條件:"
            Text874.Visible = True
            Text874.Top = Label113.Top
            Text874.Width = CType(ScrRate2 * 8350, Integer)
            Text874.Left = Label113.Width
            Text874.Height = Label113.Height
            Text874.MaxLength = 30
            Label114.Visible = True
            Label114.Top = CType(ScrRate * 950, Integer)
            Label114.Left = CType(ScrRate2 * 0, Integer)
            Label114.Height = CType(ScrRate * 290, Integer)
            Label114.Width = CType(ScrRate2 * 1200, Integer)
            Label114.Text = "大寫金額幣別:"
            Text875.Visible = True
            Text875.Top = Label114.Top
            Text875.Width = CType(ScrRate2 * 8350, Integer)
            Text875.Left = Label114.Width
            Text875.Height = Label114.Height
            Text875.MaxLength = 18
            Label115.Visible = True
            Label115.Top = CType(ScrRate * 1250, Integer)
            Label115.Left = CType(ScrRate2 * 0, Integer)
            Label115.Height = CType(ScrRate * 290, Integer)
            Label115.Width = CType(ScrRate2 * 1200, Integer)
            Label115.Text = "最後一行顯式:"
            Text876.Visible = True
            Text876.Top = Label115.Top
            Text876.Width = CType(ScrRate2 * 8350, Integer)
            Text876.Left = Label115.Width
            Text876.Height = Label115.Height
            Text876.MaxLength = 62
            Label116.Visible = True
            ' Label116 jumps to 1600, leaving 1600 - (1250 + 290) = 60 units between the last-line
            ' row and this heading.
            Label116.Top = CType(ScrRate * 1600, Integer)
            Label116.Left = CType(ScrRate2 * 0, Integer)
            Label116.Height = CType(ScrRate * 290, Integer)
            Label116.Width = CType(ScrRate2 * 9450, Integer)
            Label116.Text = "如果總計以後要[加上]某些金額 (如 報關費, 運費), 可在下面 六 行輸入 !"
            For I1 As Integer = 1 To 6
                ' Each pass lays out one additions row from four controls. I1 = 2 gives Label119
                ' and Text879 for the item name, then Label120 and Text880 for the amount. Rows
                ' are 290 apart, and the first one sits 350 below Label116.
                Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Visible = True
                Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Top = CType(ScrRate * (I1 - 1) * 290 + ScrRate * 350 + Label116.Top, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Left = CType(ScrRate2 * 0, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Width = CType(ScrRate2 * 500, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Text = "名目:"
                ' Text-box numbers run 60 above the label numbers (+ 76 against + 16), so I1 = 1
                ' pairs Label117 with Text877 and Label118 with Text878.
                Controls("Text8" & CType(I1 * 2 - 1 + 76, String)).Visible = True
                Controls("Text8" & CType(I1 * 2 - 1 + 76, String)).Top = Controls("Label1" & CType(I1 * 2 - 1 + 16, String)).Top
                ' Each name box spans 500 to 500 + 6600 = 7100, and the amount caption begins 100
                ' further right, at 7200.
                Controls("Text8" & CType(I1 * 2 - 1 + 76, String)).Left = CType(ScrRate2 * 500, Integer)
                Controls("Text8" & CType(I1 * 2 - 1 + 76, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Text8" & CType(I1 * 2 - 1 + 76, String)).Width = CType(ScrRate2 * 6600, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Visible = True
                Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Top = CType(ScrRate * (I1 - 1) * 290 + ScrRate * 350 + Label116.Top, Integer)
                ' The amount caption spans 7200 to 7700, so the amount box that follows starts at
                ' 7700 and, 1000 wide, ends at 8700.
                Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Left = CType(ScrRate2 * 7200, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Width = CType(ScrRate2 * 500, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Text = "金額:"
                Controls("Text8" & CType(I1 * 2 - 1 + 77, String)).Visible = True
                Controls("Text8" & CType(I1 * 2 - 1 + 77, String)).Top = Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Top
                Controls("Text8" & CType(I1 * 2 - 1 + 77, String)).Left = Controls("Label1" & CType(I1 * 2 - 1 + 17, String)).Left + Controls("Label1" & CType(I1 + 17, String)).Width
                Controls("Text8" & CType(I1 * 2 - 1 + 77, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Text8" & CType(I1 * 2 - 1 + 77, String)).Width = CType(ScrRate2 * 1000, Integer)
            Next I1
            Label111.Visible = True
            ' Anchored to Label128, the amount label of the sixth additions row, so the additions
            ' loop must run first. With Label116 at 1600, those rows end near 3400, and this
            ' header lands about 350 below that, near 3750 units before scaling.
            Label111.Top = CType(Label128.Top + ScrRate * 350, Integer)
            Label111.Left = CType(ScrRate2 * 0, Integer)
            Label111.Height = CType(ScrRate * 290, Integer)
            Label111.Width = CType(ScrRate2 * 9450, Integer)
            Label111.Text = "如果總計以後要[減掉]某些金額 (如 折扣, 補償), 可在下面 六 行輸入 !"
            For I1 As Integer = 1 To 6
                ' Same pattern for deductions. I1 = 1 gives Label129, Text889, Label130 and
                ' Text890; I1 = 6 ends at Text899 and Text8100.
                Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Visible = True
                ' Unlike the additions rows, which are based on Label116.Top, these rows are based
                ' on Label111.Top, so the whole deductions block moves with its heading. I1 = 6
                ' puts its row at 3750 + 350 + 5 × 290 = 5550.
                Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Top = CType(Label111.Top + ScrRate * 350 + ScrRate * (I1 - 1) * 290, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Left = CType(ScrRate2 * 0, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Width = CType(ScrRate2 * 500, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Text = "名目:"
                ' The offset between box and label numbers is again 60, here + 88 against + 28,
                ' which is how the deduction boxes continue the numbering straight after Text888.
                Controls("Text8" & CType(I1 * 2 - 1 + 88, String)).Visible = True
                Controls("Text8" & CType(I1 * 2 - 1 + 88, String)).Top = Controls("Label1" & CType(I1 * 2 - 1 + 28, String)).Top
                Controls("Text8" & CType(I1 * 2 - 1 + 88, String)).Left = CType(ScrRate2 * 500, Integer)
                Controls("Text8" & CType(I1 * 2 - 1 + 88, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Text8" & CType(I1 * 2 - 1 + 88, String)).Width = CType(ScrRate2 * 6600, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Visible = True
                Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Top = CType(Label111.Top + ScrRate * 350 + ScrRate * (I1 - 1) * 290, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Left = CType(ScrRate2 * 7200, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Width = CType(ScrRate2 * 500, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Text = "金額:"
                Controls("Text8" & CType(I1 * 2 - 1 + 89, String)).Visible = True
                Controls("Text8" & CType(I1 * 2 - 1 + 89, String)).Top = Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Top
                Controls("Text8" & CType(I1 * 2 - 1 + 89, String)).Left = Controls("Label1" & CType(I1 * 2 - 1 + 29, String)).Left + Controls("Label1" & CType(I1 + 29, String)).Width
                Controls("Text8" & CType(I1 * 2 - 1 + 89, String)).Height = CType(ScrRate * 290, Integer)
                Controls("Text8" & CType(I1 * 2 - 1 + 89, String)).Width = CType(ScrRate2 * 1000, Integer)
            Next I1
            ' Odd-numbered Text877–Text899 hold item names (55 characters) and even-numbered
            ' Text878–Text8100 hold amounts (9 characters), matching the pairs the two loops
            ' place.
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
            ' Text8100, the sixth deduction amount, sits at 5550 and is 290 high, so Label140
            ' lands at 5840 and the buttons below it at 6130.
            Label140.Top = CType(Text8100.Top + Text8100.Height, Integer)
            Label140.Left = CType(ScrRate2 * 0, Integer)
            ' On this page the caption and the box share a height of 290 to match the page-4 rows,
            ' where page 1 uses 280 for the same pair.
            Label140.Height = CType(ScrRate * 290, Integer)
            Label140.Width = CType(ScrRate2 * 1500, Integer)
            Label140.Text = "客戶地址第 3 行"
            Text8101.Visible = True
            Text8101.Top = Label140.Top
            Text8101.Height = Label140.Height
            Text8101.Left = CType(Label140.Left + Label140.Width, Integer)
            Text8101.Width = CType(ScrRate2 * 8000, Integer)
            Text8101.MaxLength = 60
            CmdAray0.Visible = True
            CmdAray0.Top = CType(Text8101.Top + ScrRate * 290, Integer)
            CmdAray0.Height = CType(ScrRate * 300, Integer)
            ' Two buttons of 4800 fill the row as in page 3's two-button variant, with CmdAray2
            ' taking the right half.
            CmdAray0.Width = CType(ScrRate2 * 4800, Integer)
            CmdAray0.Left = CType(ScrRate2 * 0, Integer)
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray2.Visible = True
            CmdAray2.Top = CType(Text8101.Top + ScrRate * 290, Integer)
            CmdAray2.Height = CType(ScrRate * 300, Integer)
            CmdAray2.Width = CType(ScrRate2 * 4800, Integer)
            CmdAray2.Left = CType(ScrRate2 * 4800, Integer)
            CmdAray2.Text = "點這裏一下回上一頁"
            Text873.Focus()
        End If
    End Sub

End Class
