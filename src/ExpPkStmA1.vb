' Lays out and fills an entry screen on the ExpPkStmA form where up to 30 groups of P/I number,
' batch, department and date are typed in, in two side-by-side columns of 15 rows.
' BthMeaRcrdAddAmd places a row of nine buttons across the top and chooses its mode from Para2. It
' either blanks all 120 text boxes or copies 30 field groups from the current Rs12 record into
' them. It then sets per-column input limits and positions every label and text box from ScrRate
' and ScrRate2. The form-level counter i is shared by all of its loops, and focus ends on the
' first P/I box.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the screen in a fixed order: hide, buttons, mode-specific content, length limits,
    ''' layout, focus. In the non-BTHMEARCAD mode Rs12 must already be positioned on the record to
    ''' edit, because only its current row is read. Every Controls("name") lookup needs a control of
    ''' exactly that name in the form's own Controls collection. After the method returns, the
    ''' shared field i is left at 120.
    ''' </summary>
    Public Sub BthMeaRcrdAddAmd()
        ' Both hide routines run before anything else, so every Visible and position setting below
        ' is applied after them and is the one that remains.
        ControlHide()
        ControlHide2()
        ' Buttons Cmd010 to Cmd018 form one row at the top. The loop divides a width of 9600
        ' (scaled by ScrRate2) into nine equal slots, and i - 10 is the slot number.
        i = 10
        Do While i <= 18
            Controls("Cmd0" & CStr(i)).Font = New Font("細明體", CType(FontRate * 8, Single))
            Controls("Cmd0" & CStr(i)).Visible = True
            Controls("Cmd0" & CStr(i)).Top = 0 * ScrRate
            ' Worked example with ScrRate2 = 1: Cmd013 is in slot 3, so Left = 3 * 9600 / 9 =
            ' 3200, and each width is CInt(1066.67) = 1067. The nine buttons together span 0 to
            ' about 9600.
            Controls("Cmd0" & CStr(i)).Left = CInt(ScrRate2 * (i - 10) * 9600 / 9)
            Controls("Cmd0" & CStr(i)).Height = 300 * ScrRate
            Controls("Cmd0" & CStr(i)).Width = CInt(ScrRate2 * 9600 / 9)
            i = i + 1
        Loop
        ' Only Cmd011 and Cmd018 get captions. The other seven stay visible but blank, which keeps
        ' the row evenly spaced.
        Cmd010.Text = ""
        Cmd011.Text = "做材積作業"
        Cmd012.Text = ""
        Cmd013.Text = ""
        Cmd014.Text = ""
        Cmd015.Text = ""
        Cmd016.Text = ""
        Cmd017.Text = ""
        Cmd018.Text = "結 束"
        ' Para2 selects the mode. "BTHMEARCAD" starts from an empty grid, and any other value
        ' edits the groups already stored in the current Rs12 row.
        If Para2 = "BTHMEARCAD" Then
            Text = " 請將要合併統計材積的 P/I, 批次輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"
            i = 0
            ' Text10 to Text1119 are built by appending 0 through 119 to "Text1", so this clears
            ' every one of the 120 entry boxes.
            Do While i <= 119
                Controls("Text1" & CStr(i)).Text = ""
                i = i + 1
            Loop
            LblExp0.Visible = True
            ' The hint label's Top is offset from the form's own Top property plus 6800 scaled
            ' units, not from a fixed point, so it moves with the form position at the time of the
            ' call.
            LblExp0.Top = CInt(Top + ScrRate * 6800)
            LblExp0.Left = CInt(ScrRate2 * 0)
            LblExp0.Height = CInt(ScrRate * 300)
            LblExp0.Width = CInt(ScrRate2 * 9600)
            LblExp0.Text = " 請將要合併的 P/I, 批次, 輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"

        Else
            ' Copies 30 groups of four fields from the current Rs12 row. Group n (01 to 30) goes
            ' to boxes 4(n-1) to 4(n-1)+3 in the order PI, BTH, DPT, DT. Each Value is assigned
            ' straight to Text without conversion.
            Text = " 請將要合併統計材積的 P/I, 批次輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"
            ' Worked example for the mapping: group 10 starts at box 4 * 9 = 36, so PI10 goes to
            ' Text136, BTH10 to Text137, DPT10 to Text138 and DT10 to Text139.
            Text10.Text = Rs12.Fields("PI01").Value
            Text11.Text = Rs12.Fields("BTH01").Value
            Text12.Text = Rs12.Fields("DPT01").Value
            Text13.Text = Rs12.Fields("DT01").Value
            Text14.Text = Rs12.Fields("PI02").Value
            Text15.Text = Rs12.Fields("BTH02").Value
            Text16.Text = Rs12.Fields("DPT02").Value
            Text17.Text = Rs12.Fields("DT02").Value
            Text18.Text = Rs12.Fields("PI03").Value
            Text19.Text = Rs12.Fields("BTH03").Value
            Text110.Text = Rs12.Fields("DPT03").Value
            Text111.Text = Rs12.Fields("DT03").Value
            Text112.Text = Rs12.Fields("PI04").Value
            Text113.Text = Rs12.Fields("BTH04").Value
            Text114.Text = Rs12.Fields("DPT04").Value
            Text115.Text = Rs12.Fields("DT04").Value
            Text116.Text = Rs12.Fields("PI05").Value
            Text117.Text = Rs12.Fields("BTH05").Value
            Text118.Text = Rs12.Fields("DPT05").Value
            Text119.Text = Rs12.Fields("DT05").Value
            Text120.Text = Rs12.Fields("PI06").Value
            Text121.Text = Rs12.Fields("BTH06").Value
            Text122.Text = Rs12.Fields("DPT06").Value
            Text123.Text = Rs12.Fields("DT06").Value
            Text124.Text = Rs12.Fields("PI07").Value
            Text125.Text = Rs12.Fields("BTH07").Value
            Text126.Text = Rs12.Fields("DPT07").Value
            Text127.Text = Rs12.Fields("DT07").Value
            Text128.Text = Rs12.Fields("PI08").Value
            Text129.Text = Rs12.Fields("BTH08").Value
            Text130.Text = Rs12.Fields("DPT08").Value
            Text131.Text = Rs12.Fields("DT08").Value
            Text132.Text = Rs12.Fields("PI09").Value
            Text133.Text = Rs12.Fields("BTH09").Value
            Text134.Text = Rs12.Fields("DPT09").Value
            Text135.Text = Rs12.Fields("DT09").Value
            Text136.Text = Rs12.Fields("PI10").Value
            Text137.Text = Rs12.Fields("BTH10").Value
            Text138.Text = Rs12.Fields("DPT10").Value
            Text139.Text = Rs12.Fields("DT10").Value
            Text140.Text = Rs12.Fields("PI11").Value
            Text141.Text = Rs12.Fields("BTH11").Value
            Text142.Text = Rs12.Fields("DPT11").Value
            Text143.Text = Rs12.Fields("DT11").Value
            Text144.Text = Rs12.Fields("PI12").Value
            Text145.Text = Rs12.Fields("BTH12").Value
            Text146.Text = Rs12.Fields("DPT12").Value
            Text147.Text = Rs12.Fields("DT12").Value
            Text148.Text = Rs12.Fields("PI13").Value
            Text149.Text = Rs12.Fields("BTH13").Value
            Text150.Text = Rs12.Fields("DPT13").Value
            Text151.Text = Rs12.Fields("DT13").Value
            Text152.Text = Rs12.Fields("PI14").Value
            Text153.Text = Rs12.Fields("BTH14").Value
            Text154.Text = Rs12.Fields("DPT14").Value
            Text155.Text = Rs12.Fields("DT14").Value
            Text156.Text = Rs12.Fields("PI15").Value
            Text157.Text = Rs12.Fields("BTH15").Value
            Text158.Text = Rs12.Fields("DPT15").Value
            Text159.Text = Rs12.Fields("DT15").Value
            Text160.Text = Rs12.Fields("PI16").Value
            Text161.Text = Rs12.Fields("BTH16").Value
            Text162.Text = Rs12.Fields("DPT16").Value
            Text163.Text = Rs12.Fields("DT16").Value
            Text164.Text = Rs12.Fields("PI17").Value
            Text165.Text = Rs12.Fields("BTH17").Value
            Text166.Text = Rs12.Fields("DPT17").Value
            Text167.Text = Rs12.Fields("DT17").Value
            Text168.Text = Rs12.Fields("PI18").Value
            Text169.Text = Rs12.Fields("BTH18").Value
            Text170.Text = Rs12.Fields("DPT18").Value
            Text171.Text = Rs12.Fields("DT18").Value
            Text172.Text = Rs12.Fields("PI19").Value
            Text173.Text = Rs12.Fields("BTH19").Value
            Text174.Text = Rs12.Fields("DPT19").Value
            Text175.Text = Rs12.Fields("DT19").Value
            Text176.Text = Rs12.Fields("PI20").Value
            Text177.Text = Rs12.Fields("BTH20").Value
            Text178.Text = Rs12.Fields("DPT20").Value
            Text179.Text = Rs12.Fields("DT20").Value
            Text180.Text = Rs12.Fields("PI21").Value
            Text181.Text = Rs12.Fields("BTH21").Value
            Text182.Text = Rs12.Fields("DPT21").Value
            Text183.Text = Rs12.Fields("DT21").Value
            Text184.Text = Rs12.Fields("PI22").Value
            Text185.Text = Rs12.Fields("BTH22").Value
            Text186.Text = Rs12.Fields("DPT22").Value
            Text187.Text = Rs12.Fields("DT22").Value
            Text188.Text = Rs12.Fields("PI23").Value
            Text189.Text = Rs12.Fields("BTH23").Value
            Text190.Text = Rs12.Fields("DPT23").Value
            Text191.Text = Rs12.Fields("DT23").Value
            Text192.Text = Rs12.Fields("PI24").Value
            Text193.Text = Rs12.Fields("BTH24").Value
            Text194.Text = Rs12.Fields("DPT24").Value
            Text195.Text = Rs12.Fields("DT24").Value
            Text196.Text = Rs12.Fields("PI25").Value
            Text197.Text = Rs12.Fields("BTH25").Value
            Text198.Text = Rs12.Fields("DPT25").Value
            Text199.Text = Rs12.Fields("DT25").Value
            Text1100.Text = Rs12.Fields("PI26").Value
            Text1101.Text = Rs12.Fields("BTH26").Value
            Text1102.Text = Rs12.Fields("DPT26").Value
            Text1103.Text = Rs12.Fields("DT26").Value
            Text1104.Text = Rs12.Fields("PI27").Value
            Text1105.Text = Rs12.Fields("BTH27").Value
            Text1106.Text = Rs12.Fields("DPT27").Value
            Text1107.Text = Rs12.Fields("DT27").Value
            Text1108.Text = Rs12.Fields("PI28").Value
            Text1109.Text = Rs12.Fields("BTH28").Value
            Text1110.Text = Rs12.Fields("DPT28").Value
            Text1111.Text = Rs12.Fields("DT28").Value
            Text1112.Text = Rs12.Fields("PI29").Value
            Text1113.Text = Rs12.Fields("BTH29").Value
            Text1114.Text = Rs12.Fields("DPT29").Value
            Text1115.Text = Rs12.Fields("DT29").Value
            Text1116.Text = Rs12.Fields("PI30").Value
            Text1117.Text = Rs12.Fields("BTH30").Value
            Text1118.Text = Rs12.Fields("DPT30").Value
            Text1119.Text = Rs12.Fields("DT30").Value
            ' The hint label gets the same geometry as in the other mode, and only its wording
            ' differs.
            LblExp0.Visible = True
            LblExp0.Top = CInt(Top + ScrRate * 6800)
            LblExp0.Left = CInt(ScrRate2 * 0)
            LblExp0.Height = CInt(ScrRate * 300)
            LblExp0.Width = CInt(ScrRate2 * 9600)
            LblExp0.Text = " 請將要催的 P/I, 批次, 部門輸入, 輸完或改完後按 PageDown 鍵存檔 !!!!!!"
        End If

        ' The limits follow the same four-column cycle for every group: P/I 14 characters, batch
        ' 2, department 2, date 10. They are set after the boxes are filled, and MaxLength only
        ' restricts what the user types.
        Text10.MaxLength = 14
        Text11.MaxLength = 2
        Text12.MaxLength = 2
        Text13.MaxLength = 10
        Text14.MaxLength = 14
        Text15.MaxLength = 2
        Text16.MaxLength = 2
        Text17.MaxLength = 10
        Text18.MaxLength = 14
        Text19.MaxLength = 2
        Text110.MaxLength = 2
        Text111.MaxLength = 10
        Text112.MaxLength = 14
        Text113.MaxLength = 2
        Text114.MaxLength = 2
        Text115.MaxLength = 10
        Text116.MaxLength = 14
        Text117.MaxLength = 2
        Text118.MaxLength = 2
        Text119.MaxLength = 10
        Text120.MaxLength = 14
        Text121.MaxLength = 2
        Text122.MaxLength = 2
        Text123.MaxLength = 10
        Text124.MaxLength = 14
        Text125.MaxLength = 2
        Text126.MaxLength = 2
        Text127.MaxLength = 10
        Text128.MaxLength = 14
        Text129.MaxLength = 2
        Text130.MaxLength = 2
        Text131.MaxLength = 10
        Text132.MaxLength = 14
        Text133.MaxLength = 2
        Text134.MaxLength = 2
        Text135.MaxLength = 10
        Text136.MaxLength = 14
        Text137.MaxLength = 2
        Text138.MaxLength = 2
        Text139.MaxLength = 10
        Text140.MaxLength = 14
        Text141.MaxLength = 2
        Text142.MaxLength = 2
        Text143.MaxLength = 10
        Text144.MaxLength = 14
        Text145.MaxLength = 2
        Text146.MaxLength = 2
        Text147.MaxLength = 10
        Text148.MaxLength = 14
        Text149.MaxLength = 2
        Text150.MaxLength = 2
        Text151.MaxLength = 10
        Text152.MaxLength = 14
        Text153.MaxLength = 2
        Text154.MaxLength = 2
        Text155.MaxLength = 10
        Text156.MaxLength = 14
        Text157.MaxLength = 2
        Text158.MaxLength = 2
        Text159.MaxLength = 10
        Text160.MaxLength = 14
        Text161.MaxLength = 2
        Text162.MaxLength = 2
        Text163.MaxLength = 10
        Text164.MaxLength = 14
        Text165.MaxLength = 2
        Text166.MaxLength = 2
        Text167.MaxLength = 10
        Text168.MaxLength = 14
        Text169.MaxLength = 2
        Text170.MaxLength = 2
        Text171.MaxLength = 10
        Text172.MaxLength = 14
        Text173.MaxLength = 2
        Text174.MaxLength = 2
        Text175.MaxLength = 10
        Text176.MaxLength = 14
        Text177.MaxLength = 2
        Text178.MaxLength = 2
        Text179.MaxLength = 10
        Text180.MaxLength = 14
        Text181.MaxLength = 2
        Text182.MaxLength = 2
        Text183.MaxLength = 10
        Text184.MaxLength = 14
        Text185.MaxLength = 2
        Text186.MaxLength = 2
        Text187.MaxLength = 10
        Text188.MaxLength = 14
        Text189.MaxLength = 2
        Text190.MaxLength = 2
        Text191.MaxLength = 10
        Text192.MaxLength = 14
        Text193.MaxLength = 2
        Text194.MaxLength = 2
        Text195.MaxLength = 10
        Text196.MaxLength = 14
        Text197.MaxLength = 2
        Text198.MaxLength = 2
        Text199.MaxLength = 10
        Text1100.MaxLength = 14
        Text1101.MaxLength = 2
        Text1102.MaxLength = 2
        Text1103.MaxLength = 10
        Text1104.MaxLength = 14
        Text1105.MaxLength = 2
        Text1106.MaxLength = 2
        Text1107.MaxLength = 10
        Text1108.MaxLength = 14
        Text1109.MaxLength = 2
        Text1110.MaxLength = 2
        Text1111.MaxLength = 10
        Text1112.MaxLength = 14
        Text1113.MaxLength = 2
        Text1114.MaxLength = 2
        Text1115.MaxLength = 10
        Text1116.MaxLength = 14
        Text1117.MaxLength = 2
        Text1118.MaxLength = 2
        Text1119.MaxLength = 10
        '====================================
        i = 0
        ' One pass over all 120 boxes lays out the grid. Box i belongs to column i Mod 4 (P/I,
        ' batch, department, date) and to row i \ 4, and rows are 300 scaled units tall starting
        ' at 600. Boxes 0 to 59 form the left half, rows 0 to 14, and boxes 60 to 119 form the
        ' right half, which restarts at row 0.
        Do While i <= 119
            ' Left half. The row labels Label10 to Label114 are placed only for i up to 14, one
            ' label per row at x = 0, and each label is 1600 wide.
            If i <= 59 Then
                If i <= 14 Then
                    Controls("Label1" & CStr(i)).Visible = True
                    Controls("Label1" & CStr(i)).Top = CInt(ScrRate * 600 + i * ScrRate * 300)
                    Controls("Label1" & CStr(i)).Left = CInt(ScrRate2 * 0)
                    Controls("Label1" & CStr(i)).Height = 300 * ScrRate
                    Controls("Label1" & CStr(i)).Width = CInt(ScrRate2 * 1600)
                    If i = 0 Then
                        Controls("Label1" & CStr(i)).Text = "P/I,批次,部門,交期"
                    Else
                        Controls("Label1" & CStr(i)).Text = "P/I,批次,部門,交期"
                    End If
                End If
                ' P/I column, 1300 wide. Because i is a multiple of 4 here, i / 4 gives the row
                ' with no remainder, for example Text116 at row 4, top 600 + 4 * 300 = 1800 when
                ' ScrRate = 1.
                If i = 0 Or i = 4 Or i = 8 Or i = 12 Or i = 16 _
                    Or i = 20 Or i = 24 Or i = 28 Or i = 32 Or i = 36 _
                    Or i = 40 Or i = 44 Or i = 48 Or i = 52 Or i = 56 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + i / 4 * ScrRate * 300)
                    ' Each column's Left is the sum of the widths to its left, taken from Label10,
                    ' Text10, Text11 and Text12. Those controls are the ones laid out at i = 0, 1
                    ' and 2. Because the loop reaches them first, their widths are already set
                    ' when later boxes read them.
                    Controls("Text1" & CStr(i)).Left = Label10.Left + Label10.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 1300)
                End If
                ' Batch column, 200 wide. Subtracting 1 before dividing by 4 gives the row, for
                ' example Text137 (i = 37) lands in row 9, top 3300 and left 1600 + 1300 = 2900 at
                ' scale 1.
                If i = 1 Or i = 5 Or i = 9 Or i = 13 Or i = 17 _
                    Or i = 21 Or i = 25 Or i = 29 Or i = 33 Or i = 37 _
                    Or i = 41 Or i = 45 Or i = 49 Or i = 53 Or i = 57 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 1) / 4 * ScrRate * 300)
                    Controls("Text1" & CStr(i)).Left = Label10.Left + Label10.Width + Text10.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 200)
                End If
                ' Department column, 200 wide, starting where the batch column ends.
                If i = 2 Or i = 6 Or i = 10 Or i = 14 Or i = 18 _
                    Or i = 22 Or i = 26 Or i = 30 Or i = 34 Or i = 38 _
                    Or i = 42 Or i = 46 Or i = 50 Or i = 54 Or i = 58 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 2) / 4 * ScrRate * 300)
                    Controls("Text1" & CStr(i)).Left = Label10.Left + Label10.Width + Text10.Width + Text11.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 200)
                End If
                ' Date column, 900 wide. At scale 1 it runs from 3300 to 4200, which stays left of
                ' the right half's labels at 4800.
                If i = 3 Or i = 7 Or i = 11 Or i = 15 Or i = 19 _
                    Or i = 23 Or i = 27 Or i = 31 Or i = 35 Or i = 39 _
                    Or i = 43 Or i = 47 Or i = 51 Or i = 55 Or i = 59 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 3) / 4 * ScrRate * 300)
                    Controls("Text1" & CStr(i)).Left = Label10.Left + Label10.Width + Text10.Width + Text11.Width + Text12.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 900)
                End If
            End If
            '===================================================================
            If i > 59 And i <= 119 Then
                ' Right half. Labels Label160 to Label174 repeat the left layout starting at x =
                ' 4800, and i - 60 gives their row 0 to 14.
                If i <= 74 Then
                    Controls("Label1" & CStr(i)).Visible = True
                    Controls("Label1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 60) * ScrRate * 300)
                    Controls("Label1" & CStr(i)).Left = CInt(ScrRate2 * 4800)
                    Controls("Label1" & CStr(i)).Height = 300 * ScrRate
                    Controls("Label1" & CStr(i)).Width = CInt(ScrRate2 * 1600)
                    Controls("Label1" & CStr(i)).Text = "P/I,批次,部門,交期"
                End If
                ' Right-half P/I column. Subtracting 60 before dividing by 4 restarts the row
                ' count at 0, so Text160 sits level with Text10.
                If i = 60 Or i = 64 Or i = 68 Or i = 72 Or i = 76 _
                    Or i = 80 Or i = 84 Or i = 88 Or i = 92 Or i = 96 _
                    Or i = 100 Or i = 104 Or i = 108 Or i = 112 Or i = 116 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 60) / 4 * ScrRate * 300)
                    ' Right-half columns chain from Label160, Text160, Text161 and Text162. These
                    ' are laid out at i = 60, 61 and 62, before any box that depends on them.
                    Controls("Text1" & CStr(i)).Left = Label160.Left + Label160.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 1300)
                End If
                If i = 61 Or i = 65 Or i = 69 Or i = 73 Or i = 77 _
                    Or i = 81 Or i = 85 Or i = 89 Or i = 93 Or i = 97 _
                    Or i = 101 Or i = 105 Or i = 109 Or i = 113 Or i = 117 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 61) / 4 * ScrRate * 300)
                    Controls("Text1" & CStr(i)).Left = Label160.Left + Label160.Width + Text160.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 200)
                End If
                If i = 62 Or i = 66 Or i = 70 Or i = 74 Or i = 78 _
                    Or i = 82 Or i = 86 Or i = 90 Or i = 94 Or i = 98 _
                    Or i = 102 Or i = 106 Or i = 110 Or i = 114 Or i = 118 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 62) / 4 * ScrRate * 300)
                    Controls("Text1" & CStr(i)).Left = Label160.Left + Label160.Width + Text160.Width + Text161.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 200)
                End If
                If i = 63 Or i = 67 Or i = 71 Or i = 75 Or i = 79 _
                    Or i = 83 Or i = 87 Or i = 91 Or i = 95 Or i = 99 _
                    Or i = 103 Or i = 107 Or i = 111 Or i = 115 Or i = 119 Then
                    Controls("Text1" & CStr(i)).Visible = True
                    ' Worked example: i = 75 is in the date column, row (75 - 63) / 4 = 3, top 600
                    ' + 900 = 1500, left 4800 + 1600 + 1300 + 200 + 200 = 8100 at scale 1. It ends
                    ' at 9000, inside the 9600-wide button row. Box 75 holds DT19.
                    Controls("Text1" & CStr(i)).Top = CInt(ScrRate * 600 + (i - 63) / 4 * ScrRate * 300)
                    Controls("Text1" & CStr(i)).Left = Label160.Left + Label160.Width + Text160.Width + Text161.Width + Text162.Width
                    Controls("Text1" & CStr(i)).Height = CInt(ScrRate * 300)
                    Controls("Text1" & CStr(i)).Width = CInt(ScrRate2 * 900)
                End If
            End If
            ' The loop runs through i = 119 and leaves i at 120. Boxes not matched by any column
            ' test would be left where the hide routines put them, but every index from 0 to 119
            ' falls in exactly one test.
            i = i + 1
        Loop
        ' Input starts at the first group's P/I box, with the grid fully laid out.
        Text10.Focus()
    End Sub
End Class
