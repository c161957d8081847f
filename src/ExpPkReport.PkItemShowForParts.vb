' Lays out the packing-entry screen of ExpPkReport for an order line that is shown as a
' descriptive note. It first runs ControlHide and ControlHide2, then captions and positions the
' summary labels, eight entry boxes with their captions, two option frames, ten description lines
' and two buttons. Many controls are placed from the Top, Left or Width of controls set earlier,
' so the order of the blocks matters. Vertical sizes are scaled by ScrRate and horizontal ones
' mostly by ScrRate2. Values read from ExpTableStru and ProSinMdl01 choose the volume unit, the
' default options and which inputs can be edited.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Public Sub PkItemShowForParts()

        ControlHide()

        ControlHide2()

        Label210.Text = "訂單筆號:  此筆屬附註說明"
        Label211.Text = "原廠編號: "
        Label212.Text = "公司編號: "
        Label213.Text = "客戶編號: "
        Label214.Text = "工廠編號: "
        Label215.Text = "訂購數量: "
        Label216.Text = "總出貨量: "
        Label217.Text = "本批出貨: "
        Label218.Text = "一箱數量: "
        Label219.Text = "一箱材積: "
        Label220.Text = "一箱淨重: "
        Label221.Text = "一箱毛重: "
        ' When FRTCAC is "2", TTMEA is captioned in CBM, and any other value gives the other unit
        ' caption. The number itself is not converted, so 1234.5 shows as 1,234.50 either way.
        If ExpTableStru.FRTCAC = "2" Then
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " 材"
        End If

        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        ' LASTPKG is formatted with thousands separators while TTPKG is appended unformatted, so
        ' 12 and 40 give "12 / 40".
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG

        TXT1SHOW = "1"


        ' The form is pinned to the top-left corner and sized to 9600 by 7200 units before
        ' scaling, which bounds where the columns below can go.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 6000
        FrameItemType.Width = ScrRate2 * 2100

        ' Control names are built by concatenation, so I = 10 finds Label210 and I = 14 finds
        ' Label214. Each row is ScrRate * 300 lower than the last, so Label212 sits at ScrRate *
        ' 900. This column starts 150 units right of FrameItemType.
        For I = 10 To 14
            Me.Controls("Label2" & I).Visible = True
            Me.Controls("Label2" & I).Top = ScrRate * 300 + ScrRate * (I - 10) * 300
            Me.Controls("Label2" & I).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & I).Height = ScrRate * 300
            Me.Controls("Label2" & I).Width = ScrRate2 * 3000
        Next I

        ' The second column is placed from Label210's Left and Width, so it relies on the first
        ' loop having run. Its rows restart at the same tops as the first column.
        For I = 15 To 17
            Me.Controls("Label2" & I).Visible = True
            Me.Controls("Label2" & I).Top = ScrRate * 300 + ScrRate * (I - 15) * 300
            Me.Controls("Label2" & I).Left = Label210.Left + ScrRate * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & I).Height = ScrRate * 300
            Me.Controls("Label2" & I).Width = ScrRate2 * 1500
        Next I

        ' The third column is placed from Label215, which the previous loop has just positioned.
        For I = 18 To 21
            Me.Controls("Label2" & I).Visible = True
            Me.Controls("Label2" & I).Top = ScrRate * 300 + ScrRate * (I - 18) * 300
            Me.Controls("Label2" & I).Left = Label215.Left + ScrRate * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & I).Height = ScrRate * 300
            Me.Controls("Label2" & I).Width = ScrRate2 * 1500
        Next I

        ' All three totals share one row. Label221 is at ScrRate * 1200 from the loop above, so
        ' this row lands at ScrRate * 2100. The Left offsets step by 2300, the same as each
        ' label's width, so the labels sit edge to edge.
        For I = 22 To 24
            Me.Controls("Label2" & I).Visible = True
            Me.Controls("Label2" & I).Top = ScrRate * 300 + Label221.Top + ScrRate * 600
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & I).Height = ScrRate * 280
            Me.Controls("Label2" & I).Width = ScrRate2 * 2300
        Next I

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        Label15.Text = "每一箱的材積"
        Label16.Text = "箱號附加字母"
        ' Only CaseType "RT" gives Label17 a packing-list remark caption.
        If ProSinMdl01.CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If

        ' Pairs Label10 to Label17 with Text10 to Text17, stacked from ScrRate * 1500 below
        ' Label221 in 300-unit steps. Each box sits 20 units right of its caption.
        For I = 0 To 7
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Enabled = True
            Me.Controls("Label1" & I).Top = Label221.Top + ScrRate * 1500 + ScrRate * I * 300
            Me.Controls("Label1" & I).Left = Label210.Left
            Me.Controls("Label1" & I).Height = ScrRate * 300
            Me.Controls("Label1" & I).Width = ScrRate2 * 1500
            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Text1" & I).Enabled = True
            ' Enabled was set True just above and is cleared here when Para2 is "DL", so in that
            ' mode all eight boxes end up read-only.
            If ProSinMdl01.Para2 = "DL" Then
                Me.Controls("Text1" & I).Enabled = False
            Else
                Me.Controls("Text1" & I).Enabled = True
            End If
            Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
            Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width + ScrRate2 * 20
            Me.Controls("Text1" & I).Height = ScrRate * 300
            Me.Controls("Text1" & I).Width = ScrRate2 * 1500

            ' These limits are reassigned on every pass with the same values. They cap entry
            ' length per field; for example, Text16 takes two characters.
            Text10.MaxLength = 5 : Text11.MaxLength = 5 : Text12.MaxLength = 7
            Text13.MaxLength = 6 : Text14.MaxLength = 6 : Text15.MaxLength = 7
            Text16.MaxLength = 2 : Text17.MaxLength = 12
        Next I

        ' The delivery frame is shown disabled with OptFcty checked, so the delivery source cannot
        ' be changed on this screen.
        FrameDelivery.Visible = True
        FrameDelivery.Top = Label17.Top + ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ScrRate2 * 50
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"

        OptWhouse.Visible = True
        OptWhouse.Top = ScrRate * 200
        OptWhouse.Left = ScrRate2 * 100
        OptWhouse.Height = ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"

        OptFcty.Checked = True
        OptFcty.Visible = True
        OptFcty.Top = OptWhouse.Top + ScrRate * 300
        OptFcty.Left = ScrRate2 * 100
        OptFcty.Height = ScrRate * 250
        OptFcty.Width = FrameDelivery.Width - ScrRate2 * 200
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"

        FrameStdPk.Visible = True
        ' The standard-packing frame copies the delivery frame's Left, Width and Height and sits
        ' 50 units below it.
        FrameStdPk.Top = FrameDelivery.Top + FrameDelivery.Height + ScrRate * 50
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = True
        FrameStdPk.Text = "標準包裝選定"

        OptStdPk.Visible = True
        OptStdPk.Top = ScrRate * 200
        OptStdPk.Left = ScrRate2 * 100
        OptStdPk.Height = ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ScrRate2 * 200
        OptStdPk.Enabled = True
        OptStdPk.Text = "是標準包裝"

        OptNoStd.Visible = True
        OptNoStd.Top = OptStdPk.Top + ScrRate * 300
        OptNoStd.Left = ScrRate2 * 100
        OptNoStd.Height = ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ScrRate2 * 200
        OptNoStd.Enabled = True
        OptNoStd.Text = "非標準包裝"

        ' Only CaseType "SAYO" preselects standard packing; any other value, including empty,
        ' preselects OptNoStd.
        If ProSinMdl01.CaseType = "SAYO" Then
            OptStdPk.Checked = True
        Else
            OptNoStd.Checked = True
        End If

        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = (Text10.Left + Text10.Width) + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        If ExpTableStru.PINO <> "" Then
            Label18.Enabled = False
        Else
            Label18.Enabled = True
        End If
        For I = 8 To 17
            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Text1" & I).Top = Label18.Top + ScrRate * 300 + ScrRate * (I - 8) * 300
            Me.Controls("Text1" & I).Left = (Text10.Left + Text10.Width) + ScrRate2 * 50
            Me.Controls("Text1" & I).Height = ScrRate * 300
            Me.Controls("Text1" & I).Width = ScrRate2 * 4500
            If ExpTableStru.PINO <> "" Then
                Me.Controls("Text1" & I).Enabled = False
            Else
                Me.Controls("Text1" & I).Enabled = True
            End If
        Next

        CmdReturn3.Visible = True
        ' The return button sits under Text117, the last description line, so it must be
        ' positioned after the loop above.
        CmdReturn3.Top = Text117.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        ' In "AM" mode, BgnPinbrChs is reset to "N" and editing starts at Text10.
        If ProSinMdl01.Para2 = "AM" Then
            CmdReturn3.Text = "請按 PAGEDOWN 完成修改 !!!  點此處返回前一畫面 !!"
            BgnPinbrChs = "N"
            Text10.Focus()
        End If
        ' In "DL" mode, Text10 to Text14 are disabled and focus moves to Text15.
        If ProSinMdl01.Para2 = "DL" Then
            CmdReturn3.Text = "請按 PAGEDOWN 刪掉此項 !!!  點此處返回前一畫面 !!"
            Text10.Enabled = False
            Text11.Enabled = False
            Text12.Enabled = False
            Text13.Enabled = False
            Text14.Enabled = False
            Text15.Focus()
        End If

        Cmd21.Visible = True
        ' Cmd21 copies CmdReturn3's Left, Width and Height and sits below it, so CmdReturn3 must
        ' be positioned first.
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width

        ' The font size scales with FontRate; for example, a FontRate of 1.2 gives 12 points.
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd21.ForeColor = System.Drawing.Color.Red
        Cmd21.Text = "或點此或點此存檔"

        ' T1 is reset and focus is set to Text10 as the final step, after both mode branches above
        ' have run.
        T1 = 0 : Text10.Focus()

    End Sub


End Class
