' Lays out and fills the packing-list item entry area of the form. PiodrItemInput sizes and places
' two side-by-side panels and finds their labels and text boxes by name. It then sets captions,
' colours, length limits and enabled states, and finally clears or keeps the field values.
' Positions are scaled by ScrRate and ScrRate2 and fonts by FontRate, so these must be set before
' the call. The module state ItmOrCsRec, CaseType, Para2, InputTrn, AmDLTrn and ExpTableStru.PINO
' decides the captions and which fields are reset, and T1 is set to 1 when a new item entry
' starts.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call applies the whole layout again, so any position or size given to these controls
    ''' elsewhere is overwritten the next time this runs.
    ''' </summary>
    Sub PiodrItemInput()
        Me.PanelText2.Visible = True
        Me.PanelText2.BackColor = System.Drawing.Color.Azure
        ' PanelText2 sits flush left, 30 units below BtnMainPi. Vertical values are multiplied by
        ' ScrRate and most horizontal ones by ScrRate2.
        Me.PanelText2.Top = Me.BtnMainPi.Top + Me.BtnMainPi.Height + ScrRate * 30
        Me.PanelText2.Left = 0
        Me.PanelText2.Height = ScrRate * 1200
        Me.PanelText2.Width = ScrRate2 * 5800

        Me.PanelText1.Visible = True
        Me.PanelText1.BackColor = System.Drawing.Color.Coral
        Me.PanelText1.Top = Me.BtnMainPi.Top + Me.BtnMainPi.Height + ScrRate * 30
        ' PanelText1 starts where PanelText2 ends, so with ScrRate2 = 1 the panels cover 0–5800
        ' and 5800–9600.
        Me.PanelText1.Left = Me.PanelText2.Left + Me.PanelText2.Width
        Me.PanelText1.Height = ScrRate * 1200
        Me.PanelText1.Width = ScrRate2 * 3800

        Me.BtnPkgExp.Visible = True
        ' The button's Top is PanelText1's Top, and its Left comes from PanelText1's width alone.
        ' With ScrRate2 = 1 that is 3800 − 950 = 2850.
        Me.BtnPkgExp.Top = PanelText1.Top + ScrRate * 0
        Me.BtnPkgExp.Left = PanelText1.Width - ScrRate2 * 950
        Me.BtnPkgExp.Height = ScrRate * 800
        Me.BtnPkgExp.Width = ScrRate * 900
        Me.BtnPkgExp.Text = "裝箱單輸入方式說明"
        ' Controls are found by joining the prefix and the index, so x = 10 looks up "Label210"
        ' and "Text210". If a name is missing from the panel, the indexer returns Nothing and the
        ' property assignment throws.
        For x = 0 To 3
            PanelText2.Controls("Label2" & x).Visible = True
            PanelText2.Controls("Label2" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            ' Rows step by 250 units while each control is 200 high, which leaves a 50-unit gap.
            ' Row x = 3 therefore starts at 750.
            PanelText2.Controls("Label2" & x).Top = ScrRate * 250 * x
            PanelText2.Controls("Label2" & x).Left = Me.PanelText2.Left
            PanelText2.Controls("Label2" & x).Height = ScrRate * 200
            PanelText2.Controls("Label2" & x).Width = ScrRate2 * 550


            PanelText2.Controls("Text2" & x).Visible = True
            PanelText2.Controls("Text2" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            PanelText2.Controls("Text2" & x).Top = PanelText2.Controls("Label2" & x).Top
            ' The first column's label covers 0–550 and its box 550–1850, which leaves a gap
            ' before the second column's label at 1900.
            PanelText2.Controls("Text2" & x).Left = Me.PanelText2.Left + ScrRate2 * 550
            PanelText2.Controls("Text2" & x).Width = ScrRate2 * 1300
            PanelText2.Controls("Text2" & x).Height = ScrRate * 200

        Next

        For x = 4 To 7
            PanelText2.Controls("Label2" & x).Visible = True
            PanelText2.Controls("Label2" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            ' The second column reuses rows 0–3 through x − 4, so Label24 shares a row with
            ' Label20.
            PanelText2.Controls("Label2" & x).Top = ScrRate * 250 * (x - 4)
            PanelText2.Controls("Label2" & x).Left = Me.PanelText2.Left + ScrRate2 * 1900
            PanelText2.Controls("Label2" & x).Height = ScrRate * 200
            PanelText2.Controls("Label2" & x).Width = ScrRate2 * 600


            PanelText2.Controls("Text2" & x).Visible = True
            PanelText2.Controls("Text2" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            PanelText2.Controls("Text2" & x).Top = ScrRate * 250 * (x - 4)
            PanelText2.Controls("Text2" & x).Left = Me.PanelText2.Left + ScrRate2 * 2500
            PanelText2.Controls("Text2" & x).Width = ScrRate2 * 1300
            PanelText2.Controls("Text2" & x).Height = ScrRate * 200

        Next

        ' The third column has only three rows. Its boxes are 600 wide, so 4500 + 600 = 5100 stays
        ' inside the 5800-wide panel.
        For x = 8 To 10
            PanelText2.Controls("Label2" & x).Visible = True
            PanelText2.Controls("Label2" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            PanelText2.Controls("Label2" & x).Top = ScrRate * 250 * (x - 8)
            PanelText2.Controls("Label2" & x).Left = Me.PanelText2.Left + ScrRate2 * 3900
            PanelText2.Controls("Label2" & x).Height = ScrRate * 200
            PanelText2.Controls("Label2" & x).Width = ScrRate2 * 600


            PanelText2.Controls("Text2" & x).Visible = True
            PanelText2.Controls("Text2" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            PanelText2.Controls("Text2" & x).Top = ScrRate * 250 * (x - 8)
            PanelText2.Controls("Text2" & x).Left = Me.PanelText2.Left + ScrRate2 * 4500
            PanelText2.Controls("Text2" & x).Width = ScrRate2 * 600
            PanelText2.Controls("Text2" & x).Height = ScrRate * 200

        Next

        ' Only the first column's labels are right-aligned against their boxes. Red marks the
        ' eight fields of the first two columns, and deep pink the three fields of the third
        ' column.
        Me.Label20.TextAlign = ContentAlignment.MiddleRight
        Me.Label21.TextAlign = ContentAlignment.MiddleRight
        Me.Label22.TextAlign = ContentAlignment.MiddleRight
        Me.Label23.TextAlign = ContentAlignment.MiddleRight
        Me.Label20.ForeColor = Color.Red
        Me.Label21.ForeColor = Color.Red
        Me.Label22.ForeColor = Color.Red
        Me.Label23.ForeColor = Color.Red
        Me.Label24.ForeColor = Color.Red
        Me.Label25.ForeColor = Color.Red
        Me.Label26.ForeColor = Color.Red
        Me.Label27.ForeColor = Color.Red
        Me.Label28.ForeColor = Color.DeepPink
        Me.Label29.ForeColor = Color.DeepPink
        Me.Label210.ForeColor = Color.DeepPink
        Me.Text20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' The third column's boxes get a distinct background. Text29 and Text210 are disabled
        ' below, and Text28 is disabled unless CaseType is "ELLEVAN".
        Me.Text28.BackColor = Color.AliceBlue
        Me.Text29.BackColor = Color.AliceBlue
        Me.Text210.BackColor = Color.AliceBlue
        ' Narrowing Text21 from 1300 to 600 leaves space from 550 + 600 = 1150 in row 1, where
        ' CmdItmCsRec is placed. This line must come after the loop, or the loop's width would
        ' win.
        Me.Text21.Width = ScrRate2 * 600
        Me.CmdItmCsRec.Visible = True
        Me.CmdItmCsRec.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Me.CmdItmCsRec.Top = ScrRate * 250
        Me.CmdItmCsRec.Left = Me.PanelText2.Left + ScrRate2 * 1150
        Me.CmdItmCsRec.Height = ScrRate * 250
        Me.CmdItmCsRec.Width = ScrRate2 * 700
        ' The button caption and Label21's caption both follow ItmOrCsRec. "ITM" gives the first
        ' caption of each pair, and any other value, empty included, gives the second.
        If ItmOrCsRec = "ITM" Then Me.CmdItmCsRec.Text = "改依客序號" Else Me.CmdItmCsRec.Text = "改依訂序號"
        Me.Label20.Text = "訂單號碼"
        If ItmOrCsRec = "ITM" Then Me.Label21.Text = "  第幾筆" Else Me.Label21.Text = "  客序號"
        Me.Label22.Text = "原廠編號"
        Me.Label23.Text = "公司編號"
        Me.Label24.Text = "客戶編號"
        Me.Label25.Text = "工廠編號"
        Me.Label26.Text = "有幾箱貨"
        Me.Label27.Text = "1 箱數量"
        Me.Label28.Text = "訂購數量"
        Me.Label29.Text = "已出數量"
        Me.Label210.Text = "未出數量"
        Me.GpBoxInputType.Visible = True
        Me.GpBoxInputType.Font = New System.Drawing.Font("細明體", FontRate * 8)
        ' The group box is placed 300 units below Label210, the last row of the third column. With
        ' ScrRate = 1 it starts at 500 + 300 = 800, and it is shifted 50 left of that label.
        Me.GpBoxInputType.Top = Me.Label210.Top + ScrRate * 300
        Me.GpBoxInputType.Left = Me.Label210.Left - ScrRate2 * 50
        Me.GpBoxInputType.Height = ScrRate * 400
        Me.GpBoxInputType.Width = ScrRate2 * 2400
        Me.GpBoxInputType.Text = "輸入選擇"

        Me.RdBtnInput0.Visible = True
        ' The two radio buttons share Top 150 and start 1100 apart, and each is 1050 wide. Their
        ' Left values are scaled by ScrRate, not ScrRate2.
        Me.RdBtnInput0.Left = ScrRate * 0
        Me.RdBtnInput0.Top = ScrRate * 150
        Me.RdBtnInput0.Width = ScrRate2 * 1050
        Me.RdBtnInput0.Height = ScrRate * 200
        Me.RdBtnInput0.Text = "系統加箱號"

        Me.RdBtnInput1.Visible = True
        Me.RdBtnInput1.Left = ScrRate * 1100
        Me.RdBtnInput1.Top = ScrRate * 150
        Me.RdBtnInput1.Width = ScrRate2 * 1050
        Me.RdBtnInput1.Height = ScrRate * 200
        Me.RdBtnInput1.Text = "手動加箱號"

        ' PanelText1 has two four-row columns. For x 0–3 the label is at 0 and the box at 600; for
        ' x 4–7 the label is at 1400 and the box at 2000. All boxes are 750 wide, so the right
        ' column ends at 2750.
        For x = 0 To 7
            PanelText1.Controls("Label1" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
            PanelText1.Controls("Label1" & x).Visible = True
            If x <= 3 Then
                PanelText1.Controls("Label1" & x).Top = ScrRate * x * 250
                PanelText1.Controls("Label1" & x).Left = ScrRate2 * 0
                PanelText1.Controls("Label1" & x).Height = ScrRate * 200
                PanelText1.Controls("Label1" & x).Width = ScrRate2 * 600

                PanelText1.Controls("Text1" & x).Visible = True
                PanelText1.Controls("Text1" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
                PanelText1.Controls("Text1" & x).Top = PanelText1.Controls("Label1" & x).Top
                PanelText1.Controls("Text1" & x).Left = ScrRate2 * 600
                PanelText1.Controls("Text1" & x).Width = ScrRate2 * 750
                PanelText1.Controls("Text1" & x).Height = ScrRate * 200
            Else
                ' Rows of the right column restart at 0 through x − 4, so Text14 lines up with
                ' Text10.
                PanelText1.Controls("Label1" & x).Top = ScrRate * (x - 4) * 250
                PanelText1.Controls("Label1" & x).Left = ScrRate2 * 1400
                PanelText1.Controls("Label1" & x).Width = ScrRate2 * 600
                PanelText1.Controls("Label1" & x).Height = ScrRate * 200

                PanelText1.Controls("Text1" & x).Visible = True
                PanelText1.Controls("Text1" & x).Font = New System.Drawing.Font("細明體", FontRate * 8)
                PanelText1.Controls("Text1" & x).Top = ScrRate * (x - 4) * 250
                PanelText1.Controls("Text1" & x).Left = ScrRate2 * 2000
                PanelText1.Controls("Text1" & x).Width = ScrRate2 * 750
                PanelText1.Controls("Text1" & x).Height = ScrRate * 200
            End If

            Me.Label10.ForeColor = Color.Blue
            Me.Label11.ForeColor = Color.Blue
            Me.Label12.ForeColor = Color.Blue
            Me.Label13.ForeColor = Color.Blue
            Me.Label14.ForeColor = Color.Blue
            Me.Label15.ForeColor = Color.Blue
            Me.Label16.ForeColor = Color.Blue
            Me.Label17.ForeColor = Color.Blue

            Me.Text10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Text17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Label10.Text = "從哪一箱"
            Me.Label11.Text = "到哪一箱"
            Me.Label12.Text = "1 箱數量"
            Me.Label13.Text = "一箱淨重"
            Me.Label14.Text = "一箱毛重"
            Me.Label15.Text = "一箱材積"
            Me.Label16.Text = "附加字母"
            ' Label17's caption depends on CaseType being exactly "RT". Any other value gives the
            ' alternative caption.
            If CaseType = "RT" Then Me.Label17.Text = "REMARK" Else Me.Label17.Text = "無用途"
            Me.Label18.Visible = True
            Me.Label18.Font = New System.Drawing.Font("細明體", FontRate * 8)
            Me.Label18.ForeColor = Color.DarkRed
            ' Label18 sits 280 units below Label17, just under the last row of the right column.
            ' Its left edge is taken from Label117.
            Me.Label18.Top = Label17.Top + ScrRate * 280
            Me.Label18.Left = Label117.Left
            Me.Label18.Height = ScrRate * 200
            Me.Label18.Width = ScrRate2 * 1000
            Me.Label18.Text = "輸好請按 PageDown 鍵"
        Next

        ' MaxLength limits only what the user types. Text assigned from code, such as PINO below,
        ' is not cut by it.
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
        Text16.MaxLength = 2
        Text17.MaxLength = 12
        ' Only CaseType "ELLEVAN" lets the ordered quantity be edited. Text29 and Text210 are
        ' always disabled, so they can only be filled from code.
        If CaseType <> "ELLEVAN" Then Text28.Enabled = False Else Text28.Enabled = True
        Text29.Enabled = False
        Text210.Enabled = False
        ' When Para2 is "AD" or "IN", Text20 is always refilled from ExpTableStru.PINO. Any other
        ' Para2 goes to the AmDLTrn branch, which may also blank Text20.
        If Para2 = "AD" Or Para2 = "IN" Then
            Text20.Text = ExpTableStru.PINO
            ' When InputTrn is "1", every item and carton field is blanked except Text16 and
            ' Text17, which keep their text from one entry to the next. T1 becomes 1 and focus
            ' moves to Text21, the first field after the filled Text20.
            If InputTrn = "1" Then
                Text21.Text = ""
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
                T1 = 1
                Text21.Focus()
            Else
                ' When InputTrn is not "1", all fields keep their current values and neither T1
                ' nor focus changes.
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text
            End If
        Else
            ' When AmDLTrn is "1", the same fields are cleared plus Text20, but T1 is not set and
            ' focus does not move.
            If AmDLTrn = "1" Then
                Text20.Text = ""
                Text21.Text = ""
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
            Else
                ' Otherwise nothing is cleared, so the fields keep the values from the previous
                ' entry.
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text
            End If
        End If

    End Sub

End Class
