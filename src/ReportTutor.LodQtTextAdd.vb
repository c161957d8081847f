' Lays out and fills the screen for entering one line item of a P/I or a quotation, then, when
' tutorial status is on, turns the screen into one step of a guided walkthrough. It reads shared
' state from ExpTableStru (document type and number, currency, volume unit), ProSinMdl01
' (operation code Para, CaseType, screen scale factors, recordset) and ExpBrarorexA (tutorial
' status), and writes tutorial progress back into ProSinMdl01.StepTrn and the ExpBrarorexA fields.
' Controls are reached by building their names and looking them up in Me.Controls, so the numbered
' naming of labels and text boxes is part of how the layout works. The scale factors and shared
' records must be set before this runs, because every size and caption depends on them.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form
#Region "(12)"
''' <summary>
''' Every position and size below is a fixed design value multiplied by ProSinMdl01.ScrRate
''' (vertical) or ScrRate2 (horizontal). For example, one field row is 277 units tall, so with
''' ScrRate 1.5 a row is about 415 pixels high.
''' </summary>
Sub LodQtTextAdd()
        ' Each control this routine shows is later set Visible explicitly, so ControlHide has to
        ' run first and not after the layout.
        ControlHide()

        ' A PIQT value other than "PI" or "QT" leaves the form caption unchanged.
        If ExpTableStru.PIQT = "PI" Then
            Me.Text = "目前在輸入 P/I " & ExpTableStru.PINO & " 的資料 !!!"
        End If
        If ExpTableStru.PIQT = "QT" Then
            Me.Text = "目前在輸入 報價單 " & ExpTableStru.PINO & " 的資料 !!!"
        End If

        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' The caption built next reads PiQtItemTrn after TutorPiQtItemValue runs, so the call
            ' must stay ahead of the caption lines.
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                TutorPiQtItemValue()
                If ExpTableStru.PIQT = "PI" Then
                    Me.Text = "目前在輸入 P/I " & ExpTableStru.PINO & " 的第 " & PiQtItemTrn & " 資料 !!!"
                End If
                If ExpTableStru.PIQT = "QT" Then
                    Me.Text = "目前在輸入 報價單 " & ExpTableStru.PINO & " 的第 " & PiQtItemTrn & " 資料 !!!"
                End If
            End If
        End If

        ' i is a Double and serves both this loop and the 0 to 39 field loop below. Concatenating
        ' it into a control name gives "LblExp0", "LblExp1" and so on, because whole-number
        ' Doubles convert to text without a decimal part.
        Dim i As Double
        For i = 0 To 1
            Me.Controls("LblExp" & i).Visible = True
            ' LblExp0 sits at 0 and LblExp1 at 250 units, each 250 tall, so the two prompt lines
            ' stack with no gap. Their 8000-unit width ends where Cmd120 starts.
            Me.Controls("LblExp" & i).Top = ProSinMdl01.ScrRate * 0 + ProSinMdl01.ScrRate * i * 250
            Me.Controls("LblExp" & i).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
            Me.Controls("LblExp" & i).Height = ProSinMdl01.ScrRate * 250
            Me.Controls("LblExp" & i).Width = ProSinMdl01.ScrRate2 * 8000
        Next i
        ' ADO returns -1 for RecordCount when the count is unknown, so that case falls to the Else
        ' branch, as an empty recordset does. Only Para2 "AM" with rows present shows the record
        ' number NowPiRec and the ESC hint.
        If ProSinMdl01.Rs1.RecordCount > 0 Then
            If ProSinMdl01.Para2 = "AM" Then
                LblExp0.Text = "第 " & NowPiRec & " 筆資料如下, 資料改好後請按 PAGEDOWN 鍵存檔 ! 只看不改者請按 ESC 返回 !"
                LblExp1.Text = ""

            Else
                LblExp0.Text = "資料已經調出, 輸好後請按 PAGEDOWN 鍵存檔. 如果是輸錯產品編號, 請將 [原廠編號] 變成空白 ! 就不會添加 !"
                LblExp1.Text = ""

            End If
        Else
            LblExp0.Text = "資料已經調出, 輸好後請按 PAGEDOWN 鍵存檔. 如果是輸錯產品編號, 請將 [原廠編號] 變成空白 ! 就不會添加 !"
            LblExp1.Text = ""
        End If
        Cmd120.Visible = True
        Cmd120.Top = 0
        ' Cmd120 starts at 8000 units, right after the prompt labels, and is 1500 wide, so it ends
        ' at 9500.
        Cmd120.Left = Me.Left + ProSinMdl01.ScrRate2 * 8000
        Cmd120.Height = ProSinMdl01.ScrRate * 400
        Cmd120.Width = ProSinMdl01.ScrRate2 * 1500
        Cmd120.ForeColor = Color.Red
        ' The font size scales with FontRate, so with FontRate 1.2 the button text is 10.8 points.
        ' CSng is needed because the Font constructor takes a Single.
        Cmd120.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        Cmd120.Text = "或點此存檔"

        Label10.Text = "原廠編號"
        Label11.Text = "公司編號"
        Label12.Text = "客戶編號"
        Label13.Text = "工廠編號"
        Label14.Text = "廠    牌"
        Label15.Text = "文字型式"
        Label16.Text = "數字型式"
        Label17.Text = "年    份"
        Label19.Text = "產品單位"
        Label18.Text = "訂購數量"
        Label110.Text = "利潤% 比"
        Label111.Text = "直接報價"
        Label112.Text = "工廠代碼"
        Label113.Text = "報價成本"
        Label114.Text = "採購成本"
        Label115.Text = "單位材積"
        Label116.Text = "一箱/PCS"
        ' Any value other than "2", including blank, labels the carton volume in CFT. Text187
        ' further down treats blank as "not set" instead.
        If Trim(ExpTableStru.PiQtMFaMea) = "2" Then
            Label117.Text = "一箱/CBM"
        Else
            Label117.Text = "一箱/CFT"

        End If
        Label118.Text = "一箱/NW "
        Label119.Text = "一箱/GW "
        Label120.Text = "下訂單用"
        Label121.Text = "品名: 共"
        Label122.Text = "10行 300"
        Label123.Text = "個位元. "
        ' CSDO takes priority over ALLDO: when both are "Y", the caption names the customer file.
        If CSDO = "Y" Then
            Label124.Text = "由客戶檔"
            Label125.Text = "調出"
        Else
            If ALLDO = "Y" Then
                Label124.Text = "由總檔"
                Label125.Text = "調出"
            Else
                Label124.Text = ""
                Label125.Text = ""

            End If
        End If

        Label126.Text = "        "
        Label127.Text = "        "
        Label128.Text = "        "
        Label129.Text = "        "
        ' Both P/I codes, ODAD and ODAM, give the P/I caption; every other Para value gives the
        ' quotation caption.
        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
            Label130.Text = "P/I 用品"
        Else
            Label130.Text = "報價單品"
        End If

        ' The description caption is split into eight-character pieces across Label130 to
        ' Label133, in the same way as Label120 to Label123 for the first column. It states ten
        ' lines of 300 characters, which matches Text120 to Text129 (and Text130 to Text139) at 30
        ' characters each: 10 × 30 = 300.
        Label131.Text = "名: 共10"
        Label132.Text = "行 300個"
        Label133.Text = "位元.   "
        If CSDO = "Y" Then
            Label134.Text = "由客戶檔"
            Label135.Text = "調出"
        Else
            Label134.Text = "        "
            Label135.Text = "        "
        End If
        Label136.Text = "        "
        Label137.Text = "        "
        Label138.Text = "        "
        Label139.Text = "        "

        ' Text10 to Text19 form the left column in row order (i = 0 to 9 in the loop below). Note
        ' that Text19 gets 5 and Text18 gets 7, and the width table uses the same values: 7 for i
        ' = 8 and 5 for i = 9.
        Text10.MaxLength = 22
        Text11.MaxLength = 22
        Text12.MaxLength = 22
        Text13.MaxLength = 22
        Text14.MaxLength = 15
        Text15.MaxLength = 15
        Text16.MaxLength = 15
        Text17.MaxLength = 15
        Text19.MaxLength = 5
        Text18.MaxLength = 7

        Text110.MaxLength = 5
        Text111.MaxLength = 10
        Text112.MaxLength = 8
        Text113.MaxLength = 10
        Text114.MaxLength = 10
        Text115.MaxLength = 8
        Text116.MaxLength = 6
        Text117.MaxLength = 6
        Text118.MaxLength = 6
        Text119.MaxLength = 6

        Text120.MaxLength = 30
        Text121.MaxLength = 30
        Text122.MaxLength = 30
        Text123.MaxLength = 30
        Text124.MaxLength = 30
        Text125.MaxLength = 30
        Text126.MaxLength = 30
        Text127.MaxLength = 30
        Text128.MaxLength = 30
        Text129.MaxLength = 30

        Text130.MaxLength = 30
        Text131.MaxLength = 30
        Text132.MaxLength = 30
        Text133.MaxLength = 30
        Text134.MaxLength = 30
        Text135.MaxLength = 30
        Text136.MaxLength = 30
        Text137.MaxLength = 30
        Text138.MaxLength = 30
        Text139.MaxLength = 30

        ' This MaxLen table sets on-screen widths and has to agree with the MaxLength values set
        ' above. i = 12 shares the branch with i = 15 (8). MaxLen is not
        ' declared in this method, so its value persists between calls.
        For i = 0 To 39
            If i = 0 Or i = 1 Or i = 2 Or i = 3 Then

                MaxLen = 22
            ElseIf i = 4 Or i = 5 Or i = 6 Or i = 7 Then
                MaxLen = 15
            ElseIf i = 8 Then
                MaxLen = 7
            ElseIf i = 9 Or i = 10 Then
                MaxLen = 5
            ElseIf i = 11 Or i = 13 Or i = 14 Then
                MaxLen = 10
            ElseIf i = 12 Or i = 15 Then
                MaxLen = 8
            ElseIf i = 16 Or i = 17 Or i = 18 Or i = 19 Then
                MaxLen = 6

            ElseIf i >= 20 Then
                MaxLen = 30

            End If

            ' Rows 0 to 19 go in the left column and rows 20 to 39 in the right column, which
            ' starts at half the form width. The right column subtracts 20 rows, so i = 23 and i =
            ' 3 share a Top of 100 + 277 × 3 = 931 units below LblExp1.
            If i < 20 Then
                ' The name is built as "Label1" followed by i, so i = 0 gives Label10 and i = 39
                ' gives Label139. Every label and text box in the range must exist under these
                ' names, or Me.Controls returns Nothing and the property access fails.
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Height = ProSinMdl01.ScrRate * 277
                Me.Controls("Label1" & i).Left = Me.Left + ProSinMdl01.ScrRate2 * 50
                Me.Controls("Label1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + 277 * i)
                Me.Controls("Label1" & i).Width = ProSinMdl01.ScrRate2 * 850

                Me.Controls("Text1" & i).Visible = True
                Me.Controls("Text1" & i).Height = ProSinMdl01.ScrRate * 277
                Me.Controls("Text1" & i).Left = Me.Left + ProSinMdl01.ScrRate2 * 910
                Me.Controls("Text1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + 277 * i)
                ' Width follows the character limit at 120 units per character. For example,
                ' MaxLen 22 gives 2640 units and MaxLen 30 gives 3600.
                Me.Controls("Text1" & i).Width = ProSinMdl01.ScrRate2 * MaxLen * 120


                ' Arithmetic binds tighter than &, so "Text1" & i + 70 adds first and names
                ' Text170 for i = 0 and Text189 for i = 19. These are disabled hint boxes beside
                ' each left-column field, and TabStop False keeps Tab moving between the entry
                ' fields only.
                Me.Controls("Text1" & i + 70).Enabled = False
                Me.Controls("Text1" & i + 70).Visible = True
                Me.Controls("Text1" & i + 70).TabStop = False
                Me.Controls("Text1" & i + 70).Height = ProSinMdl01.ScrRate * 277
                Me.Controls("Text1" & i + 70).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + 277 * i)
                ' The hint box starts where its field ends and stretches to 4800 units. For row 0
                ' with ScrRate2 1 and a zero form Left, the field spans 910 + 2640 = 3550, so the
                ' hint box is 4800 − 3550 = 1250 wide.
                Me.Controls("Text1" & i + 70).Left = Me.Controls("Text1" & i).Left + Me.Controls("Text1" & i).Width
                Me.Controls("Text1" & i + 70).Width = ProSinMdl01.ScrRate2 * 4800 - Me.Controls("Text1" & i + 70).Left
                Me.Controls("Text1" & i + 70).Text = ""

            Else
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Height = ProSinMdl01.ScrRate * 277
                Me.Controls("Label1" & i).Left = Me.Width / 2 + ProSinMdl01.ScrRate2 * 50
                Me.Controls("Label1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + 277 * i - 277 * 20)
                Me.Controls("Label1" & i).Width = ProSinMdl01.ScrRate2 * 850

                Me.Controls("Text1" & i).Visible = True
                Me.Controls("Text1" & i).Height = ProSinMdl01.ScrRate * 277
                Me.Controls("Text1" & i).Left = Me.Width / 2 + ProSinMdl01.ScrRate2 * 50 + ProSinMdl01.ScrRate2 * 850
                Me.Controls("Text1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + 277 * i - 277 * 20)
                Me.Controls("Text1" & i).Width = ProSinMdl01.ScrRate2 * MaxLen * 120

            End If
        Next i


        ' The hint boxes are filled by row: Text170 and Text171 sit beside the first two code
        ' fields, Text180 beside the profit field (row 10), Text183 beside quote cost (row 13),
        ' and Text187 beside the carton volume (row 17).
        Text170.Enabled = True
        Text170.BackColor = System.Drawing.Color.Yellow
        Text170.ForeColor = System.Drawing.Color.Red
        Text170.Text = "將游標移至各欄位"
        Text171.BackColor = System.Drawing.Color.Yellow
        Text171.ForeColor = System.Drawing.Color.Red
        Text171.Text = "按 F1 就可看說明"

        ' These widths have to be set before Cmd20, Cmd119 and Cmd21 are placed, since each
        ' button's Left is taken from the box's Left plus Width.
        Text183.Width = ProSinMdl01.ScrRate2 * 800

        Text186.Width = ProSinMdl01.ScrRate2 * 800
        Text187.Width = ProSinMdl01.ScrRate2 * 800

        Cmd20.Visible = True
        Cmd20.Top = Text183.Top
        Cmd20.Left = Text183.Left + Text183.Width
        Cmd20.Height = Text183.Height
        Cmd20.Width = ProSinMdl01.ScrRate2 * 2000
        Cmd20.ForeColor = Color.Blue
        Cmd20.Text = "要修改幣別請點此按鈕"
        Cmd21.Visible = True
        Cmd21.Top = Text187.Top
        Cmd21.Left = Text187.Left + Text187.Width
        Cmd21.Height = Text187.Height
        Cmd21.Width = ProSinMdl01.ScrRate2 * 2000
        Cmd21.ForeColor = Color.Blue
        Cmd21.Text = "要修改材積請點此按鈕"

        Cmd119.Visible = True
        Cmd119.Top = Text186.Top
        Cmd119.Left = Text186.Left + Text186.Width
        Cmd119.Height = Text186.Height
        Cmd119.Width = ProSinMdl01.ScrRate2 * 2000
        Cmd119.ForeColor = Color.Blue
        Cmd119.Text = "以長寬高算材積請點此按鈕"

        Text178.Text = "此欄位請輸數字"
        If ProSinMdl01.CaseType = "RT" Then
            ' "##0.00" always shows two decimals, so a profit of 12.5 reads "12.50 %". RT cases
            ' show the fixed profit FPFT, and all other cases show this record's OPFT; both are
            ' followed by the formula code MCAC.
            Text180.Text = "記錄固定利潤 " & Format(FPFT, "##0.00") & " %" & "[公式 " & ExpTableStru.MCAC & "]"
        Else
            Text180.Text = "此筆目前利潤 " & Format(ExpTableStru.OPFT, "##0.00") & " %" & "[公式 " & ExpTableStru.MCAC & "]"
        End If
        Text181.Text = "此欄位請輸數字"
        ' Text181 ends up showing the most recent deal price MMOUP, and Text182 the order number
        ' it came from.
        Text181.Enabled = True
        Text181.Text = "最近成交: " & MMOUP
        Text182.Text = "訂單號碼: " & LastOdrNo
        If Trim(ExpTableStru.PiQtMfaDlr) = "" Then
            Text183.Text = "未設幣別"
        Else
            Text183.Text = "幣別" & ExpTableStru.PiQtMfaDlr

        End If

        Text184.Text = "此欄位請輸數字"
        Text185.Text = "輸數字,如要系統算, 輸 0"
        Text186.Text = "數字欄位"

        ' Blank reads as "not set", "2" as CBM, and any other value as CFT. The code value itself
        ' is shown in the text.
        If Trim(ExpTableStru.PiQtMFaMea) = "" Then
            Text187.Text = "未設材積, "
        Else
            If Trim(ExpTableStru.PiQtMFaMea) = "2" Then
                Text187.Text = "材積" & ExpTableStru.PiQtMFaMea & ". CBM"

            Else
                Text187.Text = "材積" & ExpTableStru.PiQtMFaMea & ".CFT"
            End If

        End If

        Text188.Text = "此欄位請輸數字"
        Text189.Text = "此欄位請輸數字"


        Label140.Visible = True
        Label140.Height = ProSinMdl01.ScrRate * 277
        Label140.Left = Me.Left + ProSinMdl01.ScrRate2 * 4850
        ' Label140 is placed one row below Label139, the last row of the right column. Text140 and
        ' CmdJalrinex share that row.
        Label140.Top = Label139.Top + ProSinMdl01.ScrRate * 277
        Label140.Width = ProSinMdl01.ScrRate2 * 850
        Label140.Text = "客單序號"
        Text140.Visible = True
        Text140.MaxLength = 8
        Text140.Height = ProSinMdl01.ScrRate * 277
        Text140.Left = Me.Left + ProSinMdl01.ScrRate2 * 5710
        Text140.Top = Label140.Top
        ' Unlike the loop, this width adds 30 unscaled units. With ScrRate2 1 it is 8 × 120 + 30 =
        ' 990.
        Text140.Width = ProSinMdl01.ScrRate2 * Text140.MaxLength * 120 + 30

        Label141.Visible = True
        Label141.Height = ProSinMdl01.ScrRate * 277
        Label141.Left = Me.Left + ProSinMdl01.ScrRate2 * 50
        ' Label141 and Text141 start one row below the last left-column row, row 19.
        Label141.Top = Label119.Top + ProSinMdl01.ScrRate * 277
        Label141.Width = ProSinMdl01.ScrRate2 * 850
        If ProSinMdl01.CaseType = "HKS" Then
            Label141.Text = "SASO編號"
        Else
            If ProSinMdl01.CaseType = "RT" Then
                Label141.Text = "BARCODE"
            Else
                Label141.Text = "工廠廠牌"
            End If
        End If

        Text141.Visible = True
        Text141.Height = ProSinMdl01.ScrRate * 277
        Text141.Left = Me.Left + ProSinMdl01.ScrRate2 * 910
        Text141.Top = Text119.Top + ProSinMdl01.ScrRate * 277
        Text141.Width = ProSinMdl01.ScrRate2 * 3890


        ' Only text that is exactly "TextBox1" after trimming is cleared. Any other existing
        ' content is kept, so a value typed on an earlier pass survives re-layout.
        If Trim(Text141.Text) = "TextBox1" Then
            Text141.Text = ""
        End If
        ' HKS and RT cases allow 22 characters, the same as the code fields; all other cases allow
        ' 10.
        If ProSinMdl01.CaseType = "HKS" Then
            Text141.MaxLength = 22
        Else
            If ProSinMdl01.CaseType = "RT" Then
                Text141.MaxLength = 22

            Else
                Text141.MaxLength = 10

            End If
        End If

        Label142.Visible = True
        Label142.Height = ProSinMdl01.ScrRate * 277
        Label142.Left = Me.Left + ProSinMdl01.ScrRate2 * 50
        Label142.Top = Label141.Top + ProSinMdl01.ScrRate * 277
        Label142.Width = ProSinMdl01.ScrRate2 * 850
        Label142.Text = "一般特註"
        Text142.Visible = True
        Text142.Height = ProSinMdl01.ScrRate * 277
        Text142.Left = Me.Left + ProSinMdl01.ScrRate2 * 910
        Text142.Top = Text141.Top + ProSinMdl01.ScrRate * 277
        Text142.Width = ProSinMdl01.ScrRate2 * 3890


        If Trim(Text142.Text) = "TextBox1" Then
            Text142.Text = ""
        End If
        Text142.MaxLength = 30

        Label143.Visible = True
        Label143.Height = ProSinMdl01.ScrRate * 277
        Label143.Left = Me.Left + ProSinMdl01.ScrRate2 * 4850
        Label143.Top = Label140.Top + ProSinMdl01.ScrRate * 277
        Label143.Width = ProSinMdl01.ScrRate2 * 850
        Label143.Text = "客戶特註"
        Text143.Visible = True
        Text143.Height = ProSinMdl01.ScrRate * 277
        Text143.Left = Me.Left + ProSinMdl01.ScrRate2 * 5710
        Text143.Top = Label143.Top
        Text143.Width = ProSinMdl01.ScrRate2 * 3890


        If Trim(Text143.Text) = "TextBox1" Then
            Text143.Text = ""
        End If
        Text143.MaxLength = 30

        ' CmdJalrinex is laid out in both branches so the row keeps its shape. Outside ODAM it is
        ' disabled and shows a single space.
        If ProSinMdl01.Para = "ODAM" Then
            CmdJalrinex.Visible = True
            CmdJalrinex.Height = ProSinMdl01.ScrRate * 277
            CmdJalrinex.Top = Text139.Top + ProSinMdl01.ScrRate * 277
            CmdJalrinex.Left = Text140.Left + Text140.Width

            ' The button stretches from the end of Text140 to 9600 units.
            CmdJalrinex.Width = ProSinMdl01.ScrRate2 * 9600 - CmdJalrinex.Left
            CmdJalrinex.ForeColor = System.Drawing.Color.Blue
            CmdJalrinex.Text = "要修改押匯報關資料者請點此處 !"

        Else
            CmdJalrinex.Visible = True
            CmdJalrinex.Enabled = False
            CmdJalrinex.Height = ProSinMdl01.ScrRate * 277
            CmdJalrinex.Top = Text139.Top + ProSinMdl01.ScrRate * 277
            CmdJalrinex.Left = Text140.Left + Text140.Width

            CmdJalrinex.Width = ProSinMdl01.ScrRate2 * 9600 - CmdJalrinex.Left
            CmdJalrinex.Text = " "
        End If
        ChkToDbs.Visible = True
        ChkToDbs.Left = Me.Left + ProSinMdl01.ScrRate2 * 3600
        ChkToDbs.Top = Text142.Top + ProSinMdl01.ScrRate * 300
        ChkToDbs.Width = ProSinMdl01.ScrRate2 * 1800
        ChkToDbs.Height = ProSinMdl01.ScrRate * 400

        ' For HKS, only OperMode "AD" or "IN" checks the box. For other cases, MAUT other than "1"
        ' checks it. With MAUT "1" only the caption changes, and Checked keeps whatever value it
        ' already had.
        If ProSinMdl01.CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "IN" Then
                ChkToDbs.Text = "資訊 整合到各資料表"
                ChkToDbs.Checked = True
            Else
                ChkToDbs.Text = "資訊不整合到各資料表"
                ChkToDbs.Checked = False
            End If
        Else
            If ProSinMdl01.MAUT <> "1" Then
                ChkToDbs.Text = "資訊 整合到各資料表"
                ChkToDbs.Checked = True
            Else
                ChkToDbs.Text = "資訊整合到總資料表"
            End If
        End If

        ChkToDes.Visible = True
        ChkToDes.Left = Me.Left + ProSinMdl01.ScrRate2 * 5400
        ChkToDes.Top = Text142.Top + ProSinMdl01.ScrRate * 300
        ChkToDes.Width = ProSinMdl01.ScrRate2 * 1800
        ChkToDes.Height = ProSinMdl01.ScrRate * 400


        ' Only HKS in AD or IN mode starts with this box checked; every other combination clears
        ' it.
        If ProSinMdl01.CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "IN" Then
                ChkToDes.Checked = True

                ChkToDes.Text = "廠牌品名以此筆取代"

            Else
                ChkToDes.Checked = False
                ChkToDes.Text = "廠牌品名不以此筆取代"
            End If
        Else
            ChkToDes.Checked = False
            ChkToDes.Text = "廠牌品名不以此筆取代"
        End If

        ' This row runs left to right: history buttons at 0 and 1800, ChkToDbs at 3600, ChkToDes
        ' at 5400, CmdPict at 7200, and, for HKS only, Cmd08 at 8100. All sit 300 units below
        ' Text142.
        CmdPict.Visible = True
        CmdPict.Left = Me.Left + ProSinMdl01.ScrRate2 * 7200
        CmdPict.Top = Text142.Top + ProSinMdl01.ScrRate * 300
        CmdPict.Width = ProSinMdl01.ScrRate2 * 900
        CmdPict.Height = ProSinMdl01.ScrRate * 400
        CmdPict.Text = "圖片"
        If ProSinMdl01.CaseType = "HKS" Then
            Cmd08.Visible = True
            Cmd08.Left = Me.Left + ProSinMdl01.ScrRate2 * 8100
            Cmd08.Top = Text142.Top + ProSinMdl01.ScrRate * 300
            Cmd08.Width = ProSinMdl01.ScrRate2 * 1500
            Cmd08.Height = ProSinMdl01.ScrRate * 400
            Cmd08.Text = "查詢工作底稿"
        End If

        ' CmdOdQtSt0 sits at 0 and CmdOdQtSt1 at 1800. At 1800 units wide each, together they fill
        ' the space up to ChkToDbs.
        For j As Integer = 0 To 1
            Me.Controls("CmdOdQtSt" & j).Visible = True
            Me.Controls("CmdOdQtSt" & j).Top = Text142.Top + ProSinMdl01.ScrRate * 300
            Me.Controls("CmdOdQtSt" & j).Left = Me.Left + ProSinMdl01.ScrRate2 * j * 1800
            Me.Controls("CmdOdQtSt" & j).Height = ProSinMdl01.ScrRate * 400
            Me.Controls("CmdOdQtSt" & j).Width = ProSinMdl01.ScrRate2 * 1800
        Next j
        CmdOdQtSt0.Text = "報價歷史記錄"
        CmdOdQtSt1.Text = "成交歷史記錄"

        ' When MAUT is not "1", the history buttons keep their current Enabled state; only MAUT
        ' "1" disables them.
        If ProSinMdl01.MAUT <> "1" Then

        Else
            CmdOdQtSt0.Enabled = False
            CmdOdQtSt1.Enabled = False
        End If

        ' The tutorial walkthrough runs only in add mode (ODAD or QTAD) with tutorial status "Y"
        ' or "X", and only when Cmd0Trn is "1".
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                If ExpTableStru.Cmd0Trn = "1" Then
                    ' Timer1 is stopped at the start of each tutorial step, so only the quotation
                    ' step below restarts it.
                    Timer1.Enabled = False
                    CmdHelp.Visible = False
                    ' In P/I add mode, the history buttons, check boxes and currency and volume
                    ' buttons are disabled, so the trainee can only work in the entry fields
                    ' during this step.
                    If ProSinMdl01.Para = "ODAD" Then
                        CmdOdQtSt0.Enabled = False
                        CmdOdQtSt1.Enabled = False
                        ChkToDbs.Enabled = False
                        ChkToDes.Enabled = False
                        Cmd20.Enabled = False
                        Cmd21.Enabled = False
                        Cmd119.Enabled = False
                    End If

                    If PiQtItemTrn = 1 Then
                        If ExpTableStru.PIQT = "PI" Then
                            Cmd120.Enabled = False
                            ' Text122 to Text139 are hidden, and Text822 to Text839 take over
                            ' their exact bounds, which come from the field loop above. This turns
                            ' the right-column description area into a panel of instruction text
                            ' while the hidden fields keep their values.
                            For j As Integer = 22 To 39
                                Me.Controls("Text1" & j).Visible = False
                                Me.Controls("Text8" & j).Top = Me.Controls("Text1" & j).Top
                                Me.Controls("Text8" & j).Left = Me.Controls("Text1" & j).Left
                                Me.Controls("Text8" & j).Height = Me.Controls("Text1" & j).Height
                                Me.Controls("Text8" & j).Width = Me.Controls("Text1" & j).Width
                                Me.Controls("Text8" & j).Visible = True

                            Next j
                            ' The fields the instruction text names are shown in red: the first
                            ' two code fields (j = 0 and 1, giving Text10 and Text11) plus the
                            ' profit field Text110 and the factory code field Text112.
                            For j As Integer = 0 To 1
                                Me.Controls("Label1" & j).ForeColor = Color.Red
                                Me.Controls("Text1" & j).ForeColor = Color.Red
                            Next j
                            Label110.ForeColor = Color.Red
                            Label112.ForeColor = Color.Red

                            Text110.ForeColor = Color.Red
                            Text112.ForeColor = Color.Red

                            For j As Integer = 22 To 29
                                Me.Controls("Text8" & j).ForeColor = Color.Red
                            Next j
                            Text822.Text = "你一開始看到這個繁雜的畫面可能會被嚇到了 ! 不用"
                            Text823.Text = "擔心, 你只要先知道系統是如何將資料傳遞到各種擋"
                            Text824.Text = "案就可. 過程中可隨時移到各欄按 F1 看解說. "
                            Text825.Text = "現在系統已將滑鼠移到[利潤%比]那個欄位了, 請你"
                            Text826.Text = "點他一下, 然後按 F1 就可看說明 !"
                            Text827.Text = "你也可以將滑鼠移到別的欄位, 點他一下, 然後按 F1"
                            Text828.Text = "就可以看那個欄位的說明及用途 !  [原廠編號],"
                            Text829.Text = "[公司編號], [工廠代碼] 請務必看一下說明 !! "

                            CmdNextStep.Visible = True
                            CmdNextStep.Top = Text829.Top + Text829.Height
                            ' The Next Step button is placed under the last instruction line,
                            ' Text829, right-aligned to that box's right edge.
                            CmdNextStep.Left = Text829.Left + Text829.Width - ProSinMdl01.ScrRate2 * 3000
                            CmdNextStep.Height = ProSinMdl01.ScrRate * 300
                            CmdNextStep.Width = ProSinMdl01.ScrRate2 * 3000

                            ' StepTrn and FlashObj record which tutorial step and screen are
                            ' active. The quotation branch sets "T1" and the non-first-item branch
                            ' sets a different FlashObj.
                            ProSinMdl01.StepTrn = "T2"
                            ExpBrarorexA.FlashObj = "LodQtTextAdd"
                            ' The target is 10 pixels inside the profit field. PointToScreen
                            ' converts it from form coordinates to screen coordinates before it is
                            ' scaled for mouse_event.
                            ExpBrarorexA.pt01 = New Point(Text110.Left + 10, Text110.Top + 10)
                            ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)

                            ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                            ' mouse_event with the absolute flag takes coordinates scaled to
                            ' 0–65535 across the virtual desktop, not pixels. For example, X 960 on a
                            ' single 1920-pixel-wide screen gives 960 * 65535 / 1920 = 32767.5, which
                            ' CInt rounds to 32768. The same conversion is repeated for each
                            ' tutorial step below.
                            ExpBrarorexA.x1 = CInt((ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width)
                            ExpBrarorexA.y1 = CInt((ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height)
                            ' The &H4000 bit added to the move-and-absolute flags is the Win32
                            ' virtual-desk flag. It makes the 0 to 65535 range span every monitor,
                            ' matching the VirtualScreen bounds used in the scaling.
                            ExpBrarorexA.mouse_event(VBtoC2005.MouseEventFlag.MOVE_And_ABSOLUTE Or &H4000, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                        End If

                        If ExpTableStru.PIQT = "QT" Then
                            CmdOdQtSt0.Enabled = True
                            CmdOdQtSt1.Enabled = True
                            ChkToDbs.Enabled = True
                            ChkToDes.Enabled = True
                            Cmd120.Enabled = True
                            Cmd20.Enabled = True
                            Cmd21.Enabled = True
                            Cmd119.Enabled = True
                            ' Rows 0 to 21 reset to system colors, which covers every field the
                            ' P/I step turned red (rows 0, 1, 10 and 12). It also re-enables the
                            ' buttons that step disabled.
                            For j As Integer = 0 To 21
                                Me.Controls("Label1" & j).ForeColor = SystemColors.ControlText
                                Me.Controls("Text1" & j).ForeColor = SystemColors.WindowText
                            Next j
                            For j As Integer = 22 To 39
                                Me.Controls("Text1" & j).Visible = False
                                Me.Controls("Text8" & j).Top = Me.Controls("Text1" & j).Top
                                Me.Controls("Text8" & j).Left = Me.Controls("Text1" & j).Left
                                Me.Controls("Text8" & j).Height = Me.Controls("Text1" & j).Height
                                Me.Controls("Text8" & j).Width = Me.Controls("Text1" & j).Width
                                Me.Controls("Text8" & j).Visible = True
                                ' The overlay text is cleared before new lines are written.
                                ' Because this step fills only Text822 to Text828, Text829 stays
                                ' blank, and the Next Step button is placed under Text828 instead.
                                Me.Controls("Text8" & j).Text = ""
                            Next j
                            For j As Integer = 22 To 29
                                Me.Controls("Text8" & j).ForeColor = Color.Red
                            Next j

                            Text822.Text = "前面我們在輸入 P/I 的第一筆資料時, 已經說明了"
                            Text823.Text = "各種欄位如何存到哪種資料庫. 由於在輸入那筆資料"
                            Text824.Text = "時, 系統裏面是沒有任何資料的, 現在有資料了,  "
                            Text825.Text = "我們就來告訴你, 各種 [按鈕] 的用途 ! "
                            Text826.Text = ""
                            Text827.Text = "首先我們將滑鼠移到 [報價歷史紀錄] 那個按鈕, "
                            Text828.Text = "請你幫忙點一下或點[到下一步] 粉紅色按紐 !"
                            ' The quotation-history button is turned red with a hand cursor,
                            ' because the instructions ask the trainee to click it next.
                            CmdOdQtSt0.ForeColor = Color.Red
                            CmdOdQtSt0.Cursor = Cursors.Hand

                            ProSinMdl01.StepTrn = "T1"
                            ExpBrarorexA.FlashObj = "LodQtTextAdd"
                            CmdNextStep.Visible = True
                            CmdNextStep.Top = Text828.Top + Text828.Height
                            CmdNextStep.Left = Text828.Left + Text828.Width - ProSinMdl01.ScrRate2 * 3000
                            CmdNextStep.Height = ProSinMdl01.ScrRate * 300
                            CmdNextStep.Width = ProSinMdl01.ScrRate2 * 3000
                            ExpBrarorexA.pt01 = New Point(CmdOdQtSt0.Left + 20, CmdOdQtSt0.Top + 10)
                            ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)

                            ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                            ExpBrarorexA.x1 = CInt((ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width)
                            ExpBrarorexA.y1 = CInt((ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height)
                            ExpBrarorexA.mouse_event(VBtoC2005.MouseEventFlag.MOVE_And_ABSOLUTE Or &H4000, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                            ' FlashObj2, TextFlash and FlashSec are set before Timer1 starts, so
                            ' they already hold these values when the first tick fires 200 ms
                            ' later.
                            ExpBrarorexA.FlashObj2 = "QTSTAT"
                            TextFlash.Text = "0"
                            ExpBrarorexA.FlashSec = 6
                            Timer1.Interval = 200
                            Timer1.Enabled = True
                            Timer1.Start()
                        End If
                    Else
                        ' For any item after the first, the same overlay is laid over the
                        ' description fields. It states where a complete record is saved, and the
                        ' Next Step button is replaced by CmdNextPage.
                        For j As Integer = 22 To 39
                            Me.Controls("Text1" & j).Visible = False
                            Me.Controls("Text8" & j).Top = Me.Controls("Text1" & j).Top
                            Me.Controls("Text8" & j).Left = Me.Controls("Text1" & j).Left
                            Me.Controls("Text8" & j).Height = Me.Controls("Text1" & j).Height
                            Me.Controls("Text8" & j).Width = Me.Controls("Text1" & j).Width
                            Me.Controls("Text8" & j).Visible = True
                            Me.Controls("Text8" & j).Text = ""
                        Next j
                        Text825.ForeColor = Color.Red
                        Text826.ForeColor = Color.Red
                        Text827.ForeColor = Color.Red
                        Text825.Text = "以輸入的這一筆資料內容來說, 算是完整的資料, 會存到"
                        Text826.Text = "P/I檔, 總檔[產品檔],[客戶檔],[國家檔]及[報價歷史紀"
                        Text827.Text = "錄檔]. 以後你再輸入這個編號時, 就會有資料了 !"
                        ExpBrarorexA.FlashObj = "LodQtTextAdd2"
                        CmdNextStep.Visible = False
                        CmdNextPage.Visible = True
                        CmdNextPage.Top = Text827.Top + Text827.Height
                        CmdNextPage.Left = Text827.Left + Text827.Width - ProSinMdl01.ScrRate2 * 3000
                        CmdNextPage.Height = ProSinMdl01.ScrRate * 300
                        CmdNextPage.Width = ProSinMdl01.ScrRate2 * 3000

                        ' The pointer is moved to just inside the top-left corner of CmdNextPage,
                        ' using the same screen scaling as the earlier steps.
                        ExpBrarorexA.pt01 = New Point(CmdNextPage.Left + 20, CmdNextPage.Top + 5)
                        ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)

                        ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                        ExpBrarorexA.x1 = CInt((ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width)
                        ExpBrarorexA.y1 = CInt((ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height)
                        ExpBrarorexA.mouse_event(VBtoC2005.MouseEventFlag.MOVE_And_ABSOLUTE Or &H4000, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                    End If
                Else
                End If
                If CHK = "OLDITEM" Then
                Else

                End If
            End If
        End If
    End Sub

#End Region

End Class
