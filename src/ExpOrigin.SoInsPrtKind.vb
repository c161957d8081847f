' Sets up this form as the option screen for printing an S/O application or an insurance
' application, depending on ExpTableStru.PRTFORM. SoInsPrtKind calls ControlHide, sizes the form,
' and then shows, positions and pre-fills Label50–52 and Text50–52 plus the CmdPrtSend and
' CmdReturn buttons for the matching branch. The insurance branch also shows the FramBnd frame
' with its two option buttons. Vertical measures are scaled by ScrRate and horizontal ones by
' ScrRate2.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports ADODB

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    Public Sub SoInsPrtKind()

        ' ControlHide runs before any layout, so every Visible setting below is applied after it.
        Call ControlHide()

        ' With ScrRate and ScrRate2 both 1, the form is placed at top 1200, left 0, and sized 6000
        ' high by 9600 wide.
        Me.Top = 1200 * ScrRate
        Me.Left = 0 * ScrRate2
        Me.Height = 6000 * ScrRate
        Me.Width = 9600 * ScrRate2

        ' Each branch accepts a plain code and a CMB-prefixed code. A PRTFORM value that matches
        ' neither branch leaves the form resized, with no label, field or button positioned here.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then

            Text = "S/O 申請書印表 "

            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = 1000 * ScrRate2
            Label50.Top = 1500 * ScrRate
            Label50.Height = 300 * ScrRate
            Label50.Width = 3600 * ScrRate2

            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = 1500 * ScrRate2
            ' The default depends only on CaseType. "RT" gives "IXLARIA", and any other value
            ' gives "A000". MaxLength 8 caps what the user can type over it.
            If ProSinMdl01.CaseType = "RT" Then Text50.Text = "IXLARIA" Else Text50.Text = "A000"
            Text50.MaxLength = 8

            Label51.Visible = True
            Label51.Text = "系統內定 SHIPPER 簡名如右, 可於此修改 !"
            Label51.Left = 1000 * ScrRate2
            Label51.Top = 1800 * ScrRate
            Label51.Height = 300 * ScrRate
            Label51.Width = 3600 * ScrRate2

            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = 2000 * ScrRate2
            If ProSinMdl01.CaseType = "RT" Then Text51.Text = "IXLARIA" Else Text51.Text = "A000"
            ' In this branch the shipper field takes up to 14 characters and the header code takes
            ' 8. The INSU branch swaps the fields but keeps the same two lengths.
            Text51.MaxLength = 14

            Label52.Visible = True
            Label52.Text = "是否要調用 INVOICE 備註的前 15 行 (Y/N) !"
            Label52.Left = 1000 * ScrRate2
            Label52.Top = 2100 * ScrRate
            Label52.Height = 300 * ScrRate
            Label52.Width = 3600 * ScrRate2

            Text52.Visible = True
            Text52.Top = Label52.Top
            ' The offset uses Label51.Width. Both labels are 3600 * ScrRate2 wide, so Text52 still
            ' lines up under Text50 and Text51.
            Text52.Left = Label52.Left + Label51.Width
            Text52.Height = Label52.Height
            Text52.Width = 500 * ScrRate2
            ' The answer defaults to "N", and MaxLength 1 allows a single character.
            Text52.Text = "N"
            Text52.MaxLength = 1

            CmdPrtSend.Visible = True
            ' With ScrRate 1, the buttons sit at 2100 + 600 = 2700. Two 4800-wide buttons side by
            ' side fill the 9600 form width.
            CmdPrtSend.Top = Label52.Top + 600 * ScrRate
            CmdPrtSend.Left = 0 * ScrRate2
            CmdPrtSend.Height = 400 * ScrRate
            CmdPrtSend.Width = 4800 * ScrRate2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn.Visible = True
            CmdReturn.Top = CmdPrtSend.Top
            CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdReturn.Height = 400 * ScrRate
            CmdReturn.Width = 4800 * ScrRate2
            CmdReturn.Text = "回前一畫面"

            Text50.Focus()

        End If

        ' This is a separate If rather than ElseIf. The SO codes and INSU codes are distinct
        ' strings, so at most one branch runs.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then

            Text = "要保 申請書印表 "

            Label50.Visible = True
            Label50.Text = "系統內定 SHIPPER 簡名如右, 可於此修改 !"
            Label50.Left = 1000 * ScrRate2
            Label50.Top = 1500 * ScrRate
            Label50.Height = 300 * ScrRate
            Label50.Width = 3600 * ScrRate2

            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = 2000 * ScrRate2
            If ProSinMdl01.CaseType = "RT" Then Text50.Text = "IXLARIA" Else Text50.Text = "A000"
            Text50.MaxLength = 14

            Label51.Visible = True
            Label51.Text = "系統內定統一編號公司代碼如右, 可於此修改 !"
            Label51.Left = 1000 * ScrRate2
            Label51.Top = 1800 * ScrRate
            Label51.Height = 300 * ScrRate
            Label51.Width = 3600 * ScrRate2

            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = 2000 * ScrRate2
            If ProSinMdl01.CaseType = "RT" Then Text51.Text = "IXLARIA" Else Text51.Text = "A000"
            Text51.MaxLength = 8

            Label52.Visible = True
            Label52.Text = "保險條件如要從別張 P/I 調出者, 請於此輸入 !"
            Label52.Left = 1000 * ScrRate2
            Label52.Top = 2100 * ScrRate
            Label52.Height = 300 * ScrRate
            Label52.Width = 3600 * ScrRate2

            Text52.Visible = True
            Text52.Top = Label52.Top
            Text52.Left = Label52.Left + Label52.Width
            Text52.Height = Label52.Height
            Text52.Width = 2000 * ScrRate2
            ' Text52 starts blank, so no other P/I is named unless the user types one, up to 14
            ' characters.
            Text52.Text = ""
            Text52.MaxLength = 14

            FramBnd.Visible = True
            FramBnd.Top = 2500 * ScrRate
            FramBnd.Left = Label52.Left
            FramBnd.Width = 8000 * ScrRate2
            FramBnd.Height = 700 * ScrRate
            FramBnd.Text = "是否要港口,金額, 品名, ..等. [也許未轉 INVOICE,裝箱單就印 S/O, 保單]"

            ' The option buttons are looked up by name in FramBnd.Controls, so they must be
            ' children of FramBnd named OptBnd1 and OptBnd2. Their Top and Left are relative to
            ' the frame.
            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = 250 * ScrRate
            FramBnd.Controls("OptBnd1").Left = 500 * ScrRate2
            FramBnd.Controls("OptBnd1").Height = 300 * ScrRate
            FramBnd.Controls("OptBnd1").Width = 4300 * ScrRate2
            FramBnd.Controls("OptBnd1").Text = "要重調港口,金額, 品名, ..等."

            FramBnd.Controls("OptBnd2").Visible = True
            FramBnd.Controls("OptBnd2").Top = 250 * ScrRate
            FramBnd.Controls("OptBnd2").Left = 4900 * ScrRate2
            FramBnd.Controls("OptBnd2").Height = 300 * ScrRate
            FramBnd.Controls("OptBnd2").Width = 1500 * ScrRate2
            FramBnd.Controls("OptBnd2").Text = "不要重調"

            ' Re-fetching ports, amounts and item names is preselected.
            OptBnd1.Checked = True

            CmdPrtSend.Visible = True
            ' This branch uses a larger 1300 offset to clear the frame. The frame ends at 2500 +
            ' 700 = 3200, and the buttons start at 2100 + 1300 = 3400 (ScrRate 1).
            CmdPrtSend.Top = Label52.Top + 1300 * ScrRate
            CmdPrtSend.Left = 0 * ScrRate2
            CmdPrtSend.Height = 400 * ScrRate
            CmdPrtSend.Width = 4800 * ScrRate2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn.Visible = True
            CmdReturn.Top = CmdPrtSend.Top
            CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdReturn.Height = 400 * ScrRate
            CmdReturn.Width = 4800 * ScrRate2
            CmdReturn.Text = "回前一畫面"

            Text50.Focus()

        End If

    End Sub

End Class
