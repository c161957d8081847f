' Builds and fills the item-entry area of the form at run time by placing, captioning and
' colouring controls that must already exist. PanelText2 (Azure, left) holds the order and item
' fields Label20–Label212 with Text20–Text212, plus the input-choice group box. PanelText1 (Coral,
' to its right) holds the carton fields Label10–Label17 with Text10–Text17. Every size and
' position is a fixed unit count multiplied by ScrRate (vertical) or ScrRate2 (horizontal), and
' font sizes are multiplied by FontRate, so the layout follows those shared scale factors.
' Captions depend on ItmOrCsRec and ProSinMdl01.CaseType, and the final branch on Para2, InputTrn
' and AmDLTrn decides which fields are cleared before focus goes to Text20.
Partial Public Class PkStmOneScreen2RT
    Inherits Form

    ''' <summary>
    ''' Layout is rebuilt on every call, and the method ends by resetting T1 and moving focus, so
    ''' calling it again also restarts entry. Fields may be cleared or kept depending on the flags
    ''' it reads.
    ''' </summary>
    Sub PiodrItemInput()
        PanelText2.Visible = True
        PanelText2.BackColor = Color.Azure
        ' Both panels share this Top, 30 units below BtnMainPi, and the same 1200-unit height, so
        ' they sit level as one strip.
        PanelText2.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 30
        PanelText2.Left = 0
        PanelText2.Height = ScrRate * 1200
        PanelText2.Width = ScrRate2 * 5800
        '-----------------------------------------ITM
        PanelText1.Visible = True
        PanelText1.BackColor = Color.Coral
        PanelText1.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 30
        ' PanelText1 starts exactly where PanelText2 ends, so with ScrRate2 = 1 it spans 5800 to
        ' 9600.
        PanelText1.Left = PanelText2.Left + PanelText2.Width
        PanelText1.Height = ScrRate * 1200
        PanelText1.Width = ScrRate2 * 3800
        BtnPkgExp.Visible = True
        BtnPkgExp.Top = PanelText1.Top + ScrRate * 0
        BtnPkgExp.Left = PanelText1.Width - ScrRate2 * 950
        BtnPkgExp.Height = ScrRate * 800
        BtnPkgExp.Width = ScrRate * 900
        BtnPkgExp.Text = "裝箱單輸入方式說明"
        For J As Integer = 0 To 3
            ' ControlCollection lookup by name searches only the panel's direct children and
            ' returns Nothing when no name matches. Each of Label20–Label23 and Text20–Text23 must
            ' therefore sit directly in PanelText2, or the property access throws.
            PanelText2.Controls("Label2" & CStr(J)).Visible = True
            PanelText2.Controls("Label2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            ' This is the first column, one row per J on a 250-unit pitch: J = 2 gives Top = 500 ×
            ' ScrRate. Each 200-unit-high control leaves a 50-unit gap below it.
            PanelText2.Controls("Label2" & CStr(J)).Top = ScrRate * 250 * J
            PanelText2.Controls("Label2" & CStr(J)).Left = PanelText2.Left
            PanelText2.Controls("Label2" & CStr(J)).Height = ScrRate * 200
            PanelText2.Controls("Label2" & CStr(J)).Width = ScrRate2 * 550
            PanelText2.Controls("Text2" & CStr(J)).Visible = True
            PanelText2.Controls("Text2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            PanelText2.Controls("Text2" & CStr(J)).Top = PanelText2.Controls("Label2" & CStr(J)).Top
            PanelText2.Controls("Text2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 550
            PanelText2.Controls("Text2" & CStr(J)).Width = ScrRate2 * 1300
            PanelText2.Controls("Text2" & CStr(J)).Height = ScrRate * 200
        Next

        For J As Integer = 4 To 7
            PanelText2.Controls("Label2" & CStr(J)).Visible = True
            PanelText2.Controls("Label2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            ' The second column reuses rows 0–3 by subtracting 4. For J = 5, Top = 250 × ScrRate
            ' and the text box's Left = 2500 × ScrRate2.
            PanelText2.Controls("Label2" & CStr(J)).Top = ScrRate * 250 * (J - 4)
            PanelText2.Controls("Label2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 1900
            PanelText2.Controls("Label2" & CStr(J)).Height = ScrRate * 200
            PanelText2.Controls("Label2" & CStr(J)).Width = ScrRate2 * 600
            PanelText2.Controls("Text2" & CStr(J)).Visible = True
            PanelText2.Controls("Text2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            PanelText2.Controls("Text2" & CStr(J)).Top = ScrRate * 250 * (J - 4)
            PanelText2.Controls("Text2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 2500
            PanelText2.Controls("Text2" & CStr(J)).Width = ScrRate2 * 1300
            PanelText2.Controls("Text2" & CStr(J)).Height = ScrRate * 200
        Next
        For J As Integer = 8 To 10
            PanelText2.Controls("Label2" & CStr(J)).Visible = True
            PanelText2.Controls("Label2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            PanelText2.Controls("Label2" & CStr(J)).Top = ScrRate * 250 * (J - 8)
            PanelText2.Controls("Label2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 3900
            PanelText2.Controls("Label2" & CStr(J)).Height = ScrRate * 200
            PanelText2.Controls("Label2" & CStr(J)).Width = ScrRate2 * 600
            PanelText2.Controls("Text2" & CStr(J)).Visible = True
            PanelText2.Controls("Text2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            PanelText2.Controls("Text2" & CStr(J)).Top = ScrRate * 250 * (J - 8)
            PanelText2.Controls("Text2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 4500
            ' Text28–Text210 are 600 units wide, narrower than the 1300 used in the first two
            ' columns.
            PanelText2.Controls("Text2" & CStr(J)).Width = ScrRate2 * 600
            PanelText2.Controls("Text2" & CStr(J)).Height = ScrRate * 200
        Next
        For J As Integer = 11 To 12
            If J = 11 Then
                PanelText2.Controls("Label2" & CStr(J)).Visible = True
                PanelText2.Controls("Label2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
                ' Label211 goes 300 units below Label210: 500 + 300 = 800 × ScrRate, the fourth
                ' row of this column. Label212 and both text boxes share that row, at x 4300, 4800
                ' and 5200.
                PanelText2.Controls("Label2" & CStr(J)).Top = Label210.Top + ScrRate * 300
                PanelText2.Controls("Label2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 3900
                PanelText2.Controls("Label2" & CStr(J)).Height = ScrRate * 200
                PanelText2.Controls("Label2" & CStr(J)).Width = ScrRate2 * 400
                PanelText2.Controls("Text2" & CStr(J)).Visible = True
                PanelText2.Controls("Text2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
                PanelText2.Controls("Text2" & CStr(J)).Top = Label210.Top + ScrRate * 300
                PanelText2.Controls("Text2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 4300
                PanelText2.Controls("Text2" & CStr(J)).Width = ScrRate2 * 500
                PanelText2.Controls("Text2" & CStr(J)).Height = ScrRate * 200
            End If
            If J = 12 Then
                PanelText2.Controls("Label2" & CStr(J)).Visible = True
                PanelText2.Controls("Label2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
                PanelText2.Controls("Label2" & CStr(J)).Top = Label210.Top + ScrRate * 300
                PanelText2.Controls("Label2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 4800
                PanelText2.Controls("Label2" & CStr(J)).Height = ScrRate * 200
                PanelText2.Controls("Label2" & CStr(J)).Width = ScrRate2 * 400
                PanelText2.Controls("Text2" & CStr(J)).Visible = True
                PanelText2.Controls("Text2" & CStr(J)).Font = New Font("細明體", FontRate * 8)
                PanelText2.Controls("Text2" & CStr(J)).Top = Label210.Top + ScrRate * 300
                PanelText2.Controls("Text2" & CStr(J)).Left = PanelText2.Left + ScrRate2 * 5200
                PanelText2.Controls("Text2" & CStr(J)).Width = ScrRate2 * 500
                PanelText2.Controls("Text2" & CStr(J)).Height = ScrRate * 200
            End If
        Next
        ' Only the four first-column labels are right-aligned, so their text sits against the text
        ' boxes that start at 550.
        Label20.TextAlign = ContentAlignment.MiddleRight
        Label21.TextAlign = ContentAlignment.MiddleRight
        Label22.TextAlign = ContentAlignment.MiddleRight
        Label23.TextAlign = ContentAlignment.MiddleRight
        Label20.ForeColor = Color.Red
        Label21.ForeColor = Color.Red
        Label22.ForeColor = Color.Red
        Label23.ForeColor = Color.Red
        Label24.ForeColor = Color.Red
        Label25.ForeColor = Color.Red
        Label26.ForeColor = Color.Red
        Label27.ForeColor = Color.Red
        Label28.ForeColor = Color.DeepPink
        Label29.ForeColor = Color.DeepPink
        Label210.ForeColor = Color.DeepPink
        Text20.BorderStyle = BorderStyle.FixedSingle
        Text21.BorderStyle = BorderStyle.FixedSingle
        Text22.BorderStyle = BorderStyle.FixedSingle
        Text23.BorderStyle = BorderStyle.FixedSingle
        Text24.BorderStyle = BorderStyle.FixedSingle
        Text25.BorderStyle = BorderStyle.FixedSingle
        Text26.BorderStyle = BorderStyle.FixedSingle
        Text27.BorderStyle = BorderStyle.FixedSingle
        Text28.BorderStyle = BorderStyle.FixedSingle
        Text29.BorderStyle = BorderStyle.FixedSingle
        Text210.BorderStyle = BorderStyle.FixedSingle
        Text28.BackColor = Color.AliceBlue
        Text29.BackColor = Color.AliceBlue
        Text210.BackColor = Color.AliceBlue
        ' This must come after the first loop, which gave Text21 a width of 1300. Moving it above
        ' that loop would lose the narrower 600-unit width.
        Text21.Width = ScrRate2 * 600

        CmdItmCsRec.Visible = True
        CmdItmCsRec.Font = New Font("細明體", FontRate * 8)
        CmdItmCsRec.Top = ScrRate * 250
        CmdItmCsRec.Left = PanelText2.Left + ScrRate2 * 1150
        CmdItmCsRec.Height = ScrRate * 250
        CmdItmCsRec.Width = ScrRate2 * 700
        ' With ItmOrCsRec = "ITM" the button offers switching to customer sequence numbers, while
        ' Label21 asks for the row number. Otherwise both captions flip to the other mode. The
        ' button itself does not change ItmOrCsRec here.
        If ItmOrCsRec = "ITM" Then
            CmdItmCsRec.Text = "改依客序號"
        Else
            CmdItmCsRec.Text = "改依訂序號"
        End If
        Label20.Text = "訂單號碼"
        If ItmOrCsRec = "ITM" Then
            Label21.Text = "  第幾筆"
        Else
            Label21.Text = "  客序號"
        End If
        Label22.Text = "原廠編號"
        Label23.Text = "公司編號"
        Label24.Text = "客戶編號"
        Label25.Text = "工廠編號"
        Label26.Text = "有幾箱貨"
        Label27.Text = "1 箱數量"
        Label28.Text = "訂購數量"
        Label29.Text = "已出數量"
        Label210.Text = "此PKG出"
        Label211.Text = "入庫"
        Label212.Text = "出庫"
        ' The two branches set identical geometry and captions. The only difference is that
        ' CaseType "RT" keeps the group box hidden, so its two radio buttons are laid out but not
        ' shown.
        If ProSinMdl01.CaseType = "RT" Then
            GpBoxInputType.Visible = False
            GpBoxInputType.Font = New Font("細明體", FontRate * 8)
            ' This gives the same Top as Label211 (800 × ScrRate) and a Left 50 units before
            ' Label210. The group box shares that row with the in/out fields.
            GpBoxInputType.Top = Label210.Top + ScrRate * 300
            GpBoxInputType.Left = Label210.Left - ScrRate2 * 50
            GpBoxInputType.Height = ScrRate * 400
            GpBoxInputType.Width = ScrRate2 * 2400
            GpBoxInputType.Text = "輸入選擇"
            RdBtnInput0.Visible = True
            ' Radio-button Left and Top are relative to the group box, and Left here is scaled by
            ' ScrRate rather than ScrRate2.
            RdBtnInput0.Left = ScrRate * 0
            RdBtnInput0.Top = ScrRate * 150
            RdBtnInput0.Width = ScrRate2 * 1050
            RdBtnInput0.Height = ScrRate * 200
            RdBtnInput0.Text = "系統加箱號"
            RdBtnInput1.Visible = True
            RdBtnInput1.Left = ScrRate * 1100
            RdBtnInput1.Top = ScrRate * 150
            RdBtnInput1.Width = ScrRate2 * 1050
            RdBtnInput1.Height = ScrRate * 200
            RdBtnInput1.Text = "手動加箱號"
        Else
            GpBoxInputType.Visible = True
            GpBoxInputType.Font = New Font("細明體", FontRate * 8)
            GpBoxInputType.Top = Label210.Top + ScrRate * 300
            GpBoxInputType.Left = Label210.Left - ScrRate2 * 50
            GpBoxInputType.Height = ScrRate * 400
            GpBoxInputType.Width = ScrRate2 * 2400
            GpBoxInputType.Text = "輸入選擇"
            RdBtnInput0.Visible = True
            RdBtnInput0.Left = ScrRate * 0
            RdBtnInput0.Top = ScrRate * 150
            RdBtnInput0.Width = ScrRate2 * 1050
            RdBtnInput0.Height = ScrRate * 200
            RdBtnInput0.Text = "系統加箱號"
            RdBtnInput1.Visible = True
            RdBtnInput1.Left = ScrRate * 1100
            RdBtnInput1.Top = ScrRate * 150
            RdBtnInput1.Width = ScrRate2 * 1050
            RdBtnInput1.Height = ScrRate * 200
            RdBtnInput1.Text = "手動加箱號"
        End If




        For J As Integer = 0 To 7
            PanelText1.Controls("Label1" & CStr(J)).Font = New Font("細明體", FontRate * 8)
            PanelText1.Controls("Label1" & CStr(J)).Visible = True
            ' Indices 0–3 fill a left column at x 0 and 600. Indices 4–7 fill a right column at x
            ' 1400 and 2000, reusing rows 0–3. For J = 6, both controls get Top = 500 × ScrRate.
            If J <= 3 Then
                PanelText1.Controls("Label1" & CStr(J)).Top = ScrRate * J * 250
                PanelText1.Controls("Label1" & CStr(J)).Left = ScrRate2 * 0
                PanelText1.Controls("Label1" & CStr(J)).Height = ScrRate * 200
                PanelText1.Controls("Label1" & CStr(J)).Width = ScrRate2 * 600
                PanelText1.Controls("Text1" & CStr(J)).Visible = True
                PanelText1.Controls("Text1" & CStr(J)).Font = New Font("細明體", FontRate * 8)
                PanelText1.Controls("Text1" & CStr(J)).Top = PanelText1.Controls("Label1" & CStr(J)).Top
                PanelText1.Controls("Text1" & CStr(J)).Left = ScrRate2 * 600
                PanelText1.Controls("Text1" & CStr(J)).Width = ScrRate2 * 750
                PanelText1.Controls("Text1" & CStr(J)).Height = ScrRate * 200
            Else
                PanelText1.Controls("Label1" & CStr(J)).Top = ScrRate * (J - 4) * 250
                PanelText1.Controls("Label1" & CStr(J)).Left = ScrRate2 * 1400
                PanelText1.Controls("Label1" & CStr(J)).Width = ScrRate2 * 600
                PanelText1.Controls("Label1" & CStr(J)).Height = ScrRate * 200
                PanelText1.Controls("Text1" & CStr(J)).Visible = True
                PanelText1.Controls("Text1" & CStr(J)).Font = New Font("細明體", FontRate * 8)
                PanelText1.Controls("Text1" & CStr(J)).Top = ScrRate * (J - 4) * 250
                PanelText1.Controls("Text1" & CStr(J)).Left = ScrRate2 * 2000
                PanelText1.Controls("Text1" & CStr(J)).Width = ScrRate2 * 750
                PanelText1.Controls("Text1" & CStr(J)).Height = ScrRate * 200
            End If

            ' Everything from here to the end of the loop body does not depend on J, so it runs
            ' eight times with the same result.
            Label10.ForeColor = Color.Blue
            Label11.ForeColor = Color.Blue
            Label12.ForeColor = Color.Blue
            Label13.ForeColor = Color.Blue
            Label14.ForeColor = Color.Blue
            Label15.ForeColor = Color.Blue
            Label16.ForeColor = Color.Blue
            Label17.ForeColor = Color.Blue
            Text10.BorderStyle = BorderStyle.FixedSingle
            Text11.BorderStyle = BorderStyle.FixedSingle
            Text12.BorderStyle = BorderStyle.FixedSingle
            Text13.BorderStyle = BorderStyle.FixedSingle
            Text14.BorderStyle = BorderStyle.FixedSingle
            Text15.BorderStyle = BorderStyle.FixedSingle
            Text16.BorderStyle = BorderStyle.FixedSingle
            Text17.BorderStyle = BorderStyle.FixedSingle

            Label10.Text = "從哪一箱"
            Label11.Text = "到哪一箱"
            Label12.Text = "1 箱數量"
            Label13.Text = "一箱淨重"
            Label14.Text = "一箱毛重"
            Label15.Text = "一箱材積"
            Label16.Text = "附加字母"
            ' Label17's caption depends on CaseType: it reads "REMARK" only for "RT" and a "no
            ' use" caption otherwise, although Text17 stays visible either way.
            If ProSinMdl01.CaseType = "RT" Then
                Label17.Text = "REMARK"
            Else
                Label17.Text = "無用途"
            End If
            Label18.Visible = True
            Label18.Font = New Font("細明體", FontRate * 8)
            Label18.ForeColor = Color.DarkRed
            ' Label17 gets its Top only on the pass where J = 7, the last one, so the final pass
            ' places Label18 at 750 + 280 = 1030 × ScrRate. Label18 is outside the 0–7 range and
            ' is positioned only here.
            Label18.Top = Label17.Top + ScrRate * 280
            ' Label18 takes its horizontal position from Label117.
            Label18.Left = Label117.Left
            Label18.Height = ScrRate * 200
            Label18.Width = ScrRate2 * 1000
            ' The hint tells the user to press PageDown once the entries are complete.
            Label18.Text = "輸好請按 PageDown 鍵"
        Next
        Text20.MaxLength = 14
        Text21.MaxLength = 5
        Text22.MaxLength = 22
        Text23.MaxLength = 22
        Text24.MaxLength = 22
        Text25.MaxLength = 22
        Text26.MaxLength = 5
        Text27.MaxLength = 5
        Text10.MaxLength = 5
        Text11.MaxLength = 5
        Text12.MaxLength = 7
        Text13.MaxLength = 7
        Text14.MaxLength = 7
        Text15.MaxLength = 8
        ' Text16 accepts at most two characters.
        Text16.MaxLength = 2
        Text17.MaxLength = 12

        ' Ordered quantity can be typed only for CaseType "ELLEVAN". Shipped quantity and this-PKG
        ' quantity are always display-only, which is also why they get the AliceBlue background.
        If ProSinMdl01.CaseType <> "ELLEVAN" Then
            Text28.Enabled = False
        Else
            Text28.Enabled = True
        End If
        Text29.Enabled = False
        Text210.Enabled = False
        ' For Para2 "AD" or "IN", the order number is always prefilled from ExpTableStru.PINO.
        ' InputTrn = "1" then blanks every other field except Text16 and Text17.
        If ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
            Text20.Text = ExpTableStru.PINO
            If InputTrn = "1" Then
                Text21.Text = ""   '第 幾 筆
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text28.Text = ""
                Text29.Text = ""
                Text210.Text = ""
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                ' Assigning a box's own text leaves it unchanged, so Text16 and Text17 carry over
                ' from the previous entry in every path.
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text

                ' T1 is reset to 0 in all four paths, whatever InputTrn or AmDLTrn hold.
                T1 = 0
                ' Focus takes effect only when Text20 can receive it, that is, when it is visible,
                ' enabled and its form is shown.
                Text20.Focus()
            Else
                ' When InputTrn is not "1", every field keeps its current value; only Text20 has
                ' just been overwritten with PINO.
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text

                T1 = 0
                Text20.Focus()
            End If
        Else
            ' For any other Para2, AmDLTrn = "1" clears all fields including the order number,
            ' except Text16 and Text17. Any other AmDLTrn value leaves everything as it was.
            If AmDLTrn = "1" Then
                ' Unlike the "AD"/"IN" path, Text20 is emptied rather than prefilled, so the user
                ' must type the order number.
                Text20.Text = "" '          訂單號碼
                Text21.Text = ""   '       第 幾 筆
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text28.Text = ""
                Text29.Text = ""
                Text210.Text = ""
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text

                T1 = 0
                Text20.Focus()
            Else
                ' Nothing is cleared here, so values from the previous item remain in every field.
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text

                T1 = 0
                ' Every path ends with T1 at 0 and Text20 focused, so entry always resumes at the
                ' order-number field.
                Text20.Focus()
            End If
        End If
    End Sub
End Class
