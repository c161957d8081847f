' Builds the entry screen for adding or amending one product line of a quote or P/I, after calling
' ControlHide and, in tutor mode, TutorPiQtItemValue. It places two instruction labels, a save
' button, forty label and text box rows in two columns with grey hint boxes beside the first
' twenty, and extra fields, checkboxes and buttons below them. Every position and size is a design
' number multiplied by ProSinMdl01.ScrRate (vertical) or ScrRate2 (horizontal). Captions and
' enabled states come from shared state: Rs1, Para, Para2, CaseType, CSDO, ALLDO, OperMode, MAUT,
' TutorStatus and ExpTableStru values. Later rows take their Top from controls placed earlier, so
' the order of the blocks matters.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Runtime.InteropServices
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Sub LodQtTextAddOLD()
        ControlHide()
        ' Tutor mode is "Y" or "X". The same test near the end shows the help button and sets the
        ' help codes.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then TutorPiQtItemValue()

        ' i is a Double but is only used as a whole-number index and joined to control names. A
        ' Double 0 converts to "0", so the names come out as "LblExp0", "Label10" and so on.
        Dim i As Double
        For i = 0 To 1
            Controls("LblExp" & i).Visible = True
            ' Each label is 250 high. i = 0 gives Top 0 and i = 1 gives Top 250 × ScrRate, so the
            ' two lines stack with no gap.
            Controls("LblExp" & i).Top = ProSinMdl01.ScrRate * 0 + ProSinMdl01.ScrRate * i * 250 '上下位置
            Controls("LblExp" & i).Left = ProSinMdl01.ScrRate2 * 0 '距離左邊
            Controls("LblExp" & i).Height = ProSinMdl01.ScrRate * 250 '高度
            Controls("LblExp" & i).Width = ProSinMdl01.ScrRate2 * 8000 '寬度
        Next i
        If ProSinMdl01.Rs1.RecordCount > 0 Then
            ' Para2 "AM" is only checked when Rs1 has records. It shows the record number NowPiRec
            ' and offers ESC to leave without saving. Both other branches show the same add-mode
            ' message.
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
        Cmd120.Top = 0 '上下位置
        ' Sits just right of the instruction labels, which are 8000 wide.
        Cmd120.Left = ProSinMdl01.ScrRate2 * 8000 '距離左邊
        Cmd120.Height = ProSinMdl01.ScrRate * 400 '高度
        Cmd120.Width = ProSinMdl01.ScrRate2 * 1500 '寬度
        Cmd120.ForeColor = Color.Red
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
        Label112.ForeColor = Color.Red
        Label112.Text = "工廠代碼"
        Label113.Text = "報價成本"
        Label114.Text = "採購成本"
        Label115.Text = "單位材積"
        Label116.Text = "一箱/PCS"
        ' A PiQtMFaMea of "2" selects cubic metres. Any other value, blank included, selects cubic
        ' feet for this label.
        If ExpTableStru.PiQtMFaMea = "2" Then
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
        ' CSDO is tested before ALLDO, so when both are "Y" the red customer-file caption wins.
        If CSDO = "Y" Then
            Label124.ForeColor = Color.Red
            Label124.Text = "由客戶檔"
            Label125.Text = "調出"
        Else
            If ALLDO = "Y" Then
                Label124.ForeColor = Color.Blue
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
        ' Para "ODAD" or "ODAM" gives P/I wording. Every other Para gives quote wording.
        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
            Label130.Text = "P/I 用品"
        Else
            Label130.Text = "報價單品"
        End If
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

        ' These limits match the MaxLen table in the loop below, which only sizes the boxes. The
        ' exception is Text112: index 12 hits no case in the loop, so it keeps MaxLen 10 from i =
        ' 11 and is drawn 1200 × ScrRate2 wide.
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

        ' Rows 0–19 go in the left column and 20–39 in the right column. MaxLen is only assigned
        ' in matching cases, so a value carries over to any index that matches none.
        For i = 0 To 39
            If i = 0 Or i = 1 Or i = 2 Or i = 3 Then
                MaxLen = 22
            End If
            If i = 4 Or i = 5 Or i = 6 Or i = 7 Then
                MaxLen = 15
            End If
            If i = 8 Then
                MaxLen = 7
            End If
            If i = 9 Or i = 10 Then
                MaxLen = 5
            End If
            If i = 11 Or i = 13 Or i = 14 Then
                MaxLen = 10
            End If
            If i = 15 Then
                MaxLen = 8
            End If
            If i = 16 Or i = 17 Or i = 18 Or i = 19 Then
                MaxLen = 6
            End If
            If i >= 20 Then
                MaxLen = 30
            End If

            ' Left column: label at x 50, input at x 910, both 277 high. The row pitch is 277 and
            ' starts 100 below LblExp1.
            If i < 20 Then
                Controls("Label1" & i).Visible = True
                Controls("Label1" & i).Height = ProSinMdl01.ScrRate * 277 '高度
                Controls("Label1" & i).Left = ProSinMdl01.ScrRate2 * 50  '距離左邊
                ' Example with LblExp1.Top = 250 × ScrRate: row 3 gets Top = ScrRate × (250 + 100
                ' + 831) = 1181 × ScrRate.
                Controls("Label1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + i * 277) '上下位置
                Controls("Label1" & i).Width = ProSinMdl01.ScrRate2 * 850 '寬度

                Controls("Text1" & i).Visible = True
                Controls("Text1" & i).Height = ProSinMdl01.ScrRate * 277 '高度
                Controls("Text1" & i).Left = ProSinMdl01.ScrRate2 * 910
                Controls("Text1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + i * 277) '上下位置
                ' Width grows with the character limit. 22 characters gives 22 × 120 = 2640 ×
                ' ScrRate2.
                Controls("Text1" & i).Width = ProSinMdl01.ScrRate2 * MaxLen * 120 '寬度

                ' The matching hint box Text1(i+70), meaning Text170 to Text189, is disabled and
                ' skipped by Tab. It starts where the input ends and stretches to x = 4800 ×
                ' ScrRate2.
                Controls("Text1" & (i + 70)).Enabled = False
                Controls("Text1" & (i + 70)).Visible = True
                Controls("Text1" & (i + 70)).TabStop = False
                Controls("Text1" & (i + 70)).Height = ProSinMdl01.ScrRate * 277 '高度
                Controls("Text1" & (i + 70)).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + i * 277) '上下位置
                ' For rows 0–3, the input runs from 910 to 3550, so the hint box is 4800 − 3550 =
                ' 1250 × ScrRate2 wide.
                Controls("Text1" & (i + 70)).Left = Controls("Text1" & i).Left + Controls("Text1" & i).Width   '距離左邊
                Controls("Text1" & (i + 70)).Width = ProSinMdl01.ScrRate2 * 4800 - Controls("Text1" & (i + 70)).Left '寬度
                ' Cleared here so the hint texts set further down are the only content.
                Controls("Text1" & (i + 70)).Text = ""
            Else
                Controls("Label1" & i).Visible = True
                Controls("Label1" & i).Height = ProSinMdl01.ScrRate * 277 '高度
                ' Right column starts at half the form's own Width. The input follows its 850-wide
                ' label.
                Controls("Label1" & i).Left = Width / 2 + ProSinMdl01.ScrRate2 * 50  '距離左邊
                ' Subtracting 5540 = 20 × 277 lines row 20 up with row 0, row 21 with row 1, and
                ' so on.
                Controls("Label1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + i * 277 - 5540) '上下位置
                Controls("Label1" & i).Width = ProSinMdl01.ScrRate2 * 850 '寬度

                Controls("Text1" & i).Visible = True
                Controls("Text1" & i).Height = ProSinMdl01.ScrRate * 277 '高度
                Controls("Text1" & i).Left = Width / 2 + ProSinMdl01.ScrRate2 * 50 + ProSinMdl01.ScrRate2 * 850
                Controls("Text1" & i).Top = LblExp1.Top + ProSinMdl01.ScrRate * (100 + i * 277 - 5540) '上下位置
                Controls("Text1" & i).Width = ProSinMdl01.ScrRate2 * MaxLen * 120 '寬度
            End If
        Next i
        ' The loop disabled Text170. This turns it back on and uses it with Text171 for the F1
        ' help hint.
        Text170.Enabled = True
        Text170.BackColor = Color.Yellow
        Text170.ForeColor = Color.Red
        Text170.Text = "將游標移至各欄位"
        Text171.BackColor = Color.Yellow
        Text171.ForeColor = Color.Red
        Text171.Text = "按 F1 就可看說明"

        ' These three hint boxes are narrowed to 800 so the currency, volume and dimensions
        ' buttons can sit directly to their right.
        Text183.Width = ProSinMdl01.ScrRate2 * 800
        Text186.Width = ProSinMdl01.ScrRate2 * 800
        Text187.Width = ProSinMdl01.ScrRate2 * 800

        Cmd20.Visible = True
        Cmd20.Top = Text183.Top '上下位置
        Cmd20.Left = Text183.Left + Text183.Width '距離左邊
        Cmd20.Height = Text183.Height '高度
        Cmd20.Width = ProSinMdl01.ScrRate2 * 2000 '寬度
        Cmd20.ForeColor = Color.Blue
        Cmd20.Text = "要修改幣別請點此按鈕"

        Cmd21.Visible = True
        Cmd21.Top = Text187.Top '上下位置
        Cmd21.Left = Text187.Left + Text187.Width '距離左邊
        Cmd21.Height = Text187.Height '高度
        Cmd21.Width = ProSinMdl01.ScrRate2 * 2000 '寬度
        Cmd21.ForeColor = Color.Blue
        Cmd21.Text = "要修改材積請點此按鈕"

        Cmd119.Visible = True
        Cmd119.Top = Text186.Top '上下位置
        Cmd119.Left = Text186.Left + Text186.Width '距離左邊
        Cmd119.Height = Text186.Height '高度
        Cmd119.Width = ProSinMdl01.ScrRate2 * 2000 '寬度
        Cmd119.ForeColor = Color.Blue
        Cmd119.Text = "以長寬高算材積請點此按鈕"

        Text178.Text = "此欄位請輸數字"
        ' For CaseType "RT" the hint shows the fixed profit FPFT, and other types show the
        ' record's OPFT, both with the MCAC formula. "##0.00" formats 12.5 as "12.50".
        If ProSinMdl01.CaseType = "RT" Then
            Text180.Text = "記錄固定利潤 " & Format(FPFT, "##0.00") & " %[公式 " & ExpTableStru.MCAC & "]"
        Else
            ' Case types STA, STB and STM lock the profit hint box and colour it red.
            If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                Text180.Enabled = False
                Text180.BackColor = Color.Red
            End If

            Text180.Text = "此筆目前利潤 " & Format(ExpTableStru.OPFT, "##0.00") & " %[公式 " & ExpTableStru.MCAC & "]"
        End If
        ' For "RT" with GG above zero, a "*" in the current Rs1 record's USD field marks the price
        ' as locked. Otherwise it shows the last deal price MMOUP. RT with GG of zero or less
        ' shows only the number prompt.
        If ProSinMdl01.CaseType = "RT" Then
            If ProSinMdl01.GG > 0 Then
                If Trim(ProSinMdl01.Rs1.Fields("USD").Value) = "*" Then
                    Text181.Text = "價錢已鎖定*"
                Else
                    Text181.Text = "最近成交: " & MMOUP
                End If
            Else
                Text181.Text = "此欄位請輸數字"
            End If
        Else
            ' Outside "RT" this prompt is overwritten two lines later, so the box ends up showing
            ' the last deal price MMOUP.
            Text181.Text = "此欄位請輸數字"
            Text181.Enabled = True
            Text181.Text = "最近成交: " & MMOUP
        End If
        Text182.Text = "訂單號碼: " & LastOdrNo
        ' A blank or all-space currency shows "not set". Otherwise the currency code follows the
        ' caption.
        If Trim(ExpTableStru.PiQtMfaDlr) = "" Then
            Text183.Text = "未設幣別"
        Else
            Text183.Text = "幣別" & ExpTableStru.PiQtMfaDlr
        End If
        Text184.Text = "此欄位請輸數字"
        Text185.Text = "輸數字,如要系統算, 輸 0"
        Text186.Text = "數字欄位"
        ' Unlike the label above, a blank unit is reported as unset. "2" reads as CBM and any
        ' other value as CFT.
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
        ' Customer order serial sits one row below the last right-hand row (Label139) at x 4850.
        ' Its input is at x 5710.
        Label140.Visible = True
        Label140.Height = ProSinMdl01.ScrRate * 277 '高度
        Label140.Left = ProSinMdl01.ScrRate2 * 4850 '距離左邊
        Label140.Top = Label139.Top + ProSinMdl01.ScrRate * 277 '上下位置
        Label140.Width = ProSinMdl01.ScrRate2 * 850 '寬度
        Label140.Text = "客單序號"
        Text140.Visible = True
        Text140.MaxLength = 8
        Text140.Height = ProSinMdl01.ScrRate * 277 '高度
        Text140.Left = ProSinMdl01.ScrRate2 * 5710
        Text140.Top = Label140.Top '上下位置
        ' The +30 is added after scaling, so it stays fixed at any screen rate. With 8 characters
        ' the box is 960 × ScrRate2 + 30.
        Text140.Width = ProSinMdl01.ScrRate2 * Text140.MaxLength * 120 + 30 '寬度
        Label141.Visible = True
        Label141.Height = ProSinMdl01.ScrRate * 277 '高度
        Label141.Left = ProSinMdl01.ScrRate2 * 50 '距離左邊
        ' Label141 and Text141 take the row just below left-hand row 19.
        Label141.Top = Label119.Top + ProSinMdl01.ScrRate * 277 '上下位置
        Label141.Width = ProSinMdl01.ScrRate2 * 850 '寬度
        ' The caption and the length limit of Text141 both depend on CaseType. HKS and RT allow 22
        ' characters and every other type allows 10.
        If ProSinMdl01.CaseType = "HKS" Then
            Label141.Text = "SASO編號"
        Else
            If ProSinMdl01.CaseType = "RT" Then
                Label141.Text = "TAX NO."
            Else
                Label141.Text = "工廠廠牌"
            End If
        End If
        Text141.Visible = True
        Text141.Height = ProSinMdl01.ScrRate * 277 '高度
        Text141.Left = ProSinMdl01.ScrRate2 * 910
        Text141.Top = Text119.Top + ProSinMdl01.ScrRate * 277 '上下位置
        Text141.Width = ProSinMdl01.ScrRate2 * 3890 '寬度
        ' Clears the designer's default "TextBox1" text if it is still there, so that placeholder
        ' is never taken as data.
        If Trim(Text141.Text) = "TextBox1" Then Text141.Text = ""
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
        Label142.Height = ProSinMdl01.ScrRate * 277 '高度
        Label142.Left = ProSinMdl01.ScrRate2 * 50 '距離左邊
        Label142.Top = Label141.Top + ProSinMdl01.ScrRate * 277 '上下位置
        Label142.Width = ProSinMdl01.ScrRate2 * 850 '寬度
        Label142.Text = "一般特註"
        Text142.Visible = True
        Text142.Height = ProSinMdl01.ScrRate * 277 '高度
        Text142.Left = ProSinMdl01.ScrRate2 * 910
        Text142.Top = Text141.Top + ProSinMdl01.ScrRate * 277 '上下位置
        Text142.Width = ProSinMdl01.ScrRate2 * 3890 '寬度
        If Trim(Text142.Text) = "TextBox1" Then Text142.Text = ""
        Text142.MaxLength = 30

        Label143.Visible = True
        Label143.Height = ProSinMdl01.ScrRate * 277 '高度
        Label143.Left = ProSinMdl01.ScrRate2 * 4850   '距離左邊
        Label143.Top = Label140.Top + ProSinMdl01.ScrRate * 277 '上下位置
        Label143.Width = ProSinMdl01.ScrRate2 * 850 '寬度
        Label143.Text = "客戶特註"
        Text143.Visible = True
        Text143.Height = ProSinMdl01.ScrRate * 277 '高度
        Text143.Left = ProSinMdl01.ScrRate2 * 5710
        Text143.Top = Label143.Top '上下位置
        Text143.Width = ProSinMdl01.ScrRate2 * 3890 '寬度
        If Trim(Text143.Text) = "TextBox1" Then Text143.Text = ""
        Text143.MaxLength = 30
        ' The button always takes the same spot, from the end of Text140 to x = 9600 × ScrRate2.
        ' Only "ODAM" gives it a caption. Other modes disable it with a blank caption, while
        ' "ODAM" leaves Enabled as it was.
        If ProSinMdl01.Para = "ODAM" Then
            CmdJalrinex.Visible = True
            CmdJalrinex.Height = ProSinMdl01.ScrRate * 277 '高度
            CmdJalrinex.Top = Text139.Top + ProSinMdl01.ScrRate * 277 '上下位置
            CmdJalrinex.Left = Text140.Left + Text140.Width   '距離左邊
            CmdJalrinex.Width = ProSinMdl01.ScrRate2 * 9600 - CmdJalrinex.Left  '寬度
            CmdJalrinex.ForeColor = Color.Blue
            CmdJalrinex.Text = "要修改押匯報關資料者請點此處 !"
        Else
            CmdJalrinex.Visible = True
            CmdJalrinex.Enabled = False
            CmdJalrinex.Height = ProSinMdl01.ScrRate * 277 '高度
            CmdJalrinex.Top = Text139.Top + ProSinMdl01.ScrRate * 277 '上下位置
            CmdJalrinex.Left = Text140.Left + Text140.Width   '距離左邊
            CmdJalrinex.Width = ProSinMdl01.ScrRate2 * 9600 - CmdJalrinex.Left  '寬度
            CmdJalrinex.Text = " "
        End If

        ' The two checkboxes sit in one button row 300 below Text142, along with the history
        ' buttons (x 0 and 1800), the picture button (x 7200) and, for HKS, Cmd08 (x 8100).
        ChkToDbs.Visible = True
        ChkToDbs.Left = ProSinMdl01.ScrRate2 * 3600 '距離左邊
        ChkToDbs.Top = Text142.Top + ProSinMdl01.ScrRate * 300 '上下位置
        ChkToDbs.Width = ProSinMdl01.ScrRate2 * 1800            '寬度
        ChkToDbs.Height = ProSinMdl01.ScrRate * 400           '高度
        ' For HKS, merging into the other tables is on only when OperMode is "AD" or "In". Every
        ' other case type always starts with it checked.
        If ProSinMdl01.CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "In" Then
                ChkToDbs.Text = "資訊 整合到各資料表"
                ChkToDbs.Checked = True
            Else
                ChkToDbs.Text = "資訊不整合到各資料表"
                ChkToDbs.Checked = False
            End If
        Else
            ChkToDbs.Text = "資訊 整合到各資料表"
            ChkToDbs.Checked = True
        End If
        ChkToDes.Visible = True
        ChkToDes.Left = ProSinMdl01.ScrRate2 * 5400 '距離左邊
        ChkToDes.Top = Text142.Top + ProSinMdl01.ScrRate * 300 '上下位置
        ChkToDes.Width = ProSinMdl01.ScrRate2 * 1800            '寬度
        ChkToDes.Height = ProSinMdl01.ScrRate * 400           '高度
        ' HKS forces the replace-brand-and-name option from OperMode. Other types keep the
        ' checkbox's current state and only match the caption to it.
        If ProSinMdl01.CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "In" Then
                ChkToDes.Checked = True
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            Else
                ChkToDes.Checked = False
                ChkToDes.Text = "廠牌品名不以此筆取代"
            End If
        Else
            If Not ChkToDes.Checked Then
                ChkToDes.Text = "廠牌品名不以此筆取代"
            Else
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            End If
        End If

        CmdPict.Visible = True
        CmdPict.Left = ProSinMdl01.ScrRate2 * 7200 '距離左邊
        CmdPict.Top = Text142.Top + ProSinMdl01.ScrRate * 300 '上下位置
        CmdPict.Width = ProSinMdl01.ScrRate2 * 900           '寬度
        CmdPict.Height = ProSinMdl01.ScrRate * 400           '高度
        CmdPict.Text = "圖片"
        If ProSinMdl01.CaseType = "HKS" Then
            Cmd08.Visible = True
            Cmd08.Left = ProSinMdl01.ScrRate2 * 8100
            Cmd08.Top = Text142.Top + ProSinMdl01.ScrRate * 300
            Cmd08.Width = ProSinMdl01.ScrRate2 * 1500 '寬度
            Cmd08.Height = ProSinMdl01.ScrRate * 400 '高度
            Cmd08.Text = "查詢工作底稿"

        End If

        For i = 0 To 1
            Controls("CmdOdQtSt" & i).Visible = True
            Controls("CmdOdQtSt" & i).Top = Text142.Top + ProSinMdl01.ScrRate * 300 '上下位置
            Controls("CmdOdQtSt" & i).Left = ProSinMdl01.ScrRate2 * (i * 1800)  '距離左邊
            Controls("CmdOdQtSt" & i).Height = ProSinMdl01.ScrRate * 400 '高度
            Controls("CmdOdQtSt" & i).Width = ProSinMdl01.ScrRate2 * 1800 '寬度  建成長方形
        Next i
        CmdOdQtSt0.Text = "報價歷史記錄"
        CmdOdQtSt1.Text = "成交歷史記錄"

        ' MAUT "1" disables both history buttons while leaving them visible.
        If ProSinMdl01.MAUT = "1" Then
            CmdOdQtSt0.Enabled = False
            CmdOdQtSt1.Enabled = False
        End If

        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            CmdHelp.Visible = True
            CmdHelp.Text = "請點此按鈕看說明 !!!"
            ' Both help keys point at this screen so the tutor and help lookups open its page.
            ExpBrarorexA.FlashObj = "LodQtTextAdd"
            ExpBrarorexA.HelpCode = "LodQtTextAdd"
        End If
        ' CHK "OLDITEM" starts input at row 8, the order quantity Text18. Otherwise it starts at
        ' row 0, Text10. T1 records the index of the field that gets focus.
        If CHK = "OLDITEM" Then
            T1 = 8
            Text18.Focus()
        Else
            T1 = 0
            Text10.Focus()
        End If
    End Sub
End Class
