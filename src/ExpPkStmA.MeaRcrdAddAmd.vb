' Sets up the form's entry screen for up to thirty P/I, department and date groups, either blank
' for a new record or filled from the current row of Rs12 for an amendment. MeaRcrdAddAmd first
' calls ControlHide and ControlHide2 and lays out a row of nine command buttons. It then clears or
' fills the text boxes depending on Para2 and caps their input lengths. Last, it places fifteen
' rows of labels and box triples in each of two columns. Vertical positions scale by ScrRate and
' horizontal ones by ScrRate2, and several boxes are placed from widths set earlier in the same
' loop, so the layout steps must run in this order.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Math
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Para2 must be set before the call: the value MEARCAD gives an empty screen, and any other
    ''' value loads all thirty groups from Rs12, which must already sit on the record being amended.
    ''' </summary>
    Sub MeaRcrdAddAmd()
        ControlHide()
        ControlHide2()
        ' Buttons Cmd010 to Cmd018 share a strip 9600 units wide at the top, each a ninth of it;
        ' for Cmd013 the left edge is ScrRate2 * 3 * 9600 / 9, or 3200 units before scaling.
        For i = 10 To 18
            Controls("Cmd0" & i).Font = New Font("細明體", ScrRate * 8)
            Controls("Cmd0" & i).Visible = True
            Controls("Cmd0" & i).Top = ScrRate * 0
            Controls("Cmd0" & i).Left = ScrRate2 * (i - 10) * 9600 / 9
            Controls("Cmd0" & i).Height = ScrRate * 300
            Controls("Cmd0" & i).Width = ScrRate2 * 9600 / 9
        Next
        ' Only Cmd011 and Cmd018 get captions; the other seven buttons are shown with blank text.
        Cmd010.Text = ""
        Cmd011.Text = "做材積作業"
        Cmd012.Text = ""
        Cmd013.Text = ""
        Cmd014.Text = ""
        Cmd015.Text = ""
        Cmd016.Text = ""
        Cmd017.Text = ""
        Cmd018.Text = "結 束"
        ' MEARCAD is the new-record case: every box starts empty and the caption and hint ask for
        ' the groups to be typed in.
        If Para2 = "MEARCAD" Then
            Text = " 請將要合併統計材積的 P/I, 部門輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"
            ' Names are built by concatenation, so i = 9 gives Text19 and i = 10 gives Text110,
            ' and the loop runs on to Text1119; this blanks every box the layout below uses.
            For i = 0 To 119
                Controls("Text1" & i).Text = ""
            Next
            LblExp0.Visible = True
            ' At 6800 the hint line sits below the last entry row, whose top is 600 + 14 * 300 =
            ' 4800 units before scaling.
            LblExp0.Top = ScrRate * 6800
            LblExp0.Left = ScrRate2 * 0
            LblExp0.Height = ScrRate * 300
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Text = " 請將要合併的 P/I, 批次, 部門輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"
        Else
            ' Field group n (PIn, DPTn, DTn for n = 01 to 30) goes to the boxes numbered 3(n-1),
            ' 3(n-1)+1 and 3(n-1)+2 after the Text1 prefix; n = 12 fills Text133, Text134 and
            ' Text135, and n = 16 starts the right column at Text145.
            Text10.Text = Rs12.Fields("PI01").Value
            Text11.Text = Rs12.Fields("DPT01").Value
            Text12.Text = Rs12.Fields("DT01").Value
            Text13.Text = Rs12.Fields("PI02").Value
            Text14.Text = Rs12.Fields("DPT02").Value
            Text15.Text = Rs12.Fields("DT02").Value
            Text16.Text = Rs12.Fields("PI03").Value
            Text17.Text = Rs12.Fields("DPT03").Value
            Text18.Text = Rs12.Fields("DT03").Value
            Text19.Text = Rs12.Fields("PI04").Value
            Text110.Text = Rs12.Fields("DPT04").Value
            Text111.Text = Rs12.Fields("DT04").Value
            Text112.Text = Rs12.Fields("PI05").Value
            Text113.Text = Rs12.Fields("DPT05").Value
            Text114.Text = Rs12.Fields("DT05").Value
            Text115.Text = Rs12.Fields("PI06").Value
            Text116.Text = Rs12.Fields("DPT06").Value
            Text117.Text = Rs12.Fields("DT06").Value
            Text118.Text = Rs12.Fields("PI07").Value
            Text119.Text = Rs12.Fields("DPT07").Value
            Text120.Text = Rs12.Fields("DT07").Value
            Text121.Text = Rs12.Fields("PI08").Value
            Text122.Text = Rs12.Fields("DPT08").Value
            Text123.Text = Rs12.Fields("DT08").Value
            Text124.Text = Rs12.Fields("PI09").Value
            Text125.Text = Rs12.Fields("DPT09").Value
            Text126.Text = Rs12.Fields("DT09").Value
            Text127.Text = Rs12.Fields("PI10").Value
            Text128.Text = Rs12.Fields("DPT10").Value
            Text129.Text = Rs12.Fields("DT10").Value
            Text130.Text = Rs12.Fields("PI11").Value
            Text131.Text = Rs12.Fields("DPT11").Value
            Text132.Text = Rs12.Fields("DT11").Value
            Text133.Text = Rs12.Fields("PI12").Value
            Text134.Text = Rs12.Fields("DPT12").Value
            Text135.Text = Rs12.Fields("DT12").Value
            Text136.Text = Rs12.Fields("PI13").Value
            Text137.Text = Rs12.Fields("DPT13").Value
            Text138.Text = Rs12.Fields("DT13").Value
            Text139.Text = Rs12.Fields("PI14").Value
            Text140.Text = Rs12.Fields("DPT14").Value
            Text141.Text = Rs12.Fields("DT14").Value
            Text142.Text = Rs12.Fields("PI15").Value
            Text143.Text = Rs12.Fields("DPT15").Value
            Text144.Text = Rs12.Fields("DT15").Value
            Text145.Text = Rs12.Fields("PI16").Value
            Text146.Text = Rs12.Fields("DPT16").Value
            Text147.Text = Rs12.Fields("DT16").Value
            Text148.Text = Rs12.Fields("PI17").Value
            Text149.Text = Rs12.Fields("DPT17").Value
            Text150.Text = Rs12.Fields("DT17").Value
            Text151.Text = Rs12.Fields("PI18").Value
            Text152.Text = Rs12.Fields("DPT18").Value
            Text153.Text = Rs12.Fields("DT18").Value
            Text154.Text = Rs12.Fields("PI19").Value
            Text155.Text = Rs12.Fields("DPT19").Value
            Text156.Text = Rs12.Fields("DT19").Value
            Text157.Text = Rs12.Fields("PI20").Value
            Text158.Text = Rs12.Fields("DPT20").Value
            Text159.Text = Rs12.Fields("DT20").Value
            Text160.Text = Rs12.Fields("PI21").Value
            Text161.Text = Rs12.Fields("DPT21").Value
            Text162.Text = Rs12.Fields("DT21").Value
            Text163.Text = Rs12.Fields("PI22").Value
            Text164.Text = Rs12.Fields("DPT22").Value
            Text165.Text = Rs12.Fields("DT22").Value
            Text166.Text = Rs12.Fields("PI23").Value
            Text167.Text = Rs12.Fields("DPT23").Value
            Text168.Text = Rs12.Fields("DT23").Value
            Text169.Text = Rs12.Fields("PI24").Value
            Text170.Text = Rs12.Fields("DPT24").Value
            Text171.Text = Rs12.Fields("DT24").Value
            Text172.Text = Rs12.Fields("PI25").Value
            Text173.Text = Rs12.Fields("DPT25").Value
            Text174.Text = Rs12.Fields("DT25").Value
            Text175.Text = Rs12.Fields("PI26").Value
            Text176.Text = Rs12.Fields("DPT26").Value
            Text177.Text = Rs12.Fields("DT26").Value
            Text178.Text = Rs12.Fields("PI27").Value
            Text179.Text = Rs12.Fields("DPT27").Value
            Text180.Text = Rs12.Fields("DT27").Value
            Text181.Text = Rs12.Fields("PI28").Value
            Text182.Text = Rs12.Fields("DPT28").Value
            Text183.Text = Rs12.Fields("DT28").Value
            Text184.Text = Rs12.Fields("PI29").Value
            Text185.Text = Rs12.Fields("DPT29").Value
            Text186.Text = Rs12.Fields("DT29").Value
            Text187.Text = Rs12.Fields("PI30").Value
            Text188.Text = Rs12.Fields("DPT30").Value
            Text189.Text = Rs12.Fields("DT30").Value
            ' The amend branch shows the hint line in the same place as the new-record branch,
            ' with wording that also allows changes to existing entries.
            LblExp0.Visible = True
            LblExp0.Top = ScrRate * 6800
            LblExp0.Left = ScrRate2 * 0
            LblExp0.Height = ScrRate * 300
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Text = " 請將要合併的 P/I, 部門輸入, 輸完或改完後按 PageDown 鍵存檔 !!!!!!"
        End If
        ' Limits follow the same triple pattern: 14 characters for a P/I, 2 for a department and
        ' 10 for a date, for all thirty groups in both modes.
        Text10.MaxLength = 14
        Text11.MaxLength = 2
        Text12.MaxLength = 10
        Text13.MaxLength = 14
        Text14.MaxLength = 2
        Text15.MaxLength = 10
        Text16.MaxLength = 14
        Text17.MaxLength = 2
        Text18.MaxLength = 10
        Text19.MaxLength = 14
        Text110.MaxLength = 2
        Text111.MaxLength = 10
        Text112.MaxLength = 14
        Text113.MaxLength = 2
        Text114.MaxLength = 10
        Text115.MaxLength = 14
        Text116.MaxLength = 2
        Text117.MaxLength = 10
        Text118.MaxLength = 14
        Text119.MaxLength = 2
        Text120.MaxLength = 10
        Text121.MaxLength = 14
        Text122.MaxLength = 2
        Text123.MaxLength = 10
        Text124.MaxLength = 14
        Text125.MaxLength = 2
        Text126.MaxLength = 10
        Text127.MaxLength = 14
        Text128.MaxLength = 2
        Text129.MaxLength = 10
        Text130.MaxLength = 14
        Text131.MaxLength = 2
        Text132.MaxLength = 10
        Text133.MaxLength = 14
        Text134.MaxLength = 2
        Text135.MaxLength = 10
        Text136.MaxLength = 14
        Text137.MaxLength = 2
        Text138.MaxLength = 10
        Text139.MaxLength = 14
        Text140.MaxLength = 2
        Text141.MaxLength = 10
        Text142.MaxLength = 14
        Text143.MaxLength = 2
        Text144.MaxLength = 10
        Text145.MaxLength = 14
        Text146.MaxLength = 2
        Text147.MaxLength = 10
        Text148.MaxLength = 14
        Text149.MaxLength = 2
        Text150.MaxLength = 10
        Text151.MaxLength = 14
        Text152.MaxLength = 2
        Text153.MaxLength = 10
        Text154.MaxLength = 14
        Text155.MaxLength = 2
        Text156.MaxLength = 10
        Text157.MaxLength = 14
        Text158.MaxLength = 2
        Text159.MaxLength = 10
        Text160.MaxLength = 14
        Text161.MaxLength = 2
        Text162.MaxLength = 10
        Text163.MaxLength = 14
        Text164.MaxLength = 2
        Text165.MaxLength = 10
        Text166.MaxLength = 14
        Text167.MaxLength = 2
        Text168.MaxLength = 10
        Text169.MaxLength = 14
        Text170.MaxLength = 2
        Text171.MaxLength = 10
        Text172.MaxLength = 14
        Text173.MaxLength = 2
        Text174.MaxLength = 10
        Text175.MaxLength = 14
        Text176.MaxLength = 2
        Text177.MaxLength = 10
        Text178.MaxLength = 14
        Text179.MaxLength = 2
        Text180.MaxLength = 10
        Text181.MaxLength = 14
        Text182.MaxLength = 2
        Text183.MaxLength = 10
        Text184.MaxLength = 14
        Text185.MaxLength = 2
        Text186.MaxLength = 10
        Text187.MaxLength = 14
        Text188.MaxLength = 2
        Text189.MaxLength = 10
        ' Index i covers the 90 boxes: 0 to 44 form the left column and 45 to 89 the right,
        ' fifteen rows each, and the remainder of i divided by 3 picks the box within a row.
        For i = 0 To 89
            If i <= 44 Then
                ' Labels are indexed by row, not by box, so only Label10 to Label114 are placed on
                ' the left; row r's label and its three boxes share the top ScrRate * (600 +
                ' 300r).
                If i <= 14 Then
                    Controls("Label1" & i).Visible = True
                    Controls("Label1" & i).Top = ScrRate * 600 + i * ScrRate * 300
                    Controls("Label1" & i).Left = ScrRate2 * 0
                    Controls("Label1" & i).Height = ScrRate * 300
                    Controls("Label1" & i).Width = ScrRate2 * 1600
                    ' The first row's caption marks the lead P/I that the other rows are merged
                    ' with; every other row gets the merge caption.
                    If i = 0 Then
                        Controls("Label1" & i).Text = "為首P/I,部門,交期"
                    Else
                        Controls("Label1" & i).Text = "合併P/I,部門,交期"
                    End If
                End If
                ' Multiples of 3 are the P/I boxes, 1300 wide. Their row is i / 3, so i = 9 lands
                ' on row 3 at 600 + 900 = 1500 units before scaling.
                If i = 0 Or i = 3 Or i = 6 Or i = 9 Or i = 12 Or i = 15 Or i = 18 Or i = 21 Or i = 24 Or i = 27 Or i = 30 Or i = 33 Or i = 36 Or i = 39 Or i = 42 Then
                    Controls("Text1" & i).Visible = True
                    Controls("Text1" & i).Top = ScrRate * 600 + (i / 3) * ScrRate * 300
                    ' This reads Label10's position and width, which the i = 0 pass has just set,
                    ' so the label block must stay ahead of the box blocks in the loop.
                    Controls("Text1" & i).Left = Label10.Left + Label10.Width
                    Controls("Text1" & i).Height = ScrRate * 300
                    Controls("Text1" & i).Width = ScrRate2 * 1300
                End If
                If i = 1 Or i = 4 Or i = 7 Or i = 10 Or i = 13 Or i = 16 Or i = 19 Or i = 22 Or i = 25 Or i = 28 Or i = 31 Or i = 34 Or i = 37 Or i = 40 Or i = 43 Then
                    Controls("Text1" & i).Visible = True
                    Controls("Text1" & i).Top = ScrRate * 600 + ((i - 1) / 3) * ScrRate * 300
                    ' Text10.Width is set in the i = 0 pass, so by i = 1 the department box can
                    ' sit right after the P/I box; in the same way, Text11.Width is set at i = 1
                    ' for use at i = 2.
                    Controls("Text1" & i).Left = Label10.Left + Label10.Width + Text10.Width
                    Controls("Text1" & i).Height = ScrRate * 300
                    Controls("Text1" & i).Width = ScrRate2 * 200
                End If
                If i = 2 Or i = 5 Or i = 8 Or i = 11 Or i = 14 Or i = 17 Or i = 20 Or i = 23 Or i = 26 Or i = 29 Or i = 32 Or i = 35 Or i = 38 Or i = 41 Or i = 44 Then
                    Controls("Text1" & i).Visible = True
                    ' Date boxes, 900 wide, take the third place in each row; i = 44 gives row (44
                    ' - 2) / 3 = 14, the last left row.
                    Controls("Text1" & i).Top = ScrRate * 600 + ((i - 2) / 3) * ScrRate * 300
                    Controls("Text1" & i).Left = Label10.Left + Label10.Width + Text10.Width + Text11.Width
                    Controls("Text1" & i).Height = ScrRate * 300
                    Controls("Text1" & i).Width = ScrRate2 * 900
                End If
            End If
            ' The right column repeats the left column's layout, shifted to start at 4800 units
            ' horizontally and with row numbers counted from i = 45.
            If i > 44 And i <= 89 Then
                If i <= 59 Then
                    Controls("Label1" & i).Visible = True
                    ' Labels Label145 to Label159 each take row i - 45, and all of them use the
                    ' merge caption because the lead row is on the left.
                    Controls("Label1" & i).Top = ScrRate * 600 + (i - 45) * ScrRate * 300
                    Controls("Label1" & i).Left = ScrRate2 * 4800
                    Controls("Label1" & i).Height = ScrRate * 300
                    Controls("Label1" & i).Width = ScrRate2 * 1600
                    Controls("Label1" & i).Text = "合併P/I,部門,交期"
                End If
                ' Right-column P/I boxes: i = 48 gives row (48 - 45) / 3 = 1. They start at
                ' Label145's right edge, 4800 + 1600 = 6400 units before scaling, whose geometry
                ' the i = 45 pass has already set.
                If i = 45 Or i = 48 Or i = 51 Or i = 54 Or i = 57 Or i = 60 Or i = 63 Or i = 66 Or i = 69 Or i = 72 Or i = 75 Or i = 78 Or i = 81 Or i = 84 Or i = 87 Then
                    Controls("Text1" & i).Visible = True
                    Controls("Text1" & i).Top = ScrRate * 600 + ((i - 45) / 3) * ScrRate * 300
                    Controls("Text1" & i).Left = Label145.Left + Label145.Width
                    Controls("Text1" & i).Height = ScrRate * 300
                    Controls("Text1" & i).Width = ScrRate2 * 1300
                End If
                If i = 46 Or i = 49 Or i = 52 Or i = 55 Or i = 58 Or i = 61 Or i = 64 Or i = 67 Or i = 70 Or i = 73 Or i = 76 Or i = 79 Or i = 82 Or i = 85 Or i = 88 Then
                    Controls("Text1" & i).Visible = True
                    Controls("Text1" & i).Top = ScrRate * 600 + ((i - 46) / 3) * ScrRate * 300
                    ' Text145.Width is set in the i = 45 pass and Text146.Width in the i = 46
                    ' pass, so both are ready before the department and date boxes of any right
                    ' row read them.
                    Controls("Text1" & i).Left = Label145.Left + Label145.Width + Text145.Width
                    Controls("Text1" & i).Height = ScrRate * 300
                    Controls("Text1" & i).Width = ScrRate2 * 200
                End If
                If i = 47 Or i = 50 Or i = 53 Or i = 56 Or i = 59 Or i = 62 Or i = 65 Or i = 68 Or i = 71 Or i = 74 Or i = 77 Or i = 80 Or i = 83 Or i = 86 Or i = 89 Then
                    Controls("Text1" & i).Visible = True
                    Controls("Text1" & i).Top = ScrRate * 600 + ((i - 47) / 3) * ScrRate * 300
                    Controls("Text1" & i).Left = Label145.Left + Label145.Width + Text145.Width + Text146.Width
                    Controls("Text1" & i).Height = ScrRate * 300
                    Controls("Text1" & i).Width = ScrRate2 * 900
                End If
            End If
        Next
        ' Focus goes to the lead P/I box, so keyboard entry starts at the first group in either
        ' mode.
        Text10.Focus()
    End Sub
End Class
