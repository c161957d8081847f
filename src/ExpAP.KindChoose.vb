' Builds and handles an options screen for two modes: a receivable calculation run when
' ExpTableStru.PRTFORM is "CAC", and otherwise a payable query and payment run. KindChoose hides
' the other panels and shows Paneltext6. It titles the form from PRTFORM and Para, creates a start
' button and a return button wired to CmdPrt_Click and CmdReturn1_Click, and lays out numbered
' label and text-box pairs with defaults. CmdPrt_Click then reads those boxes into form-level
' fields, writes the ship date back for CAC, and calls PkInPiRcChk, so KindChoose must run first
' for the boxes to hold the expected choices.
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ExpTableStru.PRTFORM = "CAC" Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Each prompt row sits at the fixed left offset ScrRate2 * 300, 350 * ScrRate below the row
    ''' before it, with its text box directly to its right; with ScrRate = 1 the rows fall at tops
    ''' 0, 350, 700 and so on.
    ''' </summary>
    Public Sub KindChoose()
        ' Resets the starting sequence to 1, so Text5(8) shows 1 by default on the CAC screen.
        MoreRec = 1
        PanHide()
        Paneltext6.Visible = True
        ' For CAC the caption depends on Para; a Para other than NOCMB or CMB leaves the caption
        ' as it was.
        If ExpTableStru.PRTFORM = "CAC" Then
            If Para = "NOCMB" Then Me.Text = "應收貨款計算及補,扣款作業"
            If Para = "CMB" Then Me.Text = "[合併裝箱單] 應收貨款計算及補,扣款作業"
        End If
        If ExpTableStru.PRTFORM = "PAY" Then Me.Text = "應付貨款查詢及付款"
        ' The buttons are created at run time inside Paneltext6, so they show and hide with that
        ' panel; their position and caption are set later in whichever branch runs.
        CmdPrt = New Button
        Paneltext6.Controls.Add(CmdPrt)
        AddHandler CmdPrt.Click, AddressOf Me.CmdPrt_Click
        CmdReturn1 = New Button
        Paneltext6.Controls.Add(CmdReturn1)
        AddHandler CmdReturn1.Click, AddressOf Me.CmdReturn1_Click
        ' Row 0 is shared by both modes: the company header code, defaulting to A000 and limited
        ' to 8 characters.
        Label5(0).Visible = True : Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 !"
        Label5(0).Left = ScrRate2 * 300 : Label5(0).Top = ScrRate * 0
        Label5(0).Height = ScrRate * 300 : Label5(0).Width = ScrRate2 * 4000
        Text5(0).Visible = True : Text5(0).Top = Label5(0).Top
        Text5(0).Left = Label5(0).Left + Label5(0).Width : Text5(0).Height = Label5(0).Height
        Text5(0).Width = ScrRate2 * 1500 : Text5(0).Text = "A000" : Text5(0).MaxLength = 8

        ' CAC mode fills rows 1 to 8 and payable mode fills rows 1 to 5. CmdPrt_Click reads the
        ' text boxes back by index, so moving a prompt to another row needs the matching change
        ' there.
        If ExpTableStru.PRTFORM = "CAC" Then
            Label5(1).Visible = True : Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300 : Label5(1).Width = ScrRate2 * 4000 : Label5(1).Text = "內定統一發票開全額[100 %], 可於此修改 !"
            Text5(1).Visible = True : Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width : Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500 : Text5(1).MaxLength = 7
            Label5(2).Visible = True : Label5(2).Top = Label5(1).Top + ScrRate * 350
            Label5(2).Left = ScrRate2 * 300 : Label5(2).Width = ScrRate2 * 4000 : Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Text5(2).Visible = True : Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width : Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500 : Text5(2).Text = "Y" : Text5(2).MaxLength = 1
            Label5(3).Visible = True : Label5(3).Top = Label5(2).Top + ScrRate * 350
            Label5(3).Left = ScrRate2 * 300 : Label5(3).Width = ScrRate2 * 4000 : Label5(3).Text = "是否要添修各家工廠之扣除或貼補費用 [Y/N] ?"
            Text5(3).Visible = True : Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width : Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500 : Text5(3).Text = "Y" : Text5(3).MaxLength = 1
            Label5(4).Visible = True : Label5(4).Top = Label5(3).Top + ScrRate * 350
            Label5(4).Left = ScrRate2 * 300 : Label5(4).Width = ScrRate2 * 4000 : Label5(4).Text = "貨款明細是否要從印表機印出來 [Y/N] ?"
            Text5(4).Visible = True : Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width : Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500 : Text5(4).Text = "Y" : Text5(4).MaxLength = 1
            Label5(5).Visible = True : Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300 : Label5(5).Width = ScrRate2 * 4000
            ' The third print option is offered only when CaseType is HKS; the default stays 1
            ' either way.
            If CaseType = "HKS" Then Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 3. 小紙條" Else Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 "
            Text5(5).Visible = True : Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width : Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500 : Text5(5).Text = "1" : Text5(5).MaxLength = 1
            Label5(6).Visible = True : Label5(6).Top = Label5(5).Top + ScrRate * 350
            Label5(6).Left = ScrRate2 * 300 : Label5(6).Width = ScrRate2 * 4000 : Label5(6).Text = "明細編號 1. 原廠 2. 公司 3. 客戶 4. 工廠"
            Text5(6).Visible = True : Text5(6).Top = Label5(6).Top
            Text5(6).Left = Label5(6).Left + Label5(6).Width : Text5(6).Height = Label5(6).Height
            Text5(6).Width = ScrRate2 * 1500 : Text5(6).Text = "1" : Text5(6).MaxLength = 1
            Label5(7).Visible = True : Label5(7).Top = Label5(6).Top + ScrRate * 350
            Label5(7).Left = ScrRate2 * 300 : Label5(7).Width = ScrRate2 * 4000 : Label5(7).Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"
            Text5(7).Visible = True : Text5(7).Top = Label5(7).Top
            Text5(7).Left = Label5(7).Left + Label5(7).Width : Text5(7).Height = Label5(6).Height
            ' A length of 10 fits a yyyy/mm/dd date. CmdPrt_Click stores it only if IsDate accepts
            ' it, so a blank box leaves the stored ship date alone.
            Text5(7).Width = ScrRate2 * 1500 : Text5(7).MaxLength = 10
            Label5(8).Visible = True : Label5(8).Top = Label5(7).Top + ScrRate * 350
            Label5(8).Left = ScrRate2 * 300 : Label5(8).Width = ScrRate2 * 4000 : Label5(8).Text = "副報單序號從那一筆開始:  "
            Text5(8).Visible = True : Text5(8).Top = Label5(8).Top
            Text5(8).Left = Label5(8).Left + Label5(8).Width : Text5(8).Height = Label5(8).Height
            ' Shows the current MoreRec, which is 1 after the reset at the top of this method.
            Text5(8).Width = ScrRate2 * 1500 : Text5(8).MaxLength = 5 : Text5(8).Text = MoreRec
            ' The two buttons sit one small gap below the last row and each take half the form
            ' width, side by side.
            CmdPrt.Visible = True : CmdPrt.Top = Label5(8).Top + Label5(8).Height + ScrRate * 100
            CmdPrt.Left = ScrRate2 * 0 : CmdPrt.Height = ScrRate * 400 : CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn1.Visible = True : CmdReturn1.Top = CmdPrt.Top : CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn1.Height = ScrRate * 400 : CmdReturn1.Width = Me.Width / 2
            CmdReturn1.Text = "回前一畫面"
        Else
            ' Payable mode uses different prompts and defaults; for example, the recalculation
            ' choice in Text5(2) defaults to N here, not Y.
            Label5(1).Visible = True : Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300 : Label5(1).Width = ScrRate2 * 4000 : Label5(1).Text = "(1) 數單一起收  (2) 一單一單收 "
            Text5(1).Visible = True : Text5(1).Top = Label5(1).Top : Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height : Text5(1).Width = ScrRate2 * 1500 : Text5(1).Text = "1"
            Text5(1).MaxLength = 1
            Label5(2).Visible = True : Label5(2).Top = Label5(1).Top + ScrRate * 350
            Label5(2).Left = ScrRate2 * 300 : Label5(2).Width = ScrRate2 * 4000 : Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Text5(2).Visible = True : Text5(2).Top = Label5(2).Top : Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height : Text5(2).Width = ScrRate2 * 1500 : Text5(2).Text = "N"
            Text5(2).MaxLength = 1
            Label5(3).Visible = True : Label5(3).Top = Label5(2).Top + ScrRate * 350
            Label5(3).Left = ScrRate2 * 300 : Label5(3).Width = ScrRate2 * 4000 : Label5(3).Text = "應稅是否分開付 [Y/N] ?"
            Text5(3).Visible = True : Text5(3).Top = Label5(3).Top : Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height : Text5(3).Width = ScrRate2 * 1500 : Text5(3).Text = "N"
            Text5(3).MaxLength = 1
            Label5(4).Visible = True : Label5(4).Top = Label5(3).Top + ScrRate * 350
            Label5(4).Left = ScrRate2 * 300 : Label5(4).Width = ScrRate2 * 4000 : Label5(4).Text = "如果只是要印應稅付款時, 請將右列的 N 改成 Y !!!"
            Text5(4).Visible = True : Text5(4).Top = Label5(4).Top : Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height : Text5(4).Width = ScrRate2 * 1500 : Text5(4).Text = "N"
            Text5(4).MaxLength = 1
            Label5(5).Visible = True : Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300 : Label5(5).Width = ScrRate2 * 4000 : Label5(5).Text = "收款明細表是否要從印表機Me.CmdPrt印出來 !!!"
            Text5(5).Visible = True : Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width : Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500 : Text5(5).Text = "N" : Text5(5).MaxLength = 1
            CmdPrt.Visible = True : CmdPrt.Top = Label5(5).Top + Label5(5).Height + ScrRate * 100
            CmdPrt.Left = ScrRate2 * 0 : CmdPrt.Height = ScrRate * 400 : CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn1.Visible = True : CmdReturn1.Top = CmdPrt.Top : CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn1.Height = ScrRate * 400 : CmdReturn1.Width = Me.Width / 2
            CmdReturn1.Text = "回前一畫面"
        End If
        ' Focus starts on the header code box, the one row both modes share.
        Text5(0).Focus()
    End Sub
    Public Sub Text5_KeyDown()

    End Sub
    Public Sub Text5_MouseClick()

    End Sub
    ''' <summary>
    ''' PanHide runs first so the options panel is gone before processing. The on-screen choices are
    ''' then copied into form-level fields, and PkInPiRcChk is called last.
    ''' </summary>
    Public Sub CmdPrt_Click()
        PanHide()
        If ExpTableStru.PRTFORM = "CAC" Then
            ' UNIP takes the percentage text untrimmed, while the other choices are trimmed.
            UNIP = Text5(1).Text
            PREO = Trim(Text5(2).Text) ' DISCOUNT PRT
            IOON = Trim(Text5(3).Text)
            PORN = Trim(Text5(4).Text)
            DORS = Trim(Text5(5).Text)
            CHNB = Trim(Text5(6).Text)
            ' A non-numeric start value, such as a blank or "A", falls back to 1; a numeric entry
            ' like "12" sets MoreRec to 12.
            If IsNumeric(Text5(8).Text) = True Then MoreRec = Text5(8).Text Else MoreRec = 1
            ' Rs6 is refreshed and positioned on the first record whose PKNO index key equals
            ' ExpTableStru.PKNO. The write-back happens only when such a record exists and the
            ' date box holds a valid date.
            OpenRs6()
            Rs6.Requery() : Rs6.Index = "PKNO"
            Rs6.Seek(ExpTableStru.PKNO, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs6.EOF Then
                If IsDate(Text5(7).Text) Then
                    Rs6.Fields("SENDDATE").Value = Text5(7).Text
                    ' The discount fields are saved from ZZD and SSA in the same Update as the
                    ' ship date.
                    Rs6.Fields("DSCNT").Value = ZZD
                    Rs6.Fields("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Rs6.Close()
            ' The connection is closed except when GoVer is LOCAL or AZURE, and RsOp6 is set to N
            ' after the recordset closes.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"

        Else
            ' Payable mode fixes UNIP at 100 and sets IOON to Y instead of reading them from the
            ' screen; OSORM keeps a trimmed copy of SORM.
            UNIP = 100
            SORM = Trim(Text5(1).Text) '  PORT
            PREO = Trim(Text5(2).Text) ' DISCOUNT PRT
            TXJN = Trim(Text5(3).Text)   ' SHOULD TAX PAY or NOT
            TAXP = Trim(Text5(4).Text)   ' PAY TAX   only of Y or N
            PORN = Trim(Text5(5).Text)  ' PRINT LISTED
            IOON = "Y"
            OSORM = Trim(SORM)
        End If
        ' Runs for both modes, after every field for the chosen mode has been set.
        PkInPiRcChk()
    End Sub
    Public Sub CmdReturn1_Click()

    End Sub
End Class
