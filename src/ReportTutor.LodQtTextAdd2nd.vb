' ReportTutor lays out the form for entering or editing one P/I or quotation item and, when
' TutorStatus is "Y" or "X", runs one step of a guided tutorial over the same screen.
' LodQtTextAdd2nd sizes the form from ScrRate and ScrRate2, then arranges forty label and input
' pairs in two columns, with a disabled hint box beside each of the first twenty inputs. It then
' places the extra fields, the action buttons and the check boxes. Captions, limits and check
' states are chosen from shared flags such as PIQT, Para, Para2, CaseType, CSDO, ALLDO, MAUT and
' OperMode. In tutorial mode, FlashObj2 selects which step to show, and each step moves FlashObj2
' on to a new value.
Partial Public Class ReportTutor
    Inherits Form
#Region "Tutors"


    Public Sub LodQtTextAdd2nd()
        ControlHide()
        Top = 0
        Left = 0
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2, so the layout works in
        ' a 7200 by 9600 unit grid. For example, with ScrRate2 at 0.1 the form is 960 wide.
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        ' Any PIQT value other than "PI" or "QT" leaves the title bar as it was.
        If PIQT = "PI" Then Text = "目前在輸入 P/I " & PINO & " 的資料 !!!"
        If PIQT = "QT" Then Text = "目前在輸入 報價單 " & PINO & " 的資料 !!!"
        ' The same TutorStatus test gates the tutorial steps at the end. Here it fills the item
        ' values before any control is positioned.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            TutorPiQtItemValue()
        End If
        ' X is a Double but holds only whole numbers, so CStr(X) gives "0", "1" and so on, and the
        ' built names match controls such as LblExp0.
        Dim X As Double
        For X = 0 To 1
            Controls("LblExp" & CStr(X)).Visible = True
            ' The two explanation lines are stacked 250 units apart: LblExp0 at 0 and LblExp1 at
            ' ScrRate * 250.
            Controls("LblExp" & CStr(X)).Top = CInt(ScrRate * 0 + ScrRate * X * 250)
            ' The form's Left was set to 0 above, so adding Left adds no offset unless the form
            ' has moved since.
            Controls("LblExp" & CStr(X)).Left = CInt(Left + ScrRate2 * 0)
            Controls("LblExp" & CStr(X)).Height = CInt(ScrRate * 250)
            Controls("LblExp" & CStr(X)).Width = CInt(ScrRate2 * 8000)
        Next
        ' Only an existing record with Para2 = "AM" gets the edit message, which quotes the record
        ' number NowPiRec. Both other paths show the same add message. LblExp1 is cleared on every
        ' path.
        If Rs1.RecordCount > 0 Then
            If Para2 = "AM" Then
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
        ' The save button starts at 8000 units, right where the 8000-wide explanation labels end,
        ' and it runs to 9500.
        Cmd120.Left = CInt(Left + ScrRate2 * 8000)
        Cmd120.Height = CInt(ScrRate * 400)
        Cmd120.Width = CInt(ScrRate2 * 1500)
        Cmd120.ForeColor = Color.Red
        ' The font size follows FontRate, so the caption scales with the rest of the layout.
        Cmd120.Font = New Font("細明體", CType(FontRate * 9, Single), FontStyle.Bold)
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
        ' Only the value "2" selects CBM. A blank PiQtMFaMea also gives CFT here, while Text187
        ' below reports a blank as not set.
        If Trim(PiQtMFaMea) = "2" Then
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
        ' CSDO takes precedence over ALLDO. When neither is "Y", both labels are blanked.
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
        ' These eight-space captions keep the unused label slots blank but sized.
        Label126.Text = "        "
        Label127.Text = "        "
        Label128.Text = "        "
        Label129.Text = "        "
        ' Only the order modes ODAD and ODAM label this name block for P/I. Every other Para value
        ' gets the quotation caption.
        If Para = "ODAD" Or Para = "ODAM" Then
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
        ' The limits follow the row order used by the width loop below. For example, Text18 (row
        ' 8) allows 7 characters and Text19 (row 9) allows 5, matching MaxLen for X = 8 and X = 9.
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
        ' Names are built as "Label1" or "Text1" followed by X, so X = 0 to 9 reach Label10 to
        ' Label19, and X = 10 to 39 reach Label110 to Label139.
        For X = 0 To 39
            ' MaxLen only sets the box width, at 120 units per character, so keep it in step with
            ' the MaxLength values above. For example, 22 characters gives 2640 units. X = 12
            ' shares the branch with X = 15 (8).
            If X = 0 Or X = 1 Or X = 2 Or X = 3 Then MaxLen = 22
            If X = 4 Or X = 5 Or X = 6 Or X = 7 Then MaxLen = 15
            If X = 8 Then MaxLen = 7
            If X = 9 Or X = 10 Then MaxLen = 5
            If X = 11 Or X = 13 Or X = 14 Then MaxLen = 10
            If X = 12 Or X = 15 Then MaxLen = 8
            If X = 16 Or X = 17 Or X = 18 Or X = 19 Then MaxLen = 6
            If X >= 20 Then MaxLen = 30
            ' Rows 0 to 19 form the left column. Each row also gets the hint box Text1(X+70), so X
            ' = 0 gives Text170 and X = 19 gives Text189.
            If X < 20 Then
                Controls("Label1" & CStr(X)).Visible = True
                Controls("Label1" & CStr(X)).Height = CInt(ScrRate * 277)
                Controls("Label1" & CStr(X)).Left = CInt(Left + ScrRate2 * 50)
                ' Each row sits 277 units below the previous one, starting 100 below LblExp1. For
                ' example, X = 2 is at LblExp1.Top + ScrRate * 654.
                Controls("Label1" & CStr(X)).Top = CInt(LblExp1.Top + ScrRate * (100 + X * 277))
                Controls("Label1" & CStr(X)).Width = CInt(ScrRate2 * 850)
                Controls("Text1" & CStr(X)).Visible = True
                Controls("Text1" & CStr(X)).Height = CInt(ScrRate * 277)
                Controls("Text1" & CStr(X)).Left = CInt(Left + ScrRate2 * 910)
                Controls("Text1" & CStr(X)).Top = CInt(LblExp1.Top + ScrRate * (100 + X * 277))
                Controls("Text1" & CStr(X)).Width = CInt(ScrRate2 * MaxLen * 120)
                ' The hint boxes are disabled and left out of tab order, so keyboard entry moves
                ' only through the input boxes.
                Controls("Text1" & CStr(X + 70)).Enabled = False
                Controls("Text1" & CStr(X + 70)).Visible = True
                Controls("Text1" & CStr(X + 70)).TabStop = False
                Controls("Text1" & CStr(X + 70)).Height = CInt(ScrRate * 277)
                Controls("Text1" & CStr(X + 70)).Top = CInt(LblExp1.Top + ScrRate * (100 + X * 277))
                ' The hint box starts where its input box ends and stretches to 4800 units. For X
                ' = 0, Text10 starts at 910 and is 2640 wide, so Text170 starts at 3550 and is
                ' 1250 wide (times ScrRate2, with Left at 0).
                Controls("Text1" & CStr(X + 70)).Left = Controls("Text1" & CStr(X)).Left + Controls("Text1" & CStr(X)).Width
                Controls("Text1" & CStr(X + 70)).Width = CInt(ScrRate2 * 4800 - Controls("Text1" & CStr(X + 70)).Left)
                Controls("Text1" & CStr(X + 70)).Text = ""
            Else
                Controls("Label1" & CStr(X)).Visible = True
                Controls("Label1" & CStr(X)).Height = CInt(ScrRate * 277)
                ' The right column starts at half the form width. Width is ScrRate2 * 9600, so the
                ' column begins at 4800 units, just where the hint boxes end.
                Controls("Label1" & CStr(X)).Left = CInt(Width / 2 + ScrRate2 * 50)
                ' Subtracting 5540 (20 rows of 277) lines X = 20 up with X = 0. For example, X =
                ' 21 gives 100 + 5817 - 5540 = 377, the same offset as X = 1.
                Controls("Label1" & CStr(X)).Top = CInt(LblExp1.Top + ScrRate * (100 + X * 277 - 5540))
                Controls("Label1" & CStr(X)).Width = CInt(ScrRate2 * 850)
                Controls("Text1" & CStr(X)).Visible = True
                Controls("Text1" & CStr(X)).Height = CInt(ScrRate * 277)
                Controls("Text1" & CStr(X)).Left = CInt(Width / 2 + ScrRate2 * 50 + ScrRate2 * 850)
                Controls("Text1" & CStr(X)).Top = CInt(LblExp1.Top + ScrRate * (100 + X * 277 - 5540))
                Controls("Text1" & CStr(X)).Width = CInt(ScrRate2 * MaxLen * 120)
            End If
        Next
        ' The hint boxes of the first two rows become a yellow notice about F1 help. Text170 is
        ' enabled again after the loop disabled it.
        Text170.Enabled = True
        Text170.BackColor = Color.Yellow
        Text170.ForeColor = Color.Red
        Text170.Text = "將游標移至各欄位"
        Text171.BackColor = Color.Yellow
        Text171.ForeColor = Color.Red
        Text171.Text = "按 F1 就可看說明"
        ' These hint boxes are narrowed before their buttons are placed, because each button's
        ' Left is read from the box's Left + Width. Cmd20 goes beside Text183 (row 13), Cmd119
        ' beside Text186 (row 16) and Cmd21 beside Text187 (row 17).
        Text183.Width = CInt(ScrRate2 * 800)
        Text186.Width = CInt(ScrRate2 * 800)
        Text187.Width = CInt(ScrRate2 * 800)
        Cmd20.Visible = True
        Cmd20.Top = Text183.Top
        Cmd20.Left = Text183.Left + Text183.Width
        Cmd20.Height = Text183.Height
        Cmd20.Width = CInt(ScrRate2 * 2000)
        Cmd20.ForeColor = Color.Blue
        Cmd20.Text = "要修改幣別請點此按鈕"
        Cmd21.Visible = True
        Cmd21.Top = Text187.Top
        Cmd21.Left = Text187.Left + Text187.Width
        Cmd21.Height = Text187.Height
        Cmd21.Width = CInt(ScrRate2 * 2000)
        Cmd21.ForeColor = Color.Blue
        Cmd21.Text = "要修改材積請點此按鈕"
        Cmd119.Visible = True
        Cmd119.Top = Text186.Top
        Cmd119.Left = Text186.Left + Text186.Width
        Cmd119.Height = Text186.Height
        Cmd119.Width = CInt(ScrRate2 * 2000)
        Cmd119.ForeColor = Color.Blue
        Cmd119.Text = "以長寬高算材積請點此按鈕"
        Text178.Text = "此欄位請輸數字"
        If CaseType = "RT" Then
            ' The profit line shows FPFT for CaseType "RT" and OPFT otherwise. With the "##0.00"
            ' format, 12.5 shows as "12.50" and 0 shows as "0.00".
            Text180.Text = "記錄固定利潤 " & Format(FPFT, "##0.00") & " %[公式 " & MCAC & "]"
        Else
            Text180.Text = "此筆目前利潤 " & Format(OPFT, "##0.00") & " %[公式 " & MCAC & "]"
        End If
        Text181.Text = "此欄位請輸數字"
        Text181.Enabled = True
        ' This assignment replaces the text set two lines above, so the box ends up showing the
        ' MMOUP value.
        Text181.Text = "最近成交: " & MMOUP
        Text182.Text = "訂單號碼: " & LastOdrNo
        If Trim(PiQtMfaDlr) = "" Then Text183.Text = "未設幣別" Else Text183.Text = "幣別" & PiQtMfaDlr
        Text184.Text = "此欄位請輸數字"
        Text185.Text = "輸數字,如要系統算, 輸 0"
        Text186.Text = "數字欄位"
        ' A blank value reads as not set, "2" reads as CBM and any other value reads as CFT.
        If Trim(PiQtMFaMea) = "" Then
            Text187.Text = "未設材積, "
        Else
            If Trim(PiQtMFaMea) = "2" Then
                Text187.Text = "材積" & PiQtMFaMea & ". CBM"
            Else
                Text187.Text = "材積" & PiQtMFaMea & ".CFT"
            End If
        End If
        Text188.Text = "此欄位請輸數字"
        Text189.Text = "此欄位請輸數字"

        ' Label140 starts one row below Label139, the last row of the right column, at 4850 units,
        ' the right column's label position when Left is 0.
        Label140.Visible = True
        Label140.Height = CInt(ScrRate * 277)
        Label140.Left = CInt(Left + ScrRate2 * 4850)
        Label140.Top = CInt(Label139.Top + ScrRate * 277)
        Label140.Width = CInt(ScrRate2 * 850)
        Label140.Text = "客單序號"
        Text140.Visible = True
        Text140.MaxLength = 8
        Text140.Height = CInt(ScrRate * 277)
        Text140.Left = CInt(Left + ScrRate2 * 5710)
        Text140.Top = Label140.Top
        ' MaxLength must be set before this line because the width is computed from it. The 30 is
        ' added after scaling, so 8 characters gives ScrRate2 * 960 + 30.
        Text140.Width = CInt(ScrRate2 * Text140.MaxLength * 120 + 30)

        Label141.Visible = True
        Label141.Height = CInt(ScrRate * 277)
        Label141.Left = CInt(Left + ScrRate2 * 50)
        ' The left column continues below row 19. Text141 runs from 910 to 4800 units, the full
        ' left half.
        Label141.Top = CInt(Label119.Top + ScrRate * 277)
        Label141.Width = CInt(ScrRate2 * 850)
        ' CaseType picks both the caption and the limit. HKS and RT allow 22 characters, and every
        ' other case allows 10.
        If CaseType = "HKS" Then
            Label141.Text = "SASO編號"
        Else
            If CaseType = "RT" Then
                Label141.Text = "BARCODE"
            Else
                Label141.Text = "工廠廠牌"
            End If
        End If
        Text141.Visible = True
        Text141.Height = CInt(ScrRate * 277)
        Text141.Left = CInt(Left + ScrRate2 * 910)
        Text141.Top = CInt(Text119.Top + ScrRate * 277)
        Text141.Width = CInt(ScrRate2 * 3890)
        ' Only the designer default text "TextBox1" is cleared, so a value already placed in the
        ' box stays.
        If Trim(Text141.Text) = "TextBox1" Then Text141.Text = ""
        If CaseType = "HKS" Then
            Text141.MaxLength = 22
        Else
            If CaseType = "RT" Then
                Text141.MaxLength = 22
            Else
                Text141.MaxLength = 10
            End If
        End If

        Label142.Visible = True
        Label142.Height = CInt(ScrRate * 277)
        Label142.Left = CInt(Left + ScrRate2 * 50)
        ' Label142 and Text142 form the second extra row of the left column, directly under row
        ' 141.
        Label142.Top = CInt(Label141.Top + ScrRate * 277)
        Label142.Width = CInt(ScrRate2 * 850)
        Label142.Text = "一般特註"

        Text142.Visible = True
        Text142.Height = CInt(ScrRate * 277)
        Text142.Left = CInt(Left + ScrRate2 * 910)
        Text142.Top = CInt(Text141.Top + ScrRate * 277)
        Text142.Width = CInt(ScrRate2 * 3890)
        If Trim(Text142.Text) = "TextBox1" Then Text142.Text = ""
        Text142.MaxLength = 30

        Label143.Visible = True
        Label143.Height = CInt(ScrRate * 277)
        Label143.Left = CInt(Left + ScrRate2 * 4850)
        ' Label143 sits under Label140 in the right column. Text143 spans 5710 to 9600 units, up
        ' to the form's right edge.
        Label143.Top = CInt(Label140.Top + ScrRate * 277)
        Label143.Width = CInt(ScrRate2 * 850)
        Label143.Text = "客戶特註"

        Text143.Visible = True
        Text143.Height = CInt(ScrRate * 277)
        Text143.Left = CInt(Left + ScrRate2 * 5710)
        Text143.Top = Label143.Top
        Text143.Width = CInt(ScrRate2 * 3890)
        If Trim(Text143.Text) = "TextBox1" Then Text143.Text = ""
        Text143.MaxLength = 30

        ' CmdJalrinex is always shown so the row keeps its layout. It is active only for ODAM, and
        ' otherwise it is disabled with a blank caption.
        If Para = "ODAM" Then
            CmdJalrinex.Visible = True
            CmdJalrinex.Height = CInt(ScrRate * 277)
            ' The button shares the row of Text140, starting at Text140's right edge and filling
            ' to 9600 units.
            CmdJalrinex.Top = CInt(Text139.Top + ScrRate * 277)
            CmdJalrinex.Left = Text140.Left + Text140.Width
            CmdJalrinex.Width = CInt(ScrRate2 * 9600 - CmdJalrinex.Left)
            CmdJalrinex.ForeColor = Color.Blue
            CmdJalrinex.Text = "要修改押匯報關資料者請點此處 !"
        Else
            CmdJalrinex.Visible = True
            CmdJalrinex.Enabled = False
            CmdJalrinex.Height = CInt(ScrRate * 277)
            CmdJalrinex.Top = CInt(Text139.Top + ScrRate * 277)
            CmdJalrinex.Left = Text140.Left + Text140.Width
            CmdJalrinex.Width = CInt(ScrRate2 * 9600 - CmdJalrinex.Left)
            CmdJalrinex.Text = " "
        End If

        ' One row sits 300 units below Text142: the history buttons at 0 and 1800, ChkToDbs at
        ' 3600, ChkToDes at 5400 and CmdPict at 7200. The HKS-only Cmd08 fills 8100 to 9600.
        ChkToDbs.Visible = True
        ChkToDbs.Left = CInt(Left + ScrRate2 * 3600)
        ChkToDbs.Top = CInt(Text142.Top + ScrRate * 300)
        ChkToDbs.Width = CInt(ScrRate2 * 1800)
        ChkToDbs.Height = CInt(ScrRate * 400)
        ' For HKS, the box is checked only in OperMode "AD" or "In". For other cases it is checked
        ' when MAUT is not "1". With MAUT "1" only the caption changes, and Checked keeps its
        ' earlier state.
        If CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "In" Then
                ChkToDbs.Text = "資訊 整合到各資料表"
                ChkToDbs.Checked = True
            Else
                ChkToDbs.Text = "資訊不整合到各資料表"
                ChkToDbs.Checked = False
            End If
        Else
            If MAUT <> "1" Then
                ChkToDbs.Text = "資訊 整合到各資料表"
                ChkToDbs.Checked = True
            Else
                ChkToDbs.Text = "資訊整合到總資料表"
            End If
        End If

        ChkToDes.Visible = True
        ChkToDes.Left = CInt(Left + ScrRate2 * 5400)
        ChkToDes.Top = CInt(Text142.Top + ScrRate * 300)
        ChkToDes.Width = CInt(ScrRate2 * 1800)
        ChkToDes.Height = CInt(ScrRate * 400)
        ' ChkToDes starts checked only for HKS in OperMode "AD" or "In". Every other combination
        ' clears it.
        If CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "In" Then
                ChkToDes.Checked = True
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            Else
                ChkToDes.Checked = False
                ChkToDes.Text = "廠牌品名不以此筆取代"
            End If
        Else
            ChkToDes.Checked = False
            ChkToDes.Text = "廠牌品名不以此筆取代"
        End If


        CmdPict.Visible = True
        CmdPict.Left = CInt(Left + ScrRate2 * 7200)
        CmdPict.Top = CInt(Text142.Top + ScrRate * 300)
        CmdPict.Width = CInt(ScrRate2 * 900)
        CmdPict.Height = CInt(ScrRate * 400)
        CmdPict.Text = "圖片"
        ' Cmd08 is shown only for HKS. Otherwise its visibility is not changed here.
        If CaseType = "HKS" Then
            Cmd08.Visible = True
            Cmd08.Left = CInt(Left + ScrRate2 * 8100)
            Cmd08.Top = CInt(Text142.Top + ScrRate * 300)
            Cmd08.Width = CInt(ScrRate2 * 1500)
            Cmd08.Height = CInt(ScrRate * 400)
            Cmd08.Text = "查詢工作底稿"
        End If
        For I As Integer = 0 To 1
            Controls("CmdOdQtSt" & CStr(I)).Visible = True
            Controls("CmdOdQtSt" & CStr(I)).Top = CInt(Text142.Top + ScrRate * 300)
            Controls("CmdOdQtSt" & CStr(I)).Left = CInt(Left + ScrRate2 * I * 1800)
            Controls("CmdOdQtSt" & CStr(I)).Height = CInt(ScrRate * 400)
            Controls("CmdOdQtSt" & CStr(I)).Width = CInt(ScrRate2 * 1800)
        Next
        CmdOdQtSt0.Text = "報價歷史記錄"
        CmdOdQtSt1.Text = "成交歷史記錄"
        ' MAUT "1" disables both history buttons. Any other value leaves their Enabled state
        ' untouched.
        If MAUT = "1" Then
            CmdOdQtSt0.Enabled = False
            CmdOdQtSt1.Enabled = False
        End If

        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' Only the add modes ODAD and QTAD run tutorial steps. FlashObj2 names the step to
            ' show.
            If Para = "ODAD" Or Para = "QTAD" Then
                If FlashObj2 = "QTSTAT" Then
                    ' The right-column inputs 22 to 39 are hidden, and the narration boxes Text822
                    ' to Text839 take their exact bounds, so the tutorial text appears in place of
                    ' the fields.
                    For A As Integer = 22 To 39
                        Controls("Text1" & A).Visible = False
                        Controls("Text8" & A).Top = Controls("Text1" & A).Top
                        Controls("Text8" & A).Left = Controls("Text1" & A).Left
                        Controls("Text8" & A).Height = Controls("Text1" & A).Height
                        Controls("Text8" & A).Width = Controls("Text1" & A).Width
                        Controls("Text8" & A).Visible = True
                        Controls("Text8" & A).Text = ""
                    Next
                    For A As Integer = 22 To 39
                        Controls("Text8" & A).ForeColor = Color.Red
                    Next
                    For A As Integer = 22 To 25
                        Controls("Text8" & A).ForeColor = SystemColors.WindowText
                    Next
                    Text822.Text = "前面我們在輸入 P/I 的第一筆資料時, 已經說明了"
                    Text823.Text = "各種欄位如何存到哪種資料庫. 由於在輸入那筆資料"
                    Text824.Text = "時, 系統裏面是沒有任何資料的, 現在有資料了,  "
                    Text825.Text = "我們就來告訴你, 各種 [按鈕] 的用途 ! "
                    Text826.Text = ""
                    Text827.Text = "接下來我們將滑鼠移到 [成交歷史紀錄] 那個按鈕, "
                    Text828.Text = "請你幫忙點一下或點[到下一步] 粉紅色按紐 !"
                    Text829.Text = ""
                    CmdOdQtSt0.ForeColor = SystemColors.ControlText
                    CmdOdQtSt1.ForeColor = Color.Red
                    CmdOdQtSt1.Cursor = Cursors.Hand
                    ' StepTrn and FlashObj record the tutorial position. This method only writes
                    ' them.
                    StepTrn = "T3"
                    FlashObj = "LodQtTextAdd"

                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text828.Top + Text828.Height
                    ' The next-step button is 3000 units wide and right-aligned under Text828, so
                    ' its right edge matches that line.
                    CmdNextStep.Left = CInt(Text828.Left + Text828.Width - ScrRate2 * 3000)
                    CmdNextStep.Height = CInt(ScrRate * 300)
                    CmdNextStep.Width = CInt(ScrRate2 * 3000)

                    ' The target is 20 by 10 units inside the history button's corner.
                    pt01 = New Point(CmdOdQtSt1.Left + 20, CmdOdQtSt1.Top + 10)
                    pts1 = PointToScreen(pt01)
                    Screen1 = SystemInformation.VirtualScreen
                    ' The screen point is scaled to the 0 to 65535 range. For example, on a
                    ' 1920-wide virtual screen at Left 0, X = 960 gives 32767.5, which CInt rounds
                    ' to 32768.
                    x1 = CInt((pts1.X - Screen1.Left) * 65535 / Screen1.Width)
                    y1 = CInt((pts1.Y - Screen1.Top) * 65535 / Screen1.Height)
                    ' The flag &HC001 is MOUSEEVENTF_MOVE with MOUSEEVENTF_ABSOLUTE and VIRTUALDESK, which moves
                    ' the pointer to absolute coordinates scaled 0 to 65535 across the virtual desktop. The
                    ' point is taken from the button's Left and Top as form client coordinates, so
                    ' the button must sit directly on the form.
                    mouse_event(&HC001, x1, y1, 0, 0)
                    ' The new FlashObj2 value "ODSTAT-1" differs from "ODSTAT", so the next block
                    ' does not also run in this call. Each call shows one step only.
                    FlashObj2 = "ODSTAT-1"
                    TextFlash.Text = "0"
                    ' Timer1 ticks every 200 ms. FlashSec is 10 for this step and 20 for the
                    ' currency step below.
                    FlashSec = 10
                    Timer1.Interval = 200
                    Timer1.Enabled = True
                    Timer1.Start()
                End If
                If FlashObj2 = "ODSTAT" Then
                    For A As Integer = 22 To 39
                        Controls("Text1" & A).Visible = False
                        Controls("Text8" & A).Top = Controls("Text1" & A).Top
                        Controls("Text8" & A).Left = Controls("Text1" & A).Left
                        Controls("Text8" & A).Height = Controls("Text1" & A).Height
                        Controls("Text8" & A).Width = Controls("Text1" & A).Width
                        Controls("Text8" & A).Visible = True
                        Controls("Text8" & A).Text = ""
                    Next
                    For A As Integer = 22 To 39
                        Controls("Text8" & A).ForeColor = Color.Red
                    Next
                    For A As Integer = 22 To 28
                        Controls("Text8" & A).ForeColor = SystemColors.WindowText
                    Next
                    Text822.Text = "前面我們在輸入 P/I 的第一筆資料時, 已經說明了"
                    Text823.Text = "各種欄位如何存到哪種資料庫. 由於在輸入那筆資料"
                    Text824.Text = "時, 系統裏面是沒有任何資料的, 現在有資料了,  "
                    Text825.Text = "我們就來告訴你, 各種 [按鈕] 的用途 ! "
                    Text826.Text = ""
                    Text827.Text = "接下來我們將滑鼠移到 [成交歷史紀錄] 那個按鈕, "
                    Text828.Text = "請你幫忙點一下或點[到下一步] 粉紅色按紐 !"
                    Text829.Text = ""
                    Text830.Text = "接下來我們將滑鼠移到 [要修改幣別請點此按鈕] 那個"
                    Text831.Text = "按鈕,請你幫忙點一下或點[到下一步] 粉紅色按紐 !"
                    CmdOdQtSt0.ForeColor = SystemColors.ControlText
                    CmdOdQtSt1.ForeColor = SystemColors.ControlText
                    ' Both history buttons are disabled so that only the highlighted Cmd20 is
                    ' offered.
                    CmdOdQtSt0.Enabled = False
                    CmdOdQtSt1.Enabled = False
                    Cmd20.Cursor = Cursors.Hand
                    Cmd20.ForeColor = Color.Red

                    CmdNextStep.Visible = True
                    ' This time the next-step button is anchored under Text831, the last narration
                    ' line used in this step.
                    CmdNextStep.Top = Text831.Top + Text831.Height
                    CmdNextStep.Left = CInt(Text831.Left + Text831.Width - ScrRate2 * 3000)
                    CmdNextStep.Height = CInt(ScrRate * 300)
                    CmdNextStep.Width = CInt(ScrRate2 * 3000)
                    ' The pointer is moved to Cmd20 with the same scaling as the earlier step, and
                    ' FlashObj2 then becomes "CMD20" for the following step.
                    pt01 = New Point(Cmd20.Left + 20, Cmd20.Top + 10)
                    pts1 = PointToScreen(pt01)
                    Screen1 = SystemInformation.VirtualScreen
                    x1 = CInt((pts1.X - Screen1.Left) * 65535 / Screen1.Width)
                    y1 = CInt((pts1.Y - Screen1.Top) * 65535 / Screen1.Height)
                    mouse_event(&HC001, x1, y1, 0, 0)
                    FlashObj2 = "CMD20"
                    TextFlash.Text = "0"
                    FlashSec = 20
                    Timer1.Interval = 200
                    Timer1.Enabled = True
                    Timer1.Start()
                End If
            End If
        End If


    End Sub


#End Region
End Class
