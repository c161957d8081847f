' Builds and fills a lookup screen on Panel4 that shows high, low and recent price data in three
' stacked grids: a customer-file grid, a country-file grid and a five-factory table. Below these
' sit a summary block with item numbers, cost boxes and the return and help buttons. Every
' position and size is a design-unit constant multiplied by ScrRate for vertical values or
' ScrRate2 for horizontal values, so the whole layout scales with those two shared factors. Most
' grid controls are found by building a name such as "Label4" or "Text4" plus an index and looking
' it up in Panel4.Controls, so those numbered control names are part of the layout. The recent
' factory from the customer grid (Text418) is copied into the editable factory-code box Text60,
' and focus is placed there last.
Partial Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the visibility, position, size and caption of each control and copies current values
    ''' into the summary boxes; the values shown come from ExpTableStru, NowFaDlr, CaseType and
    ''' Text120 as they stand when this runs.
    ''' </summary>
    Public Sub PrcHiLowShow()
        ' Top and Left are both set to zero, so the "Panel4.Left + offset" terms used below reduce
        ' to the plain offset.
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Visible = True
        Panel4.Top = ScrRate * 0
        Panel4.Left = ScrRate2 * 0
        ' The height adds the form's own Top to a scaled 5800, so the panel's height depends on
        ' where the form sits on screen when this is called.
        Panel4.Height = Me.Top + (ScrRate * 5800)
        Panel4.Width = ScrRate2 * 9550
        Panel4.AutoSize = False
        '************************************************************************
        Label40.Text = "客"
        Label41.Text = "戶"
        Label42.Text = "檔"
        Label43.Text = "資"
        Label44.Text = "訊"
        Label45.Text = "最高:"
        Label46.Text = "最低:"
        Label47.Text = "最近:"
        Label48.Text = "幣  別"
        Label49.Text = "報  價"
        Label410.Text = "報價日"
        Label411.Text = "匯  率"
        Label412.Text = "工  廠"
        Label413.Text = "成  本"
        Label414.Text = "日  期"
        '################################################################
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
        '#####################################################################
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
        ' With CaseType "HKS", the fourth and fifth factory columns are relabelled as a PCS/CFT
        ' figure and its unit instead of the highest price and its quote date.
        If CaseType = "HKS" Then
            Label450.Text = "PCS/CFT"
            Label451.Text = "單位"
        Else
            Label450.Text = "最高價"
            Label451.Text = "報價日"
        End If
        Label452.Text = "最低價"
        Label453.Text = "報價日"
        Label454.Text = "最近價"
        Label455.Text = "報價日"

        For I = 0 To 8
            If I <= 6 Then
                ' The name is built by concatenation, so I = 2 gives "Label42". If a name is not a
                ' direct child of Panel4, the lookup returns Nothing and the property access
                ' throws.
                Panel4.Controls("Label4" + I.ToString).Visible = True
                Label47.Visible = True

                ' Only the five caption characters are stacked here, 300 units apart; for I = 3,
                ' Label43 lands at 20 + 900 = 920. Label45 and Label46 are placed below as row
                ' labels instead.
                If I <= 4 Then
                    Panel4.Controls("Label4" + I.ToString).Top = ScrRate * (20 + I * 300)
                    Panel4.Controls("Label4" + I.ToString).Left = Panel4.Left + ScrRate2 * 35
                    Panel4.Controls("Label4" + I.ToString).Width = ScrRate2 * 275
                    Panel4.Controls("Label4" + I.ToString).Height = ScrRate * 290
                End If

                ' These are the column headers Label48 to Label414. For I = 2 the name is
                ' "Label410", with left = 930 + 2 × 1250 = 3430.
                Panel4.Controls("Label4" + (I + 8).ToString).Visible = True
                Panel4.Controls("Label4" + (I + 8).ToString).Top = ScrRate * 30
                Panel4.Controls("Label4" + (I + 8).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Label4" + (I + 8).ToString).Height = ScrRate * 275
                Panel4.Controls("Label4" + (I + 8).ToString).Width = ScrRate2 * 1200

                ' The highest-price row holds Text40 to Text46. Each box is 1250 wide, which
                ' equals the column pitch, so the boxes touch, while the 1200-wide headers leave a
                ' gap.
                Panel4.Controls("Text4" + I.ToString).Visible = True
                Panel4.Controls("Text4" + I.ToString).Top = ScrRate * 380
                Panel4.Controls("Text4" + I.ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" + I.ToString).Height = ScrRate * 275
                Panel4.Controls("Text4" + I.ToString).Width = ScrRate2 * 1250

                ' The row labels receive the same values on every pass, so their final position
                ' does not depend on how many times the loop runs.
                Label45.Top = ScrRate * 380
                Label45.Width = ScrRate2 * 500
                Label45.Left = Panel4.Left + ScrRate2 * 420
                Label45.Height = ScrRate * 275

                ' Text boxes in this grid are numbered row × 7 + column (0, 7 and 14 for high, low
                ' and recent), with each row 350 units below the previous one.
                Panel4.Controls("Text4" + (I + 7).ToString).Visible = True
                Panel4.Controls("Text4" + (I + 7).ToString).Top = ScrRate * 730
                Panel4.Controls("Text4" + (I + 7).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" + (I + 7).ToString).Height = ScrRate * 275
                Panel4.Controls("Text4" + (I + 7).ToString).Width = ScrRate2 * 1250

                Label46.Top = ScrRate * 730
                Label46.Width = ScrRate2 * 500
                Label46.Left = Panel4.Left + ScrRate2 * 420
                Label46.Height = ScrRate * 275

                ' The recent row, Text414 to Text420, is coloured pink after the loop, and its
                ' factory column Text418 feeds Text60.
                Panel4.Controls("Text4" + (I + 14).ToString).Visible = True
                Panel4.Controls("Text4" + (I + 14).ToString).Top = ScrRate * 1080
                Panel4.Controls("Text4" + (I + 14).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" + (I + 14).ToString).Height = ScrRate * 275
                Panel4.Controls("Text4" + (I + 14).ToString).Width = ScrRate2 * 1250

                Label47.Top = ScrRate * 1080
                Label47.Width = ScrRate2 * 500
                Label47.Left = Panel4.Left + ScrRate2 * 420
                Label47.Height = ScrRate * 275

                ' The country grid repeats the customer layout 1700 units lower; caption and row
                ' labels are Label420 to Label426.
                Panel4.Controls("Label4" + (I + 20).ToString).Visible = True
                ' As with Label47, Label4 & (I + 20) stops at Label426, so the recent row label
                ' Label427 is shown here.
                Label427.Visible = True
                If I <= 4 Then
                    Panel4.Controls("Label4" + (I + 20).ToString).Top = ScrRate * (1720 + I * 300)
                    Panel4.Controls("Label4" + (I + 20).ToString).Left = Panel4.Left + ScrRate2 * 35
                    Panel4.Controls("Label4" + (I + 20).ToString).Width = ScrRate2 * 275
                    Panel4.Controls("Label4" + (I + 20).ToString).Height = ScrRate * 290
                End If

                ' Country column headers are Label428 to Label434, at 1730, which is the customer
                ' header top of 30 plus 1700.
                Panel4.Controls("Label4" + (I + 28).ToString).Visible = True
                Panel4.Controls("Label4" + (I + 28).ToString).Top = ScrRate * 1730
                Panel4.Controls("Label4" + (I + 28).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Label4" + (I + 28).ToString).Height = ScrRate * 275
                Panel4.Controls("Label4" + (I + 28).ToString).Width = ScrRate2 * 1200

                ' Country text boxes continue the seven-per-row numbering: rows start at Text421,
                ' Text428 and Text435 for high, low and recent.
                Panel4.Controls("Text4" + (I + 21).ToString).Visible = True
                Panel4.Controls("Text4" + (I + 21).ToString).Top = ScrRate * 2080
                Panel4.Controls("Text4" + (I + 21).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" + (I + 21).ToString).Height = ScrRate * 275
                Panel4.Controls("Text4" + (I + 21).ToString).Width = ScrRate2 * 1250

                Label425.Top = ScrRate * 2080
                Label425.Width = ScrRate2 * 500
                Label425.Left = Panel4.Left + ScrRate2 * 420
                Label425.Height = ScrRate * 275

                Panel4.Controls("Text4" + (I + 28).ToString).Visible = True
                Panel4.Controls("Text4" + (I + 28).ToString).Top = ScrRate * 2430
                Panel4.Controls("Text4" + (I + 28).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" + (I + 28).ToString).Height = ScrRate * 275
                Panel4.Controls("Text4" + (I + 28).ToString).Width = ScrRate2 * 1250

                Label426.Top = ScrRate * 2430
                Label426.Width = ScrRate2 * 500
                Label426.Left = Panel4.Left + ScrRate2 * 420
                Label426.Height = ScrRate * 275

                Panel4.Controls("Text4" + (I + 35).ToString).Visible = True
                Panel4.Controls("Text4" + (I + 35).ToString).Top = ScrRate * 2780
                Panel4.Controls("Text4" + (I + 35).ToString).Left = Panel4.Left + ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" + (I + 35).ToString).Height = ScrRate * 275
                Panel4.Controls("Text4" + (I + 35).ToString).Width = ScrRate2 * 1250

                Label427.Top = ScrRate * 2780
                Label427.Width = ScrRate2 * 500
                Label427.Left = Panel4.Left + ScrRate2 * 420
                Label427.Height = ScrRate * 275
            End If

            If I <= 6 Then
                ' All seven caption characters of the factory section are stacked, starting at
                ' 3420, 300 units apart.
                Panel4.Controls("Label4" + (I + 40).ToString).Visible = True
                Panel4.Controls("Label4" + (I + 40).ToString).Top = ScrRate * (3420 + I * 300)
                Panel4.Controls("Label4" + (I + 40).ToString).Left = Panel4.Left + ScrRate2 * 35
                Panel4.Controls("Label4" + (I + 40).ToString).Width = ScrRate2 * 275
                Panel4.Controls("Label4" + (I + 40).ToString).Height = ScrRate * 290
            End If

            ' One header per factory column, Label447 to Label455, all at top 3450.
            Panel4.Controls("Label4" + (I + 47).ToString).Visible = True
            Panel4.Controls("Label4" + (I + 47).ToString).Top = ScrRate * 3450
            ' Columns 0 to 2 sit 900 apart from 430, at 430, 1330 and 2230. From column 3 on, an
            ' extra 1100 is added to make room for the 2000-wide product-number column; I = 3
            ' gives 430 + 2700 + 1100 = 4230, and I = 5 gives 6030.
            If I <= 2 Then
                Panel4.Controls("Label4" + (I + 47).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900)
                Panel4.Controls("Label4" + (I + 47).ToString).Width = ScrRate2 * 900
            End If
            If I = 3 Then
                Panel4.Controls("Label4" + (I + 47).ToString).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Label4" + (I + 47).ToString).Width = ScrRate2 * 900
            End If
            If I > 3 Then
                Panel4.Controls("Label4" + (I + 47).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900 + 2000 - 900)
                Panel4.Controls("Label4" + (I + 47).ToString).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Label4" + (I + 47).ToString).Height = ScrRate * 275

            ' The factory rows are numbered 42 + row × 9 + column, giving starts of 42, 51, 60, 69
            ' and 78 for five rows spaced 350 apart; this first row is Text442 to Text450.
            Panel4.Controls("Text4" + (I + 42).ToString).Visible = True
            Panel4.Controls("Text4" + (I + 42).ToString).Top = ScrRate * 3780
            If I <= 2 Then
                Panel4.Controls("Text4" + (I + 42).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900)
                If I < 2 Then
                    Panel4.Controls("Text4" + (I + 42).ToString).Width = ScrRate2 * 900
                End If
                ' Column 2 is widened to 2000, so it runs from 2230 to exactly 4230, where column
                ' 3 begins.
                If I = 2 Then
                    Panel4.Controls("Text4" + (I + 42).ToString).Width = ScrRate2 * 2000
                End If
            End If
            If I = 3 Then
                Panel4.Controls("Text4" + (I + 42).ToString).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" + (I + 42).ToString).Width = ScrRate2 * 900
            End If
            If I > 3 Then
                Panel4.Controls("Text4" + (I + 42).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900 + 2000 - 900)
                Panel4.Controls("Text4" + (I + 42).ToString).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" + (I + 42).ToString).Height = ScrRate * 275

            ' This is the second factory row, Text451 to Text459, with the same column rules.
            Panel4.Controls("Text4" + (I + 51).ToString).Visible = True
            Panel4.Controls("Text4" + (I + 51).ToString).Top = ScrRate * 4130
            If I <= 2 Then
                Panel4.Controls("Text4" + (I + 51).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900)
                If I < 2 Then
                    Panel4.Controls("Text4" + (I + 51).ToString).Width = ScrRate2 * 900
                End If
                If I = 2 Then
                    Panel4.Controls("Text4" + (I + 51).ToString).Width = ScrRate2 * 2000
                End If
            End If
            If I = 3 Then
                Panel4.Controls("Text4" + (I + 51).ToString).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" + (I + 51).ToString).Width = ScrRate2 * 900
            End If
            If I > 3 Then
                Panel4.Controls("Text4" + (I + 51).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900 + 2000 - 900)
                Panel4.Controls("Text4" + (I + 51).ToString).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" + (I + 51).ToString).Height = ScrRate * 275

            ' This is the third factory row, Text460 to Text468; its names are distinct from
            ' Text60 because of the "Text4" prefix.
            Panel4.Controls("Text4" + (I + 60).ToString).Visible = True
            Panel4.Controls("Text4" + (I + 60).ToString).Top = ScrRate * 4480
            If I <= 2 Then
                Panel4.Controls("Text4" + (I + 60).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900)
                If I < 2 Then
                    Panel4.Controls("Text4" + (I + 60).ToString).Width = ScrRate2 * 900
                End If
                If I = 2 Then
                    Panel4.Controls("Text4" + (I + 60).ToString).Width = ScrRate2 * 2000
                End If
            End If
            If I = 3 Then
                Panel4.Controls("Text4" + (I + 60).ToString).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" + (I + 60).ToString).Width = ScrRate2 * 900
            End If
            If I > 3 Then
                Panel4.Controls("Text4" + (I + 60).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900 + 2000 - 900)
                Panel4.Controls("Text4" + (I + 60).ToString).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" + (I + 60).ToString).Height = ScrRate * 275

            ' This is the fourth factory row, Text469 to Text477.
            Panel4.Controls("Text4" + (I + 69).ToString).Visible = True
            Panel4.Controls("Text4" + (I + 69).ToString).Top = ScrRate * 4830
            If I <= 2 Then
                Panel4.Controls("Text4" + (I + 69).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900)
                If I < 2 Then
                    Panel4.Controls("Text4" + (I + 69).ToString).Width = ScrRate2 * 900
                End If
                If I = 2 Then
                    Panel4.Controls("Text4" + (I + 69).ToString).Width = ScrRate2 * 2000
                End If
            End If
            If I = 3 Then
                Panel4.Controls("Text4" + (I + 69).ToString).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" + (I + 69).ToString).Width = ScrRate2 * 900
            End If
            If I > 3 Then
                Panel4.Controls("Text4" + (I + 69).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900 + 2000 - 900)
                Panel4.Controls("Text4" + (I + 69).ToString).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" + (I + 69).ToString).Height = ScrRate * 275

            ' This is the fifth and last factory row, Text478 to Text486, placed at 5180.
            Panel4.Controls("Text4" + (I + 78).ToString).Visible = True
            Panel4.Controls("Text4" + (I + 78).ToString).Top = ScrRate * 5180
            If I <= 2 Then
                Panel4.Controls("Text4" + (I + 78).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900)
                If I < 2 Then
                    Panel4.Controls("Text4" + (I + 78).ToString).Width = ScrRate2 * 900
                End If
                If I = 2 Then
                    Panel4.Controls("Text4" + (I + 78).ToString).Width = ScrRate2 * 2000
                End If
            End If
            If I = 3 Then
                Panel4.Controls("Text4" + (I + 78).ToString).Left = Panel4.Left + ScrRate2 * 4230
                Panel4.Controls("Text4" + (I + 78).ToString).Width = ScrRate2 * 900
            End If
            If I > 3 Then
                Panel4.Controls("Text4" + (I + 78).ToString).Left = Panel4.Left + ScrRate2 * (430 + I * 900 + 2000 - 900)
                Panel4.Controls("Text4" + (I + 78).ToString).Width = ScrRate2 * 900
            End If
            Panel4.Controls("Text4" + (I + 78).ToString).Height = ScrRate * 275
        Next


        ' These seven boxes are the customer grid's recent row, and they are highlighted in pink
        ' with blue text.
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



        ' The summary block below the grids starts at 5500, with rows 280 apart; the left column
        ' runs from 100 and the right column from 4000.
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
        ' Item numbers are read from ExpTableStru fields at the moment of the call and joined to
        ' fixed captions.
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
        Label54.Left = ScrRate2 * 100
        Label54.Height = ScrRate * 280
        Label54.Width = ScrRate2 * 3800
        ' The product name comes from whatever Text120 currently contains.
        Label54.Text = "品名:" + Text120.Text


        Label55.Visible = True
        Label55.Top = ScrRate * 5500
        Label55.Left = ScrRate2 * 4000
        Label55.Height = ScrRate * 280
        Label55.Width = ScrRate2 * 2000
        Label55.Text = "客戶檔調出之最近廠/價:"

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
        ' Text60 takes the factory value that the customer grid's recent row (Text418) holds at
        ' this moment, so that grid must already be filled before this runs.
        Text60.Text = Text418.Text

        Label58.Visible = True
        Label58.Top = ScrRate * 6060
        Label58.Left = ScrRate2 * 4000
        Label58.Height = ScrRate * 280
        Label58.Width = ScrRate2 * 2000
        ' NowFaDlr is placed in parentheses in both cost captions.
        Label58.Text = "報價成本: (" + NowFaDlr + ")"

        Text61.Visible = True
        Text61.BackColor = Color.LightPink
        Text61.ForeColor = Color.Blue
        Text61.Top = ScrRate * 6060
        Text61.Left = ScrRate2 * 6000
        Text61.Width = ScrRate2 * 1000
        Text61.Height = ScrRate * 280
        ' The quote cost, purchase cost and direct quote boxes are filled from ExpTableStru.MPIC,
        ' MC and MQUP, and get the same pink and blue styling as Text60.
        Text61.Text = (ExpTableStru.MPIC)

        Label59.Visible = True
        Label59.Top = ScrRate * 6340
        Label59.Left = ScrRate2 * 4000
        Label59.Height = ScrRate * 280
        Label59.Width = ScrRate2 * 1000
        Label59.Text = "採購成本: (" + NowFaDlr + ")"

        Text62.Visible = True
        Text62.BackColor = Color.LightPink
        Text62.ForeColor = Color.Blue
        Text62.Top = ScrRate * 6340
        Text62.Left = ScrRate2 * 6000
        Text62.Width = ScrRate2 * 1000
        Text62.Height = ScrRate * 280
        Text62.Text = (ExpTableStru.MC)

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
        Text63.Text = (ExpTableStru.MQUP)

        ' This button's caption tells the user to click it, or press PAGEDOWN, once they have
        ' finished looking.
        CmdHiLowRtn.Visible = True
        CmdHiLowRtn.Top = ScrRate * 5600
        CmdHiLowRtn.Left = ScrRate2 * 8000
        CmdHiLowRtn.Height = ScrRate * 800
        CmdHiLowRtn.Width = ScrRate2 * 1600
        CmdHiLowRtn.ForeColor = Color.Red
        CmdHiLowRtn.Text = "查好後請點此一下, 或按 PAGEDOWN 鍵 !! "

        ' ExpBrarorexA.HelpCode is set to this method's name before the help button is shown.
        ExpBrarorexA.HelpCode = "PrcHiLowShow"
        CmdHelp.Visible = True
        ' CmdHelp takes its left, width and top from CmdHiLowRtn, sitting 10 scaled units below
        ' it, so moving or resizing CmdHiLowRtn carries CmdHelp along.
        CmdHelp.Top = CmdHiLowRtn.Top + CmdHiLowRtn.Height + ScrRate * 10
        CmdHelp.Left = CmdHiLowRtn.Left
        CmdHelp.Height = ScrRate * 600
        CmdHelp.Width = CmdHiLowRtn.Width
        CmdHelp.Text = "看影片#5[3分45],#2[3分53秒"
        ' Focus is set last, after Text60 has been made visible, because a hidden control cannot
        ' take focus.
        Text60.Focus()
    End Sub
End Class
