' Lays out and fills one form screen for a packing entry for parts: a column of caption labels,
' pack totals, eight caption/input rows, a block of description inputs, two option frames and two
' buttons. Every size and position is a multiple of ScrRate (vertical) or ScrRate2 (horizontal),
' and many positions are copied from controls placed earlier, so the blocks must run in this
' order. Para2 decides which inputs stay editable and the button caption, CaseType picks the
' default packing option and Label17's caption, and a non-empty PINO locks the description block.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label

    '-----------------------------------
    Dim BgnPinbrChs As String

    Public Sub PkItemShowForParts()
        '----- 2012/5 零組件出貨之標號 2 .vb -----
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
        ' FRTCAC "2" gives the CBM unit and any other value gives the other unit; both format
        ' TTMEA to two decimals, e.g. 1234.5 shows as "1,234.50".
        If FRTCAC = "2" Then '公制用CBM
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " 材"
        End If
        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        ' LASTPKG gets thousands separators, but TTPKG is appended as it is, with no format.
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
        TXT1SHOW = "1"

        '--------------------------------------------------------
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 6000
        FrameItemType.Width = ScrRate2 * 2100

        ' Control names are built by string concatenation, so TN = 10 looks up "Label210" and not
        ' "Label220".
        Dim TN As Integer
        ' Stacks Label210 to Label214 in rows 300 units apart to the right of FrameItemType, e.g.
        ' TN = 12 gives Top = ScrRate * 900.
        For TN = 10 To 14
            Me.Controls("Label2" & TN).Visible = True
            Me.Controls("Label2" & TN).Top = ScrRate * 300 + ScrRate * (TN - 10) * 300
            Me.Controls("Label2" & TN).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & TN).Height = ScrRate * 300
            Me.Controls("Label2" & TN).Width = ScrRate2 * 3000
        Next TN
        ' Label215 to Label217 form a second column placed after Label210, so this must run after
        ' the first loop has positioned Label210.
        For TN = 15 To 17
            Me.Controls("Label2" & TN).Visible = True
            Me.Controls("Label2" & TN).Top = ScrRate * 300 + ScrRate * (TN - 15) * 300
            Me.Controls("Label2" & TN).Left = Label210.Left + ScrRate2 * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & TN).Height = ScrRate * 300
            Me.Controls("Label2" & TN).Width = ScrRate2 * 1500
        Next TN
        ' The third column takes its Left from Label215, which the previous loop has just placed;
        ' Label221 ends at Top = ScrRate * 1200.
        For TN = 18 To 21
            Me.Controls("Label2" & TN).Visible = True
            Me.Controls("Label2" & TN).Top = ScrRate * 300 + ScrRate * (TN - 18) * 300
            Me.Controls("Label2" & TN).Left = Label215.Left + ScrRate2 * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & TN).Height = ScrRate * 300
            Me.Controls("Label2" & TN).Width = ScrRate2 * 1500
        Next TN
        ' All three labels get the same Top, below Label221, and sit side by side at offsets 0,
        ' 2300 and 4600 from Label210, each 2300 wide so they don't overlap.
        For TN = 22 To 24
            Me.Controls("Label2" & TN).Visible = True
            Me.Controls("Label2" & TN).Top = ScrRate * 300 + Label221.Top + ScrRate * 600
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & TN).Height = ScrRate * 280
            Me.Controls("Label2" & TN).Width = ScrRate2 * 2300
        Next TN

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        Label15.Text = "每一箱的材積"
        Label16.Text = "箱號附加字母"
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If

        ' Label10 to Label17 sit in rows below Label221, with each matching Text10 to Text17 box
        ' on the same row just to the right of its label.
        For TN = 0 To 7
            Me.Controls("Label1" & TN).Visible = True
            Me.Controls("Label1" & TN).Enabled = True
            Me.Controls("Label1" & TN).Top = Label221.Top + ScrRate * 1500 + ScrRate * TN * 300

            Me.Controls("Label1" & TN).Left = Label210.Left
            Me.Controls("Label1" & TN).Height = ScrRate * 300
            Me.Controls("Label1" & TN).Width = ScrRate2 * 1500

            Me.Controls("Text1" & TN).Visible = True
            Me.Controls("Text1" & TN).Enabled = True

            ' In delete mode all eight input boxes are read-only.
            If Para2 = "DL" Then
                Me.Controls("Text1" & TN).Enabled = False
            Else
                Me.Controls("Text1" & TN).Enabled = True
            End If

            Me.Controls("Text1" & TN).Top = Me.Controls("Label1" & TN).Top
            Me.Controls("Text1" & TN).Left = Me.Controls("Label1" & TN).Left + Me.Controls("Label1" & TN).Width + ScrRate2 * 20
            Me.Controls("Text1" & TN).Height = ScrRate * 300
            Me.Controls("Text1" & TN).Width = ScrRate2 * 1500

            ' Limits the number of characters each input box accepts; the values are the same on
            ' every pass of the loop.
            Text10.MaxLength = 5 : Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next TN
        ' The delivery frame is disabled with OptFcty checked, so the user can't change it and the
        ' factory option stays selected.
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

        ' Only CaseType "SAYO" defaults to standard packing; every other case type starts with the
        ' non-standard option.
        If CaseType = "SAYO" Then
            OptStdPk.Checked = True
        Else
            OptNoStd.Checked = True
        End If

        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' A non-empty PINO disables the description caption and its input boxes below.
        If PINO <> "" Then '零件註解
            Label18.Enabled = False
        Else
            Label18.Enabled = True
        End If
        ' Gives ten description boxes in one column beside Text10; by concatenation TN = 8 and 9
        ' name Text18 and Text19, and TN = 10 to 17 name Text110 to Text117, so they don't collide
        ' with Text10 to Text17.
        For TN = 8 To 17
            Me.Controls("Text1" & TN).Visible = True
            Me.Controls("Text1" & TN).Top = Label18.Top + ScrRate * 300 + ScrRate * (TN - 8) * 300
            Me.Controls("Text1" & TN).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & TN).Height = ScrRate * 300
            Me.Controls("Text1" & TN).Width = ScrRate2 * 4500
            If PINO <> "" Then '零件題外註解
                Me.Controls("Text1" & TN).Enabled = False
            Else
                Me.Controls("Text1" & TN).Enabled = True
            End If
        Next TN

        CmdReturn3.Visible = True
        ' CmdReturn3 is placed from Text116, the second-to-last description box, and takes its
        ' width.
        CmdReturn3.Top = Text116.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        ' Edit mode clears BgnPinbrChs and changes the return button's caption.
        If Para2 = "AM" Then '修改
            CmdReturn3.Text = "請按 PAGEDOWN 完成修改 !!!  點此處返回前一畫面 !!"
            BgnPinbrChs = "N"
            Text10.Focus()
        End If

        ' Delete mode changes the return button's caption and disables Text10 to Text14 again.
        If Para2 = "DL" Then '刪除
            CmdReturn3.Text = "請按 PAGEDOWN 刪掉此項 !!!  點此處返回前一畫面 !!"
            Text10.Enabled = False
            Text11.Enabled = False
            Text12.Enabled = False
            Text13.Enabled = False
            Text14.Enabled = False
            Text15.Focus()
        End If

        ' Cmd21 sits directly below CmdReturn3 and takes its size, with a bold red font scaled by
        ' FontRate.
        Cmd21.Visible = True
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此或點此存檔"

        T1 = 0
        ' Whatever the mode, input focus ends on Text10.
        Text10.Focus()
    End Sub

End Class
