' Lays out the OldOrigin form as a small entry panel for printing either an S/O application or an
' insurance application, chosen by ExpTableStru.PRTFORM. SoInsPrtKind calls ControlHide, resizes
' the form, and then fills the same three label/text-box pairs and two command buttons for the
' chosen kind. The insurance layout also shows the FramBnd option frame. Every position and size
' is a base number scaled by ProSinMdl01.ScrRate vertically and ScrRate2 horizontally, and the
' default texts depend on ProSinMdl01.CaseType.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    Public Sub SoInsPrtKind()
        ' ControlHide runs before any layout, and each block below sets Visible = True only on the
        ' controls its kind needs.
        ControlHide()
        ' Vertical values use ScrRate and horizontal values use ScrRate2, so the form is 6000 by
        ' 9600 base units at 1200 down and 0 across.
        Me.Top = ProSinMdl01.ScrRate * 1200
        Me.Left = ProSinMdl01.ScrRate2 * 0
        Me.Height = ProSinMdl01.ScrRate * 6000
        Me.Width = ProSinMdl01.ScrRate2 * 9600
        ' The two kinds are tested by separate Ifs, and the CMB variants share the plain layouts.
        ' A PRTFORM matching neither kind leaves only the resized form with nothing set to Visible
        ' here.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            Me.Text = "S/O 申請書印表 "
            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ProSinMdl01.ScrRate2 * 1000
            Label50.Top = ProSinMdl01.ScrRate * 1500
            Label50.Height = ProSinMdl01.ScrRate * 300
            Label50.Width = ProSinMdl01.ScrRate2 * 3600
            Text50.Visible = True
            Text50.Top = Label50.Top
            ' Each text box starts where its label ends: 1000 + 3600 = 4600 base units across.
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ProSinMdl01.ScrRate2 * 1500
            ' An RT case gets a different default code in the box than every other case type.
            If ProSinMdl01.CaseType = "RT" Then
                Text50.Text = "ZENCO"
            Else
                Text50.Text = "A000"
            End If
            ' The header code box takes at most 8 characters, and the shipper name in Text51 takes
            ' at most 14.
            Text50.MaxLength = 8
            Label51.Visible = True
            Label51.Text = "系統內定 SHIPPER 簡名如右, 可於此修改 !"
            Label51.Left = ProSinMdl01.ScrRate2 * 1000
            Label51.Top = ProSinMdl01.ScrRate * 1800
            Label51.Height = ProSinMdl01.ScrRate * 300
            Label51.Width = ProSinMdl01.ScrRate2 * 3600
            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = ProSinMdl01.ScrRate2 * 2000
            If ProSinMdl01.CaseType = "RT" Then
                Text51.Text = "ZENCO"
            Else
                Text51.Text = "A000"
            End If
            Text51.MaxLength = 14
            Label52.Visible = True
            Label52.Text = "是否要調用 INVOICE 備註的前 15 行 (Y/N) !"
            Label52.Left = ProSinMdl01.ScrRate2 * 1000
            Label52.Top = ProSinMdl01.ScrRate * 2100
            Label52.Height = ProSinMdl01.ScrRate * 300
            Label52.Width = ProSinMdl01.ScrRate2 * 3600
            Text52.Visible = True
            Text52.Top = Label52.Top
            Text52.Left = Label52.Left + Label51.Width
            Text52.Height = Label52.Height
            Text52.Width = ProSinMdl01.ScrRate2 * 500
            ' This box holds the Y/N answer as a single character and starts at N.
            Text52.Text = "N"
            Text52.MaxLength = 1
            CmdPrtSend.Visible = True
            ' The button row sits 600 units below the third row, at 2100 + 600 = 2700 base units.
            CmdPrtSend.Top = Label52.Top + (ProSinMdl01.ScrRate * 600)
            CmdPrtSend.Left = ProSinMdl01.ScrRate2 * 0
            CmdPrtSend.Height = ProSinMdl01.ScrRate * 400
            CmdPrtSend.Width = ProSinMdl01.ScrRate2 * 4800
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn.Visible = True
            CmdReturn.Top = CmdPrtSend.Top
            ' The two buttons are each 4800 wide, so they fill the 9600-wide form side by side.
            CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdReturn.Height = ProSinMdl01.ScrRate * 400
            CmdReturn.Width = ProSinMdl01.ScrRate2 * 4800
            CmdReturn.Text = "回前一畫面"
            Text50.Focus()
        End If
        ' This layout swaps the roles of the first two boxes. Text50 now holds the shipper (14
        ' characters) and Text51 the company code (8 characters), so code reading them must check
        ' PRTFORM as well.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            Me.Text = "要保 申請書印表 "
            Label50.Visible = True
            Label50.Text = "系統內定 SHIPPER 簡名如右, 可於此修改 !"
            Label50.Left = ProSinMdl01.ScrRate2 * 1000
            Label50.Top = ProSinMdl01.ScrRate * 1500
            Label50.Height = ProSinMdl01.ScrRate * 300
            Label50.Width = ProSinMdl01.ScrRate2 * 3600
            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ProSinMdl01.ScrRate2 * 2000
            If ProSinMdl01.CaseType = "RT" Then
                Text50.Text = "ZENCO"
            Else
                Text50.Text = "A000"
            End If
            Text50.MaxLength = 14
            Label51.Visible = True
            Label51.Text = "系統內定統一編號公司代碼如右, 可於此修改 !"
            Label51.Left = ProSinMdl01.ScrRate2 * 1000
            Label51.Top = ProSinMdl01.ScrRate * 1800
            Label51.Height = ProSinMdl01.ScrRate * 300
            Label51.Width = ProSinMdl01.ScrRate2 * 3600
            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = ProSinMdl01.ScrRate2 * 2000
            If ProSinMdl01.CaseType = "RT" Then
                Text51.Text = "ZENCO"
            Else
                Text51.Text = "A000"
            End If
            Text51.MaxLength = 8
            Label52.Visible = True
            Label52.Text = "保險條件如要從別張 P/I 調出者, 請於此輸入 !"
            Label52.Left = ProSinMdl01.ScrRate2 * 1000
            Label52.Top = ProSinMdl01.ScrRate * 2100
            Label52.Height = ProSinMdl01.ScrRate * 300
            Label52.Width = ProSinMdl01.ScrRate2 * 3600
            Text52.Visible = True
            Text52.Top = Label52.Top
            Text52.Left = Label52.Left + Label52.Width
            Text52.Height = Label52.Height
            Text52.Width = ProSinMdl01.ScrRate2 * 2000
            ' Text52 starts empty, with room for a P/I number of up to 14 characters.
            Text52.Text = ""
            Text52.MaxLength = 14
            FramBnd.Visible = True
            FramBnd.Top = ProSinMdl01.ScrRate * 2500
            FramBnd.Left = Label52.Left
            FramBnd.Width = ProSinMdl01.ScrRate2 * 8000
            FramBnd.Height = ProSinMdl01.ScrRate * 700
            FramBnd.Text = "是否要港口,金額, 品名, ..等. [也許未轉 INVOICE,裝箱單就印 S/O, 保單]"
            ' The option buttons are looked up by name inside FramBnd, so the frame must hold
            ' controls named OptBnd1 and OptBnd2.
            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = ProSinMdl01.ScrRate * 250
            FramBnd.Controls("OptBnd1").Left = ProSinMdl01.ScrRate2 * 500
            FramBnd.Controls("OptBnd1").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ProSinMdl01.ScrRate2 * 4300
            FramBnd.Controls("OptBnd1").Text = "要重調港口,金額, 品名, ..等."
            FramBnd.Controls("OptBnd2").Visible = True
            FramBnd.Controls("OptBnd2").Top = ProSinMdl01.ScrRate * 250
            FramBnd.Controls("OptBnd2").Left = ProSinMdl01.ScrRate2 * 4900
            FramBnd.Controls("OptBnd2").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd2").Width = ProSinMdl01.ScrRate2 * 1500
            FramBnd.Controls("OptBnd2").Text = "不要重調"
            ' The re-fetch option is preselected, so it is the default unless the user picks
            ' OptBnd2.
            OptBnd1.Checked = True
            CmdPrtSend.Visible = True
            ' The buttons move down to 2100 + 1300 = 3400 base units, below the frame, which ends
            ' at 2500 + 700 = 3200.
            CmdPrtSend.Top = Label52.Top + (ProSinMdl01.ScrRate * 1300)
            CmdPrtSend.Left = ProSinMdl01.ScrRate2 * 0
            CmdPrtSend.Height = ProSinMdl01.ScrRate * 400
            CmdPrtSend.Width = ProSinMdl01.ScrRate2 * 4800
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn.Visible = True
            CmdReturn.Top = CmdPrtSend.Top
            CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdReturn.Height = ProSinMdl01.ScrRate * 400
            CmdReturn.Width = ProSinMdl01.ScrRate2 * 4800
            CmdReturn.Text = "回前一畫面"
            ' Focus starts at the first box, as in the S/O layout.
            Text50.Focus()
        End If
    End Sub

End Class
