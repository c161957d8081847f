' Lays out and fills Panel4 as a side-by-side view of an item's price history. It holds a
' customer-file block and a country-file block, each seven columns across a high, a low and a
' latest row, and a factory block of nine columns by five rows. Below them are the item's numbers,
' its latest factory, cost and price, and the CmdHiLowRtn and CmdHelp buttons. Boxes are reached
' by names built from a prefix and a number, so the form's control names work as the layout's
' index. Nothing is read from a database here. The captions and boxes take ExpTableStru, NowFaDlr,
' Text120 and Text418 as they stand, so those must be set before the call; PrcHighLowA sets
' Text120, Text418 and NowFaDlr before each of its calls here.
Partial Public Class ExpPiQtStm2
    Inherits Form

    ''' <summary>
    ''' Takes no arguments and can run again on the same form. Every property it touches is assigned
    ''' outright, not adjusted from its old value, and CmdHelp is placed only after CmdHiLowRtn.
    ''' </summary>
    Sub PrcHiLowShow()
        ' The border and Visible are set on Panel4 first, because the children made visible below
        ' show only once their container is visible.
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Visible = True
        ' Vertical values are multiplied by ScrRate and horizontal ones by ScrRate2 throughout, so
        ' the numbers written here are unscaled. This Top and the Left below come out 0, so the
        ' Panel4.Left added to child positions later contributes nothing.
        Panel4.Top = ProSinMdl01.ScrRate * 0
        Panel4.Left = ProSinMdl01.ScrRate2 * 0
        ' Me.Top is the form's own Top and is added without scaling, so the height follows where
        ' the form sits. With Me.Top 0 and ScrRate 1 it is 6715 - 915 = 5800.
        Panel4.Height = Me.Top + ProSinMdl01.ScrRate * (6715 - 915)
        Panel4.Width = ProSinMdl01.ScrRate2 * 9550
        ' With AutoSize off, the panel keeps the Height and Width set above instead of resizing to
        ' fit its children.
        Panel4.AutoSize = False
        ' Label40 to Label44 each hold one character of the section title, and the loop stacks
        ' them down the left edge.
        Label40.Text = "客"
        Label41.Text = "戶"
        Label42.Text = "檔"
        Label43.Text = "資"
        Label44.Text = "訊"
        ' Label45 to Label47 caption the high, low and latest rows of the customer block, and the
        ' loop places each beside its row.
        Label45.Text = "最高:"
        Label46.Text = "最低:"
        Label47.Text = "最近:"
        ' Label48 to Label414 are the seven customer column headers: currency, price, price date,
        ' rate, factory, cost and date. The loop reaches them as "Label4" & (I + 8).
        Label48.Text = "幣  別"
        Label49.Text = "報  價"
        Label410.Text = "報價日"
        Label411.Text = "匯  率"
        Label412.Text = "工  廠"
        Label413.Text = "成  本"
        Label414.Text = "日  期"
        ' The country block uses the customer numbering plus 20: title letters Label420 to
        ' Label424, row captions Label425 to Label427, and headers Label428 to Label434.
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
        ' The factory title has seven characters, Label440 to Label446, placed one per pass while
        ' I <= 6.
        Label440.Text = "五"
        Label441.Text = "家"
        Label442.Text = "工"
        Label443.Text = "廠"
        Label444.Text = "檔"
        Label445.Text = "資"
        Label446.Text = "訊"
        ' Label447 to Label455 head the nine factory columns, so the order here is the column
        ' order from left to right.
        Label447.Text = "代 碼"
        Label448.Text = "簡 名"
        Label449.Text = "產品編號"
        ' For "HKS" only the captions of factory columns 3 and 4 change. The positions and widths
        ' of those columns stay the same.
        If ProSinMdl01.CaseType = "HKS" Then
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
        For I As Integer = 0 To 8
            If I <= 6 Then
                ' Each control is looked up by a name built from strings, so "Label4" & 10 gives
                ' Label410, not a sum. Every name this loop forms, from Label40 and Text40 up to
                ' Label455 and Text486, must exist directly in Panel4. Controls(name) searches
                ' only that one collection, and a missing name returns Nothing, which then throws
                ' on the property set.
                Panel4.Controls("Label4" & CStr(I)).Visible = True
                '←客戶檔資訊
                Label47.Visible = True
                If I <= 4 Then
                    ' The title letters sit 300 apart starting at 20, giving 20, 320, 620, 920 and
                    ' 1220. At height 290 each leaves a gap of 10.
                    Panel4.Controls("Label4" & I).Top =
                        ProSinMdl01.ScrRate * (20 + I * 300)
                    Panel4.Controls("Label4" & I).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (35)
                    Panel4.Controls("Label4" & I).Width =
                        ProSinMdl01.ScrRate2 * 275
                    Panel4.Controls("Label4" & I).Height =
                        ProSinMdl01.ScrRate * 290
                End If
                Panel4.Controls("Label4" & CStr(I + 8)).Visible = True
                Panel4.Controls("Label4" & CStr(I + 8)).Top =
                        ProSinMdl01.ScrRate * (0 + 30)
                Panel4.Controls("Label4" & CStr(I + 8)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Label4" & CStr(I + 8)).Height =
                        ProSinMdl01.ScrRate * 275
                ' Headers are 1200 wide, 50 narrower than the 1250 boxes below them, so the header
                ' columns do not touch each other.
                Panel4.Controls("Label4" & CStr(I + 8)).Width =
                        ProSinMdl01.ScrRate2 * 1200
                ' Text boxes are numbered in one run across all three sections: customer rows from
                ' Text40, country rows from Text421, factory rows from Text442. Changing the
                ' column count of any block shifts every name after it.
                Panel4.Controls("Text4" & I).Visible = True
                ' The rows sit 350 apart (380, 730, 1080) with height 275, leaving a gap of 75.
                ' The row captions below use the same Top values so they line up with their boxes.
                Panel4.Controls("Text4" & I).Top =
                        ProSinMdl01.ScrRate * (0 + 380)
                Panel4.Controls("Text4" & I).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" & I).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & I).Width =
                        ProSinMdl01.ScrRate2 * 1250
                ' The row captions are set on every pass with the same values, which gives the
                ' same result as setting them once. Left 420 plus width 500 ends at 920, 10 short
                ' of the first column at 930.
                Label45.Top = ProSinMdl01.ScrRate * (0 + 380)
                Label45.Width = ProSinMdl01.ScrRate2 * 500
                Label45.Left = Panel4.Left +
                        ProSinMdl01.ScrRate2 * 420
                Label45.Height = ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 7)).Visible = True
                '←最低:7~13
                Panel4.Controls("Text4" & CStr(I + 7)).Top =
                        ProSinMdl01.ScrRate * (410 + 320)
                Panel4.Controls("Text4" & CStr(I + 7)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" & CStr(I + 7)).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 7)).Width =
                        ProSinMdl01.ScrRate2 * 1250
                Label46.Top = ProSinMdl01.ScrRate * (650 + 80)
                Label46.Width = ProSinMdl01.ScrRate2 * 500
                Label46.Left = Panel4.Left +
                        ProSinMdl01.ScrRate2 * 420
                Label46.Height = ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 14)).Visible = True
                '←最近:14~20
                Panel4.Controls("Text4" & CStr(I + 14)).Top =
                        ProSinMdl01.ScrRate * (980 + 100)
                Panel4.Controls("Text4" & CStr(I + 14)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" & CStr(I + 14)).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 14)).Width =
                        ProSinMdl01.ScrRate2 * 1250
                Label47.Top = ProSinMdl01.ScrRate * (1000 + 80)
                Label47.Width = ProSinMdl01.ScrRate2 * 500
                Label47.Left = Panel4.Left +
                        ProSinMdl01.ScrRate2 * 420
                Label47.Height = ProSinMdl01.ScrRate * 275
                '↓國家檔資訊 — 20~26
                Panel4.Controls("Label4" & CStr(I + 20)).Visible = True
                Label427.Visible = True
                If I <= 4 Then
                    ' The country title letters are 1700 lower than the customer ones: 1620 + 100
                    ' + I * 300 gives 1720 up to 2920.
                    Panel4.Controls("Label4" & CStr(I + 20)).Top =
                            ProSinMdl01.ScrRate * (1620 + I * 300 + 100)
                    Panel4.Controls("Label4" & CStr(I + 20)).Left =
                            Panel4.Left +
                            ProSinMdl01.ScrRate2 * (35)
                    Panel4.Controls("Label4" & CStr(I + 20)).Width =
                            ProSinMdl01.ScrRate2 * 275
                    Panel4.Controls("Label4" & CStr(I + 20)).Height =
                            ProSinMdl01.ScrRate * 290
                End If
                Panel4.Controls("Label4" & CStr(I + 8 + 20)).Visible = True
                ' Every country header and row uses the customer Top plus 1700, so the header at
                ' 30 moves to 1730 and the rows move to 2080, 2430 and 2780.
                Panel4.Controls("Label4" & CStr(I + 8 + 20)).Top =
                        ProSinMdl01.ScrRate * (0 + 30 + 1700)
                Panel4.Controls("Label4" & CStr(I + 8 + 20)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Label4" & CStr(I + 8 + 20)).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Label4" & CStr(I + 8 + 20)).Width =
                        ProSinMdl01.ScrRate2 * 1200
                Panel4.Controls("Text4" & CStr(I + 21)).Visible = True
                '←最高:21~27
                Panel4.Controls("Text4" & CStr(I + 21)).Top =
                        ProSinMdl01.ScrRate * (0 + 380 + 1700)
                Panel4.Controls("Text4" & CStr(I + 21)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" & CStr(I + 21)).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 21)).Width =
                        ProSinMdl01.ScrRate2 * 1250
                Label425.Top = ProSinMdl01.ScrRate * (0 + 380 + 1700)
                Label425.Width = ProSinMdl01.ScrRate2 * 500
                Label425.Left = Panel4.Left +
                        ProSinMdl01.ScrRate2 * 420
                Label425.Height = ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 28)).Visible = True
                '←最低:28~34
                Panel4.Controls("Text4" & CStr(I + 28)).Top =
                        ProSinMdl01.ScrRate * (0 + 730 + 1700)
                Panel4.Controls("Text4" & CStr(I + 28)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" & CStr(I + 28)).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 28)).Width =
                        ProSinMdl01.ScrRate2 * 1250
                Label426.Top = ProSinMdl01.ScrRate * (0 + 730 + 1700)
                Label426.Width = ProSinMdl01.ScrRate2 * 500
                Label426.Left = Panel4.Left +
                        ProSinMdl01.ScrRate2 * 420
                Label426.Height = ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 35)).Visible = True
                '←最近:35~41
                Panel4.Controls("Text4" & CStr(I + 35)).Top =
                        ProSinMdl01.ScrRate * (0 + 1080 + 1700)
                Panel4.Controls("Text4" & CStr(I + 35)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (930 + I * 1250)
                Panel4.Controls("Text4" & CStr(I + 35)).Height =
                        ProSinMdl01.ScrRate * 275
                Panel4.Controls("Text4" & CStr(I + 35)).Width =
                        ProSinMdl01.ScrRate2 * 1250
                Label427.Top = ProSinMdl01.ScrRate * (0 + 1080 + 1700)
                Label427.Width = ProSinMdl01.ScrRate2 * 500
                Label427.Left = Panel4.Left +
                        ProSinMdl01.ScrRate2 * 420
                Label427.Height = ProSinMdl01.ScrRate * 275
            End If
            If I <= 6 Then
                Panel4.Controls("Label4" & CStr(I + 40)).Visible = True
                ' The factory title letters run from 3420 in steps of 300, so the last one, at I =
                ' 6, spans 5220 to 5510, beside the last factory row at 5180.
                Panel4.Controls("Label4" & CStr(I + 40)).Top =
                        ProSinMdl01.ScrRate * (0 + 3420 + I * 300)
                Panel4.Controls("Label4" & CStr(I + 40)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (35)
                Panel4.Controls("Label4" & CStr(I + 40)).Width =
                        ProSinMdl01.ScrRate2 * 275
                Panel4.Controls("Label4" & CStr(I + 40)).Height =
                        ProSinMdl01.ScrRate * 290
            End If
            ' There are nine factory columns (I = 0 to 8), with headers Label447 to Label455 all
            ' on one line at 3450.
            Panel4.Controls("Label4" & CStr(I + 47)).Visible = True
            Panel4.Controls("Label4" & CStr(I + 47)).Top =
                        ProSinMdl01.ScrRate * (0 + 3450)
            ' Columns 0 to 2 sit on a 900 grid from 430: 430, 1330 and 2230.
            If I <= 2 Then Panel4.Controls("Label4" & CStr(I + 47)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900)
            If I <= 2 Then Panel4.Controls("Label4" & CStr(I + 47)).Width =
                        ProSinMdl01.ScrRate2 * 900
            ' Column 2 is 2000 wide in the text rows, so columns 3 and up sit 1100 right of the
            ' plain I * 900 grid. I = 3 gives 430 + 2700 + 1100 = 4230, the same value this branch
            ' sets, and I = 4 gives 5130.
            If I = 3 Then Panel4.Controls("Label4" & CStr(I + 47)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (4230)
            If I = 3 Then Panel4.Controls("Label4" & CStr(I + 47)).Width =
                        ProSinMdl01.ScrRate2 * 900
            ' I = 8 gives 430 + 7200 + 1100 = 8730, so the ninth column ends at 9630.
            If I > 3 Then Panel4.Controls("Label4" & CStr(I + 47)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900 + 2000 - 900)
            If I > 3 Then Panel4.Controls("Label4" & CStr(I + 47)).Width =
                        ProSinMdl01.ScrRate2 * 900
            Panel4.Controls("Label4" & CStr(I + 47)).Height =
                        ProSinMdl01.ScrRate * 275

            ' Each factory row takes nine boxes: Text442–450, Text451–459, Text460–468,
            ' Text469–477 and Text478–486. That is one row per factory, 350 apart from 3780 to
            ' 5180.
            Panel4.Controls("Text4" & CStr(I + 42)).Visible = True
            Panel4.Controls("Text4" & CStr(I + 42)).Top =
                        ProSinMdl01.ScrRate * (0 + 3780)
            ' The text rows use the header rule for Left, but their widths split at I < 2 instead
            ' of I <= 2, because column 2 is the wide one.
            If I <= 2 Then Panel4.Controls("Text4" & CStr(I + 42)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900)
            If I < 2 Then Panel4.Controls("Text4" & CStr(I + 42)).Width =
                        ProSinMdl01.ScrRate2 * 900
            ' Only column 2 is 2000 wide in the text rows: 430 + 1800 + 2000 = 4230 is exactly
            ' where column 3 begins. Its header above stays 900 wide.
            If I = 2 Then Panel4.Controls("Text4" & CStr(I + 42)).Width =
                        ProSinMdl01.ScrRate2 * 2000
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 42)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (4230)
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 42)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 42)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900 + 2000 - 900)
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 42)).Width =
                        ProSinMdl01.ScrRate2 * 900
            Panel4.Controls("Text4" & CStr(I + 42)).Height =
                        ProSinMdl01.ScrRate * 275
            ' Rows two to five repeat the first row's Left and Width rules, with the name offset
            ' raised by 9 and Top by 350 each time. Any column change has to be made in all five
            ' rows and in the header rule above.
            Panel4.Controls("Text4" & CStr(I + 51)).Visible = True
            Panel4.Controls("Text4" & CStr(I + 51)).Top =
                        ProSinMdl01.ScrRate * (0 + 4130)
            If I <= 2 Then Panel4.Controls("Text4" & CStr(I + 51)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900)
            If I < 2 Then Panel4.Controls("Text4" & CStr(I + 51)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I = 2 Then Panel4.Controls("Text4" & CStr(I + 51)).Width =
                        ProSinMdl01.ScrRate2 * 2000
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 51)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (4230)
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 51)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 51)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900 + 2000 - 900)
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 51)).Width =
                        ProSinMdl01.ScrRate2 * 900
            Panel4.Controls("Text4" & CStr(I + 51)).Height =
                        ProSinMdl01.ScrRate * 275
            Panel4.Controls("Text4" & CStr(I + 60)).Visible = True
            Panel4.Controls("Text4" & CStr(I + 60)).Top =
                        ProSinMdl01.ScrRate * (0 + 4480)
            If I <= 2 Then Panel4.Controls("Text4" & CStr(I + 60)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900)
            If I < 2 Then Panel4.Controls("Text4" & CStr(I + 60)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I = 2 Then Panel4.Controls("Text4" & CStr(I + 60)).Width =
                        ProSinMdl01.ScrRate2 * 2000
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 60)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (4230)
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 60)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 60)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900 + 2000 - 900)
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 60)).Width =
                        ProSinMdl01.ScrRate2 * 900
            Panel4.Controls("Text4" & CStr(I + 60)).Height =
                        ProSinMdl01.ScrRate * 275
            Panel4.Controls("Text4" & CStr(I + 69)).Visible = True
            Panel4.Controls("Text4" & CStr(I + 69)).Top =
                        ProSinMdl01.ScrRate * (0 + 4830)
            If I <= 2 Then Panel4.Controls("Text4" & CStr(I + 69)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900)
            If I < 2 Then Panel4.Controls("Text4" & CStr(I + 69)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I = 2 Then Panel4.Controls("Text4" & CStr(I + 69)).Width =
                        ProSinMdl01.ScrRate2 * 2000
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 69)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (4230)
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 69)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 69)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900 + 2000 - 900)
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 69)).Width =
                        ProSinMdl01.ScrRate2 * 900
            Panel4.Controls("Text4" & CStr(I + 69)).Height =
                        ProSinMdl01.ScrRate * 275
            Panel4.Controls("Text4" & CStr(I + 78)).Visible = True
            Panel4.Controls("Text4" & CStr(I + 78)).Top =
                        ProSinMdl01.ScrRate * (0 + 5180)
            If I <= 2 Then Panel4.Controls("Text4" & CStr(I + 78)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900)
            If I < 2 Then Panel4.Controls("Text4" & CStr(I + 78)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I = 2 Then Panel4.Controls("Text4" & CStr(I + 78)).Width =
                        ProSinMdl01.ScrRate2 * 2000
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 78)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (4230)
            If I = 3 Then Panel4.Controls("Text4" & CStr(I + 78)).Width =
                        ProSinMdl01.ScrRate2 * 900
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 78)).Left =
                        Panel4.Left +
                        ProSinMdl01.ScrRate2 * (430 + I * 900 + 2000 - 900)
            If I > 3 Then Panel4.Controls("Text4" & CStr(I + 78)).Width =
                        ProSinMdl01.ScrRate2 * 900
            Panel4.Controls("Text4" & CStr(I + 78)).Height =
                        ProSinMdl01.ScrRate * 275
        Next
        ' Text414 to Text420 are the customer file's recent row (I + 14 for I = 0 to 6). Their
        ' colours match Text60 to Text63 below.
        Text414.BackColor = Color.LightPink : Text414.ForeColor = Color.Blue
        Text415.BackColor = Color.LightPink : Text415.ForeColor = Color.Blue
        Text416.BackColor = Color.LightPink : Text416.ForeColor = Color.Blue
        Text417.BackColor = Color.LightPink : Text417.ForeColor = Color.Blue
        Text418.BackColor = Color.LightPink : Text418.ForeColor = Color.Blue
        Text419.BackColor = Color.LightPink : Text419.ForeColor = Color.Blue
        Text420.BackColor = Color.LightPink : Text420.ForeColor = Color.Blue
        Label50.Visible = True
        ' The lower block uses rows at 6890 to 8010 less 1390, that is 5500 to 6620 in steps of
        ' 280. With height 280, adjacent rows touch.
        Label50.Top = ProSinMdl01.ScrRate * (6890 - 1390)
        ' The lower block has two columns. Captions sit at Left 100, and at Left 4000 captions are
        ' followed by pink boxes at 6000 that are 1000 wide.
        Label50.Left = ProSinMdl01.ScrRate2 * 100
        Label50.Height = ProSinMdl01.ScrRate * 280
        Label50.Width = ProSinMdl01.ScrRate2 * 3000
        Label50.Text = "編號資訊:"
        Label51.Visible = True
        Label51.Top = ProSinMdl01.ScrRate * (7170 - 1390)
        Label51.Left = ProSinMdl01.ScrRate2 * 100
        Label51.Height = ProSinMdl01.ScrRate * 280
        Label51.Width = ProSinMdl01.ScrRate2 * 3800
        ' Each caption joins its text to the ExpTableStru value at this moment. The caption is not
        ' bound to the field, so a later change is not shown until this runs again.
        Label51.Text = "原廠編號:  " & ExpTableStru.MNBR
        Label52.Visible = True
        Label52.Top = ProSinMdl01.ScrRate * (7450 - 1390)
        Label52.Left = ProSinMdl01.ScrRate2 * 100
        Label52.Height = ProSinMdl01.ScrRate * 280
        Label52.Width = ProSinMdl01.ScrRate2 * 3800
        Label52.Text = "公司編號:  " & ExpTableStru.MON
        Label53.Visible = True
        Label53.Top = ProSinMdl01.ScrRate * (7730 - 1390)
        Label53.Left = ProSinMdl01.ScrRate2 * 100
        Label53.Height = ProSinMdl01.ScrRate * 280
        Label53.Width = ProSinMdl01.ScrRate2 * 3800
        Label53.Text = "工廠編號:" & ExpTableStru.FNBR
        Label54.Visible = True
        Label54.Top = ProSinMdl01.ScrRate * (8010 - 1390)
        Label54.Left = ProSinMdl01.ScrRate2 * 100
        Label54.Height = ProSinMdl01.ScrRate * 280
        Label54.Width = ProSinMdl01.ScrRate2 * 3800
        ' PrcHighLowA fills Text120 from MDS1 before it calls here, so this caption shows the MDS1
        ' value that call loaded.
        Label54.Text = "品名:" & Text120.Text
        Label56.Visible = True
        Label56.Top = ProSinMdl01.ScrRate * (6890 - 1390)
        Label56.Left = ProSinMdl01.ScrRate2 * 4000
        Label56.Height = ProSinMdl01.ScrRate * 280
        Label56.Width = ProSinMdl01.ScrRate2 * 2000
        Label56.Text = "客戶檔調出之最近廠/價:"
        Label57.Visible = True
        Label57.Top = ProSinMdl01.ScrRate * (7170 - 1390)
        Label57.Left = ProSinMdl01.ScrRate2 * 4000
        Label57.Height = ProSinMdl01.ScrRate * 280
        Label57.Width = ProSinMdl01.ScrRate2 * 2000
        Label57.Text = "工廠代碼:"
        Text60.Visible = True
        Text60.BackColor = Color.LightPink
        Text60.ForeColor = Color.Blue
        Text60.Top = ProSinMdl01.ScrRate * (7170 - 1390)
        Text60.Left = ProSinMdl01.ScrRate2 * (4000 + 2000)
        Text60.Width = ProSinMdl01.ScrRate2 * 1000
        Text60.Height = ProSinMdl01.ScrRate * 280
        ' Text418 is the customer file's recent row (14 + 4) in the factory column, whose header
        ' is Label412 at I = 4. Text60 therefore starts from that factory code. It is a one-time
        ' copy taken now and does not follow later edits to Text418.
        Text60.Text = Text418.Text
        Label58.Visible = True
        Label58.Top = ProSinMdl01.ScrRate * (7450 - 1390)
        Label58.Left = ProSinMdl01.ScrRate2 * 4000
        Label58.Height = ProSinMdl01.ScrRate * 280
        Label58.Width = ProSinMdl01.ScrRate2 * 2000
        ' NowFaDlr is read once here; the caption does not change if NowFaDlr changes later.
        Label58.Text = "報價成本: (" & NowFaDlr & ")"
        Text61.Visible = True
        Text61.BackColor = Color.LightPink
        Text61.ForeColor = Color.Blue
        Text61.Top = ProSinMdl01.ScrRate * (7450 - 1390)
        Text61.Left = ProSinMdl01.ScrRate2 * (4000 + 2000)
        Text61.Width = ProSinMdl01.ScrRate2 * 1000
        Text61.Height = ProSinMdl01.ScrRate * 280
        ' Text61 to Text63 show the ExpTableStru values as they stand when this runs; nothing here
        ' writes them back.
        Text61.Text = ExpTableStru.MPIC
        Label59.Visible = True
        Label59.Top = ProSinMdl01.ScrRate * (7730 - 1390)
        Label59.Left = ProSinMdl01.ScrRate2 * 4000
        Label59.Height = ProSinMdl01.ScrRate * 280
        ' Label59 and Label510 are 1000 wide, while Label56, Label57 and Label58 are 2000 wide.
        ' All of them start at 4000.
        Label59.Width = ProSinMdl01.ScrRate2 * 1000
        Label59.Text = "採購成本: (" & NowFaDlr & ")"
        Text62.Visible = True
        Text62.BackColor = Color.LightPink
        Text62.ForeColor = Color.Blue
        Text62.Top = ProSinMdl01.ScrRate * (7730 - 1390)
        Text62.Left = ProSinMdl01.ScrRate2 * (4000 + 2000)
        Text62.Width = ProSinMdl01.ScrRate2 * 1000
        Text62.Height = ProSinMdl01.ScrRate * 280
        Text62.Text = ExpTableStru.MC
        Label510.Visible = True
        Label510.Top = ProSinMdl01.ScrRate * (8010 - 1390)
        Label510.Left = ProSinMdl01.ScrRate2 * 4000
        Label510.Height = ProSinMdl01.ScrRate * 280
        Label510.Width = ProSinMdl01.ScrRate2 * 1000
        Label510.Text = "直接報價:"
        Text63.Visible = True
        Text63.BackColor = Color.LightPink
        Text63.ForeColor = Color.Blue
        Text63.Top = ProSinMdl01.ScrRate * (8010 - 1390)
        Text63.Left = ProSinMdl01.ScrRate2 * (4000 + 2000)
        Text63.Width = ProSinMdl01.ScrRate2 * 1000
        Text63.Height = ProSinMdl01.ScrRate * 280
        Text63.Text = ExpTableStru.MQUP
        ' CmdHiLowRtn sits on the right at Left 8000 and spans 5600 to 6400 in unscaled units.
        ' CmdHelp goes 10 below it, from 6410 to 7010.
        CmdHiLowRtn.Visible = True
        CmdHiLowRtn.Top = ProSinMdl01.ScrRate * (6990 - 1390)
        CmdHiLowRtn.Left = ProSinMdl01.ScrRate2 * 8000
        CmdHiLowRtn.Height = ProSinMdl01.ScrRate * 800
        CmdHiLowRtn.Width = ProSinMdl01.ScrRate2 * 1600
        CmdHiLowRtn.ForeColor = Color.Red
        ' The caption asks the user to click here once after checking, or to press PAGEDOWN.
        CmdHiLowRtn.Text = "查好後請點此一下, 或按 PAGEDOWN 鍵 !! "
        ' HelpCode is set to this method's name while the screen is shown, before CmdHelp is made
        ' visible.
        ExpBrarorexA.HelpCode = "PrcHiLowShow"
        CmdHelp.Visible = True
        ' CmdHelp is placed from CmdHiLowRtn's Top and Height, so CmdHiLowRtn must be laid out
        ' first. The 10 gap is scaled by ScrRate like the rest.
        CmdHelp.Top = CmdHiLowRtn.Top + CmdHiLowRtn.Height + ProSinMdl01.ScrRate * 10
        CmdHelp.Left = CmdHiLowRtn.Left
        CmdHelp.Height = ProSinMdl01.ScrRate * 600
        CmdHelp.Width = CmdHiLowRtn.Width
        CmdHelp.Text = "請點此按鈕看說明 !!!"
        ' Focus only takes effect on a visible, enabled control, so it comes last, after Text60
        ' and Panel4 have been made visible.
        Text60.Focus()
    End Sub

End Class
