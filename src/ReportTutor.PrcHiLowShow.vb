' Builds and shows a panel of past pricing that the user reads before entering an item. It has a
' customer-file block and a country-file block, each with highest, lowest and most recent rows.
' Below them come a five-row factory block and a summary area fed from ExpTableStru. Every
' position and size is a design unit multiplied by ScrRate for vertical values and ScrRate2 for
' horizontal ones, and controls are found by building their names as strings, so designer
' numbering ties each loop index to a cell. In tutor mode it ends by adding guidance text and a
' next-step or next-page button, or by starting Timer1.
Imports Microsoft.Win32
Imports ADODB
Imports ADOX
Imports Microsoft.Office.Core
Partial Public Class ReportTutor
    Inherits Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; it works through form controls and shared state such
    ''' as CaseType, ExpTableStru, NowFaDlr and PiQtItemTrn, laying everything out first and only
    ''' then branching on the tutor fields.
    ''' </summary>
    Sub PrcHiLowShow()
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Visible = True
        ' Top and Left are zero times the scale factor, so the panel sits at the form's top-left
        ' corner whatever ScrRate and ScrRate2 hold.
        Panel4.Top = ScrRate * 0
        Panel4.Left = ScrRate2 * 0
        ' Height adds the form's own Top to 5800 scaled units, so the panel is taller when the
        ' form sits lower on screen.
        Panel4.Height = Me.Top + ScrRate * 5800
        Panel4.Width = ScrRate2 * 9550
        Panel4.AutoSize = False
        ' The customer-file title is spelt one character per label so the loop below can stack
        ' Label40 to Label44 down the block's left edge.
        Label40.Text = "客"
        Label41.Text = "戶"
        Label42.Text = "檔"
        Label43.Text = "資"
        Label44.Text = "訊"
        Label45.Text = "最高:"
        Label46.Text = "最低:"
        Label47.Text = "最近:"


        ' Column headers for the customer block, one per column J from 0 to 6. Label49 is followed
        ' by Label410 because each name is built as "Label4" joined to the number J + 8.
        Label48.Text = "幣  別"
        Label49.Text = "報  價"
        Label410.Text = "報價日"
        Label411.Text = "匯  率"
        Label412.Text = "工  廠"
        Label413.Text = "成  本"
        Label414.Text = "日  期"


        ' The country block reuses the same title pattern, row captions and seven headers,
        ' numbered 20 higher.
        Label420.Text = "國"
        Label421.Text = "家"
        Label422.Text = "檔"
        Label423.Text = "資"
        Label424.Text = "訊"
        Label425.Text = "最高:"
        Label426.Text = "最低:"
        Label427.Text = "最近:"

        Label428.Text = "幣  別"
        Label429.Text = "報  價"
        Label430.Text = "報價日"
        Label431.Text = "匯  率"
        Label432.Text = "工  廠"
        Label433.Text = "成  本"
        Label434.Text = "日  期"

        ' The factory-block title has seven characters against five in the other two titles, so
        ' its vertical stacking runs to J = 6 instead of 4.
        Label440.Text = "五"
        Label441.Text = "家"
        Label442.Text = "工"
        Label443.Text = "廠"
        Label444.Text = "檔"
        Label445.Text = "資"
        Label446.Text = "訊"
        Label447.Text = "代 碼"
        Label448.Text = "簡 名"
        Label449.Text = "產品編號"
        ' For case type HKS the fourth and fifth factory headers read CFT/CFT and unit instead of
        ' highest price and its quote date; every other caption is the same either way.
        If CaseType = "HKS" Then
            Label450.Text = "CFT/CFT"
            Label451.Text = "單位"
        Else
            Label450.Text = "最高價"
            Label451.Text = "報價日"
        End If
        Label452.Text = "最低價"
        Label453.Text = "報價日"
        Label454.Text = "最近價"
        Label455.Text = "報價日"


        ' J walks nine columns: the customer and country blocks use J 0 to 6, and the factory
        ' block uses all nine. In each name string the addition runs before the & join, so "Text4"
        ' & J + 14 at J = 4 gives Text418.
        For J As Integer = 0 To 8
            ' Row captions Label45 to Label47 and Label425 to Label427 get the same fixed position
            ' on every pass, so the outcome matches setting them once.
            If J <= 6 Then
            Panel4.Controls("Label4" & J).Visible = True
            Label47.Visible = True
            ' Only the five title characters get a vertical slot at 20 + J * 300, so J = 4 lands
            ' at 1220, clear of the country block that starts at 1720.
            If J <= 4 Then
                Panel4.Controls("Label4" & J).Top = ScrRate * (20 + J * 300)
                Panel4.Controls("Label4" & J).Left = Panel4.Left + ScrRate2 * 35
                Panel4.Controls("Label4" & J).Width = ScrRate2 * 275
                Panel4.Controls("Label4" & J).Height = ScrRate * 290
            End If
            ' Headers sit at top 30 and step 1250 across, from 930 at J = 0 to 8430 at J = 6. Each
            ' is 1200 wide, leaving a 50-unit gap, while the text boxes below are the full 1250
            ' wide and touch.
            Panel4.Controls("Label4" & J + 8).Visible = True
            Panel4.Controls("Label4" & J + 8).Top = ScrRate * 30
            Panel4.Controls("Label4" & J + 8).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Label4" & J + 8).Height = ScrRate * 275
            Panel4.Controls("Label4" & J + 8).Width = ScrRate2 * 1200
            ' Customer row boxes are numbered 7 apart: highest is Text40 to Text46, lowest Text47
            ' to Text413, and most recent Text414 to Text420, at tops 380, 730 and 1080.
            Panel4.Controls("Text4" & J).Visible = True
            Panel4.Controls("Text4" & J).Top = ScrRate * 380
            Panel4.Controls("Text4" & J).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Text4" & J).Height = ScrRate * 275
            Panel4.Controls("Text4" & J).Width = ScrRate2 * 1250
            ' Row captions start at left 420 and are 500 wide, ending at 920, just left of the
            ' first column at 930.
            Label45.Top = ScrRate * 380
            Label45.Width = ScrRate2 * 500
            Label45.Left = Panel4.Left + ScrRate2 * 420
            Label45.Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 7).Visible = True
            Panel4.Controls("Text4" & J + 7).Top = ScrRate * 730
            Panel4.Controls("Text4" & J + 7).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Text4" & J + 7).Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 7).Width = ScrRate2 * 1250
            Label46.Top = ScrRate * 730
            Label46.Width = ScrRate2 * 500
            Label46.Left = Panel4.Left + ScrRate2 * 420
            Label46.Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 14).Visible = True
            Panel4.Controls("Text4" & J + 14).Top = ScrRate * 1080
            Panel4.Controls("Text4" & J + 14).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Text4" & J + 14).Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 14).Width = ScrRate2 * 1250
            Label47.Top = ScrRate * 1080
            Label47.Width = ScrRate2 * 500
            Label47.Left = Panel4.Left + ScrRate2 * 420
            Label47.Height = ScrRate * 275

            ' The country block repeats the customer layout 1700 units lower: its title starts at
            ' 1720 instead of 20 and its rows at 2080, 2430 and 2780. Showing J + 20 up to J = 6
            ' also makes Label425 and Label426 visible.
            Panel4.Controls("Label4" & J + 20).Visible = True
            Label427.Visible = True
            If J <= 4 Then
                Panel4.Controls("Label4" & J + 20).Top = ScrRate * (1720 + J * 300)
                Panel4.Controls("Label4" & J + 20).Left = Panel4.Left + ScrRate2 * 35
                Panel4.Controls("Label4" & J + 20).Width = ScrRate2 * 275
                Panel4.Controls("Label4" & J + 20).Height = ScrRate * 290
            End If
            ' Country headers are Label428 to Label434 and its row boxes Text421 to Text441,
            ' keeping the 7-per-row numbering.
            Panel4.Controls("Label4" & J + 28).Visible = True
            Panel4.Controls("Label4" & J + 28).Top = ScrRate * 1730
            Panel4.Controls("Label4" & J + 28).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Label4" & J + 28).Height = ScrRate * 275
            Panel4.Controls("Label4" & J + 28).Width = ScrRate2 * 1200
            Panel4.Controls("Text4" & J + 21).Visible = True
            Panel4.Controls("Text4" & J + 21).Top = ScrRate * 2080
            Panel4.Controls("Text4" & J + 21).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Text4" & J + 21).Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 21).Width = ScrRate2 * 1250
            Label425.Top = ScrRate * 2080
            Label425.Width = ScrRate2 * 500
            Label425.Left = Panel4.Left + ScrRate2 * 420
            Label425.Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 28).Visible = True
            Panel4.Controls("Text4" & J + 28).Top = ScrRate * 2430
            Panel4.Controls("Text4" & J + 28).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Text4" & J + 28).Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 28).Width = ScrRate2 * 1250
            Label426.Top = ScrRate * 2430
            Label426.Width = ScrRate2 * 500
            Label426.Left = Panel4.Left + ScrRate2 * 420
            Label426.Height = ScrRate * 275

            Panel4.Controls("Text4" & J + 35).Visible = True
            Panel4.Controls("Text4" & J + 35).Top = ScrRate * 2780
            Panel4.Controls("Text4" & J + 35).Left = Panel4.Left + ScrRate2 * (930 + J * 1250)
            Panel4.Controls("Text4" & J + 35).Height = ScrRate * 275
            Panel4.Controls("Text4" & J + 35).Width = ScrRate2 * 1250
            Label427.Top = ScrRate * 2780
            Label427.Width = ScrRate2 * 500
            Label427.Left = Panel4.Left + ScrRate2 * 420
            Label427.Height = ScrRate * 275
        End If
            ' Title characters Label440 to Label446 stack at 3420 + J * 300, so the last one, at J
            ' = 6, sits at 5220, level with the fifth factory row.
            If J <= 6 Then
                Panel4.Controls("Label4" & J + 40).Visible = True
                Panel4.Controls("Label4" & J + 40).Top = ScrRate * (3420 + J * 300)
                Panel4.Controls("Label4" & J + 40).Left = Panel4.Left + ScrRate2 * 35
                Panel4.Controls("Label4" & J + 40).Width = ScrRate2 * 275
                Panel4.Controls("Label4" & J + 40).Height = ScrRate * 290
            End If


            ' Factory headers are Label447 to Label455, one for each J from 0 to 8, all at top
            ' 3450.
            Panel4.Controls("Label4" & J + 47).Visible = True
            Panel4.Controls("Label4" & J + 47).Top = ScrRate * 3450
            ' Columns 0 to 2 sit at 430, 1330 and 2230, and column 3 jumps to 4230. Above 3 the
            ' left is 430 + J * 900 + 1100, so J = 4 is 5130 and J = 8 is 8730. The extra 1100 is
            ' the 2000 width of the column-2 text boxes less the usual 900.
            If J <= 2 Then
                Panel4.Controls("Label4" & J + 47).Left = Panel4.Left + ScrRate2 * (430 + J * 900)
                Panel4.Controls("Label4" & J + 47).Width = ScrRate2 * 900
            End If
            If J = 3 Then
                Panel4.Controls("Label4" & J + 47).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Label4" & J + 47).Width = ScrRate2 * 900
            End If
            If J > 3 Then
                Panel4.Controls("Label4" & J + 47).Left = Panel4.Left + ScrRate2 * (430 + J * 900 + 2000 - 900)
                Panel4.Controls("Label4" & J + 47).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Label4" & J + 47).Height = ScrRate * 275


            ' Five factory rows, each a text-box series numbered 9 apart: Text442, Text451,
            ' Text460, Text469 and Text478 start rows at 3780, 4130, 4480, 4830 and 5180. A column
            ' change must be repeated in all five rows and in the header block.
            Panel4.Controls("Text4" & J + 42).Visible = True
            Panel4.Controls("Text4" & J + 42).Top = ScrRate * 3780
            If J <= 2 Then
                Panel4.Controls("Text4" & J + 42).Left = Panel4.Left + ScrRate2 * (430 + J * 900)
                If J < 2 Then Panel4.Controls("Text4" & J + 42).Width = ScrRate2 * 900
                ' Only the J = 2 boxes, under the product-number header, widen to 2000 and run to
                ' 4230; that header itself stays 900 wide.
                If J = 2 Then Panel4.Controls("Text4" & J + 42).Width = ScrRate2 * 2000
            End If

            If J = 3 Then
                Panel4.Controls("Text4" & J + 42).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" & J + 42).Width = ScrRate2 * 900
            End If
            If J > 3 Then
                Panel4.Controls("Text4" & J + 42).Left = Panel4.Left + ScrRate2 * (430 + J * 900 + 2000 - 900)
                Panel4.Controls("Text4" & J + 42).Width = ScrRate2 * 900
            End If

            Panel4.Controls("Text4" & J + 42).Height = ScrRate * 275

            Panel4.Controls("Text4" & J + 51).Visible = True
            Panel4.Controls("Text4" & J + 51).Top = ScrRate * 4130
            If J <= 2 Then
                Panel4.Controls("Text4" & J + 51).Left = Panel4.Left + ScrRate2 * (430 + J * 900)
                If J < 2 Then Panel4.Controls("Text4" & J + 51).Width = ScrRate2 * 900
                If J = 2 Then Panel4.Controls("Text4" & J + 51).Width = ScrRate2 * 2000
            End If

            If J = 3 Then
                Panel4.Controls("Text4" & J + 51).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" & J + 51).Width = ScrRate2 * 900
            End If
            If J > 3 Then
                Panel4.Controls("Text4" & J + 51).Left = Panel4.Left + ScrRate2 * (430 + J * 900 + 2000 - 900)
                Panel4.Controls("Text4" & J + 51).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" & J + 51).Height = ScrRate * 275

            Panel4.Controls("Text4" & J + 60).Visible = True
            Panel4.Controls("Text4" & J + 60).Top = ScrRate * 4480
            If J <= 2 Then
                Panel4.Controls("Text4" & J + 60).Left = Panel4.Left + ScrRate2 * (430 + J * 900)
                If J < 2 Then Panel4.Controls("Text4" & J + 60).Width = ScrRate2 * 900
                If J = 2 Then Panel4.Controls("Text4" & J + 60).Width = ScrRate2 * 2000
            End If

            If J = 3 Then
                Panel4.Controls("Text4" & J + 60).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" & J + 60).Width = ScrRate2 * 900
            End If
            If J > 3 Then
                Panel4.Controls("Text4" & J + 60).Left = Panel4.Left + ScrRate2 * (430 + J * 900 + 2000 - 900)
                Panel4.Controls("Text4" & J + 60).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" & J + 60).Height = ScrRate * 275

            Panel4.Controls("Text4" & J + 69).Visible = True
            Panel4.Controls("Text4" & J + 69).Top = ScrRate * 4830
            If J <= 2 Then
                Panel4.Controls("Text4" & J + 69).Left = Panel4.Left + ScrRate2 * (430 + J * 900)
                If J < 2 Then Panel4.Controls("Text4" & J + 69).Width = ScrRate2 * 900
                If J = 2 Then Panel4.Controls("Text4" & J + 69).Width = ScrRate2 * 2000
            End If

            If J = 3 Then
                Panel4.Controls("Text4" & J + 69).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" & J + 69).Width = ScrRate2 * 900
            End If
            If J > 3 Then
                Panel4.Controls("Text4" & J + 69).Left = Panel4.Left + ScrRate2 * (430 + J * 900 + 2000 - 900)
                Panel4.Controls("Text4" & J + 69).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" & J + 69).Height = ScrRate * 275

            ' The last row, at 5180 and 275 tall, ends at 5455, just above the summary area that
            ' starts at 5500.
            Panel4.Controls("Text4" & J + 78).Visible = True
            Panel4.Controls("Text4" & J + 78).Top = ScrRate * 5180
            If J <= 2 Then
                Panel4.Controls("Text4" & J + 78).Left = Panel4.Left + ScrRate2 * (430 + J * 900)
                If J < 2 Then Panel4.Controls("Text4" & J + 78).Width = ScrRate2 * 900
                If J = 2 Then Panel4.Controls("Text4" & J + 78).Width = ScrRate2 * 2000
            End If
            If J = 3 Then
                Panel4.Controls("Text4" & J + 78).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" & J + 78).Width = ScrRate2 * 900
            End If

            If J > 3 Then
            Panel4.Controls("Text4" & J + 78).Left = Panel4.Left + ScrRate2 * (430 + J * 900 + 2000 - 900)
                Panel4.Controls("Text4" & J + 78).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" & J + 78).Height = ScrRate * 275
        Next J

        ' Text414 to Text420, the customer block's most recent row, get the same pink and blue as
        ' the summary boxes Text60 to Text63.
        Text414.BackColor = Color.LightPink
        Text414.ForeColor = Color.Blue
        Text415.BackColor = Color.LightPink
        Text415.ForeColor = Color.Blue
        Text416.BackColor = Color.LightPink
        Text416.ForeColor = Color.Blue
        Text417.BackColor = Color.LightPink
        Text417.ForeColor = Color.Blue
        Text418.BackColor = Color.LightPink
        Text418.ForeColor = Color.Blue
        Text419.BackColor = Color.LightPink
        Text419.ForeColor = Color.Blue
        Text420.BackColor = Color.LightPink
        Text420.ForeColor = Color.Blue


        ' Left summary column: captions at left 100, stepping down 280 from 5500 to 6620.
        Label50.Visible = True
        Label50.Top = ScrRate * 5500
        Label50.Left = ScrRate2 * 100
        Label50.Height = ScrRate * 280
        Label50.Width = ScrRate2 * 3000
        Label50.Text = "編號資訊:"
        Label51.Visible = True
        Label51.Top = ScrRate * 5780
        Label51.Left = ScrRate2 * 100
        Label51.Height = ScrRate * 280
        Label51.Width = ScrRate2 * 3800
        ' Each value is joined straight onto its caption, so an empty field leaves only the
        ' caption text.
        Label51.Text = "原廠編號:  " & ExpTableStru.MNBR
        Label52.Visible = True
        Label52.Top = ScrRate * 6060
        Label52.Left = ScrRate2 * 100
        Label52.Height = ScrRate * 280
        Label52.Width = ScrRate2 * 3800
        Label52.Text = "公司編號:  " & ExpTableStru.MON
        Label53.Visible = True
        Label53.Top = ScrRate * 6340
        Label53.Left = ScrRate2 * 100
        Label53.Height = ScrRate * 280
        Label53.Width = ScrRate2 * 3800
        Label53.Text = "工廠編號:" & ExpTableStru.FNBR
        Label54.Visible = True
        Label54.Top = ScrRate * 6620
        ' Label54 alone adds Me.Left to its left edge, so it moves with the form's horizontal
        ' position while the other summary captions do not.
        Label54.Left = Me.Left + ScrRate2 * 100
        Label54.Height = ScrRate * 280
        Label54.Width = ScrRate2 * 3800
        Label54.Text = "品名:" & Text120.Text
        Label56.Visible = True
        Label56.Top = ScrRate * 5500
        Label56.Left = ScrRate2 * 4000
        Label56.Height = ScrRate * 280
        Label56.Width = ScrRate2 * 2000
        ' Right summary column: captions at left 4000 and pink boxes Text60 to Text63 at left
        ' 6000, on rows 5780 to 6620.
        Label56.Text = "客戶檔調出之最近廠/價:"
        Label57.Visible = True
        Label57.Top = ScrRate * 5780
        Label57.Left = ScrRate2 * 4000
        Label57.Height = ScrRate * 280
        Label57.Width = ScrRate2 * 2000
        Label57.Text = "工廠代碼:"
        Text60.Visible = True
        Text60.BackColor = Color.LightPink
        Text60.ForeColor = Color.Blue
        Text60.Top = ScrRate * 5780
        Text60.Left = ScrRate2 * 6000
        Text60.Width = ScrRate2 * 1000
        Text60.Height = ScrRate * 280
        ' Text418 is the most-recent-row cell at J = 4, the customer block's factory column.
        ' Text60 copies whatever that cell holds when this runs, so it must be filled before the
        ' call.
        Text60.Text = Text418.Text
        Label58.Visible = True
        Label58.Top = ScrRate * 6060
        Label58.Left = ScrRate2 * 4000
        Label58.Height = ScrRate * 280
        Label58.Width = ScrRate2 * 2000
        ' Both cost captions carry the currency held in NowFaDlr. Text61 shows the quote cost
        ' MPIC, Text62 the purchase cost MC, and Text63 the direct quote MQUP.
        Label58.Text = "報價成本: (" & NowFaDlr & ")"
        Text61.Visible = True
        Text61.BackColor = Color.LightPink
        Text61.ForeColor = Color.Blue
        Text61.Top = ScrRate * 6060
        Text61.Left = ScrRate2 * 6000
        Text61.Width = ScrRate2 * 1000
        Text61.Height = ScrRate * 280
        Text61.Text = ExpTableStru.MPIC
        Label59.Visible = True
        Label59.Top = ScrRate * 6340
        Label59.Left = ScrRate2 * 4000
        Label59.Height = ScrRate * 280
        Label59.Width = ScrRate2 * 1000
        Label59.Text = "採購成本: (" & NowFaDlr & ")"
        Text62.Visible = True
        Text62.BackColor = Color.LightPink
        Text62.ForeColor = Color.Blue
        Text62.Top = ScrRate * 6340
        Text62.Left = ScrRate2 * 6000
        Text62.Width = ScrRate2 * 1000
        Text62.Height = ScrRate * 280
        Text62.Text = ExpTableStru.MC
        Label510.Visible = True
        Label510.Top = ScrRate * 6620
        Label510.Left = ScrRate2 * 4000
        Label510.Height = ScrRate * 280
        Label510.Width = ScrRate2 * 1000
        Label510.Text = "直接報價:"
        Text63.Visible = True
        Text63.BackColor = Color.LightPink
        Text63.ForeColor = Color.Blue
        Text63.Top = ScrRate * 6620
        Text63.Left = ScrRate2 * 6000
        Text63.Width = ScrRate2 * 1000
        Text63.Height = ScrRate * 280
        Text63.Text = ExpTableStru.MQUP
        ' The return button sits at the bottom right, 800 tall. Its caption asks the user to click
        ' it or press PAGEDOWN when done.
        CmdHiLowRtn.Visible = True
        CmdHiLowRtn.Top = ScrRate * 5600
        CmdHiLowRtn.Left = ScrRate2 * 8000
        CmdHiLowRtn.Height = ScrRate * 800
        CmdHiLowRtn.Width = ScrRate2 * 1600
        CmdHiLowRtn.ForeColor = Color.Red
        CmdHiLowRtn.Text = "查好後請點此一下, 或按 PAGEDOWN 鍵 !! "
        ExpBrarorexA.HelpCode = "PrcHiLowShow"
        CmdHelp.Visible = True
        ' The help button hangs 10 scaled units under the return button and takes its left edge
        ' and width, so moving or resizing CmdHiLowRtn moves both.
        CmdHelp.Top = CmdHiLowRtn.Top + CmdHiLowRtn.Height + ScrRate * 10
        CmdHelp.Left = CmdHiLowRtn.Left
        CmdHelp.Height = ScrRate * 600
        CmdHelp.Width = CmdHiLowRtn.Width
        CmdHelp.Text = "請點此按鈕看說明 !!!"
        ' Tutor steps run only when TutorStatus is Y or X and Cmd0Trn is "1"; otherwise the screen
        ' stays as laid out, with help visible.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ExpTableStru.Cmd0Trn = "1" Then
                ' For PI or QT records the help button is hidden and a guided step follows; any
                ' other PIQT value takes the Else branch that starts Timer1.
                If ExpTableStru.PIQT = "QT" Or ExpTableStru.PIQT = "PI" Then
                    CmdHelp.Visible = False
                    ' PiQtItemTrn = 1 selects the explanatory pages; any other value only adds the
                    ' next-page button under the return button.
                    If PiQtItemTrn = 1 Then
                        If ExpTableStru.PIQT = "PI" Then
                            ' Hides Label425 to Label434 and every country box Text421 to Text441,
                            ' leaving only the vertical country title, so the explanation can sit
                            ' over that block.
                            For Z2 As Integer = 25 To 34
                                Panel4.Controls("Label4" & Z2).Visible = False
                            Next
                            For Z2 As Integer = 21 To 41
                                Panel4.Controls("Text4" & Z2).Visible = False
                            Next
                            ' Text415 to Text420 and the form-level Text60 to Text63 get blue
                            ' text. Text414 is not touched here but was already set blue above.
                            For Z2 As Integer = 15 To 20
                                Panel4.Controls("Text4" & Z2).ForeColor = Color.Blue
                            Next
                            For Z2 As Integer = 0 To 3
                                Me.Controls("Text6" & Z2).ForeColor = Color.Blue
                            Next
                            LblExp20.Visible = True
                            LblExp20.BackColor = Color.White
                            LblExp20.ForeColor = Color.Red
                            ' The explanation box sits 600 units above Label425. With Label425 at
                            ' 2080 it spans 1480 to 2080 over the hidden country rows and starts
                            ' at Label425's left edge.
                            LblExp20.Top = Label425.Top - ScrRate * 600
                            LblExp20.Left = Label425.Left
                            LblExp20.Height = ScrRate * 600
                            LblExp20.Width = ScrRate2 * 6000
                            LblExp20.Text = "1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf & "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf
                            ' The PI page sets TextFlash to "T2", while the non-PI/QT path sets it
                            ' to "0".
                            TextFlash.Text = "T2"
                            CmdNextStep.Visible = True
                            ' The next-step button hangs under the explanation box, right-aligned:
                            ' its left is the box's right edge minus its own 3000 width.
                            CmdNextStep.Top = LblExp20.Top + LblExp20.Height
                            CmdNextStep.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                            CmdNextStep.Height = ScrRate * 300
                            CmdNextStep.Width = ScrRate2 * 3000
                            ' STEPPAGE is set before MouseMoveProcedure is called, and FlashObj is
                            ' set to this procedure's name after it.
                            STEPPAGE = "MOVETONEXTSTEP"
                            MouseMoveProcedure()
                            ExpBrarorexA.FlashObj = "PrcHiLowShow"
                        End If
                        ' The QT page hides and colours the same controls as the PI page but shows
                        ' CmdNextPage with STEPPAGE "MOVETONEXTPAGE". It leaves TextFlash alone
                        ' and does not set the box's BackColor, so the box keeps whatever colour
                        ' it had.
                        If ExpTableStru.PIQT = "QT" Then
                            For Z2 As Integer = 25 To 34
                                Panel4.Controls("Label4" & Z2).Visible = False
                            Next
                            For Z2 As Integer = 21 To 41
                                Panel4.Controls("Text4" & Z2).Visible = False
                            Next
                            For Z2 As Integer = 15 To 20
                                Panel4.Controls("Text4" & Z2).ForeColor = Color.Blue
                            Next
                            For Z2 As Integer = 0 To 3
                                Me.Controls("Text6" & Z2).ForeColor = Color.Blue
                            Next
                            LblExp20.Visible = True
                            LblExp20.ForeColor = Color.Red
                            LblExp20.Top = Label425.Top - ScrRate * 600
                            ' This box starts 500 units right of Label425, against the PI page's
                            ' start at Label425's left edge.
                            LblExp20.Left = Label425.Left + ScrRate2 * 500
                            LblExp20.Height = ScrRate * 600
                            LblExp20.Width = ScrRate2 * 6000
                            LblExp20.Text = "  " & vbCrLf & "我們在前面輸入 [P/I] 資料時, 有輸入過這個產品編號 !! 系統已經存到 [產品擋],[工廠擋]," & vbCrLf & "[客戶擋],[國家擋] 中了, 這些欄位就不是空白的了 !! " & vbCrLf & vbCrLf & "也就是說, 系統利用你在日常行政作業中一定要做的事情中, 也幫你完成了  " & vbCrLf & "不用建產品擋就可以直接打 P/I 或 報價單 的工作 ! "
                            CmdNextPage.Visible = True
                            CmdNextPage.Top = LblExp20.Top + LblExp20.Height
                            CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 2000
                            CmdNextPage.Height = ScrRate * 300
                            CmdNextPage.Width = ScrRate2 * 2000
                            STEPPAGE = "MOVETONEXTPAGE"
                            MouseMoveProcedure()
                            ExpBrarorexA.FlashObj = "PrcHiLowShow"
                        End If
                    Else
                        ' Without the explanatory page, the next-page button is right-aligned
                        ' under CmdHiLowRtn, using the return button's right edge and a 2000
                        ' width.
                        CmdNextPage.Visible = True
                        CmdNextPage.Top = CmdHiLowRtn.Top + CmdHiLowRtn.Height
                        CmdNextPage.Left = CmdHiLowRtn.Left + CmdHiLowRtn.Width - ScrRate2 * 2000
                        CmdNextPage.Height = ScrRate * 300
                        CmdNextPage.Width = ScrRate2 * 2000
                        STEPPAGE = "MOVETONEXTPAGE"
                        MouseMoveProcedure()
                        ExpBrarorexA.FlashObj = "PrcHiLowShow"
                    End If
                Else
                    ' For tutor records that are neither PI nor QT, no button is added. FlashObj,
                    ' TimerClose, TextFlash and FlashSec are set first, then Timer1 is enabled and
                    ' started with a 200 ms interval.
                    ExpBrarorexA.FlashObj = "PrcHiLowShow"
                    ExpBrarorexA.TimerClose = "N"
                    TextFlash.Text = "0"
                    ExpBrarorexA.FlashSec = 6
                    Timer1.Enabled = True
                    Timer1.Interval = 200
                    Timer1.Start()
                End If
            End If
        End If
    End Sub
End Class
