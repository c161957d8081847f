' Builds and handles an options screen on Paneltext6 of the ExpAR form, in one of two modes picked
' by PRTFORM: "CAC", or any other value (titled only for "PAY"). KindChoose lays out rows of
' Label5/Text5 pairs with default answers and recreates the CmdPrt and CmdReturn1 buttons.
' CmdPrt_Click reads the answers back from ExpModule1.Text5 into shared variables such as UNIP,
' PREO, PORN and MoreRec. In CAC mode it also writes a ship date and discount values to the Rs6
' record keyed by PKNO. It then calls PkInPiRcChk, which works from those variables, so KindChoose
' must run first and each branch's text box indices must match the rows it laid out.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.Office.Interop
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Private Sub CmdSave_Click(sender As Object, e As EventArgs)
        If PRTFORM = "CAC" Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the option panel each time it is called, so calling it again resets every answer
    ''' box to its mode's default.
    ''' </summary>
    Public Sub KindChoose()
        ' MoreRec starts at 1 and is shown in Text5(8) in CAC mode; CmdPrt_Click reads it back
        ' from there.
        MoreRec = 1

        PanHide()
        Paneltext6.Visible = True

        ' The title changes only for CAC with Para "NOCMB" or "CMB", and for PAY; any other
        ' combination keeps the current Me.Text.
        If PRTFORM = "CAC" Then
            If Para = "NOCMB" Then Me.Text = "應收貨款計算及補,扣款作業"
            If Para = "CMB" Then Me.Text = "[合併裝箱單] 應收貨款計算及補,扣款作業"
        End If
        If PRTFORM = "PAY" Then
            Me.Text = "應付貨款查詢及付款"
        End If

        ' Disposing the old button also removes it from Paneltext6, so repeated calls do not pile
        ' up buttons or click handlers; the handler is attached only to the new instance.
        If CmdPrt IsNot Nothing Then CmdPrt.Dispose()
        CmdPrt = New Button
        Paneltext6.Controls.Add(CmdPrt)
        AddHandler CmdPrt.Click, AddressOf CmdPrt_Click

        If CmdReturn1 IsNot Nothing Then CmdReturn1.Dispose()
        CmdReturn1 = New Button
        Paneltext6.Controls.Add(CmdReturn1)
        AddHandler CmdReturn1.Click, AddressOf CmdReturn1_Click

        Label5(0).Visible = True
        Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 !"
        ' Positions scale by ScrRate (vertical) and ScrRate2 (horizontal); labels start at
        ' 300*ScrRate2 and are 4000*ScrRate2 wide, so each answer box starts at 4300*ScrRate2.
        Label5(0).Left = ScrRate2 * 300
        Label5(0).Top = ScrRate * 0
        Label5(0).Height = ScrRate * 300
        Label5(0).Width = ScrRate2 * 4000

        Text5(0).Visible = True
        Text5(0).Top = Label5(0).Top
        Text5(0).Left = Label5(0).Left + Label5(0).Width
        Text5(0).Height = Label5(0).Height
        Text5(0).Width = ScrRate2 * 1500
        ' The default header code can be overwritten here; at most 8 characters are accepted.
        Text5(0).Text = "A000"
        Text5(0).MaxLength = 8

        ' CAC mode lays out nine rows (indices 0 to 8); any other PRTFORM gets six rows (0 to 5)
        ' with different meanings for the same indices.
        If PRTFORM = "CAC" Then

            Label5(1).Visible = True
            ' Each row sits 350*ScrRate below the one above; with ScrRate = 1 the rows fall at 0,
            ' 350, 700 ... and Label5(8) at 2800.
            Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "內定統一發票開全額[100 %], 可於此修改 !"

            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            ' No default text is set for this box, so it keeps whatever it held before;
            ' CmdPrt_Click treats non-numeric content as 100.
            Text5(1).MaxLength = 7

            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + ScrRate * 350
            Label5(2).Left = ScrRate2 * 300
            Label5(2).Width = ScrRate2 * 4000
            Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"

            Text5(2).Visible = True
            Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500
            Text5(2).Text = "Y"
            Text5(2).MaxLength = 1

            Label5(3).Visible = True
            Label5(3).Top = Label5(2).Top + ScrRate * 350
            Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 4000
            Label5(3).Text = "是否要添修各家工廠之扣除或貼補費用 [Y/N] ?"

            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500
            Text5(3).Text = "Y"
            Text5(3).MaxLength = 1

            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + ScrRate * 350
            Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 4000
            Label5(4).Text = "貨款明細是否要從印表機印出來 [Y/N] ?"

            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500
            Text5(4).Text = "Y"
            Text5(4).MaxLength = 1

            Label5(5).Visible = True
            Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            ' The third print choice is offered only when CaseType is "HKS".
            If CaseType = "HKS" Then
                Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 3. 小紙條"
            Else
                Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 "
            End If

            Text5(5).Visible = True
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500
            Text5(5).Text = "1"
            Text5(5).MaxLength = 1

            Label5(6).Visible = True
            Label5(6).Top = Label5(5).Top + ScrRate * 350
            Label5(6).Left = ScrRate2 * 300
            Label5(6).Width = ScrRate2 * 4000
            Label5(6).Text = "明細編號 1. 原廠 2. 公司 3. 客戶 4. 工廠"

            Text5(6).Visible = True
            Text5(6).Top = Label5(6).Top
            Text5(6).Left = Label5(6).Left + Label5(6).Width
            Text5(6).Height = Label5(6).Height
            Text5(6).Width = ScrRate2 * 1500
            Text5(6).Text = "1"
            Text5(6).MaxLength = 1

            Label5(7).Visible = True
            Label5(7).Top = Label5(6).Top + ScrRate * 350
            Label5(7).Left = ScrRate2 * 300
            Label5(7).Width = ScrRate2 * 4000
            Label5(7).Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"

            Text5(7).Visible = True
            Text5(7).Top = Label5(7).Top
            Text5(7).Left = Label5(7).Left + Label5(7).Width
            Text5(7).Height = Label5(6).Height
            Text5(7).Width = ScrRate2 * 1500
            ' Ten characters fit a date in the yyyy/MM/dd form the label asks for; CmdPrt_Click
            ' stores it only if IsDate accepts it.
            Text5(7).MaxLength = 10

            Label5(8).Visible = True
            Label5(8).Top = Label5(7).Top + ScrRate * 350
            Label5(8).Left = ScrRate2 * 300
            Label5(8).Width = ScrRate2 * 4000
            Label5(8).Text = "副報單序號從那一筆開始:  "

            Text5(8).Visible = True
            Text5(8).Top = Label5(8).Top
            Text5(8).Left = Label5(8).Left + Label5(8).Width
            Text5(8).Height = Label5(8).Height
            Text5(8).Width = ScrRate2 * 1500
            Text5(8).MaxLength = 5
            ' The numeric MoreRec is converted implicitly to text for display.
            Text5(8).Text = MoreRec

            CmdPrt.Visible = True
            ' The action buttons go 100*ScrRate below the last row, side by side, each half the
            ' form's width.
            CmdPrt.Top = Label5(8).Top + Label5(8).Height + ScrRate * 100
            CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400
            CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn1.Visible = True
            CmdReturn1.Top = CmdPrt.Top
            CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn1.Height = ScrRate * 400
            CmdReturn1.Width = Me.Width / 2
            CmdReturn1.Text = "回前一畫面"

        Else

            Label5(1).Visible = True
            Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "(1) 數單一起收  (2) 一單一單收 "

            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            Text5(1).Text = "1"
            Text5(1).MaxLength = 1

            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + ScrRate * 350
            Label5(2).Left = ScrRate2 * 300
            Label5(2).Width = ScrRate2 * 4000
            Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"

            Text5(2).Visible = True
            Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500
            ' In this mode the recalculation, tax and print answers all default to "N", unlike CAC
            ' mode where the first three default to "Y".
            Text5(2).Text = "N"
            Text5(2).MaxLength = 1

            Label5(3).Visible = True
            Label5(3).Top = Label5(2).Top + ScrRate * 350
            Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 4000
            Label5(3).Text = "應稅是否分開付 [Y/N] ?"

            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500
            Text5(3).Text = "N"
            Text5(3).MaxLength = 1

            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + ScrRate * 350
            Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 4000
            Label5(4).Text = "如果只是要印應稅付款時, 請將右列的 N 改成 Y !!!"

            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500
            Text5(4).Text = "N"
            Text5(4).MaxLength = 1

            Label5(5).Visible = True
            Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            Label5(5).Text = "收款明細表是否要從印表機Me.CmdPrt印出來 !!!"

            Text5(5).Visible = True
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500
            Text5(5).Text = "N"
            Text5(5).MaxLength = 1

            CmdPrt.Visible = True
            ' The buttons are placed under row 5, the last row in this mode.
            CmdPrt.Top = Label5(5).Top + Label5(5).Height + ScrRate * 100
            CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400
            CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn1.Visible = True
            CmdReturn1.Top = CmdPrt.Top
            CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn1.Height = ScrRate * 400
            CmdReturn1.Width = Me.Width / 2
            CmdReturn1.Text = "回前一畫面"

        End If

        ' Focus goes to the first box of ExpModule1.Text5, which is the set CmdPrt_Click reads
        ' from.
        ExpModule1.Text5(0).Focus()
    End Sub


    Public Sub Text5_KeyDown()

    End Sub

    Public Sub Text5_MouseClick()
    End Sub

    ''' <summary>
    ''' Attached to CmdPrt through AddHandler; VB's relaxed delegate conversion allows this
    ''' parameterless signature to handle Click.
    ''' </summary>
    Public Sub CmdPrt_Click()


        PanHide()

        If PRTFORM = "CAC" Then
            ' A percent sign is stripped first, so "80%" gives UNIP = 80; blank or non-numeric
            ' input gives 100.
            If IsNumeric(Replace(ExpModule1.Text5(1).Text, "%", "")) Then
                UNIP = CDbl(Replace(ExpModule1.Text5(1).Text, "%", ""))
            Else
                UNIP = 100
            End If
            ' In CAC mode the boxes map as 2→PREO, 3→IOON, 4→PORN, 5→DORS, 6→CHNB; box 7 (ship
            ' date) and box 8 (MoreRec) are handled separately.
            PREO = Trim((ExpModule1.Text5(2).Text))
            IOON = Trim((ExpModule1.Text5(3).Text))
            PORN = Trim((ExpModule1.Text5(4).Text))
            DORS = Trim((ExpModule1.Text5(5).Text))
            CHNB = Trim((ExpModule1.Text5(6).Text))

            ' A non-numeric start serial falls back to 1, the same value KindChoose displays by
            ' default.
            If IsNumeric(ExpModule1.Text5(8).Text) Then
                MoreRec = CDbl(ExpModule1.Text5(8).Text)
            Else
                MoreRec = 1
            End If

            ' Requery refreshes Rs6 before Seek looks up the record whose PKNO matches the current
            ' PKNO value.
            OpenRs6()
            Try
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(PKNO)
            If Rs6.EOF = False Then
                ' The ship date, ZZD and SSA are written only when a record was found and the
                ' entered date is valid; otherwise the record is left unchanged.
                If IsDate((ExpModule1.Text5(7).Text)) Then
                    Rs6.Fields("SENDDATE").Value = ExpModule1.Text5(7).Text
                    Rs6.Fields("DSCNT").Value = ZZD
                    Rs6.Fields("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Finally
            ' Runs even if Seek or Update throws, so Rs6 is closed and RsOp6 set to "N" on every
            ' path; Conn6 stays open when GoVer is "LOCAL" or "AZURE".
            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
            End Try
        Else
            ' In the non-CAC mode UNIP is fixed at 100, and the boxes map differently: 1→SORM,
            ' 2→PREO, 3→TXJN, 4→TAXP, 5→PORN.
            UNIP = 100
            SORM = Trim((ExpModule1.Text5(1).Text))
            PREO = Trim((ExpModule1.Text5(2).Text))
            TXJN = Trim((ExpModule1.Text5(3).Text))
            TAXP = Trim((ExpModule1.Text5(4).Text))
            PORN = Trim((ExpModule1.Text5(5).Text))
            ' IOON is forced to "Y" here because this mode has no box for it; OSORM keeps a copy
            ' of SORM.
            IOON = "Y"
            OSORM = Trim(SORM)
        End If

        ' Called after either branch, once all the shared variables it reads have been filled in.
        PkInPiRcChk()
    End Sub
    Public Sub CmdReturn1_Click()
    End Sub

End Class
