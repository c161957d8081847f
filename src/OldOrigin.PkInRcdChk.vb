' Builds the data-entry pages for several export document types on one form by moving a single
' pool of numbered captions (Label1n), text boxes (Text8n) and buttons (CmdArayn). PkInRcdChk
' sizes the form, calls ControlHide, then runs through five separate If blocks keyed on
' ExpTableStru.PRTFORM, each testing the page number in OTEXPN. A form name can enter two blocks
' (JALRINEX the first and third, the origin forms the second and third), but the page numbers are
' split between those blocks, so one call lays out at most one page. Many controls are reached by
' building their name and looking it up in Me.Controls, so every generated name must exist on the
' form. MaxLength, Text and geometry set by one call stay on the controls until a later call
' changes them.
Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the entry page chosen by OTEXPN for the form family in ExpTableStru.PRTFORM. The
    ''' same Label1n, Text8n and CmdArayn controls take different captions, sizes and limits on
    ''' different pages, so each branch sets Visible, position, size and MaxLength itself for every
    ''' control it shows. ScrRate multiplies every vertical value and ScrRate2 every horizontal one,
    ''' so the base layout is 9600 wide and 7200 high.
    ''' </summary>
    Public Sub PkInRcdChk()
        Dim I As Integer
        ' ControlHide runs before anything is made visible. The branches below set Visible = True
        ' only on the controls they show, apart from a few buttons they hide explicitly, so any
        ' control a branch does not touch keeps the state it has after this call.
        Call ControlHide()
        ' Top and Left are both 0 on every call, so the form is always placed at the top-left
        ' corner. ScrRate * 0 stays 0 whatever ScrRate holds.
        Me.Top = ScrRate * 0
        Me.Left = 0
        ' The form height uses ScrRate and the width uses ScrRate2, the same factors applied to
        ' every control's Top and Left. Control positions and the form size therefore grow or
        ' shrink together.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' JALRINEX and XLSCBC share pages 1 and 2 here. Their pages 3 and 4 are laid out further down,
        ' in the block shared with the origin forms.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
            ' OTEXPN is compared as a string, "1" to "4". Any other value skips every page branch,
            ' so only the form position and size set above apply.
            If OTEXPN = "1" Then
                ' CmdAray3 is set hidden here and again after its geometry is assigned further
                ' down, so it never shows on this page even though it gets a position and caption.
                CmdAray3.Visible = False
                ' Label10 and Label11 head the two mark columns. Each is 1000 wide and ends where
                ' its column of boxes starts: 50 + 1000 = 1050 for the main marks and 4850 + 1000
                ' = 5850 for the side marks.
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
                For I = 0 To 19
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Height = ScrRate * 280
                    ' Each mark box is 2700 wide. The main column spans 1050 to 3750 and the side
                    ' column 5850 to 8550, which leaves room for the Label11 heading at 4850.
                    Me.Controls("Text8" & I).Width = ScrRate2 * 2700
                    If I < 10 Then
                        Me.Controls("Text8" & I).Top = ScrRate * I * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 1050
                    Else
                        Me.Controls("Text8" & I).Top = ScrRate * (I - 10) * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 5850
                    End If
                Next
                ' Main mark lines (Text80 to Text89) accept 20 characters and side mark lines
                ' (Text810 to Text819) accept 15.
                Text80.MaxLength = 20
                Text81.MaxLength = 20
                Text82.MaxLength = 20
                Text83.MaxLength = 20
                Text84.MaxLength = 20
                Text85.MaxLength = 20
                Text86.MaxLength = 20
                Text87.MaxLength = 20
                Text88.MaxLength = 20
                Text89.MaxLength = 20
                Text810.MaxLength = 15
                Text811.MaxLength = 15
                Text812.MaxLength = 15
                Text813.MaxLength = 15
                Text814.MaxLength = 15
                Text815.MaxLength = 15
                Text816.MaxLength = 15
                Text817.MaxLength = 15
                Text818.MaxLength = 15
                Text819.MaxLength = 15
                ' From here the rows chain: each caption's Top is the previous caption's Top plus
                ' 280. In base units that puts 大品名 at 2530 + 350 = 2880, 發票日 at 3440, 總箱數 at 3720
                ' and TERM PAYMENT 2 at 5960. Moving the mark rows therefore moves the whole block
                ' below them.
                Label12.Visible = True
                ' The product heading starts 350 below the last main mark row. That row is 280
                ' high, which leaves a 70 gap.
                Label12.Top = Me.Controls("Text8" & 9).Top + ScrRate * 350
                Label12.Height = ScrRate * 280
                Label12.Left = 0
                Label12.Width = ScrRate2 * 750
                Label12.Text = "大品名"
                Label13.Visible = True
                ' Label13 is a second caption (共兩行) for the second product line. Text821 takes its
                ' Top, so the two 80-character product lines stack directly on top of each other.
                Label13.Top = Label12.Top + ScrRate * 280
                Label13.Height = ScrRate * 280
                Label13.Left = 0
                Label13.Width = ScrRate2 * 750
                Label13.Text = "共兩行"
                Text820.Visible = True
                Text820.Top = Label12.Top
                ' Each field starts where its label ends, and "9600 - Left" stretches it to the
                ' right edge of the base width. With the label at 0 and 750 wide, the box runs
                ' from 750 to 9600 and is 8850 wide.
                Text820.Left = Label12.Left + Label12.Width
                Text820.Height = ScrRate * 280
                Text820.Width = ScrRate2 * 9600 - Text820.Left
                ' Both product lines accept 80 characters, the highest limit set on this page.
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
                Text822.Top = Label14.Top
                Text822.Left = Label14.Left + Label14.Width
                Text822.Height = ScrRate * 280
                ' The invoice date box stops at 4800, so the L/C number label and box can share
                ' the right half of the same row.
                Text822.Width = ScrRate2 * 4800 - Text822.Left
                Text822.MaxLength = 14
                ' With Text822 running from 750 to 4800 (4050 wide), Label15 takes 4800 to 5550
                ' and Text823 runs from 5550 to 9600, also 4050 wide. Both halves of the row get
                ' boxes of equal width.
                Label15.Visible = True
                Label15.Top = Label14.Top
                Label15.Width = ScrRate2 * 750
                Label15.Height = ScrRate * 280
                Label15.Left = ScrRate2 * 4800
                Label15.Text = "L/C NO."
                Text823.Visible = True
                Text823.Top = Label15.Top
                Text823.Left = Label15.Left + Label15.Width
                Text823.Height = ScrRate * 280
                Text823.Width = ScrRate2 * 9600 - Text823.Left
                Text823.MaxLength = 25
                Label16.Visible = True
                ' Label16 is positioned from Label14, not Label15. Label15 shares Label14's row,
                ' so chaining from either gives the same 3720, and the code keeps the left-column
                ' caption as the reference.
                Label16.Top = Label14.Top + ScrRate * 280
                Label16.Width = ScrRate2 * 750
                Label16.Height = ScrRate * 280
                Label16.Left = 0
                Label16.Text = "總箱數"
                Text824.Visible = True
                Text824.Top = Label16.Top
                Text824.Left = Label16.Left + Label16.Width
                Text824.Height = ScrRate * 280
                ' The carton box stops at 8100 rather than 9600, so it runs from 750 to 8100 and
                ' is 7350 wide. This leaves the last 1500 for the Label126 caption.
                Text824.Width = ScrRate2 * 8100 - Text824.Left
                Text824.MaxLength = 40
                ' Label126 is a caption, not an input. It shows TTPKG followed by 箱 beside the
                ' carton field.
                Label126.Visible = True
                Label126.Top = Label16.Top
                Label126.Left = ScrRate2 * 8100
                Label126.Width = ScrRate2 * 1500
                Label126.Height = ScrRate * 280
                ' The caption is built from TTPKG each time this page is laid out. A later change
                ' to TTPKG shows only after PkInRcdChk runs again.
                Label126.Text = TTPKG & "箱"
                Label17.Visible = True
                Label17.Top = Label16.Top + ScrRate * 280
                Label17.Width = ScrRate2 * 750
                Label17.Height = ScrRate * 280
                Label17.Left = 0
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
                Label18.Left = 0
                Label18.Text = "目的港"
                Text826.Visible = True
                Text826.Top = Label18.Top
                Text826.Left = Label18.Left + Label18.Width
                Text826.Height = ScrRate * 280
                Text826.Width = ScrRate2 * 9600 - Text826.Left
                ' Each box gets its limit here because the same box carries different limits on
                ' other pages. Text826, for example, takes 50 here, 40 on origin page 1 and 15 on
                ' insurance page 2.
                Text826.MaxLength = 50
                Label19.Visible = True
                Label19.Top = Label18.Top + ScrRate * 280
                Label19.Width = ScrRate2 * 750
                Label19.Height = ScrRate * 280
                Label19.Left = 0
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
                Label110.Left = 0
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
                Label111.Left = 0
                Label111.Text = "地址 2"
                Text829.Visible = True
                Text829.Top = Label111.Top
                Text829.Left = Label111.Left + Label111.Width
                Text829.Height = ScrRate * 280
                Text829.Width = ScrRate2 * 9600 - Text829.Left
                Text829.MaxLength = 60
                Label112.Visible = True
                Label112.Top = Label111.Top + ScrRate * 280
                ' The TERM rows use a 1500-wide caption, twice the 750 of the rows above. Their
                ' boxes therefore start at 1500 and are 9600 - 1500 = 8100 wide.
                Label112.Width = ScrRate2 * 1500
                Label112.Height = ScrRate * 280
                Label112.Left = 0
                Label112.Text = "TERM DELIVERY"
                Text830.Visible = True
                Text830.Top = Label112.Top
                Text830.Left = Label112.Left + Label112.Width
                Text830.Height = ScrRate * 280
                Text830.Width = ScrRate2 * 9600 - Text830.Left
                Text830.MaxLength = 20
                Label113.Visible = True
                Label113.Top = Label112.Top + ScrRate * 280
                Label113.Width = ScrRate2 * 1500
                Label113.Height = ScrRate * 280
                Label113.Left = 0
                Label113.Text = "TERM PAYMENT 1"
                Text831.Visible = True
                Text831.Top = Label113.Top
                Text831.Left = Label113.Left + Label113.Width
                Text831.Height = ScrRate * 280
                Text831.Width = ScrRate2 * 9600 - Text831.Left
                ' Both payment-term lines accept 40 characters, twice the 20 allowed for TERM
                ' DELIVERY above them.
                Text831.MaxLength = 40
                Label114.Visible = True
                Label114.Top = Label113.Top + ScrRate * 280
                Label114.Width = ScrRate2 * 1500
                Label114.Height = ScrRate * 280
                Label114.Left = 0
                Label114.Text = "TERM PAYMENT 2"
                Text832.Visible = True
                Text832.Top = Label114.Top
                Text832.Left = Label114.Left + Label114.Width
                Text832.Height = ScrRate * 280
                Text832.Width = ScrRate2 * 9600 - Text832.Left
                Text832.MaxLength = 40
                ' The print button and the second button each take half the 9600 width, one row
                ' below the last field.
                CmdAray0.Visible = True
                ' Text832 sits at 5960, so the buttons start at 5960 + 280 = 6240. At 300 high
                ' they end at 6540.
                CmdAray0.Top = Text832.Top + ScrRate * 280
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text832.Top + ScrRate * 280
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 4800
                CmdAray1.Left = ScrRate2 * 4800
                CmdAray1.Text = "點這裏一下增修附註條款"
                ' CmdAray3 is given a position and caption one row lower, but it stays hidden on
                ' this page.
                CmdAray3.Visible = False
                ' At 5960 + 580 = 6540, the hidden button's top would line up with the bottom edge
                ' of the two visible buttons.
                CmdAray3.Top = Text832.Top + ScrRate * 580
                CmdAray3.Height = ScrRate * 300
                CmdAray3.Width = ScrRate2 * 4800
                CmdAray3.Left = 0
                CmdAray3.Text = "點這裏一下開始轉EXCEL"
                ' Focus goes to the first main mark line. Focus returns False, without raising an
                ' error, when the box cannot take focus (for example before the form is shown),
                ' and that result is ignored here.
                Text80.Focus()
            End If
            ' Page 2 holds twenty free-text lines, Text837 to Text856, on a 290 pitch starting 350
            ' from the top. The last row (I = 56) is at 19 * 290 + 350 = 5860. The buttons below
            ' it end at 5860 + 290 + 300 = 6450, inside the 7200 form height.
            If OTEXPN = "2" Then
                Label114.Visible = True
                ' Label114 is a field label on page 1 and becomes the 8000-wide page heading here.
                ' Its full geometry is therefore set again.
                Label114.Top = ScrRate * 50
                Label114.Left = 0
                Label114.Height = ScrRate * 290
                Label114.Width = ScrRate2 * 8000
                Label114.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"
                ' I - 37 turns Text837 to Text856 into rows 0 to 19. Each box starts at Left 0 and
                ' is 9590 wide, just inside the 9600 base width.
                For I = 37 To 56
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 37) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next
                ' Each note line takes up to 78 characters.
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
                Text853.MaxLength = 78
                Text854.MaxLength = 78
                Text855.MaxLength = 78
                Text856.MaxLength = 78
                ' Three buttons of 3200 each fill the 9600 width: print, next page and previous
                ' page.
                CmdAray0.Visible = True
                CmdAray0.Top = Text856.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 3200
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text856.Top + ScrRate * 290
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 3200
                CmdAray1.Left = ScrRate2 * 3200
                ' CmdAray1 is the button that page 1 captions for amending the notes. Each page
                ' assigns its caption again, so the text always matches the page laid out last.
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = Text856.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 3200
                CmdAray2.Left = ScrRate2 * 6400
                CmdAray2.Text = "點這裏一下回上一頁"
                Text837.Focus()
            End If
        End If
        ' The three origin certificate forms share one layout. Page 1 repeats the JALRINEX marks and
        ' product lines. Below them it packs more fields into rows split at 3200, 4800 and 6400.
        If ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEC" Or ExpTableStru.PRTFORM = "ORIGEB" Then
            If OTEXPN = "1" Then
                ' The previous-page button is hidden on the first page.
                CmdAray2.Visible = False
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
                ' This is the same mark grid as on JALRINEX page 1: Text80 to Text89 at Left 1050
                ' and Text810 to Text819 at Left 5850, with rows 280 apart starting at Top 10.
                For I = 0 To 19
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Height = ScrRate * 280
                    Me.Controls("Text8" & I).Width = ScrRate2 * 2700
                    If I < 10 Then
                        Me.Controls("Text8" & I).Top = ScrRate * I * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 1050
                    Else
                        Me.Controls("Text8" & I).Top = ScrRate * (I - 10) * 280 + ScrRate * 10
                        Me.Controls("Text8" & I).Left = ScrRate2 * 5850
                    End If
                Next
                ' The mark limits repeat those of JALRINEX: 20 characters for main mark lines and
                ' 15 for side mark lines.
                Text80.MaxLength = 20
                Text81.MaxLength = 20
                Text82.MaxLength = 20
                Text83.MaxLength = 20
                Text84.MaxLength = 20
                Text85.MaxLength = 20
                Text86.MaxLength = 20
                Text87.MaxLength = 20
                Text88.MaxLength = 20
                Text89.MaxLength = 20
                Text810.MaxLength = 15
                Text811.MaxLength = 15
                Text812.MaxLength = 15
                Text813.MaxLength = 15
                Text814.MaxLength = 15
                Text815.MaxLength = 15
                Text816.MaxLength = 15
                Text817.MaxLength = 15
                Text818.MaxLength = 15
                Text819.MaxLength = 15
                Label12.Visible = True
                ' Text89.Top names the box directly, where the JALRINEX branch builds "Text8" & 9.
                ' Both resolve to the same control, so Label12 again lands at 2530 + 350 = 2880.
                Label12.Top = Text89.Top + ScrRate * 350
                Label12.Height = ScrRate * 280
                Label12.Left = 0
                Label12.Width = ScrRate2 * 750
                Label12.Text = "大品名"
                Label13.Visible = True
                Label13.Top = Label12.Top + ScrRate * 280
                Label13.Height = ScrRate * 280
                Label13.Left = 0
                Label13.Width = ScrRate2 * 750
                Label13.Text = "共兩行"
                Text820.Visible = True
                Text820.Top = Label12.Top
                Text820.Left = Label12.Left + Label12.Width
                Text820.Height = ScrRate * 280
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
                Text822.Top = Label14.Top
                Text822.Left = Label14.Left + Label14.Width
                Text822.Height = ScrRate * 280
                ' This row holds three fields: invoice date up to 3200, sailing date up to 6400,
                ' and the B/L number to the right edge.
                Text822.Width = ScrRate2 * 3200 - Text822.Left
                Text822.MaxLength = 14
                ' The three boxes on the invoice-date row are equal. Text822 spans 750 to 3200,
                ' Text823 spans 3950 to 6400 and Text824 spans 7150 to 9600, each 2450 wide,
                ' because each caption is 750 wide and starts at 0, 3200 or 6400.
                Label15.Visible = True
                Label15.Top = Label14.Top
                Label15.Width = ScrRate2 * 750
                Label15.Height = ScrRate * 280
                Label15.Left = ScrRate2 * 3200
                Label15.Text = "開船日"
                Text823.Visible = True
                Text823.Top = Label15.Top
                Text823.Left = Label15.Left + Label15.Width
                Text823.Height = ScrRate * 280
                Text823.Width = ScrRate2 * 6400 - Text823.Left
                Text823.MaxLength = 14
                Label120.Visible = True
                Label120.Top = Label14.Top
                Label120.Width = ScrRate2 * 750
                Label120.Height = ScrRate * 280
                Label120.Left = ScrRate2 * 6400
                Label120.Text = "B/L NO."
                Text824.Visible = True
                Text824.Top = Label120.Top
                Text824.Left = Label120.Left + Label120.Width
                Text824.Height = ScrRate * 280
                Text824.Width = ScrRate2 * 9600 - Text824.Left
                ' B/L numbers are limited to 15 characters. The 統一編號 field further down is limited
                ' to 12.
                Text824.MaxLength = 15
                ' The 船名航次 row and the 裝貨港 row below it split at 4800. The 目的港 row after them
                ' splits at 6400.
                Label16.Visible = True
                Label16.Top = Label14.Top + ScrRate * 280
                Label16.Width = ScrRate2 * 750
                Label16.Height = ScrRate * 280
                Label16.Left = 0
                Label16.Text = "船名航次"
                Text825.Visible = True
                Text825.Top = Label16.Top
                Text825.Left = Label16.Left + Label16.Width
                Text825.Height = ScrRate * 280
                Text825.Width = ScrRate2 * 4800 - Text825.Left
                Text825.MaxLength = 30
                Label121.Visible = True
                ' Label121 takes its Top from Label14 plus 280, the same value Label16 gets, so
                ' both captions share the 3720 row.
                Label121.Top = Label14.Top + ScrRate * 280
                Label121.Width = ScrRate2 * 750
                Label121.Height = ScrRate * 280
                Label121.Left = ScrRate2 * 4800
                Label121.Text = "總箱數"
                Text826.Visible = True
                Text826.Top = Label121.Top
                Text826.Left = Label121.Left + Label121.Width
                Text826.Height = ScrRate * 280
                ' Text826 runs from 5550 to 8100 and is 2550 wide. Label126 then fills 8100 to
                ' 9600.
                Text826.Width = ScrRate2 * 8100 - Text826.Left
                Text826.MaxLength = 40
                ' Label126 again shows TTPKG with 箱, here beside the carton box on the second
                ' two-column row, which ends at 8100.
                Label126.Visible = True
                Label126.Top = Label121.Top
                Label126.Left = ScrRate2 * 8100
                Label126.Width = ScrRate2 * 1500
                Label126.Height = ScrRate * 280
                Label126.Text = TTPKG & "箱"
                Label17.Visible = True
                Label17.Top = Label16.Top + ScrRate * 280
                Label17.Width = ScrRate2 * 750
                Label17.Height = ScrRate * 280
                Label17.Left = 0
                Label17.Text = "裝貨港"
                Text827.Visible = True
                Text827.Top = Label17.Top
                Text827.Left = Label17.Left + Label17.Width
                Text827.Height = ScrRate * 280
                ' Left-hand boxes on the split rows stop at 4800, so Text825 and Text827 are each
                ' 4800 - 750 = 4050 wide.
                Text827.Width = ScrRate2 * 4800 - Text827.Left
                Text827.MaxLength = 30
                Label122.Visible = True
                Label122.Top = Label16.Top + ScrRate * 280
                Label122.Width = ScrRate2 * 750
                Label122.Height = ScrRate * 280
                Label122.Left = ScrRate2 * 4800
                Label122.Text = "轉口港"
                Text828.Visible = True
                Text828.Top = Label122.Top
                Text828.Left = Label122.Left + Label122.Width
                Text828.Height = ScrRate * 280
                ' The transit-port box Text828 runs from 5550 to the right edge and is 4050 wide,
                ' matching Text827 on its left.
                Text828.Width = ScrRate2 * 9600 - Text828.Left
                Text828.MaxLength = 30
                Label18.Visible = True
                Label18.Top = Label17.Top + ScrRate * 280
                Label18.Width = ScrRate2 * 750
                Label18.Height = ScrRate * 280
                Label18.Left = 0
                Label18.Text = "目的港"
                Text829.Visible = True
                Text829.Top = Label18.Top
                Text829.Left = Label18.Left + Label18.Width
                Text829.Height = ScrRate * 280
                ' The destination box stops at 6400, making it 5650 wide. The 統一編號 caption and its
                ' box then fit into 6400 to 9600, with Text830 running from 7150 and 2450 wide.
                Text829.Width = ScrRate2 * 6400 - Text829.Left
                Text829.MaxLength = 50
                Label123.Visible = True
                Label123.Top = Label17.Top + ScrRate * 280
                Label123.Width = ScrRate2 * 750
                Label123.Height = ScrRate * 280
                Label123.Left = ScrRate2 * 6400
                Label123.Text = "統一編號"
                Text830.Visible = True
                Text830.Top = Label123.Top
                Text830.Left = Label123.Left + Label123.Width
                Text830.Height = ScrRate * 280
                Text830.Width = ScrRate2 * 9600 - Text830.Left
                Text830.MaxLength = 12
                ' From here the rows are full width again, each 280 below the previous one: 開狀人 at
                ' 4560, 地址 1 at 4840, 地址 2 at 5120, L/C 號 at 5400, 開狀日 at 5680 and 開狀行 at 5960.
                Label19.Visible = True
                Label19.Top = Label18.Top + ScrRate * 280
                Label19.Width = ScrRate2 * 750
                Label19.Height = ScrRate * 280
                Label19.Left = 0
                Label19.Text = "開狀人"
                Text831.Visible = True
                Text831.Top = Label19.Top
                Text831.Left = Label19.Left + Label19.Width
                Text831.Height = ScrRate * 280
                Text831.Width = ScrRate2 * 9600 - Text831.Left
                Text831.MaxLength = 60
                Label110.Visible = True
                Label110.Top = Label19.Top + ScrRate * 280
                Label110.Width = ScrRate2 * 750
                Label110.Height = ScrRate * 280
                Label110.Left = 0
                Label110.Text = "地址 1"
                Text832.Visible = True
                Text832.Top = Label110.Top
                Text832.Left = Label110.Left + Label110.Width
                Text832.Height = ScrRate * 280
                Text832.Width = ScrRate2 * 9600 - Text832.Left
                Text832.MaxLength = 60
                Label111.Visible = True
                Label111.Top = Label110.Top + ScrRate * 280
                Label111.Width = ScrRate2 * 750
                Label111.Height = ScrRate * 280
                Label111.Left = 0
                Label111.Text = "地址 2"
                ' The split rows add fields, so this page runs to Text836, where JALRINEX page 1
                ' stops at Text832. The captions still follow the same Label19 to Label114
                ' sequence.
                Text833.Visible = True
                Text833.Top = Label111.Top
                Text833.Left = Label111.Left + Label111.Width
                Text833.Height = ScrRate * 280
                Text833.Width = ScrRate2 * 9600 - Text833.Left
                Text833.MaxLength = 60
                Label112.Visible = True
                Label112.Top = Label111.Top + ScrRate * 280
                Label112.Width = ScrRate2 * 750
                Label112.Height = ScrRate * 280
                Label112.Left = 0
                Label112.Text = "L/C 號"
                Text834.Visible = True
                Text834.Top = Label112.Top
                Text834.Left = Label112.Left + Label112.Width
                Text834.Height = ScrRate * 280
                Text834.Width = ScrRate2 * 9600 - Text834.Left
                Text834.MaxLength = 55
                Label113.Visible = True
                Label113.Top = Label112.Top + ScrRate * 280
                Label113.Width = ScrRate2 * 750
                Label113.Height = ScrRate * 280
                Label113.Left = 0
                Label113.Text = "開狀日"
                Text835.Visible = True
                Text835.Top = Label113.Top
                Text835.Left = Label113.Left + Label113.Width
                Text835.Height = ScrRate * 280
                Text835.Width = ScrRate2 * 9600 - Text835.Left
                Text835.MaxLength = 51
                Label114.Visible = True
                Label114.Top = Label113.Top + ScrRate * 280
                Label114.Width = ScrRate2 * 750
                Label114.Height = ScrRate * 280
                Label114.Left = 0
                Label114.Text = "開狀行"
                Text836.Visible = True
                Text836.Top = Label114.Top
                Text836.Left = Label114.Left + Label114.Width
                Text836.Height = ScrRate * 280
                Text836.Width = ScrRate2 * 9600 - Text832.Left
                Text836.MaxLength = 51
                CmdAray0.Visible = True
                ' The last row, Text836, is at 5960, so the two half-width buttons sit at 6240,
                ' the same position as on JALRINEX page 1.
                CmdAray0.Top = Text836.Top + ScrRate * 280
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text836.Top + ScrRate * 280
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 4800
                CmdAray1.Left = ScrRate2 * 4800
                CmdAray1.Text = "點這裏一下增修附註條款"
                Text80.Focus()
            End If
            ' Identical to JALRINEX page 2: the same twenty note lines, limits and three buttons.
            If OTEXPN = "2" Then
                Label114.Visible = True
                Label114.Top = ScrRate * 50
                Label114.Left = 0
                Label114.Height = ScrRate * 290
                Label114.Width = ScrRate2 * 8000
                Label114.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"
                For I = 37 To 56
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 37) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next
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
                Text853.MaxLength = 78
                Text854.MaxLength = 78
                Text855.MaxLength = 78
                Text856.MaxLength = 78
                CmdAray0.Visible = True
                CmdAray0.Top = Text856.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 3200
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text856.Top + ScrRate * 290
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 3200
                CmdAray1.Left = ScrRate2 * 3200
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = Text856.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 3200
                CmdAray2.Left = ScrRate2 * 6400
                CmdAray2.Text = "點這裏一下回上一頁"
                Text837.Focus()
            End If
        End If
        ' Pages 3 and 4 are the same for all five JALRINEX and origin forms, so they are laid out once
        ' here.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or _
       ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
            ' Page 3 carries the next twenty note lines, Text857 to Text876. I - 57 maps them to
            ' rows 0 to 19, so they occupy exactly the positions Text837 to Text856 take on page
            ' 2.
            If OTEXPN = "3" Then
                ' Label115 heads this page with the same 8000 by 290 geometry that Label114 gets
                ' as the page-2 heading.
                Label115.Visible = True
                Label115.Top = ScrRate * 50
                Label115.Left = 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 8000
                Label115.Text = "如需在裝船文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
                For I = 57 To 76
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = ScrRate * (I - 57) * 290 + ScrRate * 350
                    Me.Controls("Text8" & I).Left = 0
                    Me.Controls("Text8" & I).Height = ScrRate * 290
                    Me.Controls("Text8" & I).Width = ScrRate2 * 9590
                Next
                ' These lines use the same 78-character limit as the page-2 note lines.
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
                Text873.MaxLength = 78
                Text874.MaxLength = 78
                Text875.MaxLength = 78
                Text876.MaxLength = 78
                CmdAray0.Visible = True
                ' Text876 is the last note row, at 19 * 290 + 350 = 5860, so the buttons land at
                ' 6150.
                CmdAray0.Top = Text876.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 3200
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text876.Top + ScrRate * 290
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 3200
                CmdAray1.Left = ScrRate2 * 3200
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = Text876.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 3200
                CmdAray2.Left = ScrRate2 * 6400
                CmdAray2.Text = "點這裏一下回上一頁"
                Text857.Focus()
            End If
            ' Page 4 is the last page. The next-page button is hidden, and only print and previous
            ' page are shown.
            If OTEXPN = "4" Then
                CmdAray1.Visible = False
                ' Page 4 reuses Label112 to Label115, which are field captions on page 1, for four
                ' single-line fields 300 apart, at 350, 650, 950 and 1250. Each box runs from 1200
                ' to 1200 + 8350 = 9550.
                Label112.Visible = True
                Label112.Top = ScrRate * 350
                Label112.Left = 0
                Label112.Height = ScrRate * 290
                Label112.Width = ScrRate2 * 1200
                Label112.Text = "總計交貨條件:"
                Text877.Visible = True
                Text877.Top = Label112.Top
                Text877.Width = ScrRate2 * 8350
                ' The label sits at 0, so a Left equal to its width starts each box right after
                ' it, at 1200.
                Text877.Left = Label112.Width
                ' Each box copies its caption's Height rather than repeating the 290, so the
                ' caption and its box stay the same height if one of them changes.
                Text877.Height = Label112.Height
                ' The limits differ per field: 30 for the two delivery-term lines, 18 for the
                ' currency line and 62 for the last line.
                Text877.MaxLength = 30
                Label113.Visible = True
                Label113.Top = ScrRate * 650
                Label113.Left = 0
                Label113.Height = ScrRate * 290
                Label113.Width = ScrRate2 * 1200
                Label113.Text = "報價交貨條件:"
                Text878.Visible = True
                Text878.Top = Label113.Top
                Text878.Width = ScrRate2 * 8350
                Text878.Left = Label113.Width
                Text878.Height = Label113.Height
                Text878.MaxLength = 30
                Label114.Visible = True
                Label114.Top = ScrRate * 950
                Label114.Left = 0
                Label114.Height = ScrRate * 290
                Label114.Width = ScrRate2 * 1200
                Label114.Text = "大寫金額幣別:"
                Text879.Visible = True
                Text879.Top = Label114.Top
                Text879.Width = ScrRate2 * 8350
                Text879.Left = Label114.Width
                Text879.Height = Label114.Height
                Text879.MaxLength = 18
                Label115.Visible = True
                Label115.Top = ScrRate * 1250
                Label115.Left = 0
                Label115.Height = ScrRate * 290
                Label115.Width = ScrRate2 * 1200
                Label115.Text = "最後一行顯式:"
                Text880.Visible = True
                Text880.Top = Label115.Top
                Text880.Width = ScrRate2 * 8350
                Text880.Left = Label115.Width
                Text880.Height = Label115.Height
                Text880.MaxLength = 62
                Label116.Visible = True
                ' Label116 sits 350 below the 1250 row rather than 300, which leaves a wider gap
                ' before the added-charges section.
                Label116.Top = ScrRate * 1600
                Label116.Left = 0
                Label116.Height = ScrRate * 290
                Label116.Width = ScrRate2 * 9450
                Label116.Text = "如果總計以後要[加上]某些金額 (如 報關費, 運費), 可在下面 六 行輸入 !"
                ' This loop lays out six added-charge rows. I * 2 - 1 yields the odd numbers 1 to
                ' 11. The name captions become Label117 to Label127 and the name boxes Text881 to
                ' Text891. The amount captions become Label118 to Label128 and the amount boxes
                ' Text882 to Text892, matching the MaxLength lines after the loop. Rows start 350
                ' below Label116. With its top at 1600, row 1 is at 1950 and row 6 at 1950 + 5 *
                ' 290 = 3400.
                For I = 1 To 6
                    Me.Controls("Label1" & (I * 2 - 1 + 16)).Visible = True
                    Me.Controls("Label1" & (I * 2 - 1 + 16)).Top = ScrRate * (I - 1) * 290 + ScrRate * 350 + Label116.Top
                    Me.Controls("Label1" & (I * 2 - 1 + 16)).Left = 0
                    Me.Controls("Label1" & (I * 2 - 1 + 16)).Width = ScrRate2 * 500
                    Me.Controls("Label1" & (I * 2 - 1 + 16)).Height = ScrRate * 290
                    Me.Controls("Label1" & (I * 2 - 1 + 16)).Text = "名目:"
                    Me.Controls("Text8" & (I * 2 - 1 + 80)).Visible = True
                    Me.Controls("Text8" & (I * 2 - 1 + 80)).Top = Me.Controls("Label1" & (I * 2 - 1 + 16)).Top
                    Me.Controls("Text8" & (I * 2 - 1 + 80)).Left = ScrRate2 * 500
                    Me.Controls("Text8" & (I * 2 - 1 + 80)).Height = ScrRate * 290
                    Me.Controls("Text8" & (I * 2 - 1 + 80)).Width = ScrRate2 * 6600
                    ' Each row pairs a name caption at 0 (500 wide), a name box from 500 to 7100,
                    ' an amount caption at 7200 (500 wide) and an amount box 1000 wide. With the
                    ' 500-wide caption, the amount box runs from 7700 to 8700.
                    Me.Controls("Label1" & (I * 2 - 1 + 17)).Visible = True
                    Me.Controls("Label1" & (I * 2 - 1 + 17)).Top = ScrRate * (I - 1) * 290 + ScrRate * 350 + Label116.Top
                    Me.Controls("Label1" & (I * 2 - 1 + 17)).Left = ScrRate2 * 7200
                    Me.Controls("Label1" & (I * 2 - 1 + 17)).Width = ScrRate2 * 500
                    Me.Controls("Label1" & (I * 2 - 1 + 17)).Height = ScrRate * 290
                    Me.Controls("Label1" & (I * 2 - 1 + 17)).Text = "金額:"
                    Me.Controls("Text8" & (I * 2 - 1 + 81)).Visible = True
                    Me.Controls("Text8" & (I * 2 - 1 + 81)).Top = Me.Controls("Label1" & (I * 2 - 1 + 17)).Top
                    Me.Controls("Text8" & (I * 2 - 1 + 81)).Left = Me.Controls("Label1" & (I * 2 - 1 + 17)).Left + Me.Controls("Label1" & (I + 17)).Width
                    Me.Controls("Text8" & (I * 2 - 1 + 81)).Height = ScrRate * 290
                    Me.Controls("Text8" & (I * 2 - 1 + 81)).Width = ScrRate2 * 1000
                Next
                ' Charge names accept 55 characters and amounts accept 9.
                Text881.MaxLength = 55
                Text883.MaxLength = 55
                Text885.MaxLength = 55
                Text887.MaxLength = 55
                Text889.MaxLength = 55
                Text891.MaxLength = 55
                Text882.MaxLength = 9
                Text884.MaxLength = 9
                Text886.MaxLength = 9
                Text888.MaxLength = 9
                Text890.MaxLength = 9
                Text892.MaxLength = 9
                ' Label111, a field caption on page 1, is reused here as the full-width heading
                ' for the deduction rows.
                Label111.Visible = True
                ' Label128 is the amount caption of the sixth added-charge row. This line
                ' therefore has to run after the first loop. The deduction heading lands at 3400 +
                ' 350 = 3750.
                Label111.Top = Label128.Top + ScrRate * 350
                Label111.Left = 0
                Label111.Height = ScrRate * 290
                Label111.Width = ScrRate2 * 9450
                Label111.Text = "如果總計以後要[減掉]某些金額 (如 折扣, 補償), 可在下面 六 行輸入 !"
                ' This loop uses the same scheme shifted by 12. It covers captions Label129 to
                ' Label140, name boxes Text893 to Text8103 and amount boxes Text894 to Text8104.
                ' From I = 4 on the number has three digits, so Text899 is followed by Text8101.
                ' Deduction row 1 is at 3750 + 350 = 4100.
                For I = 1 To 6
                    Me.Controls("Label1" & (I * 2 - 1 + 28)).Visible = True
                    Me.Controls("Label1" & (I * 2 - 1 + 28)).Top = Label111.Top + ScrRate * 350 + ScrRate * (I - 1) * 290
                    Me.Controls("Label1" & (I * 2 - 1 + 28)).Left = 0
                    Me.Controls("Label1" & (I * 2 - 1 + 28)).Width = ScrRate2 * 500
                    Me.Controls("Label1" & (I * 2 - 1 + 28)).Height = ScrRate * 290
                    Me.Controls("Label1" & (I * 2 - 1 + 28)).Text = "名目:"
                    ' Deduction rows repeat the added-charge geometry exactly, only 2150 lower:
                    ' row 1 is at 4100 against 1950. For example, I = 3 lands at 3750 + 350 + 2 *
                    ' 290 = 4680.
                    Me.Controls("Text8" & (I * 2 - 1 + 92)).Visible = True
                    Me.Controls("Text8" & (I * 2 - 1 + 92)).Top = Me.Controls("Label1" & (I * 2 - 1 + 28)).Top
                    Me.Controls("Text8" & (I * 2 - 1 + 92)).Left = ScrRate2 * 500
                    Me.Controls("Text8" & (I * 2 - 1 + 92)).Height = ScrRate * 290
                    Me.Controls("Text8" & (I * 2 - 1 + 92)).Width = ScrRate2 * 6600
                    Me.Controls("Label1" & (I * 2 - 1 + 29)).Visible = True
                    Me.Controls("Label1" & (I * 2 - 1 + 29)).Top = Label111.Top + ScrRate * 350 + ScrRate * (I - 1) * 290
                    Me.Controls("Label1" & (I * 2 - 1 + 29)).Left = ScrRate2 * 7200
                    Me.Controls("Label1" & (I * 2 - 1 + 29)).Width = ScrRate2 * 500
                    Me.Controls("Label1" & (I * 2 - 1 + 29)).Height = ScrRate * 290
                    Me.Controls("Label1" & (I * 2 - 1 + 29)).Text = "金額:"
                    Me.Controls("Text8" & (I * 2 - 1 + 93)).Visible = True
                    Me.Controls("Text8" & (I * 2 - 1 + 93)).Top = Me.Controls("Label1" & (I * 2 - 1 + 29)).Top
                    Me.Controls("Text8" & (I * 2 - 1 + 93)).Left = Me.Controls("Label1" & (I * 2 - 1 + 29)).Left + Me.Controls("Label1" & (I + 29)).Width
                    Me.Controls("Text8" & (I * 2 - 1 + 93)).Height = ScrRate * 290
                    Me.Controls("Text8" & (I * 2 - 1 + 93)).Width = ScrRate2 * 1000
                Next
                ' The limits match the added charges: the odd-numbered boxes (names) take 55
                ' characters and the even-numbered ones (amounts) take 9. This holds across the
                ' step from Text899 to Text8100.
                Text893.MaxLength = 55
                Text895.MaxLength = 55
                Text897.MaxLength = 55
                Text899.MaxLength = 55
                Text8101.MaxLength = 55
                Text8103.MaxLength = 55
                Text894.MaxLength = 9
                Text896.MaxLength = 9
                Text898.MaxLength = 9
                Text8100.MaxLength = 9
                Text8102.MaxLength = 9
                Text8104.MaxLength = 9
                CmdAray0.Visible = True
                ' Text8103 is the name box of the last deduction row, at 4100 + 5 * 290 = 5550.
                ' The buttons therefore sit at 5840.
                CmdAray0.Top = Text8103.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                ' CmdAray1 is hidden at the top of this page, so CmdAray2 takes the right half,
                ' from 4800 to 9600.
                CmdAray2.Visible = True
                CmdAray2.Top = Text8103.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 4800
                CmdAray2.Left = ScrRate2 * 4800
                CmdAray2.Text = "點這裏一下回上一頁"
                Text877.Focus()
            End If
        End If
        ' Shipping order pages pair every caption with the text box of the same index, so Label1n
        ' describes Text8n.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            ' OTEXPN values other than "1", "2" and "3" match no branch in this block.
            If OTEXPN = "1" Then
                Call ControlHide()
                ' CmdAray2 is hidden on the first page. Page 2 shows it beside print and next, and
                ' page 3 shows it without CmdAray1.
                CmdAray2.Visible = False
                ' Twenty-three rows 270 high. The last (I = 22) is at 50 + 22 * 270 = 5990, and
                ' the buttons sit 280 below it at 6270.
                For I = 0 To 22
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ScrRate * 50 + ScrRate * 270 * I
                    Me.Controls("Label1" & I).Left = ScrRate2 * 50
                    Me.Controls("Label1" & I).Height = ScrRate * 270
                    Me.Controls("Label1" & I).Width = ScrRate2 * 1500
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = Me.Controls("Label1" & I).Top
                    ' Captions are 1500 wide from 50 and end at 1550, where each box starts. The
                    ' boxes are 7500 wide and end at 9050.
                    Me.Controls("Text8" & I).Left = ScrRate2 * 1550
                    Me.Controls("Text8" & I).Height = Me.Controls("Label1" & I).Height
                    Me.Controls("Text8" & I).Width = ScrRate2 * 7500
                Next
                ' The captions are written after the loop, and each label's suffix is its row
                ' index, so Label10 is row 0 and Label122 is row 22. Captions with a leading blank
                ' continue the group in the row above.
                Label10.Text = "SHIPPER   1行"
                Label11.Text = "          2行"
                Label12.Text = "          3行"
                Label13.Text = "CONSIGNEE 1行"
                Label14.Text = "          2行"
                Label15.Text = "          3行"
                Label16.Text = "          4行"
                Label17.Text = "          5行"
                Label18.Text = "          6行"
                Label19.Text = " NOTIFY   1行"
                Label110.Text = " PARTY    2行"
                Label111.Text = "          3行"
                Label112.Text = "         4行"
                Label113.Text = "         5行"
                Label114.Text = "VESSEL & VOY NO."
                Label115.Text = "PORT OF LOADING "
                Label116.Text = "DESTINATION PORT"
                Label117.Text = "PORT OF TRANSIT"
                Label118.Text = "大品名   1行"
                Label119.Text = "大品名   2行"
                Label120.Text = "大品名   3行"
                Label121.Text = "大品名   4行"
                Label122.Text = "  L/C NO.   "
                ' On this page only Text812 to Text819 receive a MaxLength. The other boxes keep
                ' the limit they already have.
                Text812.MaxLength = 50
                Text813.MaxLength = 30
                Text814.MaxLength = 50
                Text815.MaxLength = 30
                Text816.MaxLength = 80
                Text817.MaxLength = 80
                Text818.MaxLength = 80
                Text819.MaxLength = 80
                CmdAray0.Visible = True
                CmdAray0.Top = Text822.Top + ScrRate * 280
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text822.Top + ScrRate * 280
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 4800
                CmdAray1.Left = ScrRate2 * 4800
                CmdAray1.Text = "點這裏一下增修附註條款"
                Text80.Focus()
            End If
            ' The SO pages use consecutive index ranges, 0 to 22, 23 to 41 and 42 to 66. Each box
            ' and caption in this family therefore belongs to one page only.
            If OTEXPN = "2" Then
                Call ControlHide()
                For I = 0 To 18
                    ' In "Label1" & I + 23 the addition binds tighter than &, so the name is built
                    ' from I + 23. I = 0 gives Label123 and I = 18 gives Label141.
                    Me.Controls("Label1" & I + 23).Visible = True
                    ' Rows on this page are 280 high and 280 apart, against 270 on page 1.
                    Me.Controls("Label1" & I + 23).Top = ScrRate * 50 + ScrRate * 280 * I
                    Me.Controls("Label1" & I + 23).Left = ScrRate2 * 50
                    Me.Controls("Label1" & I + 23).Height = ScrRate * 280
                    Me.Controls("Label1" & I + 23).Width = ScrRate2 * 1500
                    Me.Controls("Text8" & I + 23).Visible = True
                    Me.Controls("Text8" & I + 23).Top = Me.Controls("Label1" & I + 23).Top
                    Me.Controls("Text8" & I + 23).Left = ScrRate2 * 1550
                    Me.Controls("Text8" & I + 23).Height = Me.Controls("Label1" & I + 23).Height
                    Me.Controls("Text8" & I + 23).Width = ScrRate2 * 7500
                Next
                ' Label126 is an ordinary row caption here. On the JALRINEX and origin pages the
                ' same label shows TTPKG with 箱, so each branch assigns the text it needs.
                Label123.Text = "  總箱數    "
                Label124.Text = "CARTON/PKG'S"
                Label125.Text = "  總毛重    "
                Label126.Text = "KGS/LBS...  "
                Label127.Text = "  總材積    "
                Label128.Text = "CFT/CBM...  "
                Label129.Text = "  FREIGHT   "
                Label130.Text = "INVOICE NO. "
                Label131.Text = "    S/O NO. "
                Label132.Text = "嘜頭     1行"
                Label133.Text = "嘜頭     2行"
                Label134.Text = "嘜頭     3行"
                Label135.Text = "嘜頭     4行"
                Label136.Text = "嘜頭     5行"
                Label137.Text = "嘜頭     6行"
                Label138.Text = "嘜頭     7行"
                Label139.Text = "嘜頭     8行"
                Label140.Text = "嘜頭     9行"
                Label141.Text = "嘜頭    10行"
                ' The box limits run from Text829 to Text841. The two 14-character limits sit
                ' between the 20-character ones.
                Text829.MaxLength = 20
                Text830.MaxLength = 14
                Text831.MaxLength = 14
                Text832.MaxLength = 20
                Text833.MaxLength = 20
                Text834.MaxLength = 20
                Text835.MaxLength = 20
                Text836.MaxLength = 20
                Text837.MaxLength = 20
                Text838.MaxLength = 20
                Text839.MaxLength = 20
                Text840.MaxLength = 20
                Text841.MaxLength = 20
                CmdAray0.Visible = True
                ' Text841 is the last row, at 50 + 18 * 280 = 5090, so the buttons go at 5380.
                CmdAray0.Top = Text841.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 3200
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text841.Top + ScrRate * 290
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 3200
                CmdAray1.Left = ScrRate2 * 3200
                CmdAray1.Text = "點這裏一下到下一頁"
                CmdAray2.Visible = True
                CmdAray2.Top = Text841.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 3200
                CmdAray2.Left = ScrRate2 * 6400
                CmdAray2.Text = "點這裏一下回上一頁"
                ' Focus goes to Text823, the first box on this page, matching the offset of 23
                ' used in the loop.
                Text823.Focus()
            End If
            If OTEXPN = "3" Then
                Call ControlHide()
                ' Twenty-five note rows use a tighter 250 pitch. Row 24 is at 50 + 24 * 250 =
                ' 6050, and the buttons run from 6330 to 6630, under the 7200 height.
                For I = 0 To 24
                    ' I + 42 maps rows 0 to 24 onto Label142 to Label166 and Text842 to Text866.
                    ' For example, I = 12 places Label154 and Text854 at 50 + 12 * 250 = 3050.
                    Me.Controls("Label1" & I + 42).Visible = True
                    Me.Controls("Label1" & I + 42).Top = ScrRate * 50 + ScrRate * 250 * I
                    Me.Controls("Label1" & I + 42).Left = ScrRate2 * 50
                    Me.Controls("Label1" & I + 42).Height = ScrRate * 250
                    Me.Controls("Label1" & I + 42).Width = ScrRate2 * 1500
                    Me.Controls("Text8" & I + 42).Visible = True
                    Me.Controls("Text8" & I + 42).Top = Me.Controls("Label1" & I + 42).Top
                    Me.Controls("Text8" & I + 42).Left = ScrRate2 * 1550
                    Me.Controls("Text8" & I + 42).Height = Me.Controls("Label1" & I + 42).Height
                    Me.Controls("Text8" & I + 42).Width = ScrRate2 * 7500
                Next
                ' This page sets no MaxLength, so each note box keeps whatever limit it already
                ' has. Text842 to Text856 receive 78 on JALRINEX and origin page 2, so an earlier
                ' call for one of those forms can leave that limit in place.
                Label142.Text = "附註     1行"
                Label143.Text = "附註     2行"
                Label144.Text = "附註     3行"
                Label145.Text = "附註     4行"
                Label146.Text = "附註     5行"
                Label147.Text = "附註     6行"
                Label148.Text = "附註     7行"
                Label149.Text = "附註     8行"
                Label150.Text = "附註     9行"
                Label151.Text = "附註    10行"
                Label152.Text = "附註    11行"
                Label153.Text = "附註    12行"
                Label154.Text = "附註    13行"
                Label155.Text = "附註    14行"
                Label156.Text = "附註    15行"
                Label157.Text = "附註    16行"
                Label158.Text = "附註    17行"
                Label159.Text = "附註    18行"
                Label160.Text = "附註    19行"
                Label161.Text = "附註    20行"
                Label162.Text = "附註    21行"
                Label163.Text = "附註    22行"
                Label164.Text = "附註    23行"
                Label165.Text = "附註    24行"
                Label166.Text = "附註    25行"
                CmdAray0.Visible = True
                ' Text866 is the last note row (42 + 24). This page offers only print and previous
                ' page.
                CmdAray0.Top = Text866.Top + ScrRate * 280
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray2.Visible = True
                CmdAray2.Top = Text866.Top + ScrRate * 280
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 4800
                CmdAray2.Left = ScrRate2 * 4800
                CmdAray2.Text = "點這裏一下回上一頁"
                Text842.Focus()
            End If
        End If
        ' Insurance pages use the same label and box pairing. Labels are 1600 wide here and boxes
        ' start at 1650.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            ' OTEXPN values other than "1" and "2" match no branch in this block.
            If OTEXPN = "1" Then
                Call ControlHide()
                CmdAray2.Visible = False
                ' Twenty-two rows 280 high. The last (I = 21) is at 50 + 21 * 280 = 5930, so the
                ' buttons go at 6210.
                For I = 0 To 21
                    ' This is the same pairing as on the SO pages, but with 1600-wide captions.
                    ' The boxes run from 1650 to 1650 + 7500 = 9150.
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ScrRate * 50 + ScrRate * 280 * I
                    Me.Controls("Label1" & I).Left = ScrRate2 * 50
                    Me.Controls("Label1" & I).Height = ScrRate * 280
                    Me.Controls("Label1" & I).Width = ScrRate2 * 1600
                    Me.Controls("Text8" & I).Visible = True
                    Me.Controls("Text8" & I).Top = Me.Controls("Label1" & I).Top
                    Me.Controls("Text8" & I).Left = ScrRate2 * 1650
                    Me.Controls("Text8" & I).Height = Me.Controls("Label1" & I).Height
                    Me.Controls("Text8" & I).Width = ScrRate2 * 7500
                Next
                ' Limits differ per row. For example, Text814 takes 5 characters, Text816 takes 6,
                ' and the four product lines Text818 to Text821 take 80.
                Text80.MaxLength = 60
                Text81.MaxLength = 60
                Text82.MaxLength = 60
                Text83.MaxLength = 60
                Text84.MaxLength = 60
                Text85.MaxLength = 50
                Text86.MaxLength = 30
                Text87.MaxLength = 50
                Text88.MaxLength = 30
                Text89.MaxLength = 14
                Text810.MaxLength = 14
                Text811.MaxLength = 25
                Text812.MaxLength = 25
                Text813.MaxLength = 10
                Text814.MaxLength = 5
                Text815.MaxLength = 25
                Text816.MaxLength = 6
                Text817.MaxLength = 15
                Text818.MaxLength = 80
                Text819.MaxLength = 80
                Text820.MaxLength = 80
                Text821.MaxLength = 80
                ' Caption order follows the box limits above. INVOICE AMOUNT (Label113) sits
                ' beside the 10-character Text813, PLUS XX % (Label114) beside the 5-character
                ' Text814, and 總箱數 (Label116) beside the 6-character Text816.
                Label10.Text = "    ASSURED   "
                Label11.Text = "BENEFICARY 1行"
                Label12.Text = "           2行"
                Label13.Text = "           3行"
                Label14.Text = "           4行"
                Label15.Text = "VESSEL & VOY NO."
                Label16.Text = "PORT OF LOADING "
                Label17.Text = "DESTINATION PORT"
                Label18.Text = "PORT OF TRANSIT "
                Label19.Text = "   INVOICE NO.  "
                Label110.Text = "SAILING ON/ABOUT"
                Label111.Text = "  L/C  NO.   "
                Label112.Text = "  I/L  NO.   "
                Label113.Text = "INVOICE AMOUNT"
                Label114.Text = "PLUS XX %    "
                Label115.Text = "PREMIUM PAID "
                Label116.Text = "  總箱數     "
                Label117.Text = "箱數種類     "
                Label118.Text = "大品名  1 行 "
                Label119.Text = "大品名  2 行 "
                Label120.Text = "大品名  3 行 "
                Label121.Text = "大品名  4 行 "
                CmdAray0.Visible = True
                CmdAray0.Top = Text821.Top + ScrRate * 280
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray1.Visible = True
                CmdAray1.Top = Text821.Top + ScrRate * 280
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 4800
                CmdAray1.Left = ScrRate2 * 4800
                CmdAray1.Text = "點這裏一下增修附註條款"
                Text80.Focus()
            End If
            ' Page 2 is the last insurance page, so only print and previous page are set up. Rows
            ' pair Label122 to Label141 with Text822 to Text841. The last row is at 50 + 19 * 280
            ' = 5370, and the buttons sit at 5660.
            If OTEXPN = "2" Then
                Call ControlHide()
                For I = 0 To 19
                    ' I + 22 continues from page 1's last index of 21, so page 2's boxes Text822
                    ' to Text841 never overlap page 1's Text80 to Text821. For example, I = 10
                    ' places Label132 and Text832 at 50 + 10 * 280 = 2850.
                    Me.Controls("Label1" & I + 22).Visible = True
                    Me.Controls("Label1" & I + 22).Top = ScrRate * 50 + ScrRate * 280 * I
                    Me.Controls("Label1" & I + 22).Left = ScrRate2 * 50
                    Me.Controls("Label1" & I + 22).Height = ScrRate * 280
                    Me.Controls("Label1" & I + 22).Width = ScrRate2 * 1600
                    Me.Controls("Text8" & I + 22).Visible = True
                    Me.Controls("Text8" & I + 22).Top = Me.Controls("Label1" & I + 22).Top
                    Me.Controls("Text8" & I + 22).Left = ScrRate2 * 1650
                    Me.Controls("Text8" & I + 22).Height = Me.Controls("Label1" & I + 22).Height
                    Me.Controls("Text8" & I + 22).Width = ScrRate2 * 7500
                Next
                ' Two blocks of five rows, marked 前 and 後, share the same limits in order: 32, 8,
                ' 24, 16, 15. The ten detail lines after them take 40 characters each.
                Text822.MaxLength = 32
                ' The eight-character limit applies to the second line of each FROM pair, Text823
                ' and Text828.
                Text823.MaxLength = 8
                Text824.MaxLength = 24
                Text825.MaxLength = 16
                Text826.MaxLength = 15
                Text827.MaxLength = 32
                Text828.MaxLength = 8
                Text829.MaxLength = 24
                Text830.MaxLength = 16
                Text831.MaxLength = 15
                Text832.MaxLength = 40
                Text833.MaxLength = 40
                Text834.MaxLength = 40
                Text835.MaxLength = 40
                Text836.MaxLength = 40
                Text837.MaxLength = 40
                Text838.MaxLength = 40
                Text839.MaxLength = 40
                Text840.MaxLength = 40
                Text841.MaxLength = 40
                ' Label126 reads 前 BY on this page, a third different caption for the same control
                ' across the form families.
                Label122.Text = "  前 FROM   "
                Label123.Text = "  前 FROM 2 "
                Label124.Text = "  前  TO    "
                Label125.Text = "  前  TO  2 "
                Label126.Text = "  前  BY    "
                Label127.Text = "  後 FROM   "
                Label128.Text = "  後 FROM 2 "
                Label129.Text = "  後  TO    "
                Label130.Text = "  後  TO  2 "
                Label131.Text = "  後  BY    "
                Label132.Text = "要保條件詳述"
                Label133.Text = "        2 行"
                Label134.Text = "        3 行"
                Label135.Text = "        4 行"
                Label136.Text = "        5 行"
                Label137.Text = "        6 行"
                Label138.Text = "        7 行"
                Label139.Text = "        8 行"
                Label140.Text = "        9 行"
                Label141.Text = "       10 行"
                CmdAray0.Visible = True
                CmdAray0.Top = Text841.Top + ScrRate * 290
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = 0
                CmdAray0.Text = "點這裏一下開始印表"
                CmdAray2.Visible = True
                CmdAray2.Top = Text841.Top + ScrRate * 290
                CmdAray2.Height = ScrRate * 300
                CmdAray2.Width = ScrRate2 * 4800
                CmdAray2.Left = ScrRate2 * 4800
                CmdAray2.Text = "點這裏一下回上一頁"
                Text822.Focus()
            End If
        End If
    End Sub
End Class
